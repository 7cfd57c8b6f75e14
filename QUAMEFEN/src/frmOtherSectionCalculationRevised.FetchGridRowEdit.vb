' Loads one saved transaction into the edit tab of the section-calculation form and keeps the
' dependent amount fields in step while the user edits them. FetchDataToEdit1 builds a
' ClsDLTransaction from the selected grid row, or from gCurrentTransaction when flagRevised is
' set. For finyear 2009 it may offer to clear user-entered surcharge and cess amounts. It then
' selects the section code and radio buttons from Option1 and copies the stored rates, amounts and
' dates into the controls. The shared fetchingdata flag is raised during that copy so
' TextBox3_TextChanged does not clamp or recalculate half-loaded values. Option Compare Text makes
' every string comparison here case-insensitive, so "1a" matches "1A" and recipient types match
' regardless of case.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Runtime.Serialization.Formatters.Binary
Imports VB = Microsoft.VisualBasic
Imports DataAccessLayer
Imports DataAccessLayer.eTDS2012.ClsDtPayment

Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

#Region "---------------Edit Other Tab----------------------------------"


    ''' <summary>
    ''' Runs only when the grid has rows or the form is in revised mode; otherwise it just sets
    ''' NewEditCheck to 1. Any exception is reported through getErrorMsg and logged, and
    ''' fetchingdata is reset so later edits are not silently ignored.
    ''' </summary>
    Public Sub FetchDataToEdit1()
        Try
            Clslogger.LogInfo(" Entering Procedure FetchDataToEdit")
            If dgridviewOtherEdit1.Rows.Count > 0 Or flagRevised Then
                Dim SectionCode, AnnualIncome As String
                Dim Option1, Option2 As String
                Option1 = ""
                Option2 = ""
                SectionCode = ""
                AnnualIncome = ""
                If flagRevised = False Then
                    ' Uses the first selected grid row's Transactionid; with no selected row the
                    ' index throws and control goes to the Catch block.
                    transactionObject = New ClsDLTransaction(CStr(dgridviewOtherEdit1.SelectedRows(0).Cells("Transactionid").Value), False, 0)
                Else
                    transactionObject = New ClsDLTransaction(gCurrentTransaction, False, 0)
                End If
                ' An Option1 of "3" checks RadioButton1 here, before the section switch below
                ' runs. An empty Option1 is stored as "0", which matches no option in the Select
                ' below, so no radio button is set there except for 94I, whose Else branch checks
                ' RadioButton2.
                If Len(transactionObject.Option1) > 0 Then
                    If (transactionObject.Option1 = "3") Then
                        RadioButton1.Checked = True
                    Else
                        Option1 = transactionObject.Option1
                    End If
                Else
                    transactionObject.Option1 = "0"
                End If
                ' Hidden while loading; tlsBtnPanelOk2_Click makes it visible again.
                chkSurchargeCheck.Visible = False
                ' Only finyear 2009 rows are checked. Sections other than 195 and 92x are flagged
                ' when any of surcharge, EC or SHEC user amounts is above zero. Section 195 is
                ' flagged on surcharge only and only for recipient types outside the four listed.
                ' 92x sections are flagged on surcharge only. Answering Yes zeroes the flagged
                ' amounts and rates on the in-memory object and continues the load.
                If transactionObject.Finyear = 2009 Then
                    If (transactionObject.SectionCode <> "195" And Not transactionObject.SectionCode.StartsWith("92")) Then
                        If transactionObject.SurchargeAmtUser > 0 Or transactionObject.ECAmtUser > 0 Or transactionObject.SHECAmtUser > 0 Then
                            If ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the  rectify the data ?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                                transactionObject.SurchargeAmtUser = 0
                                transactionObject.SurchargeRateUser = 0
                                transactionObject.ECAmtUser = 0
                                transactionObject.ECRateUser = 0
                                transactionObject.SHECAmtUser = 0
                                transactionObject.SHECRateUser = 0
                            Else
                                ' Declining starts a new entry through the toolbar button, and the
                                ' rest of this load is skipped.
                                tlsBtnOtherCalcNew.PerformClick()
                                Exit Sub
                            End If
                        End If
                    ElseIf (transactionObject.SectionCode = "195") Then
                        ' Case-insensitive under Option Compare Text, so a recipient type stored
                        ' in different case still matches.
                        If Not (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund" Or RecptType1 = "Banking/Financial Institution") Then
                            If transactionObject.SurchargeAmtUser > 0 Then
                                If ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the rectify the data ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                                    transactionObject.SurchargeAmtUser = 0
                                    transactionObject.SurchargeRateUser = 0
                                Else
                                    ' Declining abandons the load and starts a new entry instead.
                                    tlsBtnOtherCalcNew.PerformClick()
                                    Exit Sub
                                End If
                            End If
                        End If
                    ElseIf transactionObject.SectionCode.StartsWith("92") Then
                        If transactionObject.SurchargeAmtUser > 0 Then
                            If ShowMessage("Data is not valid It may be possible that you import the data " & vbCrLf & "Do you want to get the rectify the data ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                                transactionObject.SurchargeAmtUser = 0
                                transactionObject.SurchargeRateUser = 0
                            Else
                                tlsBtnOtherCalcNew.PerformClick()
                                Exit Sub
                            End If
                        End If
                    End If
                End If

                SectionCode = transactionObject.SectionCode
                bool_for_SelectOption = True
                ' fetchingdata stays True until the copy below finishes, so TextBox3_TextChanged
                ' does not clamp TextBox3 or overwrite TextBox7 while stored values are being
                ' written.
                fetchingdata = True
                cmbOtherSectionCode.SelectedValue = transactionObject.SectionCode
                ' Re-read from the object so the switch below sees "0" for an empty option rather
                ' than the empty local.
                Option1 = transactionObject.Option1
                Select Case SectionCode
                    Case "193"
                        If Option1 = "1" Or Option1 = "1A" Or Option1 = "2" Or Option1 = "2A" Then
                            RadioButton1.Checked = True
                        ElseIf Option1 = "3" Or Option1 = "3A" Then
                            RadioButton2.Checked = True
                        End If
                    ' Options n and n+10 share a button. For example "13A" checks RadioButton3,
                    ' the same as "3". Because each If tests distinct values, at most one of them
                    ' fires.
                    Case "94C"
                        If Option1 = "1" Or Option1 = "1A" Then RadioButton1.Checked = True
                        If Option1 = "2" Or Option1 = "2A" Then RadioButton2.Checked = True
                        If Option1 = "3" Or Option1 = "3A" Then RadioButton3.Checked = True
                        If Option1 = "4" Or Option1 = "4A" Then RadioButton4.Checked = True
                        If Option1 = "5" Or Option1 = "5A" Then RadioButton5.Checked = True
                        If Option1 = "6" Or Option1 = "6A" Then RadioButton6.Checked = True
                        If Option1 = "7" Or Option1 = "7A" Then RadioButton7.Checked = True
                        If Option1 = "8" Or Option1 = "8A" Then RadioButton8.Checked = True
                        If Option1 = "9" Or Option1 = "9A" Then RadioButton9.Checked = True
                        If Option1 = "10" Or Option1 = "10A" Then RadioButton10.Checked = True
                        If Option1 = "11" Or Option1 = "11A" Then RadioButton1.Checked = True
                        If Option1 = "12" Or Option1 = "12A" Then RadioButton2.Checked = True
                        If Option1 = "13" Or Option1 = "13A" Then RadioButton3.Checked = True
                        If Option1 = "14" Or Option1 = "14A" Then RadioButton4.Checked = True
                        If Option1 = "15" Or Option1 = "15A" Then RadioButton5.Checked = True
                        If Option1 = "16" Or Option1 = "16A" Then RadioButton6.Checked = True
                        If Option1 = "17" Or Option1 = "17A" Then RadioButton7.Checked = True
                        If Option1 = "18" Or Option1 = "18A" Then RadioButton8.Checked = True
                        If Option1 = "19" Or Option1 = "19A" Then RadioButton9.Checked = True
                        If Option1 = "20" Or Option1 = "20A" Then RadioButton10.Checked = True
                    Case "94I"
                        If Option1 = "3" Or Option1 = "3A" Then
                            RadioButton1.Checked = True
                        Else
                            RadioButton2.Checked = True
                        End If
                    ' Options 1 to 10 check RadioButton1 to RadioButton10 and call Sec195First.
                    ' Options 11 to 20 check RadioButton21 to RadioButton30 and call Sec195Second.
                    ' For example "14" checks RadioButton24 and calls Sec195Second. Any other
                    ' value selects nothing and calls neither.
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
                chkSurchargeCheck.Checked = transactionObject.SurchargeCheck
                DateTimePicker1.Value = transactionObject.DateAmountPaid
                DateTimePicker2.Value = transactionObject.DateTaxDeducted
                ' The prescribed rate boxes are filled before tlsBtnPanelOk is clicked, and the
                ' user amounts after it. DateTimePicker1 is set again after the click, so values
                ' written later win over anything that handler changes.
                txtOtherRateTDSAct.Text = transactionObject.TDSRateOriginal
                txtOtherRateSurchargeAct.Text = transactionObject.SurchargeRateOriginal
                txtOtherRateECAct.Text = transactionObject.ECRateOriginal
                txtOtherRateSHECAct.Text = transactionObject.SHECRateOriginal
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
                ' Total of the four user amounts, with Val turning blank or non-numeric text into
                ' 0. For example 1000 + 100 + 20 + 10 gives 1130.
                TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)

                TextBox5.Text = transactionObject.TotalTaxDeductedorCollected
                TextBox6.Text = transactionObject.TotalTaxdeposited

                TextBox3.Text = transactionObject.AmtTaxDeductedLessPresRate
                TextBox21.Text = transactionObject.TDSRateUserLessPres
                TextBox22.Text = transactionObject.SurRateUserLessPres
                TextBox23.Text = transactionObject.EcessRateUserLessPres
                TextBox20.Text = transactionObject.SHECRateUserLessPres
                ' Derived rather than loaded: amount at the lower rate times its TDS rate over
                ' 100. For example 50000 at 2 gives 1000.
                TextBox17.Text = transactionObject.AmtTaxDeductedLessPresRate * transactionObject.TDSRateUserLessPres / 100
                TextBox18.Text = transactionObject.SurRateOrgLessPres
                TextBox19.Text = transactionObject.EcessAmtOrgLessPres
                TextBox16.Text = transactionObject.SHECAmtUserLessPres

                TextBox5.Text = transactionObject.TotalTaxDeductedorCollected
                TextBox6.Text = transactionObject.TotalTaxdeposited
                txtOtherDescPayment.Text = transactionObject.PaymentDesc
                DateTimePicker2.Value = transactionObject.DateTaxDeducted
                ChkBookEntry.Checked = transactionObject.BookEntry
                CmbRemarks.Text = transactionObject.ReasonforNonDeduction
                ' Cleared only on the success path here; the Catch block clears it on failure.
                fetchingdata = False
            Else
                NewEditCheck = 1
            End If
        Catch ex As Exception
            fetchingdata = False
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            Clslogger.LogInfo(" Leaving Procedure FetchDataToEdit")
        End Try
    End Sub

    Private Sub tlsBtnPanelOk2_Click(sender As Object, e As EventArgs) Handles tlsBtnPanelOk2.Click
        Try
            ' Set to 2 before FetchDataToEdit runs; FetchDataToEdit1 sets it to 1 when there is
            ' nothing to load.
            NewEditCheck = 2
            FetchDataToEdit()
            ' After loading, the edit panel is hidden and the entry groups and command bar are
            ' re-enabled, then the surcharge checkbox hidden during the load is shown and checked
            ' by CheckRecptSur.
            pnlOtherEdit.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            RadCommandBar1.Enabled = True
            chkSurchargeCheck.Visible = True
            CheckRecptSur()

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try
    End Sub
    ''' <summary>
    ''' Looks up a DTChallanID for the selected row's transaction and returns True only when the
    ''' lookup gives a non-empty value. A Nothing result has length 0 and so gives False. Like
    ''' FetchDataToEdit1, it needs a selected grid row.
    ''' </summary>
    Private Function CheckChallanExist() As Boolean
        CheckChallanExist = False
        Dim DTChallanId As String = DataAccessLayer.ClsDLDataManager.GetScalarValue(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("DTChallanID".Trim(), Convert.ToString(dgridviewOtherEdit1.SelectedRows(0).Cells("Transactionid").Value), "", "", "", "", False, ""))
        If Len(DTChallanId) > 0 Then
            CheckChallanExist = True
        Else
            CheckChallanExist = False
        End If
    End Function
#End Region

    ''' <summary>
    ''' One handler filters keystrokes for all eleven listed boxes through DecimalValidanx.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress, TextBox14.KeyPress, TextBox15.KeyPress, TextBox16.KeyPress, TextBox17.KeyPress, TextBox18.KeyPress, TextBox19.KeyPress, TextBox20.KeyPress, TextBox21.KeyPress, TextBox22.KeyPress, TextBox23.KeyPress
        DecimalValidanx(sender, e)
    End Sub

    ''' <summary>
    ''' TextBox3 holds the amount taxed below the prescribed rate, and TextBox7 receives the rest of
    ''' the payment.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        If fetchingdata Then
            Exit Sub
        End If
        ' Typing more than the payment clamps the box to the payment amount. That assignment
        ' raises TextChanged again, and the second pass takes the Else branch. For example,
        ' payment 10000 and typed 12000 becomes 10000, which gives TextBox7 0 and stores 10000.
        If Val(TextBox3.Text) > Val(TxtPaymentAmt.Text) Then
            TextBox3.Text = TxtPaymentAmt.Text
        Else
            ' For example, payment 10000 with 3000 here gives TextBox7 7000. The object is updated
            ' before TdsAmountCalc runs, so the recalculation sees the new value.
            TextBox7.Text = Val(TxtPaymentAmt.Text) - Val(TextBox3.Text)
            transactionObject.AmtTaxDeductedLessPresRate = Val(TextBox3.Text)
            TdsAmountCalc()
        End If
    End Sub

    ''' <summary>
    ''' The four lower-rate boxes share this Leave handler, which passes the box itself to
    ''' make0negPrec.
    ''' </summary>
    Private Sub TextBox20_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox20.Leave, TextBox21.Leave, TextBox22.Leave, TextBox23.Leave
        make0negPrec(sender)

    End Sub

End Class
