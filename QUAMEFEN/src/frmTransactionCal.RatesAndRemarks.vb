' Keeps the transaction form's rate, amount, date and remark controls in step with the shared
' transactionObject, and starts recalculation whenever one of them is edited. Most handlers return
' early while fetchingdata is set, so loading a saved record into the controls neither writes it
' back nor recomputes, although rate clamping still runs during a load. Rate edits are summed into
' txtOtherRateTotalOth and passed to Calculate, while date changes and the surcharge checkbox go
' through OtherSectionTaxChange. The remarks and surcharge handlers check the section code, PAN
' text and option radio buttons, and they refuse or clear a choice with a message when the
' combination does not fit. Option Compare Text makes every string comparison here
' case-insensitive, so "c" matches "C" and "panapplied" matches "PANAPPLIED".
Option Compare Text

Imports System.Text.RegularExpressions
Imports Telerik.WinControls
Imports DataAccessLayer
Imports QUAMEFEN.modCommon

Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm



    ''' <summary>
    ''' TextBox3 shows the payment minus TextBox7, so a payment of 1000 with 400 entered gives 600.
    ''' If the entry is larger than the payment, for example 1200, TextBox3 briefly shows -200 and
    ''' TextBox7 is then reset to 1000.
    ''' </summary>
    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        If fetchingdata Then
            Exit Sub
        End If
        TextBox3.Text = Val(TxtPaymentAmt.Text) - Val(TextBox7.Text)

        If Val(TextBox7.Text) > Val(TxtPaymentAmt.Text) Then
            ' This assignment raises TextChanged again. The second pass finds the value within the
            ' payment, sets TextBox3 to 0, calls Calculate and stores the capped amount, so an
            ' over-large value is never written to transactionObject.
            TextBox7.Text = Val(TxtPaymentAmt.Text)
        Else
            Calculate()
            transactionObject.AmtTaxDeductedPresRate = Val(TextBox7.Text)
        End If
    End Sub

    ''' <summary>
    ''' Only digits (codes 48 to 57), backspace (8) and the decimal point (46) get through. Setting
    ''' KeyChar to Chr(0) stops any other key from reaching the box. Even an allowed key is then
    ''' dropped when CalculationActualAmtPayment returns False.
    ''' </summary>
    Private Sub txtOtherRateTDSOth_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOtherRateTDSOth.KeyPress
        If (Asc(e.KeyChar) > 47 And Asc(e.KeyChar) < 58) Then
        Else
            If Asc(e.KeyChar) = 8 Then
            Else
                If Asc(e.KeyChar) = 46 Then
                Else

                    e.KeyChar = Chr(0)
                End If
            End If


        End If
        If Not CalculationActualAmtPayment() Then
            e.KeyChar = Chr(0)
        End If

    End Sub

    ''' <summary>
    ''' The four rate boxes share this handler. The box that lost focus is passed through
    ''' make0negPrec, and then the payment amount is normalised and copied into TextBox7 and
    ''' transactionObject.
    ''' </summary>
    Private Sub txtOtherRateECOth_Leave(sender As Object, e As EventArgs) Handles _
    txtOtherRateECOth.Leave, txtOtherRateTDSOth.Leave, txtOtherRateSurchargeOth.Leave, txtOtherRateSHECOth.Leave
        make0negPrec(sender)

        ' Format with "0" rounds the payment to whole units, so "1234.6" becomes "1235".
        TxtPaymentAmt.Text = Format(Val(TxtPaymentAmt.Text), "0")


        ' For a new transaction the payment is capped at TextBox1's amount. This cap sits above
        ' the fetchingdata check, so it runs during a load as well.
        If NewTransaction Then
            If Val(TxtPaymentAmt.Text) > Val(TextBox1.Text) Then
                TxtPaymentAmt.Text = TextBox1.Text
            End If
        End If

        If fetchingdata Then
            Exit Sub
        End If
        ' Setting TextBox7 raises TextBox7_TextChanged, which recomputes TextBox3, calls Calculate
        ' and stores AmtTaxDeductedPresRate. That handler only runs it all when fetchingdata is
        ' clear.
        TextBox7.Text = Val(TxtPaymentAmt.Text)

        transactionObject.PaymentAmount = round1(Val(TxtPaymentAmt.Text), 0)

    End Sub

    ''' <summary>
    ''' The four rate boxes share this handler. Each text is clamped to the range 0 to 100 with at
    ''' most two decimals. Every correcting assignment raises TextChanged again, and the repeat pass
    ''' finds the value already in range. Clamping runs even while fetchingdata is set, but totals
    ''' and transactionObject are only updated outside a load.
    ''' </summary>
    Private Sub txtOtherRateTDSOth_TextChanged(sender As Object, e As EventArgs) Handles _
    txtOtherRateSurchargeOth.TextChanged,
    txtOtherRateECOth.TextChanged, txtOtherRateSHECOth.TextChanged, txtOtherRateTDSOth.TextChanged
        Dim rateTextBox As Telerik.WinControls.UI.RadTextBox
        rateTextBox = sender
        If Val(rateTextBox.Text) >= 100 Then
            rateTextBox.Text = Val("100")
        End If
        If Val(rateTextBox.Text) < 0 Then
            rateTextBox.Text = "0.00"
        End If
        ' Group 1 holds the digits after the first dot. More than two of them triggers
        ' reformatting, so "12.3456" becomes "12.35". The "###.00" pattern drops a leading zero,
        ' so "0.256" becomes ".26".
        If Regex.Match(rateTextBox.Text, "\.(\d+)").Groups(1).Length > 2 Then
            rateTextBox.Text = Format(Val(rateTextBox.Text), "###.00")
        End If
        If fetchingdata Then
            Exit Sub
        End If
        ' The total is the plain sum of the four rates. For example, TDS 10, surcharge 0, EC 2 and
        ' SHEC 1 give "13.00".
        txtOtherRateTotalOth.Text = Format(Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.00")

        ' Each rate is stored as a two-decimal string, and this happens before Calculate is
        ' called.
        transactionObject.TDSRateUser = Format(Val(txtOtherRateTDSOth.Text), "0.00")
        transactionObject.SurchargeRateUser = Format(Val(txtOtherRateSurchargeOth.Text), "0.00")
        transactionObject.ECRateUser = Format(Val(txtOtherRateECOth.Text), "0.00")
        transactionObject.SHECRateUser = Format(Val(txtOtherRateSHECOth.Text), "0.00")
        Calculate()

    End Sub

    ''' <summary>
    ''' Dates typed with the keyboard update datecheck and monthcheck straight from the picker
    ''' before the section tax is re-evaluated.
    ''' </summary>
    Private Sub DateTimePicker1_KeyUp(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyUp
        datecheck = DateTimePicker1.Value
        monthcheck = DateTimePicker1.Value.Month
        OtherSectionTaxChange()
    End Sub

    ''' <summary>
    ''' Keeps the payment date inside financial year FinY, makes the deduction date follow it, and
    ''' records both dates on transactionObject. Any exception is only logged along with its stack
    ''' trace, and no message is shown.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Try
            ' A FinY of 0 means no financial year has been set yet, so no bounds can be built.
            If FinY = 0 Then
                Exit Sub
            End If
            ' For this exact date value the handler does nothing, so no clamping, syncing or
            ' storing takes place.
            If DateTimePicker1.Value = "12/12/2005" Then
                Exit Sub
            End If
            ' FinY is the starting year of an April-to-March year. With FinY = 2023 the date is
            ' held between 1 April 2023 and 31 March 2024. The bounds are built from year, month
            ' and day, so they do not depend on the date format.
            If Convert.ToDateTime(DateTimePicker1.Value) > New Date(FinY + 1, 3, 31) Then
                ' Assigning Value here raises ValueChanged again. The nested call then runs the
                ' syncing below with the clamped date, and afterwards the outer call runs it a
                ' second time.
                DateTimePicker1.Value = New Date(FinY + 1, 3, 31)
            ElseIf DateTimePicker1.Value < New Date(FinY, 4, 1) Then
                DateTimePicker1.Value = New Date(FinY, 4, 1)
            End If

            ' MinDate is set before Value so that DateTimePicker2 cannot be moved earlier than the
            ' payment date.
            DateTimePicker2.MinDate = DateTimePicker1.Value
            DateTimePicker2.Value = DateTimePicker1.Value
            ' OtherSectionTaxChange runs before monthcheck is updated from the new date on the
            ' line after next.
            OtherSectionTaxChange()
            transactionObject.DateAmountPaid = DateTimePicker1.Value
            monthcheck = DateTimePicker1.Value.Month
            If Not fetchingdata Then
                ' During a load, DateTaxDeducted keeps its stored value even though
                ' DateTimePicker2 was moved to match the payment date.
                transactionObject.DateTaxDeducted = DateTimePicker2.Value
            End If

        Catch ex As Exception
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try
    End Sub

    Private Sub txtOtherDescPayment_TextChanged(sender As Object, e As EventArgs) Handles txtOtherDescPayment.TextChanged
        transactionObject.PaymentDesc = txtOtherDescPayment.Text
    End Sub

    ''' <summary>
    ''' Checks the chosen remark against the financial year, the PAN text and the section code.
    ''' Branches that show a message return before ReasonforNonDeduction is written. Branches that
    ''' only clear the combo fall through and store the cleared text.
    ''' </summary>
    Private Sub CmbRemarks_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbRemarks.SelectedIndexChanged

        ' Before 2010 only C and T are refused. Every other code is stored without any PAN or
        ' section check.
        If gCurrentFinyear < 2010 Then
            If CmbRemarks.Text = "C" Or CmbRemarks.Text = "T" Then
                ShowMessage("wrong option selected -select either A or B", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                CmbRemarks.Text = ""
                Exit Sub
            End If


        Else
            Select Case CmbRemarks.Text
                Case "A", "B"
                    ' A and B require a real PAN, so the three placeholder PAN texts are refused.
                    If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                        ShowMessage("Please Provide valid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                        CmbRemarks.Text = ""
                        Exit Sub
                    End If
                Case "C"
                    ' C is kept only when the PAN is one of the placeholders. Both of those
                    ' branches return at once, so ReasonforNonDeduction is not written on this
                    ' path.
                    Select Case CboDeducteePAN.Text
                        Case "PANNOTAVBL", "PANAPPLIED"
                            Exit Sub
                        Case "PANINVALID"
                            Exit Sub
                        Case Else
                            ShowMessage("Please select this option in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                            CmbRemarks.Text = ""
                            Exit Sub
                    End Select

                Case "T"
                    ' T is allowed only for section 194C with a real PAN and with TextBox12 at
                    ' zero or below.
                    If cmbOtherSectionCode.Text = "194C" Then
                        Select Case CboDeducteePAN.Text
                            Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"
                                ShowMessage("Please select option C in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                                CmbRemarks.Text = ""
                                Exit Sub
                        End Select
                        If Val(TextBox12.Text) > 0 Then
                            ShowMessage("Option T is for Transporter transaction where no deduction has been carried.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                            CmbRemarks.Text = ""
                            Exit Sub
                        End If

                    Else
                        ShowMessage("Please select this option in the case of Transporter only ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                        CmbRemarks.Text = ""
                        Exit Sub

                    End If
                Case "Y"

                    ' Y is accepted for the listed sections only when the TDS rate is zero. A
                    ' nonzero rate moves focus to the rate box and returns without storing
                    ' anything, and the combo keeps the Y choice.
                    If cmbOtherSectionCode.Text = "194" Or cmbOtherSectionCode.Text = "194A" Or
                       cmbOtherSectionCode.Text = "194B" Or
                       cmbOtherSectionCode.Text = "194BB" _
                        Or cmbOtherSectionCode.Text = "194BP" Or cmbOtherSectionCode.Text = "194BAP" _
                        Or cmbOtherSectionCode.Text = "194C" Or cmbOtherSectionCode.Text = "194D" Or _
                        cmbOtherSectionCode.Text = "194EE" Or cmbOtherSectionCode.Text = "194G" Or cmbOtherSectionCode.Text = "194H" Or
                        cmbOtherSectionCode.Text = "194I" Or cmbOtherSectionCode.Text = "194J" Or cmbOtherSectionCode.Text = "194LA" Then

                        If Val(txtOtherRateTDSOth.Text) <> 0 Then

                            ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                            txtOtherRateTDSOth.Focus()

                            Exit Sub

                        End If

                    Else
                        ShowMessage("Please select this option in the case of Section 194,194A,194B,194BB,194BP,194C,194D,194EE,194G,194H,194I,194J", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                        ' This branch does not exit, so the empty text is what gets stored at the
                        ' end of the handler.
                        CmbRemarks.Text = ""
                        CmbRemarks.Focus()

                    End If
            End Select


        End If
        transactionObject.ReasonforNonDeduction = CmbRemarks.Text
    End Sub

    Private Sub TxtTotalValueofPurchase_TextChanged(sender As Object, e As EventArgs) Handles TxtTotalValueofPurchase.TextChanged
        ' The value is rounded to a whole number, so "1500.7" becomes "1501". Assigning Text
        ' raises this handler again, and the second pass finds the value already whole.
        make0neg(sender)

        TxtTotalValueofPurchase.Text = Val(Format(Val(TxtTotalValueofPurchase.Text), "0"))
        transactionObject.TotalValueofPurchase = Format(Val(TxtTotalValueofPurchase.Text), "0")
    End Sub

    ''' <summary>
    ''' Records the surcharge choice, re-runs the section-specific calculation, and mirrors the
    ''' checkbox onto RadioButton11 or RadioButton12. The flag is stored before any validation, so
    ''' it stays set even when the handler later returns early. Exceptions go to getErrorMsg and are
    ''' then logged.
    ''' </summary>
    Private Sub chkSurchargeCheck_CheckedChanged(sender As Object, e As EventArgs) Handles chkSurchargeCheck.ToggleStateChanged
        transactionObject.SurchargeCheck = chkSurchargeCheck.Checked
        Try
            Dim obj = cmbOtherSectionCode.Text

            Select Case obj
                Case "194", "194A", "194B", "194BB", "194BP", "194BAP",
                     "194D", "194E", "194EE", "194F", "194G", "194H", "194J", "194LA", "196B", "196C", "196D", "196D(1A)", "A", "B", "C", "D", "E", "F", "G", "H", "I"


                    ' For these sections OtherSectionTaxChange runs here and again after the
                    ' Select, so it runs twice.
                    OtherSectionTaxChange()
                Case "193"

                    ' From the 2009 financial year on, section 193 does no option check, and only
                    ' the common tail runs.
                    If gCurrentFinyear < 2009 Then
                        If RadioButton1.Checked = True Or RadioButton2.Checked = True Then
                            CalcCheckbox()
                        Else
                            If SectionFromEdit Then
                                CalcCheckbox()
                            Else

                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                                btnOtherSelOption.Focus()
                                Exit Sub
                            End If

                        End If
                    End If
                ' CalcCheckbox runs when an option is chosen or when the section came from
                ' editing. Otherwise the handler returns and skips the common tail, so
                ' OtherSectionTaxChange and the RadioButton11/12 mirroring do not run.
                Case "194C" ' 3 options
                    If RadioButton1.Checked = True Or RadioButton2.Checked = True Or RadioButton3.Checked = True Then

                        CalcCheckbox()
                    Else
                        If SectionFromEdit Then
                            CalcCheckbox()
                        Else

                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                            btnOtherSelOption.Focus()
                            Exit Sub

                        End If


                    End If
                Case "194I"

                    ' All three year branches apply the same check.
                    Select Case FinY
                        Case Is = 2007
                            Select Case monthcheck
                                ' Months 4 and 5 are not listed, so in April and May no option is
                                ' required for 194I.
                                Case Is = 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                                    If RadioButton1.Checked = True Or RadioButton2.Checked = True Then
                                    Else

                                        If SectionFromEdit Then
                                        Else
                                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                                            ' Along with the message, the payment amount is
                                            ' cleared before focus moves to the option button.
                                            Me.TxtPaymentAmt.Text = ""
                                            btnOtherSelOption.Focus()
                                            Exit Sub
                                        End If
                                    End If
                            End Select

                        Case Is = 2008
                            Select Case monthcheck
                                Case Is = 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                                    If RadioButton1.Checked = True Or RadioButton2.Checked = True Then
                                    Else

                                        If SectionFromEdit Then
                                        Else
                                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                                            Me.TxtPaymentAmt.Text = ""
                                            btnOtherSelOption.Focus()
                                            Exit Sub
                                        End If
                                    End If
                            End Select

                        Case Is >= 2009
                            Select Case monthcheck
                                Case Is = 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                                    If RadioButton1.Checked = True Or RadioButton2.Checked = True Then
                                    Else

                                        If SectionFromEdit Then
                                        Else
                                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                                            Me.TxtPaymentAmt.Text = ""
                                            btnOtherSelOption.Focus()
                                            Exit Sub
                                        End If
                                    End If
                            End Select
                    End Select
                    OtherSectionTaxChange()

                Case "195"
                    ' For section 195 any one of twenty option buttons counts as a choice.
                    If RadioButton1.Checked = True Or RadioButton2.Checked = True Or RadioButton3.Checked = True Or RadioButton4.Checked = True Or
                       RadioButton5.Checked = True Or RadioButton6.Checked = True Or RadioButton7.Checked = True Or RadioButton8.Checked = True Or RadioButton9.Checked = True Or RadioButton10.Checked = True _
                       Or RadioButton21.Checked = True Or RadioButton22.Checked = True Or RadioButton23.Checked = True Or RadioButton24.Checked = True Or RadioButton25.Checked = True Or RadioButton26.Checked = True Or
                       RadioButton27.Checked = True Or RadioButton28.Checked = True Or RadioButton29.Checked = True Or RadioButton30.Checked = True Then

                        CalcCheckbox()
                    Else
                        If SectionFromEdit Then
                        Else

                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                            btnOtherSelOption.Focus()
                            Exit Sub
                        End If

                        ' When the section came from editing, CalcCheckbox runs even though no
                        ' option is selected.
                        CalcCheckbox()
                    End If

                Case Else
            End Select
            ' This runs for every path that did not return early, including sections handled by
            ' Case Else.
            OtherSectionTaxChange()
            ' Exactly one of RadioButton11 and RadioButton12 is set to match the checkbox, because
            ' the ElseIf covers the only other state.
            If chkSurchargeCheck.Checked Then
                RadioButton11.Checked = True
            ElseIf chkSurchargeCheck.Checked = False Then
                RadioButton12.Checked = True
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
End Class
