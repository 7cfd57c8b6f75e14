' Loads the salary and tax details for one employee and financial year into the form. It first
' shapes the form by year, shows or hides controls, and builds the SalaryObject that every later
' step reads. When that object already has a salary id, its stored figures are copied into the
' text boxes, and the rebate, cess, tax payable, deposits and balance are recomputed; otherwise
' only CalcTaxDeposit runs. The deduction, allowance and detail grids are then bound to tables of
' SalaryObject.DSSalary. The LoadType, CmbLoadType and fetchingdata flags stay raised while values
' are filled in, and UpdateSalaryData runs last. With Option Compare Text, every string comparison
' here ignores case, so "pannotavbl" or an org type of "a" match the upper-case literals.
Option Compare Text
Imports System.Security.Cryptography
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer.Class1
Imports Telerik.WinControls.UI
Imports TaxBal = DataAccessLayer.ClsDLTaxBalanace
Imports sysIO = System.IO
Imports ObjExcel = Microsoft.Office.Interop.Excel
Imports it = iTextSharp
Imports dalSal = DataAccessLayer.ClsDLSalaryDetails
Imports System.Data.OleDb
Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm
#Region "Form Events"
    Private Sub FrmSalaryDetails2021_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)

        ' Every load starts with an empty message list, replacing any list left from an earlier
        ' load of this form instance.
        messagesList = New List(Of String)


        ' From 2024 the info icon gets a balloon tooltip whose text is kept in the picture box's
        ' Tag. Before 2024 the icon is hidden. RemoveAll clears tooltips already on tl, so
        ' reloading does not stack them.
        If gCurrentFinyear >= 2024 Then

            PictureBox1.Tag = "Please select 'Yes' if you want to avail old tax regime."

            tl.RemoveAll()
            tl.IsBalloon = True
            tl.Active = True
            tl.ToolTipIcon = ToolTipIcon.None
            tl.ToolTipTitle = "Info"
            tl.SetToolTip(PictureBox1, PictureBox1.Tag)
        Else

            PictureBox1.Visible = False

        End If



        ' From 2023 the VI-A total label is renamed, and a new ToolTip object, created on each
        ' load, explains which items make up the total.
        If gCurrentFinyear >= 2023 Then
            Label20.Text = "376  Total amount deductible under chapter VI-A"

            Dim toolTip As New ToolTip()
            toolTip.SetToolTip(Label20, "Total amount deductible under Chapter VI-A [357+359+361(limited to Rs. 1,50,000)+363+364B+365B+366B+367B+369+372+375+378]")

        End If

        ' SalaryObject must exist before the regime checks and grid bindings below, because they
        ' all read its fields and DSSalary tables.
        SalaryObject = New DataAccessLayer.ClsDLSalaryDetails(empid, finy, False)


        If gCurrentFinyear >= 2023 Then
            RadLabel13.Text = "Whether employee opting out from taxation u/s 115BAC(1A)(Applicable from 2023-24 onwards)"
        End If

        ' This check uses finy, not gCurrentFinyear. For 2020 and earlier, the three detail
        ' buttons are hidden.
        If CheckNumericValue(finy) <= 2020 Then
            btnSalaryDetails.Visible = False
            btnPerquisite.Visible = False
            btnAllowances.Visible = False
        End If
        ' A form taller than the screen's working area is shrunk to 100 pixels less than that
        ' area. For example, a working area of 768 gives a form height of 668.
        If Screen.PrimaryScreen.WorkingArea.Height < Me.Height Then
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height - 100
        End If

        ' Sets the cess rates used later for TxtEcess and TxtSHEC. After 2017 there is one 4% rate
        ' and no SHEC; before that, 2% plus 1%.
        If gCurrentFinyear > 2017 Then
            healthEc = 0.04
            dshec = 0
        Else
            healthEc = 0.02
            dshec = 0.01
        End If
        ' After 2019 the top panel grows to 84 pixels and Panel8 moves below it. Under
        ' regime115BAC, fields 2, 10, 4c and 4b are locked. Field 337A stays editable only from
        ' 2023. The last branch does not touch TxtFld4b, so its state comes from the org-type
        ' check further down.
        If gCurrentFinyear > 2019 Then
            Panel3.Height = 84
            Panel8.Location = New Point(0, 84)
            If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2023 Then
                TxtFld2.Enabled = False
                TxtFld337A.Enabled = True
                TxtFld10.Enabled = False
                TxtFld4c.Enabled = False
                TxtFld4b.Enabled = False
            ElseIf SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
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

        ' The SHEC box is hidden and zeroed for every year. Any SHEC figure written to it later
        ' stays off screen.
        Label50.Visible = False
        TxtSHEC.Visible = False
        TxtSHEC.Text = "0"
        RadLabel337A.Visible = True
        TxtFld337A.Visible = True
        ChkStandarddeduction.Visible = True
        chkHRACheck.Visible = True
        chkHousingLoanCheck.Visible = True
        chkSuperAnnuationCheck.Visible = True



        ' An empty deductee id means a new deductee, so the standard deduction starts checked.
        If My.Settings.G_DeducteeID = "" Then ChkStandarddeduction.Checked = True

        ' The three optional-detail grids are bound here first so their row counts can set the
        ' checkboxes and buttons. For example, two landlord rows give a checked HRA box and a
        ' visible btnHRADetails. They are bound again further down, where their key columns are
        ' hidden.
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

        ' The prior-employer and total boxes start at zero. An existing salary record overwrites
        ' them below.
        txtTaxDed.Text = "0"
        txtTaxSal.Text = "0"
        txtTotalSal.Text = "0"

        ' The allowance column at index 5 gets seven exemption choices from 2023, including
        ' 10(14), and six choices for 2018 to 2022. Before 2018 that list is left alone and only
        ' the Chapter VI-A others list at index 3 is set. These columns are found by position, so
        ' the designer's column order matters.
        If gCurrentFinyear >= 2023 Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)

            CType(DGVAllowances.Columns.Item(5), GridViewComboBoxColumn).DataSource = New String() {"Travel concession or assistance under section 10(5)", "Death cum retirement gratuity under section 10(10)", "Commuted value of pension under section 10(10A)", "Cash equivalent of leave salary encashment under section 10(10AA)", "House rent allowance under section 10(13A)", "Amount of any other exemption under section 10", "Other special allowances under section 10(14)"}
        ElseIf gCurrentFinyear >= 2018 Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)

            CType(DGVAllowances.Columns.Item(5), GridViewComboBoxColumn).DataSource = New String() {"Travel concession or assistance under section 10(5)", "Death cum retirement gratuity under section 10(10)", "Commuted value of pension under section 10(10A)", "Cash equivalent of leave salary encashment under section 10(10AA)", "House rent allowance under section 10(13A)", "Amount of any other exemption under section 10"}

        Else

            If gCurrentFinyear >= 2023 Then
                CType(DgvChapterVIAOthers.Columns.Item(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
            Else
                CType(DgvChapterVIAOthers.Columns.Item(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
            End If

        End If
        ' The 80C grid's section and scheme lists are set for every year. The empty first scheme
        ' entry lets a row exist with no scheme chosen.
        CType(DgvChapterVIA80C.Columns.Item(3), GridViewComboBoxColumn).DataSource = New String() {"80C", "80CCC", "80CCD(1)"}
        CType(DgvChapterVIA80C.Columns.Item(4), GridViewComboBoxColumn).DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "Cost of purchase/construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Others", "Insurance on life of disable person/suffering from specified disease", "Contribution to Pension Fund", "Employee's/Assessee's cont. towards NPS", "Sukanya Samriddhi Account"}
        ' LoadType stays True while the form is filled, so handlers set off by programmatic value
        ' changes can tell a load from user edits. It is cleared after End Try, so it is reset
        ' even when an exception is caught.
        Try
            LoadType = True
            DisableRightClick()
            ' One context menu instance is shared by all four grids.
            DGVAllowances.ContextMenu = ConMenu
            DgvChapterVIA80C.ContextMenu = ConMenu
            DgvChapterVIAOthers.ContextMenu = ConMenu
            DgvLandLord.ContextMenu = ConMenu

            Dim screenwidth As Integer = Screen.PrimaryScreen.Bounds.Width
            Dim orgtype As String = ""
            ' Only org types A and S may enter 4b. For any other type, both the box and
            ' SalaryObject.fld4b are set to "0", so a stored value is not carried forward.
            orgtype = GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            If orgtype = "A" Or orgtype = "S" Then
                Label4.Enabled = True
                TxtFld4b.Enabled = True
            Else
                Label4.Enabled = False
                TxtFld4b.Enabled = False
                TxtFld4b.Text = "0"
                SalaryObject.fld4b = "0"
            End If
            ' Fills the deductee fields, including TxtPAN, which the PAN check below reads.
            GetDeducteeData(My.Settings.G_DeducteeID)
            If flagRevised = True And SalaryFlag = "U" Then
                Dim objOriSal As New DataAccessLayer.ClsDLSalaryDetails(My.Settings.G_DeducteeID, gCurrentFinyear, False)
            End If
            SalaryObject.Orgid = My.Settings.gCurrentOrgID
            ' CmbLoadType marks the combo box assignments that follow as programmatic. It is
            ' cleared once the existing-record branch or CalcTaxDeposit finishes.
            CmbLoadType = True
            CmbYesNo.SelectedIndex = 1
            ' A salary id longer than one character is treated as an existing record to display.
            ' Otherwise only CalcTaxDeposit runs.
            If SalaryObject.Salaryid.Length > 1 Then
                fetchingdata = True
                ' The index chosen from PanFur is replaced straight away by the PAN text test that
                ' follows, which sets the index in both of its branches.
                If SalaryObject.PanFur = True Then
                    CmbYesNo.SelectedIndex = 0
                Else
                    CmbYesNo.SelectedIndex = 1
                End If

                ' Any of the three placeholder PAN values selects index 0; any other PAN selects
                ' index 1.
                If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                    CmbYesNo.SelectedIndex = 0
                Else
                    CmbYesNo.SelectedIndex = 1
                End If
                ' From 2020, index 0 of the regime combo stands for regime115BAC being True.
                If gCurrentFinyear > 2019 Then
                    If SalaryObject.regime115BAC Then
                        CmbIsNewResimeYesNo.SelectedIndex = 0
                    Else
                        CmbIsNewResimeYesNo.SelectedIndex = 1
                    End If
                End If

                ' From 2023, a record with an empty Empid is forced into the 115BAC regime, both
                ' on the object and in the combo.
                If gCurrentFinyear >= 2023 And SalaryObject.Empid = "" Then
                    CmbIsNewResimeYesNo.SelectedIndex = 0
                    SalaryObject.regime115BAC = True
                    CmbIsNewResimeNoYes.SelectedIndex = CmbIsNewResimeYesNo.SelectedIndex
                    CmbIsNewResimeYesNo.Visible = False
                    CmbIsNewResimeNoYes.Visible = True
                End If

                ' From 2023 the NoYes combo replaces the YesNo combo on screen and copies its
                ' index, so code that reads CmbIsNewResimeYesNo still sees the regime choice.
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
                ' Single quotes in the salary id are doubled before it is joined into the SQL
                ' text.
                Dim QTable1 As String = "SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'"
                Dim table1 As DataTable = getTable(QTable1, True, False)

                ' When ScheduleSSalaryDetail rows exist for this salary id, fields 1a, 1b, 1c and
                ' 4b are locked. When rows exist, this overrides the org-type setting of 4b made above.
                If table1.Rows.Count > 0 Then
                    TxtFld1a.Enabled = False
                    TxtFld1b.Enabled = False
                    TxtFld1c.Enabled = False
                    TxtFld4b.Enabled = False
                Else
                    TxtFld1a.Enabled = True
                    TxtFld1b.Enabled = True
                    TxtFld1c.Enabled = True
                    ' Example: org type "S", regime115BAC True and year 2021 gives a disabled 4b.
                    ' The same org in the old regime gets an enabled 4b.
                    TxtFld4b.Enabled = (orgtype = "A" Or orgtype = "S") And Not (SalaryObject.regime115BAC And gCurrentFinyear >= 2020)
                End If

                TxtFld1b.Text = SalaryObject.fld1b
                TxtFld1c.Text = SalaryObject.fld1c

                TxtFld2.Text = SalaryObject.fld2

                TxtFld4b.Text = SalaryObject.fld4b
                TxtFld4c.Text = SalaryObject.fld4c

                TxtFld6.Text = SalaryObject.fld6

                TxtFld7.Text = SalaryObject.fld7

                TxtFld8.Text = SalaryObject.fld8
                ' Only field 337A goes through NonNegativeValue before display.
                TxtFld337A.Text = NonNegativeValue(SalaryObject.fld337A)
                TxtFld10.Text = SalaryObject.fld10
                TxtFld11.Text = SalaryObject.fld11
                ' From 2018, TxtFld12 shows the stored fld12 plus Rebate87A, and fld12Rebate keeps
                ' fld12. Before 2018, TxtFld12 shows fld12 and fld12Rebate is fld12 minus the
                ' rebate. In both cases the two values differ by the rebate.
                Dim fld12Rebate As String = "0"
                If gCurrentFinyear > 2017 Then
                    fld12Rebate = SalaryObject.fld12
                    TxtFld12.Text = SalaryObject.fld12 + SalaryObject.Rebate87A
                Else
                    fld12Rebate = SalaryObject.fld12 - SalaryObject.Rebate87A
                    TxtFld12.Text = SalaryObject.fld12
                End If

                TxtRebate.Text = SalaryObject.Rebate87A

                If My.Settings.G_DeducteeID = "" Then ChkStandarddeduction.Checked = True Else ChkStandarddeduction.Checked = SalaryObject.IsStandardDeduction


                ' When fld7 is present and non-zero and OtherSource1922B is zero, the house
                ' property income shown is fld7 itself. In every other case the stored HPIncome is
                ' used.
                If Convert.ToString(SalaryObject.fld7).Length > 0 And SalaryObject.fld7 <> 0 And SalaryObject.OtherSource1922B = 0 Then
                    txtHPIncome.Text = SalaryObject.fld7 - SalaryObject.OtherSource1922B
                Else
                    txtHPIncome.Text = SalaryObject.HPIncome
                End If
                txtOtherSource1922B.Text = SalaryObject.OtherSource1922B
                SetBackColorField()
                ' fetchingdata was set True on entering this branch, so this recalculation runs
                ' only if something in between has cleared it. Otherwise the Else path derives
                ' txtAftRebate from the loaded figures.
                If fetchingdata = False Then
                    ' With a positive rebate, TxtFld12 keeps its value when fld12Rebate is within
                    ' the year's limit; otherwise it becomes fld12Rebate plus the rebate. Example
                    ' for 2021: 12000 is within 12500 and stays unchanged, while 15000 with a
                    ' rebate of 2000 gives 17000.
                    If Val(TxtRebate.Text) > 0 Then

                        ' Case order matters: 2023 and later match the first case before the ">=
                        ' 2019" case is tested. Years before 2016 use the 2000 limit.
                        Select Case gCurrentFinyear
                            Case Is >= 2023
                                If SalaryObject.regime115BAC Then
                                    If Val(fld12Rebate) <= 25000 Then
                                        TxtFld12.Text = Val(TxtFld12.Text)
                                    Else

                                        TxtFld12.Text = Val(fld12Rebate) + Val(TxtRebate.Text)
                                    End If
                                Else
                                    If Val(fld12Rebate) <= 12500 Then
                                        TxtFld12.Text = Val(TxtFld12.Text)
                                    Else

                                        TxtFld12.Text = Val(fld12Rebate) + Val(TxtRebate.Text)
                                    End If
                                End If
                            Case Is >= 2019
                                If Val(fld12Rebate) <= 12500 Then
                                    TxtFld12.Text = Val(TxtFld12.Text)
                                Else

                                    TxtFld12.Text = Val(fld12Rebate) + Val(TxtRebate.Text)
                                End If
                            Case 2017, 2018
                                If Val(fld12Rebate) <= 2500 Then
                                    TxtFld12.Text = Val(TxtFld12.Text)
                                Else

                                    TxtFld12.Text = Val(fld12Rebate) + Val(TxtRebate.Text)
                                End If

                            Case 2016
                                If Val(fld12Rebate) <= 5000 Then
                                    TxtFld12.Text = Val(TxtFld12.Text)
                                Else

                                    TxtFld12.Text = Val(fld12Rebate) + Val(TxtRebate.Text)
                                End If
                            Case Else
                                If Val(fld12Rebate) <= 2000 Then
                                    TxtFld12.Text = Val(TxtFld12.Text)
                                Else

                                    TxtFld12.Text = Val(fld12Rebate) + Val(TxtRebate.Text)
                                End If
                        End Select

                    End If
                    ' RecState of this deductee in this org decides rebate eligibility. After Val,
                    ' a value of 1 or 0 allows the rebate; any other value sets the rebate to zero
                    ' and the after-rebate tax to the full TxtFld12.
                    Dim orgid As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
                    Select Case gCurrentFinyear
                        Case Is >= 2023
                            If (Val(orgid) = Val("1")) Or (Val(orgid) = Val("0")) Then
                                If SalaryObject.regime115BAC Then
                                    ' Under the 2023+ new regime, income between 1 and 727770
                                    ' qualifies. When the tax exceeds 25000, the rebate is the tax
                                    ' minus the income above 700000. Example: income 710000 and
                                    ' tax 26000 give a rebate of 26000 - 10000 = 16000, leaving
                                    ' 10000. A tax of 25000 or less is rebated in full.
                                    If Val(TxtFld11.Text) <= 727770 And Val(TxtFld11.Text) > 0 Then
                                        If (Val(TxtFld12.Text) > 25000) Then
                                            TxtRebate.Text = (Val(TxtFld12.Text)) - (Val(TxtFld11.Text) - (700000))
                                        Else
                                            TxtRebate.Text = Val(TxtFld12.Text)
                                        End If
                                        ' The after-rebate tax is floored at zero, so a rebate
                                        ' larger than the tax never gives a negative figure.
                                        txtAftRebate.Text = IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                    Else
                                        TxtRebate.Text = "0"
                                        txtAftRebate.Text = "0"
                                        txtAftRebate.Text = IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                    End If
                                Else
                                    ' Old regime from 2023: income up to 500000 gets a rebate of
                                    ' at most 12500. Example: a tax of 9000 is rebated in full,
                                    ' leaving 0; a tax of 20000 leaves 7500.
                                    If Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0 Then
                                        If (Val(TxtFld12.Text) > 12500) Then
                                            TxtRebate.Text = "12500"
                                        Else
                                            TxtRebate.Text = Val(TxtFld12.Text)
                                        End If
                                        txtAftRebate.Text = IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                    Else
                                        TxtRebate.Text = "0"
                                        txtAftRebate.Text = "0"
                                        txtAftRebate.Text = IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                    End If
                                End If

                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If

                        ' For 2019 to 2022 the 500000 income limit and 12500 cap apply whatever
                        ' the regime.
                        Case Is >= 2019

                            If (Val(orgid) = Val("1")) Or (Val(orgid) = Val("0")) Then

                                If Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0 Then
                                    If (Val(TxtFld12.Text) > 12500) Then
                                        TxtRebate.Text = "12500"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                End If

                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        ' For 2017 and 2018 the limits are income 350000 and a rebate cap of 2500.
                        Case 2017, 2018
                            If (Val(orgid) = Val("1")) Or (Val(orgid) = Val("0")) Then
                                If Val(TxtFld11.Text) <= 350000 And Val(TxtFld11.Text) > 0 Then
                                    If (Val(TxtFld12.Text) > 2500) Then
                                        TxtRebate.Text = "2500"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                End If
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        ' For 2016: income 500000 and a rebate cap of 5000.
                        Case 2016
                            If (Val(orgid) = Val("1")) Or (Val(orgid) = Val("0")) Then

                                If Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0 Then
                                    If (Val(TxtFld12.Text) > 5000) Then
                                        TxtRebate.Text = "5000"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                End If
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        ' For 2013 to 2015: income 500000 and a rebate cap of 2000. Any other year
                        ' falls to Case Else and gets no rebate.
                        Case 2013, 2014, 2015
                            If (Val(orgid) = Val("1")) Or (Val(orgid) = Val("0")) Then

                                If Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0 Then
                                    If (Val(TxtFld12.Text) > 2000) Then
                                        TxtRebate.Text = "2000"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text)))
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
                    ' The tax for the no-PAN case is worked out from the stored fld12, not from
                    ' the adjusted TxtFld12.
                    CalTax20PANNOTAVBL(SalaryObject.fld12)
                    TxtSurcharge.Text = SalaryObject.surcharge
                    ' Cess is computed only on a positive after-rebate tax. The rates are set
                    ' again with the same year rule used at the top.
                    If Val(txtAftRebate.Text) > 0 Then
                        healthEc = 0
                        dshec = 0
                        If gCurrentFinyear > 2017 Then
                            healthEc = 0.04
                            dshec = 0
                        Else
                            healthEc = 0.02
                            dshec = 0.01
                        End If
                        ' Without the PanFur flag, cess is the rate times the after-rebate tax
                        ' plus surcharge. With roundoffsalflag it is rounded half away from zero.
                        ' Example for 2021: (10030 + 0) * 0.04 = 401.2, giving 401 when rounded.
                        ' Before 2018, 10000 gives 200 education cess and 100 SHEC.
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
                            ' With PanFur set, only incomes above 10000000 copy the cess boxes
                            ' into the object. Below that, the object's cess values stay as
                            ' loaded.
                            If (Val(TxtFld11.Text)) > 10000000 Then
                                SalaryObject.Ecess = Val(TxtEcess.Text)
                                SalaryObject.SHEC = Val(TxtSHEC.Text)
                            Else
                            End If
                        End If
                    End If
                Else
                    ' Without the recalculation, the after-rebate tax is TxtFld12 less TxtRebate,
                    ' floored at zero, and the surcharge is shown as stored.
                    txtAftRebate.Text = IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                    TxtSurcharge.Text = SalaryObject.surcharge
                End If
                ' On both paths the boxes end up showing the object's Ecess and SHEC, so a cess
                ' computed above reaches the screen only through SalaryObject.
                TxtEcess.Text = SalaryObject.Ecess
                TxtSHEC.Text = SalaryObject.SHEC

                TxtFld13III.Text = SalaryObject.fld13III
                ' Each component is rounded half away from zero before summing, then field 13III
                ' is subtracted. Example: 10000.4 + 0 + 400.5 + 0 - 0 gives 10000 + 401 = 10401,
                ' and this is stored back into fld15.
                TxtFld15.Text = Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text)
                SalaryObject.fld15 = Val(TxtFld15.Text)

                TxtFld16.Text = SalaryObject.fld16

                TxtFld16.Text = SalaryObject.getTaxDeposit(False)

                TxtFld17.Text = SalaryObject.fld17

                ' A zero fld16Edit shows as blank. A blank box takes the deposit from
                ' getTaxDeposit; any other entry, such as 5000, becomes TxtFld16 as typed.
                txtFld16Edit.Text = IIf(Val(SalaryObject.fld16Edit) = 0, "", SalaryObject.fld16Edit)

                If txtFld16Edit.Text.Trim = "" Then
                    TxtFld16.Text = SalaryObject.getTaxDeposit(False)
                Else
                    TxtFld16.Text = txtFld16Edit.Text
                End If

                ' Total tax paid is the previous employer's deduction plus the deposit. The
                ' balance is tax payable minus that total. Example: 10401 - (2000 + 8000) =
                ' 401.00.
                txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text), "0.00")
                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")

                TxtFld8.Text = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")

                ' Salary is 1a + 1b + 1c minus field 2, floored at zero. Example: 500000 - 50000 =
                ' 450000; with 100000 from a previous employer the total is 550000.00.
                txt337Total.Text = Format(Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text), "0.00")
                txt337Total.Text = IIf(Val(txt337Total.Text) < 0, 0, Val(txt337Total.Text))
                txtTotalSal.Text = Format((Val(txt337Total.Text) + Val(txtTaxSal.Text)), "0.00")

                ' The balance is stored into SalaryObject.fld17 so later saves use the figure
                ' shown.
                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
                SalaryObject.fld17 = Val(TxtFld17.Text)

            Else
                CalcTaxDeposit()
            End If
            CmbLoadType = False

            ' With AutoGenerateColumns off, only the designer's columns appear. FieldName links
            ' each one to a DataTable column, so the hidden id columns still carry org, salary and
            ' row keys.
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
            ' Unlike the 80C grid, the section column of the others grid is hidden as well.
            DgvChapterVIAOthers.Columns("ColumnSectionOther").IsVisible = False
            DgvChapterVIAOthers.Columns("ColumnOrgidOther").FieldName = "Orgid"
            DgvChapterVIAOthers.Columns("ColumnSalaryidOther").FieldName = "SalaryId"
            DgvChapterVIAOthers.Columns("ColumnRowidOther").FieldName = "RowID"
            DgvChapterVIAOthers.Columns("ColumnGrossAmtOther").FieldName = "GrossAmt"
            DgvChapterVIAOthers.Columns("ColumnDeductibleAmtOther").FieldName = "DeductibleAmt"
            DgvChapterVIAOthers.Columns("ColumnQualifyingAmtOther").FieldName = "QualifyingAmt"
            DgvChapterVIAOthers.Columns("ColumnSectionOther").FieldName = "Section"
            DgvChapterVIAOthers.Columns("ColumnDescriptionOther").FieldName = "Description"

            ' The allowance grid hides its bookkeeping columns (flag, org, salary id, row id,
            ' year) but keeps them bound.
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

            ' The detail grids are bound again, this time with their key columns hidden.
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
            ' These click handlers run directly, while fetchingdata is still True, to refresh the
            ' panels and totals from the loaded tables. The flag is cleared only after them.
            Button11_Click(Button11, New EventArgs)
            Button6_Click(Button6, New EventArgs)

            Label45_Click(BtnOKChapVIA80c, New EventArgs)
            fetchingdata = False
            PnlAllowances.Visible = False

            ' The balance is set twice. The second assignment, based on txtWholeTax, is the one
            ' that stays.
            If Len(TxtFld16.Text) > 0 Then
                TxtFld17.Text = CDbl(TxtFld15.Text) - CDbl(TxtFld16.Text)
                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
            End If
            ' UpdateSalaryData runs only after every field and grid has been filled in.
            UpdateSalaryData()
            PnlAllowances.Size = New System.Drawing.Size(721, 201)
            ' Button3 is shown only for a new deductee, marked by an empty deductee id.
            If My.Settings.G_DeducteeID = "" Then
                Button3.Visible = True
            Else
                Button3.Visible = False
            End If
        Catch ex As Exception
            Call getErrorMsg()
        End Try
        LoadType = False


        ' For data imported from Excel with a positive previous tax deduction, the form is
        ' minimized, the standard deduction is forced on, the TDS details are updated, and the
        ' toolbar handler is called with Nothing as its sender and event arguments.
        If IsImportFromExcelData Then
            If SalaryObject.PrvTaxDed > 0 Then
                Me.WindowState = FormWindowState.Minimized
                ChkStandarddeduction.Checked = True
                UpdateTDSDetails()

                ToolStripButton3_Click(Nothing, Nothing)
            End If

        End If

    End Sub
#End Region
End Class
