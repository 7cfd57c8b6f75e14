' Handles two jobs for the salary details form: keeping the three amount columns of the Chapter
' VI-A 80C grid in step and rounded when the user leaves a cell, and saving the salary record. The
' save handler runs in a fixed order. It checks the inputs, then fills any empty key cells in the
' allowance, deduction, landlord, lender and superannuation grids. Next it works out the next
' RowNo and copies the remaining text box values onto SalaryObject. Finally it calls Savesalary.
' Every step reads form-level state that is set elsewhere: Orgid, finy, SalaryObject and
' roundoffsalflag.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2018
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Works on whichever cell of DgvChapterVIA80C is current, not on the sender. It does nothing
    ''' for the description and section columns.
    ''' </summary>
    Private Sub txtBox80Cdetails_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ColName As String

        ColName = DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
        Select Case (ColName)
            Case Is = "AllDesc", "Description"
                Exit Sub
            Case Is = "Section"
                Exit Sub
        End Select
        ' Copies an amount to the columns on its right. An edit in column 5 fills columns 6 and 7,
        ' and an edit in column 6 fills only column 7. For example, typing 1500.456 in column 5
        ' puts the same value in all three before rounding.
        Select Case DgvChapterVIA80C.CurrentCell.ColumnIndex
            Case Is = 5
                DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
            Case Is = 6
                DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
        End Select

        ' Rounds all three amount columns of the current row, not just the edited one. A DBNull
        ' becomes 0 first. With roundoffsalflag set, 1500.456 becomes 1500, otherwise 1500.46.
        ' Math.Round rounds midpoints to even, so 1500.5 gives 1500. A non-numeric cell makes CDbl
        ' throw.
        If roundoffsalflag Then
            DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value) = True, 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value) = True, 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value) = True, 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)
        Else
            DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value) = True, 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
            DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value) = True, 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)
            DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value) = True, 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)
        End If


    End Sub

    ''' <summary>
    ''' Saves the salary record for the selected deductee. Each failed check shows a message and
    ''' returns before anything is changed or saved.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Try
            If Len(Trim(txtName.Text)) = 0 Then
                ShowMessage("Please select a deductee first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' An open ChapterVIA or Allowances panel means its edits have not been committed, so
            ' the save is refused until the panel is saved.
            If PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True Then
                ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' The tax comparisons run only when TxtFld8 parses to more than zero. Val reads the
            ' leading number and gives 0 for blank or non-numeric text. For example, TxtFld11 =
            ' 100000 with a surcharge of 100000 is rejected, because the check uses <=.
            If Val(TxtFld8.Text) > 0 Then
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
            Dim i As Integer
            Dim str As String
            ' The placeholder PAN values PANINVALID, PANNOTAVBL and PANAPPLIED require CmbYesNo to
            ' be something other than NO. Focus is moved there so the user can correct it.
            Select Case Trim(TxtPAN.Text).ToString().ToUpper()
                Case "PANINVALID", "PANNOTAVBL", "PANAPPLIED"
                    If Trim(CmbYesNo.Text).ToString().ToUpper() = "NO".ToUpper() Then
                        ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        CmbYesNo.Focus()
                        Exit Sub
                    End If
                Case Else
            End Select
            ' Each grid loop fills only cells that are empty. Convert.ToString turns both Nothing
            ' and DBNull into "", so those count as empty. Rows loaded with existing ids keep
            ' them, while new rows get Orgid, the current Salaryid, a fresh GUID Rowid and, in
            ' this grid, finy.
            For i = 0 To DGVAllowances.RowCount - 1
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                End If
                If Convert.ToString(DGVAllowances.Rows(i).Cells("FinYear").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("FinYear").Value = finy
                End If
            Next

            ' The 80C grid gets Orgid, Salaryid and Rowid here, but no FinYear column is filled.
            For i = 0 To DgvChapterVIA80C.RowCount - 1
                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                End If
                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = System.Guid.NewGuid.ToString()
                End If
            Next
            ' Besides the ids, rows with no section are given the section "Others".
            For i = 0 To DgvChapterVIAOthers.RowCount - 1
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = System.Guid.NewGuid.ToString()
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                End If
            Next


            For i = 0 To DgvLandLord.RowCount - 1
                If Convert.ToString(DgvLandLord.Rows(i).Cells("Orgid").Value) = "" Then
                    DgvLandLord.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(DgvLandLord.Rows(i).Cells("Salaryid").Value) = "" Then
                    DgvLandLord.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvLandLord.Rows(i).Cells("Rowid").Value) = "" Then
                    DgvLandLord.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                End If
                If Convert.ToString(DgvLandLord.Rows(i).Cells("FinYear").Value) = "" Then
                    DgvLandLord.Rows(i).Cells("FinYear").Value = finy
                End If
            Next

            For i = 0 To DgvLender.RowCount - 1
                If Convert.ToString(DgvLender.Rows(i).Cells("Orgid").Value) = "" Then
                    DgvLender.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(DgvLender.Rows(i).Cells("Salaryid").Value) = "" Then
                    DgvLender.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvLender.Rows(i).Cells("Rowid").Value) = "" Then
                    DgvLender.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                End If
                If Convert.ToString(DgvLender.Rows(i).Cells("FinYear").Value) = "" Then
                    DgvLender.Rows(i).Cells("FinYear").Value = finy
                End If
            Next

            For i = 0 To DgvSuperannuation.RowCount - 1
                If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Orgid").Value) = "" Then
                    DgvSuperannuation.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Salaryid").Value) = "" Then
                    DgvSuperannuation.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Rowid").Value) = "" Then
                    DgvSuperannuation.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                End If
                If Convert.ToString(DgvSuperannuation.Rows(i).Cells("FinYear").Value) = "" Then
                    DgvSuperannuation.Rows(i).Cells("FinYear").Value = finy
                End If
            Next


            ' Apostrophes in the Salaryid are doubled so the id stays inside the quoted SQL
            ' literal.
            str = ClsDLDataManager.GetScalarValue("select * from EmployeesalaryDetails where salaryid='" & Replace(SalaryObject.Salaryid, "'", "''") & "'")

            ' When the lookup returns a value, RowNo becomes the table-wide maximum RowNo plus
            ' one. For example, a maximum of 41 gives 42, and an empty maximum gives 0 + 1 = 1.
            If Not IsNothing(str) Or Len(str) > 0 Then
                str = ClsDLDataManager.GetScalarValue("SELECT max(EmployeesalaryDetails.RowNo)FROM EmployeesalaryDetails")
                str = CInt(IIf(Len(str) < 1, 0, str)) + 1
                SalaryObject.RowNo = CDbl(str)
            Else

            End If

            ' These values are read straight from the text boxes onto SalaryObject, so they must
            ' be set before Savesalary is called.
            SalaryObject.fld12 = CDbl(Val(txtAftRebate.Text))
            SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked '2018-19 Changes 
            SalaryObject.HPIncome = CDbl(Val(txtHPIncome.Text)) '2018-19 Changes
            SalaryObject.OtherSource1922B = CDbl(Val(txtOtherSource1922B.Text)) '2018-19 Changes

            ' The form closes only when Savesalary returns True. Otherwise it stays open with the
            ' user's entries intact.
            If SalaryObject.Savesalary(Orgid, My.Settings.gCurrentUserID) = True Then
                Me.Close()
            End If
            ' This runs after the save attempt whether or not it succeeded, including after
            ' Me.Close has been called.
            frmOtherSectionCalculation.NewEditCheck = 2

        Catch ex As Exception
            ' Any exception during validation, key filling or saving is shown as a message and not
            ' rethrown, so the form stays open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without saving or validating anything.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Me.Close()
    End Sub


End Class
