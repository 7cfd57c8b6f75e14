' Checks the rows of the DgvChapterVIAOthers grid when Button11 is clicked, brings their deduction
' amounts within section and year limits, and writes the grid total to TxtFld9II. One loop walks
' the rows in order. It stops the click on any error text, or under regime115BAC from 2020 on a
' section label outside the allowed set. Otherwise three Select Case passes keyed on the label in
' cell 3 fill cells 6 and 7 from the amount in cell 5 and cap them at figures chosen by
' gCurrentFinyear, and two last comparisons hold cell 6 to cell 5 and cell 7 to cell 6. A second
' loop then sums the deductible column, and roundoffsalflag decides whether the total is rounded
' to whole units or to two decimals. The handler reads gCurrentFinyear, roundoffsalflag, sProdName
' and ObjSalaryRevised from outside itself and changes the grid cells in place, so the grid shows
' the capped values once the click finishes.
Option Compare Text
Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Checks every row of DgvChapterVIAOthers, fills blank cells 6 and 7 from cell 5, and caps
    ''' both at the section limit for gCurrentFinyear and at cell 5. It then writes the grid total
    ''' to TxtFld9II. Any stop exits before the total is written, and rows before the stopping row
    ''' keep the changes already made to them.
    ''' </summary>
    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click

        ' Running total of the deductible column, built only in the summing loop at the end. It is
        ' a local, so it starts at 0 on every click, and the total is rebuilt from the grid each
        ' time rather than added to the figure already in TxtFld9II.
        Dim GrtotalChapterVIAOthers As Double
        ' Row index for the adjustment loop only. The summing loop uses its own counter i, so Temp
        ' is not read again after this loop ends.
        Dim Temp As Integer


        ' The upper bound of a For loop is evaluated once, when the loop starts. With no rows the
        ' body never runs: the handler goes straight to hiding the panel and writes a total of 0.
        For Temp = 0 To (DgvChapterVIAOthers.Rows.Count - 1)
            ' Error text in any of the three named columns of any row stops the whole click at
            ' once, and no total is computed.
            If DgvChapterVIAOthers.Rows(Temp).Cells("ColumnGrossAmtOther").ErrorText <> "" Then
                ' The three checks run in column order for one row before the next row is looked
                ' at. With error text in row 0's deductible column and in row 2's gross column,
                ' the message is raised for row 0 and row 2 is never reached. Only the first
                ' problem found produces a message.
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            If DgvChapterVIAOthers.Rows(Temp).Cells("ColumnQualifyingAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            If DgvChapterVIAOthers.Rows(Temp).Cells("ColumnDeductibleAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' Rows with no section name in cell 3 or no amount in cell 5 are left untouched and
            ' never capped. They are still added to the total below if their deductible column
            ' holds a value.
            If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(3).Value) Then Continue For
            ' From here on cell 5 is known to be non-DBNull. The CDbl calls on it below therefore
            ' fail only when it holds text that cannot be read as a number. CDbl then throws an
            ' InvalidCastException that nothing in this handler catches, after earlier rows have
            ' already been changed.
            If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) Then Continue For
            ' The section restriction applies only from financial year 2020. Earlier years accept
            ' every section even when regime115BAC is set.
            If ObjSalaryRevised.regime115BAC Then

                If gCurrentFinyear >= 2020 Then

                    ' A year of 2023 or later takes this branch, and 2020, 2021 and 2022 take the
                    ' Else branch. None of the labels accepted in either branch matches a section
                    ' case below. Such a row therefore gets only the Case Else fill from cell 5
                    ' and is then held to cell 5 by the final comparisons.
                    If gCurrentFinyear >= 2023 Then
                        ' Option Compare Text makes these comparisons, and the Select Case labels
                        ' below, ignore letter case. Spacing and punctuation must still match
                        ' exactly. From 2023 the two 80CCH entries are allowed alongside the
                        ' 80CCD(2) entry.
                        If CStr(DgvChapterVIAOthers.Rows(Temp).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" And CStr(DgvChapterVIAOthers.Rows(Temp).Cells(3).Value) <> "Deduction under section 80CCH (Agnipath Scheme)" And CStr(DgvChapterVIAOthers.Rows(Temp).Cells(3).Value) <> "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)" Then
                            ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            ' The click of BtnOpenSectionOthers is raised before leaving. The
                            ' total is not refreshed until this button is pressed again with the
                            ' row changed.
                            BtnOpenSectionOthers.PerformClick()
                            Exit Sub
                        End If
                    Else
                        ' For 2020 to 2022 only the 80CCD(2) entry passes.
                        If CStr(DgvChapterVIAOthers.Rows(Temp).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" Then
                            ' In 2020 to 2022 the two 80CCH labels fail this test and stop the
                            ' click, although they pass from 2023.
                            ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            BtnOpenSectionOthers.PerformClick()
                            Exit Sub
                        End If
                    End If
                End If
            End If

            '############### Chapter VIA  OTHER ################

            'Deduction under section 80EEA
            '####Deduction under section Deduction under section 80EEA
            Select Case CStr(DgvChapterVIAOthers.Rows(Temp).Cells(3).Value)

                ' First pass. For the capped sections, cells 6 and 7 are written only when blank,
                ' so a value already entered survives this pass. The second and third passes are
                ' what bring entered values down to the limit.
                Case "Deduction under section 80EEA"

                    ' Select Case tests its cases from top to bottom. Any year of 2019 or later
                    ' takes the first branch, and every earlier year takes the zeroing branch.
                    Select Case gCurrentFinyear

                        Case Is >= 2019
                            ' 80EEA has a limit of 150000 from 2019. When cell 5 is over the limit
                            ' and cell 6 already holds a value, this pass leaves it alone and the
                            ' later passes cap it.
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 150000 Then

                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 150000
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 150000

                            Else
                                ' At or below the limit, both cells are overwritten with Val of
                                ' cell 5 whether or not they were blank. With cell 5 = 120000 and
                                ' an entered cell 6 of 90000, both cells end at 120000. This
                                ' branch stores the Double returned by Val rather than copying the
                                ' cell's own value.
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value)

                            End If

                        ' Before 2019 this section yields nothing. Cell 5 is zeroed along with 6
                        ' and 7, so the final cap against cell 5 keeps all three at zero and the
                        ' row adds nothing to the total.
                        Case Else
                            ' The second and third passes write these zeros again for the same
                            ' years, which changes nothing further.
                            DgvChapterVIAOthers.Rows(Temp).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0


                    End Select

                ' 80EEB follows the same rule and the same 150000 limit from 2019 as 80EEA.
                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear

                        Case Is >= 2019
                            ' A cell 5 of exactly 150000 is not over the limit, so it takes the
                            ' overwrite branch and gives 150000 in both cells. That is the same
                            ' figure the cap would give.
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 150000 Then

                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 150000
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 150000

                            Else
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value)


                            End If

                        Case Else
                            DgvChapterVIAOthers.Rows(Temp).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0


                    End Select

                ' 80GGC has no upper limit. Both branches end with cells 6 and 7 equal to Val of
                ' cell 5, overwriting any value already entered. Val reads leading digits and
                ' gives 0 for text that has none.
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear

                        Case Is >= 2018

                            If Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) = 0 Then 'Existing Condition
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value)

                            End If

                        ' For 2017 and earlier, 80GGC yields nothing. Cell 5 is zeroed along with
                        ' cells 6 and 7, so the final comparisons and the total both see 0.
                        Case Else
                            DgvChapterVIAOthers.Rows(Temp).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0

                    End Select

                ' Same rule as 80GGC, applied from 2012.
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        ' 80GGA starts from 2012. For years before 2012 the Case Else below zeroes
                        ' the whole row, cell 5 included.
                        Case Is >= 2012
                            If Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) = 0 Then 'Existing Condition
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value)

                            End If

                        Case Else
                            DgvChapterVIAOthers.Rows(Temp).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0

                    End Select

                ' 80EE has one limit of 100000 for every year.
                Case "Deduction under section 80EE"

                    ' Below the limit, only blank cells are filled, here with CDbl of cell 5. Take
                    ' cell 5 = 60000 and an entered cell 6 of 95000: this pass keeps 95000, the
                    ' second pass keeps it because it is under 100000, and only the final cap
                    ' against cell 5 cuts it to 60000.
                    If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 100000 Then

                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 100000
                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 100000

                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value)
                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value)


                    End If

                Case "Deduction under section 80DDB"
                    ' 80DDB has no branch for years before 2015, so nothing is filled or capped
                    ' here in those years. The blank fills after this Select Case supply the
                    ' values.
                    Select Case gCurrentFinyear
                        ' The case for 2018 or later is tested first, so the 2015, 2016, 2017 case
                        ' is reached only for those three years. Years of 2014 or earlier match
                        ' neither case.
                        Case Is >= 2018
                            ' In 2018, cell 5 = 130000 with blank cells gives 100000 in both. In
                            ' 2016 the same row gives 80000 through the case below.
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 100000 Then

                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 100000

                            Else

                                ' The raw value of cell 5 is copied, so cells 6 and 7 take
                                ' whatever type cell 5 holds. Later CDbl calls read them the same
                                ' way they read cell 5.
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                            End If

                        ' 80DDB for 2015 to 2017 has a limit of 80000. From 2018 the limit is
                        ' 100000.
                        Case 2015, 2016, 2017
                            ' Same shape as the later band, with 80000: cell 5 = 90000 and blank
                            ' cells give 80000, and cell 5 = 70000 gives 70000.
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 80000 Then

                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 80000
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 80000

                            Else

                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                            End If

                    End Select

                ' Up to 50000, half of cell 5 is written, so cell 5 = 18000 gives 9000. When cell
                ' 5 is above 50000, the figure 25000 itself is written, so cell 5 = 60000 gives
                ' 25000.
                Case "Deduction under section 80CCG"

                    If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 50000 Then

                        '50% of actual qualifying amount or Rs.25000 whichever is lower
                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 25000
                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 25000

                    Else
                        ' An entered cell 6 is not halved. With cell 5 = 40000 and an entered cell
                        ' 6 of 30000, this pass keeps 30000. The second pass lowers it to 25000,
                        ' and the final cap against 40000 keeps 25000.
                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) / 2
                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) / 2
                    End If

                ' 80CCF is capped at 20000 in every year. Below that, cell 5 is used as is.
                Case "Deduction under section 80CCF"

                    ' At exactly 20000 the Else branch copies 20000, the same figure the cap would
                    ' give.
                    If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 20000 Then

                        '20000 or the sum actually invested , whichever is less

                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 20000
                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 20000
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                    End If

                ' 80D limits are 100000 from 2018 and 60000 for 2015 to 2017. Every other year,
                ' including those before 2015, uses 40000.
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' In 2019, cell 5 = 75000 with blank cells gives 75000 because it is
                            ' under 100000. In 2016 the same row gives 60000, and in 2014 it falls
                            ' to Case Else and gives 40000.
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 100000 Then

                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 100000

                            Else

                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                            End If
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 60000 Then

                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 60000
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 60000

                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value

                            End If

                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 40000 Then


                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 40000
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 40000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                            End If
                    End Select

                ' 80DD has a limit of 125000 from 2015 and 100000 before that.
                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear

                        Case Is >= 2015
                            ' Cell 5 = 110000 with blank cells gives 110000 from 2015, because it
                            ' is under 125000. For 2014 it gives 100000.
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 125000 Then

                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 125000
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 125000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                            End If

                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                            End If
                    End Select
                ' 80GG has a limit of 60000 from 2016 and 24000 before that.
                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear

                        Case Is >= 2016
                            ' Cell 5 = 30000 with blank cells gives 30000 from 2016. For 2015 it
                            ' gives 24000.
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 60000 Then

                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 60000
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 60000

                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                            End If


                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 24000 Then

                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 24000
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 24000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value

                            End If
                    End Select
                ' 80CCD(1B) is capped at 50000 in every year.
                Case "Deduction under section 80CCD(1B)"
                    If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 50000 Then

                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 50000
                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 50000
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                        If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                    End If
                ' 80U has the same limits as 80DD: 125000 from 2015 and 100000 before.
                Case "Deduction under section 80U"

                    Select Case gCurrentFinyear

                        Case Is >= 2015
                            ' 80U uses the 80DD figures. Cell 5 = 140000 with blank cells gives
                            ' 125000 from 2015 and 100000 in 2014.
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 125000 Then


                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 125000
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 125000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                            End If

                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) > 100000 Then


                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                            End If
                    End Select

                ' Sections not listed here, including 80TTB, have their blank cells filled from
                ' cell 5 as is.
                Case Else
                    ' A label that differs from every Case label above also lands here and is held
                    ' only to cell 5. This includes a known section typed with different spacing
                    ' or punctuation, and the labels passed by the regime check.
                    If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
                    If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value

            End Select

            ' A section whose year matched no branch above still gets cell 6 from cell 5 here.
            ' This way the second pass does not meet a blank cell 6.
            If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
            If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(3).Value) Then Exit Sub
            ' Second pass. Cell 6 is capped whether it was entered or filled above, using the same
            ' limits and years as the first pass. Sections not named here are left uncapped.
            Select Case CStr(DgvChapterVIAOthers.Rows(Temp).Cells(3).Value)

                ' The second pass caps only cell 6. Cell 7 is left for the third pass, which first
                ' fills a blank cell 7 from this capped cell 6.
                Case "Deduction under section 80EEA"

                    Select Case gCurrentFinyear

                        Case Is >= 2019
                            ' The fill just before this Select Case means cell 6 is not DBNull
                            ' here. CDbl fails only on text it cannot read as a number.
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 150000

                            End If

                        ' Before 2019 the row is zeroed again. The first pass already did this, so
                        ' the repeat has no further effect.
                        Case Else

                            DgvChapterVIAOthers.Rows(Temp).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0

                    End Select
                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 150000

                            End If

                        Case Else

                            DgvChapterVIAOthers.Rows(Temp).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0

                    End Select
                ' 80TTB is capped only in the second and third passes, at 50000 from 2018, with no
                ' cap before that.
                Case "Deduction under section 80TTB"
                    Select Case gCurrentFinyear

                        Case Is >= 2018
                            ' Cell 5 = 70000 in 2018 gives cell 6 = 50000 here. In 2017 cell 6
                            ' stays at 70000 and meets only the cap against cell 5.
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 50000 Then

                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 50000

                            End If

                        Case Else


                    End Select
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is >= 2018

                            ' Cell 6 is rewritten from cell 5 once more, so any value typed into
                            ' cell 6 for 80GGC is replaced in this pass as well.
                            If Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) = 0 Then 'Existing Condition
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value)
                            End If
                        ' Before 2018 this zeroes cell 5 as well as cells 6 and 7, as the first
                        ' pass did. No pass can leave a non-zero amount for 80GGC in those years.
                        Case Else
                            DgvChapterVIAOthers.Rows(Temp).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0
                    End Select
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is >= 2012
                            If Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) = 0 Then 'Existing Condition
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(Temp).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0

                    End Select
                Case "Deduction under section 80EE"

                    If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 100000 Then

                        DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 100000

                    End If

                Case "Deduction under section 80DDB"

                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 100000

                            End If
                        Case 2015, 2016, 2017

                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 80000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 80000

                            End If
                        ' Years before 2015 leave cell 6 uncapped for 80DDB in this pass too. Only
                        ' the final comparison against cell 5 limits it.
                        Case Else

                    End Select
                Case "Deduction under section 80CCG"

                    If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 25000 Then

                        '50% of actual qualifying amount or Rs.25000 whichever is lower
                        DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 25000

                    End If

                Case "Deduction under section 80CCF"

                    If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 20000 Then

                        '20000 or the sum actually invested , whichever is less
                        DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 20000

                    End If

                ' The year bands here match those of the first pass. If the two were to differ, a
                ' blank cell 6 would be filled at one limit and then capped at another, and the
                ' row would end at the lower of the two figures.
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 100000

                            End If

                        Case 2015, 2016, 2017

                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 60000

                            End If
                        Case Else
                            ' Years before 2015 fall here with the 40000 cap, matching the first
                            ' pass's Case Else for 80D.
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 40000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 40000


                            End If
                    End Select

                Case "Deduction under section 80DD"

                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 125000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 100000
                            End If
                    End Select
                Case "Deduction under section 80GG"

                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 60000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 24000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 24000
                            End If
                    End Select
                Case "Deduction under section 80CCD(1B)"
                    If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 50000 Then
                        DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 50000

                    End If
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 125000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 100000
                            End If
                    End Select
            End Select

            ' A blank cell 7 takes the already capped cell 6, so it starts within the limit before
            ' the third pass.
            If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(6).Value
            If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(3).Value) Then Continue For

            If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(6).Value
            ' Third pass. The same limits are applied to cell 7, which may hold its own entered
            ' value.
            Select Case CStr(DgvChapterVIAOthers.Rows(Temp).Cells(3).Value)


                ' Each Case here pairs with one in the second pass. Cell 7 is checked against the
                ' same section limit, not against cell 6, so cell 7 can still be above cell 6
                ' until the last comparison of the row.
                Case "Deduction under section 80EEA"

                    Select Case gCurrentFinyear

                        Case Is >= 2019
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 150000

                            End If

                        Case Else

                            DgvChapterVIAOthers.Rows(Temp).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0

                    End Select
                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 150000

                            End If

                        Case Else

                            DgvChapterVIAOthers.Rows(Temp).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0

                    End Select
                Case "Deduction under section 80TTB"
                    Select Case gCurrentFinyear

                        Case Is >= 2018
                            ' For 80TTB this is the first cap that cell 7 meets, because the first
                            ' pass's Case Else copied cell 5 unchanged. Cell 5 = 70000 in 2018
                            ' leaves cell 7 = 70000 after the first pass, and this line lowers it
                            ' to 50000.
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 50000 Then

                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 50000

                            End If

                        Case Else


                    End Select
                ' Only cell 7 is rewritten here from cell 5. Cell 6 keeps what the second pass
                ' set.
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is >= 2018

                            If Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) = 0 Then 'Existing Condition


                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0

                            Else
                                ' Cell 7 is set to Val of cell 5 even when a smaller deductible
                                ' was typed in, so for 80GGC an entered cell 7 is replaced in this
                                ' pass.
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value)
                            End If

                        Case Else
                            DgvChapterVIAOthers.Rows(Temp).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0
                    End Select
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is >= 2012
                            If Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) = 0 Then 'Existing Condition

                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(Temp).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 0
                    End Select

                Case "Deduction under section 80EE"

                    If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 100000 Then

                        DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 100000
                    End If

                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 100000

                            End If
                        Case 2015, 2016, 2017

                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 80000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 80000
                            End If
                        Case Else

                    End Select
                Case "Deduction under section 80CCG"

                    If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 25000 Then

                        '50% of actual qualifying amount or Rs.25000 whichever is lower
                        DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 25000

                    End If

                Case "Deduction under section 80CCF"

                    If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 20000 Then

                        '20000 or the sum actually invested , whichever is less
                        DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 20000

                    End If

                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 100000

                            End If
                        Case 2015, 2016, 2017

                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 60000

                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 40000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 40000
                            End If
                    End Select
                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 125000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 100000
                            End If
                    End Select
                Case "Deduction under section 80GG"

                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 60000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 24000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 24000
                            End If
                    End Select
                Case "Deduction under section 80CCD(1B)"
                    If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 50000 Then
                        DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 50000

                    End If
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 125000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = 100000
                            End If

                    End Select
            End Select

            ' Rows whose section and year matched no branch can still reach this point with
            ' blanks. These fills keep the CDbl calls below from failing on DBNull.
            If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
            ' A blank cell 7 here takes cell 6 rather than cell 5, so the pair is already in order
            ' before the two comparisons below.
            If IsDBNull(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(6).Value

            ' Last rule for the row: cells 6 and 7 never end above cell 5. Take 80D in 2018 with
            ' cell 5 = 30000 and an entered cell 6 of 90000. The second pass leaves 90000 because
            ' it is under the 100000 limit, and this line cuts it to 30000.
            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) > CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(5).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(6).Value = DgvChapterVIAOthers.Rows(Temp).Cells(5).Value
            ' Cell 7 is compared with the cell 6 just capped, not with cell 5, so the row ends
            ' with cell 7 no greater than cell 6 and cell 6 no greater than cell 5. Take 80D in
            ' 2018 with cell 5 = 100000, an entered cell 6 of 40000 and an entered cell 7 of
            ' 90000. The third pass keeps 90000 because it is under the limit, and this line
            ' lowers it to 40000. Running this line before the one above would let cell 7 end
            ' above cell 5.
            If CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(7).Value) > CDbl(DgvChapterVIAOthers.Rows(Temp).Cells(6).Value) Then DgvChapterVIAOthers.Rows(Temp).Cells(7).Value = DgvChapterVIAOthers.Rows(Temp).Cells(6).Value

        Next
        ' Reached only when the row loop ran to its end, so a click stopped by any row skips this
        ' call. It is passed 1 and runs before the panel is hidden and the total is summed.
        ShowMsg80CCD1_ShowHide80TTA_B(1)

        '####Show Summary Detail
        PnlChapterVIAOthers.Visible = False
        ' The panel is hidden just above only on this path. A click stopped earlier leaves the
        ' panel's visibility as it was.
        GrtotalChapterVIAOthers = 0.0
        ' Amounts with fractions such as 0.1 are not exact in a Double, so the sum can carry tiny
        ' binary remainders. The Math.Round below trims them before display.
        For i As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
            ' Sums the ColumnDeductibleAmtOther column over every row, including rows passed over
            ' by Continue For above. A blank cell counts as 0. IIf evaluates both of its
            ' arguments, and here each one only reads a cell.
            GrtotalChapterVIAOthers = GrtotalChapterVIAOthers + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value))
        Next i
        '20150204
        If roundoffsalflag Then
            ' Math.Round rounds a half to the even neighbour by default, so 100000.5 gives 100000
            ' and 100001.5 gives 100002. When roundoffsalflag is off, two decimals are kept.
            TxtFld9II.Text = Math.Round(GrtotalChapterVIAOthers, 0)
        Else
            ' The Double from Math.Round becomes text through the current culture's default
            ' formatting, which drops trailing zeros. A total of 1234.567 shows as 1234.57, and
            ' 1234.5 shows as 1234.5 rather than 1234.50.
            TxtFld9II.Text = Math.Round(GrtotalChapterVIAOthers, 2)
        End If

    End Sub

End Class
