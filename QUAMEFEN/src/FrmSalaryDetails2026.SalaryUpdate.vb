' Saves the salary details when Button1 is clicked. It first refuses to save while any ChapterVIA,
' allowance or gratuity panel is still open, or while a placeholder PAN is paired with "No". It
' then fills blank key cells in each detail grid with the organisation id, the salary id, a new
' GUID row id and, where the grid has that column, the financial year. Finally it copies the
' standard-deduction checkbox onto SalaryObject and calls Savesalary. Option Compare Text makes
' every "=" string test in this file case-insensitive.
Option Compare Text

Imports DataAccessLayer
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports TaxmanCommonCode

Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Try


            ' Each panel holds edits that are not yet saved, so any one open panel blocks the
            ' save. Or checks all four panels; there is no short-circuit.
            If PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True Or pnlGratuity.Visible = True Then
                ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            Dim i As Integer


            Dim strPAN As String = Trim(TxtPAN.Text).ToString.ToUpper
            ' These three placeholder values stand in for a real PAN. With a placeholder, the form
            ' requires "Yes" in CmbYesNo before it will save.
            If strPAN = "PANINVALID" OrElse strPAN = "PANNOTAVBL" OrElse strPAN = "PANAPPLIED" Then
                If Trim(CmbYesNo.Text).ToString.ToUpper = "NO".ToUpper Then
                    ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    CmbYesNo.Focus()
                    Exit Sub
                End If
            End If

            ' Convert.ToString turns Nothing and DBNull into "", so null and empty cells are both
            ' treated as blank. Only blank cells are filled. For example, a row that already has a
            ' Rowid keeps it, while a new row with an empty Rowid gets a fresh GUID.
            For i = 0 To DGVGratuity.RowCount - 1
                If Convert.ToString(DGVGratuity.Rows(i).Cells("Orgid").Value) = "" Then DGVGratuity.Rows(i).Cells("Orgid").Value = Orgid
                If Convert.ToString(DGVGratuity.Rows(i).Cells("Salaryid").Value) = "" Then DGVGratuity.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                If Convert.ToString(DGVGratuity.Rows(i).Cells("Rowid").Value) = "" Then DGVGratuity.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                If Convert.ToString(DGVGratuity.Rows(i).Cells("FinYear").Value) = "" Then DGVGratuity.Rows(i).Cells("FinYear").Value = finy
            Next

            For i = 0 To DGVAllowances.RowCount - 1
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = "" Then DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = "" Then DGVAllowances.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = "" Then DGVAllowances.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                If Convert.ToString(DGVAllowances.Rows(i).Cells("FinYear").Value) = "" Then DGVAllowances.Rows(i).Cells("FinYear").Value = finy
            Next
            'Chapter VI-A
            For i = 0 To DgvChapterVIA80C.RowCount - 1
                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = "" Then DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = "" Then DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = SalaryObject.Salaryid
                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = "" Then DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = Guid.NewGuid.ToString
            Next

            For i = 0 To DgvChapterVIAOthers.RowCount - 1
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = "" Then DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = "" Then DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = SalaryObject.Salaryid
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = "" Then DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = Guid.NewGuid.ToString
                ' A row with no section is saved under the section "Others".
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = "" Then DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
            Next
            ' Landlord, lender and superannuation rows get the salary's ids as the toolbar Save gives them;
            ' Savesalary deletes and reloads these rows by salary id.
            For Each Dgv In {DgvLandLord, DgvLender, DgvSuperannuation}
                ' Dgv is inferred from the array literal, so the same cell names must exist in all
                ' three grids.
                For i = 0 To Dgv.RowCount - 1
                    If Convert.ToString(Dgv.Rows(i).Cells("Orgid").Value) = "" Then Dgv.Rows(i).Cells("Orgid").Value = Orgid
                    If Convert.ToString(Dgv.Rows(i).Cells("Salaryid").Value) = "" Then Dgv.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                    If Convert.ToString(Dgv.Rows(i).Cells("Rowid").Value) = "" Then Dgv.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                    If Convert.ToString(Dgv.Rows(i).Cells("FinYear").Value) = "" Then Dgv.Rows(i).Cells("FinYear").Value = finy
                Next
            Next
            ' The checkbox state is set on SalaryObject before Savesalary runs.
            SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked
            ' The form closes only when Savesalary returns True. On False it stays open with the
            ' user's edits still in place.
            If SalaryObject.Savesalary(Orgid, My.Settings.gCurrentUserID) = True Then Me.Close()

        Catch ex As Exception
            ' Any exception from validation, row stamping or saving is shown as a message, and the
            ' form stays open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


End Class
