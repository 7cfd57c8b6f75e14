' Loads one deductee's salary record for the current financial year into this form, clears the
' form, and deletes a record. Lstvalue takes the employee picked in lstviewDeductee, stores the id
' in My.Settings and calls FillSalaryTextBox. That method fills the text boxes from stored
' figures, or calls CalcTaxDeposit when no salary id is found, then derives the totals, binds the
' grids to tables of the loaded data set and runs several button handlers. btnDelete_Click removes
' the record in one transaction and then calls ClearTextField, which zeroes the fields, empties
' the shared DataTables and unbinds every grid. Option Compare Text makes string comparisons here
' case-insensitive.
Option Compare Text
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports System.Drawing
Imports Telerik.WinControls.UI
Imports CrystalDecisions.CrystalReports.Engine
Imports Telerik.WinControls
Imports CrystalDecisions.Shared

Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm


#Region "Tax Deposit"
    ''' <summary>
    ''' The grids are detached first so that the tables of the previously shown employee stay out of
    ''' view while the new data set is read and bound.
    ''' </summary>
    Private Sub FillSalaryTextBox(ByVal DeducteeID As String)

        DgvChapterVIA80C.DataSource = Nothing
        DgvChapterVIAOthers.DataSource = Nothing
        DGVAllowances.DataSource = Nothing
        DGVGratuity.DataSource = Nothing

        gCurrentFormCode = "24Q"
        ' This local object shadows the ObjSalaryRevised declared outside this method, so delete
        ' and Lstvalue do not see what is loaded here; the form's object only takes the employee
        ' and organisation, whose tax deducted (387) it recomputes when 388A or the edit box changes.
        ' The grids and the HRA, housing-loan and superannuation panels show the tables read here.
        Dim ObjSalaryRevised As New ClsDLSalaryDetails(DeducteeID, gCurrentFinyear, True)
        GetDeducteeData(DeducteeID)
        ObjSalaryRevised.Orgid = My.Settings.gCurrentOrgID
        Me.ObjSalaryRevised.Empid = DeducteeID
        Me.ObjSalaryRevised.Orgid = My.Settings.gCurrentOrgID

        CmbIsNewResimeYesNo.BringToFront()

        CmbIsNewResimeNoYes.Visible = False
        CmbYesNo.SelectedIndex = 1

        ' Stored figures are used only when the loaded Salaryid is longer than one character.
        ' Otherwise the fields come from CalcTaxDeposit, and fetchingdata is not raised in this
        ' method.
        If ObjSalaryRevised.Salaryid.Length > 1 Then
            ' The flag stays True through the handler calls near the end of the method and is
            ' reset just after them.
            fetchingdata = True
            If ObjSalaryRevised.PanFur = True Then
                CmbYesNo.SelectedIndex = 0
            Else
                CmbYesNo.SelectedIndex = 1
            End If
            If Not gCurrentFinyear < 2023 Then
                ' From 2023 on, a False regime115BAC selects index 0 in CmbIsNewResimeYesNo and
                ' index 0 in CmbIsNewResimeNoYes, and True selects 1 in both. For 2020 to 2022 the
                ' branch below uses the reverse mapping. Before 2020 neither combo is set here.
                CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = False, 0, 1)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = True, 1, 0)
            ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = False, 1, 0)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = True, 0, 1)
            End If
            ' For 2023 onward, an empty Empid on the loaded object overrides the regime choice
            ' made just above with index 1.
            If gCurrentFinyear >= 2023 And ObjSalaryRevised.Empid = "" Then
                CmbIsNewResimeYesNo.SelectedIndex = 1
            End If

            txtTaxDed.Text = Convert.ToString(ObjSalaryRevised.PrvTaxDed)
            txtTaxSal.Text = Convert.ToString(ObjSalaryRevised.PrvEmpAmt)
            TxtFld1a.Text = Convert.ToString(ObjSalaryRevised.fld1a)
            TxtFld1b.Text = Convert.ToString(ObjSalaryRevised.fld1b)
            TxtFld1c.Text = Convert.ToString(ObjSalaryRevised.fld1c)
            TxtFld2.Text = Convert.ToString(ObjSalaryRevised.fld2)
            TxtFld4b.Text = Convert.ToString(ObjSalaryRevised.fld4b)
            TxtFld4c.Text = Convert.ToString(ObjSalaryRevised.fld4c)
            TxtFld6.Text = Convert.ToString(ObjSalaryRevised.fld6)
            TxtFld7.Text = Convert.ToString(ObjSalaryRevised.fld7)

            TxtFld8.Text = Convert.ToString(ObjSalaryRevised.fld8)
            TxtFld10.Text = Convert.ToString(ObjSalaryRevised.fld10)
            TxtFld11.Text = Convert.ToString(ObjSalaryRevised.fld11)            ''TotalVIA
            ' After 2017, the box shows fld12 with Rebate87A added back, so the subtraction below
            ' returns the stored figure. For example, with fld12 5000 and rebate 2000, the box
            ' shows 7000 and the after-rebate box shows 5000.
            If gCurrentFinyear > 2017 Then
                TxtFld12.Text = Convert.ToString(ObjSalaryRevised.fld12 + ObjSalaryRevised.Rebate87A)
            Else
                TxtFld12.Text = Convert.ToString(ObjSalaryRevised.fld12)
            End If
            TxtRebate.Text = Convert.ToString(ObjSalaryRevised.Rebate87A)
            ' The after-rebate figure is floored at zero. Up to 2017, fld12 1500 with a rebate of
            ' 2000 gives 0, not -500.
            txtAftRebate.Text = Convert.ToString(IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text)))
            TxtSurcharge.Text = Convert.ToString(ObjSalaryRevised.surcharge)
            TxtEcess.Text = Convert.ToString(ObjSalaryRevised.Ecess)
            TxtSHEC.Text = Convert.ToString(ObjSalaryRevised.SHEC)
            TxtFld13III.Text = Convert.ToString(ObjSalaryRevised.fld13III)
            TxtFld15.Text = Convert.ToString(ObjSalaryRevised.fld15)
            TxtFld16.Text = Convert.ToString(ObjSalaryRevised.fld16)
            '***********************************************************
            TxtFld16.Text = ObjSalaryRevised.getTaxDeposit(False)
            '***********************************************************
            TxtFld17.Text = Convert.ToString(ObjSalaryRevised.fld17)
            ' House-property income is taken from fld7 only when fld7 is nonzero and
            ' OtherSource1922B is zero, so the subtraction leaves fld7 unchanged. In every other
            ' case the stored HPIncome is shown.
            If Convert.ToString(ObjSalaryRevised.fld7).Length > 0 And ObjSalaryRevised.fld7 <> 0 And ObjSalaryRevised.OtherSource1922B = 0 Then
                txtHPIncome.Text = Convert.ToString(ObjSalaryRevised.fld7 - ObjSalaryRevised.OtherSource1922B)
            Else
                txtHPIncome.Text = Convert.ToString(ObjSalaryRevised.HPIncome)
            End If

            ' When regime115BAC is True, a negative house-property income is reported and replaced
            ' with 0. This applies from 2023 on and for 2020 to 2022.
            If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2023 Then
                If Val(txtHPIncome.Text) < 0 Then
                    ShowMessage("Negative value is not allowed in old Tax regime", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtHPIncome.Text = "0"
                End If
            ElseIf ObjSalaryRevised.regime115BAC = True And (gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022) Then
                If Val(txtHPIncome.Text) < 0 Then
                    ShowMessage("Negative value is not allowed in new Tax regime", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtHPIncome.Text = "0"
                End If
            End If
            txtOtherSource1922B.Text = Convert.ToString(ObjSalaryRevised.OtherSource1922B)
            ' A stored override of zero, or text that Val reads as zero, is shown as an empty box.
            ' The next step then treats it as having no override.
            txtFld16Edit.Text = CStr(IIf(Val(Convert.ToString(ObjSalaryRevised.fld16Edit)) = 0, "", Convert.ToString(ObjSalaryRevised.fld16Edit)))
            ' The final TxtFld16 is the manual override when present, otherwise
            ' getTaxDeposit(False). This replaces the fld16 value set earlier.
            If txtFld16Edit.Text.Trim() = "" Then
                TxtFld16.Text = ObjSalaryRevised.getTaxDeposit(False)
            Else : TxtFld16.Text = txtFld16Edit.Text
            End If

            TxtFld388A.Text = Convert.ToString(ObjSalaryRevised.Fld388A)
            ' Total tax equals previous-employer tax plus the tax deposit plus 388A. For example,
            ' 1000 + 5000 + 200 gives 6200.00, and with fld15 at 7000 the line below sets TxtFld17
            ' to 800.00. TxtFld17 goes negative when more has been paid than is due.
            txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text), "0.00")
            TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")

            ' TxtFld8 and the two salary totals are recomputed from the boxes rather than taken
            ' from storage. For example, 1a 500000, 1b 20000, 1c 0 and fld2 10000 give 510000.00,
            ' and a previous-employer salary of 90000 makes the total 600000.00.
            TxtFld8.Text = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")
            txt337Total.Text = Format(Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text), "0.00")
            txtTotalSal.Text = Format(Val(txt337Total.Text) + Val(txtTaxSal.Text), "0.00")
            TxtFld337A.Text = Convert.ToString(ObjSalaryRevised.fld337A)

            ' The standard deduction is forced on when fld1a is zero, or from 2023 when the loaded
            ' Empid is empty. Otherwise it follows the stored IsStandardDeduction.
            If (gCurrentFinyear >= 2023 And ObjSalaryRevised.Empid = "") Or ObjSalaryRevised.fld1a = 0 Then
                ChkStandarddeduction.Checked = True
            Else
                ChkStandarddeduction.Checked = ObjSalaryRevised.IsStandardDeduction
            End If

        Else
            '**********************************************************************************
            CalcTaxDeposit()
            '**********************************************************************************
        End If
        SetBackColorField()
        '************************************************
        'Deduction Data
        '************************************************

        DgvChapterVIA80C.AutoGenerateColumns = False
        ' The table is kept in the form field Dt80C, which ClearTextField and Lstvalue later
        ' empty. The same applies to the other tables read below.
        Dt80C = ObjSalaryRevised.DSSalary.Tables("SalaryDeduction80C")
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

        '*****************************************************

        DgvChapterVIAOthers.AutoGenerateColumns = False
        DtOtherSalary = ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers")
        DgvChapterVIAOthers.DataSource = DtOtherSalary
        DgvChapterVIAOthers.Columns("ColumnOrgidOther").IsVisible = False
        DgvChapterVIAOthers.Columns("ColumnSalaryidOther").IsVisible = False
        DgvChapterVIAOthers.Columns("ColumnRowidOther").IsVisible = False
        ' Unlike the 80C grid, the Section column is hidden here as well.
        DgvChapterVIAOthers.Columns("ColumnSectionOther").IsVisible = False

        DgvChapterVIAOthers.Columns("ColumnOrgidOther").FieldName = "Orgid"
        DgvChapterVIAOthers.Columns("ColumnSalaryidOther").FieldName = "SalaryId"
        DgvChapterVIAOthers.Columns("ColumnRowidOther").FieldName = "RowID"
        DgvChapterVIAOthers.Columns("ColumnGrossAmtOther").FieldName = "GrossAmt"
        DgvChapterVIAOthers.Columns("ColumnDeductibleAmtOther").FieldName = "DeductibleAmt"
        DgvChapterVIAOthers.Columns("ColumnQualifyingAmtOther").FieldName = "QualifyingAmt"
        DgvChapterVIAOthers.Columns("ColumnSectionOther").FieldName = "Section"
        DgvChapterVIAOthers.Columns("ColumnDescriptionOther").FieldName = "Description"

        '*****************************************
        'Allowance Detail
        '*****************************************
        DGVAllowances.AutoGenerateColumns = False
        DTAllow = ObjSalaryRevised.DSSalary.Tables("EmployeeAllowances")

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
        '******************************************************
        DGVGratuity.AutoGenerateColumns = False
        DTGratuity = ObjSalaryRevised.DSSalary.Tables("GratuityAllowances")
        DGVGratuity.DataSource = DTGratuity
        DGVGratuity.Columns("RecordFlag").IsVisible = False
        DGVGratuity.Columns("Orgid").IsVisible = False
        DGVGratuity.Columns("Salaryid").IsVisible = False
        DGVGratuity.Columns("Rowid").IsVisible = False
        DGVGratuity.Columns("FinYear").IsVisible = False

        DGVGratuity.Columns("ExemptSection").FieldName = "ExemptSection"
        DGVGratuity.Columns("Section").FieldName = "Section"
        DGVGratuity.Columns("AllDesc").FieldName = "AllDesc"
        DGVGratuity.Columns("AllAmt").FieldName = "AllAmt"
        ' These handlers are called directly, with no user click, while fetchingdata still has the
        ' value set above. Label45_Click receives btnOKChapVIA80c as its sender.
        Button11_Click(Button11, New EventArgs)
        Button6_Click(Button6, New EventArgs)
        btnSaveGrauity_Click(btnSaveGrauity, New EventArgs)
        Label45_Click(btnOKChapVIA80c, New EventArgs)

        fetchingdata = False
        PnlAllowances.Visible = False
        PnlAllowances.Size = New Size(721, 201)
        '****************************************************
        DtLand = ObjSalaryRevised.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
        DgvLandLord.DataSource = DtLand

        DgvLandLord.Columns("Orgid").IsVisible = False
        DgvLandLord.Columns("Salaryid").IsVisible = False
        DgvLandLord.Columns("Rowid").IsVisible = False
        '*************************************************************************
        DtLender = ObjSalaryRevised.DSSalary.Tables("EmployeeHousePropertyLenderPAN")
        DgvLender.DataSource = DtLender

        DgvLender.Columns("Orgid").IsVisible = False
        DgvLender.Columns("Salaryid").IsVisible = False
        DgvLender.Columns("Rowid").IsVisible = False
        '**************************************************************************
        DTSuperAnn = ObjSalaryRevised.DSSalary.Tables("EmployeeSuperAnnuationAdditional")
        DgvSuperannuation.DataSource = DTSuperAnn

        DgvSuperannuation.Columns("Orgid").IsVisible = False
        DgvSuperannuation.Columns("Salaryid").IsVisible = False
        DgvSuperannuation.Columns("Rowid").IsVisible = False


    End Sub

#End Region
    ''' <summary>
    ''' LoadType is True for the whole reset and False at the end. Clearing the stored deductee id
    ''' and saving the settings makes the cleared state persist beyond this form.
    ''' </summary>
    Private Sub ClearTextField()
        LoadType = True
        empid = ""
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()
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
        TxtFld11.Text = "0"            ''TotalVIA
        TxtFld12.Text = "0"
        TxtSurcharge.Text = "0"
        TxtEcess.Text = "0"
        TxtSHEC.Text = "0"
        TxtFld13III.Text = "0"
        TxtFld15.Text = "0"
        TxtFld16.Text = "0"
        TxtFld16.Text = "0"
        TxtFld17.Text = "0"
        ' After a reset, the override box holds "0" rather than the empty text that
        ' FillSalaryTextBox uses for no override.
        txtFld16Edit.Text = "0"
        txtHPIncome.Text = "0"
        txtOtherSource1922B.Text = "0"
        TxtFld337A.Text = "0"
        '*************************************

        If Dt80C.Rows.Count > 0 Then Dt80C.Rows.Clear()

        If DtOtherSalary.Rows.Count > 0 Then DtOtherSalary.Rows.Clear()

        If DTAllow.Rows.Count > 0 Then DTAllow.Rows.Clear()

        If Not DTGratuity Is Nothing Then

            If DTGratuity.Rows.Count > 0 Then DTGratuity.Rows.Clear()
        End If
        If DtLand.Rows.Count > 0 Then DtLand.Rows.Clear()
        If DtLender.Rows.Count > 0 Then DtLender.Rows.Clear()
        If DTSuperAnn.Rows.Count > 0 Then DTSuperAnn.Rows.Clear()
        DgvChapterVIA80C.DataSource = Nothing
        DgvChapterVIAOthers.DataSource = Nothing
        DGVAllowances.DataSource = Nothing
        DGVGratuity.DataSource = Nothing
        DgvLandLord.DataSource = Nothing
        DgvLender.DataSource = Nothing
        DgvSuperannuation.DataSource = Nothing

        ' TxtFld9I is reset to empty text, while every other box here gets "0".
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
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Nothing is deleted unless a name is shown. The salary id is read from the form's
        ' ObjSalaryRevised, whose Salaryid is assigned in Lstvalue.
        If txtName.Text.Trim <> "" Then
            ' Each single quote is doubled so the id stays inside the quoted SQL literal in the
            ' statements below.
            Dim SalaryIdValue As String = Replace(ObjSalaryRevised.Salaryid, "'", "''")
            ' The seven Revised tables lose their rows for this salary id. The two base tables are
            ' only marked with RecordFlag 'D'. All nine statements go to executeTransaction
            ' together.
            Dim Query As New ArrayList
            Query.Add("Delete from  EmployeesalaryDetailsRevised where salaryid='" & SalaryIdValue & "'")
            Query.Add("Delete from  EmployeeChapVIADetailsRevised where salaryid='" & SalaryIdValue & "'")
            Query.Add("Delete from  EmployeeAllowancesRevised where salaryid='" & SalaryIdValue & "'")
            Query.Add("Delete from  GratuityAllowancesRevised where salaryid='" & SalaryIdValue & "'")


            Query.Add("Delete from  EmployeeSuperAnnuationAdditionalRevised where salaryid='" & SalaryIdValue & "'")
            Query.Add("Delete from  EmployeeHousePropertyLenderPANRevised where salaryid='" & SalaryIdValue & "'")

            Query.Add("Delete from  EmployeeHRAWithLandLordPANRevised where salaryid='" & SalaryIdValue & "'")
            Query.Add("Update EmployeesalaryDetails set RecordFlag='D' where salaryid='" & SalaryIdValue & "'")
            Query.Add("Update EmployeeChapVIADetails set RecordFlag='D' where salaryid='" & SalaryIdValue & "'")
            ' The deductee list is refreshed and the form is cleared only when the transaction
            ' reports True. Any other result leaves the form unchanged with no message.
            If ClsDLDataManager.executeTransaction(Query) = True Then
                ShowMessage("Record Delete Successfully ... ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                My.Forms.ShowDeductee.fillgrid()
                ClearTextField()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Runs only when a list item is selected. The first subitem of that item is taken as the
    ''' employee id.
    ''' </summary>
    Private Sub Lstvalue()
        If lstviewDeductee.SelectedItems.Count > 0 Then
            ' DTGratuity is cleared here without the Nothing check that ClearTextField applies to
            ' it.
            If Dt80C.Rows.Count > 0 Then Dt80C.Rows.Clear()
            If DtOtherSalary.Rows.Count > 0 Then DtOtherSalary.Rows.Clear()
            If DTAllow.Rows.Count > 0 Then DTAllow.Rows.Clear()
            If DTGratuity.Rows.Count > 0 Then DTGratuity.Rows.Clear()

            DgvChapterVIA80C.DataSource = Nothing
            DgvChapterVIAOthers.DataSource = Nothing
            DGVAllowances.DataSource = Nothing
            DGVGratuity.DataSource = Nothing

            Try
                empid = lstviewDeductee.Items(lstviewDeductee.SelectedItems.Item(0).Index).SubItems(0).Text
                My.Settings.G_DeducteeID = empid
                My.Settings.Save()
                GetDeducteeData(empid)

                ' Any exception while loading is shown and the steps below are skipped, so they do
                ' not run with whatever was loaded before the failure.
                FillSalaryTextBox(empid)
            Catch ex As Exception
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End Try

            ' When bAddNewRevised is set, a second object is loaded for the same employee and
            ' year. Its Salaryid is copied to the form's object only when it is longer than one
            ' character, so btnDelete_Click and later saves see the stored id.
            If bAddNewRevised Then
                Dim ObjSalaryRevised1 As New ClsDLSalaryDetails(empid, gCurrentFinyear, True)
                If ObjSalaryRevised1.Salaryid.Length > 1 Then
                    ObjSalaryRevised.Salaryid = ObjSalaryRevised1.Salaryid.ToString
                End If
            End If
            ' A zero fld1a on the form's object selects CmbIsNewResimeYesNo index 1 from 2023 and
            ' index 0 before. In that case the standard-deduction box is left as FillSalaryTextBox
            ' set it.
            If ObjSalaryRevised.fld1a = 0 Then
                If Not gCurrentFinyear < 2023 Then
                    CmbIsNewResimeYesNo.SelectedIndex = 1
                Else
                    CmbIsNewResimeYesNo.SelectedIndex = 0
                End If
            Else
                ChkStandarddeduction.Checked = ObjSalaryRevised.IsStandardDeduction
                ' From 2023, a True regime115BAC gives CmbIsNewResimeYesNo index 1 and
                ' CmbIsNewResimeNoYes index 0. For 2020 to 2022 the pairing is reversed. These
                ' choices overwrite the ones FillSalaryTextBox made.
                If Not gCurrentFinyear < 2023 Then
                    CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = True, 1, 0)
                    CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = True, 0, 1)
                ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                    CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = True, 0, 1)
                    CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = True, 1, 0)
                End If
            End If

            Orgid = My.Settings.gCurrentOrgID
            lstviewDeductee.Visible = False
            ' The action button reads Save when fld1a on the form's object is zero and Update
            ' otherwise.
            If ObjSalaryRevised.fld1a = 0 Then
                Button1.Text = "Save"
            Else
                Button1.Text = "Update"
            End If
        End If
    End Sub

End Class
