' Handles saving and closing of the pension details form. The save button refuses to proceed while
' a deduction or allowance panel is open or while a placeholder PAN is paired with "No". It then
' fills blank key cells in the three grids, copies the standard deduction choice onto SalaryObject
' and calls Savesalary. The form closes only when that call succeeds. Every close, from either
' button, calls FrmEditPension.fillgrid. Option Compare Text makes the string comparisons below
' case-insensitive.
Option Compare Text

Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Closes without saving, but the FormClosing handler still runs.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub FrmPensionDetails2021_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, whether after a successful save, a cancel or the window's close
        ' box.
        FrmEditPension.fillgrid()
    End Sub

    Private Sub FrmPensionDetails2021_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Enter pressed in a RadTextBox is turned into Tab, so focus moves to the next field
        ' instead of being lost.
        If e.KeyChar.ToString = Microsoft.VisualBasic.ChrW(Keys.Enter) And Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then SendKeys.Send(Microsoft.VisualBasic.ChrW(Keys.Tab))
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' Saving is refused while any of the three detail panels is visible, so those sections
            ' must be finished first.
            If PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True Then
                ShowMessage("First save the ChapterVIA and Allowances detail to Save the pension Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim combinedStr As String = Trim(Me.TxtPAN.Text).ToString.ToUpper
            ' For example, " panapplied " is trimmed and uppercased to "PANAPPLIED", so it matches
            ' here, and the combo must then not read "No".
            If combinedStr = "PANINVALID" OrElse combinedStr = "PANNOTAVBL" OrElse combinedStr = "PANAPPLIED" Then
                If Trim(CmbYesNo.Text).ToString.ToUpper = "NO".ToUpper Then
                    ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    CmbYesNo.Focus()
                    Exit Sub
                End If
            End If


            Dim iloop As Integer
            ' Convert.ToString turns a Nothing cell into "", so new rows get defaults while filled
            ' cells keep their values; a row that already has a Rowid keeps it.
            For iloop = 0 To DGVAllowances.RowCount - 1
                If Convert.ToString(DGVAllowances.Rows(iloop).Cells("Orgid").Value) = "" Then DGVAllowances.Rows(iloop).Cells("Orgid").Value = Orgid
                If Convert.ToString(DGVAllowances.Rows(iloop).Cells("Salaryid").Value) = "" Then DGVAllowances.Rows(iloop).Cells("Salaryid").Value = SalaryObject.Salaryid
                If Convert.ToString(DGVAllowances.Rows(iloop).Cells("Rowid").Value) = "" Then DGVAllowances.Rows(iloop).Cells("Rowid").Value = Guid.NewGuid.ToString()
                If Convert.ToString(DGVAllowances.Rows(iloop).Cells("FinYear").Value) = "" Then DGVAllowances.Rows(iloop).Cells("FinYear").Value = finy
            Next

            ' The 80C grid gets the same defaults, but no FinYear.
            For iloop = 0 To DgvChapterVIA80C.RowCount - 1
                If Convert.ToString(DgvChapterVIA80C.Rows(iloop).Cells("ColumnOrgID80C").Value) = "" Then DgvChapterVIA80C.Rows(iloop).Cells("ColumnOrgID80C").Value = Orgid
                If Convert.ToString(DgvChapterVIA80C.Rows(iloop).Cells("ColumnSalaryid80C").Value) = "" Then DgvChapterVIA80C.Rows(iloop).Cells("ColumnSalaryid80C").Value = SalaryObject.Salaryid
                If Convert.ToString(DgvChapterVIA80C.Rows(iloop).Cells("ColumnRowid80C").Value) = "" Then DgvChapterVIA80C.Rows(iloop).Cells("ColumnRowid80C").Value = Guid.NewGuid.ToString()
            Next

            For iloop = 0 To DgvChapterVIAOthers.RowCount - 1
                If Convert.ToString(DgvChapterVIAOthers.Rows(iloop).Cells("ColumnOrgIDOther").Value) = "" Then DgvChapterVIAOthers.Rows(iloop).Cells("ColumnOrgIDOther").Value = Orgid
                If Convert.ToString(DgvChapterVIAOthers.Rows(iloop).Cells("ColumnSalaryidOther").Value) = "" Then DgvChapterVIAOthers.Rows(iloop).Cells("ColumnSalaryidOther").Value = SalaryObject.Salaryid
                If Convert.ToString(DgvChapterVIAOthers.Rows(iloop).Cells("ColumnRowidOther").Value) = "" Then DgvChapterVIAOthers.Rows(iloop).Cells("ColumnRowidOther").Value = Guid.NewGuid.ToString()
                ' Blank sections in this grid default to "Others".
                If Convert.ToString(DgvChapterVIAOthers.Rows(iloop).Cells("ColumnSectionOther").Value) = "" Then DgvChapterVIAOthers.Rows(iloop).Cells("ColumnSectionOther").Value = "Others"
            Next
            ' Set before Savesalary so the saved record carries the checkbox state.
            SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked
            ' If Savesalary returns False, the form stays open with its edits intact.
            If SalaryObject.Savesalary(Orgid, My.Settings.gCurrentUserID) = True Then Me.Close()

        Catch ex As Exception
            ' Any failure is shown to the user and the form stays open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

End Class
