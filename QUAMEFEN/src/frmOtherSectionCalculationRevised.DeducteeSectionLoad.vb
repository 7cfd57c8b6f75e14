' Loads the deductee list for the current organisation into three combo boxes (code, name and
' PAN), picks the deductee saved in My.Settings.G_DeducteeID or else the first one alphabetically,
' then refreshes receipt type, rates and challan data for that deductee. loadSection reads the
' section code and option of the deductee's latest transaction under the chosen challan, checks
' the matching radio button and may press the OK button. The LoadType flag must be True while the
' combos are bound so the name combo's change handler stays quiet, and LoadDedNameData is then
' called once explicitly. Option Compare Text makes every string comparison here case-insensitive,
' so "1a" matches "1A".
Option Compare Text
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fills and binds the deductee combos. All three share one DataTable, and each exposes a
    ''' different column as its value. The name combo's value is RecptType, which LoadDedNameData
    ''' turns into the receipt-type text.
    ''' </summary>
    Private Sub fillDeductee()
        Try
            Clslogger.LogInfo("Entering fillDeductee Procedure")
            Dim dtDeductee As New DataTable
            Dim strQuery, deducteetype As String
            Dim type As Boolean
            Dim row As DataRow
            ' 24Q asks the query for deductee types "0,2"; every other form code asks for "0,1".
            deducteetype = IIf(formcode = "24Q", "0,2", "0,1")
            Dim qstr As String = ClsDLDataManager.ReturnQueryStr("DeducteeType", deducteetype, My.Settings.gCurrentOrgID, , , , True, GlobalRevisedFunction.RevisedQtr)
            dtDeductee = ClsDLDataManager.getTable(qstr, True, type)
            dtDeductee.DefaultView.Sort = "FirstName"
            ' ToTable returns a copy in the view's sort order, so Rows(0) below is the first
            ' deductee by FirstName.
            dtDeductee = dtDeductee.DefaultView.ToTable

            strQuery = ClsDLDataManager.ReturnQueryStr("DeducteeType", deducteetype, My.Settings.gCurrentOrgID, , , , True, GlobalRevisedFunction.RevisedQtr)
            Clslogger.LogInfo("Query is" & vbCrLf & strQuery)

            If dtDeductee.Rows.Count > 0 Then
                ' While LoadType is True, CboDeDeducteeName_SelectedIndexChanged skips
                ' LoadDedNameData, so the binding below does not run it part-way through.
                LoadType = True
                CboDeducteeCode.DataSource = dtDeductee
                CboDeducteeCode.DisplayMember = "DeducteeCode"
                CboDeducteeCode.ValueMember = "Deducteeid"
                CboDeDeducteeName.DataSource = dtDeductee
                CboDeDeducteeName.DisplayMember = "FirstName"
                CboDeDeducteeName.ValueMember = "RecptType"
                LoadDedCodeData()
                CboDeducteePAN.DataSource = dtDeductee
                CboDeducteePAN.DisplayMember = "PAN"
                CboDeducteePAN.ValueMember = "DeducteeID"
                CboDeducteeCode.SelectedValue = dtDeductee.Rows(0).Item("DeducteeID")
                ' An empty saved ID falls back to the first sorted row. Otherwise the saved ID
                ' drives both the transaction object and the code combo.
                If Len(My.Settings.G_DeducteeID.ToString) < 1 Then
                    transactionObject.Deducteeid = dtDeductee.Rows(0).Item("DeducteeID")
                    CboDeducteeCode.SelectedValue = dtDeductee.Rows(0).Item("DeducteeID")
                Else
                    transactionObject.Deducteeid = My.Settings.G_DeducteeID
                    CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID
                End If
                ' Called directly because the change handler was suppressed during binding.
                LoadDedNameData()

                LoadType = False
                ' Only a row whose ID equals the saved ID (compared as text) fills the code, name
                ' and receipt type and loads its section. When the saved ID was empty, no row
                ' normally matches and no section is loaded.
                For Each row In dtDeductee.Rows
                    If row.Item("Deducteeid").ToString = My.Settings.G_DeducteeID Then
                        CboDeducteeCode.Text = row.Item("DeducteeCode").ToString
                        CboDeDeducteeName.Text = row.Item("FirstName").ToString
                        txtRecptType.Text = RepientType.GetRecptType(Val(row.Item("RecptType").ToString))
                        RecptType1 = txtRecptType.Text
                        loadSection()
                    End If
                Next
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        ' Runs after the Try block, so it is logged on both success and failure.
        Clslogger.LogInfo("Leaving fillDeductee Procedure For Revised Form")
    End Sub

    ''' <summary>
    ''' Saves the selected deductee as the default, then finds the section and option of its newest
    ''' transaction for the selected challan and form code. If no row comes back, sectioncode and
    ''' Optioncode keep whatever values they held before.
    ''' </summary>
    Private Sub loadSection()
        Dim Dtsec As New DataTable
        Dim strquery As String
        ' Must come before the query, because the subquery reads the saved setting instead of the
        ' combo.
        My.Settings.G_DeducteeID = CboDeducteeCode.SelectedValue
        My.Settings.Save()
        Dim type As Boolean
        If Not IsNothing(cmbChlnSerial.SelectedValue) Then
            ' Single quotes in each value are doubled before being concatenated. The subquery
            ' limits rows to the deductee's latest dateTaxDeducted for this form code.
            strquery = "Select sectionCode,Option1 from DeducteetransactionsRevised where challanid = '" & Replace(Convert.ToString(cmbChlnSerial.SelectedValue), "'", "''") & "' and deducteeid='" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "' and formcode = '" & Replace(formcode, "'", "''") & "' and dateTaxDeducted = (Select distinct top 1 dateTaxDeducted from DeducteetransactionsRevised where deducteeid='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "' and formcode = '" & Replace(formcode, "'", "''") & "' order by dateTaxDeducted desc) order by dateTaxDeducted desc"
            Dtsec = ClsDLDataManager.getTable(strquery, True, type)
        End If
        If Dtsec.Rows.Count > 0 Then
            sectioncode = Dtsec.Rows(0).Item(0)
            ' A NULL option becomes "", and the next line turns an empty option into "0", so
            ' option "0" means none was recorded.
            Optioncode = IIf(IsDBNull(Dtsec.Rows(0).Item(1)), "", Dtsec.Rows(0).Item(1))
            If Len(Optioncode) < 1 Then Optioncode = "0"
            ' When opened from a transaction, the section comes from TrnSectionCode, but the
            ' option still comes from the query.
            If FromTransaction = True Then
                sectioncode = TrnSectionCode
            Else

            End If
            cmbOtherSectionCode.SelectedValue = sectioncode
        End If
        ' Uses the combo's current value, so it still runs when the query returned nothing.
        Select Case cmbOtherSectionCode.SelectedValue
            Case "193"
                ' Options 1, 1A, 2 and 2A select RadioButton1; 3 and 3A select RadioButton2; any
                ' other option leaves both unchanged.
                If Optioncode = "1" Or Optioncode = "1A" Or Optioncode = "2" Or Optioncode = "2A" Then
                    RadioButton1.Checked = True
                ElseIf Optioncode = "3" Or Optioncode = "3A" Then
                    RadioButton2.Checked = True
                End If
            Case "94C"
                ' This mapping applies only to financial years before 2010. Options 1–10 map to
                ' RadioButton1–10, and 11–20 map to the same buttons again, so "14A" checks
                ' RadioButton4.
                If gCurrentFinyear < CInt("2010") Then
                    If Optioncode = "1" Or Optioncode = "1A" Then
                        RadioButton1.Checked = True
                    ElseIf Optioncode = "2" Or Optioncode = "2A" Then
                        RadioButton2.Checked = True
                    ElseIf Optioncode = "3" Or Optioncode = "3A" Then
                        RadioButton3.Checked = True
                    ElseIf Optioncode = "4" Or Optioncode = "4A" Then
                        RadioButton4.Checked = True
                    ElseIf Optioncode = "5" Or Optioncode = "5A" Then
                        RadioButton5.Checked = True
                    ElseIf Optioncode = "6" Or Optioncode = "6A" Then
                        RadioButton6.Checked = True
                    ElseIf Optioncode = "7" Or Optioncode = "7A" Then
                        RadioButton7.Checked = True
                    ElseIf Optioncode = "8" Or Optioncode = "8A" Then
                        RadioButton8.Checked = True
                    ElseIf Optioncode = "9" Or Optioncode = "9A" Then
                        RadioButton9.Checked = True
                    ElseIf Optioncode = "10" Or Optioncode = "10A" Then
                        RadioButton10.Checked = True
                    ElseIf Optioncode = "11" Or Optioncode = "11A" Then
                        RadioButton1.Checked = True
                    ElseIf Optioncode = "12" Or Optioncode = "12A" Then
                        RadioButton2.Checked = True
                    ElseIf Optioncode = "13" Or Optioncode = "13A" Then
                        RadioButton3.Checked = True
                    ElseIf Optioncode = "14" Or Optioncode = "14A" Then
                        RadioButton4.Checked = True
                    ElseIf Optioncode = "15" Or Optioncode = "15A" Then
                        RadioButton5.Checked = True
                    ElseIf Optioncode = "16" Or Optioncode = "16A" Then
                        RadioButton6.Checked = True
                    ElseIf Optioncode = "17" Or Optioncode = "17A" Then
                        RadioButton7.Checked = True
                    ElseIf Optioncode = "18" Or Optioncode = "18A" Then
                        RadioButton8.Checked = True
                    ElseIf Optioncode = "19" Or Optioncode = "19A" Then
                        RadioButton9.Checked = True
                    ElseIf Optioncode = "20" Or Optioncode = "20A" Then
                        RadioButton10.Checked = True
                    End If
                End If


            Case "94I"
                ' Any option other than 3 or 3A, including "0", checks RadioButton2.
                If Optioncode = "3" Or Optioncode = "3A" Then
                    RadioButton1.Checked = True
                Else
                    RadioButton2.Checked = True
                End If

            Case "195"

                ' Options 1–10 check RadioButton1–10 and call Sec195First. Options 11–20 check
                ' RadioButton21–30 and call Sec195Second; for example "13A" checks RadioButton23.
                If Optioncode = "1" Or Optioncode = "1A" Then
                    RadioButton1.Checked = True
                    Sec195First()
                ElseIf Optioncode = "2" Or Optioncode = "2A" Then
                    RadioButton2.Checked = True
                    Sec195First()
                ElseIf Optioncode = "3" Or Optioncode = "3A" Then
                    RadioButton3.Checked = True
                    Sec195First()
                ElseIf Optioncode = "4" Or Optioncode = "4A" Then
                    RadioButton4.Checked = True
                    Sec195First()
                ElseIf Optioncode = "5" Or Optioncode = "5A" Then
                    RadioButton5.Checked = True
                    Sec195First()
                ElseIf Optioncode = "6" Or Optioncode = "6A" Then
                    RadioButton6.Checked = True
                    Sec195First()
                ElseIf Optioncode = "7" Or Optioncode = "7A" Then
                    RadioButton7.Checked = True
                    Sec195First()
                ElseIf Optioncode = "8" Or Optioncode = "8A" Then
                    RadioButton8.Checked = True
                    Sec195First()
                ElseIf Optioncode = "9" Or Optioncode = "9A" Then
                    RadioButton9.Checked = True
                    Sec195First()
                ElseIf Optioncode = "10" Or Optioncode = "10A" Then
                    RadioButton10.Checked = True
                    Sec195First()
                ElseIf Optioncode = "11" Or Optioncode = "11A" Then
                    RadioButton21.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "12" Or Optioncode = "12A" Then
                    RadioButton22.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "13" Or Optioncode = "13A" Then
                    RadioButton23.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "14" Or Optioncode = "14A" Then
                    RadioButton24.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "15" Or Optioncode = "15A" Then
                    RadioButton25.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "16" Or Optioncode = "16A" Then
                    RadioButton26.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "17" Or Optioncode = "17A" Then
                    RadioButton27.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "18" Or Optioncode = "18A" Then
                    RadioButton28.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "19" Or Optioncode = "19A" Then
                    RadioButton29.Checked = True
                    Sec195Second()
                ElseIf Optioncode = "20" Or Optioncode = "20A" Then
                    RadioButton30.Checked = True
                    Sec195Second()
                End If

        End Select
        ' Runs for 94C in any year and only matches the plain options 1–3. Every other option,
        ' including "0" and the suffixed forms, sets boolradiocheck instead.
        If cmbOtherSectionCode.SelectedValue = "94C" Then
            If Optioncode = "1" Then
                RadioButton1.Checked = True
            ElseIf Optioncode = "2" Then
                RadioButton2.Checked = True

            ElseIf Optioncode = "3" Then
                RadioButton3.Checked = True

            Else
                boolradiocheck = True


            End If
        End If
        ' Repeats the 94I choice for plain "3" and "4" after the Select Case above.
        If cmbOtherSectionCode.SelectedValue = "94I" Then
            If Optioncode = "3" Then
                RadioButton1.Checked = True
            ElseIf Optioncode = "4" Then
                RadioButton2.Checked = True
            End If
        End If
        ' A recorded option other than "0" clicks OK automatically, so the loaded selection is
        ' applied without user action.
        If Optioncode <> "" Then
            If Optioncode <> "0" Then
                tlsBtnPanelOk.PerformClick()

            End If
        End If


    End Sub
    ''' <summary>
    ''' Ignores selection changes while fillDeductee is binding, signalled by LoadType.
    ''' </summary>
    Private Sub CboDeDeducteeName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboDeDeducteeName.SelectedIndexChanged
        If Not LoadType Then
            LoadDedNameData()
        End If
    End Sub


    ''' <summary>
    ''' Refreshes receipt type, rates and related data for the selected deductee. The work it does
    ''' depends on gCurrentFormCode, and form codes outside 24Q, 26Q, 27Q and 27EQ only update the
    ''' deductee ID.
    ''' </summary>
    Private Sub LoadDedNameData()
        ' During binding, SelectedValue can be the bound row itself, whose string form is its type
        ' name. That case is skipped so no row object is stored as an ID.
        If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then
            transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
        End If
        If gCurrentFormCode = "24Q" Then

            ' Saves the five rate fields so the calls below cannot change the values the user
            ' sees.
            Dim tds As String = txtOtherRateTDSOth.Text
            Dim surcharge As String = txtOtherRateSurchargeOth.Text
            Dim ec As String = txtOtherRateECOth.Text
            Dim shec As String = txtOtherRateSHECOth.Text
            Dim totaldoub As String = txtOtherRateTotalOth.Text
            If CboDeDeducteeName.SelectedValue.ToString <> "System.Data.DataRowView" Then
                txtRecptType.Text = RepientType.GetRecptType(Val(CboDeDeducteeName.SelectedValue.ToString))
            End If
            CheckRecptSur()
            RecptType1 = txtRecptType.Text
            setShecEcessFlag()
            ' Calls the section-change handler directly to rerun its logic for the current
            ' section.
            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs())
            NewEditCheck = 2
            GetEmployeeData()
            challanValue()
            If gCurrentFormCode = "24Q" Then
                ' These zeros are replaced by the values restored below; only the disabled state
                ' of the two cess fields remains.
                txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateTotalOth.Text = "0.00"
            End If
            fillchallanamount()
            ' Puts back the rate values captured before the refresh calls.
            txtOtherRateTDSOth.Text = tds
            txtOtherRateSurchargeOth.Text = surcharge
            txtOtherRateECOth.Text = ec
            txtOtherRateSHECOth.Text = shec
            txtOtherRateTotalOth.Text = totaldoub

        ElseIf gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Or gCurrentFormCode = "26Q" Then


            ' Same row-object guard as above, applied to the name combo's RecptType value.
            If CboDeDeducteeName.SelectedValue.ToString <> "System.Data.DataRowView" Then
                txtRecptType.Text = RepientType.GetRecptType(Val(CboDeDeducteeName.SelectedValue.ToString))
            End If

            CalcCheckbox()

            OtherSectionTaxChange()


        End If
    End Sub
End Class
