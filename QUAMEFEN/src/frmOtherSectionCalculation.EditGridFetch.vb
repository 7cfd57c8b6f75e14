' Loads a stored transaction into the form for editing, checks some of its imported amounts, and
' handles a few edit-mode events. FetchDataToEdit1 builds a ClsDLTransaction from the selected
' grid row, or from gCurrentTransaction when flagRevised is set. It checks user surcharge and cess
' amounts for financial year 2009 data, maps the option code to a radio button, and copies the
' object's values into the controls. While the load runs, the shared fetchingdata flag is True, so
' TextBox3_TextChanged does not recalculate; after that, the handler writes TextBox3 edits back
' into transactionObject and calls TdsAmountCalc. Option Compare Text makes every string
' comparison here case-insensitive, so an option code such as "1a" matches "1A".
Option Compare Text
Option Strict Off
Option Explicit On

Imports Telerik.WinControls.UI
Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fills the edit controls from one transaction; when the grid is empty and flagRevised is
    ''' False it only sets NewEditCheck to 1.
    ''' </summary>
    Public Sub FetchDataToEdit1()
        Try
            Call Clslogger.LogInfo(" Entering Procedure FetchDataToEdit")

            ' Or, not OrElse, so both operands are evaluated; a revised transaction loads even
            ' when the grid has no rows.
            If dgridviewOtherEdit1.Rows.Count > 0 Or flagRevised Then
                Dim Option1 As String = ""
                Dim Option2 As String = ""
                Dim SectionCode As String = ""
                Dim SubSection As String = ""
                If Not flagRevised Then
                    ' Reads the Transactionid cell of the first selected row; the two trailing
                    ' arguments are passed the same way in both branches.
                    transactionObject = New ClsDLTransaction(CStr(dgridviewOtherEdit1.SelectedRows(0).Cells("Transactionid").Value), False, 0)
                Else
                    transactionObject = New ClsDLTransaction(gCurrentTransaction, False, 0)
                End If

                ' An option of "3" checks RadioButton1 straight away, and an empty option is
                ' stored as "0" on the object. With "0", no branch of the section Select below
                ' matches except the Else of "94I".
                If Len(transactionObject.Option1) > 0 Then
                    If transactionObject.Option1 = "3" Then
                        RadioButton1.Checked = True
                    Else
                        Option1 = transactionObject.Option1
                    End If
                Else
                    transactionObject.Option1 = "0"
                End If
                chkSurchargeCheck.Visible = False
                ' Only 2009 data is checked. For sections other than "195" and the "92" prefix,
                ' any positive user surcharge, EC or SHEC amount triggers the prompt. For "195",
                ' only surcharge is checked, and only when RecptType1 is not one of the four
                ' listed types. For "92" sections, only surcharge is checked.
                If transactionObject.Finyear = 2009 Then
                    If transactionObject.SectionCode <> "195" And Not transactionObject.SectionCode.StartsWith("92") Then

                        If transactionObject.SurchargeAmtUser > 0 Or transactionObject.ECAmtUser > 0 Or transactionObject.SHECAmtUser > 0 Then
                            ' Yes zeroes the flagged user amounts and their rates on
                            ' transactionObject before they are copied into the text boxes below;
                            ' No clicks the New toolbar button instead.
                            If ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the  rectify the data ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                                transactionObject.SurchargeAmtUser = 0
                                transactionObject.SurchargeRateUser = 0

                                transactionObject.ECAmtUser = 0
                                transactionObject.ECRateUser = 0

                                transactionObject.SHECAmtUser = 0
                                transactionObject.SHECRateUser = 0
                            Else
                                Call tlsBtnOtherCalcNew.PerformClick()
                            End If
                        End If
                    ElseIf transactionObject.SectionCode = "195" Then
                        If Not (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund" Or RecptType1 = "Banking/Financial Institution") Then
                            If transactionObject.SurchargeAmtUser > 0 Then
                                If ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the rectify the data ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                                    transactionObject.SurchargeAmtUser = 0
                                    transactionObject.SurchargeRateUser = 0
                                Else
                                    Call tlsBtnOtherCalcNew.PerformClick()
                                End If
                            End If

                        End If
                    ElseIf transactionObject.SectionCode.StartsWith("92") Then

                        If transactionObject.SurchargeAmtUser > 0 Then
                            If ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the rectify the data ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                                transactionObject.SurchargeAmtUser = 0
                                transactionObject.SurchargeRateUser = 0

                            Else
                                Call tlsBtnOtherCalcNew.PerformClick()
                            End If
                        End If

                    End If
                End If
                SectionCode = transactionObject.SectionCode

                ' fetchingdata stays True until the end of the load. It makes TextBox3_TextChanged
                ' skip its clamp and recalculation while TextBox3 and TxtPaymentAmt are filled in
                ' an arbitrary order.
                bool_for_SelectOption = True
                fetchingdata = True
                cmbOtherSectionCode.SelectedValue = transactionObject.SectionCode

                Option1 = transactionObject.Option1
                ' Maps the option code to a radio button by section; section codes not listed here
                ' leave the radio buttons as they are.
                Select Case SectionCode


                    ' Codes 1, 1A, 2 and 2A share RadioButton1; 3 and 3A select RadioButton2.
                    Case "193"
                        If Option1 = "1" Or Option1 = "1A" Or Option1 = "2" Or Option1 = "2A" Then
                            RadioButton1.Checked = True


                        ElseIf Option1 = "3" Or Option1 = "3A" Then
                            RadioButton2.Checked = True
                        End If
                    ' Codes 11 to 20 reuse the same ten buttons as 1 to 10, shifted by ten. For
                    ' example, "13A" checks RadioButton3, exactly as "3" would.
                    Case "94C"
                        If Option1 = "1" Or Option1 = "1A" Then
                            RadioButton1.Checked = True
                        ElseIf Option1 = "2" Or Option1 = "2A" Then
                            RadioButton2.Checked = True
                        ElseIf Option1 = "3" Or Option1 = "3A" Then
                            RadioButton3.Checked = True
                        ElseIf Option1 = "4" Or Option1 = "4A" Then
                            RadioButton4.Checked = True
                        ElseIf Option1 = "5" Or Option1 = "5A" Then
                            RadioButton5.Checked = True
                        ElseIf Option1 = "6" Or Option1 = "6A" Then
                            RadioButton6.Checked = True
                        ElseIf Option1 = "7" Or Option1 = "7A" Then
                            RadioButton7.Checked = True
                        ElseIf Option1 = "8" Or Option1 = "8A" Then
                            RadioButton8.Checked = True
                        ElseIf Option1 = "9" Or Option1 = "9A" Then
                            RadioButton9.Checked = True
                        ElseIf Option1 = "10" Or Option1 = "10A" Then
                            RadioButton10.Checked = True
                        ElseIf Option1 = "11" Or Option1 = "11A" Then
                            RadioButton1.Checked = True
                        ElseIf Option1 = "12" Or Option1 = "12A" Then
                            RadioButton2.Checked = True
                        ElseIf Option1 = "13" Or Option1 = "13A" Then
                            RadioButton3.Checked = True
                        ElseIf Option1 = "14" Or Option1 = "14A" Then
                            RadioButton4.Checked = True
                        ElseIf Option1 = "15" Or Option1 = "15A" Then
                            RadioButton5.Checked = True
                        ElseIf Option1 = "16" Or Option1 = "16A" Then
                            RadioButton6.Checked = True
                        ElseIf Option1 = "17" Or Option1 = "17A" Then
                            RadioButton7.Checked = True

                        ElseIf Option1 = "18" Or Option1 = "18A" Then
                            RadioButton8.Checked = True
                        ElseIf Option1 = "19" Or Option1 = "19A" Then
                            RadioButton9.Checked = True
                        ElseIf Option1 = "20" Or Option1 = "20A" Then
                            RadioButton10.Checked = True
                        End If
                    ' Any code other than 3 or 3A, including the "0" stored for an empty option,
                    ' checks RadioButton2.
                    Case "94I"
                        If Option1 = "3" Or Option1 = "3A" Then
                            RadioButton1.Checked = True
                        Else : RadioButton2.Checked = True

                        End If

                    ' Codes 1 to 10 check RadioButton1 to RadioButton10 and call Sec195First.
                    ' Codes 11 to 20 check RadioButton21 to RadioButton30 and call Sec195Second.
                    ' For example, "14" checks RadioButton24 and then runs Sec195Second.
                    Case "195"

                        If Option1 = "1" Or Option1 = "1A" Then
                            RadioButton1.Checked = True
                            Sec195First()
                        ElseIf Option1 = "2" Or Option1 = "2A" Then
                            RadioButton2.Checked = True
                            Sec195First()
                        ElseIf Option1 = "3" Or Option1 = "3A" Then
                            RadioButton3.Checked = True
                            Sec195First()
                        ElseIf Option1 = "4" Or Option1 = "4A" Then
                            RadioButton4.Checked = True
                            Sec195First()
                        ElseIf Option1 = "5" Or Option1 = "5A" Then
                            RadioButton5.Checked = True
                            Sec195First()
                        ElseIf Option1 = "6" Or Option1 = "6A" Then
                            RadioButton6.Checked = True
                            Sec195First()
                        ElseIf Option1 = "7" Or Option1 = "7A" Then
                            RadioButton7.Checked = True
                            Sec195First()
                        ElseIf Option1 = "8" Or Option1 = "8A" Then
                            RadioButton8.Checked = True
                            Sec195First()
                        ElseIf Option1 = "9" Or Option1 = "9A" Then
                            RadioButton9.Checked = True
                            Sec195First()
                        ElseIf Option1 = "10" Or Option1 = "10A" Then
                            RadioButton10.Checked = True
                            Sec195First()
                        ElseIf Option1 = "11" Or Option1 = "11A" Then
                            RadioButton21.Checked = True
                            Sec195Second()
                        ElseIf Option1 = "12" Or Option1 = "12A" Then
                            RadioButton22.Checked = True
                            Sec195Second()
                        ElseIf Option1 = "13" Or Option1 = "13A" Then
                            RadioButton23.Checked = True
                            Sec195Second()
                        ElseIf Option1 = "14" Or Option1 = "14A" Then
                            RadioButton24.Checked = True
                            Sec195Second()
                        ElseIf Option1 = "15" Or Option1 = "15A" Then
                            RadioButton25.Checked = True
                            Sec195Second()
                        ElseIf Option1 = "16" Or Option1 = "16A" Then
                            RadioButton26.Checked = True
                            Sec195Second()
                        ElseIf Option1 = "17" Or Option1 = "17A" Then
                            RadioButton27.Checked = True
                            Sec195Second()
                        ElseIf Option1 = "18" Or Option1 = "18A" Then
                            RadioButton28.Checked = True
                            Sec195Second()
                        ElseIf Option1 = "19" Or Option1 = "19A" Then
                            RadioButton29.Checked = True
                            Sec195Second()
                        ElseIf Option1 = "20" Or Option1 = "20A" Then
                            RadioButton30.Checked = True
                            Sec195Second()
                        End If

                End Select
                ' The original (Act) rates are placed before tlsBtnPanelOk is clicked, so that
                ' handler runs with them already in the controls.
                chkSurchargeCheck.Checked = transactionObject.SurchargeCheck
                DateTimePicker1.Value = transactionObject.DateAmountPaid
                DateTimePicker2.Value = transactionObject.DateTaxDeducted
                txtOtherRateTDSAct.Text = transactionObject.TDSRateOriginal
                txtOtherRateSurchargeAct.Text = transactionObject.SurchargeRateOriginal
                txtOtherRateECAct.Text = transactionObject.ECRateOriginal
                txtOtherRateSHECAct.Text = transactionObject.SHECRateOriginal

                ' Every field assigned after this click, including the dates and totals assigned a
                ' second time, holds the stored value once the click's handler has run.
                tlsBtnPanelOk.PerformClick()
                TextBox1.Text = transactionObject.ExpenseCapitalOutgo
                TxtPaymentAmt.Text = transactionObject.PaymentAmount

                TextBox7.Text = transactionObject.AmtTaxDeductedPresRate
                DateTimePicker1.Value = transactionObject.DateAmountPaid
                txtOtherRateTDSOth.Text = transactionObject.TDSRateUser
                txtOtherRateSurchargeOth.Text = transactionObject.SurchargeRateUser
                txtOtherRateECOth.Text = transactionObject.ECRateUser
                txtOtherRateSHECOth.Text = transactionObject.SHECRateUser
                TxtTDSPres.Text = transactionObject.TDSAmtUser
                TxtSurPres.Text = transactionObject.SurchargeAmtUser
                TxtECessPres.Text = transactionObject.ECAmtUser
                TxtSHECPres.Text = transactionObject.SHECAmtUser

                ' The total is summed from the four text boxes just filled, not read from the
                ' object. Val reads each leading number and gives 0 for empty text. For example,
                ' 1000, 100, 20 and 10 give 1130, and Option Strict Off lets the Double go into
                ' Text.
                TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
                TextBox5.Text = transactionObject.TotalTaxDeductedorCollected
                TextBox6.Text = transactionObject.TotalTaxDeposited
                TextBox3.Text = transactionObject.AmtTaxDeductedLessPresRate
                TextBox21.Text = transactionObject.TDSRateUserLessPres
                TextBox22.Text = transactionObject.SurRateUserLessPres

                TextBox23.Text = transactionObject.EcessRateUserLessPres

                TextBox20.Text = transactionObject.SHECRateUserLessPres
                ' Derived rather than stored: amount times rate over 100. For example, 50000 at 2
                ' gives 1000.
                TextBox17.Text = transactionObject.AmtTaxDeductedLessPresRate * transactionObject.TDSRateUserLessPres / 100

                TextBox18.Text = transactionObject.SurRateOrgLessPres
                TextBox19.Text = transactionObject.EcessAmtOrgLessPres
                TextBox16.Text = transactionObject.SHECAmtUserLessPres
                TextBox5.Text = transactionObject.TotalTaxDeductedorCollected
                TextBox6.Text = transactionObject.TotalTaxDeposited
                txtOtherDescPayment.Text = transactionObject.PaymentDesc
                DateTimePicker2.Value = transactionObject.DateTaxDeducted
                ChkBookEntry.Checked = transactionObject.BookEntry
                CmbRemarks.Text = transactionObject.ReasonforNonDeduction
                ' Cleared only on success here; the Catch clears it too, so a failed load does not
                ' leave TextBox3 edits ignored.
                fetchingdata = False
            Else
                NewEditCheck = 1
            End If

        Catch ex As Exception
            ' Any exception during the load, such as an empty SelectedRows collection, ends up
            ' here, so the user sees getErrorMsg instead of an unhandled error.
            fetchingdata = False
            Call getErrorMsg()
            Call Clslogger.LogInfo(ex)

        Finally
            Call Clslogger.LogInfo(" Leaving Procedure FetchDataToEdit")
        End Try

    End Sub

    ''' <summary>
    ''' Sets NewEditCheck to 2 before loading, then hides the edit panel and re-enables the input
    ''' groups and command bar. It also makes the surcharge checkbox visible and finally runs
    ''' CheckRecptSur on the loaded values.
    ''' </summary>
    Private Sub tlsBtnPanelOk2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnPanelOk2.Click
        Try
            NewEditCheck = 2
            FetchDataToEdit()
            pnlOtherEdit.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            RadCommandBar1.Enabled = True
            chkSurchargeCheck.Visible = True
            Call CheckRecptSur()
        Catch Exp As Exception
            Call getErrorMsg()
            Call Clslogger.LogInfo(Exp)

        End Try
    End Sub


    ''' <summary>
    ''' True when the query built under the "DTChallanID" key returns a non-empty value for the
    ''' selected row's transaction id. Len of Nothing is 0 in Visual Basic, so a missing result
    ''' gives False. A selected row is required.
    ''' </summary>
    Private Function CheckChallanExist() As Boolean
        Dim challanExists As Boolean = False
        Dim challanId As String = ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DTChallanID".Trim, Convert.ToString(dgridviewOtherEdit1.SelectedRows(0).Cells("Transactionid").Value), "", "", "", "", False, ""))
        If Len(challanId) > 0 Then
            challanExists = True
        Else : challanExists = False
        End If
        Return challanExists
    End Function
    ''' <summary>
    ''' One handler for eleven amount and rate boxes; each key press is filtered by DecimalValidanx.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress, TextBox14.KeyPress, TextBox15.KeyPress, TextBox16.KeyPress, TextBox17.KeyPress, TextBox18.KeyPress, TextBox19.KeyPress, TextBox20.KeyPress, TextBox21.KeyPress, TextBox22.KeyPress, TextBox23.KeyPress
        Call DecimalValidanx(sender, e)
    End Sub
    ''' <summary>
    ''' Keeps the amount in TextBox3 within the payment amount and splits the payment between
    ''' TextBox7 and TextBox3. The check is skipped while fetchingdata is True.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        If Not fetchingdata Then
            ' Resetting the text raises TextChanged again, and the second pass takes the Else
            ' branch. For example, with a payment of 10000, typing 12000 becomes 10000, and then
            ' TextBox7 shows 0.
            If Val(TextBox3.Text) > Val(TxtPaymentAmt.Text) Then
                TextBox3.Text = TxtPaymentAmt.Text
            Else : TextBox7.Text = (Val(TxtPaymentAmt.Text) - Val(TextBox3.Text))
                transactionObject.AmtTaxDeductedLessPresRate = Val(TextBox3.Text)
                Call TdsAmountCalc()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shared Leave handler for the four rate boxes TextBox20 to TextBox23; the box that lost focus
    ''' is passed to make0negPrec.
    ''' </summary>
    Private Sub TextBox20_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox20.Leave, TextBox21.Leave, TextBox22.Leave, TextBox23.Leave
        Call make0negPrec(sender)

    End Sub
End Class
