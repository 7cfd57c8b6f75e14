' Loads a stored transaction into the other-section calculation form so it can be edited.
' FetchDataToEdit builds a ClsDLTransaction from gCurrentTransaction. It checks imported surcharge
' and cess amounts against the financial year, section and form code. It then selects radio
' buttons from the section code and the stored option, and copies rates, amounts, dates and
' remarks into the controls. The fetchingdata flag stays raised while controls are filled and is
' cleared at the end or on error. Option Compare Text makes the = string tests and Select Case
' here case-insensitive, so an option stored as "1a" matches "1A".
Option Compare Text
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLTransaction
Imports Telerik.WinControls

Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Works on the shared transactionObject rather than a local. Assignments made here to Option1,
    ''' the surcharge and cess amounts, and their rates change that object, not only the controls.
    ''' </summary>
    Public Sub FetchDataToEdit()
        Try
            Clslogger.LogInfo(" Entering Procedure FetchDataToEdit")

            Dim challanserial As String = "", entryserial As String = "", salebullion As String = "", salejwellery As String = ""
            Dim sectioncode As String = "", stmt As String = ""
            Dim challnmonthname As String = ""
            ' Both branches load the transaction named by gCurrentTransaction. Only the
            ' non-revised path fills the user-rate boxes at this point, and those boxes are
            ' written again further down in either case.
            If flagRevised = False Then
                transactionObject = New ClsDLTransaction(gCurrentTransaction, False, 0)
                Me.txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
                Me.txtOtherRateECOth.Text = transactionObject.ECRateUser
                Me.txtOtherRateSHECOth.Text = transactionObject.SHECRateUser
                Me.txtOtherRateSurchargeOth.Text = transactionObject.SurchargeRateUser
            Else
                transactionObject = New ClsDLTransaction(gCurrentTransaction, False, 0)

            End If
            ' monn maps the payment month to a quarter of an April-to-March year: April–June gives
            ' "1", July–September "2", October–December "3" and January–March "4". A payment dated
            ' in February therefore gives "4".
            Dim monn As String = ""
            If transactionObject.DateAmountPaid.Month.ToString = "1" Or transactionObject.DateAmountPaid.Month.ToString = "2" Or transactionObject.DateAmountPaid.Month.ToString = "3" Then
                monn = "4"
            ElseIf transactionObject.DateAmountPaid.Month.ToString = "4" Or transactionObject.DateAmountPaid.Month.ToString = "5" Or transactionObject.DateAmountPaid.Month.ToString = "6" Then
                monn = "1"
            ElseIf transactionObject.DateAmountPaid.Month.ToString = "7" Or transactionObject.DateAmountPaid.Month.ToString = "8" Or transactionObject.DateAmountPaid.Month.ToString = "9" Then

                monn = "2"
            ElseIf transactionObject.DateAmountPaid.Month.ToString = "10" Or transactionObject.DateAmountPaid.Month.ToString = "11" Or transactionObject.DateAmountPaid.Month.ToString = "12" Then

                monn = "3"
            End If
            If monn <> gCurrentQuarter Then

            End If


            ' The first pass over the section code sets the option radio buttons and, for K, the
            ' sSaleBullion or sSaleJewellery and SelectOption2 globals. The second Select below
            ' may set the buttons again from the same Option1.
            Select Case transactionObject.SectionCode
                Case "K"
                    If transactionObject.Option1 = "1" Then
                        Me.RadioButton1.Checked = True
                        sSaleBullion = "1"
                        SelectOption2 = sSaleBullion
                    ElseIf transactionObject.Option1 = "2" Then
                        Me.RadioButton2.Checked = True
                        sSaleJewellery = "2"
                        SelectOption2 = sSaleJewellery
                    Else
                        Me.RadioButton1.Checked = False
                        Me.RadioButton2.Checked = False
                    End If
                ' 4LC maps options 1, 1A and 1AB to RadioButton2 and option 2 to RadioButton1, the
                ' reverse of the numeric order. SelectOption2 keeps the raw option text.
                Case "4LC"
                    If transactionObject.Option1 = "1" Or transactionObject.Option1 = "1A" Or transactionObject.Option1 = "1AB" Then
                        Me.RadioButton2.Checked = True
                        SelectOption2 = transactionObject.Option1
                    ElseIf transactionObject.Option1 = "2" Then
                        Me.RadioButton1.Checked = True
                        SelectOption2 = transactionObject.Option1
                    Else
                        Me.RadioButton1.Checked = False
                        Me.RadioButton2.Checked = False
                    End If

                Case Else
                    ' Len treats Nothing as zero, so a missing or empty Option1 is replaced by "0"
                    ' on the transaction itself. After challanserial is reloaded below, that "0"
                    ' selects RadioButton1 for 94C and 94I.
                    If Len(transactionObject.Option1) > 0 Then
                        If transactionObject.Option1 = "3" Then
                            Me.RadioButton1.Checked = True
                        Else
                            challanserial = transactionObject.Option1

                        End If
                    Else
                        transactionObject.Option1 = "0"
                    End If

            End Select
            ' The surcharge checkbox is hidden whatever the section, though its checked state is
            ' still restored from the transaction further down.
            Me.chkSurchargeCheck.Visible = False
            ' From financial year 2009, stored surcharge, education cess or SHEC amounts are
            ' treated as imported data that does not fit the section. Which amounts are tested
            ' depends on the section and the form code.
            If transactionObject.Finyear >= 2009 Then
                If transactionObject.SectionCode <> "195" And transactionObject.SectionCode.StartsWith("92") = False Then
                    If formcode <> "27Q" And formcode <> "27EQ" Then
                        ' Any of the three amounts above zero triggers the prompt. Yes zeroes the
                        ' amounts and rates on transactionObject, and because the textboxes are
                        ' filled from it later, the form then shows zeros. No clicks the New
                        ' button instead, and this method still goes on filling the form
                        ' afterwards.
                        If transactionObject.SurchargeAmtUser > 0 Or transactionObject.ECAmtUser > 0 Or transactionObject.SHECAmtUser > 0 Then
                            If ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the  rectify the data ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                                transactionObject.SurchargeAmtUser = Val(0)
                                transactionObject.SurchargeRateUser = Val(0)
                                transactionObject.ECAmtUser = Val(0)
                                transactionObject.ECRateUser = Val(0)
                                transactionObject.SHECAmtUser = Val(0)
                                transactionObject.SHECRateUser = Val(0)
                            Else
                                tlsBtnOtherCalcNew.PerformClick()
                            End If

                        End If
                    End If
                Else
                    ' This Else covers only section 195 and sections starting with 92. Here only
                    ' the surcharge is tested and only the surcharge amount and rate are cleared.
                    If transactionObject.SectionCode = "195" Then
                        ' For 195 the prompt is skipped when RecptType1 is any of the four listed
                        ' recipient types, so their surcharge is kept as stored.
                        If RecptType1 <> "Non-Domestic Company" And RecptType1 <> "Foreign Institution" And RecptType1 <> "Offshore Fund" And RecptType1 <> "Banking/Financial Institution" Then
                            If transactionObject.SurchargeAmtUser > 0 Then
                                If ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the rectify the data ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                                    transactionObject.SurchargeAmtUser = Val(0)
                                    transactionObject.SurchargeRateUser = Val(0)
                                Else
                                    tlsBtnOtherCalcNew.PerformClick()
                                End If

                            End If
                        End If
                    ElseIf transactionObject.SectionCode.StartsWith("92") Then
                        ' Sections starting with 92 are tested whatever the recipient type.
                        ' StartsWith is a .NET string method and Option Compare Text does not
                        ' apply to it, so "92" is matched as written.
                        If transactionObject.SurchargeAmtUser > 0 Then
                            If ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the rectify the data ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then

                                transactionObject.SurchargeAmtUser = Val(0)
                                transactionObject.SurchargeRateUser = Val(0)
                            Else
                                tlsBtnOtherCalcNew.PerformClick()
                            End If
                        End If
                    End If
                End If
            End If

            sectioncode = transactionObject.SectionCode
            ' Both flags are raised before the section combo text changes. fetchingdata is cleared
            ' at the end and in the Catch, so it is true only while this method is filling
            ' controls.
            bool_for_SelectOption = True
            fetchingdata = True
            Me.cmbOtherSectionCode.Text = transactionObject.SectionCode
            ' challanserial is reloaded from Option1 here, replacing any value set in the first
            ' Select. After the empty-option case above it holds "0".
            challanserial = transactionObject.Option1

            ' The second pass maps the stored option to radio buttons for each section. Sections
            ' not listed here, including K, keep whatever the first pass set.
            Select Case sectioncode
                Case "193"
                    If challanserial = "1" Or challanserial = "1A" Or challanserial = "2" Or challanserial = "2A" Then
                        Me.RadioButton1.Checked = True
                    ElseIf challanserial = "3" Or challanserial = "3A" Then
                        Me.RadioButton2.Checked = True
                    End If

                ' 94C uses ten buttons. Options 1–10 select RadioButton1–10, and options 11–20
                ' wrap onto the same buttons, so "13A" selects RadioButton3. An "A" suffix selects
                ' the same button as the plain number.
                Case "94C"

                    If challanserial = "1" Or challanserial = "1A" Then
                        Me.RadioButton1.Checked = True
                    ElseIf challanserial = "2" Or challanserial = "2A" Then
                        Me.RadioButton2.Checked = True
                    ElseIf challanserial = "3" Or challanserial = "3A" Then
                        Me.RadioButton3.Checked = True
                    ElseIf challanserial = "4" Or challanserial = "4A" Then
                        Me.RadioButton4.Checked = True
                    ElseIf challanserial = "5" Or challanserial = "5A" Then
                        Me.RadioButton5.Checked = True
                    ElseIf challanserial = "6" Or challanserial = "6A" Then
                        Me.RadioButton6.Checked = True
                    ElseIf challanserial = "7" Or challanserial = "7A" Then
                        Me.RadioButton7.Checked = True
                    ElseIf challanserial = "8" Or challanserial = "8A" Then
                        Me.RadioButton8.Checked = True
                    ElseIf challanserial = "9" Or challanserial = "9A" Then
                        Me.RadioButton9.Checked = True
                    ElseIf challanserial = "10" Or challanserial = "10A" Then
                        Me.RadioButton10.Checked = True
                    ElseIf challanserial = "11" Or challanserial = "11A" Then
                        Me.RadioButton1.Checked = True
                    ElseIf challanserial = "12" Or challanserial = "12A" Then
                        Me.RadioButton2.Checked = True
                    ElseIf challanserial = "13" Or challanserial = "13A" Then
                        Me.RadioButton3.Checked = True
                    ElseIf challanserial = "14" Or challanserial = "14A" Then
                        Me.RadioButton4.Checked = True
                    ElseIf challanserial = "15" Or challanserial = "15A" Then
                        Me.RadioButton5.Checked = True
                    ElseIf challanserial = "16" Or challanserial = "16A" Then
                        Me.RadioButton6.Checked = True
                    ElseIf challanserial = "17" Or challanserial = "17A" Then
                        Me.RadioButton7.Checked = True
                    ElseIf challanserial = "18" Or challanserial = "18A" Then
                        Me.RadioButton8.Checked = True
                    ElseIf challanserial = "19" Or challanserial = "19A" Then
                        Me.RadioButton9.Checked = True
                    ElseIf challanserial = "20" Or challanserial = "20A" Then
                        Me.RadioButton10.Checked = True
                    End If
                    ' A zero option, set above for an empty Option1, defaults to RadioButton1.
                    If challanserial = "0" Then Me.RadioButton1.Checked = True
                ' For 94I, options 3 and 3A select RadioButton1 and any other value selects
                ' RadioButton2. The "0" test that follows moves a zero option back to
                ' RadioButton1.
                Case "94I"
                    If challanserial = "3" Or challanserial = "3A" Then
                        Me.RadioButton1.Checked = True
                    Else
                        Me.RadioButton2.Checked = True
                    End If
                    If challanserial = "0" Then Me.RadioButton1.Checked = True

                ' 195 uses two button groups. Options 1–10 select RadioButton1–10 and then call
                ' Sec195First, while options 11–20 select RadioButton21–30 and call Sec195Second,
                ' so "14" selects RadioButton24. Any other value checks no button and calls
                ' neither method.
                Case "195"
                    If challanserial = "1" Or challanserial = "1A" Then
                        Me.RadioButton1.Checked = True
                        Sec195First()

                    ElseIf challanserial = "2" Or challanserial = "2A" Then
                        Me.RadioButton2.Checked = True
                        Sec195First()

                    ElseIf challanserial = "3" Or challanserial = "3A" Then
                        Me.RadioButton3.Checked = True
                        Sec195First()

                    ElseIf challanserial = "4" Or challanserial = "4A" Then
                        Me.RadioButton4.Checked = True
                        Sec195First()

                    ElseIf challanserial = "5" Or challanserial = "5A" Then
                        Me.RadioButton5.Checked = True
                        Sec195First()


                    ElseIf challanserial = "6" Or challanserial = "6A" Then
                        Me.RadioButton6.Checked = True
                        Sec195First()


                    ElseIf challanserial = "7" Or challanserial = "7A" Then
                        Me.RadioButton7.Checked = True
                        Sec195First()


                    ElseIf challanserial = "8" Or challanserial = "8A" Then
                        Me.RadioButton8.Checked = True
                        Sec195First()


                    ElseIf challanserial = "9" Or challanserial = "9A" Then
                        Me.RadioButton9.Checked = True
                        Sec195First()


                    ElseIf challanserial = "10" Or challanserial = "10A" Then
                        Me.RadioButton10.Checked = True
                        Sec195First()


                    ElseIf challanserial = "11" Or challanserial = "11A" Then
                        Me.RadioButton21.Checked = True
                        Sec195Second()

                    ElseIf challanserial = "12" Or challanserial = "12A" Then
                        Me.RadioButton22.Checked = True
                        Sec195Second()

                    ElseIf challanserial = "13" Or challanserial = "13A" Then
                        Me.RadioButton23.Checked = True
                        Sec195Second()

                    ElseIf challanserial = "14" Or challanserial = "14A" Then
                        Me.RadioButton24.Checked = True
                        Sec195Second()

                    ElseIf challanserial = "15" Or challanserial = "15A" Then
                        Me.RadioButton25.Checked = True
                        Sec195Second()

                    ElseIf challanserial = "16" Or challanserial = "16A" Then
                        Me.RadioButton26.Checked = True
                        Sec195Second()

                    ElseIf challanserial = "17" Or challanserial = "17A" Then
                        Me.RadioButton27.Checked = True
                        Sec195Second()

                    ElseIf challanserial = "18" Or challanserial = "18A" Then
                        Me.RadioButton28.Checked = True
                        Sec195Second()

                    ElseIf challanserial = "19" Or challanserial = "19A" Then
                        Me.RadioButton29.Checked = True
                        Sec195Second()

                    ElseIf challanserial = "20" Or challanserial = "20A" Then
                        Me.RadioButton30.Checked = True
                        Sec195Second()

                    End If

                Case "4LC"
                    ' This repeats the 4LC mapping from the first pass, now after the section
                    ' combo text has been set.
                    If challanserial = "1" Or challanserial = "1A" Or challanserial = "1AB" Then
                        Me.RadioButton2.Checked = True
                    ElseIf challanserial = "2" Then
                        Me.RadioButton1.Checked = True
                    End If


            End Select

            Me.chkSurchargeCheck.Checked = transactionObject.SurchargeCheck

            ' When DateCheckBool is False, a date the picker rejects is ignored and the picker
            ' keeps its previous value. When it is True, the exception reaches the outer Catch and
            ' ends the fetch early, leaving the later fields unfilled.
            If DateCheckBool = False Then
                Try
                    Me.DateTimePicker1.Value = transactionObject.DateAmountPaid
                    Me.DateTimePicker2.Value = transactionObject.DateTaxDeducted
                Catch ex As Exception
                End Try
            Else
                Me.DateTimePicker1.Value = transactionObject.DateAmountPaid
                Me.DateTimePicker2.Value = transactionObject.DateTaxDeducted
            End If

            ' The Act boxes take the original rates and the Oth boxes the user rates. The Oth
            ' boxes are written once more after the OK click below.
            Me.txtOtherRateTDSAct.Text = transactionObject.TDSRateOriginal
            Me.txtOtherRateSurchargeAct.Text = transactionObject.SurchargeRateOriginal
            Me.txtOtherRateECAct.Text = transactionObject.ECRateOriginal
            Me.txtOtherRateSHECAct.Text = transactionObject.SHECRateOriginal
            Me.txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
            Me.txtOtherRateSurchargeOth.Text = transactionObject.SurchargeRateUser
            Me.txtOtherRateECOth.Text = transactionObject.ECRateUser
            Me.txtOtherRateSHECOth.Text = transactionObject.SHECRateUser

            ' This raises the OK button's click before the challan and amount fields are set. The
            ' user rates and, when DateCheckBool is False, the payment date are written again
            ' afterwards, so they end up as stored on the transaction whatever the handler left in
            ' them.
            tlsBtnPanelOk.PerformClick()
            ' The challan combo is matched by its value, Challanid, not by its displayed text.
            Me.cmbChlnSerial.SelectedValue = transactionObject.Challanid
            Me.TextBox1.Text = transactionObject.ExpenseCapitalOutgo
            Me.TxtPaymentAmt.Text = transactionObject.PaymentAmount
            Me.TextBox7.Text = transactionObject.AmtTaxDeductedPresRate


            If DateCheckBool = False Then
                Me.DateTimePicker1.Value = DataAccessLayer.ModCommon.ConvertDateForSQL(transactionObject.DateAmountPaid)
            End If
            Me.txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
            Me.txtOtherRateSurchargeOth.Text = transactionObject.SurchargeRateUser
            Me.txtOtherRateECOth.Text = transactionObject.ECRateUser
            Me.txtOtherRateSHECOth.Text = transactionObject.SHECRateUser

            Me.TxtTDSPres.Text = transactionObject.TDSAmtUser
            Me.TxtSurPres.Text = transactionObject.SurchargeAmtUser
            Me.TxtECessPres.Text = transactionObject.ECAmtUser
            Me.TxtSHECPres.Text = transactionObject.SHECAmtUser
            ' The total is rebuilt from the four boxes just filled rather than read from the
            ' transaction. For example, TDS 1000, surcharge 0, cess 20 and SHEC 10 give 1030. Val
            ' turns an empty box into 0.
            Me.TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)

            Me.TextBox5.Text = transactionObject.TotalTaxDeductedorCollected
            Me.TextBox6.Text = transactionObject.TotalTaxdeposited
            Me.TextBox3.Text = transactionObject.AmtTaxDeductedLessPresRate
            Me.TextBox21.Text = transactionObject.TDSRateUserLessPres
            Me.TextBox22.Text = transactionObject.SurRateUserLessPres
            Me.TextBox23.Text = transactionObject.EcessRateUserLessPres
            Me.TextBox20.Text = transactionObject.SHECRateUserLessPres

            ' The less-than-present-rate TDS amount is computed from the stored amount and rate
            ' rather than read back. An amount of 50000 at a rate of 2 gives 1000.
            Me.TextBox17.Text = CDbl(transactionObject.AmtTaxDeductedLessPresRate * transactionObject.TDSRateUserLessPres / 100)
            Me.TextBox18.Text = transactionObject.SurRateOrgLessPres
            Me.TextBox19.Text = transactionObject.EcessAmtOrgLessPres
            Me.TextBox16.Text = transactionObject.SHECAmtUserLessPres
            Me.TextBox5.Text = transactionObject.TotalTaxDeductedorCollected
            Me.TextBox6.Text = transactionObject.TotalTaxdeposited
            Me.txtOtherDescPayment.Text = transactionObject.PaymentDesc

            ' DateTimePicker throws when MinDate is set above the current MaxDate or MaxDate below
            ' the current MinDate. Each branch therefore tries one order of the two assignments
            ' and, if that throws, the other order. Any failure of both is only logged.
            If DateCheckBool = False Then
                Try
                    If Me.DateTimePicker2.MaxDate > Me.DateTimePicker2.MinDate Then
                        Try
                            Me.DateTimePicker2.MinDate = "1-4-" & FinY
                            Me.DateTimePicker2.MaxDate = "31-3-9998"
                        Catch ex As Exception
                            Me.DateTimePicker2.MaxDate = "31-3-9998"

                            Me.DateTimePicker2.MinDate = "1-4-" & FinY
                        End Try
                    Else
                        Try
                            Me.DateTimePicker2.MaxDate = "31-3-9998"
                            Me.DateTimePicker2.MinDate = "1-4-" & FinY
                        Catch ex As Exception
                            Me.DateTimePicker2.MinDate = "1-4-" & FinY
                            Me.DateTimePicker2.MaxDate = "31-3-9998"
                        End Try
                    End If
                Catch ex As Exception
                    Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE ")
                    Clslogger.LogInfo(ex.StackTrace)
                End Try

                ' The deduction date is assigned after the new range is in place. A date before
                ' the new MinDate throws here, and this line is outside the inner Try, so it goes
                ' to the method's outer Catch.
                Me.DateTimePicker2.Value = transactionObject.DateTaxDeducted
            End If

            Me.ChkBookEntry.Checked = transactionObject.BookEntry
            Me.CmbRemarks.Text = transactionObject.ReasonforNonDeduction
            ' The flag is cleared before the button caption is set. The Catch clears it too, so a
            ' failed fetch does not leave it raised.
            fetchingdata = False
            ' Forms 26Q, 27Q and 27EQ deal with recipients, and every other form code gets the
            ' employee caption.
            If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
                Me.BtnCreateEmp.Text = "Create New Recipient"
            Else
                Me.BtnCreateEmp.Text = "Create New Employee"
            End If
        Catch ex As Exception
            ' On any error the partly filled form stays as it is. getErrorMsg is called, and the
            ' exception is logged before the Finally logs the exit.
            fetchingdata = False
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            Clslogger.LogInfo(" Leaving Procedure FetchDataToEdit")
        End Try

    End Sub

End Class
