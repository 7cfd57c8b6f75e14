' Validates one tax-deduction transaction entered on this revised calculation form and, if it
' passes, stores the transaction and its supporting rows. SaveData runs a long chain of guard
' checks keyed on the global form code, the financial year, the section code, the remark flag, PAN
' placeholder values and the transaction date. The first check that fails shows a message and
' returns False. Values that pass are rounded, copied into the shared ObjTransactionRevised object
' and, for a new transaction, saved. Challan-serial, deductee-master and sequence rows are then
' written with direct SQL. Option Compare Text makes every string comparison in this file
' case-insensitive, so "c" satisfies a check for "C".
Option Compare Text
Imports System.Windows.Forms.Screen
Imports DataAccessLayer.ClsDLDataManager
Imports System.Convert
Imports Telerik.WinControls.UI
Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits RadForm

    ''' <summary>
    ''' Returns True only after a new transaction is saved and its follow-up rows are written; every
    ''' early exit leaves the False set on the first line. When NewtransationRevised is False, the
    ''' checks and object assignments still run, but nothing is written here and the result stays
    ''' False. Any exception lands in the outer Catch, which also returns False.
    ''' </summary>
    Private Function SaveData() As Boolean
        Try
            SaveData = False
            ' Remark Y on the listed sections forces a nil deduction, so both the applied rate and
            ' the TDS amount must read zero. Val treats blank or non-numeric text as 0, so an
            ' empty box passes this check.
            If CmbRemarks.Text = "Y" And (cmbOtherSectionCode.Text = "194" Or cmbOtherSectionCode.Text = "194A" Or cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BA" Or cmbOtherSectionCode.Text = "194BB" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194BP" Or cmbOtherSectionCode.Text = "194C" Or cmbOtherSectionCode.Text = "194D" Or cmbOtherSectionCode.Text = "194EE" Or cmbOtherSectionCode.Text = "194G" Or cmbOtherSectionCode.Text = "194H" Or cmbOtherSectionCode.Text = "194I" Or cmbOtherSectionCode.Text = "194J" Or cmbOtherSectionCode.Text = "194LA") Then
                If Val(txtOtherRateTDSOth.Text) <> 0 Or Val(TxtTDSPres.Text) <> 0 Then
                    ShowMessage("TDS Rate and Amount Must be ZERO.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Exit Function
                End If
            End If

            ' Certificate rules differ by form. For 24Q, remark A or B always needs the section
            ' 197 certificate number; other forms are handled in the Case Else.
            Select Case gCurrentFormCode
                Case "24Q"
                    If (CmbRemarks.Text = "A" Or CmbRemarks.Text = "B") And Len(Trim(txtCertificateno197.Text)) <= 0 Then
                        ShowMessage("Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        txtCertificateno197.Focus()
                        Exit Function
                    End If
                Case Else
                    ' Comparing a Date with a string literal converts the literal using the
                    ' current culture. The messages elsewhere read these literals as
                    ' day/month/year, so the cutoffs hold only where the culture parses them in
                    ' that order. From financial year 2024 onward, on or after the cutoff, remark
                    ' A needs a certificate only for a lower, non-zero rate. For example, applied
                    ' 1 against act 2 requires one, while applied 0 or applied 2 does not.
                    If gCurrentFinyear >= 2024 And DateTimePicker1.Value >= "01/10/2024" Then
                        If CmbRemarks.Text = "A" And Val(txtOtherRateTDSOth.Text) < Val(txtOtherRateTDSAct.Text) And Val(txtOtherRateTDSOth.Text) > 0 And Len(Trim(txtCertificateno197.Text)) <= 0 Then
                            ShowMessage("Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            txtCertificateno197.Focus()
                            Exit Function
                        End If
                    Else
                        ' For earlier years, or dates before that cutoff, remark A always requires
                        ' the certificate number, whatever the rates.
                        If CmbRemarks.Text = "A" And Len(Trim(txtCertificateno197.Text)) <= 0 Then
                            ShowMessage("Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            txtCertificateno197.Focus()
                            Exit Function
                        End If
                    End If

            End Select

            ' For 24Q from financial year 2010, a PAN placeholder requires both a deduction of at
            ' least 20% and remark C, checked in that order.
            If gCurrentFinyear >= 2010 Then
                If gCurrentFormCode = "24Q" Then
                    If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                        Dim TaxPercentvalue As Double = 0
                        TaxPercentvalue = 0
                        ' Example: a payment of 50000 gives a floor of 10000, so a TDS of 9999 is
                        ' rejected and 10000 passes.
                        TaxPercentvalue = Val(TxtPaymentAmt.Text) * 0.2
                        If Val(TxtTDSPres.Text) < TaxPercentvalue Then
                            ShowMessage("In case of " + CboDeducteePAN.Text.ToString.ToUpper() + " tax need to be deducted at the rate of 20% or more", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            Exit Function
                        End If
                        If CmbRemarks.Text <> "C" Then
                            ShowMessage("In case of " + CboDeducteePAN.Text.ToString.ToUpper() + " Please Select the ""C"" in Reasons", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            Exit Function
                        End If
                    End If
                End If
            End If

            ' Checks specific to 27Q. Country of residence is mandatory, and either an empty
            ' selection or blank text fails.
            If gCurrentFormCode = "27Q" Then

                If CmbtxtCountryremittance.SelectedIndex = -1 Or Len(Trim(CmbtxtCountryremittance.Text)) <= 0 Then ' Added New Required Field CBO Country of Remittance 
                    ShowMessage("Country of residence of deductee is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    CmbtxtCountryremittance.Focus()
                    Exit Function
                End If

                ' The acknowledgement number is optional, but once it is non-blank its trimmed
                ' length must be 12 to 15 characters; 11 or 16 characters are rejected.
                If txtUniqAck15CA.Text.Trim.Length > 0 Then
                    If txtUniqAck15CA.Text.Trim.Length < 12 Or txtUniqAck15CA.Text.Trim.Length > 15 Then
                        ShowMessage("Unique Acknolwedgement number length should be between 12-15", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        txtUniqAck15CA.Select()
                        Exit Function
                    End If
                End If

                ' For the listed nature-of-remittance codes, a PAN placeholder with any blank
                ' contact or identification field only shows a message. No Exit follows, so the
                ' save continues.
                If gCurrentFinyear >= 2016 Then
                    If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                        If txtDedAddress.Text = String.Empty Or txtDedContactNo.Text = String.Empty Or txtDedEmailId.Text = String.Empty Or txtDedTIN.Text = String.Empty Then
                            If CmbtxtNatureRemittance.SelectedValue = 27 Or CmbtxtNatureRemittance.SelectedValue = 49 Or CmbtxtNatureRemittance.SelectedValue = 21 Or CmbtxtNatureRemittance.SelectedValue = 52 Or CmbtxtNatureRemittance.SelectedValue = 31 Then
                                ShowMessage("EmailId, Contact Number, Address,Tax Identification Number /Unique identification number of deductee is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                        End If
                    End If
                End If

                ' On 27Q, any PAN placeholder must carry remark C.
                If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                    If CmbRemarks.Text <> "C" Then
                        ShowMessage("In case of " + CboDeducteePAN.Text.ToString.ToUpper() + " Please Select the ""C"" in Reasons", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        Exit Function
                    End If
                End If

                ' Cash-withdrawal columns A and B may equal the payment amount but not exceed it.
                ' With a payment of 100, column A at 150 is rejected and column A at 100 passes.
                ' Column B is checked only from financial year 2020.
                If (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") And (gCurrentFinyear >= 2019) And Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                    ShowMessage("Cash withdrawal in excess of Rs. 1 crore (720A) should be less than Amount of Payment/Credit (721)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    TxtPaymentAmt.Focus()
                    Exit Function
                End If

                If (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") And (gCurrentFinyear >= 2020) And Convert.ToDouble(Val(TxtPaymentAmtB.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                    ShowMessage("Cash withdrawal in excess of Rs. 20 lakhs (720B) should be less than Amount of Payment/Credit (721)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    TxtPaymentAmt.Focus()
                    Exit Function
                End If
            End If

            ' Section start-date checks: a transaction dated before a section's cutoff is
            ' rejected. Select Case takes the first matching Case, so a code listed in an earlier
            ' Case never reaches a later Case that also names it.
            Select Case cmbOtherSectionCode.Text
                Case "194LBA(a)", "194LBA(b)", "194LBA(c)", "194NF"
                    If DateTimePicker1.Value < "01/04/2020" Then
                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-Apr-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Exit Function
                    End If
                Case "194DA", "194LBA(1)", "194LBA(2)"
                    If DateTimePicker1.Value < "01/10/2014" Then
                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-Oct-2014  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Exit Function
                    End If
                Case "194LBB", "194LBA(3)", "192A"
                    If DateTimePicker1.Value < "01/06/2015" Then
                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-Jun-2015  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Exit Function
                    End If
                Case "MA", "MB", "MC", "MD", "ME", "MF", "MG", "MH", "MI", "MJ"
                    If DateTimePicker1.Value < "01/04/2025" Then
                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-Apr-2025  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Exit Function
                    End If
                Case "194LBC", "194LBC(2)", "L", "M", "N"
                    If DateTimePicker1.Value < "01/06/2016" Then
                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-Jun-2016  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Exit Function
                    End If
                ' For 194IB and several cases below, the date cutoff applies only on form 26Q; on
                ' other forms these sections pass this block unchecked.
                Case "194IB"
                    If gCurrentFormCode = "26Q" Then
                        If DateTimePicker1.Value < "01/06/2017" Then
                            ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-Jun-2017  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            Exit Function
                        End If
                    End If
                Case "194IC"
                    If gCurrentFormCode = "26Q" Then
                        If DateTimePicker1.Value < "01/04/2017" Then
                            ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-April-2017  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            Exit Function
                        End If
                    End If
                ' On 26Q, 194M and 194N share one cutoff and 194NC has a later one. On 27Q, 194N
                ' uses the same cutoff as on 26Q.
                Case "194M", "194N", "194NC"
                    If gCurrentFormCode = "26Q" Then
                        If (cmbOtherSectionCode.Text = "194M" Or cmbOtherSectionCode.Text = "194N") Then
                            If DateTimePicker1.Value < "01/09/2019" Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-September-2019  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                Exit Function
                            End If
                        End If
                    End If
                    If gCurrentFormCode = "26Q" Then
                        If (cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NFT") Then
                            If DateTimePicker1.Value < "01/04/2023" Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-April-2023  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                Exit Function
                            End If
                        End If
                    End If
                    If gCurrentFormCode = "27Q" Then
                        If cmbOtherSectionCode.Text = "194N" Then
                            If DateTimePicker1.Value < "01/09/2019" Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-September-2019  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                Exit Function
                            End If
                        End If
                    End If

                Case "194NF"
                    If gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q" Then
                        If cmbOtherSectionCode.Text = "194NF" Then
                            If DateTimePicker1.Value < "01/04/2020" Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-April-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                Exit Function
                            End If
                        End If
                    End If

                Case "194K"
                    If gCurrentFormCode = "26Q" Then
                        If cmbOtherSectionCode.Text = "194K" Then
                            If DateTimePicker1.Value < "01/04/2020" Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-April-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                Exit Function
                            End If
                        End If
                    End If

                Case "194O"
                    If gCurrentFormCode = "26Q" Then
                        If cmbOtherSectionCode.Text = "194O" Then
                            If DateTimePicker1.Value < "01/10/2020" Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-October-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                Exit Function
                            End If
                        End If
                    End If

                Case "94P"
                    If gCurrentFormCode = "24Q" Then
                        If cmbOtherSectionCode.Text = "94P" Then
                            If DateTimePicker1.Value < "01/04/2021" Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-April-2021  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                Exit Function
                            End If
                        End If
                    End If
                Case "194Q"
                    If gCurrentFormCode = "26Q" Then
                        If cmbOtherSectionCode.Text = "194Q" Then
                            If DateTimePicker1.Value < "01/07/2021" Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-July-2021  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                Exit Function
                            End If
                        End If
                    End If
                Case "194R"
                    If gCurrentFormCode = "26Q" Then
                        If cmbOtherSectionCode.Text = "194R" Then
                            If DateTimePicker1.Value < "01/07/2022" Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                Exit Function
                            End If
                        End If
                    End If
                Case "194RP"
                    If gCurrentFormCode = "26Q" Then
                        If cmbOtherSectionCode.Text = "194RP" Then
                            If DateTimePicker1.Value < "01/07/2022" Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                Exit Function
                            End If
                        End If
                    End If
                Case "194S"
                    If gCurrentFormCode = "26Q" Then
                        If cmbOtherSectionCode.Text = "194S" Then
                            If DateTimePicker1.Value < "01/07/2022" Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                Exit Function
                            End If
                        End If
                    End If
                Case "194SP"
                    If gCurrentFormCode = "26Q" Then
                        If cmbOtherSectionCode.Text = "194SP" Then
                            If DateTimePicker1.Value < "01/07/2022" Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                Exit Function
                            End If
                        End If
                    End If
                Case "194BA", "194B", "194BA", "194BB"
                    If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Then
                        If cmbOtherSectionCode.Text = "194BA" Or cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BA" Or cmbOtherSectionCode.Text = "194BB" Then
                            If DateTimePicker1.Value < "01/04/2023" Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-April-2023  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                Exit Function
                            End If
                        End If
                    End If
                Case Else
            End Select

            ' Remark C belongs to PAN placeholders. With a placeholder, 27Q section 194LC still
            ' rejects C for dates from the cutoff onward. With any other PAN text, C is refused on
            ' every form.
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                If CmbRemarks.Text = "C" And cmbOtherSectionCode.Text = "194LC" And gCurrentFormCode = "27Q" And DateTimePicker1.Value >= "01/10/2014" Then
                    ShowMessage(cmbOtherSectionCode.Text + " Remarks C is not applicable on Date 01/10/2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                    Exit Function
                End If
            Else
                If CmbRemarks.Text = "C" And gCurrentFormCode = "27Q" Then
                    ShowMessage("Remarks C is not applicable in valid pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                    Exit Function
                ElseIf CmbRemarks.Text = "C" Then
                    ShowMessage("Remarks C is not applicable in valid pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                    Exit Function
                End If
            End If

            ' Deposit is compared against the amount deducted. The four listed sections only need
            ' a non-zero deposit. Every other section needs the deposit to equal the deducted
            ' total as Val reads them, so 100 and 100.00 match while 100 and 99.99 do not. Trim
            ' lets a padded section code still match.
            Select Case cmbOtherSectionCode.Text.Trim
                Case "194BP", "194BAP", "194RP", "194SP"
                    If Val(TextBox6.Text) = 0 Then
                        ShowMessage("Total tax deposit should be greater than zero.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        TextBox6.Select()
                        Exit Function
                    End If
                Case Else
                    If Val(TextBox6.Text) <> Val(TextBox5.Text) Then
                        ShowMessage("Total tax deposit should be equal to total tax deducted.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        TextBox6.Select()
                        Exit Function
                    End If
            End Select

            ' Second pass of remark and cash-withdrawal rules for each form. On 27Q from 2023,
            ' remarks N and M are limited to 194NC and 194NFT unless the section is 194N.
            Select Case gCurrentFormCode
                Case "27Q"

                    If (cmbOtherSectionCode.Text) <> "194N" Then
                        If ((CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text) <> "194NC" And (cmbOtherSectionCode.Text) <> "194NFT") Then
                            If gCurrentFinyear >= 2023 Then
                                ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194NC ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                                Exit Function
                            End If
                        End If

                    End If

                    If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 And Convert.ToDouble(TxtTDSPres.Text) > 0 Then
                        ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        TxtTDSPres.Focus()
                        Exit Function
                    End If

                    ' From 2019, remark N is accepted only with 194N or 194NC.
                    If (CmbRemarks.Text = "N") And (cmbOtherSectionCode.Text) <> "194NC" And (cmbOtherSectionCode.Text) <> "194N" Then
                        If gCurrentFinyear >= 2019 Then
                            ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194N ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                            Exit Function
                        End If
                    End If

                    ' Remark N on 194N records a non-deduction, so any positive TDS is rejected.
                    If CmbRemarks.Text = "N" And cmbOtherSectionCode.Text = "194N" And gCurrentFinyear >= 2019 And Convert.ToDouble(TxtTDSPres.Text) > 0 Then
                        ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        TxtTDSPres.Focus()
                        Exit Function
                    End If

                    ' Repeats the column A and B limits against the payment amount, with messages
                    ' worded for this path.
                    If (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") And (gCurrentFinyear >= 2019) And Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                        ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore (720C) should be less than Amount of Payment/Credit (721)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        TxtPaymentAmt.Focus()
                        Exit Function
                    End If

                    If (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") And (gCurrentFinyear >= 2020) And Convert.ToDouble(Val(TxtPaymentAmtB.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                        ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs (720B) should be less than Amount of Payment/Credit (721)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        TxtPaymentAmt.Focus()
                        Exit Function
                    End If

                ' Rules for 26Q. From financial year 2015, section 194DA with remark B needs a
                ' certificate number for dates from the cutoff onward.
                Case "26Q"

                    If gCurrentFinyear >= 2015 Then
                        If cmbOtherSectionCode.Text = "194DA" And CmbRemarks.Text = "B" Then
                            If DateTimePicker1.Value >= "01/10/2015" Then
                                If Len(Trim(txtCertificateno197.Text)) <= 0 Then
                                    ShowMessage("Certificate no. is mandatory.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    txtCertificateno197.Focus()
                                    Exit Function
                                End If
                            End If
                        End If
                    End If

                    ' PAN placeholders must use remark C on 26Q as well.
                    If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                        If CmbRemarks.Text <> "C" Then
                            ShowMessage("In case of " + CboDeducteePAN.Text.ToString.ToUpper() + " Please Select the ""C"" in Reasons", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                            Exit Function
                        End If
                    End If

                    ' Remark R is tied to 194A only for years strictly after 2017, so 2017 itself
                    ' is exempt.
                    If CmbRemarks.Text = "R" And cmbOtherSectionCode.Text <> "194A" And gCurrentFinyear > 2017 Then
                        ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194A ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        Exit Function
                    End If

                    ' The remark checks that follow run in order, and the first one that fires
                    ' decides the message. For example, remark M on section 194A in 2023 is caught
                    ' here with the 194NC wording, before the 194NF and 194NFT wordings below are
                    ' reached.
                    If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text) <> "194N" And (cmbOtherSectionCode.Text) <> "194NC" And (cmbOtherSectionCode.Text) <> "194NF" And (cmbOtherSectionCode.Text) <> "194NFT" And gCurrentFinyear >= 2023 Then
                        ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194NC ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        Exit Function
                    End If

                    ' Example: remark M on 194N in financial year 2020 passes the 2023-only check
                    ' above but is stopped here, since from 2019 M is limited to 194NF and 194NFT.
                    If CmbRemarks.Text = "M" And cmbOtherSectionCode.Text <> "194NF" And (cmbOtherSectionCode.Text) <> "194NFT" And gCurrentFinyear >= 2019 Then
                        ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194NF ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        Exit Function
                    End If

                    If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text) <> "194N" And (cmbOtherSectionCode.Text) <> "194NC" And (cmbOtherSectionCode.Text) <> "194NF" And (cmbOtherSectionCode.Text) <> "194NFT" And gCurrentFinyear >= 2023 Then
                        ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194NFT ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        Exit Function
                    End If

                    If CmbRemarks.Text = "M" And (cmbOtherSectionCode.Text) <> "194NF" And (cmbOtherSectionCode.Text) <> "194NFT" And gCurrentFinyear >= 2019 Then
                        ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194NFT ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        Exit Function
                    End If

                    ' From 2019, remark N needs 194N or 194NC; for example, N on 194NF in 2020 is
                    ' stopped here.
                    If CmbRemarks.Text = "N" And cmbOtherSectionCode.Text <> "194N" And (cmbOtherSectionCode.Text) <> "194NC" And gCurrentFinyear >= 2019 Then
                        ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194N ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        Exit Function
                    End If

                    If CmbRemarks.Text = "M" And cmbOtherSectionCode.Text <> "194NF" And (cmbOtherSectionCode.Text) <> "194NFT" And gCurrentFinyear >= 2019 Then
                        ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194NF ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        Exit Function
                    End If

                    ' A non-deduction remark on its matching section means TDS must be zero. As on
                    ' 27Q, the conversion runs for every 26Q transaction reaching this line, so
                    ' the TDS text must be numeric.
                    If CmbRemarks.Text = "N" And cmbOtherSectionCode.Text = "194N" And (gCurrentFinyear >= 2019) And Convert.ToDouble(TxtTDSPres.Text) > 0 Then
                        ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        TxtTDSPres.Focus()
                        Exit Function
                    End If

                    If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And cmbOtherSectionCode.Text = "194NC" And cmbOtherSectionCode.Text = "194NFT" And gCurrentFinyear >= 2023 And Convert.ToDouble(TxtTDSPres.Text) > 0 Then
                        ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        TxtTDSPres.Focus()
                        Exit Function
                    End If

                    ' Remark M on 194NF likewise requires zero TDS.
                    If CmbRemarks.Text = "M" And cmbOtherSectionCode.Text = "194NF" And (gCurrentFinyear >= 2019) And Convert.ToDouble(TxtTDSPres.Text) > 0 Then
                        ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        TxtTDSPres.Focus()
                        Exit Function
                    End If

                    ' Column A must stay within the payment amount for 194N, and from 2023 also
                    ' for 194NC and 194NFT.
                    If cmbOtherSectionCode.Text = "194N" And gCurrentFinyear >= 2019 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            ShowMessage("Cash withdrawal in excess of Rs. 1 crore (419A) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If

                    If (cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            ShowMessage("Cash withdrawal in excess of Rs. 1 crore (419A) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If

                    If cmbOtherSectionCode.Text = "194NF" And gCurrentFinyear >= 2019 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore (419C) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If

                    ' For 194NC and 194NFT, column B is compared with the payment only when column
                    ' A is zero. With A at 500 and B above the payment, this check does not fire.
                    If (cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 Then
                        If (Convert.ToDouble(Val(TxtPaymentAmtA.Text)) = 0) Then
                            If Convert.ToDouble(Val(TxtPaymentAmtB.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                                ShowMessage("Cash withdrawal in excess of Rs. 20 lakhs (419B) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                TxtPaymentAmt.Focus()
                                Exit Function
                            End If
                        End If
                    End If

                    ' For 194NF, column B is checked from 2020 whatever column A holds.
                    If cmbOtherSectionCode.Text = "194NF" And gCurrentFinyear >= 2020 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtB.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs (419B) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If
                ' For every other form code, remark B means no tax at all, so TDS, surcharge, both
                ' cess amounts and TextBox12 must all read zero.
                Case Else
                    If CmbRemarks.Text = "B" And (Val(TxtTDSPres.Text) <> 0 Or Val(TxtSurPres.Text) <> 0 Or Val(TxtECessPres.Text) <> 0 Or Val(TxtSHECPres.Text) <> 0 Or Val(TextBox12.Text) <> 0) Then
                        ShowMessage("There should be no deduction of TAX.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        TxtTDSPres.Focus()
                        Exit Function
                    End If
            End Select
            ' Anchored pattern: the whole trimmed certificate number must be 10 to 15 ASCII
            ' letters or digits. "1234AB567C" passes, while a value with a hyphen or space, or
            ' with only 9 characters, fails. The check applies only when the box is non-blank.
            Dim numbercheck As New System.Text.RegularExpressions.Regex("^[a-zA-Z0-9]{10,15}$")

            If Len(Trim(txtCertificateno197.Text)) > 0 Then
                If Not numbercheck.IsMatch(Trim(txtCertificateno197.Text)) Then
                    ShowMessage("Certificate no. should be allow 10 digit alpha-numeric value for example:1234AB567C", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    txtCertificateno197.Focus()
                    Exit Function
                End If
            End If

            ' From 2017, 27EQ applies the same PAN-placeholder rule for remark C.
            If gCurrentFormCode = "27EQ" And gCurrentFinyear >= 2017 Then
                If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                    If CmbRemarks.Text <> "C" Then
                        ShowMessage("In case of " + CboDeducteePAN.Text.ToString.ToUpper() + " Please Select the ""C"" in Reasons", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                        Exit Function
                    End If
                End If
            End If

            ' Challan serial text must be present; the saved Challanid further down comes from
            ' this combo's SelectedValue.
            If Len(cmbChlnSerial.Text) < 1 Then
                ShowMessage("Kindly select challan serial number to save transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Exit Function
            End If

            ' Overrun checks run only when an item past index 0 is selected. When
            ' gCurrentTransaction is non-empty, the remaining amount in TxtChallanAmount may go as
            ' low as -0.5 as rounding slack, so -0.4 passes and -0.6 fails. Otherwise TextBox12
            ' and ChallanAmountOnLoad are compared after rounding to whole units, so 1000.4
            ' against 1000 passes and 1000.6 does not.
            If cmbChlnSerial.SelectedIndex > 0 Then
                If Len(gCurrentTransaction) > 0 Then
                    If Val(TxtChallanAmount.Text) < -0.5 Then
                        ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Exit Function
                    End If
                Else
                    If Math.Round(Val(TextBox12.Text), 0) > Math.Round(Val(ChallanAmountOnLoad), 0) Then
                        ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        Exit Function
                    End If
                End If
            End If

            ' A zero challan total with a blank remark is rejected; any non-blank remark flag
            ' satisfies this check.
            If Val(txtTotChlnAmount.Text) = 0 And Len(Trim(CmbRemarks.Text)) = 0 Then
                ShowMessage("Flag in the remarks is mandatory in case of NIL challan.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                CmbRemarks.Select()
                CmbRemarks.Focus()
                Exit Function
            End If

            ' Organization type is read once per save, with single quotes doubled in the ID, and
            ' drives the section eligibility checks below.
            iStrOrgTypeRevised = ClsDLDataManager.GetScalarValue("Select OrgType From OrganizationMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'")

            ' All four 194LC variants accept only organization types K and M; every other type,
            ' including an empty result, is refused.
            If cmbOtherSectionCode.Text = "194LC" Or cmbOtherSectionCode.Text = "194LC(2)(i)" Or cmbOtherSectionCode.Text = "194LC(2)(ib)" Or cmbOtherSectionCode.Text = "194LC(2)(ic)" Then
                Select Case iStrOrgTypeRevised
                    Case "K", "M"
                    Case Else
                        ShowMessage("Section code 194LC is applicable for organization type of ""Company"" and ""Branch of Company"".", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        cmbOtherSectionCode.Select()
                        cmbOtherSectionCode.Focus()
                        Exit Function
                End Select
            End If

            ' On 26Q from 2019, 194M is restricted to organization type Q.
            If gCurrentFinyear >= 2019 And gCurrentFormCode = "26Q" Then
                If cmbOtherSectionCode.Text = "194M" Then
                    If iStrOrgTypeRevised <> "Q" Then
                        ShowMessage("This section is not applicable for this deductor category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        cmbOtherSectionCode.Select()
                        cmbOtherSectionCode.Focus()
                        Exit Function
                    End If
                End If
            End If

            ' The flag is stored only for the 194N family from 2019; for other sections the object
            ' keeps whatever value it already held.
            If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") Then
                ObjTransactionRevised.IsNotFiledThreePreceeding = IIf(chkBox194N3Preceeding.Checked = True, True, False)
            End If

            ' The same sections are refused outright for organization types L, N, Q and F. The
            ' flag above is set before this refusal, so it is already on the shared object if the
            ' function exits here.
            If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") Then


                Select Case iStrOrgTypeRevised
                    Case "L", "N", "Q", "F"
                        ShowMessage("This section is not applicable for this deductor category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        cmbOtherSectionCode.Select()
                        cmbOtherSectionCode.Focus()
                        Exit Function
                    Case Else

                End Select


            End If

            ' validTrans is the last gate before values are rewritten; when it fails,
            ' validtranscheck is also cleared.
            If validTrans() = False Then
                validtranscheck = False
                Exit Function
            End If
            ' Amounts are rounded in place, so the boxes show exactly what is saved. Math.Round on
            ' a Double rounds halves to even: with roundoffanxflag set, 12.5 becomes 12 and 13.5
            ' becomes 14. Otherwise two decimal places are kept, so 1234.567 becomes 1234.57.
            If roundoffanxflag = True Then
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
            ' The user-entered amounts are copied after rounding. When FinY is 2010 or later, TDS
            ' is rounded once more through GetRoundvalue with the same digit count.
            ObjTransactionRevised.TDSAmtUser = Val(TxtTDSPres.Text)
            ObjTransactionRevised.SurchargeAmtUser = Val(TxtSurPres.Text)
            ObjTransactionRevised.ECAmtUser = Val(TxtECessPres.Text)
            ObjTransactionRevised.SHECAmtUser = Val(TxtSHECPres.Text)

            If Len(TxtTDSPres.Text) > 0 And FinY >= 2010 Then
                If roundoffanxflag = True Then
                    ObjTransactionRevised.TDSAmtUser = GetRoundvalue(ObjTransactionRevised.TDSAmtUser, 0)
                Else
                    ObjTransactionRevised.TDSAmtUser = GetRoundvalue(ObjTransactionRevised.TDSAmtUser, 2)
                End If
            End If

            ' Audit fields take the current organization, the current user and the local clock
            ' time.
            ObjTransactionRevised.Orgid = My.Settings.gCurrentOrgID

            ObjTransactionRevised.ReasonforNonDeduction = CmbRemarks.Text
            ObjTransactionRevised.LastUpdatedBy = My.Settings.gCurrentUserID
            ObjTransactionRevised.LastUpdatedOn = Now
            ObjTransactionRevised.BookEntry = Chkbookentry2.Checked

            '==================Checks If there is   any zero value or NULL value is to be inserted in DB ====================
            If Val(TxtPaymentAmt.Text) = 0 Then
                ' A zero or blank payment amount stops the save. This check runs after rounding,
                ' so with whole-unit rounding a payment of 0.4 becomes 0 and is rejected.
                ShowMessage("Please enter the Amount of Payment", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Exit Function
            End If

            ' A transaction date before the start of April in FinY is moved to that day in the
            ' picker, and the save is aborted so the user can check the date. Convert.ToDateTime
            ' parses the built string with the current culture, so "1-04-" plus the year is read
            ' as day-month only where the culture orders it that way.
            If DateTimePicker1.Value > Convert.ToDateTime("31-03-" & (FinY + 1)) Then
            ElseIf DateTimePicker1.Value < Convert.ToDateTime("1-04-" & FinY) Then
                DateTimePicker1.Value = Convert.ToDateTime("1-04-" & FinY)
                ShowMessage("Please enter the date in the Selected Financial Year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Exit Function
            End If

            Dim Ddd As Integer = 0
            Dim ChlnMonth As Integer = 0
            Ddd = DateTimePicker1.Value.Month
            ChlnMonth = DateTimePicker2.Value.Month


            ' A transaction with no deductee ID cannot be saved.
            If ObjTransactionRevised.Deducteeid = "" Then
                ShowMessage("Incomplete data Please select the deductee", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                Exit Function
            End If


            ' Picks one of four option values through a fallback chain. If SelectOption is empty,
            ' SelectOption1 is used; else if SelectOption1 is empty, SelectOption2; else if
            ' SelectOption2 is empty, SelectOption3; otherwise SelectOption. For example,
            ' SelectOption "X" with SelectOption1 empty yields SelectOption2. IIf evaluates every
            ' argument before choosing.
            ObjTransactionRevised.Option1 = IIf(SelectOption = "", SelectOption1, IIf(SelectOption1 = "", SelectOption2, IIf(SelectOption2 = "", SelectOption3, SelectOption)))

            ObjTransactionRevised.Challanid = cmbChlnSerial.SelectedValue.ToString()
            ObjTransactionRevised.TotalValueofPurchase = Val(TxtTotalValueofPurchase.Text)

            ' For 27Q and 27EQ, CheckBox2 outranks CheckBox3 when both are ticked, and
            ' SurchargeCheck is True when either is ticked.
            If gCurrentFormCode = "27Q" Then
                If CheckBox2.Checked = True Then
                    ObjTransactionRevised.SurCheck2 = True
                    ObjTransactionRevised.SurCheck3 = False
                    ObjTransactionRevised.SurchargeCheck = True
                ElseIf CheckBox3.Checked = True Then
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
                    ' If SelectedValue cannot be assigned to the property, the field falls back to
                    ' an empty string rather than failing the save.
                    ObjTransactionRevised.Natureofremittance = CmbtxtNatureRemittance.SelectedValue
                Catch ex As Exception
                    ObjTransactionRevised.Natureofremittance = ""
                End Try
                Try
                    ObjTransactionRevised.CountryMade = CmbtxtCountryremittance.SelectedValue
                Catch ex As Exception
                    ObjTransactionRevised.CountryMade = ""
                End Try
                ' With nothing selected, the first DTAA rate is used, so SelectedItem on the next
                ' line has a value whenever the list has items.
                If CmbtxtTdsDTaa.SelectedIndex = -1 Then
                    CmbtxtTdsDTaa.SelectedIndex = 0
                End If
                ObjTransactionRevised.TDSDTAARate = CmbtxtTdsDTaa.SelectedItem.ToString()
                ObjTransactionRevised.UNIACKNO = txtUniqAck15CA.Text
            ElseIf gCurrentFormCode = "27EQ" Then

                If CheckBox2.Checked = True Then
                    ObjTransactionRevised.SurCheck2 = True
                    ObjTransactionRevised.SurCheck3 = False
                    ObjTransactionRevised.SurchargeCheck = True
                ElseIf CheckBox3.Checked = True Then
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
                ObjTransactionRevised.SurCheck2 = False
                ObjTransactionRevised.SurCheck3 = False
                ObjTransactionRevised.CertificateNo = txtCertificateno197.Text
            End If

            ' NewEditCheck records the mode: 1 for a new transaction, 2 otherwise. Only mode 1
            ' reaches the save below.
            If NewtransationRevised = True Then
                NewEditCheck = 1
            Else
                NewEditCheck = 2
            End If
            ' The section code is taken from SelectedValue, while all the checks above used the
            ' displayed text.
            ObjTransactionRevised.SectionCode = cmbOtherSectionCode.SelectedValue
            ObjTransactionRevised.TotalTaxDeductedorCollected = TextBox5.Text
            ObjTransactionRevised.TotalTaxdeposited = TextBox6.Text

            ObjTransactionRevised.FormCode = gCurrentFormCode
            ObjTransactionRevised.Finyear = gCurrentFinyear

            ' Cash-withdrawal columns A and B are stored as parsed numbers, zero when blank.
            ObjTransactionRevised.AmtPaidExeedOneCrore = Val(TxtPaymentAmtA.Text)

            ObjTransactionRevised.AmtPaidExeedTwentyLakh = Val(TxtPaymentAmtB.Text)
            ObjTransactionRevised.SurCheck2 = CheckBox2.Checked
            ObjTransactionRevised.SurCheck3 = CheckBox3.Checked
            ObjTransactionRevised.SurCheck4 = CheckBox4.Checked
            ObjTransactionRevised.SurCheck5 = CheckBox5.Checked

            ' Flags for non-filer and collection status are copied straight from their checkboxes.
            ObjTransactionRevised.NonFiler206AB_CCA = NonFiler206AB_CCA.Checked
            ObjTransactionRevised.TaxCollectible206C = TaxCollectible206C.Checked
            ObjTransactionRevised.TaxDeductible206C = TaxDeductible206C.Checked
            ObjTransactionRevised.IsTDSliable27EQ = chkWhetherLibleTDS.Checked

            ' New-transaction path: creator fields, a relief-return number and a fresh GUID are
            ' set before saving.
            If NewEditCheck = 1 Then
                ObjTransactionRevised.CreatedBy = My.Settings.gCurrentUserID
                ObjTransactionRevised.Createdon = Now
                Dim MaxReviseNoNew As String
                ' The relief-return number is the table-wide maximum plus one. An empty result
                ' counts as 0, so the first record gets 1, and a maximum of 41 gives 42.
                MaxReviseNoNew = GetScalarValue("SELECT max(DeducteeTransactionsRevised.Reliefreturn)FROM DeducteeTransactionsRevised")
                MaxReviseNoNew = CInt(IIf(Len(MaxReviseNoNew) < 1, 0, MaxReviseNoNew)) + 1
                ObjTransactionRevised.Reliefreturn = MaxReviseNoNew

                ' This GUID is the transaction key used by every follow-up insert and update
                ' below.
                ObjTransactionRevised.transactionid = Guid.NewGuid.ToString

                ObjTransactionRevised.TDSAmtUser = Val(TxtTDSPres.Text)
                ObjTransactionRevised.SurchargeAmtUser = Val(TxtSurPres.Text)
                ObjTransactionRevised.ECAmtUser = Val(TxtECessPres.Text)
                ObjTransactionRevised.SHECAmtUser = Val(TxtSHECPres.Text)
                ' RecordFlag A is also written into the revised transaction row by the update
                ' further down.
                ObjTransactionRevised.RecordFlag = "A"
                If ObjTransactionRevised.saveTransaction("fdf") = True Then

                    '===============Insertion in To ChallanTranSerial Table=======================
                    Dim CmdStrTranSr As String
                    ' Follow-up rows are written only when the save succeeded and a challan is
                    ' selected. Each statement runs separately, so an exception here reaches the
                    ' outer Catch and the function returns False after the transaction row has
                    ' already been saved.
                    If cmbChlnSerial.SelectedIndex <> -1 Then
                        CmdStrTranSr = ""
                        ' Links the challan to the transaction. ChallanSerial is inserted unquoted
                        ' from the combo text, so that text must be numeric.
                        CmdStrTranSr = "Insert into ChallanTranSerialRevised (ChallanID,ChallanSerial,TransactionID)"
                        CmdStrTranSr = CmdStrTranSr & " values('" & cmbChlnSerial.SelectedValue.ToString() & "',"
                        CmdStrTranSr = CmdStrTranSr & " " & cmbChlnSerial.Text.ToString & ",'" & ObjTransactionRevised.transactionid.ToString & "')"
                        ClsDLDataManager.executequery(CmdStrTranSr, True)

                        Dim CmdStrDdmExistsRev As String = String.Empty
                        Dim CmdStrDdmExistsCountRev As Integer = 0
                        Dim CmdStrDdmInsertRev As String = String.Empty
                        Dim iDdTypeRev As Integer = 0
                        Dim sRcptTypeRev As String = String.Empty
                        Dim iSequenceRev As String = String.Empty
                        Dim CmdStrDDTRev As String = String.Empty
                        Dim CmdStrUpdateDDMRev As String = String.Empty

                        ' A deductee is copied into DeducteeMasterRevised once per organization,
                        ' deductee and quarter. The count query stops a second save for the same
                        ' deductee in that quarter from duplicating the row.
                        CmdStrDdmExistsRev = "Select Count(*) from DeducteeMasterRevised where orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' "
                        CmdStrDdmExistsRev = CmdStrDdmExistsRev & " and DeducteeID='" & Replace(ObjTransactionRevised.Deducteeid.ToString, "'", "''") & "' and Quarter=" & gCurrentQuarter & " "
                        CmdStrDdmExistsCountRev = Val(ClsDLDataManager.GetScalarValue(CmdStrDdmExistsRev))
                        CmdStrDdmExistsRev = String.Empty
                        If CmdStrDdmExistsCountRev <= 0 Then
                            CmdStrDdmExistsRev = "Insert into DeducteeMasterRevised (Orgid,DeducteeId,DeducteeCode,LastName,FirstName,MiddleName,"
                            CmdStrDdmExistsRev = CmdStrDdmExistsRev & " FlatNo,Premises,Road,Area,City,State,PinCode,Pan,DateofJoining,RetirementDate,"
                            CmdStrDdmExistsRev = CmdStrDdmExistsRev & " DateofBirth,Gender,FatherName,EmailId,Designation,Occupation,Recpttype,CreatedBy,CreatedOn,"
                            CmdStrDdmExistsRev = CmdStrDdmExistsRev & " LastUpdatedBy,LastUpdatedOn,RecState,DeducteeType,RecordFlag,Quarter) "
                            CmdStrDdmExistsRev = CmdStrDdmExistsRev & " Select Orgid,DeducteeId,DeducteeCode,LastName,FirstName,MiddleName,"
                            CmdStrDdmExistsRev = CmdStrDdmExistsRev & " FlatNo,Premises,Road,Area,City,State,PinCode,Pan,DateofJoining,RetirementDate,"
                            CmdStrDdmExistsRev = CmdStrDdmExistsRev & " DateofBirth,Gender,FatherName,EmailId,Designation,Occupation,Recpttype,"
                            CmdStrDdmExistsRev = CmdStrDdmExistsRev & " '" & Replace(ObjTransactionRevised.CreatedBy, "'", "''") & "' as CreatedBy , '" & ObjTransactionRevised.Createdon & "' as CreatedOn,"
                            CmdStrDdmExistsRev = CmdStrDdmExistsRev & " '" & Replace(ObjTransactionRevised.CreatedBy, "'", "''") & "' as LastUpdatedBy , '" & ObjTransactionRevised.Createdon & "' as LastUpdatedOn,"
                            ' The copy is marked RecordFlag O with the current quarter, and its
                            ' created and updated fields take the new transaction's creator and
                            ' time.
                            CmdStrDdmExistsRev = CmdStrDdmExistsRev & " RecState,DeducteeType,'O' as RecordFlag ," & gCurrentQuarter & " as Quarter "
                            CmdStrDdmExistsRev = CmdStrDdmExistsRev & " from DeducteeMaster where orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' "
                            CmdStrDdmExistsRev = CmdStrDdmExistsRev & " and DeducteeID='" & Replace(ObjTransactionRevised.Deducteeid.ToString, "'", "''") & "' "

                            ' A failed copy is logged and ignored, so the transaction save still
                            ' completes.
                            Try
                                ClsDLDataManager.executequery(CmdStrDdmExistsRev, True)
                            Catch ex As Exception
                                Clslogger.LogInfo("Error in insert DDMRevised Form frmothersectionCalculationRevised ")
                            End Try
                        End If

                        ' Deductee type depends on the recipient type index: 2 or 9 map to 1, and
                        ' everything else maps to 2.
                        sRcptTypeRev = RepientType.GetRecptType(Val(CboDeDeducteeName.SelectedValue.ToString))
                        Select Case RepientType.GetRecptTypeIndex(sRcptTypeRev)
                            Case 2, 9
                                iDdTypeRev = 1
                            Case Else
                                iDdTypeRev = 2
                        End Select

                        ' The sequence within the challan is the highest non-zero number already
                        ' used on that challan plus one. A challan with none yet gives 1, and one
                        ' holding 1, 2 and 5 gives 6.
                        iSequenceRev = ClsDLDataManager.GetScalarValue("Select Max(DD_FVU_dd_sequenceno) from DeducteeTransactionsRevised where Challanid =  '" & cmbChlnSerial.SelectedValue & "' and isnull(DD_FVU_dd_sequenceno,0)<> 0 ")
                        iSequenceRev = CInt(IIf(Len(iSequenceRev) < 1, 0, iSequenceRev)) + 1

                        CmdStrDDTRev = ""
                        ' Stamps the saved transaction with year, challan serial, sequence,
                        ' quarter, deductee type, name, record flag and upper-cased PAN. CInt
                        ' throws if the serial text is not an integer. The Finyear filter limits
                        ' the update to the current year's row.
                        CmdStrDDTRev = "Update DeducteeTransactionsRevised set Finyear=" & gCurrentFinyear & ", "
                        CmdStrDDTRev = CmdStrDDTRev & " DD_FVU_ch_sequenceno =  " & CInt(cmbChlnSerial.Text.ToString) & " ,"
                        CmdStrDDTRev = CmdStrDDTRev & " DD_FVU_dd_sequenceno =" & iSequenceRev & " , "
                        CmdStrDDTRev = CmdStrDDTRev & " DDQtr=" & gCurrentQuarter & ",  "
                        CmdStrDDTRev = CmdStrDDTRev & " DDTypeT=" & iDdTypeRev & ", "
                        CmdStrDDTRev = CmdStrDDTRev & " DDNameT='" & CboDeDeducteeName.Text.ToString.Replace("'", "''") & "' , "
                        CmdStrDDTRev = CmdStrDDTRev & " Challanid =  '" & cmbChlnSerial.SelectedValue & "', "
                        CmdStrDDTRev = CmdStrDDTRev & " RecordFlag='" & ObjTransactionRevised.RecordFlag.ToString & "' , "
                        CmdStrDDTRev = CmdStrDDTRev & " PanNoRv='" & Replace(Trim(CboDeducteePAN.Text.ToString.ToUpper()), "'", "''") & "'"
                        CmdStrDDTRev = CmdStrDDTRev & " where Transactionid = '" & ObjTransactionRevised.transactionid.ToString & "' "
                        CmdStrDDTRev = CmdStrDDTRev & " and Finyear = " & gCurrentFinyear & " "
                        ClsDLDataManager.executequery(CmdStrDDTRev, True)

                        ' Contact details go on the same row, trimmed and with single quotes
                        ' doubled.
                        CmdStrUpdateDDMRev = ""
                        CmdStrUpdateDDMRev = "Update DeducteeTransactionsRevised set EmailId='" & Replace(txtDedEmailId.Text.Trim(), "'", "''") & "', "
                        CmdStrUpdateDDMRev = CmdStrUpdateDDMRev & " DedAddress =  '" & Replace(txtDedAddress.Text.Trim(), "'", "''") & "' ,"
                        CmdStrUpdateDDMRev = CmdStrUpdateDDMRev & " DedContact =  '" & Replace(txtDedContactNo.Text.Trim(), "'", "''") & "', "
                        CmdStrUpdateDDMRev = CmdStrUpdateDDMRev & " DedTIN='" & Replace(txtDedTIN.Text.Trim(), "'", "''") & "'"
                        CmdStrUpdateDDMRev = CmdStrUpdateDDMRev & " where Transactionid = '" & ObjTransactionRevised.transactionid.ToString & "' "
                        CmdStrUpdateDDMRev = CmdStrUpdateDDMRev & " and Finyear = " & gCurrentFinyear & " "
                        ClsDLDataManager.executequery(CmdStrUpdateDDMRev, True)

                    End If
                    ' DoEvents lets pending UI messages run before and after the confirmation;
                    ' SaveData becomes True only after the follow-up writes.
                    Application.DoEvents()
                    ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
                    SaveData = True
                    Application.DoEvents()
                    ' Refreshes the deductee grid for the organization, challan and year so the
                    ' new row appears.
                    frmDeducteeinfo.FillDeducteeGrid(My.Settings.gCurrentOrgID, cmbChlnSerial.SelectedValue, gCurrentFinyear, sFSelDDR)
                    ' When the code combo's SelectedValue is still a DataRowView, there is no
                    ' usable deductee code. The function then returns True without reloading the
                    ' object, clearing the form or refreshing challan values.
                    If CboDeducteeCode.SelectedValue.ToString = "System.Data.DataRowView" Then
                        Exit Function
                    Else
                        ' A fresh transaction object for the same deductee replaces the saved one,
                        ' so the next save starts from a clean object.
                        ObjTransactionRevised = New DataAccessLayer.ClsDLTransaction(My.Settings.gCurrentOrgID, CboDeducteeCode.SelectedValue, True, gCurrentFinyear)
                    End If

                    ' Unless SaveandNext is set, the form is cleared and reset for a new entry.
                    ' GetChallanValue then reloads challan amounts in both cases.
                    If SaveandNext = True Then
                    Else
                        NewEditCheck = 1
                        BlankControlAfterSave()
                        SetAssingnobject()
                    End If

                    GetChallanValue()
                Else
                    ' On a failed save, a new GUID replaces the transaction ID, so a retry does
                    ' not reuse the failed key.
                    ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                    ObjTransactionRevised.transactionid = Guid.NewGuid.ToString
                End If

            End If
        Catch ex As Exception
            ' Any unexpected error returns False, shows the generic error and logs the exception.
            SaveData = False
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Function
End Class
