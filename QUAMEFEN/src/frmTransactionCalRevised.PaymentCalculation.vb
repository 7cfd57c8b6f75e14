' Handles the deductee choice and the payment and tax-amount entry on the transaction form,
' keeping the text boxes and transactionObject in step. Amounts flow from TextBox1 to
' TxtPaymentAmt, then to TextBox7, then through Calculate into the four present-rate amount boxes,
' and TxtPresChanged totals those into TextBox12, TextBox5, TextBox6 and the challan amount. The
' shared flag AmountChangeFromPayment sets the direction: True makes amounts follow the rates, and
' False makes a typed TDS amount drive the TDS rate back. The fetchingdata flag stops most
' handlers while data is loading. Option Compare Text makes every string test here
' case-insensitive, so a form code "24q" matches "24Q".
Option Compare Text

Imports System.Web.UI
Imports System.Windows.Forms.ComboBox
Imports System.Security.Cryptography
Imports DataAccessLayer
Imports System.Management
Imports Microsoft.Win32
Imports System.ServiceProcess
Imports System.Reflection.MethodBase
Imports Newtonsoft.Json
Imports Telerik.WinControls.UI

Partial Public Class frmTransactionCalRevised
    Inherits RadForm

    Private Sub CboDeducteeCode_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CboDeducteeCode.SelectedIndexChanged

        ' While the combo is still being bound, SelectedValue can be a whole DataRowView, whose
        ' string form is its type name, so that value is never stored as an id.
        If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then
            transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
        End If
        If gCurrentFormCode = "24Q" Then
            ' For 24Q the five rate boxes are saved because the calls below reset them, and they
            ' are restored before leaving.
            Dim TDS, Surcharge As String
            Dim Ec, SHEC, Total As String
            TDS = TxtOtherRateTdsOth.Text
            Surcharge = txtOtherRateSurchargeOth.Text
            Ec = txtOtherRateECOth.Text
            SHEC = txtOtherRateSHECOth.Text
            Total = txtOtherRateTotalOth.Text
            If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then
                transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
            End If
            NewEditCheck = 2

            ' The 24Q path then exits, so it never reaches the receipt-type label logic below.
            GetEmployeeData()
            challanValue()
            If gCurrentFormCode = "24Q" Then
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.00"

            End If
            fillchallanamount()
            TxtOtherRateTdsOth.Text = TDS
            txtOtherRateSurchargeOth.Text = Surcharge
            txtOtherRateECOth.Text = Ec
            txtOtherRateSHECOth.Text = SHEC
            txtOtherRateTotalOth.Text = Total
            Exit Sub
        End If

        Try
            ' An empty combo text clears the label instead of running the query.
            If Convert.ToString(CboDeducteeCode.Text) <> "System.Data.DataRowView" And Len(CboDeducteeCode.Text) > 0 Then
                Dim recptTypeCheck As Integer
                ' Single quotes in the id are doubled before it goes into the SQL text. Receipt
                ' types 2 and 9 map to 1 (company) and any other found row maps to 2
                ' (non-company); with no row the label is left as it was.
                recptTypeCheck = ClsDLDataManager.GetScalarValue("select IIF(recpttype in(2,9),1 ,2) as [Recpt Type] from deducteemaster where deducteeid = '" & Convert.ToString(CboDeducteeCode.SelectedValue).Replace("'", "''") & "'")
                ' Only 26Q, 27Q and 27EQ set a label; any other form code leaves the label
                ' unchanged.
                If recptTypeCheck = 1 Then
                    If gCurrentFormCode = "26Q" Then
                        Me.lblDeducteeCode.Text = "415  (" & recptTypeCheck & "-Company)"
                    ElseIf gCurrentFormCode = "27Q" Then

                        Me.lblDeducteeCode.Text = "715  (" & recptTypeCheck & "-Company)"
                    ElseIf gCurrentFormCode = "27EQ" Then

                        Me.lblDeducteeCode.Text = "655  (" & recptTypeCheck & "-Company)"
                    End If
                ElseIf recptTypeCheck = 2 Then
                    If gCurrentFormCode = "26Q" Then
                        Me.lblDeducteeCode.Text = "415  (" & recptTypeCheck & "-Non Company)"
                    ElseIf gCurrentFormCode = "27Q" Then

                        Me.lblDeducteeCode.Text = "715  (" & recptTypeCheck & "-Non Company)"
                    ElseIf gCurrentFormCode = "27EQ" Then

                        Me.lblDeducteeCode.Text = "655  (" & recptTypeCheck & "-Non Company)"
                    End If
                End If
            Else
                Me.lblDeducteeCode.Text = ""
            End If

        Catch ex As Exception
            clsLogger.LogInfo(ex.Message)
        End Try

    End Sub

    Private Sub TxtPaymentAmt_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtPaymentAmt.KeyPress

        ' After the decimal check, the section check also runs on every key press; if it fails,
        ' the typed character is overwritten.
        DecimalValidanx(sender, e)
        If Not CalculationActualAmtPayment() Then
            e.KeyChar = ""
        End If
    End Sub


    ''' <summary>
    ''' Returns True unless the selected section needs an option button and none is checked. In that
    ''' case it shows a message, resets the payment box (which raises TxtPaymentAmt_TextChanged) and
    ''' moves focus to the option button. Records opened for edit (SectionFromEdit) skip every
    ''' prompt.
    ''' </summary>
    Public Function CalculationActualAmtPayment() As Boolean
        CalculationActualAmtPayment = True
        Try

            ' Sections not listed here always pass.
            Select Case cmbOtherSectionCode.Text

                Case "193"
                    If (FinY = 2007 Or FinY = 2008) Then

                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            ' Unlike the other sections, 193 is also skipped when
                            ' bool_for_SelectOption is set, and it resets the payment to 0 rather
                            ' than to an empty text.
                            If bool_for_SelectOption = False Then
                                If Not SectionFromEdit Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    TxtPaymentAmt.Text = 0
                                    btnOtherSelOption.Focus()
                                    Return False
                                End If
                            End If
                        End If
                    End If
                Case "194C"
                    ' From FinY 2009, on or after the cutoff date, no prompt is needed: the option
                    ' button is hidden and SelectOption is set from the receipt type, 4 for
                    ' Individual or HUF and 5 for any other type.
                    If (FinY >= 2009 And DateTimePicker1.Value >= "01-oct-2009") Then
                        btnOtherSelOption.Visible = False

                        Select Case RecptType1
                            Case "Individual", "HUF"
                                SelectOption = 4
                            Case Else
                                SelectOption = 5
                        End Select
                    Else
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False Then
                            If Not SectionFromEdit Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                TxtPaymentAmt.Text = ""
                                btnOtherSelOption.Focus()
                                Return False
                            End If
                        End If
                    End If

                Case "194I"

                    If (FinY = 2007 Or FinY = 2008) Then
                        ' In FinY 2007 and 2008, month values 4 and 5 are left out of this list,
                        ' so those months never prompt.
                        Select Case monthcheck
                            Case 1, 2, 3, 6, 7, 8, 9, 10, 11, 12, 13
                                If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                    If Not SectionFromEdit Then
                                        ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                        TxtPaymentAmt.Text = ""
                                        btnOtherSelOption.Focus()
                                        Return False
                                    End If
                                End If
                        End Select
                    ElseIf FinY >= 2009 Then
                        If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                            If Not SectionFromEdit Then
                                ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                TxtPaymentAmt.Text = ""
                                btnOtherSelOption.Focus()
                                Return False
                            End If
                        End If
                    End If

                ' Any one of the twenty option buttons is enough for section 195.
                Case "195"
                    If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And _
                                     RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And _
                                     RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And _
                                     RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And _
                                     RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And _
                                     RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And _
                                     RadioButton29.Checked = False And RadioButton30.Checked = False Then
                        If Not SectionFromEdit Then
                            ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            TxtPaymentAmt.Text = ""
                            btnOtherSelOption.Focus()
                            Return False
                        End If
                    End If
            End Select

        Catch ex As Exception
            ' Any error also blocks the key by returning False.
            clsLogger.LogInfo(ex)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Date: 18 Jan 2017
    ''' Purpose: To calculate TDS components from the amount at present rate and the given rates
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Calculate()
        ' This tests formcode, not gCurrentFormCode like the handlers.
        If formcode = "24Q" Then
            Exit Sub
        End If
        ' Each amount is TextBox7 times its rate divided by 100, and 0 when the product is not
        ' positive; for example 50000 at 2 gives 1000, and a negative rate gives 0. It runs only
        ' while amounts follow the rates.
        If AmountChangeFromPayment = True Then
            TxtTDSPres.Text = IIf((Val(TextBox7.Text) * Val(txtOtherRateTDSOth.Text) > 0), Val(TextBox7.Text) * Val(txtOtherRateTDSOth.Text) / 100, 0)
            TxtSurPres.Text = IIf((Val(TextBox7.Text) * Val(txtOtherRateSurchargeOth.Text) > 0), Val(TextBox7.Text) * Val(txtOtherRateSurchargeOth.Text) / 100, 0)
            TxtECessPres.Text = IIf((Val(TextBox7.Text) * Val(txtOtherRateECOth.Text) > 0), Val(TextBox7.Text) * Val(txtOtherRateECOth.Text) / 100, 0)
            TxtSHECPres.Text = IIf((Val(TextBox7.Text) * Val(txtOtherRateSHECOth.Text) > 0), Val(TextBox7.Text) * Val(txtOtherRateSHECOth.Text) / 100, 0)

        End If
    End Sub

    Private Sub CalculateLessThenPres()
        ' Uses the same rule on TextBox3 with the rates in TextBox20 to TextBox23, rounded to
        ' whole units; 12345 at rate 1 gives 123.45, shown as 123.
        TextBox17.Text = Microsoft.VisualBasic.Format(IIf((Val(TextBox3.Text) * Val(TextBox21.Text) > 0), Val(TextBox3.Text) * Val(TextBox21.Text) / 100, 0), "0")
        TextBox18.Text = Microsoft.VisualBasic.Format(IIf((Val(TextBox3.Text) * Val(TextBox22.Text) > 0), Val(TextBox3.Text) * Val(TextBox22.Text) / 100, 0), "0")
        TextBox19.Text = Microsoft.VisualBasic.Format(IIf((Val(TextBox3.Text) * Val(TextBox23.Text) > 0), Val(TextBox3.Text) * Val(TextBox23.Text) / 100, 0), "0")
        TextBox16.Text = Microsoft.VisualBasic.Format(IIf((Val(TextBox3.Text) * Val(TextBox20.Text) > 0), Val(TextBox3.Text) * Val(TextBox20.Text) / 100, 0), "0")
    End Sub

    Private Sub txtOtherRateTDSAct_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtOtherRateTDSAct.TextChanged
        If Not FirstTimeLoad Then
            If fetchingdata Then Exit Sub
            ' The actual rate is copied into the editable rate only while that rate is 0, so a
            ' value the user has entered is kept. This TDS handler alone also waits for
            ' FirstTimeLoad to clear.
            If Val(TxtOtherRateTdsOth.Text) = 0 Then
                TxtOtherRateTdsOth.Text = txtOtherRateTDSAct.Text
            End If
        End If
    End Sub

    Private Sub txtOtherRateSurchargeAct_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtOtherRateSurchargeAct.TextChanged
        If fetchingdata Then Exit Sub
        If Val(txtOtherRateSurchargeOth.Text) = 0 Then
            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
        End If
    End Sub

    Private Sub txtOtherRateECAct_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtOtherRateECAct.TextChanged
        If fetchingdata Then Exit Sub
        If Val(txtOtherRateECOth.Text) = 0 Then
            txtOtherRateECOth.Text = txtOtherRateECAct.Text
        End If
    End Sub

    Private Sub txtOtherRateSHECAct_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtOtherRateSHECAct.TextChanged
        If fetchingdata Then Exit Sub
        If Val(txtOtherRateSHECOth.Text) = 0 Then
            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
        End If
    End Sub

    Private Sub TxtECessPres_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtECessPres.KeyDown
    End Sub

    ''' <summary>
    ''' Typing into the TDS amount switches to back-calculating the TDS rate from that amount.
    ''' </summary>
    Private Sub TxtTDSPres_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtTDSPres.KeyDown
        AmountChangeFromPayment = False
    End Sub

    ''' <summary>
    ''' Shared by all four present-rate amount boxes. It does nothing until EmpDataRefreshFlag is
    ''' set, and for 24Q it never back-calculates the rate.
    ''' </summary>
    Private Sub TxtTDSPres_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtECessPres.TextChanged, TxtSurPres.TextChanged, TxtTDSPres.TextChanged, TxtSHECPres.TextChanged
        If fetchingdata Or EmpDataRefreshFlag = False Then Exit Sub
        If gCurrentFormCode = "24Q" Then
            AmountChangeFromPayment = True
        End If

        If AmountChangeFromPayment = False Then
            Dim paymentamt As Long = Val(TxtPaymentAmt.Text)
            Dim extraTDS As Long = Val(TxtTDSPres.Text)
            Dim RateTds As Double
            ' The TDS rate is rebuilt from the TDS amount even when the surcharge or cess box
            ' raised the event; a payment of 50000 with TDS 750 gives 1.5.
            RateTds = (extraTDS / paymentamt * 100)
            txtOtherRateTDSOth.Text = Math.Round(Val(RateTds), 2)
            ' With payment 0, the division yields NaN or infinity, which is reset here.
            If Double.IsNaN(RateTds) OrElse Double.IsInfinity(RateTds) Then
                txtOtherRateTDSOth.Text = 0
            End If
        End If

        Dim currentTextBox As RadTextBoxBase = sender
        ' Negative amounts become 0, then the text is rounded to a whole number before the totals
        ' are updated.
        If Val(currentTextBox.Text) < 0 Then
            currentTextBox.Text = 0
        End If
        currentTextBox.Text = Microsoft.VisualBasic.Format(Val(currentTextBox.Text), "0")
        TxtPresChanged()
    End Sub

    Private Sub TxtPresChanged()
        ' TextBox12 holds the sum of the four amounts, TextBox5 adds TextBox14 to it, and TextBox6
        ' mirrors TextBox5.
        TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
        TextBox5.Text = Val(TextBox12.Text) + Val(TextBox14.Text)
        TextBox6.Text = Val(TextBox5.Text)
        TxtTDSPres.Text = Val(TxtTDSPres.Text)
        ' Only the TDS amount goes through round1 before being stored; the other three are stored
        ' as their Val results.
        transactionObject.TDSAmtUser = round1(Val(TxtTDSPres.Text), 0)
        transactionObject.SurchargeAmtUser = Val(TxtSurPres.Text)
        transactionObject.ECAmtUser = Val(TxtECessPres.Text)
        transactionObject.SHECAmtUser = Val(TxtSHECPres.Text)
        ' With a transaction open, the challan amount is BalAmount plus TotTDSAmount, less the
        ' total rounded to one decimal and then floored. For example 5000 + 2000 with a total of
        ' 1234.56 gives 7000 - 1234 = 5766.
        If Len(gCurrentTransaction) > 0 Then
            TxtChallanAmount.Text = Val(BalAmount) + Val(TotTDSAmount)
            TxtChallanAmount.Text = Math.Round(Val(TxtChallanAmount.Text) - Val(Math.Floor(Math.Round(Convert.ToDecimal(TextBox12.Text), 1))), 2)
        End If
    End Sub

    Private Sub txtOtherRateTDSOth_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOtherRateTDSOth.KeyDown
        ' Typing a TDS rate makes the amounts follow the rates again.
        AmountChangeFromPayment = True
    End Sub

    ''' <summary>
    ''' Runs the section option check on each key press in these boxes, so a missing option blocks
    ''' typing in all of them.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress, TextBox7.KeyPress, TxtSHECPres.KeyPress, TxtSurPres.KeyPress, TxtECessPres.KeyPress, txtOtherRateSurchargeOth.KeyPress, txtOtherRateECOth.KeyPress, txtOtherRateSHECOth.KeyPress
        If Not CalculationActualAmtPayment() Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged
        If fetchingdata Then Exit Sub
        ' The expense is rounded to whole units and then copied into the payment, which raises the
        ' payment handler.
        TextBox1.Text = Microsoft.VisualBasic.Format(Val(TextBox1.Text), "0")
        transactionObject.ExpenseCapitalOutgo = Val(TextBox1.Text)
        TxtPaymentAmt.Text = Val(TextBox1.Text)
    End Sub

    Private Sub TxtPaymentAmt_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtPaymentAmt.TextChanged
        ' A changed payment always makes the amounts follow the rates.
        AmountChangeFromPayment = True

        ' The rounding and the cap below run even while fetchingdata is set; only the later steps
        ' are skipped.
        TxtPaymentAmt.Text = Microsoft.VisualBasic.Format(Val(TxtPaymentAmt.Text), "0")
        If NewTransaction = True Then
            ' For a new transaction, the payment cannot exceed the expense in TextBox1; typing
            ' 90000 against 80000 leaves 80000.
            If Val(TxtPaymentAmt.Text) > Val(TextBox1.Text) Then
                TxtPaymentAmt.Text = TextBox1.Text
            End If
        End If

        If fetchingdata Then Exit Sub
        ' Copying the payment into TextBox7 raises its handler, which clears TextBox3 to 0 and
        ' recomputes the amounts at present rates.
        TextBox7.Text = Val(TxtPaymentAmt.Text)
        transactionObject.PaymentAmount = round1(Val(TxtPaymentAmt.Text), 0)
        OtherSectionTaxChange()

        'Surcharge Check
        If Val(TxtPaymentAmt.Text) > 10000000 Then
            ' Above 10,000,000 the surcharge box is ticked only when it is visible; in every other
            ' case it is cleared.
            If chkSurchargeCheck.Visible = True Then
                chkSurchargeCheck.Checked = True
            Else
                chkSurchargeCheck.Checked = False
            End If
        Else
            chkSurchargeCheck.Checked = False
        End If

    End Sub

    Private Sub TextBox7_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox7.TextChanged
        If fetchingdata Then Exit Sub
        ' TextBox3 gets the part of the payment not in TextBox7; a payment of 100000 with 60000 in
        ' TextBox7 leaves 40000.
        TextBox3.Text = Val(TxtPaymentAmt.Text) - Val(TextBox7.Text)

        ' An oversized TextBox7 is cut back to the payment, which raises this handler again, so
        ' TextBox3 ends at 0 and the amounts are computed on that second pass.
        If Val(TextBox7.Text) > Val(TxtPaymentAmt.Text) Then
            TextBox7.Text = Val(TxtPaymentAmt.Text)
        Else
            Calculate()
            transactionObject.AmtTaxDeductedPresRate = Val(TextBox7.Text)
        End If
    End Sub
End Class
