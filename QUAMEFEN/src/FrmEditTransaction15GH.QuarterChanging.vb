' Keeps unregistered users on the first quarter by cancelling any other selection and showing the
' demo dialog instead.
Imports System.Data.OleDb
Partial Public Class FrmEditTransaction15GH
    Inherits Telerik.WinControls.UI.RadForm


    Private Sub TlsCmbQuarter_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles TlsCmbQuarter.SelectedIndexChanging
        If Not bRegisteredUser And e.Position > 0 Then
            ' Cancelling leaves the previous selection in place, so the combo stays at position 0.
            e.Cancel = True
            Dim f As New frmDemo
            f.ShowDialog(Me)
            Exit Sub
        End If
    End Sub

End Class
