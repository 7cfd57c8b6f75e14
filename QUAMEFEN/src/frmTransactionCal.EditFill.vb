' Loads the transaction named by gCurrentTransaction into the calculation form so it can be
' edited. Option Compare Text makes every =, <> and Select Case string test in this file
' case-insensitive. FetchDataToEdit builds a ClsDLTransaction and warns when the deduction date or
' the payment date falls outside gCurrentQuarter. For years from 2009 it offers to zero surcharge
' and cess figures that the section and recipient type rule out. It then checks the radio button
' for the stored section and option code, and copies rates, amounts, dates and remarks into the
' controls. The shared fetchingdata flag is raised during the filling and cleared in Finally,
' while a quarter mismatch sets DateCheckBool, which keeps the date pickers from being assigned.
Option Compare Text

Imports DataAccessLayer
Imports Microsoft.Win32
Imports System.Deployment.Application
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Runtime.InteropServices
Imports QUAMEFEN.modCommon
''5.1


Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

#Region "FetchDataToEdit"
    'Added to Display the Transaction Details of the Selected Transaction
    Public Sub FetchDataToEdit()
        ' OptionCr holds the stored option code, such as "2A", that picks the radio button below.
        ' It is overwritten from Option1 before the Select Case, so its earlier assignment does
        ' not change which button ends up checked.
        Dim OptionCr As String = ""

        Dim ActualRateDeductdd As String = ""
        Dim sectioncode As String = ""
        Try
            Clslogger.LogInfo(" Entering Procedure FetchDataToEdit")
            ' When flagRevised is False, the user rate boxes are filled right after loading, with
            ' fetchingdata raised around the writes. Both paths write these boxes again further
            ' down.
            If flagRevised = False Then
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

            Dim QuarterDeductionChek As String = ""
            ' Maps the month to a quarter of an April-to-March year: April–June is "1",
            ' July–September "2", October–December "3" and January–March "4". A deduction dated 15
            ' February gives month 2 and quarter "4". Months 1–12 each hit a branch, so the value
            ' is never left empty.
            If transactionObject.DateTaxDeducted.Month.ToString = "1" Or transactionObject.DateTaxDeducted.Month.ToString = "2" Or transactionObject.DateTaxDeducted.Month.ToString = "3" Then
                QuarterDeductionChek = "4"
            ElseIf transactionObject.DateTaxDeducted.Month.ToString = "4" Or transactionObject.DateTaxDeducted.Month.ToString = "5" Or transactionObject.DateTaxDeducted.Month.ToString = "6" Then
                QuarterDeductionChek = "1"
            ElseIf transactionObject.DateTaxDeducted.Month.ToString = "7" Or transactionObject.DateTaxDeducted.Month.ToString = "8" Or transactionObject.DateTaxDeducted.Month.ToString = "9" Then
                QuarterDeductionChek = "2"
            ElseIf transactionObject.DateTaxDeducted.Month.ToString = "10" Or transactionObject.DateTaxDeducted.Month.ToString = "11" Or transactionObject.DateTaxDeducted.Month.ToString = "12" Then
                QuarterDeductionChek = "3"
            End If

            ' A mismatch only warns, and loading continues. DateCheckBool is set here and later
            ' stops both date pickers from being assigned. This method only ever sets it to True
            ' and never clears it.
            If QuarterDeductionChek <> gCurrentQuarter Then
                ShowMessage("Date of Deduction is not in same Quarter, Kindly check", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                DateCheckBool = True
            End If '01-05-2009 end
            ' The same mapping is reused for the payment date and overwrites the deduction result,
            ' which has already been compared.
            If transactionObject.DateAmountPaid.Month.ToString = "1" Or transactionObject.DateAmountPaid.Month.ToString = "2" Or transactionObject.DateAmountPaid.Month.ToString = "3" Then
                QuarterDeductionChek = "4"
            ElseIf transactionObject.DateAmountPaid.Month.ToString = "4" Or transactionObject.DateAmountPaid.Month.ToString = "5" Or transactionObject.DateAmountPaid.Month.ToString = "6" Then
                QuarterDeductionChek = "1"
            ElseIf transactionObject.DateAmountPaid.Month.ToString = "7" Or transactionObject.DateAmountPaid.Month.ToString = "8" Or transactionObject.DateAmountPaid.Month.ToString = "9" Then
                QuarterDeductionChek = "2"
            ElseIf transactionObject.DateAmountPaid.Month.ToString = "10" Or transactionObject.DateAmountPaid.Month.ToString = "11" Or transactionObject.DateAmountPaid.Month.ToString = "12" Then
                QuarterDeductionChek = "3"
            End If

            If QuarterDeductionChek <> gCurrentQuarter Then
                ShowMessage("Date of Amount Paid is not in same Quarter, Kindly check", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                DateCheckBool = True
            End If


            ' Len returns 0 for an empty string and for Nothing, so a missing option is stored
            ' back as "0". The 94C and 94I branches below turn "0" into RadioButton1.
            If Len(transactionObject.Option1) > 0 Then
                ' Option "3" checks RadioButton1 here, but the Select Case further down runs
                ' afterwards. For some sections it checks a different button for the same code,
                ' for example RadioButton2 for section 193.
                If (transactionObject.Option1) = "3" Then
                    RadioButton1.Checked = True
                Else
                    OptionCr = transactionObject.Option1
                End If
            Else
                transactionObject.Option1 = "0"
            End If

            ' The box stays hidden, but its Checked state is still loaded from SurchargeCheck
            ' further down.
            chkSurchargeCheck.Visible = False

            If transactionObject.Finyear >= 2009 Then
                ' StartsWith is a .NET method and stays case-sensitive despite Option Compare
                ' Text. A Nothing SectionCode makes it throw and sends control to the outer Catch.
                If transactionObject.SectionCode <> "195" And (Not transactionObject.SectionCode.StartsWith("92")) Then
                    If formcode <> "27Q" And formcode <> "27EQ" Then
                        ' Outside forms 27Q and 27EQ, any positive surcharge, EC or SHEC amount
                        ' triggers the prompt. Yes zeroes all three amounts and their rates on
                        ' transactionObject, and the zeros reach the screen because the boxes are
                        ' filled from that object later. No clicks tlsBtnOtherCalcNew instead and
                        ' leaves the figures unchanged.
                        If transactionObject.SurchargeAmtUser > 0 Or transactionObject.ECAmtUser > 0 Or transactionObject.SHECAmtUser > 0 Then
                            If ShowMessage("Data is not valid It may be possible that you import the data " & Chr(13) & Chr(10) & "Do you want to get the  rectify the data ?", MessageBoxButtons.YesNo, sProdName) = DialogResult.Yes Then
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
                    ' For section 195, only the surcharge is checked, and only when RecptType1 is
                    ' none of the four listed types. These comparisons ignore case under Option
                    ' Compare Text.
                    If RecptType1 <> "Non-Domestic Company" And RecptType1 <> "Foreign Institution" And RecptType1 <> "Offshore Fund" And RecptType1 <> "Banking/Financial Institution" Then
                        If transactionObject.SurchargeAmtUser > 0 Then
                            If ShowMessage("Data is not valid It may be possible that you import the data " & Chr(13) & Chr(10) & "Do you want to get the rectify the data ", MessageBoxButtons.YesNo, sProdName) = DialogResult.Yes Then
                                transactionObject.SurchargeAmtUser = 0
                                transactionObject.SurchargeRateUser = 0
                            Else
                                tlsBtnOtherCalcNew.PerformClick()
                            End If

                        End If
                    End If
                Else
                    ' This branch is reached only when the code starts with "92" and is not "195",
                    ' so this test always holds. Only the surcharge is checked here, with no
                    ' condition on recipient type.
                    If transactionObject.SectionCode.StartsWith("92") Then
                        If transactionObject.SurchargeAmtUser > 0 Then
                            If ShowMessage("Data is not valid It may be possible that you import the data " & Chr(13) & Chr(10) & "Do you want to get the rectify the data ", MessageBoxButtons.YesNo, sProdName) = DialogResult.Yes Then
                                transactionObject.SurchargeAmtUser = 0
                                transactionObject.SurchargeRateUser = 0
                            Else
                                tlsBtnOtherCalcNew.PerformClick()
                            End If

                        End If
                    End If
                End If
            End If

            ActualRateDeductdd = transactionObject.SectionCode
            bool_for_SelectOption = True

            ' fetchingdata is raised before the section combo is set and stays True until the
            ' remarks are filled. Finally clears it even when a step throws.
            fetchingdata = True
            cmbOtherSectionCode.SelectedValue = transactionObject.SectionCode
            OptionCr = transactionObject.Option1


            ' The stored section chooses the group of buttons. An option number and its "A" form
            ' map to the same button. Sections other than 193, 94C, 94I and 195 leave the radio
            ' buttons as they were.
            Select Case ActualRateDeductdd
                Case "193"
                    Select Case OptionCr
                        Case "1", "1A", "2", "2A"
                            RadioButton1.Checked = True
                        Case "3", "3A"
                            RadioButton2.Checked = True
                    End Select
                Case "94C"
                    ' For 94C, options 1–10 map to RadioButton1–10, and options 11–20 wrap onto
                    ' the same ten buttons. So "13A" checks RadioButton3, just like "3".
                    Select Case OptionCr
                        Case "1", "1A"
                            RadioButton1.Checked = True
                        Case "2", "2A"
                            RadioButton2.Checked = True
                        Case "3", "3A"
                            RadioButton3.Checked = True
                        Case "4", "4A"
                            RadioButton4.Checked = True
                        Case "5", "5A"
                            RadioButton5.Checked = True
                        Case "6", "6A"
                            RadioButton6.Checked = True
                        Case "7", "7A"
                            RadioButton7.Checked = True
                        Case "8", "8A"
                            RadioButton8.Checked = True
                        Case "9", "9A"
                            RadioButton9.Checked = True
                        Case "10", "10A"
                            RadioButton10.Checked = True
                        Case "11", "11A"
                            RadioButton1.Checked = True
                        Case "12", "12A"
                            RadioButton2.Checked = True
                        Case "13", "13A"
                            RadioButton3.Checked = True
                        Case "14", "14A"
                            RadioButton4.Checked = True
                        Case "15", "15A"
                            RadioButton5.Checked = True
                        Case "16", "16A"
                            RadioButton6.Checked = True
                        Case "17", "17A"
                            RadioButton7.Checked = True
                        Case "18", "18A"
                            RadioButton8.Checked = True
                        Case "19", "19A"
                            RadioButton9.Checked = True
                        Case "20", "20A"
                            RadioButton10.Checked = True
                    End Select
                    ' The "0" stored above for an empty Option1 matches no case in the Select, so
                    ' this line sets it to RadioButton1.
                    If OptionCr = "0" Then
                        RadioButton1.Checked = True
                    End If
                Case "94I"
                    ' For 94I, "0" first lands in Case Else and checks RadioButton2. The test
                    ' after the Select then moves it to RadioButton1.
                    Select Case OptionCr
                        Case "3", "3A"
                            RadioButton1.Checked = True
                        Case Else
                            RadioButton2.Checked = True
                    End Select
                    If OptionCr = "0" Then
                        RadioButton1.Checked = True
                    End If
                Case "195"
                    ' For 195, options 1–10 check RadioButton1–10 and call Sec195First, while
                    ' options 11–20 check RadioButton21–30 and call Sec195Second; "14" checks
                    ' RadioButton24. A lowercase suffix such as "4a" also matches under Option
                    ' Compare Text.
                    Select Case OptionCr
                        Case "1", "1A"
                            RadioButton1.Checked = True
                            Sec195First()
                        Case "2", "2A"
                            RadioButton2.Checked = True
                            Sec195First()
                        Case "3", "3A"
                            RadioButton3.Checked = True
                            Sec195First()
                        Case "4", "4A"
                            RadioButton4.Checked = True
                            Sec195First()
                        Case "5", "5A"
                            RadioButton5.Checked = True
                            Sec195First()
                        Case "6", "6A"
                            RadioButton6.Checked = True
                            Sec195First()
                        Case "7", "7A"
                            RadioButton7.Checked = True
                            Sec195First()
                        Case "8", "8A"
                            RadioButton8.Checked = True
                            Sec195First()
                        Case "9", "9A"
                            RadioButton9.Checked = True
                            Sec195First()
                        Case "10", "10A"
                            RadioButton10.Checked = True
                            Sec195First()
                        Case "11", "11A"
                            RadioButton21.Checked = True
                            Sec195Second()
                        Case "12", "12A"
                            RadioButton22.Checked = True
                            Sec195Second()
                        Case "13", "13A"
                            RadioButton23.Checked = True
                            Sec195Second()
                        Case "14", "14A"
                            RadioButton24.Checked = True
                            Sec195Second()
                        Case "15", "15A"
                            RadioButton25.Checked = True
                            Sec195Second()
                        Case "16", "16A"
                            RadioButton26.Checked = True
                            Sec195Second()
                        Case "17", "17A"
                            RadioButton27.Checked = True
                            Sec195Second()
                        Case "18", "18A"
                            RadioButton28.Checked = True
                            Sec195Second()
                        Case "19", "19A"
                            RadioButton29.Checked = True
                            Sec195Second()
                        Case "20", "20A"
                            RadioButton30.Checked = True
                            Sec195Second()
                    End Select
            End Select



            chkSurchargeCheck.Checked = transactionObject.SurchargeCheck
            ' A DateTimePicker throws when given a value outside its MinDate–MaxDate range. The
            ' empty Catch keeps the earlier value and lets loading continue.
            If Not DateCheckBool Then
                Try
                    DateTimePicker1.Value = transactionObject.DateAmountPaid
                    DateTimePicker2.Value = transactionObject.DateTaxDeducted
                Catch ex As Exception

                End Try
            End If

            ' The Act boxes show the original rates and the Oth boxes the user rates. The Oth
            ' boxes are written once more after tlsBtnPanelOk is clicked.
            txtOtherRateTDSAct.Text = transactionObject.TDSRateOriginal
            txtOtherRateSurchargeAct.Text = transactionObject.SurchargeRateOriginal
            txtOtherRateECAct.Text = transactionObject.ECRateOriginal
            txtOtherRateSHECAct.Text = transactionObject.SHECRateOriginal
            txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
            txtOtherRateSurchargeOth.Text = transactionObject.SurchargeRateUser
            txtOtherRateECOth.Text = transactionObject.ECRateUser
            txtOtherRateSHECOth.Text = transactionObject.SHECRateUser
            ' PerformClick runs the button's Click handler at once. Its effects on the controls
            ' happen before the amounts below are loaded and before the user rates are written
            ' again.
            tlsBtnPanelOk.PerformClick()
            TextBox1.Text = transactionObject.ExpenseCapitalOutgo
            TxtPaymentAmt.Text = round1(transactionObject.PaymentAmount, 0)
            TextBox7.Text = transactionObject.AmtTaxDeductedPresRate
            ' Like the earlier assignment, this one is inside its own Try. A date outside
            ' the range leaves the previous value, and the remaining fields are still filled.
            If Not DateCheckBool Then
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
            ' Val reads the leading number of each box and gives 0 for blank or non-numeric text.
            ' The result is the sum of the four present amounts: 1000, 0, 20 and 10 give 1030. Val
            ' stops at a comma, so "1,000" counts as 1.
            TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
            TextBox5.Text = transactionObject.TotalTaxDeductedorCollected
            TextBox6.Text = transactionObject.TotalTaxdeposited
            TextBox3.Text = transactionObject.AmtTaxDeductedLessPresRate
            TextBox21.Text = transactionObject.TDSRateUserLessPres
            TextBox22.Text = transactionObject.SurRateUserLessPres
            TextBox23.Text = transactionObject.EcessRateUserLessPres
            TextBox20.Text = transactionObject.SHECRateUserLessPres
            ' The amount is AmtTaxDeductedLessPresRate times TDSRateUserLessPres divided by 100,
            ' so 50000 at rate 1 gives 500. CDbl throws on non-numeric text, which sends control
            ' to the outer Catch and skips the rest of the method.
            TextBox17.Text = CDbl(CDbl(transactionObject.AmtTaxDeductedLessPresRate) * CDbl(transactionObject.TDSRateUserLessPres) / 100)
            TextBox18.Text = transactionObject.SurRateOrgLessPres
            TextBox19.Text = transactionObject.EcessAmtOrgLessPres
            TextBox16.Text = transactionObject.SHECAmtUserLessPres
            ' TextBox5 and TextBox6 receive the same totals already written a few lines above.
            TextBox5.Text = transactionObject.TotalTaxDeductedorCollected
            TextBox6.Text = transactionObject.TotalTaxdeposited
            txtOtherDescPayment.Text = transactionObject.PaymentDesc
            If Not DateCheckBool Then
                Try
                    ' The deduction-date picker is narrowed to 1 April of FinY through 31 March of
                    ' the next year. A picker rejects a MinDate above its current MaxDate, and a
                    ' MaxDate below its MinDate, so one order of the two assignments can fail
                    ' depending on the old range. Each inner Catch retries in the other order.
                    ' With FinY 2010 and an old range ending in 2009, setting MinDate to 1 April
                    ' 2010 first fails, so the Catch moves MaxDate to 31 March 2011 first. If the
                    ' retry also fails, the outer Catch logs the error.
                    If DateTimePicker2.MaxDate > DateTimePicker2.MinDate Then
                        Try
                            DateTimePicker2.MinDate = New Date(CInt(FinY), 4, 1)
                            DateTimePicker2.MaxDate = New Date(CInt(FinY) + 1, 3, 31)
                        Catch ex As Exception
                            DateTimePicker2.MaxDate = New Date(CInt(FinY) + 1, 3, 31)
                            DateTimePicker2.MinDate = New Date(CInt(FinY), 4, 1)
                        End Try
                    Else
                        Try
                            DateTimePicker2.MaxDate = New Date(CInt(FinY) + 1, 3, 31)
                            DateTimePicker2.MinDate = New Date(CInt(FinY), 4, 1)
                        Catch ex As Exception
                            DateTimePicker2.MinDate = New Date(CInt(FinY), 4, 1)
                            DateTimePicker2.MaxDate = New Date(CInt(FinY) + 1, 3, 31)
                        End Try
                    End If
                Catch ex As Exception
                    Clslogger.LogInfo("ERROR DUE TO DATE MIN/MAX VALUE ")
                    Clslogger.LogInfo(ex.StackTrace)
                End Try
                ' This assignment sits outside the inner Try. A deduction date outside the new
                ' financial-year range throws into the method's Catch, which skips the remarks and
                ' the button caption.
                DateTimePicker2.Value = transactionObject.DateTaxDeducted
            End If
            CmbRemarks.Text = transactionObject.ReasonforNonDeduction
            fetchingdata = False

            ' Uses gCurrentFormCode rather than the formcode field tested earlier. Forms 26Q, 27Q
            ' and 27EQ get the recipient caption, and every other code gets the employee caption.
            If gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
                BtnCreateEmp.Text = "Create New Recipient"
            Else
                BtnCreateEmp.Text = "Create New Employee"
            End If

        Catch ex As Exception
            ' Errors are reported and logged, not rethrown. The form keeps whatever fields were
            ' filled before the failure.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            ' Clearing fetchingdata here covers exits through the Catch, where the earlier reset
            ' was skipped.
            fetchingdata = False
            Clslogger.LogInfo(" Leaving Procedure FetchDataToEdit")
        End Try


    End Sub
#End Region

End Class
