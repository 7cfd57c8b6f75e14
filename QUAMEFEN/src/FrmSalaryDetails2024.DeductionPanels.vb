' Manages three pop-up grid panels on the salary form: section 80C-group deductions, other Chapter
' VI-A deductions, and section 10 allowances. Each open handler hides the other two panels, binds
' its grid to a table of SalaryObject.DSSalary, maps designer columns by FieldName and brings the
' panel forward. Each close handler hides its panel, totals the grid with caps or new-regime rules
' that depend on gCurrentFinyear, and writes the total into TxtFld9I, TxtFld2 or TxtFld9II.
' Closing the other-deductions panel also reruns Button11_Click and the 80C close handler. Option
' Compare Text makes every "=" and Select Case string match here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Runtime.CompilerServices
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Handles closing the 80C panel. It splits DeductibleAmt into 80C, 80CCC and a catch-all
    ''' bucket, applies caps chosen by financial year, and writes the capped total to TxtFld9I. Any
    ''' exception is caught with no message, so TxtFld9I keeps whatever it held before.
    ''' </summary>
    Private Sub Label45_Click(sender As Object, e As EventArgs) Handles Label45.Click, BtnOKChapVIA80c.Click
        Try
            Dim x As Double
            Dim C80 As Double
            Dim C80CCC As Double
            Dim C80CCDEmp As Double

            ' The panel is hidden first; the 80CCE check below may make it visible again so the
            ' user can correct amounts.
            PnlChapVIA80C.Visible = False
            If gCurrentFinyear >= 2015 Then
                For i As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                    ' Convert.ToString turns a null section into an empty string, so rows with no
                    ' section, and any section other than 80C or 80CCC, fall into C80CCDEmp.
                    Select Case Convert.ToString(DgvChapterVIA80C.ChildRows(i).Cells("ColumnSection80C").Value)
                        Case "80C"
                            C80 = C80 + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value),
                        0, DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value))
                        Case "80CCC"
                            C80CCC = C80CCC + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value),
                        0, DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value))
                        Case Else
                            C80CCDEmp = C80CCDEmp + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value),
                        0, DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value))
                    End Select
                Next
                ' From 2018, and only when the user is editing rather than data being loaded, a
                ' combined total over 150000 shows a warning and reopens the panel. The caps below
                ' still run, so TxtFld9I gets the capped value either way.
                If gCurrentFinyear >= 2018 And fetchingdata = False Then
                    If C80 + C80CCC + C80CCDEmp > 150000 Then
                        ShowMessage("As per section 80CCE, total deduction allowed under section 80C, 80CCC and 80CCD(1) should not exceed Rs. 150000." & vbCrLf &
                            "Please correct deductible amount before saving.", MessageBoxButtons.OK, sProdName,
                                        MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        PnlChapVIA80C.Visible = True
                    End If
                Else
                    ' For years 2015 to 2017, or while loading, no warning is shown and the panel
                    ' stays hidden.
                    PnlChapVIA80C.Visible = False
                End If
                'Sep 2 changes
                If C80 > 150000 Then C80 = 150000
                ' Each bucket is capped at 150000, then the sum is capped again. Example: 120000 +
                ' 20000 + 30000 = 170000, giving x = 150000.
                If C80CCC > 150000 Then C80CCC = 150000
                If C80CCDEmp > 150000 Then C80CCDEmp = 150000
                x = C80 + C80CCC + C80CCDEmp
                If x > 150000 Then
                    x = 150000
                End If
                'end
            ElseIf gCurrentFinyear = 2014 Then
                ' For 2014 rows are bucketed the same way, but no 80CCE warning is shown.
                For i As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                    Select Case Convert.ToString(DgvChapterVIA80C.ChildRows(i).Cells("ColumnSection80C").Value)
                        Case "80C"
                            C80 = C80 + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value),
                        0, DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value))
                        Case "80CCC"
                            C80CCC = C80CCC + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value),
                        0, DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value))
                        Case Else
                            C80CCDEmp = C80CCDEmp + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value),
                        0, DgvChapterVIA80C.ChildRows(i).Cells("ColumnDeductibleAmt80C").Value))
                    End Select
                Next

                'Sep 2 changes
                If C80 > 150000 Then C80 = 150000
                ' In 2014, 80CCC and the catch-all bucket are each capped at 100000 before the
                ' combined cap of 150000. Example: 60000 + 120000 (capped to 100000) + 0 = 160000,
                ' giving x = 150000.
                If C80CCC > 100000 Then C80CCC = 100000
                If C80CCDEmp > 100000 Then C80CCDEmp = 100000
                x = C80 + C80CCC + C80CCDEmp
                If x > 150000 Then x = 150000
            Else
                ' Before 2014, every row counts regardless of section, and the single total is
                ' capped at 100000. This loop walks Rows, while the loops above walk ChildRows.
                For i As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                    x = x + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value),
                        0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                Next
                If x > 100000 Then x = 100000
            End If

            'condition added for deduction of chapter 6A in newRegime
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2020 And fetchingdata = False Then
                ' This check runs under the section 115BAC regime from 2020, and only outside data
                ' loading. Any positive capped total is refused: a message is shown, the panel is
                ' reopened through Button5_Click, and Exit Sub leaves TxtFld9I as it was. A zero
                ' total writes "0" and disables the open button.
                If (x > 0) Then

                    ShowMessage("In case of new tax regime deduction under sections 80CCD(2), 80CCH(2) and 80JJAA are deductible, other deduction of Chapter VI/A are not considered.",
                                               MessageBoxButtons.OK, sProdName,
                                                         MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    BtnOpenSection80C.Enabled = True
                    BtnOpenSection80C.PerformClick()
                    Exit Sub
                Else
                    TxtFld9I.Text = "0"
                    BtnOpenSection80C.Enabled = False
                End If
            Else
                ' roundoffsalflag chooses whole units or two decimals. Example: 12345.678 becomes
                ' "12346" or "12345.68". This branch also covers the new regime while data is
                ' loading, so stored totals are shown unchanged.
                If roundoffsalflag = True Then
                    TxtFld9I.Text = Math.Round(x, 0)
                Else
                    TxtFld9I.Text = Math.Round(x, 2)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles closing the allowances panel. It fills in missing ExemptSection, Section and AllDesc
    ''' values, totals AllAmt into TxtFld2, removes the new-regime disallowed rows, then calls
    ''' UpdateSalaryData.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click, Label42.Click

        Try
            Dim x As Double
            Dim k As Integer
            PnlAllowances.Visible = False
            For k = 0 To DGVAllowances.Rows.Count - 1
                ' Or evaluates both tests; a blank exemption defaults to the catch-all section 10
                ' text, and the Section label is set to match.
                If IsDBNull(DGVAllowances.Rows(k).Cells("ExemptSection").Value) = True Or
                    DGVAllowances.Rows(k).Cells("ExemptSection").Value Is Nothing Then
                    DGVAllowances.Rows(k).Cells("ExemptSection").Value = "Amount of any other exemption under section 10"
                    DGVAllowances.Rows(k).Cells("Section").Value = "Section 10"
                Else
                    ' Both sides are upper-cased, so the match ignores case. Each known exemption
                    ' text forces its fixed Section label. Unknown text clears Section.
                    Select Case DGVAllowances.Rows(k).Cells("ExemptSection").Value.ToString.ToUpper
                        Case "Travel concession or assistance under section 10(5)".ToUpper
                            DGVAllowances.Rows(k).Cells("Section").Value = "Section 10(5)"
                        Case "Death cum retirement gratuity under section 10(10)".ToUpper
                            DGVAllowances.Rows(k).Cells("Section").Value = "Section 10(10)"
                        Case "Commuted value of pension under section 10(10A)".ToUpper
                            DGVAllowances.Rows(k).Cells("Section").Value = "Section 10(10A)"
                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                            DGVAllowances.Rows(k).Cells("Section").Value = "Section 10(10AA)"
                        Case "House rent allowance under section 10(13A)".ToUpper
                            DGVAllowances.Rows(k).Cells("Section").Value = "Section 10(13A)"
                        ' For the catch-all exemption, a Section the user typed is kept; it is
                        ' filled in only when empty.
                        Case "Amount of any other exemption under section 10".ToUpper
                            If IsDBNull(DGVAllowances.Rows(k).Cells("Section").Value) = True Or
                            DGVAllowances.Rows(k).Cells("Section").Value Is Nothing Then
                                DGVAllowances.Rows(k).Cells("Section").Value = "Section 10"
                            End If
                        Case "Other special allowances under section 10(14)".ToUpper
                            DGVAllowances.Rows(k).Cells("Section").Value = "Section 10(14)"
                        Case Else
                            DGVAllowances.Rows(k).Cells("Section").Value = ""
                    End Select
                End If
                ' AllDesc also defaults to the catch-all text, so every row leaves this loop with
                ' a description.
                If IsDBNull(DGVAllowances.Rows(k).Cells("AllDesc").Value) = True Or
                            DGVAllowances.Rows(k).Cells("AllDesc").Value Is Nothing Then
                    DGVAllowances.Rows(k).Cells("AllDesc").Value = "Amount of any other exemption under section 10"
                End If
                ' DBNull amounts count as zero. The new-regime loop below takes off the rows it zeroes.
                x = x + Convert.ToDouble(IIf(IsDBNull(DGVAllowances.Rows(k).Cells("AllAmt").Value), 0,
                            DGVAllowances.Rows(k).Cells("AllAmt").Value))
            Next
            ' openAllowance and messagesList are reset on every close, so they describe only the
            ' rows zeroed by this pass.
            openAllowance = False
            messagesList.Clear()
            ' From 2019 under the new regime, rows whose cell 5 text is exactly the travel
            ' concession or HRA exemption have their cell 8 amount subtracted from x. That cell is
            ' then set to 0 and a message is queued for each row. Example: HRA 60000 plus other
            ' 10000 gives a total of 70000, which drops to 10000.
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2019 And x >= 0 Then
                ' This inner Try swallows its own errors, so TxtFld2 is still written with
                ' whatever x holds at that point.
                Try
                    For k = 0 To DGVAllowances.ChildRows.Count - 1
                        If (Convert.ToString(DGVAllowances.ChildRows(k).Cells(5).Value) =
                            "Travel concession or assistance under section 10(5)" Or
                            Convert.ToString(DGVAllowances.ChildRows(k).Cells(5).Value) =
                            "House rent allowance under section 10(13A)") Then
                            x -= Convert.ToDouble(IIf(IsDBNull(DGVAllowances.ChildRows(k).Cells(8).Value), 0, DGVAllowances.ChildRows(k).Cells(8).Value))
                            DGVAllowances.ChildRows(k).Cells(8).Value = 0
                            openAllowance = True
                            messagesList.Add("Not allowed for '" & Convert.ToString(DGVAllowances.ChildRows(k).Cells(5).Value) & "' in new Tax Regime.")
                        End If
                    Next
                    If openAllowance = True Then
                        ' Reopening the panel shows the user the rows that were just zeroed.
                        BtnOpenAllowances.PerformClick()
                    End If
                Catch ex As Exception

                End Try

            End If
            ' From 2020 the new regime also forces TxtFld4b and TxtFld4c to "0". Each of these
            ' writes raises the shared TextChanged handler, which calls TaxCalReset.
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
                TxtFld4c.Text = "0"
                TxtFld4b.Text = "0"
            End If

            ' Rounding follows the same roundoffsalflag rule as TxtFld9I; writing TxtFld2 also
            ' triggers TaxCalReset through the shared TextChanged handler.
            If roundoffsalflag = True Then
                TxtFld2.Text = Math.Round(x, 0)
            Else
                TxtFld2.Text = Math.Round(x, 2)
            End If
            ' UpdateSalaryData runs only after TxtFld2, TxtFld4b and TxtFld4c hold their new
            ' values.
            UpdateSalaryData()
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error,
                        MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Handles closing the other-deductions panel. It totals DeductibleAmt with no cap and no
    ''' rounding, then reruns two other recalculations.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Label47.Click

        Try
            Dim x As Double
            PnlChapterVIAOthers.Visible = False
            For i As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
                x = x + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value))
            Next
            ' x.ToString uses default formatting, unlike the rounded totals written by the other
            ' two close handlers.
            TxtFld9II.Text = x.ToString
            ' Button11_Click runs first. Then the 80C close handler runs, which repeats the 80C
            ' caps and the new-regime check, and may reopen the 80C panel.
            Button11_Click(Button11, New EventArgs)
            Label45_Click(BtnOKChapVIA80c, New EventArgs)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error,
                        MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the other-deductions panel at a fixed position and binds it to SalaryDeductionOthers.
    ''' It hides the other two panels so only one grid is shown at a time.
    ''' </summary>
    Private Sub BtnOpenSectionOthers_Click(sender As Object, e As EventArgs) Handles BtnOpenSectionOthers.Click
        Try
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = False
            PnlChapterVIAOthers.Visible = True
            PnlChapterVIAOthers.Top = 280
            PnlChapterVIAOthers.Size = New Size(800, 204)
            PnlChapterVIAOthers.Left = 0
            ' AutoGenerateColumns is turned off before binding, so only the designer columns
            ' appear; the FieldName settings below link them to the table.
            DgvChapterVIAOthers.AutoGenerateColumns = False
            DgvChapterVIAOthers.DataSource = SalaryObject.DSSalary.Tables("SalaryDeductionOthers")

            'hide columns
            CType(DgvChapterVIAOthers.Columns("ColumnOrgidOther"), GridViewColumn).IsVisible = False
            CType(DgvChapterVIAOthers.Columns("ColumnSalaryidOther"), GridViewColumn).IsVisible = False
            CType(DgvChapterVIAOthers.Columns("ColumnRowidOther"), GridViewColumn).IsVisible = False
            CType(DgvChapterVIAOthers.Columns("ColumnSectionOther"), GridViewColumn).IsVisible = False

            ' These field names must match the column names of the bound table for the cells to
            ' show data.
            CType(DgvChapterVIAOthers.Columns("ColumnOrgidOther"), GridViewColumn).FieldName = "Orgid"
            CType(DgvChapterVIAOthers.Columns("ColumnSalaryidOther"), GridViewColumn).FieldName = "SalaryId"
            CType(DgvChapterVIAOthers.Columns("ColumnRowidOther"), GridViewColumn).FieldName = "RowID"

            CType(DgvChapterVIAOthers.Columns("ColumnGrossAmtOther"), GridViewColumn).FieldName = "GrossAmt"
            CType(DgvChapterVIAOthers.Columns("ColumnDeductibleAmtOther"), GridViewColumn).FieldName = "DeductibleAmt"
            CType(DgvChapterVIAOthers.Columns("ColumnQualifyingAmtOther"), GridViewColumn).FieldName = "QualifyingAmt"
            CType(DgvChapterVIAOthers.Columns("ColumnSectionOther"), GridViewColumn).FieldName = "Section"
            CType(DgvChapterVIAOthers.Columns("ColumnDescriptionOther"), GridViewColumn).FieldName = "Description"
            CType(DgvChapterVIAOthers.Columns("ColumnDescriptionOther"), GridViewColumn).Width = 430

            PnlChapterVIAOthers.BringToFront()
            DgvChapterVIAOthers.Select()
            DgvChapterVIAOthers.Focus()
        Catch ex As Exception
            ' The exception text is dropped; the user sees only this generic message.
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName,
                        MessageBoxIcon.Error,
                        MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the allowances panel just below its open button and binds it to EmployeeAllowances.
    ''' The amount column is limited to non-negative values with no spin buttons.
    ''' </summary>
    Private Sub BtnOpenAllowances_Click(sender As Object, e As EventArgs) Handles BtnOpenAllowances.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = True
            PnlAllowances.BringToFront()
            PnlAllowances.Top = BtnOpenAllowances.Top + BtnOpenAllowances.Height
            PnlAllowances.Left = 0
            PnlAllowances.Size = New Size(800, 200)
            DGVAllowances.AutoGenerateColumns = False
            DGVAllowances.DataSource = SalaryObject.DSSalary.Tables("EmployeeAllowances")

            CType(DGVAllowances.Columns("RecordFlag"), GridViewColumn).IsVisible = False
            CType(DGVAllowances.Columns("Orgid"), GridViewColumn).IsVisible = False
            CType(DGVAllowances.Columns("Salaryid"), GridViewColumn).IsVisible = False
            CType(DGVAllowances.Columns("Rowid"), GridViewColumn).IsVisible = False
            CType(DGVAllowances.Columns("FinYear"), GridViewColumn).IsVisible = False


            CType(DGVAllowances.Columns("RecordFlag"), GridViewColumn).FieldName = "RecordFlag"
            CType(DGVAllowances.Columns("Orgid"), GridViewColumn).FieldName = "Orgid"
            CType(DGVAllowances.Columns("Salaryid"), GridViewColumn).FieldName = "SalaryId"
            CType(DGVAllowances.Columns("Rowid"), GridViewColumn).FieldName = "RowID"

            CType(DGVAllowances.Columns("FinYear"), GridViewColumn).FieldName = "FinYear"

            CType(DGVAllowances.Columns("ExemptSection"), GridViewColumn).FieldName = "ExemptSection"
            CType(DGVAllowances.Columns("Section"), GridViewColumn).FieldName = "Section"
            CType(DGVAllowances.Columns("AllDesc"), GridViewColumn).FieldName = "AllDesc"
            CType(DGVAllowances.Columns("AllAmt"), GridViewColumn).FieldName = "AllAmt"

            CType(DGVAllowances.Columns("ExemptSection"), GridViewColumn).Width = 350
            CType(DGVAllowances.Columns("Section"), GridViewColumn).Width = 150
            CType(DGVAllowances.Columns("AllDesc"), GridViewColumn).Width = 300
            CType(DGVAllowances.Columns("AllAmt"), GridViewColumn).Width = 150
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).ShowUpDownButtons = False
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).Minimum = 0
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).TextAlignment = ContentAlignment.MiddleRight

            ' Only rows with the catch-all section 10 exemption let the user edit Section and
            ' AllDesc. For every other row, those cells are read-only because the close handler
            ' sets Section from the exemption text.
            If (DGVAllowances.RowCount > 0) Then
                For i As Integer = 0 To DGVAllowances.RowCount - 1
                    If DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString = "Amount of any other exemption under section 10" Then
                        DGVAllowances.Rows(i).Cells("Section").ReadOnly = False
                        DGVAllowances.Rows(i).Cells("AllDesc").ReadOnly = False
                    Else
                        DGVAllowances.Rows(i).Cells("Section").ReadOnly = True
                        DGVAllowances.Rows(i).Cells("AllDesc").ReadOnly = True
                    End If
                Next
            End If

            DGVAllowances.Select()
            DGVAllowances.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Allowance Details", MessageBoxButtons.OK, sProdName,
                        MessageBoxIcon.Error,
                        MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the 80C panel and binds it to SalaryDeduction80C. Unlike the other-deductions grid,
    ''' Section stays visible, because the 80C close handler sorts rows into buckets by that value.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles BtnOpenSection80C.Click

        Try

            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PnlChapVIA80C.Visible = True
            PnlChapVIA80C.Top = 300
            PnlChapVIA80C.Size = New Size(800, 204)
            PnlChapVIA80C.Left = 0
            DgvChapterVIA80C.AutoGenerateColumns = False
            ' The binding is redone on every open, so the grid always points at the current
            ' SalaryObject.DSSalary table.
            DgvChapterVIA80C.DataSource = SalaryObject.DSSalary.Tables("SalaryDeduction80C")

            CType(DgvChapterVIA80C.Columns("ColumnOrgid80C"), GridViewColumn).IsVisible = False
            CType(DgvChapterVIA80C.Columns("ColumnSalaryid80C"), GridViewColumn).IsVisible = False
            CType(DgvChapterVIA80C.Columns("ColumnRowid80C"), GridViewColumn).IsVisible = False
            CType(DgvChapterVIA80C.Columns("ColumnOrgid80C"), GridViewColumn).FieldName = "Orgid"
            CType(DgvChapterVIA80C.Columns("ColumnSalaryid80C"), GridViewColumn).FieldName = "SalaryId"
            CType(DgvChapterVIA80C.Columns("ColumnRowid80C"), GridViewColumn).FieldName = "RowID"

            CType(DgvChapterVIA80C.Columns("ColumnGrossAmt80C"), GridViewColumn).FieldName = "GrossAmt"
            CType(DgvChapterVIA80C.Columns("ColumnDeductibleAmt80C"), GridViewColumn).FieldName = "DeductibleAmt"
            CType(DgvChapterVIA80C.Columns("ColumnQualifyingAmt80C"), GridViewColumn).FieldName = "QualifyingAmt"
            CType(DgvChapterVIA80C.Columns("ColumnSection80C"), GridViewColumn).FieldName = "Section"
            CType(DgvChapterVIA80C.Columns("ColumnDescription80C"), GridViewColumn).FieldName = "Description"
            CType(DgvChapterVIA80C.Columns("ColumnDescription80C"), GridViewColumn).Width = 330
            PnlChapVIA80C.BringToFront()
            DgvChapterVIA80C.Select()
            DgvChapterVIA80C.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName,
                        MessageBoxIcon.Error,
                        MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub TxtFld7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFld7.KeyPress
        ' Among the handlers here, only TxtFld7 sends its key presses through
        ' DecimalValidWithMinus.
        DecimalValidWithMinus(CType(sender, RadTextBox), e)
    End Sub

    Private Sub TxtFld1b_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtFld1b.KeyUp
    End Sub
    ''' <summary>
    ''' Shared by every listed tax field. Any text change, including a programmatic one from the
    ''' close handlers, calls TaxCalReset.
    ''' </summary>
    Public Sub TxtFld1a_TextChanged(sender As Object, e As EventArgs) Handles TxtFld1b.TextChanged,
        TxtFld2.TextChanged, TxtFld4b.TextChanged, TxtFld4c.TextChanged, TxtFld6.TextChanged,
        TxtFld7.TextChanged, TxtFld8.TextChanged, TxtFld12.TextChanged, TxtFld11.TextChanged,
        TxtFld10.TextChanged, TxtFld1c.TextChanged, TxtFld13III.TextChanged, TxtSHEC.TextChanged,
        TxtEcess.TextChanged, TxtSurcharge.TextChanged, txtTaxDed.TextChanged, txtTaxSal.TextChanged,
        TxtFld337A.TextChanged, txtOtherSource1922B.TextChanged, RadTextBox1.TextChanged,
        txtHPIncome.TextChanged, TxtFld1a.TextChanged, TxtFld388A.TextChanged

        TaxCalReset()
        If sender Is TxtFld11 Then
            ' UpdateTDSDetails runs for TxtFld11 only when data is not being loaded, so filling
            ' the form does not trigger it.
            If fetchingdata = False Then
                UpdateTDSDetails()
            End If
        End If
    End Sub

End Class
