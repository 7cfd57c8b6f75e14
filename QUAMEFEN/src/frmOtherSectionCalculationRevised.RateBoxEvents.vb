' Handles the edits on the other-section calculation form's amount, rate, payment, date and
' surcharge controls, copies each value onto transactionObject, and recalculates through
' Calculate, OtherSectionTaxChange and CalcCheckbox. Most handlers leave early while the shared
' fetchingdata flag is True, so loading a record does not set off recalculation. A payment edit
' flows into TextBox7, then into Calculate and the stored present-rate amount. The shared
' AmountChangeFromPayment flag is set by key events and read by TxtTDSPres_TextChanged to decide
' whether the TDS rate is worked back from the entered amount. Option Compare Text makes the
' section-code string matches ignore case.
Option Compare Text
Imports System.Data.OleDb
Imports DataAccessLayer
Imports System.Data.SqlClient

Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Copies the actual surcharge rate into the user surcharge rate only while that box reads as
    ''' zero. Val gives 0 for blank or non-numeric text, so a rate the user already typed is kept.
    ''' </summary>
    Private Sub txtOtherRateSurchargeAct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRateSurchargeAct.TextChanged
        If fetchingdata Then Exit Sub
        If Val(txtOtherRateSurchargeOth.Text) = 0 Then
            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
        End If
    End Sub
    ''' <summary>
    ''' Same rule as the surcharge handler: the EC rate seeds txtOtherRateECOth only while that box
    ''' reads as zero.
    ''' </summary>
    Private Sub txtOtherRateECAct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRateECAct.TextChanged
        If fetchingdata Then Exit Sub
        If Val(txtOtherRateECOth.Text) = 0 Then
            txtOtherRateECOth.Text = txtOtherRateECAct.Text
        End If
    End Sub
    ''' <summary>
    ''' Same rule again for the SHEC rate and txtOtherRateSHECOth.
    ''' </summary>
    Private Sub txtOtherRateSHECAct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRateSHECAct.TextChanged
        If fetchingdata Then Exit Sub
        If Val(txtOtherRateSHECOth.Text) = 0 Then
            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
        End If
    End Sub
#Region "Calculation From TDS/Tax Deduted to Tax Deducted as % and Payment to Tax Deduted"
    Private Sub TxtECessPres_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtECessPres.KeyDown
    End Sub
    ''' <summary>
    ''' Typing in the TDS amount box clears AmountChangeFromPayment, so the TextChanged handler
    ''' below treats the edit as an entered amount and works the rate back from it.
    ''' txtOtherRateTDSOth_KeyDown and TxtPaymentAmt_TextChanged set the flag back to True.
    ''' </summary>
    Private Sub TxtTDSPres_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTDSPres.KeyDown
        AmountChangeFromPayment = False
    End Sub

    ''' <summary>
    ''' Shared by the four amount boxes. Nothing runs while loading or while EmpDataRefreshFlag is
    ''' False. Form code "24Q" forces the flag to True, so the rate is never back-calculated there.
    ''' After the optional rate step, a negative amount in the sending box becomes 0 and the totals
    ''' are rebuilt.
    ''' </summary>
    Private Sub TxtTDSPres_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTDSPres.TextChanged, TxtECessPres.TextChanged, TxtSurPres.TextChanged, TxtSHECPres.TextChanged
        If fetchingdata Or EmpDataRefreshFlag = False Then Exit Sub
        If gCurrentFormCode = "24Q" Then AmountChangeFromPayment = True
        If AmountChangeFromPayment = False Then
            ' Works the TDS rate back from the amounts: TDS 5000 on a payment of 50000 gives 10.
            ' The 4-decimal result overwrites the 2-decimal one.
            Dim payment As Double = Val(TxtPaymentAmt.Text)
            ' Despite its name, this variable holds the TDS amount, not a rate.
            Dim percentage As Double = Val(TxtTDSPres.Text)
            txtOtherRateTDSOth.Text = Math.Round(Val((percentage / payment * 100)), 2)
            txtOtherRateTDSOth.Text = Math.Round(Val((percentage / payment * 100)), 4)

            ' A zero payment divides by 0, giving NaN or infinity, which is reset to 0.
            If payment = 0 Then
                txtOtherRateTDSOth.Text = "0"
            End If
        End If
        ' CType throws InvalidCastException if sender is not a RadTextBox.
        Dim t As Telerik.WinControls.UI.RadTextBox
        t = CType(sender, Telerik.WinControls.UI.RadTextBox)

        'Validations
        If Val(t.Text) < 0 Then t.Text = "0"
        ' Runs after the negative clamp, so the totals and stored amounts never include a value
        ' below zero from this box.
        TxtPresChanged()
    End Sub
    ''' <summary>
    ''' Sums the four amounts into TextBox12, adds TextBox14 into TextBox5, mirrors that into
    ''' TextBox6, and stores each amount on transactionObject. With a current transaction, the
    ''' challan amount is BalAmount plus TotTDSAmount minus the tax total rounded to one decimal and
    ''' then floored. For example, 1000 + 500 with a total of 250.96 rounds to 251.0, floors to 251,
    ''' and gives 1249.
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
        If Len(gCurrentTransaction) > 0 Then
            TxtChallanAmount.Text = Val(BalAmount) + Val(TotTDSAmount)
            ' TextBox12 was just filled from a numeric sum, so Convert.ToDecimal receives a number
            ' string. Flooring drops the fraction: a total of 250.44 takes off 250.
            TxtChallanAmount.Text = Math.Round(Val(TxtChallanAmount.Text) - Val(Math.Floor(Math.Round(Convert.ToDecimal(TextBox12.Text), 1))), 2)
        End If
    End Sub
    
#End Region
    ''' <summary>
    ''' Editing the TDS rate by keyboard sets AmountChangeFromPayment. TxtTDSPres_TextChanged then
    ''' leaves the rate as typed instead of recomputing it from the amount.
    ''' </summary>
    Private Sub txtOtherRateTDSOth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOtherRateTDSOth.KeyDown
        AmountChangeFromPayment = True
    End Sub
    ''' <summary>
    ''' Shared keystroke gate: when CalculationActualAmtPayment returns False, the typed character
    ''' is blanked, so the key has no effect in any of these boxes.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress, TextBox7.KeyPress, TxtSurPres.KeyPress, TxtSHECPres.KeyPress, TxtECessPres.KeyPress, txtOtherRateSHECOth.KeyPress, txtOtherRateECOth.KeyPress, txtOtherRateSurchargeOth.KeyPress
        If (CalculationActualAmtPayment() = False) Then
            e.KeyChar = ""
        End If
    End Sub


    ''' <summary>
    ''' Sets the payment box to the capital-outgo value. That raises TxtPaymentAmt_TextChanged and
    ''' the recalculation chain behind it.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If fetchingdata Then Exit Sub
        transactionObject.ExpenseCapitalOutgo = Val(TextBox1.Text)
        TxtPaymentAmt.Text = Val(TextBox1.Text)
    End Sub
    ''' <summary>
    ''' For a new transaction, the payment is capped at TextBox1's value: with TextBox1 at 40000, a
    ''' typed 50000 becomes 40000 and raises this handler again. The cap applies even while loading.
    ''' The rest then mirrors the payment into TextBox7, stores it and recalculates the section tax.
    ''' </summary>
    Private Sub TxtPaymentAmt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPaymentAmt.TextChanged
        AmountChangeFromPayment = True
        TxtPaymentAmt.Text = TxtPaymentAmt.Text
        If NewTransaction = True Then
            If Val(TxtPaymentAmt.Text) > Val(TextBox1.Text) Then
                TxtPaymentAmt.Text = TextBox1.Text
            End If
        End If

        If fetchingdata Then Exit Sub
        TextBox7.Text = TxtPaymentAmt.Text
        transactionObject.PaymentAmount = Val(TxtPaymentAmt.Text)
        OtherSectionTaxChange()
        ' The surcharge box is ticked only for payments above 10,000,000 and only while it is
        ' visible. Otherwise it is cleared. When the state changes,
        ' chkSurchargeCheck_CheckedChanged runs and recalculates again.
        If Val(TxtPaymentAmt.Text) > 10000000 Then
            If chkSurchargeCheck.Visible = True Then
                chkSurchargeCheck.Checked = True
            Else
                chkSurchargeCheck.Checked = False
            End If
        Else
            chkSurchargeCheck.Checked = False
        End If

    End Sub
    ''' <summary>
    ''' TextBox3 holds the payment minus the present-rate amount: a payment of 50000 with 30000 in
    ''' TextBox7 gives 20000. A value above the payment is pulled back to the payment, which raises
    ''' this handler again. Only an in-range value reaches Calculate and AmtTaxDeductedPresRate.
    ''' </summary>
    Private Sub TextBox7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox7.TextChanged
        If fetchingdata Then Exit Sub
        TextBox3.Text = Val(TxtPaymentAmt.Text) - Val(TextBox7.Text)
        If Val(TextBox7.Text) > Val(TxtPaymentAmt.Text) Then
            TextBox7.Text = Val(TxtPaymentAmt.Text)
        Else
            Calculate()
            transactionObject.AmtTaxDeductedPresRate = Val(TextBox7.Text)
        End If

    End Sub
    ''' <summary>
    ''' Only digits (codes 48 to 57), backspace (8) and '.' (46) pass the first filter. Any key that
    ''' passes then faces the same CalculationActualAmtPayment gate as TextBox1_KeyPress.
    ''' </summary>
    Private Sub txtOtherRateTDSOth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherRateTDSOth.KeyPress
        If (Asc(e.KeyChar) > 47 And Asc(e.KeyChar) < 58) Then
        Else
            If (Asc(e.KeyChar) = 8) Then 'To move back using back spake
            ElseIf (Asc(e.KeyChar) = 46) Then 'To accept ".
            Else
                e.KeyChar = ""
            End If
        End If
        If (CalculationActualAmtPayment() = False) Then
            e.KeyChar = ""
        End If

    End Sub
    ''' <summary>
    ''' On leaving any of the four rate boxes, make0negPrec runs on that box and the new-transaction
    ''' payment cap is applied again. Outside loading, TextBox7 is reset to the whole payment, so
    ''' its handler recomputes the present-rate amount from the full payment.
    ''' </summary>
    Private Sub txtOtherRateECOth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherRateECOth.Leave, txtOtherRateTDSOth.Leave, txtOtherRateSurchargeOth.Leave, txtOtherRateSHECOth.Leave
        make0negPrec(sender)
        TxtPaymentAmt.Text = TxtPaymentAmt.Text
        If NewTransaction = True Then
            If Val(TxtPaymentAmt.Text) > Val(TextBox1.Text) Then
                TxtPaymentAmt.Text = TextBox1.Text
            End If
        End If

        If fetchingdata Then Exit Sub
        TextBox7.Text = Val(TxtPaymentAmt.Text)
        transactionObject.PaymentAmount = Val(TxtPaymentAmt.Text)

    End Sub
    ''' <summary>
    ''' Rates are clamped: 100 or more becomes 100, and a negative value becomes 0.00. More than two
    ''' decimals are reformatted with "###.00", so 12.3456 becomes "12.35" and 0.5678 becomes ".57".
    ''' Each reassignment raises this handler again for the same box, and the fixed value then
    ''' passes the checks.
    ''' </summary>
    Private Sub txtOtherRateTDSOth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRateTDSOth.TextChanged, txtOtherRateSurchargeOth.TextChanged, txtOtherRateECOth.TextChanged, txtOtherRateSHECOth.TextChanged
        Dim t As Telerik.WinControls.UI.RadTextBox
        t = CType(sender, Telerik.WinControls.UI.RadTextBox)
        'Validations
        If Val(t.Text) >= 100 Then
            t.Text = Val("100")
        End If
        If Val(t.Text) < 0 Then
            t.Text = "0.00"
        End If
        If System.Text.RegularExpressions.Regex.Match(CType(t.Text, String), "\.(\d+)").Groups(1).Length > 2 Then
            t.Text = Format(Val(t.Text), "###.00")
        End If

        If fetchingdata Then Exit Sub

        ' The total is the plain sum of the four rates to two places: 10 + 0 + 0.2 + 0.1 gives
        ' "10.30". All five rates are then stored as two-decimal strings before Calculate runs.
        txtOtherRateTotalOth.Text = Format(Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.00")

        transactionObject.TDSRateUser = Format(Val(txtOtherRateTDSOth.Text), "0.00")
        transactionObject.SurchargeRateUser = Format(Val(txtOtherRateSurchargeOth.Text), "0.00")
        transactionObject.ECRateUser = Format(Val(txtOtherRateECOth.Text), "0.00")
        transactionObject.SHECRateUser = Format(Val(txtOtherRateSHECOth.Text), "0.00")
        transactionObject.TOrgRate = Format(Val(txtOtherRateTotalOth.Text), "0.00")
        Calculate()
    End Sub

    ''' <summary>
    ''' A keyboard change of the paid date updates datecheck and monthcheck before recalculating,
    ''' because the surcharge logic reads the month.
    ''' </summary>
    Private Sub DateTimePicker1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyUp

        datecheck = DateTimePicker1.Value
        ''Surcharge logic 
        monthcheck = DateTimePicker1.Value.Month
        OtherSectionTaxChange()
    End Sub

    ''' <summary>
    ''' Does nothing until FinY is set. A date before 1 April of FinY is moved up to that day, while
    ''' a date after 31 March of FinY+1 passes through unchanged. Moving the date raises this
    ''' handler again. The tax-deducted picker always follows the paid date, but DateTaxDeducted is
    ''' stored only outside loading. Exceptions are logged rather than shown.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        Try
            If FinY = 0 Then Exit Sub
            If DateTimePicker1.Value = "12/12/2005" Then Exit Sub
            If Convert.ToDateTime(DateTimePicker1.Value) > Convert.ToDateTime("31-03-" & FinY + 1) Then

            ElseIf DateTimePicker1.Value < Convert.ToDateTime("1-04-" & FinY) Then
                DateTimePicker1.Value = Convert.ToDateTime("1-04-" & FinY)
            End If

            DateTimePicker2.Value = DateTimePicker1.Value
            OtherSectionTaxChange()
            transactionObject.DateAmountPaid = DateTimePicker1.Value
            monthcheck = DateTimePicker1.Value.Month
            If Not fetchingdata Then
                transactionObject.DateTaxDeducted = DateTimePicker2.Value
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try
    End Sub



    ''' <summary>
    ''' The description and the remark choice are copied straight onto transactionObject with no
    ''' checks.
    ''' </summary>
    Private Sub txtOtherDescPayment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherDescPayment.TextChanged
        transactionObject.PaymentDesc = txtOtherDescPayment.Text
    End Sub
    Private Sub CmbRemarks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbRemarks.SelectedIndexChanged
        transactionObject.ReasonforNonDeduction = CmbRemarks.Text
    End Sub
    ''' <summary>
    ''' After make0neg, the text is rewritten through Val, which keeps only the leading number, so
    ''' "12abc" becomes "12". The rewrite raises this handler once more, and it settles once the
    ''' text is already numeric.
    ''' </summary>
    Private Sub TxtTotalValueofPurchase_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtTotalValueofPurchase.TextChanged
        make0neg(sender)
        TxtTotalValueofPurchase.Text = Val(TxtTotalValueofPurchase.Text)
        transactionObject.TotalValueofPurchase = Val(TxtTotalValueofPurchase.Text)
    End Sub
    ''' <summary>
    ''' Stores the surcharge flag, then branches on the section code. Sections 193 (only before
    ''' finyear 2009), 194C and 195 need one of their option buttons checked. Unless SectionFromEdit
    ''' is set, a missing choice shows a message, focuses btnOtherSelOption and leaves before any
    ''' recalculation; a chosen option runs CalcCheckbox. Errors go to getErrorMsg and the log.
    ''' </summary>
    Private Sub chkSurchargeCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSurchargeCheck.ToggleStateChanged
        transactionObject.SurchargeCheck = chkSurchargeCheck.Checked
        Try
            Select Case cmbOtherSectionCode.Text
                Case "193"
                    If gCurrentFinyear >= 2009 Then
                        Exit Select
                    End If

                    If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                        If SectionFromEdit = False Then
                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            btnOtherSelOption.Focus()
                            Exit Sub
                        End If

                    End If
                    CalcCheckbox()

                Case "194"
                    OtherSectionTaxChange()

                Case "194A"
                    OtherSectionTaxChange()

                Case "194B"
                    OtherSectionTaxChange()

                Case "194BA", "194BB", "194BP", "194BAP"
                    OtherSectionTaxChange()

                Case "194C"
                    If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                        If SectionFromEdit = False Then
                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            btnOtherSelOption.Focus()
                            Exit Sub
                        End If

                    End If
                    CalcCheckbox()

                Case "194D"
                    OtherSectionTaxChange()

                Case "194E"
                    OtherSectionTaxChange()

                Case "194EE"
                    OtherSectionTaxChange()

                Case "194F"
                    OtherSectionTaxChange()

                Case "194G"
                    OtherSectionTaxChange()

                Case "194H"
                    OtherSectionTaxChange()

                Case "194I"
                    ' All three year branches apply the same rule: months 4 and 5 skip the option
                    ' check, and other months need RadioButton1 or RadioButton2. Clearing
                    ' TxtPaymentAmt on a missing choice raises that box's TextChanged chain. A
                    ' FinY below 2007 skips the check and goes straight to the recalculation.
                    If FinY = 2007 Then
                        Select Case monthcheck
                            Case 4, 5

                            Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                                If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                    If SectionFromEdit = False Then
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        TxtPaymentAmt.Text = ""
                                        btnOtherSelOption.Focus()
                                        Exit Sub
                                    End If

                                End If

                        End Select

                    ElseIf FinY = 2008 Then
                        Select Case monthcheck
                            Case 4, 5

                            Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                                If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                    If SectionFromEdit = False Then
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        TxtPaymentAmt.Text = ""
                                        btnOtherSelOption.Focus()
                                        Exit Sub
                                    End If
                                End If

                        End Select

                    ElseIf FinY >= 2009 Then
                        Select Case monthcheck
                            Case 4, 5

                            Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                                If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                    If SectionFromEdit = False Then
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        TxtPaymentAmt.Text = ""
                                        btnOtherSelOption.Focus()
                                        Exit Sub
                                    End If
                                End If

                        End Select
                    End If

                    OtherSectionTaxChange()

                Case "194J"
                    OtherSectionTaxChange()

                Case "194LA"
                    OtherSectionTaxChange()

                Case "195"

                    ' Section 195 accepts any one of twenty buttons: RadioButton1 to 10 and
                    ' RadioButton21 to 30.
                    If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                        If SectionFromEdit = False Then
                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            btnOtherSelOption.Focus()
                            Exit Sub
                        End If

                    End If
                    CalcCheckbox()

                Case "196B"
                    OtherSectionTaxChange()
                Case "196C"
                    OtherSectionTaxChange()
                Case "196D"
                Case "196D(1A)"
                    OtherSectionTaxChange()
                Case "194LB"
                    OtherSectionTaxChange()
                Case "A", "B", "C", "D", "E", "F", "G", "H", "I"
                    OtherSectionTaxChange()
            End Select
            ' Runs for every code that did not exit early. Codes whose branch already called
            ' OtherSectionTaxChange are therefore recalculated twice.
            OtherSectionTaxChange()

            ' Mirrors the surcharge tick into the RadioButton11/RadioButton12 pair.
            If chkSurchargeCheck.Checked = True Then
                RadioButton11.Checked = True
            ElseIf chkSurchargeCheck.Checked = False Then
                RadioButton12.Checked = True
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The book-entry tick is stored on transactionObject without triggering any recalculation.
    ''' </summary>
    Private Sub ChkBookEntry_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkBookEntry.ToggleStateChanged
        transactionObject.BookEntry = ChkBookEntry.Checked
    End Sub


End Class
