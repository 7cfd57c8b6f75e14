' Prepares the pension details form for the current financial year and turns the entries of its
' pop-up grids into totals shown in the main text boxes. The Load handler sets year- and
' regime-dependent layout, combo lists and defaults, clears grid bindings, then fills the form
' from the selected deductee, with the shared LoadType flag true only while it runs. Each OK
' handler hides its panel, walks its grid, and either writes a total into TxtFld9I or TxtFld9II or
' fills section codes, applying the year-specific limits and tax-regime checks. Option Compare
' Text makes the string = and Select Case comparisons here case-insensitive.
Option Compare Text
Imports System.Text.RegularExpressions
Imports DataAccessLayer.ClsDLDataManager
Imports Telerik.WinControls.UI
Imports QUAMEFEN.Income_Tax_Rate
Imports QUAMEFEN.GlobalRevisedFunction
Imports GenricClass.clsGenricclass


Partial Public Class FrmPensionDetails2021Revised
    Inherits RadForm

    ''' <summary>
    ''' Runs on the form's Load event. The financial year in gCurrentFinyear picks the layout,
    ''' labels and combo lists, and the deductee ID in settings picks the record that
    ''' FillPensionTextBox loads.
    ''' </summary>
    Private Sub FrmSalaryDetails2013Revised_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        ' LoadType stays True until the last line of this handler, so other code can tell
        ' load-time changes from user edits.
        LoadType = True
        empid = My.Settings.G_DeducteeID
        If gCurrentFinyear >= 2024 Then
            ' The help text is stored in the picture box Tag and then read back as the tooltip
            ' text, so both always hold the same message.
            Me.PictureBox1.Tag = "Please select 'Yes' if you want to avail old tax regime."
            tl.RemoveAll()
            tl.IsBalloon = True
            tl.Active = True
            tl.ToolTipIcon = ToolTipIcon.None
            tl.ToolTipTitle = "Info"
            tl.SetToolTip(PictureBox1, Convert.ToString(PictureBox1.Tag))
        Else
            Me.PictureBox1.Visible = False
        End If
        ' Shrinks the form to 100 pixels less than the working area when it would not fit on the
        ' primary screen; forms that already fit keep their designed height.
        If Screen.PrimaryScreen.WorkingArea.Height < Me.Height Then
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height - 100
        End If
        If gCurrentFinyear >= 2023 Then
            Me.RadLabel12.Text = "Whether employee opting out from taxation u/s 115BAC(1A)(Applicable from 2023-24 onwards)"
        End If
        ' From 2020 Panel3 grows from 54 to 84 pixels, and Panel8 is placed at the same Y value in
        ' both branches, so it always starts right below Panel3.
        If gCurrentFinyear >= 2020 Then
            Me.Panel3.Height = 84
            TxtFld16.Enabled = False
            Me.Panel8.Location = New Point(0, 84)
            ' The >=2023 test must come before the >=2020 one. With regime115BAC set, 2023 onward
            ' enables TxtFld337A but not TxtFld10, 2020 to 2022 disables both, and without the
            ' regime flag both stay enabled.
            If (ObjPensionRevised.regime115BAC = True And gCurrentFinyear >= 2023) Then

                Me.TxtFld337A.Enabled = True
                Me.TxtFld10.Enabled = False
            ElseIf (ObjPensionRevised.regime115BAC = True And gCurrentFinyear >= 2020) Then

                Me.TxtFld337A.Enabled = False
                Me.TxtFld10.Enabled = False
            Else
                Me.TxtFld337A.Enabled = True
                Me.TxtFld10.Enabled = True
            End If
        Else
            Me.Panel3.Height = 54
            Me.Panel8.Location = New Point(0, 54)
        End If
        ' Index 1 is the default from 2023 and index 0 before it. Label45_Click treats index 1 in
        ' 2023 onward, and index 0 in 2020 to 2022, as the case where Chapter VI-A deductions are
        ' not allowed.
        If gCurrentFinyear >= 2023 Then
            Me.CmbIsNewResimeYesNo.SelectedIndex = 1
            Me.Label20.Text = "379  Total amount deductible under chapter VI-A"
            Dim ToolTip1 As New ToolTip()
            ToolTip1.SetToolTip(Me.Label20, "Total amount deductible under Chapter VI-A [357+359+361(limited to Rs. 1,50,000)+363+364B+365B+366B+367B+369+372+375+378]")
        Else
            Me.CmbIsNewResimeYesNo.SelectedIndex = 0
        End If
        ' The SHEC box is hidden but set to "0", so any total that reads it gets zero rather than
        ' an empty string.
        Me.Label50.Visible = False
        Me.TxtSHEC.Visible = False
        Me.TxtSHEC.Text = "0"
        Me.TxtFld337A.ReadOnly = False
        Me.RadLabel7.Visible = True
        Me.TxtFld337A.Visible = True
        Me.ChkStandarddeduction.Visible = True
        ' An empty deductee ID is a new entry, so the standard deduction box starts ticked;
        ' existing records keep whatever FillPensionTextBox sets.
        If My.Settings.G_DeducteeID = "" Then
            Me.ChkStandarddeduction.Checked = True
        End If

        ' Column 5 of the allowances grid takes its exemption list by year: 2023 onward adds
        ' section 10(14) to the six 2018 entries. Before 2018 only the Chapter VI-A others
        ' description list (column 3) is set here.
        If gCurrentFinyear >= 2023 Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            Dim hra As String() = {"Travel concession or assistance under section 10(5)", "Death cum retirement gratuity under section 10(10)", "Commuted value of pension under section 10(10A)", "Cash equivalent of leave salary encashment under section 10(10AA)", "House rent allowance under section 10(13A)", "Amount of any other exemption under section 10", "Other special allowances under section 10(14)"}
            DirectCast(DGVAllowances.Columns(5), GridViewComboBoxColumn).DataSource = hra
        ElseIf gCurrentFinyear >= 2018 Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            Dim hra As String() = {"Travel concession or assistance under section 10(5)", "Death cum retirement gratuity under section 10(10)", "Commuted value of pension under section 10(10A)", "Cash equivalent of leave salary encashment under section 10(10AA)", "House rent allowance under section 10(13A)", "Amount of any other exemption under section 10"}
            DirectCast(DGVAllowances.Columns(5), GridViewComboBoxColumn).DataSource = hra
        Else
            Dim OtherSearch As String() = {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
            DirectCast(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = OtherSearch
        End If

        ' The 80C grid's section combo offers only 80C, 80CCC and 80CCD(1); Label45_Click sorts
        ' rows into these three buckets using this same column.
        Dim SearchDescription As String() = {"80C", "80CCC", "80CCD(1)"}
        Dim SearchData As String() = {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", _
                                      "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", _
                                      "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", _
                                      "Cost of purchase/construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", _
                                      "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", _
                                      "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", _
                                      "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Others", "Insurance on life of disable person/suffering from specified disease", _
                                      "Contribution to Pension Fund", "Employee's/Assessee's cont. towards NPS", "Sukanya Samriddhi Account"}

        DirectCast(DgvChapterVIA80C.Columns(3), GridViewComboBoxColumn).DataSource = SearchDescription
        DirectCast(DgvChapterVIA80C.Columns(4), GridViewComboBoxColumn).DataSource = SearchData
        Try
            ' Right-click menus are replaced by ConMenu on the three editable grids, so those
            ' grids all show the same context menu.
            DisableRightClick()
            Me.DGVAllowances.ContextMenu = ConMenu
            Me.DgvChapterVIA80C.ContextMenu = ConMenu
            Me.DgvChapterVIAOthers.ContextMenu = ConMenu
            Dim ScrWidth As Integer = Screen.PrimaryScreen.Bounds.Width
            Dim OrgType As String = ""
            OrgType = DataAccessLayer.ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, True)
            ' fld4b is reset to "0" and the form code fixed to 24Q before the record is loaded,
            ' and the pension object takes the salary ID chosen for this form.
            ObjPensionRevised.fld4b = "0"
            gCurrentFormCode = "24Q"
            ObjPensionRevised.Salaryid = SalaryidRevised


            ' All six grids are unbound before FillPensionTextBox runs, so no rows from an earlier
            ' deductee remain bound when the new data is filled in.
            DgvChapterVIA80C.DataSource = Nothing
            DgvChapterVIAOthers.DataSource = Nothing

            DGVAllowances.DataSource = Nothing
            DgvLandLord.DataSource = Nothing
            DgvLender.DataSource = Nothing
            DgvSuperannuation.DataSource = Nothing

            Call FillPensionTextBox(My.Settings.G_DeducteeID)

            ' The name can be typed only when a new record is being added; for an existing record
            ' the box is shown but read-only and disabled.
            If bAddNewRevised = False Then
                txtName.Enabled = False
                txtName.Visible = True
                txtName.ReadOnly = True
            Else
                txtName.Enabled = True
                txtName.Visible = True
                txtName.ReadOnly = False

            End If
        Catch ex As Exception
            Call getErrorMsg()
        End Try
        LoadType = False
    End Sub
    ''' <summary>
    ''' Handles both the label click and the OK button of the 80C panel. It closes the panel, totals
    ''' the deductible amounts by section, caps them by year and writes the result to TxtFld9I,
    ''' unless the tax regime forbids these deductions.
    ''' </summary>
    Private Sub Label45_Click(sender As Object, e As EventArgs) Handles Label45.Click, BtnOKChapVIA80c.Click
        Try
            Dim GrandAmt As Double
            Dim Grand80c As Double
            Dim Grand80ccc As Double
            Dim Grand80ccd1 As Double

            Me.PnlChapVIA80C.Visible = False
            ''''''''''''''''''''''''''''''''''''Max Limit of 80C to 1.5lac '''''''''''''''''''''''''''''''''''''''''''''''''
            If gCurrentFinyear >= 2015 Then
                Dim intMaxLimitAmount As Double = 150000

                ' Rows whose section is neither 80C nor 80CCC, including 80CCD(1), fall into the
                ' 80CCD(1) bucket. DBNull amounts count as zero.
                For i As Integer = 0 To Me.DgvChapterVIA80C.RowCount - 1
                    Dim ssection As String = DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString
                    If ssection = "80C" Then
                        Grand80c += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                    ElseIf ssection = "80CCC" Then
                        Grand80ccc += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                    Else
                        Grand80ccd1 += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                    End If
                Next

                ' From 2018, unless data is being fetched, an uncapped total above 150000 shows
                ' the 80CCE warning and reopens the panel. The code below still runs, so TxtFld9I
                ' gets the capped value.
                If gCurrentFinyear >= 2018 And fetchingdata = False Then
                    If Grand80c + Grand80ccc + Grand80ccd1 > 150000 Then
                        ShowMessage("As per section 80CCE, total deduction allowed under section 80C, 80CCC and 80CCD(1) should not exceed Rs. 150000." & vbCrLf & "Please correct deductible amount before saving.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        PnlChapVIA80C.Visible = True

                    End If
                Else
                    Me.PnlChapVIA80C.Visible = False
                End If

                If Grand80c > intMaxLimitAmount Then Grand80c = intMaxLimitAmount
                If Grand80ccc > intMaxLimitAmount Then Grand80ccc = intMaxLimitAmount
                If Grand80ccd1 > intMaxLimitAmount Then Grand80ccd1 = intMaxLimitAmount


                GrandAmt = Grand80c + Grand80ccc + Grand80ccd1
                If GrandAmt > intMaxLimitAmount Then GrandAmt = intMaxLimitAmount
            ElseIf gCurrentFinyear = 2014 Then
                Dim intMaxLimitAmount As Double = 150000

                For i As Integer = 0 To Me.DgvChapterVIA80C.RowCount - 1
                    Dim ssection As String = DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString
                    If ssection = "80C" Then
                        Grand80c += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                    ElseIf ssection = "80CCC" Then
                        Grand80ccc += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                    Else
                        Grand80ccd1 += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                    End If
                Next
                If Grand80c > intMaxLimitAmount Then Grand80c = intMaxLimitAmount
                If Grand80ccc > 100000 Then Grand80ccc = 100000
                If Grand80ccd1 > 100000 Then Grand80ccd1 = 100000

                GrandAmt = Grand80c + Grand80ccc + Grand80ccd1
                If GrandAmt > intMaxLimitAmount Then GrandAmt = intMaxLimitAmount
            Else
                For i As Integer = 0 To Me.DgvChapterVIA80C.Rows.Count - 1
                    GrandAmt += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                Next
                If GrandAmt > 100000 Then
                    GrandAmt = 100000
                End If
            End If

            Me.BtnOpenSection80C.Enabled = True
            ' New-regime case: any non-zero total shows the error and reopens the 80C panel
            ' through its button, then exits with TxtFld9I left unchanged. A zero total sets
            ' TxtFld9I to "0" and disables the button.
            If Me.CmbIsNewResimeYesNo.SelectedIndex = 1 And gCurrentFinyear >= 2023 Then
                If GrandAmt > 0 Then
                    ShowMessage("In case of new tax regime deduction under sections 80CCD(2), 80CCH(2) and 80JJAA are deductible, other deduction of Chapter VI/A are not considered.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    Me.BtnOpenSection80C.Enabled = True
                    Me.BtnOpenSection80C.PerformClick()
                    Exit Sub
                Else
                    Me.TxtFld9I.Text = "0"
                    Me.BtnOpenSection80C.Enabled = False
                End If
            ElseIf Me.CmbIsNewResimeYesNo.SelectedIndex = 0 And gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                If GrandAmt > 0 Then
                    ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    Me.BtnOpenSection80C.Enabled = True
                    Me.BtnOpenSection80C.PerformClick()
                    Exit Sub
                Else
                    Me.TxtFld9I.Text = "0"
                    Me.BtnOpenSection80C.Enabled = False
                End If
            Else
                ' With roundoffsalflag the total is rounded to whole rupees, otherwise to two
                ' decimals. Example: 1234.567 becomes 1235 or 1234.57.
                If roundoffsalflag = True Then
                    Me.TxtFld9I.Text = Math.Round(GrandAmt, 0)
                Else
                    Me.TxtFld9I.Text = Math.Round(GrandAmt, 2)
                End If

            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Closes the allowances panel and fills each row's section code from its exemption
    ''' description, then applies the regime check below. Rows with no description become "Amount of
    ''' any other exemption under section 10" / "Section 10".
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click, Label42.Click
        Try
            Dim TotAmt As Double
            ''''''''''''''''''''''''''''''''''''''' AS PER SECTION '''''''''''''''''''''''''''''''''''''
            Me.PnlAllowances.Visible = False

            For i As Int32 = 0 To Me.DGVAllowances.Rows.Count - 1
                If IsDBNull(Me.DGVAllowances.Rows(i).Cells("ExemptSection").Value) Or Me.DGVAllowances.Rows(i).Cells("ExemptSection").Value Is Nothing Then
                    Me.DGVAllowances.Rows(i).Cells("ExemptSection").Value = "Amount of any other exemption under section 10"
                    Me.DGVAllowances.Rows(i).Cells("Section").Value = "Section 10"
                Else
                    ' The description and each case label are both upper-cased, so a match does
                    ' not depend on letter case.
                    Dim Stringsearch As String = DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString.ToUpper

                    Select Case Stringsearch
                        Case "Travel concession or assistance under section 10(5)".ToUpper
                            Me.DGVAllowances.Rows(i).Cells("Section").Value = "Section 10(5)"
                        Case "Death cum retirement gratuity under section 10(10)".ToUpper
                            Me.DGVAllowances.Rows(i).Cells("Section").Value = "Section 10(10)"
                        Case "Commuted value of pension under section 10(10A)".ToUpper
                            Me.DGVAllowances.Rows(i).Cells("Section").Value = "Section 10(10A)"
                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                            Me.DGVAllowances.Rows(i).Cells("Section").Value = "Section 10(10AA)"
                        Case "House rent allowance under section 10(13A)".ToUpper
                            Me.DGVAllowances.Rows(i).Cells("Section").Value = "Section 10(13A)"
                        ' For the general section 10 exemption an existing Section value is kept;
                        ' only an empty one is set to "Section 10".
                        Case "Amount of any other exemption under section 10".ToUpper
                            If IsDBNull(Me.DGVAllowances.Rows(i).Cells("Section").Value) Or Me.DGVAllowances.Rows(i).Cells("Section").Value Is Nothing Then
                                Me.DGVAllowances.Rows(i).Cells("Section").Value = "Section 10"
                            End If
                        Case "Other special allowances under section 10(14)".ToUpper
                            Me.DGVAllowances.Rows(i).Cells("Section").Value = "Section 10(14)"
                        ' A description outside the known list gets an empty section code rather
                        ' than keeping an old one.
                        Case Else
                            Me.DGVAllowances.Rows(i).Cells("Section").Value = ""
                    End Select
                End If
                ' An empty AllDesc cell is filled with the same general section 10 text used for
                ' the exemption default.
                If IsDBNull(Me.DGVAllowances.Rows(i).Cells("AllDesc").Value) Or Me.DGVAllowances.Rows(i).Cells("AllDesc").Value Is Nothing Then
                    Me.DGVAllowances.Rows(i).Cells("AllDesc").Value = "Amount of any other exemption under section 10"
                End If
                ' TotAmt sums the AllAmt cells with DBNull as zero; it is only used in the regime
                ' test below and is not written to any text box.
                TotAmt += Convert.ToDouble(IIf(IsDBNull(Me.DGVAllowances.Rows(i).Cells("AllAmt").Value), 0, Me.DGVAllowances.Rows(i).Cells("AllAmt").Value))
            Next

            ' Under the new regime from 2019, each visible top-level row (ChildRows) describing
            ' travel concession or HRA has cell 8 set to 0 and shows its own message. Errors
            ' inside this block are dropped without a message.
            If ObjPensionRevised.regime115BAC = True And gCurrentFinyear >= 2019 And TotAmt >= 0 Then
                Try
                    Dim showmsg As Boolean = False
                    For i As Int32 = 0 To Me.DGVAllowances.ChildRows.Count - 1
                        If Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                            DGVAllowances.ChildRows(i).Cells(8).Value = 0
                            ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            showmsg = True
                        End If
                    Next
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Runs only on the Label47 click. It closes the Chapter VI-A others panel and writes the plain
    ''' sum of the deductible amounts to TxtFld9II.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Label47.Click
        Dim TotAmt As Double
        Try
            Me.PnlChapterVIAOthers.Visible = False

            ' Unlike the 80C total, this sum has no cap and no regime check; DBNull cells count as
            ' zero, and an empty grid gives "0".
            For i As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
                TotAmt += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value))
            Next
            Me.TxtFld9II.Text = TotAmt.ToString
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the Chapter VI-A others panel. The other two pop-up panels are hidden first, so only
    ''' one panel shows at a time.
    ''' </summary>
    Private Sub BtnOpenSectionOthers_Click(sender As Object, e As System.EventArgs) Handles BtnOpenSectionOthers.Click
        Try

            Me.PnlChapVIA80C.Visible = False
            Me.PnlAllowances.Visible = False

            Me.PnlChapterVIAOthers.Visible = True
            ' The panel is placed just under the button, at the left edge, with a fixed 800 x 204
            ' size.
            Me.PnlChapterVIAOthers.Top = Me.BtnOpenSectionOthers.Top + Me.BtnOpenSectionOthers.Height
            Me.PnlChapterVIAOthers.Size = New Size(800, 204)
            Me.PnlChapterVIAOthers.Left = 0

            ' With AutoGenerateColumns off, only the grid's designer columns are shown when
            ' DtOtherSalary is bound, and no extra columns are made from the table.
            Me.DgvChapterVIAOthers.AutoGenerateColumns = False

            Me.DgvChapterVIAOthers.DataSource = DtOtherSalary
            Me.DgvChapterVIAOthers.Refresh()

            ' ID and section columns stay bound but hidden, so their values remain in
            ' DtOtherSalary without being shown.
            Me.DgvChapterVIAOthers.Columns("ColumnOrgidOther").IsVisible = False
            Me.DgvChapterVIAOthers.Columns("ColumnSalaryidOther").IsVisible = False
            Me.DgvChapterVIAOthers.Columns("ColumnRowidOther").IsVisible = False
            Me.DgvChapterVIAOthers.Columns("ColumnSectionOther").IsVisible = False

            ' Each designer column is linked to a DtOtherSalary column by FieldName. The
            ' deductible amount read by the Label47 total comes from DeductibleAmt.
            Me.DgvChapterVIAOthers.Columns("ColumnOrgidOther").FieldName = "Orgid"
            Me.DgvChapterVIAOthers.Columns("ColumnSalaryidOther").FieldName = "SalaryId"
            Me.DgvChapterVIAOthers.Columns("ColumnRowidOther").FieldName = "RowID"
            Me.DgvChapterVIAOthers.Columns("ColumnGrossAmtOther").FieldName = "GrossAmt"
            Me.DgvChapterVIAOthers.Columns("ColumnDeductibleAmtOther").FieldName = "DeductibleAmt"
            Me.DgvChapterVIAOthers.Columns("ColumnQualifyingAmtOther").FieldName = "QualifyingAmt"
            Me.DgvChapterVIAOthers.Columns("ColumnSectionOther").FieldName = "Section"
            Me.DgvChapterVIAOthers.Columns("ColumnDescriptionOther").FieldName = "Description"

            Me.DgvChapterVIAOthers.Columns("ColumnDescriptionOther").Width = 430

            Me.PnlChapterVIAOthers.BringToFront()
            Me.DgvChapterVIAOthers.Select()
            Me.DgvChapterVIAOthers.Focus()
        Catch ex As Exception
            ' Any failure while binding or laying out the panel shows this fixed message instead
            ' of the exception text.
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

End Class
