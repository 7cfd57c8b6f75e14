' Holds request values as text, with each period bound split into separate month and year strings.
Imports Newtonsoft.Json

Public Class uploadViewBinParam
    Public TAN As String
    Public FormCode As String
    Public AINNum As String
    Public FromMonth As String
    Public FromYear As String
    Public ToMonth As String
    Public ToYear As String
    Public challanDetails As String
End Class
