' Loads one saved tax-deduction transaction into this form for editing, reading the current
' transaction for the current financial year. It copies the stored rates, amounts, dates and
' remittance details into the controls. It turns the stored option code into a radio-button
' choice, with a different mapping for each section. For some records with nonzero user surcharge
' or cess amounts, it offers to zero those amounts. It clicks the panel OK button partway through
' and then writes many controls again from the same object, so the order of steps decides what the
' user finally sees. Because of Option Compare Text, every string comparison here ignores case, so
' a section code stored as "4ib" matches "4IB".
Option Compare Text

Imports System.Security.AccessControl
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DataAccessLayer.ClsDLHostel
Imports eTDS2012
Imports eTDS2012.modCommon
Imports eTDS2015
Imports CrystalDecisions.Shared
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Reads every value from ObjTransactionRevised, a form-level field, so other members of the
    ''' class use the same object after the load. Any exception outside the two inner Try blocks
    ''' stops the load where it happened, shows an error message and logs the exception.
    ''' </summary>
    Sub FetchDataToEdit()
        Try
            Clslogger.LogInfo(" Entering Procedure FetchDataToEdit")
            Dim Hostres_Id As String = ""
            Dim ApplicableOldOrNew As String = ""
            Dim HotelSection As String = ""
            Dim Section194 As String = ""
            ' A new transaction object is built on each call, so values left over from an earlier
            ' edit are replaced, not merged.
            ObjTransactionRevised = New DataAccessLayer.ClsDLTransaction(gCurrentTransaction, True, gCurrentFinyear)

            ' The user rates are written here and written again after the possible zeroing below
            ' and after the OK click. The values left on screen are therefore the object's values
            ' at the end of the method.
            txtOtherRateTDSOth.Text = ObjTransactionRevised.TDSRateUser
            txtOtherRateECOth.Text = ObjTransactionRevised.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransactionRevised.SHECRateUser
            txtOtherRateSurchargeOth.Text = ObjTransactionRevised.SurchargeRateUser

            Dim strQuarter As String
            ' Turns the payment month into a quarter that starts in April: April to June gives
            ' "1", January to March gives "4". For example, a payment on 15 February has month
            ' "2", so the result is "4". Month is always 1 to 12, so exactly one branch matches.
            If ObjTransactionRevised.DateAmountPaid.Month.ToString = "1" Or ObjTransactionRevised.DateAmountPaid.Month.ToString = "2" Or ObjTransactionRevised.DateAmountPaid.Month.ToString = "3" Then
                strQuarter = "4"
            ElseIf ObjTransactionRevised.DateAmountPaid.Month.ToString = "4" Or ObjTransactionRevised.DateAmountPaid.Month.ToString = "5" Or ObjTransactionRevised.DateAmountPaid.Month.ToString = "6" Then
                strQuarter = "1"
            ElseIf ObjTransactionRevised.DateAmountPaid.Month.ToString = "7" Or ObjTransactionRevised.DateAmountPaid.Month.ToString = "8" Or ObjTransactionRevised.DateAmountPaid.Month.ToString = "9" Then
                strQuarter = "2"
            ElseIf ObjTransactionRevised.DateAmountPaid.Month.ToString = "10" Or ObjTransactionRevised.DateAmountPaid.Month.ToString = "11" Or ObjTransactionRevised.DateAmountPaid.Month.ToString = "12" Then
                strQuarter = "3"
            End If

            ' Applies only from financial year 2009, to sections other than 195 and codes starting
            ' with "92", and to forms other than 27Q and 27EQ. If any user surcharge, education
            ' cess or SHEC amount is above zero, the user is asked whether to correct it.
            ' Answering Yes zeros all six user amount and rate fields on the object only. The text
            ' boxes pick up the zeros when they are rewritten later. Answering No keeps the stored
            ' values.
            If ObjTransactionRevised.Finyear >= 2009 Then
                If ObjTransactionRevised.SectionCode <> "195" And Not ObjTransactionRevised.SectionCode.StartsWith("92") Then
                    If formcode <> "27Q" And formcode <> "27EQ" Then
                        If ObjTransactionRevised.SurchargeAmtUser > 0 Or ObjTransactionRevised.ECAmtUser > 0 Or ObjTransactionRevised.SHECAmtUser > 0 Then
                            If ShowMessage("Data is not valid It may be possible that you import the data " & vbNewLine & "Do you want to get the  rectify the data ?", MessageBoxButtons.YesNo, sProdName) = Windows.Forms.DialogResult.Yes Then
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
                Else
                    If ObjTransactionRevised.SectionCode = "195" Then
                    ElseIf ObjTransactionRevised.SectionCode.StartsWith("92") Then
                    End If
                End If
            End If

            ' The liability checkbox is loaded only for form 27EQ and is left as it was for every
            ' other form.
            If formcode = "27EQ" Then
                chkWhetherLibleTDS.Checked = ObjTransactionRevised.IsTDSliable27EQ
            End If

            ' Codes 4IB and 4IA are treated as 94I, both for choosing the radio buttons below and
            ' for choosing the section combo. This is why Section194 is kept apart from the stored
            ' SectionCode.
            If ObjTransactionRevised.SectionCode = "4IB" Or ObjTransactionRevised.SectionCode = "4IA" Then
                Section194 = "94I"
            Else
                Section194 = ObjTransactionRevised.SectionCode
            End If
            ' Errors in these two date assignments are ignored, so a date the picker rejects does
            ' not stop the load. The same dates are assigned again later outside this guard, where
            ' a rejected date goes to the outer catch.
            Try
                DateTimePicker1.Value = ObjTransactionRevised.DateAmountPaid
                DateTimePicker2.Value = ObjTransactionRevised.DateTaxDeducted
            Catch ex As Exception

            End Try
            ' Fatcheditdata is set before the amount boxes and section combo change, so it is
            ' already true while those assignments run.
            Fatcheditdata = True
            TxtPaymentAmtA.Text = ObjTransactionRevised.AmtPaidExeedOneCrore
            TxtPaymentAmtB.Text = ObjTransactionRevised.AmtPaidExeedTwentyLakh
            TxtPaymentAmt.Text = ObjTransactionRevised.PaymentAmount
            If ObjTransactionRevised.SectionCode = "4IB" Or ObjTransactionRevised.SectionCode = "4IA" Then
                cmbOtherSectionCode.SelectedValue = "94I"
            Else
                cmbOtherSectionCode.SelectedValue = ObjTransactionRevised.SectionCode
            End If
            ' The picker date is compared with a date written as a string, which Visual Basic
            ' converts to a Date. For example, a payment on 5 November 2023 under section "O" at a
            ' user rate of 5 unchecks LRS remittance. This step only unchecks the box and never
            ' checks it.
            If DateTimePicker1.Value >= "01-Oct-2023" And ObjTransactionRevised.SectionCode = "O" And ObjTransactionRevised.TDSRateUser < 20 Then
                chkLRSRemittance.Checked = False
            End If

            ' Option1 holds the stored option code. In most sections a code and its "A" variant,
            ' such as "3" and "3A", choose the same radio button.
            ApplicableOldOrNew = ObjTransactionRevised.Option1
            Select Case Section194
                ' For these four codes, "1" selects the first button and "2" or "2B" selects the
                ' second. Any other code leaves the radio buttons unchanged.
                Case "96B", "196B", "96C", "196C"
                    If ApplicableOldOrNew = "1" Then
                        RadioButton1.Checked = True
                    ElseIf ApplicableOldOrNew = "2" Or ApplicableOldOrNew = "2B" Then
                        RadioButton2.Checked = True
                    End If
                ' For 193, codes 1, 1A, 2 and 2A all select the first button, and 3 or 3A selects
                ' the second.
                Case "193"
                    If ApplicableOldOrNew = "1" Or ApplicableOldOrNew = "1A" Or ApplicableOldOrNew = "2" Or ApplicableOldOrNew = "2A" Then
                        RadioButton1.Checked = True
                    ElseIf ApplicableOldOrNew = "3" Or ApplicableOldOrNew = "3A" Then
                        RadioButton2.Checked = True
                    End If
                ' For 94C, codes 1 to 10 select RadioButton1 to RadioButton10. Codes 11 to 20 map
                ' onto the same ten buttons again; for example, "14A" selects RadioButton4. Codes
                ' 21 to 23 select RadioButton37 to RadioButton39.
                Case "94C"
                    If ApplicableOldOrNew = "1" Or ApplicableOldOrNew = "1A" Then
                        RadioButton1.Checked = True
                    ElseIf ApplicableOldOrNew = "2" Or ApplicableOldOrNew = "2A" Then
                        RadioButton2.Checked = True
                    ElseIf ApplicableOldOrNew = "3" Or ApplicableOldOrNew = "3A" Then
                        RadioButton3.Checked = True
                    ElseIf ApplicableOldOrNew = "4" Or ApplicableOldOrNew = "4A" Then
                        RadioButton4.Checked = True
                    ElseIf ApplicableOldOrNew = "5" Or ApplicableOldOrNew = "5A" Then
                        RadioButton5.Checked = True
                    ElseIf ApplicableOldOrNew = "6" Or ApplicableOldOrNew = "6A" Then
                        RadioButton6.Checked = True
                    ElseIf ApplicableOldOrNew = "7" Or ApplicableOldOrNew = "7A" Then
                        RadioButton7.Checked = True
                    ElseIf ApplicableOldOrNew = "8" Or ApplicableOldOrNew = "8A" Then
                        RadioButton8.Checked = True
                    ElseIf ApplicableOldOrNew = "9" Or ApplicableOldOrNew = "9A" Then
                        RadioButton9.Checked = True
                    ElseIf ApplicableOldOrNew = "10" Or ApplicableOldOrNew = "10A" Then
                        RadioButton10.Checked = True
                    ElseIf ApplicableOldOrNew = "11" Or ApplicableOldOrNew = "11A" Then
                        RadioButton1.Checked = True
                    ElseIf ApplicableOldOrNew = "12" Or ApplicableOldOrNew = "12A" Then
                        RadioButton2.Checked = True
                    ElseIf ApplicableOldOrNew = "13" Or ApplicableOldOrNew = "13A" Then
                        RadioButton3.Checked = True
                    ElseIf ApplicableOldOrNew = "14" Or ApplicableOldOrNew = "14A" Then
                        RadioButton4.Checked = True
                    ElseIf ApplicableOldOrNew = "15" Or ApplicableOldOrNew = "15A" Then
                        RadioButton5.Checked = True
                    ElseIf ApplicableOldOrNew = "16" Or ApplicableOldOrNew = "16A" Then
                        RadioButton6.Checked = True
                    ElseIf ApplicableOldOrNew = "17" Or ApplicableOldOrNew = "17A" Then
                        RadioButton7.Checked = True
                    ElseIf ApplicableOldOrNew = "18" Or ApplicableOldOrNew = "18A" Then
                        RadioButton8.Checked = True
                    ElseIf ApplicableOldOrNew = "19" Or ApplicableOldOrNew = "19A" Then
                        RadioButton9.Checked = True
                    ElseIf ApplicableOldOrNew = "20" Or ApplicableOldOrNew = "20A" Then
                        RadioButton10.Checked = True
                    ElseIf ApplicableOldOrNew = "21" Or ApplicableOldOrNew = "21A" Then
                        RadioButton37.Checked = True
                    ElseIf ApplicableOldOrNew = "22" Or ApplicableOldOrNew = "22A" Then
                        RadioButton38.Checked = True
                    ElseIf ApplicableOldOrNew = "23" Or ApplicableOldOrNew = "23A" Then
                        RadioButton39.Checked = True
                    End If
                    ' This check runs after the chain above, so code "0" also selects the first
                    ' button.
                    If ApplicableOldOrNew = "0" Then
                        RadioButton1.Checked = True
                    End If
                ' From financial year 2013, only 6 or 6A selects the first button and every other
                ' code selects the second. Before 2013, 3, 3A or 0 selects the first button and
                ' every other code selects the second.
                Case "94I"
                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            If ApplicableOldOrNew = "6" Or ApplicableOldOrNew = "6A" Then
                                RadioButton1.Checked = True
                            ElseIf ApplicableOldOrNew = "7" Or ApplicableOldOrNew = "7A" Then
                                RadioButton2.Checked = True
                            Else
                                RadioButton2.Checked = True
                            End If
                        Case Else
                            If ApplicableOldOrNew = "3" Or ApplicableOldOrNew = "3A" Then
                                RadioButton1.Checked = True
                            Else
                                RadioButton2.Checked = True
                            End If
                            If ApplicableOldOrNew = "0" Then
                                RadioButton1.Checked = True
                            End If
                    End Select
                ' For 94J, the buttons are set only from financial year 2017 and only for payments
                ' on or after 1 June 2017. Code "3" selects the first button and "4" the second.
                ' Any other code, or an earlier payment date, clears both. Before 2017 nothing
                ' changes. These codes have no "A" variants.
                Case "94J"
                    Select Case gCurrentFinyear
                        Case Is >= 2017
                            If DateTimePicker1.Value.Date >= "01-Jun-2017" Then
                                If ApplicableOldOrNew = "3" Then
                                    RadioButton1.Checked = True
                                ElseIf ApplicableOldOrNew = "4" Then
                                    RadioButton2.Checked = True
                                Else
                                    RadioButton1.Checked = False
                                    RadioButton2.Checked = False
                                End If
                            Else
                                RadioButton1.Checked = False
                                RadioButton2.Checked = False
                            End If
                        Case Else

                    End Select
                ' For 195, codes 1 to 10 select RadioButton1 to RadioButton10 and then call
                ' Sec195First. Codes 11 to 20 select RadioButton21 to RadioButton30 and then call
                ' Sec195Second; for example, "12A" selects RadioButton22. Codes 21 to 23 also call
                ' Sec195Second, and 24 and 25 call Sec195First. Codes 21 and 22 match without the
                ' "A" suffix only.
                Case "195"
                    If ApplicableOldOrNew = "1" Or ApplicableOldOrNew = "1A" Then
                        RadioButton1.Checked = True
                        Sec195First()
                    ElseIf ApplicableOldOrNew = "2" Or ApplicableOldOrNew = "2A" Then
                        RadioButton2.Checked = True
                        Sec195First()
                    ElseIf ApplicableOldOrNew = "3" Or ApplicableOldOrNew = "3A" Then
                        RadioButton3.Checked = True
                        Sec195First()
                    ElseIf ApplicableOldOrNew = "4" Or ApplicableOldOrNew = "4A" Then
                        RadioButton4.Checked = True
                        Sec195First()
                    ElseIf ApplicableOldOrNew = "5" Or ApplicableOldOrNew = "5A" Then
                        RadioButton5.Checked = True
                        Sec195First()
                    ElseIf ApplicableOldOrNew = "6" Or ApplicableOldOrNew = "6A" Then
                        RadioButton6.Checked = True
                        Sec195First()
                    ElseIf ApplicableOldOrNew = "7" Or ApplicableOldOrNew = "7A" Then
                        RadioButton7.Checked = True
                        Sec195First()
                    ElseIf ApplicableOldOrNew = "8" Or ApplicableOldOrNew = "8A" Then
                        RadioButton8.Checked = True
                        Sec195First()
                    ElseIf ApplicableOldOrNew = "9" Or ApplicableOldOrNew = "9A" Then
                        RadioButton9.Checked = True
                        Sec195First()
                    ElseIf ApplicableOldOrNew = "10" Or ApplicableOldOrNew = "10A" Then
                        RadioButton10.Checked = True
                        Sec195First()
                    ElseIf ApplicableOldOrNew = "11" Or ApplicableOldOrNew = "11A" Then
                        RadioButton21.Checked = True
                        Sec195Second()
                    ElseIf ApplicableOldOrNew = "12" Or ApplicableOldOrNew = "12A" Then
                        RadioButton22.Checked = True
                        Sec195Second()
                    ElseIf ApplicableOldOrNew = "13" Or ApplicableOldOrNew = "13A" Then
                        RadioButton23.Checked = True
                        Sec195Second()
                    ElseIf ApplicableOldOrNew = "14" Or ApplicableOldOrNew = "14A" Then
                        RadioButton24.Checked = True
                        Sec195Second()
                    ElseIf ApplicableOldOrNew = "15" Or ApplicableOldOrNew = "15A" Then
                        RadioButton25.Checked = True
                        Sec195Second()
                    ElseIf ApplicableOldOrNew = "16" Or ApplicableOldOrNew = "16A" Then
                        RadioButton26.Checked = True
                        Sec195Second()
                    ElseIf ApplicableOldOrNew = "17" Or ApplicableOldOrNew = "17A" Then
                        RadioButton27.Checked = True
                        Sec195Second()
                    ElseIf ApplicableOldOrNew = "18" Or ApplicableOldOrNew = "18A" Then
                        RadioButton28.Checked = True
                        Sec195Second()
                    ElseIf ApplicableOldOrNew = "19" Or ApplicableOldOrNew = "19A" Then
                        RadioButton29.Checked = True
                        Sec195Second()
                    ElseIf ApplicableOldOrNew = "20" Or ApplicableOldOrNew = "20A" Then
                        RadioButton30.Checked = True
                        Sec195Second()
                    ElseIf ApplicableOldOrNew = "21" Then
                        RadioButton37.Checked = True
                        Sec195Second()
                    ElseIf ApplicableOldOrNew = "22" Then
                        RadioButton38.Checked = True
                        Sec195Second()
                    ElseIf ApplicableOldOrNew = "23" Or ApplicableOldOrNew = "23A" Then
                        RadioButton39.Checked = True
                        Sec195Second()
                    ElseIf ApplicableOldOrNew = "24" Or ApplicableOldOrNew = "24A" Then
                        RadioButton41.Checked = True
                        Sec195First()
                    ElseIf ApplicableOldOrNew = "25" Or ApplicableOldOrNew = "25A" Then
                        RadioButton42.Checked = True
                        Sec195First()
                    End If
                ' For 4LC the order is reversed: codes 1, 1A and 1AB select the second button, and
                ' code 2 selects the first. Sections not listed in this Select leave the radio
                ' buttons unchanged.
                Case "4LC"
                    If ApplicableOldOrNew = "1" Or ApplicableOldOrNew = "1A" Or ApplicableOldOrNew = "1AB" Then
                        RadioButton2.Checked = True
                    ElseIf ApplicableOldOrNew = "2" Then
                        RadioButton1.Checked = True
                    ElseIf ApplicableOldOrNew = "3" Then
                        RadioButton3.Checked = True
                    End If
            End Select
            chkSurchargeCheck.Checked = ObjTransactionRevised.SurchargeCheck
            DateTimePicker1.Value = ObjTransactionRevised.DateAmountPaid
            ' When the stored deduction date equals 1 January 1900, the payment date is shown as
            ' the deduction date instead.
            If ObjTransactionRevised.DateTaxDeducted = "01/01/1900" Then
                DateTimePicker2.Value = ObjTransactionRevised.DateAmountPaid
            Else
                DateTimePicker2.Value = ObjTransactionRevised.DateTaxDeducted
            End If
            ' The original rates are written only here, while the user rates are written both
            ' before and after the OK click.
            txtOtherRateTDSAct.Text = ObjTransactionRevised.TDSRateOriginal
            txtOtherRateSurchargeAct.Text = ObjTransactionRevised.SurchargeRateOriginal
            txtOtherRateECAct.Text = ObjTransactionRevised.ECRateOriginal
            txtOtherRateSHECAct.Text = ObjTransactionRevised.SHECRateOriginal
            txtOtherRateTDSOth.Text = ObjTransactionRevised.TDSRateUser
            txtOtherRateSurchargeOth.Text = ObjTransactionRevised.SurchargeRateUser
            txtOtherRateECOth.Text = ObjTransactionRevised.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransactionRevised.SHECRateUser
            ' Runs the OK button's click handler with the controls loaded so far. The writes that
            ' follow overwrite the payment amounts, payment date and user rates with the object's
            ' values, whatever the handler put there. TxtPaymentAmtB is not rewritten.
            tlsBtnPanelOk.PerformClick()
            TxtPaymentAmtA.Text = ObjTransactionRevised.AmtPaidExeedOneCrore
            TxtPaymentAmt.Text = ObjTransactionRevised.PaymentAmount
            DateTimePicker1.Value = ObjTransactionRevised.DateAmountPaid
            txtOtherRateTDSOth.Text = ObjTransactionRevised.TDSRateUser
            txtOtherRateSurchargeOth.Text = ObjTransactionRevised.SurchargeRateUser
            txtOtherRateECOth.Text = ObjTransactionRevised.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransactionRevised.SHECRateUser
            ' The present amounts come from the object's user amounts, which may have been zeroed
            ' above.
            TxtTDSPres.Text = ObjTransactionRevised.TDSAmtUser
            TxtSurPres.Text = ObjTransactionRevised.SurchargeAmtUser
            TxtECessPres.Text = ObjTransactionRevised.ECAmtUser
            TxtSHECPres.Text = ObjTransactionRevised.SHECAmtUser
            ' Val reads the leading number of each box, and an empty box counts as 0. For example,
            ' 1000 + 0 + 20 + 10 shows 1030.
            TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
            ' The totals deducted and deposited are shown as stored, not recalculated from the
            ' boxes above.
            TextBox5.Text = ObjTransactionRevised.TotalTaxDeductedorCollected
            TextBox6.Text = ObjTransactionRevised.TotalTaxdeposited
            TextBox5.Text = ObjTransactionRevised.TotalTaxDeductedorCollected
            TextBox6.Text = ObjTransactionRevised.TotalTaxdeposited
            txtOtherDescPayment.Text = ObjTransactionRevised.PaymentDesc
            CmbRemarks.Text = ObjTransactionRevised.ReasonforNonDeduction
            txtCertificateno197.Text = ObjTransactionRevised.CertificateNo

            ' A DTAA rate of "A" selects index 1 and "B" selects index 2; because of Option
            ' Compare Text, "a" and "b" match too. Any other value, including an empty one,
            ' selects index 0.
            If ObjTransactionRevised.TDSDTAARate = "A" Then
                CmbtxtTdsDTaa.SelectedIndex = 1
            ElseIf ObjTransactionRevised.TDSDTAARate = "B" Then
                CmbtxtTdsDTaa.SelectedIndex = 2
            Else
                CmbtxtTdsDTaa.SelectedIndex = 0
            End If

            ' An empty stored nature of remittance is replaced by 0 before it becomes the combo's
            ' SelectedValue. The same rule applies to the country below. IIf evaluates both of its
            ' arguments before choosing one.
            CmbtxtNatureRemittance.SelectedValue = IIf(ObjTransactionRevised.Natureofremittance = "", 0, ObjTransactionRevised.Natureofremittance)

            txtUniqAck15CA.Text = ObjTransactionRevised.UNIACKNO
            CmbtxtCountryremittance.SelectedValue = IIf(ObjTransactionRevised.CountryMade = "", 0, ObjTransactionRevised.CountryMade)

            ''''''''Surcharge-Other
            CheckBox2.Checked = ObjTransactionRevised.SurCheck2
            ' The surcharge checkboxes map one to one onto SurCheck2 to SurCheck5.
            CheckBox3.Checked = ObjTransactionRevised.SurCheck3
            CheckBox4.Checked = ObjTransactionRevised.SurCheck4
            CheckBox5.Checked = ObjTransactionRevised.SurCheck5


            ' An error here is ignored, so the 206AB flag cannot stop the remaining fields from
            ' loading.
            Try
                NonFiler206AB_CCA.Checked = ObjTransactionRevised.NonFiler206AB_CCA
            Catch ex As Exception

            End Try

            ' Both 206C flags share one guard, so if the first assignment throws, the second flag
            ' keeps its previous state.
            Try
                TaxCollectible206C.Checked = ObjTransactionRevised.TaxCollectible206C
                TaxDeductible206C.Checked = ObjTransactionRevised.TaxDeductible206C
            Catch ex As Exception

            End Try

            ' Uses gCurrentFormCode, not the formcode variable tested earlier. The new-regime flag
            ' loads only from financial year 2023 and only for form 27Q or 27EQ.
            If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                IsNewRegime27Q.Checked = ObjTransactionRevised.IsNewRegime27Q
            End If

            If gCurrentFinyear >= 2025 Then
                ' Convert.ToBoolean converts the stored value. A value it cannot convert throws
                ' into the outer catch, which happens after every other field has already loaded.
                threshLimit.Checked = Convert.ToBoolean(ObjTransactionRevised.IsThreshHold)
            End If

        Catch ex As Exception
            ' The error message is shown and the exception is logged. The Finally block logs the
            ' exit whether or not the load succeeded.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            Clslogger.LogInfo(" Leaving Procedure FetchDataToEdit")
        End Try

    End Sub


End Class
