''' <summary>
''' The question asked on the Service Pack page; optionSelected holds the answer (OK updates
''' through the service pack).
''' </summary>
Public Class CustumMessage
    Inherits Form

    ''' <summary>
    ''' Stays Cancel unless a button is clicked, so closing the dialog from its title bar reads as
    ''' Cancel.
    ''' </summary>
    Public optionSelected As DialogResult = DialogResult.Cancel
    Private WithEvents btnOk As New Button With {.Text = "OK", .Left = 230, .Top = 80, .DialogResult = DialogResult.OK}
    Private WithEvents btnCancel As New Button With {.Text = "Cancel", .Left = 315, .Top = 80, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = sProdName : Me.ClientSize = New Size(410, 120)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog : Me.StartPosition = FormStartPosition.CenterParent
        ' Enter clicks OK and Esc clicks Cancel, so the keyboard also runs Answer_Click.
        Me.MaximizeBox = False : Me.MinimizeBox = False : Me.AcceptButton = btnOk : Me.CancelButton = btnCancel
        Me.Controls.Add(New Label With {.Left = 15, .Top = 15, .Width = 380, .Height = 55,
            .Text = "The application will download and install the latest service pack." & vbCrLf & "Do you want to continue?"})
        Me.Controls.AddRange({btnOk, btnCancel})
    End Sub

    ''' <summary>
    ''' Both buttons share this handler, which copies the clicked button's own DialogResult; when
    ''' the form is shown modally, that same button setting also closes it.
    ''' </summary>
    Private Sub Answer_Click(sender As Object, e As EventArgs) Handles btnOk.Click, btnCancel.Click
        optionSelected = CType(sender, Button).DialogResult
    End Sub
End Class
