' Loads one saved TDS transaction into the revised other-section calculation form so the user can
' edit it. FetchDataToEdit builds a ClsDLTransaction for gCurrentTransaction and checks its
' surcharge and cess amounts against the section and form code, offering to zero them. It then
' selects the section, checks the radio button for the stored option code, and copies dates,
' original and user rates, amounts and remarks into the controls. The fetchingdata flag is raised
' just before the section combo is set and lowered after the last field is filled. Option Compare
' Text makes every string = comparison here ignore case, so "1a" matches "1A".
Option Compare Text
Imports QUAMEFEN.modCommon
Imports DataAccessLayer.ClsDLTransaction
Imports Telerik.WinControls
Imports QUAMEFEN.frmOtherSectionCalculation
Imports QUAMEFEN.FrmOtherPayment


Partial Public Class frmOtherSectionCalculationRevised

#Region "Procedures For DataBase"

    ''' <summary>
    ''' Control fills happen in a fixed order: section, then option radio buttons, then dates, then
    ''' rates, then a click on the panel OK button, then amounts. The user rates are written both
    ''' before and after that click, so the stored values are what remain in those boxes. Any
    ''' exception ends the fill early, shows getErrorMsg and is logged.
    ''' </summary>
    Public Sub FetchDataToEdit()
        Try
            Clslogger.LogInfo(" Entering Procedure FetchDataToEdit")
            Dim variable As String = ""
            Dim varOption1 As String = ""
            Dim varSectionCode As String = ""
            Dim strSectionCode As String = ""
            ' Both branches build the same transaction object. Only the non-revised path copies
            ' the user rates into the "Oth" boxes at once. Those boxes are written again further
            ' down in either case.
            If flagRevised = False Then
                transactionObject = New DataAccessLayer.ClsDLTransaction(gCurrentTransaction, False, 0)

                Me.txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
                Me.txtOtherRateECOth.Text = transactionObject.ECRateUser
                Me.txtOtherRateSHECOth.Text = transactionObject.SHECRateUser
                Me.txtOtherRateSurchargeOth.Text = transactionObject.SurchargeRateUser
            Else
                transactionObject = New DataAccessLayer.ClsDLTransaction(gCurrentTransaction, False, 0)
            End If
            Dim strDateAmountPaidQtr As String = String.Empty
            ' Maps the payment month to a quarter that starts in April. April to June gives "1",
            ' July to September "2", October to December "3", and January to March "4". For
            ' example, a payment dated 15 February gives "4".
            If transactionObject.DateAmountPaid.Month.ToString = "1" Or transactionObject.DateAmountPaid.Month.ToString = "2" Or transactionObject.DateAmountPaid.Month.ToString = "3" Then
                strDateAmountPaidQtr = "4"
            ElseIf transactionObject.DateAmountPaid.Month.ToString = "4" Or transactionObject.DateAmountPaid.Month.ToString = "5" Or transactionObject.DateAmountPaid.Month.ToString = "6" Then
                strDateAmountPaidQtr = "1"
            ElseIf transactionObject.DateAmountPaid.Month.ToString = "7" Or transactionObject.DateAmountPaid.Month.ToString = "8" Or transactionObject.DateAmountPaid.Month.ToString = "9" Then
                strDateAmountPaidQtr = "2"
            ElseIf transactionObject.DateAmountPaid.Month.ToString = "10" Or transactionObject.DateAmountPaid.Month.ToString = "11" Or transactionObject.DateAmountPaid.Month.ToString = "12" Then
                strDateAmountPaidQtr = "3"
            End If
            If CDbl(strDateAmountPaidQtr) <> gCurrentQuarter Then
            End If

            ' For section "K", option "1" stores sSaleBullion and option "2" stores
            ' sSaleJewellery, each into SelectOption2 with its radio button checked. Any other
            ' code clears both buttons.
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
                Case Else
                    ' For every other section, an empty option code is written back as "0" on the
                    ' object. The 94C and 94I branches below then treat it as their first radio
                    ' button.
                    If Len(transactionObject.Option1) > 0 Then
                        If transactionObject.Option1 = "3" Then
                            Me.RadioButton1.Checked = True
                        Else
                            variable = transactionObject.Option1
                        End If
                    Else
                        transactionObject.Option1 = "0"
                    End If
            End Select
            'SM_060515 start
            'Purpose : Hide the check box for surcharge CHECK
            chkSurchargeCheck.Visible = False
            'SM_060515 end

            'SS_181009 for section 94I related 
            'if there are other section tagged with section code payment the don allow the user to enter lower rate of tds on payement made under section 194 
            'ask the user to tab payment under 94I
            If transactionObject.Finyear >= 2009 Then
                ' From financial year 2009, each section group is checked differently. For
                ' sections other than 195 and the "92" ones, outside forms 27Q and 27EQ, any
                ' nonzero surcharge, EC or SHEC amount triggers the prompt.
                If transactionObject.SectionCode <> "195" And Not transactionObject.SectionCode.StartsWith("92") Then
                    If formcode <> "27Q" And formcode <> "27EQ" Then

                        If transactionObject.SurchargeAmtUser > 0 Or transactionObject.ECAmtUser > 0 Or transactionObject.SHECAmtUser > 0 Then

                            'ASK THE USER THAT HE WANT TO TAG AMOUNT UNDER THESE SECTIONS
                            Dim result As DialogResult = modCommon.ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the  rectify the data ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                            If result = Windows.Forms.DialogResult.Yes Then
                                ' Yes clears these amounts and rates only on the in-memory object.
                                ' The rate boxes filled further down then show zero.
                                transactionObject.SurchargeAmtUser = 0
                                transactionObject.SurchargeRateUser = 0
                                transactionObject.ECAmtUser = 0
                                transactionObject.ECRateUser = 0
                                transactionObject.SHECAmtUser = 0
                                transactionObject.SHECRateUser = 0
                            Else
                                ' No clicks the New toolbar button. This method still goes on to
                                ' fill the rest of the controls afterwards.
                                tlsBtnOtherCalcNew.PerformClick()
                            End If
                        End If
                    End If
                ElseIf transactionObject.SectionCode = "195" Then

                    ' For section 195 only the surcharge amount is checked. The check is skipped
                    ' when the recipient type is one of the four listed.
                    If RecptType1 <> "Non-Domestic Company" And RecptType1 <> "Foreign Institution" And RecptType1 <> "Offshore Fund" And RecptType1 <> "Banking/Financial Institution" Then
                        If transactionObject.SurchargeAmtUser > 0 Then

                            'ASK THE USER THAT HE WANT TO TAG AMOUNT UNDER THESE SECTIONS
                            Dim result As DialogResult = modCommon.ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the rectify the data ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                            If result = Windows.Forms.DialogResult.Yes Then
                                transactionObject.SurchargeAmtUser = 0
                                transactionObject.SurchargeRateUser = 0
                            Else
                                tlsBtnOtherCalcNew.PerformClick()
                            End If
                        End If
                    End If

                ElseIf transactionObject.SectionCode.StartsWith("92") Then
                    ' Sections starting with "92" prompt on any nonzero surcharge amount, whatever
                    ' the recipient type.
                    If transactionObject.SurchargeAmtUser > 0 Then
                        Dim result As DialogResult = modCommon.ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the rectify the data ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                        If result = Windows.Forms.DialogResult.Yes Then
                            transactionObject.SurchargeAmtUser = 0
                            transactionObject.SurchargeRateUser = 0
                        Else
                            tlsBtnOtherCalcNew.PerformClick()
                        End If

                    End If


                End If
            End If


            varSectionCode = transactionObject.SectionCode
            ' Both flags are set before the combo's SelectedValue changes. fetchingdata goes back
            ' to False only near the end of the Try block, not in Finally, so an exception leaves
            ' it True.
            Me.bool_for_SelectOption = True

            fetchingdata = True
            ' The section is selected before the option radio buttons below are checked.
            Me.cmbOtherSectionCode.SelectedValue = transactionObject.SectionCode
            ' Read again from the object, so an empty code that was replaced by "0" above arrives
            ' here as "0".
            variable = transactionObject.Option1

            'for other
            Select Case varSectionCode
                ' Codes 1, 1A, 2 and 2A all select the first button, and 3 or 3A select the
                ' second. Any other code checks neither.
                Case "193"
                    If variable = "1" Or variable = "1A" Or variable = "2" Or variable = "2A" Then
                        Me.RadioButton1.Checked = True
                    ElseIf variable = "3" Or variable = "3A" Then
                        Me.RadioButton2.Checked = True
                    End If
                ' Codes 1 to 10 map to RadioButton1 to RadioButton10, and 11 to 20 wrap onto the
                ' same ten buttons. For example, "14A" checks RadioButton4, the same button as
                ' "4". Code "0" checks RadioButton1.
                Case "94C"
                    If variable = "1" Or variable = "1A" Then
                        Me.RadioButton1.Checked = True
                    ElseIf variable = "2" Or variable = "2A" Then
                        Me.RadioButton2.Checked = True
                    ElseIf variable = "3" Or variable = "3A" Then
                        Me.RadioButton3.Checked = True
                    ElseIf variable = "4" Or variable = "4A" Then
                        Me.RadioButton4.Checked = True
                    ElseIf variable = "5" Or variable = "5A" Then
                        Me.RadioButton5.Checked = True
                    ElseIf variable = "6" Or variable = "6A" Then
                        Me.RadioButton6.Checked = True
                    ElseIf variable = "7" Or variable = "7A" Then
                        Me.RadioButton7.Checked = True
                    ElseIf variable = "8" Or variable = "8A" Then
                        Me.RadioButton8.Checked = True
                    ElseIf variable = "9" Or variable = "9A" Then
                        Me.RadioButton9.Checked = True
                    ElseIf variable = "10" Or variable = "10A" Then
                        Me.RadioButton10.Checked = True
                    ElseIf variable = "11" Or variable = "11A" Then
                        Me.RadioButton1.Checked = True
                    ElseIf variable = "12" Or variable = "12A" Then
                        Me.RadioButton2.Checked = True
                    ElseIf variable = "13" Or variable = "13A" Then
                        Me.RadioButton3.Checked = True
                    ElseIf variable = "14" Or variable = "14A" Then
                        Me.RadioButton4.Checked = True
                    ElseIf variable = "15" Or variable = "15A" Then
                        Me.RadioButton5.Checked = True
                    ElseIf variable = "16" Or variable = "16A" Then
                        Me.RadioButton6.Checked = True
                    ElseIf variable = "17" Or variable = "17A" Then
                        Me.RadioButton7.Checked = True
                    ElseIf variable = "18" Or variable = "18A" Then
                        Me.RadioButton8.Checked = True
                    ElseIf variable = "19" Or variable = "19A" Then
                        Me.RadioButton9.Checked = True
                    ElseIf variable = "20" Or variable = "20A" Then
                        Me.RadioButton10.Checked = True
                    End If
                    If variable = "0" Then
                        Me.RadioButton1.Checked = True
                    End If
                ' Only 3 or 3A select the first button, and every other code selects the second.
                ' Code "0" is then moved back to the first button by the check that follows.
                Case "94I"
                    If variable = "3" Or variable = "3A" Then 'for Section Code -94I(2-10)
                        Me.RadioButton1.Checked = True
                    Else
                        Me.RadioButton2.Checked = True
                    End If
                    If variable = "0" Then
                        Me.RadioButton1.Checked = True
                    End If
                ' Codes 1 to 10 check RadioButton1 to RadioButton10 and then call Sec195First.
                ' Codes 11 to 20 check RadioButton21 to RadioButton30 and then call Sec195Second.
                ' Each button is checked before its helper runs. An unmatched code checks no
                ' button and calls neither helper.
                Case "195"
                    If variable = "1" Or variable = "1A" Then
                        Me.RadioButton1.Checked = True
                        Sec195First()
                    ElseIf variable = "2" Or variable = "2A" Then
                        Me.RadioButton2.Checked = True
                        Sec195First()
                    ElseIf variable = "3" Or variable = "3A" Then
                        Me.RadioButton3.Checked = True
                        Sec195First()
                    ElseIf variable = "4" Or variable = "4A" Then
                        Me.RadioButton4.Checked = True
                        Sec195First()
                    ElseIf variable = "5" Or variable = "5A" Then
                        Me.RadioButton5.Checked = True
                        Sec195First()
                    ElseIf variable = "6" Or variable = "6A" Then
                        Me.RadioButton6.Checked = True
                        Sec195First()
                    ElseIf variable = "7" Or variable = "7A" Then
                        Me.RadioButton7.Checked = True
                        Sec195First()
                    ElseIf variable = "8" Or variable = "8A" Then
                        Me.RadioButton8.Checked = True
                        Sec195First()
                    ElseIf variable = "9" Or variable = "9A" Then
                        Me.RadioButton9.Checked = True
                        Sec195First()
                    ElseIf variable = "10" Or variable = "10A" Then
                        Me.RadioButton10.Checked = True
                        Sec195First()
                    ElseIf variable = "11" Or variable = "11A" Then
                        Me.RadioButton21.Checked = True
                        Sec195Second()
                    ElseIf variable = "12" Or variable = "12A" Then
                        Me.RadioButton22.Checked = True
                        Sec195Second()
                    ElseIf variable = "13" Or variable = "13A" Then
                        Me.RadioButton23.Checked = True
                        Sec195Second()
                    ElseIf variable = "14" Or variable = "14A" Then
                        Me.RadioButton24.Checked = True
                        Sec195Second()
                    ElseIf variable = "15" Or variable = "15A" Then
                        Me.RadioButton25.Checked = True
                        Sec195Second()
                    ElseIf variable = "16" Or variable = "16A" Then
                        Me.RadioButton26.Checked = True
                        Sec195Second()
                    ElseIf variable = "17" Or variable = "17A" Then
                        Me.RadioButton27.Checked = True
                        Sec195Second()
                    ElseIf variable = "18" Or variable = "18A" Then
                        Me.RadioButton28.Checked = True
                        Sec195Second()
                    ElseIf variable = "19" Or variable = "19A" Then
                        Me.RadioButton29.Checked = True
                        Sec195Second()
                    ElseIf variable = "20" Or variable = "20A" Then
                        Me.RadioButton30.Checked = True
                        Sec195Second()
                    End If
            End Select

            ' The surcharge check state is restored even though the box was hidden above.
            Me.chkSurchargeCheck.Checked = transactionObject.SurchargeCheck
            ' When DateCheckBool is False, a date outside the pickers' MinDate/MaxDate raises an
            ' exception that is swallowed, and the picker keeps its old value. When DateCheckBool
            ' is True, the same failure goes to the outer handler and stops the fill.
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

            'amount paid and tax deducted ENDS HERE

            Me.txtOtherRateTDSAct.Text = transactionObject.TDSRateOriginal
            ' "Act" boxes take the original rates from the object. "Oth" boxes take the
            ' user-entered rates.
            Me.txtOtherRateSurchargeAct.Text = transactionObject.SurchargeRateOriginal
            Me.txtOtherRateECAct.Text = transactionObject.ECRateOriginal
            Me.txtOtherRateSHECAct.Text = transactionObject.SHECRateOriginal

            Me.txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
            Me.txtOtherRateSurchargeOth.Text = transactionObject.SurchargeRateUser
            Me.txtOtherRateECOth.Text = transactionObject.ECRateUser
            Me.txtOtherRateSHECOth.Text = transactionObject.SHECRateUser
            'rate of tax deducted ENDS HERE


            tlsBtnPanelOk.PerformClick()

            ' These amounts are filled only after the panel OK button has been clicked
            ' programmatically.
            Me.TextBox1.Text = transactionObject.ExpenseCapitalOutgo
            Me.TxtPaymentAmt.Text = transactionObject.PaymentAmount
            Me.TextBox7.Text = transactionObject.AmtTaxDeductedPresRate

            ' Writes the amount-paid date again after the OK click, but only when DateCheckBool is
            ' False.
            If DateCheckBool = False Then
                Me.DateTimePicker1.Value = transactionObject.DateAmountPaid
            End If

            ' User rates are written again after the OK click, so whatever the click put in these
            ' boxes is replaced by the stored rates.
            Me.txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
            Me.txtOtherRateSurchargeOth.Text = transactionObject.SurchargeRateUser
            Me.txtOtherRateECOth.Text = transactionObject.ECRateUser
            Me.txtOtherRateSHECOth.Text = transactionObject.SHECRateUser


            Me.TxtTDSPres.Text = transactionObject.TDSAmtUser
            Me.TxtSurPres.Text = transactionObject.SurchargeAmtUser
            Me.TxtECessPres.Text = transactionObject.ECAmtUser
            Me.TxtSHECPres.Text = transactionObject.SHECAmtUser

            ' Val reads the leading number of each box, and a box with no leading number counts as
            ' 0. For example, TDS 1000, surcharge 0, EC 20 and SHEC 10 give 1030.
            Me.TextBox12.Text = (Val(Me.TxtTDSPres.Text) + Val(Me.TxtSurPres.Text) + Val(Me.TxtECessPres.Text) + Val(Me.TxtSHECPres.Text))

            Me.TextBox5.Text = transactionObject.TotalTaxDeductedorCollected
            Me.TextBox6.Text = transactionObject.TotalTaxdeposited

            Me.TextBox3.Text = transactionObject.AmtTaxDeductedLessPresRate
            Me.TextBox21.Text = transactionObject.TDSRateUserLessPres
            Me.TextBox22.Text = transactionObject.SurRateUserLessPres
            Me.TextBox23.Text = transactionObject.EcessRateUserLessPres
            Me.TextBox20.Text = transactionObject.SHECRateUserLessPres

            ' TDS at the lower rate equals the amount times the rate divided by 100. For example,
            ' 50000 at 2 gives 1000. CDbl throws on non-numeric text, which sends control to the
            ' outer handler.
            Me.TextBox17.Text = (CDbl(transactionObject.AmtTaxDeductedLessPresRate) * CDbl(transactionObject.TDSRateUserLessPres) / 100)
            Me.TextBox18.Text = transactionObject.SurRateOrgLessPres
            Me.TextBox19.Text = transactionObject.EcessAmtOrgLessPres
            Me.TextBox16.Text = transactionObject.SHECAmtUserLessPres

            Me.TextBox5.Text = transactionObject.TotalTaxDeductedorCollected
            Me.TextBox6.Text = transactionObject.TotalTaxdeposited

            Me.txtOtherDescPayment.Text = transactionObject.PaymentDesc

            'for other-PaymentInfo ENDS HERE

            If DateCheckBool = False Then
                Try
                    ' The picker range is widened to 1 April of FinY through 31 March 9998. The
                    ' strings become Dates through implicit conversion using the current culture.
                    ' Setting MinDate above the current MaxDate, or MaxDate below MinDate, throws
                    ' ArgumentOutOfRangeException. So each branch tries one order first and its
                    ' Catch retries in the other order.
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
                    ' A failure to set the range is only logged, and the deduction date below is
                    ' still assigned.
                    Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE ")
                    Clslogger.LogInfo(ex.StackTrace)
                End Try
                ' Assigned after the range change, so the stored date is accepted when it falls on
                ' or after 1 April of FinY. An earlier date throws to the outer handler.
                Me.DateTimePicker2.Value = transactionObject.DateTaxDeducted
            End If

            'fetch book entry and Reason for non-deduction for transactions made in current quarter
            Me.ChkBookEntry.Checked = transactionObject.BookEntry
            ' Restores the reason for non-deduction as combo text, so a value outside the list is
            ' still shown.
            Me.CmbRemarks.Text = transactionObject.ReasonforNonDeduction

            ' The form is considered filled from here on.
            fetchingdata = False
            ' The caption follows gCurrentFormCode: 26Q, 27Q and 27EQ get "Recipient" and every
            ' other code gets "Employee". The earlier surcharge check used formcode instead.
            If (gCurrentFormCode = "26Q") Or (gCurrentFormCode = "27Q") Or (gCurrentFormCode = "27EQ") Then
                BtnCreateEmp.Text = "Create New Recipient"
            Else
                BtnCreateEmp.Text = "Create New Employee"
            End If


        Catch ex As Exception
            ' Controls filled before the failure keep their new values.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            ' Logged on both the normal and the error path.
            Clslogger.LogInfo(" Leaving Procedure FetchDataToEdit")
        End Try
    End Sub

#End Region

End Class
