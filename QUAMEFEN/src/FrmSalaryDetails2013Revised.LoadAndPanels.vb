' Sets up a salary detail form for the current financial year and turns the rows of three pop-up
' grid panels into totals on the form. The load handler decides which cess, deduction, HRA,
' housing loan and superannuation controls show based on gCurrentFinyear, and fills the section
' pick lists. It then clears the grids, calls FillSalaryTextBox for the current deductee, and
' ticks each detail checkbox from the rows that the fill left in its grid. Each open handler shows
' one panel at a time and binds it to a DataTable already held by the form. The matching close
' handler hides the panel and writes the summed amount into TxtFld9I, TxtFld2 or TxtFld9II. Option
' Compare Text makes string comparisons case-insensitive, including the Select Case on section
' names.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The year checks run first and the grid-driven checkbox block runs last, so a grid that holds
    ''' rows ticks its checkbox even if an earlier year branch cleared it.
    ''' </summary>
    Private Sub FrmSalaryDetails2013Revised_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)

        ' The three tax totals start as the text "0" before any saved values are filled in.
        txtTaxDed.Text = "0"
        txtTaxSal.Text = "0"
        txtTotalSal.Text = "0"

        ' When the form is taller than the usable screen, it is set to 100 pixels less than the
        ' working area; for example, a working height of 728 gives a form 628 high.
        If Screen.PrimaryScreen.WorkingArea.Height < Me.Height Then
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height - 100
        End If
        ' From 2018 the SHEC box is hidden and zeroed, label 349 reads as health and education
        ' cess, and field 337A and the standard deduction option appear. Earlier years zero 337A
        ' and clear the checkbox, so no value for those fields is left behind.
        If gCurrentFinyear >= 2018 Then
            Me.Label16.Text = "349 Health and Education cess"
            Me.Label50.Visible = False
            Me.TxtSHEC.Visible = False
            Me.TxtSHEC.Text = "0"

            TxtFld337A.ReadOnly = False
            RadLabel7.Visible = True
            TxtFld337A.Visible = True
            Me.ChkStandarddeduction.Visible = True
        Else
            Me.Label16.Text = "349 Education Cess"
            Me.Label50.Text = "349 SHEC"
            Me.Label50.Visible = True
            Me.TxtSHEC.Visible = True

            TxtFld337A.Text = "0"
            RadLabel7.Visible = False
            TxtFld337A.Visible = False
            Me.ChkStandarddeduction.Visible = False
            Me.ChkStandarddeduction.Checked = False

        End If

        ' HRA and housing loan options appear only after 2015, and superannuation from 2013. Each
        ' hidden option is also unchecked and its detail button hidden.
        If gCurrentFinyear > 2015 Then
            Me.chkHRACheck.Visible = True
            Me.chkHousingLoanCheck.Visible = True
        Else
            Me.chkHRACheck.Visible = False
            chkHRACheck.Checked = False
            Me.btnHRADetails.Visible = False
            Me.chkHousingLoanCheck.Visible = False
            chkHousingLoanCheck.Checked = False
            Me.btnHousingLoan.Visible = False
        End If
        If gCurrentFinyear >= 2013 Then
            Me.chkSuperAnnuationCheck.Visible = True
        Else
            Me.chkSuperAnnuationCheck.Visible = False
            chkSuperAnnuationCheck.Checked = False
            Me.btnSuperAnnuation.Visible = False
        End If

        ' With no deductee ID in settings, the standard deduction box is ticked. This also happens
        ' for years before 2018, where the box was hidden and cleared just above.
        If My.Settings.G_DeducteeID = "" Then

            ChkStandarddeduction.Checked = True

        End If

        ' The other-sections list grows with the year: 2012 adds 80TTA, 2013 adds 80GGA, and 2015
        ' adds 80CCD(1B). For 2018 onward this handler sets no list and calls
        ' ShowMsg80CCD1_ShowHide80TTA_B(0) instead. Column 3 is cast to a combo column, so it must
        ' stay one.
        If gCurrentFinyear >= 2018 Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
        ElseIf gCurrentFinyear >= 2015 Then
            CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
        ElseIf gCurrentFinyear >= 2013 Then
            CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]"}
        ElseIf gCurrentFinyear = 2012 Then
            CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]"}
        Else
            CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]"}
        End If
        ' The close handler groups 80C rows by these exact section strings. Any other value,
        ' including a blank, is counted as 80CCD(1). The leading empty string in column 4 lets a
        ' row have no investment type.
        CType(DgvChapterVIA80C.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"80C", "80CCC", "80CCD(1)"}
        CType(DgvChapterVIA80C.Columns(4), GridViewComboBoxColumn).DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "Cost of purchase/construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Others", "Insurance on life of disable person/suffering from specified disease", "Contribution to Pension Fund", "Employee's/Assessee's cont. towards NPS", "Sukanya Samriddhi Account"}
        Try
            ' LoadType is raised only inside the Try and is lowered after it, so it is reset
            ' whether or not an error was caught.
            LoadType = True

            DisableRightClick()
            Me.DGVAllowances.ContextMenu = ConMenu
            Me.DgvChapterVIA80C.ContextMenu = ConMenu
            Me.DgvChapterVIAOthers.ContextMenu = ConMenu
            Dim iWidth As Integer = Screen.PrimaryScreen.Bounds.Width

            ' Only organisation types "A" and "S" may edit field 4b. Any other type forces both
            ' the text box and ObjSalaryRevised.fld4b to "0", so a value from an earlier record
            ' cannot stay in the object.
            Dim OrgType As String = ""
            OrgType = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, True)
            If OrgType = "A" Or OrgType = "S" Then
                Label4.Enabled = True
                TxtFld4b.Enabled = True
            Else
                Label4.Enabled = False
                TxtFld4b.Enabled = False
                TxtFld4b.Text = "0"
                ObjSalaryRevised.fld4b = "0"
            End If

            gCurrentFormCode = "24Q"
            ObjSalaryRevised.Salaryid = SalaryidRevised

            ' The grid bindings are cleared before the fill, so the row counts checked below
            ' reflect only what FillSalaryTextBox binds for this deductee.
            DgvChapterVIA80C.DataSource = Nothing
            DgvChapterVIAOthers.DataSource = Nothing
            DGVAllowances.DataSource = Nothing
            DgvLandLord.DataSource = Nothing
            DgvLender.DataSource = Nothing
            DgvSuperannuation.DataSource = Nothing

            FillSalaryTextBox(My.Settings.G_DeducteeID)
            ' The name can be edited only when bAddNewRevised marks a new entry; otherwise it
            ' stays visible but read-only.
            If bAddNewRevised = True Then
                txtName.Enabled = True
                txtName.Visible = True
                txtName.ReadOnly = False
            Else
                txtName.Enabled = False
                txtName.Visible = True
                txtName.ReadOnly = True
            End If

            ' Each detail checkbox and its button follow the data: both are on when the grid has
            ' at least one row and off when it has none.
            If DgvLandLord.Rows.Count > 0 Then
                chkHRACheck.Checked = True
                btnHRADetails.Visible = True
            Else
                chkHRACheck.Checked = False
                btnHRADetails.Visible = False
            End If

            If DgvLender.Rows.Count > 0 Then
                chkHousingLoanCheck.Checked = True
                btnHousingLoan.Visible = True
            Else
                chkHousingLoanCheck.Checked = False
                btnHousingLoan.Visible = False
            End If
            If DgvSuperannuation.Rows.Count > 0 Then
                chkSuperAnnuationCheck.Checked = True
                btnSuperAnnuation.Visible = True
            Else
                chkSuperAnnuationCheck.Checked = False
                btnSuperAnnuation.Visible = False
            End If

        Catch ex As Exception
            ' An exception here skips the remaining load steps, including the checkbox sync, and
            ' reports through getErrorMsg.
            getErrorMsg()
        End Try
        LoadType = False

    End Sub
    ''' <summary>
    ''' This runs for both BtnOKChapVIA80c and Label45. It hides the panel and sums the deductible
    ''' amounts with year-based caps. Example for 2015 onward: 80C rows of 120000 and 80CCC rows of
    ''' 50000 stay under their own 150000 caps, total 170000, and are then capped to 150000. For
    ''' 2014, 80CCC and 80CCD(1) are each capped at 100000. Earlier years take a plain sum capped at
    ''' 100000. A non-numeric cell throws and is shown as a message, leaving TxtFld9I unchanged.
    ''' </summary>
    Private Sub Label45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label45.Click, BtnOKChapVIA80c.Click
        Try

            Dim ChapVIA80C As Double
            Dim dblSection80C As Double, dblSection80CCC As Double, dblSection80CCD1 As Double
            PnlChapVIA80C.Visible = False
            If gCurrentFinyear >= 2015 Then
                For cnt As Integer = 0 To Me.DgvChapterVIA80C.RowCount - 1
                    Select Case Convert.ToString(Me.DgvChapterVIA80C.ChildRows(cnt).Cells("ColumnSection80C").Value)
                        Case "80C"

                            dblSection80C += Convert.ToDouble(IIf(IsDBNull(Me.DgvChapterVIA80C.ChildRows(cnt).Cells("ColumnDeductibleAmt80C").Value), 0, Me.DgvChapterVIA80C.ChildRows(cnt).Cells("ColumnDeductibleAmt80C").Value))
                        Case "80CCC"
                            dblSection80CCC += Convert.ToDouble(IIf(IsDBNull(Me.DgvChapterVIA80C.ChildRows(cnt).Cells("ColumnDeductibleAmt80C").Value), 0, Me.DgvChapterVIA80C.ChildRows(cnt).Cells("ColumnDeductibleAmt80C").Value))
                        ' Any section other than "80C" or "80CCC" lands here, so empty or
                        ' unexpected values are counted as 80CCD(1).
                        Case Else
                            dblSection80CCD1 += Convert.ToDouble(IIf(IsDBNull(Me.DgvChapterVIA80C.ChildRows(cnt).Cells("ColumnDeductibleAmt80C").Value), 0, Me.DgvChapterVIA80C.ChildRows(cnt).Cells("ColumnDeductibleAmt80C").Value))
                    End Select

                Next
                If dblSection80C > 150000 Then
                    dblSection80C = 150000
                End If
                If dblSection80CCC > 150000 Then
                    dblSection80CCC = 150000
                End If
                If dblSection80CCD1 > 150000 Then
                    dblSection80CCD1 = 150000
                End If
                ChapVIA80C = dblSection80C + dblSection80CCC + dblSection80CCD1
                If ChapVIA80C > 150000 Then
                    ChapVIA80C = 150000

                End If

            ElseIf gCurrentFinyear = 2014 Then
                For cnt As Integer = 0 To Me.DgvChapterVIA80C.RowCount - 1
                    Select Case Convert.ToString(Me.DgvChapterVIA80C.ChildRows(cnt).Cells("ColumnSection80C").Value)
                        Case "80C"

                            dblSection80C += Convert.ToDouble(IIf(IsDBNull(Me.DgvChapterVIA80C.ChildRows(cnt).Cells("ColumnDeductibleAmt80C").Value), 0, Me.DgvChapterVIA80C.ChildRows(cnt).Cells("ColumnDeductibleAmt80C").Value))
                        Case "80CCC"
                            dblSection80CCC += Convert.ToDouble(IIf(IsDBNull(Me.DgvChapterVIA80C.ChildRows(cnt).Cells("ColumnDeductibleAmt80C").Value), 0, Me.DgvChapterVIA80C.ChildRows(cnt).Cells("ColumnDeductibleAmt80C").Value))
                        Case Else
                            dblSection80CCD1 += Convert.ToDouble(IIf(IsDBNull(Me.DgvChapterVIA80C.ChildRows(cnt).Cells("ColumnDeductibleAmt80C").Value), 0, Me.DgvChapterVIA80C.ChildRows(cnt).Cells("ColumnDeductibleAmt80C").Value))
                    End Select

                Next
                If dblSection80C > 150000 Then
                    dblSection80C = 150000
                End If
                If dblSection80CCC > 100000 Then
                    dblSection80CCC = 100000
                End If
                If dblSection80CCD1 > 100000 Then
                    dblSection80CCD1 = 100000
                End If
                ChapVIA80C = dblSection80C + dblSection80CCC + dblSection80CCD1
                If ChapVIA80C > 150000 Then
                    ChapVIA80C = 150000

                End If


            Else
                ' Before 2014 the rows are not split by section at all; every row's deductible
                ' amount joins one total.
                For cnt As Integer = 0 To Me.DgvChapterVIA80C.Rows.Count - 1
                    ChapVIA80C = ChapVIA80C + Convert.ToDouble(IIf(IsDBNull(Me.DgvChapterVIA80C.Rows(cnt).Cells("ColumnDeductibleAmt80C").Value), 0, Me.DgvChapterVIA80C.Rows(cnt).Cells("ColumnDeductibleAmt80C").Value))
                Next
                If ChapVIA80C > 100000 Then
                    ChapVIA80C = 100000
                End If
            End If
            ' roundoffsalflag chooses whole numbers or two decimals; for example, 1234.567 gives
            ' 1235 or 1234.57. Math.Round uses banker's rounding by default, so 1234.5 gives 1234.
            If roundoffsalflag = True Then
                TxtFld9I.Text = Math.Round(ChapVIA80C, 0)
            Else
                TxtFld9I.Text = Math.Round(ChapVIA80C, 2)
            End If

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try


    End Sub
    ''' <summary>
    ''' Triggered by Button6 or Label42, this hides the allowances panel and totals the AllAmt
    ''' column into TxtFld2. Blank cells count as 0, and the same rounding flag applies as for 80C.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click, Label42.Click
        Try
            Dim Allowances As Double
            PnlAllowances.Visible = False
            For intcnt As Integer = 0 To Me.DGVAllowances.Rows.Count - 1
                Allowances = Allowances + Convert.ToDouble(IIf(IsDBNull(Me.DGVAllowances.Rows(intcnt).Cells("AllAmt").Value), 0, Me.DGVAllowances.Rows(intcnt).Cells("AllAmt").Value))
            Next

            If roundoffsalflag = True Then
                TxtFld2.Text = Math.Round(Allowances, 0)
            Else
                TxtFld2.Text = Math.Round(Allowances, 2)
            End If

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
    ''' <summary>
    ''' Only Label47 triggers this. It sums ColumnDeductibleAmtOther into TxtFld9II with no cap and
    ''' no rounding, so the text shows the full Double value.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label47.Click
        Try
            Dim dblothSec As Double
            PnlChapterVIAOthers.Visible = False
            For intcnt As Integer = 0 To Me.DgvChapterVIAOthers.Rows.Count - 1
                dblothSec = dblothSec + Convert.ToDouble(IIf(IsDBNull(Me.DgvChapterVIAOthers.Rows(intcnt).Cells("ColumnDeductibleAmtOther").Value), 0, Me.DgvChapterVIAOthers.Rows(intcnt).Cells("ColumnDeductibleAmtOther").Value))
            Next

            TxtFld9II.Text = dblothSec.ToString
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Opening this panel hides the 80C and allowances panels, so only one detail panel shows at a
    ''' time; it is placed just below its button at the form's left edge.
    ''' </summary>
    Private Sub BtnOpenSectionOthers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenSectionOthers.Click
        Try

            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = False
            PnlChapterVIAOthers.Visible = True

            PnlChapterVIAOthers.Top = BtnOpenSectionOthers.Top + BtnOpenSectionOthers.Height
            PnlChapterVIAOthers.Size = New System.Drawing.Size(800, 204)
            PnlChapterVIAOthers.Left = 0
            ' With AutoGenerateColumns off, only the designer's columns are used. Each FieldName
            ' must match a column in DtOtherSalary, and the close handler reads
            ' ColumnDeductibleAmtOther, so that column must stay mapped to DeductibleAmt.
            DgvChapterVIAOthers.AutoGenerateColumns = False

            DgvChapterVIAOthers.DataSource = DtOtherSalary
            DgvChapterVIAOthers.Refresh()


            ' Key columns and the section code stay bound but hidden, so they are carried with
            ' each row without being shown.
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

            ' The panel is raised above overlapping controls and the grid takes focus, so typing
            ' goes straight into it.
            PnlChapterVIAOthers.BringToFront()
            DgvChapterVIAOthers.Select()
            DgvChapterVIAOthers.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Opening the allowances panel hides the other two panels. Unlike the other-sections panel,
    ''' the columns here are named after the DTAllow columns themselves, so these names must exist
    ''' in that table.
    ''' </summary>
    Private Sub BtnOpenAllowances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenAllowances.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = True
            PnlAllowances.Top = BtnOpenAllowances.Top + BtnOpenAllowances.Height
            PnlAllowances.Left = 0
            PnlAllowances.Size = New System.Drawing.Size(800, 200)

            DGVAllowances.DataSource = DTAllow
            ' The bookkeeping columns are hidden, leaving only the description and amount to edit.
            DGVAllowances.Columns("RecordFlag").IsVisible = False
            DGVAllowances.Columns("Orgid").IsVisible = False
            DGVAllowances.Columns("Salaryid").IsVisible = False
            DGVAllowances.Columns("Rowid").IsVisible = False
            DGVAllowances.Columns("FinYear").IsVisible = False

            DGVAllowances.Columns("AllDesc").HeaderText = "Description"
            DGVAllowances.Columns("AllDesc").Width = 350
            DGVAllowances.Columns("AllAmt").HeaderText = "Amount"
            DGVAllowances.Columns("AllAmt").Width = 350
            ' AllAmt is cast to a decimal column, so it must be bound as one. Minimum 0 makes the
            ' editor refuse negative amounts before the close handler sums them.
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).ShowUpDownButtons = False
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).Minimum = 0
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).TextAlignment = ContentAlignment.MiddleRight


            ' The grid takes focus once the panel is shown, so typing goes straight into the
            ' allowances.
            DGVAllowances.Select()
            DGVAllowances.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Allowance Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

End Class
