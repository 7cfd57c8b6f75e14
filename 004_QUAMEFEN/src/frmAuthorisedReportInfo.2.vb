Partial Public Class frmAuthorisedReportInfo
    Inherits Telerik.WinControls.UI.RadForm

End Class
