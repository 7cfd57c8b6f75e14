''' <summary>
''' Shown when a demo (unregistered) user asks for what only a registered copy does: a later year
''' or quarter, return generation.
''' </summary>
Public Class frmDemo
    Inherits Form

    Public Sub New()
        Me.Text = sProdName : Me.ClientSize = New Size(420, 130)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog : Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False : Me.MinimizeBox = False
        Dim btnOk As New Button With {.Text = "OK", .Left = 320, .Top = 90, .DialogResult = DialogResult.OK}
        Me.Controls.Add(New Label With {.Left = 15, .Top = 15, .Width = 390, .Height = 65,
            .Text = "This is a demo version: only the first year and quarter can be used and returns cannot be generated." & vbCrLf & "Please register the product to use all of it."})
        Me.Controls.Add(btnOk)
        Me.AcceptButton = btnOk
    End Sub
End Class
