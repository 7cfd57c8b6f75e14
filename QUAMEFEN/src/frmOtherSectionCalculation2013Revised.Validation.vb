' Validates and prepares the revised other-section transaction held in ObjTransactionRevised for
' this form. validTrans checks amounts and rates already stored on that object, shows a message
' for the first rule that fails and returns False. SetAssingnobject copies the section code, both
' dates, form code, financial year and surcharge check boxes from the controls into the same
' object. SetSHecEcessFlag sets the SHECFlag and EcessFlag fields and enables, disables or zeroes
' the cess and surcharge rate boxes based on financial year, form code, section code and recipient
' type. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text
Imports DataAccessLayer.ClsConfigFile
Imports System.ComponentModel
Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The checks run in a fixed order and stop at the first failure, so the user sees only one
    ''' message per call; the function returns True only when no check fails.
    ''' </summary>
    Private Function validTrans() As Boolean
        Try
            validTrans = True
            ' The comparison is strict, so equal amounts pass: a payment of 1000 against total tax
            ' of 1000 is accepted, while total tax of 1001 is rejected.
            If ObjTransactionRevised.PaymentAmount < ObjTransactionRevised.TotalTaxDeductedorCollected Then
                modCommon.ShowMessage("Payment amount could not be less then Total tax Deducted or collected", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            ElseIf ObjTransactionRevised.PaymentAmount < ObjTransactionRevised.AmtTaxDeductedPresRate Then
                modCommon.ShowMessage("Amount on which tax deducted  Should Greater then  Amount Deducted at Prescribe Rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            ElseIf ObjTransactionRevised.AmtTaxDeductedLessPresRate < ObjTransactionRevised.TDSAmtUserLessPres Then
                modCommon.ShowMessage("Amount on which tax deducted  Should Greater then TDS Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            ElseIf ObjTransactionRevised.AmtTaxDeductedLessPresRate < ObjTransactionRevised.SurAmtUserLessPres Then
                modCommon.ShowMessage("Amount on which tax deducted  Should Greater then Surcharge Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            ElseIf ObjTransactionRevised.AmtTaxDeductedLessPresRate < ObjTransactionRevised.EcessAmtUserLessPres Then
                modCommon.ShowMessage("Amount on which tax deducted  Should Greater then Ecess Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            ElseIf ObjTransactionRevised.AmtTaxDeductedLessPresRate < ObjTransactionRevised.SHECAmtUserLessPres Then
                modCommon.ShowMessage("Amount on which tax deducted  Should Greater then Shec Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            ElseIf ObjTransactionRevised.TDSRateUser + ObjTransactionRevised.SurchargeRateUser + ObjTransactionRevised.ECRateUser + ObjTransactionRevised.SHECRateUser > 100 Then
                modCommon.ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            ElseIf ObjTransactionRevised.TDSRateUser + ObjTransactionRevised.SurchargeRateUser + ObjTransactionRevised.ECRateUser + ObjTransactionRevised.SHECRateUser + ObjTransactionRevised.TDSRateUserLessPres + ObjTransactionRevised.SurRateUserLessPres + ObjTransactionRevised.SHECRateUserLessPres + ObjTransactionRevised.EcessRateUserLessPres > 100 Then
                modCommon.ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function

            End If
        Catch ex As Exception
            ' Any exception in the checks is reported to the user and logged instead of being
            ' passed to the caller.
            getErrorMsg()

            Clslogger.LogInfo(ex)
        End Try
    End Function
    Private Sub SetAssingnobject()
        ObjTransactionRevised.SectionCode = cmbOtherSectionCode.SelectedValue
        ObjTransactionRevised.DateAmountPaid = DateTimePicker1.Value
        ObjTransactionRevised.DateTaxDeducted = DateTimePicker2.Value
        ObjTransactionRevised.FormCode = formcode
        ObjTransactionRevised.Finyear = FinY
        ObjTransactionRevised.SurchargeCheck = chkSurchargeCheck.Checked
        ' CheckBox2 takes precedence. If both boxes are ticked, SurCheck2 becomes True and
        ' SurCheck3 becomes False, so at most one of the two flags is ever True.
        If CheckBox2.Checked Then
            ObjTransactionRevised.SurCheck2 = CheckBox2.Checked
            ObjTransactionRevised.SurCheck3 = False
        ElseIf CheckBox3.Checked Then
            ObjTransactionRevised.SurCheck3 = CheckBox3.Checked
            ObjTransactionRevised.SurCheck2 = False
        Else
            ObjTransactionRevised.SurCheck2 = False
            ObjTransactionRevised.SurCheck3 = False
        End If

    End Sub
    Private Sub SetSHecEcessFlag()
        ' For years before 2009 the flags and controls are left exactly as they were.
        If FinY >= 2009 Then


            If formcode = "24Q" Or cmbOtherSectionCode.Text = "195" Or formcode = "27EQ" Or cmbOtherSectionCode.Text = "194LC" Then
                SHECFlag = True
                EcessFlag = True
                txtOtherRateECOth.Enabled = True
                txtOtherRateECOth.ReadOnly = False
                txtOtherRateSHECOth.Enabled = True
                TxtECessPres.Enabled = True
                TxtSHECPres.Enabled = True

                txtOtherRateSurchargeOth.ReadOnly = False
                txtOtherRateSurchargeOth.Enabled = True
                TxtSurPres.ReadOnly = False
                TxtSurPres.Enabled = True
            Else
                ' Assigning the number 0 to Text stores the string "0", so the disabled boxes show
                ' zero rather than staying blank.
                SHECFlag = False
                EcessFlag = False
                txtOtherRateECOth.Text = 0
                txtOtherRateSHECOth.Text = 0

                txtOtherRateECOth.Enabled = False
                txtOtherRateECOth.ReadOnly = True
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateECOth.ReadOnly = True
                TxtECessPres.Text = 0
                TxtSHECPres.Text = 0

                TxtECessPres.Enabled = False

                TxtSHECPres.Enabled = False


            End If

            ' This block runs after the one above and can override its surcharge settings. With
            ' form 27EQ and section 194LC, the first block enables the surcharge boxes, but the
            ' final Else below zeroes and disables them. Only section 195 outside form 24Q, for
            ' the four listed recipient types, keeps them enabled, with the check box shown and
            ' unticked.
            If formcode <> "24Q" And (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund" Or RecptType1 = "Banking/Financial Institution") And cmbOtherSectionCode.Text = "195" Then
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = True
                txtOtherRateSurchargeOth.Enabled = True
                TxtSurPres.Enabled = True
                txtOtherRateSurchargeOth.Text = 0
                TxtSurPres.Text = 0

            ElseIf formcode = "24Q" Then
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
                txtOtherRateSurchargeOth.Enabled = False
                TxtSurPres.Enabled = False
                txtOtherRateSurchargeOth.Text = 0
                TxtSurPres.Text = 0
            Else


                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
                txtOtherRateSurchargeOth.Text = 0
                TxtSurPres.Text = 0
                txtOtherRateSurchargeOth.Enabled = False
                TxtSurPres.Enabled = False
            End If
        End If
    End Sub
End Class
