' Loads the saved transaction named by gCurrentTransaction into this form's controls so it can be
' edited. FetchDataToEdit builds a ClsDLTransaction from that key and the current financial year.
' It copies rates, dates, amounts, the section code, remittance and certificate fields and check
' boxes onto the form, and for some sections offers to zero surcharge and cess values. Partway
' through it clicks tlsBtnPanelOk, then writes dates and rates again from ObjTransaction so the
' stored values are what remains on screen. Fatcheditdata is True while the load runs, and Option
' Compare Text makes every string "=" and Select Case test here case-insensitive.
Option Compare Text

Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub FetchDataToEdit()
        Try

            Dim strDeductor, strDeducteeName, strFinYear As String
            Dim FatchTransqurery As String
            Dim Months As String

            Try
                ' VB string equality treats Nothing as equal to "", so an unset key also ends the
                ' load here; because this Exit Sub sits inside the outer Try, the Finally still
                ' logs "Leaving" without a matching "Entering".
                If gCurrentTransaction = "" Then
                    Exit Sub
                End If
            Catch ex As Exception
                Exit Sub
            End Try

            Clslogger.LogInfo(" Entering Procedure FetchDataToEdit")

            strDeductor = ""
            strDeducteeName = ""
            strFinYear = ""
            FatchTransqurery = ""

            ' ObjTransaction is shared form state, and every later step reads from this freshly
            ' built object.
            ObjTransaction = New ClsDLTransaction(gCurrentTransaction, False, gCurrentFinyear)

            cmbChlnSerial.SelectedValue = ObjTransaction.Challanid
            txtOtherRateTDSOth.Text = ObjTransaction.TDSRateUser
            txtOtherRateECOth.Text = ObjTransaction.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransaction.SHECRateUser
            txtOtherRateSurchargeOth.Text = ObjTransaction.SurchargeRateUser
            ' A Flagtype of 0 clears the box and any other value checks it; the same field is
            ' applied again further down.
            If ObjTransaction.Flagtype = 0 Then
                CheckBox1.Checked = False
            Else
                CheckBox1.Checked = True
            End If
            ' Quarters are numbered from April, so a May payment date gives "1", August gives "2",
            ' November gives "3" and February gives "4".
            If (ObjTransaction.DateAmountPaid.Month.ToString = "1" Or ObjTransaction.DateAmountPaid.Month.ToString = "2" Or ObjTransaction.DateAmountPaid.Month.ToString = "3") Then
                Months = "4"

            ElseIf (ObjTransaction.DateAmountPaid.Month.ToString = "4" Or ObjTransaction.DateAmountPaid.Month.ToString = "5" Or ObjTransaction.DateAmountPaid.Month.ToString = "6") Then
                Months = "1"

            ElseIf (ObjTransaction.DateAmountPaid.Month.ToString = "7" Or ObjTransaction.DateAmountPaid.Month.ToString = "8" Or ObjTransaction.DateAmountPaid.Month.ToString = "9") Then
                Months = "2"


            ElseIf (ObjTransaction.DateAmountPaid.Month.ToString = "10" Or ObjTransaction.DateAmountPaid.Month.ToString = "11" Or ObjTransaction.DateAmountPaid.Month.ToString = "12") Then
                Months = "3"
            End If

            If ObjTransaction.Finyear >= 2009 Then

                ' This branch covers codes that start with neither "393(2)" nor "94". Forms 27Q
                ' and 27EQ are left alone, and for other forms any surcharge, EC or SHEC amount
                ' above zero triggers the prompt.
                If ObjTransaction.SectionCode <> "393(2)-17" And Not (ObjTransaction.SectionCode.StartsWith("393(2)") Or ObjTransaction.SectionCode.StartsWith("94")) Then
                    'MINUS DATE 24-09-2015
                    If formcode <> "27Q" And formcode <> "27EQ" Then
                        ' Answering Yes zeros only the fields on ObjTransaction. The rate text
                        ' boxes filled above still show the old values until the later rewrites
                        ' from ObjTransaction replace them.
                        If (ObjTransaction.SurchargeAmtUser > 0 Or ObjTransaction.ECAmtUser > 0 Or ObjTransaction.SHECAmtUser > 0) Then
                            Dim dr As DialogResult
                            dr = ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the  rectify the data ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                            If dr = Windows.Forms.DialogResult.Yes Then
                                ObjTransaction.SurchargeAmtUser = 0
                                ObjTransaction.SurchargeRateUser = 0

                                ObjTransaction.ECAmtUser = 0
                                ObjTransaction.ECRateUser = 0

                                ObjTransaction.SHECAmtUser = 0
                                ObjTransaction.SHECRateUser = 0

                            End If

                        End If

                    End If

                ElseIf ObjTransaction.SectionCode = "393(2)-17" Then
                    ' For "393(2)-17", only surcharge is checked, and only when RecptType1 is none
                    ' of the four listed recipient types.
                    If Not (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund" Or RecptType1 = "Banking/Financial Institution") Then
                        If (ObjTransaction.SurchargeAmtUser > 0) Then
                            Dim dr As DialogResult
                            dr = ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the rectify the data ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                            If dr = Windows.Forms.DialogResult.Yes Then
                                ObjTransaction.SurchargeAmtUser = 0
                                ObjTransaction.SurchargeRateUser = 0


                            End If

                        End If


                    End If
                ElseIf ObjTransaction.SectionCode.StartsWith("92") Then


                End If
            End If
            ' chkWhetherLibleTDS is loaded only on form 27EQ; for other forms it keeps its current
            ' state.
            If formcode = "27EQ" Then
                chkWhetherLibleTDS.Checked = ObjTransaction.IsTDSliable27EQ
            End If

            Try


                ' If either assignment throws, for example a value outside the picker's
                ' MinDate/MaxDate, the catch raises DateTimePicker1's MaxDate to the payment date
                ' and sets it again. DateTimePicker2 is set again later in its own Try.
                DateTimePicker2.Value = ObjTransaction.DateTaxDeducted

                DateTimePicker1.Value = ObjTransaction.DateAmountPaid
                System.Windows.Forms.Application.DoEvents()
            Catch ex2 As Exception
                DateTimePicker1.MaxDate = ObjTransaction.DateAmountPaid
                DateTimePicker1.Value = ObjTransaction.DateAmountPaid
            End Try


            ' Cleared only at the end of the success path; if an exception reaches the outer
            ' catch, the flag stays True.
            Fatcheditdata = True
            ' When SaveandNext is True, the three payment amount boxes keep whatever they already
            ' hold.
            If SaveandNext = False Then
                TxtPaymentAmtA.Text = ObjTransaction.AmtPaidExeedOneCrore
                TxtPaymentAmtB.Text = ObjTransaction.AmtPaidExeedTwentyLakh
                TxtPaymentAmt.Text = ObjTransaction.PaymentAmount
            End If

            SecCode2026 = ObjTransaction.SectionCode
            CmbSelectedText = ObjTransaction.posted

            '2024
            If ObjTransaction.SectionCode = "1008" Then
                cmbOtherSectionCode.SelectedValue = "393(1)-2(ii).D(a)"
            ElseIf ObjTransaction.SectionCode = "1009" Then
                cmbOtherSectionCode.SelectedValue = "393(1)-2(ii).D(b)"

            Else
                cmbOtherSectionCode.SelectedValue = ObjTransaction.SectionCode
            End If
            ' From 01-Oct-2023 for section "1088", a rate of 5 clears the LRS box and a rate of 20
            ' or more checks it. A rate of 0, or an earlier payment date, leaves the box as it
            ' was.
            If DateTimePicker1.Value >= CDate("01-Oct-2023") And ObjTransaction.SectionCode = "1088" And ObjTransaction.TDSRateUser < 20 And ObjTransaction.TDSRateUser > 0 Then
                chkLRSRemittance.Checked = False

            ElseIf DateTimePicker1.Value >= CDate("01-Oct-2023") And ObjTransaction.SectionCode = "1088" And ObjTransaction.TDSRateUser >= 20 Then
                chkLRSRemittance.Checked = True

            End If
            ' Option1 holds a status of a number with an optional letter suffix, and it picks
            ' which radio button to restore.
            Dim sStatus As String = ObjTransaction.Option1

            ' The switch uses the combo's displayed text after the selection above, not the raw
            ' SectionCode.
            Select Case cmbOtherSectionCode.Text
                Case "1052", "393(2)-12", "1053", "393(2)-13"
                Case "1019", "1023", "94I", "393(2)-3"
                Case "393(2)-17"
                    ' Statuses 1–10, 24 and 25 run Sec195First and 11–23 run Sec195Second. For
                    ' example, "12B" checks RadioButton22 and calls Sec195Second; an unmatched
                    ' status changes nothing.
                    If sStatus = "1" Or sStatus = "1A" Then
                        RadioButton1.Checked = True
                        Sec195First()

                    ElseIf sStatus = "2" Or sStatus = "2A" Or sStatus = "2B" Then
                        RadioButton2.Checked = True
                        Sec195First()

                    ElseIf sStatus = "3" Or sStatus = "3A" Or sStatus = "3B" Then
                        RadioButton3.Checked = True
                        Sec195First()

                    ElseIf sStatus = "4" Or sStatus = "4A" Or sStatus = "4B" Then
                        RadioButton4.Checked = True
                        Sec195First()

                    ElseIf sStatus = "5" Or sStatus = "5A" Or sStatus = "5B" Then
                        RadioButton5.Checked = True
                        Sec195First()

                    ElseIf sStatus = "6" Or sStatus = "6A" Or sStatus = "6B" Then
                        RadioButton6.Checked = True
                        Sec195First()

                    ElseIf sStatus = "7" Or sStatus = "7A" Or sStatus = "7B" Then
                        RadioButton7.Checked = True
                        Sec195First()

                    ElseIf sStatus = "8" Or sStatus = "8A" Or sStatus = "8B" Then
                        RadioButton8.Checked = True
                        Sec195First()

                    ElseIf sStatus = "9" Or sStatus = "9A" Or sStatus = "9B" Then
                        RadioButton9.Checked = True
                        Sec195First()

                    ElseIf sStatus = "10" Or sStatus = "10A" Or sStatus = "10B" Then
                        RadioButton10.Checked = True
                        Sec195First()

                    ElseIf sStatus = "11" Or sStatus = "11A" Or sStatus = "11B" Then
                        RadioButton21.Checked = True
                        Sec195Second()

                    ElseIf sStatus = "12" Or sStatus = "12A" Or sStatus = "12B" Then
                        RadioButton22.Checked = True
                        Sec195Second()

                    ElseIf sStatus = "13" Or sStatus = "13A" Or sStatus = "13B" Then
                        RadioButton23.Checked = True
                        Sec195Second()

                    ElseIf sStatus = "14" Or sStatus = "14A" Or sStatus = "14B" Then
                        RadioButton24.Checked = True
                        Sec195Second()

                    ElseIf sStatus = "15" Or sStatus = "15A" Or sStatus = "15B" Then
                        RadioButton25.Checked = True
                        Sec195Second()

                    ElseIf sStatus = "16" Or sStatus = "16A" Or sStatus = "16B" Then
                        RadioButton26.Checked = True
                        Sec195Second()

                    ElseIf sStatus = "17" Or sStatus = "17A" Or sStatus = "17B" Then
                        RadioButton27.Checked = True
                        Sec195Second()

                    ElseIf sStatus = "18" Or sStatus = "18A" Or sStatus = "18B" Then
                        RadioButton28.Checked = True
                        Sec195Second()

                    ElseIf sStatus = "19" Or sStatus = "19A" Or sStatus = "19B" Then
                        RadioButton29.Checked = True
                        Sec195Second()

                    ElseIf sStatus = "20" Or sStatus = "20A" Or sStatus = "20B" Then
                        RadioButton30.Checked = True
                        Sec195Second()

                    ElseIf sStatus = "21" Or sStatus = "21A" Or sStatus = "21B" Then
                        RadioButton37.Checked = True
                        Sec195Second()

                    ElseIf sStatus = "22" Or sStatus = "22A" Or sStatus = "22B" Then
                        RadioButton38.Checked = True
                        Sec195Second()
                    ElseIf sStatus = "23" Or sStatus = "23A" Or sStatus = "23B" Then
                        RadioButton39.Checked = True
                        Sec195Second()

                    ElseIf sStatus = "24" Or sStatus = "24A" Or sStatus = "24B" Then
                        RadioButton41.Checked = True
                        Sec195First()

                    ElseIf sStatus = "25" Or sStatus = "25A" Or sStatus = "25B" Then
                        RadioButton42.Checked = True
                        Sec195First()

                    End If
                Case "4LC"
                    ' For "4LC", statuses "1", "1A" and "1AB" map to RadioButton2 and "2" maps to
                    ' RadioButton1.
                    If sStatus = "1" Or sStatus = "1A" Or sStatus = "1AB" Then
                        RadioButton2.Checked = True


                    ElseIf sStatus = "2" Then
                        RadioButton1.Checked = True
                    ElseIf sStatus = "3" Then
                        RadioButton3.Checked = True
                    End If

                Case "K"
                    If sStatus = "1" Then
                        RadioButton1.Checked = True
                    ElseIf sStatus = "2" Then
                        RadioButton2.Checked = True
                    End If

            End Select
            'Surchargecheck used for 206AA
            chkSurchargeCheck.Checked = ObjTransaction.SurchargeCheck


            ' The "Act" boxes take the Original rates, while the "Oth" boxes below take the
            ' user-entered rates.
            txtOtherRateTDSAct.Text = ObjTransaction.TDSRateOriginal

            txtOtherRateSurchargeAct.Text = ObjTransaction.SurchargeRateOriginal

            txtOtherRateECAct.Text = ObjTransaction.ECRateOriginal

            txtOtherRateSHECAct.Text = ObjTransaction.SHECRateOriginal

            txtOtherRateTDSOth.Text = ObjTransaction.TDSRateUser
            txtOtherRateSurchargeOth.Text = ObjTransaction.SurchargeRateUser
            txtOtherRateECOth.Text = ObjTransaction.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransaction.SHECRateUser

            txtUniqueIdForm121.Text = ObjTransaction.UniqueIdForm121
            ' PerformClick runs the OK button's Click handler synchronously here. Everything after
            ' it rewrites dates, rates and amounts from ObjTransaction, so those stored values win
            ' over anything the click set.
            tlsBtnPanelOk.PerformClick()
            Try


                DateTimePicker1.Value = ObjTransaction.DateAmountPaid

            Catch exx As Exception

            End Try

            Try


                ' A tax-deducted date of 01/01/1900 counts as unset, and the payment date is shown
                ' instead.
                If ObjTransaction.DateTaxDeducted = CDate("01/01/1900") Then
                    DateTimePicker2.Value = ObjTransaction.DateAmountPaid
                Else
                    DateTimePicker2.Value = ObjTransaction.DateTaxDeducted
                End If

            Catch ex3 As Exception

            End Try
            txtOtherRateTDSOth.Text = ObjTransaction.TDSRateUser
            txtOtherRateSurchargeOth.Text = ObjTransaction.SurchargeRateUser

            txtOtherRateECOth.Text = ObjTransaction.ECRateUser

            txtOtherRateSHECOth.Text = ObjTransaction.SHECRateUser

            TxtTDSPres.Text = ObjTransaction.TDSAmtUser
            TxtSurPres.Text = ObjTransaction.SurchargeAmtUser
            TxtECessPres.Text = ObjTransaction.ECAmtUser
            TxtSHECPres.Text = ObjTransaction.SHECAmtUser
            ' Val yields 0 for blank or non-numeric text, so TDS 1000, surcharge blank, EC 30 and
            ' SHEC 0 give a total of 1030.
            TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)

            '2008
            TextBox5.Text = ObjTransaction.TotalTaxDeductedorCollected
            TextBox6.Text = ObjTransaction.TotalTaxdeposited
            '2008
            TextBox5.Text = ObjTransaction.TotalTaxDeductedorCollected
            TextBox6.Text = ObjTransaction.TotalTaxdeposited

            txtOtherDescPayment.Text = ObjTransaction.PaymentDesc
            Try
                ' If the lookup or RowIndex throws, the empty catch leaves the selection as it
                ' was. The next line sets the text directly so the stored reason still appears.
                CmbRemarks.SelectedIndex = CmbRemarks.FindItemExact(ObjTransaction.ReasonforNonDeduction, False).RowIndex
            Catch ex As Exception

            End Try
            CmbRemarks.Text = ObjTransaction.ReasonforNonDeduction

            txtCertificateno197.Text = ObjTransaction.CertificateNo
            Try
                ' The index found here is later replaced by the explicit "A"/"B" mapping below.
                ' The text set in between is shown only until that mapping runs.
                CmbtxtTdsDTaa.SelectedIndex = CmbtxtTdsDTaa.FindItemExact(ObjTransaction.TDSDTAARate, False).RowIndex
            Catch ex As Exception

            End Try

            CmbtxtTdsDTaa.Text = ObjTransaction.TDSDTAARate

            ' "A" selects index 1 and "B" selects index 2; any other value, including blank,
            ' selects index 0.
            If ObjTransaction.TDSDTAARate = "A" Then
                CmbtxtTdsDTaa.SelectedIndex = 1

            ElseIf ObjTransaction.TDSDTAARate = "B" Then
                CmbtxtTdsDTaa.SelectedIndex = 2
            Else
                CmbtxtTdsDTaa.SelectedIndex = 0
            End If
            ' Blank or "11", "37", "63" or "64" clears the combo text. Any other value must
            ' convert with CInt, and a non-numeric one throws to the outer catch, abandoning the
            ' rest of the load.
            If ObjTransaction.Natureofremittance.ToString.Trim.Length = 0 Then
                CmbtxtNatureRemittance.Text = ""

            ElseIf ObjTransaction.Natureofremittance.ToString.Trim.Equals("11") Or ObjTransaction.Natureofremittance.ToString.Trim.Equals("37") Or ObjTransaction.Natureofremittance.ToString.Trim.Equals("63") Or ObjTransaction.Natureofremittance.ToString.Trim.Equals("64") Then
                CmbtxtNatureRemittance.Text = ""


            Else
                CmbtxtNatureRemittance.SelectedValue = CInt(ObjTransaction.Natureofremittance)
            End If
            txtUniqAck15CA.Text = ObjTransaction.UNIACKNO

            ' A blank country selects value -1; otherwise the stored value is converted with CInt
            ' and selected.
            If ObjTransaction.CountryMade.ToString.Trim.Length = 0 Then
                CmbtxtCountryremittance.SelectedValue = -1

            Else
                CmbtxtCountryremittance.SelectedValue = CInt(ObjTransaction.CountryMade)
            End If

            ' Assigning the numeric Flagtype to Checked converts 0 to False and any other value to
            ' True.
            CheckBox1.Checked = ObjTransaction.Flagtype
            CheckBox2.Checked = ObjTransaction.SurchargeCheck
            CheckBox3.Checked = ObjTransaction.SurCheck3
            ' Each of these optional flags has its own Try, so a failure reading one leaves its
            ' box unchanged and the remaining fields still load.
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

            ' The new-regime flag is read only from financial year 2023 onward and only for 27Q or
            ' 27EQ.
            If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                IsNewRegime27Q.Checked = ObjTransaction.IsNewRegime27Q
            End If

            '2026
            If gCurrentFinyear >= 2025 And Val(ObjTransaction.TDSRateUser) < 1 Then
                ' From 2025, a user TDS rate below 1 (such as 0.5) sets IsThreshHold to 0 and
                ' clears threshLimit. Any other rate, and every earlier year, sets it to 1 and
                ' checks the box.
                ObjTransaction.IsThreshHold = 0
                threshLimit.Checked = False
            Else
                ObjTransaction.IsThreshHold = 1
                threshLimit.Checked = True
            End If


            ' The user rates and Flagtype are written once more as the final step, so these fields
            ' show ObjTransaction's values, including any zeros chosen at the prompt, after all
            ' earlier control changes.
            txtOtherRateTDSOth.Text = ObjTransaction.TDSRateUser
            txtOtherRateECOth.Text = ObjTransaction.ECRateUser
            txtOtherRateSHECOth.Text = ObjTransaction.SHECRateUser
            txtOtherRateSurchargeOth.Text = ObjTransaction.SurchargeRateUser


            CheckBox1.Checked = ObjTransaction.Flagtype
            Fatcheditdata = False

        Catch ex As Exception
            ' Any exception escaping the steps above ends the load here. It is reported through
            ' getErrorMsg and logged, and the Finally block logs the exit in every case.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            Clslogger.LogInfo(" Leaving Procedure FetchDataToEdit")
        End Try

    End Sub

End Class
