' Loads a deductee's saved salary record into this form's text boxes and grids, resets the form,
' deletes a record, and fills the deductee picker list. AddLstViewData fills lstviewDeductee from
' the database. Lstvalue reads the chosen ID, saves it in settings, then calls GetDeducteeData and
' FillSalaryTextBox, and finally sets the regime combos and the Save/Update caption from
' ObjSalaryRevised. FillSalaryTextBox sets fetchingdata while it fills fields so the
' TxtFld15/TxtFld16 change handlers do not write back. It also stores the dataset tables in form
' fields (Dt80C, DTAllow and others), which ClearTextField and Lstvalue later empty.
' btnDelete_Click runs its statements as one transaction and calls ClearTextField only when that
' succeeds.
Option Compare Text

Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fields are read from a new ClsDLSalaryDetails built here, not from ObjSalaryRevised. The
    ''' grids are unbound first so they can be bound again to this object's tables further down.
    ''' </summary>
    Private Sub FillSalaryTextBox(ByVal DeducteeID As String)
        DgvChapterVIA80C.DataSource = Nothing
        DgvChapterVIAOthers.DataSource = Nothing
        DGVAllowances.DataSource = Nothing
        gCurrentFormCode = "24Q"
        Dim ObjSalary As ClsDLSalaryDetails = New ClsDLSalaryDetails(DeducteeID, gCurrentFinyear, True)
        ' GetDeducteeData fills name, PAN, gender and birth date and picks CmbYesNo from the PAN
        ' placeholders, but the assignments below set CmbYesNo again, so theirs is the value that
        ' stays.
        GetDeducteeData(DeducteeID)
        ObjSalary.Orgid = My.Settings.gCurrentOrgID
        CmbIsNewResimeYesNo.BringToFront()
        CmbIsNewResimeNoYes.Visible = False
        CmbYesNo.SelectedIndex = 1
        ' A Salaryid of two or more characters counts as a saved record. Otherwise only
        ' CalcTaxDeposit runs, and the text boxes keep whatever they already held.
        If ObjSalary.Salaryid.Length > 1 Then
            ' While this is true, TxtFld15_TextChanged returns at once, so filling fields 15 and
            ' 16 does not write into ObjSalaryRevised. It stays true until it is reset after the
            ' grids are bound.
            fetchingdata = True
            If ObjSalary.PanFur = True Then
                CmbYesNo.SelectedIndex = 0
            Else
                CmbYesNo.SelectedIndex = 1
            End If
            ' The index that means "regime flag set" differs by year: from 2023 it is 1 in
            ' CmbIsNewResimeYesNo, and for 2020 to 2022 it is 0. Years before 2020 leave both
            ' combos as they are.
            If gCurrentFinyear >= 2023 Then
                CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjSalary.regime115BAC = False, 0, 1)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalary.regime115BAC = True, 1, 0)
            ElseIf (gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022) Then
                CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjSalary.regime115BAC = False, 1, 0)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalary.regime115BAC = True, 0, 1)
            End If
            If (gCurrentFinyear >= 2023 And ObjSalary.Empid = "") Then
                CmbIsNewResimeYesNo.SelectedIndex = 1
            End If

            txtTaxDed.Text = Convert.ToString(ObjSalary.PrvTaxDed)
            txtTaxSal.Text = Convert.ToString(ObjSalary.PrvEmpAmt)
            TxtFld1a.Text = Convert.ToString(ObjSalary.fld1a)
            TxtFld1b.Text = Convert.ToString(ObjSalary.fld1b)
            TxtFld1c.Text = Convert.ToString(ObjSalary.fld1c)
            TxtFld2.Text = Convert.ToString(ObjSalary.fld2)
            TxtFld4b.Text = Convert.ToString(ObjSalary.fld4b)
            TxtFld4c.Text = Convert.ToString(ObjSalary.fld4c)
            TxtFld6.Text = Convert.ToString(ObjSalary.fld6)
            TxtFld7.Text = Convert.ToString(ObjSalary.fld7)
            TxtFld8.Text = Convert.ToString(ObjSalary.fld8)
            TxtFld10.Text = Convert.ToString(ObjSalary.fld10)
            TxtFld11.Text = Convert.ToString(ObjSalary.fld11)
            ' After 2017, field 12 shows fld12 plus the rebate, so the after-rebate box gets fld12
            ' back. For example, fld12 10000 and rebate 2500 show 12500 and 10000. Before 2018 the
            ' same figures give 10000 and 7500.
            If gCurrentFinyear > 2017 Then
                TxtFld12.Text = Convert.ToString(ObjSalary.fld12 + ObjSalary.Rebate87A)
            Else
                TxtFld12.Text = Convert.ToString(ObjSalary.fld12)
            End If
            TxtRebate.Text = Convert.ToString(ObjSalary.Rebate87A)
            ' A negative difference is shown as 0.
            txtAftRebate.Text = Convert.ToString(IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text)))
            TxtSurcharge.Text = Convert.ToString(ObjSalary.surcharge)

            TxtEcess.Text = Convert.ToString(ObjSalary.Ecess)
            TxtSHEC.Text = Convert.ToString(ObjSalary.SHEC)
            TxtFld13III.Text = Convert.ToString(ObjSalary.fld13III)
            TxtFld15.Text = Convert.ToString(ObjSalary.fld15)
            TxtFld16.Text = Convert.ToString(ObjSalary.fld16)

            ' The stored fld16 is replaced at once by the deposit total, and the fld16Edit check
            ' further down decides the value that stays.
            TxtFld16.Text = CStr(ObjSalary.getTaxDeposit(False))

            TxtFld17.Text = Convert.ToString(ObjSalary.fld17)
            ' When fld7 is non-zero and OtherSource1922B is 0, house-property income is fld7 minus
            ' 0, for example -5000 stays -5000. Otherwise the stored HPIncome is used.
            If (Convert.ToString(ObjSalary.fld7).Length > 0) And ObjSalary.fld7 <> 0 And ObjSalary.OtherSource1922B = 0 Then
                txtHPIncome.Text = Convert.ToString(ObjSalary.fld7 - ObjSalary.OtherSource1922B)
            Else
                txtHPIncome.Text = Convert.ToString(ObjSalary.HPIncome)
            End If
            ' With the regime flag set, a negative house-property figure is shown in a message and
            ' then replaced by "0". The message wording differs between the two year ranges.
            If (ObjSalary.regime115BAC = True And gCurrentFinyear >= 2023) Then
                If (Val(txtHPIncome.Text) < 0) Then
                    ShowMessage("Negative value is not allowed in old Tax regime", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtHPIncome.Text = "0"
                End If
            ElseIf (ObjSalary.regime115BAC = True And (gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022)) Then
                If (Val(txtHPIncome.Text) < 0) Then
                    ShowMessage("Negative value is not allowed in new Tax regime", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtHPIncome.Text = "0"
                End If
            End If
            txtOtherSource1922B.Text = Convert.ToString(ObjSalary.OtherSource1922B)
            ' A stored override of 0 shows as blank. Blank means field 16 takes the computed
            ' deposit; otherwise the override is used, for example 15000 shows as "15000".
            txtFld16Edit.Text = IIf(Val(Convert.ToString(ObjSalary.fld16Edit)) = 0, "", Convert.ToString(ObjSalary.fld16Edit))
            If (txtFld16Edit.Text.Trim = "") Then
                TxtFld16.Text = CStr(ObjSalary.getTaxDeposit(False))
            Else
                TxtFld16.Text = txtFld16Edit.Text
            End If
            TxtFld388A.Text = Convert.ToString(ObjSalary.Fld388A)
            ' Whole tax is previous-employer tax plus field 16 plus 388A, for example 3000 + 12000
            ' + 0 = "15000.00". Field 17 is then field 15 minus that, so 50000 gives "35000.00",
            ' replacing the stored fld17.
            txtWholeTax.Text = Format((Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text)), "0.00")
            TxtFld17.Text = Format((Val(TxtFld15.Text) - Val(txtWholeTax.Text)), "0.00")
            TxtFld8.Text = Format((Val(TxtFld7.Text) + Val(TxtFld6.Text)), "0.00")
            ' Field 1a plus 1b plus 1c minus field 2, for example 500000 + 20000 + 0 - 10000 =
            ' "510000.00". Adding a previous-employer salary of 100000 gives a total of
            ' "610000.00".
            txt337Total.Text = Format((Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text)), "0.00")
            txtTotalSal.Text = Format((Val(txt337Total.Text) + Val(txtTaxSal.Text)), "0.00")
            TxtFld337A.Text = Convert.ToString(ObjSalary.fld337A)
            ' The standard deduction is forced on from 2023 when there is no Empid, or in any year
            ' when fld1a is 0. Otherwise the stored flag is used.
            If (gCurrentFinyear >= 2023 And ObjSalary.Empid = "") Or ObjSalary.fld1a = 0 Then

                ChkStandarddeduction.Checked = True
            Else
                ChkStandarddeduction.Checked = ObjSalary.IsStandardDeduction
            End If


        Else
            CalcTaxDeposit()
        End If
        ' This runs whether or not a record was found. Grid columns come from the designer and are
        ' looked up by name, and each FieldName maps a column to the table's spelling, such as
        ' RowID.
        SetBackColorField()
        DgvChapterVIA80C.AutoGenerateColumns = False
        ' ClearTextField and Lstvalue clear rows through these same form fields, so they act on
        ' the tables bound here.
        Dt80C = ObjSalary.DSSalary.Tables("SalaryDeduction80C")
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

        DgvChapterVIAOthers.AutoGenerateColumns = False
        DtOtherSalary = ObjSalary.DSSalary.Tables("SalaryDeductionOthers")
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

        DGVAllowances.AutoGenerateColumns = False
        DTAllow = ObjSalary.DSSalary.Tables("EmployeeAllowances")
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
        ' These three handlers are called directly, before fetchingdata is cleared.
        Button11_Click(Button11, New EventArgs())

        Button6_Click(Button6, New EventArgs())
        Label45_Click(BtnOKChapVIA80c, New EventArgs())
        fetchingdata = False
        ' The allowances panel is closed and given a fixed size each time a record loads.
        PnlAllowances.Visible = False
        PnlAllowances.Size = New System.Drawing.Size(721, 201)

        ' Only the ID columns are hidden here. Headings and widths for these three grids are set
        ' when their panels are opened.
        DtLand = ObjSalary.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
        DgvLandLord.DataSource = DtLand
        DgvLandLord.Columns("Orgid").IsVisible = False
        DgvLandLord.Columns("Salaryid").IsVisible = False
        DgvLandLord.Columns("Rowid").IsVisible = False

        DtLender = ObjSalary.DSSalary.Tables("EmployeeHousePropertyLenderPAN")
        DgvLender.DataSource = DtLender
        DgvLender.Columns("Orgid").IsVisible = False
        DgvLender.Columns("Salaryid").IsVisible = False
        DgvLender.Columns("Rowid").IsVisible = False

        DTSuperAnn = ObjSalary.DSSalary.Tables("EmployeeSuperAnnuationAdditional")
        DgvSuperannuation.DataSource = DTSuperAnn
        DgvSuperannuation.Columns("Orgid").IsVisible = False
        DgvSuperannuation.Columns("Salaryid").IsVisible = False
        DgvSuperannuation.Columns("Rowid").IsVisible = False

    End Sub

    ''' <summary>
    ''' LoadType stays true for the whole reset. The stored deductee ID is cleared and saved, so a
    ''' later RecState retry in GetDeducteeData finds an empty setting and does not run.
    ''' </summary>
    Private Sub ClearTextField()
        LoadType = True
        empid = ""
        My.Settings.G_DeducteeID = "" : My.Settings.Save()
        TxtFld1a.Text = "0"
        TxtFld1b.Text = "0"
        TxtFld1c.Text = "0"
        TxtFld2.Text = "0"
        TxtFld4b.Text = "0"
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
        TxtFld17.Text = "0"
        txtFld16Edit.Text = "0"
        txtHPIncome.Text = "0"
        txtOtherSource1922B.Text = "0"
        TxtFld337A.Text = "0"

        ' Rows are emptied before the grids are unbound, so the same table objects stay in the
        ' form fields for the next load.
        If Dt80C.Rows.Count > 0 Then
            Dt80C.Rows.Clear()
        End If
        If DtOtherSalary.Rows.Count > 0 Then
            DtOtherSalary.Rows.Clear()
        End If
        If DTAllow.Rows.Count > 0 Then
            DTAllow.Rows.Clear()
        End If

        If DtLand.Rows.Count > 0 Then
            DtLand.Rows.Clear()
        End If
        If DtLender.Rows.Count > 0 Then
            DtLender.Rows.Clear()
        End If
        If DTSuperAnn.Rows.Count > 0 Then
            DTSuperAnn.Rows.Clear()
        End If
        DgvChapterVIA80C.DataSource = Nothing
        DgvChapterVIAOthers.DataSource = Nothing
        DGVAllowances.DataSource = Nothing

        DgvLandLord.DataSource = Nothing
        DgvLender.DataSource = Nothing
        DgvSuperannuation.DataSource = Nothing

        ' Field 9I is set to blank while the rest get "0". Val reads blank as 0, and field 10 is
        ' set to "0" explicitly afterwards anyway.
        TxtFld9I.Text = ""
        TxtFld9II.Text = "0"
        TxtFld10.Text = "0"
        TxtRebate.Text = "0"
        txtTaxSal.Text = "0"
        txtWholeTax.Text = "0"
        TxtFld388A.Text = "0"
        txtTaxDed.Text = "0"
        txtAftRebate.Text = "0"

        LoadType = False

    End Sub
    ''' <summary>
    ''' Nothing is deleted unless a name is shown. Rows in the six Revised tables are deleted, and
    ''' the two base tables only get RecordFlag 'D'. All eight statements go in one transaction, and
    ''' quotes in the ID are doubled.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If txtName.Text.Trim <> "" Then
            Dim strQ As New ArrayList
            Dim safeSalaryId As String = Replace(ObjSalaryRevised.Salaryid, "'", "''")
            strQ.Add("Delete from  EmployeesalaryDetailsRevised where salaryid='" & safeSalaryId & "'")
            strQ.Add("Delete from  EmployeeChapVIADetailsRevised where salaryid='" & safeSalaryId & "'")
            strQ.Add("Delete from  EmployeeAllowancesRevised where salaryid='" & safeSalaryId & "'")
            strQ.Add("Delete from  EmployeeSuperAnnuationAdditionalRevised where salaryid='" & safeSalaryId & "'")
            strQ.Add("Delete from  EmployeeHousePropertyLenderPANRevised where salaryid='" & safeSalaryId & "'")
            strQ.Add("Delete from  EmployeeHRAWithLandLordPANRevised where salaryid='" & safeSalaryId & "'")
            strQ.Add("Update EmployeesalaryDetails set RecordFlag='D' where salaryid='" & safeSalaryId & "'")
            strQ.Add("Update EmployeeChapVIADetails set RecordFlag='D' where salaryid='" & safeSalaryId & "'")

            ' If the transaction reports failure, no message appears and the form is left as it
            ' is.
            If ClsDLDataManager.executeTransaction(strQ) Then
                ShowMessage("Record Delete Successfully ... ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                ShowDeductee.fillgrid()
                ClearTextField()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads only when an item is selected. The ID is taken from the first sub-item of the first
    ''' selected entry, which is the zero-width column filled by AddLstViewData.
    ''' </summary>
    Private Sub Lstvalue()

        If lstviewDeductee.SelectedItems.Count > 0 Then
            If Dt80C.Rows.Count > 0 Then
                Dt80C.Rows.Clear()
            End If
            If DtOtherSalary.Rows.Count > 0 Then
                DtOtherSalary.Rows.Clear()
            End If
            If DTAllow.Rows.Count > 0 Then
                DTAllow.Rows.Clear()
            End If
            DgvChapterVIA80C.DataSource = Nothing
            DgvChapterVIAOthers.DataSource = Nothing
            DGVAllowances.DataSource = Nothing
            Try
                empid = lstviewDeductee.Items(lstviewDeductee.SelectedItems(0).Index).SubItems(0).Text
                ' The ID is saved in settings before loading, because GetDeducteeData's RecState
                ' retry reads it from there. GetDeducteeData runs here and again inside
                ' FillSalaryTextBox.
                My.Settings.G_DeducteeID = empid : My.Settings.Save()

                GetDeducteeData(empid)
                FillSalaryTextBox(empid)
            Catch ex As Exception
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End Try
            ' When adding a new revised record, an existing Salaryid for this deductee and year is
            ' copied onto ObjSalaryRevised.
            If (bAddNewRevised = True) Then
                Dim objSalaryLookup As ClsDLSalaryDetails = New ClsDLSalaryDetails(empid, gCurrentFinyear, True)
                If objSalaryLookup.Salaryid.Length > 1 Then
                    ObjSalaryRevised.Salaryid = objSalaryLookup.Salaryid.ToString
                End If
            End If
            ' These assignments come after FillSalaryTextBox, so the combos end up matching
            ' ObjSalaryRevised. With fld1a at 0, the default index is 1 from 2023 and 0 before
            ' that.
            If ObjSalaryRevised.fld1a = 0 Then
                If gCurrentFinyear >= 2023 Then
                    CmbIsNewResimeYesNo.SelectedIndex = 1
                Else
                    CmbIsNewResimeYesNo.SelectedIndex = 0
                End If
            Else
                ChkStandarddeduction.Checked = ObjSalaryRevised.IsStandardDeduction
                If gCurrentFinyear >= 2023 Then
                    CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = True, 1, 0)
                    CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = True, 0, 1)
                ElseIf (gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022) Then
                    CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = True, 0, 1)
                    CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = True, 1, 0)
                End If
            End If

            Orgid = My.Settings.gCurrentOrgID

            lstviewDeductee.Visible = False
            ' A zero fld1a is treated as a new entry, so the button reads Save. Any other value
            ' gives Update.
            If ObjSalaryRevised.fld1a = 0 Then
                Button1.Text = "Save"
            Else
                Button1.Text = "Update"
            End If
        End If

    End Sub

    ''' <summary>
    ''' With a blank name, every deductee of the current organisation except type 1 is listed.
    ''' Otherwise only rows whose name or PAN starts with the typed text are listed, ordered by
    ''' first name.
    ''' </summary>
    Private Sub AddLstViewData()
        Dim nameEmp As String = ""
        nameEmp = QReplace(txtName.Text)
        Dim mastCriteria As String = ""
        Dim i As Integer = 0
        strNum = ""
        Dim safeOrgId As String = Replace(My.Settings.gCurrentOrgID, "'", "''")
        If Trim(txtName.Text) = "" Then
            mastCriteria = "where Orgid='" + safeOrgId + "' AND DeducteeType<>1 order by FirstName"
        Else
            mastCriteria = "where Orgid='" + safeOrgId + "' and (FirstName LIKE '" & nameEmp & "%' OR PAN LIKE '" & nameEmp & "%')  AND DeducteeType<>1 order by FirstName"
        End If
        strNum = "Select DISTINCT Deducteeid,DeducteeCode,FirstName,Pan from DeducteeMasterRevised " & mastCriteria

        Dim RsAdd As OleDb.OleDbDataReader = ClsDLDataManager.getDataReader(strNum)
        If lstviewDeductee.Items.Count > 0 Then
            lstviewDeductee.Items.Clear()
            lstviewDeductee.Refresh()
        End If
        ' Column 0 holds the deductee ID at zero width, so it is hidden but still readable by
        ' Lstvalue. Each entry is ID, then name (field 2), code (field 1) and PAN (field 3), which
        ' differs from the select order.
        lstviewDeductee.Columns(0).Width = 0
        While RsAdd.Read = True
            i = lstviewDeductee.Items.Count
            lstviewDeductee.Items.Add(RsAdd.Item(0).ToString)
            lstviewDeductee.Items(i).SubItems.Add(RsAdd.Item(2).ToString)
            lstviewDeductee.Items(i).SubItems.Add(RsAdd.Item(1).ToString)
            lstviewDeductee.Items(i).SubItems.Add(RsAdd.Item(3).ToString)
            i = i + 1
        End While
        lstviewDeductee.Columns(0).Width = 0
        lstviewDeductee.Columns(2).Width = 60
        lstviewDeductee.Columns(1).Width = 380
        lstviewDeductee.Columns(3).Width = 100
        lstviewDeductee.Refresh()
        RsAdd.Close()
    End Sub
End Class
