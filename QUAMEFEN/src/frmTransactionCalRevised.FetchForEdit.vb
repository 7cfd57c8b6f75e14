' Loads the stored transaction chosen by gCurrentTransaction into this edit form's controls.
' FetchDataToEdit builds a ClsDLTransaction, checks that its deduction and payment dates fall in
' gCurrentQuarter, and offers to clear surcharge and cess amounts that break the section rules. It
' then maps the stored section code and option onto the combo box, radio buttons and the Sec195
' helpers, fills the rate, amount and lower-rate boxes, and limits the deduction-date picker to
' the financial year that starts in April of FinY. Option Compare Text makes every =, <> and
' Select Case string test below case-insensitive, so "1a" matches "1A" and "94c" matches "94C".
' The flags fetchingdata, bool_for_SelectOption and DateCheckBool are form state shared with the
' rest of the class.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DataAccessLayer

Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fills the form in a fixed order: validate dates, validate amounts, select section and
    ''' option, then fill the boxes. Any exception is passed to getErrorMsg and logged, leaving the
    ''' controls filled only up to the failing step.
    ''' </summary>
    Public Sub FetchDataToEdit()
        Try
            Clslogger.LogInfo(" Entering Procedure FetchDataToEdit")
            Dim SectionCD_Edit As String = ""
            Dim EEMP_Edit As String = ""
            Dim SectionCode As String = ""
            Dim SectionCodeEmp As String = ""
            ' Both branches build the same transaction object. Only the non-revised path also
            ' copies the user rates into the "Oth" boxes at once, with fetchingdata raised around
            ' it. Those boxes are filled again further down, so their final text comes from the
            ' later assignments.
            If Not flagRevised Then
                fetchingdata = True
                transactionObject = New ClsDLTransaction(gCurrentTransaction, False, 0)
                txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
                txtOtherRateECOth.Text = transactionObject.ECRateUser
                txtOtherRateSHECOth.Text = transactionObject.SHECRateUser
                txtOtherRateSurchargeOth.Text = transactionObject.SurchargeRateUser
                fetchingdata = False
            Else
                transactionObject = New ClsDLTransaction(gCurrentTransaction, False, 0)
            End If

            ' Holds the quarter of a date as a string, with April–June as "1" and January–March as
            ' "4". It is reused for the payment-date check.
            Dim dq As String = ""

            ' Every month from 1 to 12 matches one branch, so dq is always set. For example, a
            ' deduction in March gives "4" and one in August gives "2".
            If transactionObject.DateTaxDeducted.Month.ToString() = "1" Or transactionObject.DateTaxDeducted.Month.ToString() = "2" Or transactionObject.DateTaxDeducted.Month.ToString() = "3" Then
                dq = "4"
            ElseIf transactionObject.DateTaxDeducted.Month.ToString() = "4" Or transactionObject.DateTaxDeducted.Month.ToString() = "5" Or transactionObject.DateTaxDeducted.Month.ToString() = "6" Then
                dq = "1"
            ElseIf transactionObject.DateTaxDeducted.Month.ToString() = "7" Or transactionObject.DateTaxDeducted.Month.ToString() = "8" Or transactionObject.DateTaxDeducted.Month.ToString() = "9" Then
                dq = "2"
            ElseIf transactionObject.DateTaxDeducted.Month.ToString() = "10" Or transactionObject.DateTaxDeducted.Month.ToString() = "11" Or transactionObject.DateTaxDeducted.Month.ToString() = "12" Then
                dq = "3"
            End If
            ' A mismatch only warns. It also sets DateCheckBool, which skips every date-picker
            ' assignment further down, so the pickers keep whatever values they already had.
            If dq <> gCurrentQuarter Then
                ShowMessage("Date of Deduction is not in same Quarter, Kindly check", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                DateCheckBool = True
            End If


            ' Uses the same month-to-quarter mapping as the deduction date, but applied to the
            ' payment date.
            If transactionObject.DateAmountPaid.Month.ToString() = "1" Or transactionObject.DateAmountPaid.Month.ToString() = "2" Or transactionObject.DateAmountPaid.Month.ToString() = "3" Then
                dq = "4"
            ElseIf transactionObject.DateAmountPaid.Month.ToString() = "4" Or transactionObject.DateAmountPaid.Month.ToString() = "5" Or transactionObject.DateAmountPaid.Month.ToString() = "6" Then
                dq = "1"
            ElseIf transactionObject.DateAmountPaid.Month.ToString() = "7" Or transactionObject.DateAmountPaid.Month.ToString() = "8" Or transactionObject.DateAmountPaid.Month.ToString() = "9" Then
                dq = "2"
            ElseIf transactionObject.DateAmountPaid.Month.ToString() = "10" Or transactionObject.DateAmountPaid.Month.ToString() = "11" Or transactionObject.DateAmountPaid.Month.ToString() = "12" Then
                dq = "3"
            End If
            If dq <> gCurrentQuarter Then
                ShowMessage("Date of Amount Paid is not in same Quarter, Kindly check", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                DateCheckBool = True
            End If

            ' Len returns 0 for both Nothing and an empty string, so either one leads to the "0"
            ' default below. An option of "3" checks RadioButton1 for any section before the
            ' section-specific mapping runs.
            If Len(transactionObject.Option1) > 0 Then
                If transactionObject.Option1 = "3" Then
                    RadioButton1.Checked = True
                Else
                    SectionCD_Edit = transactionObject.Option1
                End If
            Else
                ' Writes the default back into the transaction object. The 94C and 94I cases below
                ' turn "0" into RadioButton1.
                transactionObject.Option1 = "0"
            End If


            ' The surcharge checkbox stays hidden, but its Checked state is still restored from
            ' the transaction further down.
            chkSurchargeCheck.Visible = False
            ' The amount checks run only for financial years from 2009 onward. Three mutually
            ' exclusive section groups are tested. For sections other than 195 and the "92"
            ' family, on forms other than 27Q and 27EQ, any nonzero surcharge, EC or SHEC amount
            ' triggers the prompt.
            If transactionObject.Finyear >= 2009 Then
                ' StartsWith is not governed by Option Compare, so the "92" prefix test keeps its
                ' own comparison rules.
                If transactionObject.SectionCode <> "195" And Not transactionObject.SectionCode.StartsWith("92") Then
                    If formcode <> "27Q" And formcode <> "27EQ" Then
                        If transactionObject.SurchargeAmtUser > 0 Or transactionObject.ECAmtUser > 0 Or transactionObject.SHECAmtUser > 0 Then
                            ' Yes zeros all six user amount and rate fields in memory. No triggers
                            ' tlsBtnOtherCalcNew's click instead, and the stored amounts are left
                            ' as they are.
                            If ShowMessage("Data is not valid It may be possible that you import the data " & vbNewLine & "Do you want to get the  rectify the data ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                                transactionObject.SurchargeAmtUser = 0
                                transactionObject.SurchargeRateUser = 0
                                transactionObject.ECAmtUser = 0
                                transactionObject.ECRateUser = 0
                                transactionObject.SHECAmtUser = 0
                                transactionObject.SHECRateUser = 0
                            Else
                                tlsBtnOtherCalcNew.PerformClick()
                            End If
                        End If
                    End If
                ElseIf transactionObject.SectionCode = "195" Then
                    ' For section 195, the prompt appears only when RecptType1 is none of the four
                    ' listed recipient types. Only surcharge is checked and cleared; EC and SHEC
                    ' stay untouched.
                    If Not (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund" Or RecptType1 = "Banking/Financial Institution") Then
                        If transactionObject.SurchargeAmtUser > 0 Then
                            If ShowMessage("Data is not valid It may be possible that you import the data " & vbNewLine & "Do you want to get the rectify the data ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                                transactionObject.SurchargeAmtUser = 0
                                transactionObject.SurchargeRateUser = 0
                            Else
                                tlsBtnOtherCalcNew.PerformClick()
                            End If
                        End If
                    End If
                ElseIf (transactionObject.SectionCode.StartsWith("92")) Then
                    ' Codes starting with "92" get the same surcharge-only treatment as 195, but
                    ' with no recipient-type condition.
                    If transactionObject.SurchargeAmtUser > 0 Then
                        If ShowMessage("Data is not valid It may be possible that you import the data " & vbNewLine & "Do you want to get the rectify the data ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                            transactionObject.SurchargeAmtUser = 0
                            transactionObject.SurchargeRateUser = 0
                        Else
                            tlsBtnOtherCalcNew.PerformClick()
                        End If
                    End If
                End If
            End If
            ' The section code is captured before the combo box is set, so the Select Case below
            ' works from the stored value, not from whatever the combo reports.
            SectionCodeEmp = transactionObject.SectionCode
            bool_for_SelectOption = True
            ' fetchingdata is raised again before the combo and radio buttons change and is
            ' lowered only near the end. If an exception occurs in between, control goes to the
            ' Catch and the flag keeps its raised value.
            fetchingdata = True
            cmbOtherSectionCode.SelectedValue = transactionObject.SectionCode
            ' Reads Option1 again. After the default above, an empty option arrives here as "0".
            SectionCD_Edit = transactionObject.Option1
            ' Each case maps an option number, with or without an "A" suffix, to one radio button.
            ' Options that match no branch leave the radio buttons as they were.
            Select Case SectionCodeEmp
                Case "193"
                    ' For 193, options 1 and 2 both select RadioButton1, and option 3 selects
                    ' RadioButton2.
                    If SectionCD_Edit = "1" Or SectionCD_Edit = "1A" Or SectionCD_Edit = "2" Or SectionCD_Edit = "2A" Then
                        RadioButton1.Checked = True
                    ElseIf SectionCD_Edit = "3" Or SectionCD_Edit = "3A" Then
                        RadioButton2.Checked = True
                    End If
                Case "94C"
                    If SectionCD_Edit = "1" Or SectionCD_Edit = "1A" Then
                        RadioButton1.Checked = True
                    ElseIf SectionCD_Edit = "2" Or SectionCD_Edit = "2A" Then
                        RadioButton2.Checked = True
                    ElseIf SectionCD_Edit = "3" Or SectionCD_Edit = "3A" Then
                        RadioButton3.Checked = True
                    ElseIf SectionCD_Edit = "4" Or SectionCD_Edit = "4A" Then
                        RadioButton4.Checked = True
                    ElseIf SectionCD_Edit = "5" Or SectionCD_Edit = "5A" Then
                        RadioButton5.Checked = True
                    ElseIf SectionCD_Edit = "6" Or SectionCD_Edit = "6A" Then
                        RadioButton6.Checked = True
                    ElseIf SectionCD_Edit = "7" Or SectionCD_Edit = "7A" Then
                        RadioButton7.Checked = True
                    ElseIf SectionCD_Edit = "8" Or SectionCD_Edit = "8A" Then
                        RadioButton8.Checked = True
                    ElseIf SectionCD_Edit = "9" Or SectionCD_Edit = "9A" Then
                        RadioButton9.Checked = True
                    ElseIf SectionCD_Edit = "10" Or SectionCD_Edit = "10A" Then
                        RadioButton10.Checked = True
                    ElseIf SectionCD_Edit = "11" Or SectionCD_Edit = "11A" Then
                        ' Options 11 to 20 reuse RadioButton1 to RadioButton10; for example, "14A"
                        ' checks RadioButton4, the same as "4".
                        RadioButton1.Checked = True
                    ElseIf SectionCD_Edit = "12" Or SectionCD_Edit = "12A" Then
                        RadioButton2.Checked = True
                    ElseIf SectionCD_Edit = "13" Or SectionCD_Edit = "13A" Then
                        RadioButton3.Checked = True
                    ElseIf SectionCD_Edit = "14" Or SectionCD_Edit = "14A" Then
                        RadioButton4.Checked = True
                    ElseIf SectionCD_Edit = "15" Or SectionCD_Edit = "15A" Then
                        RadioButton5.Checked = True
                    ElseIf SectionCD_Edit = "16" Or SectionCD_Edit = "16A" Then
                        RadioButton6.Checked = True
                    ElseIf SectionCD_Edit = "17" Or SectionCD_Edit = "17A" Then
                        RadioButton7.Checked = True
                    ElseIf SectionCD_Edit = "18" Or SectionCD_Edit = "18A" Then
                        RadioButton8.Checked = True
                    ElseIf SectionCD_Edit = "19" Or SectionCD_Edit = "19A" Then
                        RadioButton9.Checked = True
                    ElseIf SectionCD_Edit = "20" Or SectionCD_Edit = "20A" Then
                        RadioButton10.Checked = True
                    End If
                    ' Runs after the chain above, so an option of "0" ends with RadioButton1
                    ' checked.
                    If SectionCD_Edit = "0" Then
                        RadioButton1.Checked = True

                    End If
                ' Any option other than 3 first checks RadioButton2. For "0", the test that
                ' follows then also checks RadioButton1.
                Case "94I"
                    If SectionCD_Edit = "3" Or SectionCD_Edit = "3A" Then
                        RadioButton1.Checked = True
                    Else
                        RadioButton2.Checked = True
                    End If
                    If SectionCD_Edit = "0" Then
                        RadioButton1.Checked = True

                    End If
                ' Options 1 to 10 select RadioButton1 to RadioButton10 and call Sec195First.
                ' Options 11 to 20 select RadioButton21 to RadioButton30 and call Sec195Second.
                ' For example, "12" checks RadioButton22 and then calls Sec195Second.
                Case "195"
                    If SectionCD_Edit = "1" Or SectionCD_Edit = "1A" Then
                        RadioButton1.Checked = True
                        Sec195First()
                    ElseIf SectionCD_Edit = "2" Or SectionCD_Edit = "2A" Then
                        RadioButton2.Checked = True
                        Sec195First()
                    ElseIf SectionCD_Edit = "3" Or SectionCD_Edit = "3A" Then
                        RadioButton3.Checked = True
                        Sec195First()
                    ElseIf SectionCD_Edit = "4" Or SectionCD_Edit = "4A" Then
                        RadioButton4.Checked = True
                        Sec195First()
                    ElseIf SectionCD_Edit = "5" Or SectionCD_Edit = "5A" Then
                        RadioButton5.Checked = True
                        Sec195First()
                    ElseIf SectionCD_Edit = "6" Or SectionCD_Edit = "6A" Then
                        RadioButton6.Checked = True
                        Sec195First()
                    ElseIf SectionCD_Edit = "7" Or SectionCD_Edit = "7A" Then
                        RadioButton7.Checked = True
                        Sec195First()
                    ElseIf SectionCD_Edit = "8" Or SectionCD_Edit = "8A" Then
                        RadioButton8.Checked = True
                        Sec195First()
                    ElseIf SectionCD_Edit = "9" Or SectionCD_Edit = "9A" Then
                        RadioButton9.Checked = True
                        Sec195First()
                    ElseIf SectionCD_Edit = "10" Or SectionCD_Edit = "10A" Then
                        RadioButton10.Checked = True
                        Sec195First()
                    ElseIf SectionCD_Edit = "11" Or SectionCD_Edit = "11A" Then
                        RadioButton21.Checked = True
                        Sec195Second()
                    ElseIf SectionCD_Edit = "12" Or SectionCD_Edit = "12A" Then
                        RadioButton22.Checked = True
                        Sec195Second()
                    ElseIf SectionCD_Edit = "13" Or SectionCD_Edit = "13A" Then
                        RadioButton23.Checked = True
                        Sec195Second()
                    ElseIf SectionCD_Edit = "14" Or SectionCD_Edit = "14A" Then
                        RadioButton24.Checked = True
                        Sec195Second()
                    ElseIf SectionCD_Edit = "15" Or SectionCD_Edit = "15A" Then
                        RadioButton25.Checked = True
                        Sec195Second()
                    ElseIf SectionCD_Edit = "16" Or SectionCD_Edit = "16A" Then
                        RadioButton26.Checked = True
                        Sec195Second()
                    ElseIf SectionCD_Edit = "17" Or SectionCD_Edit = "17A" Then
                        RadioButton27.Checked = True
                        Sec195Second()
                    ElseIf SectionCD_Edit = "18" Or SectionCD_Edit = "18A" Then
                        RadioButton28.Checked = True
                        Sec195Second()
                    ElseIf SectionCD_Edit = "19" Or SectionCD_Edit = "19A" Then
                        RadioButton29.Checked = True
                        Sec195Second()
                    ElseIf SectionCD_Edit = "20" Or SectionCD_Edit = "20A" Then
                        RadioButton30.Checked = True
                        Sec195Second()
                    End If
            End Select

            chkSurchargeCheck.Checked = transactionObject.SurchargeCheck


            ' A date outside the picker's current MinDate/MaxDate makes the assignment throw. The
            ' empty Catch discards that, and the picker keeps its old value.
            If DateCheckBool = False Then
                Try
                    DateTimePicker1.Value = transactionObject.DateAmountPaid

                    DateTimePicker2.Value = transactionObject.DateTaxDeducted
                Catch ex As Exception

                End Try
            End If


            ' The "Act" boxes show the original rates, and the "Oth" boxes show the user rates
            ' stored on the transaction.
            txtOtherRateTDSAct.Text = transactionObject.TDSRateOriginal
            txtOtherRateSurchargeAct.Text = transactionObject.SurchargeRateOriginal
            txtOtherRateECAct.Text = transactionObject.ECRateOriginal
            txtOtherRateSHECAct.Text = transactionObject.SHECRateOriginal

            txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
            txtOtherRateSurchargeOth.Text = transactionObject.SurchargeRateUser
            txtOtherRateECOth.Text = transactionObject.ECRateUser
            txtOtherRateSHECOth.Text = transactionObject.SHECRateUser

            ' The panel OK click runs with the rates already filled in. The user rate boxes are
            ' assigned again afterwards, so their final text is the stored user rates whatever the
            ' click changed.
            tlsBtnPanelOk.PerformClick()


            TextBox1.Text = transactionObject.ExpenseCapitalOutgo
            ' The payment amount goes through round1 with 0 as its second argument before display.
            TxtPaymentAmt.Text = round1(transactionObject.PaymentAmount, 0)
            TextBox7.Text = transactionObject.AmtTaxDeductedPresRate

            If DateCheckBool = False Then
                Try
                DateTimePicker1.Value = transactionObject.DateAmountPaid
                Catch ex As Exception

                End Try
            End If
            txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
            txtOtherRateSurchargeOth.Text = transactionObject.SurchargeRateUser
            txtOtherRateECOth.Text = transactionObject.ECRateUser
            txtOtherRateSHECOth.Text = transactionObject.SHECRateUser


            TxtTDSPres.Text = transactionObject.TDSAmtUser
            TxtSurPres.Text = transactionObject.SurchargeAmtUser
            TxtECessPres.Text = transactionObject.ECAmtUser
            TxtSHECPres.Text = transactionObject.SHECAmtUser
            ' The total is rebuilt from the four box texts through Val, and non-numeric text
            ' counts as 0. For example, TDS 1000, surcharge 0, EC 20 and SHEC 10 display 1030.
            TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
            TextBox5.Text = transactionObject.TotalTaxDeductedorCollected
            TextBox6.Text = transactionObject.TotalTaxdeposited
            TextBox3.Text = transactionObject.AmtTaxDeductedLessPresRate
            TextBox21.Text = transactionObject.TDSRateUserLessPres
            TextBox22.Text = transactionObject.SurRateUserLessPres
            TextBox23.Text = transactionObject.EcessRateUserLessPres
            TextBox20.Text = transactionObject.SHECRateUserLessPres
            ' This is the only lower-rate box that is computed here rather than copied. For
            ' example, an amount of 50000 at a rate of 2 gives 1000.
            TextBox17.Text = transactionObject.AmtTaxDeductedLessPresRate * transactionObject.TDSRateUserLessPres / 100
            TextBox18.Text = transactionObject.SurRateOrgLessPres
            TextBox19.Text = transactionObject.EcessAmtOrgLessPres
            TextBox16.Text = transactionObject.SHECAmtUserLessPres

            TextBox5.Text = transactionObject.TotalTaxDeductedorCollected
            TextBox6.Text = transactionObject.TotalTaxdeposited

            txtOtherDescPayment.Text = transactionObject.PaymentDesc
            ' The deduction-date picker is narrowed to 1 April of FinY through 31 March of FinY+1.
            ' After that, the stored deduction date is assigned again.
            If DateCheckBool = False Then
                Try
                    ' A DateTimePicker rejects a MinDate above its current MaxDate, or a MaxDate
                    ' below its current MinDate. The order of the two assignments therefore
                    ' decides whether the move succeeds.
                    If DateTimePicker2.MaxDate > DateTimePicker2.MinDate Then
                        Try
                            ' These dates are built from year, month and day, so they read as
                            ' 1 April and 31 March under any culture.
                            DateTimePicker2.MinDate = New Date(FinY, 4, 1)
                            DateTimePicker2.MaxDate = New Date(FinY + 1, 3, 31)
                        Catch ex As Exception
                            ' On failure, the same bounds are retried in the opposite order. This
                            ' covers a new window that lies entirely above or below the old one,
                            ' where only one of the two orders is accepted.
                            DateTimePicker2.MaxDate = New Date(FinY + 1, 3, 31)
                            DateTimePicker2.MinDate = New Date(FinY, 4, 1)
                        End Try
                    Else
                        Try
                            DateTimePicker2.MaxDate = New Date(FinY + 1, 3, 31)
                            DateTimePicker2.MinDate = New Date(FinY, 4, 1)
                        Catch ex As Exception
                            DateTimePicker2.MinDate = New Date(FinY, 4, 1)
                            DateTimePicker2.MaxDate = New Date(FinY + 1, 3, 31)
                        End Try

                    End If
                Catch ex As Exception
                    Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE ")
                    Clslogger.LogInfo(ex.StackTrace)
                End Try
                ' A deduction date outside the new window throws here; it is logged and the
                ' picker keeps its previous value, so the remarks and button caption are still
                ' filled.
                Try
                DateTimePicker2.Value = transactionObject.DateTaxDeducted
                Catch ex As Exception
                    Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE ")
                    Clslogger.LogInfo(ex.StackTrace)
                End Try
            End If

            ' The remarks combo gets its text directly, so a reason that is not in its list still
            ' shows.
            CmbRemarks.Text = transactionObject.ReasonforNonDeduction
            ' Loading ends here. Changes made to the controls after this point are no longer
            ' covered by fetchingdata.
            fetchingdata = False

            ' The button caption depends on the global gCurrentFormCode. The case-insensitive
            ' compare means "26q" also gets the recipient caption.
            If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
                BtnCreateEmp.Text = "Create New Recipient"
            Else
                BtnCreateEmp.Text = "Create New Employee"
            End If

        Catch ex As Exception
            ' Shows the generic error message and logs the exception. The Finally block below logs
            ' the exit on every path.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            Clslogger.LogInfo(" Leaving Procedure FetchDataToEdit")
        End Try
    End Sub
End Class
