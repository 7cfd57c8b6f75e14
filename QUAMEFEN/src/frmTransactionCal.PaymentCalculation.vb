' These handlers keep the payment amount, the rate boxes and the computed tax amounts in step with
' each other and with the shared transactionObject. Keys typed into the payment, rate and amount
' boxes first pass through CalculationActualAmtPayment, which drops the key until the section's
' required option is chosen. A payment change flows into TextBox7, the object and
' OtherSectionTaxChange, while an edited amount box can back-compute the TDS rate before
' TxtPresChanged totals the amounts and recomputes the challan balance. The flags fetchingdata,
' FirstTimeLoad, EmpDataRefreshFlag and AmountChangeFromPayment decide which handlers run during
' loading and which way a change flows, and Option Compare Text makes the section and form code
' comparisons case-insensitive.
Option Compare Text

Imports QUAMEFEN.modCommon
Imports DataAccessLayer
Imports GenricClass

Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub CboDeducteeCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDeducteeCode.SelectedIndexChanged
        ' While the combo is still binding, SelectedValue converts to the row view's type name, so
        ' only a real id reaches the transaction object.
        If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
        If gCurrentFormCode = "24Q" Then
            ' The typed rates are saved because the employee and challan refresh below can
            ' overwrite them; they are put back at the end, so user rates survive a deductee
            ' change.
            Dim TDSOth As String = txtOtherRateTDSOth.Text
            Dim SurchargeOth As String = txtOtherRateSurchargeOth.Text
            Dim ECessOth As String = txtOtherRateECOth.Text
            Dim SHECOth As String = txtOtherRateSHECOth.Text
            Dim TotalOth As String = txtOtherRateTotalOth.Text
            If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
            NewEditCheck = 2
            GetEmployeeData()
            challanValue()
            ' The EC and SHEC boxes stay disabled after the restore below, so for 24Q those rates
            ' cannot be edited by hand afterwards.
            If gCurrentFormCode = "24Q" Then
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.00"
            End If
            fillchallanamount()
            txtOtherRateTDSOth.Text = TDSOth
            txtOtherRateSurchargeOth.Text = SurchargeOth
            txtOtherRateECOth.Text = ECessOth
            txtOtherRateSHECOth.Text = SHECOth
            txtOtherRateTotalOth.Text = TotalOth
        Else
            Try
                If CboDeducteeCode.Text <> "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
                    Dim value As Integer
                    ' The SQL IIF maps recpttype 2 or 9 to 1 (shown as Company) and every other
                    ' type to 2 (Non Company); quotes in the id are doubled so it fits inside the
                    ' literal. Any other result leaves the label unchanged.
                    value = CInt(ClsDLDataManager.GetScalarValue("select IIF(recpttype in(2,9),1 ,2) as [Recpt Type] from deducteemaster where deducteeid = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "'"))
                    If value = 1 Then
                        ' For example, form 26Q with a deductee of recpttype 9 gives "415
                        ' (1-Company)"; form codes other than 26Q, 27Q and 27EQ leave the label as
                        ' it was.
                        If gCurrentFormCode = "26Q" Then lblDeducteeCode.Text = "415  (" & value & "-Company)" Else If gCurrentFormCode = "27Q" Then lblDeducteeCode.Text = "715  (" & value & "-Company)" Else If gCurrentFormCode = "27EQ" Then lblDeducteeCode.Text = "655  (" & value & "-Company)"
                    ElseIf value = 2 Then
                        If gCurrentFormCode = "26Q" Then lblDeducteeCode.Text = "415  (" & value & "-Non Company)" Else If gCurrentFormCode = "27Q" Then lblDeducteeCode.Text = "715  (" & value & "-Non Company)" Else If gCurrentFormCode = "27EQ" Then lblDeducteeCode.Text = "655  (" & value & "-Non Company)"
                    End If
                Else
                    lblDeducteeCode.Text = ""
                End If
            Catch ex As Exception
                ' A failed lookup or conversion is only logged, and the label keeps its previous
                ' text.
                Clslogger.LogInfo(ex.Message)
            End Try
        End If
    End Sub
    Private Sub TxtPaymentAmt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPaymentAmt.KeyPress
        ' DecimalValidanx filters the key first; the option check can then still replace it with a
        ' null character so nothing is inserted.
        DecimalValidanx(sender, e)
        If Not CalculationActualAmtPayment() Then e.KeyChar = Chr(0)
    End Sub
    ''' <summary>
    ''' Returns True unless the current section needs a sub-option and no radio button is checked;
    ''' then it warns, clears the payment box, focuses the option button and returns False. The
    ''' check is skipped when SectionFromEdit is True, and sections other than 193, 194C, 194I and
    ''' 195 always pass.
    ''' </summary>
    Public Function CalculationActualAmtPayment() As Boolean
        CalculationActualAmtPayment = True
        Try
            Select Case cmbOtherSectionCode.Text

                Case "193"
                    ' For 193 only years 2007 and 2008 need an option, and bool_for_SelectOption
                    ' being True also lets it pass; this branch clears the payment to 0 rather
                    ' than to an empty string.
                    If FinY = 2007 Or FinY = 2008 Then
                        If Not RadioButton1.Checked And Not RadioButton2.Checked And bool_for_SelectOption = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                TxtPaymentAmt.Text = 0
                                btnOtherSelOption.Focus()
                                CalculationActualAmtPayment = False
                                Exit Function
                            End If
                        End If
                    End If
                Case "194C"
                    ' From 2009 onward on or after the cutoff date no option is asked:
                    ' SelectOption comes from RecptType1, so a HUF payee gets 4 and a company gets
                    ' 5. Earlier years or dates require one of three radio buttons.
                    If FinY >= 2009 And CDate(DateTimePicker1.Value) >= CDate("01-oct-2009") Then
                        btnOtherSelOption.Visible = False
                        Select Case RecptType1
                            Case "Individual", "HUF"
                                SelectOption = 4
                            Case Else
                                SelectOption = 5
                        End Select
                    Else
                        If Not RadioButton1.Checked And Not RadioButton2.Checked And Not RadioButton3.Checked Then
                            'select one
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                TxtPaymentAmt.Text = ("")
                                btnOtherSelOption.Focus()
                                CalculationActualAmtPayment = False
                                Exit Function
                            End If
                        End If
                    End If
                Case "194I"
                    If FinY = 2007 Or FinY = 2008 Then
                        Dim i As Integer
                        ' Only monthcheck values 1 to 3 and 6 to 13 require an option; 4, 5 and
                        ' any other value pass without one.
                        i = (monthcheck)
                        Select Case i
                            Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                                If Not RadioButton1.Checked And Not RadioButton2.Checked Then
                                    'select one
                                    If SectionFromEdit = False Then
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                        TxtPaymentAmt.Text = ("")
                                        btnOtherSelOption.Focus()
                                        CalculationActualAmtPayment = False
                                        Exit Function
                                    End If
                                End If
                        End Select
                    ElseIf FinY >= 2009 Then
                        If Not RadioButton1.Checked And Not RadioButton2.Checked Then
                            'select one
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                TxtPaymentAmt.Text = ("")
                                btnOtherSelOption.Focus()
                                CalculationActualAmtPayment = False
                                Exit Function
                            End If
                        End If
                    End If
                Case "195"
                    ' Any one of the twenty radio buttons (1 to 10 and 21 to 30) satisfies section
                    ' 195.
                    If Not RadioButton1.Checked And Not RadioButton2.Checked And Not RadioButton3.Checked And Not RadioButton4.Checked And Not RadioButton5.Checked And Not RadioButton6.Checked And Not RadioButton7.Checked And Not RadioButton8.Checked And Not RadioButton9.Checked And Not RadioButton10.Checked And Not RadioButton21.Checked And Not RadioButton22.Checked And Not RadioButton23.Checked And Not RadioButton24.Checked And Not RadioButton25.Checked And Not RadioButton26.Checked And Not RadioButton27.Checked And Not RadioButton28.Checked And Not RadioButton29.Checked And Not RadioButton30.Checked Then
                        If SectionFromEdit = False Then
                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            TxtPaymentAmt.Text = ("")
                            btnOtherSelOption.Focus()
                            CalculationActualAmtPayment = False
                            Exit Function
                        End If
                    End If
            End Select
        Catch ex As Exception
            ' Any error counts as a failed check, so the key handlers drop the key.
            Clslogger.LogInfo(ex)
            CalculationActualAmtPayment = False
        End Try
    End Function
    Private Sub Calculate()
        If formcode = "24Q" Then Return
        ' Amounts are rates as percentages of TextBox7, applied only when the change came from the
        ' payment or rate side. Example: TextBox7 50000 at TDS rate 2 gives 1000. A product of
        ' zero or less gives 0; the amount boxes' TextChanged handler then rounds the result to a
        ' whole number.
        If AmountChangeFromPayment = True Then
            TxtTDSPres.Text = IIf(Val(TextBox7.Text) * Val(txtOtherRateTDSOth.Text) > 0, Val(TextBox7.Text) * Val(txtOtherRateTDSOth.Text) / 100, 0)
            TxtSurPres.Text = IIf(Val(TextBox7.Text) * Val(txtOtherRateSurchargeOth.Text) > 0, Val(TextBox7.Text) * Val(txtOtherRateSurchargeOth.Text) / 100, 0)
            TxtECessPres.Text = IIf(Val(TextBox7.Text) * Val(txtOtherRateECOth.Text) > 0, Val(TextBox7.Text) * Val(txtOtherRateECOth.Text) / 100, 0)
            TxtSHECPres.Text = IIf(Val(TextBox7.Text) * Val(txtOtherRateSHECOth.Text) > 0, Val(TextBox7.Text) * Val(txtOtherRateSHECOth.Text) / 100, 0)
        End If
    End Sub
    Private Sub CalculateLessThenPres()
        ' Same percentage rule on base TextBox3, with rates TextBox21, 22, 23 and 20 filling
        ' TextBox17, 18, 19 and 16, rounded to whole numbers: 12345 at rate 1 is 123.45, shown as
        ' "123".
        TextBox17.Text = Format(IIf(Val(TextBox3.Text) * Val(TextBox21.Text) > 0, Val(TextBox3.Text) * Val(TextBox21.Text) / 100, 0), "0")
        TextBox18.Text = Format(IIf(Val(TextBox3.Text) * Val(TextBox22.Text) > 0, Val(TextBox3.Text) * Val(TextBox22.Text) / 100, 0), "0")
        TextBox19.Text = Format(IIf(Val(TextBox3.Text) * Val(TextBox23.Text) > 0, Val(TextBox3.Text) * Val(TextBox23.Text) / 100, 0), "0")
        TextBox16.Text = Format(IIf(Val(TextBox3.Text) * Val(TextBox20.Text) > 0, Val(TextBox3.Text) * Val(TextBox20.Text) / 100, 0), "0")
    End Sub
    Private Sub txtOtherRateTDSAct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherRateTDSAct.TextChanged
        If FirstTimeLoad = True Then Exit Sub
        If fetchingdata = True Then Exit Sub
        ' The actual rate is copied only when the other rate is empty or zero, so a rate the user
        ' already typed is not overwritten.
        If Val(txtOtherRateTDSOth.Text) = 0 Then
            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
        End If
    End Sub

    Private Sub txtOtherRateSurchargeAct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherRateSurchargeAct.TextChanged
        ' Same fill-if-zero rule, but with no FirstTimeLoad guard, so it also runs during first
        ' load unless fetchingdata is set.
        If fetchingdata = True Then Exit Sub
        If Val(txtOtherRateSurchargeOth.Text) = 0 Then
            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
        End If
    End Sub

    Private Sub txtOtherRateECAct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherRateECAct.TextChanged
        If fetchingdata = True Then Exit Sub
        If Val(txtOtherRateECOth.Text) = 0 Then
            txtOtherRateECOth.Text = txtOtherRateECAct.Text
        End If
    End Sub

    Private Sub txtOtherRateSHECAct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherRateSHECAct.TextChanged
        If fetchingdata = True Then Exit Sub
        If Val(txtOtherRateSHECOth.Text) = 0 Then
            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
        End If
    End Sub
    Private Sub TxtECessPres_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtECessPres.KeyDown

    End Sub
    Private Sub TxtTDSPres_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTDSPres.KeyDown
        ' Typing a TDS amount marks it as user-entered, so the TextChanged handler back-computes
        ' the rate and Calculate stops overwriting the amounts.
        AmountChangeFromPayment = False
    End Sub
    Private Sub TxtTDSPres_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtTDSPres.TextChanged, TxtSurPres.TextChanged, TxtECessPres.TextChanged, TxtSHECPres.TextChanged
        If fetchingdata Or EmpDataRefreshFlag = False Then Exit Sub
        If gCurrentFormCode = "24Q" Then AmountChangeFromPayment = True
        If AmountChangeFromPayment = False Then
            Dim paymentAmount As Long = Val(TxtPaymentAmt.Text)
            Dim tdsPresAmount As Long = Val(TxtTDSPres.Text)
            txtOtherRateTDSOth.Text = Math.Round(Val(((tdsPresAmount / paymentAmount) * 100)), 2)
            If txtOtherRateTDSOth.Text = "NaN" Or paymentAmount = 0 Then txtOtherRateTDSOth.Text = "0"
        End If
        ' Negatives become 0 and the text is rounded to a whole number; assigning a changed text
        ' re-enters this handler, and that second pass finds the value already formatted.
        Dim SenderTextbox As Control = DirectCast(sender, Control)
        If Val(SenderTextbox.Text) < 0 Then SenderTextbox.Text = "0"
        SenderTextbox.Text = Format(Val(SenderTextbox.Text), "0")
        TxtPresChanged()

    End Sub

    ''' <summary>
    ''' TextBox12 holds the sum of the four amounts and TextBox5 adds TextBox14 to it. When a
    ''' transaction is current, the challan box becomes BalAmount plus TotTDSAmount minus the whole
    ''' part of that sum: 5000 + 2000 − floor(1250.7) = 5750.
    ''' </summary>
    Private Sub TxtPresChanged()
        TextBox12.Text = (Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text))
        TextBox5.Text = Val(TextBox12.Text) + Val(TextBox14.Text)
        TextBox6.Text = Val(TextBox5.Text)
        TxtTDSPres.Text = Val(TxtTDSPres.Text)
        ' Only the TDS amount is rounded before it is stored on the transaction object; the other
        ' three are stored as parsed.
        transactionObject.TDSAmtUser = round1(Val(TxtTDSPres.Text), 0)
        transactionObject.SurchargeAmtUser = Val(TxtSurPres.Text)
        transactionObject.ECAmtUser = Val(TxtECessPres.Text)
        transactionObject.SHECAmtUser = Val(TxtSHECPres.Text)
        If Len(gCurrentTransaction) > 0 Then
            TxtChallanAmount.Text = Val(BalAmount) + Val(TotTDSAmount)
            TxtChallanAmount.Text = Math.Round(Val(TxtChallanAmount.Text) - Val(Math.Floor(Math.Round(Convert.ToDecimal(TextBox12.Text), 1))), 2)

        End If
    End Sub
    Private Sub txtOtherRateTDSOth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOtherRateTDSOth.KeyDown
        ' Typing in the TDS rate makes the amounts follow the rates again instead of the reverse.
        AmountChangeFromPayment = True
    End Sub
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherRateSHECOth.KeyPress, txtOtherRateSurchargeOth.KeyPress, txtOtherRateECOth.KeyPress, TextBox1.KeyPress, TextBox7.KeyPress, TxtSHECPres.KeyPress, TxtSurPres.KeyPress, TxtECessPres.KeyPress
        ' These boxes get the section-option check without the decimal filter used on the payment
        ' box.
        If Not CalculationActualAmtPayment() Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If fetchingdata = True Then Exit Sub
        ' The expense amount is stored as a whole number and copied into the payment box, whose
        ' TextChanged handler then recomputes the taxes.
        TextBox1.Text = Format(Val(TextBox1.Text), "0")
        transactionObject.ExpenseCapitalOutgo = Val(TextBox1.Text)
        TxtPaymentAmt.Text = Val(TextBox1.Text)
    End Sub

    Private Sub TxtPaymentAmt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPaymentAmt.TextChanged
        ' The flag is set first so the tax amounts computed from this payment are not
        ' back-converted into a rate.
        AmountChangeFromPayment = True
        TxtPaymentAmt.Text = Format(Val(TxtPaymentAmt.Text), "0")
        If NewTransaction = True Then
            ' New transactions cap the payment at the expense amount: 80000 expense and 90000
            ' typed gives 80000. The cap and formatting run before the fetchingdata exit, so they
            ' also apply while loading.
            If Val(TxtPaymentAmt.Text) > Val(TextBox1.Text) Then
                TxtPaymentAmt.Text = TextBox1.Text
            End If
        End If
        If fetchingdata Then Exit Sub
        TextBox7.Text = Val(TxtPaymentAmt.Text)
        transactionObject.PaymentAmount = round1(Val(TxtPaymentAmt.Text), 0)
        OtherSectionTaxChange()

        ' For 27Q from 2013 the surcharge box is hidden and its checked state is left as it was.
        If gCurrentFormCode = "27Q" And gCurrentFinyear >= 2013 Then
            chkSurchargeCheck.Visible = False
            Exit Sub
        End If
        ' Above 10,000,000 the surcharge box is ticked only if it is visible; 12,000,000 with it
        ' visible ticks it, while 9,000,000 always clears it.
        If Val(TxtPaymentAmt.Text) > 10000000 Then
            If chkSurchargeCheck.Visible Then
                chkSurchargeCheck.Checked = True
            Else
                chkSurchargeCheck.Checked = False
            End If
        Else
            chkSurchargeCheck.Checked = False
        End If
    End Sub


End Class
