' Prepares the pension-details form when it opens. It sets labels, tooltips, layout and which tax
' fields can be edited from the current financial year and the regime flag on SalaryObject, fills
' the grid drop-down lists, and copies the stored salary figures into the text boxes. For a loaded
' salary record it can recompute the rebate, the tax after rebate, the cess and the net tax from
' the text box values, and write some results back to SalaryObject; otherwise it hands off to
' CalcTaxDeposit. It then binds the deduction, allowance, landlord, lender and superannuation
' grids to tables of SalaryObject.DSSalary and runs several click handlers directly. The flags
' LoadType, CmbLoadType and fetchingdata are class state, raised during parts of the load and
' cleared afterwards, and Option Compare Text makes this file's string comparisons
' case-insensitive.
Option Compare Text
Imports System.Math
Imports DataAccessLayer
Imports GenricClass
Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Every year-dependent choice below reads gCurrentFinyear, so that value and SalaryObject must
    ''' already be set before the form loads.
    ''' </summary>
    Private Sub FrmPensionDetails2021_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call GlobalRevisedFunction.ChangeBackGroundImage(Me)

        ' From 2024 the info icon gets a balloon tooltip whose text comes from its Tag; earlier
        ' years hide the icon.
        If gCurrentFinyear >= 2024 Then
            PictureBox1.Tag = "Please select 'Yes' if you want to avail old tax regime."
            ' RemoveAll clears any earlier tooltip before SetToolTip, so the icon carries a single
            ' message.
            tl.RemoveAll()
            tl.IsBalloon = True
            tl.Active = True
            tl.ToolTipIcon = ToolTipIcon.None
            tl.ToolTipTitle = "Info"
            tl.SetToolTip(PictureBox1, Convert.ToString(PictureBox1.Tag))
        Else
            PictureBox1.Visible = False
        End If
        If gCurrentFinyear >= 2023 Then
            RadLabel13.Text = "Whether employee opting out from taxation u/s 115BAC(1A)(Applicable from 2023-24 onwards)"
        End If


        ' If the form is taller than the primary screen's working area, it is shrunk to that
        ' height minus 100 pixels. For example, a working area of 1040 gives a height of 940.
        If Screen.PrimaryScreen.WorkingArea.Height < Me.Height Then
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height - 100
        End If
        ' Years after 2017 use a single cess rate of 4% and no secondary cess. Earlier years use
        ' 2% plus 1% secondary cess, so 10000 of tax gives 200 and 100.
        If gCurrentFinyear > 2017 Then
            healthEc = 0.04
            dshec = 0
        Else
            healthEc = 0.02
            dshec = 0.01
        End If
        ' After 2019 the upper panel is 84 pixels tall and the panel below moves down to match.
        ' The regime flag then decides which fields are editable: new regime from 2023 keeps only
        ' TxtFld337A open of the three, new regime in 2020–2022 locks all three, and the old
        ' regime opens all three.
        If gCurrentFinyear > 2019 Then

            Panel3.Height = 84
            TxtFld16.Enabled = False
            Panel8.Location = New Point(0, 84)
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2023 Then
                TxtFld337A.Enabled = True
                TxtFld10.Enabled = False
                TxtFld4c.Enabled = False
            ElseIf SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
                TxtFld337A.Enabled = False
                TxtFld10.Enabled = False
                TxtFld4c.Enabled = False
            Else
                TxtFld337A.Enabled = True
                TxtFld10.Enabled = True
                TxtFld4c.Enabled = True

            End If

        Else
            Panel3.Height = 54
            Panel8.Location = New Point(0, 54)
        End If

        ' The secondary-cess box is always hidden and zeroed here; the cess code below can still
        ' write values into it.
        Label50.Visible = False
        TxtSHEC.Visible = False
        TxtSHEC.Text = "0"

        RadLabel337A.Visible = True
        TxtFld337A.Visible = True
        ChkStandarddeduction.Visible = True
        ' An empty deductee id means a new deductee, so the standard deduction starts ticked.
        If My.Settings.G_DeducteeID = "" Then
            ChkStandarddeduction.Checked = True
        End If
        ' These three grids are bound here early and bound again with their hidden columns once
        ' the salary values are loaded.
        DgvLandLord.DataSource = SalaryObject.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
        DgvLender.DataSource = SalaryObject.DSSalary.Tables("EmployeeHousePropertyLenderPAN")
        DgvSuperannuation.DataSource = SalaryObject.DSSalary.Tables("EmployeeSuperAnnuationAdditional")

        ' Column 5 of the allowance grid lists the exemption sections. From 2023 the section
        ' 10(14) entry is added as a seventh choice; from 2018 to 2022 there are six.
        If gCurrentFinyear >= 2023 Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            DGVAllowances.Columns(5).DataSource = New String() {
                "Travel concession or assistance under section 10(5)",
                "Death cum retirement gratuity under section 10(10)",
                "Commuted value of pension under section 10(10A)",
                "Cash equivalent of leave salary encashment under section 10(10AA)",
                "House rent allowance under section 10(13A)",
                "Amount of any other exemption under section 10",
                "Other special allowances under section 10(14)"
            }
        ElseIf gCurrentFinyear >= 2018 Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            DGVAllowances.Columns(5).DataSource = New String() {
                "Travel concession or assistance under section 10(5)",
                "Death cum retirement gratuity under section 10(10)",
                "Commuted value of pension under section 10(10A)",
                "Cash equivalent of leave salary encashment under section 10(10AA)",
                "House rent allowance under section 10(13A)",
                "Amount of any other exemption under section 10"
            }

        Else

            If gCurrentFinyear >= 2023 Then
                DgvChapterVIAOthers.Columns(3).DataSource = New String() {"Deduction under section 80CCF",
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
                                   "Deduction under section 80CCD(1B)",
                                   "Deduction under section 80CCH (Agnipath Scheme)",
                                   "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
            Else
                ' For years before 2018 the allowance list is left unchanged and the
                ' other-deduction grid's column 3 gets the Chapter VI-A section choices instead.
                DgvChapterVIAOthers.Columns(3).DataSource = New String() {"Deduction under section 80CCF",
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
        End If
        ' The section choices for the 80C grid are the same in every year.
        DgvChapterVIA80C.Columns(3).DataSource = New String() {"80C", "80CCC", "80CCD(1)"}

        ' The description list starts with an empty entry, so a row can have no description
        ' chosen.
        DgvChapterVIA80C.Columns(4).DataSource = (New String() {"",
                                                "Statuatory Provident Fund",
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
                                                "Sukanya Samriddhi Account"})

        Try
            ' LoadType stays True for the whole load. It is reset after the Try block, so it is
            ' cleared even when an exception is caught.
            LoadType = True
            DisableRightClick()
            ' All four grids share the single ConMenu context menu.
            DGVAllowances.ContextMenu = ConMenu
            DgvChapterVIA80C.ContextMenu = ConMenu
            DgvChapterVIAOthers.ContextMenu = ConMenu
            DgvLandLord.ContextMenu = ConMenu

            Dim intScreenWidth As Integer
            intScreenWidth = Screen.PrimaryScreen.Bounds.Width

            Dim strOrgType As String = ""
            strOrgType = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)

            ' The deductee's data is fetched with the current deductee id before any SalaryObject
            ' field is read below.
            GetDeducteeData(My.Settings.G_DeducteeID)
            If flagRevised And SalaryFlag = "U" Then

                Dim ClsDLPension As New ClsDLPensionDetails(My.Settings.G_DeducteeID, gCurrentFinyear, False)

            End If

            ' The organisation id on SalaryObject is overwritten with the current setting whatever
            ' was loaded.
            SalaryObject.Orgid = My.Settings.gCurrentOrgID

            ' CmbLoadType stays True while combos are set in code and is cleared just before the
            ' grids are bound.
            CmbLoadType = True
            ' Index 1 is the default, the same index used below when PanFur is False.
            CmbYesNo.SelectedIndex = 1

            ' Only when Salaryid has more than one character are the stored figures copied into
            ' the form; otherwise CalcTaxDeposit computes them.
            If SalaryObject.Salaryid.Length > 1 Then
                fetchingdata = True

                If SalaryObject.PanFur = True Then
                    CmbYesNo.SelectedIndex = 0
                Else
                    CmbYesNo.SelectedIndex = 1
                End If

                ' After 2019 the regime combo mirrors regime115BAC: index 0 when the flag is True,
                ' index 1 when it is False.
                If gCurrentFinyear > 2019 Then
                    If SalaryObject.regime115BAC = True Then
                        CmbIsNewResimeYesNo.SelectedIndex = 0
                    Else
                        CmbIsNewResimeYesNo.SelectedIndex = 1
                    End If
                End If

                ' From 2023, a record with an empty Empid is forced to the new regime. The flag is
                ' set on SalaryObject itself, and the field enabling matches the new-regime branch
                ' at the top of Load.
                If gCurrentFinyear >= 2023 And SalaryObject.Empid = "" Then
                    CmbIsNewResimeYesNo.SelectedIndex = 0
                    SalaryObject.regime115BAC = True
                    TxtFld337A.Enabled = True
                    TxtFld10.Enabled = False
                    TxtFld4c.Enabled = False
                    CmbIsNewResimeNoYes.SelectedIndex = CmbIsNewResimeYesNo.SelectedIndex
                    CmbIsNewResimeYesNo.Visible = False
                    CmbIsNewResimeNoYes.Visible = True
                End If


                ' From 2023 the NoYes combo replaces the YesNo combo on screen, copying its index
                ' so both stay in step. Earlier years show only YesNo.
                If gCurrentFinyear >= 2023 Then
                    CmbIsNewResimeNoYes.SelectedIndex = CmbIsNewResimeYesNo.SelectedIndex
                    CmbIsNewResimeYesNo.Visible = False
                    CmbIsNewResimeNoYes.Visible = True
                Else
                    CmbIsNewResimeYesNo.Visible = True
                    CmbIsNewResimeNoYes.Visible = False
                End If


                TxtFld1a.Text = Convert.ToString(SalaryObject.fld1a)

                TxtFld4c.Text = Convert.ToString(SalaryObject.fld4c)

                TxtFld6.Text = Convert.ToString(SalaryObject.fld6)
                TxtFld7.Text = Convert.ToString(SalaryObject.fld7)


                TxtFld8.Text = Convert.ToString(SalaryObject.fld8)
                TxtFld337A.Text = Convert.ToString(SalaryObject.fld337A)
                TxtFld10.Text = Convert.ToString(SalaryObject.fld10)
                TxtFld11.Text = Convert.ToString(SalaryObject.fld11)
                ' Cfvalue ends as the tax net of the rebate in both branches, and TxtFld12 shows
                ' the tax before rebate. After 2017 the stored fld12 already excludes the rebate,
                ' so the rebate is added back for display. Earlier years subtract it instead:
                ' fld12 of 15000 with a rebate of 2000 gives Cfvalue 13000 and TxtFld12 15000.
                Dim Cfvalue = "0"
                If gCurrentFinyear > 2017 Then
                    Cfvalue = Convert.ToString(SalaryObject.fld12)
                    TxtFld12.Text = Convert.ToString(SalaryObject.fld12 + SalaryObject.Rebate87A)
                Else
                    Cfvalue = Convert.ToString(SalaryObject.fld12 - SalaryObject.Rebate87A)
                    TxtFld12.Text = Convert.ToString(SalaryObject.fld12)

                End If

                TxtRebate.Text = Convert.ToString(SalaryObject.Rebate87A)
                If My.Settings.G_DeducteeID = "" Then
                    ChkStandarddeduction.Checked = True
                Else
                    ChkStandarddeduction.Checked = SalaryObject.IsStandardDeduction
                End If
                txtOtherSource1922B.Text = Convert.ToString(SalaryObject.OtherSource1922B)
                ' SetBackColorField runs after every field has been filled, so it sees the loaded
                ' values.
                SetBackColorField()
                ' The recalculation below runs only if fetchingdata is False at this point; it was
                ' set True when this branch began.
                If Not fetchingdata Then

                    ' With a rebate present, the yearly threshold decides whether TxtFld12 keeps
                    ' its value or is rebuilt as Cfvalue plus the rebate. Cases are tried
                    ' top-down, so 2025 and later match the first case before the 2023 one.
                    If Val(TxtRebate.Text) > 0 Then
                        Select Case gCurrentFinyear
                            Case Is >= 2025
                                If SalaryObject.regime115BAC = True Then
                                    ' From 2025 the new-regime threshold is 60000 of net tax,
                                    ' against 12500 for the old regime.
                                    If Val(Cfvalue) <= 60000 Then
                                        TxtFld12.Text = Convert.ToString(Val(TxtFld12.Text))
                                    Else
                                        TxtFld12.Text = Convert.ToString(Val(Cfvalue) + Val(TxtRebate.Text))
                                    End If
                                Else
                                    If Val(Cfvalue) <= 12500 Then
                                        TxtFld12.Text = Convert.ToString(Val(TxtFld12.Text))
                                    Else
                                        TxtFld12.Text = Convert.ToString(Val(Cfvalue) + Val(TxtRebate.Text))
                                    End If
                                End If
                            ' For 2023 and 2024 the new-regime threshold is 25000.
                            Case Is >= 2023
                                If SalaryObject.regime115BAC = True Then
                                    If Val(Cfvalue) <= 25000 Then
                                        TxtFld12.Text = Convert.ToString(Val(TxtFld12.Text))
                                    Else
                                        TxtFld12.Text = Convert.ToString(Val(Cfvalue) + Val(TxtRebate.Text))
                                    End If
                                Else
                                    If Val(Cfvalue) <= 12500 Then
                                        TxtFld12.Text = Convert.ToString(Val(TxtFld12.Text))
                                    Else
                                        TxtFld12.Text = Convert.ToString(Val(Cfvalue) + Val(TxtRebate.Text))
                                    End If
                                End If
                            Case Is >= 2019
                                If Val(Cfvalue) <= 12500 Then
                                    TxtFld12.Text = Convert.ToString(Val(TxtFld12.Text))
                                Else
                                    TxtFld12.Text = Convert.ToString(Val(Cfvalue) + Val(TxtRebate.Text))
                                End If
                            ' The 2017/2018 and 2016 thresholds are 2500 and 5000; all other years
                            ' not matched above use 2000.
                            Case 2017, 2018
                                If Val(Cfvalue) <= 2500 Then
                                    TxtFld12.Text = Convert.ToString(Val(TxtFld12.Text))
                                Else
                                    TxtFld12.Text = Convert.ToString(Val(Cfvalue) + Val(TxtRebate.Text))
                                End If
                            Case 2016
                                If Val(Cfvalue) <= 5000 Then
                                    TxtFld12.Text = Convert.ToString(Val(TxtFld12.Text))
                                Else
                                    TxtFld12.Text = Convert.ToString(Val(Cfvalue) + Val(TxtRebate.Text))
                                End If
                            Case Else
                                If Val(Cfvalue) <= 2000 Then
                                    TxtFld12.Text = Convert.ToString(Val(TxtFld12.Text))
                                Else
                                    TxtFld12.Text = Convert.ToString(Val(Cfvalue) + Val(TxtRebate.Text))
                                End If
                        End Select
                    End If

                    Dim stRecState As String
                    ' Reads the deductee's RecState. Single quotes in both ids are doubled so the
                    ' values stay inside the SQL string literals.
                    stRecState = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
                    ' The rebate is recomputed only when RecState is 1 or 0; any other state gets
                    ' a zero rebate and the full tax as the after-rebate amount.
                    Select Case CInt(gCurrentFinyear)
                        Case Is >= 2023
                            If (Val(stRecState) = Val("1") Or Val(stRecState) = Val("0")) Then
                                If (SalaryObject.regime115BAC = True) Then
                                    ' New regime from 2023, with income from 1 to 727770. If the
                                    ' tax is above 25000, the rebate is the tax minus the income
                                    ' above 700000. For income 710000 and tax 26000 that gives a
                                    ' rebate of 16000 and 10000 left, which is the income over
                                    ' 700000. Otherwise the whole tax is rebated.
                                    If (Val(TxtFld11.Text) <= 727770 And Val(TxtFld11.Text) > 0) Then

                                        If Val(TxtFld12.Text) > 25000 Then
                                            TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                        Else
                                            TxtRebate.Text = Val(TxtFld12.Text)
                                        End If
                                        ' The after-rebate amount is the tax minus the rebate,
                                        ' floored at zero.
                                        txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                                    Else
                                        ' With no rebate, the after-rebate amount is recomputed
                                        ' from the zero rebate and becomes the tax itself, floored
                                        ' at zero.
                                        TxtRebate.Text = "0"
                                        txtAftRebate.Text = "0"
                                        txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                                    End If
                                Else
                                    ' Old regime from 2023, with income from 1 to 500000. The
                                    ' rebate is the smaller of the tax and 12500, so tax 13000
                                    ' gives a rebate of 12500 and 500 after rebate.
                                    If (Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0) Then
                                        If Val(TxtFld12.Text) > 12500 Then
                                            TxtRebate.Text = "12500"
                                        Else
                                            TxtRebate.Text = Val(TxtFld12.Text)
                                        End If
                                        txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                                    Else
                                        TxtRebate.Text = "0"
                                        txtAftRebate.Text = "0"
                                        txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                                    End If
                                End If

                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If

                        ' 2019 to 2022 apply the same 500000 income limit and 12500 cap to
                        ' everyone, whatever the regime.
                        Case Is >= 2019

                            If (Val(stRecState) = Val("1") Or Val(stRecState) = Val("0")) Then
                                If (Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0) Then
                                    If Val(TxtFld12.Text) > 12500 Then
                                        TxtRebate.Text = "12500"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                                End If
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If

                        ' For 2017 and 2018 the income limit is 350000 and the cap is 2500.
                        Case 2017, 2018

                            If (Val(stRecState) = Val("1") Or Val(stRecState) = Val("0")) Then
                                If (Val(TxtFld11.Text) <= 350000 And Val(TxtFld11.Text) > 0) Then
                                    If Val(TxtFld12.Text) > 2500 Then
                                        TxtRebate.Text = "2500"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                                End If
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If


                        ' For 2016 the limit is 500000 with a 5000 cap; for 2013 to 2015 it is
                        ' 500000 with a 2000 cap.
                        Case 2016
                            If (Val(stRecState) = Val("1") Or Val(stRecState) = Val("0")) Then

                                If (Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0) Then
                                    If Val(TxtFld12.Text) > 5000 Then
                                        TxtRebate.Text = "5000"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                                End If
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        Case 2013, 2014, 2015
                            If (Val(stRecState) = Val("1") Or Val(stRecState) = Val("0")) Then
                                If (Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0) Then
                                    If Val(TxtFld12.Text) > 2000 Then
                                        TxtRebate.Text = "2000"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If
                                    txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = "0"
                                    txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                                End If
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        ' Years not listed get no rebate.
                        Case Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                    End Select
                    TxtFld17.Text = Convert.ToString(SalaryObject.fld17)

                    ' Called with the stored fld12, not the displayed tax, once the rebate figures
                    ' are settled.
                    CalTax20PANNOTAVBL(CStr(SalaryObject.fld12))

                    TxtSurcharge.Text = Convert.ToString(SalaryObject.surcharge)
                    ' Cess is worked out only when tax remains after the rebate. The rates are set
                    ' again here in case they changed since the top of Load.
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

                        ' With PanFur False, cess is applied to the tax after rebate plus the
                        ' surcharge. With roundoffsalflag set it rounds half away from zero:
                        ' 10012.5 × 0.04 = 400.5 becomes 401. Without the flag the unrounded
                        ' product is kept.
                        If SalaryObject.PanFur = False Then
                            If roundoffsalflag Then
                                TxtEcess.Text = Round((Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * healthEc, 0, MidpointRounding.AwayFromZero)
                                SalaryObject.Ecess = Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero)

                                TxtSHEC.Text = Round((Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * dshec, 0, MidpointRounding.AwayFromZero)
                                SalaryObject.SHEC = Val(TxtSHEC.Text)
                            Else
                                TxtEcess.Text = (Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * healthEc
                                SalaryObject.Ecess = Val(TxtEcess.Text)

                                TxtSHEC.Text = (Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * dshec
                                SalaryObject.SHEC = Val(TxtSHEC.Text)
                            End If
                        Else
                            ' With PanFur True, SalaryObject takes the cess values already in the
                            ' boxes, and only when income exceeds 10000000.
                            If Val(TxtFld11.Text) > 10000000 Then
                                SalaryObject.Ecess = Val(TxtEcess.Text)
                                SalaryObject.SHEC = Val(TxtSHEC.Text)
                            End If

                        End If
                    End If
                Else
                    ' This is the path taken whenever the recalculation above is skipped: the
                    ' after-rebate amount comes straight from the displayed tax and rebate,
                    ' floored at zero.
                    txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                    TxtSurcharge.Text = Convert.ToString(SalaryObject.surcharge)
                End If
                ' The cess boxes are overwritten from SalaryObject in both paths, so the screen
                ' shows whatever SalaryObject now holds.
                TxtEcess.Text = Convert.ToString(SalaryObject.Ecess)
                TxtSHEC.Text = Convert.ToString(SalaryObject.SHEC)
                TxtFld13III.Text = Convert.ToString(SalaryObject.fld13III)
                ' Net tax is the rounded after-rebate tax, surcharge, cess and secondary cess,
                ' minus TxtFld13III. For example, 10000 + 0 + 400 + 0 − 3000 gives 7400.
                TxtFld17.Text = CStr(Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text))
                TxtFld16.Text = Convert.ToString(SalaryObject.fld16)
                ' TxtFld8 is replaced by the sum of TxtFld7 and TxtFld6 with two decimals, so 1200
                ' and 300.5 show as 1500.50.
                TxtFld8.Text = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")
                SalaryObject.fld17 = SalaryObject.fld17
            Else
                CalcTaxDeposit()
            End If

            CmbLoadType = False
            ' AutoGenerateColumns is turned off before binding, so only the designer's columns
            ' appear. Each FieldName then maps a column to a column of the SalaryDeduction80C
            ' table.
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
            ' In this grid the section column is hidden too, unlike in the 80C grid.
            DgvChapterVIAOthers.Columns("ColumnSectionOther").IsVisible = False

            DgvChapterVIAOthers.Columns("ColumnOrgidOther").FieldName = "Orgid"
            DgvChapterVIAOthers.Columns("ColumnSalaryidOther").FieldName = "SalaryId"
            DgvChapterVIAOthers.Columns("ColumnRowidOther").FieldName = "RowID"
            DgvChapterVIAOthers.Columns("ColumnGrossAmtOther").FieldName = "GrossAmt"
            DgvChapterVIAOthers.Columns("ColumnDeductibleAmtOther").FieldName = "DeductibleAmt"
            DgvChapterVIAOthers.Columns("ColumnQualifyingAmtOther").FieldName = "QualifyingAmt"
            DgvChapterVIAOthers.Columns("ColumnSectionOther").FieldName = "Section"
            DgvChapterVIAOthers.Columns("ColumnDescriptionOther").FieldName = "Description"

            ' The allowance grid is bound without turning off automatic columns; its bookkeeping
            ' columns are then hidden and mapped by name.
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


            ' The landlord, lender and superannuation grids are bound again so their Orgid,
            ' Salaryid and Rowid columns can be hidden after binding.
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
            ' These handlers are called directly once all grids are bound. Label45_Click is given
            ' BtnOKChapVIA80c as its sender.
            Button11_Click(Button11, New System.EventArgs())
            Button6_Click(Button6, New System.EventArgs())
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
            ' fetchingdata is cleared only after the handler calls, so they still see the value
            ' set during loading.
            Me.fetchingdata = False
            ' The allowance panel starts hidden with a fixed size of 721 by 201.
            PnlAllowances.Visible = False
            PnlAllowances.Size = New Size(721, 201)
            ' With no deductee id, Button3 is shown and the name label and box take fixed
            ' positions. Otherwise Button3 is hidden, the label moves to where the button sits,
            ' and the box sits 20 pixels to the label's right.
            If My.Settings.G_DeducteeID = "" Then
                Button3.Visible = True
                LblName.Location = New Point(107, 7)
                txtName.Location = New Point(160, 3)
            Else
                LblName.Left = Button3.Left
                txtName.Left = LblName.Left + LblName.Width + 20
                Button3.Visible = False
            End If
        Catch ex As Exception
            ' Any exception in the load is handed to getErrorMsg and the form still opens.
            getErrorMsg()
        End Try
        LoadType = False

    End Sub

End Class
