' Checks the amounts and rates on ObjTransaction, copies form input into it, and switches the
' surcharge, education cess and SHEC rate boxes on or off. validTrans only reads values already
' held by ObjTransaction, so SetAssingnobject and whatever fills the amount and rate fields must
' run before it for the check to mean anything. SetSHecEcessFlag writes the shared SHECFlag and
' EcessFlag fields and may reset rate text boxes to 0. Option Compare Text makes every string
' comparison with = or <> here case-insensitive, so "24q" matches "24Q".
Option Compare Text

Imports System.Reflection.Emit
Imports Telerik.WinControls
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

#Region "Function for user define Validation"
    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first one that fails, showing its message
    ''' and returning False. If every check passes, it returns True. An exception is reported
    ''' through getErrorMsg and logged, and the function returns whatever value was already
    ''' assigned.
    ''' </summary>
    Private Function validTrans() As Boolean
        Try
            validTrans = True
            ' Equal amounts pass because the test is strict. For example, a payment of 1000 with
            ' 1000 deducted passes, while 900 against 1000 fails.
            If (ObjTransaction.PaymentAmount < ObjTransaction.TotalTaxDeductedorCollected) Then
                ShowMessage("Payment amount could not be less then Total tax Deducted or collected", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If
            If (ObjTransaction.PaymentAmount < ObjTransaction.AmtTaxDeductedPresRate) Then
                ShowMessage("Amount on which tax deducted  Should Greater then  Amount Deducted at Prescribe Rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

            ' Each of the four less-than-prescribed amounts (TDS, surcharge, Ecess, SHEC) is
            ' compared on its own against AmtTaxDeductedLessPresRate, not as a sum.
            If (ObjTransaction.AmtTaxDeductedLessPresRate < ObjTransaction.TDSAmtUserLessPres) Then
                ShowMessage("Amount on which tax deducted  Should Greater then TDS Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If
            If (ObjTransaction.AmtTaxDeductedLessPresRate < ObjTransaction.SurAmtUserLessPres) Then
                ShowMessage("Amount on which tax deducted  Should Greater then Surcharge Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If

            If (ObjTransaction.AmtTaxDeductedLessPresRate < ObjTransaction.EcessAmtUserLessPres) Then
                ShowMessage("Amount on which tax deducted  Should Greater then Ecess Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If
            If (ObjTransaction.AmtTaxDeductedLessPresRate < ObjTransaction.SHECAmtUserLessPres) Then
                ShowMessage("Amount on which tax deducted  Should Greater then Shec Amount Deducted at Less then Prescribe rate", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If
            ' A total of exactly 100 passes because the test is strict. For example, 90+5+3+2 =
            ' 100 is accepted, while 90+5+4+2 = 101 is rejected.
            If (100 < (ObjTransaction.TDSRateUser + ObjTransaction.SurchargeRateUser + ObjTransaction.ECRateUser + ObjTransaction.SHECRateUser)) Then
                ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If
            ' Adds the four less-than-prescribed rates to the four user rates and applies the same
            ' limit of 100. It shows the same message as the previous check.
            If (100 < (ObjTransaction.TDSRateUser + ObjTransaction.SurchargeRateUser + ObjTransaction.ECRateUser + ObjTransaction.SHECRateUser + ObjTransaction.TDSRateUserLessPres + ObjTransaction.SurRateUserLessPres + ObjTransaction.SHECRateUserLessPres + ObjTransaction.EcessRateUserLessPres)) Then
                ShowMessage("The sum of Rates at Prescribe rate Should Less then 100", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                validTrans = False
                Exit Function
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Copies the selected section, both dates, the form code, the financial year and the surcharge
    ''' check state into ObjTransaction, then sets the two surcharge flags.
    ''' </summary>
    Private Sub SetAssingnobject()
        ObjTransaction.SectionCode = cmbOtherSectionCode.SelectedValue
        ObjTransaction.DateAmountPaid = DateTimePicker1.Value
        ObjTransaction.DateTaxDeducted = DateTimePicker2.Value
        ObjTransaction.FormCode = formcode
        ObjTransaction.Finyear = FinY
        ObjTransaction.SurchargeCheck = chkSurchargeCheck.Checked

        ' CheckBox2 wins when both are checked. When a box is checked, its own flag is
        ' set and the other flag is cleared.
        If CheckBox2.Checked = True Then
            ObjTransaction.SurCheck2 = CheckBox2.Checked
            ObjTransaction.SurCheck3 = False
        ElseIf CheckBox3.Checked = True Then
            ObjTransaction.SurCheck3 = CheckBox3.Checked
            ObjTransaction.SurCheck2 = False
        Else
            ObjTransaction.SurCheck2 = False
            ObjTransaction.SurCheck3 = False
        End If

    End Sub

    ''' <summary>
    ''' Sets only SurCheck2 and SurCheck3, with the same precedence as SetAssingnobject. Every other
    ''' ObjTransaction field keeps its current value.
    ''' </summary>
    Private Sub SetAssingnobject194N()

        If CheckBox2.Checked = True Then
            ObjTransaction.SurCheck2 = CheckBox2.Checked
            ObjTransaction.SurCheck3 = False
        ElseIf CheckBox3.Checked = True Then
            ObjTransaction.SurCheck3 = CheckBox3.Checked
            ObjTransaction.SurCheck2 = False
        Else
            ObjTransaction.SurCheck2 = False
            ObjTransaction.SurCheck3 = False
        End If

    End Sub

    ''' <summary>
    ''' Does nothing at all when FinY is below 2009. Otherwise it first decides the cess boxes, then
    ''' runs a second, separate chain that decides the surcharge boxes.
    ''' </summary>
    Private Sub SetSHecEcessFlag()
        If FinY >= 2009 Then
            ' Cess entry is enabled for form 24Q or 27EQ, or for section text "393(2)-17" or
            ' "393(2)-2". The surcharge boxes are also enabled here, but the chain below may
            ' disable them again.
            If formcode = "24Q" Or cmbOtherSectionCode.Text = "393(2)-17" Or formcode = "27EQ" Or cmbOtherSectionCode.Text = "393(2)-2" Then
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
                ' Clears both cess flags and zeroes the cess rate boxes. Assigning the integer 0
                ' to Text stores "0". In this branch the surcharge boxes are disabled only for
                ' form 26Q.
                SHECFlag = False
                EcessFlag = False
                txtOtherRateECOth.Text = 0
                txtOtherRateSHECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateECOth.ReadOnly = True
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateECOth.ReadOnly = True
                If formcode = "26Q" Then
                    txtOtherRateSurchargeOth.Enabled = False
                    TxtSurPres.Enabled = False
                End If
                TxtECessPres.Text = 0
                TxtSHECPres.Text = 0
                TxtECessPres.Enabled = False
                TxtSHECPres.Enabled = False
            End If
            ' The first matching branch wins. For any form other than 24Q, with section
            ' "393(2)-17" and one of the four listed recipient types, the surcharge checkbox is
            ' hidden, while both surcharge boxes stay enabled and are reset to 0 so a rate can be
            ' typed in.
            If formcode <> "24Q" And (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund" Or RecptType1 = "Banking/Financial Institution") And cmbOtherSectionCode.Text = "393(2)-17" Then
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
                txtOtherRateSurchargeOth.Enabled = True
                TxtSurPres.Enabled = True
                txtOtherRateSurchargeOth.Text = 0
                TxtSurPres.Text = 0
                Exit Sub
            ElseIf formcode = "24Q" Then
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
                txtOtherRateSurchargeOth.Enabled = False
                TxtSurPres.Enabled = False

                txtOtherRateSurchargeOth.Text = 0
                TxtSurPres.Text = 0
                Exit Sub
            ElseIf formcode = "27Q" And gCurrentFinyear >= 2024 Then
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
                txtOtherRateSurchargeOth.Enabled = True
                TxtSurPres.Enabled = True
            ElseIf gCurrentFinyear >= 2025 Then

                ' From 2025, the two "394(1)-x.D(a)" sections are skipped. For all other sections,
                ' surcharge is cleared only when the selected deductee is found in dttempDed and
                ' that row's PermanentEstablishment value is "N". An empty table, no matching row,
                ' or any other value leaves the controls as they are.
                If cmbOtherSectionCode.Text <> "394(1)-7.D(a)" And cmbOtherSectionCode.Text <> "394(1)-8.D(a)" Then

                    If dttempDed.Rows.Count > 0 Then
                        Dim results() As DataRow
                        ' Single quotes are doubled so the filter expression stays valid. For
                        ' example, an id of A'1 becomes '[DeducteeID]='A''1''.
                        results = dttempDed.Select("[DeducteeID]='" & Replace(CStr(CboDeducteeCode.SelectedValue), "'", "''") & "'")
                        If results.Count > 0 Then

                            ' Only the first matching row is used. Because of Option Compare Text,
                            ' "n" also counts as "N".
                            If results(0)("PermanentEstablishment").ToString = "N" Then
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

                ' Every remaining case, for example form 26Q when gCurrentFinyear is below 2025,
                ' hides the checkbox and disables and zeroes both surcharge boxes.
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
