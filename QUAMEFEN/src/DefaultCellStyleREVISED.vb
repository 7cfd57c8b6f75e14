' Builds one shared grid cell style, once in the static constructor, that right-aligns content and
' centers it vertically.
Imports System.Windows.Forms
Class DefaultCellStyleRevised
    Friend Shared DataGridViewCellStyleNumber As DataGridViewCellStyle
    Shared Sub New()
        DataGridViewCellStyleNumber = New DataGridViewCellStyle()
        DataGridViewCellStyleNumber.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub
End Class
