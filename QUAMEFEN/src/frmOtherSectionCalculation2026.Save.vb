' Validates a deductee transaction entered on this form and then inserts or updates it, all inside
' SaveData. Checks run top to bottom against the form's controls and shared state such as
' gCurrentFormCode, gCurrentFinyear, gCurrentQuarter and ObjTransaction; a failing check usually
' shows a message (only when bolShowMessage is True), may move focus, and returns False. After the
' checks, the amount boxes are rounded in place and ObjTransaction is filled from the controls.
' NewEditCheck then selects saveTransaction or UpdateTransaction, followed by SQL that links the
' row to the selected challan and, for 24Q, a call to UpSalaryWholeTax. Option Compare Text makes
' every string equality and Select Case match in the file case-insensitive, so lower-case remarks
' or section codes match the upper-case literals.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns True only when the database write succeeds. Passing False suppresses every message
    ''' box, but focus changes and control edits still happen, so callers that save silently still
    ''' see the form change.
    ''' </summary>
    Private Function SaveData(Optional bolShowMessage As Boolean = True) As Boolean
        Try
            ' Starting at False means every early Exit Function below reports failure without
            ' setting the result again.
            SaveData = False
            ' Holds the first day of the current quarter. The quarter switch fills it, and the
            ' deduction date is checked against it.
            Dim f As DateTime

            ' With remark Y and one of the listed section codes, both the other TDS rate and the
            ' TDS amount must read as zero. Val turns "0.00" or an empty box into 0, so either of
            ' those passes.
            If CmbRemarks.Text = "Y" And (cmbOtherSectionCode.Text = "1029" Or cmbOtherSectionCode.Text = "393(1)-5(ii).D(a)" Or cmbOtherSectionCode.Text = "393(3)-1" Or cmbOtherSectionCode.Text = "393(3)-2" Or cmbOtherSectionCode.Text = "393(3)-3" Or cmbOtherSectionCode.Text = "393(3)-2" Or cmbOtherSectionCode.Text = "393(3)-1-Note 2" Or cmbOtherSectionCode.Text = "393(3)-2-Note 2" Or cmbOtherSectionCode.Text = "393(3)-2-Note 2" Or cmbOtherSectionCode.Text = "393(1)-6(i).D(a)" Or cmbOtherSectionCode.Text = "393(1)-1(i)" Or cmbOtherSectionCode.Text = "393(3)-6" Or cmbOtherSectionCode.Text = "393(3)-4" Or cmbOtherSectionCode.Text = "393(1)-1(ii)" Or cmbOtherSectionCode.Text = "393(1)-2(ii).D(a)" Or cmbOtherSectionCode.Text = "393(1)-6(iii).D(a)" Or cmbOtherSectionCode.Text = "393(1)-6(iii).D(b)" Or cmbOtherSectionCode.Text = "194LA") Then
                If Val(txtOtherRateTDSOth.Text) <> 0 Or Val(TxtTDSPres.Text) <> 0 Then
                    If bolShowMessage Then ShowMessage("TDS Rate and Amount Must be ZERO.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If
            End If


            ' Certificate rules depend on the form. For 24Q, remark A or B always needs a
            ' certificate number; other forms follow the date-based rule below.
            Select Case gCurrentFormCode
                Case "24Q"
                    If (CmbRemarks.Text = "A" Or CmbRemarks.Text = "B") And Len(Trim(txtCertificateno197.Text)) <= 0 Then
                        If bolShowMessage Then ShowMessage("Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        txtCertificateno197.Focus()
                        Exit Function
                    End If
                Case Else
                    ' From FY 2024, for payments dated on or after the literal date, remark A
                    ' needs a certificate only for a lower-rate deduction. With act rate 10 and
                    ' other rate 2 and no certificate, the save is rejected; an other rate of 0 or
                    ' 10 passes. The string literal is turned into a Date using the current
                    ' culture's format.
                    If (gCurrentFinyear >= 2024 And DateTimePicker1.Value >= "01/10/2024") Then
                        If (CmbRemarks.Text = "A" And Val(txtOtherRateTDSOth.Text) < Val(txtOtherRateTDSAct.Text) And Val(txtOtherRateTDSOth.Text) > 0 And Len(Trim(txtCertificateno197.Text)) <= 0) Then
                            If bolShowMessage Then ShowMessage("Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            txtCertificateno197.Focus()
                            Exit Function
                        End If
                    Else
                        ' Before that cutoff, remark A needs a certificate no matter what rate is
                        ' entered.
                        If CmbRemarks.Text = "A" And Len(Trim(txtCertificateno197.Text)) <= 0 Then
                            If bolShowMessage Then ShowMessage("Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            txtCertificateno197.Focus()
                            Exit Function
                        End If
                    End If
            End Select

            ' For 24Q deductees with a placeholder PAN, tax must be at least 20% of the payment,
            ' and the remark must be C.
            If gCurrentFormCode = "24Q" Then
                If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                    Dim fd As Double = 0

                    ' Example: payment 50000 gives fd = 10000, so a TDS of 9000 is rejected and
                    ' 10000 passes.
                    fd = Val(TxtPaymentAmt.Text) * 0.2
                    If Val(TxtTDSPres.Text) < fd Then
                        If bolShowMessage Then ShowMessage("In case of " & CboDeducteePAN.Text.ToString.ToUpper & " tax need to be deducted at the rate of 20%  or more", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                    If CmbRemarks.Text <> "C" Then
                        If bolShowMessage Then ShowMessage("In case of " & CboDeducteePAN.Text.ToString.ToUpper & " Please Select the ""C"" in Reasons", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                End If
            End If

            ' Checks for 27Q: country and nature of remittance, the 15CA acknowledgement length,
            ' and whether remark C is allowed for the PAN.
            If gCurrentFormCode = "27Q" Then


                ' Both conditions are tested, so an item that is selected but has blank text is
                ' still rejected.
                If CmbtxtCountryremittance.SelectedIndex = -1 Or Len(Trim(CmbtxtCountryremittance.Text)) <= 0 Then
                    If bolShowMessage Then ShowMessage("Country of residence of deductee is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    CmbtxtCountryremittance.Focus()
                    Exit Function
                End If


                If CmbtxtNatureRemittance.SelectedIndex = -1 Or Len(Trim(CmbtxtNatureRemittance.Text)) <= 0 Then
                    If bolShowMessage Then ShowMessage("Nature of remittamce of deductee is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    CmbtxtNatureRemittance.Focus()
                    Exit Function
                End If

                ' The acknowledgement number is optional. When present, its trimmed length must be
                ' 12 to 15 characters, so 11 fails and 15 passes.
                If txtUniqAck15CA.Text.Trim.Length > 0 Then
                    If txtUniqAck15CA.Text.Trim.Length < 12 Or txtUniqAck15CA.Text.Trim.Length > 15 Then
                        If bolShowMessage Then ShowMessage("Unique Acknolwedgement number length should be between 12-15", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        txtUniqAck15CA.Select()
                        Exit Function
                    End If
                End If


                ' From FY 2016, a placeholder PAN with any contact or identification field empty
                ' and one of the listed remittance natures at an act rate under 20 shows a
                ' message. This check does not exit, so the save continues.
                If gCurrentFinyear >= 2016 Then
                    If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then

                        If txtDedAddress.Text = String.Empty Or txtDedContactNo.Text = String.Empty Or txtDedEmailId.Text = String.Empty Or txtDedTIN.Text = String.Empty Then

                            If CmbtxtNatureRemittance.SelectedValue = 27 Or CmbtxtNatureRemittance.SelectedValue = 49 Or CmbtxtNatureRemittance.SelectedValue = 21 Or CmbtxtNatureRemittance.SelectedValue = 52 Or CmbtxtNatureRemittance.SelectedValue = 31 Then
                                If Val(txtOtherRateTDSAct.Text) < 20 Then
                                    If bolShowMessage Then ShowMessage("EmailId, Contact Number with ISD Code, Address, Tax Identification Number /Unique identification number of deductee are Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                End If
                            End If

                        End If
                    End If
                End If

                ' For a placeholder PAN, remark C is refused for the listed section codes on or
                ' after the given dates. For a valid PAN, remark C is refused outright.
                If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then

                    If CmbRemarks.Text = "C" And cmbOtherSectionCode.Text = "393(2)-2" And gCurrentFormCode = "27Q" And DateTimePicker1.Value >= "01/10/2014" Then
                        If bolShowMessage Then ShowMessage(cmbOtherSectionCode.Text & " Remarks C is not applicable on Date 01/10/2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If

                    If CmbRemarks.Text = "C" And (cmbOtherSectionCode.Text = "393(2)-2" Or cmbOtherSectionCode.Text = "393(2)-3" Or cmbOtherSectionCode.Text = "393(2)-4.E(a)" Or cmbOtherSectionCode.Text = "393(2)-4.E(b)") And gCurrentFormCode = "27Q" And DateTimePicker1.Value >= "01/04/2023" Then
                        If bolShowMessage Then ShowMessage(cmbOtherSectionCode.Text & " Remarks C is not applicable on Date 01/04/2023", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If

                Else

                    If CmbRemarks.Text = "C" And gCurrentFormCode = "27Q" Then
                        If bolShowMessage Then ShowMessage("Remarks C is not applicable in valid pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                    If CmbRemarks.Text = "C" Then
                        If bolShowMessage Then ShowMessage("Remarks C is not applicable in valid pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                End If
            End If

            Select Case cmbOtherSectionCode.Text
                Case "393(1)-4(ii)", "393(1)-4(ii)", "194LBA(c)", "393(3)-5.D(b)"
                Case "393(1)-8(i)", "393(2)-6.E(a)", "393(2)-6.E(b)"
                Case "393(1)-4(iii)", "393(2)-7", "393(2)-8", "392(7)--"
                Case "1076", "1077", "1078", "1079", "1080", "1081", "1082", "1083", "1084", "1085"
                Case "393(2)-9", "194LBC(2)", "1075", "M", "N"
                Case "194IB"
                Case "393(1)-3(ii)"
                Case "393(1)-6(ii)", "393(3)-5.D(a)", "393(3)-5.D(b)", "194NFT"
                Case "393(3)-5.D(b)"
                Case "393(1)-4(i)"
                Case "393(1)-8(v)"
                Case "1032", "393(1)-8(iii)"
                Case "393(1)-8(ii)"
                Case "393(1)-8(iv)"
                Case "393(1)-8(iv)-Note 6"
                Case "393(1)-8(vi)"
                Case "393(1)-8(vi)-Note 6"
            End Select

            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                If CmbRemarks.Text = "C" And cmbOtherSectionCode.Text = "393(2)-2" And gCurrentFormCode = "27Q" And DateTimePicker1.Value >= "01/10/2014" Then
                    If bolShowMessage Then ShowMessage(cmbOtherSectionCode.Text & " Remarks C is not applicable on Date 01/10/2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If

                If CmbRemarks.Text = "C" And (cmbOtherSectionCode.Text = "393(2)-2" Or cmbOtherSectionCode.Text = "393(2)-3" Or cmbOtherSectionCode.Text = "393(2)-4.E(a)" Or cmbOtherSectionCode.Text = "393(2)-4.E(b)") And gCurrentFormCode = "27Q" And DateTimePicker1.Value >= "01/04/2023" Then
                    If bolShowMessage Then ShowMessage(cmbOtherSectionCode.Text & " Remarks C is not applicable on Date 01/04/2023", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If
            Else
                If CmbRemarks.Text = "C" And gCurrentFormCode = "27Q" Then
                    If bolShowMessage Then ShowMessage("Remarks C is not applicable in valid pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If
                If CmbRemarks.Text = "C" Then
                    If bolShowMessage Then ShowMessage("Remarks C is not applicable in valid pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If
            End If

            ' Trimmed so that stray spaces in the section code still match the Note cases. Those
            ' cases only require a positive deposit; every other section requires the deposit to
            ' equal the tax deducted.
            Select Case cmbOtherSectionCode.Text.Trim
                Case "393(3)-1-Note 2", "393(1)-8(iv)-Note 6", "393(1)-8(vi)-Note 6", "393(3)-2-Note 2"
                    If Val(TextBox6.Text) = 0 Then
                        If bolShowMessage Then ShowMessage("Total tax deposit should be greater than zero.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        TextBox6.Select()
                        Exit Function
                    End If
                Case Else
                    ' Example: deducted 1000 and deposited 999 fails. Both boxes read as 0 when
                    ' empty, so two empty boxes pass.
                    If Val(TextBox6.Text) <> Val(TextBox5.Text) Then
                        If bolShowMessage Then ShowMessage("Total tax deposit should be equal to total tax deducted.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        TextBox6.Select()
                        Exit Function
                    End If

            End Select


            ' Remark and amount rules for the cash-withdrawal sections, split by form code; any
            ' other form only gets the remark B zero-tax check.
            Select Case gCurrentFormCode
                Case "27Q"
                    ' From FY 2019, remark N is limited to 393(3)-5.D(a) and 194NFT under 27Q.
                    If CmbRemarks.Text = "N" And cmbOtherSectionCode.Text <> "393(3)-5.D(a)" And cmbOtherSectionCode.Text <> "194NFT" And gCurrentFinyear >= 2019 Then
                        If bolShowMessage Then ShowMessage("Remark " & CmbRemarks.Text & " will be applicable for section 194N ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If


                    If CmbRemarks.Text = "N" And cmbOtherSectionCode.Text = "393(3)-5.D(a)" And gCurrentFinyear >= 2019 And Convert.ToDouble(TxtTDSPres.Text) > 0 Then
                        If bolShowMessage Then ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        TxtTDSPres.Focus()
                        Exit Function
                    End If

                    If cmbOtherSectionCode.Text <> "393(3)-5.D(a)" Then
                        If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text <> "393(3)-5.D(b)" And cmbOtherSectionCode.Text <> "194NFT") And gCurrentFinyear >= 2023 Then
                            If bolShowMessage Then ShowMessage("Remark " & CmbRemarks.Text & " will be applicable for section 194NC ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Exit Function
                        End If
                    End If

                    ' From FY 2023, remark N or M with any section other than 194NFT is rejected
                    ' here, after the 194NC message has covered the earlier subset.
                    If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text <> "194NFT") And gCurrentFinyear >= 2023 Then
                        If bolShowMessage Then ShowMessage("Remark " & CmbRemarks.Text & " will be applicable for section 194NFT ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If

                    If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 And Convert.ToDouble(TxtTDSPres.Text) > 0 Then
                        If bolShowMessage Then ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        TxtTDSPres.Focus()
                        Exit Function
                    End If


                    ' The amount above one crore must not exceed the payment amount. Val turns
                    ' non-numeric text into 0 before the comparison.
                    If (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2019 And Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                        If bolShowMessage Then ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore (720C) should be less than Amount of Payment/Credit (721)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        TxtPaymentAmt.Focus()
                        Exit Function
                    End If

                    Try
                        If (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2020 Then
                            If Convert.ToDouble(TxtPaymentAmtB.Text) > Convert.ToDouble(TxtPaymentAmt.Text) Then
                                If bolShowMessage Then ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs (720B) should be less than Amount of Payment/Credit (721)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                TxtPaymentAmt.Focus()
                                Exit Function
                            End If
                        End If
                    Catch ack As Exception

                    End Try

                ' 26Q rules: a certificate for remark B on 393(1)-8(i), remark R only for
                ' 393(1)-5(ii).D(a), and remark N or M only for the cash-withdrawal sections, plus
                ' the amount checks that go with them.
                Case "26Q"

                    ' Applies from FY 2015 to payments dated on or after the literal date, which
                    ' is read with the current culture's date format.
                    If gCurrentFinyear >= 2015 And cmbOtherSectionCode.Text = "393(1)-8(i)" And CmbRemarks.Text = "B" And DateTimePicker1.Value >= "01/10/2015" And Len(Trim(txtCertificateno197.Text)) <= 0 Then
                        If bolShowMessage Then ShowMessage("Certificate no. is mandatory.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        txtCertificateno197.Focus()
                        Exit Function
                    End If

                    ' After FY 2017, remark R is accepted only for section 393(1)-5(ii).D(a).
                    If CmbRemarks.Text = "R" And cmbOtherSectionCode.Text <> "393(1)-5(ii).D(a)" And gCurrentFinyear > 2017 Then
                        If bolShowMessage Then ShowMessage("Remark " & CmbRemarks.Text & " will be applicable for section 194A ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If

                    If cmbOtherSectionCode.Text <> "393(3)-5.D(a)" Then
                        If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text <> "393(3)-5.D(b)" And cmbOtherSectionCode.Text <> "194NFT") And gCurrentFinyear >= 2023 Then
                            If bolShowMessage Then ShowMessage("Remark " & CmbRemarks.Text & " will be applicable for section 194NC ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Exit Function
                        End If
                    End If

                    If CmbRemarks.Text = "N" And cmbOtherSectionCode.Text <> "393(3)-5.D(a)" And cmbOtherSectionCode.Text <> "194NFT" And cmbOtherSectionCode.Text <> "393(3)-5.D(b)" And gCurrentFinyear >= 2019 Then
                        If bolShowMessage Then ShowMessage("Remark " & CmbRemarks.Text & " will be applicable for section 194N ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If

                    ' From FY 2019, remark M is accepted only with 393(3)-5.D(b) or 194NFT.
                    If CmbRemarks.Text = "M" And cmbOtherSectionCode.Text <> "393(3)-5.D(b)" And cmbOtherSectionCode.Text <> "194NFT" And gCurrentFinyear >= 2019 Then
                        If bolShowMessage Then ShowMessage("Remark " & CmbRemarks.Text & " will be applicable for section 194NF ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If

                    If CmbRemarks.Text = "N" And cmbOtherSectionCode.Text = "393(3)-5.D(a)" And gCurrentFinyear >= 2019 And Convert.ToDouble(TxtTDSPres.Text) > 0 Then
                        If bolShowMessage Then ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        TxtTDSPres.Focus()
                        Exit Function
                    End If

                    If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 And Convert.ToDouble(TxtTDSPres.Text) > 0 Then
                        If bolShowMessage Then ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        TxtTDSPres.Focus()
                        Exit Function
                    End If

                    ' The part of the payment above one crore (box A) and the part above twenty
                    ' lakhs (box B) may not exceed the total payment. The year at which each
                    ' applies varies by section, as the conditions below show.
                    If (cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            If bolShowMessage Then ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore (419A) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If

                    If cmbOtherSectionCode.Text = "393(3)-5.D(a)" And gCurrentFinyear >= 2019 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            If bolShowMessage Then ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore (419A) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If

                    If cmbOtherSectionCode.Text = "393(3)-5.D(b)" And gCurrentFinyear >= 2019 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            If bolShowMessage Then ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore (419C) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If

                    If cmbOtherSectionCode.Text = "393(3)-5.D(a)" And gCurrentFinyear >= 2020 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtB.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            If bolShowMessage Then ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs (419B) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If

                    If (cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtB.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            If bolShowMessage Then ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs (419B) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If

                    If cmbOtherSectionCode.Text = "393(3)-5.D(b)" And gCurrentFinyear >= 2020 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtB.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            If bolShowMessage Then ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs (419B) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If


                Case Else

                    ' For forms other than 24Q/27Q/26Q handled above, remark B means no deduction:
                    ' TDS, surcharge, both cesses and the total box must all be zero.
                    If CmbRemarks.Text = "B" And (Val(TxtTDSPres.Text) <> 0 Or Val(TxtSurPres.Text) <> 0 Or Val(TxtECessPres.Text) <> 0 Or Val(TxtSHECPres.Text) <> 0 Or Val(TextBox12.Text) <> 0) Then
                        If bolShowMessage Then ShowMessage("There should be no deduction of TAX.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        TxtTDSPres.Focus()
                        Exit Function
                    End If

            End Select


            ' Accepts 10 to 15 ASCII letters or digits and nothing else. "ABCDE12345" passes; a
            ' hyphen or a space fails. An empty certificate box is not checked here.
            Dim certRegex As New Regex("^[a-zA-Z0-9]{10,15}$")
            'For alphanumeric characters

            If Len(Trim(txtCertificateno197.Text)) > 0 Then
                If certRegex.IsMatch(Trim(txtCertificateno197.Text)) = False Then

                    If bolShowMessage Then ShowMessage("Certificate no. should be allow 10 to 15 digit alpha-numeric value for example:1234AB56789ABCDEF", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    txtCertificateno197.Focus()
                    Exit Function
                End If
            End If

            ' A challan serial must be chosen or typed before any write.
            If Len(cmbChlnSerial.Text) < 1 Then
                If bolShowMessage Then ShowMessage("Kindly select challan serial number to save transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            ' Index 0 is not checked. When editing (gCurrentTransaction set), the challan box may
            ' go as low as -0.5 before rejection, so a half-unit overrun is tolerated.
            If cmbChlnSerial.SelectedIndex > 0 Then
                If Len(gCurrentTransaction) > 0 Then
                    If Val(TxtChallanAmount.Text) < -0.5 Then
                        If bolShowMessage Then ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                Else
                    ' When adding, both sides are rounded to whole units. 1000.4 against 1000
                    ' passes, while 1000.6 rounds to 1001 and fails. Math.Round rounds halves to
                    ' even, so 1000.5 becomes 1000 and passes.
                    If Math.Round(Val(TextBox12.Text), 0) > Math.Round(Val(ChallanAmountOnLoad), 0) Then
                        If bolShowMessage Then ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                End If
            End If

            ' Rounding is written back into the text boxes, so every later Val read, including the
            ' values copied to ObjTransaction, sees the rounded amounts. Example: 1234.567 becomes
            ' 1235 with the whole-unit flag, or 1234.57 when roundingPoints is 2.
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

            ' TDSAmtUser is rounded here to 0 or 4 places. Both save paths later reassign it from
            ' the TDS box.
            If Len(TxtTDSPres.Text) > 0 And FinY >= 2010 Then
                If roundoffanxflag Then
                    ObjTransaction.TDSAmtUser = GetRoundvalue(ObjTransaction.TDSAmtUser, 0)
                Else
                    ObjTransaction.TDSAmtUser = GetRoundvalue(ObjTransaction.TDSAmtUser, 4)
                End If
            End If

            ' Before FY 2026, a challan total of zero requires a remark flag.
            If gCurrentFinyear < 2026 Then
                If Val(txtTotChlnAmount.Text) = 0 And Len(Trim(CmbRemarks.Text)) = 0 Then
                    If bolShowMessage Then ShowMessage("Flag in the remarks is mandatory in case of NIL challan.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    CmbRemarks.Select()
                    CmbRemarks.Focus()
                    Exit Function
                End If
            End If

            iStrOrgType = String.Empty
            ' Reads the deductor's organisation type for the current organisation. Quotes in the
            ' ID are doubled so the literal stays valid SQL.
            iStrOrgType = ClsDLDataManager.GetScalarValue("Select OrgType From OrganizationMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'")

            ' From FY 2019, section 393(1)-6(ii) on 26Q is limited to organisation type Q.
            If gCurrentFinyear >= 2019 And gCurrentFormCode = "26Q" And cmbOtherSectionCode.Text = "393(1)-6(ii)" Then
                If iStrOrgType <> "Q" Then
                    If bolShowMessage Then ShowMessage("This section is not applicable for this deductor category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    cmbOtherSectionCode.Select()
                    cmbOtherSectionCode.Focus()
                    Exit Function
                End If
            End If

            If gCurrentFinyear >= 2019 Then
                If (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") Then
                    ' Records the three-preceding-years flag only for the cash-withdrawal
                    ' sections. For other sections the object keeps whatever value it already
                    ' held.
                    ObjTransaction.IsNotFiledThreePreceeding = IIf(chkBox194N3Preceeding.Checked = True, True, False)
                End If
            End If
            If gCurrentFinyear >= 2019 Then
                If (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") Then
                    ' Organisation types L, N, T and F cannot use the cash-withdrawal sections.
                    Select Case iStrOrgType
                        Case "L", "N", "T", "F"
                            If bolShowMessage Then ShowMessage("This section is not applicable for this deductor category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            cmbOtherSectionCode.Select()
                            cmbOtherSectionCode.Focus()
                            Exit Function
                    End Select
                End If
            End If

            ' The audit fields are set before the payment and date checks that follow, so these
            ' values stay on ObjTransaction even when a later check fails.
            ObjTransaction.Orgid = My.Settings.gCurrentOrgID
            ObjTransaction.ReasonforNonDeduction = CmbRemarks.Text
            ObjTransaction.LastUpdatedBy = My.Settings.gCurrentUserID
            ObjTransaction.LastUpdatedOn = Now
            ObjTransaction.BookEntry = Chkbookentry2.Checked

            ' A zero payment is rejected. Val also returns 0 for non-numeric text, so such text is
            ' rejected too.
            If Val(TxtPaymentAmt.Text) = 0 Then
                If bolShowMessage Then ShowMessage("Please enter the Amount of Payment", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            If DateTimePicker1.Value > Convert.ToDateTime("31-03-" & (FinY + 1)) Then
            ElseIf DateTimePicker1.Value < Convert.ToDateTime("1-04-" & (FinY)) Then
                ' A payment date before 1 April of FinY is moved to that day and the save is
                ' refused, so the user sees the corrected date. Example: FinY 2025 with 15-03-2025
                ' becomes 1-04-2025. The date text is parsed with the current culture.
                DateTimePicker1.Value = Convert.ToDateTime("1-04-" & (FinY))
                If bolShowMessage Then ShowMessage("Please enter the date in the Selected Financial Year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            ' Maps the quarter to its first day. Quarter 4 falls in the next calendar year: FY
            ' 2025, quarter 4 gives 01/01/2026. Any other quarter value leaves f at its default
            ' minimum date, so the check below never fails.
            Select Case gCurrentQuarter

                Case 1

                    f = "01/04/" & gCurrentFinyear

                Case 2

                    f = "01/07/" & gCurrentFinyear

                Case 3

                    f = "01/10/" & gCurrentFinyear

                Case 4

                    f = "01/01/" & gCurrentFinyear + 1

            End Select

            ' The deduction date may not fall before the start of the current quarter.
            If DateTimePicker2.Value < Convert.ToDateTime(f) Then
                If bolShowMessage Then ShowMessage("Date of deduction/collection should not be less than the date of quarter", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                DateTimePicker2.Focus()
                Exit Function
            End If

            Dim m1, M2 As Integer
            m1 = DateTimePicker1.Value.Month
            M2 = DateTimePicker2.Value.Month
            ' A transaction cannot be saved without a deductee ID on ObjTransaction.
            If ObjTransaction.Deducteeid = "" Then
                If bolShowMessage Then ShowMessage("Incomplete data Please select the deductee", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            ' IIf evaluates every branch. Result: SelectOption1 when SelectOption is empty;
            ' otherwise SelectOption2 when SelectOption1 is empty; otherwise SelectOption3 when
            ' SelectOption2 is empty; otherwise SelectOption. An empty result falls back to SelectOption.
            ObjTransaction.Option1 = IIf(SelectOption = "", SelectOption1, IIf(SelectOption1 = "", SelectOption2, IIf(SelectOption2 = "", SelectOption3, SelectOption)))
            If ObjTransaction.Option1 = "" Then ObjTransaction.Option1 = SelectOption
            ' SelectedValue must not be Nothing here; if it is, ToString raises and the outer
            ' handler returns False.
            ObjTransaction.Challanid = cmbChlnSerial.SelectedValue.ToString
            ObjTransaction.TotalValueofPurchase = Val(TxtTotalValueofPurchase.Text)

            ObjTransaction.DateTaxDeducted = DateTimePicker2.Value

            ' For 27Q, CheckBox2 takes precedence over CheckBox3 when both are checked. SurCheck2
            ' and SurCheck3 are reassigned from the raw boxes further down, so that precedence
            ' lasts only for SurchargeCheck.
            If gCurrentFormCode = "27Q" Then

                If CheckBox2.Checked = True Then
                    ObjTransaction.SurCheck2 = True
                    ObjTransaction.SurCheck3 = False

                    ObjTransaction.SurchargeCheck = True
                ElseIf CheckBox3.Checked = True Then
                    ObjTransaction.SurCheck2 = False
                    ObjTransaction.SurCheck3 = True

                    ObjTransaction.SurchargeCheck = True
                Else
                    ObjTransaction.SurCheck2 = False
                    ObjTransaction.SurCheck3 = False
                    ObjTransaction.SurchargeCheck = False
                End If

                ObjTransaction.CertificateNo = txtCertificateno197.Text

                Try
                    ' If the selected value cannot be assigned, an empty nature of remittance is
                    ' stored instead.
                    ObjTransaction.Natureofremittance = CmbtxtNatureRemittance.SelectedValue
                Catch ex As Exception
                    ObjTransaction.Natureofremittance = ""
                End Try

                Try
                    ObjTransaction.CountryMade = CmbtxtCountryremittance.SelectedValue
                Catch ex As Exception
                    ObjTransaction.CountryMade = ""
                End Try


                ' With nothing selected, the first DTAA item is selected so that SelectedItem is
                ' not Nothing when its text is read.
                If CmbtxtTdsDTaa.SelectedIndex = -1 Then CmbtxtTdsDTaa.SelectedIndex = 0
                ObjTransaction.TDSDTAARate = CmbtxtTdsDTaa.SelectedItem.Text
                ObjTransaction.UNIACKNO = txtUniqAck15CA.Text

            ElseIf gCurrentFormCode = "27EQ" Then

                If CheckBox2.Checked = True Then
                    ObjTransaction.SurCheck2 = True
                    ObjTransaction.SurCheck3 = False
                    ObjTransaction.SurchargeCheck = True
                ElseIf CheckBox3.Checked = True Then
                    ObjTransaction.SurCheck2 = False
                    ObjTransaction.SurCheck3 = True
                    ObjTransaction.SurchargeCheck = True
                Else
                    ObjTransaction.SurCheck2 = False
                    ObjTransaction.SurCheck3 = False
                    ObjTransaction.SurchargeCheck = False
                End If
                ObjTransaction.CertificateNo = txtCertificateno197.Text
                ' For 27EQ, CheckBox1 is stored as Flagtype 1 when checked and 0 otherwise.
                If (CheckBox1.Checked) Then
                    ObjTransaction.Flagtype = 1
                Else
                    ObjTransaction.Flagtype = 0
                End If
            Else
                ' For forms other than 27Q and 27EQ, SurchargeCheck is left as it was.
                ObjTransaction.SurCheck2 = False
                ObjTransaction.SurCheck3 = False
                ObjTransaction.CertificateNo = txtCertificateno197.Text
            End If
            ' NewEditCheck 1 selects the insert path and 2 selects the update path.
            If Newtransation = True Then
                NewEditCheck = 1
            Else
                NewEditCheck = 2
            End If

            ObjTransaction.SectionCode = cmbOtherSectionCode.SelectedValue
            ' CDbl raises on empty or non-numeric text, which falls to the outer handler and
            ' returns False.
            ObjTransaction.TotalTaxDeductedorCollected = CDbl(TextBox5.Text)
            ObjTransaction.TotalTaxdeposited = CDbl(TextBox6.Text)

            ObjTransaction.FormCode = gCurrentFormCode


            ' The rates computed on the form are saved as the original rates, next to the
            ' user-entered TDS rate copied into TOrgRate.
            ObjTransaction.TDSRateOriginal = dTxRate
            ObjTransaction.SurchargeRateOriginal = dSurRate
            ObjTransaction.ECRateOriginal = dECessRate
            ObjTransaction.SHECRateOriginal = dShecRate
            ObjTransaction.TOrgRate = ObjTransaction.TDSRateUser
            ObjTransaction.AmtPaidExeedOneCrore = Val(TxtPaymentAmtA.Text)
            ObjTransaction.AmtPaidExeedTwentyLakh = Val(TxtPaymentAmtB.Text)

            ObjTransaction.SurCheck2 = CheckBox2.Checked

            ObjTransaction.SurCheck3 = CheckBox3.Checked

            ObjTransaction.SurCheck4 = CheckBox4.Checked

            ObjTransaction.SurCheck5 = CheckBox5.Checked

            ObjTransaction.NonFiler206AB_CCA = NonFiler206AB_CCA.Checked
            ObjTransaction.TaxCollectible206C = TaxCollectible206C.Checked
            ObjTransaction.TaxDeductible206C = TaxDeductible206C.Checked
            ObjTransaction.IsTDSliable27EQ = chkWhetherLibleTDS.Checked
            ' Convert.ToInt16 raises on text such as "20.5" or an empty box. The empty Catch then
            ' leaves DefaultDPNRates unchanged.
            Try
                ObjTransaction.DefaultDPNRates = Convert.ToInt16(txtOtherRateTDSAct.Text)
            Catch ex As Exception

            End Try

            If NewEditCheck = 1 Then

                ' Creation stamps are set only on insert; updates keep the stored ones.
                ObjTransaction.CreatedBy = My.Settings.gCurrentUserID
                ObjTransaction.Createdon = Now

                Dim Reliefno As String
                ' The next relief number is the table maximum plus one. An empty result counts as
                ' 0, so the first row gets 1; a maximum of 41 gives 42.
                Reliefno = ClsDLDataManager.GetScalarValue("SELECT max(DeducteeTransactions2013.Reliefreturn)FROM DeducteeTransactions2013")
                Reliefno = CInt(IIf(Len(Reliefno) < 1, 0, Reliefno)) + 1
                ObjTransaction.Reliefreturn = Reliefno
                ' A fresh GUID identifies the new row. The ChallanTranSerial insert and the
                ' follow-up update below use it as their key.
                ObjTransaction.transactionid = System.Guid.NewGuid.ToString()
                ObjTransaction.DateAmountPaid = DateTimePicker1.Value
                ObjTransaction.DateTaxDeducted = DateTimePicker2.Value

                ObjTransaction.TDSAmtUser = Val(TxtTDSPres.Text)
                ObjTransaction.SurchargeAmtUser = Val(TxtSurPres.Text)
                ObjTransaction.ECAmtUser = Val(TxtECessPres.Text)
                ObjTransaction.SHECAmtUser = Val(TxtSHECPres.Text)

                ' The payment amount is copied from the box only when the object already holds a
                ' positive amount; otherwise the object's value is kept.
                If Val(ObjTransaction.PaymentAmount) > 0 Then ObjTransaction.PaymentAmount = Val(TxtPaymentAmt.Text)
                ' When validTrans fails, nothing is written and validtranscheck records the
                ' failure for other code on the form.
                If validTrans() = False Then
                    validtranscheck = False
                    Exit Function
                End If

                ' After a successful insert, the selected challan is linked by adding a
                ' ChallanTranSerial row, with the serial read from the combo text through Val. The
                ' new transaction row then receives the year, quarter, challan and deductee name.
                If ObjTransaction.saveTransaction("fdf") Then
                    If cmbChlnSerial.SelectedIndex <> -1 Then
                        Dim asintq As String
                        asintq = "Insert into ChallanTranSerial (ChallanID,ChallanSerial,TransactionID)values('" & cmbChlnSerial.SelectedValue.ToString.Replace("'", "''") & "'," & Val(cmbChlnSerial.Text) & ",'" & ObjTransaction.transactionid.ToString & "')"
                        ClsDLDataManager.executequery(asintq, True)

                        Dim asintqq As String

                        asintqq = "update DeducteeTransactions2013 set Finyear=" & gCurrentFinyear & ", DDQtr=" & gCurrentQuarter & ", Challanid =  '" & cmbChlnSerial.SelectedValue.ToString.Replace("'", "''") & "' , DDNameT = '" & CboDeDeducteeName.Text.Replace("'", "''") & "' where Transactionid = '" & ObjTransaction.transactionid.ToString & "'"

                        ClsDLDataManager.executequery(asintqq, True)

                        If gCurrentFormCode = "24Q" Then
                            ' For 24Q the deductee's salary totals are recomputed after the row
                            ' changes.
                            UpSalaryWholeTax(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, ObjTransaction.Deducteeid.ToString)
                        End If


                    End If


                    If bolShowMessage Then ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                    SaveData = True
                    ' If the deductee combo's value is still a bound DataRowView, the method
                    ' returns True here without resetting ObjTransaction or refreshing the
                    ' challan.
                    If CboDeducteeCode.SelectedValue.ToString = "System.Data.DataRowView" Then Exit Function
                    ' A new object for the same deductee replaces the saved one, so the next save
                    ' starts clean.
                    ObjTransaction = New ClsDLTransaction(My.Settings.gCurrentOrgID, CboDeducteeCode.SelectedValue, False, gCurrentFinyear)
                    ' With SaveandNext set, the controls keep their values. Otherwise the form is
                    ' cleared, the insert mode is restored and the object is rebound.
                    If SaveandNext = True Then
                    Else
                        NewEditCheck = 1
                        Call BlankControlAfterSave()
                        Call SetAssingnobject()

                    End If


                    ' Refreshes the challan figures to include the amount just saved.
                    GetChallanValue()

                Else
                    If bolShowMessage Then ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    ' On a failed insert the GUID is replaced, so a retry does not reuse the ID of
                    ' the failed attempt.
                    ObjTransaction.transactionid = System.Guid.NewGuid.ToString()
                End If

            ElseIf NewEditCheck = 2 Then
                ' On update, SurchargeCheck comes from chkSurchargeCheck instead of the 27Q/27EQ
                ' branches. FormCode comes from the formcode field and Finyear from FinY.
                ObjTransaction.SurchargeCheck = chkSurchargeCheck.Checked
                ObjTransaction.TDSAmtUser = Val(TxtTDSPres.Text)
                ObjTransaction.SurchargeAmtUser = Val(TxtSurPres.Text)
                ObjTransaction.ECAmtUser = Val(TxtECessPres.Text)
                ObjTransaction.SHECAmtUser = Val(TxtSHECPres.Text)
                ObjTransaction.SectionCode = cmbOtherSectionCode.SelectedValue
                ObjTransaction.DateAmountPaid = DateTimePicker1.Value
                ObjTransaction.DateTaxDeducted = DateTimePicker2.Value
                ObjTransaction.FormCode = formcode
                ObjTransaction.Finyear = FinY

                ' As with insert, a failed validTrans stops the update before anything is written.
                If validTrans() = False Then
                    validtranscheck = False
                    Exit Function
                End If


                If ObjTransaction.UpdateTransaction("fdf") Then
                    ' When both CydaRa flags are set, the success message is suppressed, but
                    ' SaveData still becomes True.
                    If (IsCydaRaUser = True) And (SaveDataBeforeClosingCydaRaUsers = True) Then
                    Else
                        If bolShowMessage Then ShowMessage("Record has been successfully Updated ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                    SaveData = True

                    ' Blocks the UI thread for one second before the link rows are updated.
                    System.Threading.Thread.Sleep(1000)

                    If cmbChlnSerial.SelectedIndex <> -1 Then
                        Dim asinturrt As String
                        ' Moves the existing link row to the challan held on ObjTransaction.
                        ' Unlike insert, the transaction update that follows changes only the
                        ' quarter and deductee name.
                        asinturrt = "update ChallanTranSerial set ChallanID = '" & ObjTransaction.Challanid.ToString.Replace("'", "''") & "',ChallanSerial = " & Val(cmbChlnSerial.Text) & " where TransactionID = '" & ObjTransaction.transactionid.ToString.Replace("'", "''") & "'"

                        ClsDLDataManager.executequery(asinturrt, True)

                        Dim asintqq As String

                        asintqq = "update DeducteeTransactions2013 set DDQtr=" & gCurrentQuarter & ", DDNameT = '" & CboDeDeducteeName.Text.Replace("'", "''") & "' where Transactionid = '" & ObjTransaction.transactionid.ToString.Replace("'", "''") & "'"

                        ClsDLDataManager.executequery(asintqq, True)

                        If gCurrentFormCode = "24Q" Then
                            UpSalaryWholeTax(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, ObjTransaction.Deducteeid.ToString)
                        End If
                    End If

                    ' Same early return as on insert: True is returned without the reset when the
                    ' deductee value is a DataRowView.
                    If CboDeducteeCode.SelectedValue.ToString = "System.Data.DataRowView" Then Exit Function
                    ObjTransaction = New ClsDLTransaction(My.Settings.gCurrentOrgID, CboDeducteeCode.SelectedValue, False, gCurrentFinyear)

                    ' Same reset as after an insert, so both paths leave the form ready for the
                    ' next entry unless SaveandNext is set.
                    If SaveandNext = True Then
                    Else
                        NewEditCheck = 1
                        Call BlankControlAfterSave()
                        Call SetAssingnobject()

                    End If


                    GetChallanValue()

                Else
                    If bolShowMessage Then ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                End If
            End If

            ' Runs after either write path unless an earlier Exit Function was taken, including
            ' the DataRowView early returns.
            SetHideBtnOtherSelectOption("")

        Catch ex As Exception
            ' Any unhandled exception, including the conversion failures noted above, is reported
            ' and logged, and the method returns False.
            SaveData = False
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Function

End Class
