Public Class frmrptorganisation
    Private Sub frmrptorganisation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call GlobalRevisedFunction.ChangeBackGroundImage(Me)
        ' Sized to the primary screen less 10 pixels, so a 1080-pixel-high screen gives 1070.
        crv1.Height = Screen.PrimaryScreen.Bounds.Height - 10
        crv1.Width = Screen.PrimaryScreen.Bounds.Width - 10
    End Sub
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' This flag will help in refreshing all the child control and form.
        Dim exstyle As Integer = NativeWinAPI.GetWindowLong(Handle, NativeWinAPI.GWL_EXSTYLE)
        ' Or keeps the existing extended styles and only adds composited painting.
        exstyle = exstyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Handle, NativeWinAPI.GWL_EXSTYLE, exstyle)

    End Sub

    Private Sub frmrptorganisation_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Invalidate()
    End Sub
End Class
