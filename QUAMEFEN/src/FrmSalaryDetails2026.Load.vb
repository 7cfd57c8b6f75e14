' Fills the salary-details form when it opens. It builds a ClsDLSalaryDetails for the employee and
' year, then sets which controls are shown or enabled and which combo lists they offer, based on
' gCurrentFinyear, the organisation type and the regime115BAC flag. For a record that already has
' a salary id, it copies the stored amounts into the boxes and works out again the rebate, cess,
' tax payable, tax deposited and balance; for a new record it calls CalcTaxDeposit instead. Next
' it binds the grids to tables of SalaryObject.DSSalary, replays several click handlers and runs
' UpdateSalaryData and UpdateFormCalculations. Option Compare Text makes the string = and <> tests
' here case-insensitive.
Option Compare Text

Imports CrystalDecisions.Shared
Imports DataAccessLayer
Imports FldRight
Imports GenerateSelectionQuary
Imports GenricClass
Imports Microsoft.VisualBasic.Strings
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2026
    Inherits RadForm

    Private Sub FrmSalaryDetails2026_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        ChangeBackGroundImage(Panel8)
        ChangeBackGroundImage(Panel3)
        ChangeBackGroundImage(RadScrollablePanel1.PanelContainer)

        ' A fresh list on each load, so messages from an earlier opening of the form are not
        ' carried over.
        messagesList = New List(Of String)

        ' The regime hint is shown only from 2024. RemoveAll clears any tips already set on the
        ' shared tl before the balloon style is set and the hint is attached to PictureBox1. The
        ' hint text is kept in PictureBox1.Tag.
        If gCurrentFinyear >= 2024 Then
            PictureBox1.Tag = "Please select 'Yes' if you want to avail old tax regime."
            tl.RemoveAll()
            tl.IsBalloon = True
            tl.Active = True
            tl.ToolTipIcon = ToolTipIcon.None
            tl.ToolTipTitle = "Info"

            tl.SetToolTip(PictureBox1, Convert.ToString(PictureBox1.Tag))
        Else
            PictureBox1.Visible = False
        End If
        ' The specified/non-specified combo is shown only for 2025 onwards and only when empid is
        ' blank, with the first entry preselected.
        If gCurrentFinyear >= 2025 And empid = "" Then
            cmbSpeciNonSpeci.Visible = True
            cmbSpeciNonSpeci.SelectedIndex = 0
        End If
        If gCurrentFinyear >= 2023 Then
            ' A separate ToolTip is created on each load to explain how the Chapter VI-A total on
            ' Label20 is made up.
            Dim compatTooltip As New ToolTip()
            compatTooltip.SetToolTip(Label20, "Total amount deductible under Chapter VI-A [357+359+361(limited to Rs. 1,50,000)+363+364B+365B+366B+367B+369+372+375+378]")
        End If

        ' Every later step reads and writes this object, so it has to exist before any box or grid
        ' is filled.
        SalaryObject = New ClsDLSalaryDetails(empid, finy, False)
        If gCurrentFinyear >= 2023 Then
            RadLabel13.Text = "Whether employee opting out from taxation u/s 115BAC(1A)(Applicable from 2023-24 onwards)"
        End If

        ' Uses finy, not gCurrentFinyear: for years up to 2020 the salary, perquisite and
        ' allowance sub-forms are hidden.
        If CheckNumericValue(finy) <= 2020 Then
            btnSalaryDetails.Visible = False
            btnPerquisite.Visible = False
            btnAllowances.Visible = False

        End If

        ' Keeps the form inside the usable screen. For example, a 1040-pixel working area and a
        ' 1100-pixel form give a form height of 940.
        If System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height < Me.Height Then
            Me.Height = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - 100
        End If


        ' Cess rates by year. After 2017 the cess is a single 4% and DSHEC is 0. Up to 2017 it is
        ' split into 2% plus 1%. The same rates are set again below, just before the cess is
        ' worked out.
        If gCurrentFinyear > 2017 Then
            HealthEc = 0.04
            DSHEC = 0.0
        Else
            HealthEc = 0.02
            DSHEC = 0.01
        End If

        ' From 2020 the top panel grows to 84 pixels to make room for the regime row, and Panel8
        ' is moved to sit right under it.
        If gCurrentFinyear > 2019 Then
            Panel3.Height = 84
            Panel8.Location = New Point(0, 84)
            ' Under 115BAC from 2023, only TxtFld337A stays open for entry. Under 115BAC for 2020
            ' to 2022, all five boxes are closed. Otherwise four are opened; TxtFld4b is left as
            ' it was here and is decided later by the organisation type.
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
        ' The SHEC box is hidden and zeroed for every year. Its value is still filled in and used
        ' in the tax-payable total below.
        Label50.Visible = False
        TxtSHEC.Visible = False
        TxtSHEC.Text = "0"
        RadLabel337A.Visible = True
        TxtFld337A.Visible = True
        ChkStandarddeduction.Visible = True
        chkHRACheck.Visible = True

        chkHousingLoanCheck.Visible = True
        chkSuperAnnuationCheck.Visible = True
        ' An empty G_DeducteeID means a new deductee, so the standard deduction box starts ticked.
        If My.Settings.G_DeducteeID = "" Then
            ChkStandarddeduction.Checked = True

        End If

        ' Each of the three grids below is bound first so that its row count decides whether the
        ' matching checkbox is ticked and whether its detail button is shown.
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

        ' Previous-employer tax, previous-employer salary and total salary start at zero. They are
        ' replaced only when a stored record is loaded.
        txtTaxDed.Text = "0"
        txtTaxSal.Text = "0"
        txtTotalSal.Text = "0"

        ' The allowance reasons list is chosen by year. Column 5 is addressed by position, so it
        ' must stay a GridViewComboBoxColumn at that index. From 2026 the gratuity grid also gets
        ' its section 19(1) list.
        If gCurrentFinyear >= 2026 Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            DirectCast(DGVAllowances.Columns(5), GridViewComboBoxColumn).DataSource = {"Travel concession or assistance under section 10(5)", "Death cum retirement gratuity under section 10(10)", "Commuted value of pension under section 10(10A)", "Cash equivalent of leave salary encashment under section 10(10AA)", "House rent allowance under section 10(13A)", "Amount of any other exemption under section 10", "Other special allowances under section 10(14)"}

            DirectCast(DGVGratuity.Columns(5), GridViewComboBoxColumn).DataSource = {"Gratuity under section 19(1)", "Commuted value of pension under section 19(1)", "Compensation as received by workmen under section 19(1)", "Amount received on voluntary retirement or termination of service under section 19(1)", "Cash equivalent of leave salary encashment under section 19(1)"}

        ElseIf gCurrentFinyear >= 2023 Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            DirectCast(DGVAllowances.Columns(5), GridViewComboBoxColumn).DataSource = {"Travel concession or assistance under section 10(5)", "Death cum retirement gratuity under section 10(10)", "Commuted value of pension under section 10(10A)", "Cash equivalent of leave salary encashment under section 10(10AA)", "House rent allowance under section 10(13A)", "Amount of any other exemption under section 10", "Other special allowances under section 10(14)"}

        ElseIf gCurrentFinyear >= 2018 Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            DirectCast(DGVAllowances.Columns(5), GridViewComboBoxColumn).DataSource = {"Travel concession or assistance under section 10(5)", "Death cum retirement gratuity under section 10(10)", "Commuted value of pension under section 10(10A)", "Cash equivalent of leave salary encashment under section 10(10AA)", "House rent allowance under section 10(13A)", "Amount of any other exemption under section 10"}
        Else

            ' This branch is reached only for years before 2018. It is the only place here that
            ' fills the Chapter VI-A "others" section list, again by column position (3).
            If gCurrentFinyear >= 2023 Then
                DirectCast(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
            Else
                DirectCast(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
            End If
        End If

        ' Columns 3 and 4 of the 80C grid are combo columns addressed by index. Column 3 gives the
        ' section and column 4 the investment description, with a blank first entry.
        DirectCast(DgvChapterVIA80C.Columns(3), GridViewComboBoxColumn).DataSource = {"80C", "80CCC", "80CCD(1)"}
        DirectCast(DgvChapterVIA80C.Columns(4), GridViewComboBoxColumn).DataSource = {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "Cost of purchase/construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Others", "Insurance on life of disable person/suffering from specified disease", "Contribution to Pension Fund", "Employee's/Assessee's cont. towards NPS", "Sukanya Samriddhi Account"}

        Try


            ' LoadType stays True until after the Try/Catch, so it is cleared even when the load
            ' fails partway.
            LoadType = True


            DisableRightClick()


            ' All five grids share the one ConMenu context menu.
            DGVGratuity.ContextMenu = ConMenu
            DGVAllowances.ContextMenu = ConMenu
            DgvChapterVIA80C.ContextMenu = ConMenu
            DgvChapterVIAOthers.ContextMenu = ConMenu
            DgvLandLord.ContextMenu = ConMenu


            Dim scnWidth As Integer = Screen.PrimaryScreen.Bounds.Width


            Dim OrgTypeCde As String = ""

            ' Only organisation types "A" and "S" may enter TxtFld4b. For any other type, both the
            ' box and SalaryObject.fld4b are forced to "0", so a stored amount is not kept.
            OrgTypeCde = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            If OrgTypeCde = "A" Or OrgTypeCde = "S" Then

                Label4.Enabled = True
                TxtFld4b.Enabled = True
            Else
                Label4.Enabled = False
                TxtFld4b.Enabled = False
                TxtFld4b.Text = "0"
                SalaryObject.fld4b = "0"

            End If


            ' Runs before the PAN and regime checks below, which read values from the form's
            ' boxes.
            GetDeducteeData(My.Settings.G_DeducteeID)

            If flagRevised And SalaryFlag = "U" Then
                Dim objReviseSalry As ClsDLSalaryDetails = New ClsDLSalaryDetails(My.Settings.G_DeducteeID, gCurrentFinyear, False)
            End If
            ' The object takes the current organisation id before any of its amounts are read back
            ' or saved.
            SalaryObject.Orgid = My.Settings.gCurrentOrgID

            CmbLoadType = True


            ' Defaults the PAN combo to index 1. For a stored record the PanFur check and then the
            ' PAN text check below decide the final index, and the text check comes last.
            CmbYesNo.SelectedIndex = 1
            ' A salary id longer than one character means a stored record whose amounts are
            ' loaded. Otherwise the Else branch calls CalcTaxDeposit.
            If SalaryObject.Salaryid.Length > 1 Then

                fetchingdata = True
                If SalaryObject.PanFur Then
                    CmbYesNo.SelectedIndex = 0
                Else
                    CmbYesNo.SelectedIndex = 1
                End If

                ' The PAN placeholder texts select index 0. Because of Option Compare Text,
                ' "pannotavbl" matches as well.
                If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                    CmbYesNo.SelectedIndex = 0
                Else
                    CmbYesNo.SelectedIndex = 1
                End If
                ' From 2020 the regime combo mirrors regime115BAC: index 0 when the new regime
                ' applies, 1 when it does not.
                If gCurrentFinyear > 2019 Then
                    If SalaryObject.regime115BAC Then
                        CmbIsNewResimeYesNo.SelectedIndex = 0
                    Else
                        CmbIsNewResimeYesNo.SelectedIndex = 1
                    End If
                End If

                ' From 2023 an employee with no Empid is put into the new regime, both on the
                ' combo and on the object. The Yes/No combo is then replaced on screen by the
                ' No/Yes one.
                If gCurrentFinyear >= 2023 And SalaryObject.Empid = "" Then
                    CmbIsNewResimeYesNo.SelectedIndex = 0
                    SalaryObject.regime115BAC = True
                    CmbIsNewResimeNoYes.SelectedIndex = CmbIsNewResimeYesNo.SelectedIndex
                    CmbIsNewResimeYesNo.Visible = False
                    CmbIsNewResimeNoYes.Visible = True
                End If
                ' From 2023 the No/Yes combo is the one shown, and it copies the index from the
                ' hidden Yes/No combo so both agree.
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
                ' Single quotes in the salary id are doubled so the id stays one SQL string
                ' literal.
                Dim sq As String = "SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'"
                Dim optionFlag As Boolean = True
                Dim errorFlag As Boolean = False
                Dim dttblr As DataTable = ClsDLDataManager.getTable(sq, optionFlag, errorFlag)
                ' When ScheduleSSalaryDetail has rows for this salary id, boxes 1a, 1b, 1c and 4b
                ' are locked; with none, they are opened. This overrides the organisation-type
                ' setting made above for TxtFld4b.
                If dttblr.Rows.Count > 0 Then
                    TxtFld1a.Enabled = False
                    TxtFld1b.Enabled = False
                    TxtFld1c.Enabled = False
                    TxtFld4b.Enabled = False
                Else
                    TxtFld1a.Enabled = True
                    TxtFld1b.Enabled = True
                    TxtFld1c.Enabled = True
                    TxtFld4b.Enabled = True
                End If
                TxtFld1b.Text = SalaryObject.fld1b
                TxtFld1c.Text = SalaryObject.fld1c
                TxtFld2.Text = SalaryObject.fld2
                TxtFld4b.Text = SalaryObject.fld4b
                TxtFld4c.Text = SalaryObject.fld4c
                TxtFld6.Text = SalaryObject.fld6
                TxtFld7.Text = SalaryObject.fld7
                TxtFld8.Text = SalaryObject.fld8
                TxtFld337A.Text = NonNegativeValue(SalaryObject.fld337A)
                TxtFld10.Text = SalaryObject.fld10
                TxtFld11.Text = SalaryObject.fld11
                ' TAXA403 is the tax net of the rebate in both branches. After 2017 the stored
                ' fld12 is already net, so the box adds the rebate back. Up to 2017 fld12 is
                ' gross, so the rebate is subtracted to get TAXA403. Either way, TxtFld12 minus
                ' TAXA403 equals Rebate87A.
                Dim TAXA403 As String = "0"
                If gCurrentFinyear > 2017 Then
                    TAXA403 = SalaryObject.fld12
                    TxtFld12.Text = SalaryObject.fld12 + SalaryObject.Rebate87A
                Else
                    TAXA403 = SalaryObject.fld12 - SalaryObject.Rebate87A
                    TxtFld12.Text = SalaryObject.fld12

                End If

                TxtRebate.Text = SalaryObject.Rebate87A

                If My.Settings.G_DeducteeID = "" Then
                    ChkStandarddeduction.Checked = True
                Else
                    ChkStandarddeduction.Checked = SalaryObject.IsStandardDeduction
                End If

                ' When fld7 holds a non-zero amount and OtherSource1922B is zero, the
                ' house-property box shows fld7. Otherwise it shows the stored HPIncome.
                If Convert.ToString(SalaryObject.fld7).Length > 0 And SalaryObject.fld7 <> 0.0 And SalaryObject.OtherSource1922B = 0.0 Then
                    txtHPIncome.Text = SalaryObject.fld7 - SalaryObject.OtherSource1922B
                Else
                    txtHPIncome.Text = SalaryObject.HPIncome
                End If

                txtOtherSource1922B.Text = SalaryObject.OtherSource1922B
                SetBackColorField()

                ' This block runs only if fetchingdata is no longer True at this point, since it
                ' was set True above. When the block is skipped, the Else branch takes the
                ' after-rebate figure straight from the loaded tax and rebate.
                If fetchingdata <> True Then
                    If Val(TxtRebate.Text) > 0 Then
                        ' When a rebate exists, the gross tax is rebuilt as TAXA403 plus the
                        ' rebate, unless TAXA403 is at or under the year's threshold; in that case
                        ' TxtFld12 keeps its value. For example, 2024 under the new regime with
                        ' TAXA403 30000 and rebate 5000 gives 35000. Case order matters: 2025
                        ' onwards never reaches the 2023 case.
                        Select Case gCurrentFinyear

                            Case Is >= 2025

                                If SalaryObject.regime115BAC = True Then
                                    If Val(TAXA403) <= 60000 Then
                                        TxtFld12.Text = Val(TxtFld12.Text)
                                    Else
                                        TxtFld12.Text = Val(TAXA403) + Val(TxtRebate.Text)
                                    End If

                                ElseIf SalaryObject.regime115BAC = False Then
                                    If Val(TAXA403) <= 12500 Then
                                        TxtFld12.Text = Val(TxtFld12.Text)
                                    Else
                                        TxtFld12.Text = Val(TAXA403) + Val(TxtRebate.Text)

                                    End If

                                End If

                            Case Is >= 2023

                                If SalaryObject.regime115BAC = True Then
                                    If Val(TAXA403) <= 25000 Then
                                        TxtFld12.Text = Val(TxtFld12.Text)
                                    Else
                                        TxtFld12.Text = Val(TAXA403) + Val(TxtRebate.Text)
                                    End If

                                ElseIf SalaryObject.regime115BAC = False Then
                                    If Val(TAXA403) <= 12500 Then
                                        TxtFld12.Text = Val(TxtFld12.Text)
                                    Else
                                        TxtFld12.Text = Val(TAXA403) + Val(TxtRebate.Text)

                                    End If

                                End If

                            Case Is >= 2019
                                If Val(TAXA403) <= 12500 Then
                                    TxtFld12.Text = Val(TxtFld12.Text)
                                Else
                                    TxtFld12.Text = Val(TAXA403) + Val(TxtRebate.Text)

                                End If

                            Case 2017, 2018
                                If Val(TAXA403) <= 2500 Then
                                    TxtFld12.Text = Val(TxtFld12.Text)
                                Else
                                    TxtFld12.Text = Val(TAXA403) + Val(TxtRebate.Text)

                                End If
                            Case 2016
                                If Val(TAXA403) <= 5000 Then
                                    TxtFld12.Text = Val(TxtFld12.Text)
                                Else
                                    TxtFld12.Text = Val(TAXA403) + Val(TxtRebate.Text)
                                End If

                            Case Else
                                If Val(TAXA403) <= 2000 Then
                                    TxtFld12.Text = Val(TxtFld12.Text)
                                Else
                                    TxtFld12.Text = Val(TAXA403) + Val(TxtRebate.Text)
                                End If

                        End Select
                    End If
                    Dim Flag As String
                    ' RecState of this deductee in this organisation. Both ids have their quotes
                    ' doubled.
                    Flag = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")

                    ' A rebate is worked out again only when RecState is 1 or 0; any other state
                    ' gets no rebate, and the after-rebate figure equals TxtFld12.
                    Select Case gCurrentFinyear

                        Case Is >= 2023
                            If Val(Flag) = Val("1") Or Val(Flag) = Val("0") Then
                                If SalaryObject.regime115BAC = True Then
                                    ' New regime from 2023. When the tax is above 25000 and the
                                    ' income is not above 727770, the rebate is the tax minus the
                                    ' income above 700000. For example, income 710000 and tax
                                    ' 30000 give a rebate of 20000 and 10000 after rebate. At or
                                    ' under 25000 the whole tax is rebated.
                                    If Val(TxtFld11.Text) <= 727770.0 And Val(TxtFld11.Text) > 0.0 Then
                                        If Val(TxtFld12.Text) > 25000 Then
                                            TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                        Else
                                            TxtRebate.Text = Val(TxtFld12.Text)
                                        End If

                                        ' The after-rebate figure is floored at 0, so a rebate
                                        ' larger than the tax never shows as negative.
                                        txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))

                                    Else
                                        TxtRebate.Text = "0"
                                        txtAftRebate.Text = "0"
                                        txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                    End If


                                ElseIf SalaryObject.regime115BAC = False Then

                                    ' Old regime from 2023: for income up to 500000, the rebate is
                                    ' capped at 12500. For example, tax 14000 gives a rebate of
                                    ' 12500 and 1500 after rebate.
                                    If Val(TxtFld11.Text) <= 500000.0 And Val(TxtFld11.Text) > 0.0 Then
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

                        ' Years 2019 to 2022 use the same 500000 and 12500 limits for both
                        ' regimes.
                        Case Is >= 2019
                            If Val(Flag) = Val("1") Or Val(Flag) = Val("0") Then
                                If Val(TxtFld11.Text) <= 500000.0 And Val(TxtFld11.Text) > 0.0 Then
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

                        ' For 2017 and 2018 the income limit is 350000 and the cap is 2500. For
                        ' 2016 the cap is 5000, and for 2013 to 2015 it is 2000, both with a
                        ' 500000 limit. Earlier years get no rebate.
                        Case 2017, 2018

                            If Val(Flag) = Val("1") Or Val(Flag) = Val("0") Then
                                If Val(TxtFld11.Text) <= 350000.0 And Val(TxtFld11.Text) > 0.0 Then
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

                        Case 2016
                            If Val(Flag) = Val("1") Or Val(Flag) = Val("0") Then
                                If Val(TxtFld11.Text) <= 500000.0 And Val(TxtFld11.Text) > 0.0 Then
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
                        Case 2013 To 2015
                            If Val(Flag) = Val("1") Or Val(Flag) = Val("0") Then
                                If Val(TxtFld11.Text) <= 500000.0 And Val(TxtFld11.Text) > 0.0 Then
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
                    TxtFld15.Text = SalaryObject.fld15
                    ' CalTax20PANNOTAVBL receives the stored fld12, not the rebuilt box value.
                    CalTax20PANNOTAVBL(SalaryObject.fld12)
                    TxtSurcharge.Text = SalaryObject.surcharge
                    ' Cess is worked out only when some tax remains after the rebate. The rates
                    ' are set again here because HealthEc and DSHEC are form-level values.
                    If Val(txtAftRebate.Text) > 0 Then
                        HealthEc = 0.0
                        DSHEC = 0.0
                        If gCurrentFinyear > 2017 Then
                            HealthEc = 0.04
                            DSHEC = 0.0
                        Else
                            HealthEc = 0.02
                            DSHEC = 0.01
                        End If
                        ' Without the PanFur flag, cess is (after-rebate tax + surcharge) × rate,
                        ' rounded half away from zero when roundoffsalflag is set. For example,
                        ' 10000 + 0 at 4% gives 400.
                        If SalaryObject.PanFur = False Then
                            If roundoffsalflag Then
                                TxtEcess.Text = Math.Round((Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * HealthEc, 0, MidpointRounding.AwayFromZero)
                                SalaryObject.Ecess = Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero)
                                TxtSHEC.Text = Math.Round((Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * DSHEC, 0, MidpointRounding.AwayFromZero)
                                SalaryObject.SHEC = Val(TxtSHEC.Text)
                            Else
                                TxtEcess.Text = (Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * HealthEc
                                SalaryObject.Ecess = Val(TxtEcess.Text)
                                TxtSHEC.Text = (Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * DSHEC
                                SalaryObject.SHEC = Val(TxtSHEC.Text)
                            End If
                        Else
                            ' With PanFur, the object takes the cess boxes' values only for
                            ' incomes above 10000000; otherwise it keeps the cess it was loaded
                            ' with.
                            If Val(TxtFld11.Text) > 10000000 Then
                                SalaryObject.Ecess = Val(TxtEcess.Text)
                                SalaryObject.SHEC = Val(TxtSHEC.Text)
                            End If
                        End If


                    End If
                Else
                    txtAftRebate.Text = IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text))

                    TxtSurcharge.Text = SalaryObject.surcharge

                End If
                ' The cess boxes always end up showing the object's values, whichever branch ran
                ' above.
                TxtEcess.Text = SalaryObject.Ecess
                TxtSHEC.Text = SalaryObject.SHEC
                TxtFld13III.Text = SalaryObject.fld13III
                ' Tax payable is the sum of after-rebate tax, surcharge, cess and SHEC, each
                ' rounded half away from zero, minus TxtFld13III. For example, 10000 + 0 + 400 + 0
                ' - 0 = 10400.
                TxtFld15.Text = Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text)
                SalaryObject.fld15 = Val(TxtFld15.Text)
                TxtFld16.Text = SalaryObject.fld16

                TxtFld16.Text = SalaryObject.getTaxDeposit(False)
                TxtFld17.Text = SalaryObject.fld17
                ' A zero fld16Edit shows as blank. A non-zero edited amount replaces the deposit
                ' figure from getTaxDeposit.
                txtFld16Edit.Text = IIf(Val(Convert.ToString(SalaryObject.fld16Edit)) = 0.0, "", Convert.ToString(SalaryObject.fld16Edit))
                If txtFld16Edit.Text.Trim = "" Then
                    TxtFld16.Text = SalaryObject.getTaxDeposit(False)
                Else
                    TxtFld16.Text = txtFld16Edit.Text
                End If

                TxtFld388A.Text = SalaryObject.Fld388A
                ' Total tax paid is previous-employer TDS plus tax deposited plus Fld388A. The
                ' balance in TxtFld17 is tax payable minus that total; for example, 10400 - (2000
                ' + 8000 + 0) = 400.
                txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text), "0.00")
                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")

                ' TxtFld8 is rebuilt as TxtFld6 + TxtFld7, replacing the stored fld8 shown
                ' earlier.
                TxtFld8.Text = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")

                ' Gross salary 1a + 1b + 1c minus TxtFld2, floored at 0. It is then added to the
                ' previous-employer salary to give the total salary.
                txt337Total.Text = Format(Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text), "0.00")

                txt337Total.Text = IIf(Val(txt337Total.Text) < 0, 0, Val(txt337Total.Text))
                txtTotalSal.Text = Format(Val(txt337Total.Text) + Val(txtTaxSal.Text), "0.00")

                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")

                SalaryObject.fld17 = Val(TxtFld17.Text)

            Else
                CalcTaxDeposit()

            End If
            ' A failure reading either of these two properties is ignored, so the rest of the load
            ' still runs.
            Try
                txtAcknowForm39.Text = SalaryObject.AcknowledgmentForm39
            Catch ex As Exception

            End Try

            Try
                txtArrearsAdvancePaid157.Text = SalaryObject.ArrearsAdvancePaid157
            Catch ex As Exception

            End Try

            ' CmbLoadType is cleared only after every stored value has been placed in the combos
            ' and boxes.
            CmbLoadType = False
            ' With automatic columns off, each designer column is bound by setting its FieldName
            ' to the table's column name. The key columns (org, salary and row ids) stay hidden.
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

            ' The allowance and gratuity grids take their columns from the bound tables and are
            ' looked up by column name, so these tables must contain every column named here.
            DGVAllowances.DataSource = SalaryObject.DSSalary.Tables("EmployeeAllowances")
            DGVAllowances.Columns("RecordFlag").IsVisible = False
            DGVAllowances.Columns("OrgID").IsVisible = False
            DGVAllowances.Columns("SalaryID").IsVisible = False
            DGVAllowances.Columns("RowID").IsVisible = False
            DGVAllowances.Columns("FinYear").IsVisible = False
            DGVAllowances.Columns("RecordFlag").FieldName = "RecordFlag"
            DGVAllowances.Columns("OrgID").FieldName = "Orgid"

            DGVAllowances.Columns("SalaryID").FieldName = "Salaryid"

            DGVAllowances.Columns("RowID").FieldName = "RowID"
            DGVAllowances.Columns("FinYear").FieldName = "FinYear"
            DGVAllowances.Columns("ExemptSection").FieldName = "ExemptSection"
            DGVAllowances.Columns("Section").FieldName = "Section"
            DGVAllowances.Columns("AllDesc").FieldName = "AllDesc"
            DGVAllowances.Columns("AllAmt").FieldName = "AllAmt"

            DGVGratuity.DataSource = SalaryObject.DSSalary.Tables("GratuityAllowances")
            DGVGratuity.Columns("RecordFlag").IsVisible = False
            DGVGratuity.Columns("OrgID").IsVisible = False
            DGVGratuity.Columns("SalaryID").IsVisible = False
            DGVGratuity.Columns("RowID").IsVisible = False
            DGVGratuity.Columns("FinYear").IsVisible = False
            DGVGratuity.Columns("RecordFlag").FieldName = "RecordFlag"
            DGVGratuity.Columns("OrgID").FieldName = "Orgid"

            DGVGratuity.Columns("SalaryID").FieldName = "Salaryid"

            DGVGratuity.Columns("RowID").FieldName = "RowID"
            DGVGratuity.Columns("FinYear").FieldName = "FinYear"
            DGVGratuity.Columns("ExemptSection").FieldName = "ExemptSection"
            DGVGratuity.Columns("Section").FieldName = "Section"
            DGVGratuity.Columns("AllDesc").FieldName = "AllDesc"
            DGVGratuity.Columns("AllAmt").FieldName = "AllAmt"

            ' The three detail grids are bound again here with their id columns hidden. Their row
            ' counts were already used above to tick the checkboxes.
            DgvLandLord.DataSource = SalaryObject.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
            DgvLandLord.Columns("Orgid").IsVisible = False
            DgvLandLord.Columns("Salaryid").IsVisible = False
            DgvLandLord.Columns("Rowid").IsVisible = False

            DgvLender.DataSource = SalaryObject.DSSalary.Tables("EmployeeHousePropertyLenderPAN")
            DgvLender.Columns("Orgid").IsVisible = False
            DgvLender.Columns("Salaryid").IsVisible = False
            DgvLender.Columns("Rowid").IsVisible = False

            DgvSuperannuation.DataSource = SalaryObject.DSSalary.Tables("EmployeeSuperAnnuationAdditional")
            DgvSuperannuation.Columns("Orgid").IsVisible = False
            DgvSuperannuation.Columns("Salaryid").IsVisible = False
            DgvSuperannuation.Columns("Rowid").IsVisible = False
            ' These click handlers are called directly so their logic runs once on the loaded
            ' data. Label45_Click receives BtnOKChapVIA80c as its sender.
            Button11_Click(Button11, New System.EventArgs())

            Button6_Click(Button6, New System.EventArgs())

            Label45_Click(BtnOKChapVIA80c, New System.EventArgs())

            ' Fetching ends here, before the panels are hidden and the balance is rebuilt.
            fetchingdata = False
            PnlAllowances.Visible = False
            pnlGratuity.Visible = False
            ' CDbl throws on text that is not a number, which sends control to the Catch. The
            ' Val-based line then sets the balance that is kept.
            If Len(TxtFld16.Text) > 0 Then
                TxtFld17.Text = CDbl(TxtFld15.Text) - CDbl(TxtFld16.Text)
                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
            End If
            UpdateSalaryData()
            ' The boxes were filled while fetching, so no change ran the calculation: the standard
            ' deduction and taxable salary are worked out for the amounts held.
            UpdateFormCalculations()

            PnlAllowances.Size = New System.Drawing.Size(721, 201)
            ' Button3 is shown only for a new deductee.
            If My.Settings.G_DeducteeID = "" Then

                Button3.Visible = True
            Else
                Button3.Visible = False

            End If

        Catch ex As Exception
            ' Any error in the load ends up here, and LoadType is still cleared after it.
            getErrorMsg()
        End Try
        LoadType = False

        ' For Excel imports that carry previous-employer TDS, the form is minimised, the standard
        ' deduction is ticked, UpdateTDSDetails runs and then the toolbar button's handler runs,
        ' without waiting for the user.
        If IsImportFromExcelData Then
            If SalaryObject.PrvTaxDed > 0 Then
                Me.WindowState = FormWindowState.Minimized
                ChkStandarddeduction.Checked = True
                UpdateTDSDetails()
                ToolStripButton3_Click(Nothing, Nothing)
            End If

        End If

    End Sub


End Class
