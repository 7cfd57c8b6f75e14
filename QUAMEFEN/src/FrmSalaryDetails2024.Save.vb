' Handles the 80C grid's cell-leave event and the salary form's save and close buttons. When the
' leave handler sees an edited amount in column 5 or 6, it copies it to the columns to its right
' and then rounds columns 5 to 7. Save runs a fixed series of checks, and any failed check shows a
' message and stops. It then fills blank key cells in every detail grid from Orgid,
' SalaryObject.Salaryid, new GUIDs and finy, copies text-box values into SalaryObject and calls
' Savesalary. Option Compare Text makes the string comparisons and Select Case matches in this
' file case-insensitive.
Option Compare Text

Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm

#Region "Check Characters"
#End Region

    ''' <summary>
    ''' Expects DgvChapterVIA80C to have a current cell. Worked example: typing 1500.456 in column 5
    ''' with roundoffsalflag False sets columns 5, 6 and 7 to 1500.46; with the flag True, all three
    ''' become 1500.
    ''' </summary>
    Private Sub txtBox80Cdetails_Leave(sender As System.Object, e As System.EventArgs)

        Select Case DgvChapterVIA80C.Columns(DgvChapterVIA80C.CurrentCell.ColumnIndex).Name
            ' Leaving a text column such as Section or Description exits at once, so no copying or
            ' rounding is done.
            Case "AllDesc", "AllDesc", "Section", "Description", "AllDesc"
                Exit Sub
            Case Else
                ' An edit in column 5 overwrites both 6 and 7, while an edit in column 6
                ' overwrites only 7. Any value typed earlier in a later column is lost.
                If DgvChapterVIA80C.CurrentCell.ColumnIndex = 5 Then
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(5).Value
                ElseIf DgvChapterVIA80C.CurrentCell.ColumnIndex = 6 Then
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = DgvChapterVIA80C.CurrentRow.Cells(6).Value
                End If
                ' DBNull cells count as 0 before CDbl. Math.Round uses banker's rounding by
                ' default, so 2.5 becomes 2 and 3.5 becomes 4.
                If roundoffsalflag = True Then
                    DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 0)
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 0)
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 0)
                Else
                    ' Without the round-off flag, amounts keep two decimals, so 10.005 can become
                    ' 10.0 or 10.01 depending on its binary value.
                    DgvChapterVIA80C.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(5).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(5).Value)), 2)
                    DgvChapterVIA80C.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(6).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(6).Value)), 2)
                    DgvChapterVIA80C.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DgvChapterVIA80C.CurrentRow.Cells(7).Value), 0, DgvChapterVIA80C.CurrentRow.Cells(7).Value)), 2)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Save handler. Every validation branch returns early after its message. When sender is
    ''' Nothing, a successful save leaves the form open.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Try
            ' Any queued messages are all shown one after another, and the save is then abandoned.
            If Not IsNothing(messagesList) Then
                If messagesList.Count > 0 Then
                    For Each message In messagesList
                        ShowMessage(message, System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                    Next
                    Exit Sub
                End If
            End If
            If Len(Trim(txtName.Text)) = 0 Then
                ShowMessage("Please select a deductee first.", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            ' An open ChapterVIA or allowances panel blocks saving until that panel's own save has
            ' run.
            If (PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True) Then
                ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

#Region "Old Code"

            ' The tax checks run only when TxtFld8 is positive. Val reads the leading number of
            ' the text, so blank or non-numeric text counts as 0.
            If Val(TxtFld8.Text) > 0 Then
                ' When TxtFld11 is exactly 1 and the surcharge is at least 1, surcharge, Ecess and
                ' SHEC are all cleared. The checks below then compare against zeros for those
                ' fields.
                If Val(TxtFld11.Text) = 1 And Val(TxtFld11.Text) <= Val(TxtSurcharge.Text) Then
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                End If

                If (Val(TxtFld11.Text) > 0 Or Val(TxtSurcharge.Text) > 0 Or Val(TxtFld15.Text) > 0 Or (Val(TxtEcess.Text) + Val(TxtSHEC.Text)) > 0) Then
                    ' The first failing comparison wins, and equality counts as failure. For
                    ' example, TxtFld11 = 100 with surcharge 100 stops here, even if the cess is
                    ' also too large.
                    If Val(TxtFld11.Text) <= Val(TxtSurcharge.Text) Then
                        ShowMessage("Surchage must be less then Total Taxable Income", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    ElseIf Val(TxtFld11.Text) <= (Val(TxtEcess.Text) + Val(TxtSHEC.Text)) Then
                        ShowMessage("Sum of Education Chess and SHEC must be less then Total Taxable Income", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    ElseIf Val(TxtFld11.Text) <= Val(TxtFld15.Text) Then
                        ShowMessage("Net Income tax Payable Amount must be less then Total Taxable Income", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If
            End If

            ' A PAN text of PANINVALID, PANNOTAVBL or PANAPPLIED requires CmbYesNo not to be No.
            ' Focus moves to the combo so the user can correct it.
            Select Case Trim(TxtPAN.Text).ToString.ToUpper
                Case "PANINVALID", "PANNOTAVBL", "PANAPPLIED"
                    If Trim(CmbYesNo.Text).ToString.ToUpper = "NO".ToUpper Then
                        ShowMessage("Select Yes in case of invalid PAN ", System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        CmbYesNo.Focus()
                        Exit Sub
                    End If
                Case Else
            End Select

#End Region


            ' Only blank cells are filled, so rows loaded with existing ids keep them.
            ' Convert.ToString turns both Nothing and DBNull into "", so both count as blank.
            For i As Integer = 0 To DGVAllowances.RowCount - 1
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid().ToString
                End If
                If Convert.ToString(DGVAllowances.Rows(i).Cells("FinYear").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("FinYear").Value = finy
                End If
            Next

            ' Rows in the 80C grid get org, salary and row ids but no FinYear, unlike the
            ' allowance, landlord, lender and superannuation grids.
            For i As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                End If
                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = System.Guid.NewGuid().ToString
                End If
            Next

            For i As Integer = 0 To DgvChapterVIAOthers.RowCount - 1
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = System.Guid.NewGuid().ToString
                End If
                ' A blank section in the other ChapterVIA grid defaults to the text Others.
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                End If
            Next

            For i As Integer = 0 To DgvLandLord.RowCount - 1
                If Convert.ToString(DgvLandLord.Rows(i).Cells("Orgid").Value) = "" Then
                    DgvLandLord.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(DgvLandLord.Rows(i).Cells("Salaryid").Value) = "" Then
                    DgvLandLord.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvLandLord.Rows(i).Cells("Rowid").Value) = "" Then
                    DgvLandLord.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid().ToString
                End If
                If Convert.ToString(DgvLandLord.Rows(i).Cells("FinYear").Value) = "" Then
                    DgvLandLord.Rows(i).Cells("FinYear").Value = finy
                End If
            Next

            For i As Integer = 0 To DgvLender.RowCount - 1
                If Convert.ToString(DgvLender.Rows(i).Cells("Orgid").Value) = "" Then
                    DgvLender.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(DgvLender.Rows(i).Cells("Salaryid").Value) = "" Then
                    DgvLender.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvLender.Rows(i).Cells("Rowid").Value) = "" Then
                    DgvLender.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid().ToString
                End If
                If Convert.ToString(DgvLender.Rows(i).Cells("FinYear").Value) = "" Then
                    DgvLender.Rows(i).Cells("FinYear").Value = finy
                End If
            Next

            For i As Integer = 0 To DgvSuperannuation.RowCount - 1
                If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Orgid").Value) = "" Then
                    DgvSuperannuation.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Salaryid").Value) = "" Then
                    DgvSuperannuation.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvSuperannuation.Rows(i).Cells("Rowid").Value) = "" Then
                    DgvSuperannuation.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid().ToString
                End If
                If Convert.ToString(DgvSuperannuation.Rows(i).Cells("FinYear").Value) = "" Then
                    DgvSuperannuation.Rows(i).Cells("FinYear").Value = finy
                End If
            Next

            Dim rno As String
            ' Looks up an existing EmployeesalaryDetails row for this salary id. Single quotes in
            ' the id are doubled so that the id stays inside the SQL literal.
            rno = ClsDLDataManager.GetScalarValue("select * from EmployeesalaryDetails where salaryid='" & Replace(SalaryObject.Salaryid, "'", "''") & "'")
            ' Because of the Or, any non-Nothing result assigns a new RowNo. Example: a current
            ' maximum of 41 gives RowNo 42. An empty maximum counts as 0 and gives 1.
            If Not IsNothing(rno) Or Len(rno) > 0 Then
                rno = ClsDLDataManager.GetScalarValue("SELECT max(EmployeesalaryDetails.RowNo) FROM EmployeesalaryDetails")
                rno = CInt(IIf(Len(rno) < 1, 0, rno)) + 1
                SalaryObject.RowNo = rno
            Else
            End If

            ' These fields are copied after the grid filling and before the mandatory salary
            ' check. Blank text boxes store 0.
            SalaryObject.fld12 = Val(txtAftRebate.Text)

            SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked
            SalaryObject.fld17 = Val(TxtFld17.Text)

            SalaryObject.HPIncome = Val(txtHPIncome.Text)

            SalaryObject.OtherSource1922B = Val(txtOtherSource1922B.Text)

            SalaryObject.Fld388A = Val(TxtFld388A.Text)
            Dim b As Boolean
            ' b is True only when TxtFld1a is positive. This check comes after the grid cells and
            ' SalaryObject fields have already been changed, and those changes remain if it stops
            ' the save.
            b = IIf(Val(TxtFld1a.Text) > 0, 1, 0)
            If b = False Then
                MsgBox("Total amount salary (columns 335) cannot left blank/zero. This is mandatory field.", MsgBoxStyle.OkOnly, sProdName)
                Exit Sub
            End If
            ' Savesalary receives the organisation and the current user id. The form closes only
            ' when the save returns True and the call came from a real event source.
            If SalaryObject.Savesalary(Orgid, My.Settings.gCurrentUserID) = True And Not IsNothing(sender) Then
                Me.Close()
            End If

            ' Set after Savesalary whether it returned True or False. It is not set when a check
            ' exited early or an exception occurred.
            frmOtherSectionCalculation.NewEditCheck = 1
        Catch ex As Exception
            ' Any exception during validation, lookup or save is shown as an information message.
            ' Cell and field changes made before it stay in place.
            ShowMessage(ex.Message, System.Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without saving, so grid edits not yet saved through ToolStripButton3 are not
    ''' written by this handler.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Me.Close()
    End Sub

End Class
