' Drives the three pop-up panels on the salary form: the 80C/80CCC/80CCD(1) group, other Chapter
' VI-A deductions, and section 10 allowances. Each open handler hides the other two panels, binds
' its grid to a table in SalaryObject.DSSalary and places the panel. Each close handler hides its
' panel, totals the grid, applies the financial-year caps and new-regime rules, and writes the
' result into a form text box. Closing the other-deductions panel also reruns Button11_Click and
' the 80C close handler, so the 80C total is checked again. Option Compare Text makes every string
' comparison below, including Select Case, case-insensitive.
Option Compare Text

Imports System.Web.Script.Serialization
Imports System.Collections.Generic
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Web
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Telerik.WinControls.UI
Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Closes the 80C panel and sets TxtFld9I. It sorts each row's DeductibleAmt into one of three
    ''' section buckets and caps them by gCurrentFinyear. BtnOpenSection80C reopens the panel when
    ''' the new regime rejects a non-zero amount.
    ''' </summary>
    Private Sub Label45_Click(sender As Object, e As EventArgs) Handles Label45.Click, BtnOKChapVIA80c.Click
        Dim dblAmount As Double = 0
        ' Double locals start at 0, so each bucket begins empty on every call.
        Dim s80C, s80CCC, s80CCDi As Double
        Try
            PnlChapVIA80C.Visible = False
            If gCurrentFinyear >= 2015 Then
                For i As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                    Dim sec As String = DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString
                    ' Any section other than 80C or 80CCC, such as 80CCD(1), goes into the third
                    ' bucket. The test is case-insensitive, so "80c" also matches.
                    If sec = "80C" Then
                        ' A DBNull DeductibleAmt counts as 0, so an empty cell adds nothing to the
                        ' bucket.
                        s80C = s80C + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                    ElseIf sec = "80CCC" Then
                        s80CCC = s80CCC + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                    Else
                        s80CCDi = s80CCDi + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                    End If
                Next
                ' From 2018 the 80CCE limit is only warned about, and only when data is not being
                ' fetched. The panel is shown again so the user can edit, but the capped total
                ' below is still computed and written.
                If gCurrentFinyear >= 2018 And Not fetchingdata Then
                    If s80C + s80CCC + s80CCDi > 150000 Then
                        ShowMessage("As per section 80CCE, total deduction allowed under section 80C, 80CCC and 80CCD(1) should not exceed Rs. 150000." & vbNewLine & "Please correct deductible amount before saving.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                        PnlChapVIA80C.Visible = True
                    End If
                Else
                    PnlChapVIA80C.Visible = False
                End If
                ' Each bucket is capped at 150000, then so is the sum. Example: 120000 + 50000 +
                ' 20000 = 190000, written as 150000.
                If s80C > 150000 Then s80C = 150000
                If s80CCC > 150000 Then s80CCC = 150000
                If s80CCDi > 150000 Then s80CCDi = 150000
                dblAmount = s80C + s80CCC + s80CCDi
                If dblAmount > 150000 Then dblAmount = 150000
            ElseIf gCurrentFinyear = 2014 Then
                For i As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                    Dim sec As String = DgvChapterVIA80C.Rows(i).Cells("ColumnSection80C").Value.ToString
                    If sec = "80C" Then
                        s80C = s80C + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                    ElseIf sec = "80CCC" Then
                        s80CCC = s80CCC + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                    Else
                        s80CCDi = s80CCDi + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                    End If
                Next
                ' For 2014, 80CCC and the third bucket are capped at 100000 each and the sum at
                ' 150000. Example: 90000 + 120000 (capped to 100000) = 190000, written as 150000.
                If s80C > 150000 Then s80C = 150000
                If s80CCC > 100000 Then s80CCC = 100000
                If s80CCDi > 100000 Then s80CCDi = 100000
                dblAmount = s80C + s80CCC + s80CCDi
                If dblAmount > 150000 Then dblAmount = 150000
            Else
                ' Before 2014 sections are ignored: every row's amount is summed and the total is
                ' capped at 100000.
                For i As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                    dblAmount = dblAmount + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(i).Cells("ColumnDeductibleAmt80C").Value))
                Next
                If dblAmount > 100000 Then dblAmount = 100000
            End If


            'code For New tax regime budget2020
            If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 And Not fetchingdata Then
                If dblAmount > 0 Then  'display msg amount can not be edit
                    ShowMessage("In case of new tax regime deduction under sections 80CCD(2), 80CCH(2) and 80JJAA are deductible, other deduction of Chapter VI/A are not considered.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
                    ' The button is enabled again here because the zero-total branch disables it.
                    BtnOpenSection80C.Enabled = True
                    BtnOpenSection80C.PerformClick()
                    Exit Sub
                Else
                    ' With a zero total under the new regime, the field is forced to 0 and the 80C
                    ' panel can no longer be opened.
                    TxtFld9I.Text = "0"
                    BtnOpenSection80C.Enabled = False
                End If
            Else
                ' roundoffsalflag picks whole rupees or two decimals. The Double is converted to
                ' text implicitly on assignment.
                If roundoffsalflag = True Then
                    TxtFld9I.Text = Math.Round(dblAmount, 0)
                Else
                    TxtFld9I.Text = Math.Round(dblAmount, 2)
                End If
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the allowance panel. It fills in blank ExemptSection, Section and AllDesc cells,
    ''' derives Section from the chosen exemption, and sums AllAmt into TxtFld2. New-regime rules
    ''' are applied before the total is written.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click, Label42.Click
        Try
            Dim dblAmount As Double
            PnlAllowances.Visible = False

            For i As Integer = 0 To DGVAllowances.Rows.Count - 1
                ' Using Or, both tests are checked, and IsDBNull(Nothing) is False. Either kind of
                ' blank cell therefore becomes "any other exemption" under Section 10.
                If IsDBNull(DGVAllowances.Rows(i).Cells("ExemptSection").Value) = True Or DGVAllowances.Rows(i).Cells("ExemptSection").Value Is Nothing Then
                    Dim msg As String = "Amount of any other exemption under section 10"
                    DGVAllowances.Rows(i).Cells("ExemptSection").Value = msg
                    DGVAllowances.Rows(i).Cells("Section").Value = "Section 10"
                Else
                    ' The chosen exemption text is mapped to its section code, ignoring case.
                    ' Unknown text clears Section.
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
                            ' For the catch-all exemption, a Section the user typed is kept and
                            ' only filled in when it is blank.
                            If IsDBNull(DGVAllowances.Rows(i).Cells("Section").Value) = True Or DGVAllowances.Rows(i).Cells("Section").Value Is Nothing Then
                                DGVAllowances.Rows(i).Cells("Section").Value = "Section 10"
                            End If
                        Case "Other special allowances under section 10(14)".ToUpper
                            DGVAllowances.Rows(i).Cells("Section").Value = "Section 10(14)"
                        Case Else
                            DGVAllowances.Rows(i).Cells("Section").Value = ""
                    End Select
                End If

                If IsDBNull(DGVAllowances.Rows(i).Cells("AllDesc").Value) = True Or DGVAllowances.Rows(i).Cells("AllDesc").Value Is Nothing Then
                    Dim msg As String = "Amount of any other exemption under section 10"
                    DGVAllowances.Rows(i).Cells("AllDesc").Value = msg
                End If
                ' A DBNull AllAmt counts as 0. The column minimum set at open time keeps entered
                ' amounts from going negative.
                dblAmount = dblAmount + Convert.ToDouble(IIf(IsDBNull(DGVAllowances.Rows(i).Cells("AllAmt").Value), 0, DGVAllowances.Rows(i).Cells("AllAmt").Value))
            Next

            'code For New tax regime budget2020
            openAllowance = False
            messagesList.Clear()
            If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2019 And dblAmount >= 0 Then
                Try
                    Dim lblmsg As String
                    ' Columns are read by index here: cell 5 holds the exemption text and cell 8
                    ' the amount subtracted. Travel concession and HRA rows have their amount
                    ' taken off the total and zeroed in the grid. Example: HRA 60000 plus gratuity
                    ' 20000 leaves 20000.
                    For i As Integer = 0 To DGVAllowances.ChildRows.Count - 1
                        lblmsg = ""
                        If Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                            dblAmount = dblAmount - Convert.ToDouble(IIf(IsDBNull(DGVAllowances.ChildRows(i).Cells(8).Value), 0, DGVAllowances.ChildRows(i).Cells(8).Value))
                            DGVAllowances.ChildRows(i).Cells(8).Value = 0
                            openAllowance = True
                            lblmsg = "Not allowed for '" + Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) + "' in new Tax Regime."
                            messagesList.Add(lblmsg)
                        End If
                    Next
                    If openAllowance = True Then
                        ' The panel is reopened so the user sees the zeroed rows. Errors in this
                        ' block are swallowed, so the total is still written below.
                        BtnOpenAllowances.PerformClick()
                    End If
                Catch ex As Exception

                End Try
            End If
            ' From 2020 under the new regime, the two fields TxtFld4b and TxtFld4c are also forced
            ' to 0.
            If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
                TxtFld4c.Text = "0"
                TxtFld4b.Text = "0"
            End If

            If roundoffsalflag = True Then
                TxtFld2.Text = Math.Round(dblAmount, 0)
            Else
                TxtFld2.Text = Math.Round(dblAmount, 2)
            End If

            ' UpdateSalaryData runs only after TxtFld2 holds the new total.
            UpdateSalaryData()
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Handles only Label47. It sums DeductibleAmt from the other-deductions grid with no cap or
    ''' rounding, writes it to TxtFld9II, then calls Button11_Click and the 80C close handler
    ''' directly.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Label47.Click

        Try
            Dim dblAmount As Double
            PnlChapterVIAOthers.Visible = False

            For i As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
                dblAmount = dblAmount + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value))
            Next

            TxtFld9II.Text = dblAmount.ToString

            Button11_Click(Button11, New System.EventArgs)
            ' Rerunning the 80C close handler recomputes TxtFld9I and can show the 80CCE warning
            ' or the new-regime rejection, which reopens the 80C panel.
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the other-deductions panel at a fixed position and binds it to the
    ''' SalaryDeductionOthers table. The other panels are hidden first so only one is visible at a
    ''' time.
    ''' </summary>
    Private Sub BtnOpenSectionOthers_Click(sender As Object, e As EventArgs) Handles BtnOpenSectionOthers.Click
        Try
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = False
            PnlChapterVIAOthers.Visible = True
            PnlChapterVIAOthers.Top = 280
            PnlChapterVIAOthers.Size = New Drawing.Size(800, 204)
            PnlChapterVIAOthers.Left = 0

            ' With AutoGenerateColumns off, only the designer columns appear. Each is tied to a
            ' table column through FieldName.
            DgvChapterVIAOthers.AutoGenerateColumns = False
            DgvChapterVIAOthers.DataSource = SalaryObject.DSSalary.Tables("SalaryDeductionOthers")

            ' The key columns and Section stay bound but hidden.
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

            Me.PnlChapterVIAOthers.BringToFront()

            DgvChapterVIAOthers.Select()
            DgvChapterVIAOthers.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the allowance panel just below its button and binds it to the EmployeeAllowances
    ''' table. It also sets which cells the user may edit.
    ''' </summary>
    Private Sub BtnOpenAllowances_Click(sender As Object, e As EventArgs) Handles BtnOpenAllowances.Click
        Try

            PnlChapterVIAOthers.Visible = False
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = True
            Me.PnlAllowances.BringToFront()
            PnlAllowances.Top = BtnOpenAllowances.Top + BtnOpenAllowances.Height
            PnlAllowances.Left = 0
            PnlAllowances.Size = New Drawing.Size(800, 200)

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

            ' The amount column is a decimal column with no spin buttons and a minimum of 0.
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).ShowUpDownButtons = False
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).Minimum = 0
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).TextAlignment = Drawing.ContentAlignment.MiddleRight

            ' Only catch-all exemption rows let the user edit Section and AllDesc. For other rows
            ' the close handler overwrites Section from ExemptSection anyway. The match ignores
            ' case.
            If DGVAllowances.RowCount > 0 Then
                For i As Integer = 0 To DGVAllowances.RowCount - 1
                    Select Case DGVAllowances.Rows(i).Cells("ExemptSection").Value.ToString
                        Case "Amount of any other exemption under section 10"
                            DGVAllowances.Rows(i).Cells("Section").ReadOnly = False
                            DGVAllowances.Rows(i).Cells("AllDesc").ReadOnly = False
                        Case Else
                            DGVAllowances.Rows(i).Cells("Section").ReadOnly = True
                            DGVAllowances.Rows(i).Cells("AllDesc").ReadOnly = True
                    End Select
                Next
            End If

            DGVAllowances.Select()
            DGVAllowances.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Allowance Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the 80C panel at a fixed position bound to the SalaryDeduction80C table. It is also
    ''' the handler the 80C close handler triggers through PerformClick.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles BtnOpenSection80C.Click

        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PnlChapVIA80C.Visible = True
            PnlChapVIA80C.Top = 300
            PnlChapVIA80C.Size = New Drawing.Size(800, 204)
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

            Me.PnlChapVIA80C.BringToFront()

            DgvChapterVIA80C.Select()
            DgvChapterVIA80C.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TxtFld7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld7.KeyPress
        DecimalValidWithMinus(sender, e)
    End Sub

    Private Sub TxtFld1b_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtFld1b.KeyUp
    End Sub

    ''' <summary>
    ''' The many amount and tax boxes share this handler. Any text change calls TaxCalReset, so tax
    ''' figures computed earlier are reset.
    ''' </summary>
    Public Sub TxtFld1a_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld1c.TextChanged, TxtFld2.TextChanged,
       TxtFld1b.TextChanged, TxtFld4b.TextChanged, TxtFld4c.TextChanged, TxtFld6.TextChanged,
       TxtFld7.TextChanged, TxtFld8.TextChanged, TxtFld12.TextChanged, TxtFld13III.TextChanged,
       TxtFld10.TextChanged, TxtFld11.TextChanged, TxtSHEC.TextChanged, TxtEcess.TextChanged, txtTaxSal.TextChanged,
       txtTaxDed.TextChanged, TxtSurcharge.TextChanged, TxtFld1a.TextChanged,
        txtHPIncome.TextChanged, txtOtherSource1922B.TextChanged, TxtFld337A.TextChanged, RadTextBox1.TextChanged
        TaxCalReset()
        ' A change in TxtFld11 also refreshes TDS details, except while data is being fetched, so
        ' loading saved values does not trigger that update.
        If sender Is TxtFld11 Then
            If Me.fetchingdata = False Then
                UpdateTDSDetails()
            End If
        End If
    End Sub


End Class
