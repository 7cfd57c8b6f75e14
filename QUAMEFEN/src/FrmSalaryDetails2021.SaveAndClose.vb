' Implements the closing and saving behaviour of the salary details form. Closing the form by any
' route refreshes FrmEditSalary through fillgrid, and Enter in a Telerik text box moves focus like
' Tab. Saving checks that no detail panel is still open and that a placeholder PAN is paired with
' Yes. It then fills blank key cells in the three detail grids and copies the standard deduction
' choice to SalaryObject. Finally it calls Savesalary and closes the form only when that call
' returns True.
Option Compare Text

Imports System.Data.SqlClient
Imports DataAccessLayer
Imports GenricClass

Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub FrmSalaryDetails2021_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' This runs on every close, including the one after a successful save, so the grid is
        ' refreshed whether or not anything was saved.
        FrmEditSalary.fillgrid()
    End Sub


    Private Sub FrmSalaryDetails2021_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' The type name of the active control is tested as text, so only controls whose type name
        ' starts with RadTextBox turn Enter into Tab; marking the key handled stops the Enter from
        ' reaching the control.
        If e.KeyChar = vbCr And Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then
            System.Windows.Forms.SendKeys.Send(vbTab)
            e.Handled = True
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' Saving is refused while any of the three entry panels is still visible.
            If PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True Then
                ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim strpan As String = Trim(TxtPAN.Text).ToString.ToUpper()
            ' With Option Compare Text and ToUpper, a PAN typed as " panapplied " becomes
            ' PANAPPLIED; if the combo then reads no, the save stops and focus moves to the combo.
            If strpan = "PANINVALID" OrElse strpan = "PANNOTAVBL" OrElse strpan = "PANAPPLIED" Then
                If Trim(CmbYesNo.Text).ToString.ToUpper = "NO".ToUpper Then
                    ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    CmbYesNo.Focus()
                    Exit Sub
                End If
            Else

            End If

            Dim c As Integer
            ' Convert.ToString turns Nothing or DBNull into an empty string, so only blank cells
            ' receive defaults, and rows that already have a Rowid keep it across saves.
            For c = 0 To DGVAllowances.RowCount - 1
                If Convert.ToString(DGVAllowances.Rows(c).Cells("Orgid").Value) = "" Then DGVAllowances.Rows(c).Cells("Orgid").Value = Orgid
                If Convert.ToString(DGVAllowances.Rows(c).Cells("Salaryid").Value) = "" Then DGVAllowances.Rows(c).Cells("Salaryid").Value = SalaryObject.Salaryid
                If Convert.ToString(DGVAllowances.Rows(c).Cells("Rowid").Value) = "" Then DGVAllowances.Rows(c).Cells("Rowid").Value = Guid.NewGuid.ToString
                If Convert.ToString(DGVAllowances.Rows(c).Cells("FinYear").Value) = "" Then DGVAllowances.Rows(c).Cells("FinYear").Value = finy
            Next

            ' This grid gets the same defaults as the allowances grid, except FinYear.
            For c = 0 To DgvChapterVIA80C.RowCount - 1
                If Convert.ToString(DgvChapterVIA80C.Rows(c).Cells("ColumnOrgID80C").Value) = "" Then DgvChapterVIA80C.Rows(c).Cells("ColumnOrgID80C").Value = Orgid
                If Convert.ToString(DgvChapterVIA80C.Rows(c).Cells("ColumnSalaryid80C").Value) = "" Then DgvChapterVIA80C.Rows(c).Cells("ColumnSalaryid80C").Value = SalaryObject.Salaryid
                If Convert.ToString(DgvChapterVIA80C.Rows(c).Cells("ColumnRowid80C").Value) = "" Then DgvChapterVIA80C.Rows(c).Cells("ColumnRowid80C").Value = Guid.NewGuid.ToString

            Next

            For c = 0 To DgvChapterVIAOthers.RowCount - 1
                If Convert.ToString(DgvChapterVIAOthers.Rows(c).Cells("ColumnOrgIDOther").Value) = "" Then DgvChapterVIAOthers.Rows(c).Cells("ColumnOrgIDOther").Value = Orgid
                If Convert.ToString(DgvChapterVIAOthers.Rows(c).Cells("ColumnSalaryidOther").Value) = "" Then DgvChapterVIAOthers.Rows(c).Cells("ColumnSalaryidOther").Value = SalaryObject.Salaryid
                If Convert.ToString(DgvChapterVIAOthers.Rows(c).Cells("ColumnRowidOther").Value) = "" Then DgvChapterVIAOthers.Rows(c).Cells("ColumnRowidOther").Value = Guid.NewGuid.ToString
                ' A blank section in this grid defaults to Others.
                If Convert.ToString(DgvChapterVIAOthers.Rows(c).Cells("ColumnSectionOther").Value) = "" Then DgvChapterVIAOthers.Rows(c).Cells("ColumnSectionOther").Value = "Others"
            Next
            SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked
            ' If Savesalary returns False, the form stays open with the entered data.
            Dim bin = SalaryObject.Savesalary(Orgid, My.Settings.gCurrentUserID)
            If bin = True Then
                Me.Close()
            End If
        Catch ex As Exception
            ' Any exception is shown as a message, and the form stays open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
End Class
