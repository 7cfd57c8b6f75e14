' Checks the remark picked for a transaction against the form code, the financial year or a picker
' date, and the section code, and resets the deduction rate fields that the remark implies. When a
' remark is selected, the handler stores it on ObjTransactionRevised and recalculates the rates
' with CheckRemarkRInSection194A. It then calls UpdateChallanDetailsWithRemarks, and last
' NewRemarkMessage, which clears the combo if the remark and section do not go together. The
' methods share form-level state: gCurrentFinyear, gCurrentFormCode, bPanCheck, FinY and the rate
' variables dTxRate, dSurRate, dECessRate, dShecRate and dTaxRateCheck. Option Compare Text makes
' every string = and <> in this file case-insensitive, so a typed "r" matches "R".
Option Compare Text

Imports System.Data.OleDb
Imports DataAccessLayer
Imports QUAMEFEN.modCommon

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs each time the remark selection changes. The notice below is only informational and
    ''' appears whatever the payment amount is; the zero-rate decision is made afterwards, in
    ''' CheckRemarkRInSection194A.
    ''' </summary>
    Private Sub CmbRemarks_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbRemarks.SelectedIndexChanged
        If gCurrentFinyear > 2017 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "R" And cmbOtherSectionCode.Text = "393(1)-5(ii).D(a)" Then
            ShowMessage("In case of deduction upto Rs. 50000/- in respect of interest income from deposits held by Senior Citizens u/s 80TTB of Income Tax Act. Applicable from FY 2018-19 onwards and for Section 194A.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
        ' The remark is stored before NewRemarkMessage runs, and the rates are recalculated before
        ' it runs too.
        ObjTransactionRevised.ReasonforNonDeduction = CmbRemarks.Text
        CheckRemarkRInSection194A()
        UpdateChallanDetailsWithRemarks()
        NewRemarkMessage()
    End Sub

    ''' <summary>
    ''' Acts as a list of disallowed remark and section pairs. Every branch does the same thing: it
    ''' shows one message and blanks the combo. So the ElseIf chain works like an OR of all its
    ''' conditions, and it shows at most one message per call. VB And does not short-circuit, so
    ''' every operand in a condition is evaluated.
    ''' </summary>
    Public Sub NewRemarkMessage()
        ' From 2020 on, 27EQ allows remarks D to H only with section 1088, 1089, 1086 or R.
        If gCurrentFinyear >= 2020 And gCurrentFormCode = "27EQ" And (CmbRemarks.Text = "D" Or CmbRemarks.Text = "E" Or CmbRemarks.Text = "F" Or CmbRemarks.Text = "G" Or CmbRemarks.Text = "H") And (cmbOtherSectionCode.Text <> "1088" And cmbOtherSectionCode.Text <> "1089" And cmbOtherSectionCode.Text <> "1086" And cmbOtherSectionCode.Text <> "R") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            ' The combo is reset in several ways: the text, the index, the value, and then the
            ' index again.
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf gCurrentFinyear >= 2020 And gCurrentFormCode = "27EQ" And (CmbRemarks.Text = "G" Or CmbRemarks.Text = "H") And (cmbOtherSectionCode.Text = "1088" Or cmbOtherSectionCode.Text = "1089" Or cmbOtherSectionCode.Text = "1086") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf gCurrentFinyear >= 2020 And gCurrentFormCode = "27EQ" And CmbRemarks.Text = "F" And cmbOtherSectionCode.Text = "R" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And CmbRemarks.Text = "Q" And (cmbOtherSectionCode.Text <> "393(1)-4(ii)" And cmbOtherSectionCode.Text <> "393(1)-4(ii)" And cmbOtherSectionCode.Text <> "194LBA(c)") And Not (gCurrentFinyear >= 2021 And gCurrentFormCode = "26Q" And cmbOtherSectionCode.Text = "393(1)-5(ii).D(a)") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And CmbRemarks.Text = "M" And cmbOtherSectionCode.Text <> "393(3)-5.D(b)" And cmbOtherSectionCode.Text <> "194NFT" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf gCurrentFinyear >= 2020 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "D" And cmbOtherSectionCode.Text <> "393(1)-5(ii).D(a)" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf gCurrentFinyear >= 2021 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "P" And cmbOtherSectionCode.Text <> "1029" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf gCurrentFinyear >= 2021 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "Q" And cmbOtherSectionCode.Text <> "393(1)-5(ii).D(a)" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf DateTimePicker1.Value.Date <= "01/Oct/2020" And gCurrentFormCode = "27Q" And CmbRemarks.Text = "H" And cmbOtherSectionCode.Text <> "196D(1A)" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf DateTimePicker1.Value.Date <= "01/Oct/2020" And gCurrentFormCode = "27Q" And CmbRemarks.Text = "I" And cmbOtherSectionCode.Text <> "196D(1A)" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf gCurrentFinyear >= 2021 And gCurrentFormCode = "27Q" And (CmbRemarks.Text = "I" Or CmbRemarks.Text = "J") And cmbOtherSectionCode.Text <> "393(2)-14" And cmbOtherSectionCode.Text <> "196D(1A)" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf DateTimePicker1.Value.Date <= "01/Jul/2021" And gCurrentFormCode = "26Q" And CmbRemarks.Text = "U" And (cmbOtherSectionCode.Text = "392(7)--" Or cmbOtherSectionCode.Text = "393(3)-1" Or cmbOtherSectionCode.Text = "393(3)-3" Or cmbOtherSectionCode.Text = "393(3)-1-Note 2" Or cmbOtherSectionCode.Text = "393(3)-2-Note 2" Or cmbOtherSectionCode.Text = "393(2)-9" Or cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf DateTimePicker1.Value.Date <= "01/Jul/2021" And gCurrentFormCode = "27Q" And CmbRemarks.Text = "J" And (cmbOtherSectionCode.Text = "392(7)--" Or cmbOtherSectionCode.Text = "393(2)-9" Or cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf DateTimePicker1.Value.Date <= "01/Jul/2024" And gCurrentFormCode = "27Q" And CmbRemarks.Text = "P" And cmbOtherSectionCode.Text <> "393(2)-17" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        End If
    End Sub

    ''' <summary>
    ''' Sets the actual (Act) and other (Oth) rate fields for a 26Q "393(1)-5(ii).D(a)" transaction.
    ''' Remark R with a payment of 50000 or less zeroes every rate. The same form and section with
    ''' any other remark or amount reloads the master rates, unless bPanCheck is set. Other sections
    ''' are left untouched.
    ''' </summary>
    Private Sub CheckRemarkRInSection194A()
        ' Val returns 0 for an empty or non-numeric amount, so a blank amount also counts as
        ' within the limit. For example, 40000 with R gives all zeros, while 60000 with R falls
        ' through to the reload.
        If gCurrentFinyear > 2017 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "R" And cmbOtherSectionCode.Text = "393(1)-5(ii).D(a)" And Val(TxtPaymentAmt.Text) <= 50000.0 Then
            txtOtherRateTDSAct.Text = 0
            txtOtherRateSurchargeAct.Text = 0
            txtOtherRateECAct.Text = 0
            txtOtherRateSHECAct.Text = 0

            ' The Oth fields copy the zeroed Act fields, so both rate sets stay equal.
            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
            txtOtherRateECOth.Text = txtOtherRateECAct.Text
            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
        Else
            ' The remark is not tested here, so switching away from R restores the master rate.
            ' When bPanCheck is True, no field is changed.
            If gCurrentFinyear > 2017 And gCurrentFormCode = "26Q" And cmbOtherSectionCode.Text = "393(1)-5(ii).D(a)" And bPanCheck = False Then
                Dim Rs As OleDbDataReader
                Dim dtSingle As String = "MasterOtherTaxRate"
                ' Fetches the MasterOtherTaxRate row for this section and FinY.
                Rs = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr(dtSingle, cmbOtherSectionCode.Text, SelectOption2, CStr(FinY), "", "", False, ""))
                ' The reader must be positioned on the row before the column reads below. If there
                ' is no row, HasRows is False and every Act rate is set to zero.
                Rs.Read()
                If Rs.HasRows Then
                    dTxRate = CDbl(Rs("TaxRate"))
                    dSurRate = CDbl(Rs("Surcharge"))
                    dECessRate = CDbl(Rs("EducationCess"))
                    dShecRate = CDbl(Rs("Shec"))
                    dTaxRateCheck = CDbl(Rs("TaxRate"))
                    txtOtherRateTDSAct.Text = CStr(Rs("TaxRate"))
                    ' Each IsClosed check reopens and rereads the same query, so that the next
                    ' Rs("TaxRate") read has an open reader positioned on the row.
                    If Rs.IsClosed Then
                        Rs = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr(dtSingle, cmbOtherSectionCode.Text, SelectOption2, CStr(FinY), "", "", False, ""))
                        Rs.Read()
                    End If
                    ' The raw master rate is first kept in dTxRate and dTaxRateCheck, then
                    ' overwritten with the value from GetCovid19Rates for the DateTimePicker2
                    ' date.
                    dTxRate = GetCovid19Rates(Convert.ToDouble(Rs("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Rs.IsClosed Then
                        Rs = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr(dtSingle, cmbOtherSectionCode.Text, SelectOption2, CStr(FinY), "", "", False, ""))
                        Rs.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(Rs("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Rs.IsClosed Then
                        Rs = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr(dtSingle, cmbOtherSectionCode.Text, SelectOption2, CStr(FinY), "", "", False, ""))
                        Rs.Read()
                    End If
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(Rs("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If Rs.IsClosed Then
                        Rs = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr(dtSingle, cmbOtherSectionCode.Text, SelectOption2, CStr(FinY), "", "", False, ""))
                        Rs.Read()
                    End If
                    ' The Oth TDS rate mirrors the adjusted Act rate, and the surcharge, EC and
                    ' SHEC fields take the values held in OtherSC, OtherEC and OtherSHEC after
                    ' CalcSurECSHEC runs on that rate.
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' With no master row, only the Act fields are zeroed; the Oth fields keep
                    ' their earlier values.
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                ' Closes whichever reader instance Rs refers to at this point, whether it is the
                ' first one or one reopened above.
                Rs.Close()
            End If
        End If
    End Sub

End Class
