' Small message window titled with the product name; its button closes and disposes it, and the
' constructor turns on composited painting.
Imports Telerik.WinControls.UI

Public Class ProxyMsg

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ProxyMsg_Load1(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = sProdName
        Me.BackColor = Color.AntiqueWhite
        Me.RichTextBox1.BackColor = Color.AntiqueWhite
    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Reading Me.Handle creates the window early so WS_EX_COMPOSITED can be added, letting
        ' Windows double-buffer the form and its children.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
    End Sub

End Class
