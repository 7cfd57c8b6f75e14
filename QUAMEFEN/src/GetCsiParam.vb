' Bundles four text values as public fields, which Json.NET serializes by member name.
Imports Newtonsoft.Json

Public Class getCsiParam
    Public pan As String
    Public pwd As String
    Public fromdate As String
    Public todate As String
End Class
