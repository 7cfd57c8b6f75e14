' Loads one stored transaction into this form for editing and runs only when gCurrentTransaction
' is non-empty. The data-access object built from gCurrentTransaction and gCurrentFinyear is kept
' in ObjTransactionRevised, and every control value below is read from it. Along the way the user
' may be asked to zero surcharge or cess values, the section code and Option1 are turned into
' combo and radio selections, and the panel OK button is clicked. After that click the dates,
' rates and amounts are written again from the object. Fatcheditdata is True while the controls
' are being filled. Option Compare Text makes every VB string comparison in this file
' case-insensitive, but not the StartsWith and Equals calls.
Option Compare Text

Imports System.Management
Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Call this only after gCurrentTransaction, gCurrentFinyear, formcode and RecptType1 are set,
    ''' because each of them steers what is loaded. Any unexpected exception ends the load at that
    ''' point and is reported through getErrorMsg.
    ''' </summary>
    Public Sub FetchDataToEdit()
        Try
            Dim Chlnno As String

            Dim strChlnSlNo As String
            Dim strMonth As String
            Dim strFinYr As String

            ' A Nothing string also compares equal to "" in VB, so a missing key exits too. The
            ' Finally block still runs on this Exit Sub, so the leaving message is logged without
            ' an entering message.
            If gCurrentTransaction = "" Then
                Exit Sub
            End If

            Clslogger.LogInfo(" Entering Procedure FetchDataToEdit")

            strChlnSlNo = ""
            strMonth = ""
            strFinYr = ""
            Chlnno = ""
            ' ObjTransactionRevised lives outside this method, and this assignment replaces
            ' whatever transaction it held before.
            ObjTransactionRevised = New DataAccessLayer.ClsDLTransaction(gCurrentTransaction, True, gCurrentFinyear)

            ' The four user-rate boxes are written here, before the prompt below can zero the
            ' rates. They are written again after the section combo is set and after the OK click,
            ' so the last writes decide what the user sees.
            cmbChlnSerial.SelectedValue = ObjTransactionRevised.Challanid
            txtOtherRateTDSOth.Text = ObjTransactionRevised.TDSRateUser
            txtOtherRateECOth.Text = ObjTransactionRevised.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransactionRevised.SHECRateUser
            txtOtherRateSurchargeOth.Text = ObjTransactionRevised.SurchargeRateUser
            CheckBox1.Checked = ObjTransactionRevised.Flagtype

            If ObjTransactionRevised.DateAmountPaid.Month.ToString() = "1" Or ObjTransactionRevised.DateAmountPaid.Month.ToString() = "2" Or ObjTransactionRevised.DateAmountPaid.Month.ToString() = "3" Then
                strMonth = "4"
            ElseIf ObjTransactionRevised.DateAmountPaid.Month.ToString() = "4" Or ObjTransactionRevised.DateAmountPaid.Month.ToString() = "5" Or ObjTransactionRevised.DateAmountPaid.Month.ToString() = "6" Then
                strMonth = "1"
            ElseIf ObjTransactionRevised.DateAmountPaid.Month.ToString() = "7" Or ObjTransactionRevised.DateAmountPaid.Month.ToString() = "8" Or ObjTransactionRevised.DateAmountPaid.Month.ToString() = "9" Then
                strMonth = "2"
            ElseIf ObjTransactionRevised.DateAmountPaid.Month.ToString() = "10" Or ObjTransactionRevised.DateAmountPaid.Month.ToString() = "11" Or ObjTransactionRevised.DateAmountPaid.Month.ToString() = "12" Then
                strMonth = "3"
            End If
            ' The clean-up prompts apply only to financial years from 2009 on.
            If ObjTransactionRevised.Finyear >= 2009 Then
                ' This branch covers section codes that start with neither "393(2)" nor "94".
                ' Codes starting with "393(2)" other than "393(2)-17", and codes starting with
                ' "94", fall through the ElseIf checks and get no prompt.
                If ObjTransactionRevised.SectionCode <> "393(2)-17" And Not (ObjTransactionRevised.SectionCode.StartsWith("393(2)") Or ObjTransactionRevised.SectionCode.StartsWith("94")) Then
                    If formcode <> "27Q" And formcode <> "27EQ" Then
                        ' A positive surcharge, education cess or higher education cess amount
                        ' triggers the prompt. Answering Yes zeroes both the amounts and the rates
                        ' in the in-memory object, and the later text-box writes then show those
                        ' zeros.
                        If ObjTransactionRevised.SurchargeAmtUser > 0 Or ObjTransactionRevised.ECAmtUser > 0 Or ObjTransactionRevised.SHECAmtUser > 0 Then
                            If ShowMessage("Data is not valid It may be possible that you import the data " & vbNewLine & "Do you want to get the  rectify the data ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                                ObjTransactionRevised.SurchargeAmtUser = 0
                                ObjTransactionRevised.SurchargeRateUser = 0
                                ObjTransactionRevised.ECAmtUser = 0
                                ObjTransactionRevised.ECRateUser = 0
                                ObjTransactionRevised.SHECAmtUser = 0
                                ObjTransactionRevised.SHECRateUser = 0
                            Else
                            End If
                        End If
                    End If
                ElseIf ObjTransactionRevised.SectionCode = "393(2)-17" Then
                    ' For "393(2)-17" only surcharge is checked, and only when the recipient type
                    ' is none of the four listed. Cess values are left alone in this case.
                    If RecptType1 <> "Non-Domestic Company" And RecptType1 <> "Foreign Institution" And RecptType1 <> "Offshore Fund" And RecptType1 <> "Banking/Financial Institution" Then
                        If ObjTransactionRevised.SurchargeAmtUser > 0 Then
                            If ShowMessage("Data is not valid It may be possible that you import the data " & vbNewLine & "Do you want to get the rectify the data ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then

                                ObjTransactionRevised.SurchargeAmtUser = 0
                                ObjTransactionRevised.SurchargeRateUser = 0
                            Else
                            End If
                        End If
                    End If
                ElseIf ObjTransactionRevised.SectionCode.StartsWith("92") Then

                End If

            End If
            ' The TDS-liability checkbox is loaded only for form 27EQ and keeps its previous state
            ' for other forms.
            If formcode = "27EQ" Then
                chkWhetherLibleTDS.Checked = ObjTransactionRevised.IsTDSliable27EQ
            End If
            ' A failed date assignment is swallowed here, so the picker keeps its previous value
            ' and the rest of the load continues.
            Try
                DateTimePicker1.Value = ObjTransactionRevised.DateAmountPaid
                DateTimePicker2.Value = ObjTransactionRevised.DateTaxDeducted
            Catch ex As Exception

            End Try
            ' This flag is reset only at the end of the Try body, not in Finally. If an exception
            ' escapes before the reset, the flag stays True.
            Fatcheditdata = True
            ' When SaveandNext is True, the three payment boxes keep their current contents
            ' instead of the stored amounts.
            If SaveandNext = False Then
                TxtPaymentAmtA.Text = ObjTransactionRevised.AmtPaidExeedOneCrore
                TxtPaymentAmtB.Text = ObjTransactionRevised.AmtPaidExeedTwentyLakh
                TxtPaymentAmt.Text = ObjTransactionRevised.PaymentAmount
            End If
            SecCode2026 = ObjTransactionRevised.SectionCode
            CmbSelectedText = ObjTransactionRevised.posted
            ' The stored codes "1008" and "1009" are shown through the combo values
            ' "393(1)-2(ii).D(a)" and "393(1)-2(ii).D(b)". Every other code is selected as stored.
            If ObjTransactionRevised.SectionCode = "1008" Then
                cmbOtherSectionCode.SelectedValue = "393(1)-2(ii).D(a)"
            ElseIf ObjTransactionRevised.SectionCode = "1009" Then
                cmbOtherSectionCode.SelectedValue = "393(1)-2(ii).D(b)"
            Else
                cmbOtherSectionCode.SelectedValue = ObjTransactionRevised.SectionCode
            End If

            ' The string literal is implicitly converted to a date for this comparison. For
            ' section "1088" from that cut-off on, a rate of 5 clears the LRS box and a rate of 20
            ' or more sets it. A rate of 0, or an earlier payment date, leaves the box unchanged.
            If DateTimePicker1.Value >= "01-Oct-2023" And ObjTransactionRevised.SectionCode = "1088" And ObjTransactionRevised.TDSRateUser < 20 And ObjTransactionRevised.TDSRateUser > 0 Then
                chkLRSRemittance.Checked = False
            ElseIf DateTimePicker1.Value >= "01-Oct-2023" And ObjTransactionRevised.SectionCode = "1088" And ObjTransactionRevised.TDSRateUser >= 20 Then
                chkLRSRemittance.Checked = True
            End If

            ' Option1 carries the sub-case code that picks a radio button below, for example
            ' "12B".
            Chlnno = ObjTransactionRevised.Option1

            ' The match is made on the combo's displayed Text, not on the SelectedValue set above.
            ' Codes in the first two cases do nothing here.
            Select Case cmbOtherSectionCode.Text
                Case "1052", "393(2)-12", "1053", "393(2)-13"
                Case "1019", "1023", "94I", "393(2)-3"
                ' The number before any A/B suffix picks the radio button. For example, "12B"
                ' checks RadioButton22 and calls Sec195Second. Numbers 1 to 10, 24 and 25 call
                ' Sec195First, and 11 to 23 call Sec195Second. "1B" and unlisted values change no
                ' radio and call neither routine.
                Case "393(2)-17"
                    If Chlnno = "1" Or Chlnno = "1A" Then
                        RadioButton1.Checked = True
                        Call Sec195First()
                    ElseIf Chlnno = "2" Or Chlnno = "2A" Or Chlnno = "2B" Then
                        RadioButton2.Checked = True
                        Call Sec195First()
                    ElseIf Chlnno = "3" Or Chlnno = "3A" Or Chlnno = "3B" Then
                        RadioButton3.Checked = True
                        Call Sec195First()
                    ElseIf Chlnno = "4" Or Chlnno = "4A" Or Chlnno = "4B" Then
                        RadioButton4.Checked = True
                        Call Sec195First()
                    ElseIf Chlnno = "5" Or Chlnno = "5A" Or Chlnno = "5B" Then
                        RadioButton5.Checked = True
                        Call Sec195First()
                    ElseIf Chlnno = "6" Or Chlnno = "6A" Or Chlnno = "6B" Then
                        RadioButton6.Checked = True
                        Call Sec195First()
                    ElseIf Chlnno = "7" Or Chlnno = "7A" Or Chlnno = "7B" Then
                        RadioButton7.Checked = True
                        Call Sec195First()
                    ElseIf Chlnno = "8" Or Chlnno = "8A" Or Chlnno = "8B" Then
                        RadioButton8.Checked = True
                        Call Sec195First()
                    ElseIf Chlnno = "9" Or Chlnno = "9A" Or Chlnno = "9B" Then
                        RadioButton9.Checked = True
                        Call Sec195First()
                    ElseIf Chlnno = "10" Or Chlnno = "10A" Or Chlnno = "10B" Then
                        RadioButton10.Checked = True
                        Call Sec195First()
                    ElseIf Chlnno = "11" Or Chlnno = "11A" Or Chlnno = "11B" Then
                        RadioButton21.Checked = True
                        Call Sec195Second()
                    ElseIf Chlnno = "12" Or Chlnno = "12A" Or Chlnno = "12B" Then
                        RadioButton22.Checked = True
                        Call Sec195Second()
                    ElseIf Chlnno = "13" Or Chlnno = "13A" Or Chlnno = "13B" Then
                        RadioButton23.Checked = True
                        Call Sec195Second()
                    ElseIf Chlnno = "14" Or Chlnno = "14A" Or Chlnno = "14B" Then
                        RadioButton24.Checked = True
                        Call Sec195Second()
                    ElseIf Chlnno = "15" Or Chlnno = "15A" Or Chlnno = "15B" Then
                        RadioButton25.Checked = True
                        Call Sec195Second()
                    ElseIf Chlnno = "16" Or Chlnno = "16A" Or Chlnno = "16B" Then
                        RadioButton26.Checked = True
                        Call Sec195Second()
                    ElseIf Chlnno = "17" Or Chlnno = "17A" Or Chlnno = "17B" Then
                        RadioButton27.Checked = True
                        Call Sec195Second()
                    ElseIf Chlnno = "18" Or Chlnno = "18A" Or Chlnno = "18B" Then
                        RadioButton28.Checked = True
                        Call Sec195Second()
                    ElseIf Chlnno = "19" Or Chlnno = "19A" Or Chlnno = "19B" Then
                        RadioButton29.Checked = True
                        Call Sec195Second()
                    ElseIf Chlnno = "20" Or Chlnno = "20A" Or Chlnno = "20B" Then
                        RadioButton30.Checked = True
                        Call Sec195Second()
                    ElseIf Chlnno = "21" Or Chlnno = "21A" Or Chlnno = "21B" Then
                        RadioButton37.Checked = True
                        Call Sec195Second()
                    ElseIf Chlnno = "22" Or Chlnno = "22A" Or Chlnno = "22B" Then
                        RadioButton38.Checked = True
                        Call Sec195Second()
                    ElseIf Chlnno = "23" Or Chlnno = "23A" Or Chlnno = "23B" Then
                        RadioButton39.Checked = True
                        Call Sec195Second()
                    ElseIf Chlnno = "24" Or Chlnno = "24A" Or Chlnno = "24B" Then
                        RadioButton41.Checked = True
                        Call Sec195First()
                    ElseIf Chlnno = "25" Or Chlnno = "25A" Or Chlnno = "25B" Then
                        RadioButton42.Checked = True
                        Call Sec195First()
                    End If
                ' For "4LC", "1", "1A" and "1AB" check RadioButton2, "2" checks RadioButton1, and
                ' "3" checks RadioButton3.
                Case "4LC"
                    If Chlnno = "1" Or Chlnno = "1A" Or Chlnno = "1AB" Then
                        RadioButton2.Checked = True
                    ElseIf Chlnno = "2" Then
                        RadioButton1.Checked = True
                    ElseIf Chlnno = "3" Then
                        RadioButton3.Checked = True


                    End If
                Case "K"
                    If Chlnno = "1" Then
                        RadioButton1.Checked = True
                    ElseIf Chlnno = "2" Then
                        RadioButton2.Checked = True
                    End If
            End Select


            ' The original rates fill the "Act" boxes and the user rates fill the "Oth" boxes, so
            ' both sets can be compared side by side.
            chkSurchargeCheck.Checked = ObjTransactionRevised.SurchargeCheck
            txtOtherRateTDSAct.Text = ObjTransactionRevised.TDSRateOriginal
            txtOtherRateSurchargeAct.Text = ObjTransactionRevised.SurchargeRateOriginal
            txtOtherRateECAct.Text = ObjTransactionRevised.ECRateOriginal
            txtOtherRateSHECAct.Text = ObjTransactionRevised.SHECRateOriginal
            txtOtherRateTDSOth.Text = ObjTransactionRevised.TDSRateUser
            txtOtherRateSurchargeOth.Text = ObjTransactionRevised.SurchargeRateUser
            txtOtherRateECOth.Text = ObjTransactionRevised.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransactionRevised.SHECRateUser
            txtUniqueIdForm121.Text = ObjTransactionRevised.UniqueIdForm121

            'TO gET THE P1 and p2
            tlsBtnPanelOk.PerformClick()

            ' This runs after the OK click, so the pickers end on the stored dates unless the
            ' assignment throws.
            Try
                DateTimePicker1.Value = ObjTransactionRevised.DateAmountPaid
            Catch ex As Exception

            End Try

            Try
                ' When the stored deduction date equals the placeholder literal, the picker shows
                ' the payment date instead.
                If ObjTransactionRevised.DateTaxDeducted = "01/01/1900" Then
                    DateTimePicker2.Value = ObjTransactionRevised.DateAmountPaid
                Else
                    DateTimePicker2.Value = ObjTransactionRevised.DateTaxDeducted
                End If
            Catch ex As Exception

            End Try

            txtOtherRateTDSOth.Text = ObjTransactionRevised.TDSRateUser
            txtOtherRateSurchargeOth.Text = ObjTransactionRevised.SurchargeRateUser
            txtOtherRateECOth.Text = ObjTransactionRevised.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransactionRevised.SHECRateUser

            ' These are the user amounts after any zeroing done by the prompts above.
            TxtTDSPres.Text = ObjTransactionRevised.TDSAmtUser
            TxtSurPres.Text = ObjTransactionRevised.SurchargeAmtUser
            TxtECessPres.Text = ObjTransactionRevised.ECAmtUser
            TxtSHECPres.Text = ObjTransactionRevised.SHECAmtUser
            ' Val reads the leading number and returns 0 for empty or non-numeric text. For
            ' example, 1000, "", 40 and 0 sum to 1040.
            TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
            'Set payment Segment

            TextBox5.Text = ObjTransactionRevised.TotalTaxDeductedorCollected
            TextBox6.Text = ObjTransactionRevised.TotalTaxdeposited

            TextBox5.Text = ObjTransactionRevised.TotalTaxDeductedorCollected
            TextBox6.Text = ObjTransactionRevised.TotalTaxdeposited


            txtOtherDescPayment.Text = ObjTransactionRevised.PaymentDesc
            CmbRemarks.Text = ObjTransactionRevised.ReasonforNonDeduction
            txtCertificateno197.Text = ObjTransactionRevised.CertificateNo
            CmbtxtTdsDTaa.Text = ObjTransactionRevised.TDSDTAARate

            ' This overrides the text set just above. "A" selects index 1, "B" selects index 2,
            ' and anything else, including empty, selects index 0.
            If ObjTransactionRevised.TDSDTAARate = "A" Then
                CmbtxtTdsDTaa.SelectedIndex = 1
            ElseIf ObjTransactionRevised.TDSDTAARate = "B" Then
                CmbtxtTdsDTaa.SelectedIndex = 2
            Else
                CmbtxtTdsDTaa.SelectedIndex = 0
            End If
            ' Empty values and the codes "11", "37", "63" and "64" leave the nature box blank.
            ' Equals is exact here, and values are trimmed first. Any other value goes through
            ' CInt. A non-numeric value makes CInt throw to the outer handler, which skips every
            ' remaining field.
            If (ObjTransactionRevised.Natureofremittance).ToString.Trim.Length = 0 Then
                CmbtxtNatureRemittance.Text = ""
            ElseIf ObjTransactionRevised.Natureofremittance.ToString.Trim.Equals("11") = True Or ObjTransactionRevised.Natureofremittance.ToString.Trim.Equals("37") = True Or ObjTransactionRevised.Natureofremittance.ToString.Trim.Equals("63") = True Or ObjTransactionRevised.Natureofremittance.ToString.Trim.Equals("64") = True Then
                CmbtxtNatureRemittance.Text = ""
            Else
                CmbtxtNatureRemittance.SelectedValue = CInt(ObjTransactionRevised.Natureofremittance)
            End If

            txtUniqAck15CA.Text = ObjTransactionRevised.UNIACKNO
            ' An empty country selects -1. Otherwise CInt is applied, with the same failure path
            ' as the nature of remittance.
            If (ObjTransactionRevised.CountryMade).ToString.Trim.Length = 0 Then
                CmbtxtCountryremittance.SelectedValue = -1
            Else
                CmbtxtCountryremittance.SelectedValue = CInt(ObjTransactionRevised.CountryMade)

            End If
            CheckBox1.Checked = ObjTransactionRevised.Flagtype
            CheckBox2.Checked = ObjTransactionRevised.SurchargeCheck
            CheckBox3.Checked = ObjTransactionRevised.SurCheck3
            ' Each of the following checkbox loads has its own Try, so a failure in one leaves
            ' that box unchanged while the remaining fields still load.
            Try
                CheckBox4.Checked = ObjTransactionRevised.SurCheck4
            Catch ex As Exception

            End Try
            Try
                CheckBox5.Checked = ObjTransactionRevised.SurCheck5
            Catch ex As Exception

            End Try

            Try
                NonFiler206AB_CCA.Checked = ObjTransactionRevised.NonFiler206AB_CCA

            Catch ex As Exception

            End Try
            Try
                TaxCollectible206C.Checked = ObjTransactionRevised.TaxCollectible206C
                TaxDeductible206C.Checked = ObjTransactionRevised.TaxDeductible206C
            Catch ex As Exception

            End Try
            ' This check reads gCurrentFormCode, whereas the earlier form checks read formcode.
            If (gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ")) Then
                IsNewRegime27Q.Checked = ObjTransactionRevised.IsNewRegime27Q
            End If

            ' From financial year 2025, a user TDS rate below 1, including 0, clears the threshold
            ' flag and the checkbox. For example, 0.5 gives 0 and unchecked, while 2 gives 1 and
            ' checked. Earlier years always set the flag to 1.
            If gCurrentFinyear >= 2025 And Val(ObjTransactionRevised.TDSRateUser) < 1 Then
                ObjTransactionRevised.IsThreshHold = 0
                threshLimit.Checked = False
            Else
                ObjTransactionRevised.IsThreshHold = 1
                threshLimit.Checked = True
            End If
            ' This is the final write of the user rates and Flagtype, after every step above that
            ' could have changed these controls.
            txtOtherRateTDSOth.Text = ObjTransactionRevised.TDSRateUser
            txtOtherRateECOth.Text = ObjTransactionRevised.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransactionRevised.SHECRateUser
            txtOtherRateSurchargeOth.Text = ObjTransactionRevised.SurchargeRateUser
            CheckBox1.Checked = ObjTransactionRevised.Flagtype

            Fatcheditdata = False
        Catch ex As Exception
            ' The user is shown the error first, and then the exception is logged.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            Clslogger.LogInfo(" Leaving Procedure FetchDataToEdit")
        End Try
    End Sub
End Class
