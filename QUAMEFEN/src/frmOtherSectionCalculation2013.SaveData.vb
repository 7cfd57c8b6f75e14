' Validates one deductee transaction entered on the form, then writes it through ObjTransaction
' and a few follow-up SQL statements. The rules cover form code, section, remark, PAN, dates and
' amounts. Control runs top to bottom through guard blocks, and most failing rules optionally show
' a message, often move focus to the offending control, and return False. Values that pass are
' rounded in their text boxes and copied onto ObjTransaction, which is then inserted or updated
' depending on Newtransation. After a successful write the challan link is stored, the transaction
' object is rebuilt for the selected deductee, and the form is cleared unless SaveandNext is set.
' Option Compare Text makes every string equality test and Select Case match here
' case-insensitive.
Option Compare Text

Imports System.Text.RegularExpressions

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns True only after saveTransaction or UpdateTransaction reports success; every
    ''' validation failure, a failed write, and any exception return False. bolShowMessage only
    ''' suppresses the message boxes: focus changes, the date reset for a date before the year, and
    ''' assignments made on ObjTransaction before a rule fails still happen when it is False.
    ''' </summary>
    Private Function SaveData(Optional ByVal bolShowMessage As Boolean = True) As Boolean
        Try
            ' Set first so that each early Exit Function below returns False without further
            ' assignments.
            SaveData = False

            ' Remark Y with any listed section requires both the entered TDS rate and the TDS
            ' amount to be zero; Val turns empty or non-numeric text into 0, so blank boxes pass.
            ' Because of Option Compare Text, a remark typed as "y" matches as well.
            If CmbRemarks.Text = "Y" And (cmbOtherSectionCode.Text = "194" Or cmbOtherSectionCode.Text = "194A" Or cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BA" Or cmbOtherSectionCode.Text = "194BB" Or cmbOtherSectionCode.Text = "194BA" Or cmbOtherSectionCode.Text = "194BP" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194C" Or cmbOtherSectionCode.Text = "194D" Or cmbOtherSectionCode.Text = "194EE" Or cmbOtherSectionCode.Text = "194G" Or cmbOtherSectionCode.Text = "194H" Or cmbOtherSectionCode.Text = "194I" Or cmbOtherSectionCode.Text = "194J" Or cmbOtherSectionCode.Text = "194LA") And (Val(txtOtherRateTDSOth.Text) <> 0 Or Val(TxtTDSPres.Text) <> 0) Then
                If bolShowMessage = True Then
                    ShowMessage("TDS Rate and Amount Must be ZERO.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                End If
                Exit Function
            End If

            ' The current form code is copied once and used to choose which certificate rule
            ' applies below.
            Dim FormCodeCurr As String = gCurrentFormCode

            Select Case FormCodeCurr
                Case "24Q"
                    ' On 24Q, remarks A and B both need a section 197 certificate number;
                    ' whitespace alone counts as empty because the text is trimmed first.
                    If (CmbRemarks.Text = "A" Or CmbRemarks.Text = "B") And Len(Trim(txtCertificateno197.Text)) <= 0 Then
                        If bolShowMessage = True Then
                            ShowMessage("Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        End If
                        txtCertificateno197.Focus()
                        Exit Function
                    End If
                Case Else
                    ' From financial year 2024, for a first-picker date on or after 1 Oct 2024,
                    ' remark A needs a certificate only when a lower, non-zero rate is entered.
                    ' Example: act rate 10 and entered rate 2 require it; an entered rate of 0 or
                    ' 10 does not. The string date is implicitly converted to a Date for the
                    ' comparison.
                    If gCurrentFinyear >= 2024 And DateTimePicker1.Value >= "01/10/2024" Then
                        If CmbRemarks.Text = "A" And Val(txtOtherRateTDSOth.Text) < Val(txtOtherRateTDSAct.Text) And Val(txtOtherRateTDSOth.Text) > 0 And Len(Trim(txtCertificateno197.Text)) <= 0 Then
                            If bolShowMessage = True Then
                                ShowMessage("Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            txtCertificateno197.Focus()
                            Exit Function
                        End If
                    Else
                        ' Before that cut-off, or for an earlier financial year, remark A on any
                        ' non-24Q form always needs the certificate number.
                        If CmbRemarks.Text = "A" And Len(Trim(txtCertificateno197.Text)) <= 0 Then
                            If bolShowMessage = True Then
                                ShowMessage("Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            txtCertificateno197.Focus()
                            Exit Function
                        End If
                    End If
            End Select

            If gCurrentFormCode = "24Q" Then
                ' The three placeholder PAN values mark a deductee without a usable PAN; for them
                ' 24Q needs at least 20% tax and remark C.
                If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                    Dim tdsamt20per As Double = 0.0
                    ' Example: payment 50000 gives 10000, so a TDS of 9000 is rejected and 10000
                    ' or more passes.
                    tdsamt20per = Val(TxtPaymentAmt.Text) * 0.2
                    If Val(TxtTDSPres.Text) < tdsamt20per Then
                        If bolShowMessage = True Then
                            ShowMessage("In case of " + CboDeducteePAN.Text.ToString.ToUpper + " tax need to be deducted at the rate of 20%  or more", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                        End If
                        Exit Function
                    End If
                    ' Reached only after the 20% test passes, so a placeholder PAN on 24Q needs
                    ' both a sufficient amount and remark C.
                    If CmbRemarks.Text <> "C" Then
                        If bolShowMessage = True Then
                            ShowMessage("In case of " + CboDeducteePAN.Text.ToString.ToUpper + " Please Select the ""C"" in Reasons", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                        End If
                        Exit Function
                    End If
                End If
            End If

            If gCurrentFormCode = "27Q" Then
                ' Country and nature of remittance are both required on 27Q; an item must be
                ' selected and the visible text must not be blank.
                If CmbtxtCountryremittance.SelectedIndex = -1 Or Len(Trim(CmbtxtCountryremittance.Text)) <= 0 Then
                    If bolShowMessage = True Then
                        ShowMessage("Country of residence of deductee is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    End If
                    CmbtxtCountryremittance.Focus()
                    Exit Function
                End If

                If CmbtxtNatureRemittance.SelectedIndex = -1 Or Len(Trim(CmbtxtNatureRemittance.Text)) <= 0 Then
                    If bolShowMessage = True Then
                        ShowMessage("Nature of remittamce of deductee is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    End If
                    CmbtxtNatureRemittance.Focus()
                    Exit Function
                End If
                ' The 15CA acknowledgement number is optional, but once entered its trimmed length
                ' must be 12 to 15 inclusive; 11 or 16 characters are rejected.
                If txtUniqAck15CA.Text.Trim.Length > 0 Then
                    If txtUniqAck15CA.Text.Trim.Length < 12 Or txtUniqAck15CA.Text.Trim.Length > 15 Then
                        If bolShowMessage = True Then
                            ShowMessage("Unique Acknolwedgement number length should be between 12-15", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                        End If
                        txtUniqAck15CA.Select()
                        Exit Function
                    End If
                End If
                ' From 2016, a placeholder PAN with any of the four contact fields empty and one
                ' of the listed nature-of-remittance values only shows a message; this branch does
                ' not exit, so the save continues.
                If gCurrentFinyear >= 2016 Then
                    If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                        If txtDedAddress.Text = String.Empty Or txtDedContactNo.Text = String.Empty Or txtDedEmailId.Text = String.Empty Or txtDedTIN.Text = String.Empty Then
                            If CmbtxtNatureRemittance.SelectedValue = 27 Or CmbtxtNatureRemittance.SelectedValue = 49 Or CmbtxtNatureRemittance.SelectedValue = 21 Or CmbtxtNatureRemittance.SelectedValue = 52 Or CmbtxtNatureRemittance.SelectedValue = 31 Then
                                If bolShowMessage = True Then
                                    ShowMessage("EmailId, Contact Number, Address,Tax Identification Number /Unique identification number of deductee is Mandatory", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                End If
                            End If
                        End If
                    End If
                End If
                ' Remark C rules for 27Q. With a placeholder PAN, C is rejected for 194LC on or
                ' after 1 Oct 2014 and for the three 194LC(2) variants on or after 1 Apr 2023;
                ' with a real PAN, C is always rejected.
                If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                    If CmbRemarks.Text = "C" And cmbOtherSectionCode.Text = "194LC" And gCurrentFormCode = "27Q" And DateTimePicker1.Value >= "01/10/2014" Then
                        If bolShowMessage = True Then
                            ShowMessage(cmbOtherSectionCode.Text + " Remarks C is not applicable on Date 01/10/2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                        End If
                        Exit Function
                    End If
                    If CmbRemarks.Text = "C" And (cmbOtherSectionCode.Text = "194LC(2)(i)" Or cmbOtherSectionCode.Text = "194LC(2)(ib)" Or cmbOtherSectionCode.Text = "194LC(2)(ic)") And gCurrentFormCode = "27Q" And DateTimePicker1.Value >= "01/04/2023" Then
                        If bolShowMessage = True Then
                            ShowMessage(cmbOtherSectionCode.Text + " Remarks C is not applicable on Date 01/04/2023", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                        End If
                        Exit Function
                    End If

                Else
                    ' Both branches reject remark C for a real PAN with the same message, whatever
                    ' the form code.
                    If CmbRemarks.Text = "C" And gCurrentFormCode = "27Q" Then
                        If bolShowMessage = True Then
                            ShowMessage("Remarks C is not applicable in valid pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                        End If
                        Exit Function
                    ElseIf CmbRemarks.Text = "C" Then
                        If bolShowMessage = True Then
                            ShowMessage("Remarks C is not applicable in valid pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                        End If
                        Exit Function
                    End If

                End If
            End If


            '---------------SECTION EFFECTIVE DATE VALIDATION--------------
            With cmbOtherSectionCode
                ' Rejects a first-picker date earlier than the date the chosen section starts to
                ' apply; some cases apply only to certain form codes, and sections not listed fall
                ' to Case Else and are not checked here.
                Select Case .Text

                    ' Example: 194LBA(a) dated 31 Mar 2014 is rejected, 1 Apr 2014 passes.
                    Case "194LBA(a)", "194LBA(b)", "194LBA(c)"
                        If DateTimePicker1.Value < "01/04/2014" Then
                            If bolShowMessage = True Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-Apr-2014  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            Exit Function
                        End If
                    Case "194DA", "194LBA(1)", "194LBA(2)"
                        If DateTimePicker1.Value < "01/10/2014" Then
                            If bolShowMessage = True Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-Oct-2014  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            Exit Function
                        End If
                    Case "194LBB", "194LBA(3)", "192A"
                        If DateTimePicker1.Value < "01/06/2015" Then
                            If bolShowMessage = True Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-Jun-2015  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            Exit Function
                        End If
                    ' The ten codes MA to MJ share one start date of 1 Apr 2025.
                    Case "MA", "MB", "MC", "MD", "ME", "MF", "MG", "MH", "MI", "MJ"
                        If DateTimePicker1.Value < "01/04/2025" Then
                            If bolShowMessage = True Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-Apr-2025  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            Exit Function
                        End If
                    ' The single-letter codes L, M and N are grouped with 194LBC and share its 1
                    ' Jun 2016 start.
                    Case "194LBC", "194LBC(2)", "L", "M", "N"
                        If DateTimePicker1.Value < "01/06/2016" Then
                            If bolShowMessage = True Then
                                ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-Jun-2016  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            Exit Function
                        End If

                    ' 194IB is date-checked only on 26Q; on any other form code it passes this
                    ' block.
                    Case "194IB"
                        If gCurrentFormCode = "26Q" Then
                            If DateTimePicker1.Value < "01/06/2017" Then
                                If bolShowMessage = True Then
                                    ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-Jun-2017  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                End If
                                Exit Function
                            End If
                        End If
                    Case "194IC"
                        If gCurrentFormCode = "26Q" Then
                            If DateTimePicker1.Value < "01/04/2017" Then
                                If bolShowMessage = True Then
                                    ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-April-2017  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                End If
                                Exit Function
                            End If
                        End If
                    ' 194M and 194N are checked from 1 Sep 2019 on 26Q, but on 27Q only 194N is;
                    ' 194NC and 194NFT need 1 Apr 2023 on either form. 194M on 27Q gets no date
                    ' check here.
                    Case "194M", "194N", "194NC", "194NFT"
                        If gCurrentFormCode = "26Q" Then
                            If cmbOtherSectionCode.Text = "194M" Or cmbOtherSectionCode.Text = "194N" Then

                                If DateTimePicker1.Value < "01/09/2019" Then
                                    If bolShowMessage = True Then
                                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-September-2019  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    End If
                                    Exit Function
                                End If

                            End If
                        End If
                        If gCurrentFormCode = "27Q" Then
                            If cmbOtherSectionCode.Text = "194N" Then
                                If DateTimePicker1.Value < "01/09/2019" Then
                                    If bolShowMessage = True Then
                                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-September-2019  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    End If
                                    Exit Function
                                End If
                            End If

                        End If

                        If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") Then
                            If (cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NFT") Then
                                If DateTimePicker1.Value < "01/04/2023" Then
                                    If bolShowMessage = True Then
                                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-April-2023  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    End If
                                    Exit Function
                                End If
                            End If
                        End If

                    ' 194NF starts 1 Apr 2020 on both 26Q and 27Q.
                    Case "194NF"
                        If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") Then
                            If cmbOtherSectionCode.Text = "194NF" Then
                                If DateTimePicker1.Value < "01/04/2020" Then
                                    If bolShowMessage = True Then
                                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-April-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    End If
                                    Exit Function
                                End If
                            End If

                        End If
                    ' 194K, 194O, 194Q, 194R, 194RP, 194S and 194SP are date-checked only when the
                    ' form code is 26Q.
                    Case "194K"
                        If gCurrentFormCode = "26Q" Then
                            If cmbOtherSectionCode.Text = "194K" Then
                                If DateTimePicker1.Value < "01/04/2020" Then
                                    If bolShowMessage = True Then
                                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-April-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    End If
                                    Exit Function
                                End If
                            End If
                        End If
                    Case "194O"
                        If gCurrentFormCode = "26Q" Then
                            If cmbOtherSectionCode.Text = "194O" Then
                                If DateTimePicker1.Value < "01/10/2020" Then
                                    If bolShowMessage = True Then
                                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-October-2020  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    End If
                                    Exit Function
                                End If
                            End If
                        End If

                    ' 94P is checked only on 24Q, from 1 Apr 2021.
                    Case "94P"
                        If gCurrentFormCode = "24Q" Then
                            If cmbOtherSectionCode.Text = "94P" Then
                                If DateTimePicker1.Value < "01/04/2021" Then
                                    If bolShowMessage = True Then
                                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-April-2021  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    End If
                                    Exit Function
                                End If
                            End If
                        End If

                    Case "194Q"
                        If gCurrentFormCode = "26Q" Then
                            If cmbOtherSectionCode.Text = "194Q" Then
                                If DateTimePicker1.Value < "01/07/2021" Then
                                    If bolShowMessage = True Then
                                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-July-2021  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    End If
                                    Exit Function
                                End If
                            End If
                        End If
                    Case "194R"
                        If gCurrentFormCode = "26Q" Then
                            If cmbOtherSectionCode.Text = "194R" Then
                                If DateTimePicker1.Value < "01/07/2022" Then
                                    If bolShowMessage = True Then
                                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    End If
                                    Exit Function
                                End If
                            End If
                        End If

                    Case "194RP"
                        If gCurrentFormCode = "26Q" Then
                            If cmbOtherSectionCode.Text = "194RP" Then
                                If DateTimePicker1.Value < "01/07/2022" Then
                                    If bolShowMessage = True Then
                                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    End If
                                    Exit Function
                                End If
                            End If
                        End If
                    Case "194S"
                        If gCurrentFormCode = "26Q" Then
                            If cmbOtherSectionCode.Text = "194S" Then
                                If DateTimePicker1.Value < "01/07/2022" Then
                                    If bolShowMessage = True Then
                                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    End If
                                    Exit Function
                                End If
                            End If
                        End If
                    Case "194SP"
                        If gCurrentFormCode = "26Q" Then
                            If cmbOtherSectionCode.Text = "194SP" Then
                                If DateTimePicker1.Value < "01/07/2022" Then
                                    If bolShowMessage = True Then
                                        ShowMessage(" Section " + cmbOtherSectionCode.Text + " effective from 01-July-2022  ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                    End If
                                    Exit Function
                                End If
                            End If
                        End If

                    Case Else


                End Select

            End With


            ' Repeats the remark C rules from the 27Q block so that the real-PAN rejection reaches
            ' every form code; the 194LC date conditions still match only 27Q. With a placeholder
            ' PAN on any other form, remark C passes here.
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                If CmbRemarks.Text = "C" And cmbOtherSectionCode.Text = "194LC" And gCurrentFormCode = "27Q" And DateTimePicker1.Value >= "01/10/2014" Then
                    If bolShowMessage = True Then
                        ShowMessage(cmbOtherSectionCode.Text + " Remarks C is not applicable on Date 01/10/2014", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                    End If
                    Exit Function
                End If
                If CmbRemarks.Text = "C" And (cmbOtherSectionCode.Text = "194LC(2)(i)" Or cmbOtherSectionCode.Text = "194LC(2)(ib)" Or cmbOtherSectionCode.Text = "194LC(2)(ic)") And gCurrentFormCode = "27Q" And DateTimePicker1.Value >= "01/04/2023" Then
                    If bolShowMessage = True Then
                        ShowMessage(cmbOtherSectionCode.Text + " Remarks C is not applicable on Date 01/04/2023", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                    End If
                    Exit Function
                End If
            Else
                If CmbRemarks.Text = "C" And gCurrentFormCode = "27Q" Then
                    If bolShowMessage = True Then
                        ShowMessage("Remarks C is not applicable in valid pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                    End If
                    Exit Function
                ElseIf CmbRemarks.Text = "C" Then
                    If bolShowMessage = True Then
                        ShowMessage("Remarks C is not applicable in valid pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                    End If
                    Exit Function
                End If

            End If

            '========================================
            Select Case cmbOtherSectionCode.Text.Trim
                ' The trimmed section decides the deposit rule: these four sections only need a
                ' non-zero deposit, while every other section needs the deposit to equal the
                ' deducted total. Example: deducted 1500 and deposited 1499 is rejected.
                Case "194BP", "194RP", "194SP", "194BAP"
                    If Val(TextBox6.Text) = 0 Then
                        If bolShowMessage = True Then
                            ShowMessage("Total tax deposit should be greater than zero.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand)
                        End If
                        TextBox6.Select()
                        Exit Function
                    End If
                Case Else
                    If Val(TextBox6.Text) <> Val(TextBox5.Text) Then
                        If bolShowMessage = True Then
                            ShowMessage("Total tax deposit should be equal to total tax deducted.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand)
                        End If
                        TextBox6.Select()
                        Exit Function
                    End If
            End Select
            '=======================================

            Select Case gCurrentFormCode
                ' On 27Q, from 2019 remark N is accepted only with 194N, 194NC or 194NFT; from
                ' 2023 remark M is held to the same three sections, since 194N skips the next two
                ' checks.
                Case "27Q"
                    ' On 27Q from the 2019 year, remark N is accepted only with 194N, 194NFT or 194NC.
                    If CmbRemarks.Text = "N" And cmbOtherSectionCode.Text <> "194N" And cmbOtherSectionCode.Text <> "194NFT" And cmbOtherSectionCode.Text <> "194NC" And gCurrentFinyear >= 2019 Then
                        If bolShowMessage = True Then
                            ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194N ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                        End If
                        Exit Function
                    End If
                    ' Remark N with 194N from 2019 requires zero TDS.
                    If CmbRemarks.Text = "N" And cmbOtherSectionCode.Text = "194N" And gCurrentFinyear >= 2019 And Val(TxtTDSPres.Text) > 0 Then
                        If bolShowMessage = True Then
                            ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        End If
                        TxtTDSPres.Focus()
                        Exit Function
                    End If

                    ' For any section other than 194N, remark N or M from 2023 is accepted only
                    ' with 194NC or 194NFT.
                    If Not cmbOtherSectionCode.Text = "194N" Then
                        If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text <> "194NC" And cmbOtherSectionCode.Text <> "194NFT") And gCurrentFinyear >= 2023 Then
                            If bolShowMessage = True Then
                                ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194NC ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                            End If
                            Exit Function
                        End If
                    End If

                    ' Checks the same remark and section set as the block above, with a different
                    ' message; the block above rejects these cases first.
                    If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And cmbOtherSectionCode.Text <> "194NFT" And cmbOtherSectionCode.Text <> "194NC" And cmbOtherSectionCode.Text <> "194N" And gCurrentFinyear >= 2023 Then
                        If bolShowMessage = True Then
                            ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194NFT ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                        End If
                        Exit Function
                    End If


                    ' From 2023, remark N or M with 194NC or 194NFT also requires zero TDS.
                    If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 And Val(TxtTDSPres.Text) > 0 Then
                        If bolShowMessage = True Then
                            ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        End If
                        TxtTDSPres.Focus()
                        Exit Function
                    End If

                    If (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2019 Then
                        If Convert.ToDouble(TxtPaymentAmtA.Text) > Convert.ToDouble(TxtPaymentAmt.Text) Then
                            If bolShowMessage = True Then
                                ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore (720C) should be less than Amount of Payment/Credit (721)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If
                    ' The same test for the twenty-lakh amount from 2020 sits inside its own Try,
                    ' so a conversion failure silently skips the check and validation continues.
                    Try
                        If (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2020 Then
                            If Convert.ToDouble(TxtPaymentAmtB.Text) > Convert.ToDouble(TxtPaymentAmt.Text) Then
                                If bolShowMessage = True Then
                                    ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs (720B) should be less than Amount of Payment/Credit (721)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                End If
                                TxtPaymentAmt.Focus()
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                ' On 26Q, 194DA with remark B dated on or after 1 Oct 2015 needs a certificate
                ' number.
                Case "26Q"
                    If gCurrentFinyear >= 2015 And cmbOtherSectionCode.Text = "194DA" And CmbRemarks.Text = "B" And DateTimePicker1.Value >= "01/10/2015" And Len(Trim(txtCertificateno197.Text)) <= 0 Then
                        If bolShowMessage = True Then
                            ShowMessage("Certificate no. is mandatory.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        End If
                        txtCertificateno197.Focus()
                        Exit Function
                    End If

                    '============================
                    If CmbRemarks.Text = "R" And cmbOtherSectionCode.Text <> "194A" And gCurrentFinyear > 2017 Then
                        If bolShowMessage = True Then
                            ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194A ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                        End If
                        Exit Function
                    End If

                    ' On 26Q from 2023, remark N or M is accepted only with 194N, 194NC or 194NFT,
                    ' before the older 2019 rules below.
                    If cmbOtherSectionCode.Text <> "194N" Then
                        If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text <> "194NC" And cmbOtherSectionCode.Text <> "194NFT") And gCurrentFinyear >= 2023 Then
                            If bolShowMessage = True Then
                                ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194NC ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                            End If
                            Exit Function
                        End If
                    End If

                    If CmbRemarks.Text = "N" And cmbOtherSectionCode.Text <> "194N" And cmbOtherSectionCode.Text <> "194NFT" And cmbOtherSectionCode.Text <> "194NC" And gCurrentFinyear >= 2019 Then
                        If bolShowMessage = True Then
                            ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194N ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                        End If
                        Exit Function
                    End If
                    ' Combined with the check above, remark M on 26Q from 2019 to 2022 passes with
                    ' 194NF or 194NFT, but from 2023 only 194NFT survives both. Example: 194NC
                    ' with M in 2023 passes the first rule and is rejected here.
                    If CmbRemarks.Text = "M" And cmbOtherSectionCode.Text <> "194NF" And cmbOtherSectionCode.Text <> "194NFT" And gCurrentFinyear >= 2019 Then
                        If bolShowMessage = True Then
                            ShowMessage("Remark " + CmbRemarks.Text + " will be applicable for section 194NF ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                        End If
                        Exit Function
                    End If
                    '===============================End
                    If CmbRemarks.Text = "N" And cmbOtherSectionCode.Text = "194N" And gCurrentFinyear >= 2019 And Val(TxtTDSPres.Text) > 0 Then
                        If bolShowMessage = True Then
                            ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        End If
                        TxtTDSPres.Focus()
                        Exit Function
                    End If

                    If (CmbRemarks.Text = "N" Or CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 And Val(TxtTDSPres.Text) > 0 Then
                        If bolShowMessage = True Then
                            ShowMessage("TDS Amount Must Be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        End If
                        TxtTDSPres.Focus()
                        Exit Function
                    End If

                    If (cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            If bolShowMessage = True Then
                                ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore (419A) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If

                    If cmbOtherSectionCode.Text = "194N" AndAlso gCurrentFinyear >= 2019 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            If bolShowMessage = True Then
                                ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore (419A) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If


                    If cmbOtherSectionCode.Text = "194NF" AndAlso gCurrentFinyear >= 2019 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtA.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            If bolShowMessage = True Then
                                ShowMessage("Amount of cash withdrawal in excess of Rs. 1 crore (419C) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If

                    ' The twenty-lakh amount is compared against the payment from 2020 for 194N
                    ' and 194NF, and from 2023 for 194NC and 194NFT.
                    If cmbOtherSectionCode.Text = "194N" AndAlso gCurrentFinyear >= 2020 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtB.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            If bolShowMessage = True Then
                                ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs (419B) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If
                    If (cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NFT") And gCurrentFinyear >= 2023 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtB.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            If bolShowMessage = True Then
                                ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs (419B) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If
                    If cmbOtherSectionCode.Text = "194NF" AndAlso gCurrentFinyear >= 2020 Then
                        If Convert.ToDouble(Val(TxtPaymentAmtB.Text)) > Convert.ToDouble(Val(TxtPaymentAmt.Text)) Then
                            If bolShowMessage = True Then
                                ShowMessage("Amount of cash withdrawal in excess of Rs. 20 lakhs (419B) should be less than Amount of Payment/Credit (419)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            TxtPaymentAmt.Focus()
                            Exit Function
                        End If
                    End If
                    '==============================

                Case Else
                    ' On any form code other than 27Q or 26Q, remark B requires TDS, surcharge,
                    ' both cesses and the TextBox12 total all to be zero.
                    If CmbRemarks.Text = "B" And (Val(TxtTDSPres.Text) <> 0 Or Val(TxtSurPres.Text) <> 0 Or Val(TxtECessPres.Text) <> 0 Or Val(TxtSHECPres.Text) <> 0 Or Val(TextBox12.Text) <> 0) Then
                        If bolShowMessage = True Then
                            ShowMessage("There should be no deduction of TAX.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        End If
                        TxtTDSPres.Focus()
                        Exit Function
                    End If
            End Select

            ' The pattern accepts 10 to 15 ASCII letters or digits with nothing else, so spaces,
            ' hyphens or 9 characters fail; the check runs only when a certificate number was
            ' entered.
            Dim regexItem As New Regex("^[a-zA-Z0-9]{10,15}$")
            If Len(Trim(txtCertificateno197.Text)) > 0 Then
                If regexItem.IsMatch(Trim(txtCertificateno197.Text)) = False Then
                    If bolShowMessage = True Then
                        ShowMessage("Certificate no. should be allow 10 digit alpha-numeric value for example:1234AB567C", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    End If
                    txtCertificateno197.Focus()
                    Exit Function
                End If
            End If

            ' A challan serial must be chosen; an empty combo text stops the save.
            If Len(cmbChlnSerial.Text) < 1 Then

                If bolShowMessage = True Then
                    ShowMessage("Kindly select challan serial number to save transaction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                End If
                Exit Function
            End If
            ' The challan amount limits apply only when the selected index is above 0, so index 0
            ' skips both checks.
            If cmbChlnSerial.SelectedIndex > 0 Then
                If Len(gCurrentTransaction) > 0 Then

                    ' With a current transaction, the remaining challan amount may go as low as
                    ' -0.5. Example: -0.4 passes and -0.6 is rejected.
                    If Val(TxtChallanAmount.Text) < -0.5 Then
                        If bolShowMessage = True Then
                            ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        End If
                        Exit Function
                    End If

                Else
                    ' Without one, both sides are rounded to whole rupees first. Example: 1000.4
                    ' against a challan of 1000 compares 1000 with 1000 and passes.
                    If Math.Round(Val(TextBox12.Text), 0) > Math.Round([Val](ChallanAmountOnLoad), 0) Then
                        If bolShowMessage = True Then
                            ShowMessage("Annexure amount is exceeding the challan amount", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        End If
                        Exit Function
                    End If
                End If
            End If

            ' The rounded text replaces what the user typed, so the amounts read later for
            ' ObjTransaction are already rounded. Math.Round uses round-half-to-even, so 12.5
            ' becomes 12 and 13.5 becomes 14 when rounding to whole numbers.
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
            ' The TDS amount already on ObjTransaction goes through GetRoundvalue with 0 or 4
            ' places; both save paths later assign TDSAmtUser again from the text box.
            If Len(TxtTDSPres.Text) > 0 And FinY >= 2010 Then
                If roundoffanxflag Then
                    ObjTransaction.TDSAmtUser = GetRoundvalue(ObjTransaction.TDSAmtUser, 0)
                Else
                    ObjTransaction.TDSAmtUser = GetRoundvalue(ObjTransaction.TDSAmtUser, 4)
                End If
            End If


            ' A zero challan total (a NIL challan, or blank text because Val gives 0) requires a
            ' remark.
            If Val(txtTotChlnAmount.Text) = 0 And Len(Trim(CmbRemarks.Text)) = 0 Then
                If bolShowMessage = True Then
                    ShowMessage("Flag in the remarks is mandatory in case of NIL challan.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                End If
                CmbRemarks.Select()
                CmbRemarks.Focus()
                Exit Function
            End If

            ' The organisation type is read fresh from the database for the current organisation;
            ' quotes in the ID are doubled before the ID goes into the SQL text.
            iStrOrgType = String.Empty
            iStrOrgType = ClsDLDataManager.GetScalarValue("Select OrgType From OrganizationMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'")
            ' The 194LC family passes only for organisation types K and M; every other type,
            ' including an empty result, is rejected.
            If cmbOtherSectionCode.Text = "194LC" Or cmbOtherSectionCode.Text = "194LC(2)(i)" Or cmbOtherSectionCode.Text = "194LC(2)(ib)" Or cmbOtherSectionCode.Text = "194LC(2)(ic)" Then
                Select Case iStrOrgType
                    Case "K", "M"
                    Case Else
                        If bolShowMessage = True Then
                            ShowMessage("Section code 194LC is applicable for organisation type of ""Company"" and ""Branch of Company"".", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        End If
                        cmbOtherSectionCode.Select()
                        cmbOtherSectionCode.Focus()
                        Exit Function
                End Select
            End If

            ' On 26Q from 2019, 194M passes only for organisation type Q.
            If gCurrentFinyear >= 2019 And gCurrentFormCode = "26Q" Then
                If cmbOtherSectionCode.Text = "194M" Then
                    Select Case iStrOrgType
                        Case "Q"
                        Case Else
                            If bolShowMessage = True Then
                                ShowMessage("This section is not applicable for this deductor category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            cmbOtherSectionCode.Select()
                            cmbOtherSectionCode.Focus()
                            Exit Function
                    End Select
                End If
            End If

            ' The flag is copied onto ObjTransaction before the organisation-type check below, so
            ' it stays on the object even if that check rejects the section.
            If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") Then
                ObjTransaction.IsNotFiledThreePreceeding = IIf(chkBox194N3Preceeding.Checked, True, False)
            End If

            If gCurrentFinyear >= 2019 Then
                If cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT" Then
                    Select Case iStrOrgType
                        ' Types L, N, Q and F are rejected for the 194N family; all other types,
                        ' including an empty one, pass.
                        Case "L", "N", "Q", "F"
                            If bolShowMessage = True Then
                                ShowMessage("This section is not applicable for this deductor category", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                            End If
                            cmbOtherSectionCode.Select()
                            cmbOtherSectionCode.Focus()
                            Exit Function
                    End Select
                End If
            End If

            ' Audit and remark fields are set here, ahead of the remaining checks, so a later
            ' rejection leaves them on ObjTransaction.
            ObjTransaction.Orgid = My.Settings.gCurrentOrgID
            ObjTransaction.ReasonforNonDeduction = Me.CmbRemarks.Text
            ObjTransaction.LastUpdatedBy = My.Settings.gCurrentUserID
            ObjTransaction.LastUpdatedOn = Now
            ObjTransaction.BookEntry = Chkbookentry2.Checked

            ' A payment amount of zero, blank or non-numeric text is rejected.
            If Val(TxtPaymentAmt.Text) = 0 Then
                If bolShowMessage = True Then
                    ShowMessage("Please enter the Amount of Payment", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                End If
                Exit Function
            End If

            ' A first-picker date after 31 March of FinY + 1 passes unchanged; only a date before
            ' 1 April of FinY is moved to that 1 April, and the save is rejected so the user sees
            ' the corrected date.
            If DateTimePicker1.Value > Convert.ToDateTime("31-03-" & (FinY + 1)) Then
            Else
                If DateTimePicker1.Value < Convert.ToDateTime("1-04-" & (FinY)) Then
                    DateTimePicker1.Value = Convert.ToDateTime("1-04-" & (FinY))
                    If bolShowMessage = True Then
                        ShowMessage("Please enter the date in the Selected Financial Year", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    End If
                    Exit Function
                End If
            End If

            Dim dt As Date
            ' Quarter 1 starts 1 April, quarter 2 on 1 July, quarter 3 on 1 October, and quarter 4
            ' on 1 January of the following year. Example: year 2024, quarter 4 gives
            ' "01/01/2025", because + binds tighter than &. Any other quarter value leaves dt at
            ' the default Date, so the check below always passes.
            Select Case gCurrentQuarter
                Case 1
                    dt = "01/04/" & gCurrentFinyear
                Case 2
                    dt = "01/07/" & gCurrentFinyear
                Case 3
                    dt = "01/10/" & gCurrentFinyear
                Case 4
                    dt = "01/01/" & gCurrentFinyear + 1
            End Select

            ' The second picker is compared with the start of the current quarter; it is also the
            ' value stored as DateTaxDeducted.
            If DateTimePicker2.Value < Convert.ToDateTime(dt) Then
                If bolShowMessage = True Then
                    ShowMessage("Date of deduction/collection should not be less than the date of quarter", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                End If
                DateTimePicker2.Focus()
                Exit Function
            End If

            Dim DateofTDSDeducted As Integer = DateTimePicker1.Value.Month
            Dim DateofTDSDeposited As Integer = DateTimePicker2.Value.Month

            ' Refuses to save when no deductee ID is on the transaction object.
            If ObjTransaction.Deducteeid = "" Then
                If bolShowMessage = True Then
                    ShowMessage("Incomplete data Please select the deductee", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                End If
                Exit Function
            End If

            ' Picks the first non-empty option by a fixed chain: if SelectOption is empty,
            ' SelectOption1 is used; otherwise, if SelectOption1 is empty, SelectOption2;
            ' otherwise, if SelectOption2 is empty, SelectOption3; otherwise SelectOption.
            ' Example: SelectOption "X" with SelectOption1 empty yields SelectOption2.
            ObjTransaction.Option1 = IIf(SelectOption = "", SelectOption1, IIf(SelectOption1 = "", SelectOption2, IIf(SelectOption2 = "", SelectOption3, SelectOption)))
            ' SelectedValue is assumed to be set here, because the serial checks above have
            ' passed.
            ObjTransaction.Challanid = cmbChlnSerial.SelectedValue.ToString()


            ObjTransaction.TotalValueofPurchase = Val(TxtTotalValueofPurchase.Text)
            ObjTransaction.DateTaxDeducted = DateTimePicker2.Value

            ' CheckBox2 takes precedence over CheckBox3, and either one sets SurchargeCheck.
            ' SurCheck2 and SurCheck3 are assigned again from the same boxes further down, so the
            ' lasting result of this block is SurchargeCheck, which the edit path replaces from
            ' chkSurchargeCheck.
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
                    ' If the nature or country combo value cannot be assigned, an empty string is
                    ' stored instead of failing the save.
                    ObjTransaction.Natureofremittance = Me.CmbtxtNatureRemittance.SelectedValue
                Catch ex As Exception
                    ObjTransaction.Natureofremittance = ""
                End Try
                Try
                    ObjTransaction.CountryMade = Me.CmbtxtCountryremittance.SelectedValue
                Catch ex As Exception
                    ObjTransaction.CountryMade = ""
                End Try
                ' Selects the first DTAA rate when nothing is chosen, so SelectedItem is not
                ' Nothing when its text is read.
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

                ' For 27EQ, Flagtype is 1 when CheckBox1 is ticked and 0 otherwise.
                If CheckBox1.Checked Then
                    ObjTransaction.Flagtype = 1
                Else
                    ObjTransaction.Flagtype = 0
                End If

            Else
                ' For other form codes SurchargeCheck is not touched, so it keeps whatever value
                ' the object already held.
                ObjTransaction.SurCheck2 = False
                ObjTransaction.SurCheck3 = False
                ObjTransaction.CertificateNo = txtCertificateno197.Text
            End If


            ' NewEditCheck 1 selects the insert path below and 2 selects the update path.
            If Newtransation = True Then
                NewEditCheck = 1
            Else
                NewEditCheck = 2
            End If
            ObjTransaction.SectionCode = cmbOtherSectionCode.SelectedValue
            ' CDbl throws on empty or non-numeric text, which ends in the outer Catch and a False
            ' result.
            ObjTransaction.TotalTaxDeductedorCollected = CDbl(TextBox5.Text)

            ObjTransaction.TotalTaxdeposited = CDbl(TextBox6.Text)

            ObjTransaction.FormCode = gCurrentFormCode
            ObjTransaction.TDSRateOriginal = dTxRate
            ObjTransaction.SurchargeRateOriginal = dSurRate
            ObjTransaction.ECRateOriginal = dECessRate
            ObjTransaction.SHECRateOriginal = dShecRate
            ' TOrgRate copies whatever TDSRateUser holds at this point.
            ObjTransaction.TOrgRate = ObjTransaction.TDSRateUser

            ObjTransaction.AmtPaidExeedOneCrore = Val(TxtPaymentAmtA.Text)
            ObjTransaction.AmtPaidExeedTwentyLakh = Val(TxtPaymentAmtB.Text)

            ' These assignments overwrite the SurCheck2 and SurCheck3 values set in the form-code
            ' block above with the raw check box states.
            ObjTransaction.SurCheck2 = CheckBox2.Checked
            ObjTransaction.SurCheck3 = CheckBox3.Checked
            ObjTransaction.SurCheck4 = CheckBox4.Checked
            ObjTransaction.SurCheck5 = CheckBox5.Checked
            ObjTransaction.NonFiler206AB_CCA = NonFiler206AB_CCA.Checked
            ObjTransaction.TaxCollectible206C = TaxCollectible206C.Checked
            ObjTransaction.TaxDeductible206C = TaxDeductible206C.Checked

            '--- 27EQ whether TDS is liable or not liable
            ObjTransaction.IsTDSliable27EQ = chkWhetherLibleTDS.Checked
            ' A rate that Convert.ToInt16 cannot parse, including blank text, is ignored, and
            ' DefaultDPNRates keeps its previous value.
            Try
                ObjTransaction.DefaultDPNRates = Convert.ToInt16(txtOtherRateTDSAct.Text)
            Catch ex As Exception

            End Try


            ' Insert path: sets creation fields, a new Reliefreturn number, a new GUID and the
            ' amounts, then saves and links the challan.
            If NewEditCheck = 1 Then
                ObjTransaction.CreatedBy = My.Settings.gCurrentUserID
                ObjTransaction.Createdon = Now
                Dim iRecordNo As String
                ' The next Reliefreturn is the table-wide maximum plus one. Example: a maximum of
                ' 41 gives 42, and an empty table, where the scalar is empty, gives 0 + 1 = 1.
                iRecordNo = ClsDLDataManager.GetScalarValue("SELECT max(DeducteeTransactions2013.Reliefreturn)FROM DeducteeTransactions2013")
                iRecordNo = CInt(IIf(Len(iRecordNo) < 1, 0, iRecordNo)) + 1
                ObjTransaction.Reliefreturn = iRecordNo
                ObjTransaction.transactionid = System.Guid.NewGuid().ToString()

                ObjTransaction.TDSAmtUser = Val(TxtTDSPres.Text)

                ObjTransaction.SurchargeAmtUser = Val(TxtSurPres.Text)
                ObjTransaction.ECAmtUser = Val(TxtECessPres.Text)

                ObjTransaction.SHECAmtUser = Val(TxtSHECPres.Text)
                ' The payment amount is taken from the text box only when the object already holds
                ' a positive amount; otherwise its existing value is kept.
                If Val(ObjTransaction.PaymentAmount) > 0 Then
                    ObjTransaction.PaymentAmount = Val(TxtPaymentAmt.Text)

                End If


                ' validTrans gets the final say after all the checks above; on failure
                ' validtranscheck is cleared and the function returns False without a message from
                ' here.
                If validTrans() = False Then
                    validtranscheck = False
                    Exit Function
                End If

                ' The link row and the column update run only after saveTransaction succeeds,
                ' because the update locates the new row by its transaction ID. The serial goes in
                ' as Val of the combo text, so non-numeric text stores 0.
                If ObjTransaction.saveTransaction("fdf") = True Then
                    If cmbChlnSerial.SelectedIndex <> -1 Then
                        Dim strsql As String
                        strsql = "Insert into ChallanTranSerial (ChallanID,ChallanSerial,TransactionID)values('" & cmbChlnSerial.SelectedValue.ToString().Replace("'", "''") & "'," & Val(cmbChlnSerial.Text) & ",'" & ObjTransaction.transactionid.ToString & "')"
                        ClsDLDataManager.executequery(strsql, True)


                        Dim strQuery As String
                        ' Fills Finyear, quarter, challan and deductee name on the saved row from
                        ' the current globals and the form.
                        strQuery = "update DeducteeTransactions2013 set " & _
                            "Finyear=" & gCurrentFinyear & ", " & _
                            "DDQtr=" & gCurrentQuarter & ", " & _
                            "Challanid =  '" & cmbChlnSerial.SelectedValue.ToString().Replace("'", "''") & "' , " & _
                            "DDNameT = '" & CboDeDeducteeName.Text.Replace("'", "''") & "' " & _
                            "where Transactionid = '" & ObjTransaction.transactionid.ToString() & "'"
                        ClsDLDataManager.executequery(strQuery, True)
                        ' For 24Q the deductee's salary tax total is recomputed after each save.
                        If gCurrentFormCode = "24Q" Then
                            UpSalaryWholeTax(My.Settings.gCurrentOrgID.ToString(), gCurrentFinyear, ObjTransaction.Deducteeid.ToString())
                        End If
                    End If
                    If bolShowMessage = True Then
                        ShowMessage("Record has been successfully saved ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None)
                    End If
                    SaveData = True


                    ' When the deductee combo's SelectedValue is still a DataRowView, its ToString
                    ' is the type name. The function returns True here without rebuilding the
                    ' object, resetting the form or calling SetHideBtnOtherSelectOption.
                    If CboDeducteeCode.SelectedValue.ToString = "System.Data.DataRowView" Then
                        Exit Function
                    End If
                    ' A fresh transaction object for the same deductee replaces the saved one, so
                    ' the next entry does not reuse its ID or values.
                    ObjTransaction = New DataAccessLayer.ClsDLTransaction(My.Settings.gCurrentOrgID, CboDeducteeCode.SelectedValue, False, gCurrentFinyear)


                    ' With SaveandNext the controls keep their values; otherwise the form switches
                    ' back to new-entry mode, is cleared and is rebound to the new object.
                    If SaveandNext = True Then

                    Else
                        NewEditCheck = 1
                        BlankControlAfterSave()
                        SetAssingnobject()
                    End If
                    GetChallanValue()
                Else

                    If bolShowMessage = True Then
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                    End If
                    ' After a failed save the object gets a new GUID, so the next attempt carries
                    ' a different transaction ID.
                    ObjTransaction.transactionid = System.Guid.NewGuid().ToString()
                End If

            ElseIf NewEditCheck = 2 Then
                ' Update path: SurchargeCheck is taken from chkSurchargeCheck, replacing any value
                ' set by the form-code block above.
                ObjTransaction.SurchargeCheck = Me.chkSurchargeCheck.Checked

                ObjTransaction.TDSAmtUser = Val(TxtTDSPres.Text)

                ObjTransaction.SurchargeAmtUser = Val(TxtSurPres.Text)
                ObjTransaction.ECAmtUser = Val(TxtECessPres.Text)

                ObjTransaction.SHECAmtUser = Val(TxtSHECPres.Text)

                If validTrans() = False Then
                    validtranscheck = False
                    Exit Function
                End If

                If ObjTransaction.UpdateTransaction("fdf") = True Then
                    ' The success message is suppressed only when both the IsZaltarelBankUser and
                    ' SaveDataBeforeClosingZaltarelBankUsers flags are set; SaveData still becomes
                    ' True.
                    If IsZaltarelBankUser And SaveDataBeforeClosingZaltarelBankUsers = True Then

                    Else
                        If bolShowMessage = True Then
                            ShowMessage("Record has been successfully Updated ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        End If
                    End If

                    SaveData = True

                    ' The existing link row is repointed using ObjTransaction.Challanid, assigned
                    ' above from the combo. Unlike the insert path, the update statement rewrites
                    ' only the quarter and deductee name, not Finyear or Challanid.
                    If cmbChlnSerial.SelectedIndex <> -1 Then
                        Dim strsql As String
                        strsql = "update ChallanTranSerial set ChallanID = '" & ObjTransaction.Challanid.ToString.Replace("'", "''") & "',ChallanSerial = " & Val(cmbChlnSerial.Text) & " where TransactionID = '" & ObjTransaction.transactionid.ToString & "'"
                        ClsDLDataManager.executequery(strsql, True)

                        Dim strQuery As String
                        strQuery = "update DeducteeTransactions2013 set " & _
                            "DDQtr=" & gCurrentQuarter & ", " & _
                            "DDNameT = '" & CboDeDeducteeName.Text.Replace("'", "''") & "' " & _
                            "where Transactionid = '" & ObjTransaction.transactionid.ToString() & "'"
                        ClsDLDataManager.executequery(strQuery, True)
                        If gCurrentFormCode = "24Q" Then
                            UpSalaryWholeTax(My.Settings.gCurrentOrgID.ToString(), gCurrentFinyear, ObjTransaction.Deducteeid.ToString())
                        End If
                    End If

                    ' The same DataRowView guard as the insert path: the function returns True and
                    ' skips the rebuild and the reset.
                    If CboDeducteeCode.SelectedValue.ToString = "System.Data.DataRowView" Then
                        Exit Function
                    End If
                    ObjTransaction = New DataAccessLayer.ClsDLTransaction(My.Settings.gCurrentOrgID, CboDeducteeCode.SelectedValue, False, gCurrentFinyear)


                    If SaveandNext = True Then

                    Else
                        NewEditCheck = 1
                        BlankControlAfterSave()
                        SetAssingnobject()
                    End If
                    GetChallanValue()
                Else
                    If bolShowMessage = True Then
                        ShowMessage("Error in Saving", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop)
                    End If
                End If
            End If
            ' Runs after either path whenever no early exit was taken, including after a failed
            ' insert or update.
            SetHideBtnOtherSelectOption("")
        Catch ex As Exception
            SaveData = False
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try
    End Function

End Class
