' Loads one deductee's saved salary record into the text boxes and six grids, sets the shared form
' code to 24Q, lets the user pick a deductee by typing a name, and clears or deletes that record.
' Typing in txtName runs AddLstViewData, which lists matching DeducteeMaster rows. A click or key
' press in the list then runs Lstvalue, which reads the hidden Deducteeid and calls
' GetDeducteeData and then FillSalaryTextBox. FillSalaryTextBox keeps each grid's DataTable in a
' form field (Dt80C, DtOtherSalary, DTAllow, DtLand, DtLender, DTSuperAnn). ClearTextField and
' Lstvalue later empty those same tables, so the tables must have been loaded at least once first.
' The name search runs only while bAddNewRevised is set.
Option Compare Text
Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer.ClsDLSalaryDetails
Imports QUAMEFEN.modCommon
Imports Telerik.WinControls

Partial Public Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Declare Variable Private"
#End Region

#Region "Form Fills Methods"

    ''' <summary>
    ''' Builds a ClsDLSalaryDetails for the deductee and gCurrentFinyear. It copies the stored
    ''' figures into the text boxes only when a saved record exists. It then binds the tables of
    ''' that object's DSSalary to the grids in both cases.
    ''' </summary>
    Private Sub FillSalaryTextBox(ByVal DeducteeID As String)

        ' Only these three grids are detached before rebinding. DgvLandLord, DgvLender and
        ' DgvSuperannuation are simply given new sources at the end.
        Me.DgvChapterVIA80C.DataSource = Nothing
        Me.DgvChapterVIAOthers.DataSource = Nothing
        Me.DGVAllowances.DataSource = Nothing


        gCurrentFormCode = "24Q"
        'Create New Salary Class
        Dim ObjSalary = New DataAccessLayer.ClsDLSalaryDetails(DeducteeID, gCurrentFinyear, True)
        ObjSalary.Orgid = My.Settings.gCurrentOrgID
        ' CmbLoadType stays True while the fields load and goes back to False when the If block
        ' ends, before any grid is bound.
        Me.CmbLoadType = True
        ' Index 1 is the default. Only a saved record with PanFur True moves it to index 0.
        Me.CmbYesNo.SelectedIndex = 1

        ' A Salaryid of zero or one character counts as no saved record. In that case no text box
        ' is filled from ObjSalary and only CalcTaxDeposit runs.
        If ObjSalary.Salaryid.Length > 1 Then
            ' fetchingdata is set only in this branch, but it is cleared for both branches near
            ' the end, after the three handler calls.
            fetchingdata = True
            If ObjSalary.PanFur = True Then
                CmbYesNo.SelectedIndex = 0
            Else
                CmbYesNo.SelectedIndex = 1
            End If
            'Salary Details
            txtTaxDed.Text = Convert.ToString(ObjSalary.PrvTaxDed)
            ' txtTaxDed and txtTaxSal are read again at the end of this branch to build
            ' txtWholeTax and txtTotalSal.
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

            'Tax.Calculation
            TxtFld10.Text = Convert.ToString(ObjSalary.fld10)
            TxtFld11.Text = Convert.ToString(ObjSalary.fld11)
            TxtFld12.Text = Convert.ToString(ObjSalary.fld12)
            TxtRebate.Text = Convert.ToString(ObjSalary.Rebate87A)
            ' Val reads the leading number of each text box and gives 0 when there is none.
            ' Example: fld12 of 30000 and a rebate of 12500 show 17500 here.
            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
            TxtSurcharge.Text = Convert.ToString(ObjSalary.surcharge)
            TxtEcess.Text = Convert.ToString(ObjSalary.Ecess)
            TxtSHEC.Text = Convert.ToString(ObjSalary.SHEC)
            TxtFld13III.Text = Convert.ToString(ObjSalary.fld13III)
            TxtFld15.Text = Convert.ToString(ObjSalary.fld15)
            TxtFld16.Text = Convert.ToString(ObjSalary.fld16)
            TxtFld16.Text = ObjSalary.getTaxDeposit(False)
            TxtFld17.Text = Convert.ToString(ObjSalary.fld17)
            ' A stored fld16Edit that Val reads as 0 is shown as blank, so the test below treats
            ' it as not entered. A stored 0 and an empty value end up looking the same.
            txtFld16Edit.Text = IIf(Val(Convert.ToString(ObjSalary.fld16Edit)) = 0, "", Convert.ToString(ObjSalary.fld16Edit))

            ' TxtFld16 has already been set twice above, and this If decides its final value. A
            ' nonblank edited amount wins; otherwise getTaxDeposit(False) is used.
            If txtFld16Edit.Text.Trim = "" Then
                TxtFld16.Text = ObjSalary.getTaxDeposit(False)
            Else
                TxtFld16.Text = txtFld16Edit.Text
            End If

            ' Example: txtTaxDed of 2000 and TxtFld16 of 18000 give 20000.00.
            txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text), "0.00")
            ' Example: TxtFld15 of 25000 minus 20000.00 gives 5000.00. The result goes negative
            ' when txtWholeTax is larger than TxtFld15.
            TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")

            ' TxtFld8 is recomputed from fields 6 and 7, replacing the stored fld8 copied in
            ' above. Example: 1200 plus 300 gives 1500.00.
            TxtFld8.Text = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")
            'only for Refresh
            txt337Total.Text = Format(Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text), "0.00")
            ' txt337Total is 1a plus 1b plus 1c minus 2, and this total adds txtTaxSal to it.
            ' Example: 500000 + 20000 + 0 minus 10000 is 510000.00, and adding 100000 gives
            ' 610000.00.
            txtTotalSal.Text = Format(Val(txt337Total.Text) + Val(txtTaxSal.Text), "0.00")
            TxtFld337A.Text = Convert.ToString(ObjSalary.fld337A)
            ChkStandarddeduction.Checked = ObjSalary.IsStandardDeduction
        Else
            Call CalcTaxDeposit()

        End If
        Me.CmbLoadType = False
        'Get Chapter VIA 80C
        Me.DgvChapterVIA80C.AutoGenerateColumns = False
        Me.Dt80C = ObjSalary.DSSalary.Tables("SalaryDeduction80C")
        Me.DgvChapterVIA80C.DataSource = Me.Dt80C
        Me.DgvChapterVIA80C.Columns("ColumnOrgid80C").IsVisible = False
        Me.DgvChapterVIA80C.Columns("ColumnSalaryid80C").IsVisible = False
        Me.DgvChapterVIA80C.Columns("ColumnRowid80C").IsVisible = False
        Me.DgvChapterVIA80C.Columns("ColumnOrgid80C").FieldName = "Orgid"
        Me.DgvChapterVIA80C.Columns("ColumnSalaryid80C").FieldName = "SalaryId"
        Me.DgvChapterVIA80C.Columns("ColumnRowid80C").FieldName = "RowID"
        Me.DgvChapterVIA80C.Columns("ColumnGrossAmt80C").FieldName = "GrossAmt"
        Me.DgvChapterVIA80C.Columns("ColumnDeductibleAmt80C").FieldName = "DeductibleAmt"
        Me.DgvChapterVIA80C.Columns("ColumnQualifyingAmt80C").FieldName = "QualifyingAmt"
        Me.DgvChapterVIA80C.Columns("ColumnSection80C").FieldName = "Section"
        Me.DgvChapterVIA80C.Columns("ColumnDescription80C").FieldName = "Description"

        'Get Chapter VIA Others
        Me.DgvChapterVIAOthers.AutoGenerateColumns = False
        Me.DtOtherSalary = ObjSalary.DSSalary.Tables("SalaryDeductionOthers")
        Me.DgvChapterVIAOthers.DataSource = Me.DtOtherSalary
        Me.DgvChapterVIAOthers.Columns("ColumnOrgidOther").IsVisible = False
        Me.DgvChapterVIAOthers.Columns("ColumnSalaryidOther").IsVisible = False
        Me.DgvChapterVIAOthers.Columns("ColumnRowidOther").IsVisible = False
        ' Section is hidden in this grid but stays visible in the 80C grid.
        Me.DgvChapterVIAOthers.Columns("ColumnSectionOther").IsVisible = False
        Me.DgvChapterVIAOthers.Columns("ColumnOrgidOther").FieldName = "Orgid"
        Me.DgvChapterVIAOthers.Columns("ColumnSalaryidOther").FieldName = "SalaryId"
        Me.DgvChapterVIAOthers.Columns("ColumnRowidOther").FieldName = "RowID"
        Me.DgvChapterVIAOthers.Columns("ColumnGrossAmtOther").FieldName = "GrossAmt"
        Me.DgvChapterVIAOthers.Columns("ColumnDeductibleAmtOther").FieldName = "DeductibleAmt"
        Me.DgvChapterVIAOthers.Columns("ColumnQualifyingAmtOther").FieldName = "QualifyingAmt"
        Me.DgvChapterVIAOthers.Columns("ColumnSectionOther").FieldName = "Section"
        Me.DgvChapterVIAOthers.Columns("ColumnDescriptionOther").FieldName = "Description"

        'Get Allowances
        Me.DTAllow = ObjSalary.DSSalary.Tables("EmployeeAllowances")
        ' The allowance grid's columns are reached by table column name rather than through mapped
        ' designer columns, and two headers are renamed for display.
        Me.DGVAllowances.DataSource = Me.DTAllow
        Me.DGVAllowances.Columns("RecordFlag").IsVisible = False
        Me.DGVAllowances.Columns("Orgid").IsVisible = False
        Me.DGVAllowances.Columns("Salaryid").IsVisible = False
        Me.DGVAllowances.Columns("Rowid").IsVisible = False
        Me.DGVAllowances.Columns("AllDesc").HeaderText = "Description"
        Me.DGVAllowances.Columns("AllAmt").HeaderText = "Amount"

        ' These three handlers are called directly, in this order, while fetchingdata is still
        ' True. The last one receives BtnOKChapVIA80c as its sender.
        Me.Button11_Click(Me.Button11, New EventArgs)
        Me.Button6_Click(Me.Button6, New EventArgs)
        Me.Label45_Click(Me.BtnOKChapVIA80c, New EventArgs)
        ' This is cleared in both branches, including when no saved record was found.
        fetchingdata = False
        PnlAllowances.Visible = False
        ' After each load the allowances panel is hidden and reset to 721 by 201.
        PnlAllowances.Size = New Size(721, 201)
        'Get HRA With LandLord PAN
        Me.DtLand = ObjSalary.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
        ' The remaining three grids are bound only after fetchingdata is cleared and the three
        ' handlers have run, so those handlers see these grids' earlier sources.
        Me.DgvLandLord.DataSource = Me.DtLand
        Me.DgvLandLord.Columns("Orgid").IsVisible = False
        Me.DgvLandLord.Columns("Salaryid").IsVisible = False
        Me.DgvLandLord.Columns("Rowid").IsVisible = False

        'Housing Loan Details Of Lender and PAN
        Me.DtLender = ObjSalary.DSSalary.Tables("EmployeeHousePropertyLenderPAN")
        Me.DgvLender.DataSource = Me.DtLender
        Me.DgvLender.Columns("Orgid").IsVisible = False
        Me.DgvLender.Columns("Salaryid").IsVisible = False
        Me.DgvLender.Columns("Rowid").IsVisible = False

        'Employee Super Annuation Details
        Me.DTSuperAnn = ObjSalary.DSSalary.Tables("EmployeeSuperAnnuationAdditional")
        Me.DgvSuperannuation.DataSource = Me.DTSuperAnn
        Me.DgvSuperannuation.Columns("Orgid").IsVisible = False
        Me.DgvSuperannuation.Columns("Salaryid").IsVisible = False
        Me.DgvSuperannuation.Columns("Rowid").IsVisible = False
    End Sub

    ''' <summary>
    ''' Resets the salary text boxes to 0, empties the six grid tables in place and detaches the
    ''' grids. The table fields must already hold tables from FillSalaryTextBox; if one is Nothing,
    ''' reading its Rows throws a NullReferenceException.
    ''' </summary>
    Private Sub ClearTextField()
        Me.TxtFld1a.Text = "0"
        Me.TxtFld1b.Text = "0"
        Me.TxtFld1c.Text = "0"
        Me.TxtFld2.Text = "0"
        Me.TxtFld4b.Text = "0"
        Me.TxtFld4c.Text = "0"
        Me.TxtFld6.Text = "0"
        Me.TxtFld7.Text = "0"
        Me.TxtFld8.Text = "0"
        TxtFld10.Text = "0"
        TxtFld11.Text = "0"
        TxtFld12.Text = "0"

        Me.TxtSurcharge.Text = "0"
        Me.TxtEcess.Text = "0"
        Me.TxtSHEC.Text = "0"
        Me.TxtFld13III.Text = "0"
        Me.TxtFld15.Text = "0"
        Me.TxtFld16.Text = "0"
        Me.TxtFld16.Text = "0"
        Me.TxtFld17.Text = "0"
        Me.txtFld16Edit.Text = "0"

        ' Rows.Clear removes the rows from the same table object that FillSalaryTextBox bound,
        ' rather than marking them deleted.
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


        ' Detaching after clearing leaves all six grids empty until the next FillSalaryTextBox
        ' call binds them again.
        Me.DgvChapterVIA80C.DataSource = Nothing
        Me.DgvChapterVIAOthers.DataSource = Nothing
        Me.DGVAllowances.DataSource = Nothing
        Me.DgvLandLord.DataSource = Nothing
        Me.DgvLender.DataSource = Nothing
        Me.DgvSuperannuation.DataSource = Nothing
        'to clear tds page bb
        TxtFld9I.Text = ""
        TxtFld9II.Text = "0"
        TxtFld10.Text = "0"
        TxtRebate.Text = "0"
        txtTaxSal.Text = "0"
        txtWholeTax.Text = "0"
        txtTaxDed.Text = "0"
        txtAftRebate.Text = "0"
        ' When txtName held text, this raises txtName_TextChanged. In add mode that re-runs the
        ' list query and, seeing an empty name, calls this method once more.
        txtName.Text = ""
    End Sub

#End Region

#Region "File Delete Event"

    ''' <summary>
    ''' Needs a name in txtName. All eight statements go to executeTransaction together, keyed on
    ''' ObjSalaryRevised.Salaryid. Rows in the six Revised tables are deleted, while rows in
    ''' EmployeesalaryDetails and EmployeeChapVIADetails are kept and flagged with RecordFlag 'D'.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If txtName.Text.Trim = "" Then Exit Sub
        Dim com As New ArrayList()
        com.Add("Delete from  EmployeesalaryDetailsRevised where salaryid='" & Me.ObjSalaryRevised.Salaryid & "'")
        com.Add("Delete from  EmployeeChapVIADetailsRevised where salaryid='" & Me.ObjSalaryRevised.Salaryid & "'")
        com.Add("Delete from  EmployeeAllowancesRevised where salaryid='" & Me.ObjSalaryRevised.Salaryid & "'")
        com.Add("Delete from  EmployeeSuperAnnuationAdditionalRevised where salaryid='" & Me.ObjSalaryRevised.Salaryid & "'")
        com.Add("Delete from  EmployeeHousePropertyLenderPANRevised where salaryid='" & Me.ObjSalaryRevised.Salaryid & "'")
        com.Add("Delete from  EmployeeHRAWithLandLordPANRevised where salaryid='" & Me.ObjSalaryRevised.Salaryid & "'")

        com.Add("Update EmployeesalaryDetails set RecordFlag='D' where salaryid='" & Me.ObjSalaryRevised.Salaryid & "'")
        com.Add("Update EmployeeChapVIADetails set RecordFlag='D' where salaryid='" & Me.ObjSalaryRevised.Salaryid & "'")
        ' The list refresh and clearing happen only when executeTransaction returns True;
        ' otherwise this method leaves the form as it was.
        If executeTransaction(com) Then
            Call modCommon.ShowMessage("Record Delete Successfully ... ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            ShowDeductee.fillgrid()
            Call ClearTextField()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Loads the deductee selected in lstviewDeductee. It empties the 80C, other and allowance
    ''' tables, then calls GetDeducteeData before FillSalaryTextBox. Dt80C, DtOtherSalary and
    ''' DTAllow must already hold tables, because these clears run before the Try.
    ''' </summary>
    Private Sub Lstvalue()
        If Me.lstviewDeductee.SelectedItems.Count = 0 Then Exit Sub
        If Dt80C.Rows.Count > 0 Then
            Dt80C.Rows.Clear()
        End If
        If DtOtherSalary.Rows.Count > 0 Then
            DtOtherSalary.Rows.Clear()
        End If
        If DTAllow.Rows.Count > 0 Then
            DTAllow.Rows.Clear()
        End If
        Me.DgvChapterVIA80C.DataSource = Nothing
        Me.DgvChapterVIAOthers.DataSource = Nothing
        Me.DGVAllowances.DataSource = Nothing
        Try
            ' SubItems(0) is the item's own text, which AddLstViewData fills with Deducteeid in
            ' the zero-width column 0.
            empid = Me.lstviewDeductee.Items.Item(Me.lstviewDeductee.SelectedItems(0).Index).SubItems(0).Text
            Call GetDeducteeData(empid)
            Call FillSalaryTextBox(empid)
            ' Orgid is set and the list hidden only when both loads succeed. A failure shows its
            ' message and exits before the add-mode step below.
            Orgid = My.Settings.gCurrentOrgID
            Me.lstviewDeductee.Visible = False
        Catch ex As Exception
            Call modCommon.ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End Try
        ' In add mode a second ClsDLSalaryDetails is built for the same deductee and year. When it
        ' has a saved Salaryid, that id is copied into ObjSalaryRevised, which btnDelete_Click
        ' uses for its statements.
        If bAddNewRevised Then
            Dim Obj As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, True)
            If Obj.Salaryid.Length > 1 Then ObjSalaryRevised.Salaryid = Obj.Salaryid.ToString
        End If
    End Sub

    ''' <summary>
    ''' Refills lstviewDeductee from DeducteeMaster for the current org, ordered by FirstName. A
    ''' typed name filters by prefix, so "Ra" becomes LIKE 'Ra%'. A blank name lists every deductee
    ''' of the org.
    ''' </summary>
    Private Sub AddLstViewData()
        Dim strEmpName As String = ""
        Dim ind As Integer = 0
        strEmpName = QReplace(txtName.Text)
        Dim strWhereQry As String = ""
        strNum = ""
        If Trim(txtName.Text) = "" Then
            strWhereQry = "where Orgid='" & My.Settings.gCurrentOrgID & "' order by FirstName"
        Else
            strWhereQry = "where Orgid='" & My.Settings.gCurrentOrgID & "' and FirstName LIKE '" & strEmpName & "%'  order by FirstName"
        End If
        strNum = "Select Deducteeid,DeducteeCode,FirstName,Pan from  DeducteeMaster " & strWhereQry
        Dim sqlread As OleDbDataReader = getDataReader(strNum)
        If Me.lstviewDeductee.Items.Count > 0 Then
            lstviewDeductee.Items.Clear()
            lstviewDeductee.Refresh()
        End If
        ' Columns 0 and 3 hold Deducteeid and Pan but are kept at zero width, both before and
        ' after filling.
        Me.lstviewDeductee.Columns(0).Width = 0
        Me.lstviewDeductee.Columns(3).Width = 0
        While sqlread.Read

            ind = Me.lstviewDeductee.Items.Count
            ' Reader fields 0 to 3 are Deducteeid, DeducteeCode, FirstName and Pan. The name goes
            ' to list column 1 and the code to column 2, which is not the query order.
            Me.lstviewDeductee.Items.Add(sqlread.Item(0).ToString)
            Me.lstviewDeductee.Items(ind).SubItems.Add(sqlread.Item(2).ToString)
            Me.lstviewDeductee.Items(ind).SubItems.Add(sqlread.Item(1).ToString)
            Me.lstviewDeductee.Items(ind).SubItems.Add(sqlread.Item(3).ToString)
            ind += 1
        End While
        Me.lstviewDeductee.Columns(0).Width = 0
        Me.lstviewDeductee.Columns(2).Width = 60
        Me.lstviewDeductee.Columns(1).Width = 380
        Me.lstviewDeductee.Columns(3).Width = 0
        Me.lstviewDeductee.Refresh()
        sqlread.Close()
    End Sub

#Region "Deductee Text Changed"

    ''' <summary>
    ''' Outside add mode the name box is disabled and nothing else happens. In add mode every text
    ''' change re-queries the list.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        If Not bAddNewRevised Then
            Me.txtName.Enabled = False
            Exit Sub
        End If
        Call AddLstViewData()

        ' There are three outcomes. An empty name hides the list and clears the form, matches
        ' bring the list to the front, and no match shows a message and blanks the name.
        If Trim(Me.txtName.Text) = "" Then
            Me.lstviewDeductee.Visible = False
            Call ClearTextField()
        ElseIf Me.lstviewDeductee.Items.Count > 0 Then
            Me.lstviewDeductee.Visible = True
            Me.lstviewDeductee.BringToFront()
        Else

            Me.lstviewDeductee.Visible = False
            Call modCommon.ShowMessage("Deductee not found ... ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            ' Blanking the name raises this handler again, which takes the empty-name path and
            ' calls ClearTextField.
            Me.txtName.Text = ""
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Because the first row is selected on focus, a key press that follows loads that row even
    ''' without a click.
    ''' </summary>
    Private Sub lstviewDeductee_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstviewDeductee.GotFocus
        If Me.lstviewDeductee.Items.Count > 0 Then
            Me.lstviewDeductee.Items(0).Selected = True
            Me.lstviewDeductee.Select()
        End If
    End Sub

    ''' <summary>
    ''' Any key press loads the selected deductee, not only Enter.
    ''' </summary>
    Private Sub lstviewDeductee_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstviewDeductee.KeyPress
        Call Lstvalue()
    End Sub

    Private Sub lstviewDeductee_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstviewDeductee.MouseClick
        Call Lstvalue()
    End Sub

End Class
