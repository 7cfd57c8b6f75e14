' Saves one deductee's salary record for the year and keeps the 80C deduction grid's amount
' columns consistent while it is edited. When a cell in the 80C grid loses focus, the leave
' handler copies the typed amount into the columns to its right and rounds them. The save button
' runs its checks in a fixed order, fills missing key values in every child grid, sets a row
' number, copies a few totals onto the shared SalaryObject and calls Savesalary. Orgid, finy,
' roundoffsalflag, messagesList and SalaryObject are form state that all of these rely on. Option
' Compare Text makes the string comparisons below ignore case.
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Enumerations
Imports Excellib
Imports System.Transactions
Imports System.Drawing.Printing
Imports DataAccessLayer.ClsDLDataManager


Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rows keep three amounts in cell indexes 5, 6 and 7. An edit to an earlier one is copied into
    ''' the later ones, then all three are rounded, with DBNull read as 0. For example, typing
    ''' 1500.456 in column 5 with roundoffsalflag off leaves 1500.46 in columns 5, 6 and 7.
    ''' </summary>
    Private Sub txtBox80Cdetails_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
            ' Text columns such as the description and section need no copying or rounding.
            Case "AllDesc", "Description"
            Case "Section"
            Case Else
                ' Only edits to column 5 or 6 are copied to the right. An edit to column 7 keeps
                ' the earlier columns as they are.
                If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
                End If

                ' Math.Round uses banker's rounding by default, so with the flag on 2.5 becomes 2
                ' and 3.5 becomes 4. With the flag off, values keep two decimals.
                If roundoffsalflag = True Then
                    DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0)
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0)
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0)
                Else
                    DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value), 2)
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value), 2)
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value), 2)

                End If

        End Select

    End Sub
    ''' <summary>
    ''' Each check below ends the save at the first failure. The key-filling loops run only after
    ''' every check has passed, so a rejected save leaves the grids as they were.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Try
            Dim i1 As Integer
            ' Messages collected earlier block the save. Every one is shown before the method
            ' exits.
            If messagesList.Count > 0 Then
                For Each msg As String In messagesList

                    ShowMessage(msg, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Next
                Exit Sub
            End If

            If Len(Trim(Me.txtName.Text)) = 0 Then
                ShowMessage("Please select a deductee first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            ' An open detail panel means its rows may not be committed yet, so saving is refused
            ' until the user closes it.
            If (PnlChapVIA80C.Visible = True) Or (PnlChapterVIAOthers.Visible = True) Or (PnlAllowances.Visible = True) Then
                ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            ' These tax checks run only when TxtFld8 is positive.
            If Val(TxtFld8.Text) > 0 Then
                ' A taxable total of exactly 1 with a surcharge of 1 or more clears surcharge,
                ' cess and SHEC. This lets the check below pass on surcharge.
                If Val(TxtFld11.Text) = 1 And Val(TxtFld11.Text) <= Val(TxtSurcharge.Text) Then
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                End If

                ' Surcharge, the sum of cess and SHEC, and TxtFld15 must each be strictly below
                ' TxtFld11. An equal value is also rejected; for example, TxtFld11 100000 with
                ' surcharge 100000 stops the save.
                If Val(TxtFld11.Text) > 0 Or Val(TxtSurcharge.Text) > 0 Or Val(TxtFld15.Text) > 0 Or (Val(TxtEcess.Text) + Val(TxtSHEC.Text) > 0) Then
                    If Val(TxtFld11.Text) <= Val(TxtSurcharge.Text) Then
                        ShowMessage("Surchage must be less then Total Taxable Income", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                    If Val(TxtFld11.Text) <= (Val(TxtEcess.Text) + Val(TxtSHEC.Text)) Then
                        ShowMessage("Sum of Education Chess and SHEC must be less then Total Taxable Income", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                    If Val(TxtFld11.Text) <= Val(TxtFld15.Text) Then
                        ShowMessage("Net Income tax Payable Amount must be less then Total Taxable Income", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If
            End If

            ' These three placeholder PAN values require Yes in CmbYesNo. Any other PAN text
            ' passes unchecked.
            Select Case Trim(Me.TxtPAN.Text).ToString.ToUpper
                Case "PANINVALID", "PANNOTAVBL", "PANAPPLIED"
                    If Trim(Me.CmbYesNo.Text).ToString.ToUpper = "NO".ToUpper Then
                        ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Me.CmbYesNo.Focus()
                        Exit Sub
                    End If
                Case Else

            End Select


            ' Convert.ToString turns Nothing and DBNull into an empty string, so only empty keys
            ' are filled. A row that already has a Rowid keeps it, so saving again does not give
            ' it a new GUID.
            For i1 = 0 To DGVAllowances.RowCount - 1
                If Convert.ToString(DGVAllowances.Rows(i1).Cells("Orgid").Value) = "" Then DGVAllowances.Rows(i1).Cells("Orgid").Value = Orgid
                If Convert.ToString(DGVAllowances.Rows(i1).Cells("Salaryid").Value) = "" Then DGVAllowances.Rows(i1).Cells("Salaryid").Value = SalaryObject.Salaryid
                If Convert.ToString(DGVAllowances.Rows(i1).Cells("Rowid").Value) = "" Then DGVAllowances.Rows(i1).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                If Convert.ToString(DGVAllowances.Rows(i1).Cells("FinYear").Value) = "" Then DGVAllowances.Rows(i1).Cells("FinYear").Value = finy
            Next

            ' 80C rows get the same org, salary and row keys but no FinYear column value.
            For i1 = 0 To DgvChapterVIA80C.RowCount - 1
                If Convert.ToString(DgvChapterVIA80C.Rows(i1).Cells("ColumnOrgID80C").Value) = "" Then DgvChapterVIA80C.Rows(i1).Cells("ColumnOrgID80C").Value = Orgid
                If Convert.ToString(DgvChapterVIA80C.Rows(i1).Cells("ColumnSalaryid80C").Value) = "" Then DgvChapterVIA80C.Rows(i1).Cells("ColumnSalaryid80C").Value = SalaryObject.Salaryid
                If Convert.ToString(DgvChapterVIA80C.Rows(i1).Cells("ColumnRowid80C").Value) = "" Then DgvChapterVIA80C.Rows(i1).Cells("ColumnRowid80C").Value = System.Guid.NewGuid.ToString()
            Next

            For i1 = 0 To DgvChapterVIAOthers.RowCount - 1
                If Convert.ToString(DgvChapterVIAOthers.Rows(i1).Cells("ColumnOrgIDOther").Value) = "" Then DgvChapterVIAOthers.Rows(i1).Cells("ColumnOrgIDOther").Value = Orgid
                If Convert.ToString(DgvChapterVIAOthers.Rows(i1).Cells("ColumnSalaryidOther").Value) = "" Then DgvChapterVIAOthers.Rows(i1).Cells("ColumnSalaryidOther").Value = SalaryObject.Salaryid
                If Convert.ToString(DgvChapterVIAOthers.Rows(i1).Cells("ColumnRowidOther").Value) = "" Then DgvChapterVIAOthers.Rows(i1).Cells("ColumnRowidOther").Value = System.Guid.NewGuid.ToString()

                ' An Others row with no section is stored under the section text "Others".
                If Convert.ToString(DgvChapterVIAOthers.Rows(i1).Cells("ColumnSectionOther").Value) = "" Then DgvChapterVIAOthers.Rows(i1).Cells("ColumnSectionOther").Value = "Others"


            Next
            ' Landlord, lender and superannuation rows are filled the same way as allowance rows,
            ' FinYear included.
            For i1 = 0 To Me.DgvLandLord.RowCount - 1
                If Convert.ToString(Me.DgvLandLord.Rows(i1).Cells("Orgid").Value) = "" Then Me.DgvLandLord.Rows(i1).Cells("Orgid").Value = Orgid
                If Convert.ToString(Me.DgvLandLord.Rows(i1).Cells("Salaryid").Value) = "" Then Me.DgvLandLord.Rows(i1).Cells("Salaryid").Value = SalaryObject.Salaryid
                If Convert.ToString(Me.DgvLandLord.Rows(i1).Cells("Rowid").Value) = "" Then Me.DgvLandLord.Rows(i1).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                If Convert.ToString(Me.DgvLandLord.Rows(i1).Cells("FinYear").Value) = "" Then Me.DgvLandLord.Rows(i1).Cells("FinYear").Value = finy
            Next
            For i1 = 0 To Me.DgvLender.RowCount - 1
                If Convert.ToString(Me.DgvLender.Rows(i1).Cells("Orgid").Value) = "" Then Me.DgvLender.Rows(i1).Cells("Orgid").Value = Orgid
                If Convert.ToString(Me.DgvLender.Rows(i1).Cells("Salaryid").Value) = "" Then Me.DgvLender.Rows(i1).Cells("Salaryid").Value = SalaryObject.Salaryid
                If Convert.ToString(Me.DgvLender.Rows(i1).Cells("Rowid").Value) = "" Then Me.DgvLender.Rows(i1).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                If Convert.ToString(Me.DgvLender.Rows(i1).Cells("FinYear").Value) = "" Then Me.DgvLender.Rows(i1).Cells("FinYear").Value = finy
            Next
            For i1 = 0 To Me.DgvSuperannuation.RowCount - 1
                If Convert.ToString(Me.DgvSuperannuation.Rows(i1).Cells("Orgid").Value) = "" Then Me.DgvSuperannuation.Rows(i1).Cells("Orgid").Value = Orgid
                If Convert.ToString(Me.DgvSuperannuation.Rows(i1).Cells("Salaryid").Value) = "" Then Me.DgvSuperannuation.Rows(i1).Cells("Salaryid").Value = SalaryObject.Salaryid
                If Convert.ToString(Me.DgvSuperannuation.Rows(i1).Cells("Rowid").Value) = "" Then Me.DgvSuperannuation.Rows(i1).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                If Convert.ToString(Me.DgvSuperannuation.Rows(i1).Cells("FinYear").Value) = "" Then Me.DgvSuperannuation.Rows(i1).Cells("FinYear").Value = finy
            Next

            ' Apostrophes in the salary id are doubled before it is placed in the SQL text.
            Dim strRowNo As String = GetScalarValue("select * from EmployeesalaryDetails where salaryid='" & Replace(SalaryObject.Salaryid, "'", "''") & "'")
            Dim RowNo As String
            ' When the lookup returns a value, the record gets the highest RowNo in the table plus
            ' one. For example, a highest RowNo of 41 gives 42, and an empty result gives 0 + 1 =
            ' 1.
            If IsNothing(strRowNo) = False Or Len(strRowNo) > 0 Then
                RowNo = GetScalarValue("SELECT max(EmployeesalaryDetails.RowNo) FROM EmployeesalaryDetails")
                RowNo = CInt(IIf(Len(RowNo) < 1, 0, RowNo)) + 1
                SalaryObject.RowNo = RowNo
            End If

            ' These fields are copied onto SalaryObject here because Savesalary reads from that
            ' object, not from the text boxes.
            SalaryObject.fld12 = Val(txtAftRebate.Text)

            SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked
            SalaryObject.HPIncome = Val(txtHPIncome.Text)
            SalaryObject.OtherSource1922B = Val(txtOtherSource1922B.Text)

            ' The total salary in TxtFld1a must be above zero. Blank or zero text makes Val return
            ' 0, so the save is refused.
            Dim scan As Boolean
            scan = IIf(Val(TxtFld1a.Text) > 0, 1, 0)

            If scan = False Then
                MsgBox("Total amount salary (columns 335) cannot left blank/zero. This is mandatory field.", , sProdName)
                Exit Sub
            End If

            ' The form closes only when Savesalary returns True and a sender was passed in. A call
            ' with Nothing as the sender saves but keeps the form open.
            If SalaryObject.Savesalary(Orgid, My.Settings.gCurrentUserID) = True And IsNothing(sender) = False Then
                Me.Close()
            End If
            ' This runs after every Savesalary call, whether it succeeded or not. A check that
            ' fails earlier skips it.
            frmOtherSectionCalculation.NewEditCheck = 2
        Catch ex As Exception
            ' Any exception, including one from the SQL lookups or from Savesalary, is shown as a
            ' message and does not close the form.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try


    End Sub
    ''' <summary>
    ''' Closes the form without running any of the save checks.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Me.Close()
    End Sub
End Class
