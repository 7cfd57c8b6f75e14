' Saves the challan entered on this tax deposit form and moves the form on to the next entry. When
' challan verification is switched on and the entry is not a book entry, it first fetches a
' captcha and runs an online match through the verification form. It then validates the fields,
' fills the shared challanobject and either inserts a new challan, updates an edited one or saves
' a revised one. After a successful save it can open the transaction form for the new challan and
' advance the challan serial number. With Option Compare Text, string tests such as Orgtype = "A"
' or Challanflag = "N" also match lower-case values.
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports ValreLixETModule
Imports System.Math
Imports System.Management
Imports Microsoft.Win32
Imports Telerik.WinControls.UI
Imports System.IO
Imports System.Web
Partial Public Class FrmTaxDepositTrial
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub SaveAndNext()
        Try
            If My.Settings.GsVerifyChallan = True AndAlso CHKBookEntry.Checked = False Then
                ' When verification is switched on, having no connection ends the whole save, not
                ' just the online check. A checked book entry skips verification and goes on to save.
                If Not IsConnectionAvailable() Then Exit Sub
                If CHKBookEntry.Checked = True Then Exit Sub
                Dim capstr As String = ""

                ' Gives the verifier an empty ChTemp folder under the startup path on each run,
                ' deleting anything left in it and its subfolders.
                If Directory.Exists(Application.StartupPath + "\ChTemp") Then
                    Directory.Delete(Application.StartupPath + "\ChTemp", True)
                    Directory.CreateDirectory(Application.StartupPath + "\ChTemp")
                Else
                    Directory.CreateDirectory(Application.StartupPath + "\ChTemp")
                End If
                Dim frmVer As New FrmVerifyNsdl
                Dim frmCaptcha As New frmGetCaptcha(Me.Name, "", "", 0)
                frmCaptcha.PnlCaptcha.Visible = True
                ' The verifier form supplies the captcha; its return value decides whether the
                ' dialog is shown at all.
                frmCaptcha.captchacodepath = frmVer.GetCaptcha()
                ' The exact return value "4.0" is treated as a signal to show the framework or
                ' browser update message and end the save with nothing stored.
                If Convert.ToString(frmCaptcha.captchacodepath) = "4.0" Then
                    ShowMessage(".Net framework is older than required or Internet Explorer need to update. " & vbCrLf & "Please update .net 4.5 or update latest version of internet explorer on this machine.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                ' An empty return skips the captcha dialog, disposes both forms and lets the save
                ' continue unverified.
                If Not String.IsNullOrEmpty(frmCaptcha.captchacodepath) Then
                    frmCaptcha.ShowDialog(Me)
                    ' The typed code is read through the frmGetCaptcha class name, not the
                    ' frmCaptcha instance. If it is empty, verification is skipped and the save
                    ' still goes on.
                    capstr = frmGetCaptcha.captchacode
                    If Not String.IsNullOrEmpty(capstr) Then
                        '13 dec chalan verificstion flow completed
                        frmVer.ChallanNo = Convert.ToString(CInt(Val(txtDtChallanNo.Text)))
                        ' The day is the first two characters and the year the last four
                        ' characters of the deposit date text. The month is taken from parsing the
                        ' date and padded to two digits, so month 3 is sent as "03". A text that
                        ' CDate cannot parse throws into the first Catch.
                        frmVer.ChallanDateDd = Convert.ToString(Microsoft.VisualBasic.Left(txtDtDateDeposit.Text, 2))
                        frmVer.ChallanDateMm = IIf(Convert.ToString(DateAndTime.Month(CDate(txtDtDateDeposit.Text))).Length < 2, "0" & Convert.ToString(DateAndTime.Month(CDate(txtDtDateDeposit.Text))), Convert.ToString(DateAndTime.Month(CDate(txtDtDateDeposit.Text))))
                        frmVer.ChallanDateYy = Convert.ToString(Microsoft.VisualBasic.Right(txtDtDateDeposit.Text, 4))
                        frmVer.TanNo = Trim(gCurrentTaNNo)
                        frmVer.BsrCode = Trim(txtDtBankCode.Text)
                        frmVer.ChallanAmount = Convert.ToString(Val(txtDtTotalAmount.Text))
                        frmVer.CaptchaCode = Convert.ToString(capstr)
                        Dim verResult As Windows.Forms.DialogResult = frmVer.ShowDialog(Me)
                        ' A DialogResult of No from the verifier counts as a mismatch and asks
                        ' whether to continue. Any other result continues without asking.
                        If verResult = Windows.Forms.DialogResult.No Then
                            If ShowMessage("Your challan is not matched with OLTAS." & vbCrLf & "So do you want to continue ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then
                                Exit Sub
                            End If
                        End If
                    End If
                Else
                    frmCaptcha.Dispose()
                    frmVer.Dispose()
                End If
            End If
            geterror()
            ' If ErrorFlag reports a problem on the errprov error provider, the save stops here
            ' without touching challanobject.
            If ErrorFlag(errprov) Then
                Exit Sub
            End If
            Dim Orgtype As String
            dateformat()
            Orgtype = ""
            Orgtype = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            ' Org types "A" and "S" can use book entry, which stores the 24G receipt number and
            ' DDO sequence in place of a bank challan.
            If Orgtype = "A" Or Orgtype = "S" Then
                If CHKBookEntry.Checked = True Then
                    ' From financial year 2010 on, the 24G text is also stored as the BSR code and
                    ' the DDO sequence as the challan number. A non-empty 24G value must then be
                    ' exactly 7 characters long.
                    If Not gCurrentFinyear < 2010 Then
                        challanobject.BSRCode = txt24G.Text
                        challanobject.ChallanNo = txtDDOSeq.Text
                        If Not Len(txt24G.Text) = 0 Then
                            If Not Len(txt24G.Text) = 7 Then
                                ShowMessage("Please enter 7 digit Reciept 24G number", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                txt24G.Focus()
                                Exit Sub
                            End If
                        End If
                        challanobject.Recpt24G = txt24G.Text
                        challanobject.DDoSeq = txtDDOSeq.Text
                        challanobject.ChequeNo = ""
                    Else
                        ' Before 2010, a book entry keeps the real bank code from the bank code
                        ' box.
                        challanobject.Recpt24G = txt24G.Text
                        challanobject.DDoSeq = txtDDOSeq.Text
                        challanobject.BSRCode = Trim(txtDtBankCode.Text)
                    End If
                Else
                    ' Without book entry, the bank fields are stored and the 24G and DDO fields
                    ' are cleared.
                    challanobject.BSRCode = txtDtBankCode.Text
                    challanobject.ChallanNo = txtDtChallanNo.Text
                    challanobject.Recpt24G = ""
                    challanobject.DDoSeq = ""

                    If Len(txtDtChallanNo.Text) < 1 And Val(txtDtChallanNo.Text) <> 0 Then
                        ShowMessage("Challan Number is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        txtDtChallanNo.Focus()
                        SaveDone = False
                        Exit Sub
                    End If
                End If
            Else
                challanobject.Recpt24G = ""
                challanobject.DDoSeq = ""
                If Len(txtDtChallanNo.Text) < 1 And Val(txtDtChallanNo.Text) <> 0 Then
                    ShowMessage("Challan Number is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtChallanNo.Focus()
                    SaveDone = False
                    Exit Sub
                End If
            End If
            ' chequedateformat returning False means a cheque number was given without a usable
            ' cheque date.
            If chequedateformat() = False Then
                ShowMessage("Check Date is Mandatory for Check Number", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                txtDtChequeDate.Focus()
                SaveDone = False
                Exit Sub
            End If

        Catch ex As Exception
            ' Any exception in this first block ends up here, for example an unparsable deposit
            ' date in the verification step. The deposit date is cleared, the date format message
            ' is shown and the save ends.
            txtDtDateDeposit.Text = ""
            ShowMessage("please enter dates in correct format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            SaveDone = False

            Exit Sub
        End Try

        Try
            ' An empty cheque number and a cheque number of "0" both count as cash or online
            ' payment. Each must be confirmed before the save goes on.
            If Len(txtDtChequeNo.Text) < 1 Then
                If ShowMessage("You are making entry for Cash Payment/Online Transaction" & vbCrLf & "As no cheque number has been found, Do you wish to Continue", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            If txtDtChequeNo.Text = "0" Then
                If ShowMessage("You are making entry for Cash Payment/Online Transaction" & vbCrLf & "As no cheque number has been found, Do you wish to Continue", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            ' A book entry for employer type "A" or "S" has no BSR code check, so this branch is
            ' left empty.
            If (EmployeerType = "A" Or EmployeerType = "S") And CHKBookEntry.Checked = True Then
            Else
                ' The 7-character BSR check applies only when the employer type is not "C" and the
                ' challan number is non-zero. A challan number of "0" or blank skips it.
                If Len(txtDtBankCode.Text) < 7 And EmployeerType <> "C" And Val(txtDtChallanNo.Text) <> 0 Then
                    ShowMessage("Please enter 7 digit BSR Code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtBankCode.Focus()
                    SaveDone = False
                    Exit Sub
                End If
            End If
            Dim ObjDdate As DateTime
            ' A zero total must be dated from 1 Apr of finyear. A non-zero total may go back one
            ' more year. "&" binds looser than "-", so with finyear 2023 the bounds are "1 apr
            ' 2023" and "1 apr 2022".
            If Val(txtDtTotalAmount.Text) = 0 Then
                ObjDdate = Convert.ToDateTime(txtDtDateDeposit.Text)
                If ObjDdate < Convert.ToDateTime("1 apr " & finyear) Then
                    ShowMessage("please enter the date of deposit in the same financial year ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtDateDeposit.Focus()
                    SaveDone = False
                    Exit Sub
                End If
            Else
                ObjDdate = Convert.ToDateTime(txtDtDateDeposit.Text)
                If ObjDdate < Convert.ToDateTime("1 apr " & finyear - 1) Then
                    ShowMessage("Please enter the date of deposit on or after 1st Apr " & finyear - 1 & " to Current financial year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtDateDeposit.Focus()
                    SaveDone = False
                    Exit Sub
                End If
            End If
            ' Both totals are compared as numbers through Val, so "1000" and "1000.00" match.
            If Val(txtDtTotalAmount.Text) <> Val(txtTaxDepositTotalTax1.Text) Then
                ShowMessage("total amount and total deposit amount does not match", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                txtDtTotalAmount.Focus()
                SaveDone = False
                Exit Sub
            End If
            ' A blank challan number is stored as "0", except for an "A" or "S" book entry. After
            ' a save the "0" is shown as blank again.
            If Trim(txtDtChallanNo.Text) = "" Then
                If (EmployeerType = "A" Or EmployeerType = "S") And CHKBookEntry.Checked = True Then
                    'and bulk entery chekced
                Else
                    challanobject.ChallanNo = "0"
                End If
            End If
            Dim SectionCode As String = ""
            'check for challan assosiation with section
            For intLoopCounter As Integer = 0 To lstTaxDepositDetail.Items.Count - 1
                If lstTaxDepositDetail.Items(intLoopCounter).Checked Then
                    SectionCode = SectionCode & "'" & lstTaxDepositDetail.Items(intLoopCounter).SubItems(9).Text & "',"
                End If
            Next
            ' The checkbox is stored twice: as a Boolean in BookEntry and as "Y" or "N" in
            ' TDSFileBookEntry.
            If CHKBookEntry.Checked = True Then
                challanobject.BookEntry = True
                challanobject.TDSFileBookEntry = "Y"
            ElseIf CHKBookEntry.Checked = False Then
                challanobject.BookEntry = False
                challanobject.TDSFileBookEntry = "N"
            End If
            If SectionCode.Length > 3 Then
                SectionCode = SectionCode.Substring(0, SectionCode.Length - 1)
            End If
            ' A revised return with no ChallanID yet inserts a new revised challan. Otherwise it
            ' updates the existing one.
            If flagRevised Then
                If challanobject.ChallanID = "" Then
                    challanobject.ChallanID = gCurrentChallan
                    challanobject.FlagRevised = 1
                    ' Challanflag "N" maps to Flagtype 1, "U" to 2 and any other value to 3. The
                    ' ChallanID is then replaced by a new GUID before the save.
                    challanobject.Flagtype = IIf(Challanflag = "N", 1, IIf(Challanflag = "U", 2, 3))
                    challanobject.ChallanID = System.Guid.NewGuid.ToString
                    If challanobject.saveChallanForRevised(My.Settings.gCurrentUserID, SectionCode) Then
                        SaveDone = True
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        SaveDone = False
                    End If
                Else
                    If challanobject.UpdateChallanforRevised(My.Settings.gCurrentUserID) Then
                        SaveDone = True
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        SaveDone = False
                    End If
                End If
            Else
                ' When editing an existing challan, the amounts are read with CDbl. An empty or
                ' non-numeric box throws into the outer Catch, which shows "Error in Saving".
                If ChallanEdit Then
                    If Not IsNothing(CboSection.SelectedValue) Then
                        challanobject.SectionCode = CboSection.SelectedValue
                    End If

                    challanobject.IncomeTax = CDbl(txtDtIncomeTax.Text)
                    challanobject.Surcharge = CDbl(txtDtSurcharge.Text)
                    ' The single cess box is split two thirds to EducationCess and one third to
                    ' SHEC. For example, 300 stores 200 and 100.
                    challanobject.EducationCess = CDbl(txtDtEducationCess.Text) * 2 / 3
                    challanobject.SHEC = CDbl(txtDtEducationCess.Text) * 1 / 3
                    challanobject.Interest = CDbl(txtDtInterest.Text)
                    challanobject.Others = CDbl(txtDtOthers.Text)
                    challanobject.Penalty = CDbl(txtPenalty.Text)
                    challanobject.FeesDeposit = CDbl(txtFeeDep.Text)

                    If CHKBookEntry.Checked = True Then
                        challanobject.ChequeNo = ""
                    Else
                        challanobject.ChequeNo = txtDtChequeNo.Text
                    End If
                    If Len(txtDtChequeDate.Text) > 0 Then
                        ' A blank cheque date or a value of "0" is stored as "01/01/1900".
                        challanobject.ChequeDate = IIf(txtDtChequeDate.Text = "0", "01/01/1900", (txtDtChequeDate.Text))
                    Else
                        challanobject.ChequeDate = "01/01/1900"
                    End If
                    If challanobject.UpdateChallan(My.Settings.gCurrentUserID, SectionCode, 0) Then

                        SaveDone = True
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        SaveDone = False
                    End If
                Else
                    If Not IsNothing(CboSection.SelectedValue) Then
                        challanobject.SectionCode = CboSection.SelectedValue
                    End If
                    ' The new row number is one more than the current maximum RowNo. When the
                    ' query yields an empty string, as with an empty table, the first challan gets
                    ' RowNo 1.
                    Dim strrowno As String = IIf(ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDeposit.RowNo) FROM HeadEntryTaxDeposit") = "", 0, ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDeposit.RowNo) FROM HeadEntryTaxDeposit"))

                    challanobject.RowNo = CInt(strrowno) + 1
                    ' Sets ChallanMonth from the current quarter and the month combo before the
                    ' insert.
                    setmonth(gCurrentQuarter)
                    If Len(txtDtChequeDate.Text) > 0 Then
                        challanobject.ChequeDate = txtDtChequeDate.Text
                    Else
                        challanobject.ChequeDate = "01/01/1900"
                    End If
                    ' After the challan is inserted, a ChallanSerial row links its ID to the
                    ' serial number in txtChlnSrNumber. Only when both succeed is the form cleared
                    ' and given a fresh GUID, so the next save creates a new challan instead of
                    ' reusing this ID.
                    If challanobject.saveChallan(My.Settings.gCurrentUserID, SectionCode) Then

                        Dim Inschallalsrno As String = "insert into ChallanSerial(ChallnID,SerialNumber)values('" & challanobject.ChallanID.ToString & "'," & Val(txtChlnSrNumber.Text) & ")"
                        If ClsDLDataManager.executequery(Inschallalsrno, True) Then
                            SaveDone = True
                            blankvalue()
                            txtTaxDepositTotalTax.Text = ""
                            loaddetail()
                            challanobject.ChallanID = System.Guid.NewGuid.ToString
                            loaddetail()
                        Else
                            ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            SaveDone = False
                        End If
                    Else
                        SaveDone = False
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                End If
            End If
            ' The challan grid is refreshed on every path that reaches this point, including
            ' failed saves.
            FrmChallanParameter.fillGrid()
            If SaveDone Then
                If txtDtChallanNo.Text = "0" Then txtDtChallanNo.Text = ""
                ' AddErrorProvider1 is called for the cheque number, deposit date, cheque date and
                ' challan number boxes with indices 0 to 3.
                AddErrorProvider1(txtDtChequeNo, errprov, 0)
                AddErrorProvider1(txtDtDateDeposit, errprov, 1)
                AddErrorProvider1(txtDtChequeDate, errprov, 2)
                AddErrorProvider1(txtDtChallanNo, errprov, 3)
                ' A Yes answer sets up the transaction form for a new transaction under this
                ' challan's serial and section, clears this form for the next challan and opens
                ' the transaction form modally with its save-next button disabled.
                If ShowMessage("Do you wish to add transactions in currently saved Challan", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    frmOtherSectionCalculation.SaveandClose = False
                    frmOtherSectionCalculation.newtransation = True
                    frmOtherSectionCalculation.ChallanSerial = txtChlnSrNumber.Text
                    frmOtherSectionCalculation.FromTransaction = True
                    frmOtherSectionCalculation.TrnSectionCode = CboSection.SelectedValue
                    ChallanSection = CboSection.SelectedValue
                    frmOtherSectionCalculation.BlankControl()
                    frmOtherSectionCalculation.BlankControl1()
                    gCurrentTransaction = ""
                    frmOtherSectionCalculation.tlsBtnSaveNext.Enabled = False
                    ' Keeps SaveDone True so the serial number below is still advanced after the
                    ' transaction form closes.
                    SaveDone = True
                    blankvalue()
                    txtTaxDepositTotalTax.Text = ""
                    loaddetail()
                    challanobject.ChallanID = System.Guid.NewGuid.ToString
                    loaddetail()
                    frmOtherSectionCalculation.ShowInTaskbar = False
                    frmOtherSectionCalculation.ShowDialog(Me)
                Else
                    ShowMessage("Deductee wise break-up of TDS can be entered later on by Clicking Annexure I and selecting the relevant challan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
            ' This line runs only when no earlier Exit Sub fired. It increments only when the
            ' save succeeded.
            If SaveDone Then txtChlnSrNumber.Text = Val(txtChlnSrNumber.Text) + 1
            'to increment the challan serial number
        Catch ex As Exception
            ' Failures after the first validation block are logged, reported to the user and
            ' clear SaveDone.
            Clslogger.LogInfo(ex)
            SaveDone = False
            ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    Private Sub tlsBtnTaxDtOk_Click(sender As Object, e As EventArgs) Handles tlsBtnTaxDtOk.Click
        ' SaveDone is reset before each attempt, so its value afterwards reflects only this click.
        SaveDone = False
        Try

            SaveAndNext()
        Catch ex As Exception
            SaveDone = False
            getErrorMsg()
        End Try
    End Sub
    ''' <summary>
    ''' Quarter 2 maps to months 4 to 6, quarter 3 to 7 to 9, quarter 4 to 10 to 12, and quarter 1
    ''' to 1 to 3. Combo indices 0, 1 and 2 pick the first, second and third month of the quarter.
    ''' Any other index or quarter leaves ChallanMonth unchanged.
    ''' </summary>
    Private Sub setmonth(ByVal gCurrentQuarter As String)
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
    Private Sub ComboBoxBnkAdd_TextChanged(sender As Object, e As EventArgs) Handles ComboBoxBnkAdd.TextChanged
        ' While the combo is bound to rows, its Text can read "System.Data.DataRowView"; that text
        ' is not copied to the address box. challanobject.BankAddress still takes the combo text
        ' in every case.
        If ComboBoxBnkAdd.Text <> "System.Data.DataRowView" Then
            txtDtBankAddress.Text = ComboBoxBnkAdd.Text
        End If
        challanobject.BankAddress = ComboBoxBnkAdd.Text
    End Sub

    Private Sub btnPrintChallan_Click(sender As Object, e As EventArgs) Handles btnPrintChallan.Click

    End Sub
End Class
