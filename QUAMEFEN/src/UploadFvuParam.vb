' Groups upload request values as public String fields. None is checked here, so empty or
' malformed values pass through unchanged.
Imports Newtonsoft.Json

Public Class uploadFvuParam
    Public UserId As String
    Public Pwd As String
    Public FormCode As String
    Public FinancialYear As String
    Public Quarter As String
    Public ReturnType As String
    Public fileUrl As String
    Public UploadArgument As String
    Public OriginalRRR As String
    Public PreviousRRR As String
End Class
