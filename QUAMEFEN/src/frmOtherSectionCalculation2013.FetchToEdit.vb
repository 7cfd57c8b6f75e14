' Loads the saved transaction selected by gCurrentTransaction and gCurrentFinyear into
' ObjTransaction and copies its values into this form's controls so it can be edited.
' Section-specific choices are restored from the record's section code and Option1, after mapping
' "4IA"/"4IB" to "94I" and "4JA"/"4JB" to "94J". Fatcheditdata is True only while the controls are
' filled. Along the way the record may be changed: the user can clear its surcharge and cess
' values, and IsThreshHold is recomputed. Option Compare Text makes the =, <> and Select Case
' string tests below case-insensitive, so "1a" matches "1A".
Option Compare Text

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Builds ObjTransaction, then sets each control from its fields. Some controls are set more
    ''' than once, so the last assignment wins. A failure that the inner Try blocks do not catch
    ''' skips every later assignment and goes to the outer Catch.
    ''' </summary>
    Public Sub FetchDataToEdit()
        Try
            Clslogger.LogInfo(" Entering Procedure FetchDataToEdit")
            Dim c As String = ""
            Dim e As String = ""
            Dim f As String = ""
            Dim g As String = ""
            ' Every later read comes from this new object, so a control never shows the values of
            ' a record loaded earlier.
            ObjTransaction = New DataAccessLayer.ClsDLTransaction(gCurrentTransaction, False, gCurrentFinyear)
            cmbChlnSerial.SelectedValue = ObjTransaction.Challanid
            txtOtherRateTDSOth.Text = ObjTransaction.TDSRateUser
            txtOtherRateECOth.Text = ObjTransaction.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransaction.SHECRateUser
            txtOtherRateSurchargeOth.Text = ObjTransaction.SurchargeRateUser
            ' A nonzero Flagtype of any value, not only 1, checks the box. The same rule is
            ' applied again further down.
            CheckBox1.Checked = Not (ObjTransaction.Flagtype = 0)
            Dim ii As String

            ' Maps the payment month to a quarter number starting in April: months 1–3 give "4",
            ' 4–6 give "1", 7–9 give "2" and 10–12 give "3". For example, a February payment gives
            ' "4".
            If ObjTransaction.DateAmountPaid.Month.ToString = "1" Or ObjTransaction.DateAmountPaid.Month.ToString = "2" Or ObjTransaction.DateAmountPaid.Month.ToString = "3" Then
                ii = "4"
            ElseIf ObjTransaction.DateAmountPaid.Month.ToString = "4" Or ObjTransaction.DateAmountPaid.Month.ToString = "5" Or ObjTransaction.DateAmountPaid.Month.ToString = "6" Then
                ii = "1"
            ElseIf ObjTransaction.DateAmountPaid.Month.ToString = "7" Or ObjTransaction.DateAmountPaid.Month.ToString = "8" Or ObjTransaction.DateAmountPaid.Month.ToString = "9" Then
                ii = "2"
            ElseIf ObjTransaction.DateAmountPaid.Month.ToString = "10" Or ObjTransaction.DateAmountPaid.Month.ToString = "11" Or ObjTransaction.DateAmountPaid.Month.ToString = "12" Then
                ii = "3"
            End If

            ' For records from 2009 onward in sections other than "195", and not starting with
            ' "92" or "94", on forms other than 27Q and 27EQ, any positive surcharge, EC or SHEC
            ' amount triggers the prompt. StartsWith is a method call, so it stays case-sensitive
            ' despite Option Compare Text.
            If ObjTransaction.Finyear >= 2009 Then
                If ObjTransaction.SectionCode <> "195" And ObjTransaction.SectionCode.StartsWith("92") = False And ObjTransaction.SectionCode.StartsWith("94") = False Then
                    If formcode <> "27Q" And formcode <> "27EQ" Then
                        If ObjTransaction.SurchargeAmtUser > 0 Or ObjTransaction.ECAmtUser > 0 Or ObjTransaction.SHECAmtUser > 0 Then
                            ' Answering Yes zeroes the six amount and rate fields on
                            ' ObjTransaction only. The rate boxes were filled above, before this
                            ' prompt, but they are refilled from the object further down, so the
                            ' zeros are what ends up on screen.
                            If ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the  rectify the data ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                                ObjTransaction.SurchargeAmtUser = 0
                                ObjTransaction.SurchargeRateUser = 0
                                ObjTransaction.ECAmtUser = 0
                                ObjTransaction.ECRateUser = 0
                                ObjTransaction.SHECAmtUser = 0
                                ObjTransaction.SHECRateUser = 0
                            End If
                        End If
                    End If
                ElseIf ObjTransaction.SectionCode = "195" Or ObjTransaction.SectionCode.StartsWith("92") Then
                End If
            End If
            If formcode = "27EQ" Then
                chkWhetherLibleTDS.Checked = ObjTransaction.IsTDSliable27EQ

            End If

            ' Any exception from assigning these dates is swallowed, and the picker keeps its
            ' previous value. Both pickers are assigned again later.
            Try
                DateTimePicker1.Value = ObjTransaction.DateAmountPaid
                DateTimePicker2.Value = ObjTransaction.DateTaxDeducted

            Catch ex As Exception
            End Try
            ' Stays True until the end of the method. It is also cleared in the Catch, so a failed
            ' load does not leave it set.
            Fatcheditdata = True
            ' When SaveandNext is True, the A and B amount boxes keep their current contents.
            ' TxtPaymentAmt is overwritten later regardless of this flag.
            If SaveandNext = False Then
                TxtPaymentAmtA.Text = ObjTransaction.AmtPaidExeedOneCrore
                TxtPaymentAmtB.Text = ObjTransaction.AmtPaidExeedTwentyLakh
                TxtPaymentAmt.Text = ObjTransaction.PaymentAmount
            End If
            ' Sub-codes "4IA"/"4IB" are shown under "94I". For "4JA", the combo first receives
            ' "4JA" here and is then switched to "94J" in the block below.
            If ObjTransaction.SectionCode = "4IB" Or ObjTransaction.SectionCode = "4IA" Then
                cmbOtherSectionCode.SelectedValue = "94I"

            Else
                cmbOtherSectionCode.SelectedValue = ObjTransaction.SectionCode

            End If

            ' f is the section key that drives the Select Case below. For example, SectionCode
            ' "4JB" gives f = "94J", while "193" gives f = "193".
            If ObjTransaction.SectionCode = "4IB" Or ObjTransaction.SectionCode = "4IA" Then
                f = "94I"
            ElseIf ObjTransaction.SectionCode = "4JB" Or ObjTransaction.SectionCode = "4JA" Then
                f = "94J"
                cmbOtherSectionCode.SelectedValue = "94J"
            Else
                f = ObjTransaction.SectionCode
            End If

            ' Reads the picker rather than the record, so if the date assignment above failed, the
            ' picker's previous date decides this test. For section "O" on or after the cutoff, a
            ' rate above 0 and below 20 unchecks the LRS box and a rate of 20 or more checks it. A
            ' rate of 0, or an earlier date, leaves the box as it was.
            If DateTimePicker1.Value >= CDate("01-Oct-2023") And ObjTransaction.SectionCode = "O" And ObjTransaction.TDSRateUser < 20 And ObjTransaction.TDSRateUser > 0 Then
                chkLRSRemittance.Checked = False
            ElseIf DateTimePicker1.Value >= CDate("01-Oct-2023") And ObjTransaction.SectionCode = "O" And ObjTransaction.TDSRateUser >= 20 Then
                chkLRSRemittance.Checked = True
            End If
            ' Option1 picks the radio button for the section. A plain number and its "A"
            ' (sometimes "B") variant select the same button. A value that matches no branch
            ' leaves every button unchanged.
            c = ObjTransaction.Option1
            Select Case f
                Case "96B", "196B", "96C", "196C"
                    If c = "1" Then
                        RadioButton1.Checked = True
                    ElseIf c = "2" Or c = "2B" Then
                        RadioButton2.Checked = True
                    End If
                Case "193"
                    If c = "1" Or c = "1A" Or c = "2" Or c = "2A" Then
                        RadioButton1.Checked = True
                    ElseIf c = "3" Or c = "3A" Then
                        RadioButton2.Checked = True
                    End If
                ' Options 11–20 reuse RadioButton1–10, so "13A" checks RadioButton3, the same
                ' button as "3". Options 21–23 go to RadioButton37–39, and "0" falls back to
                ' RadioButton1.
                Case "94C"
                    If c = "1" Or c = "1A" Then
                        RadioButton1.Checked = True
                    ElseIf c = "2" Or c = "2A" Then
                        RadioButton2.Checked = True
                    ElseIf c = "3" Or c = "3A" Then
                        RadioButton3.Checked = True
                    ElseIf c = "4" Or c = "4A" Then
                        RadioButton4.Checked = True
                    ElseIf c = "5" Or c = "5A" Then
                        RadioButton5.Checked = True
                    ElseIf c = "6" Or c = "6A" Then
                        RadioButton6.Checked = True
                    ElseIf c = "7" Or c = "7A" Then
                        RadioButton7.Checked = True
                    ElseIf c = "8" Or c = "8A" Then
                        RadioButton8.Checked = True
                    ElseIf c = "9" Or c = "9A" Then
                        RadioButton9.Checked = True
                    ElseIf c = "10" Or c = "10A" Then
                        RadioButton10.Checked = True
                    ElseIf c = "11" Or c = "11A" Then
                        RadioButton1.Checked = True
                    ElseIf c = "12" Or c = "12A" Then
                        RadioButton2.Checked = True
                    ElseIf c = "13" Or c = "13A" Then
                        RadioButton3.Checked = True
                    ElseIf c = "14" Or c = "14A" Then
                        RadioButton4.Checked = True
                    ElseIf c = "15" Or c = "15A" Then
                        RadioButton5.Checked = True
                    ElseIf c = "16" Or c = "16A" Then
                        RadioButton6.Checked = True
                    ElseIf c = "17" Or c = "17A" Then
                        RadioButton7.Checked = True
                    ElseIf c = "18" Or c = "18A" Then
                        RadioButton8.Checked = True
                    ElseIf c = "19" Or c = "19A" Then
                        RadioButton9.Checked = True
                    ElseIf c = "20" Or c = "20A" Then
                        RadioButton10.Checked = True
                    ElseIf c = "21" Or c = "21A" Then
                        RadioButton37.Checked = True
                    ElseIf c = "22" Or c = "22A" Then
                        RadioButton38.Checked = True
                    ElseIf c = "23" Or c = "23A" Then
                        RadioButton39.Checked = True
                    End If
                    If c = "0" Then RadioButton1.Checked = True
                Case "94I"

                    ' From 2013 on, only "6"/"6A" selects RadioButton1. Every other value,
                    ' including an empty one, selects RadioButton2. Before 2013, "3", "3A" or "0"
                    ' selects RadioButton1 and everything else selects RadioButton2.
                    If gCurrentFinyear >= 2013 Then
                        If c = "6" Or c = "6A" Then
                            RadioButton1.Checked = True
                        ElseIf c = "7" Or c = "7A" Then
                            RadioButton2.Checked = True
                        Else
                            RadioButton2.Checked = True
                        End If
                    Else
                        If c = "3" Or c = "3A" Then
                            RadioButton1.Checked = True
                        Else
                            RadioButton2.Checked = True
                        End If
                        If c = "0" Then RadioButton1.Checked = True
                    End If

                Case "94J" 'special case of 94J

                    ' From 2017, payments on or after the cutoff date map "3" to RadioButton1 and
                    ' "4" to RadioButton2. Any other value, or an earlier payment date, clears
                    ' both buttons. Years before 2017 leave both buttons as they are.
                    If gCurrentFinyear >= 2017 Then
                        If DateTimePicker1.Value.Date >= CDate("01-Jun-2017") Then
                            If c = "3" Then
                                RadioButton1.Checked = True
                            ElseIf c = "4" Then
                                RadioButton2.Checked = True
                            Else
                                RadioButton1.Checked = False
                                RadioButton2.Checked = False
                            End If
                        Else
                            RadioButton1.Checked = False
                            RadioButton2.Checked = False
                        End If
                    Else
                    End If
                ' The button is checked before its helper runs, so the helper sees the selection
                ' already made. Options 1–10, 24 and 25 call Sec195First, and options 11–23 call
                ' Sec195Second. "3B" is accepted alongside "3" and "3A".
                Case "195"
                    If c = "1" Or c = "1A" Then
                        RadioButton1.Checked = True
                        Sec195First()
                    ElseIf c = "2" Or c = "2A" Then
                        RadioButton2.Checked = True
                        Sec195First()
                    ElseIf c = "3" Or c = "3A" Or c = "3B" Then
                        RadioButton3.Checked = True
                        Sec195First()
                    ElseIf c = "4" Or c = "4A" Then
                        RadioButton4.Checked = True
                        Sec195First()
                    ElseIf c = "5" Or c = "5A" Then
                        RadioButton5.Checked = True
                        Sec195First()
                    ElseIf c = "6" Or c = "6A" Then
                        RadioButton6.Checked = True
                        Sec195First()
                    ElseIf c = "7" Or c = "7A" Then
                        RadioButton7.Checked = True
                        Sec195First()
                    ElseIf c = "8" Or c = "8A" Then
                        RadioButton8.Checked = True
                        Sec195First()
                    ElseIf c = "9" Or c = "9A" Then
                        RadioButton9.Checked = True
                        Sec195First()
                    ElseIf c = "10" Or c = "10A" Then
                        RadioButton10.Checked = True
                        Sec195First()
                    ElseIf c = "11" Or c = "11A" Then
                        RadioButton21.Checked = True
                        Sec195Second()
                    ElseIf c = "12" Or c = "12A" Then
                        RadioButton22.Checked = True
                        Sec195Second()
                    ElseIf c = "13" Or c = "13A" Then
                        RadioButton23.Checked = True
                        Sec195Second()
                    ElseIf c = "14" Or c = "14A" Then
                        RadioButton24.Checked = True
                        Sec195Second()
                    ElseIf c = "15" Or c = "15A" Then
                        RadioButton25.Checked = True
                        Sec195Second()
                    ElseIf c = "16" Or c = "16A" Then
                        RadioButton26.Checked = True
                        Sec195Second()
                    ElseIf c = "17" Or c = "17A" Then
                        RadioButton27.Checked = True
                        Sec195Second()
                    ElseIf c = "18" Or c = "18A" Then
                        RadioButton28.Checked = True
                        Sec195Second()
                    ElseIf c = "19" Or c = "19A" Then
                        RadioButton29.Checked = True
                        Sec195Second()
                    ElseIf c = "20" Or c = "20A" Then
                        RadioButton30.Checked = True
                        Sec195Second()
                    ElseIf c = "21" Or c = "21A" Then
                        RadioButton37.Checked = True
                        Sec195Second()
                    ElseIf c = "22" Or c = "22A" Then
                        RadioButton38.Checked = True
                        Sec195Second()
                    ElseIf c = "23" Or c = "23A" Then
                        RadioButton39.Checked = True
                        Sec195Second()
                    ElseIf c = "24" Or c = "24A" Then
                        RadioButton41.Checked = True
                        Sec195First()
                    ElseIf c = "25" Or c = "25A" Then
                        RadioButton42.Checked = True
                        Sec195First()
                    End If
                ' The mapping is not in numeric order: "1", "1A" and "1AB" check RadioButton2,
                ' while "2" checks RadioButton1.
                Case "4LC"

                    If c = "1" Or c = "1A" Or c = "1AB" Then
                        RadioButton2.Checked = True
                    ElseIf c = "2" Then
                        RadioButton1.Checked = True
                    ElseIf c = "3" Then
                        RadioButton3.Checked = True
                    End If

                Case "K"

                    If c = "1" Then
                        RadioButton1.Checked = True
                    ElseIf c = "2" Then
                        RadioButton2.Checked = True
                    End If

            End Select
            ' The actual (Original) rates are loaded only here. The user rates are written again
            ' in case the steps above changed the boxes.
            chkSurchargeCheck.Checked = ObjTransaction.SurchargeCheck

            txtOtherRateTDSAct.Text = ObjTransaction.TDSRateOriginal
            txtOtherRateSurchargeAct.Text = ObjTransaction.SurchargeRateOriginal
            txtOtherRateECAct.Text = ObjTransaction.ECRateOriginal
            txtOtherRateSHECAct.Text = ObjTransaction.SHECRateOriginal
            txtOtherRateTDSOth.Text = ObjTransaction.TDSRateUser
            txtOtherRateSurchargeOth.Text = ObjTransaction.SurchargeRateUser
            txtOtherRateECOth.Text = ObjTransaction.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransaction.SHECRateUser
            ' Runs the OK button's click handling in the middle of loading. Every value assigned
            ' after this call comes from the record, whatever that handling changed.
            tlsBtnPanelOk.PerformClick()
            TxtPaymentAmt.Text = ObjTransaction.PaymentAmount
            Try
                DateTimePicker1.Value = ObjTransaction.DateAmountPaid
            Catch ex As Exception

            End Try
            Try
                ' A deduction date equal to the 1900 value is treated as absent, and the payment
                ' date is shown instead.
                If ObjTransaction.DateTaxDeducted = CDate("01/01/1900") Then
                    DateTimePicker2.Value = ObjTransaction.DateAmountPaid
                Else
                    DateTimePicker2.Value = ObjTransaction.DateTaxDeducted
                End If

            Catch ex As Exception

            End Try
            txtOtherRateTDSOth.Text = ObjTransaction.TDSRateUser
            txtOtherRateSurchargeOth.Text = ObjTransaction.SurchargeRateUser
            txtOtherRateECOth.Text = ObjTransaction.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransaction.SHECRateUser
            TxtTDSPres.Text = ObjTransaction.TDSAmtUser
            TxtSurPres.Text = ObjTransaction.SurchargeAmtUser
            TxtECessPres.Text = ObjTransaction.ECAmtUser
            TxtSHECPres.Text = ObjTransaction.SHECAmtUser
            ' Val reads only the leading numeric part of the text and gives 0 for empty text. For
            ' example, 1000 + 0 + 20 + 10 gives 1030, but a box holding "1,000" would count as 1.
            TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
            TextBox5.Text = ObjTransaction.TotalTaxDeductedorCollected
            TextBox6.Text = ObjTransaction.TotalTaxdeposited
            TextBox5.Text = ObjTransaction.TotalTaxDeductedorCollected
            TextBox6.Text = ObjTransaction.TotalTaxdeposited
            txtOtherDescPayment.Text = ObjTransaction.PaymentDesc
            CmbRemarks.Text = ObjTransaction.ReasonforNonDeduction
            txtCertificateno197.Text = ObjTransaction.CertificateNo
            ' Option Compare Text lets "a" or "b" match too. Any other code, including an empty
            ' one, selects index 0.
            If ObjTransaction.TDSDTAARate = "A" Then
                CmbtxtTdsDTaa.SelectedIndex = 1
            ElseIf ObjTransaction.TDSDTAARate = "B" Then
                CmbtxtTdsDTaa.SelectedIndex = 2
            Else
                CmbtxtTdsDTaa.SelectedIndex = 0
            End If
            ' A blank value, or one of the four listed codes, leaves the combo text empty. Any
            ' other value goes through CInt, so non-numeric text throws, and the outer Catch then
            ' skips the rest of the load.
            If ObjTransaction.Natureofremittance.ToString.Trim.Length = 0 Then
                CmbtxtNatureRemittance.Text = ""
            ElseIf ObjTransaction.Natureofremittance.ToString.Trim.Equals("11") Or ObjTransaction.Natureofremittance.ToString.Trim.Equals("37") Or ObjTransaction.Natureofremittance.ToString.Trim.Equals("63") Or ObjTransaction.Natureofremittance.ToString.Trim.Equals("64") Then
                CmbtxtNatureRemittance.Text = ""
            Else
                CmbtxtNatureRemittance.SelectedValue = CInt(ObjTransaction.Natureofremittance)
            End If

            txtUniqAck15CA.Text = ObjTransaction.UNIACKNO

            ' A blank country sets SelectedValue to -1 instead of converting. A non-numeric value
            ' fails in CInt just as the remittance code does above.
            If ObjTransaction.CountryMade.ToString.Trim.Length = 0 Then
                CmbtxtCountryremittance.SelectedValue = -1
            Else
                CmbtxtCountryremittance.SelectedValue = CInt(ObjTransaction.CountryMade)
            End If

            CheckBox1.Checked = ObjTransaction.Flagtype <> 0
            CheckBox2.Checked = ObjTransaction.SurCheck2
            CheckBox3.Checked = ObjTransaction.SurCheck3
            ' Each of these flags has its own Try, so a failure reading one of them does not stop
            ' the ones after it from loading.
            Try
                CheckBox4.Checked = ObjTransaction.SurCheck4
            Catch ex As Exception
            End Try
            Try
                CheckBox5.Checked = ObjTransaction.SurCheck5
            Catch ex As Exception
            End Try
            Try
                NonFiler206AB_CCA.Checked = ObjTransaction.NonFiler206AB_CCA
            Catch ex As Exception
            End Try
            Try
                TaxCollectible206C.Checked = ObjTransaction.TaxCollectible206C
                TaxDeductible206C.Checked = ObjTransaction.TaxDeductible206C
            Catch ex As Exception
            End Try

            ' The check uses gCurrentFormCode, while the earlier form test used formcode. This box
            ' is loaded only for 2023 onward on 27Q or 27EQ, and otherwise keeps its current
            ' state.
            If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                IsNewRegime27Q.Checked = ObjTransaction.IsNewRegime27Q
            End If


            ' This writes back to the record as well as the checkbox. For years 2025 and later, a
            ' user TDS rate of 0.5 gives 0 and an unchecked box, while a rate of 2 gives 1. For
            ' earlier years the result is always 1 and checked.
            If gCurrentFinyear >= 2025 And Val(ObjTransaction.TDSRateUser) < 1 Then
                ObjTransaction.IsThreshHold = 0
                threshLimit.Checked = False
            Else
                ObjTransaction.IsThreshHold = 1
                threshLimit.Checked = True
            End If

            ' Cleared only after every control has been filled.
            Fatcheditdata = False
        Catch ex As Exception
            Fatcheditdata = False
            ' The error message is shown and the exception logged. The controls filled before the
            ' failure keep their new values.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            ' Written on every exit, whether the load succeeded or failed.
            Clslogger.LogInfo(" Leaving Procedure FetchDataToEdit")
        End Try
    End Sub
End Class
