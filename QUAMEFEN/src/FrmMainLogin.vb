''' <summary>
''' Applies a shared background image on load, then centres the login panel within the main panel
''' once the form is shown.
''' </summary>
Public Class FrmMainLogin

    Private Sub FrmMainLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
    End Sub

    Private Sub FrmMainLogin_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            ' For example, with a main panel 800 wide and a login panel 300 wide, Left becomes 400
            ' - 150 = 250.
            PnlLogin.Left = CInt((PnlMain.Width / 2) - (PnlLogin.Width / 2))
            PnlLogin.Top = CInt((PnlMain.Height / 2) - (PnlLogin.Height / 2))
        Catch ex As Exception

        End Try

    End Sub
End Class
