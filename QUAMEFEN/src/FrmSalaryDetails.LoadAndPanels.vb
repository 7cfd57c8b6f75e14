' Fills a salary details form for the current deductee and keeps three pop-up grid panels in step
' with its text boxes. Loading picks year-dependent choice lists and enables field 4b by
' organisation type. For a saved record it copies SalaryObject's figures into the text boxes,
' recomputing the section 87A rebate from 2013 on. It then binds the grids to tables of
' SalaryObject.DSSalary and calls the panel-closing handlers directly, so totals are derived while
' LoadType and fetchingdata are True. The 80C, other Chapter VI-A and allowances panels share one
' area, and closing a panel sums its grid into a text box. Option Compare Text makes string tests
' such as orgtype = "A" case-insensitive.
Option Compare Text

Imports DataAccessLayer
Imports QUAMEFEN.GlobalRevisedFunction
Imports Telerik.WinControls.UI
Imports QUAMEFEN.modCommon

Partial Public Class FrmSalaryDetails
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Builds the whole form state in a fixed order: choice lists, organisation rules, then stored
    ''' figures or a fresh tax deposit calculation, then grid bindings, and finally totals derived
    ''' from the grids.
    ''' </summary>
    Private Sub FrmSalaryDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ChangeBackGroundImage(Me)
        ' From 2013 on, Panel1 is moved to (6, 593) before anything else is shown.
        If gCurrentFinyear >= 2013 Then
            Panel1.Location = New System.Drawing.Point(6, 593)
        End If

        ' Column 3 of the other-deductions grid gets a list that depends on the year. Before 2012
        ' it has neither 80GGA nor 80TTA, 2012 adds 80TTA, and 2013 to 2022 adds 80GGA as well.
        ' From 2023 two 80CCH entries are appended. These casts run before the Try, so a failure
        ' here is not handled by its Catch.
        If gCurrentFinyear >= 2023 Then
            CType(DgvChapterVIAOthers.Columns.Item(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
        ElseIf gCurrentFinyear >= 2013 Then
            CType(DgvChapterVIAOthers.Columns.Item(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]"}
        ElseIf gCurrentFinyear = 2012 Then
            CType(DgvChapterVIAOthers.Columns.Item(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]"}
        Else
            CType(DgvChapterVIAOthers.Columns.Item(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]"}
        End If


        ' Column 3 of the 80C grid picks the section and column 4 picks the description. The
        ' leading empty string in the description list lets a row have no description.
        CType(DgvChapterVIA80C.Columns.Item(3), GridViewComboBoxColumn).DataSource = New String() {"80C", "80CCC", "80CCD(1)"}
        CType(DgvChapterVIA80C.Columns.Item(4), GridViewComboBoxColumn).DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fud", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "Cost of purchase/construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Others", "Insurance on life of disable person/suffering from specified disease", "Contribution to Pension Fund", "Employee's/Assessee's cont. towards NPS"}


        Try
            ' LoadType stays True until the last line of this method, which sits outside the Try.
            ' It is therefore reset even when loading fails.
            LoadType = True
            DisableRightClick()
            DGVAllowances.ContextMenu = ConMenu
            DgvChapterVIA80C.ContextMenu = ConMenu
            DgvChapterVIAOthers.ContextMenu = ConMenu

            Dim scw As Integer = Screen.PrimaryScreen.Bounds.Width
            Dim orgtype As String = ""
            orgtype = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            ' Only organisation types A and S may enter field 4b. For any other type the box is
            ' disabled and forced to "0", and SalaryObject.fld4b is set to the string "0" so the
            ' stored value matches the screen.
            If orgtype = "A" Or orgtype = "S" Then
                Label4.Enabled = True
                TxtFld4b.Enabled = True
            Else
                Label4.Enabled = False
                TxtFld4b.Enabled = False
                TxtFld4b.Text = "0"
                SalaryObject.fld4b = "" & 0 & ""
            End If

            GetDeducteeData(My.Settings.G_DeducteeID)
            ''revised
            If flagRevised = True And SalaryFlag = "U" Then

                Dim objsalary As ClsDLSalaryDetails
                objsalary = New ClsDLSalaryDetails(My.Settings.G_DeducteeID, gCurrentFinyear, False)
            End If
            SalaryObject.Orgid = My.Settings.gCurrentOrgID
            ' A Salaryid longer than one character is treated as an existing record whose stored
            ' figures are shown. Otherwise CalcTaxDeposit is called and no stored fields are
            ' copied.
            If SalaryObject.Salaryid.Length > 1 Then
                fetchingdata = True

                TxtFld1a.Text = Convert.ToString(SalaryObject.fld1a)
                TxtFld1b.Text = Convert.ToString(SalaryObject.fld1b)
                TxtFld1c.Text = Convert.ToString(SalaryObject.fld1c)
                TxtFld2.Text = Convert.ToString(SalaryObject.fld2)
                TxtFld4b.Text = Convert.ToString(SalaryObject.fld4b)
                TxtFld4c.Text = Convert.ToString(SalaryObject.fld4c)
                TxtFld6.Text = Convert.ToString(SalaryObject.fld6)
                TxtFld7.Text = Convert.ToString(SalaryObject.fld7)
                TxtFld8.Text = Convert.ToString(SalaryObject.fld8)
                TxtFld10.Text = Convert.ToString(SalaryObject.fld10)
                TxtFld11.Text = Convert.ToString(SalaryObject.fld11)
                TxtFld12.Text = Convert.ToString(SalaryObject.fld12)
                TxtRebate.Text = Convert.ToString(SalaryObject.Rebate87A)
                ' From 2013, the rebate read from Rebate87A is replaced by a fresh value when
                ' field 11 is above 0 and at most 500000. The rebate is field 12 capped at 2000.
                ' For example, tax of 3500 gives a rebate of 2000 and 1500 after rebate, while tax
                ' of 1200 gives 1200 and 0. Outside that income range both boxes become "0".
                If gCurrentFinyear >= 2013 Then
                    If Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0 Then
                        If Val(TxtFld12.Text) > 2000 Then
                            TxtRebate.Text = "2000"
                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If
                        txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = "0"
                    End If
                End If
                TxtSurcharge.Text = Convert.ToString(SalaryObject.surcharge)
                TxtEcess.Text = Convert.ToString(SalaryObject.Ecess)
                TxtSHEC.Text = Convert.ToString(SalaryObject.SHEC)
                TxtFld13III.Text = Convert.ToString(SalaryObject.fld13III)
                TxtFld15.Text = Convert.ToString(SalaryObject.fld15)
                TxtFld16.Text = Convert.ToString(SalaryObject.fld16)
                ' The value from getTaxDeposit is what stays in TxtFld16, since it overwrites the
                ' fld16 text set just above.
                TxtFld16.Text = CStr(SalaryObject.getTaxDeposit(False))
                TxtFld17.Text = Convert.ToString(SalaryObject.fld17)
                ' The edit box is left blank when fld16Edit is zero or not numeric, because Val
                ' returns 0 for both.
                txtFld16Edit.Text = IIf(Val(Convert.ToString(SalaryObject.fld16Edit)) = 0, "", Convert.ToString(SalaryObject.fld16Edit))
            Else
                CalcTaxDeposit()
            End If

            ''open chapterVIA 80 
            DgvChapterVIA80C.AutoGenerateColumns = False
            DgvChapterVIA80C.DataSource = SalaryObject.DSSalary.Tables("SalaryDeduction80C")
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

            ' This binding matches the 80C grid, except that the Section column is also hidden
            ' here and only the description is shown.
            DgvChapterVIAOthers.AutoGenerateColumns = False
            DgvChapterVIAOthers.DataSource = SalaryObject.DSSalary.Tables("SalaryDeductionOthers")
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

            ' AutoGenerateColumns is not turned off for this grid, so the allowance columns are
            ' looked up by name and only relabelled or hidden.
            DGVAllowances.DataSource = SalaryObject.DSSalary.Tables("EmployeeAllowances")
            DGVAllowances.Columns("Orgid").IsVisible = False
            DGVAllowances.Columns("Salaryid").IsVisible = False
            DGVAllowances.Columns("Rowid").IsVisible = False
            DGVAllowances.Columns("AllDesc").HeaderText = "Description"
            DGVAllowances.Columns("AllAmt").HeaderText = "Amount"

            ' The click handlers are called as plain methods so the totals are derived from the
            ' freshly bound grids. Button6_Click sums allowances into TxtFld2, and Label45_Click
            ' sums the capped 80C amounts into TxtFld9I. Each also hides its panel.
            Button11_Click(Button11, New EventArgs)
            Button6_Click(Button6, New EventArgs)

            Label45_Click(BtnOKChapVIA80c, New EventArgs)
            fetchingdata = False

            PnlAllowances.Visible = False
            ' Field 17 is field 15 minus field 16, for example 50000 - 42000 = 8000. CDbl throws
            ' on a non-numeric field 15, and the error is passed to getErrorMsg.
            If Len(TxtFld16.Text) > 0 Then
                TxtFld17.Text = CStr(CDbl(TxtFld15.Text) - CDbl(TxtFld16.Text))
            End If
            ' This size only applies until the panel is opened, because BtnOpenAllowances_Click
            ' resizes it to 800 by 200 each time.
            PnlAllowances.Size = New Drawing.Size(721, 201)
            ' Button3 is shown only when no deductee ID is set.
            If My.Settings.G_DeducteeID = "" Then
                Button3.Visible = True
            Else
                Button3.Visible = False
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
        LoadType = False
    End Sub

    ''' <summary>
    ''' This closes the 80C panel and sets TxtFld9I to the sum of the deductible amounts, capped
    ''' at 100000, or at 150000 from 2014 onward.
    ''' </summary>
    Private Sub Label45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label45.Click, BtnOKChapVIA80c.Click

        Dim lDBLExemption As Double
        Try
            PnlChapVIA80C.Visible = False
            ' DBNull deductible amounts count as 0. A non-numeric cell makes CDbl throw, so the
            ' error is shown and TxtFld9I keeps its old value, though the panel is already hidden.
            For i As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                lDBLExemption = lDBLExemption + CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
            Next
            ' For example, before 2014 rows of 60000 and 70000 give 130000, which is stored as 100000.
            If gCurrentFinyear >= 2014 Then
                If lDBLExemption > 150000 Then lDBLExemption = 150000
            Else
                If lDBLExemption > 100000 Then lDBLExemption = 100000
            End If
            ' Math.Round uses banker's rounding. With roundoffsalflag set, 1234.5 becomes 1234 and
            ' 1235.5 becomes 1236. Otherwise 1234.567 becomes 1234.57.
            If roundoffsalflag = True Then
                TxtFld9I.Text = CStr(Math.Round(lDBLExemption, 0))
            Else
                TxtFld9I.Text = CStr(Math.Round(lDBLExemption, 2))
            End If

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Closes the allowances panel and puts the sum of the AllAmt column into TxtFld2, rounded in
    ''' the same way as the 80C total. DBNull amounts count as 0.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click, Label42.Click
        Dim lDBLExemption As Double
        Try
            PnlAllowances.Visible = False

            For i As Integer = 0 To DGVAllowances.Rows.Count - 1
                lDBLExemption = lDBLExemption + CDbl(IIf(IsDBNull(DGVAllowances.Rows(i).Cells("AllAmt").Value), 0, DGVAllowances.Rows(i).Cells("AllAmt").Value))
            Next
            If roundoffsalflag = True Then
                TxtFld2.Text = CStr(Math.Round(lDBLExemption, 0))
            Else
                TxtFld2.Text = CStr(Math.Round(lDBLExemption, 2))
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the other-deductions panel and writes the plain sum of the deductible amounts to
    ''' TxtFld9II. Unlike the 80C total, it has no cap and no rounding, so 25000 and 5000.5 give
    ''' "30000.5". The handler is wired only to Label47.Click.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label47.Click
        Dim lDBLExemption As Double
        Try
            PnlChapterVIAOthers.Visible = False
            For i As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
                lDBLExemption = lDBLExemption + CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value))
            Next
            TxtFld9II.Text = lDBLExemption.ToString
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the other-deductions panel directly under its button and hides the other two, so only
    ''' one panel is open at a time.
    ''' </summary>
    Private Sub BtnOpenSectionOthers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenSectionOthers.Click
        Try
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = False
            PnlChapterVIAOthers.Visible = True
            PnlChapterVIAOthers.Top = BtnOpenSectionOthers.Top + BtnOpenSectionOthers.Height
            PnlChapterVIAOthers.Size = New Drawing.Size(800, 204)
            PnlChapterVIAOthers.Left = 0

            ' The binding is repeated on each opening, with the same mappings as at load, and the
            ' description column is widened to 430.
            DgvChapterVIAOthers.AutoGenerateColumns = False
            DgvChapterVIAOthers.DataSource = SalaryObject.DSSalary.Tables("SalaryDeductionOthers")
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
            DgvChapterVIAOthers.Columns("ColumnDescriptionOther").Width = 430
            ' BringToFront keeps the panel above the form's other controls, and Select with Focus
            ' lets typing go straight into the grid.
            PnlChapterVIAOthers.BringToFront()
            DgvChapterVIAOthers.Select()
            DgvChapterVIAOthers.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the allowances panel under its button and hides the two deduction panels.
    ''' </summary>
    Private Sub BtnOpenAllowances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenAllowances.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlChapVIA80C.Visible = False

            PnlAllowances.Visible = True
            PnlAllowances.Top = BtnOpenAllowances.Top + BtnOpenAllowances.Height
            PnlAllowances.Left = 0
            PnlAllowances.Size = New Drawing.Size(800, 200)

            ' On opening, RecordFlag and FinYear are hidden as well, though load leaves them
            ' visible.
            DGVAllowances.DataSource = SalaryObject.DSSalary.Tables("EmployeeAllowances")
            DGVAllowances.Columns("RecordFlag").IsVisible = False
            DGVAllowances.Columns("Orgid").IsVisible = False
            DGVAllowances.Columns("Salaryid").IsVisible = False
            DGVAllowances.Columns("Rowid").IsVisible = False
            DGVAllowances.Columns("FinYear").IsVisible = False
            DGVAllowances.Columns("AllDesc").HeaderText = "Description"
            DGVAllowances.Columns("AllDesc").Width = 350
            DGVAllowances.Columns("AllAmt").HeaderText = "Amount"
            DGVAllowances.Columns("AllAmt").Width = 350
            ' AllAmt is cast to GridViewDecimalColumn, with up-down buttons removed, a minimum of
            ' 0 and right-aligned text. If the column is of another type the cast throws and the
            ' error message is shown.
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).ShowUpDownButtons = False
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).Minimum = 0
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).TextAlignment = System.Drawing.ContentAlignment.MiddleRight

            DGVAllowances.Select()
            DGVAllowances.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Allowance Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

End Class
