' Keeps the transaction object in step with what the user types or picks on this form: the four
' user tax rates, the payment amount, the payment and deduction dates, the remarks code, the
' purchase value and the surcharge choice. Most handlers first normalise the control's own text
' and then, unless fetchingdata is set, copy the value into transactionObject and start a
' recalculation through Calculate, OtherSectionTaxChange or CalcCheckbox. While fetchingdata is
' set, the text is still clamped but the object and totals are left alone. The monthcheck field
' set by the date handlers is read later by the surcharge handler for section 194I. Option Compare
' Text makes every string comparison here case-insensitive, so a remark typed as "c" matches Case
' "C".
Option Compare Text
Imports DataAccessLayer
Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Local Events"

    ''' <summary>
    ''' Accepts digits (codes 48 to 57), backspace (8) and the period (46); the empty branches keep
    ''' those keys. Any other key becomes ChrW(0), which stops it reaching the box. The second check
    ''' runs on every key, so a False result from CalculationActualAmtPayment blocks even a digit.
    ''' </summary>
    Private Sub txtOtherRateTDSOth_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherRateTDSOth.KeyPress
        If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Then

        ElseIf Asc(e.KeyChar) = 8 Then

        ElseIf Asc(e.KeyChar) = 46 Then

        Else
            e.KeyChar = ChrW(0)
        End If
        If Not CalculationActualAmtPayment() Then
            e.KeyChar = ChrW(0)
        End If
    End Sub

    ''' <summary>
    ''' Shared Leave handler for the four rate boxes. It normalises the box being left, then rounds
    ''' the payment amount to a whole number. For a new transaction it also caps that amount at
    ''' TextBox1.
    ''' </summary>
    Private Sub txtOtherRateECOth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtOtherRateECOth.Leave, txtOtherRateTDSOth.Leave, txtOtherRateSurchargeOth.Leave, txtOtherRateSHECOth.Leave
        make0negPrec(sender)
        ' Format with "0" rounds to no decimals, e.g. "1234.6" becomes "1235".
        TxtPaymentAmt.Text = Format(Val(TxtPaymentAmt.Text), "0")
        If NewTransaction = True Then
            ' Val makes this a numeric comparison, so "900" against "1000" is not compared as
            ' text. When the cap applies, TextBox1's text is copied as it stands.
            If Val(TxtPaymentAmt.Text) > Val(TextBox1.Text) Then
                TxtPaymentAmt.Text = TextBox1.Text
            End If
        End If

        ' During a load the displayed amount is still normalised, but TextBox7 and PaymentAmount
        ' are not touched.
        If fetchingdata Then
            Exit Sub
        End If

        TextBox7.Text = Val(TxtPaymentAmt.Text)
        transactionObject.PaymentAmount = round1(Val(TxtPaymentAmt.Text), 0)
    End Sub

    ''' <summary>
    ''' One handler for all four rate boxes. It clamps the box that changed, sums the four rates
    ''' into the total box, copies each rate into transactionObject as a two-decimal string and then
    ''' calls Calculate. Writing A.Text raises this event again, but that second pass already sees
    ''' an in-range value and changes nothing.
    ''' </summary>
    Private Sub txtOtherRateTDSOth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherRateTDSOth.TextChanged, txtOtherRateSHECOth.TextChanged, _
        txtOtherRateSurchargeOth.TextChanged, txtOtherRateECOth.TextChanged
        ' The sender is used as a RadTextBox, which holds for every control this handler is wired
        ' to.
        Dim A As Telerik.WinControls.UI.RadTextBox = sender
        ' A value of 100 or more becomes "100", and a negative value becomes "0.00".
        If Val(A.Text) >= 100 Then
            A.Text = Val("100")
        End If

        If Val(A.Text) < 0 Then
            A.Text = "0.00"
        End If
        ' Group 1 holds the digits after the first period; without a period its length is 0. With
        ' more than two decimals the value is rounded by "###.00", e.g. "12.3456" becomes "12.35",
        ' and "0.5678" becomes ".57" because # prints no leading zero.
        If System.Text.RegularExpressions.Regex.Match(A.Text, "\.(\d+)").Groups(1).Length > 2 Then
            A.Text = Format(Val(A.Text), "###.00")
        End If
        If fetchingdata Then
            Exit Sub
        End If

        ' The total is the plain sum of the four rates, e.g. 10 + 1 + 0.2 + 0.1 gives "11.30".
        txtOtherRateTotalOth.Text = Format(Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.00")

        transactionObject.TDSRateUser = Format(Val(txtOtherRateTDSOth.Text), "0.00")
        transactionObject.SurchargeRateUser = Format(Val(txtOtherRateSurchargeOth.Text), "0.00")
        transactionObject.ECRateUser = Format(Val(txtOtherRateECOth.Text), "0.00")
        transactionObject.SHECRateUser = Format(Val(txtOtherRateSHECOth.Text), "0.00")
        transactionObject.TOrgRate = Format(Val(txtOtherRateTotalOth.Text), "0.00")

        Calculate()
    End Sub
    ''' <summary>
    ''' A date typed from the keyboard updates datecheck and monthcheck directly and recomputes the
    ''' section tax.
    ''' </summary>
    Private Sub DateTimePicker1_KeyUp(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyUp
        datecheck = DateTimePicker1.Value
        monthcheck = DateTimePicker1.Value.Month
        OtherSectionTaxChange()
    End Sub
    ''' <summary>
    ''' Exits while FinY is 0 or when the picker holds the date 12/12/2005, before any clamping or
    ''' copying.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        Try
            If FinY = 0 Then
                Exit Sub
            End If
            If DateTimePicker1.Value = CDate("12/12/2005") Then
                Exit Sub
            End If
            ' Keeps the payment date within 1 April FinY to 31 March FinY+1, e.g. FinY 2023 allows
            ' 1-04-2023 to 31-03-2024. The bounds are built from year, month and day, so the
            ' current culture does not matter. Assigning Value re-raises this event,
            ' and the second pass is already in range.
            If Convert.ToDateTime(DateTimePicker1.Value) > New Date(FinY + 1, 3, 31) Then
                DateTimePicker1.Value = New Date(FinY + 1, 3, 31)
            ElseIf DateTimePicker1.Value < New Date(FinY, 4, 1) Then
                DateTimePicker1.Value = New Date(FinY, 4, 1)
            End If
            ' The deduction date is reset to the payment date each time, and MinDate stops the
            ' user from picking an earlier one.
            DateTimePicker2.MinDate = DateTimePicker1.Value
            DateTimePicker2.Value = DateTimePicker1.Value
            OtherSectionTaxChange()
            ' The payment date is stored even during a load. The deduction date is stored only
            ' outside a load, so a loaded deduction date is not replaced by the mirrored payment
            ' date.
            transactionObject.DateAmountPaid = DateTimePicker1.Value
            monthcheck = DateTimePicker1.Value.Month
            If Not fetchingdata Then
                transactionObject.DateTaxDeducted = DateTimePicker2.Value
            End If
        Catch ex As Exception
            ' Errors are only logged; the user sees no message and the picker keeps whatever value
            ' it reached.
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try

    End Sub
    Private Sub txtOtherDescPayment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOtherDescPayment.TextChanged
        transactionObject.PaymentDesc = txtOtherDescPayment.Text
    End Sub

    ''' <summary>
    ''' Checks the chosen remark code against the financial year, the PAN and the section. Before
    ''' 2010 only C and T are refused. From 2010 onward, A and B need a real PAN, C needs one of the
    ''' placeholder PANs, T is limited to section 194C and Y is limited to the listed sections with
    ''' a zero TDS rate. A refused code is usually cleared and the handler exits, so the previous
    ''' ReasonforNonDeduction stays in the object.
    ''' </summary>
    Private Sub CmbRemarks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbRemarks.SelectedIndexChanged
        Select Case gCurrentFinyear
            Case Is < 2010
                If CmbRemarks.Text = "C" Or CmbRemarks.Text = "T" Then
                    ShowMessage("wrong option selected -select either A or B", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    CmbRemarks.Text = ""
                    Exit Sub
                End If
            Case Else
                Select Case CmbRemarks.Text
                    Case "A", "B"
                        ' These three placeholder texts are what mark a PAN as not real for A, B,
                        ' C and T.
                        If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                            ShowMessage("Please Provide valid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            CmbRemarks.Text = ""
                            Exit Sub
                        End If
                    ' C is allowed only with a placeholder PAN. The accepted cases store the
                    ' remark and leave.
                    Case "C"
                        ' An accepted C stores the remark here and returns, so the final
                        ' assignment is not reached.
                        Select Case CboDeducteePAN.Text
                            Case "PANNOTAVBL", "PANAPPLIED"
                                transactionObject.ReasonforNonDeduction = CmbRemarks.Text
                                Exit Sub
                            Case "PANINVALID"
                                transactionObject.ReasonforNonDeduction = CmbRemarks.Text
                                Exit Sub
                            Case Else
                                ShowMessage("Please select this option in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                CmbRemarks.Text = ""
                                Exit Sub
                        End Select
                    Case "T"
                        If cmbOtherSectionCode.Text = "194C" Then
                            Select Case CboDeducteePAN.Text
                                Case "PANNOTAVBL", "PANAPPLIED"
                                    ShowMessage("Please select option C in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    CmbRemarks.Text = ""
                                    Exit Sub
                                Case "PANINVALID"
                                    ShowMessage("Please select option C in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    CmbRemarks.Text = ""
                                    Exit Sub
                            End Select

                            ' T is also refused when TextBox12 holds a positive number.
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
                        If cmbOtherSectionCode.Text = "194" Or cmbOtherSectionCode.Text = "194A" Or
                            cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BA" Or
                            cmbOtherSectionCode.Text = "194BB" Or cmbOtherSectionCode.Text = "194BP" Or
                            cmbOtherSectionCode.Text = "194BAP" Or
                            cmbOtherSectionCode.Text = "194C" Or cmbOtherSectionCode.Text = "194D" Or
                            cmbOtherSectionCode.Text = "194EE" Or cmbOtherSectionCode.Text = "194G" Or
                            cmbOtherSectionCode.Text = "194H" Or cmbOtherSectionCode.Text = "194I" Or
                            cmbOtherSectionCode.Text = "194J" Or cmbOtherSectionCode.Text = "194LA" Then
                            ' A nonzero TDS rate moves focus to the rate box and exits without
                            ' clearing the remark or storing it in the object.
                            If Not (Val(txtOtherRateTDSOth.Text) = 0.0) Then
                                ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                txtOtherRateTDSOth.Focus()
                                Exit Sub
                            End If

                        Else
                            ' This branch clears the remark but does not exit, so the final line
                            ' stores an empty reason.
                            ShowMessage("Please select this option in the case of Section 194,194A,194B,194BB,194BP,194C,194D,194EE,194G,194H,194I,194J", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            CmbRemarks.Text = ""
                            CmbRemarks.Focus()
                        End If
                End Select

        End Select


        ' Reached by A, B, T and Y when they pass, by any other code, by any code other than C or
        ' T before 2010, and by a cleared Y.
        transactionObject.ReasonforNonDeduction = CmbRemarks.Text
    End Sub
    ''' <summary>
    ''' The purchase value is normalised, then rounded to a whole number, e.g. "1500.75" becomes
    ''' "1501". Writing the Text raises this event again, and that pass leaves the value unchanged.
    ''' </summary>
    Private Sub TxtTotalValueofPurchase_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtTotalValueofPurchase.TextChanged
        make0neg(sender)
        TxtTotalValueofPurchase.Text = Val(Format(Val(TxtTotalValueofPurchase.Text), "0"))
        transactionObject.TotalValueofPurchase = Format(Val(TxtTotalValueofPurchase.Text), "0")
    End Sub

    ''' <summary>
    ''' The surcharge flag is stored before any checks, so it is recorded even when a check below
    ''' exits early. Each section either recalculates directly or first requires one of its option
    ''' buttons to be chosen, unless SectionFromEdit is set.
    ''' </summary>
    Private Sub chkSurchargeCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSurchargeCheck.ToggleStateChanged
        transactionObject.SurchargeCheck = chkSurchargeCheck.Checked
        Try
            Select Case cmbOtherSectionCode.Text
                Case "194", "194A", "194B", "194BA", "194BB", "194BP", "194BAP",
                     "194D", "194E", "194EE", "194F", "194G", "194H", "194J",
                     "194LA", "196B", "196C", "196D", "196D(1A)",
                     "A", "B", "C", "D",
                     "E", "F", "G", "H", "I"
                    OtherSectionTaxChange()
                Case "193"
                    ' For section 193 the option check and CalcCheckbox run only when
                    ' gCurrentFinyear is before 2009.
                    If gCurrentFinyear < 2009 Then
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If SectionFromEdit = False Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                btnOtherSelOption.Focus()
                                Exit Sub
                            End If
                        End If
                        CalcCheckbox()
                    End If
                Case "194C"
                    If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                        If SectionFromEdit = False Then
                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            btnOtherSelOption.Focus()
                            Exit Sub
                        End If
                    End If

                    CalcCheckbox()
                Case "194I"
                    ' For FinY 2007, 2008 and any later year the check is the same. monthcheck
                    ' comes from the picker's Month (1 to 12), so only April and May skip it, and
                    ' FinY values before 2007 skip it entirely. A refusal also clears the payment
                    ' amount.
                    Select Case FinY
                        Case 2007
                            Select Case monthcheck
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
                        Case 2008
                            Select Case monthcheck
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
                        Case Is >= 2009
                            Select Case monthcheck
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
                    End Select
                    OtherSectionTaxChange()

                Case "195"
                    ' Section 195 passes when any one of the twenty option buttons is checked.
                    If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False Then
                        If RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False Then
                            If RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False Then
                                If RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False Then
                                    If SectionFromEdit = False Then
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        btnOtherSelOption.Focus()
                                        Exit Sub
                                    End If
                                End If
                            End If
                        End If
                    End If
                    CalcCheckbox()
            End Select
            ' This call runs for every section that gets this far, so the listed sections and 194I
            ' recalculate twice.
            OtherSectionTaxChange()
            ' The surcharge box is mirrored into the RadioButton11 and RadioButton12 pair.
            If chkSurchargeCheck.Checked = True Then
                RadioButton11.Checked = True
            ElseIf chkSurchargeCheck.Checked = False Then
                RadioButton12.Checked = True
            End If
        Catch ex As Exception
            ' Any error shows the shared error message and is logged.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

#End Region

End Class
