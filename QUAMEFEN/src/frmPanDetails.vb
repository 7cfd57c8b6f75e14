' Builds two full names from name fields that callers set before the form loads, shows them, and
' compares them when OK is pressed. Because of Option Compare Text, the comparison ignores letter
' case. If the names match, the user is offered to close the form. Otherwise the user is offered
' to send the second name to frmPanverification.UpdateNameASDIT.
Option Compare Text
Public Class frmPanDetails
    Public EnFistname, EnMiddlename, EnLastname, DitFistname, DITMiddlename, DITLastname As String
    Private Sub frmPanDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        ' Trim strips only the outer spaces, so an empty middle name leaves a double space inside
        ' the name, as in "Ram  Das".
        txtenfist.Text = Trim(EnFistname & " " & EnMiddlename & " " & EnLastname)
        txtditfirst.Text = Trim(DitFistname & " " & DITMiddlename & " " & DITLastname)
    End Sub
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If txtenfist.Text = txtditfirst.Text Then
            If ShowMessage("Your pan detils verified do you want to close", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                Me.Close()
            End If
        Else
            If ShowMessage("Do you want to update this information", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                frmPanverification.UpdateNameASDIT(txtditfirst.Text)
            End If
            ' Closes the form whether or not the update was accepted.
            Me.Close()
        End If
    End Sub

    Private Sub btncancel_Click(sender As Object, e As EventArgs) Handles btncancel.Click
        Me.Close()
    End Sub
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Dim winpreviousstyle = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' WS_EX_COMPOSITED makes Windows paint the form and its child controls double-buffered,
        ' which reduces flicker.
        winpreviousstyle = winpreviousstyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, winpreviousstyle)
    End Sub
End Class
