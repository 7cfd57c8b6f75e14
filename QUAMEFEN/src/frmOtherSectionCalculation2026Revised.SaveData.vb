' Validates the transaction entered on this form against rules keyed on the form code (24Q, 26Q,
' 27Q or any other), the financial year, the section code, the remark flag and the PAN
' placeholder, and stops at the first rule that fails with a message. Once every check passes,
' amounts are rounded and copied onto ObjTransactionRevised together with dates, flags and challan
' data. For a new record the object is then saved, and follow-up SQL links it to its challan
' serial, copies the deductee master row for the quarter, and stamps sequence numbers and contact
' details on it. State is shared through form-level globals such as gCurrentFormCode,
' gCurrentFinyear, gCurrentQuarter and roundoffanxflag, and order matters: validation runs before
' the object is filled, saveTransaction must succeed before the dependent updates, and the object
' is replaced afterwards for the next entry. With Option Compare Text every string = and <> below
' ignores case, so a remark typed as "c" matches "C".
Option Compare Text

Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports DataAccessLayer

Imports Telerik.WinControls.UI
Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits RadForm

    ''' <summary>
    ''' Returns True only after a new transaction has been saved and its follow-up statements
    ''' issued. Every failed rule leaves early with the default False. When NewEditCheck resolves to
    ''' 2, the save block at the end is not entered, so the result stays False. Any exception is
    ''' caught at the end, reported through getErrorMsg and logged.
    ''' </summary>
    Private Function SaveData() As Boolean
        Try
            ' Set first so that every Exit Function below returns False.
            SaveData = False


            ' Remark Y with any of the listed section codes needs both the rate field and the TDS
            ' field to be zero. Val reads only leading numeric text, so "0.00" and an empty box
            ' both pass, while "5%" reads as 5 and fails.
            If CmbRemarks.Text = "Y" And _
            (cmbOtherSectionCode.Text = "1029" Or cmbOtherSectionCode.Text = "393(1)-5(ii).D(a)" Or cmbOtherSectionCode.Text = "393(3)-1" Or cmbOtherSectionCode.Text = "393(3)-2" Or cmbOtherSectionCode.Text = "393(3)-3" Or _
            cmbOtherSectionCode.Text = "393(3)-2" Or cmbOtherSectionCode.Text = "393(3)-1-Note 2" Or cmbOtherSectionCode.Text = "393(3)-2-Note 2" Or cmbOtherSectionCode.Text = "393(3)-2-Note 2" Or cmbOtherSectionCode.Text = "393(1)-6(i).D(a)" Or _
            cmbOtherSectionCode.Text = "393(1)-1(i)" Or cmbOtherSectionCode.Text = "393(3)-6" Or cmbOtherSectionCode.Text = "393(3)-4" Or cmbOtherSectionCode.Text = "393(1)-1(ii)" Or cmbOtherSectionCode.Text = "393(1)-2(ii).D(a)" Or _
                cmbOtherSectionCode.Text = "393(1)-6(iii).D(a)" Or cmbOtherSectionCode.Text = "393(1)-6(iii).D(b)" Or cmbOtherSectionCode.Text = "194LA") And _
            (Val(txtOtherRateTDSOth.Text()) <> 0 Or Val(TxtTDSPres.Text()) <> 0) Then
                ShowMessage("TDS Rate and Amount Must be ZERO.", MessageBoxButtons.OK, sProdName, _
                            MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            ' Declared here but only built just before the certificate-number check further down.
            Dim pattern As Regex
            ' 24Q requires a section 197 certificate number for remarks A and B in any year; other
            ' form codes use the date-dependent rule under Case Else.
            Select Case gCurrentFormCode
                Case "24Q"

                    If (CmbRemarks.Text = "A" Or CmbRemarks.Text = "B") And (Len(Trim(txtCertificateno197.Text)) <= 0) Then
                        ShowMessage("Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction is Mandatory", MessageBoxButtons.OK, sProdName, _
                                 MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

                        txtCertificateno197.Focus()
                        Exit Function
                    End If
                Case Else
                    ' The string literal is converted to a Date under the current culture before
                    ' the comparison. From this point on, remark A needs a certificate only for a
                    ' lower but nonzero rate: with an actual rate of 10, an entered rate of 2
                    ' requires one, while an entered rate of 0 or 10 does not.
                    If gCurrentFinyear >= 2024 And DateTimePicker1.Value >= "01/10/2024" Then
                        If CmbRemarks.Text = "A" And Val(txtOtherRateTDSOth.Text()) < Val(txtOtherRateTDSAct.Text()) And Val(txtOtherRateTDSOth.Text()) > 0 And (Len(Trim(txtCertificateno197.Text)) <= 0) Then
                            ShowMessage("Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction is Mandatory", MessageBoxButtons.OK, sProdName,
                                     MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                            txtCertificateno197.Focus()
                            Exit Function


                        End If
                    Else
                        ' Before that year and date, remark A always requires a certificate
                        ' number, whatever rates are entered.
                        If CmbRemarks.Text = "A" And (Len(Trim(txtCertificateno197.Text)) <= 0) Then
                            ShowMessage("Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction is Mandatory", MessageBoxButtons.OK, sProdName,
                                     MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                            txtCertificateno197.Focus()
                            Exit Function

                        End If

                    End If
            End Select
            Dim tds20PerPanNot As Double
            If gCurrentFormCode = "24Q" Then
                If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                    tds20PerPanNot = 0
                    ' For 24Q with a PAN placeholder, the floor is 20% of the payment. A payment
                    ' of 50000 gives 10000, so a TDS of 9999.99 is rejected and 10000 moves on to
                    ' the remark check.
                    tds20PerPanNot = Val(TxtPaymentAmt.Text()) * 0.2
                    If Val(TxtTDSPres.Text) < tds20PerPanNot Then
                        ShowMessage("In case of " & CboDeducteePAN.Text.ToString.ToUpper & " tax need to be deducted at the rate of 20%  or more", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                        Exit Function
                    Else
                        ' Meeting the 20% floor is not enough on its own: the placeholder PAN also
                        ' forces remark C. The later valid-PAN rule refuses remark C for real
                        ' PANs, so in 24Q remark C and a placeholder PAN always go together.
                        If CmbRemarks.Text <> "C" Then
                            ShowMessage("In case of " & CboDeducteePAN.Text.ToString.ToUpper & " Please Select the ""C"" in Reasons", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                            Exit Function
                        End If

                    End If

                End If
            End If
            '************ Filed Checking Condition For 27Q*******
            If gCurrentFormCode = "27Q" Then
                ' Both 27Q combos need a selected item and visible text; SelectedIndex -1 catches
                ' typed text that matches no item.
                If CmbtxtCountryremittance.SelectedIndex = -1 Or Len(Trim(CmbtxtCountryremittance.Text)) <= 0 Then
                    ShowMessage("Country of residence of deductee is Mandatory", MessageBoxButtons.OK, sProdName, _
                                MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    CmbtxtCountryremittance.Focus()
                    Exit Function
                End If
                If CmbtxtNatureRemittance.SelectedIndex = -1 Or Len(Trim(CmbtxtNatureRemittance.Text)) <= 0 Then
                    ShowMessage("Nature of remittamce of deductee is Mandatory", MessageBoxButtons.OK, sProdName, _
                                MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    CmbtxtNatureRemittance.Focus()
                    Exit Function
                End If
                ' The 15CA acknowledgement number is optional, but when it is entered its trimmed
                ' length must be 12 to 15 characters: 11 fails and 12 passes.
                If txtUniqAck15CA.Text.Trim.Length > 0 Then
                    If txtUniqAck15CA.Text.Trim.Length < 12 Or txtUniqAck15CA.Text.Trim.Length > 15 Then
                        ShowMessage("Unique Acknolwedgement number length should be between 12-15", MessageBoxButtons.OK, sProdName, _
                                    MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                        txtUniqAck15CA.Select()
                        Exit Function
                    End If
                End If
                ' From financial year 2016, a notice is raised when all of these hold: the PAN is
                ' a placeholder, any one of the four contact fields is blank, and the
                ' nature-of-remittance value is 27, 49, 21, 52 or 31. No Exit Function follows the
                ' notice, so the save continues.
                If Not (gCurrentFinyear < 2016) Then
                    If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                        If txtDedAddress.Text = String.Empty Or txtDedContactNo.Text = String.Empty Or txtDedEmailId.Text = String.Empty Or txtDedTIN.Text = String.Empty Then
                            If CmbtxtNatureRemittance.SelectedValue = 27 Or CmbtxtNatureRemittance.SelectedValue = 49 Or CmbtxtNatureRemittance.SelectedValue = 21 Or _
                               CmbtxtNatureRemittance.SelectedValue = 52 Or CmbtxtNatureRemittance.SelectedValue = 31 Then
                                ShowMessage("EmailId, Contact Number with ISD Code, Address, Tax Identification Number /Unique identification number of deductee are Mandatory", MessageBoxButtons.OK, sProdName, _
                                            MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                            End If
                        End If
                    End If
                End If

                ' With a placeholder PAN, remark C is refused for 393(2)-2 on or after 01/10/2014,
                ' and for the four listed 393(2) codes on or after 01/04/2023. With a real PAN,
                ' remark C is refused outright.
                If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then

                    If CmbRemarks.Text = "C" And cmbOtherSectionCode.Text = "393(2)-2" And gCurrentFormCode = "27Q" And DateTimePicker1.Value >= "01/10/2014" Then
                        ShowMessage(cmbOtherSectionCode.Text & " Remarks C is not applicable on Date 01/10/2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                    If CmbRemarks.Text = "C" And (cmbOtherSectionCode.Text = "393(2)-2" Or cmbOtherSectionCode.Text = "393(2)-3" Or cmbOtherSectionCode.Text = "393(2)-4.E(a)" Or cmbOtherSectionCode.Text = "393(2)-4.E(b)") And gCurrentFormCode = "27Q" And DateTimePicker1.Value >= "01/04/2023" Then
                        ShowMessage(cmbOtherSectionCode.Text & " Remarks C is not applicable on Date 01/04/2023", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                Else
                    If CmbRemarks.Text = "C" And gCurrentFormCode = "27Q" Then
                        ShowMessage("Remarks C is not applicable in valid pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                    If CmbRemarks.Text = "C" Then
                        ShowMessage("Remarks C is not applicable in valid pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                End If
            End If

            ' These Remark C rules sit outside the 27Q branch. The date rules still test for 27Q,
            ' so only the refusal of remark C with a real PAN reaches other form codes such as 26Q
            ' and 24Q.
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then

                If CmbRemarks.Text = "C" And cmbOtherSectionCode.Text = "393(2)-2" And gCurrentFormCode = "27Q" And DateTimePicker1.Value >= "01/10/2014" Then
                    ShowMessage(cmbOtherSectionCode.Text & " Remarks C is not applicable on Date 01/10/2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If
                If CmbRemarks.Text = "C" And (cmbOtherSectionCode.Text = "393(2)-2" Or cmbOtherSectionCode.Text = "393(2)-3" Or cmbOtherSectionCode.Text = "393(2)-4.E(a)" Or cmbOtherSectionCode.Text = "393(2)-4.E(b)") And gCurrentFormCode = "27Q" And DateTimePicker1.Value >= "01/04/2023" Then
                    ShowMessage(cmbOtherSectionCode.Text & " Remarks C is not applicable on Date 01/04/2023", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If
            Else
                If CmbRemarks.Text = "C" And gCurrentFormCode = "27Q" Then
                    ShowMessage("Remarks C is not applicable in valid pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If
                If CmbRemarks.Text = "C" Then
                    ShowMessage("Remarks C is not applicable in valid pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If
            End If
            '******** End**********


            Select Case cmbOtherSectionCode.Text.Trim
                ' For these note codes the deposit only has to be nonzero, so a deposit below the
                ' deduction is allowed. A negative value also passes, because only zero is tested.
                Case "393(3)-1-Note 2", "393(1)-8(iv)-Note 6", "393(1)-8(vi)-Note 6", "393(3)-2-Note 2"
                    If Val(TextBox6.Text) = 0 Then
                        ShowMessage("Total tax deposit should be greater than zero.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                        TextBox6.Select()
                        Exit Function

                    End If

                Case Else
                    ' Every other code needs the deposit and deducted totals to match exactly
                    ' after Val: 1500 against 1500.00 passes, and 1500 against 1499.5 is rejected.
                    If Not (Val(TextBox6.Text) = Val(TextBox5.Text)) Then
                        ShowMessage("Total tax deposit should be equal to total tax deducted.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                        TextBox6.Select()
                        Exit Function
                    End If
            End Select

            ' 27Q, 26Q and all remaining form codes each get their own remark and amount rules.
            Select Case gCurrentFormCode
                Case "27Q"

                    ' Taken together with the checks that follow, from financial year 2023 remarks
                    ' N and M in 27Q get through only with 194NFT. For example, remark N with
                    ' 393(3)-5.D(a) passes this line but is stopped by the 194NFT test below, even
                    ' when TDS is zero. For 2019 to 2022, remark N is accepted with 393(3)-5.D(a)
                    ' or 194NFT.
                    If CmbRemarks.Text = "N" And cmbOtherSectionCode.Text <> "393(3)-5.D(a)" And cmbOtherSectionCode.Text <> "194NFT" And gCurrentFinyear >= 2019 Then
                        ShowMessage("Remark " & CmbRemarks.Text & " will be applicable for section 194N ", MessageBoxButtons.OK, sProdName, _
                                     MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                    ' Remark N on 393(3)-5.D(a) means no deduction, so any TDS above zero stops
                    ' the save and focus returns to the TDS box.
                    If CmbRemarks.Text = "N" And cmbOtherSectionCode.Text = "393(3)-5.D(a)" And gCurrentFinyear >= 2019 And Convert.ToDouble(Val(TxtTDSPres.Text)) > 0 Then
                        ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, _
                                                        MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

                        TxtTDSPres.Focus()
                        Exit Function
                    End If

                    If cmbOtherSectionCode.Text <> "393(3)-5.D(a)" Then
                        If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text <> "393(3)-5.D(b)" And cmbOtherSectionCode.Text <> "194NFT") And gCurrentFinyear >= 2023 Then
                            ShowMessage("Remark " & CmbRemarks.Text & " will be applicable for section 194NC ", MessageBoxButtons.OK, sProdName, _
                                         MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                            Exit Function
                        End If


                    End If
                    ' For 2023 onward this rejects N or M on every code except 194NFT, including
                    ' 393(3)-5.D(a) and 393(3)-5.D(b), which the earlier tests let through.
                    If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And cmbOtherSectionCode.Text <> "194NFT" And gCurrentFinyear >= 2023 Then
                        ShowMessage("Remark " & CmbRemarks.Text & " will be applicable for section 194NFT ", MessageBoxButtons.OK, sProdName, _
                                     MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                    If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 And Convert.ToDouble(Val(TxtTDSPres.Text)) > 0 Then
                        ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, _
                                                        MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

                        TxtTDSPres.Focus()
                        Exit Function
                    End If
                    ' The cash amount in TxtPaymentAmtA may not exceed the payment amount for the
                    ' cash-withdrawal sections. Equal values pass, for example 5000000 against
                    ' 5000000.
                    If (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2019 And Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                        ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore (720C) should be less than Amount of Payment/Credit (721)", MessageBoxButtons.OK, sProdName, _
                                     MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        TxtPaymentAmt.Focus()
                        Exit Function
                    End If
                    Try
                        If (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2020 And Convert.ToDouble(TxtPaymentAmtB.Text) > Convert.ToDouble(TxtPaymentAmt.Text) Then
                            ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs (720B) should be less than Amount of Payment/Credit (721)", MessageBoxButtons.OK, sProdName, _
                                         MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    Catch ex As Exception

                    End Try
                Case "26Q"
                    ' 26Q from financial year 2015: section 393(1)-8(i) with remark B, dated on or
                    ' after 01/10/2015, needs a certificate number.
                    If gCurrentFinyear >= 2015 And cmbOtherSectionCode.Text = "393(1)-8(i)" And CmbRemarks.Text = "B" And DateTimePicker1.Value >= "01/10/2015" And (Len(Trim(txtCertificateno197.Text)) <= 0) Then
                        ShowMessage("Certificate no. is mandatory.", MessageBoxButtons.OK, sProdName, _
                                  MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

                        txtCertificateno197.Focus()
                        Exit Function

                    End If

                    ' After 2017, 26Q accepts remark R only with section 393(1)-5(ii).D(a).
                    If (CmbRemarks.Text = "R") And cmbOtherSectionCode.Text <> "393(1)-5(ii).D(a)" And gCurrentFinyear > 2017 Then
                        ShowMessage("Remark " & CmbRemarks.Text & " will be applicable for section 194A ", MessageBoxButtons.OK, sProdName, _
                                   MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                    ' The 26Q rules for N and M combine as follows. From 2023, remark N is allowed
                    ' with 393(3)-5.D(a), 393(3)-5.D(b) or 194NFT, and remark M only with
                    ' 393(3)-5.D(b) or 194NFT. From 2019 to 2022, the 2019 rules below give the
                    ' same two sets.
                    If cmbOtherSectionCode.Text <> "393(3)-5.D(a)" Then
                        If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text <> "393(3)-5.D(b)" And cmbOtherSectionCode.Text <> "194NFT") And gCurrentFinyear >= 2023 Then
                            ShowMessage("Remark " & CmbRemarks.Text & " will be applicable for section 194NC ", MessageBoxButtons.OK, sProdName, _
                                         MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                            Exit Function
                        End If

                    End If
                    If (CmbRemarks.Text = "N") And cmbOtherSectionCode.Text <> "393(3)-5.D(a)" And cmbOtherSectionCode.Text <> "194NFT" And cmbOtherSectionCode.Text <> "393(3)-5.D(b)" And gCurrentFinyear >= 2019 Then
                        ShowMessage("Remark " & CmbRemarks.Text & " will be applicable for section 194N ", MessageBoxButtons.OK, sProdName, _
                                     MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                    If (CmbRemarks.Text = "M") And cmbOtherSectionCode.Text <> "393(3)-5.D(b)" And cmbOtherSectionCode.Text <> "194NFT" And gCurrentFinyear >= 2019 Then
                        ShowMessage("Remark " & CmbRemarks.Text & " will be applicable for section 194NF ", MessageBoxButtons.OK, sProdName, _
                                     MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                    ' Remarks N and M mean no tax deducted on these sections, so a positive TDS
                    ' stops the save. D(a) is checked from 2019; D(b) and 194NFT are checked from
                    ' 2023.
                    If (CmbRemarks.Text = "N") And cmbOtherSectionCode.Text = "393(3)-5.D(a)" And gCurrentFinyear >= 2019 And Convert.ToDouble(Val(TxtTDSPres.Text)) > 0 Then
                        ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, _
                                                        MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

                        TxtTDSPres.Focus()
                        Exit Function
                    End If
                    If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 And Convert.ToDouble(Val(TxtTDSPres.Text)) > 0 Then
                        ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, _
                                                        MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)

                        TxtTDSPres.Focus()
                        Exit Function
                    End If
                    ' For the cash-withdrawal sections, amounts A and B are each capped by the
                    ' payment amount. The year each cap starts depends on the section code; for
                    ' example, B is checked against the payment for 393(3)-5.D(a) from 2020.
                    If (cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 And Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                        ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore (419A) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, _
                                        MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        TxtPaymentAmt.Focus()
                        Exit Function
                        'Amount of cash withdrawal in excess of Rs. 1 crore (419A)
                    End If
                    If cmbOtherSectionCode.Text = "393(3)-5.D(a)" And gCurrentFinyear >= 2019 And Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                        ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore (419A) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, _
                                        MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        TxtPaymentAmt.Focus()
                        Exit Function
                    End If
                    If cmbOtherSectionCode.Text = "393(3)-5.D(b)" And gCurrentFinyear >= 2019 And Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                        ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore (419C) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, _
                                         MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        TxtPaymentAmt.Focus()
                        Exit Function
                    End If
                    If cmbOtherSectionCode.Text = "393(3)-5.D(a)" And gCurrentFinyear >= 2020 And Convert.ToDouble(Val(TxtPaymentAmtB.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                        ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs (419B) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, _
                                         MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        TxtPaymentAmt.Focus()
                        Exit Function
                    End If
                    If (cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 And Convert.ToDouble(Val(TxtPaymentAmtB.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                        ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs (419B) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, _
                                        MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        TxtPaymentAmt.Focus()
                        Exit Function
                    End If
                    If cmbOtherSectionCode.Text = "393(3)-5.D(b)" And gCurrentFinyear >= 2020 And Convert.ToDouble(Val(TxtPaymentAmtB.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                        ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs (419B) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, _
                                        MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        TxtPaymentAmt.Focus()
                        Exit Function
                    End If
                Case Else
                    ' Case Else covers every form code other than 27Q and 26Q, 24Q included. Here
                    ' remark B demands that TDS, surcharge, both cess fields and TextBox12 are all
                    ' zero, and a single nonzero field is enough to stop the save.
                    If CmbRemarks.Text = "B" And Not (Val(TxtTDSPres.Text) = 0 And Val(TxtSurPres.Text) = 0 And Val(TxtECessPres.Text) = 0 And Val(TxtSHECPres.Text) = 0 And Val(TextBox12.Text) = 0) Then
                        ShowMessage("There should be no deduction of TAX.", MessageBoxButtons.OK, sProdName, _
                                                           MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        TxtTDSPres.Focus()
                        Exit Function
                    End If
            End Select


            ' The pattern is anchored at both ends and allows 10 to 15 ASCII letters or digits
            ' only. "ABCDE12345" passes, while "ABCDE-1234" or a 9-character value fails. The
            ' check runs only when a certificate number has been entered.
            pattern = New Regex("^[a-zA-Z0-9]{10,15}$")
            If Len(Trim(txtCertificateno197.Text)) > 0 Then

                If Not (pattern.IsMatch(Trim(txtCertificateno197.Text))) Then
                    ShowMessage("Certificate no. should be allow 10 to 15 digit alpha-numeric value for example:1234AB56789ABCDEF", MessageBoxButtons.OK, sProdName, _
                                          MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                    txtCertificateno197.Focus()
                    Exit Function
                End If
            End If
            ' A challan serial must be present in the combo text. The balance checks below apply
            ' only when SelectedIndex is above 0.
            If Len(cmbChlnSerial.Text) < 1 Then
                ShowMessage("Kindly select challan serial number to save transaction", MessageBoxButtons.OK, sProdName, _
                            MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Function

            ElseIf (cmbChlnSerial.SelectedIndex > 0) Then
                ' When gCurrentTransaction is set, the value in TxtChallanAmount is allowed half a
                ' unit below zero: -0.4 passes and -0.6 is rejected.
                If Len(gCurrentTransaction) > 0 Then
                    If Val(TxtChallanAmount.Text) < -0.5 Then
                        ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, _
                            MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                Else
                    ' Otherwise, the annexure total and the challan amount captured on load are
                    ' both rounded to whole units before comparing. Math.Round uses banker's
                    ' rounding, so 10000.5 becomes 10000 and passes against 10000, while 10000.6
                    ' becomes 10001 and fails.
                    If Math.Round(Val(TextBox12.Text), 0) > Math.Round(Val(ChallanAmountOnLoad), 0) Then
                        ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, _
                            MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                End If
            End If

            ' Writes the rounded values back into the boxes, so later Val reads match the text.
            ' Values go to whole units when roundoffanxflag is set, and to roundingPoints decimal
            ' places otherwise.
            If roundoffanxflag Then
                TxtPaymentAmt.Text = Math.Round(Val(TxtPaymentAmt.Text), 0)
                TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 0)
                TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 0)
                TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 0)
                TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 0)
                TextBox6.Text = Math.Round(Val(TextBox6.Text), 0)
            Else

                TxtPaymentAmt.Text = Math.Round(Val(TxtPaymentAmt.Text), roundingPoints)
                TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), roundingPoints)
                TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), roundingPoints)
                TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), roundingPoints)
                TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), roundingPoints)
                TextBox6.Text = Math.Round(Val(TextBox6.Text), roundingPoints)

            End If

            ' FinY is tested here, while the other year rules use gCurrentFinyear. TDSAmtUser is
            ' reassigned from TxtTDSPres further down, so the stored TDS comes from that later
            ' pass.
            If Len(TxtTDSPres.Text) > 0 And FinY >= 2010 Then
                If roundoffanxflag Then
                    ObjTransactionRevised.TDSAmtUser = GetRoundvalue(ObjTransactionRevised.TDSAmtUser, 0)
                Else
                    ObjTransactionRevised.TDSAmtUser = GetRoundvalue(ObjTransactionRevised.TDSAmtUser, 4)

                End If
            End If

            ' A challan total of zero counts as a nil challan and needs some remark flag; a blank
            ' remark, after trimming, fails.
            If Val(txtTotChlnAmount.Text) = 0 And Len(Trim(CmbRemarks.Text)) = 0 Then
                ShowMessage("Flag in the remarks is mandatory in case of NIL challan.", MessageBoxButtons.OK, sProdName, _
                                       MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                CmbRemarks.Select()
                CmbRemarks.Focus()
                Exit Function
            End If
            'CBDT-change 
            iStrOrgType = String.Empty
            ' The deductor category for the current organisation is read once here and reused by
            ' the section-availability rules below.
            iStrOrgType = ClsDLDataManager.GetScalarValue("Select OrgType From OrganizationMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "'")

            ' From 2019 in 26Q, section 393(1)-6(ii) is accepted only for deductor category Q.
            If gCurrentFinyear >= 2019 And gCurrentFormCode = "26Q" And cmbOtherSectionCode.Text = "393(1)-6(ii)" And iStrOrgType <> "Q" Then
                ShowMessage("This section is not applicable for this deductor category", MessageBoxButtons.OK, sProdName, _
                                       MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                cmbOtherSectionCode.Select()
                cmbOtherSectionCode.Focus()
                Exit Function
            End If
            ' The not-filed-for-three-preceding-years checkbox is copied only for the
            ' cash-withdrawal sections; for other sections the object keeps whatever value it
            ' already held.
            If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") Then
                ObjTransactionRevised.IsNotFiledThreePreceeding = IIf(chkBox194N3Preceeding.Checked, True, False)
            End If
            If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") Then

                ' Categories L, N, T and F may not use the cash-withdrawal sections; any other
                ' category passes, including an empty result.
                Select Case iStrOrgType
                    Case "L", "N", "T", "F"
                        ShowMessage("This section is not applicable for this deductor category", MessageBoxButtons.OK, sProdName, _
                                               MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        cmbOtherSectionCode.Select()
                        cmbOtherSectionCode.Focus()
                        Exit Function
                End Select

            End If
            'CBDT-change 

            ObjTransactionRevised.Orgid = My.Settings.gCurrentOrgID
            ' The remark and audit fields are stamped here and again after the second rounding
            ' pass, with the same sources both times.
            ObjTransactionRevised.ReasonforNonDeduction = CmbRemarks.Text
            ObjTransactionRevised.LastUpdatedBy = My.Settings.gCurrentUserID
            ObjTransactionRevised.LastUpdatedOn = Now
            ObjTransactionRevised.BookEntry = Chkbookentry2.Checked

            ' Zero or unreadable payment text stops the save, since Val returns 0 for both.
            If Val(TxtPaymentAmt.Text) = 0 Then
                ShowMessage("Please enter the Amount of Payment", MessageBoxButtons.OK, sProdName, _
                             MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Function
            End If


            ' The fiscal window runs from 1 April of FinY to 31 March of FinY+1, built as
            ' day-month-year strings and parsed under the current culture. A date past the end
            ' falls into the empty first branch and is left unchanged. A date before the start is
            ' moved to 1 April and the save stops, so the user sees the corrected value.
            If DateTimePicker1.Value > Convert.ToDateTime("31-03-" & FinY + 1) Then
            ElseIf DateTimePicker1.Value < Convert.ToDateTime("1-04-" & FinY) Then
                DateTimePicker1.Value = Convert.ToDateTime("1-04-" & FinY)
                ShowMessage("Please enter the date in the Selected Financial Year", MessageBoxButtons.OK, sProdName, _
                             MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            Dim dfrom As Date
            ' Quarter start dates: quarter 1 gives 01/04 of gCurrentFinyear, and quarter 4 rolls
            ' into the next calendar year, so 2024 gives 01/01/2025. A quarter outside 1 to 4
            ' leaves dfrom at the default Date, so the check below never fails.
            Select Case gCurrentQuarter
                Case 1
                    dfrom = "01/04/" & gCurrentFinyear
                Case 2
                    dfrom = "01/07/" & gCurrentFinyear
                Case 3
                    dfrom = "01/10/" & gCurrentFinyear
                Case 4
                    dfrom = "01/01/" & gCurrentFinyear + 1
            End Select
            ' The deduction date in DateTimePicker2 is compared only against the quarter start.
            If DateTimePicker2.Value < Convert.ToDateTime(dfrom) Then


                ShowMessage("Date of deduction/collection should not be less than the date of quarter", MessageBoxButtons.OK, sProdName, _
                             MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                DateTimePicker2.Focus()
                Exit Function
            End If

            ' validTrans runs after all the field rules; if it fails, the form-level
            ' validtranscheck flag is set False before leaving.
            If validTrans() = False Then
                validtranscheck = False
                Exit Function
            End If


            ' Second rounding pass. It now also covers the two cash-withdrawal amounts, and uses 2
            ' places rather than roundingPoints when rounding off is disabled.
            If roundoffanxflag Then
                TxtPaymentAmt.Text = Math.Round(Val(TxtPaymentAmt.Text), 0)
                TxtPaymentAmtA.Text = Math.Round(Val(TxtPaymentAmtA.Text), 0)
                TxtPaymentAmtB.Text = Math.Round(Val(TxtPaymentAmtB.Text), 0)
                TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 0)
                TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 0)
                TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 0)
                TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 0)
                TextBox6.Text = Math.Round(Val(TextBox6.Text), 0)
            Else
                TxtPaymentAmt.Text = Math.Round(Val(TxtPaymentAmt.Text), 2)
                TxtPaymentAmtA.Text = Math.Round(Val(TxtPaymentAmtA.Text), 2)
                TxtPaymentAmtB.Text = Math.Round(Val(TxtPaymentAmtB.Text), 2)
                TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 2)
                TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 2)
                TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 2)
                TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 2)

                TextBox6.Text = Math.Round(Val(TextBox6.Text), 2)
            End If


            ' Amounts are read back from the boxes after rounding, so the object holds the figures
            ' shown on screen.
            ObjTransactionRevised.TDSAmtUser = Val(TxtTDSPres.Text)
            ObjTransactionRevised.SurchargeAmtUser = Val(TxtSurPres.Text)
            ObjTransactionRevised.ECAmtUser = Val(TxtECessPres.Text)
            ObjTransactionRevised.SHECAmtUser = Val(TxtSHECPres.Text)

            ' TDS then goes through GetRoundvalue at 0 or 2 places, matching the boxes.
            If Len(TxtTDSPres.Text) > 0 And FinY >= 2010 Then
                If roundoffanxflag Then
                    ObjTransactionRevised.TDSAmtUser = GetRoundvalue(ObjTransactionRevised.TDSAmtUser, 0)
                Else
                    ObjTransactionRevised.TDSAmtUser = GetRoundvalue(ObjTransactionRevised.TDSAmtUser, 2)

                End If
            End If


            ObjTransactionRevised.Orgid = My.Settings.gCurrentOrgID
            ObjTransactionRevised.ReasonforNonDeduction = CmbRemarks.Text
            ObjTransactionRevised.LastUpdatedBy = My.Settings.gCurrentUserID
            ObjTransactionRevised.LastUpdatedOn = Now
            ObjTransactionRevised.BookEntry = Chkbookentry2.Checked
            ' Re-tested after the two-place rounding: a payment of 0.004 becomes 0 here and is
            ' refused, even if it was nonzero at the earlier check.
            If Val(TxtPaymentAmt.Text) = 0 Then
                ShowMessage("Please enter the Amount of Payment", MessageBoxButtons.OK, sProdName, _
                             MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            ' The same fiscal window as above, applied to the date after the rounding steps.
            If DateTimePicker1.Value > Convert.ToDateTime("31-03-" & FinY + 1) Then
            ElseIf DateTimePicker1.Value < Convert.ToDateTime("1-04-" & FinY) Then
                DateTimePicker1.Value = Convert.ToDateTime("1-04-" & FinY)
                ShowMessage("Please enter the date in the Selected Financial Year", MessageBoxButtons.OK, sProdName, _
                             MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            Dim currentMonth As Integer = DateTimePicker1.Value.Month
            Dim deductedMonth As Integer = DateTimePicker2.Value.Month

            ' A deductee id is required. It is held on the object rather than on a control, so a
            ' missing deductee is only caught here.
            If ObjTransactionRevised.Deducteeid = "" Then
                ShowMessage("Incomplete data Please select the deductee", MessageBoxButtons.OK, sProdName, _
                            MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            ' Takes the first value from a fixed chain. An empty SelectOption gives SelectOption1;
            ' otherwise an empty SelectOption1 gives SelectOption2; otherwise an empty
            ' SelectOption2 gives SelectOption3; otherwise SelectOption itself is used. For
            ' example, SelectOption "X" with an empty SelectOption1 gives SelectOption2.
            ObjTransactionRevised.Option1 = IIf(SelectOption = "", SelectOption1, _
                                               IIf(SelectOption1 = "", SelectOption2, _
                                                IIf(SelectOption2 = "", SelectOption3, SelectOption)))

            ' ToString on SelectedValue throws when no challan item is selected, which ends in the
            ' outer Catch.
            ObjTransactionRevised.Challanid = cmbChlnSerial.SelectedValue.ToString()
            ObjTransactionRevised.TotalValueofPurchase = Val(TxtTotalValueofPurchase.Text)

            If gCurrentFormCode = "27Q" Then
                ' For 27Q and 27EQ, CheckBox2 takes precedence over CheckBox3 when setting
                ' SurchargeCheck. SurCheck2 and SurCheck3 are overwritten directly from the
                ' checkboxes further down, so only SurchargeCheck keeps the value chosen here.
                If CheckBox2.Checked Then
                    ObjTransactionRevised.SurCheck2 = True
                    ObjTransactionRevised.SurCheck3 = False
                    ObjTransactionRevised.SurchargeCheck = True
                ElseIf CheckBox3.Checked Then
                    ObjTransactionRevised.SurCheck2 = False
                    ObjTransactionRevised.SurCheck3 = True
                    ObjTransactionRevised.SurchargeCheck = True
                Else
                    ObjTransactionRevised.SurCheck2 = False
                    ObjTransactionRevised.SurCheck3 = False
                    ObjTransactionRevised.SurchargeCheck = False
                End If
                ObjTransactionRevised.CertificateNo = txtCertificateno197.Text
                Try
                    ' If SelectedValue cannot be assigned, an empty string is stored instead of
                    ' stopping the save.
                    ObjTransactionRevised.Natureofremittance = CmbtxtNatureRemittance.SelectedValue
                Catch ex As Exception
                    ObjTransactionRevised.Natureofremittance = ""
                End Try
                Try
                    ObjTransactionRevised.CountryMade = CmbtxtCountryremittance.SelectedValue
                Catch ex As Exception
                    ObjTransactionRevised.CountryMade = ""
                End Try

                ' With no DTAA rate chosen, the first item is selected, so SelectedItem is not
                ' Nothing when it is read.
                If CmbtxtTdsDTaa.SelectedIndex = -1 Then
                    CmbtxtTdsDTaa.SelectedIndex = 0
                End If
                ObjTransactionRevised.TDSDTAARate = CmbtxtTdsDTaa.SelectedItem.ToString
                ObjTransactionRevised.UNIACKNO = txtUniqAck15CA.Text

            ElseIf gCurrentFormCode = "27EQ" Then
                If CheckBox2.Checked Then
                    ObjTransactionRevised.SurCheck2 = True
                    ObjTransactionRevised.SurCheck3 = False
                    ObjTransactionRevised.SurchargeCheck = True
                ElseIf CheckBox3.Checked Then
                    ObjTransactionRevised.SurCheck2 = False
                    ObjTransactionRevised.SurCheck3 = True
                    ObjTransactionRevised.SurchargeCheck = True
                Else
                    ObjTransactionRevised.SurCheck2 = False
                    ObjTransactionRevised.SurCheck3 = False
                    ObjTransactionRevised.SurchargeCheck = False
                End If
                ObjTransactionRevised.CertificateNo = txtCertificateno197.Text
            Else
                ' Other form codes clear SurCheck2 and SurCheck3 but leave SurchargeCheck as the
                ' object already had it.
                ObjTransactionRevised.SurCheck2 = False
                ObjTransactionRevised.SurCheck3 = False
                ObjTransactionRevised.CertificateNo = txtCertificateno197.Text
            End If

            ' NewEditCheck 1 means insert, and only that value leads into the save block below.
            If NewtransationRevised = True Then
                NewEditCheck = 1
            Else
                NewEditCheck = 2
            End If

            ' The section combo's SelectedValue is stored, not its text; the totals go in from
            ' TextBox5 and TextBox6 as text.
            ObjTransactionRevised.SectionCode = cmbOtherSectionCode.SelectedValue
            ObjTransactionRevised.TotalTaxDeductedorCollected = TextBox5.Text
            ObjTransactionRevised.TotalTaxdeposited = TextBox6.Text
            ObjTransactionRevised.FormCode = gCurrentFormCode
            ObjTransactionRevised.Finyear = gCurrentFinyear
            ObjTransactionRevised.AmtPaidExeedOneCrore = Val(TxtPaymentAmtA.Text)
            ObjTransactionRevised.AmtPaidExeedTwentyLakh = Val(TxtPaymentAmtB.Text)


            ' Plain checkbox values; these replace the SurCheck2 and SurCheck3 settings made per
            ' form code above.
            ObjTransactionRevised.SurCheck2 = CheckBox2.Checked
            ObjTransactionRevised.SurCheck3 = CheckBox3.Checked

            ObjTransactionRevised.SurCheck4 = CheckBox4.Checked
            ObjTransactionRevised.SurCheck5 = CheckBox5.Checked
            ObjTransactionRevised.NonFiler206AB_CCA = NonFiler206AB_CCA.Checked
            ObjTransactionRevised.TaxCollectible206C = TaxCollectible206C.Checked
            ObjTransactionRevised.TaxDeductible206C = TaxDeductible206C.Checked
            ObjTransactionRevised.IsTDSliable27EQ = chkWhetherLibleTDS.Checked

            If NewEditCheck = 1 Then
                ObjTransactionRevised.CreatedBy = My.Settings.gCurrentUserID
                ObjTransactionRevised.Createdon = Now
                Dim MaxTransactionID As String
                ' The next Reliefreturn is the table-wide maximum plus one. An empty or NULL
                ' result becomes 0, so the first row gets 1, and a maximum of 41 gives 42. CInt
                ' converts the scalar text, and the sum is stored back into the String variable.
                MaxTransactionID = ClsDLDataManager.GetScalarValue("SELECT max(DeducteeTransactionsRevised.Reliefreturn) FROM DeducteeTransactionsRevised")
                MaxTransactionID = CInt(IIf(Len(MaxTransactionID) < 1, 0, MaxTransactionID)) + 1
                ObjTransactionRevised.Reliefreturn = MaxTransactionID
                ' A fresh GUID becomes the transaction id that every follow-up SQL statement below
                ' matches on.
                ObjTransactionRevised.transactionid = Guid.NewGuid().ToString()

                ObjTransactionRevised.TDSAmtUser = Val(TxtTDSPres.Text)
                ObjTransactionRevised.SurchargeAmtUser = Val(TxtSurPres.Text)
                ObjTransactionRevised.ECAmtUser = Val(TxtECessPres.Text)
                ObjTransactionRevised.SHECAmtUser = Val(TxtSHECPres.Text)
                ' DatePosted and DateTaxDeducted are built from the pickers' display text through
                ' ConvertDateForSQL.
                ObjTransactionRevised.DatePosted = ConvertDateForSQL(DateTimePicker1.Text)
                ObjTransactionRevised.DateTaxDeducted = ConvertDateForSQL(DateTimePicker2.Text)

                ' RecordFlag A is stored on the object and copied again into the follow-up update
                ' of the same row.
                ObjTransactionRevised.RecordFlag = "A"

                ' All follow-up statements run only after saveTransaction reports success, because
                ' they update the row it inserted.
                If ObjTransactionRevised.saveTransaction("fdf") = True Then
                    If Not (cmbChlnSerial.SelectedIndex = -1) Then
                        Dim toinsertChalSerial As String = ""

                        ' Links the transaction to its challan and serial, with quotes in the ids
                        ' doubled for the SQL literal. CInt throws on non-numeric serial text,
                        ' which lands in the outer Catch after the transaction row already exists.
                        toinsertChalSerial = "Insert into ChallanTranSerialRevised (ChallanID,ChallanSerial,TransactionID)"
                        toinsertChalSerial = toinsertChalSerial & " values('" & cmbChlnSerial.SelectedValue.ToString().Replace("'", "''") & "',"
                        toinsertChalSerial = toinsertChalSerial & " " & CInt(cmbChlnSerial.Text.ToString) & ",'" & ObjTransactionRevised.transactionid.ToString().Replace("'", "''") & "')"

                        ClsDLDataManager.executequery(toinsertChalSerial, True)

                        '****** Update DeducteeMasterRevised NEW ALL ENTRY IN DeducteeMasterRevised *********
                        Dim iflag As Integer = 0
                        Dim iStrsql1 As String = String.Empty
                        ' Counts quarter-specific deductee rows for this organisation and
                        ' deductee; Val turns an empty scalar into 0, which counts as absent.
                        iStrsql1 = "Select Count(*) from DeducteeMasterRevised where orgid='" & My.Settings.gCurrentOrgID & "' "
                        iStrsql1 += " and DeducteeID='" & ObjTransactionRevised.Deducteeid.ToString().Replace("'", "''") & "' and Quarter=" & gCurrentQuarter & " "
                        iflag = CInt(Val(ClsDLDataManager.GetScalarValue(iStrsql1)))
                        iStrsql1 = ""
                        If iflag <= 0 Then
                            ' Copies the deductee from DeducteeMaster into DeducteeMasterRevised
                            ' for the current quarter, with RecordFlag O and the creator stamped
                            ' as both creator and last updater. If the source row is missing, the
                            ' INSERT...SELECT copies nothing.
                            iStrsql1 = "Insert into DeducteeMasterRevised (Orgid,DeducteeId,DeducteeCode,LastName,FirstName,MiddleName,"
                            iStrsql1 += " FlatNo,Premises,Road,Area,City,State,PinCode,Pan,DateofJoining,RetirementDate,"
                            iStrsql1 += " DateofBirth,Gender,FatherName,EmailId,Designation,Occupation,Recpttype,CreatedBy,CreatedOn,"
                            iStrsql1 += " LastUpdatedBy,LastUpdatedOn,RecState,DeducteeType,RecordFlag,Quarter) "
                            iStrsql1 += " Select Orgid,DeducteeId,DeducteeCode,LastName,FirstName,MiddleName,"
                            iStrsql1 += " FlatNo,Premises,Road,Area,City,State,PinCode,Pan,DateofJoining,RetirementDate,"
                            iStrsql1 += " DateofBirth,Gender,FatherName,EmailId,Designation,Occupation,Recpttype,"
                            iStrsql1 += " '" & ObjTransactionRevised.CreatedBy & "' as CreatedBy , '" & ConvertDateForSQL(ObjTransactionRevised.Createdon) & "' as CreatedOn,"
                            iStrsql1 += " '" & ObjTransactionRevised.CreatedBy & "' as LastUpdatedBy , '" & ConvertDateForSQL(ObjTransactionRevised.Createdon) & "' as LastUpdatedOn,"
                            iStrsql1 += " RecState,DeducteeType,'O' as RecordFlag ," & gCurrentQuarter & " as Quarter "
                            iStrsql1 += " from DeducteeMaster where orgid='" & My.Settings.gCurrentOrgID & "' "
                            iStrsql1 += " and DeducteeID='" & ObjTransactionRevised.Deducteeid.ToString().Replace("'", "''") & "' "
                            Try
                                ' An insert failure is logged and swallowed, so the remaining
                                ' follow-up statements still run.
                                ClsDLDataManager.executequery(iStrsql1, True)
                            Catch ex As Exception
                                Clslogger.LogInfo("Error in insert DDMRevised Form frmothersectionCalculationRevised ")
                            End Try
                        End If

                        Dim iStrRecptType As String = RepientType.GetRecptType(Val(CboDeDeducteeName.SelectedValue.ToString()))
                        Dim iEnumIndex As Integer = RepientType.GetRecptTypeIndex(iStrRecptType)
                        Dim iRecType As Integer
                        ' Recipient-type index 2 or 9 maps to DDTypeT 1; every other index maps to
                        ' 2.
                        Select Case iEnumIndex
                            Case 2, 9
                                iRecType = 1
                            Case Else
                                iRecType = 2
                        End Select


                        Dim MaxDDChallanID As String
                        ' The next deductee sequence number within the selected challan is the
                        ' highest nonzero value plus one, or 1 when none exists; rows holding NULL
                        ' or 0 are ignored.
                        MaxDDChallanID = ClsDLDataManager.GetScalarValue("Select Max(DD_FVU_dd_sequenceno) from DeducteeTransactionsRevised where Challanid =  '" & cmbChlnSerial.SelectedValue.ToString().Replace("'", "''") & "' and isnull(DD_FVU_dd_sequenceno,0)<> 0 ")
                        MaxDDChallanID = CInt(IIf(Len(MaxDDChallanID) < 1, 0, MaxDDChallanID)) + 1

                        Dim toinsertChalSerial1 As String = ""


                        ' Stamps the new row with the challan and deductee sequence numbers,
                        ' quarter, recipient type, deductee name and the uppercased, trimmed PAN,
                        ' limited to the current financial year.
                        toinsertChalSerial1 = "Update DeducteeTransactionsRevised set Finyear=" & gCurrentFinyear & ", "
                        toinsertChalSerial1 = toinsertChalSerial1 & " DD_FVU_ch_sequenceno =  " & CInt(cmbChlnSerial.Text.ToString) & " ,"
                        toinsertChalSerial1 = toinsertChalSerial1 & " DD_FVU_dd_sequenceno =" & MaxDDChallanID & " , "
                        toinsertChalSerial1 = toinsertChalSerial1 & " DDQtr=" & gCurrentQuarter & ",  "
                        toinsertChalSerial1 = toinsertChalSerial1 & " DDTypeT=" & iRecType & ", "
                        toinsertChalSerial1 = toinsertChalSerial1 & " DDNameT='" & CboDeDeducteeName.Text.ToString.Replace("'", "''") & "' , "
                        toinsertChalSerial1 = toinsertChalSerial1 & " Challanid =  '" & cmbChlnSerial.SelectedValue.ToString().Replace("'", "''") & "', "
                        toinsertChalSerial1 = toinsertChalSerial1 & " RecordFlag='" & ObjTransactionRevised.RecordFlag.ToString() & "' , "
                        toinsertChalSerial1 = toinsertChalSerial1 & " PanNoRv='" & Trim(CboDeducteePAN.Text.ToString.ToUpper).Replace("'", "''") & "'"
                        toinsertChalSerial1 = toinsertChalSerial1 & " where Transactionid = '" & ObjTransactionRevised.transactionid.ToString() & "' "
                        toinsertChalSerial1 = toinsertChalSerial1 & " and Finyear = " & gCurrentFinyear & " "
                        ClsDLDataManager.executequery(toinsertChalSerial1, True)

                        Dim toinsertChalSerialEmail As String = ""


                        ' Contact details go in a separate update, trimmed and quote-doubled, for
                        ' every new record whether or not the 27Q contact notice was shown.
                        toinsertChalSerialEmail = "Update DeducteeTransactionsRevised set EmailId='" & txtDedEmailId.Text.Trim().Replace("'", "''") & "', "
                        toinsertChalSerialEmail = toinsertChalSerialEmail & " DedAddress =  '" & txtDedAddress.Text.Trim().Replace("'", "''") & "' ,"
                        toinsertChalSerialEmail = toinsertChalSerialEmail & " DedContact =  '" & txtDedContactNo.Text.Trim().Replace("'", "''") & "', "
                        toinsertChalSerialEmail = toinsertChalSerialEmail & " DedTIN='" & txtDedTIN.Text.Trim().Replace("'", "''") & "'"
                        toinsertChalSerialEmail = toinsertChalSerialEmail & " where Transactionid = '" & ObjTransactionRevised.transactionid.ToString() & "' "
                        toinsertChalSerialEmail = toinsertChalSerialEmail & " and Finyear = " & gCurrentFinyear & " "
                        ClsDLDataManager.executequery(toinsertChalSerialEmail, True)
                    End If

                    ' DoEvents lets pending window messages run before and after the modal
                    ' message.
                    Application.DoEvents()
                    ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                    ' SaveData becomes True here. If a later step throws, the outer Catch sets it
                    ' back to False even though the row is already saved.
                    SaveData = True
                    Application.DoEvents()
                    ' Refreshes the deductee grid for the selected challan and the current year.
                    frmDeducteeinfo.FillDeducteeGrid(My.Settings.gCurrentOrgID, cmbChlnSerial.SelectedValue, gCurrentFinyear, sFSelDDR)
                    ' When the deductee combo's value is still a DataRowView, its ToString is the
                    ' type name, and the function leaves with True without replacing the object.
                    If CboDeducteeCode.SelectedValue.ToString = "System.Data.DataRowView" Then Exit Function

                    ' A new transaction object for the same deductee replaces the saved one, so
                    ' the next entry starts from a fresh object.
                    ObjTransactionRevised = New DataAccessLayer.ClsDLTransaction(My.Settings.gCurrentOrgID, CboDeducteeCode.SelectedValue, True, gCurrentFinyear)
                    ' With SaveandNext set, the fields keep their values; otherwise the form is
                    ' blanked and the object re-bound for a new entry.
                    If SaveandNext = True Then
                    Else
                        NewEditCheck = 1
                        BlankControlAfterSave()
                        SetAssingnobject()
                    End If
                    '------NEW Save and next call the function for show challan amount
                    GetChallanValue()
                Else
                    ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, _
                        MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                    ' After a failed save a new GUID is assigned, so a retry does not reuse the id
                    ' from the failed attempt.
                    ObjTransactionRevised.transactionid = Guid.NewGuid().ToString()
                End If
            End If
        Catch ex As Exception
            ' Any exception in validation, SQL or the refresh ends here with False, a user message
            ' from getErrorMsg and a log entry.
            SaveData = False
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Function

End Class
