' Fills the transaction form's challan-serial and deductee pickers from the database and reacts
' when the user picks a tax section. fillchlnSerial and fillDeductee bind combos to query results
' scoped by financial year, form code or deductee type, and the current organisation from
' settings. The section handler resets the entry controls, sets the option button per section and,
' for most sections, hands off to OtherSectionTaxChange. Option Compare Text makes every string
' comparison here case-insensitive, including the section Select Case, the "24Q" test and the
' saved deductee ID match.
Option Compare Text
Imports DataAccessLayer
Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Loads the challan serial combo with the challans whose month falls in the current quarter,
    ''' for the current financial year, form code and organisation, with an empty row first.
    ''' </summary>
    Private Sub fillchlnSerial()
        ' Quarter number maps to a parenthesised month list; for example quarter 2 gives
        ' "(4,5,6)", so the query ends with ChallanMonth IN((4,5,6)).
        Dim ChallnMon = ""
        If gCurrentQuarter = 1 Then
            ChallnMon = "(1,2,3)"
        ElseIf gCurrentQuarter = 2 Then
            ChallnMon = "(4,5,6)"
        ElseIf gCurrentQuarter = 3 Then
            ChallnMon = "(7,8,9)"
        ElseIf gCurrentQuarter = 4 Then
            ChallnMon = "(10,11,12)"
        ElseIf gCurrentQuarter = 0 Then
            ChallnMon = "(1,2,3)"
        End If

        ' The first UNION ALL branch adds one row with an empty serial and ID, so the list starts
        ' blank. It yields that row only when HeadEntryTaxDepositRevised holds at least one row.
        ' FinY is inserted unquoted as a number, and the text values have single quotes doubled so
        ' they stay inside their SQL literals.
        Dim CmdstrVamt As String = "SELECT TOP 1  '' AS SerialNumber,'' AS ChallnID FROM HeadEntryTaxDepositRevised UNION ALL SELECT CTR.ChallanSerial AS SerialNumber, HET.Challanid AS ChallnID FROM HeadEntryTaxDepositRevised HET INNER JOIN ChallanTranSerialRevised CTR ON CTR.ChallanID=HET.Challanid WHERE HET.FinYear = " & FinY & " AND HET.FormCode ='" & Replace(formcode, "'", "''") & "' AND HET.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND HET.ChallanMonth IN" & "" & "(" & ChallnMon & ")"

        Dim dt As New DataTable
        dt = ClsDLDataManager.getTable(CmdstrVamt, True, False)

        ' The combo is rebound only when the query returns rows; otherwise it keeps whatever data
        ' source it already had.
        If Not IsNothing(dt) Then
            If dt.Rows.Count > 0 Then
                cmbChlnSerial.DataSource = dt
                cmbChlnSerial.DisplayMember = "SerialNumber"
                cmbChlnSerial.ValueMember = "ChallnID"
                ' Index 0 is the blank row from the first UNION branch, so no real challan is
                ' selected until the user picks one.
                cmbChlnSerial.SelectedIndex = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs whenever the section selection changes. It resets the entry controls and sets the
    ''' option button's visibility for the chosen section. For most sections it then lets
    ''' OtherSectionTaxChange do the rate work, and it ends by recording whether an option must
    ''' still be chosen.
    ''' </summary>
    Private Sub cmbOtherSectionCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOtherSectionCode.SelectedIndexChanged
        Try
            ' These early exits, and the one below for a short list, leave the sub before
            ' SelectOptionFlag is recomputed at the end, so the flag keeps its previous value.
            If cmbOtherSectionCode.SelectedIndex = -1 Then Exit Sub
            If CheckSectionLoad = False Then Exit Sub
            ' Every valid selection first hides both 193 option panels and re-enables the rate,
            ' amount and section groups and the toolbar.
            pnl193OptionSelect1.Visible = False
            pnl193OptionSelect.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            setShecEcessFlag()
            ToolStrip1.Enabled = True

            Clslogger.LogInfo("Entering cmbOtherSectionCode_SelectedIndexChanged event")
            ' Exit Sub inside the Try leaves the whole sub, so the SelectOptionFlag update after
            ' End Try does not run for a list with fewer than two items.
            If cmbOtherSectionCode.Items.Count < 2 Then
                Exit Sub
            Else

                ' While the combo is still being bound, SelectedValue can be the DataRowView row
                ' itself, whose ToString is its type name; that value is not stored as the section
                ' code.
                If cmbOtherSectionCode.SelectedValue.ToString <> "System.Data.DataRowView" Then
                    transactionObject.SectionCode = cmbOtherSectionCode.SelectedValue.ToString
                End If
                ' Cleared before the controls are blanked and recomputed from the option button's
                ' visibility after the Try.
                SelectOptionFlag = False
                BlankControl()
                Dim dr As OleDb.OleDbDataReader
                Dim dr1 As OleDb.OleDbDataReader
                Clslogger.LogInfo("Section Selected =" & cmbOtherSectionCode.Text)
                ' Matching is case-insensitive under Option Compare Text. A code with no Case,
                ' such as 92A, runs no lookup, does not call OtherSectionTaxChange and leaves the
                ' option button as it was.
                Select Case cmbOtherSectionCode.Text
                    Case "193"
                        ' For 193 in financial years 2007 and 2008 the option button is shown and
                        ' OtherSectionTaxChange is not called here. Later years hide the button
                        ' and call it.
                        If FinY = 2007 Or FinY = 2008 Then
                            btnOtherSelOption.Visible = True
                            lblNonDomesticCheck.Visible = False
                            chkNonDomesticCheck.Visible = False
                            'getting other section head on the basis of section code & assessment year
                            dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "193", "", "", "", "", False, "")) 'getting other section records for all other section head
                            dr.Read()

                            dr.Close()
                        Else
                            btnOtherSelOption.Visible = False
                            lblNonDomesticCheck.Visible = False
                            chkNonDomesticCheck.Visible = False
                            dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "193", "", "", "", "", False, "")) 'getting other section records for all other section head
                            dr.Read()

                            dr.Close()
                            OtherSectionTaxChange()
                        End If
                    Case "194"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()

                        dr.Close()
                        OtherSectionTaxChange()

                    Case "194A"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194A", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()

                        dr.Close()
                        OtherSectionTaxChange()

                    Case "194B"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194B", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()

                        dr.Close()
                        OtherSectionTaxChange()

                    Case "194BA"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr1 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BA", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr1.Read()

                        dr1.Close()
                        OtherSectionTaxChange()

                    Case "194BB"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr1 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BB", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr1.Read()

                        dr1.Close()
                        OtherSectionTaxChange()

                    Case "194BP"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr1 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BP", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr1.Read()

                        dr1.Close()
                        OtherSectionTaxChange()

                    Case "194BAP"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr1 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194BAP", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr1.Read()

                        dr1.Close()
                        OtherSectionTaxChange()

                    ' 194C shows the option button, without calling OtherSectionTaxChange, unless
                    ' both the year and the transaction date are past the cut-off below.
                    Case "194C"
                        If FinY = 2007 Or FinY = 2008 Then
                            CalcCheckbox()
                        End If

                        ' A leftover option number above 3 is cleared for this section; for
                        ' example SelectOption "5" becomes "" while "2" is kept.
                        If Len(SelectOption) > 0 Then
                            If CInt(SelectOption) > 3 Then
                                SelectOption = ""
                            End If
                        End If

                        ' Both conditions must hold: FinY 2009 with a date of 15-Sep-2009 takes
                        ' the Else branch and shows the button. FinY 2009 with 01-Oct-2009 hides
                        ' it and recalculates at once.
                        If FinY >= 2009 And DateTimePicker1.Value >= CDate("01-oct-2009") Then
                            btnOtherSelOption.Visible = False
                            OtherSectionTaxChange()
                        Else
                            btnOtherSelOption.Visible = True
                        End If
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194C", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()

                        dr.Close()

                    Case "194D"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194D", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()

                        dr.Close()
                        OtherSectionTaxChange()

                    Case "194E"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194E", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()

                        dr.Close()
                        OtherSectionTaxChange()

                    Case "194EE"

                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194EE", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()

                        dr.Close()
                        OtherSectionTaxChange()

                    Case "194F"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194F", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()

                        dr.Close()
                        OtherSectionTaxChange()

                    Case "194G"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194G", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()

                        dr.Close()
                        OtherSectionTaxChange()

                    Case "194H"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194H", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()

                        dr.Close()
                        OtherSectionTaxChange()

                    ' Unlike the other cases, 194I leaves btnOtherSelOption's visibility
                    ' unchanged, so SelectOptionFlag after the Try follows what the previously
                    ' selected section set.
                    Case "194I"
                        If FinY = 2007 Or FinY = 2008 Then
                            CalcCheckbox()
                        End If
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194I", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()

                        dr.Close()
                        OtherSectionTaxChange()

                    Case "194J"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194J", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()

                        dr.Close()
                        OtherSectionTaxChange()

                    Case "194LA"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LA", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()

                        dr.Close()
                        OtherSectionTaxChange()

                    ' 195 shows the option button, does not call OtherSectionTaxChange, and makes
                    ' both surcharge fields editable.
                    Case "195"
                        btnOtherSelOption.Visible = True
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()

                        dr.Close()
                        txtOtherRateSurchargeOth.Enabled = True
                        txtOtherRateSurchargeOth.ReadOnly = False
                        TxtSurPres.Enabled = True
                        TxtSurPres.ReadOnly = False
                    Case "196B"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196B", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()
                        dr.Close()
                        OtherSectionTaxChange()

                    Case "196C"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196C", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()
                        dr.Close()
                        OtherSectionTaxChange()

                    Case "196D"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196D", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()
                        dr.Close()
                        OtherSectionTaxChange()

                    Case "196D(1A)"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "196D(1A)", "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()
                        dr.Close()
                        OtherSectionTaxChange()
                    ' Single-letter section codes share one branch and pass the combo text itself
                    ' as the head key.
                    Case "A", "B", "C", "D", "E", "F", "G", "H", "I"
                        btnOtherSelOption.Visible = False
                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                        dr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", cmbOtherSectionCode.Text, "", "", "", "", False, "")) 'getting other section records for all other section head
                        dr.Read()
                        dr.Close()
                        OtherSectionTaxChange()

                End Select
            End If
            ' Runs for every section that got past the item-count check, whether or not a Case
            ' matched.
            CheckRecptSur()
            ' Placed after CheckRecptSur and the Select, so for 92A and 92B the education cess
            ' fields end up disabled whatever those steps set.
            If cmbOtherSectionCode.Text = "92A" Or cmbOtherSectionCode.Text = "92B" Then
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Enabled = False
            End If
        Catch ex As Exception
            ' Any failure in the section handling is reported and logged. Control then continues
            ' below, so SelectOptionFlag is still recomputed from the button's state at that
            ' point.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        ' SelectOptionFlag mirrors the option button: true means the chosen section still needs an
        ' option picked through that button.
        If btnOtherSelOption.Visible = True Then
            SelectOptionFlag = True
        Else
            SelectOptionFlag = False
        End If
        Clslogger.LogInfo("Leaving cmbOtherSectionCode_SelectedIndexChanged event")
    End Sub
    ''' <summary>
    ''' Binds the deductee code, name and PAN combos to the organisation's deductees of the form's
    ''' types. It selects either the saved deductee from settings or the first deductee by name. For
    ''' the saved deductee it fills the PAN label, the recipient type and the section list.
    ''' </summary>
    Private Sub fillDeductee()
        Dim dt As DataTable
        Dim cmdstrVamt As String

        Try
            Clslogger.LogInfo("Entering fillDeductee Procedure")
            dt = New DataTable
            Dim DeducteeType As String
            ' Form 24Q passes "0,2" as the deductee type filter and every other form passes "0,1";
            ' the comparison with "24Q" is case-insensitive.
            DeducteeType = IIf(formcode = "24Q", "0,2", "0,1")
            dt = ClsDLDataManager.getTable(ClsDLDataManager.ReturnQueryStr("DeducteeType", DeducteeType, My.Settings.gCurrentOrgID, "", "", "", False, ""), True, False)
            ' Sorting through DefaultView and copying with ToTable gives a new table already in
            ' FirstName order, so the first row is the alphabetically first deductee.
            dt.DefaultView.Sort = "FirstName"
            dt = dt.DefaultView.ToTable
            ' The same query string is built again only so it can be written to the log.
            cmdstrVamt = ClsDLDataManager.ReturnQueryStr("DeducteeType", DeducteeType, My.Settings.gCurrentOrgID, "", "", "", False, "")
            Clslogger.LogInfo("Query is" & vbCrLf & cmdstrVamt)

            If dt.Rows.Count > 0 Then

                ' All three combos share the one sorted table, so a row's code, name and PAN sit
                ' at the same position in each list.
                CboDeducteeCode.DataSource = dt
                CboDeducteeCode.DisplayMember = "DeducteeCode"
                CboDeducteeCode.ValueMember = "Deducteeid"

                CboDeDeducteeName.DataSource = dt
                CboDeDeducteeName.DisplayMember = "FirstName"
                ' The name combo's value is the recipient type, not the deductee ID, unlike the
                ' code and PAN combos.
                CboDeDeducteeName.ValueMember = "RecptType"

                CboDeducteePAN.DataSource = dt
                CboDeducteePAN.DisplayMember = "PAN"
                CboDeducteePAN.ValueMember = "DeducteeID"
                ' The first row is selected up front; the branch below then either keeps it or
                ' moves to the saved deductee.
                CboDeducteeCode.SelectedValue = dt.Rows(0).Item("DeducteeID")
                ' With no saved deductee ID, the transaction takes the first deductee in name
                ' order; otherwise the saved ID is used for both the transaction and the code
                ' combo.
                If Len(My.Settings.G_DeducteeID.ToString) < 1 Then
                    transactionObject.Deducteeid = dt.Rows(0).Item("DeducteeID")
                    CboDeducteeCode.SelectedValue = dt.Rows(0).Item("DeducteeID")
                Else
                    transactionObject.Deducteeid = My.Settings.G_DeducteeID
                    CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID
                End If

                ' Scans every row for the saved ID, compared as text and case-insensitively. If no
                ' row matches, the PAN label, recipient type and sections are not refreshed here.
                For Each dr As DataRow In dt.Rows
                    If dr("Deducteeid").ToString = My.Settings.G_DeducteeID Then
                        FrmTabMaster.LblDeducteesPAN.Text = dr("PAN").ToString
                        CboDeducteeCode.Text = dr("DeducteeCode").ToString
                        CboDeDeducteeName.Text = dr("FirstName").ToString
                        ' Val turns the stored recipient type into a number, giving 0 for text
                        ' that does not start with digits, before RepientType maps it to display
                        ' text.
                        txtRecptType.Text = RepientType.GetRecptType(CInt(Val(dr("RecptType").ToString)))
                        RecptType1 = txtRecptType.Text
                        ' Sections are reloaded only after the recipient type is set, and once for
                        ' each row that matches the saved ID.
                        loadSection()
                    End If
                Next
            End If
        Catch ex As Exception
            ' A failure while loading deductees is reported and logged, and the combos keep
            ' whatever binding they had reached.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        Clslogger.LogInfo("Leaving fillDeductee Procedure")
    End Sub
End Class
