' Drives the deductee and challan selection parts of the other-section calculation form. When a
' deductee changes on form 24Q, GetEmployeeData copies salary figures from transactionObject into
' the payment and tax boxes and totals them. When a challan serial is chosen, challanValue reads
' that challan's deposit row and the tax already allocated to it, then shows the remaining
' balance. Form-level fields such as EmpDataRefreshFlag, LoadType, transactionObject and the Ch*
' challan values carry state between these handlers. Option Compare Text makes string comparisons
' such as formcode = "24Q" case-insensitive.
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass.modGeneric
Imports LicenseModule.LicenseValidation
Imports TelerikData.RadGridDisplay

Partial Public Class frmOtherSectionCalculation

    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' EmpDataRefreshFlag is False only while this method runs; it is set back to True on every
    ''' exit, including the Catch path.
    ''' </summary>
    Public Sub GetEmployeeData()
        Try
            EmpDataRefreshFlag = False

            ' Does nothing unless NewEditCheck is 2, FinY is nonzero and formcode is 24Q, so the
            ' boxes otherwise keep their current values.
            If NewEditCheck = 2 And FinY <> 0 And formcode = "24Q" Then
                If transactionObject.salaryTransactionCalc(FinY) = True And formcode = "24Q" Then
                    ' Boxes are filled only while the payment box reads 0, so an amount already
                    ' typed there is not overwritten.
                    If Val(TxtPaymentAmt.Text) = 0 Then
                        TextBox1.Text = Format((transactionObject.ExpenseCapitalOutgo), "0")
                        TxtPaymentAmt.Text = transactionObject.ExpenseCapitalOutgo
                        transactionObject.PaymentAmount = Val(TxtPaymentAmt.Text)
                        TextBox7.Text = Format((transactionObject.ExpenseCapitalOutgo), "0")
                        transactionObject.AmtTaxDeductedPresRate = Val(TextBox7.Text)
                        ' roundoffanxflag chooses whole numbers or two decimals; Math.Round rounds
                        ' half to even by default, so 1234.5 shows 1234 and 1234.567 shows 1235 or
                        ' 1234.57.
                        If roundoffanxflag = True Then
                            TxtTDSPres.Text = Math.Round(transactionObject.TDSAmtUser, 0)
                            TxtSurPres.Text = Math.Round(transactionObject.SurchargeAmtUser, 0)
                            TxtECessPres.Text = Math.Round(transactionObject.ECAmtUser, 0)
                            TxtSHECPres.Text = Math.Round(transactionObject.SHECAmtUser, 0)

                        Else
                            TxtTDSPres.Text = Math.Round(transactionObject.TDSAmtUser, 2)
                            TxtSurPres.Text = Math.Round(transactionObject.SurchargeAmtUser, 2)
                            TxtECessPres.Text = Math.Round(transactionObject.ECAmtUser, 2)
                            TxtSHECPres.Text = Math.Round(transactionObject.SHECAmtUser, 2)
                        End If

                    End If

                Else
                    ' When salaryTransactionCalc returns False, every amount is reset to zero
                    ' whatever the payment box held.
                    TextBox1.Text = Format((0), "0")
                    TxtPaymentAmt.Text = 0
                    transactionObject.PaymentAmount = 0

                    TextBox7.Text = Format((0), "0")
                    transactionObject.AmtTaxDeductedPresRate = 0
                    TxtTDSPres.Text = 0
                    TxtSurPres.Text = 0
                    TxtECessPres.Text = 0
                    TxtSHECPres.Text = 0

                End If
                EmpDataRefreshFlag = True
                ' Val reads only a leading number, so components 1000, 100, 40 and 20 give 1160,
                ' which is then copied into TextBox5 and TextBox6.
                TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
                TextBox5.Text = TextBox12.Text
                TextBox6.Text = TextBox5.Text

            End If
            EmpDataRefreshFlag = True
        Catch ex As Exception
            EmpDataRefreshFlag = True
        End Try
    End Sub

    Private Sub CboDeDeducteeName_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDeDeducteeName.SelectedValueChanged
        ' Only form 24Q refreshes employee data on a name change.
        If gCurrentFormCode = "24Q" Then
            GetEmployeeData()
        End If
    End Sub

    Private Sub CboDeducteeCode_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboDeducteeCode.SelectedValueChanged
        ' While the combo is binding, SelectedValue can be a DataRowView whose string form is its
        ' type name, so that value is not stored as the deductee id.
        If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then
            transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
        End If
        If gCurrentFormCode = "24Q" Then GetEmployeeData()
    End Sub
    Private Sub BtnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClose.Click
        ' The second button (No) is the default, so pressing Enter keeps the form open.
        If (ShowMessage("Do you want to Close the Form?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing) = Windows.Forms.DialogResult.Yes) Then
            Me.Close()
            Me.Dispose()
        End If

    End Sub
    Sub RightClickDisable()
        ' Every listed amount and rate box gets the shared ConMenu instead of its default context
        ' menu.
        TxtPaymentAmt.ContextMenu = ConMenu
        TextBox1.ContextMenu = ConMenu
        TextBox7.ContextMenu = ConMenu
        TextBox3.ContextMenu = ConMenu
        TxtTDSPres.ContextMenu = ConMenu
        TxtECessPres.ContextMenu = ConMenu
        TxtSHECPres.ContextMenu = ConMenu
        TextBox12.ContextMenu = ConMenu
        txtOtherRateTDSOth.ContextMenu = ConMenu
        txtOtherRateSurchargeOth.ContextMenu = ConMenu
        txtOtherRateECOth.ContextMenu = ConMenu
        txtOtherRateSHECOth.ContextMenu = ConMenu
        txtOtherRateTotalOth.ContextMenu = ConMenu
        TextBox21.ContextMenu = ConMenu
        TextBox22.ContextMenu = ConMenu
        TextBox23.ContextMenu = ConMenu
        TextBox20.ContextMenu = ConMenu
        TextBox15.ContextMenu = ConMenu
        TextBox17.ContextMenu = ConMenu
        TextBox18.ContextMenu = ConMenu
        TextBox19.ContextMenu = ConMenu
        TextBox16.ContextMenu = ConMenu
        TextBox14.ContextMenu = ConMenu
        TextBox5.ContextMenu = ConMenu
        TextBox6.ContextMenu = ConMenu
        TxtTotalValueofPurchase.ContextMenu = ConMenu

    End Sub

    ''' <summary>
    ''' Resets the box to "0" when its value is negative or its text is longer than 14 characters;
    ''' the cast throws if the control is not a RadTextBox.
    ''' </summary>
    Public Sub make0neg(ByVal txt As Object)
        Dim txtbox As Telerik.WinControls.UI.RadTextBox
        txtbox = CType(txt, Telerik.WinControls.UI.RadTextBox)
        If Val(txtbox.Text) < 0 Then txtbox.Text = "0"
        If txtbox.TextLength > 14 Then txtbox.Text = "0"
    End Sub

    ''' <summary>
    ''' Negative values become "0.00", and any other text is reformatted to two decimals, e.g.
    ''' "12.5" becomes "12.50" and "abc" becomes "0.00".
    ''' </summary>
    Public Sub make0negPrec(ByVal txt As Object)
        Dim txtbox As Telerik.WinControls.UI.RadTextBox
        txtbox = CType(txt, Telerik.WinControls.UI.RadTextBox)

        If Val(txtbox.Text) < 0 Then txtbox.Text = "0.00"

        txtbox.Text = Format(Val(txtbox.Text), "0.00")
    End Sub

    ''' <summary>
    ''' Rate is a percentage of Amount; CInt rounds half to even, so 10% of 12345 (1234.5) gives
    ''' 1234 while 10% of 12355 (1235.5) gives 1236, and a result beyond Integer range throws.
    ''' </summary>
    Private Function UserTDSAmountCalculation(ByVal Rate As Double, ByVal Amount As Double) As Integer
        Dim TDSAmount As Double
        TDSAmount = Rate * Amount / 100
        TDSAmount = CInt(TDSAmount)
        Return TDSAmount

    End Function


    ''' <summary>
    ''' Each rate box is paired with its own result box, and all five use TextBox3 as the base
    ''' amount.
    ''' </summary>
    Private Sub TdsAmountCalc()


        TextBox17.Text = UserTDSAmountCalculation(Val(TextBox21.Text), Val(TextBox3.Text))
        TextBox18.Text = UserTDSAmountCalculation(Val(TextBox22.Text), Val(TextBox3.Text))
        TextBox19.Text = UserTDSAmountCalculation(Val(TextBox23.Text), Val(TextBox3.Text))
        TextBox16.Text = UserTDSAmountCalculation(Val(TextBox20.Text), Val(TextBox3.Text))
        TextBox14.Text = UserTDSAmountCalculation(Val(TextBox15.Text), Val(TextBox3.Text))

    End Sub

    Private Sub DedNameSelComm()
        ' Skipped while LoadType is True, so setting the combo during loading does not reload
        ' sections.
        If LoadType = True Then
            Exit Sub
        End If

        If gCurrentFormCode = "24Q" Then

            loadSection()
        End If


    End Sub
    ''' <summary>
    ''' This also handles SelectedValueChanged on the name combo, so one name change runs both
    ''' GetEmployeeData and DedNameSelComm.
    ''' </summary>
    Private Sub CboDeDeducteeName_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDeDeducteeName.SelectedValueChanged
        DedNameSelComm()
    End Sub
    Private Sub ChlnSerialSelChange()

        If LoadType = True Then
            Exit Sub
        End If

        ' challanValue runs first, so the balance and detail boxes are filled before visibility is
        ' decided below.
        challanValue()
        ' Index -1 or 0 counts as no challan: the balance boxes are hidden, the section code is
        ' re-enabled and reset, and the challan detail boxes are cleared.
        If cmbChlnSerial.SelectedIndex = -1 Or cmbChlnSerial.SelectedIndex = 0 Then
            TxtChallanAmount.Visible = False
            Label12.Visible = False
            txtTotChlnAmount.Visible = False
            Label13.Visible = False
            cmbOtherSectionCode.Enabled = True
            cmbOtherSectionCode.SelectedIndex = 0
            TxtChallanAmount.Text = ""
            txtBSR.Text = ""
            txtDateDeposit.Text = ""
            txtTDSDetails.Text = ""
            txtInerest.Text = ""
            txtOthers.Text = ""
            txtChequeNumber.Text = ""
            txtChallan.Text = ""

        Else
            ChallanSerial = cmbChlnSerial.Text
            TxtChallanAmount.Visible = True

            Label12.Visible = True
            txtTotChlnAmount.Visible = True
            Label13.Visible = True
            ' With a challan chosen, the section code stays locked to the one read from the
            ' challan row.
            cmbOtherSectionCode.Enabled = False

        End If

        If gCurrentFormCode = "24Q" Then
            ' For 24Q the education cess and SHEC rate boxes are forced to 0 and disabled on every
            ' challan change.
            txtOtherRateECOth.Text = 0
            txtOtherRateECOth.Enabled = False
            txtOtherRateSHECOth.Text = 0
            txtOtherRateSHECOth.Enabled = False

            txtOtherRateTotalOth.Text = "0.00"
        End If

        ' ChallanSerial and Challanid are set after both branches, so they hold the combo's text
        ' and value even when no challan is chosen.
        ChallanSerial = cmbChlnSerial.Text
        transactionObject.Challanid = cmbChlnSerial.SelectedValue
    End Sub

    Private Sub cmbChlnSerial_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChlnSerial.SelectedValueChanged
        ChlnSerialSelChange()
    End Sub

    Private Sub challanValue()
        ' Snaps the selection to the item that exactly matches the typed text, or to index 0 when
        ' nothing matches.
        cmbChlnSerial.SelectedIndex = IIf(cmbChlnSerial.FindStringExact(cmbChlnSerial.Text) = -1, 0, cmbChlnSerial.FindStringExact(cmbChlnSerial.Text))

        If Len(cmbChlnSerial.Text.ToString()) > 0 Then
            Dim dt As New DataTable

            Dim challanInterest As Double = 0
            ' The serial goes through Val and the invariant culture so the SQL gets a plain
            ' number; non-numeric text gives "0".
            Dim serialNumber As String = Val(cmbChlnSerial.Text.ToString()).ToString(System.Globalization.CultureInfo.InvariantCulture)
            ' Single quotes are doubled so the challan id stays inside its SQL string literal.
            Dim selectedChallanId As String = Convert.ToString(cmbChlnSerial.SelectedValue).Replace("'", "''")
            Dim sel As String = "SELECT HET.TotalAmount, HET.IncomeTax, HET.Surcharge, HET.EducationCess, HET.SHEC, HET.Interest, HET.Others, HET.Penalty, HET.BSRCode, HET.ChequeNo, HET.DateDeposit, HET.ChallanNo,HET.SectionCode,HET.ChallanID,HET.BookEntry,(interest+others) as intother FROM (HeadEntryTaxDeposit AS HET INNER JOIN ChallanSerial AS CTS ON HET.Challanid = CTS.ChallnID) where CTS.SerialNumber = " + serialNumber + " and HET.orgid='" & My.Settings.gCurrentOrgID & "' and HET.challanID = '" & selectedChallanId & "'"

            dt = getTable(sel, True, False)

            ' With no matching row, TotAmount and the Ch* values keep whatever they held before,
            ' and challanInterest stays 0.
            If dt.Rows.Count > 0 Then
                TotAmount = IIf(IsDBNull(dt.Rows(0).Item("TotalAmount")) = True, 0, dt.Rows(0).Item("TotalAmount"))
                ChTDS = IIf(IsDBNull(dt.Rows(0).Item("IncomeTax")) = True, 0, dt.Rows(0).Item("IncomeTax"))
                ChSurcharge = IIf(IsDBNull(dt.Rows(0).Item("Surcharge")) = True, 0, dt.Rows(0).Item("Surcharge"))
                ChEduCess = IIf(IsDBNull(dt.Rows(0).Item("EducationCess")) = True, 0, dt.Rows(0).Item("EducationCess"))
                ChSHEC = IIf(IsDBNull(dt.Rows(0).Item("SHEC")) = True, 0, dt.Rows(0).Item("SHEC"))
                ChInterest = IIf(IsDBNull(dt.Rows(0).Item("Interest")) = True, 0, dt.Rows(0).Item("Interest"))
                ChOthers = IIf(IsDBNull(dt.Rows(0).Item("Others")) = True, 0, dt.Rows(0).Item("Others"))
                ChPenalty = IIf(IsDBNull(dt.Rows(0).Item("Penalty")) = True, 0, dt.Rows(0).Item("Penalty"))
                ChBSRCode = IIf(IsDBNull(dt.Rows(0).Item("BSRCode")) = True, 0, dt.Rows(0).Item("BSRCode"))
                DateDeposit = IIf(IsDBNull(dt.Rows(0).Item("DateDeposit")) = True, 0, dt.Rows(0).Item("DateDeposit"))
                chequeNum = IIf(IsDBNull(dt.Rows(0).Item("ChequeNo")) = True, 0, dt.Rows(0).Item("ChequeNo"))
                challanNum = IIf(IsDBNull(dt.Rows(0).Item("ChallanNo")) = True, 0, dt.Rows(0).Item("ChallanNo"))
                TdsAmount = Val(TextBox12.Text)
                cmbOtherSectionCode.SelectedValue = IIf(IsDBNull(dt.Rows(0).Item("SectionCode")) = True, "", dt.Rows(0).Item("SectionCode"))
                bookentrygovt = dt.Rows(0).Item("Bookentry")
                ' Interest and others are added from the values read above, where a missing value
                ' counts as 0.
                challanInterest = CDbl(ChInterest) + CDbl(ChOthers)
            End If
            'Total Challan Amount
            txtTotChlnAmount.Text = TotAmount


            ' Sums the tax already deposited by transactions linked to this challan serial,
            ' challan id and organisation.
            Dim temp As String
            temp = "select sum(TotalTaxdeposited) from DeducteeTransactions dt inner join ChallanTranSerial CTS on dt.transactionID = CTS.TransactionID where CTS.ChallanSerial = " + serialNumber + " and dt.orgid = '" & My.Settings.gCurrentOrgID & "' and dt.challanid = '" & selectedChallanId & "'"
            TranTot = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue(temp))
            Dim ChallanAmount As Double = 0
            ' Remaining balance is total minus interest and others minus allocated tax, rounded to
            ' two decimals; e.g. 10000 - 500 - 7000 gives 2500, and a negative result is shown as
            ' 0 below.
            ChallanAmount = CStr(Math.Round((TotAmount) - challanInterest - (TranTot), 2)).ToUpper()
            If ChallanAmount < 0 Then
                TxtChallanAmount.Text = 0
            Else
                TxtChallanAmount.Text = ChallanAmount
            End If


            txtBSR.Text = ChBSRCode
            txtDateDeposit.Text = DateDeposit
            txtTDSDetails.Text = Val(ChTDS) + Val(ChSurcharge) + Val(ChEduCess) + Val(ChSHEC)
            txtInerest.Text = ChInterest
            txtOthers.Text = ChOthers
            txtChequeNumber.Text = chequeNum
            txtChallan.Text = challanNum
            ' Keeps the balance as shown when the challan was loaded, read back from the box so it
            ' matches the displayed value.
            challanAmountOnLoad = CDbl(TxtChallanAmount.Text)
        End If

    End Sub


    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Forwards to the calculation form's New button.
        tlsBtnOtherCalcNew.PerformClick()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsBtnSaveNew.Click

        ' A save from this button never moves on to a next entry.
        SaveandNext = False
        validtranscheck = True
        Try
            ' A transaction cannot be saved without a selected deductee.
            If Not Len(CStr(CboDeDeducteeName.SelectedValue)) > 0 Then

                ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Else
                ' The OK click can clear validtranscheck; the panel OK and remarks reset run only
                ' if it is still True afterwards.
                tlsBtnOtherCalcOk.PerformClick()
                If Not validtranscheck Then
                    Exit Sub
                End If
                tlsBtnPanelOk.PerformClick()
                CmbRemarks.Text = ""
            End If
        Catch ex As Exception
            ' Exceptions are logged and not shown to the user.
            Clslogger.LogInfo(ex)
        End Try


    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click

        ' Forwards to the calculation form's Print button.
        tlsBtnOtherCalcPrint.PerformClick()
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click

        ' Forwards to the calculation form's Close button.
        tlsBtnOtherCalcClose.PerformClick()
    End Sub

    Private Sub tlsBtnOtherCalcCancel_Click_1(sender As Object, e As EventArgs) Handles tlsBtnOtherCalcCancel.Click
        Me.Close()
    End Sub

    Private Sub BtnCreateEmp_Click(sender As Object, e As EventArgs) Handles BtnCreateEmp.Click
        ' The stored deductee id is cleared and saved before the master form opens.
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
        ' Disposing the default form instance first makes the next reference create a fresh form.
        FrmDeducteeMaster.Dispose()
        FrmDeducteeMaster.ShowInTaskbar = False
        FrmDeducteeMaster.FromTrans = True
        FrmDeducteeMaster.ShowDialog(Me)
        ' The deductee list is refilled after the modal dialog closes so a newly created deductee
        ' can be picked.
        fillDeductee()
    End Sub
End Class
