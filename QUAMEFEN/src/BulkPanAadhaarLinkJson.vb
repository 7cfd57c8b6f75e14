' Data shapes for a bulk PAN result: one list of items, each holding three string fields.
Imports System.Web.Script.Serialization
Public Class BulkPanDetails
    Public list As List(Of ItemsOfBulkPan)
End Class

Public Class ItemsOfBulkPan
    Public Stauts As String
    Public Name As String
    Public PAN As String
End Class
