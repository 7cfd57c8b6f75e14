' Checks the amounts and rates held in ObjTransaction, copies the form's date, section and
' surcharge choices into it, and switches the Ecess, SHEC and surcharge rate boxes on or off to
' suit the form code, section, recipient type and year. validTrans reads only ObjTransaction, so
' its checks see only what has already been stored there. SetSHecEcessFlag sets SHECFlag and
' EcessFlag along with the enabled state and text of the rate boxes. With Option Compare Text,
' every string comparison in this code ignores case.
Option Compare Text
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports GenricClass
Imports Telerik.WinControls.UI
Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    'program to change lables for ECESS and SHEC for 24Q & cmbOtherSectionCode.text = "195" 


    Private Function validTrans() As Boolean
        ' Checks run in order and stop at the first failure, so the user sees one message at a
        ' time, and the result is True only if every check passes. If an exception is thrown, it
        ' is logged and the function returns the True assigned on the next line.
        Try
            validTrans = True
            ' For example, a PaymentAmount of 1000 with 1200 of total tax deducted or collected
            ' fails here.
            If ObjTransaction.PaymentAmount < ObjTransaction.TotalTaxDeductedorCollected Then
                ShowMessage("Payment amount could not be less then Total tax Deducted or collected", MessageBoxButtons.OK,
                sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

            If ObjTransaction.PaymentAmount < ObjTransaction.AmtTaxDeductedPresRate Then
                ShowMessage("Amount on which tax deducted  Should Greater then  Amount Deducted at Prescribe Rate", MessageBoxButtons.OK,
                sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

            ' This and the next three checks compare each amount deducted at less than the
            ' prescribed rate (TDS, surcharge, Ecess, SHEC) separately against the amount on which
            ' that lower rate applied.
            If ObjTransaction.AmtTaxDeductedLessPresRate < ObjTransaction.TDSAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then TDS Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK,
                    sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

            If ObjTransaction.AmtTaxDeductedLessPresRate < ObjTransaction.SurAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Surcharge Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK,
                    sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

            If ObjTransaction.AmtTaxDeductedLessPresRate < ObjTransaction.EcessAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Ecess Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK,
                    sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

            If ObjTransaction.AmtTaxDeductedLessPresRate < ObjTransaction.SHECAmtUserLessPres Then
                ShowMessage("Amount on which tax deducted  Should Greater then Shec Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK,
                    sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If


            ' The test is strict, so a sum of exactly 100 passes; for example, rates of 10 + 2 +
            ' 0.5 + 0.25 = 12.75 pass.
            If 100 < ObjTransaction.TDSRateUser + ObjTransaction.SurchargeRateUser + ObjTransaction.ECRateUser + ObjTransaction.SHECRateUser Then
                ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK,
                    sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

            ' The same limit, but it also counts the four rates for deduction at less than the
            ' prescribed rate; it shares its message with the check above.
            If 100 < ObjTransaction.TDSRateUser + ObjTransaction.SurchargeRateUser + ObjTransaction.ECRateUser + ObjTransaction.SHECRateUser + ObjTransaction.TDSRateUserLessPres + ObjTransaction.SurRateUserLessPres + ObjTransaction.SHECRateUserLessPres + ObjTransaction.EcessRateUserLessPres Then
                ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK,
                    sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Function

    Private Sub SetAssingnobject()
        ' Only these fields and the surcharge flags below are set here; the amount and rate fields
        ' of ObjTransaction are not touched.
        ObjTransaction.SectionCode = cmbOtherSectionCode.SelectedValue
        ObjTransaction.DateAmountPaid = DateTimePicker1.Value
        ObjTransaction.DateTaxDeducted = DateTimePicker2.Value
        ObjTransaction.FormCode = formcode
        ObjTransaction.Finyear = FinY
        ObjTransaction.SurchargeCheck = chkSurchargeCheck.Checked

        ' CheckBox2 wins when both boxes are checked. When one box is checked, only its flag is
        ' set to True and the other flag keeps its earlier value; both flags are cleared only when
        ' neither box is checked.
        If CheckBox2.Checked = True Then
            ObjTransaction.SurCheck2 = CheckBox2.Checked
        ElseIf CheckBox3.Checked = True Then
            ObjTransaction.SurCheck3 = CheckBox3.Checked
        Else
            ObjTransaction.SurCheck2 = False
            ObjTransaction.SurCheck3 = False
        End If


    End Sub

    Private Sub SetAssingnobject194N()

        ' The same surcharge flag copy as in SetAssingnobject, without the date, section, form and
        ' year fields.
        If CheckBox2.Checked = True Then
            ObjTransaction.SurCheck2 = CheckBox2.Checked
        ElseIf CheckBox3.Checked = True Then
            ObjTransaction.SurCheck3 = CheckBox3.Checked
        Else
            ObjTransaction.SurCheck2 = False
            ObjTransaction.SurCheck3 = False
        End If

    End Sub

    'program to change lables for ECESS and SHEC for 24Q & cmbOtherSectionCode.text = "195"
    Private Sub SetSHecEcessFlag()
        ' Years before 2009 leave every flag and text box unchanged. This outer test uses FinY,
        ' while the surcharge branches below use gCurrentFinyear.
        If FinY >= 2009 Then
            ' Ecess and SHEC apply to form 24Q, form 27EQ, and sections 195 and 194LC. Because of
            ' Option Compare Text, "24q" matches as well.
            If (formcode = "24Q" Or cmbOtherSectionCode.Text = "195") Or (formcode = "27EQ") Or (cmbOtherSectionCode.Text = "194LC") Then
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
                SHECFlag = False
                EcessFlag = False
                ' Assigning 0 sets the text to "0", which clears any earlier rate before the boxes
                ' are disabled.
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

            '************************ Surcharge Modification***********************
            If (formcode <> "24Q" And (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund" Or RecptType1 = "Banking/Financial Institution") And cmbOtherSectionCode.Text = "195") Then
                ' This block runs after the Ecess block and can override the surcharge boxes it
                ' enabled. For non-24Q section 195 payments to these recipient types, the
                ' surcharge check is hidden and both rates are zeroed, but the boxes stay enabled
                ' so a rate can be typed in.
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
                txtOtherRateSurchargeOth.Enabled = True
                TxtSurPres.Enabled = True
                txtOtherRateSurchargeOth.Text = 0
                TxtSurPres.Text = 0
            ElseIf (formcode = "24Q") Then
                ' For 24Q the surcharge is always zeroed and locked, which undoes the enabling
                ' done above for 24Q.
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
                txtOtherRateSurchargeOth.Enabled = False
                TxtSurPres.Enabled = False
                txtOtherRateSurchargeOth.Text = 0
                TxtSurPres.Text = 0
            ElseIf formcode = "27Q" And gCurrentFinyear >= 2024 Then ' For Rate Requirement
                ' From 2024, 27Q hides the check but keeps both surcharge boxes editable without
                ' clearing their values.
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
                txtOtherRateSurchargeOth.Enabled = True
                TxtSurPres.Enabled = True
            Else
                ' In the remaining cases, before 2025 the surcharge is zeroed and locked. From
                ' 2025 it is locked only for sections other than O and Q, and only for deductees
                ' with no permanent establishment.
                If gCurrentFinyear >= 2025 Then

                    If cmbOtherSectionCode.Text <> "O" And cmbOtherSectionCode.Text <> "Q" Then
                        If dttempDed.Rows.Count > 0 Then
                            ' Looks up the selected deductee in dttempDed and reads only the first
                            ' match. If nothing matches, or the value is anything but "N", the
                            ' surcharge controls stay as they were.
                            Dim rows As DataRow() = dttempDed.Select("[DeducteeID]='" & CboDeducteeCode.SelectedValue & "'")
                            If rows.Count > 0 Then
                                If rows(0)("PermanentEstablishment").ToString = "N" Then
                                    chkSurchargeCheck.Checked = False
                                    chkSurchargeCheck.Visible = False
                                    txtOtherRateSurchargeOth.Text = 0
                                    TxtSurPres.Text = 0
                                    txtOtherRateSurchargeOth.Enabled = False
                                    TxtSurPres.Enabled = False
                                End If
                            End If
                        End If
                    End If

                Else
                    chkSurchargeCheck.Checked = False
                    chkSurchargeCheck.Visible = False
                    txtOtherRateSurchargeOth.Text = 0
                    TxtSurPres.Text = 0
                    txtOtherRateSurchargeOth.Enabled = False
                    TxtSurPres.Enabled = False
                End If
            End If
        End If
    End Sub

End Class
