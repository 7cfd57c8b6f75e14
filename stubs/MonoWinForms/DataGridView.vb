' Stands in for one member of System.Windows.Forms.DataGridView that fails under Mono: DefaultCellStyle. The .NET
' Framework's DefaultCellStyle gives a style set there without a font the grid's Font; Mono keeps the style as it is,
' so every cell inheriting it has no font and painting it fails (Graphics.DrawString: font is null). A style set
' without a font is given the grid's Font here. Everything else is Mono's own DataGridView.
Namespace WinFormsStandIn

    Public Class DataGridView
        Inherits System.Windows.Forms.DataGridView

        Protected Overrides Sub OnDefaultCellStyleChanged(e As EventArgs)
            If DefaultCellStyle IsNot Nothing AndAlso DefaultCellStyle.Font Is Nothing Then DefaultCellStyle.Font = Font
            MyBase.OnDefaultCellStyleChanged(e)
        End Sub

    End Class

End Namespace
