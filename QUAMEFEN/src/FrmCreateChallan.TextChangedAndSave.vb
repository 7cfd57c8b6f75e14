' Keeps a challan object in step with the challan entry form and validates and saves it as a
' revised challan. Text and selection handlers copy each field into challanobject as the user
' types, and the amount handlers also call addTotal. While FlagPause is set, the value is not
' copied. SaveAndNext runs the checks in a fixed order: field errors, organisation type, cheque
' date, cheque number, BSR code, deposit date range and matching totals. It then fills the
' remaining challan fields, saves, links the challan to its serial number, clears the form and
' prepares a new ChallanID. Option Compare Text makes every string comparison here
' case-insensitive, including the "A"/"S" type tests and the row-view text checks.
Option Compare Text

Imports DataAccessLayer

Partial Public Class FrmCreateChallan
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' This handler and the next two set the section's tooltip to the displayed text. They skip it
    ''' when SelectedValue renders as the DataRowView type name, which happens when the bound
    ''' combo's value is a whole row rather than a section code.
    ''' </summary>
    Private Sub CboSection_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboSection.MouseEnter
        If Convert.ToString(CboSection.SelectedValue) <> "System.Data.DataRowView" Then
            ToolTip1.SetToolTip(CboSection, CboSection.Text)
        End If
    End Sub

    Private Sub CboSection_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboSection.MouseHover
        If Convert.ToString(CboSection.SelectedValue) <> "System.Data.DataRowView" Then
            ToolTip1.SetToolTip(CboSection, CboSection.Text)
        End If
    End Sub

    Private Sub CboSection_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles CboSection.PreviewKeyDown
        If Convert.ToString(CboSection.SelectedValue) <> "System.Data.DataRowView" Then
            ToolTip1.SetToolTip(CboSection, CboSection.Text)
        End If
    End Sub

    ''' <summary>
    ''' The form is cleared first, then the new section code is stored, then loaddetail runs. A
    ''' selection whose value is still the row view type name leaves the previous SectionCode in
    ''' place.
    ''' </summary>
    Private Sub CboSection_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboSection.SelectedIndexChanged
        blankvalue()
        txtTaxDepositTotalTax.Text = ""
        If Convert.ToString(CboSection.SelectedValue) <> "System.Data.DataRowView" Then
            challanobject.SectionCode = Convert.ToString(CboSection.SelectedValue)
        End If
        loaddetail()


    End Sub

    Private Sub tlsBtnTaxDtClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnTaxDtClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The deposited total goes into both TaxActuallyDeposited and TotalAmount, so the two always
    ''' hold the same value after a typed change.
    ''' </summary>
    Private Sub txtTaxDepositTotalTax1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaxDepositTotalTax1.TextChanged
        If Not FlagPause Then challanobject.TaxActuallyDeposited = Val(txtTaxDepositTotalTax1.Text)
        If Not FlagPause Then challanobject.TotalAmount = Val(txtTaxDepositTotalTax1.Text)

    End Sub

    Private Sub txtDtIncomeTax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtIncomeTax.TextChanged
        If Not FlagPause Then challanobject.IncomeTax = Val(txtDtIncomeTax.Text)
        addTotal()
    End Sub

    Private Sub txtDtSurcharge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtSurcharge.TextChanged
        If Not FlagPause Then challanobject.Surcharge = Val(txtDtSurcharge.Text)
        addTotal()
    End Sub

    Private Sub txtDtEducationCess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtEducationCess.TextChanged

        ' The cess box holds cess including SHEC, so the net cess is found by subtracting SHEC.
        ' For example, 300 typed with SHEC 100 stores EducationCess 200 and SHEC 100. This runs
        ' only when the cess text changes, not when SHEC changes.
        If Not FlagPause Then challanobject.EducationCess = Val(txtDtEducationCess.Text) - Val(txtDtSHEC.Text)
        If Not FlagPause Then challanobject.SHEC = Val(txtDtSHEC.Text)
        addTotal()
    End Sub

    Private Sub txtDtInterest_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtInterest.TextChanged
        If Not FlagPause Then challanobject.Interest = Val(txtDtInterest.Text)
        addTotal()
    End Sub

    Private Sub txtDtOthers_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtOthers.TextChanged
        If Not FlagPause Then challanobject.Others = Val(txtDtOthers.Text)
        addTotal()
    End Sub

    Private Sub txtDtChequeNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtChequeNo.TextChanged
        If Not FlagPause Then challanobject.ChequeNo = txtDtChequeNo.Text
    End Sub

    Private Sub txtDtChallanNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtChallanNo.TextChanged
        If Not FlagPause Then challanobject.ChallanNo = txtDtChallanNo.Text
    End Sub

    Private Sub txtDtChequeDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtChequeDate.TextChanged
        ' Partial or unparsable text makes CDate throw, which is ignored, so ChequeDate keeps its
        ' last parsed value. SaveAndNext sets the date again before saving.
        Try
            challanobject.ChequeDate = CDate(txtDtChequeDate.Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDtBankCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtBankCode.TextChanged
        ' For book entries the BSR code is left untouched here because SaveAndNext takes it from
        ' the 24G receipt box instead. Otherwise, row-view text is replaced by a single space
        ' before it is stored.
        If CHKBookEntry.Checked Then
            'no code
        Else
            If txtDtBankCode.Text = "System.Data.DataRowView" Then
                txtDtBankCode.Text = " "
            End If
            challanobject.BSRCode = txtDtBankCode.Text
        End If

    End Sub

    Private Sub CboAccountNO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboAccountNO.SelectedIndexChanged
        challanobject.AccountNo = CboAccountNO.Text
    End Sub

    Private Sub txtDtBankAddress_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtBankAddress.TextChanged
        challanobject.BankAddress = txtDtBankAddress.Text
    End Sub

    Private Sub txtDtDateDeposit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtDateDeposit.TextChanged
        Try
            challanobject.DateDeposit = CDate(txtDtDateDeposit.Text)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each check that fails shows a message, usually focuses the field and returns before anything
    ''' is saved. SaveDone is True only after both the challan save and the serial insert succeed.
    ''' </summary>
    Private Sub SaveAndNext()
        Try

            ' Sending Tab and waiting moves focus off the current control, so its value is handled
            ' before the checks below read the form.
            My.Computer.Keyboard.SendKeys(vbTab, True)
            Call geterror()
            ' geterror collects field errors into errprov. ErrorFlag reporting any of them ends
            ' the save.
            If ErrorFlag(errprov) = True Then
                Exit Sub
            Else
                Call dateformat()
                Dim orgid As String = ""
                orgid = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, True)

                ' Organisation types A and S are the ones that may record book entries. That path
                ' uses the 24G receipt and DDO sequence, while other types always clear those two
                ' fields.
                If orgid = "A" Or orgid = "S" Then

                    If CHKBookEntry.Checked = True Then
                        ' From financial year 2010 onward, a book entry stores the 24G receipt as
                        ' BSRCode and the DDO sequence as ChallanNo. The receipt may be blank, but
                        ' otherwise it must be exactly 7 characters, so "12345" is rejected.
                        If gCurrentFinyear >= 2010 Then
                            challanobject.BSRCode = txt24G.Text
                            challanobject.ChallanNo = txtDDOSeq.Text

                            If Len(txt24G.Text) <> 0 Then
                                If Len(txt24G.Text) <> 7 Then
                                    ShowMessage("Please enter 7 digit Reciept 24G number", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    txt24G.Focus()
                                    Exit Sub
                                End If
                            End If
                            challanobject.Recpt24G = txt24G.Text
                            challanobject.DDoSeq = txtDDOSeq.Text
                            challanobject.ChequeNo = ""
                        Else
                            challanobject.Recpt24G = txt24G.Text
                            challanobject.DDoSeq = txtDDOSeq.Text
                        End If
                    Else
                        challanobject.BSRCode = txtDtBankCode.Text
                        challanobject.ChallanNo = txtDtChallanNo.Text
                        challanobject.Recpt24G = ""
                        challanobject.DDoSeq = ""
                        If Len(txtDtChallanNo.Text) < 1 And Val(txtDtChallanNo.Text) <> 0.0 Then
                            ShowMessage("Challan Number is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            txtDtChallanNo.Focus()
                            SaveDone = False
                            Exit Sub
                        End If
                    End If
                Else
                    challanobject.Recpt24G = ""
                    challanobject.DDoSeq = ""
                    If Len(txtDtChallanNo.Text) < 1 And Val(txtDtChallanNo.Text) <> 0.0 Then
                        ShowMessage("Challan Number is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        txtDtChallanNo.Focus()
                        SaveDone = False
                        Exit Sub
                    End If

                End If
                ' A cheque date is required whenever chequedateformat reports the cheque entries
                ' inconsistent.
                If chequedateformat() = False Then
                    ShowMessage("Check Date is Mandatory for Check Number", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtChequeDate.Focus()
                    SaveDone = False
                    Exit Sub
                End If

            End If

        Catch ex As Exception
            ' Any exception in the validation block above, whatever its source, lands here. The
            ' deposit date is cleared and a date-format message is shown.
            txtDtDateDeposit.Text = ""

            ShowMessage("please enter dates in correct format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

            SaveDone = False
            Exit Sub
        End Try
        Try

            ' A blank cheque number or a cheque number of "0" is treated as a cash or online
            ' payment. Answering No ends the save silently.
            If Len(txtDtChequeNo.Text) < 1 Then
                If ShowMessage("You are making entry for Cash Payment/Online Transaction" & vbNewLine _
                                         & "As no cheque number has been found, Do you wish to Continue", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            If txtDtChequeNo.Text = "0" Then
                If ShowMessage("You are making entry for Cash Payment/Online Transaction" & vbNewLine _
                                          & "As no cheque number has been found, Do you wish to Continue", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            ' The 7-character BSR rule is skipped for A/S book entries and for employer type C. It
            ' applies only when the challan number has a nonzero numeric value: BSR "12345" with
            ' challan "00012" is rejected, but with an empty challan it passes.
            If (EmployeerType = "A" Or EmployeerType = "S") And CHKBookEntry.Checked = True Then
            Else
                If Len(txtDtBankCode.Text) < 7 And EmployeerType <> "C" Then
                    If Val(txtDtChallanNo.Text) <> 0.0 Then
                        ShowMessage("Please enter 7 digit BSR Code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        txtDtBankCode.Focus()
                        SaveDone = False
                        Exit Sub
                    End If
                End If
            End If

            Dim strDateCheck As DateTime
            ' A nil challan (total 0) must be dated on or after 1 April of finyear. Any other
            ' challan may go back one year further, so with finyear 2015 these limits are 1 Apr
            ' 2015 and 1 Apr 2014. Unparsable deposit text throws into the catch below.
            If Val(txtDtTotalAmount.Text) = 0 Then
                strDateCheck = Convert.ToDateTime(txtDtDateDeposit.Text)
                If strDateCheck < Convert.ToDateTime("1 apr " & Me.finyear) Then
                    ShowMessage("please enter the date of deposit in the same financial year ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtDateDeposit.Focus()

                    SaveDone = False
                    Exit Sub
                End If
            Else

                strDateCheck = Convert.ToDateTime(txtDtDateDeposit.Text)
                If strDateCheck < Convert.ToDateTime("1 apr " & (Me.finyear - 1)) Then

                    ShowMessage("Please enter the date of deposit on or after 1st Apr " & Me.finyear - 1 & " to Current financial year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtDateDeposit.Focus()

                    SaveDone = False
                    Exit Sub
                End If

            End If
            ' The comparison is numeric through Val, so "1000" and "1000.00" match.
            If Val(txtDtTotalAmount.Text) <> Val(txtTaxDepositTotalTax1.Text) Then
                ShowMessage("total amount and total deposit amount does not match", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                txtDtTotalAmount.Focus()

                SaveDone = False
                Exit Sub
            End If
            ' A blank challan number is saved as "0" except for A/S book entries, whose ChallanNo
            ' was already set from the DDO sequence.
            If Trim(txtDtChallanNo.Text) = "" Then
                If (EmployeerType = "A" Or EmployeerType = "S") And CHKBookEntry.Checked = True Then
                Else
                    challanobject.ChallanNo = "0"
                End If
            End If
            Dim str As String = ""

            ' Column 9 of each checked row is collected as a quoted, comma-separated list, for
            ' example 'a','b', and passed to saveChallanRevised.
            For i As Integer = 0 To lstTaxDepositDetail.Items.Count - 1
                If lstTaxDepositDetail.Items(i).Checked = True Then
                    str = str & "'" & lstTaxDepositDetail.Items(i).SubItems(9).Text & "'" & ","
                End If
            Next
            If CHKBookEntry.Checked Then
                challanobject.BookEntry = True
                challanobject.TDSFileBookEntry = "Y"
            ElseIf Not CHKBookEntry.Checked Then
                challanobject.BookEntry = False
                challanobject.TDSFileBookEntry = "N"
            End If
            challanobject.Orgid = My.Settings.gCurrentOrgID
            ' Removes the trailing comma, so "'a'," becomes "'a'". An empty list stays empty.
            If str.Length > 3 Then
                str = str.Substring(0, str.Length - 1)
            End If
            Dim maxRowNo As String
            ' The first query returns '' when the table has no rows, which maps to 0. Otherwise
            ' the second query fetches the maximum, so with RowNo 41 already present the new row
            ' gets 42, and an empty table gives 1.
            maxRowNo = IIf(ClsDLDataManager.GetScalarValue("SELECT IIF(max(HeadEntryTaxDepositRevised.RowNo) Is Null, '', max(HeadEntryTaxDepositRevised.RowNo)) FROM HeadEntryTaxDepositRevised") = "", 0, ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDepositRevised.RowNo) FROM HeadEntryTaxDepositRevised"))
            challanobject.RowNo = CInt(maxRowNo) + 1
            ' Quarter "2" maps to months 4–6, "3" to 7–9, "4" to 10–12 and "1" to 1–3. Index 0
            ' gives the first month and index 2 the third. Any other index or quarter leaves
            ' ChallanMonth unchanged.
            setmonth(gCurrentQuarter)
            ' Book entries carry no cheque number, whatever is typed in the cheque box.
            If CHKBookEntry.Checked = True Then
                challanobject.ChequeNo = ""
            Else
                challanobject.ChequeNo = txtDtChequeNo.Text
            End If
            ' Without cheque date text, ChequeDate is set to 1 January 1900. Both day-month orders
            ' read "01/01/1900" as the same date.
            If Len(txtDtChequeDate.Text) > 0 Then
                challanobject.ChequeDate = txtDtChequeDate.Text
            Else
                challanobject.ChequeDate = CDate("01/01/1900")
            End If
            challanobject.Ch_Qtr = gCurrentQuarter
            ' Only after the challan itself saves is its ChallanID linked to the serial number
            ' typed in txtChlnSrNumber. On success, the form is cleared and a new GUID is issued
            ' so the next save does not reuse this ChallanID.
            If challanobject.saveChallanRevised(My.Settings.gCurrentUserID, str) = True Then
                Dim sql As String
                sql = "insert into ChallanSerialRevised(ChallnID,SerialNumber)values('" & challanobject.ChallanID.ToString & "'," & Val(txtChlnSrNumber.Text) & ")"

                If ClsDLDataManager.executequery(sql, True) Then
                    SaveDone = True
                    blankvalue()
                    txtTaxDepositTotalTax.Text = ""
                    challanobject.ChallanID = Guid.NewGuid.ToString
                Else
                    ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                    SaveDone = False
                End If
            Else
                SaveDone = False
                ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

            End If
            ' The deductee form's challan grid is refreshed after both successful and failed
            ' saves.
            frmDeducteeinfo.FillChallanGrid(GlobalRevisedFunction.GetFilterRecord())
            If SaveDone Then
                If txtDtChallanNo.Text = "0" Then
                    txtDtChallanNo.Text = ""
                End If
            End If
            ' This line is reached after both outcomes of the save, so the serial box advances by
            ' one either way, for example 7 becomes 8.
            txtChlnSrNumber.Text = Val(txtChlnSrNumber.Text) + 1

        Catch ex As Exception
            ' Exceptions here are logged, reported to the user and clear SaveDone.
            Clslogger.LogInfo(ex)
            SaveDone = False
            ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

        End Try
    End Sub
    ''' <summary>
    ''' The OK button runs the whole validate-and-save sequence. An exception escaping it clears
    ''' SaveDone and calls getErrorMsg.
    ''' </summary>
    Private Sub tlsBtnTaxDtOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnTaxDtOk.Click
        Try
            SaveAndNext()

        Catch ex As Exception
            SaveDone = False
            getErrorMsg()

        End Try
    End Sub

    ''' <summary>
    ''' The parameter has the same name as the global quarter, so this method reads only the value
    ''' it is passed. The caller passes gCurrentQuarter.
    ''' </summary>
    Private Sub setmonth(gCurrentQuarter As String)
        If gCurrentQuarter = "2" Then
            If cmbTaxDepositMonthValue.SelectedIndex = 0 Then
                challanobject.ChallanMonth = 4
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 1 Then
                challanobject.ChallanMonth = 5
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 2 Then
                challanobject.ChallanMonth = 6
            End If
        ElseIf gCurrentQuarter = "3" Then
            If cmbTaxDepositMonthValue.SelectedIndex = 0 Then
                challanobject.ChallanMonth = 7
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 1 Then
                challanobject.ChallanMonth = 8
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 2 Then
                challanobject.ChallanMonth = 9
            End If
        ElseIf gCurrentQuarter = "4" Then
            If cmbTaxDepositMonthValue.SelectedIndex = 0 Then
                challanobject.ChallanMonth = 10
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 1 Then
                challanobject.ChallanMonth = 11
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 2 Then
                challanobject.ChallanMonth = 12
            End If
        ElseIf gCurrentQuarter = "1" Then
            If cmbTaxDepositMonthValue.SelectedIndex = 0 Then
                challanobject.ChallanMonth = 1
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 1 Then
                challanobject.ChallanMonth = 2
            ElseIf cmbTaxDepositMonthValue.SelectedIndex = 2 Then
                challanobject.ChallanMonth = 3
            End If
        End If
    End Sub

    Private Sub ComboBoxBnkAdd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxBnkAdd.TextChanged
        ' Copying the text into txtDtBankAddress fires that box's handler, which also sets
        ' BankAddress. The line below then sets it again from the combo, including when the combo
        ' shows row-view text.
        If (ComboBoxBnkAdd.Text <> "System.Data.DataRowView") Then
            txtDtBankAddress.Text = ComboBoxBnkAdd.Text
        End If
        challanobject.BankAddress = ComboBoxBnkAdd.Text
    End Sub

    Private Sub btnPrintChallan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintChallan.Click
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.ToggleStateChanged
        ' The check state is stored as 1 for checked and 0 otherwise, and it is updated on each
        ' toggle.
        challanobject.FlagRevised = IIf(CheckBox1.Checked = True, 1, 0)
    End Sub
End Class
