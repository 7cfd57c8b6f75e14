' Handles two jobs for the salary details form: tidying amounts as the user leaves a cell in the
' 80C deduction grid, and saving the salary record from the toolbar. Saving runs in a fixed order:
' it validates the form, fills blank key cells in every detail grid, assigns a new RowNo when a
' matching row is found, then calls Savesalary and closes the form only if that succeeds. Both
' handlers read form-level state, namely Orgid, SalaryObject, finy and roundoffsalflag. With
' Option Compare Text, the string equality tests and Select Case below ignore case.
Option Compare Text
Imports DataAccessLayer
Partial Public Class FrmSalaryDetails2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Has no Handles clause, so it runs only where it is attached elsewhere. Names 5, 6 and 7 are
    ''' the amount columns: an edit cascades rightward into them, and then all three are rounded.
    ''' </summary>
    Private Sub txtBox80Cdetails_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim colname As String = Me.DgvChapterVIA80C.Columns(Me.DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
        ' Only text columns exit early; any other column, including ones outside 5 to 7, still
        ' gets the rounding below.
        If colname = "AllDesc" OrElse colname = "Description" Then Exit Sub
        If colname = "Section" Then Exit Sub
        ' A value typed in column 5 overwrites both 6 and 7, and a value typed in 6 overwrites
        ' only 7, so later columns keep their own edits only when they were changed after the
        ' earlier ones.
        If Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
            Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value
            Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value
        ElseIf Me.DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
            Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value
        End If
        ' Math.Round uses banker's rounding by default. With the flag set, 2.5 becomes 2 and 3.5
        ' becomes 4. Without it, 1234.567 becomes 1234.57. DBNull cells are stored back as 0.
        If roundoffsalflag = True Then
            Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value) = True, 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
            Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value) = True, 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
            Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value) = True, 0, Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)
        Else
            Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value) = True, 0, Me.DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
            Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value) = True, 0, Me.DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)
            Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value) = True, 0, Me.DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)
        End If
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Try
            Dim i As Integer
            ' A name made only of spaces counts as empty.
            If Len(Trim(txtName.Text)) = 0 Then
                ShowMessage("Please select a deductee first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' An open ChapterVIA or allowances panel means those edits have not yet been committed
            ' to the grids that are saved below.
            If PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True Then
                ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' These checks run only when TxtFld8 is positive. Val reads the leading number of the
            ' text and returns 0 for non-numeric text. Each test uses <=, so an amount equal to
            ' TxtFld11 is rejected too; for example, income 50000 with surcharge 50000 blocks the
            ' save.
            If Val(TxtFld8.Text) > 0.0 Then
                If Val(TxtFld11.Text) <= Val(TxtSurcharge.Text) Then
                    ShowMessage("Surchage must be less then Total Taxable Income", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                If Val(TxtFld11.Text) <= Val(TxtEcess.Text) + Val(TxtSHEC.Text) Then
                    ShowMessage("Sum of Education Chess and SHEC must be less then Total Taxable Income", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                If Val(TxtFld11.Text) <= Val(TxtFld15.Text) Then
                    ShowMessage("Net Income tax Payable Amount must be less then Total Taxable Income", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
            End If

            ' The three placeholder PAN values require CmbYesNo not to read No. Any real PAN skips
            ' this check.
            Dim validpan As String = Trim(Me.TxtPAN.Text).ToString.ToUpper
            Select Case validpan
                Case Is = "PANINVALID", Is = "PANNOTAVBL", Is = "PANAPPLIED"
                    If Trim(Me.CmbYesNo.Text).ToString.ToUpper = "NO".ToUpper Then
                        ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Me.CmbYesNo.Focus()
                        Exit Sub
                    End If
                Case Else
            End Select

            ' Each detail grid gets the same treatment: a cell counts as blank when
            ' Convert.ToString yields "", which covers Nothing and DBNull. Only blank cells are
            ' filled, so re-saving keeps existing Rowid GUIDs and owner values.
            For i = 0 To Me.DGVAllowances.RowCount - 1
                If Convert.ToString(Me.DGVAllowances.Rows(i).Cells("Orgid").Value) = "" Then
                    Me.DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(Me.DGVAllowances.Rows(i).Cells("Salaryid").Value) = "" Then
                    Me.DGVAllowances.Rows(i).Cells("Salaryid").Value = Me.SalaryObject.Salaryid
                End If
                If Convert.ToString(Me.DGVAllowances.Rows(i).Cells("Rowid").Value) = "" Then
                    Me.DGVAllowances.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                End If
                If Convert.ToString(Me.DGVAllowances.Rows(i).Cells("FinYear").Value) = "" Then
                    Me.DGVAllowances.Rows(i).Cells("FinYear").Value = Me.finy
                End If
            Next

            ' The 80C grid uses its own column names and gets no FinYear value here.
            For i = 0 To Me.DgvChapterVIA80C.RowCount - 1
                If Convert.ToString(Me.DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = "" Then
                    Me.DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                End If
                If Convert.ToString(Me.DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = "" Then
                    Me.DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = Me.SalaryObject.Salaryid
                End If
                If Convert.ToString(Me.DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = "" Then
                    Me.DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = System.Guid.NewGuid.ToString()
                End If
            Next

            ' Rows without a section are labelled Others, in addition to the usual key columns.
            For i = 0 To Me.DgvChapterVIAOthers.RowCount - 1
                If Convert.ToString(Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = "" Then
                    Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                End If
                If Convert.ToString(Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = "" Then
                    Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = Me.SalaryObject.Salaryid
                End If
                If Convert.ToString(Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = "" Then
                    Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = System.Guid.NewGuid.ToString()
                End If
                If Convert.ToString(Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = "" Then
                    Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                End If
            Next

            ' The landlord, lender and superannuation grids repeat the allowance pattern,
            ' including FinYear.
            For i = 0 To Me.DgvLandLord.RowCount - 1
                If Convert.ToString(Me.DgvLandLord.Rows(i).Cells("Orgid").Value) = "" Then
                    Me.DgvLandLord.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(Me.DgvLandLord.Rows(i).Cells("Salaryid").Value) = "" Then
                    Me.DgvLandLord.Rows(i).Cells("Salaryid").Value = Me.SalaryObject.Salaryid
                End If
                If Convert.ToString(Me.DgvLandLord.Rows(i).Cells("Rowid").Value) = "" Then
                    Me.DgvLandLord.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                End If
                If Convert.ToString(Me.DgvLandLord.Rows(i).Cells("FinYear").Value) = "" Then
                    Me.DgvLandLord.Rows(i).Cells("FinYear").Value = Me.finy
                End If
            Next
            For i = 0 To Me.DgvLender.RowCount - 1
                If Convert.ToString(Me.DgvLender.Rows(i).Cells("Orgid").Value) = "" Then
                    Me.DgvLender.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(Me.DgvLender.Rows(i).Cells("Salaryid").Value) = "" Then
                    Me.DgvLender.Rows(i).Cells("Salaryid").Value = Me.SalaryObject.Salaryid
                End If
                If Convert.ToString(Me.DgvLender.Rows(i).Cells("Rowid").Value) = "" Then
                    Me.DgvLender.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                End If
                If Convert.ToString(Me.DgvLender.Rows(i).Cells("FinYear").Value) = "" Then
                    Me.DgvLender.Rows(i).Cells("FinYear").Value = Me.finy
                End If
            Next

            For i = 0 To Me.DgvSuperannuation.RowCount - 1
                If Convert.ToString(Me.DgvSuperannuation.Rows(i).Cells("Orgid").Value) = "" Then
                    Me.DgvSuperannuation.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(Me.DgvSuperannuation.Rows(i).Cells("Salaryid").Value) = "" Then
                    Me.DgvSuperannuation.Rows(i).Cells("Salaryid").Value = Me.SalaryObject.Salaryid
                End If
                If Convert.ToString(Me.DgvSuperannuation.Rows(i).Cells("Rowid").Value) = "" Then
                    Me.DgvSuperannuation.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                End If
                If Convert.ToString(Me.DgvSuperannuation.Rows(i).Cells("FinYear").Value) = "" Then
                    Me.DgvSuperannuation.Rows(i).Cells("FinYear").Value = Me.finy
                End If
            Next

            ' Apostrophes are doubled so the salary id stays inside the SQL string literal.
            Dim result As String = ClsDLDataManager.GetScalarValue("select * from EmployeesalaryDetails where salaryid='" & Replace(Me.SalaryObject.Salaryid, "'", "''") & "'")
            ' Because of Or, this is true whenever the lookup returns anything other than Nothing,
            ' so a Nothing result leaves RowNo unchanged.
            If IsNothing(result) = False Or Len(result) > 0 Then
                Dim maxrow As String
                maxrow = ClsDLDataManager.GetScalarValue("SELECT max(EmployeesalaryDetails.RowNo)FROM EmployeesalaryDetails")
                ' An empty maximum is treated as 0, so the first row gets RowNo 1. A maximum of 41
                ' gives 42. The Integer is converted back into the String variable.
                maxrow = CInt(IIf(Len(maxrow) < 1, 0, maxrow)) + 1
                Me.SalaryObject.RowNo = maxrow
            End If
            ' fld12 is taken from the after-rebate box at save time, and Val turns non-numeric
            ' text into 0.
            Me.SalaryObject.fld12 = Val(txtAftRebate.Text)
            Me.SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked
            ' If Savesalary returns False, the form stays open with its entered data so the user
            ' can retry.
            If Me.SalaryObject.Savesalary(Orgid, My.Settings.gCurrentUserID) = True Then
                Me.Close()
            End If
            ' This is set after the save attempt whether or not the form closed, but not when
            ' validation exits early or an exception is thrown.
            frmOtherSectionCalculation.NewEditCheck = 2
        Catch ex As Exception
            ' Every failure, including database errors, is shown as an information message and
            ' leaves the form open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without validating or saving.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Me.Close()
    End Sub
End Class
