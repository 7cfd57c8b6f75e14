' Prepares the challan (tax deposit) entry form when it opens, then keeps its amount boxes numeric
' as the user leaves them. The Load handler reads shared globals (form code, financial year,
' quarter, organisation, edit and revised flags, current challan ID) to set the labels, lookups
' and default section. It then takes one of three paths: a new challan loads its details, an
' edited challan copies a stored ClsDLChallan into the fields, and a revised challan reloads its
' details for revision. The challan serial number and a lock for matched challans are applied at
' the end. With Option Compare Text, every string comparison here ignores case, so a form code of
' "24q" matches "24Q".
Option Compare Text

Imports DataAccessLayer
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO

Partial Public Class FrmTaxDepositTrial
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Runs its steps in a fixed order because later steps read what earlier ones set. The section
    ''' list must be filled before a default section is picked. The book-entry state is settled
    ''' before an edited challan overwrites it. Any exception is logged and shown, and every
    ''' remaining step after the failing one is skipped.
    ''' </summary>
    Private Sub frmtaxdeposittrial_load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)

        Try
#Region "Hide The Feildes in 2010"
            If gCurrentFinyear = 2012 Then

            Else
                lblFeeDep.Visible = False
                txtFeeDep.Visible = False
            End If
#End Region

#Region "Text Change Form Wise"
            TextChangeFormWise()
#End Region

#Region "Check FORM is already Open"
            ' Registers the form by name only once, so reopening it does not add a duplicate key
            ' to SCurrentFormList.
            If Not SCurrentFormList.ContainsKey((Me.Name)) Then SCurrentFormList.Add(Me.Name, Me)
#End Region

#Region "Check whether Report is Load"
            ' When the Crystal Reports template is missing from the reports folder, the print
            ' button stays disabled; otherwise the template is loaded into cr now.
            If Not (IO.File.Exists(Application.StartupPath & "/reports" & "/TaxDepositTrial.rpt")) Then
                ShowMessage("Report File does Not Exist", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                tlsBtnTaxDtPrint.Enabled = False
            Else
                cr.Load(Application.StartupPath & "/reports" & "/TaxDepositTrial.rpt")
                tlsBtnTaxDtPrint.Enabled = True
            End If
#End Region

#Region "Give Tootips to Fields"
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

            ToolTip1.SetToolTip(txtFeeDep, "Please Enter the Fees")

            ' Doubling each single quote keeps the organisation ID inside the SQL string literal.
            txtDtOrganisationName.Text = ClsDLDataManager.GetScalarValue("select Orgname From OrganizationMaster where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'")

#End Region

            challanobject.FormCode = gCurrentFormCode
            clearflag = True

#Region "Get Organazation Type"
            EmployeerType = DataAccessLayer.ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
#End Region

#Region "Disable Right Click"
            rightclickdisable()
#End Region

#Region "Add Bank Name and Month"
            addbankname()
            monthadd()
#End Region

            ' LoadType stays True only while the default section is being chosen and is reset
            ' further down.
            LoadType = True

#Region "Fill Section"
            fillSection()
#End Region

#Region "Fill Date"
            txtDtDateDeposit.Text = Format(Today.Date, "dd / MM / yyyy")
            txtDtChequeDate.Text = Format(Today.Date, "dd / MM / yyyy")
            cmbTaxDepositMonthValue.SelectedIndex = 0
#End Region

#Region "Deltetd"
            Section2012ADDDelet()
#End Region

#Region "PMCHECKBOX AND SECTION"

            ' Organisation types A and S may use book entry. Every other type gets a 5-character
            ' challan number, and 24Q starts from the second section instead of the first.
            If EmployeerType = "A" Or EmployeerType = "S" Then
                CboSection.SelectedIndex = 0
                ' A section whose value is "2AA" is never the default; the next item is taken. For
                ' example, if index 0 holds "2AA", the selection moves to index 1.
                If CboSection.SelectedValue.ToString.ToUpper() = "2AA" Then
                    CboSection.SelectedIndex += 1
                End If
                CHKBookEntry.Enabled = True
                Grp24G.Enabled = False
            Else
                Grp24G.Enabled = False
                txtDtChallanNo.MaxLength = 5
                If gCurrentFormCode = "24Q" Then
                    CboSection.SelectedIndex = 1
                    If CboSection.SelectedValue.ToString.ToUpper() = "2AA" Then
                        CboSection.SelectedIndex += 1
                    End If
                Else
                    CboSection.SelectedIndex = 0
                    If CboSection.SelectedValue.ToString.ToUpper() = "2AA" Then
                        CboSection.SelectedIndex += 1
                    End If
                End If
                CHKBookEntry.Enabled = False
            End If
            LoadType = False


            ' When book entry is checked from 2010 onward, the 24G group replaces the challan
            ' number and bank fields, so those are cleared and locked. For earlier years, the
            ' challan number may be up to 9 characters instead.
            If CHKBookEntry.Checked = True Then
                If gCurrentFinyear >= 2010 Then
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
                If CboSection.SelectedValue.ToString.ToUpper() = "2AA" Then
                    CboSection.SelectedIndex += 1
                End If
                CHKBookEntry.Enabled = True

                Grp24G.Enabled = True
            End If

            ' An empty section value falls back to the second item in the list.
            If CboSection.SelectedValue.ToString = "" Then
                CboSection.SelectedIndex = 1
            End If

            ' SHEC has no separate entry; it is carried inside the education cess figure.
            txtDtSHEC.Enabled = False

#End Region
            ' Deposit details are loaded here only for a brand-new challan; the edit and revised
            ' paths fill the form from the stored challan instead.
            If Not flagRevised And Not ChallanEdit Then
                loaddetail()
            End If
#Region "Add Error Icon"
            ' The last argument gives each error icon its own slot number, from 0 to 3.
            AddErrorProvider1(txtDtChequeNo, errprov, 0)
            AddErrorProvider1(txtDtDateDeposit, errprov, 1)
            AddErrorProvider1(txtDtChequeDate, errprov, 2)
            AddErrorProvider1(txtDtChallanNo, errprov, 3)
#End Region

            txtDtChequeNo.Text = "0"

#Region "Edit Challan"
            If ChallanEdit Then

                ' FlagPause is True only while the fields are filled from the stored challan and
                ' is cleared before the total tax is copied.
                FlagPause = True
                challanobject = New ClsDLChallan(gCurrentChallan, False, 0)
                CHKBookEntry.Checked = challanobject.BookEntry
                ' Maps the calendar month to its position within the quarter. For example, month 5
                ' (second month of the second quarter) selects index 1, and month 12 selects index
                ' 2.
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
                ' Education cess and SHEC are added together into one box, matching the "Education
                ' cess and SHEC" labels.
                txtDtEducationCess.Text = Convert.ToString(challanobject.EducationCess + challanobject.SHEC)

                txtDtInterest.Text = Convert.ToString(challanobject.Interest)
                txtDtOthers.Text = Convert.ToString(challanobject.Others)
                txtPenalty.Text = Convert.ToString(challanobject.Penalty)
                txtFeeDep.Text = Convert.ToString(challanobject.FeesDeposit)
                If CHKBookEntry.Checked Then
                    txtDtChequeNo.Text = ""
                Else
                    txtDtChequeNo.Text = Convert.ToString(challanobject.ChequeNo)
                End If

                txtDtChallanNo.Text = Convert.ToString(challanobject.ChallanNo)
                txtDtDateDeposit.Text = CDate(Convert.ToString(challanobject.DateDeposit))
                txtDtBankCode.Text = Convert.ToString(challanobject.BSRCode)

                ' The bank is chosen by matching the BSR code against the combo's values.
                cmbDtBankName.SelectedValue = txtDtBankCode.Text
                txtInterestR.Text = Convert.ToString(challanobject.InterestR)
                txtOthersR.Text = Convert.ToString(challanobject.OthersR)

                ' For a book entry from 2010 onward, an empty 24G receipt falls back to the BSR
                ' code, and an empty DDO sequence falls back to the challan number. The ordinary
                ' challan and bank fields are then blanked. Without book entry, the 24G fields are
                ' cleared instead.
                If CHKBookEntry.Enabled = True Then
                    If gCurrentFinyear >= 2010 And CHKBookEntry.Checked Then
                        If Convert.ToString(challanobject.Recpt24G) = "" Then
                            txt24G.Text = Convert.ToString(challanobject.BSRCode)
                        Else
                            txt24G.Text = Convert.ToString(challanobject.Recpt24G)
                        End If
                        If Convert.ToString(challanobject.DDoSeq) = "" Then
                            txtDDOSeq.Text = Convert.ToString(challanobject.ChallanNo)
                        Else
                            txtDDOSeq.Text = Convert.ToString(challanobject.DDoSeq)
                        End If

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

                ' A stored cheque date that converts to the text "01/01/1900" is shown as an empty
                ' box.
                If CStr(challanobject.ChequeDate) = "01/01/1900" Then
                    txtDtChequeDate.Text = ""
                Else
                    txtDtChequeDate.Text = challanobject.ChequeDate
                End If
                ' Month and section cannot change on an edited challan.
                cmbTaxDepositMonthValue.Enabled = False
                CboSection.Enabled = False

                txtFeeDep.Text = Convert.ToString(challanobject.FeesDeposit)
                ' The total is the sum of the six boxes, rounded to a whole number by the "0"
                ' format. For example, 100 + 10 + 3 + 0 + 0 + 0 gives "113".
                txtDtTotalAmount.Text = Format(Val(txtDtIncomeTax.Text) + Val(txtDtSurcharge.Text) + Val(txtDtEducationCess.Text) + Val(txtDtInterest.Text) + Val(txtDtOthers.Text) + Val(txtFeeDep.Text), "0")
                FlagPause = False

                ' The total tax box then shows the stored total, not the computed sum.
                txtTaxDepositTotalTax1.Text = challanobject.TotalAmount
                SetChallanMonth()
            Else
                txtTaxDepositTotalTax1.Enabled = True
                txtTaxDepositTotalTax1.ReadOnly = False
            End If
#End Region

#Region "Edit Revised"

            If flagRevised Then
                ' With no challan selected, the handler exits here, so the serial number, total
                ' lock and status check below do not run.
                If gCurrentChallan = "" Then

                    ShowMessage("Please select a challan to Edit ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                Else
                    CheckBox1.Visible = True
                    CheckBox1.Checked = True
                    CheckBox1.Enabled = False

                    challanobject = New ClsDLChallan(gCurrentChallan, False, 0)

                    txtDtInterest.Text = challanobject.Interest
                    txtDtOthers.Text = challanobject.Others
                    txtPenalty.Text = challanobject.Penalty

                    ' ((month - 1) Mod 3) gives the position within the quarter. For example,
                    ' month 8 gives 7 Mod 3 = 1.
                    cmbTaxDepositMonthValue.SelectedIndex = ((challanobject.ChallanMonth) - 1) Mod 3

                    cmbTaxDepositMonthValue.Enabled = False
                    CboSection.SelectedValue = challanobject.SectionCode


                    ' A deductee flag of "Z" locks the deposit detail list.
                    If Deducteeflag = "Z" Then
                        lstTaxDepositDetail.Enabled = False
                    End If
                    LoadDetailForRevised()
                    CboSection.Enabled = False
                    txtTaxDepositTotalTax1.Text = challanobject.TotalAmount
                    ' Interest and others are set again after LoadDetailForRevised, so the stored
                    ' values are what these boxes finally show.
                    txtDtInterest.Text = challanobject.Interest
                    txtDtOthers.Text = challanobject.Others

                    txtInterestR.Text = Convert.ToString(challanobject.InterestR)
                    txtOthersR.Text = Convert.ToString(challanobject.OthersR)

                    txtFeeDep.Text = Convert.ToString(challanobject.FeesDeposit)
                End If
            End If
#End Region

            ChkSelectAll.Checked = False
            Me.StartPosition = FormStartPosition.CenterScreen
            fillSerialNumber()
            txtTaxDepositTotalTax1.Enabled = False

            ' A challan number of "0" is displayed as blank.
            If (txtDtChallanNo.Text = "0") Then
                txtDtChallanNo.Text = ""
            End If

            ' A challan with status indicator 1 shows a warning label and has ToolStripButton2
            ' disabled; any other status hides the label and enables the button.
            If challanobject.challan_status_indic = 1 Then
                Label18.Visible = True
                Label18.Text = "Challan data matched with NSDL data,updation should not be done for this challan"

                ToolStripButton2.Enabled = False
            Else
                Label18.Visible = False
                ToolStripButton2.Enabled = True
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
            ShowMessage("The challan form could not be fully loaded: " & ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Prefixes each label with the field number used by the chosen return form (24Q, 26Q, 27Q or
    ''' 27EQ). Any other form code leaves the labels unchanged. 27EQ is a collection form, so it
    ''' reads "Collection code" and "TCS" where the others read "Section code" and "TDS".
    ''' </summary>
    Public Sub TextChangeFormWise()
        If gCurrentFormCode = "24Q" Then
            Label5.Text = "Section code"
            lblDtIncomeTax.Text = "302  TDS(Income tax)"
            lblDtSurcharge.Text = "303  Surcharge"
            lblDtEducationCess.Text = "304  Education cess and SHEC"
            lblDtInterest.Text = "305  Interest"
            lblDtOthers.Text = "306  Others"
            lblDtTotalAmount.Text = "307  Total tax deposited"
            lblDtChequeNo.Text = "308  Cheque/DD no.(if any)"
            lblDtBankCode.Text = "309  BSR code"
            lblDtDateDeposit.Text = "310  Date on which tax deposited"
            lblDtChallanNo.Text = "311  Transfer voucher / challan serial no."
            CHKBookEntry.Text = "312  Whether TDS deposited by book entry?"

        ElseIf gCurrentFormCode = "26Q" Then
            Label5.Text = "402  Section Code"
            lblDtIncomeTax.Text = "403  TDS(Income tax)"
            lblDtSurcharge.Text = "404  Surcharge"
            lblDtEducationCess.Text = "405  Education cess and SHEC"
            lblDtInterest.Text = "406  Interest"
            lblDtOthers.Text = "407  Others"
            lblDtTotalAmount.Text = "408  Total tax deposited"
            lblDtChequeNo.Text = "409  Cheque/DD No.(if any)"
            lblDtBankCode.Text = "410  BSR code"
            lblDtDateDeposit.Text = "411  Date on which tax deposited"
            lblDtChallanNo.Text = "412  Transfer voucher / challan serial no."
            CHKBookEntry.Text = "413  Whether TDS deposited by book entry?"

        ElseIf gCurrentFormCode = "27Q" Then
            Label5.Text = "702  Section code"
            lblDtIncomeTax.Text = "703  TDS(Income tax)"
            lblDtSurcharge.Text = "704  Surcharge"
            lblDtEducationCess.Text = "705  Education cess and SHEC"
            lblDtInterest.Text = "706  Interest"
            lblDtOthers.Text = "707  Others"
            lblDtTotalAmount.Text = "708  Total tax deposited"
            lblDtChequeNo.Text = "709  Cheque/DD No.(if any)"
            lblDtBankCode.Text = "710  BSR code"
            lblDtDateDeposit.Text = "711  Date on which tax deposited"
            lblDtChallanNo.Text = "712  Transfer voucher / challan serial no."
            CHKBookEntry.Text = "713  Whether TDS deducted at the time of passing book entry?"
        ElseIf gCurrentFormCode = "27EQ" Then
            Label5.Text = "652  Collection code"
            lblDtIncomeTax.Text = "653  TCS"
            lblDtSurcharge.Text = "654  Surcharge"
            lblDtEducationCess.Text = "655  Education cess and SHEC"
            lblDtInterest.Text = "656  Interest"
            lblDtOthers.Text = "657  Others"
            lblDtTotalAmount.Text = "658  Total tax deposited"
            lblDtChequeNo.Text = "659  Cheque/DD No.(if any)"
            lblDtBankCode.Text = "660  BSR code"
            lblDtDateDeposit.Text = "661  Date on which tax deposited"
            lblDtChallanNo.Text = "662  Transfer voucher / challan serial no."
            CHKBookEntry.Text = "663  Whether TCS deducted at the time of passing book entry?"

        End If
    End Sub
    ''' <summary>
    ''' An edited challan keeps the serial number it already has. A new challan gets one more than
    ''' the highest serial already used by this organisation, financial year, quarter and form.
    ''' </summary>
    Private Sub fillSerialNumber()
        If (ChallanEdit) Then
            txtChlnSrNumber.Text = SerialNumberForEdit
        Else
            Dim sqtr As String = ""
            If gCurrentQuarter = 1 Then sqtr = "(1,2,3)" Else If gCurrentQuarter = 2 Then sqtr = "(4,5,6)" Else If gCurrentQuarter = 3 Then sqtr = "(7,8,9)" Else If gCurrentQuarter = 4 Then sqtr = "(10,11,12)"
            ' Val turns an empty or missing maximum into 0, so the first challan of a quarter gets
            ' 1. A maximum of 7 gives 8.
            txtChlnSrNumber.Text = Val(ClsDLDataManager.GetScalarValue("select max(CS.SerialNumber) from ChallanSerial CS inner join HeadEntryTaxDeposit HET on HET.challanID = CS.ChallnID where HET.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and HET.FinYear = " & finyear & " and HET.CH_Qtr = " & gCurrentQuarter & " and het.FormCode = '" & Replace(gCurrentFormCode, "'", "''") & "'")) + 1
            If (Len(txtChlnSrNumber.Text) < 1) Then txtChlnSrNumber.Text = 1
            If (Val(txtChlnSrNumber.Text) = 0) Then txtChlnSrNumber.Text = 1
        End If
    End Sub
    Private Sub txtDtDateDeposit_Leave(sender As System.Object, e As System.EventArgs) Handles txtDtDateDeposit.Leave
    End Sub
    ''' <summary>
    ''' When the deposit date cannot be reformatted, the box is cleared and focus returns to it, so
    ''' the user must enter the date again.
    ''' </summary>
    Private Sub txtdtdatedeposit_lostfocus(sender As System.Object, e As System.EventArgs) Handles txtDtDateDeposit.LostFocus
        Try

            dateformat()

        Catch ex As Exception
            txtDtDateDeposit.Text = ""
            txtDtDateDeposit.Focus()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Val keeps only the leading number. For example, "1500abc" becomes "1500", "1,200" becomes
    ''' "1" because Val stops at the comma, and an empty box becomes "0".
    ''' </summary>
    Private Sub txtdteducationcess_lostfocus(sender As System.Object, e As System.EventArgs) Handles txtDtEducationCess.LostFocus
        txtDtEducationCess.Text = Val(txtDtEducationCess.Text)
    End Sub
    Private Sub txtdtincometax_lostfocus(sender As System.Object, e As System.EventArgs) Handles txtDtIncomeTax.LostFocus
        txtDtIncomeTax.Text = Val(txtDtIncomeTax.Text)
    End Sub
    ''' <summary>
    ''' The fee box gets the same Val clean-up, so the total sum always reads a number from it.
    ''' </summary>
    Private Sub txtFeeDep_lostfocus(sender As System.Object, e As System.EventArgs) Handles txtFeeDep.LostFocus
        txtFeeDep.Text = Val(txtFeeDep.Text)
    End Sub
    Private Sub txtdtsurcharge_lostfocus(sender As System.Object, e As System.EventArgs) Handles txtDtSurcharge.LostFocus
        txtDtSurcharge.Text = Val(txtDtSurcharge.Text)
    End Sub

    ''' <summary>
    ''' SHEC is normalised the same way even though the box is disabled during load.
    ''' </summary>
    Private Sub txtdtshec_lostfocus(sender As System.Object, e As System.EventArgs) Handles txtDtSHEC.LostFocus
        txtDtSHEC.Text = Val(txtDtSHEC.Text)
    End Sub
End Class
