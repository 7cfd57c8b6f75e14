' Fills and reacts to the transaction form's pick lists. The lists are the challan serials for the
' current year, form, organisation and quarter; the organisation's deductees; and the section
' code, whose change reconfigures the rate controls. The section handler clears entry controls
' with BlankControl and sets the option button, non-domestic check and surcharge boxes for the
' chosen section. It usually calls OtherSectionTaxChange, and it calls CheckRecptSur whenever the
' Try block gets that far. The option button's final visibility is stored in SelectOptionFlag.
' Option Compare Text makes every string comparison below case-insensitive, so "194a" matches Case
' "194A".
Option Compare Text

Imports System.Data.OleDb
Imports DataAccessLayer
Imports FldRight
Imports GenricClass

Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub fillchlnSerial()
        ' TQuarter maps the quarter number to a parenthesised triple, for example quarter 2 gives
        ' "(4,5,6)".
        Dim TQuarter As String
        TQuarter = ""

        If gCurrentQuarter = 1 Then
            TQuarter = "(1,2,3)"
        ElseIf gCurrentQuarter = 2 Then
            TQuarter = "(4,5,6)"
        ElseIf gCurrentQuarter = 3 Then
            TQuarter = "(7,8,9)"
        ElseIf gCurrentQuarter = 4 Then
            TQuarter = "(10,11,12)"
        ElseIf gCurrentQuarter = 0 Then
            ' Quarter 0 gets the same triple as quarter 1, and any value outside 0 to 4 leaves
            ' TQuarter empty.
            TQuarter = "(1,2,3)"
        End If
        'Fill Challan Serial No.
        Dim challanQry As String = "SELECT TOP 1  '' AS SerialNumber,'' AS ChallnID " _
               & "FROM  HeadEntryTaxDeposit " _
               & " UNION ALL SELECT DISTINCT CTR.ChallanSerial AS SerialNumber, " _
               & "HET.Challanid AS ChallnID " _
               & "FROM HeadEntryTaxDeposit HET " _
               & "INNER JOIN ChallanTranSerial CTR " _
               & "ON CTR.ChallanID=HET.Challanid " _
               & "WHERE HET.FinYear = " & FinY & " AND " _
               & "HET.FormCode ='" & Replace(formcode, "'", "''") & "' " _
               & "AND HET.Orgid = '" & Replace(My.MySettings.Default.gCurrentOrgID, "'", "''") _
               & "' AND HET.CH_Qtr = " & gCurrentQuarter & ""
        ' The query puts one blank row first, so index 0 means no challan chosen. That blank row
        ' comes from TOP 1 over HeadEntryTaxDeposit, so it exists only when that table has at
        ' least one row. Quotes in formcode and the organisation ID are doubled so they stay
        ' literal inside the SQL text. FinY and gCurrentQuarter are concatenated as they are.
        Dim dtChallanTran As DataTable = New DataTable()
        dtChallanTran = ClsDLDataManager.getTable(challanQry, True, False)
        ' If the query returns Nothing or no rows, the combo keeps its previous DataSource and
        ' selection.
        If Not IsNothing(dtChallanTran) Then
            If dtChallanTran.Rows.Count > 0 Then
                cmbChlnSerial.DataSource = dtChallanTran
                cmbChlnSerial.DisplayMember = "SerialNumber"
                cmbChlnSerial.ValueMember = "ChallnID"

                ' Index 0 is the blank row whenever the table had any rows, so no serial is
                ' preselected.
                cmbChlnSerial.SelectedIndex = 0
            End If
        End If

    End Sub

    Private Sub cmbOtherSectionCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOtherSectionCode.SelectedIndexChanged
        Try
            ' A cleared selection (-1) or an unset CheckSectionLoad leaves every control
            ' untouched.
            If cmbOtherSectionCode.SelectedIndex = -1 Then Exit Sub
            If Not CheckSectionLoad Then Exit Sub
            ' These resets run before the item-count check below, so even a one-item list
            ' re-enables the groups and toolbar and recalculates the SHEC/ecess flag.
            pnl193OptionSelect1.Visible = False
            pnl193OptionSelect.Visible = False
            Me.grpOtherSectionSelection.Enabled = True
            Me.grpOtherRateTaxDeduction.Enabled = True
            Me.grpOtherAmtTaxDeducted.Enabled = True

            setShecEcessFlag()

            ToolStrip1.Enabled = True
            Clslogger.LogInfo("Entering cmbOtherSectionCode_SelectedIndexChanged event")
            If cmbOtherSectionCode.Items.Count < 2 Then Exit Sub
            ' While the combo is still binding, SelectedValue can be the whole DataRowView rather
            ' than the ValueMember column. That text is never copied into SectionCode.
            If Not cmbOtherSectionCode.SelectedValue.ToString = "System.Data.DataRowView" Then
                transactionObject.SectionCode = cmbOtherSectionCode.SelectedValue.ToString
            End If

            ' This False is only provisional; after the Try block the flag is recomputed from
            ' btnOtherSelOption.Visible.
            SelectOptionFlag = False
            Dim reader, reader194BAP As OleDbDataReader
            ' Entry controls are cleared before the section branch sets visibility and rates, so
            ' the per-section settings below are not overwritten.
            BlankControl()
            Clslogger.LogInfo("Section Selected =" & cmbOtherSectionCode.Text)
            ' Each case opens the section's MasterOtherSectionHead row for its own code through a
            ' reader that is closed before the next step. A code with no case, such as "92A", only
            ' reaches CheckRecptSur and the 92A/92B check.
            Select Case cmbOtherSectionCode.Text
                Case "193"
                    ' For FinY 2007 or 2008 the option button is shown and OtherSectionTaxChange
                    ' is not called here. Later years hide the button and compute rates at once.
                    If ((FinY) = 2007 Or (FinY) = 2008) Then
                        btnOtherSelOption.Visible = True
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False

                        reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "193", "", "", "", "", False, ""))
                        reader.Read()
                        reader.Close()
                    Else
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "193", "", "", "", "", False, ""))
                        reader.Read()
                        reader.Close()
                        OtherSectionTaxChange()
                    End If
                Case "194"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                Case "194A"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194A", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                Case "194B"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194B", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                Case "194BB"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader194BAP = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BB", "", "", "", "", False, ""))
                    reader194BAP.Read()
                    reader194BAP.Close()
                    OtherSectionTaxChange()

                Case "194BP"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader194BAP = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BP", "", "", "", "", False, ""))
                    reader194BAP.Read()
                    reader194BAP.Close()
                    OtherSectionTaxChange()

                Case "194BAP"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader194BAP = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BAP", "", "", "", "", False, ""))
                    reader194BAP.Read()
                    reader194BAP.Close()
                    OtherSectionTaxChange()
                Case "194C"
                    ' CalcCheckbox runs only for FinY 2007 and 2008, the same years in which
                    ' section 193 shows the option button.
                    If ((FinY) = 2007 Or (FinY) = 2008) Then
                        CalcCheckbox()
                    End If
                    Dim vOption As Integer : vOption = 1
                    ' A stored option above 3 is cleared, for example "5" becomes "" while "2" is
                    ' kept. Non-numeric text makes CInt throw, which lands in the Catch.
                    If Len(SelectOption) > 0 Then
                        If CInt(SelectOption) > 3 Then
                            SelectOption = ""
                        End If
                    End If
                    ' Rates are computed directly only when FinY is 2009 or later and the picker
                    ' date is on or after 1 Oct 2009. For example, FinY 2009 with a date of 15 Sep
                    ' 2009 still shows the option button and skips OtherSectionTaxChange.
                    If ((FinY) >= 2009 And DateTimePicker1.Value >= "01-oct-2009") Then       '2009 Onwards
                        btnOtherSelOption.Visible = False
                        OtherSectionTaxChange()
                    Else
                        btnOtherSelOption.Visible = True
                    End If
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194C", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                Case "194D"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194D", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                Case "194E"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194E", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                Case "194EE"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194EE", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                Case "194F"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194F", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                Case "194G"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194G", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                Case "194H"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194H", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                ' This case does not set btnOtherSelOption.Visible, so SelectOptionFlag follows
                ' whatever visibility the button had when this case ran.
                Case "194I"
                    If ((FinY) = 2007 Or (FinY) = 2008) Then
                        CalcCheckbox()
                    End If
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194I", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                Case "194J"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194J", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                Case "194LA"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LA", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                Case "195"
                    ' Section 195 shows the option button, skips OtherSectionTaxChange, and
                    ' unlocks both surcharge boxes for manual entry.
                    btnOtherSelOption.Visible = True
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    txtOtherRateSurchargeOth.Enabled = True
                    txtOtherRateSurchargeOth.ReadOnly = False
                    TxtSurPres.Enabled = True
                    TxtSurPres.ReadOnly = False
                Case "196B"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196B", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                Case "196C"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196C", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                Case "196D"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196D", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                Case "196D(1A)"
                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196D(1A)", "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
                ' The single-letter codes share one branch and pass the combo text itself as the
                ' query key.
                Case "A", "B", "C", "D", "E", "F", "G", "H", "I"

                    btnOtherSelOption.Visible = False
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    reader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", cmbOtherSectionCode.Text, "", "", "", "", False, ""))
                    reader.Read()
                    reader.Close()
                    OtherSectionTaxChange()
            End Select

            ' CheckRecptSur runs after every branch, including codes with no matching case, as
            ' long as nothing above threw.
            CheckRecptSur()

            ' For 92A and 92B, the education-cess and SHEC rate boxes are disabled after
            ' CheckRecptSur, so this lock wins over anything that ran earlier.
            If cmbOtherSectionCode.Text = "92A" Or cmbOtherSectionCode.Text = "92B" Then
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Enabled = False
            End If

        Catch ex As Exception
            ' The error is reported and logged, and execution continues below, so the flag is
            ' still set from the button's state at the time of the failure.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

        ' The option button's visibility, set in the branch above, is the only input to
        ' SelectOptionFlag. For example, section 195 ends True and section 194 ends False.
        If btnOtherSelOption.Visible = True Then
            SelectOptionFlag = True
        Else
            SelectOptionFlag = False
        End If
        Clslogger.LogInfo("Leaving cmbOtherSectionCode_SelectedIndexChanged event")


    End Sub
    Private Sub fillDeductee()
        Dim dtDeducteeType As DataTable
        Try
            Clslogger.LogInfo("Entering fillDeductee Procedure")
            dtDeducteeType = New DataTable
            Dim RecType As String
            ' Form 24Q asks for record types "0,2" and every other form asks for "0,1". Because of
            ' Option Compare Text, "24q" also counts as 24Q.
            RecType = IIf(formcode = "24Q", "0,2", "0,1")
            Dim QueryDeduName As String
            QueryDeduName = ClsDLDataManager.ReturnQueryStr("DeducteeType", RecType, My.Settings.gCurrentOrgID, "", "", "", False, "")
            dtDeducteeType = ClsDLDataManager.getTable(QueryDeduName, True, False)

            ' Sorting the DefaultView and copying it with ToTable yields a table already ordered
            ' by FirstName. Rows(0) is therefore the alphabetically first deductee. A Nothing
            ' result throws here and goes to the Catch.
            dtDeducteeType.DefaultView.Sort = "FirstName"
            dtDeducteeType = dtDeducteeType.DefaultView.ToTable

            ' The query is rebuilt with the same arguments only so it can be logged.
            QueryDeduName = ClsDLDataManager.ReturnQueryStr("DeducteeType", RecType, My.Settings.gCurrentOrgID, "", "", "", False, "")
            Clslogger.LogInfo("Query is" & vbCrLf & QueryDeduName)
            If dtDeducteeType.Rows.Count > 0 Then
                ' All three combos are bound to the same sorted table and show code, name and PAN
                ' of the same rows. The name combo's value is RecptType rather than the ID.
                CboDeducteeCode.DataSource = dtDeducteeType
                CboDeducteeCode.DisplayMember = "DeducteeCode"
                CboDeducteeCode.ValueMember = "Deducteeid"


                CboDeDeducteeName.DataSource = dtDeducteeType
                CboDeDeducteeName.DisplayMember = "FirstName"
                CboDeDeducteeName.ValueMember = "RecptType"


                CboDeducteePAN.DataSource = dtDeducteeType
                CboDeducteePAN.DisplayMember = "PAN"
                CboDeducteePAN.ValueMember = "DeducteeID"


                CboDeducteeCode.SelectedValue = dtDeducteeType.Rows(0).Item("DeducteeID")

                ' An empty saved G_DeducteeID falls back to the first sorted row's ID. Otherwise
                ' the saved ID is used for both the transaction and the code combo.
                If Len(My.Settings.G_DeducteeID.ToString) < 1 Then
                    transactionObject.Deducteeid = dtDeducteeType.Rows(0).Item("DeducteeID")
                    CboDeducteeCode.SelectedValue = dtDeducteeType.Rows(0).Item("DeducteeID")
                Else
                    transactionObject.Deducteeid = My.Settings.G_DeducteeID
                    CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID
                End If

                ' Only a row whose Deducteeid text equals the saved setting fills the PAN label on
                ' FrmTabMaster, the combo texts and the recipient type, and then calls
                ' loadSection. If no row matches, loadSection is not called from here.
                For Each dtrow As DataRow In dtDeducteeType.Rows
                    If dtrow!Deducteeid.ToString = My.Settings.G_DeducteeID Then
                        FrmTabMaster.LblDeducteesPAN.Text = dtrow!PAN.ToString
                        CboDeducteeCode.Text = dtrow!DeducteeCode.ToString
                        CboDeDeducteeName.Text = dtrow!FirstName.ToString
                        ' Val returns 0 for empty or non-numeric RecptType text, so GetRecptType
                        ' always receives an integer.
                        txtRecptType.Text = RepientType.GetRecptType(CInt(Val(dtrow!RecptType.ToString)))
                        RecptType1 = txtRecptType.Text
                        loadSection()
                    End If
                Next
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        ' The leaving entry is written even after an exception, because it sits outside the Try.
        Clslogger.LogInfo("Leaving fillDeductee Procedure")
    End Sub

End Class
