' Fills the salary-details form when it opens, from the shared SalaryObject and its DSSalary
' tables. The steps run in order: layout and cess rates by financial year, then grid bindings,
' combo lists and the organisation-type check. If a saved salary record exists, its values are
' copied into the text boxes and the rebate, cess, net tax and balance are recomputed. Otherwise
' CalcTaxDeposit runs. The grids are then bound to their tables, and several click handlers are
' called directly so that dependent totals are refreshed. LoadType, cmbLoadType and fetchingdata
' are raised during these steps so that other handlers can tell a programmatic load from user
' input.
Option Compare Text

Imports System.Data.SqlClient
Imports QUAMEFEN.modCommon
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2018
    Inherits RadForm

    Private Sub FrmSalaryDetails2018_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        ' When the form is taller than the usable screen area, it is shrunk to 100 pixels less
        ' than that area so it fits with a margin.
        If Screen.PrimaryScreen.WorkingArea.Height < Me.Height Then Me.Height = Screen.PrimaryScreen.WorkingArea.Height - 100
        ' Sets the cess rates before any tax figure is computed. For years after 2017 a single
        ' rate of 0.04 applies and the second rate is zero; earlier years split the cess into 0.02
        ' and 0.01.
        If gCurrentFinyear > 2017 Then
            healthEc = 0.04
            dshec = 0
        Else
            healthEc = 0.02
            dshec = 0.01
        End If
        ' From 2020 onwards Panel3 grows to 84 pixels to make room for the regime choice, and
        ' Panel8 moves down to match; earlier years use 54.
        If gCurrentFinyear > 2019 Then
            Panel3.Height = 84
            Panel8.Location = New Point(0, 84)
            ' Under regime115BAC, fields 2, 337A, 10, 4c and 4b are locked. The Else branch
            ' re-enables the first four, and TxtFld4b's final state is set again by the
            ' organisation-type check further down.
            If (SalaryObject.regime115BAC = True) And (gCurrentFinyear >= 2020) Then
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
        ' The second cess field is always hidden and zeroed here, while the 337A,
        ' standard-deduction and detail checkboxes are always shown.
        Label50.Visible = False
        TxtSHEC.Visible = False
        TxtSHEC.Text = "0"
        RadLabel337A.Visible = True
        TxtFld337A.Visible = True
        ChkStandarddeduction.Visible = True
        chkHRACheck.Visible = True
        chkHousingLoanCheck.Visible = True
        chkSuperAnnuationCheck.Visible = True

        ' An empty deductee ID means a new deductee, so the standard deduction is ticked by
        ' default; a saved record may override this below.
        If My.Settings.G_DeducteeID = "" Then
            ChkStandarddeduction.Checked = True
        End If

        ' Each detail grid is bound first only to test whether its table has rows. The matching
        ' checkbox and details button follow that count, so an empty table hides the button. The
        ' same grids are bound again later to hide their key columns.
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


        ' Previous-employer tax, previous-employer salary and total salary start at zero; the
        ' first two are overwritten below when a saved record exists.
        txtTaxDed.Text = "0"
        txtTaxSal.Text = "0"
        txtTotalSal.Text = "0"

        ' Years from 2018 get the six exemption descriptions as the choices of column 5 of the
        ' allowances grid, after ShowMsg80CCD1_ShowHide80TTA_B is called with 0.
        If gCurrentFinyear >= 2018 Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            DirectCast(DGVAllowances.Columns(5), GridViewComboBoxColumn).DataSource = New String() {"Travel concession or assistance under section 10(5)", "Death cum retirement gratuity under section 10(10)", _
                                                                                                    "Commuted value of pension under section 10(10A)", "Cash equivalent of leave salary encashment under section 10(10AA)", _
                                                                                                    "House rent allowance under section 10(13A)", "Amount of any other exemption under section 10"}

        Else
            If gCurrentFinyear >= 2023 Then
                DirectCast(DirectCast(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", _
                                                                                                                                              "Deduction under section 80CCG", _
                                                                                                                                              "Deduction under section 80D", _
                                                                                                                                              "Deduction under section 80DD", _
                                                                                                                                              "Deduction under section 80DDB", _
                                                                                                                                              "Deduction under section 80E", _
                                                                                                                                              "Deduction under section 80EE", _
                                                                                                                                              "Deduction under section 80G", _
                                                                                                                                              "Deduction under section 80GG", _
                                                                                                                                              "Deduction under section 80GGA", _
                                                                                                                                              "Deduction under section 80TTA", _
                                                                                                                                              "Deduction under section 80U", _
                                                                                                                                              "Any other including 80CCD(2) [Employer's cont. to NPS]", _
                                                                                                                                              "Deduction under section 80CCD(1B)", _
                                                                                                                                              "Deduction under section 80CCH (Agnipath Scheme)", _
                                                                                                                                              "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
            Else
                DirectCast(DirectCast(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", _
                                                                                                                                              "Deduction under section 80CCG", _
                                                                                                                                              "Deduction under section 80D", _
                                                                                                                                              "Deduction under section 80DD", _
                                                                                                                                              "Deduction under section 80DDB", _
                                                                                                                                              "Deduction under section 80E", _
                                                                                                                                              "Deduction under section 80EE", _
                                                                                                                                              "Deduction under section 80G", _
                                                                                                                                              "Deduction under section 80GG", _
                                                                                                                                              "Deduction under section 80GGA", _
                                                                                                                                              "Deduction under section 80TTA", _
                                                                                                                                              "Deduction under section 80U", _
                                                                                                                                              "Any other including 80CCD(2) [Employer's cont. to NPS]", _
                                                                                                                                              "Deduction under section 80CCD(1B)"}
            End If
        End If

        ' Column 3 of the 80C grid offers the three section codes, and column 4 lists the
        ' investment descriptions. Its first entry is empty, so a row can keep a blank
        ' description.
        DirectCast(DirectCast(DgvChapterVIA80C.Columns(3), GridViewComboBoxColumn), GridViewComboBoxColumn).DataSource = New String() {"80C", "80CCC", "80CCD(1)"}
        DirectCast(DirectCast(DgvChapterVIA80C.Columns(4), GridViewComboBoxColumn), GridViewComboBoxColumn).DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", _
                                                                                "NPF of National Housing Bank", "Cost of purchase/construction of a new residential house", "Non Commutable Deferred Annuity", "Deferred Annuity By Government", "Notified National Saving Scheme (NSS 1992)", "ULIP of LIC Mutual Fund (Dhanraksha)", "Annuity plan of LIC (Jeevan Dhara)", "Annuity plan of LIC (Jeevan Akshay)", "Group Insurance Scheme", "Approved Superannuation Fund", _
                                                                                "Housing Finance Scheme", "Life Insurance Premium", "National saving certificate (VI issue)", "National saving certificate (VII issue)", "National saving certificate (VIII issue)", "National saving certificate (IX issue)", _
                                                                                "Investment in Infrastructure bonds/debentures", "Tuition Fees (For 2 children)", "Others", "Insurance on life of disable person/suffering from specified disease", _
                                                                                "Contribution to Pension Fund", "Employee's/Assessee's cont. towards NPS", "Sukanya Samriddhi Account"}

        Try
            ' LoadType stays True for the whole load and is reset after the Try block, so it
            ' clears even when an exception is caught.
            LoadType = True
            ' All four editable grids share the single ConMenu context menu once the default
            ' right-click is disabled.
            DisableRightClick()
            Me.DGVAllowances.ContextMenu = ConMenu
            Me.DgvChapterVIA80C.ContextMenu = ConMenu
            Me.DgvChapterVIAOthers.ContextMenu = ConMenu
            Me.DgvLandLord.ContextMenu = ConMenu

            Dim screenWidth As Integer = Screen.PrimaryScreen.Bounds.Width
            Dim gOrgtype As String = ""
            gOrgtype = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
            ' Only organisation types "A" and "S" may enter field 4b. Option Compare Text makes
            ' this comparison case-insensitive. For any other type the field is disabled and
            ' zeroed in both the text box and SalaryObject.fld4b, so no old value survives.
            If gOrgtype = "A" Or gOrgtype = "S" Then
                Label4.Enabled = True
                TxtFld4b.Enabled = True
            Else
                Label4.Enabled = False
                TxtFld4b.Enabled = False
                TxtFld4b.Text = "0"
                SalaryObject.fld4b = CDbl("0")
            End If

            ' GetDeducteeData runs with the current deductee ID before SalaryObject.Salaryid is
            ' tested below.
            GetDeducteeData(My.Settings.G_DeducteeID)

            If flagRevised = True And SalaryFlag = "U" Then
                Dim objSal As New DataAccessLayer.ClsDLSalaryDetails(My.Settings.G_DeducteeID, gCurrentFinyear, False)

            End If

            ' The current organisation ID is written into SalaryObject before any of its values
            ' are shown or recomputed.
            SalaryObject.Orgid = My.Settings.gCurrentOrgID
            ' cmbLoadType stays True while combo indexes are set in code and is cleared once the
            ' saved-record branch finishes. CmbYesNo defaults to index 1 and is overwritten when a
            ' record exists.
            cmbLoadType = True
            CmbYesNo.SelectedIndex = 1
            ' A Salaryid longer than one character is treated as a saved record whose values are
            ' loaded; otherwise only CalcTaxDeposit runs.
            If SalaryObject.Salaryid.Length > 1 Then

                fetchingdata = True

                ' PanFur True selects index 0 of CmbYesNo and False selects index 1. The regime
                ' combo follows the same index convention from 2020 onwards.
                If SalaryObject.PanFur = True Then
                    CmbYesNo.SelectedIndex = 0
                Else
                    CmbYesNo.SelectedIndex = 1
                End If
                If gCurrentFinyear > 2019 Then
                    If SalaryObject.regime115BAC = True Then
                        CmbIsNewResimeYesNo.SelectedIndex = 0
                    Else
                        CmbIsNewResimeYesNo.SelectedIndex = 1
                    End If
                End If
                txtTaxDed.Text = Convert.ToString(SalaryObject.PrvTaxDed)
                txtTaxSal.Text = Convert.ToString(SalaryObject.PrvEmpAmt)
                TxtFld1a.Text = Convert.ToString(SalaryObject.fld1a)
                TxtFld1b.Text = Convert.ToString(SalaryObject.fld1b)
                TxtFld1c.Text = Convert.ToString(SalaryObject.fld1c)
                TxtFld2.Text = Convert.ToString(SalaryObject.fld2)
                TxtFld4b.Text = Convert.ToString(SalaryObject.fld4b)
                TxtFld4c.Text = Convert.ToString(SalaryObject.fld4c)
                TxtFld6.Text = Convert.ToString(SalaryObject.fld6)
                TxtFld7.Text = Convert.ToString(SalaryObject.fld7)
                TxtFld8.Text = Convert.ToString(SalaryObject.fld8)
                ' Field 337A is passed through NonNegativeValue before display.
                TxtFld337A.Text = Convert.ToString(NonNegativeValue(SalaryObject.fld337A))
                TxtFld10.Text = Convert.ToString(SalaryObject.fld10)
                TxtFld11.Text = Convert.ToString(SalaryObject.fld11)
                Dim cfval As String = "0"
                ' In both branches cfval ends up as TxtFld12 less Rebate87A. For example, for 2018
                ' with fld12 = 3000 and rebate 2500, TxtFld12 shows 5500 and cfval is 3000. For
                ' 2016 with fld12 = 7000 and rebate 5000, TxtFld12 shows 7000 and cfval is 2000.
                If gCurrentFinyear > 2017 Then
                    cfval = Convert.ToString(SalaryObject.fld12)
                    TxtFld12.Text = Convert.ToString(SalaryObject.fld12 + SalaryObject.Rebate87A)
                Else
                    cfval = Convert.ToString(SalaryObject.fld12 - SalaryObject.Rebate87A)
                    TxtFld12.Text = Convert.ToString(SalaryObject.fld12)
                End If
                TxtRebate.Text = Convert.ToString(SalaryObject.Rebate87A)

                ' For a saved record the stored IsStandardDeduction wins, unless the deductee ID
                ' is empty.
                If My.Settings.G_DeducteeID = "" Then
                    ChkStandarddeduction.Checked = True
                Else
                    ChkStandarddeduction.Checked = SalaryObject.IsStandardDeduction
                End If

                ' When fld7 is non-zero and OtherSource1922B is zero, the house-property box shows
                ' fld7 minus that zero, i.e. fld7 itself. Otherwise the stored HPIncome is shown.
                If Convert.ToString(SalaryObject.fld7).Length > 0 And SalaryObject.fld7 <> 0 And SalaryObject.OtherSource1922B = 0 Then
                    txtHPIncome.Text = Convert.ToString(SalaryObject.fld7 - SalaryObject.OtherSource1922B)
                Else
                    txtHPIncome.Text = Convert.ToString(SalaryObject.HPIncome)
                End If

                txtOtherSource1922B.Text = Convert.ToString(SalaryObject.OtherSource1922B)

                ' fetchingdata was set True just above, so the full recomputation below runs only
                ' if SetBackColorField leaves it False. Otherwise the shorter Else branch only
                ' derives the after-rebate figure and the surcharge.
                SetBackColorField()
                If fetchingdata = False Then
                    ' With a rebate present, TxtFld12 keeps its value when cfval is at or under
                    ' the year's rebate ceiling (12500, 2500, 5000 or 2000). Above the ceiling it
                    ' is rewritten as cfval plus the rebate.
                    If Val(TxtRebate.Text) > 0 Then
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                If Val(cfval) <= 12500 Then
                                    TxtFld12.Text = Convert.ToString(Val(TxtFld12.Text))
                                Else
                                    TxtFld12.Text = Convert.ToString(Val(cfval) + Val(TxtRebate.Text))
                                End If

                            Case 2017, 2018
                                If Val(cfval) <= 2500 Then
                                    TxtFld12.Text = Convert.ToString(Val(TxtFld12.Text))
                                Else
                                    TxtFld12.Text = Convert.ToString(Val(cfval) + Val(TxtRebate.Text))
                                End If
                            Case 2016
                                If Val(cfval) <= 5000 Then
                                    TxtFld12.Text = Convert.ToString(Val(TxtFld12.Text))
                                Else
                                    TxtFld12.Text = Convert.ToString(Val(cfval) + Val(TxtRebate.Text))
                                End If
                            Case Else
                                If Val(cfval) <= 2000 Then
                                    TxtFld12.Text = Convert.ToString(Val(TxtFld12.Text))
                                Else
                                    TxtFld12.Text = Convert.ToString(Val(cfval) + Val(TxtRebate.Text))
                                End If
                        End Select

                    End If
                    ' RecState is read for this organisation and deductee from DeducteeMaster.
                    ' Single quotes in both IDs are doubled so each value stays inside its SQL
                    ' string literal.
                    Dim state As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
                    ' The rebate is granted only when RecState is 0 or 1 and field 11 is positive
                    ' and within the year's income limit. It is capped at 12500 for 2019 onwards
                    ' (limit 500000), 2500 for 2017–2018 (limit 350000), 5000 for 2016 and 2000
                    ' for 2013–2015 (both limit 500000). Other years get no rebate.
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            If Val(state) = Val("1") Or Val(state) = Val("0") Then
                                ' For 2019 onwards with field 11 at 480000: a tax of 20000 gives a
                                ' rebate of 12500 and 7500 after rebate. A tax of 9000 gives a
                                ' rebate of 9000 and 0 after rebate.
                                If Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0 Then
                                    If Val(TxtFld12.Text) > 12500 Then
                                        TxtRebate.Text = "12500"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    ' The after-rebate amount is floored at zero, so a rebate
                                    ' larger than the tax never yields a negative figure.
                                    txtAftRebate.Text = Convert.ToString(IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = Convert.ToString(IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                End If
                            Else
                                ' A RecState other than 0 or 1 removes the rebate, so the
                                ' after-rebate amount equals the full tax in field 12.
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        Case 2017, 2018
                            If Val(state) = Val("1") Or Val(state) = Val("0") Then
                                If Val(TxtFld11.Text) <= 350000 And Val(TxtFld11.Text) > 0 Then
                                    If Val(TxtFld12.Text) > 2500 Then
                                        TxtRebate.Text = "2500"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = Convert.ToString(IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = Convert.ToString(IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                End If
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        Case 2016
                            If Val(state) = Val("1") Or Val(state) = Val("0") Then
                                If Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0 Then
                                    If Val(TxtFld12.Text) > 5000 Then
                                        TxtRebate.Text = "5000"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = Convert.ToString(IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = Convert.ToString(IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                End If
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        Case 2013, 2014, 2015
                            If Val(state) = Val("1") Or Val(state) = Val("0") Then
                                If Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0 Then
                                    If Val(TxtFld12.Text) > 2000 Then
                                        TxtRebate.Text = "2000"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = Convert.ToString(IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = Convert.ToString(IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                                End If
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        Case Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                    End Select
                    ' TxtFld15 is filled from the stored fld15 here, but it is recomputed from the
                    ' rounded components further down.
                    TxtFld15.Text = Convert.ToString(SalaryObject.fld15)
                    ' CalTax20PANNOTAVBL receives the stored fld12 before the surcharge is shown
                    ' from SalaryObject.
                    CalTax20PANNOTAVBL(SalaryObject.fld12)
                    TxtSurcharge.Text = Convert.ToString(SalaryObject.surcharge)
                    ' Cess is computed only on a positive after-rebate tax. Its rates are reset by
                    ' year here so that any earlier change to healthEc or dshec does not carry
                    ' over.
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
                        ' When PanFur is False, both cess amounts are computed on after-rebate tax
                        ' plus surcharge and stored in SalaryObject. When PanFur is True, the
                        ' object takes the text-box values only when field 11 exceeds 10000000.
                        If SalaryObject.PanFur = False Then
                            ' With roundoffsalflag set, cess is rounded to whole units with
                            ' midpoints away from zero. For example, 100000 after rebate plus
                            ' 12500 surcharge at 0.04 gives 4500, and 62.5 would become 63.
                            If roundoffsalflag Then
                                TxtEcess.Text = Math.Round((Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * healthEc, 0, MidpointRounding.AwayFromZero)
                                SalaryObject.Ecess = Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero)

                                TxtSHEC.Text = Math.Round((Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * dshec, 0, MidpointRounding.AwayFromZero)
                                SalaryObject.SHEC = Val(TxtSHEC.Text)
                            Else

                                ' Without rounding, the raw products are kept. For a year before
                                ' 2018, 10050 after rebate gives cess of 201 and 100.5.
                                TxtEcess.Text = (Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * healthEc
                                SalaryObject.Ecess = Val(TxtEcess.Text)
                                TxtSHEC.Text = (Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * dshec
                                SalaryObject.SHEC = Val(TxtSHEC.Text)
                            End If
                        Else
                            If Val(TxtFld11.Text) > 10000000 Then
                                SalaryObject.Ecess = Val(TxtEcess.Text)
                                SalaryObject.SHEC = Val(TxtSHEC.Text)
                            End If
                        End If

                    End If
                Else
                    ' The after-rebate amount is the field-12 tax less the rebate, floored at
                    ' zero, and the surcharge comes straight from SalaryObject.
                    txtAftRebate.Text = Convert.ToString(IIf(Val(TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                    TxtSurcharge.Text = Convert.ToString(SalaryObject.surcharge)

                End If
                ' Both cess boxes are refilled from SalaryObject, so they show whatever the branch
                ' above stored, or the saved values when nothing was recomputed.
                TxtEcess.Text = Convert.ToString(SalaryObject.Ecess)
                TxtSHEC.Text = Convert.ToString(SalaryObject.SHEC)
                TxtFld13III.Text = Convert.ToString(SalaryObject.fld13III)
                ' Net tax is the sum of the after-rebate tax, surcharge and both cess amounts,
                ' each rounded to whole units, less field 13III. For example, 7500.4 + 0 + 300.5 +
                ' 0 - 1000 gives 7500 + 0 + 301 + 0 - 1000 = 6801.
                TxtFld15.Text = (Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero)) - Val(TxtFld13III.Text)
                ' The recomputed net tax is written back so SalaryObject and the form agree.
                SalaryObject.fld15 = Val(TxtFld15.Text)

                ' A non-zero fld16Edit is treated as a manual override of the tax deposit; a zero
                ' or empty value falls back to getTaxDeposit(False).
                TxtFld16.Text = Convert.ToString(SalaryObject.fld16)
                ' 16   Tax deposit {Net of refund, if any)
                TxtFld16.Text = SalaryObject.getTaxDeposit(False)

                TxtFld17.Text = Convert.ToString(SalaryObject.fld17)
                txtFld16Edit.Text = IIf(Val(Convert.ToString(SalaryObject.fld16Edit)) = 0, "", Convert.ToString(SalaryObject.fld16Edit))
                If txtFld16Edit.Text.Trim = "" Then
                    TxtFld16.Text = SalaryObject.getTaxDeposit(False)
                Else
                    TxtFld16.Text = txtFld16Edit.Text
                End If

                ' Total tax already paid is previous-employer tax plus the tax deposit. Field 17
                ' is net tax minus that total. For example, net 6801 with 2000 previous and 3000
                ' deposited leaves 1801.00.
                txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text), "0.00")
                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
                ' Field 8 is re-derived as field 7 plus field 6, formatted to two decimals.
                TxtFld8.Text = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")
                ' Salary for 337 is fields 1a, 1b and 1c less field 2, floored at zero. For
                ' example, 500000 + 20000 + 0 - 30000 = 490000. Total salary then adds the
                ' previous-employer salary.
                txt337Total.Text = Format((Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text)) - Val(TxtFld2.Text), "0.00")
                txt337Total.Text = Convert.ToString(IIf(Val(txt337Total.Text) < 0, 0, Val(txt337Total.Text)))
                txtTotalSal.Text = Format(Val(txt337Total.Text) + Val(txtTaxSal.Text), "0.00")

                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
                ' The balance in field 17 is written back to SalaryObject after its final
                ' recomputation.
                SalaryObject.fld17 = Val(TxtFld17.Text)
            Else
                ' With no saved salary record, only the tax deposit is calculated; the text boxes
                ' keep the zeros set earlier.
                CalcTaxDeposit()
            End If
            ' AutoGenerateColumns is off so the designer columns stay. Each column is tied to its
            ' table field through FieldName, and the organisation, salary and row IDs are bound
            ' but hidden.
            cmbLoadType = False
            Me.DgvChapterVIA80C.AutoGenerateColumns = False
            Me.DgvChapterVIA80C.DataSource = Me.SalaryObject.DSSalary.Tables("SalaryDeduction80C")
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

            ' The other-deductions grid follows the same pattern, and its Section column is also
            ' hidden, unlike the 80C grid where Section stays visible.
            Me.DgvChapterVIAOthers.AutoGenerateColumns = False
            Me.DgvChapterVIAOthers.DataSource = Me.SalaryObject.DSSalary.Tables("SalaryDeductionOthers")

            Me.DgvChapterVIAOthers.Columns("ColumnOrgidOther").IsVisible = False
            Me.DgvChapterVIAOthers.Columns("ColumnSalaryidOther").IsVisible = False
            Me.DgvChapterVIAOthers.Columns("ColumnRowidOther").IsVisible = False
            Me.DgvChapterVIAOthers.Columns("ColumnSectionOther").IsVisible = False
            Me.DgvChapterVIAOthers.Columns("ColumnOrgidOther").FieldName = "Orgid"
            Me.DgvChapterVIAOthers.Columns("ColumnSalaryidOther").FieldName = "SalaryId"
            Me.DgvChapterVIAOthers.Columns("ColumnRowidOther").FieldName = "RowID"
            Me.DgvChapterVIAOthers.Columns("ColumnGrossAmtOther").FieldName = "GrossAmt"
            Me.DgvChapterVIAOthers.Columns("ColumnDeductibleAmtOther").FieldName = "DeductibleAmt"
            Me.DgvChapterVIAOthers.Columns("ColumnQualifyingAmtOther").FieldName = "QualifyingAmt"
            Me.DgvChapterVIAOthers.Columns("ColumnSectionOther").FieldName = "Section"
            Me.DgvChapterVIAOthers.Columns("ColumnDescriptionOther").FieldName = "Description"

            ' The allowances grid hides its record flag, keys and financial year but keeps them
            ' bound, so edited rows carry them back into EmployeeAllowances.
            Me.DGVAllowances.DataSource = Me.SalaryObject.DSSalary.Tables("EmployeeAllowances")
            Me.DGVAllowances.Columns("RecordFlag").IsVisible = False
            Me.DGVAllowances.Columns("OrgID").IsVisible = False
            Me.DGVAllowances.Columns("SalaryID").IsVisible = False
            Me.DGVAllowances.Columns("RowID").IsVisible = False
            Me.DGVAllowances.Columns("FinYear").IsVisible = False
            Me.DGVAllowances.Columns("RecordFlag").FieldName = "RecordFlag"
            Me.DGVAllowances.Columns("OrgID").FieldName = "Orgid"
            Me.DGVAllowances.Columns("SalaryID").FieldName = "Salaryid"
            Me.DGVAllowances.Columns("RowID").FieldName = "RowID"
            Me.DGVAllowances.Columns("FinYear").FieldName = "FinYear"
            Me.DGVAllowances.Columns("ExemptSection").FieldName = "ExemptSection"
            Me.DGVAllowances.Columns("Section").FieldName = "Section"
            Me.DGVAllowances.Columns("AllDesc").FieldName = "AllDesc"
            Me.DGVAllowances.Columns("AllAmt").FieldName = "AllAmt"

            ' The three detail grids are bound again to their tables so their Orgid, Salaryid and
            ' Rowid columns can be hidden.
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

            ' Three click handlers are called directly so the totals they compute are refreshed
            ' from the loaded data. fetchingdata is cleared only after these calls, so the
            ' handlers still see a load in progress when a record was read.
            Button11_Click(Button11, New System.EventArgs)
            Button6_Click(Button6, New System.EventArgs)
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
            fetchingdata = False
            ' The allowances panel is hidden after the handlers have run, and its size is fixed at
            ' 721 by 201 further down.
            PnlAllowances.Visible = False

            ' When a tax deposit is shown, field 17 is recomputed as net tax minus total tax paid,
            ' so the handlers above cannot leave a stale balance.
            If Len(TxtFld16.Text) > 0 Then
                TxtFld17.Text = CDbl(TxtFld15.Text) - CDbl(TxtFld16.Text)
                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
            End If

            PnlAllowances.Size = New Size(721, 201)

            ' Button3 is shown only for a new deductee, i.e. when no deductee ID is set.
            If My.Settings.G_DeducteeID = "" Then
                Button3.Visible = True
            Else
                Button3.Visible = False
            End If
        Catch ex As Exception
            ' Any exception during loading is passed to getErrorMsg; control then reaches the
            ' LoadType reset below.
            getErrorMsg()
        End Try
        LoadType = False

    End Sub


End Class
