' Handles saving and closing for the pension details form, and tidies amounts as the user leaves
' cells of the 80C grid. Saving runs a fixed sequence of steps. Guard checks run first, and the
' first one that fails stops the save. Next, blank key columns in each child grid are filled from
' the form's shared Orgid, finy and SalaryObject. A RowNo is then chosen, a few text box values
' are copied onto SalaryObject, and Savesalary is called, which closes the form when it succeeds.
' Option Compare Text makes the string comparisons in the file case-insensitive.
Option Compare Text
Imports DataAccessLayer
Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub txtBox80Cdetails_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The column name is read first so that the text columns can be passed over before any
        ' numeric work on cells 5 to 7.
        Dim Colname As String = DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
        ' Description and section cells hold text, so nothing is copied or rounded when they are
        ' left.
        Select Case Colname
            Case "AllDesc", "Description"
                Exit Sub
            Case "Section"
                Exit Sub
        End Select
        ' Editing column 5 copies its value into columns 6 and 7, and editing column 6 copies it
        ' into column 7 only. Editing column 7 changes no other column.
        If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
            DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
        ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
        End If
        ' DBNull is treated as 0 before rounding. With the flag on, amounts are rounded to whole
        ' numbers, otherwise to two decimals. For example, 1234.567 becomes 1235 or 1234.57.
        If roundoffsalflag Then
            DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0)

            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0)
        Else
            DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)
            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), 2)
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), 2)
        End If
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Try
            ' A blank or whitespace-only deductee name stops the save before anything else runs.
            If Len(Trim(txtName.Text)) = 0 Then
                ShowMessage("Please select a deductee first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' If any of the three detail panels is still open, its grid may hold edits that have
            ' not been applied, so the save is refused.
            If Me.PnlChapVIA80C.Visible Or Me.PnlChapterVIAOthers.Visible Or Me.PnlAllowances.Visible Then
                ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            'Validation for Surchage amount should not be greater than Total Taxable Income 
            If Val(TxtFld8.Text) > 0 Then
                ' These checks run only when TxtFld8 is positive, and Val turns non-numeric text
                ' into 0. Each check uses <=, so equal amounts are rejected. For example, a
                ' TxtFld11 of 500000 with a TxtSurcharge of 500000 fails.
                If Val(TxtFld11.Text) <= Val(TxtSurcharge.Text) Then
                    ShowMessage("Surchage must be less then Total Taxable Income", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                ElseIf Val(TxtFld11.Text) <= (Val(TxtEcess.Text) + Val(TxtSHEC.Text)) Then
                    ShowMessage("Sum of Education Chess and SHEC must be less then Total Taxable Income", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                ElseIf Val(TxtFld11.Text) <= Val(TxtFld17.Text) Then
                    ShowMessage("Net Income tax Payable Amount must be less then Total Taxable Income", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If

            Dim i As Integer
            ' For these PAN placeholder values the Yes/No combo must not say No, and focus is
            ' moved to it so the user can correct it.
            Select Case (Trim(Me.TxtPAN.Text).ToString.ToUpper)
                Case "PANINVALID", "PANNOTAVBL", "PANAPPLIED"
                    If Trim(Me.CmbYesNo.Text).ToString.ToUpper() = "NO".ToUpper() Then
                        ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Me.CmbYesNo.Focus()
                        Exit Sub
                    End If
            End Select
            ' Only blank key cells are filled, and Convert.ToString yields "" for both Nothing and
            ' DBNull. Rows that already have a Rowid keep it, and only new rows get a fresh GUID.
            For i = 0 To DGVAllowances.RowCount - 1
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = "" Then DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = "" Then DGVAllowances.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = "" Then DGVAllowances.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                If Convert.ToString(DGVAllowances.Rows(i).Cells("FinYear").Value) = "" Then DGVAllowances.Rows(i).Cells("FinYear").Value = finy
            Next

            ' Unlike the other grids, the 80C grid gets no financial-year value here.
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
            For i = 0 To DgvLandLord.RowCount - 1
                If Convert.ToString(DgvLandLord.Rows(i).Cells("Orgid").Value) = "" Then DgvLandLord.Rows(i).Cells("Orgid").Value = Orgid
                If Convert.ToString(DgvLandLord.Rows(i).Cells("Salaryid").Value) = "" Then DgvLandLord.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                If Convert.ToString(DgvLandLord.Rows(i).Cells("Rowid").Value) = "" Then DgvLandLord.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                If Convert.ToString(DgvLandLord.Rows(i).Cells("FinYear").Value) = "" Then DgvLandLord.Rows(i).Cells("FinYear").Value = finy
            Next
            For i = 0 To DgvLender.RowCount - 1
                If Convert.ToString(DgvLender.Rows(i).Cells("Orgid").Value) = "" Then DgvLender.Rows(i).Cells("Orgid").Value = Orgid
                If Convert.ToString(DgvLender.Rows(i).Cells("Salaryid").Value) = "" Then DgvLender.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                If Convert.ToString(DgvLender.Rows(i).Cells("Rowid").Value) = "" Then DgvLender.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                If Convert.ToString(DgvLender.Rows(i).Cells("FinYear").Value) = "" Then DgvLender.Rows(i).Cells("FinYear").Value = finy
            Next

            For i = 0 To DgvSuperannuation.RowCount - 1
                If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Orgid").Value) = "" Then DgvSuperannuation.Rows(i).Cells("Orgid").Value = Orgid
                If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Salaryid").Value) = "" Then DgvSuperannuation.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Rowid").Value) = "" Then DgvSuperannuation.Rows(i).Cells("Rowid").Value = Guid.NewGuid.ToString
                If Convert.ToString(DgvSuperannuation.Rows(i).Cells("FinYear").Value) = "" Then DgvSuperannuation.Rows(i).Cells("FinYear").Value = finy
            Next
            ' Single quotes in the salary id are doubled so that the value stays inside the SQL
            ' string literal.
            Dim Rno As String = ClsDLDataManager.GetScalarValue("select * from EmployeePensionDetails where salaryid='" & Replace(Convert.ToString(SalaryObject.Salaryid), "'", "''") & "'")
            ' When this condition holds, RowNo is set to one more than the largest RowNo in the
            ' whole table. A maximum of 41 gives 42, and an empty result gives 0 + 1 = 1.
            If Not IsNothing(Rno) Or Len(Rno) > 0 Then
                Dim MaxRowNo As String
                MaxRowNo = ClsDLDataManager.GetScalarValue("SELECT max(EmployeePensionDetails.RowNo)FROM EmployeePensionDetails")
                MaxRowNo = CInt(IIf((Len(MaxRowNo) < 1), 0, MaxRowNo)) + 1
                SalaryObject.RowNo = MaxRowNo
            End If
            ' These values are read from the form just before saving. House property income is
            ' always written as 0.
            SalaryObject.fld12 = Val(txtAftRebate.Text)
            SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked
            SalaryObject.HPIncome = 0
            SalaryObject.OtherSource1922B = Val(txtOtherSource1922B.Text)
            ' The form closes only when Savesalary returns True, otherwise it stays open for
            ' correction.
            If SalaryObject.Savesalary(Orgid, My.Settings.gCurrentUserID) Then Me.Close()
            ' This flag is set after every save attempt that does not throw, whether Savesalary
            ' returned True or False.
            frmOtherSectionCalculation.NewEditCheck = 2
        Catch ex As Exception
            ' Any exception during validation, key filling or saving is shown to the user and
            ' leaves the form open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without running any of the save checks.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Me.Close()
    End Sub
End Class
