' Handles two jobs for the salary form: tidying the amounts in the 80C deduction grid when a cell
' is left, and saving the salary record from the toolbar. Saving runs as one chain: it checks for
' pending messages and screen state, fills any blank key columns in each child grid from Orgid,
' SalaryObject.Salaryid, a new GUID and finy, copies text box totals into SalaryObject, and then
' calls Savesalary. The detail panels must be closed before saving, so the grids hold their final
' rows. Option Compare Text makes every plain string comparison in this file case-insensitive.
Option Compare Text
Imports DataAccessLayer
Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Only deduction columns are changed; the description and section columns fall through the
    ''' Select and nothing happens.
    ''' </summary>
    Private Sub txtBox80Cdetails_Leave(sender As Object, e As EventArgs) '2023_24
        Select Case DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
            Case "AllDesc", "Description"
            Case "Section"
            Case Else    'Deduction
                ' An amount typed as paid by the deductee (column 5) is copied to columns 6 and 7,
                ' overwriting them. An amount in column 6 is copied only to column 7.
                If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then 'PaidbyDeductee
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then 'PaidbyEmployer
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
                End If
                ' All three amount cells are rounded, whichever column was left, and a DBNull cell
                ' becomes 0. roundoffsalflag picks the precision: 1234.567 becomes 1235 when it is
                ' True and 1234.57 when it is False.
                If roundoffsalflag = True Then
                    DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0) 'PaidbyDeductee()
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0) 'PaidbyEmployer()
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0) 'PaidbyEmployer()
                Else
                    DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2) 'PaidbyDeductee()
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2) 'PaidbyEmployer()
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2) 'PaidbyEmployer()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Validates the form, completes the child grid rows, and saves SalaryObject. Any failed check
    ''' shows a message and returns without saving.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Try
            ' Queued messages block the save completely: each one is shown, and the method returns
            ' before any validation runs.
            If messagesList.Count > 0 Then
                'Display all messages in the list
                For Each message As String In messagesList
                    ShowMessage(message)
                Next
                Exit Sub
            End If

            Dim i As Integer
            Dim salaryid As String
            Dim VarSaveSalary As Boolean
            ' A deductee name is required, and whitespace-only input counts as empty.
            If Microsoft.VisualBasic.Len(Trim(txtName.Text)) = 0 Then
                ShowMessage("Please select a deductee first.")
                Exit Sub
            End If
            ' An open ChapterVIA, allowances or gratuity panel means its grid edits may not be
            ' committed yet, so saving is refused until the panel is closed.
            If PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True Or pnlGratuity.Visible = True Then '2024_25 Gratuity Panel
                ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", , , MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The amount relationship checks below run only when TxtFld8 is positive.
            If Val(TxtFld8.Text) > 0 Then
                ' When TxtFld11 is exactly 1 and the surcharge is at least 1, surcharge, cess and
                ' SHEC are cleared. For example, with TxtFld11 = 1 and surcharge = 5, all three
                ' become 0, so the surcharge check that follows (1 <= 0) passes.
                If Val(TxtFld11.Text) = 1 And Val(TxtFld11.Text) <= Val(TxtSurcharge.Text) Then
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                End If
                ' Each check requires TxtFld11 to be strictly greater than the other amount. For
                ' example, TxtFld11 = 50000 with Ecess 30000 and SHEC 20000 gives 50000 <= 50000,
                ' so the save is rejected.
                If Val(TxtFld11.Text) > 0 Or Val(TxtSurcharge.Text) > 0 Or Val(TxtFld15.Text) > 0 Or (Val(TxtEcess.Text) + Val(TxtSHEC.Text)) > 0 Then
                    If Val(TxtFld11.Text) <= Val(TxtSurcharge.Text) Then
                        ShowMessage("Surchage must be less then Total Taxable Income", , , MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If Val(TxtFld11.Text) <= (Val(TxtEcess.Text) + Val(TxtSHEC.Text)) Then
                        ShowMessage("Sum of Education Chess and SHEC must be less then Total Taxable Income", , , MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If Val(TxtFld11.Text) <= Val(TxtFld15.Text) Then
                        ShowMessage("Net Income tax Payable Amount must be less then Total Taxable Income", , , MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
            ' For the placeholder PAN values, CmbYesNo must not be "No".
            Select Case Trim(TxtPAN.Text).ToString.ToUpper
                Case "PANINVALID", "PANNOTAVBL", "PANAPPLIED"
                    If Trim(CmbYesNo.Text).ToString.ToUpper = "NO".ToUpper Then
                        ShowMessage("Select Yes in case of invalid PAN ", , , MessageBoxIcon.Information)
                        CmbYesNo.Focus()
                        Exit Sub
                    End If
                Case Else
            End Select
            ' Blank key cells are filled, and existing values are kept, so reloaded rows keep
            ' their ids while new rows get a fresh GUID. Convert.ToString turns Nothing and DBNull
            ' into "", so both count as blank.
            For i = 0 To DGVAllowances.RowCount - 1
                If (Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = "") Then
                    DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If (Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = "") Then
                    DGVAllowances.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If (Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = "") Then
                    DGVAllowances.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString
                End If
                If (Convert.ToString(DGVAllowances.Rows(i).Cells("FinYear").Value) = "") Then
                    DGVAllowances.Rows(i).Cells("FinYear").Value = finy
                End If
            Next


            'Gratuity 2024_25

            For i = 0 To DGVGratuity.RowCount - 1
                ' The gratuity grid gets the same key filling as the allowances grid, using the
                ' same column names.
                If (Convert.ToString(DGVGratuity.Rows(i).Cells("Orgid").Value) = "") Then
                    DGVGratuity.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If (Convert.ToString(DGVGratuity.Rows(i).Cells("Salaryid").Value) = "") Then
                    DGVGratuity.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If (Convert.ToString(DGVGratuity.Rows(i).Cells("Rowid").Value) = "") Then
                    DGVGratuity.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString
                End If
                If (Convert.ToString(DGVGratuity.Rows(i).Cells("FinYear").Value) = "") Then
                    DGVGratuity.Rows(i).Cells("FinYear").Value = finy
                End If
            Next



            ' The 80C grid uses its own column names and gets no FinYear.
            For i = 0 To DgvChapterVIA80C.RowCount - 1
                If (Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = "") Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                End If
                If (Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = "") Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = SalaryObject.Salaryid
                End If
                If (Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = "") Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = System.Guid.NewGuid.ToString
                End If
            Next

            ' Besides the keys, a blank section here defaults to "Others".
            For i = 0 To DgvChapterVIAOthers.RowCount - 1
                If (Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = "") Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                End If
                If (Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = "") Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = SalaryObject.Salaryid
                End If
                If (Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = "") Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = System.Guid.NewGuid.ToString
                End If
                If (Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = "") Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                End If
            Next
            ' The landlord, lender and superannuation grids below repeat the allowances pattern,
            ' including FinYear.
            For i = 0 To DgvLandLord.RowCount - 1
                If (Convert.ToString(DgvLandLord.Rows(i).Cells("Orgid").Value) = "") Then
                    DgvLandLord.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If (Convert.ToString(DgvLandLord.Rows(i).Cells("Salaryid").Value) = "") Then
                    DgvLandLord.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If (Convert.ToString(DgvLandLord.Rows(i).Cells("Rowid").Value) = "") Then
                    DgvLandLord.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString
                End If
                If (Convert.ToString(DgvLandLord.Rows(i).Cells("FinYear").Value) = "") Then
                    DgvLandLord.Rows(i).Cells("FinYear").Value = finy
                End If
            Next
            For i = 0 To DgvLender.RowCount - 1
                If (Convert.ToString(DgvLender.Rows(i).Cells("Orgid").Value) = "") Then
                    DgvLender.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If (Convert.ToString(DgvLender.Rows(i).Cells("Salaryid").Value) = "") Then
                    DgvLender.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If (Convert.ToString(DgvLender.Rows(i).Cells("Rowid").Value) = "") Then
                    DgvLender.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString
                End If
                If (Convert.ToString(DgvLender.Rows(i).Cells("FinYear").Value) = "") Then
                    DgvLender.Rows(i).Cells("FinYear").Value = finy
                End If
            Next
            For i = 0 To DgvSuperannuation.RowCount - 1
                If (Convert.ToString(DgvSuperannuation.Rows(i).Cells("Orgid").Value) = "") Then
                    DgvSuperannuation.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If (Convert.ToString(DgvSuperannuation.Rows(i).Cells("Salaryid").Value) = "") Then
                    DgvSuperannuation.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If (Convert.ToString(DgvSuperannuation.Rows(i).Cells("Rowid").Value) = "") Then
                    DgvSuperannuation.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString
                End If
                If (Convert.ToString(DgvSuperannuation.Rows(i).Cells("FinYear").Value) = "") Then
                    DgvSuperannuation.Rows(i).Cells("FinYear").Value = finy
                End If
            Next
            ' Looks up whether this Salaryid already exists; single quotes in the id are doubled
            ' before it is placed in the SQL text.
            salaryid = DataAccessLayer.ClsDLDataManager.GetScalarValue("select * from EmployeesalaryDetails where salaryid='" & Replace(SalaryObject.Salaryid, "'", "''") & "'")
            ' Because of the Or, RowNo is reassigned whenever the lookup returns anything other
            ' than Nothing.
            If (Not IsNothing(salaryid)) Or Len(salaryid) > 0 Then 'Updating Salary 
                ' RowNo becomes the table maximum plus one. A maximum of 41 gives 42, and an empty
                ' result (Len < 1) gives 0 + 1 = 1.
                Dim RowID As String = DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT max(EmployeesalaryDetails.RowNo) FROM EmployeesalaryDetails")
                RowID = CInt(IIf(Len(RowID) < 1, 0, RowID)) + 1
                SalaryObject.RowNo = RowID
            Else 'New Salary entry

            End If
            '2024_25
            SalaryObject.fld12 = CDbl(Val(txtAftRebate.Text))
            ' Copies the form values into SalaryObject just before Savesalary is called. Val reads
            ' only the leading numeric part of the text and gives 0 for blank text.
            SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked
            SalaryObject.fld17 = Val(TxtFld17.Text)
            SalaryObject.HPIncome = CDbl(Val(txtHPIncome.Text))
            SalaryObject.OtherSource1922B = CDbl(Val(txtOtherSource1922B.Text))
            SalaryObject.Fld388A = CDbl(Val(TxtFld388A.Text))
            ' Converts to True only when TxtFld1a is above zero; a blank, zero or negative salary
            ' total stops the save here.
            VarSaveSalary = IIf(Val(TxtFld1a.Text) > 0, 1, 0)
            If VarSaveSalary = False Then
                MsgBox("Total amount salary (columns 335) cannot left blank/zero. This is mandatory field.", , sProdName)
                Exit Sub
            End If

            ' Savesalary receives the organisation and the current user id. The form closes only
            ' on success and only when sender is not Nothing, so a call with a Nothing sender
            ' saves but leaves the form open.
            If SalaryObject.Savesalary(Orgid, My.Settings.gCurrentUserID) = True Then
                If IsNothing(sender) = False Then
                    Me.Close()
                Else
                End If
            End If
            ' Runs after any save attempt that reached Savesalary, whether it succeeded or not,
            ' but not after the early exits above.
            frmOtherSectionCalculation.NewEditCheck = 2
        Catch ex As Exception
            ' Any exception in the chain is shown as an information message, and nothing further
            ' is done.
            ShowMessage(ex.Message, , , MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Closes the form without saving or validating.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Me.Close()
    End Sub

End Class
