' Loads the challan entry form in one of three modes and fills its fields. The Load handler sizes
' and labels the form, registers it in the open-form list, and loads the print report. It then
' fills the lookups and picks section and book-entry defaults from the employer type, form code
' and financial year. After that it branches: a new challan calls loaddetail, edit rebuilds
' challanobject with edit arguments and copies its values into the boxes, and revised rebuilds it
' with other arguments and loads revised detail. The shared challanobject, finyear and
' gCurrentFormCode carry state between these steps. fillSerialNumber runs last, and the lost-focus
' handlers turn typed amounts into plain numbers. Option Compare Text makes every string test here
' case-insensitive, so "24q" matches "24Q".
Option Compare Text
Imports System.IO
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports GenerateSelectionQuary
Imports Telerik.WinControls
Imports Newtonsoft.Json
Partial Public Class FrmCreateChallan
    Inherits RadForm

    ''' <summary>
    ''' Sets up the form for one of three modes: new challan, edit (ChallanEdit) or revised
    ''' (flagRevised). Any exception is logged and shown to the user, and the setup steps after
    ''' the failing one are skipped.
    ''' </summary>
    Private Sub FrmCreateChallan_load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This call sits outside the Try, so an exception here is not caught by this handler's
        ' Catch.
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Try
            Me.Width = 855
            Me.Height = 436
            TextChangeFormWise()
            ' The ContainsKey guard stops a second load from adding the same form name twice.
            If Not modCommon.SCurrentFormList.ContainsKey(Me.Name) Then
                modCommon.SCurrentFormList.Add(Me.Name, Me)
            End If
            ' A missing report file only disables the tax print button; the rest of the setup
            ' still runs.
            If Not File.Exists(Application.StartupPath & ("/reports/TaxDepositTrial.rpt")) Then
                ShowMessage("Report File does Not Exist", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                tlsBtnTaxDtPrint.Enabled = False
            Else
                cr.Load(Application.StartupPath & ("/reports/TaxDepositTrial.rpt"))
                tlsBtnTaxDtPrint.Enabled = True
            End If
            ToolTip1.SetToolTip(cmbTaxDepositMonthValue, "Please Select Month")
            ToolTip1.SetToolTip(CboSection, "Please Select section")
            ToolTip1.SetToolTip(txtTaxDepositTotalTax1, "Please Enter Tax amount actually deposited")
            ToolTip1.SetToolTip(txtDtInterest, "Please Enter the Interest")
            ToolTip1.SetToolTip(txtDtOthers, "Please Enter the Others Amount")
            ToolTip1.SetToolTip(txtDtChequeNo, "Please Enter the Cheque number")
            ToolTip1.SetToolTip(txtDtChallanNo, "Please Enter the Challan Number")
            ToolTip1.SetToolTip(txtDtChequeDate, "Please Enter the Cheque Date")
            ToolTip1.SetToolTip(CboAccountNO, "Please select the Account Number")
            ToolTip1.SetToolTip(txtDtDateDeposit, "Please Enter the Date Deposited")
            ToolTip1.SetToolTip(cmbDtBankName, "Please select the bank name")
            ToolTip1.SetToolTip(BtnAddBank, "Click to enter bank details")

            ' Single quotes in the org id are doubled so it fits inside the SQL string literal,
            ' e.g. O'K becomes O''K.
            txtDtOrganisationName.Text = ClsDLDataManager.GetScalarValue("select Orgname From OrganizationMasterRevised where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'")
            ' challanobject gets the form code and org id here; edit and revised modes later
            ' replace it with a freshly built ClsDLChallan.
            challanobject.FormCode = gCurrentFormCode
            challanobject.Orgid = My.Settings.gCurrentOrgID
            clearflag = True
            EmployeerType = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, True)
            rightclickdisable()
            addbankname()
            finyear = gCurrentFinyear
            monthadd()
            fillSection()
            txtDtDateDeposit.Text = Format(Today.Date, "dd / MM / yyyy")
            txtDtChequeDate.Text = Format(Today.Date, "dd / MM / yyyy")
            Me.cmbTaxDepositMonthValue.SelectedIndex = 0
            Section2012ADDDelet()
            ' For employer types A or S, section index 0 is used and book entry stays available.
            ' For other types, the challan number is capped at 5 characters, 24Q gets section
            ' index 1 and other forms get index 0, and book entry is disabled. Grp24G is disabled
            ' in both branches.
            If EmployeerType = "A" Or EmployeerType = "S" Then
                CboSection.SelectedIndex = 0
                CHKBookEntry.Enabled = True
                Grp24G.Enabled = False

            Else
                Grp24G.Enabled = False
                txtDtChallanNo.MaxLength = 5

                If gCurrentFormCode = "24Q" Then
                    CboSection.SelectedIndex = 1
                Else
                    CboSection.SelectedIndex = 0
                End If
                CHKBookEntry.Enabled = False

            End If

            ' This applies only if the box is already checked at this point. From financial year
            ' 2010 on, book entry uses the 24G group and clears the challan number and bank code;
            ' earlier years keep manual entry with a 9-character challan number. Both paths then
            ' reset the section to index 0 and enable Grp24G.
            If CHKBookEntry.Checked = True Then
                If Not gCurrentFinyear < 2010 Then
                    Grp24G.Enabled = True
                    txtDtChallanNo.Enabled = False
                    cmbDtBankName.Enabled = False
                    txtDtChallanNo.Text = ""
                    txtDtBankCode.Text = ""
                Else
                    txtDtChallanNo.Enabled = True
                    cmbDtBankName.Enabled = True
                    txtDtChallanNo.MaxLength = 9
                End If
                CboSection.SelectedIndex = 0
                CHKBookEntry.Enabled = True
                Grp24G.Enabled = True
            Else

            End If

            ' An empty section value falls back to index 1.
            If Not CboSection.SelectedValue.ToString = "" Then
            Else
                CboSection.SelectedIndex = 1
            End If

            txtDtSHEC.Enabled = False
            ' Only a brand-new challan loads details here; edit and revised modes fill their data
            ' further down.
            If Not flagRevised And Not ChallanEdit Then
                loaddetail()
            End If
            AddErrorProvider1(txtDtChequeNo, errprov, 0)
            AddErrorProvider1(txtDtDateDeposit, errprov, 1)
            AddErrorProvider1(txtDtChequeDate, errprov, 2)
            AddErrorProvider1(txtDtChallanNo, errprov, 3)
            ' The cheque number defaults to "0"; edit mode overwrites it below.
            txtDtChequeNo.Text = "0"
            If ChallanEdit Then
                ' FlagPause stays True while the stored values are copied in and is cleared just
                ' before the total tax box is set.
                FlagPause = True
                challanobject = New ClsDLChallan(gCurrentChallan, True, gCurrentFinyear)
                CHKBookEntry.Checked = challanobject.BookEntry
                ' The month number is mapped to its position inside the quarter, e.g. ChallanMonth
                ' 8 gives index 1. A value outside 1–12 leaves the selection at index 0, set
                ' earlier.
                If challanobject.ChallanMonth = 1 Or challanobject.ChallanMonth = 4 Or challanobject.ChallanMonth = 7 Or challanobject.ChallanMonth = 10 Then
                    cmbTaxDepositMonthValue.SelectedIndex = 0
                ElseIf challanobject.ChallanMonth = 2 Or challanobject.ChallanMonth = 5 Or challanobject.ChallanMonth = 8 Or challanobject.ChallanMonth = 11 Then
                    cmbTaxDepositMonthValue.SelectedIndex = 1
                ElseIf challanobject.ChallanMonth = 3 Or challanobject.ChallanMonth = 6 Or challanobject.ChallanMonth = 9 Or challanobject.ChallanMonth = 12 Then
                    cmbTaxDepositMonthValue.SelectedIndex = 2
                End If
                CboSection.SelectedValue = challanobject.SectionCode
                txtDtIncomeTax.Text = Convert.ToString(challanobject.IncomeTax)
                txtDtSurcharge.Text = Convert.ToString(challanobject.Surcharge)
                ' One box shows education cess and SHEC together, e.g. 200 + 100 shows "300"; the
                ' separate SHEC box was disabled above.
                txtDtEducationCess.Text = Convert.ToString(challanobject.EducationCess + challanobject.SHEC)
                txtDtInterest.Text = Convert.ToString(challanobject.Interest)
                txtDtOthers.Text = Convert.ToString(challanobject.Others)
                txtPenalty.Text = Convert.ToString(challanobject.Penalty)
                If CHKBookEntry.Checked Then
                    txtDtChequeNo.Text = ""
                Else
                    txtDtChequeNo.Text = Convert.ToString(challanobject.ChequeNo)
                End If
                txtDtChallanNo.Text = Convert.ToString(challanobject.ChallanNo)
                ' The stored deposit date goes through CDate, so the box shows the date in the
                ' current culture's short form.
                txtDtDateDeposit.Text = CStr(CDate(Convert.ToString(challanobject.DateDeposit)))
                txtDtBankCode.Text = Convert.ToString(challanobject.BSRCode)
                cmbDtBankName.SelectedValue = txtDtBankCode.Text
                txtInterestR.Text = Convert.ToString(challanobject.InterestR)
                txtOthersR.Text = Convert.ToString(challanobject.OthersR)
                txtFeeDep.Text = Convert.ToString(challanobject.FeesDeposit)
                ' In year 2010 or later, a book-entry challan shows its BSR code and challan
                ' number in the 24G and DDO sequence boxes and blanks the normal fields. Other
                ' challans show them in the normal fields.
                If CHKBookEntry.Enabled Then
                    If gCurrentFinyear >= 2010 And CHKBookEntry.Checked Then
                        txt24G.Text = Convert.ToString(challanobject.BSRCode)
                        txtDDOSeq.Text = Convert.ToString(challanobject.ChallanNo)
                        txtDtChallanNo.Enabled = False
                        cmbDtBankName.Enabled = False
                        txtDtChallanNo.Text = ""
                        txtDtBankCode.Text = ""
                    Else
                        txtDtChallanNo.Text = Convert.ToString(challanobject.ChallanNo)
                        txtDtBankCode.Text = Convert.ToString(challanobject.BSRCode)
                        txt24G.Text = ""
                        txtDDOSeq.Text = ""
                        txtDtChallanNo.Enabled = True
                        cmbDtBankName.Enabled = True
                    End If
                Else
                    txt24G.Text = ""
                    txtDDOSeq.Text = ""
                End If
                ' A cheque date whose text form is "01/01/1900" is shown as an empty box.
                If CStr(challanobject.ChequeDate) = "01/01/1900" Then
                    txtDtChequeDate.Text = ""
                Else
                    txtDtChequeDate.Text = CStr(challanobject.ChequeDate)
                End If
                cmbTaxDepositMonthValue.Enabled = False
                CboSection.Enabled = False
                ' The total adds the six amount boxes with Val and rounds to a whole number, e.g.
                ' 1000 + 100 + 44 gives "1144". Penalty is not part of this sum.
                txtDtTotalAmount.Text = Format(Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtFeeDep.Text), "0")
                FlagPause = False
                ' The stored total amount is written after FlagPause is cleared.
                txtTaxDepositTotalTax1.Text = CStr(challanobject.TotalAmount)
                SetChallanMonth()
            Else
                txtTaxDepositTotalTax1.Enabled = True
                txtTaxDepositTotalTax1.ReadOnly = False
            End If
            If flagRevised Then
                ' Without a selected challan, the handler leaves here, so the serial number,
                ' status label and fee setup below never run.
                If gCurrentChallan = "" Then
                    ShowMessage("Please select a challan to Edit ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                CheckBox1.Visible = True
                CheckBox1.Checked = True
                CheckBox1.Enabled = False
                ' Revised mode builds the challan with False and 0, unlike edit mode's True and
                ' the current financial year.
                challanobject = New ClsDLChallan(gCurrentChallan, False, 0)
                txtDtInterest.Text = CStr(challanobject.Interest)
                txtDtOthers.Text = CStr(challanobject.Others)
                txtPenalty.Text = CStr(challanobject.Penalty)
                ' Here the month maps straight to an index, e.g. ChallanMonth 2 gives index 1,
                ' unlike the quarter-position mapping used in edit mode.
                cmbTaxDepositMonthValue.SelectedIndex = challanobject.ChallanMonth - 1
                cmbTaxDepositMonthValue.Enabled = False
                CboSection.SelectedValue = challanobject.SectionCode
                If Deducteeflag = "Z" Then lstTaxDepositDetail.Enabled = False
                LoadDetailForRevised()
                CboSection.Enabled = False
                ' These values are set again after LoadDetailForRevised, so the boxes end up
                ' holding the challan object's figures whatever that call wrote.
                txtTaxDepositTotalTax1.Text = CStr(challanobject.TotalAmount)
                txtDtInterest.Text = CStr(challanobject.Interest)
                txtDtOthers.Text = CStr(challanobject.Others)
                txtInterestR.Text = Convert.ToString(challanobject.InterestR)
                txtOthersR.Text = Convert.ToString(challanobject.OthersR)
                txtFeeDep.Text = Convert.ToString(challanobject.FeesDeposit)
            End If
            ChkSelectAll.Checked = False
            Me.StartPosition = FormStartPosition.CenterScreen
            ' fillSerialNumber also resets the global gCurrentFormCode, so anything read after
            ' this point sees the new code.
            fillSerialNumber()
            ' The total tax box is disabled in every mode here, which overrides the enabling done
            ' for non-edit mode above.
            txtTaxDepositTotalTax1.Enabled = False
            If txtDtChallanNo.Text = "0" Then txtDtChallanNo.Text = ""
            ' A status indicator of 1 shows a warning label and disables ToolStripButton2. For a
            ' new challan this reads the object prepared at the start of setup.
            If challanobject.challan_status_indic = 1 Then
                Label18.Visible = True
                Label18.Text = "Challan data matched with NSDL data,updation should not be done for this challan"
                ToolStripButton2.Enabled = False
            Else
                Label18.Visible = False
                ToolStripButton2.Enabled = True
            End If
            ' The fee deposit box can be edited only from financial year 2012 on.
            If gCurrentFinyear < 2012 Then


                txtFeeDep.Enabled = False
            Else

                txtFeeDep.Enabled = True
            End If

        Catch ex As Exception
            ' The error is logged before the message box is shown, so the log entry exists even if
            ' the user dismisses the message.
            Clslogger.LogInfo(ex)
            ShowMessage("The challan form could not be fully loaded: " & ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try


    End Sub


    ''' <summary>
    ''' Relabels the fields with the item numbers of the current form code, e.g. 26Q prefixes
    ''' 402–413. Any other code leaves the labels as designed.
    ''' </summary>
    Sub TextChangeFormWise()

        If gCurrentFormCode = "24Q" Then
            Label5.Text = "Section Code"
            lblDtIncomeTax.Text = "302  TDS(IncomeTax)"
            lblDtSurcharge.Text = "303  Surcharge"
            lblDtEducationCess.Text = "304  Education Cess and SHEC"
            lblDtInterest.Text = "305  Interest"
            lblDtOthers.Text = "306  Others"
            lblDtTotalAmount.Text = "307  Total Tax Deposited"
            lblDtChequeNo.Text = "308  Cheque/DD No.(If Any)"
            lblDtBankCode.Text = "309  BSR Code"
            lblDtDateDeposit.Text = "310  Date on which tax deposited"
            lblDtChallanNo.Text = "311  Transfer Voucher / Challan Serial No."
            CHKBookEntry.Text = "312  Whether TDS deposited by book entry?"
        ElseIf gCurrentFormCode = "26Q" Then

            Label5.Text = "402  Section Code"
            lblDtIncomeTax.Text = "403  TDS(IncomeTax)"
            lblDtSurcharge.Text = "404  Surcharge"
            lblDtEducationCess.Text = "405  Education Cess and SHEC"
            lblDtInterest.Text = "406  Interest"
            lblDtOthers.Text = "407  Others"
            lblDtTotalAmount.Text = "408  Total Tax Deposited"
            lblDtChequeNo.Text = "409  Cheque/DD No.(If Any)"
            lblDtBankCode.Text = "410  BSR Code"
            lblDtDateDeposit.Text = "411  Date on which tax deposited"
            lblDtChallanNo.Text = "412  Transfer Voucher / Challan Serial No."
            CHKBookEntry.Text = "413  Whether TDS deposited by book entry?"

        ElseIf gCurrentFormCode = "27Q" Then

            Label5.Text = "702  Section Code"
            lblDtIncomeTax.Text = "703  TDS(IncomeTax)"
            lblDtSurcharge.Text = "704  Surcharge"
            lblDtEducationCess.Text = "705  Education Cess and SHEC"
            lblDtInterest.Text = "706  Interest"
            lblDtOthers.Text = "707  Others"
            lblDtTotalAmount.Text = "708  Total Tax Deposited"
            lblDtChequeNo.Text = "709  Cheque/DD No.(If Any)"
            lblDtBankCode.Text = "710  BSR Code"
            lblDtDateDeposit.Text = "711  Date on which tax deposited"
            lblDtChallanNo.Text = "712  Transfer Voucher / Challan Serial No."
            CHKBookEntry.Text = "713  Whether TDS deducted at the time of passing book entry?"

        ElseIf gCurrentFormCode = "27EQ" Then
            Label5.Text = "652  Collection Code"
            lblDtIncomeTax.Text = "653  TCS"
            lblDtSurcharge.Text = "654  Surcharge"
            lblDtEducationCess.Text = "655  Education Cess and SHEC"
            lblDtInterest.Text = "656  Interest"
            lblDtOthers.Text = "657  Others"
            lblDtTotalAmount.Text = "658  Total Tax Deposited"
            lblDtChequeNo.Text = "659  Cheque/DD No.(If Any)"
            lblDtBankCode.Text = "660  BSR Code"
            lblDtDateDeposit.Text = "661  Date on which tax deposited"
            lblDtChallanNo.Text = "662  Transfer Voucher / Challan Serial No."
            CHKBookEntry.Text = "663  Whether TCS deducted at the time of passing book entry?"

        End If

    End Sub

    ''' <summary>
    ''' Edit mode reuses SerialNumberForEdit. Otherwise the next serial number is the highest stored
    ''' one for this org, financial year, quarter and form code plus one, e.g. a maximum of 4 gives
    ''' 5.
    ''' </summary>
    Private Sub fillSerialNumber()
        finyear = gCurrentFinyear
        If ChallanEdit = True Then
            txtChlnSrNumber.Text = SerialNumberForEdit
        Else
            ' This overwrites the global form code with the value from GlobalRevisedFunction
            ' before it is used in the query.
            gCurrentFormCode = GlobalRevisedFunction.StrCmbFormCode
            Dim mon As String = GlobalRevisedFunction.GetQtrMonth(gCurrentQuarter)
            Dim SerialNumber As Double = 0

            Dim Query As String = ""
            Query = "Select Max(ChallanSerialRevised.SerialNumber) from ChallanSerialRevised  "
            Query = Query & " inner join HeadEntryTaxDepositRevised HET on ChallanSerialRevised.ChallnID =HET.challanID "
            Query = Query + " where HET.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and HET.FinYear = " & finyear & " and "
            Query = Query + " HET.CH_Qtr = " & gCurrentQuarter & " and het.FormCode = '" & Replace(gCurrentFormCode, "'", "''") & "'"
            ' Val turns an empty or missing maximum into 0, so the first challan of a quarter gets
            ' 1.
            SerialNumber = Val(ClsDLDataManager.GetScalarValue(Query))
            txtChlnSrNumber.Text = SerialNumber + 1
            ' These guards make sure the box never stays empty or zero; either case falls back to
            ' 1.
            If Len(txtChlnSrNumber.Text) < 1 Then txtChlnSrNumber.Text = 1
            If Val(txtChlnSrNumber.Text) = 0 Then txtChlnSrNumber.Text = 1
        End If
    End Sub

    ''' <summary>
    ''' If dateformat throws, the box is cleared and focus is put back so the user must enter the
    ''' date again.
    ''' </summary>
    Private Sub txtdtdatedeposit_lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtDateDeposit.LostFocus
        Try
            dateformat()
        Catch ex As Exception
            txtDtDateDeposit.Text = ""
            txtDtDateDeposit.Focus()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub txtdteducationcess_lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtEducationCess.LostFocus
        ' Val keeps only the leading number and ignores spaces, e.g. "12abc" becomes "12" and an
        ' empty box becomes "0"; the same rule applies to the three handlers below.
        txtDtEducationCess.Text = Val(txtDtEducationCess.Text)
    End Sub

    Private Sub txtdtincometax_lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtIncomeTax.LostFocus
        txtDtIncomeTax.Text = Val(txtDtIncomeTax.Text)
    End Sub
    Private Sub txtdtsurcharge_lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtSurcharge.LostFocus
        txtDtSurcharge.Text = Val(txtDtSurcharge.Text)
    End Sub
    Private Sub txtdtshec_lostfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDtSHEC.LostFocus
        txtDtSHEC.Text = Val(txtDtSHEC.Text)
    End Sub


End Class
