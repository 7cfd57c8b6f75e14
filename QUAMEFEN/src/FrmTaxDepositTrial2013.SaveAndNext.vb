' Saves one tax deposit challan from this form and then offers to open transaction entry for it.
' SaveAndNext may first check the challan online, behind a captcha, against OLTAS. It then
' validates the fields, fills the shared ObjChallan and either updates an existing challan or
' inserts a new one with fresh row and serial numbers. The result is left in SaveDone. GetMonthAdd
' fills the month list for the current quarter, AddTotal recomputes the total from the amount
' boxes, and OnTextLostFocus puts a gray placeholder back into an empty box. Option Compare Text
' makes every string "=" and "<>" here case-insensitive, including the org-type, employer-type and
' "Challan No." checks.
Option Compare Text

Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.File
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI


Partial Public Class FrmTaxDepositTrial2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs as two Try blocks. The first does verification, field checks and org-type setup, and
    ''' any exception there is reported as a date format problem. The second does the remaining
    ''' validation and the database writes, and any exception there is reported as a save error.
    ''' Each early Exit Sub leaves the database untouched, because nothing is written until
    ''' saveChallan or UpdateChallan.
    ''' </summary>
    Private Sub SaveAndNext()
        Try
            ' Online verification runs only when the GsVerifyChallan setting is on and the deposit
            ' is not a book entry.
            If My.Settings.GsVerifyChallan AndAlso CHKBookEntry.Checked = False Then
                ' With verification turned on for a deposit that is not a book entry, a missing
                ' connection stops the whole save, not just the online check.
                If IsConnectionAvailable() = False Then Exit Sub

                If CHKBookEntry.Checked = True Then Exit Sub
                Dim strCaptchaCode As String = ""
                ' The ChTemp folder under the startup path is deleted recursively and recreated,
                ' so each verification starts with an empty folder.
                If IO.Directory.Exists(Application.StartupPath & "\ChTemp") = True Then
                    IO.Directory.Delete(Application.StartupPath & "\ChTemp", True)
                    IO.Directory.CreateDirectory(Application.StartupPath & "\ChTemp")
                Else
                    IO.Directory.CreateDirectory(Application.StartupPath & "\ChTemp")
                End If
                Dim Objverify As New FrmVerifyNsdl
                Dim objfrmCaptch As New frmGetCaptcha(Me.Name, "", "", 0)
                objfrmCaptch.PnlCaptcha.Visible = True
                ' The captcha path comes from FrmVerifyNsdl.GetCaptcha. The value "4.0" is handled
                ' as the signal for the outdated framework or browser message, and an empty value
                ' skips verification while the save goes on.
                objfrmCaptch.captchacodepath = Objverify.GetCaptcha

                If objfrmCaptch.captchacodepath = "4.0" Then
                    ShowMessage(".Net framework is older than required or Internet Explorer need to update. " & vbCrLf & "Please update .net 4.5 or update latest version of internet explorer on this machine.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    objfrmCaptch.Dispose()
                    Objverify.Dispose()
                    Exit Sub
                End If

                If String.IsNullOrEmpty(objfrmCaptch.captchacodepath) = False Then
                    objfrmCaptch.ShowDialog(Me)
                    ' The code is read through the class name frmGetCaptcha, not through the
                    ' instance just shown, so it comes from a shared member. An empty code skips
                    ' the OLTAS dialog, and saving continues without verification.
                    strCaptchaCode = frmGetCaptcha.captchacode
                    objfrmCaptch.Dispose()
                    If String.IsNullOrEmpty(strCaptchaCode) = False Then
                        ' Val then CInt removes leading zeros and trailing non-digits, so "00123"
                        ' is sent as "123" and "12ab" as "12".
                        Objverify.ChallanNo = Convert.ToString(CInt(Val(txtDtChallanNo.Text)))
                        ' Day and year are cut from the first two and last four characters of the
                        ' date text, which assumes a dd.../...yyyy layout such as "05/07/2023".
                        ' The month comes from CDate and is zero-padded, so 7 becomes "07". A
                        ' CDate failure here lands in the Catch below as a date format error.
                        Objverify.ChallanDateDd = Convert.ToString(Strings.Left(txtDtDateDeposit.Text, 2))
                        Objverify.ChallanDateMm = IIf(Convert.ToString(Month(CDate(txtDtDateDeposit.Text))).Length < 2, "0" + Convert.ToString(Month(CDate(txtDtDateDeposit.Text))), Convert.ToString(Month(CDate(txtDtDateDeposit.Text))))
                        Objverify.ChallanDateYy = Convert.ToString(Strings.Right(txtDtDateDeposit.Text, 4))
                        Objverify.TanNo = gCurrentTaNNo
                        Objverify.BsrCode = Trim(txtDtBankCode.Text)
                        Objverify.ChallanAmount = Convert.ToString(Val(txtDtTotalAmount.Text))
                        Objverify.CaptchaCode = Convert.ToString(strCaptchaCode)
                        ' Minor head mapping: before financial year 2022, index 0 gives 200 and
                        ' anything else gives 400. From 2022, index 0 gives 200, index 2 gives
                        ' 100, and index 1 or any other index gives 400. The same mapping is
                        ' repeated for ObjChallan further down, and the two must be changed
                        ' together.
                        If gCurrentFinyear < 2022 Then
                            If cboMinorHead.SelectedIndex = 0 Then ' Income tAx
                                Objverify.MinorHead = 200
                            Else ' rest all sections
                                Objverify.MinorHead = 400
                            End If
                        Else
                            If cboMinorHead.SelectedIndex = 0 Then ' Income tAx
                                Objverify.MinorHead = 200
                            ElseIf cboMinorHead.SelectedIndex = 1 Then ' other than income Tax
                                Objverify.MinorHead = 400
                            ElseIf cboMinorHead.SelectedIndex = 2 Then ' Coimpany
                                Objverify.MinorHead = 100
                            Else
                                Objverify.MinorHead = 400
                            End If
                        End If
                        ' A No result from the verification dialog means the challan did not
                        ' match. The user may still continue, and answering No again ends the save
                        ' with nothing written. Any other dialog result goes on to validation.
                        If Objverify.ShowDialog(Me) = Windows.Forms.DialogResult.No Then
                            If ShowMessage("Your challan is not matched with OLTAS." & vbCrLf & "So do you want to continue ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then
                                Objverify.Dispose()
                                Exit Sub
                            End If
                        End If
                    End If
                    Objverify.Dispose()
                Else
                    objfrmCaptch.Dispose()
                    Objverify.Dispose()
                End If
            End If

            Geterror()
            ' The save stops here whenever ErrorFlag reports an error on Errprov after Geterror.
            If ErrorFlag(Errprov) = True Then Exit Sub
            CheckDateformat()
            Dim orgType As String = String.Empty
            orgType = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            ' For org types "A" and "S" with a book entry, the BSR code and challan number fields
            ' of ObjChallan carry the 24G receipt and the DDO sequence instead of the bank code
            ' and challan number.
            Select Case orgType
                Case "A", "S"
                    If CHKBookEntry.Checked = True Then
                        ObjChallan.BSRCode = CType(txt24G.Text, String)
                        ObjChallan.ChallanNo = CType(txtDDOSeq.Text, String)
                        ' A 24G value that is present must be exactly 7 characters. An empty value
                        ' passes here but is rejected by the blank check further down.
                        If Len(txt24G.Text) <> 0 Then
                            If Len(txt24G.Text) <> 7 Then
                                ShowMessage("Please enter 7 digit Reciept 24G number", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                txt24G.Focus()
                                Exit Sub
                            End If
                        End If
                        ObjChallan.Recpt24G = txt24G.Text
                        ObjChallan.DDoSeq = txtDDOSeq.Text
                    Else
                        ObjChallan.BSRCode = CType(txtDtBankCode.Text, String)
                        ObjChallan.ChallanNo = CType(txtDtChallanNo.Text, String)
                        ObjChallan.Recpt24G = ""
                        ObjChallan.DDoSeq = ""
                        If Len(txtDtChallanNo.Text) < 1 And Val(txtDtChallanNo.Text) <> 0 Then
                            ShowMessage("Challan Number is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            txtDtChallanNo.Focus()
                            SaveDone = False
                            Exit Sub
                        End If
                    End If
                Case Else
                    ObjChallan.Recpt24G = ""
                    ObjChallan.DDoSeq = ""
                    If Len(txtDtChallanNo.Text) < 1 And Val(txtDtChallanNo.Text) <> 0 Then

                        ShowMessage("Challan Number is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        txtDtChallanNo.Focus()
                        SaveDone = False
                        Exit Sub
                    End If
            End Select


        Catch

            ' Any exception from the first block is shown as a date format error: a bad date in
            ' verification, in CheckDateformat or in the org-type lookup. The deposit date is
            ' cleared so the user re-enters it.
            txtDtDateDeposit.Text = ""
            ShowMessage("please enter dates in correct format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            SaveDone = False
            Exit Sub

        End Try
        Try
            ' The BSR length check is skipped for an A/S book entry and for employer type "C". For
            ' everyone else, a BSR code shorter than 7 characters is rejected only when the
            ' challan number is non-zero, so a nil challan with challan number 0 passes.
            If (EmployeerType = "A" Or EmployeerType = "S") And CHKBookEntry.Checked = True Then
            Else
                If Len(txtDtBankCode.Text) < 7 And EmployeerType <> "C" Then
                    If Val(txtDtChallanNo.Text) <> 0 Then
                        ShowMessage("Please enter 7 digit BSR Code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        txtDtBankCode.Focus()
                        SaveDone = False
                        Exit Sub
                    End If
                End If
            End If

            ' The earliest allowed deposit date depends on the amount. With finyear 2023, a
            ' zero-amount challan must be dated on or after 1 Apr 2023, and a paid challan on or
            ' after 1 Apr 2022. Because "-" binds tighter than "&", "1 apr " & finyear - 1 builds
            ' "1 apr 2022".
            If Val(txtDtTotalAmount.Text) = 0 Then
                Dim TempchallanDate As DateTime
                TempchallanDate = Convert.ToDateTime(txtDtDateDeposit.Text)
                If TempchallanDate < Convert.ToDateTime("1 apr " & finyear) Then
                    ShowMessage("please enter the date of deposit in the same financial year ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtDateDeposit.Focus()
                    SaveDone = False
                    Exit Sub
                End If
            Else
                Dim TempchallanDate As DateTime
                TempchallanDate = Convert.ToDateTime(txtDtDateDeposit.Text)
                If TempchallanDate < Convert.ToDateTime("1 apr " & finyear - 1) Then
                    ShowMessage("Please enter the date of deposit on or after 1st Apr " & finyear - 1 & " to Current financial year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtDtDateDeposit.Focus()
                    SaveDone = False
                    Exit Sub
                End If
            End If

            ' A book entry needs both the 24G receipt and the DDO sequence to be non-blank.
            If CHKBookEntry.Checked = True Then
                If txt24G.Text.Trim().Length = 0 Then
                    ShowMessage(lbl24G.Text & " cannot be blank", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    txt24G.Select()
                    SaveDone = False
                    Exit Sub
                End If

                If txtDDOSeq.Text.Trim().Length = 0 Then
                    ShowMessage(lblDDOSeq.Text & " cannot be blank", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    txtDDOSeq.Select()
                    SaveDone = False
                    Exit Sub
                End If
            End If

            ' The placeholder text "Challan No." that may sit in the challan box is cleared first,
            ' so it is never saved as a challan number.
            If Trim(txtDtChallanNo.Text = "Challan No.") = True Then
                txtDtChallanNo.Text = ""
            End If
            ' A blank challan number is stored as "0", except for an A/S book entry, where
            ' ChallanNo already holds the DDO sequence.
            If Trim(txtDtChallanNo.Text) = "" Then
                If (EmployeerType = "A" Or EmployeerType = "S") And CHKBookEntry.Checked = True Then
                Else
                    ObjChallan.ChallanNo = "0"
                End If
            End If
            ObjChallan.challan_status_indic = 3 ' 1 for light material edit,3 for  when while filling return for first time
            Dim sDer As String = ""
            ' The checked rows' column-9 values are joined into a quoted, comma-separated list
            ' such as 'a','b', and this list is passed to the save and update calls.
            For i As Integer = 0 To lstTaxDepositDetail.Items.Count - 1
                If lstTaxDepositDetail.Items.Item(i).Checked = True Then
                    sDer = sDer & "'" & lstTaxDepositDetail.Items.Item(i).SubItems.Item(9).Text & "',"
                End If
            Next
            If CHKBookEntry.Checked = True Then
                ObjChallan.BookEntry = True
                ObjChallan.TDSFileBookEntry = "Y"
            Else
                If CHKBookEntry.Checked = False Then
                    ObjChallan.BookEntry = False
                    ObjChallan.TDSFileBookEntry = "N"
                End If
            End If
            ' Drops the trailing comma left by the loop above.
            If sDer.Length > 3 Then
                sDer = sDer.Substring(0, sDer.Length - 1)
            End If
            If gCurrentFinyear < 2022 Then
                If cboMinorHead.SelectedIndex = 0 Then ' Income tAx
                    ObjChallan.MinorHead = 200
                Else ' rest all sections
                    ObjChallan.MinorHead = 400
                End If
            Else
                If cboMinorHead.SelectedIndex = 0 Then ' Income tAx
                    ObjChallan.MinorHead = 200
                ElseIf cboMinorHead.SelectedIndex = 1 Then ' other than income Tax
                    ObjChallan.MinorHead = 400
                ElseIf cboMinorHead.SelectedIndex = 2 Then ' Coimpany
                    ObjChallan.MinorHead = 100
                Else
                    ObjChallan.MinorHead = 400
                End If
            End If
            ' When ChallanEdit is set, the existing challan is updated in place. The education
            ' cess box is split two-thirds into EducationCess and one-third into SHEC, so 300
            ' becomes 200 and 100. CDbl throws on empty or non-numeric cess text, and that reaches
            ' the outer Catch as a save error.
            If ChallanEdit = True Then

                ObjChallan.IncomeTax = txtDtIncomeTax.Text
                ObjChallan.Surcharge = txtDtSurcharge.Text
                ObjChallan.EducationCess = CDbl(txtDtEducationCess.Text) * 2 / 3
                ObjChallan.SHEC = CDbl(txtDtEducationCess.Text) * 1 / 3
                ObjChallan.Interest = txtDtInterest.Text
                ObjChallan.Others = txtDtOthers.Text
                ObjChallan.Penalty = txtDTfees.Text
                ObjChallan.Ch_Qtr = gCurrentQuarter
                If ObjChallan.UpdateChallan(My.Settings.gCurrentUserID, sDer, 0) = True Then
                    SaveDone = True
                Else
                    ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    SaveDone = False
                End If
            Else

                ObjChallan.Ch_Qtr = gCurrentQuarter
                ' RowNo is the largest RowNo in the whole HeadEntryTaxDeposit2013 table plus 1, so
                ' an empty table gives 1. Each scalar query runs twice, once for the empty test
                ' and once for the value.
                Dim firstpart As String = IIf(ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDeposit2013.RowNo) FROM HeadEntryTaxDeposit2013") = "", 0, ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDeposit2013.RowNo) FROM HeadEntryTaxDeposit2013"))
                ObjChallan.RowNo = CInt(Val(firstpart)) + 1
                ObjChallan.ChSrno = 0
                ' ChSrno is numbered separately for each org, quarter, form code and financial
                ' year: the largest existing ChSrno in that group plus 1, or 1 if the group is
                ' empty. Single quotes in the org ID and form code are doubled before they are
                ' placed in the SQL.
                Dim sechalfpart As String = IIf(ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDeposit2013.ChSrno) FROM HeadEntryTaxDeposit2013 where orgid='" & Strings.Replace(My.Settings.gCurrentOrgID.ToString(), "'", "''") & "' and ch_Qtr=" & gCurrentQuarter & " and formcode='" & Strings.Replace(gCurrentFormCode, "'", "''") & "' and Finyear=" & gCurrentFinyear & " ") = "", 0, ClsDLDataManager.GetScalarValue("SELECT max(HeadEntryTaxDeposit2013.ChSrno) FROM HeadEntryTaxDeposit2013 where orgid='" & Strings.Replace(My.Settings.gCurrentOrgID.ToString(), "'", "''") & "' and ch_Qtr=" & gCurrentQuarter & " and formcode='" & Strings.Replace(gCurrentFormCode, "'", "''") & "' and Finyear=" & gCurrentFinyear & " "))
                GetChallanMonth(gCurrentQuarter)
                ObjChallan.ChSrno = CInt(Val(sechalfpart)) + 1
                If ObjChallan.saveChallan(My.Settings.gCurrentUserID, sDer) = True Then
                    Dim strSerialQuery As String = String.Empty
                    ' After the challan row is saved, its serial is written to ChallanSerial and
                    ' then to ChallanTranSerial with a new GUID transaction ID. Only the first
                    ' insert's result decides success. If it fails, the challan itself is already
                    ' saved, but the save is still reported as an error.
                    strSerialQuery = "insert into ChallanSerial(ChallnID,SerialNumber)" & _
                                    "values(" & _
                                    "'" & ObjChallan.ChallanID.ToString() & "'," & _
                                    "" & ObjChallan.ChSrno & ")"
                    If ClsDLDataManager.executequery(strSerialQuery, True) Then
                        strSerialQuery = "insert into ChallanTranSerial(ChallanID,ChallanSerial,TransactionID)" & _
                                   "values(" & _
                                   "'" & ObjChallan.ChallanID.ToString() & "'," & _
                                   "" & ObjChallan.ChSrno & ", " & _
                                   "'" & Guid.NewGuid.ToString() & "')"
                        ClsDLDataManager.executequery(strSerialQuery, True)
                        SaveDone = True
                        BlankControlvalue()
                        Loaddetail()
                        ' ObjChallan gets a fresh ChallanID so that the next challan saved through
                        ' the same object does not reuse the ID just written. ChSrno is kept and
                        ' is handed to the transaction form below.
                        ObjChallan.ChallanID = System.Guid.NewGuid().ToString()

                        Loaddetail()
                    Else
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        SaveDone = False
                    End If
                Else ' Error while saving challan
                    SaveDone = False
                    ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
            ' The challan grid is refreshed whether or not the save worked.
            FrmChallanParameter.fillGrid()
            If SaveDone = True Then
                ' A challan number of "0" is shown as blank again, and both error-provider marks
                ' are reset after a successful save.
                If txtDtChallanNo.Text = "0" Then txtDtChallanNo.Text = ""
                AddErrorProvider1(txtDtDateDeposit, Errprov, 0)
                AddErrorProvider1(txtDtChallanNo, Errprov, 1)
                ' Yes opens the transaction form inside FrmRegular.PnlMain in place of
                ' FrmChallanParameter, linked to the new challan's serial. The form for financial
                ' year 2026 and later is used for 2026 onward, and the 2013 form before that. The
                ' two branches are otherwise identical and must be kept in step.
                If ShowMessage("Do you wish to add transactions in currently saved Challan", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    If gCurrentFinyear >= 2026 Then
                        Dim ObjNew As New frmOtherSectionCalculation2026
                        ObjNew.TopLevel = False
                        FrmRegular.PnlMain.Controls.Add(ObjNew)
                        ObjNew.Dock = DockStyle.Fill
                        ObjNew.SaveandClose = False
                        FrmRegular.PnlMain.Controls.Remove(FrmChallanParameter)
                        ObjNew.Newtransation = True
                        ObjNew.ChallanSerial = ObjChallan.ChSrno
                        ObjNew.FromTransaction = True
                        ObjNew.BlankControl()
                        gCurrentTransaction = ""
                        ObjNew.tlsBtnSaveNext.Enabled = False
                        SaveDone = True
                        BlankControlvalue()
                        Loaddetail()
                        Me.BringToFront()

                        ObjNew.ShowInTaskbar = False
                        ObjNew.BringToFront()
                        ObjNew.Show()
                    Else
                        Dim ObjNew As New frmOtherSectionCalculation2013
                        ObjNew.TopLevel = False
                        FrmRegular.PnlMain.Controls.Add(ObjNew)
                        ObjNew.Dock = DockStyle.Fill
                        ObjNew.SaveandClose = False
                        FrmRegular.PnlMain.Controls.Remove(FrmChallanParameter)
                        ObjNew.Newtransation = True
                        ObjNew.ChallanSerial = ObjChallan.ChSrno
                        ObjNew.FromTransaction = True
                        ObjNew.BlankControl()
                        gCurrentTransaction = ""
                        ObjNew.tlsBtnSaveNext.Enabled = False
                        SaveDone = True
                        BlankControlvalue()
                        Loaddetail()
                        Me.BringToFront()

                        ObjNew.ShowInTaskbar = False
                        ObjNew.BringToFront()
                        ObjNew.Show()
                    End If
                Else
                    ' No clears the FromTransaction flag through the class name of the matching
                    ' transaction form, then tells the user how to enter the deductee break-up
                    ' later.
                    If gCurrentFinyear >= 2026 Then
                        frmOtherSectionCalculation2026.FromTransaction = False
                    Else
                        frmOtherSectionCalculation2013.FromTransaction = False
                    End If
                    ShowMessage("Deductee wise break-up of TDS can be entered later on by Clicking Annexure I and selecting the relevant challan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)


                End If
            End If
        Catch ex As Exception
            ' Errors after validation are logged and reported, and SaveDone is cleared.
            Clslogger.LogInfo(ex)
            SaveDone = False
            ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try


    End Sub
    ''' <summary>
    ''' Rebuilds the month list for gCurrentQuarter. Quarters 1–3 use months of finyear, and quarter
    ''' 4 uses January–March of the next year, so finyear 2023 in quarter 4 gives "Jan 2024", "Feb
    ''' 2024" and "March 2024". Any other quarter value leaves the list empty.
    ''' </summary>
    Public Sub GetMonthAdd()
        With cmbTaxDepositMonthValue
            .Items.Clear()
            If gCurrentQuarter = 1 Then
                .Items.Add("April " & finyear.ToString())
                .Items.Add("May " & finyear.ToString())
                .Items.Add("June " & finyear.ToString())
            ElseIf gCurrentQuarter = 2 Then
                .Items.Add("July " & finyear.ToString())
                .Items.Add("Aug " & finyear.ToString())
                .Items.Add("Sep " & finyear.ToString())
            ElseIf gCurrentQuarter = 3 Then
                .Items.Add("Oct " & finyear.ToString())
                .Items.Add("Nov " & finyear.ToString())
                .Items.Add("Dec " & finyear.ToString())
            ElseIf gCurrentQuarter = 4 Then
                .Items.Add("Jan " & (finyear + 1).ToString())
                .Items.Add("Feb " & (finyear + 1).ToString())
                .Items.Add("March " & (finyear + 1).ToString())
            End If
        End With
    End Sub
    ''' <summary>
    ''' Val turns blank boxes into 0 and reads only the leading number, so "12abc" counts as 12. The
    ''' numeric sum is written back into the total box as text.
    ''' </summary>
    Private Sub AddTotal()
        txtDtTotalAmount.Text = 0
        txtDtTotalAmount.Text = Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtDTfees.Text)
    End Sub
    ''' <summary>
    ''' When a box is left blank, its Tag is put back as gray italic Verdana placeholder text. This
    ''' is why SaveAndNext clears "Challan No." from the challan box before saving.
    ''' </summary>
    Private Sub OnTextLostFocus(ByRef iText As RadTextBox)
        If Len(iText.Text.Trim()) = 0 Then
            iText.Text = iText.Tag
            iText.Font = New System.Drawing.Font("Verdana", 8, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            iText.ForeColor = System.Drawing.Color.Gray
        End If
    End Sub
End Class
