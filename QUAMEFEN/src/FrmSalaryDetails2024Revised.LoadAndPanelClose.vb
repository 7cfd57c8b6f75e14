' Option Compare Text makes every plain string comparison in this class case-insensitive,
' including the Select Case tests on section names below. The code prepares the revised
' salary-details form when it loads and turns the three pop-up grids (80C-group deductions, exempt
' allowances and other Chapter VI-A deductions) into totals when their panels are closed. Load
' sets captions, tooltips and combo lists by gCurrentFinyear, fetches deductee data, fills the
' text boxes and then runs txtTotalSal_textchanged once. The close handlers write their totals
' into TxtFld9I, TxtFld2 and TxtFld9II. They depend on shared state:
' ObjSalaryRevised.regime115BAC, CmbIsNewResimeYesNo, roundoffsalflag and the LoadType and
' CmbLoadType flags.
Option Compare Text
Imports QUAMEFEN.DataAccessLayer
Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Form setup runs in a fixed order: captions and lists first, then org-type rules, deductee
    ''' data, field fill, checkbox state, and a final recalculation.
    ''' </summary>
    Private Sub FrmSalaryDetails2013Revised_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)

        ' LoadType stays True for the whole setup and is cleared only just before the closing
        ' recalculation.
        LoadType = True
        empid = My.Settings.G_DeducteeID
        ' The tooltip explaining the old-regime choice is shown only from 2024 onward. Earlier
        ' years hide the info picture instead.
        If gCurrentFinyear >= 2024 Then
            Me.PictureBox1.Tag = "Please select 'Yes' if you want to avail old tax regime."

            ' Any tooltips already registered on tl are cleared first, so only this balloon
            ' remains attached.
            tl.RemoveAll()
            tl.IsBalloon = True
            tl.Active = True
            tl.ToolTipIcon = Windows.Forms.ToolTipIcon.None
            tl.ToolTipTitle = "Info"
            tl.SetToolTip(PictureBox1, Convert.ToString(PictureBox1.Tag))
        Else
            PictureBox1.Visible = False
        End If
        ' The regime combo defaults to index 1 from 2023 and to index 0 before that. Label45_Click
        ' treats index 1 (2023 onward) and index 0 (2020 to 2022) the same way, so the meaning of
        ' each index depends on the year.
        If gCurrentFinyear >= 2023 Then
            CmbIsNewResimeYesNo.SelectedIndex = 1
            Label20.Text = "379  Total amount deductible under chapter VI-A"
            ' A new ToolTip is created on every load to carry the long Chapter VI-A formula text
            ' for Label20.
            Dim t5 As New ToolTip
            t5.SetToolTip(Me.Label20, "Total amount deductible under Chapter VI-A [357+359+361(limited to Rs. 1,50,000)+363+364B+365B+366B+367B+369+372+375+378]")

        Else
            CmbIsNewResimeYesNo.SelectedIndex = 0
        End If

        ' The three tax and salary totals start at "0" before any data is filled in.
        txtTaxDed.Text = "0"
        txtTaxSal.Text = "0"
        txtTotalSal.Text = "0"
        If gCurrentFinyear >= 2023 Then
            Me.RadLabel12.Text = "Whether employee opting out from taxation u/s 115BAC(1A)(Applicable from 2023-24 onwards)"
            Me.Label3.Text = "347  Allowance to the Extent exempt u/s 10 (including Section 10(14))"
        End If

        ' The form is shrunk only when it is taller than the working area. For example, a
        ' 768-pixel working area and a 900-pixel form give a height of 668.
        If Screen.PrimaryScreen.WorkingArea.Height < Me.Height Then
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height - 100
        End If
        ' Panel8 is placed at the same Y value as Panel3's height (84 from 2020, 54 before), so it
        ' sits directly below Panel3. Change both numbers together.
        If gCurrentFinyear >= 2020 Then
            Me.Panel3.Height = 84
            Me.Panel8.Location = New Point(0, 84)
            ' This reads ObjSalaryRevised.regime115BAC before GetDeducteeData and
            ' FillSalaryTextBox run below, so it uses whatever value the object already holds at
            ' this point. Under that regime, the allowance total, field 337A and field 10 are
            ' locked.
            If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2020 Then

                Me.TxtFld2.Enabled = False
                Me.TxtFld337A.Enabled = False
                Me.TxtFld10.Enabled = False
            Else

                Me.TxtFld2.Enabled = True
                Me.TxtFld337A.Enabled = True
                TxtFld10.Enabled = True
            End If
        Else
            Me.Panel3.Height = 54
            Me.Panel8.Location = New Point(0, 54)
        End If
        ' The SHEC label and box are hidden and the value is forced to "0", so no stale amount is
        ' left in the hidden box.
        Label50.Visible = False
        TxtSHEC.Visible = False
        txtSHEC.Text = "0"

        TxtFld337A.ReadOnly = False
        Me.RadLabel7.Visible = True
        Me.TxtFld337A.Visible = True
        Me.ChkStandarddeduction.Visible = True
        Me.chkHRACheck.Visible = True
        Me.chkHousingLoanCheck.Visible = True
        Me.chkSuperAnnuationCheck.Visible = True
        ' An empty deductee ID marks a new entry, which starts with the standard deduction ticked.
        If My.Settings.G_DeducteeID = "" Then
            Me.ChkStandarddeduction.Checked = True
        End If
        ' From 2023 the allowance combo (column 5) offers seven exemptions, adding 10(14); from
        ' 2018 it offers six. Button6_Click maps these exact texts to section codes, so wording
        ' here must match its Case lines. Before 2018, the other-deductions combo gets its 14
        ' sections instead.
        If gCurrentFinyear >= 2023 Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            CType(DGVAllowances.Columns.Item(5), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() _
                            {"Travel concession or assistance under section 10(5)",
                            "Death cum retirement gratuity under section 10(10)",
                            "Commuted value of pension under section 10(10A)",
                            "Cash equivalent of leave salary encashment under section 10(10AA)",
                            "House rent allowance under section 10(13A)",
                            "Amount of any other exemption under section 10",
                            "Other special allowances under section 10(14)"}
        ElseIf gCurrentFinyear >= 2018 Then
            ShowMsg80CCD1_ShowHide80TTA_B(0)
            CType(DGVAllowances.Columns.Item(5), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() _
                            {"Travel concession or assistance under section 10(5)",
                            "Death cum retirement gratuity under section 10(10)",
                            "Commuted value of pension under section 10(10A)",
                            "Cash equivalent of leave salary encashment under section 10(10AA)",
                            "House rent allowance under section 10(13A)",
                            "Amount of any other exemption under section 10"}

        Else
            'chapter VI-A
            CType(DgvChapterVIAOthers.Columns.Item(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() _
                                {"Deduction under section 80CCF",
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
        ' Label45_Click totals rows by these section texts. Any value other than "80C" or "80CCC"
        ' is added to the 80CCD(1) bucket.
        CType(DgvChapterVIA80C.Columns.Item(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() _
           {"80C",
            "80CCC",
             "80CCD(1)"}
        CType(DgvChapterVIA80C.Columns.Item(4), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() _
            {"",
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


        ' Any exception from here to the end of the block goes to getErrorMsg. Load then still
        ' clears LoadType and runs the total recalculation.
        Try
            DisableRightClick()
            Me.DGVAllowances.ContextMenu = ConMenu
            Me.DgvChapterVIA80C.ContextMenu = ConMenu
            Me.DgvChapterVIAOthers.ContextMenu = ConMenu

            Dim screenResolution As Integer = 0
            screenResolution = Screen.PrimaryScreen.Bounds.Width

            Dim strOrgType As String = ""
            ' Only org types "A" and "S" may enter field 4b. For every other type, both the box
            ' and ObjSalaryRevised.fld4b are set to "0", so the screen and the object agree.
            strOrgType = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, True)
            If strOrgType = "A" Or strOrgType = "S" Then
                Label4.Enabled = True
                TxtFld4b.Enabled = True
            Else
                Label4.Enabled = False
                TxtFld4b.Enabled = False
                Me.TxtFld4b.Text = "0"
                ObjSalaryRevised.fld4b = "0"
            End If

            ' Deductee data is fetched first. The grids are then unbound before FillSalaryTextBox,
            ' so the fill starts from empty grids.
            GetDeducteeData(My.Settings.G_DeducteeID)

            gCurrentFormCode = "24Q"
            ' The salary id is copied into ObjSalaryRevised before the fill that uses the deductee
            ' id.
            ObjSalaryRevised.Salaryid = SalaryidRevised

            Me.DgvChapterVIA80C.DataSource = Nothing
            Me.DgvChapterVIAOthers.DataSource = Nothing
            Me.DGVAllowances.DataSource = Nothing
            Me.DgvLandLord.DataSource = Nothing
            Me.DgvLender.DataSource = Nothing
            Me.DgvSuperannuation.DataSource = Nothing

            txtName.Text = ""

            FillSalaryTextBox(My.Settings.G_DeducteeID)

            ' When editing an existing record (bAddNewRevised False), the name stays visible but
            ' cannot be changed. A new record allows typing.
            If bAddNewRevised = False Then
                txtName.Enabled = False
                txtName.Visible = True
                txtName.ReadOnly = True
            Else
                txtName.Enabled = True
                txtName.Visible = True
                txtName.ReadOnly = False
            End If

            ' Each checkbox and its details button follow whether the fill left rows in the
            ' matching grid: landlords for HRA, lenders for the housing loan, and the
            ' superannuation grid.
            If DgvLandLord.Rows.Count > 0 Then
                Me.chkHRACheck.Checked = True
                Me.btnHRADetails.Visible = True
            Else
                Me.chkHRACheck.Checked = False
                Me.btnHRADetails.Visible = False
            End If
            If DgvLender.Rows.Count > 0 Then
                chkHousingLoanCheck.Checked = True
                Me.btnHousingLoan.Visible = True
            Else
                chkHousingLoanCheck.Checked = False
                Me.btnHousingLoan.Visible = False
            End If
            If DgvSuperannuation.Rows.Count > 0 Then
                chkSuperAnnuationCheck.Checked = True
                Me.btnSuperAnnuation.Visible = True
            Else
                chkSuperAnnuationCheck.Checked = False
                Me.btnSuperAnnuation.Visible = False
            End If

        Catch ex As Exception
            getErrorMsg()
        End Try

        ' LoadType is cleared before the recalculation, so txtTotalSal_textchanged runs as a
        ' normal change and not as part of loading.
        LoadType = False

        txtTotalSal_textchanged(sender, e)

    End Sub

    ''' <summary>
    ''' Shared by Label45 and the OK button of the 80C panel. The panel is hidden first and may be
    ''' shown again if validation fails.
    ''' </summary>
    Private Sub Label45_Click(sender As Object, e As EventArgs) Handles Label45.Click, BtnOKChapVIA80c.Click

        Try
            Dim dTemp80C As Double
            Dim Totalamt_Sec80C As Double
            Dim Totalamt_Sec80CCC As Double
            Dim Totalamt_Sec80CCD1 As Double

            Me.PnlChapVIA80C.Visible = False

            ' From 2015, amounts are summed into three buckets by section. Convert.ToString turns
            ' a missing section into an empty string, which lands in the Case Else (80CCD(1))
            ' bucket. A DBNull amount counts as 0.
            If gCurrentFinyear >= 2015 Then
                For i As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                    Dim str As String = Convert.ToString(DgvChapterVIA80C.ChildRows.Item(i).Cells.Item("ColumnSection80C").Value)
                    Select Case str
                        Case "80C"
                            Totalamt_Sec80C = Totalamt_Sec80C + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows.Item(i).Cells.Item("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.ChildRows.Item(i).Cells.Item("ColumnDeductibleAmt80C").Value))
                        Case "80CCC"
                            Totalamt_Sec80CCC = Totalamt_Sec80CCC + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows.Item(i).Cells.Item("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.ChildRows.Item(i).Cells.Item("ColumnDeductibleAmt80C").Value))
                        Case Else
                            Totalamt_Sec80CCD1 = Totalamt_Sec80CCD1 + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows.Item(i).Cells.Item("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.ChildRows.Item(i).Cells.Item("ColumnDeductibleAmt80C").Value))
                    End Select
                Next

                ' From 2018, and only while fetchingdata is False, a combined total above 150000
                ' shows the 80CCE message and reopens the panel. The capped total is still worked
                ' out and written below.
                If gCurrentFinyear >= 2018 And fetchingdata = False Then
                    If Totalamt_Sec80C + Totalamt_Sec80CCC + Totalamt_Sec80CCD1 > 150000 Then

                        Call ShowMessage("As per section 80CCE, total deduction allowed under section 80C, 80CCC and 80CCD(1) should not exceed Rs. 150000." & vbCrLf & "Please correct deductible amount before saving.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Me.PnlChapVIA80C.Visible = True

                    End If
                Else
                    Me.PnlChapVIA80C.Visible = False

                End If


                ' Each bucket is capped at 150000, then the sum is capped again. For example, 80C
                ' 120000 + 80CCC 20000 + 80CCD(1) 30000 = 170000, which gives dTemp80C = 150000.
                If Totalamt_Sec80C > 150000 Then
                    Totalamt_Sec80C = 150000
                End If
                If Totalamt_Sec80CCC > 150000 Then
                    Totalamt_Sec80CCC = 150000
                End If
                If Totalamt_Sec80CCD1 > 150000 Then
                    Totalamt_Sec80CCD1 = 150000
                End If

                dTemp80C = Totalamt_Sec80C + Totalamt_Sec80CCC + Totalamt_Sec80CCD1
                If dTemp80C > 150000 Then
                    dTemp80C = 150000
                End If

            ElseIf gCurrentFinyear = 2014 Then
                ' In 2014 the section value is read with .ToString() instead of Convert.ToString,
                ' so a row with no section is not turned into an empty string here.
                For i As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                    Dim str As String = DgvChapterVIA80C.ChildRows.Item(i).Cells.Item("ColumnSection80C").Value.ToString()
                    Select Case str
                        Case "80C"
                            Totalamt_Sec80C = Totalamt_Sec80C + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows.Item(i).Cells.Item("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.ChildRows.Item(i).Cells.Item("ColumnDeductibleAmt80C").Value))
                        Case "80CCC"
                            Totalamt_Sec80CCC = Totalamt_Sec80CCC + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows.Item(i).Cells.Item("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.ChildRows.Item(i).Cells.Item("ColumnDeductibleAmt80C").Value))
                        Case Else
                            Totalamt_Sec80CCD1 = Totalamt_Sec80CCD1 + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows.Item(i).Cells.Item("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.ChildRows.Item(i).Cells.Item("ColumnDeductibleAmt80C").Value))
                    End Select
                Next

                ' In 2014, 80C is capped at 150000 and 80CCC and 80CCD(1) at 100000 each, then the
                ' sum at 150000. For example, 80CCC 120000 alone gives 100000.
                If Totalamt_Sec80C > 150000 Then
                    Totalamt_Sec80C = 150000
                End If
                If Totalamt_Sec80CCC > 100000 Then
                    Totalamt_Sec80CCC = 100000
                End If
                If Totalamt_Sec80CCD1 > 100000 Then
                    Totalamt_Sec80CCD1 = 100000
                End If

                dTemp80C = Totalamt_Sec80C + Totalamt_Sec80CCC + Totalamt_Sec80CCD1
                If dTemp80C > 150000 Then
                    dTemp80C = 150000
                End If

            Else
                ' Before 2014, every row is summed without regard to section, and the total is
                ' capped at 100000.
                For i As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                    dTemp80C += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows.Item(i).Cells.Item("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows.Item(i).Cells.Item("ColumnDeductibleAmt80C").Value))
                Next
                If dTemp80C > 100000 Then
                    dTemp80C = 100000
                End If
            End If

            ' The open button is re-enabled before the regime checks, which may disable it again.
            BtnOpenSection80C.Enabled = True
            ' When CmbLoadType is True, all regime checks and the write to TxtFld9I are skipped,
            ' so the field keeps its previous value.
            If CmbLoadType = False Then


                ' Under the restricted regime, any 80C-group amount above 0 raises an error. The
                ' panel is then reopened through the button, and Exit Sub leaves TxtFld9I
                ' unchanged. With no amount, the field is set to "0" and the button is disabled so
                ' the grid cannot be opened.
                If CmbIsNewResimeYesNo.SelectedIndex = 1 And gCurrentFinyear >= 2023 Then
                    If dTemp80C > 0 Then

                        Call ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, _
                                                             sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)

                        BtnOpenSection80C.Enabled = True
                        BtnOpenSection80C.PerformClick()
                        Exit Sub
                    Else
                        TxtFld9I.Text = "0"
                        BtnOpenSection80C.Enabled = False

                    End If
                ElseIf CmbIsNewResimeYesNo.SelectedIndex = 0 And gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                    If dTemp80C > 0 Then

                        Call ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, _
                                                             sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)

                        BtnOpenSection80C.Enabled = True
                        BtnOpenSection80C.PerformClick()
                        Exit Sub
                    Else
                        TxtFld9I.Text = "0"
                        BtnOpenSection80C.Enabled = False

                    End If

                Else


                    ' With rounding on, 45678.456 becomes 45678; with it off, 45678.46.
                    If roundoffsalflag = True Then
                        TxtFld9I.Text = Math.Round(dTemp80C, 0)
                    Else
                        TxtFld9I.Text = Math.Round(dTemp80C, 2)
                    End If

                End If
            End If

        Catch ex As Exception
            ' Errors, such as a deductible amount that cannot be converted to a number, are shown
            ' to the user. TxtFld9I then keeps its earlier value.
            Call ShowMessage(ex.Message, MessageBoxButtons.OK,
                                      sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by Button6 and Label42. The handler first fills in missing exemption texts and
    ''' section codes for each allowance row, then totals the amounts into TxtFld2.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click, Label42.Click
        Try
            Dim dTemp As Double


            Me.PnlAllowances.Visible = False
            For i As Integer = 0 To DGVAllowances.Rows.Count - 1
                ' A row with no exemption text defaults to the "any other exemption" entry and
                ' "Section 10".
                If IsDBNull(DGVAllowances.Rows(i).Cells("ExemptSection").Value) = True Or DGVAllowances.Rows(i).Cells("ExemptSection").Value Is Nothing Then
                    DGVAllowances.Rows(i).Cells("ExemptSection").Value = "Amount of any other exemption under section 10"
                    DGVAllowances.Rows(i).Cells("Section").Value = "Section 10"
                Else
                    ' Known exemption texts set their section code. "Any other exemption" keeps an
                    ' existing section and fills in "Section 10" only when none is set. Unknown
                    ' text clears the section to "".
                    Select Case DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString.ToUpper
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
                            If IsDBNull(DGVAllowances.Rows(i).Cells("Section").Value) = True Or DGVAllowances.Rows(i).Cells("Section").Value Is Nothing Then
                                DGVAllowances.Rows(i).Cells("Section").Value = "Section 10"
                            End If
                        Case "Other special allowances under section 10(14)".ToUpper
                            DGVAllowances.Rows(i).Cells("Section").Value = "Section 10(14)"
                        Case Else
                            DGVAllowances.Rows(i).Cells("Section").Value = ""

                    End Select


                End If
                ' A missing description gets the same default text as the exemption.
                If IsDBNull(DGVAllowances.Rows(i).Cells("AllDesc").Value) = True Or DGVAllowances.Rows(i).Cells("AllDesc").Value Is Nothing Then
                    DGVAllowances.Rows(i).Cells("AllDesc").Value = "Amount of any other exemption under section 10"
                End If

                ' A DBNull amount counts as 0 in the running total.
                dTemp = dTemp + Convert.ToDouble(IIf(IsDBNull(DGVAllowances.Rows(i).Cells("AllAmt").Value), 0, DGVAllowances.Rows(i).Cells("AllAmt").Value))


            Next

            ' Under regime115BAC from 2019, each row whose column-5 text is the 10(5) or 10(13A)
            ' exemption has its cell-8 amount taken off the total and set to 0, with one message
            ' per row. For example, a total of 50000 with an HRA row of 20000 becomes 30000. The
            ' panel is then reopened.
            If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2019 And dTemp >= 0 Then
                ' Exceptions inside this check are swallowed. TxtFld2 still receives whatever
                ' total dTemp holds when the check stops.
                Try
                    Dim ischecked As Boolean = False
                    For i As Integer = 0 To DGVAllowances.ChildRows.Count - 1

                        If Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "House rent allowance under section 10(13A)" Then

                            dTemp = dTemp - Convert.ToDouble(IIf(IsDBNull(DGVAllowances.ChildRows(i).Cells(8).Value), 0, DGVAllowances.ChildRows(i).Cells(8).Value))
                            DGVAllowances.ChildRows(i).Cells(8).Value = 0
                            ShowMessage("Not allowed for '" + Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) + "' in new Tax Regime.", MessageBoxButtons.OK,
                                                         sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            ischecked = True

                        End If
                    Next
                    If ischecked = True Then
                        BtnOpenAllowances.PerformClick()
                    End If

                Catch ex As Exception
                End Try

            End If


            ' Same rounding rule as for TxtFld9I: whole rupees when roundoffsalflag is True,
            ' otherwise two decimals.
            If roundoffsalflag = True Then
                TxtFld2.Text = Math.Round(dTemp, 0)
            Else
                TxtFld2.Text = Math.Round(dTemp, 2)
            End If


        Catch ex As Exception
            Call ShowMessage(ex.Message, MessageBoxButtons.OK,
                                     sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Handles only Label47. Every other-deduction row is summed into TxtFld9II, with no cap, no
    ''' regime check and no rounding.
    ''' </summary>
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Label47.Click
        Try
            Dim dTemp As Double

            Me.PnlChapterVIAOthers.Visible = False
            For i As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1

                ' DBNull counts as 0. For example, rows of 1500.5 and 2000 give "3500.5".
                dTemp = dTemp + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value))
            Next
            TxtFld9II.Text = dTemp.ToString

        Catch ex As Exception
            Call ShowMessage(ex.Message, MessageBoxButtons.OK,
                                            sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


End Class
