' Loads the salary details form for one deductee and financial year: it sets up labels, tooltips,
' layout and combo lists by gCurrentFinyear, builds a ClsDLSalaryDetails into SalaryObject, and
' binds the grids to that object's DSSalary tables. For a stored record it copies the saved
' amounts into the text boxes and recomputes the rebate, cess, total tax and balance from them.
' For a new record it calls CalcTaxDeposit instead. It then runs several click handlers and
' UpdateSalaryData, using the form flags LoadType, CmbLoadType and fetchingdata to mark the stages
' of the load. Option Compare Text makes every string "=" here case-insensitive, so checks such as
' str1 = "A" or the PAN placeholder tests also match lower case.
Option Compare Text
Imports DataAccessLayer
Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Order matters in this handler: SalaryObject is built before anything reads regime115BAC,
    ''' Salaryid or DSSalary, and the grids are bound before the click handlers near the end run
    ''' against them.
    ''' </summary>
    Private Sub FrmSalaryDetails2024_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        ChangeBackGroundImage(Panel8)
        ChangeBackGroundImage(Panel3)
        ChangeBackGroundImage(RadScrollablePanel1.PanelContainer)
        ' The message list starts empty on every load.
        messagesList = New List(Of String)
        ' From 2024 the info icon shows a balloon tooltip whose text is read back from the
        ' PictureBox Tag. RemoveAll first clears any tooltip already on tl, so a second load does
        ' not stack tooltips. Earlier years hide the icon.
        If (gCurrentFinyear >= 2024) Then
            Me.PictureBox1.Tag = "Please select 'Yes' if you want to avail old tax regime."
            tl.RemoveAll()
            tl.IsBalloon = True
            tl.Active = True
            tl.ToolTipIcon = ToolTipIcon.None
            tl.ToolTipTitle = "Info"
            tl.SetToolTip(Me.PictureBox1, Convert.ToString(Me.PictureBox1.Tag))
        Else
            PictureBox1.Visible = False
        End If
        ' The specified/non-specified combo is shown and reset to its first entry only for 2025
        ' onwards when empid is empty. Both sides of this And are always evaluated.
        If gCurrentFinyear >= 2025 And empid = "" Then
            cmbSpeciNonSpeci.Visible = True
            cmbSpeciNonSpeci.SelectedIndex = 0
        End If
        ' From 2023 the Chapter VI-A total label is renumbered and gets a tooltip listing the
        ' fields it adds. A new ToolTip instance is created on each load.
        If (gCurrentFinyear >= 2023) Then
            Me.Label20.Text = "376  Total amount deductible under chapter VI-A"
            Dim ToolTip1 As New ToolTip()
            ToolTip1.SetToolTip(Me.Label20, "Total amount deductible under Chapter VI-A [357+359+361(limited to Rs. 1,50,000)+363+364B+365B+366B+367B+369+372+375+378]")
        End If
        ' Everything below that reads salary values, regime flags or dataset tables depends on
        ' this object, so it must be created before the regime branch further down.
        SalaryObject = New DataAccessLayer.ClsDLSalaryDetails(empid, finy, False)
        If gCurrentFinyear >= 2023 Then
            RadLabel13.Text = "Whether employee opting out from taxation u/s 115BAC(1A)(Applicable from 2023-24 onwards)"
        End If
        ' Years up to 2020 hide the salary, perquisite and allowance buttons. The year comes from
        ' finy through CheckNumericValue, not from gCurrentFinyear.
        If CheckNumericValue(finy) <= 2020 Then
            btnSalaryDetails.Visible = False
            btnPerquisite.Visible = False
            btnAllowances.Visible = False
        End If
        ' The form is shrunk to fit the working area. For example, a 900-pixel form on a 768-pixel
        ' area becomes 668 pixels high.
        If Screen.PrimaryScreen.WorkingArea.Height < Me.Height Then
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height - 100
        End If
        ' These rates are applied later to tax after rebate plus surcharge. After 2017 it is a
        ' single 4% rate with a zero secondary rate; earlier years use 2% and 1%.
        If (gCurrentFinyear > 2017) Then
            healthEc = 0.04
            dshec = 0.0
        Else
            healthEc = 0.02
            dshec = 0.01
        End If
        ' From 2020 the header panel is taller and the lower panel moves down to match. Which
        ' deduction boxes accept input depends on the regime flag. From 2023, under the new
        ' regime, only TxtFld337A stays enabled. For 2020–2022 under the new regime, all five
        ' boxes are disabled. The old regime enables four of them and leaves TxtFld4b to the
        ' organisation-type check inside the Try block.
        If gCurrentFinyear > 2019 Then
            Panel3.Height = 84
            Panel8.Location = New Point(0, 84)
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2023 Then
                TxtFld2.Enabled = False
                TxtFld337A.Enabled = True
                TxtFld10.Enabled = False
                TxtFld4c.Enabled = False
                TxtFld4b.Enabled = False
            ElseIf SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
                TxtFld2.Enabled = False
                TxtFld337A.Enabled = False
                TxtFld10.Enabled = False
                TxtFld4c.Enabled = False
                TxtFld4b.Enabled = False
            Else
                TxtFld2.Enabled = True
                TxtFld337A.Enabled = True
                TxtFld10.Enabled = True
                TxtFld4c.Enabled = True
            End If
        Else
            Panel3.Height = 54
            Panel8.Location = New Point(0, 54)
        End If
        ' The secondary cess box is hidden and zeroed here. The fill branch below may still write
        ' SalaryObject.SHEC into it.
        Label50.Visible = False
        TxtSHEC.Visible = False
        TxtSHEC.Text = "0"


        RadLabel337A.Visible = True
        TxtFld337A.Visible = True
        ChkStandarddeduction.Visible = True
        chkHRACheck.Visible = True
        chkHousingLoanCheck.Visible = True
        chkSuperAnnuationCheck.Visible = True
        ' An empty deductee id is treated as a new entry throughout this handler, and new entries
        ' start with standard deduction checked.
        If My.Settings.G_DeducteeID = "" Then
            ChkStandarddeduction.Checked = True
        End If

        ' Each checkbox and its details button follow whether the bound table already has rows. A
        ' table with one or more rows checks the box and shows the button; an empty table clears
        ' the box and hides the button. The same three grids are bound again inside the Try block,
        ' where their key columns are hidden.
        DgvLandLord.DataSource = SalaryObject.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
        If DgvLandLord.Rows.Count > 0 Then
            chkHRACheck.Checked = True
            btnHRADetails.Visible = True
        Else
            chkHRACheck.Checked = False
            btnHRADetails.Visible = False
        End If

        DgvLender.DataSource = SalaryObject.DSSalary.Tables("EmployeeHousePropertyLenderPAN")
        If DgvLender.Rows.Count > 0 Then
            chkHousingLoanCheck.Checked = True
            btnHousingLoan.Visible = True
        Else
            chkHousingLoanCheck.Checked = False
            btnHousingLoan.Visible = False
        End If
        DgvSuperannuation.DataSource = SalaryObject.DSSalary.Tables("EmployeeSuperAnnuationAdditional")
        If DgvSuperannuation.Rows.Count > 0 Then
            chkSuperAnnuationCheck.Checked = True
            btnSuperAnnuation.Visible = True
        Else
            chkSuperAnnuationCheck.Checked = False
            btnSuperAnnuation.Visible = False
        End If
        ' These totals start at zero so a new record shows zeros. A stored record overwrites the
        ' first two from SalaryObject below.
        txtTaxDed.Text = "0"
        txtTaxSal.Text = "0"
        txtTotalSal.Text = "0"

        ' Column 5 of the allowance grid gets its choice list by year. From 2023 the list has one
        ' more item than for 2018–2022. Before 2018 it is the "others" Chapter VI-A grid, column
        ' 3, that receives a section list here instead.
        If (gCurrentFinyear >= 2023) Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            CType(DGVAllowances.Columns(5), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Travel concession or assistance under section 10(5)",
            "Death cum retirement gratuity under section 10(10)",
            "Commuted value of pension under section 10(10A)",
            "Cash equivalent of leave salary encashment under section 10(10AA)",
            "House rent allowance under section 10(13A)", "Amount of any other exemption under section 10",
            "Other special allowances under section 10(14)"}
        ElseIf (gCurrentFinyear >= 2018) Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            CType(DGVAllowances.Columns(5), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Travel concession or assistance under section 10(5)",
            "Death cum retirement gratuity under section 10(10)",
            "Commuted value of pension under section 10(10A)",
            "Cash equivalent of leave salary encashment under section 10(10AA)",
            "House rent allowance under section 10(13A)", "Amount of any other exemption under section 10"}
        Else
            CType(DgvChapterVIAOthers.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF",
            "Deduction under section 80CCG",
            "Deduction under section 80D",
            "Deduction under section 80DD",
            "Deduction under section 80DDB",
            "Deduction under section 80E",
            "Deduction under section 80EE",
            "Deduction under section 80G",
            "Deduction under section 80GG",
            "Deduction under section 80GGA",
            "Deduction under section 80TTA",
            "Deduction under section 80U",
            "Any other including 80CCD(2) [Employer's cont. to NPS]",
            "Deduction under section 80CCD(1B)"}
        End If
        ' The 80C grid's section column offers three sections, and its description column offers
        ' the fixed list of investment types below for every year.
        CType(DgvChapterVIA80C.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"80C", "80CCC", "80CCD(1)"}
        CType(DgvChapterVIA80C.Columns(4), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"", "Statuatory Provident Fund",
                "Recognized Provident Fund",
                "15 year Public Provident Fund",
                "10-15 year Post Office CTD a/c",
                "ULIP of UTI",
                "Annuity Plan of LIC",
                "Equity Linked Saving Scheme of MF/UTI",
                "Notified Pension Fund By MF/UTI",
                "Home Loan Acccount(National Housing Bank)",
                "NPF of National Housing Bank",
                "Cost of purchase/construction of a new residential house",
                "Non Commutable Deferred Annuity",
                "Deferred Annuity By Government",
                "Notified National Saving Scheme (NSS 1992)",
                "ULIP of LIC Mutual Fund (Dhanraksha)",
                "Annuity plan of LIC (Jeevan Dhara)",
                "Annuity plan of LIC (Jeevan Akshay)",
                "Group Insurance Scheme",
                "Approved Superannuation Fund",
                "Housing Finance Scheme",
                "Life Insurance Premium",
                "National saving certificate (VI issue)",
                "National saving certificate (VII issue)",
                "National saving certificate (VIII issue)",
                "National saving certificate (IX issue)",
                "Investment in Infrastructure bonds/debentures",
                "Tuition Fees (For 2 children)",
                "Others",
                "Insurance on life of disable person/suffering from specified disease",
                "Contribution to Pension Fund",
                "Employee's/Assessee's cont. towards NPS",
                "Sukanya Samriddhi Account"}

        Try
            ' LoadType stays True for the whole Try block. The reset sits after End Try, so it
            ' also runs when an exception is caught.
            LoadType = True
            DisableRightClick()
            ' All four grids share the same context menu, set right after DisableRightClick.
            DGVAllowances.ContextMenu = ConMenu
            DgvChapterVIA80C.ContextMenu = ConMenu
            DgvChapterVIAOthers.ContextMenu = ConMenu
            DgvLandLord.ContextMenu = ConMenu
            Dim ScreenWidth As Integer = Screen.PrimaryScreen.Bounds.Width
            Dim str1 As String = ""
            ' The organisation type decides whether TxtFld4b can be edited. Any type other than A
            ' or S disables it and zeroes it on both the form and SalaryObject, so the stored
            ' value cannot keep an old amount.
            str1 = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            If str1 = "A" Or str1 = "S" Then
                Label4.Enabled = True
                TxtFld4b.Enabled = True
            Else
                Label4.Enabled = False
                TxtFld4b.Enabled = False
                TxtFld4b.Text = "0"
                SalaryObject.fld4b = "0"
            End If
            GetDeducteeData(My.Settings.G_DeducteeID)
            If flagRevised And (SalaryFlag = "U") Then
                Dim DeductSalary As New DataAccessLayer.ClsDLSalaryDetails(My.Settings.G_DeducteeID, gCurrentFinyear, False)
            End If
            ' The current organisation id is copied into SalaryObject before any of its values are
            ' displayed or recalculated.
            SalaryObject.Orgid = My.Settings.gCurrentOrgID
            ' CmbLoadType marks the span in which combo indexes are being set by code. It is
            ' cleared again once the stored-record or new-record branch has finished.
            CmbLoadType = True
            CmbYesNo.SelectedIndex = 1
            ' A Salaryid longer than one character is the test for an existing salary record. Any
            ' shorter id takes the CalcTaxDeposit path at the bottom of this If.
            If SalaryObject.Salaryid.Length > 1 Then
                fetchingdata = True
                If SalaryObject.PanFur = True Then
                    CmbYesNo.SelectedIndex = 0
                Else
                    CmbYesNo.SelectedIndex = 1
                End If
                ' This PAN check runs after the PanFur check and decides the final index. Index 0
                ' is chosen for the three placeholder PAN values in any letter case; every other
                ' PAN gives index 1.
                If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                    CmbYesNo.SelectedIndex = 0
                Else
                    CmbYesNo.SelectedIndex = 1
                End If
                ' From 2020 the regime combo mirrors the stored flag: index 0 for the new regime,
                ' index 1 otherwise.
                If gCurrentFinyear > 2019 Then
                    If SalaryObject.regime115BAC Then
                        CmbIsNewResimeYesNo.SelectedIndex = 0
                    Else
                        CmbIsNewResimeYesNo.SelectedIndex = 1
                    End If
                End If
                ' From 2023 a record without an Empid is forced to the new regime, both in the
                ' combo and in SalaryObject. The No/Yes combo then replaces the Yes/No one.
                If gCurrentFinyear >= 2023 And SalaryObject.Empid = "" Then
                    CmbIsNewResimeYesNo.SelectedIndex = 0
                    SalaryObject.regime115BAC = True
                    CmbIsNewResimeNoYes.SelectedIndex = CmbIsNewResimeYesNo.SelectedIndex
                    CmbIsNewResimeYesNo.Visible = False
                    CmbIsNewResimeNoYes.Visible = True
                End If
                ' From 2023 only the No/Yes regime combo is shown, copying the index chosen above.
                ' Earlier years show only the Yes/No combo.
                If gCurrentFinyear >= 2023 Then
                    CmbIsNewResimeNoYes.SelectedIndex = CmbIsNewResimeYesNo.SelectedIndex

                    CmbIsNewResimeYesNo.Visible = False
                    CmbIsNewResimeNoYes.Visible = True
                Else
                    CmbIsNewResimeYesNo.Visible = True
                    CmbIsNewResimeNoYes.Visible = False

                End If
                txtTaxDed.Text = SalaryObject.PrvTaxDed
                txtTaxSal.Text = SalaryObject.PrvEmpAmt
                TxtFld1a.Text = SalaryObject.fld1a
                ' Single quotes in the salary id are doubled before being placed in the SQL
                ' literal.
                Dim str As String = "SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'"
                Dim datasalary As DataTable = ClsDLDataManager.getTable(str, True, False)
                ' Rows in ScheduleSSalaryDetail for this salary id lock the gross salary boxes and
                ' TxtFld4b. Without such rows, TxtFld4b is editable only for organisation type A
                ' or S and only when the new regime is not in effect from 2020.
                If datasalary.Rows.Count > 0 Then
                    Me.TxtFld1a.Enabled = False
                    Me.TxtFld1b.Enabled = False
                    Me.TxtFld1c.Enabled = False
                    Me.TxtFld4b.Enabled = False
                Else
                    Me.TxtFld1a.Enabled = True
                    Me.TxtFld1b.Enabled = True
                    Me.TxtFld1c.Enabled = True
                    Me.TxtFld4b.Enabled = (str1 = "A" Or str1 = "S") And Not (SalaryObject.regime115BAC And gCurrentFinyear >= 2020)

                End If
                TxtFld1b.Text = SalaryObject.fld1b
                TxtFld1c.Text = SalaryObject.fld1c
                TxtFld2.Text = SalaryObject.fld2
                TxtFld4b.Text = SalaryObject.fld4b
                TxtFld4c.Text = SalaryObject.fld4c
                TxtFld6.Text = SalaryObject.fld6
                TxtFld7.Text = SalaryObject.fld7
                TxtFld8.Text = SalaryObject.fld8
                ' TxtFld337A shows the stored value passed through NonNegativeValue.
                TxtFld337A.Text = NonNegativeValue(SalaryObject.fld337A)
                TxtFld10.Text = SalaryObject.fld10
                TxtFld11.Text = SalaryObject.fld11
                ' slb keeps the stored tax before rebate for the threshold checks below. After
                ' 2017, TxtFld12 shows fld12 plus Rebate87A, and slb is fld12 itself. For 2017 and
                ' earlier, TxtFld12 shows fld12, and slb is fld12 minus the rebate.
                Dim slb As String = "0"
                If (gCurrentFinyear > 2017) Then
                    slb = SalaryObject.fld12
                    TxtFld12.Text = SalaryObject.fld12 + SalaryObject.Rebate87A
                Else
                    slb = SalaryObject.fld12 - SalaryObject.Rebate87A
                    TxtFld12.Text = SalaryObject.fld12
                End If
                TxtRebate.Text = SalaryObject.Rebate87A
                ' A new deductee always starts with standard deduction checked; an existing one
                ' uses the stored choice.
                If My.Settings.G_DeducteeID = "" Then
                    ChkStandarddeduction.Checked = True
                Else
                    ChkStandarddeduction.Checked = SalaryObject.IsStandardDeduction
                End If

                ' When fld7 is a non-empty, non-zero value and OtherSource1922B is zero, the house
                ' property income box shows fld7 minus that zero. Otherwise it shows the stored
                ' HPIncome.
                If (CStr(SalaryObject.fld7).Length > 0) And SalaryObject.fld7 <> 0 And SalaryObject.OtherSource1922B = 0 Then
                    txtHPIncome.Text = SalaryObject.fld7 - SalaryObject.OtherSource1922B
                Else
                    txtHPIncome.Text = SalaryObject.HPIncome
                End If
                txtOtherSource1922B.Text = SalaryObject.OtherSource1922B
                SetBackColorField()
                ' This recalculation runs only if fetchingdata has gone back to False by this
                ' point. It was set True on entering this branch, so otherwise the Else branch
                ' applies and simply recomputes the amount after rebate from the displayed values.
                If fetchingdata = False Then
                    ' With a rebate present, TxtFld12 is restored to tax before rebate once slb
                    ' exceeds the year's threshold. Case order matters, because Select Case takes
                    ' the first match, so 2025 must be tested before 2023. Example for 2024 under
                    ' the new regime: slb 30000 with rebate 5000 is above 25000, so TxtFld12
                    ' becomes 35000. If slb is 25000 or less, TxtFld12 is only reformatted through
                    ' Val.
                    If Val(TxtRebate.Text) > 0 Then
                        Select Case gCurrentFinyear
                            Case Is >= 2025
                                If SalaryObject.regime115BAC Then
                                    If Val(slb) <= 60000 Then
                                        TxtFld12.Text = Val(TxtFld12.Text)
                                    Else
                                        TxtFld12.Text = Val(slb) + Val(TxtRebate.Text)
                                    End If
                                ElseIf Not SalaryObject.regime115BAC Then
                                    If Val(slb) <= 12500 Then
                                        TxtFld12.Text = Val(TxtFld12.Text)
                                    Else
                                        TxtFld12.Text = Val(slb) + Val(TxtRebate.Text)
                                    End If
                                End If
                            Case Is >= 2023
                                If SalaryObject.regime115BAC Then
                                    If Val(slb) <= 25000 Then
                                        TxtFld12.Text = Val(TxtFld12.Text)
                                    Else
                                        TxtFld12.Text = Val(slb) + Val(TxtRebate.Text)
                                    End If
                                ElseIf Not SalaryObject.regime115BAC Then
                                    If Val(slb) <= 12500 Then
                                        TxtFld12.Text = Val(TxtFld12.Text)
                                    Else
                                        TxtFld12.Text = Val(slb) + Val(TxtRebate.Text)
                                    End If
                                End If
                            Case Is >= 2019
                                If Val(slb) <= 12500 Then
                                    TxtFld12.Text = Val(TxtFld12.Text)
                                Else
                                    TxtFld12.Text = Val(slb) + Val(TxtRebate.Text)
                                End If
                            Case 2017, 2018
                                If Val(slb) <= 2500 Then
                                    TxtFld12.Text = Val(TxtFld12.Text)
                                Else
                                    TxtFld12.Text = Val(slb) + Val(TxtRebate.Text)
                                End If
                            Case 2016
                                If Val(slb) <= 5000 Then
                                    TxtFld12.Text = Val(TxtFld12.Text)
                                Else
                                    TxtFld12.Text = Val(slb) + Val(TxtRebate.Text)
                                End If
                            Case Else
                                If Val(slb) <= 2000 Then
                                    TxtFld12.Text = Val(TxtFld12.Text)
                                Else
                                    TxtFld12.Text = Val(slb) + Val(TxtRebate.Text)
                                End If
                        End Select
                    End If

                    ' RecState for this organisation and deductee is read with both ids
                    ' quote-escaped. Only values that Val reads as 0 or 1 get a rebate below; any
                    ' other value sets the rebate to zero.
                    Dim FillAyn As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
                    ' Each year band sets the rebate from total income (TxtFld11) and tax
                    ' (TxtFld12). The amount after rebate is tax minus rebate, clamped at zero by
                    ' the IIf. Years 2019–2022 use the old-regime rule whatever the regime flag
                    ' says.
                    Select Case gCurrentFinyear
                        Case Is >= 2023
                            If Val(FillAyn) = Val("1") Or Val(FillAyn) = Val("0") Then
                                If SalaryObject.regime115BAC Then
                                    ' Under the new regime, income above 0 and up to 727770 gets a
                                    ' rebate of tax minus the income above 700000 when tax exceeds
                                    ' 25000. Otherwise the whole tax is rebated. Example: income
                                    ' 720000 and tax 27000 give a rebate of 27000 − 20000 = 7000,
                                    ' leaving 20000 after rebate.
                                    If Val(TxtFld11.Text) <= 727770 And Val(TxtFld11.Text) > 0 Then
                                        If Val(TxtFld12.Text) > 25000 Then
                                            TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                        Else
                                            TxtRebate.Text = Val(TxtFld12.Text)
                                        End If
                                        txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                    Else
                                        TxtRebate.Text = "0"
                                        txtAftRebate.Text = "0"
                                        txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                    End If
                                ElseIf Not SalaryObject.regime115BAC Then
                                    ' Under the old regime, income above 0 and up to 500000 gets
                                    ' the smaller of the tax and 12500. Example: tax 15000 gives a
                                    ' rebate of 12500, leaving 2500.
                                    If Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0 Then
                                        If Val(TxtFld12.Text) > 12500 Then
                                            TxtRebate.Text = "12500"
                                        Else
                                            TxtRebate.Text = Val(TxtFld12.Text)
                                        End If
                                        txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                    Else
                                        TxtRebate.Text = "0"
                                        txtAftRebate.Text = "0"
                                        txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                    End If
                                End If
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        Case Is >= 2019
                            If Val(FillAyn) = Val("1") Or Val(FillAyn) = Val("0") Then
                                If Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0 Then
                                    If Val(TxtFld12.Text) > 12500 Then
                                        TxtRebate.Text = "12500"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                End If
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        ' For 2017 and 2018 the income ceiling is 350000 and the cap is 2500, so
                        ' tax of 4000 leaves 1500 after rebate.
                        Case 2017, 2018
                            If Val(FillAyn) = Val("1") Or Val(FillAyn) = Val("0") Then
                                If Val(TxtFld11.Text) <= 350000 And Val(TxtFld11.Text) > 0 Then
                                    If Val(TxtFld12.Text) > 2500 Then
                                        TxtRebate.Text = "2500"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                End If
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        ' For 2016 the ceiling is 500000 and the cap is 5000.
                        Case 2016
                            If Val(FillAyn) = Val("1") Or Val(FillAyn) = Val("0") Then
                                If Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0 Then
                                    If Val(TxtFld12.Text) > 5000 Then
                                        TxtRebate.Text = "5000"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                End If
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        ' For 2013–2015 the cap is 2000. Any year not listed gets no rebate, so
                        ' tax after rebate equals TxtFld12.
                        Case 2013, 2014, 2015
                            If Val(FillAyn) = Val("1") Or Val(FillAyn) = Val("0") Then
                                If Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0 Then
                                    If Val(TxtFld12.Text) > 2000 Then
                                        TxtRebate.Text = "2000"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                End If
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If

                        Case Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                    End Select
                    ' This value is replaced further down, where TxtFld15 is recomputed from the
                    ' rounded components.
                    TxtFld15.Text = SalaryObject.fld15


                    CalTax20PANNOTAVBL(SalaryObject.fld12)
                    ' The displayed surcharge is read from SalaryObject after CalTax20PANNOTAVBL
                    ' has run on the stored fld12.
                    TxtSurcharge.Text = SalaryObject.surcharge
                    ' Cess is only computed when tax after rebate is positive, and the rates are
                    ' re-chosen by year just before use. With PanFur False, cess is (after rebate
                    ' + surcharge) × rate. When roundoffsalflag is set, the result is rounded to
                    ' whole rupees with halves going up. Example for 2024: 10010 after rebate and
                    ' 0 surcharge give 400.4, which becomes 400.
                    If Val(txtAftRebate.Text) > 0 Then
                        healthEc = 0#
                        dshec = 0#
                        If (gCurrentFinyear > 2017) Then
                            healthEc = 0.04
                            dshec = 0.0
                        Else
                            healthEc = 0.02
                            dshec = 0.01
                        End If
                        If SalaryObject.PanFur = False Then
                            If roundoffsalflag = True Then
                                TxtEcess.Text = Math.Round((Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * healthEc, 0, MidpointRounding.AwayFromZero)
                                SalaryObject.Ecess = Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero)
                                TxtSHEC.Text = Math.Round((Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * dshec, 0, MidpointRounding.AwayFromZero)
                                SalaryObject.SHEC = Val(TxtSHEC.Text)
                            Else
                                TxtEcess.Text = (Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * healthEc
                                SalaryObject.Ecess = Val(TxtEcess.Text)
                                TxtSHEC.Text = (Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * dshec
                                SalaryObject.SHEC = Val(TxtSHEC.Text)
                            End If
                        Else
                            ' With PanFur True, SalaryObject takes its cess values from the text
                            ' boxes only when total income exceeds 10000000; otherwise
                            ' SalaryObject's cess values are left unchanged.
                            If Val(TxtFld11.Text) > Val(10000000) Then
                                SalaryObject.Ecess = Val(TxtEcess.Text)
                                SalaryObject.SHEC = Val(TxtSHEC.Text)
                            Else

                            End If
                        End If

                    End If


                Else
                    txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))
                    TxtSurcharge.Text = SalaryObject.surcharge
                End If
                ' The cess boxes are refreshed from SalaryObject, so what is shown and what is
                ' saved agree. Total tax is then each component rounded to whole rupees, summed,
                ' minus TxtFld13III. Example: 10000 after rebate, 0 surcharge, 400 cess, 0 SHEC
                ' and 0 relief give 10400, which is stored back into fld15.
                TxtEcess.Text = SalaryObject.Ecess
                TxtSHEC.Text = SalaryObject.SHEC
                TxtFld13III.Text = SalaryObject.fld13III
                TxtFld15.Text = Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text)
                SalaryObject.fld15 = Val(TxtFld15.Text)
                ' A non-zero manual override in fld16Edit wins over the deposit total from
                ' getTaxDeposit. A zero override is shown as blank, so the computed deposit is
                ' used.
                TxtFld16.Text = SalaryObject.fld16
                TxtFld16.Text = SalaryObject.getTaxDeposit(False)
                TxtFld17.Text = SalaryObject.fld17
                txtFld16Edit.Text = IIf(Val(CStr(SalaryObject.fld16Edit)) = 0, "", CStr(SalaryObject.fld16Edit))
                If txtFld16Edit.Text.Trim = "" Then
                    TxtFld16.Text = SalaryObject.getTaxDeposit(False)
                Else
                    TxtFld16.Text = txtFld16Edit.Text
                End If

                TxtFld388A.Text = SalaryObject.Fld388A
                ' Total tax already paid adds the previous employer's tax, the deposits and
                ' Fld388A. The balance is total tax minus that amount, kept to two decimals.
                ' Example: 10400 − (0 + 8000 + 0) = 2400.00.
                txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text), "0.00")
                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
                'for calculating total salary start
                TxtFld8.Text = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")
                ' The salary subtotal is the three gross parts minus TxtFld2, clamped at zero, and
                ' the total adds the previous employer's salary. Example: 500000 + 0 + 20000 −
                ' 50000 = 470000, and with 100000 from the previous employer the total is
                ' 570000.00.
                txt337Total.Text = Format(Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text), "0.00")
                txt337Total.Text = IIf(Val(txt337Total.Text) < 0, 0, Val(txt337Total.Text))
                txtTotalSal.Text = Format(Val(txt337Total.Text) + Val(txtTaxSal.Text), "0.00")
                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
                SalaryObject.fld17 = Val(TxtFld17.Text)
            Else
                ' A new record has no stored amounts to show, so only the tax deposit calculation
                ' runs.
                CalcTaxDeposit()
            End If
            CmbLoadType = False
            ' With AutoGenerateColumns off, only the designer's columns appear. Each one is tied
            ' to a table column through FieldName, so these names must match the columns of
            ' SalaryDeduction80C. The key columns stay hidden.
            DgvChapterVIA80C.AutoGenerateColumns = False
            DgvChapterVIA80C.DataSource = SalaryObject.DSSalary.Tables("SalaryDeduction80C")
            CType(DgvChapterVIA80C.Columns("ColumnOrgid80C"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DgvChapterVIA80C.Columns("ColumnSalaryid80C"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DgvChapterVIA80C.Columns("ColumnRowid80C"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DgvChapterVIA80C.Columns("ColumnOrgid80C"), Telerik.WinControls.UI.GridViewColumn).FieldName = "Orgid"
            CType(DgvChapterVIA80C.Columns("ColumnSalaryid80C"), Telerik.WinControls.UI.GridViewColumn).FieldName = "SalaryId"
            CType(DgvChapterVIA80C.Columns("ColumnRowid80C"), Telerik.WinControls.UI.GridViewColumn).FieldName = "RowID"

            CType(DgvChapterVIA80C.Columns("ColumnGrossAmt80C"), Telerik.WinControls.UI.GridViewColumn).FieldName = "GrossAmt"
            CType(DgvChapterVIA80C.Columns("ColumnDeductibleAmt80C"), Telerik.WinControls.UI.GridViewColumn).FieldName = "DeductibleAmt"
            CType(DgvChapterVIA80C.Columns("ColumnQualifyingAmt80C"), Telerik.WinControls.UI.GridViewColumn).FieldName = "QualifyingAmt"
            CType(DgvChapterVIA80C.Columns("ColumnSection80C"), Telerik.WinControls.UI.GridViewColumn).FieldName = "Section"
            CType(DgvChapterVIA80C.Columns("ColumnDescription80C"), Telerik.WinControls.UI.GridViewColumn).FieldName = "Description"

            ' The "others" grid is mapped the same way, and its Section column is hidden as well.
            DgvChapterVIAOthers.AutoGenerateColumns = False
            DgvChapterVIAOthers.DataSource = SalaryObject.DSSalary.Tables("SalaryDeductionOthers")
            CType(DgvChapterVIAOthers.Columns("ColumnOrgidOther"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DgvChapterVIAOthers.Columns("ColumnSalaryidOther"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DgvChapterVIAOthers.Columns("ColumnRowidOther"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DgvChapterVIAOthers.Columns("ColumnSectionOther"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DgvChapterVIAOthers.Columns("ColumnOrgidOther"), Telerik.WinControls.UI.GridViewColumn).FieldName = "Orgid"
            CType(DgvChapterVIAOthers.Columns("ColumnSalaryidOther"), Telerik.WinControls.UI.GridViewColumn).FieldName = "SalaryId"
            CType(DgvChapterVIAOthers.Columns("ColumnRowidOther"), Telerik.WinControls.UI.GridViewColumn).FieldName = "RowID"
            CType(DgvChapterVIAOthers.Columns("ColumnGrossAmtOther"), Telerik.WinControls.UI.GridViewColumn).FieldName = "GrossAmt"
            CType(DgvChapterVIAOthers.Columns("ColumnDeductibleAmtOther"), Telerik.WinControls.UI.GridViewColumn).FieldName = "DeductibleAmt"
            CType(DgvChapterVIAOthers.Columns("ColumnQualifyingAmtOther"), Telerik.WinControls.UI.GridViewColumn).FieldName = "QualifyingAmt"
            CType(DgvChapterVIAOthers.Columns("ColumnSectionOther"), Telerik.WinControls.UI.GridViewColumn).FieldName = "Section"
            CType(DgvChapterVIAOthers.Columns("ColumnDescriptionOther"), Telerik.WinControls.UI.GridViewColumn).FieldName = "Description"

            ' The allowance grid's bookkeeping columns are hidden and mapped by name to the
            ' EmployeeAllowances columns.
            DGVAllowances.DataSource = SalaryObject.DSSalary.Tables("EmployeeAllowances")
            CType(DGVAllowances.Columns("RecordFlag"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DGVAllowances.Columns("OrgID"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DGVAllowances.Columns("SalaryID"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DGVAllowances.Columns("RowID"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DGVAllowances.Columns("FinYear"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False

            CType(DGVAllowances.Columns("RecordFlag"), Telerik.WinControls.UI.GridViewColumn).FieldName = "RecordFlag"
            CType(DGVAllowances.Columns("OrgID"), Telerik.WinControls.UI.GridViewColumn).FieldName = "Orgid"
            CType(DGVAllowances.Columns("SalaryID"), Telerik.WinControls.UI.GridViewColumn).FieldName = "Salaryid"
            CType(DGVAllowances.Columns("RowID"), Telerik.WinControls.UI.GridViewColumn).FieldName = "RowID"
            CType(DGVAllowances.Columns("FinYear"), Telerik.WinControls.UI.GridViewColumn).FieldName = "FinYear"
            CType(DGVAllowances.Columns("ExemptSection"), Telerik.WinControls.UI.GridViewColumn).FieldName = "ExemptSection"
            CType(DGVAllowances.Columns("Section"), Telerik.WinControls.UI.GridViewColumn).FieldName = "Section"
            CType(DGVAllowances.Columns("AllDesc"), Telerik.WinControls.UI.GridViewColumn).FieldName = "AllDesc"
            CType(DGVAllowances.Columns("AllAmt"), Telerik.WinControls.UI.GridViewColumn).FieldName = "AllAmt"

            ' The three PAN grids are bound again so their id columns can be hidden now that the
            ' columns exist.
            DgvLandLord.DataSource = SalaryObject.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
            CType(DgvLandLord.Columns("Orgid"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DgvLandLord.Columns("Salaryid"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DgvLandLord.Columns("Rowid"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False

            DgvLender.DataSource = SalaryObject.DSSalary.Tables("EmployeeHousePropertyLenderPAN")
            CType(DgvLender.Columns("Orgid"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DgvLender.Columns("Salaryid"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DgvLender.Columns("Rowid"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False

            DgvSuperannuation.DataSource = SalaryObject.DSSalary.Tables("EmployeeSuperAnnuationAdditional")
            CType(DgvSuperannuation.Columns("Orgid"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DgvSuperannuation.Columns("Salaryid"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False
            CType(DgvSuperannuation.Columns("Rowid"), Telerik.WinControls.UI.GridViewColumn).IsVisible = False

            ' These handlers are called directly, each with a control as sender, so whatever they
            ' compute from the grids bound above runs during the load. fetchingdata is still as
            ' the fill branch left it while they run.
            Button11_Click(Button11, New System.EventArgs())
            Button6_Click(Button6, New System.EventArgs())
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs())

            fetchingdata = False
            PnlAllowances.Visible = False
            ' CDbl raises an error on non-numeric text. The Catch below reports it through
            ' getErrorMsg, and every later step in the Try block is then skipped. The balance ends
            ' as total tax minus total tax paid.
            If Len(CStr(TxtFld16.Text)) > 0 Then
                TxtFld17.Text = CDbl(TxtFld15.Text) - CDbl(TxtFld16.Text)
                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
            End If
            UpdateSalaryData()
            PnlAllowances.Size = New Size(721, 201)
            ' The Button3 control is shown only when no deductee is selected.
            If My.Settings.G_DeducteeID = "" Then
                Button3.Visible = True
            Else
                Button3.Visible = False
            End If
        Catch ex As Exception
            ' Any exception in the Try block ends up here, so the load stops at that point but the
            ' form still opens.
            getErrorMsg()
        End Try
        LoadType = False
        'Needs to be call if user select new salary details form Mananual form to excel Form
        If IsImportFromExcelData Then
            ' For data imported from Excel with prior tax deducted, the form is minimised,
            ' standard deduction is checked, TDS details are updated and the toolbar action is
            ' run. That handler receives Nothing for both sender and args.
            If SalaryObject.PrvTaxDed > 0 Then
                Me.WindowState = FormWindowState.Minimized
                ChkStandarddeduction.Checked = True
                UpdateTDSDetails()
                ToolStripButton3_Click(Nothing, Nothing)
            End If
        End If
    End Sub

End Class
