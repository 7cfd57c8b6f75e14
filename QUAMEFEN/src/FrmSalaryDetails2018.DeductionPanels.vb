' Manages the salary form's deduction and exemption popups: one panel for section 80C items, one
' for other Chapter VI-A items and one for section 10 allowances. Each open handler hides the
' other two panels, so only one shows at a time, and binds its grid to a table in
' SalaryObject.DSSalary. The matching OK handler hides the panel, totals the grid and writes the
' result into a form field, using gCurrentFinyear, fetchingdata, roundoffsalflag and
' SalaryObject.regime115BAC to pick caps and rules. A grid must be bound by its open handler
' before its totals mean anything. Writing to most of the fields then triggers TaxCalReset through
' the shared TextChanged handler. Option Compare Text makes the string comparisons and Select Case
' matches here case-insensitive.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2018
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Totals the 80C grid into TxtFld9I. Rows are bucketed by their Section text: "80C", "80CCC",
    ''' and everything else, including a blank section, which Convert.ToString turns into "". A
    ''' DBNull deductible amount counts as 0. The caps applied depend on the financial year.
    ''' </summary>
    Private Sub Label45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label45.Click, BtnOKChapVIA80c.Click
        Dim total As Double
        Dim t80c, t80cc, t80cd As Double
        Try
            PnlChapVIA80C.Visible = False
            ' From 2015 each bucket and the combined total are capped at 150000. For example, 80C
            ' 120000 plus 80CCC 50000 is 170000, and TxtFld9I shows 150000.
            If gCurrentFinyear >= 2015 Then
                For Row As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                    Select Case Convert.ToString(DgvChapterVIA80C.Rows(Row).Cells("ColumnSection80C").Value)
                        Case "80C"
                            t80c += CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value))
                        Case "80CCC"
                            t80cc += CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value))
                        Case Else
                            t80cd += CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value))
                    End Select
                Next
                ' The 80CCE warning appears only from 2018 and only when the user is not loading
                ' saved data. When it appears, the panel is made visible again so the rows can be
                ' corrected, but the capped total is still written below.
                If gCurrentFinyear >= 2018 And Not fetchingdata Then
                    If t80c + t80cc + t80cd > 150000 Then
                        ShowMessage("As per section 80CCE, total deduction allowed under section 80C, 80CCC and 80CCD(1) should not exceed Rs. 150000." & vbNewLine & "Please correct deductible amount before saving.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        PnlChapVIA80C.Visible = True
                    End If
                Else
                    ' For 2015 to 2017, or while fetchingdata is set, no warning appears and the
                    ' panel stays hidden.
                    PnlChapVIA80C.Visible = False
                End If

                If t80c > 150000 Then t80c = 150000
                If t80cc > 150000 Then t80cc = 150000
                If t80cd > 150000 Then t80cd = 150000
                total = t80c + t80cc + t80cd
                If total > 150000 Then total = 150000
            ElseIf gCurrentFinyear = 2014 Then
                For Row As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                    Select Case Convert.ToString(DgvChapterVIA80C.Rows(Row).Cells("ColumnSection80C").Value)
                        Case "80C"
                            t80c += CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value))
                        Case "80CCC"
                            t80cc += CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value))
                        Case Else
                            t80cd += CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value))
                    End Select
                Next
                ' For 2014 the 80CCC and other buckets have a lower cap than 80C. For example, 80C
                ' 140000 becomes 140000, 80CCC 120000 becomes 100000, the sum is 240000, and the
                ' total is capped to 150000.
                If t80c > 150000 Then t80c = 150000
                If t80cc > 100000 Then t80cc = 100000
                If t80cd > 100000 Then t80cd = 100000
                total = t80c + t80cc + t80cd
                If total > 150000 Then total = 150000
            Else

                ' Years before 2014 ignore the section and sum every row under a single 100000
                ' cap.
                For Row As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                    total += CDbl(IIf(IsDBNull(DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value))
                Next

                If total > 100000 Then total = 100000
            End If

            ' Under the new regime from 2020, any positive total is rejected. The message appears,
            ' the open button is re-enabled and clicked to reshow the panel, and Return leaves
            ' TxtFld9I unchanged. A zero total sets the field to 0 and disables the button, so the
            ' 80C panel cannot be opened from it.
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
                If total > 0 Then
                    ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    BtnOpenSection80C.Enabled = True
                    BtnOpenSection80C.PerformClick()
                    Return
                Else
                    TxtFld9I.Text = "0"
                    BtnOpenSection80C.Enabled = False
                End If
            Else
                ' Math.Round uses banker's rounding by default. With roundoffsalflag, 1234.5
                ' becomes 1234 and 1235.5 becomes 1236. Otherwise the value keeps two decimals, so
                ' 1234.567 becomes 1234.57.
                If roundoffsalflag Then
                    TxtFld9I.Text = Math.Round(CDbl(total), 0)
                Else
                    TxtFld9I.Text = Math.Round(CDbl(total), 2)
                End If
            End If

        Catch ex As Exception
            ' By the time an error message shows here, the panel has already been hidden.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Normalises every allowance row, then totals AllAmt into TxtFld2. A blank exemption type
    ''' defaults to the "other exemption" wording with "Section 10". Each known description gets its
    ''' fixed section code, and an unrecognised description gets an empty section. The total is then
    ''' adjusted for the new regime.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click, Label42.Click
        Dim total As Double
        Try
            PnlAllowances.Visible = False
            For Row As Integer = 0 To DGVAllowances.Rows.Count - 1
                If IsDBNull(DGVAllowances.Rows(Row).Cells("ExemptSection").Value) Or DGVAllowances.Rows(Row).Cells("ExemptSection").Value Is Nothing Then
                    DGVAllowances.Rows(Row).Cells("ExemptSection").Value = "Amount of any other exemption under section 10"
                    DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10"
                Else
                    ' Both sides are upper-cased, so the match is case-insensitive. Only the
                    ' "other exemption" case keeps a section the user typed; the other known cases
                    ' overwrite it.
                    Select Case DGVAllowances.Rows(Row).Cells("ExemptSection").Value.ToString.ToUpper
                        Case "Travel concession or assistance under section 10(5)".ToUpper
                            DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10(5)"
                        Case "Death cum retirement gratuity under section 10(10)".ToUpper
                            DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10(10)"
                        Case "Commuted value of pension under section 10(10A)".ToUpper
                            DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10(10A)"
                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                            DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10(10AA)"
                        Case "House rent allowance under section 10(13A)".ToUpper
                            DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10(13A)"
                        Case "Amount of any other exemption under section 10".ToUpper
                            If IsDBNull(DGVAllowances.Rows(Row).Cells("Section").Value) Or DGVAllowances.Rows(Row).Cells("Section").Value Is Nothing Then
                                DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10"
                            End If
                        Case Else
                            DGVAllowances.Rows(Row).Cells("Section").Value = ""
                    End Select
                End If

                ' A missing description is filled with the generic "other exemption" wording so
                ' the row always has a description.
                If IsDBNull(DGVAllowances.Rows(Row).Cells("AllDesc").Value) Or DGVAllowances.Rows(Row).Cells("AllDesc").Value Is Nothing Then
                    DGVAllowances.Rows(Row).Cells("AllDesc").Value = "Amount of any other exemption under section 10"
                End If

                total += CDbl(IIf(IsDBNull(DGVAllowances.Rows(Row).Cells("AllAmt").Value), 0, DGVAllowances.Rows(Row).Cells("AllAmt").Value))
            Next
            ' Under the new regime from 2019, travel concession and HRA rows are zeroed and their
            ' amounts taken back out of the total. For example, a 80000 total that includes a
            ' 50000 HRA row becomes 30000, and that HRA cell becomes 0. One message shows per
            ' offending row, and the panel is reopened once after the loop.
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2019 And total >= 0 Then
                Try
                    Dim IsErrorShown As Boolean = False
                    ' Cells are read by position, 5 and 8, not by name, so this depends on the
                    ' grid's column order. It walks ChildRows, the rows as currently shown. Any
                    ' error in this block is swallowed, so the total is still written below.
                    For Row As Integer = 0 To DGVAllowances.ChildRows.Count - 1
                        If Convert.ToString(DGVAllowances.ChildRows(Row).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(Row).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                            total -= CDbl(IIf(IsDBNull(DGVAllowances.ChildRows(Row).Cells(8).Value), 0, DGVAllowances.ChildRows(Row).Cells(8).Value))
                            DGVAllowances.ChildRows(Row).Cells(8).Value = 0
                            ShowMessage("Not allowed for '" & Convert.ToString(DGVAllowances.ChildRows(Row).Cells(5).Value) & "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            IsErrorShown = True
                        End If
                    Next
                    If IsErrorShown Then BtnOpenAllowances.PerformClick()

                Catch ex As Exception
                End Try
            End If
            ' From 2020 under the new regime, these two fields are forced to 0. Their TextChanged
            ' events then reset the tax calculation.
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
                TxtFld4c.Text = "0"
                TxtFld4b.Text = "0"
            End If
            ' Same rounding rule as the 80C total: whole numbers with roundoffsalflag, two
            ' decimals otherwise.
            If roundoffsalflag Then
                TxtFld2.Text = Math.Round(CDbl(total), 0)
            Else
                TxtFld2.Text = Math.Round(CDbl(total), 2)
            End If

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Sums the other Chapter VI-A deductible amounts into TxtFld9II, unrounded and with no cap. A
    ''' null amount counts as 0. It then runs Button11_Click and the 80C total handler, so the 80C
    ''' figure and its new-regime checks are recomputed after every change here.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label47.Click
        Dim total As Double
        Try
            ' The panel is hidden before totalling, so an exception leaves it closed with only the
            ' error message.
            PnlChapterVIAOthers.Visible = False
            For Row As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
                total += CDbl(IIf(IsDBNull(DgvChapterVIAOthers.Rows(Row).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(Row).Cells("ColumnDeductibleAmtOther").Value))
            Next
            TxtFld9II.Text = total.ToString
            Button11_Click(Button11, New EventArgs)
            Label45_Click(BtnOKChapVIA80c, New EventArgs)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the other Chapter VI-A panel just below its button at a fixed size and binds the grid
    ''' to the SalaryDeductionOthers table. AutoGenerateColumns is off, so only the designer's
    ''' columns appear. Each one is mapped to a table field by FieldName. Key columns and Section
    ''' are hidden.
    ''' </summary>
    Private Sub BtnOpenSectionOthers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenSectionOthers.Click
        Try
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = False
            PnlChapterVIAOthers.Visible = True
            PnlChapterVIAOthers.Top = BtnOpenSectionOthers.Top + BtnOpenSectionOthers.Height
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
            ' Bringing the panel to the front and focusing the grid lets the user type straight
            ' into it. Any failure in the binding shows one generic load message.
            PnlChapterVIAOthers.BringToFront()
            DgvChapterVIAOthers.Select()
            DgvChapterVIAOthers.Focus()

        Catch ex As Exception
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the allowances panel below its button and binds the grid to the EmployeeAllowances
    ''' table. Bookkeeping columns are hidden, and the amount column is a decimal column with a
    ''' minimum of 0 and no spin buttons.
    ''' </summary>
    Private Sub BtnOpenAllowances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenAllowances.Click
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
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).ShowUpDownButtons = False
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).Minimum = 0
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).TextAlignment = ContentAlignment.MiddleRight
            ' Only rows of the "other exemption" type may have their section and description
            ' edited. For the known types, the OK handler sets the section itself, so those cells
            ' are made read-only.
            If DGVAllowances.RowCount > 0 Then
                For Row As Integer = 0 To DGVAllowances.RowCount - 1
                    If DGVAllowances.Rows(Row).Cells("ExemptSection").Value.ToString = "Amount of any other exemption under section 10" Then
                        DGVAllowances.Rows(Row).Cells("Section").ReadOnly = False
                        DGVAllowances.Rows(Row).Cells("AllDesc").ReadOnly = False
                    Else
                        DGVAllowances.Rows(Row).Cells("Section").ReadOnly = True
                        DGVAllowances.Rows(Row).Cells("AllDesc").ReadOnly = True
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
    ''' Shows the 80C panel below its button and binds the grid to the SalaryDeduction80C table.
    ''' Unlike the other-deductions grid, the Section column stays visible, because the 80C totals
    ''' are bucketed by that value.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpenSection80C.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PnlChapVIA80C.Visible = True
            PnlChapVIA80C.Top = BtnOpenSection80C.Top + BtnOpenSection80C.Height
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

    ''' <summary>
    ''' Keystroke filtering for this field is handed to DecimalValidWithMinus.
    ''' </summary>
    Private Sub TxtFld7_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld7.KeyPress
        DecimalValidWithMinus(sender, e)
    End Sub

    Private Sub TxtFld1b_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFld1b.KeyUp

    End Sub

    ''' <summary>
    ''' Any change to one of these fields resets the tax calculation. TxtFld9I and TxtFld9II are not
    ''' in this list, so the deduction totals written above do not trigger it by themselves. A
    ''' change to TxtFld11 also refreshes the TDS details, but not while saved data is being loaded.
    ''' </summary>
    Private Sub TxtFld1a_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld1a.TextChanged, TxtFld1b.TextChanged, TxtFld2.TextChanged, TxtFld4b.TextChanged, TxtFld4c.TextChanged, TxtFld6.TextChanged, TxtFld7.TextChanged, TxtFld8.TextChanged, TxtFld12.TextChanged, TxtFld11.TextChanged, TxtFld10.TextChanged, TxtFld1c.TextChanged, TxtFld13III.TextChanged, TxtSHEC.TextChanged, TxtEcess.TextChanged, TxtSurcharge.TextChanged, txtTaxDed.TextChanged, txtTaxSal.TextChanged, TxtFld337A.TextChanged, txtOtherSource1922B.TextChanged, RadTextBox1.TextChanged, txtHPIncome.TextChanged

        TaxCalReset()
        If sender Is TxtFld11 Then
            If Not fetchingdata Then UpdateTDSDetails()
        End If
    End Sub

End Class
