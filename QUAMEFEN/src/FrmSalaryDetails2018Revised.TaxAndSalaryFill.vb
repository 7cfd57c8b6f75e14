' Loads a deductee's saved salary and tax record into the revised salary form and keeps the
' displayed tax totals consistent as fields change. FillSalaryTextBox builds a ClsDLSalaryDetails
' for the deductee and year, copies its figures into the textboxes and binds its DataSet tables to
' the grids. It holds fetchingdata True while loading so handlers such as the gender one skip
' UpdateTDSDetails. CalTax20PANNOTAVBL reworks the tax lines when PanFur is set, and the
' TextChanged handlers write edited values back to the shared ObjSalaryRevised. Option Compare
' Text makes string comparisons here case-insensitive.
Option Compare Text

Imports System.Math
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports QUAMEFEN.modCommon


Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub CalTax20PANNOTAVBL(stempstr As String)
        ' Captured before any textbox is rewritten, so both the comparison and the fallback
        ' restore use the object's fld12 as it was on entry.
        Dim oldFld12 As String = ObjSalaryRevised.fld12
        Dim dblTax20 As Double = 0
        If ObjSalaryRevised.PanFur = True Then
            Dim dblFld11 As Double
            ' Single quotes in the org and deductee IDs are doubled so an apostrophe stays inside
            ' the SQL string literal.
            Dim RecState As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
            ' Gender is passed as 0 when the combo reads "Male" (any letter case, under Option
            ' Compare Text) and as 1 for any other text.
            Dim EmpCategory As String = modCommon.GetEmpCategory(modCommon.gCurrentFinyear, DateTimePickerDOB.Value, RecState, IIf(CmbGender.Text = "Male", 0, 1))
            ' Picks the income threshold by year and category. For 2016 with category "S" it is
            ' 300001; from 2019 every category gets 500001; years before 2014 get 200001.
            Select Case gCurrentFinyear
                Case Is >= 2019
                    Select Case EmpCategory
                        Case "VS" : dblFld11 = 500001
                        Case "S" : dblFld11 = 500001
                        Case Else : dblFld11 = 500001
                    End Select
                Case 2014 To 2018
                    Select Case EmpCategory
                        Case "VS" : dblFld11 = 500001
                        Case "S" : dblFld11 = 300001
                        Case Else : dblFld11 = 250001
                    End Select

                Case Else : dblFld11 = 200001

            End Select
            ' Val returns 0 for a non-numeric fld11, which keeps it below every threshold.
            ' Example: fld11 600000 in 2020 is at least 500001, so dblTax20 becomes 120000.
            If Val(Convert.ToString(ObjSalaryRevised.fld11)) >= dblFld11 Then


                dblTax20 = Val(Convert.ToString(ObjSalaryRevised.fld11)) * 0.2
                ' The flat 20% figure replaces the tax only when it is larger. With an old fld12
                ' of 90000, 120000 wins, and surcharge, cess, SHEC and rebate are zeroed in both
                ' the textboxes and the object. Otherwise the original tax lines are shown again.
                If dblTax20 > Val(oldFld12) Then

                    TxtFld15.Text = dblTax20
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    TxtRebate.Text = "0"
                    TxtFld12.Text = dblTax20
                    txtAftRebate.Text = TxtFld12.Text

                    ObjSalaryRevised.surcharge = 0
                    ObjSalaryRevised.Ecess = 0
                    ObjSalaryRevised.SHEC = 0
                    ObjSalaryRevised.Rebate87A = Val(0)
                Else
                    TxtFld12.Text = oldFld12
                    TxtSurcharge.Text = (ObjSalaryRevised.surcharge)
                    TxtEcess.Text = (ObjSalaryRevised.Ecess)
                    TxtSHEC.Text = (ObjSalaryRevised.SHEC)
                End If

            End If
        Else
            ' Runs when PanFur is off. A zero tax after rebate clears surcharge and cess, except
            ' from 2023 onward when regime115BAC is True; that case keeps the object's values.
            If Val(txtAftRebate.Text) = 0 Then
                If (gCurrentFinyear < 2023 Or ObjSalaryRevised.regime115BAC = False) Then
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    ObjSalaryRevised.surcharge = 0
                    ObjSalaryRevised.Ecess = 0
                    ObjSalaryRevised.SHEC = 0
                End If
            End If
            ' Math.Round with no mode rounds midpoints to even, so a surcharge of 2.5 shows as 2.
            If roundoffsalflag = True Then
                TxtSurcharge.Text = Math.Round(ObjSalaryRevised.surcharge, 0)
                TxtEcess.Text = Math.Round(ObjSalaryRevised.Ecess, 0)
                TxtSHEC.Text = Math.Round(ObjSalaryRevised.SHEC, 0)
            Else
                TxtSurcharge.Text = (ObjSalaryRevised.surcharge)
                TxtEcess.Text = (ObjSalaryRevised.Ecess)
                TxtSHEC.Text = (ObjSalaryRevised.SHEC)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores the selected index as gender. Recalculation is skipped while FillSalaryTextBox has
    ''' fetchingdata set.
    ''' </summary>
    Private Sub CmbGender_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbGender.SelectedIndexChanged
        ObjSalaryRevised.gender = CmbGender.SelectedIndex
        If fetchingdata = False Then
            UpdateTDSDetails()
        End If
    End Sub

    ''' <summary>
    ''' Gives the listed amount textboxes the shared ConMenu instead of their default context menu.
    ''' Textboxes not listed here, such as TxtFld15's neighbours 13 and 14, keep their own menus.
    ''' </summary>
    Public Sub DisableRightClick()
        TxtFld1a.ContextMenu = ConMenu
        TxtFld1b.ContextMenu = ConMenu

        TxtFld1c.ContextMenu = ConMenu
        TxtFld2.ContextMenu = ConMenu


        TxtFld4b.ContextMenu = ConMenu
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

    Private Sub TxtPAN_TextChanged(sender As Object, e As EventArgs) Handles TxtPAN.TextChanged

    End Sub
    Public Sub CalcTaxDeposit()

        ' The total tax deducted is the previous employer's tax plus TxtFld16, formatted to two
        ' decimals. A blank box counts as 0 through Val.
        txtWholeTax.Text = Format((Val(txtTaxDed.Text) + Val(TxtFld16.Text)), "0.00")
    End Sub

    Private Sub TxtFld17_TextChanged(sender As Object, e As EventArgs) Handles TxtFld17.TextChanged
        ' Also runs when code assigns TxtFld17, so the object follows every recomputed balance.
        ObjSalaryRevised.fld17 = Val(TxtFld17.Text)

    End Sub

    Private Sub txtFld16Edit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFld16Edit.KeyPress
        DecimalValidsal(sender, e)

    End Sub

    ''' <summary>
    ''' A blank override falls back to the object's getTaxDeposit(False); otherwise the typed value
    ''' is used. Example: txtTaxDed 1000 and an override of 5000 give a whole tax of 6000.00. With
    ''' TxtFld15 at 8000, TxtFld17 becomes 2000.00. A blank override is stored as 0.
    ''' </summary>
    Private Sub txtFld16Edit_TextChanged(sender As Object, e As EventArgs) Handles txtFld16Edit.TextChanged
        If txtFld16Edit.Text.Trim = "" Then
            TxtFld16.Text = ObjSalaryRevised.getTaxDeposit(False)
        Else
            TxtFld16.Text = Val(txtFld16Edit.Text)

        End If
        txtWholeTax.Text = Format((Val(txtTaxDed.Text) + Val(TxtFld16.Text)), "0.00")
        TxtFld17.Text = Format((Val(TxtFld15.Text) - Val(txtWholeTax.Text)), "0.00")
        ObjSalaryRevised.fld16Edit = Val(txtFld16Edit.Text)
        ObjSalaryRevised.TotTaxDed = Val(txtWholeTax.Text)

    End Sub

    ''' <summary>
    ''' One handler serves the Leave event of every listed amount field, so leaving any of them
    ''' reruns CheckStandardDeductionCal.
    ''' </summary>
    Private Sub TxtEcess_Leave(sender As Object, e As EventArgs) Handles TxtFld1a.Leave, TxtFld1b.Leave, TxtFld2.Leave, TxtFld4b.Leave, TxtFld4c.Leave, TxtFld6.Leave, TxtFld7.Leave, TxtFld8.Leave, TxtFld12.Leave, TxtFld11.Leave, TxtFld10.Leave, TxtFld1c.Leave, TxtFld17.Leave, TxtFld16.Leave, TxtFld15.Leave, TxtFld13III.Leave, TxtSHEC.Leave, TxtEcess.Leave, TxtSurcharge.Leave, TxtFld337A.Leave, txtOtherSource1922B.Leave, txtHPIncome.Leave
        CheckStandardDeductionCal()
    End Sub

    Private Sub FillSalaryTextBox(DeducteeID As String)

        ' The grids are unbound first so they show no rows from the previous deductee while the
        ' new tables load.
        DgvChapterVIA80C.DataSource = Nothing
        DgvChapterVIAOthers.DataSource = Nothing
        DGVAllowances.DataSource = Nothing
        gCurrentFormCode = "24Q"
        Dim objsalary As DataAccessLayer.ClsDLSalaryDetails
        objsalary = New DataAccessLayer.ClsDLSalaryDetails(DeducteeID, gCurrentFinyear, True)
        GetDeducteeData(DeducteeID)
        objsalary.Orgid = My.Settings.gCurrentOrgID

        CmbIsNewResimeYesNo.BringToFront()
        CmbIsNewResimeNoYes.Visible = False
        ' CmbLoadType stays True until the text fields are filled, marking the combo changes below
        ' as load-time changes.
        CmbLoadType = True
        ' Index 1 is the default for a new entry; a saved record overrides it from PanFur.
        CmbYesNo.SelectedIndex = 1
        ' A Salaryid longer than one character counts as an existing saved record; anything
        ' shorter takes the new-entry path.
        If objsalary.Salaryid.Length > 1 Then ''Data already present
            fetchingdata = True
            If objsalary.PanFur = True Then
                CmbYesNo.SelectedIndex = 0
            Else
                CmbYesNo.SelectedIndex = 1
            End If

            ' The index meaning flips between year ranges. From 2023, index 0 on
            ' CmbIsNewResimeYesNo means regime115BAC is False; for 2020 to 2022, index 0 means it
            ' is True.
            If gCurrentFinyear >= 2023 Then
                CmbIsNewResimeYesNo.SelectedIndex = IIf(objsalary.regime115BAC = False, 0, 1)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(objsalary.regime115BAC = True, 1, 0)

            ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                CmbIsNewResimeYesNo.SelectedIndex = IIf(objsalary.regime115BAC = False, 1, 0)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(objsalary.regime115BAC = True, 0, 1)
            End If

            ' From 2023, a record with no Empid is forced to index 1 whatever regime115BAC says.
            If gCurrentFinyear >= 2023 And objsalary.Empid = "" Then
                CmbIsNewResimeYesNo.SelectedIndex = 1
            End If
            txtTaxDed.Text = Convert.ToString(objsalary.PrvTaxDed)
            txtTaxSal.Text = Convert.ToString(objsalary.PrvEmpAmt)
            TxtFld1a.Text = Convert.ToString(objsalary.fld1a)
            TxtFld1b.Text = Convert.ToString(objsalary.fld1b)
            TxtFld1c.Text = Convert.ToString(objsalary.fld1c)
            TxtFld2.Text = Convert.ToString(objsalary.fld2)
            TxtFld4b.Text = Convert.ToString(objsalary.fld4b)
            TxtFld4c.Text = Convert.ToString(objsalary.fld4c)
            TxtFld6.Text = Convert.ToString(objsalary.fld6)
            TxtFld7.Text = Convert.ToString(objsalary.fld7)
            TxtFld8.Text = Convert.ToString(objsalary.fld8)
            TxtFld10.Text = Convert.ToString(objsalary.fld10)
            TxtFld11.Text = Convert.ToString(objsalary.fld11)
            ' From 2018 onward, TxtFld12 shows the tax before the rebate (fld12 plus Rebate87A),
            ' and txtAftRebate subtracts the rebate again with a floor of 0. Example: fld12 0 and
            ' rebate 12500 give 12500 and 0.
            If gCurrentFinyear > 2017 Then
                TxtFld12.Text = Convert.ToString(objsalary.fld12 + objsalary.Rebate87A)
            Else
                TxtFld12.Text = Convert.ToString(objsalary.fld12)
            End If

            TxtRebate.Text = Convert.ToString(objsalary.Rebate87A)
            txtAftRebate.Text = Convert.ToString(IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text)))

            TxtSurcharge.Text = Convert.ToString(objsalary.surcharge)
            TxtEcess.Text = Convert.ToString(objsalary.Ecess)
            TxtSHEC.Text = Convert.ToString(objsalary.SHEC)
            TxtFld13III.Text = Convert.ToString(objsalary.fld13III)
            TxtFld15.Text = Convert.ToString(objsalary.fld15)
            TxtFld16.Text = Convert.ToString(objsalary.fld16)
            TxtFld16.Text = objsalary.getTaxDeposit(False)
            TxtFld17.Text = Convert.ToString(objsalary.fld17)
            ' When fld7 is nonzero and OtherSource1922B is zero, fld7 itself is shown as
            ' house-property income; otherwise the stored HPIncome is used.
            If Convert.ToString(objsalary.fld7).Length > 0 And objsalary.fld7 <> 0 And objsalary.OtherSource1922B = 0 Then
                txtHPIncome.Text = Convert.ToString(objsalary.fld7 - objsalary.OtherSource1922B)
            Else
                txtHPIncome.Text = Convert.ToString(objsalary.HPIncome)
            End If

            ' For regime115BAC records from 2020 onward, a negative house-property figure is reset
            ' to 0 after the message.
            If objsalary.regime115BAC = True And gCurrentFinyear >= 2023 Then
                If Val(txtHPIncome.Text) < 0 Then
                    ShowMessage("Negative value is not allowed in old Tax regime", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtHPIncome.Text = "0"
                End If
            ElseIf objsalary.regime115BAC = True And gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                If Val(txtHPIncome.Text) < 0 Then
                    ShowMessage("Negative value is not allowed in new Tax regime", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtHPIncome.Text = "0"

                End If
            End If

            txtOtherSource1922B.Text = Convert.ToString(objsalary.OtherSource1922B)

            ' A zero override is shown as blank so the deposit falls back to getTaxDeposit,
            ' matching the edit handler's rule.
            txtFld16Edit.Text = IIf(Val(Convert.ToString(objsalary.fld16Edit)) = 0, "", Convert.ToString(objsalary.fld16Edit))
            If txtFld16Edit.Text.Trim = "" Then
                TxtFld16.Text = objsalary.getTaxDeposit(False)
            Else
                TxtFld16.Text = txtFld16Edit.Text
            End If
            txtWholeTax.Text = Format((Val(txtTaxDed.Text) + Val(TxtFld16.Text)), "0.00")
            TxtFld17.Text = Format((Val(TxtFld15.Text) - Val(txtWholeTax.Text)), "0.00")

            ' fld8 is fld7 plus fld6. The 337 total is 1a + 1b + 1c − 2; for example, 500000 +
            ' 20000 + 0 − 50000 gives 470000.00. Total salary then adds the previous employer's
            ' salary.
            TxtFld8.Text = Format((Val(TxtFld7.Text) + Val(TxtFld6.Text)), "0.00")
            txt337Total.Text = Format(((Val(TxtFld1a.Text) + Val(TxtFld1b.Text)) + Val(TxtFld1c.Text) - Val(TxtFld2.Text)), "0.00")
            txtTotalSal.Text = Format((Val(txt337Total.Text) + Val(txtTaxSal.Text)), "0.00")
            TxtFld337A.Text = Convert.ToString(objsalary.fld337A)
            ' And binds tighter than Or, so the box is checked when the year is 2023 or later with
            ' no Empid, or whenever fld1a is 0.
            If gCurrentFinyear >= 2023 And objsalary.Empid = "" Or objsalary.fld1a = 0 Then
                ChkStandarddeduction.Checked = True
            Else
                ChkStandarddeduction.Checked = Convert.ToBoolean(objsalary.IsStandardDeduction)
            End If
        Else ''NEW Entry
            ' A new entry only recomputes the whole-tax total from whatever the textboxes already
            ' hold.
            CalcTaxDeposit()
        End If
        CmbLoadType = False
        Call SetBackColorField()
        ''Chapter VIA 80C

        DgvChapterVIA80C.AutoGenerateColumns = False
        ' Columns are predefined, not generated. FieldName ties each column to a table field, and
        ' the ID columns stay bound but hidden.
        Dt80C = objsalary.DSSalary.Tables("SalaryDeduction80C")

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


        ''Chapter VIA Others


        DgvChapterVIAOthers.AutoGenerateColumns = False
        ' The section column of the other deductions grid is hidden as well, unlike in the 80C
        ' grid.
        DtOtherSalary = objsalary.DSSalary.Tables("SalaryDeductionOthers")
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
        ' The allowances grid hides its flag, ID and year columns and maps the section,
        ' description and amount columns by name.
        DTAllow = objsalary.DSSalary.Tables("EmployeeAllowances")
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
        ' These handlers are invoked directly so their logic runs on the freshly bound tables
        ' while fetchingdata is still True; it is cleared only afterwards.
        Button11_Click(Button11, New System.EventArgs)
        Button6_Click(Button6, New System.EventArgs)
        Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
        fetchingdata = False

        PnlAllowances.Visible = False
        ' The panel is hidden and reset to a fixed 721 by 201 size whenever a record is loaded.
        PnlAllowances.Size = New Size(721, 201)

        '''Landlord
        DtLand = objsalary.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
        ' The landlord, lender and superannuation grids are bound after fetchingdata is cleared.
        ' Each one hides its Orgid, Salaryid and Rowid columns by name.
        DgvLandLord.DataSource = DtLand
        DgvLandLord.Columns("Orgid").IsVisible = False
        DgvLandLord.Columns("Salaryid").IsVisible = False
        DgvLandLord.Columns("Rowid").IsVisible = False

        DtLender = objsalary.DSSalary.Tables("EmployeeHousePropertyLenderPAN")
        DgvLender.DataSource = DtLender
        DgvLender.Columns("Orgid").IsVisible = False
        DgvLender.Columns("Salaryid").IsVisible = False
        DgvLender.Columns("Rowid").IsVisible = False

        DTSuperAnn = objsalary.DSSalary.Tables("EmployeeSuperAnnuationAdditional")
        DgvSuperannuation.DataSource = DTSuperAnn
        DgvSuperannuation.Columns("Orgid").IsVisible = False
        DgvSuperannuation.Columns("Salaryid").IsVisible = False
        DgvSuperannuation.Columns("Rowid").IsVisible = False

    End Sub
End Class
