' Two remark-code rules for the withholding-section entry form, driven by the form code
' (gCurrentFormCode), financial year (gCurrentFinyear), chosen remark (CmbRemarks) and section
' (cmbOtherSectionCode). NewRemarkMessage rejects a remark that does not fit the section, shows a
' message and clears the remark selection. CheckRemarkRInSection194A fills the actual and other
' rate boxes for section 194A, either with zeros or with master-table rates. Option Compare Text
' makes every string "=" and "<>" here case-insensitive, so a remark typed as "d" is tested the
' same as "D".
Option Compare Text

Imports System.Data.OleDb
Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The first branch whose whole condition holds shows one message, resets the remark box and
    ''' returns, so later branches are never reached; if none matches, the remark is kept. Each
    ''' branch uses And/Or, not AndAlso/OrElse, so every part of a condition is evaluated even when
    ''' an earlier part is already False.
    ''' </summary>
    Public Sub NewRemarkMessage()
        ' Under 27EQ, remarks D to H pass this test only for sections O, P, Q and R; any other
        ' section is rejected here before the narrower 27EQ checks below are reached.
        If gCurrentFinyear >= 2020 And gCurrentFormCode = "27EQ" And (CmbRemarks.Text = "D" Or CmbRemarks.Text = "E" Or CmbRemarks.Text = "F" Or CmbRemarks.Text = "G" Or CmbRemarks.Text = "H") And (cmbOtherSectionCode.Text <> "O" And cmbOtherSectionCode.Text <> "P" And cmbOtherSectionCode.Text <> "Q" And cmbOtherSectionCode.Text <> "R") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            ' The same four-step reset ends every branch: clear the text, select the first item,
            ' clear the selected value, then set the index from a lookup of 0 in the item list.
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Return
        ElseIf gCurrentFinyear >= 2020 And gCurrentFormCode = "27EQ" And (CmbRemarks.Text = "G" Or CmbRemarks.Text = "H") And (cmbOtherSectionCode.Text = "O" Or cmbOtherSectionCode.Text = "P" Or cmbOtherSectionCode.Text = "Q") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Return
        ElseIf gCurrentFinyear >= 2020 And gCurrentFormCode = "27EQ" And CmbRemarks.Text = "F" And cmbOtherSectionCode.Text = "R" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Return
        ElseIf gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And CmbRemarks.Text = "O" And (cmbOtherSectionCode.Text <> "194LBA(a)" And cmbOtherSectionCode.Text <> "194LBA(b)" And cmbOtherSectionCode.Text <> "194LBA(c)") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Return
        ElseIf gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And CmbRemarks.Text = "M" And cmbOtherSectionCode.Text <> "194NF" And cmbOtherSectionCode.Text <> "194NFT" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Return
        ElseIf gCurrentFinyear >= 2020 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "D" And Not cmbOtherSectionCode.Text = "194A" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Return
        ElseIf gCurrentFinyear >= 2021 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "P" And Not cmbOtherSectionCode.Text = "194" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Return
        ElseIf gCurrentFinyear >= 2021 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "Q" And Not cmbOtherSectionCode.Text = "194A" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Return
        ElseIf Date.Compare(DateTimePicker1.Value.Date, CDate("01/Oct/2020")) <= 0 And gCurrentFormCode = "27Q" And CmbRemarks.Text = "H" And Not cmbOtherSectionCode.Text = "196D(1A)" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Return
        ElseIf Date.Compare(DateTimePicker1.Value.Date, CDate("01/Oct/2020")) <= 0 And gCurrentFormCode = "27Q" And CmbRemarks.Text = "I" And Not cmbOtherSectionCode.Text = "196D(1A)" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Return
        ElseIf gCurrentFinyear >= 2021 And gCurrentFormCode = "27Q" And (CmbRemarks.Text = "I" Or CmbRemarks.Text = "J") And Not cmbOtherSectionCode.Text = "196D" And Not cmbOtherSectionCode.Text = "196D(1A)" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Return
        ElseIf Date.Compare(DateTimePicker1.Value.Date, CDate("01/Jul/2021")) <= 0 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "U" And (cmbOtherSectionCode.Text = "192A" Or cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BB" Or cmbOtherSectionCode.Text = "194BP" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194LBC" Or cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Return
        ElseIf Date.Compare(DateTimePicker1.Value.Date, CDate("01/Jul/2021")) <= 0 And gCurrentFormCode = "27Q" And CmbRemarks.Text = "J" And (cmbOtherSectionCode.Text = "192A" Or cmbOtherSectionCode.Text = "194LBC" Or cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Return
        ElseIf Date.Compare(DateTimePicker1.Value.Date, CDate("01/Jul/2024")) <= 0 And gCurrentFormCode = "27Q" And CmbRemarks.Text = "P" And Not cmbOtherSectionCode.Text = "195" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Return
        End If
    End Sub


    ''' <summary>
    ''' Sets the four actual-rate boxes, and in some cases the other-rate boxes, for section 194A on
    ''' form 26Q. It uses zero rates for remark R on small amounts and master-table rates otherwise.
    ''' When neither condition holds, for example when bPanCheck is True, no box is changed.
    ''' </summary>
    Private Sub CheckRemarkRInSection194A()
        ' Val reads only the leading number, so an empty or non-numeric amount gives 0 and passes
        ' the <= 50000 test. Remark R with 50001 fails this test and falls through to the normal
        ' rate lookup.
        If gCurrentFinyear > 2017 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "R" And cmbOtherSectionCode.Text = "194A" And Val(TxtPaymentAmt.Text) <= 50000 Then
            ' Every rate is zeroed, and the other-rate boxes are copied from the actual boxes so
            ' both sets show 0.
            txtOtherRateTDSAct.Text = 0
            txtOtherRateSurchargeAct.Text = 0
            txtOtherRateECAct.Text = 0
            txtOtherRateSHECAct.Text = 0
            txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
            txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
            txtOtherRateECOth.Text = txtOtherRateECAct.Text
            txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
        Else
            ' The master-rate lookup runs only when the PAN flag is False. Any remark other than
            ' the zero-rate case above can reach it.
            If gCurrentFinyear > 2017 And gCurrentFormCode = "26Q" And cmbOtherSectionCode.Text = "194A" And bPanCheck = False Then
                ' The query picks the master row for the chosen section, using SelectOption2 and
                ' FinY.
                Dim DROtherRateNormal As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                DROtherRateNormal.Read()
                ' Read is called before HasRows is checked; when the table has no row for the
                ' section, the Else below zeroes the actual rates instead.
                If DROtherRateNormal.HasRows = True Then
                    ' dSurRate, dECessRate and dShecRate keep the raw master values. The surcharge
                    ' and cess text boxes are filled from CalcSurECSHEC further down.
                    dTxRate = CDbl(DROtherRateNormal.Item("TaxRate"))
                    dSurRate = CDbl(DROtherRateNormal.Item("Surcharge"))
                    dECessRate = CDbl(DROtherRateNormal.Item("EducationCess"))
                    dShecRate = CDbl(DROtherRateNormal.Item("Shec"))
                    dTaxRateCheck = CDbl(DROtherRateNormal.Item("TaxRate"))

                    txtOtherRateTDSAct.Text = DROtherRateNormal.Item("TaxRate")
                    ' Before each later read of TaxRate, the reader is reopened and advanced if it
                    ' has been closed, so the Item access still has a current row.
                    If DROtherRateNormal.IsClosed = True Then DROtherRateNormal = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : DROtherRateNormal.Read()
                    ' The master rate is passed through GetCovid19Rates with the second picker's
                    ' date, overwriting the raw values stored in dTxRate and dTaxRateCheck just
                    ' above. The text box gets the same adjusted rate.
                    dTxRate = GetCovid19Rates(Convert.ToDouble(DROtherRateNormal.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If DROtherRateNormal.IsClosed = True Then DROtherRateNormal = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : DROtherRateNormal.Read()
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(DROtherRateNormal.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If DROtherRateNormal.IsClosed = True Then DROtherRateNormal = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : DROtherRateNormal.Read()
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(DROtherRateNormal.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If DROtherRateNormal.IsClosed = True Then DROtherRateNormal = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, "")) : DROtherRateNormal.Read()
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    ' CalcSurECSHEC works from the adjusted TDS rate and leaves its results in
                    ' OtherSC, OtherEC and OtherSHEC. Those are read straight after the call, so
                    ' it must run first.
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' With no master row, only the actual-rate boxes are zeroed. The other-rate
                    ' boxes keep whatever they held before.
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                ' The reader is closed on both paths, whether or not a row was found.
                DROtherRateNormal.Close()
            End If
        End If
    End Sub

End Class
