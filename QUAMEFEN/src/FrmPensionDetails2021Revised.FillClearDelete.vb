' Loads a pension deductee's saved figures into the form, clears the form, deletes the record, and
' adjusts tax when `ObjPensionRevised.PanFur` is True. When a deductee is chosen, `Lstvalue` saves
' the ID to settings and calls `GetDeducteeData` and then `FillPensionTextBox`. After that it sets
' the regime combos and the Save/Update caption from the form-level `ObjPensionRevised`. The
' `fetchingdata` flag is True while controls are being filled, so change handlers such as the
' gender one skip `UpdateTDSDetails`. `Option Compare Text` makes the string tests here
' case-insensitive, so "male" equals "Male" and "vs" equals "VS".
Option Compare Text
Imports DataAccessLayer
Partial Public Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Calculate Tax"
    ''' <summary>
    ''' Applies only when PanFur is True and fld11 reaches a year and category threshold. Then 20%
    ''' of fld11 is compared with fld12. Example: fld11 = 600000 and fld12 = 50000 gives 600000
    ''' &gt;= 500001, and 120000 &gt; 50000, so TxtFld15, TxtFld12 and txtAftRebate all become
    ''' 120000 and surcharge, cess, SHEC and rebate are zeroed. If fld11 is below the threshold, no
    ''' text box is touched.
    ''' </summary>
    Private Sub CalTax20PANNOTAVBL(stempstr As String)
        Dim stotaltax As String
        ' Kept as text and compared later through Val, so a non-numeric value counts as 0.
        stotaltax = ObjPensionRevised.fld12
        Dim d20percentlimit As Double
        Dim d20percentAnountAfterrule As Double = 0
        If ObjPensionRevised.PanFur = True Then
            'Calculate 20 % rule 
            Dim sRecState As String
            Dim sEmpCategory As String
            ' Single quotes are doubled so the org and deductee IDs stay inside the SQL literals.
            ' RecState, the date of birth and a gender code (0 for "Male", otherwise 1) decide the
            ' category used to pick the threshold.
            sRecState = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
            sEmpCategory = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, sRecState, IIf(CmbGender.Text = "Male", 0, 1))

            ' From 2019 every category shares 500001.
            If gCurrentFinyear >= 2019 Then

                Select Case sEmpCategory
                    Case "VS"
                        d20percentlimit = 500001
                    Case "S"
                        d20percentlimit = 500001
                    Case Else
                        d20percentlimit = 500001
                End Select

            Else

                ' For 2014 to 2018 the threshold depends on category: VS 500001, S 300001, all
                ' others 250001. Years not covered by either branch use 200001. Example: in 2016,
                ' category S with fld11 = 300001 qualifies, but 300000 does not.
                Select Case gCurrentFinyear
                    Case 2014, 2015, 2016, 2017, 2018
                        Select Case sEmpCategory
                            Case "VS"
                                d20percentlimit = 500001
                            Case "S"
                                d20percentlimit = 300001
                            Case Else
                                d20percentlimit = 250001
                        End Select
                    Case Else
                        d20percentlimit = 200001
                End Select

            End If

            ' The test is inclusive (>=). A Nothing fld11 becomes an empty string through
            ' Convert.ToString, and Val of that is 0, so it never qualifies.
            If Val(Convert.ToString(ObjPensionRevised.fld11)) >= d20percentlimit Then
                d20percentAnountAfterrule = Val(Convert.ToString(ObjPensionRevised.fld11)) * 0.2
                ' If the 20% amount equals the computed tax exactly, the else branch runs and the
                ' computed tax is kept.
                If d20percentAnountAfterrule > Val(stotaltax) Then
                    TxtFld15.Text = d20percentAnountAfterrule
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    TxtRebate.Text = "0"
                    TxtFld12.Text = CStr(d20percentAnountAfterrule)
                    txtAftRebate.Text = TxtFld12.Text
                    ObjPensionRevised.surcharge = 0
                    ObjPensionRevised.Ecess = 0
                    ObjPensionRevised.SHEC = 0
                    ObjPensionRevised.Rebate87A = Val(0)


                Else
                    ' The original tax and the object's surcharge and cess figures are restored to
                    ' the boxes; TxtRebate is left as it was.
                    TxtFld12.Text = stotaltax
                    TxtSurcharge.Text = CStr(ObjPensionRevised.surcharge)
                    TxtEcess.Text = CStr(ObjPensionRevised.Ecess)
                    TxtSHEC.Text = CStr(ObjPensionRevised.SHEC)

                End If
            End If
        Else
            ' With a zero after-rebate tax, surcharge, cess and SHEC are zeroed on the form and on
            ' the object. The exception is year 2023 or later under regime115BAC True, where the
            ' object's values stay.
            If Val(txtAftRebate.Text) = 0 Then

                If gCurrentFinyear < 2023 Or ObjPensionRevised.regime115BAC = False Then
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"

                    ObjPensionRevised.surcharge = 0
                    ObjPensionRevised.Ecess = 0
                    ObjPensionRevised.SHEC = 0
                End If
            End If
            ' Rounding only changes what is shown; the object keeps unrounded values. Math.Round
            ' with no mode rounds halves to even, so 2.5 shows as 2.
            If roundoffsalflag = True Then

                TxtSurcharge.Text = CStr(Math.Round(ObjPensionRevised.surcharge, 0))
                TxtEcess.Text = CStr(Math.Round(ObjPensionRevised.Ecess, 0))
                TxtSHEC.Text = CStr(Math.Round(ObjPensionRevised.SHEC, 0))
            Else

                TxtSurcharge.Text = CStr(ObjPensionRevised.surcharge)
                TxtEcess.Text = CStr(ObjPensionRevised.Ecess)
                TxtSHEC.Text = CStr(ObjPensionRevised.SHEC)

            End If

        End If
    End Sub


    ''' <summary>
    ''' While fetchingdata is True the index is stored but no recalculation runs, so filling the
    ''' combo during a load does not recompute tax halfway through.
    ''' </summary>
    Private Sub CmbGender_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbGender.SelectedIndexChanged
        ObjPensionRevised.gender = CmbGender.SelectedIndex
        If fetchingdata = False Then UpdateTDSDetails()
    End Sub
#End Region

#Region "Enable/Disable Right Click"
    ''' <summary>
    ''' Gives each amount box the ConMenu context menu, so right-clicking shows that menu instead of
    ''' the default edit menu.
    ''' </summary>
    Public Sub DisableRightClick()
        TxtFld1a.ContextMenu = ConMenu
        TxtFld4c.ContextMenu = ConMenu
        TxtFld6.ContextMenu = ConMenu
        TxtFld7.ContextMenu = ConMenu
        TxtFld8.ContextMenu = ConMenu
        TxtFld10.ContextMenu = ConMenu
        TxtFld11.ContextMenu = ConMenu
        TxtFld12.ContextMenu = ConMenu
        TxtSurcharge.ContextMenu = ConMenu
        TxtEcess.ContextMenu = ConMenu
        TxtSHEC.ContextMenu = ConMenu
        TxtFld13III.ContextMenu = ConMenu
        TxtFld15.ContextMenu = ConMenu
        TxtFld16.ContextMenu = ConMenu
    End Sub
#End Region

#Region "Test"
    Private Sub TxtPAN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPAN.TextChanged
    End Sub
#End Region

#Region "Calculate TDS Deposit"
    ''' <summary>
    ''' The shown deposit comes from the text boxes, not from getTaxDeposit: fld12 + surcharge +
    ''' cess - rebate, with SHEC left out. Example: 10000 + 0 + 400 - 2000 = 8400.
    ''' </summary>
    Public Sub CalcTaxDeposit()
        Dim ReturnTotalTax As Double
        Dim TaxDeposit As Double

        ReturnTotalTax = ObjPensionRevised.getTaxDeposit(False)
        TaxDeposit = Val(TxtFld12.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) - Val(TxtRebate.Text)

        TxtFld16.Text = TaxDeposit

    End Sub
#End Region

#Region "Standard Deduction"
    ''' <summary>
    ''' One handler covers the Leave event of every amount box, so the standard-deduction check
    ''' reruns after an edit to any of them.
    ''' </summary>
    Private Sub TxtEcess_Leave(sender As Object, e As System.EventArgs) Handles TxtEcess.Leave, TxtFld11.Leave, TxtFld10.Leave, TxtFld8.Leave, TxtFld7.Leave, TxtFld6.Leave, TxtFld4c.Leave, TxtFld1a.Leave, TxtFld15.Leave, txtOtherSource1922B.Leave, TxtFld16.Leave, TxtFld13III.Leave, TxtFld12.Leave, TxtFld337A.Leave, TxtSurcharge.Leave, TxtSHEC.Leave

        CheckStandardDeductionCal()
    End Sub
#End Region

#Region "Fill TextBox"
    ''' <summary>
    ''' The object built here is a local that shadows the form's ObjPensionRevised, so the
    ''' form-level object is not replaced. CmbLoadType is True while scalar fields fill.
    ''' fetchingdata is set only for an existing record and is reset after the grids are bound and
    ''' the button handlers have run.
    ''' </summary>
    Private Sub FillPensionTextBox(ByVal DeducteeID As String)
        ' Grids are unbound before their tables are swapped for the newly loaded ones.
        DgvChapterVIA80C.DataSource = Nothing
        DgvChapterVIAOthers.DataSource = Nothing
        DGVAllowances.DataSource = Nothing
        '''''''''''''''''''''' Pension Details ''''''''''''''''''''''''
        gCurrentFormCode = "24Q"
        Dim ObjPensionRevised As DataAccessLayer.ClsDLPensionDetails
        ObjPensionRevised = New DataAccessLayer.ClsDLPensionDetails(DeducteeID, gCurrentFinyear, True)
        ObjPensionRevised.Orgid = My.Settings.gCurrentOrgID

        CmbLoadType = True
        'Remark is not available so the default is No
        CmbYesNo.SelectedIndex = 1
        ' A Salaryid longer than one character counts as a saved record. Otherwise the boxes keep
        ' their current values and only the deposit is recalculated.
        If ObjPensionRevised.Salaryid.Length > 1 Then
            fetchingdata = True

            If ObjPensionRevised.PanFur = True Then
                CmbYesNo.SelectedIndex = 0
            Else
                CmbYesNo.SelectedIndex = 1
            End If

            ' The index mapping flips between periods. From 2023, regime115BAC False gives YesNo
            ' index 0. For 2020 to 2022, False gives YesNo index 1. Years before 2020 leave both
            ' combos as they are.
            If gCurrentFinyear >= 2023 Then
                CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjPensionRevised.regime115BAC = False, 0, 1)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjPensionRevised.regime115BAC = True, 1, 0)
            ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjPensionRevised.regime115BAC = False, 1, 0)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjPensionRevised.regime115BAC = True, 0, 1)
            End If
            TxtFld1a.Text = Convert.ToString(ObjPensionRevised.fld1a)
            TxtFld4c.Text = Convert.ToString(ObjPensionRevised.fld4c)
            TxtFld6.Text = Convert.ToString(ObjPensionRevised.fld6)
            TxtFld7.Text = Convert.ToString(ObjPensionRevised.fld7)

            TxtFld8.Text = Convert.ToString(ObjPensionRevised.fld8)
            TxtFld10.Text = Convert.ToString(ObjPensionRevised.fld10)
            TxtFld11.Text = Convert.ToString(ObjPensionRevised.fld11)

            'below change done for the year 2017 previously we include rebate amount in total tax if rebate apply and now
            'we taking without rebate amount

            If gCurrentFinyear > 2017 Then
                ' After 2017, fld12 is stored without the rebate, so the rebate is added back for
                ' display. Example: fld12 = 0 and rebate 12500 shows 12500 here and 0 after
                ' rebate.
                TxtFld12.Text = Convert.ToString(ObjPensionRevised.fld12 + ObjPensionRevised.Rebate87A)

            Else
                TxtFld12.Text = Convert.ToString(ObjPensionRevised.fld12)

            End If

            TxtRebate.Text = Convert.ToString(ObjPensionRevised.Rebate87A)
            ' After-rebate tax is floored at zero. Example: tax 10000 with rebate 12500 gives 0,
            ' not -2500.
            txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text)))

            TxtSurcharge.Text = Convert.ToString(ObjPensionRevised.surcharge)
            TxtEcess.Text = Convert.ToString(ObjPensionRevised.Ecess)
            TxtSHEC.Text = Convert.ToString(ObjPensionRevised.SHEC)
            TxtFld13III.Text = Convert.ToString(ObjPensionRevised.fld13III)
            TxtFld15.Text = Convert.ToString(ObjPensionRevised.fld15)
            TxtFld16.Text = Convert.ToString(ObjPensionRevised.fld16)

            txtOtherSource1922B.Text = Convert.ToString(ObjPensionRevised.OtherSource1922B)

            ' Overwrites the fld8 value loaded above with fld7 + fld6, formatted to two decimals.
            TxtFld8.Text = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")
            TxtFld337A.Text = Convert.ToString(ObjPensionRevised.fld337A)
            ' In VB, And binds tighter than Or, so this reads (year >= 2023 And Empid = "") Or
            ' fld1a = 0. A zero fld1a therefore checks the box in any year.
            If gCurrentFinyear >= 2023 And ObjPensionRevised.Empid = "" Or ObjPensionRevised.fld1a = 0 Then
                ChkStandarddeduction.Checked = True

            Else
                ChkStandarddeduction.Checked = ObjPensionRevised.IsStandardDeduction
            End If

        Else
            'below code calculate tax deposite according to tax deposit accurately
            CalcTaxDeposit()
        End If

        ' Load mode ends before SetBackColorField runs.
        CmbLoadType = False
        SetBackColorField()

        '''''''''''''''Chap VI A Deduction'''''''''''''''
        DgvChapterVIA80C.AutoGenerateColumns = False
        Dt80C = ObjPensionRevised.DSSalary.Tables("SalaryDeduction80C")

        DgvChapterVIA80C.DataSource = Dt80C
        DgvChapterVIA80C.Columns("ColumnOrgid80C").IsVisible = False
        DgvChapterVIA80C.Columns("ColumnSalaryid80C").IsVisible = False
        DgvChapterVIA80C.Columns("ColumnRowid80C").IsVisible = False

        DgvChapterVIA80C.Columns("ColumnOrgid80C").FieldName = "Orgid"
        DgvChapterVIA80C.Columns("ColumnSalaryid80C").FieldName = "SalaryId"
        DgvChapterVIA80C.Columns("ColumnRowid80C").FieldName = "RowID"
        DgvChapterVIA80C.Columns("ColumnGrossAmt80C").FieldName = "GrossAmt"
        DgvChapterVIA80C.Columns("ColumnDeductibleAmt80C").FieldName = "DeductibleAmt"
        DgvChapterVIA80C.Columns("ColumnQualifyingAmt80C").FieldName = "QualifyingAmt"
        DgvChapterVIA80C.Columns("ColumnSection80C").FieldName = "Section"
        DgvChapterVIA80C.Columns("ColumnDescription80C").FieldName = "Description"

        '''''''''''''''''''''''Others Deduction VI(A)'''''''''''''''''''''
        DgvChapterVIAOthers.AutoGenerateColumns = False

        DtOtherSalary = ObjPensionRevised.DSSalary.Tables("SalaryDeductionOthers")
        DgvChapterVIAOthers.DataSource = DtOtherSalary
        DgvChapterVIAOthers.Columns("ColumnOrgidOther").IsVisible = False
        DgvChapterVIAOthers.Columns("ColumnSalaryidOther").IsVisible = False
        DgvChapterVIAOthers.Columns("ColumnRowidOther").IsVisible = False
        DgvChapterVIAOthers.Columns("ColumnSectionOther").IsVisible = False

        DgvChapterVIAOthers.Columns("ColumnOrgidOther").FieldName = "Orgid"
        DgvChapterVIAOthers.Columns("ColumnSalaryidOther").FieldName = "SalaryId"
        DgvChapterVIAOthers.Columns("ColumnRowidOther").FieldName = "RowID"
        DgvChapterVIAOthers.Columns("ColumnGrossAmtOther").FieldName = "GrossAmt"
        DgvChapterVIAOthers.Columns("ColumnDeductibleAmtOther").FieldName = "DeductibleAmt"
        DgvChapterVIAOthers.Columns("ColumnQualifyingAmtOther").FieldName = "QualifyingAmt"
        DgvChapterVIAOthers.Columns("ColumnSectionOther").FieldName = "Section"
        DgvChapterVIAOthers.Columns("ColumnDescriptionOther").FieldName = "Description"

        ''''''''''''''''''' Allowances''''''''''''''''''''''''''''''''''''
        DGVAllowances.AutoGenerateColumns = False
        DTAllow = ObjPensionRevised.DSSalary.Tables("EmployeeAllowances")

        DGVAllowances.DataSource = DTAllow
        DGVAllowances.Columns("RecordFlag").IsVisible = False
        DGVAllowances.Columns("Orgid").IsVisible = False
        DGVAllowances.Columns("Salaryid").IsVisible = False
        DGVAllowances.Columns("Rowid").IsVisible = False
        DGVAllowances.Columns("FinYear").IsVisible = False

        DGVAllowances.Columns("ExemptSection").FieldName = "ExemptSection"
        DGVAllowances.Columns("Section").FieldName = "Section"
        DGVAllowances.Columns("AllDesc").FieldName = "AllDesc"
        DGVAllowances.Columns("AllAmt").FieldName = "AllAmt"

        ' These handlers are called directly while fetchingdata is still True for an existing
        ' record.
        Button11_Click(Button11, New System.EventArgs)
        Button6_Click(Button6, New System.EventArgs)
        Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
        fetchingdata = False
        PnlAllowances.Visible = False
        ' The allowances panel is hidden and returned to a fixed size after each load.
        PnlAllowances.Size = New System.Drawing.Size(721, 201)

        ' These three grids are bound after fetchingdata is reset, with their key columns hidden.
        DtLand = ObjPensionRevised.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
        DgvLandLord.DataSource = DtLand
        DgvLandLord.Columns("Orgid").IsVisible = False
        DgvLandLord.Columns("Salaryid").IsVisible = False
        DgvLandLord.Columns("Rowid").IsVisible = False

        DtLender = ObjPensionRevised.DSSalary.Tables("EmployeeHousePropertyLenderPAN")
        DgvLender.DataSource = DtLender
        DgvLender.Columns("Orgid").IsVisible = False
        DgvLender.Columns("Salaryid").IsVisible = False
        DgvLender.Columns("Rowid").IsVisible = False

        DTSuperAnn = ObjPensionRevised.DSSalary.Tables("EmployeeSuperAnnuationAdditional")
        DgvSuperannuation.DataSource = DTSuperAnn
        DgvSuperannuation.Columns("Orgid").IsVisible = False
        DgvSuperannuation.Columns("Salaryid").IsVisible = False
        DgvSuperannuation.Columns("Rowid").IsVisible = False


    End Sub
#End Region

#Region "Clear Text Field"
    ''' <summary>
    ''' Clears the current deductee ID in memory and in saved settings, resets amounts to "0", and
    ''' empties and unbinds all six grid tables. The tables must already be assigned, as a load
    ''' does; a Nothing table throws on Rows.Count.
    ''' </summary>
    Private Sub ClearTextField()
        empid = ""
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()

        TxtFld1a.Text = "0"
        TxtFld4c.Text = "0"
        TxtFld6.Text = "0"
        TxtFld7.Text = "0"
        TxtFld8.Text = "0"
        TxtFld10.Text = "0"
        TxtFld11.Text = "0"
        TxtFld12.Text = "0"
        TxtSurcharge.Text = "0"
        TxtEcess.Text = "0"
        TxtSHEC.Text = "0"
        TxtFld13III.Text = "0"
        TxtFld15.Text = "0"
        TxtFld16.Text = "0"
        TxtFld16.Text = "0"
        txtOtherSource1922B.Text = "0"
        TxtFld337A.Text = "0"

        '''''''''''''''Chap VI A Deduction'''''''''''''''
        If Dt80C.Rows.Count > 0 Then Dt80C.Rows.Clear()
        If DtOtherSalary.Rows.Count > 0 Then DtOtherSalary.Rows.Clear()
        If DTAllow.Rows.Count > 0 Then DTAllow.Rows.Clear()
        If DtLand.Rows.Count > 0 Then DtLand.Rows.Clear()
        If DtLender.Rows.Count > 0 Then DtLender.Rows.Clear()
        If DTSuperAnn.Rows.Count > 0 Then DTSuperAnn.Rows.Clear()


        DgvChapterVIA80C.DataSource = Nothing
        DgvChapterVIAOthers.DataSource = Nothing
        DGVAllowances.DataSource = Nothing

        DgvLandLord.DataSource = Nothing
        DgvLender.DataSource = Nothing
        DgvSuperannuation.DataSource = Nothing

        ' TxtFld9I is cleared to empty text, while the other boxes get "0".
        TxtFld9I.Text = ""
        TxtFld9II.Text = "0"

        TxtFld10.Text = "0"
        TxtRebate.Text = "0"
        txtAftRebate.Text = "0"
    End Sub

#End Region

#Region "Delete Record"
    ''' <summary>
    ''' Does nothing when the name box is blank. Otherwise it builds eight statements keyed on the
    ''' form's Salaryid: six deletes on the Revised tables and two updates that set RecordFlag to
    ''' 'D'. All run in one executeTransaction call, and the pensioner list refreshes only on
    ''' success. The form's fields are not cleared here.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As System.EventArgs) Handles btnDelete.Click
        Dim gStrSql As String
        If txtName.Text.Trim = "" Then Exit Sub
        Dim st As New ArrayList
        Dim sSalaryId As String = Replace(ObjPensionRevised.Salaryid, "'", "''")

        gStrSql = "Delete from  EmployeePensionDetailsRevised where salaryid='" & sSalaryId & "'"
        st.Add(gStrSql)
        gStrSql = "Delete from  EmployeeChapVIADetailsRevised where salaryid='" & sSalaryId & "'"
        st.Add(gStrSql)
        gStrSql = "Delete from  EmployeeAllowancesRevised where salaryid='" & sSalaryId & "'"
        st.Add(gStrSql)
        gStrSql = "Delete from  EmployeeSuperAnnuationAdditionalRevised where salaryid='" & sSalaryId & "'"
        st.Add(gStrSql)
        gStrSql = "Delete from  EmployeeHousePropertyLenderPANRevised where salaryid='" & sSalaryId & "'"
        st.Add(gStrSql)
        gStrSql = "Delete from  EmployeeHRAWithLandLordPANRevised where salaryid='" & sSalaryId & "'"
        st.Add(gStrSql)

        gStrSql = "Update EmployeePensionDetails set RecordFlag='D' where salaryid='" & sSalaryId & "'"
        st.Add(gStrSql)
        gStrSql = "Update EmployeeChapVIADetails set RecordFlag='D' where salaryid='" & sSalaryId & "'"
        st.Add(gStrSql)

        If ClsDLDataManager.executeTransaction(st) Then
            ShowMessage("Record Delete Successfully ... ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            ShowPensioners.fillgrid()
        End If

    End Sub
#End Region

#Region "List View Click Event"
    ''' <summary>
    ''' Acts only when an item is selected. The first subitem is the deductee ID, which is saved to
    ''' settings before the data and the form are loaded.
    ''' </summary>
    Private Sub Lstvalue()
        If lstviewDeductee.SelectedItems.Count > 0 Then
            If Dt80C.Rows.Count > 0 Then Dt80C.Rows.Clear()
            If DtOtherSalary.Rows.Count > 0 Then DtOtherSalary.Rows.Clear()
            If DTAllow.Rows.Count > 0 Then DTAllow.Rows.Clear()

            DgvChapterVIA80C.DataSource = Nothing
            DgvChapterVIAOthers.DataSource = Nothing
            DGVAllowances.DataSource = Nothing
            Try
                empid = lstviewDeductee.Items(lstviewDeductee.SelectedItems(0).Index).SubItems(0).Text
                My.Settings.G_DeducteeID = empid
                My.Settings.Save()
                GetDeducteeData(empid)
                FillPensionTextBox(empid)
                Orgid = My.Settings.gCurrentOrgID
                lstviewDeductee.Visible = False
            Catch ex As Exception
                ' fetchingdata is reset on failure so a half-finished load does not leave change
                ' handlers disabled.
                fetchingdata = False
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End Try
            ' In add-new mode a second object is loaded for the same deductee, and only its
            ' Salaryid is copied to the form's object. That local exists only inside this If
            ' block, so later lines use the form-level object.
            If bAddNewRevised = True Then
                Dim ObjPensionRevised As DataAccessLayer.ClsDLPensionDetails
                ObjPensionRevised = New DataAccessLayer.ClsDLPensionDetails(empid, gCurrentFinyear, True)
                If ObjPensionRevised.Salaryid.Length > 1 Then
                    Me.ObjPensionRevised.Salaryid = ObjPensionRevised.Salaryid.ToString
                End If
            End If
            ' With a zero fld1a, only YesNo is set: index 1 from 2023, otherwise 0. NoYes and the
            ' standard-deduction box stay as they were.
            If ObjPensionRevised.fld1a = 0 Then
                If gCurrentFinyear >= 2023 Then

                    CmbIsNewResimeYesNo.SelectedIndex = 1
                Else
                    CmbIsNewResimeYesNo.SelectedIndex = 0

                End If
            Else
                ChkStandarddeduction.Checked = ObjPensionRevised.IsStandardDeduction
                If gCurrentFinyear >= 2023 Then
                    CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjPensionRevised.regime115BAC = True, 1, 0)
                    CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjPensionRevised.regime115BAC = True, 0, 1)

                ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                    CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjPensionRevised.regime115BAC = True, 0, 1)
                    CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjPensionRevised.regime115BAC = True, 1, 0)
                End If
            End If
            Orgid = My.Settings.gCurrentOrgID
            lstviewDeductee.Visible = False
            ' The caption tells the save routine's user whether this is a new entry (fld1a zero)
            ' or an existing one.
            If ObjPensionRevised.fld1a = 0 Then
                Button1.Text = "Save"
            Else
                Button1.Text = "Update"

            End If

        End If

    End Sub
#End Region

End Class
