' Loads the revised salary-details form and recomputes two totals from its grids. On load, the
' form sets labels, tooltips, panel layout and which fields can be edited from gCurrentFinyear and
' the regime flags, and fills the grid combo lists. It then pulls the deductee's data and salary
' figures and ticks the HRA, housing-loan and superannuation boxes when their grids have rows. It
' finally clears LoadType and fires the total-salary recalculation. The 80C handler sums
' deductible amounts by section, caps them and writes TxtFld9I; the allowances handler normalises
' each row's section, sums exempt amounts and writes TxtFld2.
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports QUAMEFEN.GlobalRevisedFunction
Imports QUAMEFEN.GlobalRevisedVariables
Imports System.ComponentModel
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2026Revised
    Inherits RadForm

    ''' <summary>
    ''' Runs once when the form opens. LoadType is held True through every setup step, including the
    ''' Try block, and is cleared only at the very end, just before the total-salary recalculation
    ''' runs on the loaded values.
    ''' </summary>
    Private Sub FrmSalaryDetails2013Revised_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        LoadType = True '02/06/2017
        empid = My.Settings.G_DeducteeID ' for navigation purpose
        'Indicator/Info Icon starts
        If (gCurrentFinyear >= 2024) Then
            ' The tooltip text is read back from the Tag, so editing the Tag string is enough to
            ' change what the info icon shows.
            PictureBox1.Tag = "Please select 'Yes' if you want to avail old tax regime."
            ' Clears any tip already registered on tl before it is reconfigured as a balloon, so a
            ' second load does not stack old settings.
            tl.RemoveAll()
            tl.IsBalloon = True
            tl.Active = True
            tl.ToolTipIcon = ToolTipIcon.None
            tl.ToolTipTitle = "Info"
            Call tl.SetToolTip(Me.PictureBox1, Convert.ToString(PictureBox1.Tag))
        Else
            PictureBox1.Visible = False
        End If
        If (gCurrentFinyear >= 2023) Then
            ' Index 1 is the default from 2023 on and index 0 before. The 80C handler refuses a
            ' non-zero 80C total for index 1 from 2023 and for index 0 in 2020 to 2022.
            CmbIsNewResimeYesNo.SelectedIndex = 1
            Me.Label20.Text = "379  Total amount deductible under chapter VI-A"
            ' A fresh local ToolTip is created for Label20 on each load, separate from tl.
            Dim ttx As New ToolTip()
            ttx.SetToolTip(Me.Label20, "Total amount deductible under Chapter VI-A [357+359+361(limited to Rs. 1,50,000)+363+364B+365B+366B+367B+369+372+375+378]")
        Else
            CmbIsNewResimeYesNo.SelectedIndex = 0
        End If


        ' The tax and total fields start at zero before any deductee data is read further down.
        txtTaxDed.Text = "0"
        txtTaxSal.Text = "0"
        txtTotalSal.Text = "0"
        If (gCurrentFinyear >= 2023) Then
            RadLabel12.Text = "Whether employee opting out from taxation u/s 115BAC(1A)(Applicable from 2023-24 onwards)"
            Label3.Text = "347  Allowance to the Extent exempt u/s 10 (including Section 10(14))"
        End If
        ' Shrinks a form taller than the screen's working area to 100 pixels less than that area,
        ' e.g. a 768-high area gives a height of 668.
        If Screen.PrimaryScreen.WorkingArea.Height < Me.Height Then
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height - 100
        End If
        If gCurrentFinyear >= 2020 Then '
            ' Panel8's Y position is kept equal to Panel3's height (84 from 2020, 54 before), so
            ' Panel8 sits directly under it in both layouts.
            Panel3.Height = 84
            Panel8.Location = New Point(0, 84)

            ' For new regime, Employer is not to provide 17(1)(vi), 10(10AA), 10(14) (all components)
            If (ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2020) Then
                ' regime115BAC is read here, before GetDeducteeData and FillSalaryTextBox run
                ' further down. When it is set, the TxtFld2, TxtFld337A and TxtFld10 inputs are
                ' locked; otherwise all three are enabled explicitly.
                TxtFld2.Enabled = False
                TxtFld337A.Enabled = False
                TxtFld10.Enabled = False
            Else
                TxtFld2.Enabled = True
                TxtFld337A.Enabled = True
                TxtFld10.Enabled = True
            End If

        Else
            Panel3.Height = 54
            Panel8.Location = New Point(0, 54)

        End If

        ' The SHEC label and box are hidden and zeroed for every year.
        Label50.Visible = False
        TxtSHEC.Visible = False
        TxtSHEC.Text = "0"

        ' Added for mantis ID:EDS-CON-62138 - Starts. To deduct standard deduction
        TxtFld337A.ReadOnly = False
        ' Standard deduction and the three detail checkboxes are shown for every year; their
        ' ticked state is decided after the grids are filled.
        RadLabel7.Visible = True
        TxtFld337A.Visible = True
        ChkStandarddeduction.Visible = True
        chkHRACheck.Visible = True
        chkHousingLoanCheck.Visible = True
        chkSuperAnnuationCheck.Visible = True
        ' Added for mantis ID:EDS-CON-62138 - End

        If My.Settings.G_DeducteeID = "" Then
            ' When no deductee ID is set, standard deduction starts ticked.
            ChkStandarddeduction.Checked = True
        End If
        ' Added For mantis ID:EDS-CON-62138
        If gCurrentFinyear >= 2026 Then
            ' From 2023 the allowance list gains the section 10(14) entry that the 2018–2022 list
            ' lacks. Each entry must match a Case in Button6_Click, because unmatched text gets an
            ' empty Section there.
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            DirectCast(DGVAllowances.Columns(5), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Travel concession or assistance under section 10(5)", "Death cum retirement gratuity under section 10(10)", "Commuted value of pension under section 10(10A)", "Cash equivalent of leave salary encashment under section 10(10AA)", "House rent allowance under section 10(13A)", "Amount of any other exemption under section 10", "Other special allowances under section 10(14)"}
            DirectCast(DGVGratuity.Columns(5), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Gratuity under section 19(1)", "Commuted value of pension under section 19(1)", "Compensation as received by workmen under section 19(1)", "Amount received on voluntary retirement or termination of service under section 19(1)", "Cash equivalent of leave salary encashment under section 19(1)"}
        ElseIf (gCurrentFinyear >= 2023) Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            DirectCast(DGVAllowances.Columns(5), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Travel concession or assistance under section 10(5)", "Death cum retirement gratuity under section 10(10)", "Commuted value of pension under section 10(10A)", "Cash equivalent of leave salary encashment under section 10(10AA)", "House rent allowance under section 10(13A)", "Amount of any other exemption under section 10", "Other special allowances under section 10(14)"}
        ElseIf (gCurrentFinyear >= 2018) Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            DirectCast(DGVAllowances.Columns(5), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Travel concession or assistance under section 10(5)", "Death cum retirement gratuity under section 10(10)", "Commuted value of pension under section 10(10A)", "Cash equivalent of leave salary encashment under section 10(10AA)", "House rent allowance under section 10(13A)", "Amount of any other exemption under section 10"}
        Else
            ' Before 2018 only the Chapter VI-A "others" list is set here, and the allowance
            ' column keeps its designed list.
            DirectCast(DgvChapterVIAOthers.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
        End If
        ' These three section names are the buckets Label45_Click sums on. Any other section value
        ' is counted in the 80CCD(1) bucket.
        DirectCast(DgvChapterVIA80C.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"80C", "80CCC", "80CCD(1)"}

        ' The leading empty entry lets a row carry no investment type.
        DirectCast(DgvChapterVIA80C.Columns(4), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "Cost of purchase/construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Others", "Insurance on life of disable person/suffering from specified disease", "Contribution to Pension Fund", "Employee's/Assessee's cont. towards NPS", "Sukanya Samriddhi Account"}


        Try
            ' The same ConMenu is attached to all four grids.
            DisableRightClick()
            Me.DGVGratuity.ContextMenu = ConMenu
            Me.DGVAllowances.ContextMenu = ConMenu
            Me.DgvChapterVIA80C.ContextMenu = ConMenu
            Me.DgvChapterVIAOthers.ContextMenu = ConMenu

            Dim rw As Integer = Screen.PrimaryScreen.Bounds.Width

            Dim ot As String = ""

            ot = DataAccessLayer.ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, True)

            ' Only organisation types "A" and "S" may enter field 4b. For any other type, both the
            ' box and ObjSalaryRevised.fld4b are zeroed so the stored value matches the display.
            If (ot = "A" Or ot = "S") Then
                Label4.Enabled = True
                TxtFld4b.Enabled = True
            Else
                Label4.Enabled = False
                TxtFld4b.Enabled = False
                TxtFld4b.Text = "0"
                ObjSalaryRevised.fld4b = "0"
            End If

            GetDeducteeData(My.Settings.G_DeducteeID)
            gCurrentFormCode = "24Q"

            ' The grids are detached before FillSalaryTextBox runs. The row counts checked below
            ' are therefore read after it, and reflect only what it bound for this deductee.
            ObjSalaryRevised.Salaryid = SalaryidRevised
            DgvChapterVIA80C.DataSource = Nothing
            DgvChapterVIAOthers.DataSource = Nothing
            DGVAllowances.DataSource = Nothing
            DGVGratuity.DataSource = Nothing
            DgvLandLord.DataSource = Nothing
            DgvLender.DataSource = Nothing
            DgvSuperannuation.DataSource = Nothing
            txtName.Text = ""

            FillSalaryTextBox(My.Settings.G_DeducteeID)


            ' The name can be typed only when bAddNewRevised is set; otherwise it is shown
            ' read-only.
            If bAddNewRevised = False Then
                txtName.Enabled = False
                txtName.Visible = True
                txtName.ReadOnly = True
            Else
                txtName.Enabled = True
                txtName.Visible = True
                txtName.ReadOnly = False
            End If

            ' Added for mantis ID:EDS-CON-62138 - Starts
            If (DgvLandLord.Rows.Count > 0) Then
                ' Each checkbox and its details button follow whether the matching grid received
                ' any rows, e.g. a landlord grid with 2 rows ticks HRA and shows btnHRADetails.
                chkHRACheck.Checked = True
                btnHRADetails.Visible = True

            Else
                chkHRACheck.Checked = False
                btnHRADetails.Visible = False
            End If

            If (DgvLender.Rows.Count > 0) Then
                chkHousingLoanCheck.Checked = True
                btnHousingLoan.Visible = True
            Else
                chkHousingLoanCheck.Checked = False
                btnHousingLoan.Visible = False


            End If
            If (DgvSuperannuation.Rows.Count > 0) Then
                chkSuperAnnuationCheck.Checked = True
                btnSuperAnnuation.Visible = True
            Else
                chkSuperAnnuationCheck.Checked = False
                btnSuperAnnuation.Visible = False

            End If
            ' Added for mantis ID:EDS-CON-62138 - End

        Catch ex As Exception
            ' A failure anywhere in the data loading is reported through getErrorMsg. Execution
            ' still continues below, so LoadType is cleared and totals are recalculated anyway.
            getErrorMsg()
        End Try

        LoadType = False
        ' The recalculation gets the Load event's own sender and arguments.
        txtTotalSal_textchanged(sender, e)

    End Sub
    ''' <summary>
    ''' Fires from Label45 or BtnOKChapVIA80c. The 80C panel is hidden first and reopened only when
    ''' the total is over the limit or refused under the chosen regime.
    ''' </summary>
    Private Sub Label45_Click(sender As Object, e As EventArgs) Handles Label45.Click, BtnOKChapVIA80c.Click
        Try
            Dim Tot As Double
            Dim tot_80c As Double
            Dim tot_80cc As Double
            Dim tot_80ccd As Double

            PnlChapVIA80C.Visible = False

            ' TAX-8228 (Started or Changed)
            ' As per section 80CCE Total deduction allowed under section 80C+80CCC+80CCD(1) should not exceed Rs.150000.
            If gCurrentFinyear >= 2015 Then
                ' Buckets each row's deductible amount by section, treating DBNull as 0. Option
                ' Compare Text makes "80c" match "80C". Blank or unknown section text falls into
                ' the 80CCD(1) bucket.
                For i As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                    Dim sectioncast As String = Convert.ToString(DgvChapterVIA80C.ChildRows(i).Cells("ColumnSection80C").Value)
                    If sectioncast = "80C" Then
                        tot_80c += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value))
                    ElseIf sectioncast = "80CCC" Then
                        tot_80cc += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value))
                    Else
                        tot_80ccd += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value))
                    End If
                Next
                ' As per section 80CCE Total deduction allowed under section 80C+80CCC+80CCD(1) should not exceed Rs.150000.
                If gCurrentFinyear >= 2018 And fetchingdata = False Then
                    ' The over-limit warning appears only from 2018 and only when fetchingdata is
                    ' False. It reopens the panel but does not stop the capped total from being
                    ' written below.
                    If (tot_80c + tot_80cc + tot_80ccd) > 150000 Then
                        ShowMessage("As per section 80CCE, total deduction allowed under section 80C, 80CCC and 80CCD(1) should not exceed Rs. 150000." + vbCrLf + "Please correct deductible amount before saving.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        PnlChapVIA80C.Visible = True
                    End If
                Else
                    ' Before 2018, or while fetching data, the panel stays hidden with no warning.
                    PnlChapVIA80C.Visible = False
                End If

                ' Each bucket is capped, then the sum is capped. E.g. 80C 120000, 80CCC 50000 and
                ' 80CCD(1) 20000 sum to 190000, which gives Tot 150000.
                If tot_80c > 150000 Then tot_80c = 150000
                If tot_80cc > 150000 Then tot_80cc = 150000
                If tot_80ccd > 150000 Then tot_80ccd = 150000

                Tot = tot_80c + tot_80cc + tot_80ccd

                If Tot > 150000 Then Tot = 150000

            ElseIf gCurrentFinyear = 2014 Then
                For i As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                    Dim sectioncast As String = Convert.ToString(DgvChapterVIA80C.ChildRows(i).Cells("ColumnSection80C").Value)
                    If sectioncast = "80C" Then
                        tot_80c += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value))
                    ElseIf sectioncast = "80CCC" Then
                        tot_80cc += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value))
                    Else
                        tot_80ccd += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value))
                    End If
                Next

                ' As per section 80CCE Total deduction allowed under section 80C+80CCC+80CCD(1) should not exceed Rs.150000.

                If tot_80c > 150000 Then tot_80c = 150000
                ' In 2014 the 80CCC and 80CCD buckets cap at 100000 each before the 150000 total
                ' cap. E.g. 80C 40000 and 80CCC 130000 give 40000 + 100000 = 140000.
                If tot_80cc > 100000 Then tot_80cc = 100000
                If tot_80ccd > 100000 Then tot_80ccd = 100000

                Tot = tot_80c + tot_80cc + tot_80ccd

                If Tot > 150000 Then Tot = 150000
            Else
                ' Before 2014 every row is summed regardless of section, and the total is capped
                ' at 100000.
                For i As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                    Tot += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                Next
                If Tot > 100000 Then Tot = 100000 '15-feb-2011
            End If
            ' TAX-8228 (Ended)

            BtnOpenSection80C.Enabled = True '29/05/2017

            ' To segregate 80C for Old and New Regime---Starts
            If (CmbLoadType = False) Then
                ' Runs only when CmbLoadType is False. A non-zero total under the refused regime
                ' choice shows an error and reopens the 80C entry through BtnOpenSection80C, then
                ' exits with TxtFld9I unchanged. A zero total sets TxtFld9I to 0 and disables the
                ' button.
                If (CmbIsNewResimeYesNo.SelectedIndex = 1 And gCurrentFinyear >= 2023) Then
                    If (Tot > 0) Then
                        ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        BtnOpenSection80C.Enabled = True '29/05/2017
                        BtnOpenSection80C.PerformClick()
                        Exit Sub
                    Else
                        TxtFld9I.Text = "0"
                        BtnOpenSection80C.Enabled = False
                    End If
                ElseIf (CmbIsNewResimeYesNo.SelectedIndex = 0 And gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022) Then
                    If (Tot > 0) Then
                        ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        BtnOpenSection80C.Enabled = True '29/05/2017
                        BtnOpenSection80C.PerformClick()
                        Exit Sub
                    Else
                        TxtFld9I.Text = "0"
                        BtnOpenSection80C.Enabled = False
                    End If
                Else
                    ' roundoffsalflag picks whole-rupee or two-decimal output, e.g. 1234.567
                    ' becomes 1235 or 1234.57. Math.Round's default banker's rounding turns 1234.5
                    ' into 1234.
                    If roundoffsalflag = True Then
                        TxtFld9I.Text = Math.Round(Tot, 0)
                    Else
                        TxtFld9I.Text = Math.Round(Tot, 2)
                    End If
                End If
                ' To segregate 80C for Old and New Regime---End
            End If
        Catch ex As Exception
            ' Any conversion error, such as non-numeric cell text, is shown to the user with the
            ' exception message.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Fires from Button6 or Label42 and closes both the allowances and gratuity panels before
    ''' totalling.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click, Label42.Click
        Try
            Dim Tot As Double
            PnlAllowances.Visible = False
            pnlGrauity.Visible = False

            For i As Integer = 0 To DGVAllowances.Rows.Count - 1
                ' A row with no exemption chosen is defaulted to the general section 10 exemption
                ' with Section "Section 10".
                If IsDBNull(DGVAllowances.Rows(i).Cells("ExemptSection").Value) Or DGVAllowances.Rows(i).Cells("ExemptSection").Value Is Nothing Then
                    DGVAllowances.Rows(i).Cells("ExemptSection").Value = "Amount of any other exemption under section 10"
                    DGVAllowances.Rows(i).Cells("Section").Value = "Section 10"
                Else

                    Dim sectioncast As String = DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString
                    ' Maps the full exemption text to its short Section value. Both sides are
                    ' upper-cased, so case differences still match. Any text not listed clears
                    ' Section to "".
                    Select Case sectioncast.ToUpper
                        Case "Travel concession or assistance under section 10(5)".ToUpper
                            DGVAllowances.Rows(i).Cells("Section").Value = "Section 10(5)"
                        Case "Death cum retirement gratuity under section 10(10)".ToUpper
                            DGVAllowances.Rows(i).Cells("Section").Value = "Section 10(10)"
                        Case "Commuted value of pension under section 10(10A)".ToUpper
                            DGVAllowances.Rows(i).Cells("Section").Value = "Section 10(10A)"
                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                            DGVAllowances.Rows(i).Cells("Section").Value = "Section 10(10AA)"
                        Case "House rent allowance under section 10(13A)".ToUpper
                            DGVAllowances.Rows(i).Cells("Section").Value = "Section 10(13A)"
                        Case "Amount of any other exemption under section 10".ToUpper
                            ' For the general exemption an existing Section value is kept, so only
                            ' an empty one is defaulted to "Section 10".
                            If (IsDBNull(DGVAllowances.Rows(i).Cells("Section").Value) Or DGVAllowances.Rows(i).Cells("Section").Value Is Nothing) Then
                                Me.DGVAllowances.Rows(i).Cells("Section").Value = "Section 10"
                            End If
                        Case "Other special allowances under section 10(14)".ToUpper
                            DGVAllowances.Rows(i).Cells("Section").Value = "Section 10(14)"
                        Case Else
                            DGVAllowances.Rows(i).Cells("Section").Value = ""
                    End Select
                End If
                If (IsDBNull(DGVAllowances.Rows(i).Cells("AllDesc").Value) Or DGVAllowances.Rows(i).Cells("AllDesc").Value Is Nothing) Then
                    DGVAllowances.Rows(i).Cells("AllDesc").Value = "Amount of any other exemption under section 10"
                End If
                ' Adds the row's AllAmt to the total, treating DBNull as 0.
                Tot += Convert.ToDouble(IIf(IsDBNull(DGVAllowances.Rows(i).Cells("AllAmt").Value), 0, DGVAllowances.Rows(i).Cells("AllAmt").Value))
            Next

            ' From 2019 under regime115BAC, each row whose column 5 is the 10(5) or 10(13A) entry
            ' has its column 8 value subtracted from the total and zeroed. A message is shown for
            ' each such row. E.g. 80000 with a 30000 HRA row becomes 50000.
            If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2019 And Tot >= 0 Then
                Try
                    Dim allowflag As Boolean = False
                    For v As Integer = 0 To DGVAllowances.ChildRows.Count - 1
                        If Convert.ToString(DGVAllowances.ChildRows(v).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(v).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                            Tot -= Convert.ToDouble(IIf(IsDBNull(DGVAllowances.ChildRows(v).Cells(8).Value), 0, DGVAllowances.ChildRows(v).Cells(8).Value))
                            DGVAllowances.ChildRows(v).Cells(8).Value = 0
                            ShowMessage("Not allowed for '" + Convert.ToString(DGVAllowances.ChildRows(v).Cells(5).Value) + "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            allowflag = True
                        End If
                    Next
                    ' When any row was zeroed, the allowances entry is reopened so the user sees
                    ' the change. Errors inside this block are swallowed, and TxtFld2 is still
                    ' written.
                    If allowflag Then BtnOpenAllowances.PerformClick()
                Catch ex As Exception
                End Try
            End If

            ' Same rounding rule as the 80C total: whole rupees when roundoffsalflag is set,
            ' otherwise two decimals.
            If roundoffsalflag = True Then
                TxtFld2.Text = Math.Round(Tot, 0)
            Else
                TxtFld2.Text = Math.Round(Tot, 2)
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

End Class
