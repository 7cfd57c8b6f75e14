' Handles the form's deduction and allowance panels. Each open handler hides the other panels,
' shows its own, binds its grid to a table of SalaryObject.DSSalary and maps the designer columns
' to table fields. Each OK handler hides its panel, totals the grid's amount column into a text
' box, and applies caps that depend on gCurrentFinyear and on whether the new regime
' (SalaryObject.regime115BAC) is on. The flag fetchingdata, set while data is loading, turns off
' warnings and the TDS refresh. Option Compare Text makes every string comparison in this file
' ignore case, so a section code of "80c" matches "80C".
Option Compare Text

Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs from Label45, from BtnOKChapVIA80c, and directly from Button10_Click. It sorts the 80C
    ''' grid's DeductibleAmt values into three buckets by Section, caps them for the year, and
    ''' writes the total to TxtFld9I. Every exception is swallowed, so a bad cell leaves TxtFld9I as
    ''' it was.
    ''' </summary>
    Private Sub Label45_Click(sender As System.Object, e As System.EventArgs) Handles Label45.Click, BtnOKChapVIA80c.Click
        ' Starts at 0, and each year band below sets it before it is used.
        Dim TotDed As Double
        Dim DedSecC As Double = 0
        Dim DedSecCCC As Double = 0
        Dim DedSecCCD As Double = 0
        Try
            PnlChapVIA80C.Visible = False
            ' There are three year bands. From 2015 on, caps are per section and Rs. 150000
            ' overall. For 2014, 80CCC and the other sections get a lower per-bucket cap. Before
            ' 2014, all rows are pooled under a single Rs. 100000 cap.
            If gCurrentFinyear >= 2015 Then
                For Ctr = 0 To DgvChapterVIA80C.RowCount - 1
                    ' A row whose Section value is Nothing gives "" and matches no section.
                    Dim Section80C As String = Convert.ToString(DgvChapterVIA80C.ChildRows(Ctr).Cells("ColumnSection80C").Value)
                    Select Case Section80C
                        Case "80C"
                            DedSecC += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(Ctr).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.ChildRows(Ctr).Cells("ColumnDeductibleAmt80C").Value))
                        Case "80CCC"
                            DedSecCCC += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(Ctr).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.ChildRows(Ctr).Cells("ColumnDeductibleAmt80C").Value))
                        ' Every other Section value lands here, including an empty one from a
                        ' Nothing cell, and counts toward DedSecCCD.
                        Case Else
                            DedSecCCD += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(Ctr).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.ChildRows(Ctr).Cells("ColumnDeductibleAmt80C").Value))
                    End Select
                Next
                ' The combined check runs only from 2018 on and not while loading. For example,
                ' 80C 120000 plus 80CCD 50000 gives 170000, which raises the message and reopens
                ' the panel so it can be edited. The total is still capped below either way.
                If gCurrentFinyear >= 2018 And fetchingdata = False Then
                    If (DedSecC + DedSecCCC + DedSecCCD) > 150000 Then
                        ShowMessage("As per section 80CCE, total deduction allowed under section 80C, 80CCC and 80CCD(1) should not exceed Rs. 150000." & vbNewLine & "Please correct deductible amount before saving.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        PnlChapVIA80C.Visible = True
                    End If
                Else
                    ' For 2015 to 2017, or while loading, the panel simply stays hidden, as it was
                    ' set at the top.
                    PnlChapVIA80C.Visible = False
                End If
                ' Each bucket is capped first, then the sum is capped. For example, 80C 160000 and
                ' 80CCC 20000 become 150000 + 20000 = 170000, which is cut to 150000.
                If DedSecC > 150000.0 Then DedSecC = 150000
                If DedSecCCC > 150000.0 Then DedSecCCC = 150000
                If DedSecCCD > 150000.0 Then DedSecCCD = 150000
                TotDed = DedSecC + DedSecCCC + DedSecCCD
                If TotDed > 150000 Then TotDed = 150000
            ElseIf gCurrentFinyear = 2014 Then
                For Ctr = 0 To DgvChapterVIA80C.RowCount - 1
                    Dim Section80C As String = Convert.ToString(DgvChapterVIA80C.ChildRows(Ctr).Cells("ColumnSection80C").Value)
                    Select Case Section80C
                        Case "80C"
                            DedSecC += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(Ctr).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.ChildRows(Ctr).Cells("ColumnDeductibleAmt80C").Value))
                        Case "80CCC"
                            DedSecCCC += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(Ctr).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.ChildRows(Ctr).Cells("ColumnDeductibleAmt80C").Value))
                        Case Else
                            DedSecCCD += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(Ctr).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.ChildRows(Ctr).Cells("ColumnDeductibleAmt80C").Value))
                    End Select
                Next
                ' In 2014 the 80CCC and other buckets are capped at 100000 each. For example,
                ' 80CCC 120000 becomes 100000, and then 80C 90000 + 100000 = 190000 is cut to
                ' 150000.
                If DedSecC > 150000.0 Then DedSecC = 150000
                If DedSecCCC > 100000.0 Then DedSecCCC = 100000
                If DedSecCCD > 100000.0 Then DedSecCCD = 100000
                TotDed = DedSecC + DedSecCCC + DedSecCCD
                If TotDed > 150000 Then TotDed = 150000
            Else
                ' This band reads Rows rather than ChildRows and ignores Section. Every row is
                ' pooled and capped at 100000.
                Dim Totded81006 As Double
                For i = 0 To DgvChapterVIA80C.Rows.Count - 1
                    Totded81006 += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value) = True, 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                Next
                If Totded81006 > 100000 Then Totded81006 = 100000
                TotDed = Totded81006
            End If

            ' Under the new regime from 2020, any positive total is refused. The error is shown,
            ' the 80C panel is reopened through its button, and the method exits before TxtFld9I
            ' is written. While loading, this check is skipped and the Else branch writes the
            ' rounded total.
            If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 And fetchingdata = False Then
                If TotDed > 0 Then
                    ShowMessage("In case of new tax regime deduction under sections 80CCD(2), 80CCH(2) and 80JJAA are deductible, other deduction of Chapter VI/A are not considered.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    ' The button is enabled before PerformClick because the zero-total branch
                    ' below disables it on an earlier run.
                    BtnOpenSection80C.Enabled = True
                    BtnOpenSection80C.PerformClick()
                    Exit Sub
                Else
                    ' With a zero total under the new regime, the field is forced to 0 and the
                    ' panel's button is locked.
                    TxtFld9I.Text = 0
                    BtnOpenSection80C.Enabled = False
                End If
            Else
                ' roundoffsalflag picks whole rupees or two decimals. Math.Round uses banker's
                ' rounding by default, so 1234.5 becomes 1234 and 1235.5 becomes 1236.
                If roundoffsalflag = True Then
                    TxtFld9I.Text = Math.Round(TotDed, 0)
                Else
                    TxtFld9I.Text = Math.Round(TotDed, 2)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs from Button6 and Label42. It normalises each allowance row's ExemptSection, Section and
    ''' AllDesc, sums AllAmt into TotBuilt, strips travel and HRA amounts under the new regime,
    ''' writes TxtFld2, and then calls UpdateSalaryData.
    ''' </summary>
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click, Label42.Click
        Dim TotBuilt As Double
        Try
            pnlGratuity.Visible = False
            PnlAllowances.Visible = False
            For Ctr = 0 To DGVAllowances.Rows.Count - 1
                ' A row with no ExemptSection is treated as the catch-all "other exemption" entry,
                ' and its Section is overwritten with "Section 10".
                If IsDBNull(DGVAllowances.Rows(Ctr).Cells("ExemptSection").Value) = True Or DGVAllowances.Rows(Ctr).Cells("ExemptSection").Value Is Nothing Then
                    DGVAllowances.Rows(Ctr).Cells("ExemptSection").Value = "Amount of any other exemption under section 10"
                    DGVAllowances.Rows(Ctr).Cells("Section").Value = "Section 10"
                Else
                    ' Each Case literal is uppercased the same way, so a stored description
                    ' matches whatever its casing.
                    Dim ExemptSection As String = DGVAllowances.Rows(Ctr).Cells("ExemptSection").Value.ToString.ToUpper
                    Select Case ExemptSection
                        Case "Travel concession or assistance under section 10(5)".ToUpper
                            DGVAllowances.Rows(Ctr).Cells("Section").Value = "Section 10(5)"
                        Case "Death cum retirement gratuity under section 10(10)".ToUpper
                            DGVAllowances.Rows(Ctr).Cells("Section").Value = "Section 10(10)"
                        Case "Commuted value of pension under section 10(10A)".ToUpper
                            DGVAllowances.Rows(Ctr).Cells("Section").Value = "Section 10(10A)"
                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                            DGVAllowances.Rows(Ctr).Cells("Section").Value = "Section 10(10AA)"
                        Case "House rent allowance under section 10(13A)".ToUpper
                            DGVAllowances.Rows(Ctr).Cells("Section").Value = "Section 10(13A)"
                        ' Only the catch-all entry keeps a user-typed Section, filling in "Section
                        ' 10" when it is blank. The listed entries always get their fixed section.
                        Case "Amount of any other exemption under section 10".ToUpper
                            If IsDBNull(DGVAllowances.Rows(Ctr).Cells("Section").Value) = True Or DGVAllowances.Rows(Ctr).Cells("Section").Value Is Nothing Then
                                DGVAllowances.Rows(Ctr).Cells("Section").Value = "Section 10"
                            End If
                        Case "Other special allowances under section 10(14)".ToUpper
                            DGVAllowances.Rows(Ctr).Cells("Section").Value = "Section 10(14)"
                        ' A description outside the known list gets an empty Section.
                        Case Else
                            DGVAllowances.Rows(Ctr).Cells("Section").Value = ""
                    End Select
                End If
                If IsDBNull(DGVAllowances.Rows(Ctr).Cells("AllDesc").Value) = True Or DGVAllowances.Rows(Ctr).Cells("AllDesc").Value Is Nothing Then DGVAllowances.Rows(Ctr).Cells("AllDesc").Value = "Amount of any other exemption under section 10"
                ' TotBuilt is summed before the new-regime zeroing below, which takes the zeroed
                ' amounts off it again.
                TotBuilt += Convert.ToDouble(IIf(IsDBNull(DGVAllowances.Rows(Ctr).Cells("AllAmt").Value) = True, 0, DGVAllowances.Rows(Ctr).Cells("AllAmt").Value))
            Next

            ' These are reset on every run so that only this run's rejected rows set the flag and
            ' add messages.
            openAllowance = False
            messagesList.Clear()
            ' From 2019, under the new regime, rows whose sixth cell is the travel or HRA text are
            ' zeroed in the eighth cell, and that amount is taken back off TotBuilt. For example,
            ' a total of 80000 that includes HRA 50000 becomes 30000. These lookups go by cell
            ' index, not column name, so reordering the grid's columns changes what is read.
            If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2019 And TotBuilt >= 0 Then
                Try
                    For i = 0 To DGVAllowances.ChildRows.Count - 1
                        If Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                            TotBuilt -= Convert.ToDouble(IIf(IsDBNull(DGVAllowances.ChildRows(i).Cells(8).Value), 0, DGVAllowances.ChildRows(i).Cells(8).Value))
                            DGVAllowances.ChildRows(i).Cells(8).Value = 0
                            openAllowance = True
                            messagesList.Add("Not allowed for '" & Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) & "' in new Tax Regime.")
                        End If
                    Next
                    ' Reopening the panel shows the user the rows that were just zeroed.
                    If openAllowance = True Then
                        BtnOpenAllowances.PerformClick()
                    End If
                Catch ex As Exception
                End Try
            End If

            ' From 2020, under the new regime, both fields are zeroed. Both are in
            ' TxtFld1a_TextChanged's list, so this triggers TaxCalReset.
            If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
                TxtFld4c.Text = 0
                TxtFld4b.Text = 0
            End If

            ' Writing TxtFld2 also fires TxtFld1a_TextChanged and so TaxCalReset, before
            ' UpdateSalaryData runs.
            If roundoffsalflag = True Then
                TxtFld2.Text = Math.Round(TotBuilt, 0)
            Else
                TxtFld2.Text = Math.Round(TotBuilt, 2)
            End If

            UpdateSalaryData()

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Handles only Label47. It sums the other-sections grid's DeductibleAmt into TxtFld9II with no
    ''' cap or rounding. It then reruns Button11_Click and the 80C handler, so 80C warnings or the
    ''' new-regime refusal can appear after this panel closes.
    ''' </summary>
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Label47.Click
        Dim TotalDeduction As Double
        Try
            PnlChapterVIAOthers.Visible = False
            For Ctr = 0 To DgvChapterVIAOthers.Rows.Count - 1
                TotalDeduction += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(Ctr).Cells("ColumnDeductibleAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(Ctr).Cells("ColumnDeductibleAmtOther").Value))
            Next
            ' Double.ToString uses the current culture's format, with no fixed number of decimals.
            TxtFld9II.Text = TotalDeduction.ToString
            Button11_Click(Button11, New EventArgs)
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Places the other-sections panel at a fixed spot and binds it to SalaryDeductionOthers.
    ''' Because AutoGenerateColumns is off, only the designer's columns appear, each tied to a table
    ''' field by its FieldName. Key columns and Section stay hidden.
    ''' </summary>
    Private Sub BtnOpenSectionOthers_Click(sender As System.Object, e As System.EventArgs) Handles BtnOpenSectionOthers.Click
        Try
            pnlGratuity.Visible = False
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = False
            PnlChapterVIAOthers.Visible = True
            PnlChapterVIAOthers.Top = 280
            PnlChapterVIAOthers.Size = New Size(800, 204)
            PnlChapterVIAOthers.Left = 0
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
            DgvChapterVIAOthers.Columns("ColumnDescriptionOther").Width = 430
            PnlChapterVIAOthers.BringToFront()
            DgvChapterVIAOthers.Select()
            DgvChapterVIAOthers.Focus()

        Catch ex As Exception
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Opens the allowance panel just below its own button, binds EmployeeAllowances, and hides the
    ''' key and year columns.
    ''' </summary>
    Private Sub BtnOpenAllowances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenAllowances.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlChapVIA80C.Visible = False
            pnlGratuity.Visible = False
            PnlAllowances.Visible = True
            PnlAllowances.BringToFront()
            PnlAllowances.Top = BtnOpenAllowances.Top + BtnOpenAllowances.Height
            PnlAllowances.Left = 0
            PnlAllowances.Size = New Size(800, 200)
            DGVAllowances.AutoGenerateColumns = False
            DGVAllowances.DataSource = SalaryObject.DSSalary.Tables("EmployeeAllowances")

            DGVAllowances.Columns("RecordFlag").IsVisible = False
            DGVAllowances.Columns("Orgid").IsVisible = False
            DGVAllowances.Columns("Salaryid").IsVisible = False
            DGVAllowances.Columns("Rowid").IsVisible = False
            DGVAllowances.Columns("FinYear").IsVisible = False

            DGVAllowances.Columns("RecordFlag").FieldName = "RecordFlag"
            DGVAllowances.Columns("Orgid").FieldName = "Orgid"
            DGVAllowances.Columns("Salaryid").FieldName = "SalaryId"
            DGVAllowances.Columns("Rowid").FieldName = "RowID"
            DGVAllowances.Columns("FinYear").FieldName = "FinYear"

            DGVAllowances.Columns("ExemptSection").FieldName = "ExemptSection"
            DGVAllowances.Columns("Section").FieldName = "Section"
            DGVAllowances.Columns("AllDesc").FieldName = "AllDesc"
            DGVAllowances.Columns("AllAmt").FieldName = "AllAmt"

            DGVAllowances.Columns("ExemptSection").Width = 350
            DGVAllowances.Columns("Section").Width = 150
            DGVAllowances.Columns("AllDesc").Width = 300
            DGVAllowances.Columns("AllAmt").Width = 150

            ' The cast assumes AllAmt is a decimal column. A Minimum of 0 keeps the editor from
            ' taking negative amounts, and the spin buttons are hidden.
            CType(DGVAllowances.Columns("AllAmt"), Telerik.WinControls.UI.GridViewDecimalColumn).ShowUpDownButtons = False
            CType(DGVAllowances.Columns("AllAmt"), Telerik.WinControls.UI.GridViewDecimalColumn).Minimum = 0
            CType(DGVAllowances.Columns("AllAmt"), Telerik.WinControls.UI.GridViewDecimalColumn).TextAlignment = ContentAlignment.MiddleRight
            ' Only the catch-all entry lets the user edit Section and AllDesc. On other rows they
            ' stay locked, because Button6_Click derives Section from ExemptSection. A row whose
            ' ExemptSection is Nothing makes ToString throw, which the Catch reports as the load
            ' error.
            If DGVAllowances.RowCount > 0 Then
                For ct = 0 To DGVAllowances.RowCount - 1
                    If DGVAllowances.Rows(ct).Cells("ExemptSection").Value.ToString = "Amount of any other exemption under section 10" Then
                        DGVAllowances.Rows(ct).Cells("Section").ReadOnly = False
                        DGVAllowances.Rows(ct).Cells("AllDesc").ReadOnly = False
                    Else
                        DGVAllowances.Rows(ct).Cells("Section").ReadOnly = True
                        DGVAllowances.Rows(ct).Cells("AllDesc").ReadOnly = True
                    End If
                Next
            End If
            DGVAllowances.Select()
            DGVAllowances.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Allowance Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Handles BtnOpenSection80C, which is also triggered by PerformClick when the 80C handler
    ''' refuses a new-regime total. It binds SalaryDeduction80C and, unlike the other-sections
    ''' panel, leaves the Section column visible so each row's section can be set.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles BtnOpenSection80C.Click
        Try

            PnlChapterVIAOthers.Visible = False
            pnlGratuity.Visible = False
            PnlAllowances.Visible = False
            PnlChapVIA80C.Visible = True
            PnlChapVIA80C.Top = 300
            PnlChapVIA80C.Size = New Size(800, 204)
            PnlChapVIA80C.Left = 0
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
            DgvChapterVIA80C.Columns("ColumnDescription80C").Width = 330
            PnlChapVIA80C.BringToFront()
            DgvChapterVIA80C.Select()
            DgvChapterVIA80C.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


    Private Sub TxtFld7_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld7.KeyPress
        ' Only TxtFld7's key presses are routed through DecimalValidWithMinus.
        DecimalValidWithMinus(sender, e)
    End Sub

    Private Sub TxtFld1b_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFld1b.KeyUp
    End Sub

    ''' <summary>
    ''' Public and shared by every listed text box, so any change to those fields calls TaxCalReset.
    ''' A change to TxtFld11 also refreshes TDS details, except while data is loading. TxtFld9I and
    ''' TxtFld9II are not in the list, so the deduction totals written above do not trigger a reset
    ''' by themselves.
    ''' </summary>
    Public Sub TxtFld1a_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld1b.TextChanged, TxtFld2.TextChanged, TxtFld4b.TextChanged, TxtFld4c.TextChanged, TxtFld6.TextChanged, TxtFld7.TextChanged, TxtFld8.TextChanged, TxtFld12.TextChanged, TxtFld11.TextChanged, TxtFld10.TextChanged, TxtFld1c.TextChanged, TxtFld13III.TextChanged, TxtSHEC.TextChanged, TxtEcess.TextChanged, TxtSurcharge.TextChanged, txtTaxDed.TextChanged, txtTaxSal.TextChanged, TxtFld337A.TextChanged, txtOtherSource1922B.TextChanged, RadTextBox1.TextChanged, txtHPIncome.TextChanged, TxtFld1a.TextChanged, TxtFld388A.TextChanged
        TaxCalReset()
        If sender Is TxtFld11 Then
            If fetchingdata = False Then
                UpdateTDSDetails()
            End If
        End If

    End Sub

End Class
