' Fills the salary-based tax fields of a deductee transaction on the 24Q form and shows the
' balance left on a chosen challan. Picking a deductee by name or code calls GetEmployeeData,
' which has transactionObject compute the figures for FinY, then copies payment, tax-at-rate and
' four tax parts into the boxes and totals them into TextBox12, TextBox5 and TextBox6. Picking a
' challan serial runs challanValue, which reads the challan head row and subtracts the tax already
' linked to it. Toolbar buttons mostly forward to other buttons through PerformClick. Option
' Compare Text makes string tests such as formcode = "24Q" case-insensitive.
Option Compare Text

Imports Telerik.WinControls
Imports System.Linq
Imports TaxProBllLibrary
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.SqlClient
Imports GenricClass
Imports System.Web
Imports QUAMEFEN.modCommon

Imports Newtonsoft.Json.JsonConvert
Imports Newtonsoft.Json
Imports System.Math
Imports Telerik.WinControls.UI
Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' EmpDataRefreshFlag is False only while the fields are being filled; it is set back to True
    ''' on every exit path, including a swallowed exception in the Catch.
    ''' </summary>
    Public Sub GetEmployeeData()
        Try
            EmpDataRefreshFlag = False
            ' Runs only when NewEditCheck is 2, FinY is nonzero and the form code is 24Q;
            ' otherwise only the flag is touched.
            If NewEditCheck = 2 And FinY <> 0 And formcode = "24Q" Then
                If transactionObject.salaryTransactionCalc(FinY) = True And formcode = "24Q" Then
                    ' A payment amount already in the box is kept as is; the computed values are
                    ' written only when the box reads as 0, and Val also gives 0 for empty or
                    ' non-numeric text.
                    If Val(TxtPaymentAmt.Text) = 0 Then
                        TextBox1.Text = Format(transactionObject.ExpenseCapitalOutgo, "0")
                        TxtPaymentAmt.Text = transactionObject.ExpenseCapitalOutgo
                        transactionObject.PaymentAmount = Val(TxtPaymentAmt.Text)

                        TextBox7.Text = Format(transactionObject.ExpenseCapitalOutgo, "0")
                        transactionObject.AmtTaxDeductedPresRate = Val(TextBox7.Text)

                        ' roundoffanxflag picks whole numbers or two decimals; Math.Round rounds
                        ' halves to even, so 1234.5 becomes 1234 and 1235.5 becomes 1236.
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
                    ' When the salary calculation returns False, every amount is zeroed both on
                    ' screen and on transactionObject, so no old figures remain.
                    TextBox1.Text = Format(0, "0")
                    TxtPaymentAmt.Text = 0
                    transactionObject.PaymentAmount = 0

                    TextBox7.Text = Format(0, "0")
                    transactionObject.AmtTaxDeductedPresRate = 0

                    TxtTDSPres.Text = 0
                    TxtSurPres.Text = 0
                    TxtECessPres.Text = 0
                    TxtSHECPres.Text = 0
                End If
                ' The flag is already True before the totals below are written.
                EmpDataRefreshFlag = True
                If formcode = "24Q" Then
                    ' The total is the sum of the four rounded parts, e.g. TDS 1000, surcharge 0,
                    ' cess 40 and SHEC 0 give 1040; TextBox5 and then TextBox6 get the same
                    ' figure.
                    TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
                    TextBox5.Text = TextBox12.Text
                Else
                    TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
                End If

                TextBox6.Text = TextBox5.Text
            End If
            EmpDataRefreshFlag = True
        Catch ex As Exception
            EmpDataRefreshFlag = True
        End Try
    End Sub

    Private Sub CboDeDeducteeName_SelectedValueChanged(sender As Object, e As EventArgs) Handles CboDeDeducteeName.SelectedValueChanged
        If gCurrentFormCode = "24Q" Then

            GetEmployeeData()
        End If
    End Sub

    Private Sub CboDeducteeCode_SelectedValueChanged(sender As Object, e As EventArgs) Handles CboDeducteeCode.SelectedValueChanged
        ' While the combo is still being bound, SelectedValue can be a DataRowView, whose string
        ' is its type name; that value is skipped so Deducteeid is not set to it.
        If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then

            transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)

        End If
        If gCurrentFormCode = "24Q" Then

            GetEmployeeData()

        End If
    End Sub

    ''' <summary>
    ''' The default button is No, so pressing Enter keeps the form open.
    ''' </summary>
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        If ShowMessage("Do you want to Close the Form?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing) = DialogResult.Yes Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Gives each amount and rate box the shared ConMenu in place of its default right-click menu.
    ''' </summary>
    Public Sub RightClickDisable()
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
    ''' A negative value, or any text longer than 14 characters, is reset to "0"; Val reads only the
    ''' leading number, so "-5abc" counts as negative.
    ''' </summary>
    Public Sub make0neg(ByVal txt As Object)
        Dim txtToChk As Telerik.WinControls.UI.RadTextBox
        txtToChk = CType(txt, Telerik.WinControls.UI.RadTextBox)
        If Val(txtToChk.Text) < 0 Then
            txtToChk.Text = "0"
        End If

        If txtToChk.TextLength > 14 Then
            txtToChk.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Negative text is replaced first, then the value is reformatted to two decimals: "12.5"
    ''' becomes "12.50" and "abc" becomes "0.00".
    ''' </summary>
    Public Sub make0negPrec(ByVal txt As Object)
        Dim txtToChk As Telerik.WinControls.UI.RadTextBox
        txtToChk = CType(txt, Telerik.WinControls.UI.RadTextBox)
        If Val(txtToChk.Text) < 0 Then
            txtToChk.Text = "0.00"
        End If

        txtToChk.Text = Format(Val(txtToChk.Text), "0.00")

    End Sub


    ''' <summary>
    ''' Returns Rate percent of Amount; CInt rounds halves to even, so rate 10 on 12345 gives 1234
    ''' and on 12355 gives 1236, and a result beyond the Integer range throws OverflowException.
    ''' </summary>
    Private Function UserTDSAmountCalculation(ByVal Rate As Double, ByVal Amount As Double) As Integer
        UserTDSAmountCalculation = CInt(((Rate * Amount) / 100))
    End Function

    ''' <summary>
    ''' Each user amount is the rate in its rate box applied to the amount in TextBox3, via
    ''' UserTDSAmountCalculation.
    ''' </summary>
    Private Sub TdsAmountCalc()
        'Amount Deducted User
        'TDS Amount User
        TextBox17.Text = UserTDSAmountCalculation(Val(TextBox21.Text), Val(TextBox3.Text))
        'Surcharge Amount User
        TextBox18.Text = UserTDSAmountCalculation(Val(TextBox22.Text), Val(TextBox3.Text))
        'EC Amount user
        TextBox19.Text = UserTDSAmountCalculation(Val(TextBox23.Text), Val(TextBox3.Text))
        'SHEC Amount User
        TextBox16.Text = UserTDSAmountCalculation(Val(TextBox20.Text), Val(TextBox3.Text))
        'TDS Total
        TextBox14.Text = UserTDSAmountCalculation(Val(TextBox15.Text), Val(TextBox3.Text))
    End Sub

    ''' <summary>
    ''' Although named for SelectionChangeCommitted, this handles SelectedValueChanged, the same
    ''' event as CboDeDeducteeName_SelectedValueChanged, so one change both refills employee data
    ''' and reloads sections.
    ''' </summary>
    Private Sub CboDeDeducteeName_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CboDeDeducteeName.SelectedValueChanged
        If gCurrentFormCode = "24Q" Then

            loadSection()
        End If

    End Sub

    ''' <summary>
    ''' Nothing happens while LoadType is True, so changes made during loading do not reload the
    ''' challan.
    ''' </summary>
    Private Sub cmbChlnSerial_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbChlnSerial.SelectedValueChanged
        If LoadType = True Then Exit Sub
        challanValue()
        ' Index -1 or 0 counts as no challan: the balance fields are hidden, challan details
        ' cleared, and the section code reopened and reset to its first item.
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

            TxtChallanAmount.Visible = True

            Label12.Visible = True
            txtTotChlnAmount.Visible = True

            Label13.Visible = True
            ' With a challan chosen the section code is locked, since challanValue has just set it
            ' from the challan row.
            cmbOtherSectionCode.Enabled = False
        End If
        ' On 24Q the EC and SHEC rate boxes are forced to 0 and disabled whether or not a challan
        ' is chosen.
        If gCurrentFormCode = "24Q" Then
            txtOtherRateECOth.Text = 0
            txtOtherRateECOth.Enabled = False

            txtOtherRateSHECOth.Text = 0
            txtOtherRateSHECOth.Enabled = False

            txtOtherRateTotalOth.Text = "0.00"
        End If
        ' The chosen serial and challan id are stored only after the screen has been updated.
        ChallanSerial = cmbChlnSerial.Text
        transactionObject.Challanid = cmbChlnSerial.SelectedValue
    End Sub

    ''' <summary>
    ''' Does nothing when the serial text is empty. The head row is matched on serial number,
    ''' current organisation and challan id, with single quotes in the id doubled for the SQL
    ''' literal.
    ''' </summary>
    Private Sub challanValue()
        If Len(cmbChlnSerial.Text.ToString) > 0 Then

            Dim ChInteOth As Double = 0
            Dim Dt As New DataTable
            Dim sql As String

            sql = "SELECT HET.TotalAmount, HET.IncomeTax, HET.Surcharge, HET.EducationCess, HET.SHEC, HET.Interest, HET.Others, HET.Penalty, HET.BSRCode, HET.ChequeNo, HET.DateDeposit, HET.ChallanNo,HET.SectionCode,HET.ChallanID,HET.BookEntry , (interest+others) as intother FROM (HeadEntryTaxDepositRevised AS HET INNER JOIN ChallanSerialRevised AS CTS ON HET.Challanid = CTS.ChallnID) where CTS.SerialNumber = " & Val(cmbChlnSerial.Text.ToString()) & " and HET.orgid='" & My.Settings.gCurrentOrgID & "' and HET.challanID = '" & Convert.ToString(cmbChlnSerial.SelectedValue).Replace("'", "''") & "'"
            Dt = DataAccessLayer.ClsDLDataManager.getTable(sql, True, False)

            ' If no row is found, TotAmount and the other challan fields keep whatever values they
            ' held before.
            If Dt.Rows.Count > 0 Then
                ' Null columns become 0 here and the section code becomes ""; Bookentry is read
                ' without a null check.
                TotAmount = IIf(IsDBNull(Dt.Rows(0)("TotalAmount")), 0, Dt.Rows(0)("TotalAmount"))
                ChTDS = IIf(IsDBNull(Dt.Rows(0)("IncomeTax")), 0, Dt.Rows(0)("IncomeTax"))
                ChSurcharge = IIf(IsDBNull(Dt.Rows(0)("Surcharge")), 0, Dt.Rows(0)("Surcharge"))
                ChEduCess = IIf(IsDBNull(Dt.Rows(0)("EducationCess")), 0, Dt.Rows(0)("EducationCess"))
                ChSHEC = IIf(IsDBNull(Dt.Rows(0)("SHEC")), 0, Dt.Rows(0)("SHEC"))
                ChInterest = IIf(IsDBNull(Dt.Rows(0)("Interest")), 0, Dt.Rows(0)("Interest"))
                ChOthers = IIf(IsDBNull(Dt.Rows(0)("Others")), 0, Dt.Rows(0)("Others"))
                ChPenalty = IIf(IsDBNull(Dt.Rows(0)("Penalty")), 0, Dt.Rows(0)("Penalty"))
                ChBSRCode = IIf(IsDBNull(Dt.Rows(0)("BSRCode")), 0, Dt.Rows(0)("BSRCode"))
                DateDeposit = IIf(IsDBNull(Dt.Rows(0)("DateDeposit")), 0, Dt.Rows(0)("DateDeposit"))
                chequeNum = IIf(IsDBNull(Dt.Rows(0)("ChequeNo")), 0, Dt.Rows(0)("ChequeNo"))
                challanNum = IIf(IsDBNull(Dt.Rows(0)("ChallanNo")), 0, Dt.Rows(0)("ChallanNo"))
                TdsAmount = Val(TextBox12.Text)
                cmbOtherSectionCode.SelectedValue = IIf(IsDBNull(Dt.Rows(0)("SectionCode")), "", Dt.Rows(0)("SectionCode"))
                bookentrygovt = Dt.Rows(0)("Bookentry")
                ChInteOth = IIf(IsDBNull(Dt.Rows(0)("intother")), 0, Dt.Rows(0)("intother"))
            End If
            txtTotChlnAmount.Text = TotAmount
            Dim sqldt As String
            ' Adds up TotalTaxdeposited over the transactions linked to this challan, leaving out
            ' records flagged 'D'.
            sqldt = "select sum(TotalTaxdeposited) from DeducteeTransactionsRevised dt inner join ChallanTranSerialRevised CTS on dt.transactionID = CTS.TransactionID and cts.challanid=dt.challanid where  dt.orgid = '" & My.Settings.gCurrentOrgID & "' and dt.challanid = '" & Convert.ToString(cmbChlnSerial.SelectedValue).Replace("'", "''") & "' AND dt.RECORDfLAG<>'D' "
            TranTot = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue(sqldt))

            Dim ChallanOriginalAmount As Double = 0
            ' The balance is the challan total less the tax already used, rounded to two decimals:
            ' 5000 less 3200.456 gives 1799.54, while 5000 less 6000 is shown as 0.
            ChallanOriginalAmount = CDbl(CStr(Math.Round(TotAmount - TranTot, 2)).ToUpper)
            If ChallanOriginalAmount < 0 Then
                TxtChallanAmount.Text = 0
            Else
                TxtChallanAmount.Text = ChallanOriginalAmount
            End If

            txtBSR.Text = ChBSRCode
            txtDateDeposit.Text = DateDeposit
            ' TDS details sum only the four tax parts; interest and others are shown in their own
            ' boxes.
            txtTDSDetails.Text = Val(ChTDS) + Val(ChSurcharge) + Val(ChEduCess) + Val(ChSHEC)
            txtInerest.Text = ChInterest
            txtOthers.Text = ChOthers
            txtChequeNumber.Text = chequeNum
            txtChallan.Text = challanNum
            ' Keeps the balance as first shown for this challan.
            challanAmountOnLoad = TxtChallanAmount.Text


        End If


    End Sub

    ''' <summary>
    ''' These toolbar buttons do nothing themselves and just click the matching calculation button.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        tlsBtnOtherCalcNew.PerformClick()
    End Sub

    ''' <summary>
    ''' validtranscheck starts True; clicking tlsBtnOtherCalcOk may clear it, and then the panel OK
    ''' step and clearing of remarks are skipped. A deductee must be selected first, and any
    ''' exception is logged, not shown.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles TlsBtnSaveNew.Click
        SaveandNext = False
        validtranscheck = True

        Try
            If Len(CStr(CboDeDeducteeName.SelectedValue)) > 0 Then
                tlsBtnOtherCalcOk.PerformClick()
                If validtranscheck = False Then
                    Exit Sub
                End If
                tlsBtnPanelOk.PerformClick()
                CmbRemarks.Text = ""
            Else
                ShowMessage("No Employee/Recipient Selected, Kindly Select Employee/Recipient to save the transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try

    End Sub


    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        tlsBtnOtherCalcPrint.PerformClick()
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        tlsBtnOtherCalcClose.PerformClick()
    End Sub

    ''' <summary>
    ''' Closes at once, without the confirmation that BtnClose asks for.
    ''' </summary>
    Private Sub tlsBtnOtherCalcCancel_Click_1(sender As Object, e As EventArgs) Handles tlsBtnOtherCalcCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' G_DeducteeID is cleared and saved both before the modal deductee master opens and after it
    ''' closes, then fillDeductee reloads the deductee list.
    ''' </summary>
    Private Sub BtnCreateEmp_Click(sender As Object, e As EventArgs) Handles BtnCreateEmp.Click
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()

        Dim frm As New FrmDeducteeMasterRevised
        frm.ShowInTaskbar = False
        frm.FromTransRevised = True

        frm.ShowDialog(Me)
        frm.Dispose()
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
        Call fillDeductee()
    End Sub


End Class
