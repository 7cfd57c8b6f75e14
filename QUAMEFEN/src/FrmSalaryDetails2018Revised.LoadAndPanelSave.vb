' Sets up and reads back the revised salary-detail form for the current deductee, with layout,
' labels and picker lists chosen by gCurrentFinyear. Load adjusts the UI by year and organisation
' type, then calls GetDeducteeData and FillSalaryTextBox. Afterwards it sets the HRA, housing-loan
' and superannuation checkboxes from the rows that filling produced. Three click handlers close
' the 80C, allowances and other Chapter VI-A popup panels, sum their grids, and write the totals
' into TxtFld9I, TxtFld2 and TxtFld9II. They share ObjSalaryRevised, roundoffsalflag and the
' regime combo, and all string comparisons in the file are case-insensitive under Option Compare
' Text.
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Form Events"


    ''' <summary>
    ''' Runs once when the form opens. LoadType is True for the whole routine and is cleared only at
    ''' the very end, after the Try. Because the Catch only reports the error, the flag is cleared
    ''' even when a step inside the Try throws.
    ''' </summary>
    Private Sub FrmSalaryDetails2013Revised_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        LoadType = True
        empid = My.Settings.G_DeducteeID

        ' The balloon tooltip on PictureBox1 exists only from 2024 onward; for earlier years the
        ' picture is hidden instead.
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
        ' The default regime index depends on the year: 1 from 2023, 0 before. In the 80C handler,
        ' index 1 blocks 80C-type deductions only for 2023 onward, and index 0 blocks them only
        ' for 2020 to 2022. The meaning of an index therefore changes with the year.
        If gCurrentFinyear >= 2023 Then
            CmbIsNewResimeYesNo.SelectedIndex = 1
            Label20.Text = "379  Total amount deductible under chapter VI-A"
            Dim tooltip2013 As New ToolTip()
            tooltip2013.SetToolTip(Label20, "Total amount deductible under Chapter VI-A [357+359+361(limited to Rs. 1,50,000)+363+364B+365B+366B+367B+369+372+375+378]")
        Else
            CmbIsNewResimeYesNo.SelectedIndex = 0
        End If

        txtTaxDed.Text = "0"
        txtTaxSal.Text = "0"
        txtTotalSal.Text = "0"
        If gCurrentFinyear >= 2023 Then
            RadLabel12.Text = "Whether employee opting out from taxation u/s 115BAC(1A)(Applicable from 2023-24 onwards)"
            Label3.Text = "347  Allowance to the Extent exempt u/s 10 (including Section 10(14))"
        End If

        ' If the form is taller than the primary screen's working area, it is shrunk to 100 pixels
        ' less than that area. For example, a 900-pixel working area gives an 800-pixel form.
        If Screen.PrimaryScreen.WorkingArea.Height < Me.Height Then
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height - 100
        End If

        ' Panel8 is always placed directly under Panel3, at y = 84 from 2020 and y = 54 before.
        ' Any change to one height must also change the other value.
        If gCurrentFinyear >= 2020 Then
            Panel3.Height = 84
            Panel8.Location = New System.Drawing.Point(0, 84)
            ' The year test repeats the outer one, so within this branch only regime115BAC
            ' decides. When it is True, the allowance, 337A and field-10 inputs are locked.
            If (ObjSalaryRevised.regime115BAC And gCurrentFinyear >= 2020) = True Then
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
            Panel8.Location = New System.Drawing.Point(0, 54)
        End If
        ' The SHEC box is hidden and set to "0", so whatever reads it gets zero.
        Label50.Visible = False
        TxtSHEC.Visible = False
        TxtSHEC.Text = "0"
        TxtFld337A.ReadOnly = False
        RadLabel7.Visible = True
        TxtFld337A.Visible = True
        ChkStandarddeduction.Visible = True
        chkHRACheck.Visible = True
        chkHousingLoanCheck.Visible = True
        chkSuperAnnuationCheck.Visible = True

        ' An empty deductee ID means a new entry, which starts with the standard deduction ticked.
        ' An existing entry keeps whatever FillSalaryTextBox loads.
        If My.Settings.G_DeducteeID = "" Then
            ChkStandarddeduction.Checked = True
        End If

        ' From 2023 the allowances picker has seven options, adding 10(14); from 2018 to 2022 it
        ' has six. Before 2018 only the other Chapter VI-A picker gets a list. These texts must
        ' match the Select Case strings in Button6_Click exactly, apart from letter case, or a row
        ' falls through to an empty Section.
        If gCurrentFinyear >= 2023 Then
            '' Show Msg of Both Regime 
            ShowMsg80CCD1_ShowHide80TTA_B(0)

            '' Fill Allowances 
            DirectCast(DGVAllowances.Columns(5), GridViewComboBoxColumn).DataSource = New String() {"Travel concession or assistance under section 10(5)",
                                                                                                  "Death cum retirement gratuity under section 10(10)",
                                                                                                  "Commuted value of pension under section 10(10A)",
                                                                                                  "Cash equivalent of leave salary encashment under section 10(10AA)",
                                                                                                  "House rent allowance under section 10(13A)",
                                                                                                  "Amount of any other exemption under section 10", "Other special allowances under section 10(14)"}

        ElseIf gCurrentFinyear >= 2018 Then
            '' Show Msg of Both Regime 
            ShowMsg80CCD1_ShowHide80TTA_B(0)

            '' Fill Allowances 
            DirectCast(DGVAllowances.Columns(5), GridViewComboBoxColumn).DataSource = New String() {"Travel concession or assistance under section 10(5)",
                                                                                                "Death cum retirement gratuity under section 10(10)",
                                                                                                "Commuted value of pension under section 10(10A)",
                                                                                                "Cash equivalent of leave salary encashment under section 10(10AA)",
                                                                                                "House rent allowance under section 10(13A)",
                                                                                                "Amount of any other exemption under section 10"}
        Else

            ''Chapter VIA Others
            DirectCast(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF",
                                                                                                            "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}

        End If
        ' The 80C handler checks only for "80C" and "80CCC". "80CCD(1)", and any other or missing
        ' value, lands in the third bucket.
        DirectCast(DgvChapterVIA80C.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"80C", "80CCC", "80CCD(1)"}

        DirectCast(DgvChapterVIA80C.Columns(4), GridViewComboBoxColumn).DataSource = New String() {"", "Statuatory Provident Fund", "Recognized Provident Fund", "15 year Public Provident Fund", "10-15 year Post Office CTD a/c", "ULIP of UTI", "Annuity Plan of LIC", "Equity Linked Saving Scheme of MF/UTI", "Notified Pension Fund By MF/UTI", "Home Loan Acccount(National Housing Bank)", "NPF of National Housing Bank", "Cost of purchase/construction of a new residential house", "Non Commutable Deferred Annuity",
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
          "Tuition Fees (For 2 children)", "Others", "Insurance on life of disable person/suffering from specified disease", "Contribution to Pension Fund", "Employee's/Assessee's cont. towards NPS", "Sukanya Samriddhi Account"}
        ' The right-click menu replacement and all loading steps sit in one Try. An exception at
        ' any point skips every later step, including the name-box and checkbox setup.
        Try
            Call DisableRightClick()
            DGVAllowances.ContextMenu = ConMenu
            DgvChapterVIA80C.ContextMenu = ConMenu
            DgvChapterVIAOthers.ContextMenu = ConMenu
            Dim ScreenW As Integer = Screen.PrimaryScreen.Bounds.Width
            Dim OrgTypeInFillform As String = ""
            ' Only organisation types "A" and "S" may enter field 4b. For any other type, both the
            ' textbox and ObjSalaryRevised.fld4b are set to "0", so the object does not keep an
            ' earlier value.
            OrgTypeInFillform = DataAccessLayer.ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, True)

            If OrgTypeInFillform = "A" Or OrgTypeInFillform = "S" Then
                Label4.Enabled = True
                TxtFld4b.Enabled = True
            Else
                Label4.Enabled = False
                TxtFld4b.Enabled = False
                TxtFld4b.Text = "0"
                ObjSalaryRevised.fld4b = "0"
            End If
            ' The deductee data is read first. Then the salary ID is set and every grid is unbound
            ' before FillSalaryTextBox runs, so the fill starts from empty grids and works on the
            ' current salary record.
            Call GetDeducteeData(My.Settings.G_DeducteeID)
            gCurrentFormCode = "24Q"

            ObjSalaryRevised.Salaryid = SalaryidRevised
            DgvChapterVIA80C.DataSource = Nothing
            DgvChapterVIAOthers.DataSource = Nothing
            DGVAllowances.DataSource = Nothing
            DgvLandLord.DataSource = Nothing
            DgvLender.DataSource = Nothing
            DgvSuperannuation.DataSource = Nothing
            txtName.Text = ""
            FillSalaryTextBox(My.Settings.G_DeducteeID)

            ' bAddNewRevised False means an existing record is being edited, so the name is shown
            ' read-only. For a new record the name can be typed.
            If bAddNewRevised = False Then
                txtName.Enabled = False
                txtName.Visible = True
                txtName.ReadOnly = True
            Else
                txtName.Enabled = True
                txtName.Visible = True
                txtName.ReadOnly = False
            End If

            '/Changes for old tax and New Tax Regime for HRA, Housing loans and Superannuation 
            If DgvLandLord.Rows.Count > 0 Then
                ' These checks run after FillSalaryTextBox, so the row counts reflect the loaded
                ' data. A landlord grid with rows ticks HRA and shows its details button; an empty
                ' grid unticks HRA and hides the button.
                chkHRACheck.Checked = True
                btnHRADetails.Visible = True
            Else
                chkHRACheck.Checked = False
                btnHRADetails.Visible = False
            End If

            ' Follows the same rule as HRA: lender rows present means the housing-loan box is
            ' ticked and its button shown.
            If DgvLender.Rows.Count > 0 Then
                chkHousingLoanCheck.Checked = True
                btnHousingLoan.Visible = True
            Else
                chkHousingLoanCheck.Checked = False
                btnHousingLoan.Visible = False
            End If

            ' Follows the same rule for superannuation rows.
            If DgvSuperannuation.Rows.Count > 0 Then
                chkSuperAnnuationCheck.Checked = True
                btnSuperAnnuation.Visible = True
            Else
                chkSuperAnnuationCheck.Checked = False
                btnSuperAnnuation.Visible = False
            End If
        Catch ex As Exception
            ' Errors are reported through getErrorMsg and not rethrown, so the form still opens in
            ' whatever state it had reached.
            getErrorMsg()
        End Try
        LoadType = False
    End Sub

    ''' <summary>
    ''' Runs from both Label45 and the panel's OK button. It hides the 80C panel, then sums the
    ''' deductible amounts into buckets by section. The rules depend on the year: from 2015 there
    ''' are three buckets with 150000 caps; 2014 uses a 150000 cap for 80C and 100000 for the
    ''' others; earlier years use one bucket capped at 100000. Unless CmbLoadType is True, the
    ''' result then goes to TxtFld9I or is refused under the regime rules.
    ''' </summary>
    Private Sub Label45_Click(sender As Object, e As EventArgs) Handles Label45.Click, BtnOKChapVIA80c.Click
        Dim TotalFor80C As Double = 0
        Dim TotalFor80C_80CCC As Double = 0
        Dim TotalFor80C_80CCC_80CCD_1 As Double = 0
        Dim TotalFor80C_80CCC_80CCD_1_AfterBackDate As Double = 0

        Try
            PnlChapVIA80C.Visible = False
            If gCurrentFinyear >= 2015 Then
                For counter As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                    ' A DBNull amount counts as 0 through IIf, and an empty cell converts to 0.
                    ' Text that is not a number throws and ends up in the outer Catch message, and
                    ' TxtFld9I is not updated.
                    Select Case Convert.ToString(DgvChapterVIA80C.Rows(counter).Cells("ColumnSection80C").Value)
                        Case "80C"
                            TotalFor80C += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(counter).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(counter).Cells("ColumnDeductibleAmt80C").Value))
                            Exit Select

                        Case "80CCC"
                            TotalFor80C_80CCC += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(counter).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(counter).Cells("ColumnDeductibleAmt80C").Value))
                            Exit Select

                        Case Else
                            TotalFor80C_80CCC_80CCD_1_AfterBackDate += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(counter).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(counter).Cells("ColumnDeductibleAmt80C").Value))
                            Exit Select
                    End Select
                Next

                '''''''''''''''''' Validation For back Date User ''''''''''''''''''

                If gCurrentFinyear >= 2018 And fetchingdata = False Then
                    ' The over-limit check applies only from 2018 and only while fetchingdata is
                    ' False. It uses the sum before any capping and reopens the panel. Processing
                    ' still continues: for example, 80C 120000 plus 80CCC 50000 makes 170000, the
                    ' message is shown, and the capped total of 150000 is still written.
                    If (TotalFor80C + TotalFor80C_80CCC + TotalFor80C_80CCC_80CCD_1_AfterBackDate) > 150000 Then
                        ShowMessage("As per section 80CCE, total deduction allowed under section 80C, 80CCC and 80CCD(1) should not exceed Rs. 150000." & vbCrLf & "Please correct deductible amount before saving.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        PnlChapVIA80C.Visible = True
                    End If
                Else
                    ' When the check is skipped, the panel stays hidden, as it already was from
                    ' the start of the handler.
                    PnlChapVIA80C.Visible = False
                End If

                ''''''''''''''''' End of Validation For back Date User ''''''''''''''''''''''''''''''''

                If TotalFor80C > 150000 Then
                    ' Each bucket is capped at 150000 first, then their sum is capped again. So
                    ' 80C 160000 plus 80CCD(1) 20000 becomes 150000 + 20000 = 170000, which is
                    ' capped to 150000.
                    TotalFor80C = 150000
                End If

                If TotalFor80C_80CCC > 150000 Then
                    TotalFor80C_80CCC = 150000
                End If

                If TotalFor80C_80CCC_80CCD_1_AfterBackDate > 150000 Then
                    TotalFor80C_80CCC_80CCD_1_AfterBackDate = 150000
                End If

                TotalFor80C_80CCC_80CCD_1 = (TotalFor80C + TotalFor80C_80CCC + TotalFor80C_80CCC_80CCD_1_AfterBackDate)
                If TotalFor80C_80CCC_80CCD_1 > 150000 Then
                    TotalFor80C_80CCC_80CCD_1 = 150000
                End If

            ElseIf gCurrentFinyear = 2014 Then
                ' For 2014 the grouping is the same, but 80CCC and the third bucket are capped at
                ' 100000. For example, 80C 90000 plus 80CCC 120000 gives 90000 + 100000 = 190000,
                ' and the final cap brings it to 150000.
                For counterF As Integer = 0 To DgvChapterVIA80C.RowCount - 1

                    Select Case Convert.ToString(DgvChapterVIA80C.Rows(counterF).Cells("ColumnSection80C").Value)
                        Case "80C"
                            TotalFor80C += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(counterF).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(counterF).Cells("ColumnDeductibleAmt80C").Value))
                            Exit Select

                        Case "80CCC"
                            TotalFor80C_80CCC += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(counterF).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(counterF).Cells("ColumnDeductibleAmt80C").Value))
                            Exit Select

                        Case Else

                            TotalFor80C_80CCC_80CCD_1_AfterBackDate += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(counterF).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(counterF).Cells("ColumnDeductibleAmt80C").Value))
                            Exit Select
                    End Select
                Next
                If TotalFor80C > 150000 Then
                    TotalFor80C = 150000
                End If
                If TotalFor80C_80CCC > 100000 Then
                    TotalFor80C_80CCC = 100000
                End If
                If TotalFor80C_80CCC_80CCD_1_AfterBackDate > 100000 Then
                    TotalFor80C_80CCC_80CCD_1_AfterBackDate = 100000
                End If
                TotalFor80C_80CCC_80CCD_1 = (TotalFor80C + TotalFor80C_80CCC + TotalFor80C_80CCC_80CCD_1_AfterBackDate)
                If TotalFor80C_80CCC_80CCD_1 > 150000 Then
                    TotalFor80C_80CCC_80CCD_1 = 150000
                End If

            Else
                ' Before 2014 the section column is ignored. Every row's amount goes into one
                ' total capped at 100000, and there is no over-limit message.
                For counterF As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                    TotalFor80C_80CCC_80CCD_1 += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(counterF).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(counterF).Cells("ColumnDeductibleAmt80C").Value))
                Next

                If TotalFor80C_80CCC_80CCD_1 > 100000 Then
                    TotalFor80C_80CCC_80CCD_1 = 100000
                End If

            End If
            ' The open button is re-enabled here. The regime branches below may disable it again
            ' or reopen the panel.
            BtnOpenSection80C.Enabled = True

            ' While CmbLoadType is True, the totals are computed but thrown away: no message
            ' appears and TxtFld9I is left unchanged.
            If CmbLoadType = False Then
                ' Both branches treat the chosen regime as barring 80C-type deductions. A positive
                ' total shows an error, reopens the 80C panel through its button, and leaves
                ' without changing TxtFld9I. A zero total clears the field and locks the button.
                If CmbIsNewResimeYesNo.SelectedIndex = 1 And gCurrentFinyear >= 2023 Then
                    If TotalFor80C_80CCC_80CCD_1 > 0 Then
                        ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        BtnOpenSection80C.Enabled = True
                        BtnOpenSection80C.PerformClick()
                        Exit Sub
                    Else
                        TxtFld9I.Text = "0"
                        BtnOpenSection80C.Enabled = False
                    End If
                ElseIf CmbIsNewResimeYesNo.SelectedIndex = 0 And gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                    If TotalFor80C_80CCC_80CCD_1 > 0 Then
                        ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        BtnOpenSection80C.Enabled = True
                        BtnOpenSection80C.PerformClick()
                        Exit Sub
                    Else
                        TxtFld9I.Text = "0"
                        BtnOpenSection80C.Enabled = False
                    End If
                Else
                    ' Math.Round uses banker's rounding, so with zero digits 1234.5 becomes 1234
                    ' and 1235.5 becomes 1236. The Double is converted to text implicitly when it
                    ' is assigned.
                    If roundoffsalflag = True Then
                        TxtFld9I.Text = Math.Round(TotalFor80C_80CCC_80CCD_1, 0)
                    Else
                        TxtFld9I.Text = Math.Round(TotalFor80C_80CCC_80CCD_1, 2)
                    End If
                End If
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Runs from Button6 and Label42. It hides the allowances panel, then normalises each row. A
    ''' missing exemption type becomes "any other exemption" with Section "Section 10"; a known type
    ''' is given its section code. Blank descriptions get a default, and all amounts are summed into
    ''' TxtFld2.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click, Label42.Click
        Dim Total As Double = 0
        Try
            PnlAllowances.Visible = False
            For counter As Integer = 0 To DGVAllowances.Rows.Count - 1

                If IsDBNull(DGVAllowances.Rows(counter).Cells("ExemptSection").Value) = True Or DGVAllowances.Rows(counter).Cells("ExemptSection").Value Is Nothing Then
                    DGVAllowances.Rows(counter).Cells("ExemptSection").Value = "Amount of any other exemption under section 10"
                    DGVAllowances.Rows(counter).Cells("Section").Value = "Section 10"
                Else
                    ' Both sides are upper-cased here, and Option Compare Text also ignores case,
                    ' so "house rent allowance under section 10(13a)" still maps to "Section
                    ' 10(13A)".
                    Select Case DGVAllowances.Rows(counter).Cells("ExemptSection").Value.ToString().ToUpper()
                        Case "Travel concession or assistance under section 10(5)".ToUpper()
                            DGVAllowances.Rows(counter).Cells("Section").Value = "Section 10(5)"
                            Exit Select

                        Case "Death cum retirement gratuity under section 10(10)".ToUpper()
                            DGVAllowances.Rows(counter).Cells("Section").Value = "Section 10(10)"
                            Exit Select

                        Case "Commuted value of pension under section 10(10A)".ToUpper()
                            DGVAllowances.Rows(counter).Cells("Section").Value = "Section 10(10A)"
                            Exit Select

                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper()
                            DGVAllowances.Rows(counter).Cells("Section").Value = "Section 10(10AA)"
                            Exit Select

                        Case "House rent allowance under section 10(13A)".ToUpper()
                            DGVAllowances.Rows(counter).Cells("Section").Value = "Section 10(13A)"
                            Exit Select

                        Case "Amount of any other exemption under section 10".ToUpper()
                            ' For "any other exemption", a Section value the user already entered
                            ' is kept. Only a blank one is filled with "Section 10".
                            If IsDBNull(DGVAllowances.Rows(counter).Cells("Section").Value) = True Or DGVAllowances.Rows(counter).Cells("Section").Value Is Nothing Then
                                DGVAllowances.Rows(counter).Cells("Section").Value = "Section 10"
                            End If
                            Exit Select

                        Case "Other special allowances under section 10(14)".ToUpper()
                            DGVAllowances.Rows(counter).Cells("Section").Value = "Section 10(14)"
                            Exit Select

                        Case Else
                            ' An exemption text that matches none of the listed options gets an
                            ' empty Section, but its amount is still added to the total.
                            DGVAllowances.Rows(counter).Cells("Section").Value = ""
                            Exit Select
                    End Select
                End If

                ' A blank description is given the same default text as a blank exemption type.
                ' The amount is not affected.
                If IsDBNull(DGVAllowances.Rows(counter).Cells("AllDesc").Value) = True Or DGVAllowances.Rows(counter).Cells("AllDesc").Value Is Nothing Then
                    DGVAllowances.Rows(counter).Cells("AllDesc").Value = "Amount of any other exemption under section 10"
                End If

                Total += Convert.ToDouble(IIf(IsDBNull(DGVAllowances.Rows(counter).Cells("AllAmt").Value) = True, 0, DGVAllowances.Rows(counter).Cells("AllAmt").Value))
            Next 'Sum of all salary components
            ' This applies only from 2019 under regime115BAC. Every travel-concession or HRA row
            ' found by column 5 has its amount taken out of Total and cell 8 set to 0, with one
            ' message per row. If any row matched, the panel is then reopened.
            If ObjSalaryRevised.regime115BAC = True And (gCurrentFinyear >= 2019) And Total >= 0 Then
                Try
                    Dim blnCheckAllowancesValidation As Boolean = False
                    For par As Integer = 0 To DGVAllowances.ChildRows.Count - 1
                        If Convert.ToString(DGVAllowances.ChildRows(par).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(par).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                            Total -= Convert.ToDouble(IIf(IsDBNull(DGVAllowances.ChildRows(par).Cells("AllAmt").Value) = True, 0, DGVAllowances.ChildRows(par).Cells("AllAmt").Value))
                            ' The subtraction reads the amount through the "AllAmt" name, but the
                            ' reset uses column index 8. Changing the column order affects the two
                            ' lines differently.
                            DGVAllowances.ChildRows(par).Cells(8).Value = 0
                            ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.ChildRows(par).Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            blnCheckAllowancesValidation = True
                        End If
                    Next
                    ' Any error in this loop is swallowed, so Total keeps the subtractions already
                    ' made before the failure.
                    If blnCheckAllowancesValidation = True Then
                        BtnOpenAllowances.PerformClick()
                    End If
                Catch ex As Exception
                End Try
            End If
            ' TxtFld2 is set from the total, less any rows zeroed by the regime check above.
            If roundoffsalflag = True Then
                ' Uses the same rounding choice as the 80C total. For example, with
                ' roundoffsalflag on, a total of 45210.5 is written as 45210.
                TxtFld2.Text = Math.Round(Total, 0)
            Else
                TxtFld2.Text = Math.Round(Total, 2)
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Only Label47 triggers this handler. It hides the other Chapter VI-A panel and sums the
    ''' deductible column without caps, regime checks or rounding.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Label47.Click
        Dim Total As Double = 0
        Try
            PnlChapterVIAOthers.Visible = False
            For counter As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
                Total += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(counter).Cells("ColumnDeductibleAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(counter).Cells("ColumnDeductibleAmtOther").Value))
            Next
            ' ToString keeps the full decimal value in the current culture's format. For example,
            ' 25000 plus 12500.5 is written as "37500.5" even when roundoffsalflag is on.
            TxtFld9II.Text = Total.ToString()

        Catch ex As Exception
            ' An amount that cannot be converted ends the loop here with an error message, and
            ' TxtFld9II keeps its earlier value.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

#End Region

End Class
