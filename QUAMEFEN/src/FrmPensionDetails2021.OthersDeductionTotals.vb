' Turns the rows of the other-deductions grid DgvChapterVIAOthers into capped qualifying and
' deductible amounts and one total in TxtFld9II. Button11_Click runs on its own button and is also
' called from TaxCalNewRegime2020 right after the tax slab is written, unless
' ChangingNewRegimeOption is True. The limits for each row come from its description text and
' gCurrentFinyear. The SalaryObject.regime115BAC flag limits which descriptions are accepted from
' 2023 on. Only when the row loop finishes does it hide the panel, sum the deductible column, set
' up the rebate, after-rebate and surcharge boxes, and call Label45_Click. It reads form state
' shared with the other partial files: fetchingdata, roundoffsalflag, gCurrentFinyear and
' SalaryObject.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DigitalSignature
Imports ExcelLib
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handler for the "other deductions" grid. Cell 3 holds the description, cell 5 gross, cell 6
    ''' qualifying and cell 7 deductible. Each row goes through blank-filling, a cap on qualifying,
    ''' a cap on deductible, and a clamp to gross. The rows are then summed into TxtFld9II and
    ''' Label45_Click is run.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ' This is a local Double, so it starts at 0 on every run and each click rebuilds the total
        ' from the grid instead of adding to an earlier one. Only the second loop adds to it.
        Dim SumDedAmt As Double

        ' This loop rewrites cells in place and never adds or removes rows, so the index stays
        ' valid throughout. An empty grid skips straight to the summing loop and gives a total of
        ' 0.
        For RowIndexcount As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
            Dim chkind As Integer
            chkind = RowIndexcount
            ' The error checks run inside the loop. Rows above the first row with ErrorText have
            ' already been rewritten when Exit Sub is reached. The panel stays open and TxtFld9II
            ' is not updated.
            If DgvChapterVIAOthers.Rows(chkind).Cells("ColumnGrossAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' The three column checks share one message text. The handler only reads ErrorText
            ' here and never sets or clears it.
            If DgvChapterVIAOthers.Rows(chkind).Cells("ColumnQualifyingAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If DgvChapterVIAOthers.Rows(chkind).Cells("ColumnDeductibleAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' Rows with no description are left untouched. They are still read by the summing loop
            ' below, so any deductible value they hold is added.
            If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(3).Value) = True Then

                ' Continue For also bypasses the 2023 regime check below, so a row with a blank
                ' description never triggers the 80CCH message or the reopening of the picker.
                Continue For
            End If
            ' Rows with no gross amount are skipped too. This keeps DBNull away from the CDbl
            ' calls on cell 5 below.
            If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) = True Then

                ' A row that has a description but a DBNull gross is also left as it is, including
                ' any qualifying or deductible value typed into it. That deductible still reaches
                ' the total.
                Continue For
            End If

            'ENTRY LOGIC FOR DEDUCTION bY EMPLOYER U/S 80CCD(2)
            If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2023 And fetchingdata = False Then
                ' Option Compare Text makes these <> comparisons, and every Select Case on the
                ' description, case-insensitive. Under 115BAC from 2023, and only while
                ' fetchingdata is False, a row with any other description stops the whole handler.
                ' The section picker is then reopened through PerformClick. Rows before it keep
                ' whatever this loop already wrote.
                If gCurrentFinyear >= 2023 And CStr(DgvChapterVIAOthers.Rows(chkind).Cells.Item(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" And CStr(DgvChapterVIAOthers.Rows(chkind).Cells.Item(3).Value) <> "Deduction under section 80CCH (Agnipath Scheme)" And CStr(DgvChapterVIAOthers.Rows(chkind).Cells.Item(3).Value) <> "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)" Then
                    ShowMessage("Only deduction u/s 80CCH is allowed. Other deductions not to be considered", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    BtnOpenSectionOthers.PerformClick()
                    ' Leaving here skips ShowMsg80CCD1_ShowHide80TTA_B, the panel hide, the
                    ' summing loop and the Label45_Click call, so TxtFld9II keeps its previous
                    ' value.
                    Exit Sub
                End If
            End If

            ' This runs once per row, not once per click. For 115BAC in 2020 to 2022, TxtFld11 is
            ' forced to "0" and the section button is disabled. From 2023 the ElseIf covers both
            ' regimes, but only when fetchingdata is False.
            If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 And gCurrentFinyear < 2023 Then
                ' With "0" in TxtFld11, TaxCalNewRegime2020 writes tax "0" for the 2020 to 2022
                ' table, because Val("0") is at or below the 250000 limit of the first slab.
                TxtFld11.Text = "0"
                ' The button stays disabled until a later run of this loop takes one of the two
                ' branches below, and both of them set Enabled back to True.
                BtnOpenSectionOthers.Enabled = False
            ElseIf gCurrentFinyear >= 2023 And fetchingdata = False Then
                ' Deduction2023 is spliced into the filter text at the Select call. Its value
                ' holds no apostrophe, so it needs no doubling there.
                Dim Deduction2023 As String = "Deduction under section 80CCH (Agnipath Scheme)"
                ' The plain Agnipath and the 80CCD(2) descriptions trigger the reminder, not the
                ' 80CCH(1) text. The lookup reads SalaryObject.DSSalary rather than the grid, so
                ' an unsaved grid entry does not count. The message does not stop processing, and
                ' it can appear once for each matching row.
                If gCurrentFinyear >= 2023 And (CStr(DgvChapterVIAOthers.Rows(chkind).Cells.Item(3).Value) = "Deduction under section 80CCH (Agnipath Scheme)" Or CStr(DgvChapterVIAOthers.Rows(chkind).Cells.Item(3).Value) = "Any other including 80CCD(2) [Employer's cont. to NPS]") Then
                    ' The filter is a DataTable.Select expression with single-quoted literals, so
                    ' the apostrophe in Employer's is doubled inside it. GrossAmt>0 drops saved
                    ' rows whose gross is zero or negative.
                    Dim salamnt As DataRow() = SalaryObject.DSSalary.Tables("SalaryDeductionOthers").Select("(Description='" & Deduction2023 & "' OR Description='Any other including 80CCD(2) [Employer''s cont. to NPS]') AND GrossAmt>0")

                    ' One saved row that matches either description with a positive gross is
                    ' enough to show the reminder.
                    If salamnt.Length > 0 Then
                        ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2)/80CCH " + vbCrLf + "is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                End If
                ' Setting Enabled here undoes a disable left on the same form by an earlier run
                ' for 115BAC in 2020 to 2022.
                BtnOpenSectionOthers.Enabled = True

            Else
                ' This branch is reached when neither branch above matches. That covers any year
                ' before 2023 outside the 115BAC 2020 to 2022 case, and 2023 onward while
                ' fetchingdata is True.
                BtnOpenSectionOthers.Enabled = True

            End If
            'ENTRY LOGIC FOR DEDUCTION bY EMPLOYER U/S 80CCD(2)
            Select Case CStr(DgvChapterVIAOthers.Rows(chkind).Cells.Item(3).Value)
                'OLD DEDUCTION
                Case "Deduction under section 80EEA"
                    ' First pass. It fills qualifying (cell 6) and deductible (cell 7) from gross
                    ' (cell 5) under each section's cap for gCurrentFinyear. For 80EEA, 80EEB,
                    ' 80GGC and 80GGA, an under-cap gross overwrites both cells even when
                    ' the user typed them. Every other section only fills cells that are DBNull
                    ' and keeps typed values.
                    Select Case gCurrentFinyear
                        ' Case Is >= 2019 matches every later year too, so a new year keeps the
                        ' 150000 limit until a new Case is placed above it. Example: gross 200000
                        ' with blank cells gives 150000 in both. A typed 180000 survives this pass
                        ' and is cut to 150000 by the second and third passes.
                        Case Is >= 2019
                            '150000 max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 150000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 150000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 150000
                                End If

                            Else
                                ' The gross value itself is copied, not a converted number.
                                ' Example: gross 100000 with a typed qualifying of 40000 leaves
                                ' both cells at 100000 after these two lines.
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                            End If

                        Case Else
                            ' Before 2019, 80EEA zeroes gross as well. Every later step then sees
                            ' 0, and the row adds nothing to the total.
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0

                    End Select
                ' 80EEB follows the 80EEA rules exactly. It has the 150000 cap from 2019, it
                ' overwrites both cells when gross is at or under the cap, and it zeroes the row
                ' before 2019.
                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            '150000 max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 150000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 150000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 150000
                                End If
                            Else
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                            End If

                        Case Else
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0

                    End Select
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' 80GGC from 2018 has no cap. Val turns non-numeric text into 0, so
                            ' such a gross gives 0 in both cells. Before 2018 the row is zeroed.
                            If Val(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) = 0 Then
                                ' Val returns 0 for zero, blank text or text without a leading
                                ' number, and this branch then writes 0 to both cells.
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0
                            Else
                                ' Example: gross 75000 gives 75000 in cells 6 and 7 even if 10000
                                ' had been typed there. Because Val is used, the stored value is a
                                ' Double and not the original cell object.
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = Val(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value)
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = Val(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0

                    End Select
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is >= 2012
                            ' 80GGA from 2012 has no cap and copies gross into both cells as 80GGC
                            ' does. Earlier years zero the row.
                            If Val(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0
                            Else
                                ' Example: 80GGA gross 5000 in 2015 gives 5000 in both cells. Any
                                ' value typed earlier is replaced.
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = Val(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value)
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = Val(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value)
                            End If
                        Case Else
                            ' Before 2012 the gross is also zeroed, so the final clamps and the
                            ' summing loop see 0 for this row.
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0

                    End Select
                ' 80EE fills only blank cells in both year bands. The cap is 50000 from 2016 and
                ' 100000 for every earlier year. Example: gross 70000 in 2017 gives 50000, while
                ' the same gross in 2014 gives 70000.
                Case "Deduction under section 80EE"
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            '50000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 50000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 50000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 50000
                                End If
                            Else
                                ' Below the cap, CDbl stores the gross as a Double in a blank
                                ' cell. A typed value is left for the second and third passes to
                                ' cap.
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) Then DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value)
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) Then DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value)
                            End If
                        Case Else
                            '100000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 100000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 100000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) Then DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value)
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) Then DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value)
                            End If

                    End Select
                ' 80DDB has no branch before 2015, so for those years both cells stay DBNull here.
                ' The fills after this Select then take them from the gross, with no cap.
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        ' Example: gross 150000 in 2020 puts 100000 into blank cells, and gross
                        ' 90000 puts 90000.
                        Case Is >= 2018
                            '100000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 100000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 100000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                            End If
                        ' These listed years are tested after Case Is >= 2018, so only 2015, 2016
                        ' and 2017 reach the 80000 limit. Example: gross 90000 gives 80000, and
                        ' gross 70000 gives 70000 in blank cells.
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 80000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 80000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 80000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                            End If

                    End Select

                ' 80CCG ignores the year. Above 50000 gross, blank cells take the flat 25000. At
                ' or below it, blank cells take half the gross. So gross 60000 gives 25000, not
                ' 30000, while gross 20000 gives 10000. A qualifying or deductible value the user
                ' already typed is kept, and later passes only cap it at 25000.
                Case "Deduction under section 80CCG"
                    '25000max
                    'amount to be allowed for policies purchased before 8th November.2004
                    'and is allowed max upto 50% of  PREMIUM paid 

                    If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 50000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then

                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 25000

                        End If
                        If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then

                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 25000

                        End If
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then

                            ' Dividing by 2 gives a Double. Gross 45000 stores 22500, and a gross
                            ' of exactly 50000 stores 25000, the same as the flat value used above
                            ' 50000.
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) / 2
                        End If
                        If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then

                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) / 2
                        End If

                    End If

                ' 80CCF is capped at 20000 in every year.
                Case "Deduction under section 80CCF"
                    'Allowed only for government employees.20000max
                    If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 20000 Then
                        ' Example: gross 30000 gives 20000 in blank cells, and gross 15000 gives
                        ' 15000.
                        If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 20000
                        End If
                        If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 20000
                        End If
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                        End If

                        If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                        End If
                    End If
                ' 80D is capped at 100000 from 2018, 60000 for 2015 to 2017, and 40000 for earlier
                ' years.
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        ' Case Is >= 2018 also covers every later year. Example: gross 90000 in
                        ' 2021 puts 90000 into blank cells, and gross 130000 puts 100000.
                        Case Is >= 2018
                            '100000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 100000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 100000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                            End If
                        ' Example: gross 75000 in 2016 puts 60000 into blank cells.
                        Case 2015, 2016, 2017
                            '60000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 60000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 60000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 60000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                            End If

                        ' Every year before 2015 falls here. Example: gross 45000 in 2013 puts
                        ' 40000 into blank cells.
                        Case Else
                            '40000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 40000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 40000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 40000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                            End If

                    End Select
                ' 80DD is capped at 125000 from 2015 and 100000 before.
                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        ' Example: gross 130000 in 2016 puts 125000 into blank cells. In 2014 the
                        ' same gross puts 100000.
                        Case Is >= 2015
                            '125000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 125000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 125000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 125000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                            End If

                        Case Else
                            '100000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 100000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 100000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                            End If

                    End Select
                ' 80GG is capped at 60000 from 2016 and 24000 before.
                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        ' Example: gross 72000 in 2018 gives 60000 in blank cells. In 2015 the
                        ' same gross gives 24000.
                        Case Is >= 2016
                            '60000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 60000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 60000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 60000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                            End If

                        Case Else
                            '24000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 24000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 24000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 24000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                            End If

                    End Select
                ' 80CCD(1B) is capped at 50000 in every year.
                Case "Deduction under section 80CCD(1B)"
                    '50000max
                    If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 50000 Then
                        ' Example: gross 80000 puts 50000 into a blank qualifying cell and, just
                        ' below, into a blank deductible cell.
                        If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 50000
                        End If
                        If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 50000
                        End If
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                        End If
                        If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                        End If

                    End If

                ' 80U is capped at 125000 from 2015 and 100000 before.
                Case "Deduction under section 80U"
                    ' These are the same year bands and limits as 80DD. Example: gross 110000 in
                    ' 2014 gives 100000, while in 2015 it gives 110000.
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            '125000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 125000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 125000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 125000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                            End If

                        Case Else
                            '100000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 100000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 100000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                                End If
                            End If

                    End Select


                ' Descriptions not listed, including the 80CCD(2) and 80CCH texts, have no cap.
                ' Blank cells simply take the gross.
                Case Else
                    ' Only blank cells are filled, so for these descriptions a typed qualifying or
                    ' deductible value is kept until the final clamps. Those clamps still hold it
                    ' to the gross.
                    If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                        DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                    End If
                    If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                        DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
                    End If


            End Select
            'cal for qualifying amt
            If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                ' Fills any qualifying cell the first pass left blank, such as 80DDB before 2015.
                ' The CDbl reads of cell 6 in the second pass need a value here.
                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
            End If

            'for othr ded validation
            If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(3).Value) = True Then
                Exit Sub
            End If
            'basic valn rny b done again cal for deductible amt
            Dim Decductioncode As String = DgvChapterVIAOthers.Rows(chkind).Cells.Item(3).Value
            ' Second pass. It caps qualifying (cell 6) whatever its source, typed or filled above.
            ' Example: 80D in 2019 with qualifying 120000 becomes 100000. The year bands must
            ' match the first and third passes, or cells 6 and 7 end up capped differently.
            Select Case Decductioncode
                'OLD DEDUCTION
                Case "Deduction under section 80EEA"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            '150000 max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 150000 Then
                                ' Example: 80EEA in 2020 with a typed qualifying of 160000 becomes
                                ' 150000. A value filled by the first pass is already at most
                                ' 150000.
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 150000
                            End If

                        Case Else
                            ' Before 2019 the three cells are zeroed again, which leaves the row
                            ' exactly as the first pass already set it.
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0

                    End Select
                Case "Deduction under section 80EEB"

                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            '150000 max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 150000
                            End If

                        Case Else
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0

                    End Select
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' For 80GGC, qualifying is taken from Val of the gross again instead
                            ' of being capped, so it always equals the numeric gross. Example:
                            ' gross 12000 gives 12000.
                            If Val(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = Val(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value)
                            End If

                        Case Else
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0

                    End Select
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is >= 2012
                            ' 80GGA qualifying follows the same rule from 2012: Val of the gross,
                            ' or 0 when that is zero.
                            If Val(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = Val(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value)
                            End If

                        Case Else
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0

                    End Select
                Case "Deduction under section 80EE"
                    Select Case gCurrentFinyear
                        ' Example: 80EE in 2018 with a qualifying of 60000 becomes 50000. In 2015
                        ' the 100000 limit applies instead.
                        Case Is >= 2016
                            '50000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 50000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 50000

                            End If
                        Case Else

                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 100000
                            End If
                    End Select
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            '100000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 100000

                            End If
                        ' Example: 80DDB in 2016 with a qualifying of 95000 becomes 80000.
                        Case 2015, 2016, 2017
                            '80000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 80000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 80000

                            End If
                        ' No cap applies to 80DDB before 2015, matching the first pass.
                        Case Else


                    End Select
                ' The first pass never fills more than 25000 here, because a gross at or under
                ' 50000 halves to at most 25000. So this cap only changes a typed value. Example:
                ' a typed 40000 becomes 25000.
                Case "Deduction under section 80CCG"
                    '25000max
                    'amount to be allowed for policies purchased before 8th November.2004
                    'and is allowed max upto 50% of  PREMIUM paid 
                    If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 25000 Then
                        DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 25000
                    End If

                Case "Deduction under section 80CCF"
                    'Allowed only for government employees.20000max
                    If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 20000 Then
                        ' Example: an 80CCF qualifying of 35000 becomes 20000 in any year.
                        DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 20000
                    End If
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            '100000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 100000

                            End If
                        ' Example: 80D in 2017 with a qualifying of 70000 becomes 60000.
                        Case 2015, 2016, 2017
                            '60000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 60000

                            End If
                        ' Example: 80D in 2014 with a qualifying of 50000 becomes 40000.
                        Case Else
                            '40000max

                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 40000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 40000

                            End If
                    End Select
                Case "Deduction under section 80DD"


                    Select Case gCurrentFinyear
                        ' Example: 80DD in 2015 with a qualifying of 140000 becomes 125000. In
                        ' 2014 it would become 100000.
                        Case Is >= 2015
                            '125000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 125000

                            End If
                        Case Else
                            '100000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 100000

                            End If

                    End Select
                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            '60000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 60000

                            End If

                        ' Example: 80GG in 2015 with a qualifying of 30000 becomes 24000.
                        Case Else
                            '24000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 24000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 24000
                            End If

                    End Select
                Case "Deduction under section 80CCD(1B)"
                    '50000max
                    If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 50000 Then
                        ' Example: an 80CCD(1B) qualifying of 65000 becomes 50000 in any year.
                        DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 50000

                    End If
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        ' 80U uses the same bands and limits as 80DD in all three passes.
                        Case Is >= 2015
                            '125000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 125000

                            End If
                        Case Else
                            '100000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 100000

                            End If
                    End Select
            End Select

            'for othr ded validation
            If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                ' Any deductible cell still blank takes the already capped qualifying value, so a
                ' blank deductible never starts above the section cap.
                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value
            End If
            'basic valn rny b done again cal for deductible amt
            If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(3).Value) = True Then
                Continue For
            End If
            If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value
            End If
            ' Third pass. It caps deductible (cell 7) with the same limits as the second pass. For
            ' 80GGC and 80GGA, deductible is reset to gross, so a typed value there never
            ' survives.
            Select Case CStr(DgvChapterVIAOthers.Rows(chkind).Cells.Item(3).Value)
                'OLD DEDUCTION
                Case "Deduction under section 80EEA"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            '150000 max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 150000 Then
                                ' Example: an 80EEA deductible of 170000 in 2021 becomes 150000.
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 150000
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0

                    End Select
                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            '150000 max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 150000
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0

                    End Select
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If Val(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = Val(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value)
                            End If

                        Case Else
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0

                    End Select
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is >= 2012
                            If Val(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = Val(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value)
                            End If

                        Case Else
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = 0
                            DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 0

                    End Select
                Case "Deduction under section 80EE"
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            '50000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 50000 Then
                                ' Example: an 80EE deductible of 55000 in 2016 becomes 50000.
                                ' Before 2016 the limit is 100000.
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 50000

                            End If
                        Case Else

                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 100000
                            End If
                    End Select
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            '100000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 100000

                            End If
                        Case 2015, 2016, 2017
                            '80000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 80000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 80000
                            End If


                        ' Before 2015, 80DDB has no deductible cap here either. Only the final
                        ' clamps to qualifying and gross limit it.
                        Case Else

                    End Select

                Case "Deduction under section 80CCG"
                    '25000max
                    'amount to be allowed for policies purchased before 8th November.2004
                    'and is allowed max upto 50% of  PREMIUM paid 
                    If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 25000 Then
                        ' Example: an 80CCG deductible of 30000 becomes 25000. The clamps below
                        ' can lower it further, to the qualifying value.
                        DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 25000
                    End If

                Case "Deduction under section 80CCF"
                    'Allowed only for government employees. 20000max
                    If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 20000 Then
                        DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 20000
                    End If
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            '100000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 100000 Then
                                ' Example: 80D in 2022 with a deductible of 105000 becomes 100000.
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 100000

                            End If
                        Case 2015, 2016, 2017
                            '60000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 60000

                            End If

                        Case Else
                            '40000max

                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 40000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 40000

                            End If
                    End Select
                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            '125000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 125000 Then
                                ' Example: 80DD in 2016 with a deductible of 130000 becomes
                                ' 125000.
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 125000

                            End If
                        Case Else
                            '100000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 100000

                            End If
                    End Select
                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            '60000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 60000 Then
                                ' Example: 80GG in 2017 with a deductible of 65000 becomes 60000.
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 60000

                            End If
                        Case Else
                            '24000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 24000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 24000
                            End If
                    End Select
                Case "Deduction under section 80CCD(1B)"
                    '50000max
                    If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 50000 Then
                        ' Example: an 80CCD(1B) deductible of 52000 becomes 50000 in any year.
                        DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 50000
                    End If

                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            '125000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 125000 Then
                                ' Example: 80U in 2019 with a deductible of 130000 becomes 125000.
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 125000

                            End If
                        Case Else
                            '100000max
                            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = 100000

                            End If
                    End Select
            End Select

            'finding total deductible amt
            If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) = True Then
                ' Last fill, so the CDbl comparisons below never meet DBNull in cell 6 or 7.
                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
            End If
            If IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) = True Then
                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value
            End If

            'to avoid the user to  high the qualifying amt then the gross amt.
            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) > CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value) Then
                ' This comparison runs after all section caps, so it also holds uncapped
                ' descriptions to the gross. Example: gross 30000 with a typed qualifying of 35000
                ' drops to 30000.
                DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(5).Value
            End If
            ' Deductible is bounded here by qualifying, which is already bounded by gross.
            If CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value) > CDbl(DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value) Then
                ' Example: qualifying 30000 with a deductible of 35000 drops to 30000. For 80GGC
                ' and 80GGA both cells already equal the numeric gross, so nothing changes.
                DgvChapterVIAOthers.Rows(chkind).Cells.Item(7).Value = DgvChapterVIAOthers.Rows(chkind).Cells.Item(6).Value
            End If

        Next
        ' Reached only when every row passed the error and regime checks.
        ShowMsg80CCD1_ShowHide80TTA_B(1)
        'summing the deductible amt
        PnlChapterVIAOthers.Visible = False
        ' The sum reads the deductible column by name, while the passes above wrote it by index 7.
        ' Rows skipped in the first loop, such as blank-description rows, are still counted here.
        For RowIndexcount As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
            Dim chkind As Integer
            chkind = RowIndexcount
            SumDedAmt = SumDedAmt + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(chkind).Cells("ColumnDeductibleAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(chkind).Cells("ColumnDeductibleAmtOther").Value))
        Next

        ' An empty box would make the CType to Double below throw, so blanks become "0" first.
        If TxtRebate.Text = "" Then
            ' These defaults are written back to the boxes, so the user sees 0 afterwards even
            ' when roundoffsalflag is False.
            TxtRebate.Text = "0"
        End If
        ' txtAftRebate gets the same default, although only the rounding branch below reads it
        ' back.
        If txtAftRebate.Text = "" Then
            txtAftRebate.Text = "0"
        End If
        If TxtSurcharge.Text = "" Then
            TxtSurcharge.Text = "0"
        End If

        ' With roundoffsalflag, the total and the rebate, after-rebate and surcharge boxes go to
        ' whole units. Otherwise only the total is rounded, to 2 places. Math.Round rounds halves
        ' to even by default, so 1234.5 gives 1234 and 1235.5 gives 1236.
        If roundoffsalflag Then
            ' Math.Round returns a Double that becomes text on assignment. Example: a total of
            ' 150000.6 shows as 150001.
            TxtFld9II.Text = Math.Round(SumDedAmt, 0)
            ' CType from a String to Double follows the current culture. Text that is not a number
            ' throws InvalidCastException, and this handler has no Try block around it.
            TxtRebate.Text = Math.Round(CType(TxtRebate.Text, Double), 0)
            txtAftRebate.Text = Math.Round(CType(txtAftRebate.Text, Double), 0)
            ' The surcharge is rounded the same way. Example: 2500.5 becomes 2500 under
            ' round-half-to-even.
            TxtSurcharge.Text = Math.Round(CType(TxtSurcharge.Text, Double), 0) 'Update 20180322
        Else
            ' Example: a total of 1234.567 shows as 1234.57. Apart from the blank-to-"0" defaults,
            ' the rebate, after-rebate and surcharge boxes keep their text in this branch.
            TxtFld9II.Text = Math.Round(SumDedAmt, 2)
        End If

        ' Called only after TxtFld9II and the tax boxes hold their final values, so it sees the
        ' new total.
        Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
    End Sub
End Class
