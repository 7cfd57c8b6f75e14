' Stands in for the MSMAPI ActiveX controls (msmapi32.ocx, wrapped as AxMSMAPI). The program only declares
' them on a form; mail goes out through Outlook.Application (Outlook.vb beside this file).
Namespace AxMSMAPI

    Partial Public Class AxMAPISession
        Inherits Control
    End Class

    Partial Public Class AxMAPIMessages
        Inherits Control
    End Class

End Namespace
