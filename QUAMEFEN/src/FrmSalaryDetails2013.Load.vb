' Fills the salary-details form when it opens. It first adapts labels, fields and deduction
' pick-lists to the financial year in gCurrentFinyear, then binds the SalaryObject.DSSalary tables
' to the grids. For an existing salary record it copies the stored figures into the text boxes and
' recomputes the 87A rebate, cess, total tax, tax paid and balance due, writing several results
' back into SalaryObject. Everything runs in one Load handler, top to bottom, and later blocks
' overwrite values set by earlier ones. The flags LoadType, CmbLoadType and fetchingdata are held
' True while values are set in code and are reset before the handler ends.
Option Compare Text
Imports VB = Microsoft.VisualBasic
Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs once when the form loads, and every year-dependent branch tests the global
    ''' gCurrentFinyear. Only the part from the Try onward reports exceptions through getErrorMsg,
    ''' so a failure in the year and grid set-up above it leaves this handler unreported.
    ''' </summary>
    Private Sub FrmSalaryDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        ' If the form is taller than the primary screen's working area, its height becomes that
        ' area less 100 pixels. For example, a 1040-pixel area and an 1100-pixel form give 940.
        ' Otherwise the designed height is kept.
        If System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height < Me.Height Then
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height - 100
        Else

        End If
        ' From 2018 the first cess label carries the combined wording, and the separate SHEC box
        ' is hidden and set to 0 so it adds nothing to later sums. Earlier years show both cess
        ' boxes, and they hide field 337A and the standard-deduction check, forcing them to 0 and
        ' unchecked.
        If gCurrentFinyear >= 2018 Then
            Label16.Text = "349 Health and Education cess"
            Label50.Visible = False
            TxtSHEC.Visible = False
            TxtSHEC.Text = "0"

            RadLabel337A.Visible = True
            TxtFld337A.Visible = True
            ChkStandarddeduction.Visible = True
        Else
            Label16.Text = "349 Education Cess"
            Label50.Text = "349 SHEC"
            Label50.Visible = True
            TxtSHEC.Visible = True
            TxtFld337A.Text = "0"
            RadLabel337A.Visible = False
            TxtFld337A.Visible = False
            ChkStandarddeduction.Visible = False
            ChkStandarddeduction.Checked = False
        End If

        ' The HRA and housing-loan checkboxes appear only for years after 2015. For 2015 and
        ' earlier, the boxes, their Checked state and their detail buttons are all cleared.
        If gCurrentFinyear > 2015 Then
            chkHRACheck.Visible = True
            chkHousingLoanCheck.Visible = True
        Else
            chkHRACheck.Visible = False
            chkHRACheck.Checked = False
            btnHRADetails.Visible = False
            chkHousingLoanCheck.Visible = False
            chkHousingLoanCheck.Checked = False
            btnHousingLoan.Visible = False
        End If
        ' The superannuation checkbox appears from 2013. Earlier years clear both the box and its
        ' button.
        If gCurrentFinyear >= 2013 Then
            chkSuperAnnuationCheck.Visible = True
        Else
            chkSuperAnnuationCheck.Visible = False
            chkSuperAnnuationCheck.Checked = False
            btnSuperAnnuation.Visible = False
        End If
        ' These checks run after the year blocks, so existing landlord rows override the Checked
        ' and button state set there. The checkbox's own visibility stays as the year block left
        ' it.
        DgvLandLord.DataSource = SalaryObject.DSSalary.Tables("EmployeeHRAWithLandLordPAN")
        If DgvLandLord.Rows.Count > 0 Then
            chkHRACheck.Checked = True
            btnHRADetails.Visible = True
        Else
            chkHRACheck.Checked = False
            btnHRADetails.Visible = False
        End If

        ' Same rule for the housing-loan check: any lender row ticks the box and shows its button,
        ' and no rows clear both.
        DgvLender.DataSource = SalaryObject.DSSalary.Tables("EmployeeHousePropertyLenderPAN")
        If DgvLender.Rows.Count > 0 Then
            chkHousingLoanCheck.Checked = True
            btnHousingLoan.Visible = True
        Else
            chkHousingLoanCheck.Checked = False
            btnHousingLoan.Visible = False
        End If

        ' Same rule for superannuation: any row in the additional-superannuation table ticks the
        ' box and shows the button.
        DgvSuperannuation.DataSource = SalaryObject.DSSalary.Tables("EmployeeSuperAnnuationAdditional")
        If DgvSuperannuation.Rows.Count > 0 Then
            chkSuperAnnuationCheck.Checked = True
            btnSuperAnnuation.Visible = True
        Else
            chkSuperAnnuationCheck.Checked = False
            btnSuperAnnuation.Visible = False
        End If

        ' The previous-employer tax and salary and the total salary start at 0. Only the
        ' existing-record path below replaces the first two from SalaryObject and recomputes the
        ' total.
        txtTaxDed.Text = "0"
        txtTaxSal.Text = "0"
        txtTotalSal.Text = "0"
        ' The chain tests the highest threshold first, so each year takes only the first matching
        ' branch. From 2018 the helper is called with 0 instead, and this handler assigns no list
        ' to the combo column of the other-deductions grid.
        If gCurrentFinyear >= 2018 Then

            ShowMsg80CCD1_ShowHide80TTA_B(0)

        ElseIf gCurrentFinyear >= 2016 Then
            ' Years 2016 and 2017 get the widest list, with 80EE and 80CCD(1B). Column index 3
            ' must be a combo column, or the cast throws.
            CType(DgvChapterVIAOthers.Columns.Item(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF",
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

        ElseIf gCurrentFinyear >= 2015 Then

            ' For 2015 the list is the 2016 list without 80EE, giving 13 entries.
            CType(DgvChapterVIAOthers.Columns.Item(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF",
                                                                           "Deduction under section 80CCG",
                                                                           "Deduction under section 80D",
                                                                           "Deduction under section 80DD",
                                                                           "Deduction under section 80DDB",
                                                                           "Deduction under section 80E",
                                                                           "Deduction under section 80G",
                                                                           "Deduction under section 80GG",
                                                                           "Deduction under section 80GGA",
                                                                           "Deduction under section 80TTA",
                                                                           "Deduction under section 80U",
                                                                           "Any other including 80CCD(2) [Employer's cont. to NPS]",
                                                                           "Deduction under section 80CCD(1B)"}


        ElseIf gCurrentFinyear >= 2014 Then
            ' For 2014 the list matches the 2016 list entry for entry.
            CType(DgvChapterVIAOthers.Columns.Item(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF",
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


        ElseIf gCurrentFinyear >= 2013 Then
            ' For 2013 the list drops 80CCD(1B), leaving 13 entries.
            CType(DgvChapterVIAOthers.Columns.Item(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF",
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
                                                                           "Any other including 80CCD(2) [Employer's cont. to NPS]"}

        ElseIf gCurrentFinyear = 2012 Then
            ' For exactly 2012 the list also drops 80GGA.
            CType(DgvChapterVIAOthers.Columns.Item(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF",
                                                                           "Deduction under section 80CCG",
                                                                           "Deduction under section 80D",
                                                                           "Deduction under section 80DD",
                                                                           "Deduction under section 80DDB",
                                                                           "Deduction under section 80E",
                                                                           "Deduction under section 80EE",
                                                                           "Deduction under section 80G",
                                                                           "Deduction under section 80GG",
                                                                           "Deduction under section 80TTA",
                                                                           "Deduction under section 80U",
                                                                           "Any other including 80CCD(2) [Employer's cont. to NPS]"}
        Else
            ' Every year below 2012 lands here, because the branch above tests equality. This list
            ' also drops 80TTA, leaving 11 entries.
            CType(DgvChapterVIAOthers.Columns.Item(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF",
                                                                           "Deduction under section 80CCG",
                                                                           "Deduction under section 80D",
                                                                           "Deduction under section 80DD",
                                                                           "Deduction under section 80DDB",
                                                                           "Deduction under section 80E",
                                                                           "Deduction under section 80EE",
                                                                           "Deduction under section 80G",
                                                                           "Deduction under section 80GG",
                                                                           "Deduction under section 80U",
                                                                           "Any other including 80CCD(2) [Employer's cont. to NPS]"}
        End If

        ' The section column (index 3) of the 80C grid offers the same three choices in every
        ' year.
        CType(DgvChapterVIA80C.Columns.Item(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"80C",
                                                                    "80CCC",
                                                                    "80CCD(1)"}

        ' The description column (index 4) starts with an empty entry, so an 80C row can be left
        ' without a description.
        CType(DgvChapterVIA80C.Columns.Item(4), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"",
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
                                                                    "Sukanya Samriddhi Account"}

        ' LoadType stays True for the whole block and is reset after End Try. Because the Catch
        ' swallows the exception, the flag is cleared even when loading fails.
        Try
            LoadType = True
            DisableRightClick()

            ' The same ConMenu is attached to four grids. DgvLender and DgvSuperannuation do not
            ' receive it.
            DGVAllowances.ContextMenu = ConMenu

            DgvChapterVIA80C.ContextMenu = ConMenu
            DgvChapterVIAOthers.ContextMenu = ConMenu
            DgvLandLord.ContextMenu = ConMenu

            Dim intScreenWidth As Integer = Screen.PrimaryScreen.Bounds.Width

            Dim strDeducteeType As String = ""
            ' The organisation type code for the current organisation ID comes from the data
            ' layer.
            strDeducteeType = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)

            ' Under Option Compare Text this comparison ignores case, so "a" or "s" also enable
            ' field 4b. For any other type, 4b is disabled and zeroed in both the box and
            ' SalaryObject.fld4b. This runs before the stored fields are copied in, so the later
            ' copy of fld4b also shows 0.
            If strDeducteeType = "A" Or strDeducteeType = "S" Then
                Label4.Enabled = True
                TxtFld4b.Enabled = True
            Else
                Label4.Enabled = False
                TxtFld4b.Enabled = False
                TxtFld4b.Text = "0"
                SalaryObject.fld4b = "0"
            End If

            ' Runs with the current deductee ID before the existing-record check below.
            GetDeducteeData(My.Settings.G_DeducteeID)

            If flagRevised = True And SalaryFlag = "U" Then
                Dim objDLSalaryDetails As New DataAccessLayer.ClsDLSalaryDetails(My.Settings.G_DeducteeID, gCurrentFinyear, False)
            End If

            Orgid = My.Settings.gCurrentOrgID

            ' CmbLoadType is raised while CmbYesNo is set in code and lowered after the stored
            ' figures are in place. Index 1 is the default, and index 0 is chosen only when a
            ' stored record has PanFur True.
            CmbLoadType = True
            CmbYesNo.SelectedIndex = 1
            ' A Salaryid longer than one character marks an existing record whose figures are
            ' loaded; otherwise CalcTaxDeposit runs instead. A Salaryid of Nothing throws here,
            ' and the Catch reports it.
            If SalaryObject.Salaryid.Length > 1 Then
                ' fetchingdata stays True until the three click handlers near the end have run.
                fetchingdata = True

                If SalaryObject.PanFur = True Then
                    CmbYesNo.SelectedIndex = 0
                Else
                    CmbYesNo.SelectedIndex = 1
                End If


                ' The previous employer's tax deducted and salary amount go into their boxes; the
                ' total salary is rebuilt from them further down.
                txtTaxDed.Text = SalaryObject.PrvTaxDed
                txtTaxSal.Text = SalaryObject.PrvEmpAmt

                TxtFld1a.Text = SalaryObject.fld1a
                TxtFld1b.Text = SalaryObject.fld1b
                TxtFld1c.Text = SalaryObject.fld1c
                TxtFld2.Text = SalaryObject.fld2
                TxtFld4b.Text = SalaryObject.fld4b

                TxtFld4c.Text = SalaryObject.fld4c
                TxtFld6.Text = SalaryObject.fld6
                TxtFld7.Text = SalaryObject.fld7
                TxtFld8.Text = SalaryObject.fld8
                TxtFld337A.Text = SalaryObject.fld337A
                ' With no deductee selected, the standard-deduction box starts ticked. Otherwise
                ' it follows the stored IsStandardDeduction flag.
                If My.Settings.G_DeducteeID = "" Then
                    ChkStandarddeduction.Checked = True
                Else
                    ChkStandarddeduction.Checked = SalaryObject.IsStandardDeduction
                End If

                TxtFld10.Text = SalaryObject.fld10
                TxtFld11.Text = SalaryObject.fld11
                Dim strtext As String = "0"
                ' strtext holds the stored tax less the stored 87A rebate, converted implicitly
                ' from a number to text.
                strtext = SalaryObject.fld12 - SalaryObject.Rebate87A
                TxtFld12.Text = SalaryObject.fld12
                TxtRebate.Text = SalaryObject.Rebate87A
                ' This runs only when the stored rebate is positive. In every year case both
                ' branches leave TxtFld12 holding the stored tax as a number, because strtext plus
                ' the rebate gives back fld12. Example: fld12 15000 and rebate 2500 give strtext
                ' 12500. For 2019, 12500 is within the limit, so the box keeps 15000. For 2017,
                ' 12500 exceeds 2500, so the box gets 12500+2500=15000.
                If Val(TxtRebate.Text) > 0 Then
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            If Val(strtext) <= 12500 Then
                                TxtFld12.Text = Val(TxtFld12.Text)
                            Else
                                TxtFld12.Text = Val(strtext) + Val(TxtRebate.Text)
                            End If
                        Case 2017, 2018
                            If Val(strtext) <= 2500 Then
                                TxtFld12.Text = Val(TxtFld12.Text)
                            Else
                                TxtFld12.Text = Val(strtext) + Val(TxtRebate.Text)
                            End If
                        Case 2016
                            If Val(strtext) <= 5000 Then
                                TxtFld12.Text = Val(TxtFld12.Text)
                            Else
                                TxtFld12.Text = Val(strtext) + Val(TxtRebate.Text)
                            End If
                        Case Else
                            If Val(strtext) <= 2000 Then
                                TxtFld12.Text = Val(TxtFld12.Text)
                            Else
                                TxtFld12.Text = Val(strtext) + Val(TxtRebate.Text)
                            End If
                    End Select

                End If
                Dim strCheckRecState As String
                ' Reads RecState for this organisation and deductee in one scalar query. Single
                ' quotes in both IDs are doubled so they stay inside the SQL string literals.
                strCheckRecState = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & CStr(My.Settings.gCurrentOrgID).Replace("'", "''") & "' AND DeducteeID = '" & CStr(My.Settings.G_DeducteeID).Replace("'", "''") & "'")

                ' The rebate is recomputed from the current total income in TxtFld11 instead of
                ' reusing the stored one. RecState must be 0 or 1, and Val of an empty result is
                ' also 0. When income is above 0 and within the year's ceiling, the rebate is the
                ' tax capped at the year's limit; otherwise it is 0. Example for 2019: income
                ' 450000 and tax 15000 give rebate 12500 and after-rebate 2500. Income 520000
                ' gives rebate 0 and after-rebate 15000.
                Select Case gCurrentFinyear
                    Case Is >= 2019
                        If (Val(strCheckRecState) = Val("1") Or Val(strCheckRecState) = Val("0")) Then
                            If (Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0) Then
                                If Val(TxtFld12.Text) > 12500 Then
                                    TxtRebate.Text = "12500"
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = "0"
                                txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)
                            End If
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    ' For 2017 and 2018 the income ceiling is 350000 and the cap is 2500. Example:
                    ' income 300000 and tax 2000 give rebate 2000 and after-rebate 0.
                    Case 2017, 2018
                        If (Val(strCheckRecState) = Val("1") Or Val(strCheckRecState) = Val("0")) Then
                            If (Val(TxtFld11.Text) <= 350000 And Val(TxtFld11.Text) > 0) Then
                                If Val(TxtFld12.Text) > 2500 Then
                                    TxtRebate.Text = "2500"
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = "0"
                                txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)
                            End If
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    ' For 2016 the income ceiling is 500000 and the cap is 5000. Example: tax 7000
                    ' gives rebate 5000 and after-rebate 2000.
                    Case 2016

                        If (Val(strCheckRecState) = Val("1") Or Val(strCheckRecState) = Val("0")) Then
                            If (Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0) Then
                                If Val(TxtFld12.Text) > 5000 Then
                                    TxtRebate.Text = "5000"
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = "0"
                                txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)
                            End If
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    ' For 2013 to 2015 the income ceiling is 500000 and the cap is 2000.
                    Case 2013, 2014, 2015
                        If (Val(strCheckRecState) = Val("1") Or Val(strCheckRecState) = Val("0")) Then
                            If (Val(TxtFld11.Text) <= 500000 And Val(TxtFld11.Text) > 0) Then
                                If Val(TxtFld12.Text) > 2000 Then
                                    TxtRebate.Text = "2000"
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = "0"
                                txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)
                            End If
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    ' Years before 2013, and any year not matched above, get no rebate, so the
                    ' after-rebate figure equals the tax.
                    Case Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                End Select

                ' This stored fld15 is shown only briefly, because TxtFld15 is recomputed from the
                ' parts below.
                TxtFld15.Text = SalaryObject.fld15

                ' Called with the stored tax before the surcharge box is filled from SalaryObject.
                CalTax20PANNOTAVBL(SalaryObject.fld12)

                TxtSurcharge.Text = SalaryObject.surcharge
                ' Cess is recalculated only when the after-rebate tax is positive. Otherwise the
                ' stored Ecess and SHEC are shown unchanged.
                If Val(txtAftRebate.Text) > 0 Then

                    Dim ecessPer As Double = 0
                    Dim shecPer As Double = 0

                    ' After 2017 a single 4% cess applies and SHEC is 0. Earlier years use 2% plus
                    ' 1%.
                    If gCurrentFinyear > 2017 Then
                        ecessPer = 0.04
                        shecPer = 0
                    Else
                        ecessPer = 0.02
                        shecPer = 0.01
                    End If

                    ' When PanFur is False, the cess base is the after-rebate tax plus the stored
                    ' surcharge, and roundoffsalflag decides whether to round to whole units with
                    ' halves away from zero. Example for 2019: after-rebate 20000 and surcharge
                    ' 1000 give 840 and 0. For 2016 the same base gives 420 and 210. A base of
                    ' 12345 at 4% becomes 494 when rounded and stays 493.8 when not.
                    If SalaryObject.PanFur = False Then
                        If roundoffsalflag = True Then
                            TxtEcess.Text = Math.Round((Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * ecessPer, 0, MidpointRounding.AwayFromZero)
                            SalaryObject.Ecess = Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero)
                            TxtSHEC.Text = Math.Round((Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * shecPer, 0, MidpointRounding.AwayFromZero)
                            SalaryObject.SHEC = Val(TxtSHEC.Text)
                        Else
                            TxtEcess.Text = (Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * ecessPer
                            SalaryObject.Ecess = Val(TxtEcess.Text)
                            TxtSHEC.Text = (Val(txtAftRebate.Text) + Val(SalaryObject.surcharge)) * shecPer
                            SalaryObject.SHEC = Val(TxtSHEC.Text)
                        End If
                    Else

                        ' When PanFur is True, no cess is computed here. Only for total income
                        ' above 10000000 are the values now in the two boxes copied into
                        ' SalaryObject.
                        If Val(TxtFld11.Text) > 10000000 Then

                            SalaryObject.Ecess = Val(TxtEcess.Text)
                            SalaryObject.SHEC = Val(TxtSHEC.Text)
                        Else

                        End If

                    End If
                End If

                ' The boxes are refilled from SalaryObject, so they show whatever the branches
                ' above left there.
                TxtEcess.Text = SalaryObject.Ecess
                TxtSHEC.Text = SalaryObject.SHEC

                TxtFld13III.Text = SalaryObject.fld13III

                ' fld15 is the sum of after-rebate tax, surcharge, cess and SHEC, each rounded to
                ' a whole number with halves away from zero, minus fld13III, which is not rounded.
                ' Example: 2500.5 + 0 + 100 + 0 - 0 gives 2501 + 100 = 2601.
                TxtFld15.Text = Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text)

                SalaryObject.fld15 = Val(TxtFld15.Text)

                TxtFld16.Text = SalaryObject.fld16

                TxtFld16.Text = SalaryObject.getTaxDeposit(False)


                TxtFld17.Text = SalaryObject.fld17


                ' A non-zero fld16Edit is a manual override: it is shown in txtFld16Edit and used
                ' as the deposit. A zero or non-numeric value blanks the box, and
                ' getTaxDeposit(False) supplies the deposit instead.
                txtFld16Edit.Text = IIf(Val(SalaryObject.fld16Edit) = 0, "", SalaryObject.fld16Edit)
                If txtFld16Edit.Text.Trim = "" Then
                    TxtFld16.Text = SalaryObject.getTaxDeposit(False)
                Else
                    TxtFld16.Text = txtFld16Edit.Text
                End If

                ' The whole tax paid is the previous employer's tax plus the current deposit, and
                ' the balance fld17 is fld15 minus that whole tax. Example: fld15 20800, prior tax
                ' 5000 and deposit 12000 give 17000 and a balance of 3800. The balance can be
                ' negative and is formatted to two decimals.
                txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text), "0.00")
                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
                ' Field 8 is field 7 plus field 6, formatted to two decimals.
                TxtFld8.Text = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")
                ' The 337 total is 1a + 1b + 1c minus field 2, and the total salary adds the
                ' previous employer's amount. Example: 500000 + 20000 + 0 - 10000 = 510000, plus
                ' 200000 gives 710000.
                txt337Total.Text = Format(Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text), "0.00")

                txtTotalSal.Text = Format(Val(txt337Total.Text) + Val(txtTaxSal.Text), "0.00")
                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")

                ' The balance is stored back so SalaryObject holds the same fld17 the box shows at
                ' this point.
                SalaryObject.fld17 = Val(TxtFld17.Text)


            Else
                ' For a new record, none of the stored figures above are loaded; CalcTaxDeposit is
                ' called instead.
                CalcTaxDeposit()
            End If

            CmbLoadType = False

            ' With AutoGenerateColumns off, only the designer columns exist, and each is mapped by
            ' FieldName onto the table column named here. Renaming a column in SalaryDeduction80C
            ' needs the matching FieldName changed. The organisation, salary and row ID columns
            ' are hidden but still bound.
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

            ' The other-deductions grid follows the same scheme. Its section column is hidden as
            ' well.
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

            ' The allowances grid keeps generated columns named after the EmployeeAllowances
            ' table. The ID columns are hidden, and the description and amount headers are
            ' renamed.
            DGVAllowances.DataSource = SalaryObject.DSSalary.Tables("EmployeeAllowances")

            DGVAllowances.Columns("Orgid").IsVisible = False
            DGVAllowances.Columns("Salaryid").IsVisible = False
            DGVAllowances.Columns("Rowid").IsVisible = False

            DGVAllowances.Columns("AllDesc").HeaderText = "Description"
            DGVAllowances.Columns("AllAmt").HeaderText = "Amount"

            ' The landlord grid is bound to its table again, and its ID columns are hidden.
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

            ' These three click handlers run in code while fetchingdata is still True and all
            ' grids are bound. fetchingdata is cleared only after they return.
            Button11_Click(Button11, New System.EventArgs)
            Button6_Click(Button6, New System.EventArgs)
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
            fetchingdata = False

            PnlAllowances.Visible = False

            ' When a deposit is present, the balance is recomputed. CDbl throws on a blank or
            ' non-numeric TxtFld15, and the Catch reports it. The value left in the box is fld15
            ' minus the whole tax paid, formatted to two decimals.
            If VB.Len(TxtFld16.Text) > 0 Then
                TxtFld17.Text = CDbl(TxtFld15.Text) - CDbl(TxtFld16.Text)

                TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
            End If


            ' The allowances panel gets a fixed size while it stays hidden.
            PnlAllowances.Size = New System.Drawing.Size(721, 201)

            ' Button3 is shown only when no deductee is selected, that is, when G_DeducteeID is
            ' empty.
            If My.Settings.G_DeducteeID = "" Then
                Button3.Visible = True
            Else
                Button3.Visible = False
            End If


        Catch ex As Exception
            ' Any exception from the Try block is reported through getErrorMsg. Loading then
            ' continues to the LoadType reset instead of propagating.
            getErrorMsg()
        End Try
        LoadType = False


    End Sub

End Class
