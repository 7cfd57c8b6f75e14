''' <summary>
''' The fee for late filing of a TDS / TCS statement (section 234E), opened from the user guide's
''' "Filing Fees" link beside the due dates (FilingDates).
''' </summary>
Public Class FilingFees
    Inherits Form

    Public Sub New()
        Me.Text = "Fee for Late Filing" : Me.ClientSize = New Size(520, 150)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog : Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False : Me.MinimizeBox = False
        Dim btnOk As New Button With {.Text = "OK", .Left = 420, .Top = 110, .DialogResult = DialogResult.OK}
        Me.Controls.Add(New Label With {.Left = 15, .Top = 15, .Width = 490, .Height = 85,
            .Text = "Section 234E: a fee of Rs. 200 for every day the statement is filed after its due date, " &
                    "not more than the amount of tax deductible or collectible."})
        Me.Controls.Add(btnOk)
        Me.AcceptButton = btnOk
    End Sub
End Class
