' Sets which cess and surcharge rate boxes on the form can be edited, and zeroes those that do not
' apply. The choice depends on the form code, the selected section code, the recipient type, the
' financial year and the selected deductee's permanent-establishment value. The cess pass runs
' first and the surcharge pass second, so the surcharge pass can re-enable or re-zero boxes the
' first pass set. Option Compare Text makes every string comparison here case-insensitive,
' including the section codes and the "N" check.
Option Compare Text

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub SetSHecEcessFlag()
        ' Before 2009 it returns without touching any control or the SHEC and Ecess flags, so
        ' whatever state was set earlier stays.
        If FinY < 2009 Then Exit Sub
        'Enable or Disable SHEC & Ecess Charges
        If formcode = "24Q" Or cmbOtherSectionCode.Text = "393(2)-17" Or formcode = "27EQ" Or cmbOtherSectionCode.Text = "393(2)-2" Then
            SHECFlag = True
            EcessFlag = True
            txtOtherRateECOth.Enabled = True
            txtOtherRateECOth.ReadOnly = False
            txtOtherRateSHECOth.Enabled = True
            TxtECessPres.Enabled = False
            TxtSHECPres.Enabled = False
            txtOtherRateSurchargeOth.ReadOnly = False
            txtOtherRateSurchargeOth.Enabled = True
            TxtSurPres.ReadOnly = True
            TxtSurPres.Enabled = False
        Else
            ' Forms and sections that do not qualify clear both cess rate boxes to 0 and lock
            ' them, so any rate typed earlier is discarded.
            SHECFlag = False
            EcessFlag = False
            txtOtherRateECOth.Text = 0
            txtOtherRateSHECOth.Text = 0
            txtOtherRateECOth.Enabled = False
            txtOtherRateECOth.ReadOnly = True
            txtOtherRateSHECOth.Enabled = False
            txtOtherRateECOth.ReadOnly = True
            ' Only 26Q also locks the surcharge boxes here; other forms keep their earlier
            ' surcharge state until the second pass below decides.
            If formcode = "26Q" Then
                txtOtherRateSurchargeOth.Enabled = False
                TxtSurPres.Enabled = False
            End If
            TxtECessPres.Text = 0
            TxtSHECPres.Text = 0
            TxtECessPres.Enabled = False
            TxtSHECPres.Enabled = False
        End If
        If formcode <> "24Q" And (RecptType1 = "Non-Domestic Company" Or RecptType1 = "Foreign Institution" Or RecptType1 = "Offshore Fund" Or RecptType1 = "Banking/Financial Institution") And cmbOtherSectionCode.Text = "393(2)-17" Then 'Applied for 394(1)(b) Non Dommestic Company Not Required Surcharge Condition
            chkSurchargeCheck.Checked = False
            chkSurchargeCheck.Visible = False
            ' Unlike the 24Q branch, the surcharge boxes stay enabled here but start at 0.
            txtOtherRateSurchargeOth.Enabled = True
            TxtSurPres.Enabled = True
            txtOtherRateSurchargeOth.Text = 0
            TxtSurPres.Text = 0
        ElseIf formcode = "24Q" Then 'Applied for 194EE NRI Deductee Not Required Surcharge Calculation
            chkSurchargeCheck.Checked = False
            chkSurchargeCheck.Visible = False
            txtOtherRateSurchargeOth.Enabled = False
            TxtSurPres.Enabled = False
            txtOtherRateSurchargeOth.Text = 0
            TxtSurPres.Text = 0
        ElseIf formcode = "27Q" And gCurrentFinyear >= 2024 Then ' Applied for 206AA Non PAN Deductee
            chkSurchargeCheck.Checked = False
            chkSurchargeCheck.Visible = False
            txtOtherRateSurchargeOth.Enabled = True
            TxtSurPres.Enabled = True
        ElseIf gCurrentFinyear >= 2025 Then
            If cmbOtherSectionCode.Text <> "394(1)-7.D(a)" And cmbOtherSectionCode.Text <> "394(1)-8.D(a)" Then
                If dttempDed.Rows.Count > 0 Then
                    Dim DRSelect As DataRow() = dttempDed.Select("[DeducteeID]='" & CboDeducteeCode.SelectedValue & "'")
                    If DRSelect.Count > 0 Then
                        ' Only the first matching row is checked, so if deductee IDs are
                        ' duplicated, the row that Select returns first decides.
                        If DRSelect(0).Item("PermanentEstablishment").ToString = "N" Then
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
            ' Reached only before 2025, for example form 26Q in 2024 with a non-qualifying
            ' section, or 27Q before 2024; surcharge is then removed entirely.
            chkSurchargeCheck.Checked = False
            chkSurchargeCheck.Visible = False
            txtOtherRateSurchargeOth.Text = 0
            TxtSurPres.Text = 0
            txtOtherRateSurchargeOth.Enabled = False
            TxtSurPres.Enabled = False
        End If
    End Sub

End Class
