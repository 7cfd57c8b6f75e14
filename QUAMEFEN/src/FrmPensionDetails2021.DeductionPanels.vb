' Totals and checks the deduction and exemption grids that this form shows in pop-up panels. Each
' open handler hides the other panels and binds its grid to a table in SalaryObject.DSSalary. Each
' close handler sums the grid amounts, caps them by gCurrentFinyear and writes the result to a
' form text box. When SalaryObject.regime115BAC is set, the close handlers clear or disable these
' deductions instead. The Chapter VIA "others" close handler then calls Button11_Click and
' Label45_Click, so the 80C total and the regime handling run again after TxtFld9II is set. Text
' box edits in the shared TextChanged handler reset the tax calculation through TaxCalReset.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Closes the 80C panel and adds up the grid's deductible amounts by section, using caps that
    ''' depend on gCurrentFinyear, then writes the total to TxtFld9I. Under the new regime from 2020
    ''' it instead disables the 80C button and, before 2023, zeroes TxtFld9I and TxtFld9II; the
    ''' stored Chapter VIA rows may also be deleted. Button10_Click calls it directly after setting
    ''' TxtFld9II.
    ''' </summary>
    Private Sub Label45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label45.Click, BtnOKChapVIA80c.Click
        Try
            ' Three running sums: section 80C rows, 80CCC rows, and every other section. Only the
            ' 2014 and 2015+ branches fill them separately.
            Dim dbl80C As Double
            Dim dblEITotal As Double
            Dim dblTotal As Double
            Dim dblpensiontotal As Double
            ' The panel is hidden first so that the 80CCE warning below can show it again and
            ' leave it open for correction.
            PnlChapVIA80C.Visible = False
            ' There are three rule sets: 2015 and later, 2014 alone, and any earlier year.
            If gCurrentFinyear >= 2015 Then

                For intRow As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                    Dim DSection As String = Convert.ToString(DgvChapterVIA80C.Rows(intRow).Cells("ColumnSection80C").Value)
                    ' Option Compare Text makes this match ignore case. Any section other than 80C
                    ' and 80CCC, including a blank, DBNull or Nothing one, falls into the third
                    ' group.
                    Select Case (DSection)
                        Case "80C"
                            ' A DBNull amount counts as zero, so an empty deductible cell adds
                            ' nothing.
                            dbl80C += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(intRow).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(intRow).Cells("ColumnDeductibleAmt80C").Value))
                        Case "80CCC"
                            dblEITotal += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(intRow).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(intRow).Cells("ColumnDeductibleAmt80C").Value))
                        Case Else
                            dblpensiontotal += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(intRow).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(intRow).Cells("ColumnDeductibleAmt80C").Value))
                    End Select
                Next

                ' The 80CCE warning appears only from 2018 and not while fetchingdata is set. The
                ' combined total is still capped and written below, so the warning does not stop
                ' the update. Example: 80C 120000 plus 80CCC 50000 gives 170000, which is over
                ' 150000, so the message shows and the panel reopens.
                If (gCurrentFinyear >= 2018) And (Not fetchingdata) Then
                    If ((dbl80C + dblEITotal + dblpensiontotal) > 150000) Then
                        ShowMessage("As per section 80CCE, total deduction allowed under section 80C, 80CCC and 80CCD(1) should not exceed Rs. 150000." & vbCrLf & "Please correct deductible amount before saving.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        PnlChapVIA80C.Visible = True
                    End If
                Else
                    ' For 2015 to 2017, or while data is being fetched, no warning is given and
                    ' the panel stays closed.
                    PnlChapVIA80C.Visible = False
                End If

                ' Each group is capped at 150000 on its own, then the sum is capped again.
                ' Example: 80C 160000 becomes 150000; adding 80CCC 20000 gives 170000, and the
                ' final cap makes it 150000.
                If dbl80C > 150000 Then dbl80C = 150000.0
                If dblEITotal > 150000 Then dblEITotal = 150000.0
                If dblpensiontotal > 150000 Then dblpensiontotal = 150000.0
                dblTotal = dbl80C + dblEITotal + dblpensiontotal
                If dblTotal > 150000 Then dblTotal = 150000.0

            ElseIf gCurrentFinyear = 2014 Then

                ' For 2014 the sections are grouped the same way, but with different caps below.
                For intRow As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                    Dim DSection As String = Convert.ToString(DgvChapterVIA80C.Rows(intRow).Cells("ColumnSection80C").Value)
                    Select Case (DSection)
                        Case "80C"
                            dbl80C += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(intRow).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(intRow).Cells("ColumnDeductibleAmt80C").Value))
                        Case "80CCC"
                            dblEITotal += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(intRow).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(intRow).Cells("ColumnDeductibleAmt80C").Value))
                        Case Else
                            dblpensiontotal += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(intRow).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(intRow).Cells("ColumnDeductibleAmt80C").Value))
                    End Select
                Next
                ' In 2014 the 80CCC group and the "other" group are each capped at 100000.
                ' Example: 80C 90000 plus 80CCC 120000, which becomes 100000, sums to 190000 and
                ' ends as 150000.
                If dbl80C > 150000 Then dbl80C = 150000
                If dblEITotal > 100000 Then dblEITotal = 100000
                If dblpensiontotal > 100000 Then dblpensiontotal = 100000
                dblTotal = dbl80C + dblEITotal + dblpensiontotal
                If dblTotal > 150000 Then dblTotal = 150000

            Else
                ' Before 2014 every row is summed whatever its section, and the sum is capped at
                ' 100000.
                For Row As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                    dblTotal += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(Row).Cells("ColumnDeductibleAmt80C").Value))
                Next
                If dblTotal > 100000 Then dblTotal = 100000
            End If
            ' VB's And evaluates both operands, so SalaryObject and gCurrentFinyear are both read
            ' even when the regime flag is false. In this branch dblTotal is never written to
            ' TxtFld9I.
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
                If (LoadType = False) Then
                    ' The confirmation appears only for a save that is not a load, only before
                    ' 2023, and only when either deduction table holds rows. If both tables are
                    ' empty, the fields are cleared without asking.
                    If (SalaryObject.dtChapVIAothers.Rows.Count > 0 Or SalaryObject.Dtchapvia80C.Rows.Count > 0) And gCurrentFinyear < 2023 Then
                        If MsgBox("You are opting new tax regime of section 115BAC, tax benefit of certain exemptions, deductions and housing loan interest repayment etc. will be deleted, further these items cannot be recovered.", vbYesNo, sProdName) = MsgBoxResult.Yes Then
                            ' Deletes the stored Chapter VIA rows for this salary id, with single
                            ' quotes doubled inside the SQL literal. It then clears both in-memory
                            ' tables so the grids match the database.
                            DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM EmployeeChapVIADetails WHERE Salaryid='" & Replace(CStr(SalaryObject.Salaryid), "'", "''") & "'", True)
                            SalaryObject.dtChapVIAothers.Clear()
                            SalaryObject.Dtchapvia80C.Clear()
                        Else
                            ' Declining leaves the data and the buttons as they were, although the
                            ' 80C panel has already been hidden.
                            Exit Sub
                        End If
                    End If
                End If
                BtnOpenSection80C.Enabled = False

                ' From 2023 on, the new regime only disables the 80C button. TxtFld9I, TxtFld9II
                ' and the others button are left unchanged.
                If gCurrentFinyear < 2023 Then
                    TxtFld9I.Text = "0"
                    TxtFld9II.Text = "0"

                    BtnOpenSectionOthers.Enabled = False
                End If
            Else
                ' roundoffsalflag chooses between whole units and two decimals. Example: 1234.567
                ' is shown as 1235 or as 1234.57.
                If roundoffsalflag Then
                    TxtFld9I.Text = Math.Round(dblTotal, 0)
                Else
                    TxtFld9I.Text = Math.Round(dblTotal, 2)
                End If

            End If

        Catch ex As Exception
            ' Any failure in the totals or the delete is reported with the exception's own
            ' message.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Closes the allowances panel. It fills each row's Section from its ExemptSection text and
    ''' fills in blank ExemptSection and AllDesc cells. Under the new regime from 2019 it zeroes the
    ''' travel concession and house rent amounts, and from 2020 it sets TxtFld4c to "0".
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click, Label42.Click
        Try
            Dim Total As Double
            PnlAllowances.Visible = False
            For Row As Integer = 0 To DGVAllowances.Rows.Count - 1
                ' VB's Or evaluates both tests, and IsDBNull(Nothing) returns False, so a Nothing
                ' cell reaches the second test without error.
                If IsDBNull(DGVAllowances.Rows(Row).Cells("ExemptSection").Value) Or (DGVAllowances.Rows(Row).Cells("ExemptSection").Value Is Nothing) Then
                    DGVAllowances.Rows(Row).Cells("ExemptSection").Value = "Amount of any other exemption under section 10"
                    DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10"
                Else
                    ' Both sides are upper-cased, so the match ignores case. Text that matches no
                    ' known exemption clears Section.
                    Select Case DGVAllowances.Rows(Row).Cells("ExemptSection").Value.ToString().ToUpper()
                        Case "Travel concession or assistance under section 10(5)".ToUpper()
                            DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10(5)"
                        Case "Death cum retirement gratuity under section 10(10)".ToUpper()
                            DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10(10)"
                        Case "Commuted value of pension under section 10(10A)".ToUpper()
                            DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10(10A)"
                        Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper()
                            DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10(10AA)"
                        Case "House rent allowance under section 10(13A)".ToUpper()
                            DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10(13A)"
                        Case "Amount of any other exemption under section 10".ToUpper()
                            ' For the generic "other exemption" row, the Section the user typed is
                            ' kept. It is set to "Section 10" only when empty.
                            If IsDBNull(DGVAllowances.Rows(Row).Cells("Section").Value) Or (DGVAllowances.Rows(Row).Cells("Section").Value Is Nothing) Then DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10"
                        Case "Other special allowances under section 10(14)".ToUpper()
                            DGVAllowances.Rows(Row).Cells("Section").Value = "Section 10(14)"
                        Case Else
                            DGVAllowances.Rows(Row).Cells("Section").Value = ""
                    End Select
                End If
                If IsDBNull(DGVAllowances.Rows(Row).Cells("AllDesc").Value) Or (DGVAllowances.Rows(Row).Cells("AllDesc").Value Is Nothing) Then
                    DGVAllowances.Rows(Row).Cells("AllDesc").Value = "Amount of any other exemption under section 10"
                End If
                ' AllAmt cells holding DBNull add zero to Total.
                Total += Convert.ToDouble(IIf(IsDBNull(DGVAllowances.Rows(Row).Cells("AllAmt").Value), 0, DGVAllowances.Rows(Row).Cells("AllAmt").Value))
            Next
            ' Rows are read by position here. Cell 5 is compared with the exemption descriptions
            ' and cell 8 is the amount that is zeroed, so these indexes depend on the grid's
            ' column order. Each matching row shows its own message.
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2019 And Total >= 0 Then
                Try
                    Dim boolresult As Boolean = False
                    For i = 0 To DGVAllowances.ChildRows.Count - 1
                        If Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "Travel concession or assistance under section 10(5)" Or Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) = "House rent allowance under section 10(13A)" Then
                            Total -= Convert.ToDouble(IIf(IsDBNull(DGVAllowances.ChildRows(i).Cells(8).Value), 0, DGVAllowances.ChildRows(i).Cells(8).Value))
                            DGVAllowances.ChildRows(i).Cells(8).Value = 0
                            ShowMessage("Not allowed for '" + Convert.ToString(DGVAllowances.ChildRows(i).Cells(5).Value) + "' in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            boolresult = True
                        End If
                    Next
                Catch ex As Exception

                End Try
            End If
            ' Under the new regime from 2020, TxtFld4c is forced to "0" whatever amounts the grid
            ' holds.
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
                TxtFld4c.Text = "0"
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the "others" panel and writes the sum of the DeductibleAmtOther cells to TxtFld9II.
    ''' The value is not rounded, and DBNull counts as zero. It then runs Button11_Click, followed
    ''' by the 80C close logic.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label47.Click

        Try
            Dim ChapVIAothers As Double
            PnlChapterVIAOthers.Visible = False
            For Row As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
                ChapVIAothers += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(Row).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(Row).Cells("ColumnDeductibleAmtOther").Value))
            Next
            TxtFld9II.Text = ChapVIAothers.ToString()
            ' Label45_Click runs last, so under the new regime before 2023 it resets the TxtFld9II
            ' value just written to "0".
            Button11_Click(Button11, New Global.System.EventArgs())
            Label45_Click(BtnOKChapVIA80c, New EventArgs())
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the Chapter VIA "others" panel just below its button, at the form's left edge, with a
    ''' fixed size. The grid is bound to the SalaryDeductionOthers table each time the panel opens.
    ''' </summary>
    Private Sub BtnOpenSectionOthers_Click(sender As Object, e As EventArgs) Handles BtnOpenSectionOthers.Click
        Try


            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = False
            PnlChapterVIAOthers.Visible = True
            PnlChapterVIAOthers.Top = BtnOpenSectionOthers.Top + BtnOpenSectionOthers.Height
            PnlChapterVIAOthers.Size = New Size(800, 204)
            PnlChapterVIAOthers.Left = 0

            ' With automatic columns off, only the grid's own columns appear. The FieldName
            ' assignments link each of them to a column of the data table by name.
            DgvChapterVIAOthers.AutoGenerateColumns = False
            DgvChapterVIAOthers.DataSource = SalaryObject.DSSalary.Tables("SalaryDeductionOthers")

            DgvChapterVIAOthers.Columns("ColumnOrgidOther").IsVisible = False
            DgvChapterVIAOthers.Columns("ColumnSalaryidOther").IsVisible = False
            DgvChapterVIAOthers.Columns("ColumnRowidOther").IsVisible = False
            ' Unlike the 80C grid, this grid hides the Section column, so its rows are not split
            ' by section.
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
            ' Load failures show a fixed message rather than the exception text.
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Opens the allowances panel, binds DGVAllowances to the EmployeeAllowances table and hides
    ''' the id columns. Unlike the other two panels, it does not set the panel's Top.
    ''' </summary>
    Private Sub BtnOpenAllowances_Click(sender As Object, e As EventArgs)
        Try

            PnlChapterVIAOthers.Visible = False
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = True
            PnlAllowances.BringToFront()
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

            ' The casts require AllAmt to be a decimal column, and any failure reaches the catch
            ' below. A minimum of 0 keeps the editor from accepting negative amounts.
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).ShowUpDownButtons = False
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).Minimum = 0
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).TextAlignment = ContentAlignment.MiddleRight
            ' Section and AllDesc can be edited only on generic "other exemption" rows. Every
            ' other exemption type has fixed text, which Button6_Click fills in when the panel
            ' closes.
            If DGVAllowances.RowCount > 0 Then
                For intRow As Integer = 0 To DGVAllowances.RowCount - 1
                    Dim ExemptSecpref As String = DGVAllowances.Rows(intRow).Cells("ExemptSection").Value.ToString()
                    If ExemptSecpref = "Amount of any other exemption under section 10" Then

                        DGVAllowances.Rows(intRow).Cells("Section").ReadOnly = False
                        DGVAllowances.Rows(intRow).Cells("AllDesc").ReadOnly = False

                    Else
                        DGVAllowances.Rows(intRow).Cells("Section").ReadOnly = True
                        DGVAllowances.Rows(intRow).Cells("AllDesc").ReadOnly = True

                    End If
                Next
            End If
            DGVAllowances.Select()
            DGVAllowances.Focus()
        Catch ex As Exception

            ShowMessage("Error in Load Allowance Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the 80C panel below BtnOpenSection80C and binds it to SalaryDeduction80C. Its Section
    ''' column stays visible because Label45_Click groups the amounts by that value.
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
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub TxtFld7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld7.KeyPress
        DecimalValidWithMinus(sender, e)
    End Sub

    ''' <summary>
    ''' Any edit to the listed fields clears the current tax result through TaxCalReset. A change to
    ''' TxtFld11 also refreshes the TDS details, except while data is being fetched.
    ''' </summary>
    Private Sub TxtFld1a_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFld1a.TextChanged, TxtFld4c.TextChanged, TxtFld6.TextChanged, TxtFld7.TextChanged, TxtFld8.TextChanged, TxtFld12.TextChanged, TxtFld11.TextChanged, TxtFld10.TextChanged, TxtFld13III.TextChanged, TxtSHEC.TextChanged, TxtEcess.TextChanged, TxtSurcharge.TextChanged, TxtFld337A.TextChanged, txtOtherSource1922B.TextChanged, RadTextBox1.TextChanged
        ' Val reads the leading number, so "-500" triggers the message and the text becomes "500".
        ' That assignment raises this handler again, and the second pass finds a non-negative
        ' value.
        If Val(txtOtherSource1922B.Text) < 0 Then
            ShowMessage("Interest income under the other source paid by the specified bank should be non-negative.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            txtOtherSource1922B.Text = Math.Abs(Convert.ToDecimal(txtOtherSource1922B.Text))
        End If
        TaxCalReset()
        ' The sender is compared by reference, so only edits to TxtFld11 itself update the TDS
        ' details.
        If (sender Is TxtFld11) Then
            If Not fetchingdata Then
                UpdateTDSDetails()
            End If

        End If
    End Sub
End Class
