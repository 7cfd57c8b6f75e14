' Event handlers keep the payment, tax amount and rate boxes of this form in step with each other
' and with transactionObject. A payment typed into TextBox1 flows to TxtPaymentAmt, then to
' TextBox7 and Calculate. Rate edits are clamped, totalled and stored before Calculate runs. Tax
' amount edits can back-calculate the TDS rate and then refresh the totals through TxtPresChanged.
' The shared fetchingdata flag stops most of this propagation while a record loads, and
' AmountChangeFromPayment records whether the last edit came from the amount or from the
' payment/rate side. Option Compare Text makes the form-code string tests case-insensitive.
Option Compare Text
Imports System.Text.RegularExpressions

Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The actual rate is copied into the matching other-rate box only while that box reads as 0
    ''' through Val, including empty or non-numeric text, so a rate the user already entered is
    ''' kept.
    ''' </summary>
    Private Sub txtOtherRateSurchargeAct_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateSurchargeAct.TextChanged
        If fetchingdata Then Exit Sub
        If Val(txtOtherRateSurchargeOth.Text) <> 0 Then Exit Sub
        txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
    End Sub

    Private Sub txtOtherRateECAct_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateECAct.TextChanged
        If fetchingdata Then Exit Sub
        If Val(txtOtherRateECOth.Text) <> 0 Then Exit Sub
        txtOtherRateECOth.Text = txtOtherRateECAct.Text
    End Sub
    Private Sub txtOtherRateSHECAct_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateSHECAct.TextChanged
        If fetchingdata Then Exit Sub
        If Val(txtOtherRateSHECOth.Text) <> 0 Then Exit Sub
        txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
    End Sub
    Private Sub TxtECessPres_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtECessPres.KeyDown

    End Sub

    ''' <summary>
    ''' Typing in the TDS amount box clears the flag so that the text change that follows
    ''' back-calculates the TDS rate from the amount.
    ''' </summary>
    Private Sub TxtTDSPres_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtTDSPres.KeyDown
        AmountChangeFromPayment = False
    End Sub

    ''' <summary>
    ''' Shared by all four amount boxes, but the rate is always derived from TxtTDSPres, whichever
    ''' box raised the event. For form code 24Q the flag is forced on, so the rate is never
    ''' back-calculated there.
    ''' </summary>
    Private Sub TxtTDSPres_TextChanged(sender As Object, e As EventArgs) Handles TxtTDSPres.TextChanged, TxtECessPres.TextChanged, TxtSHECPres.TextChanged, TxtSurPres.TextChanged
        Dim C As Telerik.WinControls.UI.RadTextBox
        If fetchingdata Or EmpDataRefreshFlag = False Then Exit Sub
        If gCurrentFormCode = "24Q" Then AmountChangeFromPayment = True
        If AmountChangeFromPayment = False Then
            Dim Pay As Double = Val(TxtPaymentAmt.Text)
            Dim TaxDed As Double = Val(TxtTDSPres.Text)

            ' Rate is back-calculated as tax over payment, e.g. 5000 on 50000 gives 10. A zero
            ' payment gives NaN or infinity, which is reset to 0.
            txtOtherRateTDSOth.Text = Math.Round(Val((TaxDed / Pay) * 100), 4)
            If Pay = 0 Then txtOtherRateTDSOth.Text = "0"
        End If
        C = CType(sender, Telerik.WinControls.UI.RadTextBox)
        ' Clamping a negative value re-raises this handler for the sender, so the totals are
        ' recomputed with the corrected value.
        If Val(C.Text) < 0 Then C.Text = "0"

        TxtPresChanged()

    End Sub

    ''' <summary>
    ''' Sums the four amounts into TextBox12, adds TextBox14 to give TextBox5 and copies that into
    ''' TextBox6. For example, 1000, 0, 20 and 10 give 1030, and with TextBox14 at 500 the result is
    ''' 1530. The four amounts are then stored on transactionObject.
    ''' </summary>
    Private Sub TxtPresChanged()
        TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
        TextBox5.Text = Val(TextBox12.Text) + Val(TextBox14.Text)
        TextBox6.Text = Val(TextBox5.Text)
        TxtTDSPres.Text = TxtTDSPres.Text
        transactionObject.TDSAmtUser = Val(TxtTDSPres.Text)
        transactionObject.SurchargeAmtUser = Val(TxtSurPres.Text)
        transactionObject.ECAmtUser = Val(TxtECessPres.Text)
        transactionObject.SHECAmtUser = Val(TxtSHECPres.Text)
        'Calculate the balance amount when editing an existing transaction
        If Len(gCurrentTransaction) > 0 Then
            TxtChallanAmount.Text = Val(BalAmount) + Val(TotTDSAmount)
            ' The challan amount is BalAmount plus TotTDSAmount, less the tax total after it is
            ' rounded to one decimal and then floored. For example, 200 + 1000 − floor(1030.5)
            ' gives 170 when TextBox12 is 1030.46.
            TxtChallanAmount.Text = Math.Round(Val(TxtChallanAmount.Text) - Val(Math.Floor(Math.Round(Convert.ToDecimal(TextBox12.Text), 1))), 2)
        End If

    End Sub

    ''' <summary>
    ''' Typing a TDS rate sets the flag, so amount changes that follow do not recompute the rate
    ''' from the amount.
    ''' </summary>
    Private Sub txtOtherRateTDSOth_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOtherRateTDSOth.KeyDown
        AmountChangeFromPayment = True
    End Sub

    ''' <summary>
    ''' A key press is discarded by replacing it with Chr(0) whenever CalculationActualAmtPayment
    ''' returns False.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress, TxtSHECPres.KeyPress, TxtSurPres.KeyPress, TxtECessPres.KeyPress, txtOtherRateSHECOth.KeyPress, txtOtherRateSurchargeOth.KeyPress, txtOtherRateECOth.KeyPress, TextBox7.KeyPress
        If CalculationActualAmtPayment() = False Then
            e.KeyChar = Chr(0)
        Else
        End If

    End Sub

    ''' <summary>
    ''' Stores the value as ExpenseCapitalOutgo and pushes it into TxtPaymentAmt, which starts the
    ''' payment chain.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If fetchingdata Then Exit Sub
        transactionObject.ExpenseCapitalOutgo = Val(TextBox1.Text)
        TxtPaymentAmt.Text = Val(TextBox1.Text)
    End Sub

    Private Sub TxtPaymentAmt_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtPaymentAmt.KeyUp

    End Sub

    Private Sub TxtPaymentAmt_TextChanged(sender As Object, e As EventArgs) Handles TxtPaymentAmt.TextChanged
        ' The flag is set before the fetchingdata check, so it changes even while a record is
        ' loading.
        AmountChangeFromPayment = True
        TxtPaymentAmt.Text = TxtPaymentAmt.Text
        If NewTransaction Then
            ' For a new transaction the payment is capped at TextBox1. For example, 60000 typed
            ' against 50000 resets to 50000, and that assignment re-raises this handler.
            If Val(TxtPaymentAmt.Text) > Val(TextBox1.Text) Then
                TxtPaymentAmt.Text = TextBox1.Text
            End If
        End If


        If fetchingdata Then Exit Sub
        TextBox7.Text = TxtPaymentAmt.Text

        transactionObject.PaymentAmount = Val(TxtPaymentAmt.Text)
        ' The surcharge check box is hidden and cleared on every payment change before the
        ' branches below decide its state.
        chkSurchargeCheck.Visible = False
        chkSurchargeCheck.Checked = False

        '27Q provisions from 1 April 2013
        If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And (gCurrentFinyear >= 2012) Then
            ' The selected deductee value picks a surcharge band. Rows 7, 9, 10 and 11 above
            ' 100000000 get option B, 0.5 and CheckBox3; from 10000001 up to 100000000 they get
            ' 0.2 and CheckBox2. Rows 0, 8, 12 and 13 above 10000000 get 0.1. Amounts under these
            ' limits leave SurchargeAmt1 and the check boxes as they were.
            Dim selectedrow = Val(CboDeDeducteeName.SelectedValue.ToString)
            If selectedrow = 7 Or selectedrow = 9 Or selectedrow = 10 Or selectedrow = 11 Then

                If Val(TxtPaymentAmt.Text) > 100000000 Then
                    SelectOption3 = "B"
                    SurchargeAmt1 = 0.5
                    chkSurchargeCheck.Checked = True
                    CheckBox3.Checked = True
                    CheckBox2.Checked = False
                ElseIf Val(TxtPaymentAmt.Text) >= 10000001 And Val(TxtPaymentAmt.Text) <= 100000000 Then
                    SurchargeAmt1 = 0.2
                    chkSurchargeCheck.Checked = True
                    CheckBox3.Checked = False
                    CheckBox2.Checked = True
                Else

                End If
            ElseIf selectedrow = 0 Or selectedrow = 8 Or selectedrow = 12 Or selectedrow = 13 Then
                If Val(TxtPaymentAmt.Text) > 10000000 Then
                    SurchargeAmt1 = 0.1
                    chkSurchargeCheck.Checked = True
                    CheckBox3.Checked = False
                    CheckBox2.Checked = True
                Else

                End If
            Else
                PnlSurch201327Q.Visible = False
            End If
            CheckPannot_Sur_2013()
        Else
            ' For other form codes or years, the check box is ticked only when the payment exceeds
            ' 10000000 and the box is visible.
            If Val(TxtPaymentAmt.Text) > 10000000 Then
                If chkSurchargeCheck.Visible = True Then
                    chkSurchargeCheck.Checked = True
                Else
                    chkSurchargeCheck.Checked = False
                End If
            Else
                chkSurchargeCheck.Checked = False
            End If
        End If


        OtherSectionTaxChange()
    End Sub


    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        If fetchingdata Then Exit Sub
        ' The remainder is shown before the cap is applied. For example, a payment of 50000 with
        ' 60000 typed shows −10000, then the cap re-raises this handler, which shows 0 and runs
        ' Calculate.
        TextBox3.Text = Val(TxtPaymentAmt.Text) - Val(TextBox7.Text)
        If Val(TextBox7.Text) > Val(TxtPaymentAmt.Text) Then
            TextBox7.Text = Val(TxtPaymentAmt.Text)
            Exit Sub
        End If
        Calculate()
        transactionObject.AmtTaxDeductedPresRate = Val(TextBox7.Text)
    End Sub
    Private Sub txtOtherRateTDSOth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherRateTDSOth.KeyPress
        ' Only digits, backspace (8) and the period (46) get through, and even these are dropped
        ' when CalculationActualAmtPayment returns False.
        If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Then
        Else
            If Asc(e.KeyChar) = 8 Then
            ElseIf Asc(e.KeyChar) = 46 Then
            Else
                e.KeyChar = Chr(0)
            End If
        End If
        If CalculationActualAmtPayment() = False Then
            e.KeyChar = Chr(0)
        Else
        End If

    End Sub

    ''' <summary>
    ''' On leaving any rate box, the sender is normalized by make0negPrec and the payment is
    ''' re-capped for new transactions. Unless a record is loading, TextBox7 is then reset to the
    ''' full payment.
    ''' </summary>
    Private Sub txtOtherRateECOth_Leave(sender As Object, e As EventArgs) Handles txtOtherRateSHECOth.Leave, txtOtherRateECOth.Leave, txtOtherRateTDSOth.Leave, txtOtherRateSurchargeOth.Leave
        make0negPrec(sender)
        TxtPaymentAmt.Text = TxtPaymentAmt.Text
        If NewTransaction Then
            If Val(TxtPaymentAmt.Text) > Val(TextBox1.Text) Then
                TxtPaymentAmt.Text = TextBox1.Text
            End If
        End If


        If fetchingdata Then Exit Sub
        TextBox7.Text = Val(TxtPaymentAmt.Text)


        transactionObject.PaymentAmount = Val(TxtPaymentAmt.Text)
    End Sub
    Private Sub txtOtherRateTDSOth_TextChanged(sender As Object, e As EventArgs) Handles txtOtherRateTDSOth.TextChanged, txtOtherRateSurchargeOth.TextChanged, txtOtherRateSHECOth.TextChanged, txtOtherRateECOth.TextChanged
        Dim C As Telerik.WinControls.UI.RadTextBox
        C = CType(sender, Telerik.WinControls.UI.RadTextBox)
        ' Rates are clamped to 0–100, and more than two decimals is reformatted with "###.00", so
        ' 12.3456 becomes 12.35. Each reassignment re-raises this handler. Clamping runs even
        ' while loading, but totals and transactionObject change only afterwards.
        If Val(C.Text) >= 100 Then C.Text = Val("100")
        If Val(C.Text) < 0 Then C.Text = "0.00"
        If Regex.Match(C.Text, "\.(\d+)").Groups(1).Length > 2 Then
            C.Text = Format(Val(C.Text), "###.00")
        End If
        If fetchingdata Then Exit Sub
        ' The total is the plain sum of the four rates, so 10, 0, 0.2 and 0.1 give 10.30.
        txtOtherRateTotalOth.Text = Format(Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.00")
        transactionObject.TDSRateUser = Format(Val(txtOtherRateTDSOth.Text), "0.00")
        transactionObject.SurchargeRateUser = Format(Val(txtOtherRateSurchargeOth.Text), "0.00")
        transactionObject.ECRateUser = Format(Val(txtOtherRateECOth.Text), "0.00")
        transactionObject.SHECRateUser = Format(Val(txtOtherRateSHECOth.Text), "0.00")
        Calculate()
    End Sub

    ''' <summary>
    ''' Keyboard edits of the date refresh datecheck and monthcheck before the tax is recomputed.
    ''' </summary>
    Private Sub DateTimePicker1_KeyUp(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyUp
        datecheck = DateTimePicker1.Value
        monthcheck = DateTimePicker1.Value.Month
        OtherSectionTaxChange()
    End Sub


    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Try


            If FinY = 0 Then Exit Sub

            If DateTimePicker1.Value = "12/12/2005" Then Exit Sub
            ' Conversion of the built date strings depends on the current culture. A date before
            ' the range start built from FinY is moved to that start; a date after the range end
            ' is left unchanged.
            If Convert.ToDateTime(DateTimePicker1.Value) > Convert.ToDateTime("31-03-" & FinY + 1) Then
            ElseIf DateTimePicker1.Value < Convert.ToDateTime("1-04-" & FinY) Then
                DateTimePicker1.Value = Convert.ToDateTime("1-04-" & FinY)
            End If
            DateTimePicker2.Value = DateTimePicker1.Value
            OtherSectionTaxChange()
            transactionObject.DateAmountPaid = DateTimePicker1.Value
            monthcheck = DateTimePicker1.Value.Month
            ' DateAmountPaid is stored on every change, but DateTaxDeducted only when no record is
            ' loading.
            If Not fetchingdata Then transactionObject.DateTaxDeducted = DateTimePicker2.Value
        Catch ex As Exception
            ' Exceptions are logged with their stack trace and not rethrown, so the date change is
            ' left partly applied.
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try
    End Sub

    Private Sub txtOtherDescPayment_TextChanged(sender As Object, e As EventArgs) Handles txtOtherDescPayment.TextChanged
        transactionObject.PaymentDesc = txtOtherDescPayment.Text
    End Sub

    Private Sub CmbRemarks_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbRemarks.SelectedIndexChanged
        transactionObject.ReasonforNonDeduction = CmbRemarks.Text
    End Sub

    Private Sub TxtTotalValueofPurchase_TextChanged(sender As Object, e As EventArgs) Handles TxtTotalValueofPurchase.TextChanged
        make0neg(sender)
        ' Rewriting the text through Val normalizes it, so "00120abc" becomes 120, and the rewrite
        ' re-raises this handler once more.
        TxtTotalValueofPurchase.Text = Val(TxtTotalValueofPurchase.Text)
        transactionObject.TotalValueofPurchase = Val(TxtTotalValueofPurchase.Text)
    End Sub

End Class
