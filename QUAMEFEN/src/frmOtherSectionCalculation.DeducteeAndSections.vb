' Fills the other-section calculation form's deductee pickers, restores the section and option
' last saved for that deductee and the selected challan, and recomputes rates for the current form
' code. fillDeductee loads one sorted deductee table into the code, name and PAN combos. While
' each combo is bound it raises the LoadType flag so DedNameSelChange stays idle, then it runs
' that method once by hand. For the remembered deductee it calls loadSection, which saves the
' deductee to user settings, reads the latest transaction row, ticks the matching option button
' and may press Ok. DedNameSelChange recomputes rates per form code, and CheckPannot_Sur_2013 can
' force a flat 20% for placeholder PANs. Option Compare Text makes every string comparison here
' ignore case.
Option Compare Text
Imports System.IO.StringReader
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.UI
Imports System.Web
Imports Microsoft.Office.Interop
Imports Telerik.WinControls.UI
Imports QUAMEFEN.ExcelLib
Imports System.Threading.Thread
Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

#Region "II. Member Procedures"

    ''' <summary>
    ''' Any error during the load is shown through getErrorMsg and logged. The leaving message is
    ''' logged whether or not an error occurred.
    ''' </summary>
    Private Sub fillDeductee()
        Try
            Clslogger.LogInfo("Entering fillDeductee Procedure")

            Dim dt As New DataTable
            Dim Sqlselect As String
            Dim formule As String
            Dim CheckCompleteFormule As Boolean
            Dim dr As DataRow
            Dim formuleDeductee As String

            ' Form 24Q requests deductee types "0,2" and every other form "0,1". The string goes
            ' in as the second argument of the DeducteeType query builder.
            formuleDeductee = IIf(formcode = "24Q", "0,2", "0,1")

            Sqlselect = DataAccessLayer.ClsDLDataManager.ReturnQueryStr("DeducteeType", formuleDeductee, My.Settings.gCurrentOrgID, "", "", "", False, "")
            dt = ClsDLDataManager.getTable(Sqlselect, True, CheckCompleteFormule)
            ' The default view is sorted and copied back with ToTable, so the table is already
            ' ordered by FirstName. All three combos bound to it list deductees alphabetically,
            ' and row 0 holds the first name.
            dt.DefaultView.Sort = "FirstName"

            dt = dt.DefaultView.ToTable

            ' The same query is built again only so it can be written to the log.
            formule = DataAccessLayer.ClsDLDataManager.ReturnQueryStr("DeducteeType", formuleDeductee, My.Settings.gCurrentOrgID, "", "", "", False, "")
            Clslogger.LogInfo("Query is" & vbNewLine & formule)
            If dt.Rows.Count > 0 Then
                ' LoadType is True while a combo is being bound, so DedNameSelChange, fired by the
                ' binding, returns at once. The flag is cleared before each explicit call so that
                ' call runs fully.
                LoadType = True
                CboDeducteeCode.DisplayMember = "DeducteeCode"
                CboDeducteeCode.ValueMember = "Deducteeid"
                CboDeducteeCode.DataSource = dt

                LoadType = False
                DedCodeSelChange()
                LoadType = True
                ' The name combo's value member is RecptType, not the ID, so DedNameSelChange
                ' reads the recipient type from this combo's selected value.
                CboDeDeducteeName.DataSource = dt
                CboDeDeducteeName.DisplayMember = "FirstName"
                CboDeDeducteeName.ValueMember = "RecptType"
                LoadType = False
                DedNameSelChange()

                CboDeducteePAN.DataSource = dt
                CboDeducteePAN.DisplayMember = "PAN"
                CboDeducteePAN.ValueMember = "DeducteeID"

                ' Row 0 is selected first. If the saved deductee setting has no characters, that
                ' row becomes the transaction's deductee; otherwise the saved ID is both stored
                ' and selected.
                CboDeducteeCode.SelectedValue = dt.Rows(0).Item("DeducteeID")
                If (Len(My.Settings.G_DeducteeID.ToString) < 1) Then
                    transactionObject.Deducteeid = CType(dt.Rows(0).Item("DeducteeID"), String)
                    CboDeducteeCode.SelectedValue = dt.Rows(0).Item("DeducteeID")
                Else
                    transactionObject.Deducteeid = My.Settings.G_DeducteeID
                    CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID
                End If

                ' Only the row whose ID equals the saved setting refreshes the header PAN label,
                ' the combo texts and the recipient type and then calls loadSection. Val turns a
                ' non-numeric RecptType into 0 before CInt.
                For Each dr In dt.Rows
                    If dr.Item("Deducteeid").ToString() = My.Settings.G_DeducteeID Then
                        frmTabMaster.LblDeducteesPAN.Text = dr.Item("PAN").ToString()
                        CboDeducteeCode.Text = dr.Item("DeducteeCode").ToString()
                        CboDeDeducteeName.Text = dr.Item("FirstName").ToString()
                        txtRecptType.Text = RepientType.GetRecptType(CInt(Val(dr.Item("RecptType").ToString)))
                        RecptType1 = txtRecptType.Text
                        loadSection()
                    End If
                Next
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        Clslogger.LogInfo("Leaving fillDeductee Procedure")
    End Sub

    ''' <summary>
    ''' Saves the code combo's current value as the remembered deductee first, so the next
    ''' fillDeductee reselects it even when no transaction row is found.
    ''' </summary>
    Private Sub loadSection()
        Dim dt As New DataTable
        Dim str As String
        Dim Reccheck As Boolean
        My.Settings.G_DeducteeID = CboDeducteeCode.SelectedValue
        My.Settings.Save()
        ' If first time then only load the data
        If Not IsNothing(cmbChlnSerial.SelectedValue) Then
            ' The subquery takes the latest dateTaxDeducted for this deductee and form within the
            ' selected challan, and the outer query keeps only rows of that challan and date.
            ' Quotes are doubled so that names with apostrophes stay valid SQL.
            str = "Select sectionCode,Option1 from Deducteetransactions where challanid = '" & Replace(CStr(cmbChlnSerial.SelectedValue), "'", "''") & "' and deducteeid='" & Replace(CStr(CboDeducteeCode.SelectedValue), "'", "''") & "' and formcode = '" & Replace(formcode, "'", "''") & "' and dateTaxDeducted = (Select distinct top 1 dateTaxDeducted from Deducteetransactions where challanid = '" & Replace(CStr(cmbChlnSerial.SelectedValue), "'", "''") & "' and deducteeid='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "' and formcode = '" & Replace(formcode, "'", "''") & "' order by dateTaxDeducted desc) order by dateTaxDeducted desc"
            dt = ClsDLDataManager.getTable(str, True, Reccheck)
        End If
        ' If no challan is selected, dt is still the empty new table. sectioncode then keeps the
        ' value from the previous call, and Optioncode is cleared to Nothing (not "", which the
        ' numeric option tests of OtherSectionTaxChange cannot convert).
        If dt.Rows.Count > 0 Then
            ' Column 0 is sectionCode and column 1 is Option1, following the select list. A null
            ' Option1 becomes "0" by way of the empty string (DBNull → "" → "0"), and the final
            ' check treats "0" as no option.
            sectioncode = dt.Rows(0).Item(0)
            Optioncode = IIf(IsDBNull(dt.Rows(0).Item(1)), "", dt.Rows(0).Item(1))
            If Len(Optioncode) < 1 Then Optioncode = "0"

            ' When FromTransaction is set, TrnSectionCode replaces the stored section, but the
            ' option code still comes from the query row.
            If FromTransaction = True Then
                sectioncode = TrnSectionCode
            Else
            End If

            cmbOtherSectionCode.SelectedValue = sectioncode
        Else
            Optioncode = Nothing
        End If

        ' Maps the option code to a radio button for each section. The plain code and its "A" form
        ' pick the same button; for example, "2A" under 193 ticks RadioButton1.
        Select Case cmbOtherSectionCode.SelectedValue
            Case "193"
                If Optioncode = "1" Or Optioncode = "1A" Or Optioncode = "2" Or Optioncode = "2A" Then
                    RadioButton1.Checked = True
                ElseIf Optioncode = "3" Or Optioncode = "3A" Then
                    RadioButton2.Checked = True
                End If
            ' Under 94C this mapping applies only before financial year 2010. Codes 11–20 reuse
            ' RadioButton1–10, so "13" and "3" tick the same button.
            Case "94C"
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

            ' Any code other than 3 or 3A, including "0" and Nothing, ticks RadioButton2.
            Case "94I"
                If Optioncode = "3" Or Optioncode = "3A" Then
                    RadioButton1.Checked = True
                Else
                    RadioButton2.Checked = True
                End If

            ' Codes 1–10 tick RadioButton1–10 and call Sec195First, while 11–20 tick
            ' RadioButton21–30 and call Sec195Second. Any other code ticks nothing and calls
            ' neither.
            Case "195"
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

        ' This runs after the Select Case for every year, so for 94C the exact codes "1" to "3"
        ' pick RadioButton1–3 even from 2010 on. Any other code, including "1A", only sets
        ' boolradiocheck.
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

        ' For the exact codes 3 and 4 this gives the same button the Select Case already ticked.
        If cmbOtherSectionCode.SelectedValue = "94I" Then
            If Optioncode = "3" Then
                RadioButton1.Checked = True
            ElseIf Optioncode = "4" Then
                RadioButton2.Checked = True
            End If
        End If

        ' Ok is pressed only when there is a real option. Nothing compares equal to "" in VB
        ' string comparison, so it stops at the outer test, and "0" stops at the inner one.
        If Optioncode <> "" Then
            If Optioncode <> "0" Then
                tlsBtnPanelOk.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles a change of deductee name: it updates the transaction's deductee ID, then recomputes
    ''' rates according to the form code. Form codes other than 24Q, 26Q, 27Q and 27EQ get only the
    ''' ID update.
    ''' </summary>
    Private Sub DedNameSelChange()

        ' Returns at once while fillDeductee is binding, so the partly bound combos are not read.
        If LoadType Then Exit Sub

        ' A selected value that converts to the text "System.Data.DataRowView" is still a whole
        ' bound row rather than an ID, so it is skipped.
        If Convert.ToString(CboDeducteeCode.SelectedValue) <> "System.Data.DataRowView" Then
            transactionObject.Deducteeid = Convert.ToString(CboDeducteeCode.SelectedValue)
        End If

        If gCurrentFormCode = "24Q" Then

            ' The five rate boxes are saved here and written back at the end. The recalculation
            ' calls below can change the rest of the form, but the displayed rates stay as they
            ' were. The restore does not undo the Enabled = False set on the EC and SHEC boxes.
            Dim stxt As String = txtOtherRateTDSOth.Text
            Dim sctxt As String = txtOtherRateSurchargeOth.Text
            Dim EDtxt As String = txtOtherRateECOth.Text
            Dim shCtxt As String = txtOtherRateSHECOth.Text
            Dim totaltxt As String = txtOtherRateTotalOth.Text
            ' Val maps a non-numeric RecptType value to 0 before CInt and the recipient-type
            ' lookup.
            If CboDeDeducteeName.SelectedValue.ToString() <> "System.Data.DataRowView" Then
                txtRecptType.Text = RepientType.GetRecptType(CInt(Val(CboDeDeducteeName.SelectedValue.ToString)))
            End If
            CheckRecptSur()
            RecptType1 = txtRecptType.Text
            setShecEcessFlag()
            ' The section handler is called directly with a fresh EventArgs to rerun its logic for
            ' the new recipient type.
            cmbOtherSectionCode_SelectedIndexChanged(Me.cmbOtherSectionCode, New System.EventArgs)
            NewEditCheck = 2
            GetEmployeeData()
            challanValue()
            If gCurrentFormCode = "24Q" Then
                Me.txtOtherRateECOth.Text = 0
                txtOtherRateECOth.Enabled = False
                Me.txtOtherRateSHECOth.Text = 0
                txtOtherRateSHECOth.Enabled = False
                Me.txtOtherRateTotalOth.Text = "0.00"
            End If
            fillchallanamount()
            txtOtherRateTDSOth.Text = stxt
            txtOtherRateSurchargeOth.Text = sctxt
            txtOtherRateECOth.Text = EDtxt
            txtOtherRateSHECOth.Text = shCtxt
            txtOtherRateTotalOth.Text = totaltxt

        ElseIf gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Or gCurrentFormCode = "26Q" Then
            If CboDeDeducteeName.SelectedValue.ToString() <> "System.Data.DataRowView" Then
                txtRecptType.Text = RepientType.GetRecptType(CInt(Val(CboDeDeducteeName.SelectedValue.ToString)))
            End If

            ' For 26Q, 27Q and 27EQ the recomputed rates are kept, not restored. For 27Q from
            ' financial year 2013 on, they then pass through the PAN check, which may override
            ' them.
            CalcCheckbox()
            OtherSectionTaxChange()
            If gCurrentFormCode = "27Q" And gCurrentFinyear >= 2013 Then
                CheckPannot_Sur_2013()
            End If
        End If
    End Sub

    Private Sub CboDeDeducteeName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboDeDeducteeName.SelectedIndexChanged
        DedNameSelChange()
    End Sub

    ''' <summary>
    ''' For 27Q from 2013 on, applies a flat rate when the PAN is a placeholder text and
    ''' dTaxRateCheck is below 20. The form-and-year test is repeated here, so the method does
    ''' nothing if called for other forms or years.
    ''' </summary>
    Private Sub CheckPannot_Sur_2013()
        If gCurrentFormCode = "27Q" And gCurrentFinyear >= 2013 Then
            ' bPanCheck is set on every call, so any other PAN text clears a flag left over from a
            ' previous deductee.
            If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                bPanCheck = True
            Else
                bPanCheck = False
            End If
            Select Case bPanCheck
                Case True
                    ' A rate of 20 or more goes to OtherSectionTaxChange. Below 20 the rate is
                    ' forced to 20, except for section 194LC with RadioButton1 ticked, which also
                    ' goes to OtherSectionTaxChange.
                    Select Case dTaxRateCheck
                        Case Is > 20
                            OtherSectionTaxChange()
                        Case Is < 20
                            If cmbOtherSectionCode.Text = "194LC" And RadioButton1.Checked() Then
                                OtherSectionTaxChange()
                            Else
                                ' Example: a placeholder PAN with dTaxRateCheck 10 on section 194A
                                ' gives TDS 20 with surcharge, EC and SHEC all 0, hides the
                                ' surcharge panel and check, and zeroes OtherSC, OtherEC and
                                ' OtherSHEC.
                                Me.CheckBox2.Checked = False
                                Me.CheckBox3.Checked = False
                                Me.PnlSurch201327Q.Visible = False
                                Me.chkSurchargeCheck.Checked = False
                                Me.chkSurchargeCheck.Visible = False
                                OtherSC = 0
                                OtherEC = 0
                                OtherSHEC = 0
                                ' The Act boxes are filled first and the Oth boxes are copied from
                                ' them, so both sets show the same forced rates.
                                Me.txtOtherRateTDSAct.Text = 20
                                Me.txtOtherRateSurchargeAct.Text = 0
                                Me.txtOtherRateECAct.Text = 0
                                Me.txtOtherRateSHECAct.Text = 0
                                Me.txtOtherRateTDSOth.Text = Me.txtOtherRateTDSAct.Text
                                Me.txtOtherRateSurchargeOth.Text = Me.txtOtherRateSurchargeAct.Text
                                Me.txtOtherRateECOth.Text = Me.txtOtherRateECAct.Text
                                Me.txtOtherRateSHECOth.Text = Me.txtOtherRateSHECAct.Text
                            End If
                        Case 20
                            OtherSectionTaxChange()
                    End Select
                ' With any other PAN text, nothing changes here and the rates set by the caller
                ' stay.
                Case False
            End Select
        End If
    End Sub

#End Region

End Class
