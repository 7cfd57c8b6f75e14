' Saves a tax deposit challan from this form. It can first check the challan online through a
' captcha dialog and a verification dialog, then checks fields by employer type and book-entry
' mode. It then either updates the current challan or inserts a new one with the next row and
' serial numbers. After a successful save it can open a transaction-entry form for that challan
' inside the main panel, picking the 2026 or 2013 form by financial year. GetMonthAdd fills the
' month list for the current quarter, AddTotal sums the amount boxes, and the two focus handlers
' switch a textbox between its Tag placeholder and normal entry. Option Compare Text makes string
' comparisons in this file ignore case, so the employer type cases match "a" as well as "A".
Option Compare Text
Imports DataAccessLayer
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.IO.Compression
Imports System.Web
Partial Public Class FrmTaxDepositTrial2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Checks, optionally verifies online, then saves the challan and offers to add deductee
    ''' transactions. Any failure in the first Try is reported as a bad date; any failure in the
    ''' second Try is logged and reported as a save error.
    ''' </summary>
    Private Sub SaveAndNext()
        ' Everything up to the first Catch shares one handler, including the online check,
        ' Geterror and CheckDateformat. Any exception there clears the deposit date box, shows the
        ' date-format message and leaves SaveDone False, even when the cause was not a date.
        Try
            ' The online check runs only when the setting is on and book entry is unchecked. With
            ' no connection the sub exits quietly and SaveDone is left as it was.
            If My.Settings.GsVerifyChallan AndAlso CHKBookEntry.Checked = False Then
                If IsConnectionAvailable() = False Then Exit Sub
                Dim captchacode As String
                captchacode = ""
                ' Both branches end with an empty ChTemp folder under the startup path, because
                ' Delete with True also removes any files left from an earlier check.
                If System.IO.Directory.Exists(Application.StartupPath & "\ChTemp") Then
                    System.IO.Directory.Delete(Application.StartupPath & "\ChTemp", True)
                    System.IO.Directory.CreateDirectory(Application.StartupPath & "\ChTemp")
                Else
                    System.IO.Directory.CreateDirectory(Application.StartupPath & "\ChTemp")
                End If

                Dim iverifynsdl As New FrmVerifyNsdl
                Dim objfrmGetCaptcha As New frmGetCaptcha(Me.Name, "", "", 0)
                objfrmGetCaptcha.PnlCaptcha.Visible = True
                ' The captcha path decides the flow. A "4.0" result shows the framework message
                ' and stops the save. An empty result skips the online check and disposes both
                ' forms, but validation and saving still go on.
                objfrmGetCaptcha.captchacodepath = iverifynsdl.GetCaptcha()
                If Convert.ToString(objfrmGetCaptcha.captchacodepath) = "4.0" Then
                    modCommon.ShowMessage(".Net framework is older than required or Internet Explorer need to update. " & vbCrLf & "Please update .net 4.5 or update latest version of internet explorer on this machine.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                If Not String.IsNullOrEmpty(objfrmGetCaptcha.captchacodepath) Then
                    objfrmGetCaptcha.ShowDialog(Me)
                    ' The code is read from a shared member of the frmGetCaptcha class rather than
                    ' from the instance. If the user leaves it empty, the challan is not verified
                    ' but the save continues.
                    captchacode = frmGetCaptcha.captchacode
                    If Not String.IsNullOrEmpty(captchacode) Then
                        ' CInt(Val()) drops leading zeros and any trailing non-digits, so "00123"
                        ' is sent as "123".
                        iverifynsdl.ChallanNo = Convert.ToString(CInt(Val(txtDtChallanNo.Text)))
                        ' Day and year are taken by position, so the date text must start with a
                        ' two-digit day and end with a four-digit year. For example, "05/06/2025"
                        ' gives "05" and "2025". The month comes from CDate and is padded, so 6
                        ' becomes "06". A CDate failure lands in the date Catch.
                        iverifynsdl.ChallanDateDd = Convert.ToString(Strings.Left(txtDtDateDeposit.Text, 2))
                        iverifynsdl.ChallanDateMm = IIf(Convert.ToString(DateAndTime.Month(CDate(txtDtDateDeposit.Text))).Length < 2, "0" & Convert.ToString(DateAndTime.Month(CDate(txtDtDateDeposit.Text))), Convert.ToString(DateAndTime.Month(CDate(txtDtDateDeposit.Text))))
                        iverifynsdl.ChallanDateYy = Convert.ToString(Strings.Right(txtDtDateDeposit.Text, 4))
                        iverifynsdl.TanNo = gCurrentTaNNo
                        iverifynsdl.BsrCode = Trim(txtDtBankCode.Text)
                        iverifynsdl.ChallanAmount = Convert.ToString(Val(txtDtTotalAmount.Text))
                        iverifynsdl.CaptchaCode = Convert.ToString(captchacode)
                        ' The minor head is mapped from the combo index. Before 2022, index 0
                        ' gives 200 and any other index gives 400. From 2022, index 0 gives 200, 1
                        ' gives 400, 2 gives 100 and anything else gives 400. The same mapping is
                        ' repeated for ObjChallan further down, so both places must change
                        ' together for the verified and saved values to agree.
                        If gCurrentFinyear < 2022 Then
                            If (cboMinorHead.SelectedIndex = 0) Then
                                iverifynsdl.MinorHead = 200
                            Else
                                iverifynsdl.MinorHead = 400
                            End If
                        Else
                            If (cboMinorHead.SelectedIndex = 0) Then
                                iverifynsdl.MinorHead = 200
                            ElseIf (cboMinorHead.SelectedIndex = 1) Then
                                iverifynsdl.MinorHead = 400
                            ElseIf (cboMinorHead.SelectedIndex = 2) Then
                                iverifynsdl.MinorHead = 100
                            Else
                                iverifynsdl.MinorHead = 400
                            End If
                        End If


                        ' No from the verification dialog means the challan did not match. The
                        ' user may still go on; choosing No disposes both forms and ends the sub
                        ' without changing SaveDone.
                        If iverifynsdl.ShowDialog(Me) = Windows.Forms.DialogResult.No Then
                            If modCommon.ShowMessage("Your challan is not matched with OLTAS." & vbCrLf & "So do you want to continue ?", MessageBoxButtons.YesNo, modCommon.sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.No Then
                                objfrmGetCaptcha.Dispose()
                                iverifynsdl.Dispose()
                                Exit Sub
                            End If
                        End If
                    End If
                    objfrmGetCaptcha.Dispose()
                    iverifynsdl.Dispose()
                Else
                    objfrmGetCaptcha.Dispose()
                    iverifynsdl.Dispose()
                End If
            End If

            ' Geterror runs before ErrorFlag reads Errprov. If ErrorFlag returns True, nothing is
            ' saved.
            Geterror()
            If ErrorFlag(Errprov) Then Exit Sub

            Call CheckDateformat()
            Dim employertype As String = String.Empty
            ' For types "A" and "S" in book-entry mode, the 24G receipt also goes into BSRCode and
            ' the DDO sequence into ChallanNo. A non-blank receipt must be exactly 7 characters; a
            ' blank one passes here and is stopped by the blank check in the second stage.
            employertype = DataAccessLayer.ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            Select Case employertype
                Case "A", "S"
                    If CHKBookEntry.Checked Then
                        ObjChallan.BSRCode = txt24G.Text
                        ObjChallan.ChallanNo = txtDDOSeq.Text
                        If Len(txt24G.Text) <> 0 Then
                            If Not Len(txt24G.Text) = 7 Then
                                modCommon.ShowMessage("Please enter 7 digit Reciept 24G number", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                txt24G.Focus()
                                Exit Sub
                            End If
                        End If
                        ObjChallan.Recpt24G = txt24G.Text
                        ObjChallan.DDoSeq = txtDDOSeq.Text
                    Else
                        ObjChallan.BSRCode = txtDtBankCode.Text
                        ObjChallan.ChallanNo = txtDtChallanNo.Text
                        ObjChallan.Recpt24G = ""
                        ObjChallan.DDoSeq = ""
                        If Len(txtDtChallanNo.Text) < 1 And Val(txtDtChallanNo.Text) <> 0 Then
                            modCommon.ShowMessage("Challan Number is Mandatory", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            txtDtChallanNo.Focus()
                            SaveDone = False
                            Exit Sub
                        End If
                    End If
                ' Other employer types only clear the 24G receipt and DDO sequence here. BSRCode
                ' and ChallanNo are not assigned in this branch.
                Case Else
                    ObjChallan.Recpt24G = ""
                    ObjChallan.DDoSeq = ""
                    If Len(txtDtChallanNo.Text) < 1 And Val(txtDtChallanNo.Text) <> 0 Then
                        modCommon.ShowMessage("Challan Number is Mandatory", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        txtDtChallanNo.Focus()
                        SaveDone = False
                        Exit Sub
                    End If
            End Select
        Catch ex As Exception
            txtDtDateDeposit.Text = ""
            modCommon.ShowMessage("please enter dates in correct format", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            SaveDone = False
            Exit Sub
        End Try
        Try
            ' The second stage reads the EmployeerType member, not the local employertype from the
            ' first stage. The 7-character BSR rule is skipped for "A"/"S" book entries, for type
            ' "C", and when the challan number's value is 0.
            If (EmployeerType = "A" Or EmployeerType = "S") And CHKBookEntry.Checked Then
            Else
                If Len(txtDtBankCode.Text) < 7 And EmployeerType <> "C" And Val(txtDtChallanNo.Text) <> 0 Then
                    modCommon.ShowMessage("Please enter 7 digit BSR Code", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtBankCode.Focus()
                    SaveDone = False
                    Exit Sub
                End If
            End If

            Dim dt As DateTime
            ' The earliest allowed date depends on the amount. A zero total must be dated on or
            ' after 1 April of finyear; any other amount may go back to 1 April of finyear - 1.
            ' For example, with finyear 2025 a zero challan dated 15 Mar 2025 is refused, while a
            ' paid one dated 1 Apr 2024 is accepted.
            If Val(txtDtTotalAmount.Text) = 0 Then
                dt = Convert.ToDateTime(txtDtDateDeposit.Text)
                If dt < Convert.ToDateTime("1 apr " & finyear) Then
                    modCommon.ShowMessage("please enter the date of deposit in the same financial year ", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtDateDeposit.Focus()
                    SaveDone = False
                    Exit Sub
                End If
            Else
                dt = Convert.ToDateTime(txtDtDateDeposit.Text)
                If dt < Convert.ToDateTime("1 apr " & (finyear - 1)) Then
                    modCommon.ShowMessage("Please enter the date of deposit on or after 1st Apr " & (finyear - 1) & " to Current financial year", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtDateDeposit.Focus()
                    SaveDone = False
                    Exit Sub
                End If
            End If

            ' Book entries need both the 24G receipt and the DDO sequence. The messages take their
            ' wording from the label captions.
            If CHKBookEntry.Checked = True Then
                If txt24G.Text.Trim.Length = 0 Then
                    modCommon.ShowMessage(lbl24G.Text & " cannot be blank", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    txt24G.Select()
                    SaveDone = False
                    Exit Sub
                End If
                If txtDDOSeq.Text.Trim.Length = 0 Then
                    modCommon.ShowMessage(lblDDOSeq.Text & " cannot be blank", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    txtDDOSeq.Select()
                    SaveDone = False
                    Exit Sub
                End If
            End If
            If Trim(txtDtChallanNo.Text = "Challan No.") Then txtDtChallanNo.Text = ""
            ' A blank challan number is stored as "0", except for "A"/"S" book entries, where
            ' ChallanNo already holds the DDO sequence.
            If Trim(txtDtChallanNo.Text) = "" Then
                If (EmployeerType = "A" Or EmployeerType = "S") And CHKBookEntry.Checked Then
                Else
                    ObjChallan.ChallanNo = "0"
                End If
            End If
            ObjChallan.challan_status_indic = 3

            Dim strchallanlistid As String = ""
            ' Each checked list row adds the text of its subitem at index 9, quoted and followed
            ' by a comma. For example, checked ids x and y give 'x','y', once the trailing comma
            ' is cut below. The string is passed to both UpdateChallan and saveChallan.
            For j As Integer = 0 To lstTaxDepositDetail.Items.Count - 1
                If lstTaxDepositDetail.Items(j).Checked = True Then
                    strchallanlistid = strchallanlistid & "'" & lstTaxDepositDetail.Items(j).SubItems(9).Text & "',"
                End If
            Next

            If CHKBookEntry.Checked = True Then
                ObjChallan.BookEntry = True
                ObjChallan.TDSFileBookEntry = "Y"
            ElseIf CHKBookEntry.Checked = False Then
                ObjChallan.BookEntry = False
                ObjChallan.TDSFileBookEntry = "N"
            End If
            ' The trailing comma is removed only when the string is longer than 3 characters; with
            ' no checked rows it stays empty.
            If strchallanlistid.Length > 3 Then
                strchallanlistid = strchallanlistid.Substring(0, strchallanlistid.Length - 1)
            End If

            If gCurrentFinyear < 2022 Then
                If (cboMinorHead.SelectedIndex = 0) Then
                    ObjChallan.MinorHead = 200
                Else
                    ObjChallan.MinorHead = 400
                End If
            Else
                If (cboMinorHead.SelectedIndex = 0) Then
                    ObjChallan.MinorHead = 200
                ElseIf (cboMinorHead.SelectedIndex = 1) Then
                    ObjChallan.MinorHead = 400
                ElseIf (cboMinorHead.SelectedIndex = 2) Then
                    ObjChallan.MinorHead = 100
                Else
                    ObjChallan.MinorHead = 400
                End If
            End If

            ' The section chosen is kept with the challan; the deduction import checks each row against it.
            ObjChallan.SectionCode = Convert.ToString(CboSection.SelectedValue)
            ' The edit path splits the single cess box into two parts, 2/3 and 1/3. For example,
            ' 300 becomes EducationCess 200 and SHEC 100. The text boxes rely on implicit
            ' conversion, so non-numeric text throws into the second Catch and shows "Error in
            ' Saving". This path does not clear or reload the form.
            If ChallanEdit Then
                ObjChallan.IncomeTax = txtDtIncomeTax.Text
                ObjChallan.Surcharge = txtDtSurcharge.Text
                ObjChallan.EducationCess = txtDtEducationCess.Text * 2 / 3
                ObjChallan.SHEC = txtDtEducationCess.Text * 1 / 3
                ObjChallan.Interest = txtDtInterest.Text
                ObjChallan.Others = txtDtOthers.Text
                ObjChallan.Penalty = txtDTfees.Text
                ObjChallan.Ch_Qtr = gCurrentQuarter
                If ObjChallan.UpdateChallan(My.Settings.gCurrentUserID, strchallanlistid, 0) Then
                    SaveDone = True
                Else
                    modCommon.ShowMessage("Error in Saving", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    SaveDone = False
                End If
            Else
                ObjChallan.Ch_Qtr = gCurrentQuarter
                ' A blank maximum is treated as 0, so the first row gets RowNo 1. RowNo counts
                ' across the whole table, while ChSrno counts only within the current org,
                ' quarter, form code and financial year. For example, existing serials 1 to 4 give
                ' the new challan ChSrno 5.
                Dim strchSR As String = IIf(DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDeposit2013.RowNo) FROM HeadEntryTaxDeposit2013") = "", 0, DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDeposit2013.RowNo) FROM HeadEntryTaxDeposit2013"))
                ObjChallan.RowNo = CInt(Val(strchSR)) + 1
                ObjChallan.ChSrno = 0
                strchSR = IIf(DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDeposit2013.ChSrno) FROM HeadEntryTaxDeposit2013 where orgid='" & My.Settings.gCurrentOrgID.ToString & "' and ch_Qtr=" & gCurrentQuarter & " and formcode='" & gCurrentFormCode & "' and Finyear=" & gCurrentFinyear & " ") = "", 0, DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDeposit2013.ChSrno) FROM HeadEntryTaxDeposit2013 where orgid='" & My.Settings.gCurrentOrgID.ToString & "' and ch_Qtr=" & gCurrentQuarter & " and formcode='" & gCurrentFormCode & "' and Finyear=" & gCurrentFinyear & " "))

                Call GetChallanMonth(gCurrentQuarter)
                ObjChallan.ChSrno = CInt(Val(strchSR)) + 1
                ' Only after saveChallan succeeds is a ChallanSerial row written linking ChallanID
                ' to ChSrno. Only if that insert succeeds is a ChallanTranSerial row added with a
                ' new GUID as transaction id; the result of that second insert is not checked.
                If ObjChallan.saveChallan(My.Settings.gCurrentUserID, strchallanlistid) Then
                    Dim strquerychallanserial As String = String.Empty
                    strquerychallanserial = "insert into ChallanSerial(ChallnID,SerialNumber)values('" & ObjChallan.ChallanID.ToString & "'," & ObjChallan.ChSrno & ")"
                    If DataAccessLayer.ClsDLDataManager.executequery(strquerychallanserial, True) Then
                        strquerychallanserial = "insert into ChallanTranSerial(ChallanID,ChallanSerial,TransactionID)values('" & ObjChallan.ChallanID.ToString & "'," & ObjChallan.ChSrno & ", '" & System.Guid.NewGuid.ToString & "')"
                        DataAccessLayer.ClsDLDataManager.executequery(strquerychallanserial, True)
                        ' After the inserts the form is cleared and reloaded, and ObjChallan gets
                        ' a fresh GUID as ChallanID before the detail list loads again. ChSrno
                        ' keeps the saved serial, which is handed to the transaction form below.
                        SaveDone = True
                        BlankControlvalue()
                        Loaddetail()
                        ObjChallan.ChallanID = System.Guid.NewGuid.ToString
                        Loaddetail()
                    Else
                        modCommon.ShowMessage("Error in Saving", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        SaveDone = False
                    End If
                Else
                    SaveDone = False
                    modCommon.ShowMessage("Error in Saving", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
            ' The parameter form's grid is refreshed whether or not the save succeeded.
            FrmChallanParameter.fillGrid()
            If SaveDone Then
                ' A stored "0" challan number is shown as blank, and the error providers on the
                ' date and challan number boxes are reset.
                If txtDtChallanNo.Text = "0" Then txtDtChallanNo.Text = ""
                AddErrorProvider1(txtDtDateDeposit, Errprov, 0)
                AddErrorProvider1(txtDtChallanNo, Errprov, 1)

                If modCommon.ShowMessage("Do you wish to add transactions in currently saved Challan", MessageBoxButtons.YesNo, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                    ' gCurrentFinyear of 2026 or later opens the 2026 transaction form, and
                    ' earlier years open the 2013 one. Both are hosted as child controls filling
                    ' FrmRegular.PnlMain, in place of the removed parameter form. Each is put in
                    ' new-transaction mode for the saved ChSrno, with Save and Next disabled and
                    ' gCurrentTransaction cleared. On the edit path, ChSrno is whatever ObjChallan
                    ' already held.
                    If gCurrentFinyear >= 2026 Then
                        Dim frmTaxDepositother As New frmOtherSectionCalculation2026
                        frmTaxDepositother.TopLevel = False
                        FrmRegular.PnlMain.Controls.Add(frmTaxDepositother)
                        frmTaxDepositother.Dock = DockStyle.Fill
                        frmTaxDepositother.SaveandClose = False
                        FrmRegular.PnlMain.Controls.Remove(FrmChallanParameter)
                        frmTaxDepositother.Newtransation = True
                        frmTaxDepositother.ChallanSerial = ObjChallan.ChSrno
                        frmTaxDepositother.FromTransaction = True
                        frmTaxDepositother.BlankControl()
                        gCurrentTransaction = ""
                        frmTaxDepositother.tlsBtnSaveNext.Enabled = False
                        SaveDone = True
                        BlankControlvalue()
                        Loaddetail()
                        Me.BringToFront()
                        frmTaxDepositother.ShowInTaskbar = False
                        frmTaxDepositother.BringToFront()
                        frmTaxDepositother.Show()
                    Else
                        Dim frmTaxDepositother As New frmOtherSectionCalculation2013
                        frmTaxDepositother.TopLevel = False
                        FrmRegular.PnlMain.Controls.Add(frmTaxDepositother)
                        frmTaxDepositother.Dock = DockStyle.Fill
                        frmTaxDepositother.SaveandClose = False
                        FrmRegular.PnlMain.Controls.Remove(FrmChallanParameter)
                        frmTaxDepositother.Newtransation = True
                        frmTaxDepositother.ChallanSerial = ObjChallan.ChSrno
                        frmTaxDepositother.FromTransaction = True
                        frmTaxDepositother.BlankControl()
                        gCurrentTransaction = ""
                        frmTaxDepositother.tlsBtnSaveNext.Enabled = False
                        SaveDone = True
                        BlankControlvalue()
                        Loaddetail()
                        Me.BringToFront()
                        frmTaxDepositother.ShowInTaskbar = False
                        frmTaxDepositother.BringToFront()
                        frmTaxDepositother.Show()

                    End If

                Else
                    ' Declining sets the shared FromTransaction flag to False on the form class
                    ' picked by the same year rule.
                    If gCurrentFinyear >= 2026 Then
                        frmOtherSectionCalculation2026.FromTransaction = False
                    Else
                        frmOtherSectionCalculation2013.FromTransaction = False
                    End If
                    modCommon.ShowMessage("Deductee wise break-up of TDS can be entered later on by Clicking Annexure I and selecting the relevant challan", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                End If
            End If
        Catch ex As Exception
            ' Any failure in the validation, save or hand-off steps is logged, SaveDone is set to
            ' False and the generic save error is shown.
            Clslogger.LogInfo(ex)
            SaveDone = False
            modCommon.ShowMessage("Error in Saving", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Quarters 1 to 3 use finyear in each month name, and quarter 4 uses finyear + 1. For example,
    ''' finyear 2025 in quarter 4 gives "Jan 2026". Any other quarter value leaves the list empty.
    ''' </summary>
    Public Sub GetMonthAdd()
        With cmbTaxDepositMonthValue
            .Items.Clear()
            If gCurrentQuarter = 1 Then
                .Items.Add("April " & finyear.ToString)
                .Items.Add("May " & finyear.ToString)
                .Items.Add("June " & finyear.ToString)
            ElseIf gCurrentQuarter = 2 Then
                .Items.Add("July " & finyear.ToString)
                .Items.Add("Aug " & finyear.ToString)
                .Items.Add("Sep " & finyear.ToString)
            ElseIf gCurrentQuarter = 3 Then
                .Items.Add("Oct " & finyear.ToString)
                .Items.Add("Nov " & finyear.ToString)
                .Items.Add("Dec " & finyear.ToString)
            ElseIf gCurrentQuarter = 4 Then
                .Items.Add("Jan " & (finyear + 1).ToString)
                .Items.Add("Feb " & (finyear + 1).ToString)
                .Items.Add("March " & (finyear + 1).ToString)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The total is income tax plus interest plus others plus fees, with Val turning blank or
    ''' non-numeric text into 0. For example, 1000, 50, blank and 200 give 1250.
    ''' </summary>
    Private Sub AddTotal()
        txtDtTotalAmount.Text = 0
        txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtDTfees.Text)
    End Sub
    ''' <summary>
    ''' A blank box gets its Tag text as a gray italic 8-point placeholder. That placeholder is left
    ''' in Text, so code reading the box has to treat the Tag value as empty.
    ''' </summary>
    Private Sub OnTextLostFocus(ByRef iText As Telerik.WinControls.UI.RadTextBox)
        If Len(iText.Text.Trim) = 0 Then
            iText.Text = iText.Tag
            iText.Font = New Font("Verdana", 8.0!, FontStyle.Italic, GraphicsUnit.Point, CType(0, Byte))
            iText.ForeColor = Color.Gray
        End If
    End Sub
    ''' <summary>
    ''' The box is cleared when it is blank or holds its Tag text in any case, and normal 9-point
    ''' black text is restored. Real input that happens to equal the Tag is also erased.
    ''' </summary>
    Private Sub OnTextGotFocus(ByRef iText As Telerik.WinControls.UI.RadTextBox)
        If Len(iText.Text.Trim) = 0 Or iText.Text.ToUpper = iText.Tag.ToString.ToUpper Then
            iText.Text = ""
            iText.Font = New Font("Verdana", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            iText.ForeColor = Color.Black
        End If
    End Sub
End Class
