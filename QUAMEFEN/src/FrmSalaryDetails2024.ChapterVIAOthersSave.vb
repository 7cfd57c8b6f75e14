' Normalizes the rows of the other-deductions grid into qualifying and deductible amounts, then
' writes their sum to TxtFld9II. Each usable row goes through a fixed sequence: a new-regime gate,
' a fill pass that sets cells 6 and 7 from the gross in cell 5, a pass that caps cell 6 by section
' and year, a pass that caps cell 7 the same way, and a final clamp that keeps cell 6 within the
' gross and cell 7 within cell 6. Every row reads the same form-level state, gCurrentFinyear and
' SalaryObject.regime115BAC. Once the loop ends, roundoffsalflag decides how the total and three
' tax fields are rounded. Control then passes to Label45_Click.
Option Compare Text

Imports System.Data.SqlClient
Imports BKGDONET
Imports eTDS2021
Imports GenricClass
Imports System.Math
Imports FldCalculation.clsCalculate
Imports FldCalculation.clsGenericGoverment
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports TelerikCommon


Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Confirms the other-deductions grid. Each row with a section name in cell 3 and a gross
    ''' amount in cell 5 gets cells 6 and 7 filled where empty, capped by section and
    ''' gCurrentFinyear, and finally held at or below cell 5. The panel closes and the totals are
    ''' written only when every row gets through. An entry error or a new-regime refusal ends the
    ''' click, and the rows before it stay as already changed.
    ''' </summary>
    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        ' cnt indexes the rewriting loop and cnt1 the summing loop. As locals they start at 0 on
        ' each click, and the rewriting loop's index is not used after that loop ends.
        Dim cnt, cnt1 As Integer
        ' With Rows.Count at 0 the range is 0 To -1 and the body never runs, so nothing is capped
        ' and the total written later is 0. VB reads the For bounds once when the loop starts.
        For cnt = 0 To DgvChapterVIAOthers.Rows.Count - 1
            ' These checks run inside the same loop that rewrites the rows. An error on row N
            ' therefore stops the click after rows 0 to N-1 have already been filled and capped,
            ' and those changes remain in the grid.
            If DgvChapterVIAOthers.Rows(cnt).Cells("ColumnGrossAmtOther").ErrorText <> "" Then
                ' The same text is shown for all three columns and every row. The message does not
                ' say which cell holds the error, so the user must find the cell whose ErrorText
                ' is set.
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                ' Leaving here skips the panel hiding, the total, the rounding and the
                ' Label45_Click call at the end of the handler, so TxtFld9II keeps whatever it
                ' held before the click.
                Exit Sub
            End If
            ' This column is tested only after the gross column on the same row has passed. A row
            ' with errors in several columns therefore produces a single message.
            If DgvChapterVIAOthers.Rows(cnt).Cells("ColumnQualifyingAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' All three ErrorText checks run before the DBNull tests on cells 3 and 5. A row with
            ' no section or no gross still blocks the click when one of its cells carries an
            ' error.
            If DgvChapterVIAOthers.Rows(cnt).Cells("ColumnDeductibleAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' Only DBNull counts as empty here. Rows without a section or a gross amount are
            ' skipped entirely, so their cells 6 and 7 stay as typed, yet the total below still
            ' adds their ColumnDeductibleAmtOther value. A cell holding Nothing instead of DBNull
            ' passes this test and reads as "" through CStr or 0 through CDbl.
            If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(3).Value) = False Then
                ' Cell 5 is the gross that every branch below reads with CDbl or Val. Because it
                ' is known not to be DBNull from here on, copying it into cells 6 and 7 is enough
                ' to make those cells non-DBNull.
                If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) = False Then
                    ' New-regime gate. It runs before any capping, so a refused row is left
                    ' untouched. Option Compare Text makes these comparisons and the Select Case
                    ' below ignore case, but the wording, spacing and brackets must still match
                    ' the section text exactly.
                    If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
                        ' Under the new regime from 2023, three section descriptions are accepted.
                        ' From 2020 to 2022 only the 80CCD(2) description is accepted. Any other
                        ' description on such a row halts the whole click.
                        If gCurrentFinyear >= 2023 And (CStr(DgvChapterVIAOthers.Rows(cnt).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" And CStr(DgvChapterVIAOthers.Rows(cnt).Cells(3).Value) <> "Deduction under section 80CCH (Agnipath Scheme)" And CStr(DgvChapterVIAOthers.Rows(cnt).Cells(3).Value) <> "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)") Then
                            ' The gate is evaluated row by row inside the loop, so the message
                            ' appears for the first refused row only. Rows after it are neither
                            ' checked nor capped on this click.
                            ShowMessage("In case of new tax regime deduction under sections 80CCD(2), 80CCH(2) and 80JJAA are deductible, other deduction of Chapter VI/A are not considered.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            ' Runs the click handler of BtnOpenSectionOthers before leaving. On
                            ' this path the panel is not hidden and no total is written.
                            BtnOpenSectionOthers.PerformClick()
                            Exit Sub
                        ElseIf gCurrentFinyear < 2023 And CStr(DgvChapterVIAOthers.Rows(cnt).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" Then
                            ' This branch is reached only for years 2020 to 2022. The If before it
                            ' takes every year from 2023, and the enclosing test requires 2020 or
                            ' later. A row with an accepted description falls into neither branch
                            ' and continues to the caps below.
                            ShowMessage("In case of new tax regime deduction under sections 80CCD(2), 80CCH(2) and 80JJAA are deductible, other deduction of Chapter VI/A are not considered.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            BtnOpenSectionOthers.PerformClick()
                            Exit Sub
                        End If

                    End If
                    ' First pass: fills cells 6 and 7 from the gross amount. When the gross is
                    ' over the section cap, an empty cell takes the cap and a typed value is kept
                    ' for the two passes below to cut down. Example: 80D, year 2016, gross 75000,
                    ' both cells empty, gives 60000 and 60000.
                    Select Case CStr(DgvChapterVIAOthers.Rows(cnt).Cells(3).Value)
                        ' Every section listed in this Select appears again in the second and
                        ' third passes with the same year boundaries and limits. Changing a cap
                        ' means editing it in all three places. A limit raised only here would be
                        ' cut back to the old value by the second pass.
                        Case "Deduction under section 80EEA"
                            Select Case gCurrentFinyear
                                Case Is >= 2019
                                    ' For 80EEA, and likewise for 80EEB and 80EE, only empty cells
                                    ' take the cap when the gross is over it. At or under the cap,
                                    ' cells 6 and 7 are overwritten with the gross, so a smaller
                                    ' value typed by the user does not survive. Most sections
                                    ' below keep such a value.
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 150000 Then
                                        ' IsDBNull is the only emptiness test. A cell holding 0
                                        ' counts as filled, so it keeps 0 here, stays 0 through
                                        ' the later caps, and cell 7 is then clamped down to that
                                        ' 0.
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            ' Only an empty cell takes the cap, and a typed value
                                            ' above it stays for now. Example: gross 200000, cell
                                            ' 6 typed 180000, cell 7 empty. This step leaves cell
                                            ' 6 at 180000 and sets cell 7 to 150000, then the
                                            ' second pass cuts cell 6 to 150000.
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 150000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 150000
                                        End If
                                    Else
                                        ' The cell 5 object is copied without CDbl, so cells 6 and
                                        ' 7 take whatever type cell 5 holds. Example: gross 120000
                                        ' with cell 6 typed 90000 ends with 120000 in both cells.
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value

                                    End If
                                ' Before 2019, 80EEA and 80EEB zero the gross, qualifying and
                                ' deductible cells. The two later passes zero them again, so the
                                ' gross clamp keeps them at 0.
                                Case Else
                                    ' Writing 0 into cell 5 replaces the gross the user entered.
                                    ' After the click the row shows 0 in all three amounts, and
                                    ' the original figure is gone from the grid.
                                    DgvChapterVIAOthers.Rows(cnt).Cells(5).Value = 0
                                    DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                    DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0

                            End Select
                        ' 80EEB follows exactly the 80EEA rules: the same 2019 boundary, the same
                        ' 150000 limit and the same handling of earlier years.
                        Case "Deduction under section 80EEB"
                            Select Case gCurrentFinyear
                                Case Is >= 2019
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 150000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 150000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 150000
                                        End If
                                    Else
                                        ' Example for 80EEB in 2020: gross 90000 gives 90000 in
                                        ' cells 6 and 7 whatever was typed there. Neither later
                                        ' pass nor the clamp changes them, since 90000 is under
                                        ' 150000 and equal to the gross.
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                    End If
                                Case Else
                                    DgvChapterVIAOthers.Rows(cnt).Cells(5).Value = 0
                                    DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                    DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0
                            End Select
                        ' 80GGC and 80GGA are the two sections read with Val in every pass. In the
                        ' later passes they rewrite cells 6 and 7 from Val of cell 5 instead of
                        ' comparing them with a limit.
                        Case "Deduction under section 80GGC"
                            Select Case gCurrentFinyear
                                Case Is >= 2018
                                    ' Val, not CDbl, reads this gross. Val takes the leading
                                    ' number and returns 0 when there is none instead of throwing.
                                    ' Cells 6 and 7 always end up equal to that number,
                                    ' overwriting any typed value, and 80GGC and 80GGA get no cap
                                    ' in any pass.
                                    If Val(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) = 0 Then
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0
                                    Else
                                        ' Example: gross 7500 gives 7500 in both cells even if
                                        ' 5000 was typed in cell 6. The gross clamp later compares
                                        ' with CDbl of cell 5, which gives the same 7500 for a
                                        ' numeric gross, so the values are left as written.
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value)
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value)
                                    End If
                                ' Before 2018, 80GGC zeroes all three amount cells.
                                Case Else
                                    DgvChapterVIAOthers.Rows(cnt).Cells(5).Value = 0
                                    DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                    DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0
                            End Select
                        ' 80GGA uses the same Val-based fill as 80GGC, but it applies from 2012
                        ' rather than 2018.
                        Case "Deduction under section 80GGA"
                            Select Case gCurrentFinyear
                                Case Is >= 2012
                                    If Val(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) = 0 Then
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0
                                    Else
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value)
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value)
                                    End If
                                ' Before 2012, 80GGA zeroes all three amount cells.
                                Case Else
                                    DgvChapterVIAOthers.Rows(cnt).Cells(5).Value = 0
                                    DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                    DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0
                            End Select
                        Case "Deduction under section 80EE"
                            Select Case gCurrentFinyear
                                ' Example: year 2017, gross 70000, both cells empty, gives 50000.
                                ' The same row in year 2014 is under the 100000 limit and gives
                                ' 70000.
                                Case Is >= 2016
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 50000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 50000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 50000
                                        End If
                                    Else
                                        ' For 80EE the value written is CDbl of the gross, so both
                                        ' cells hold a Double after this branch, unlike the 80EEA
                                        ' and 80EEB branches, which copy the cell 5 object.
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value)
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value)
                                    End If
                                Case Else
                                    ' The 80EE cap is 100000 before 2016 and 50000 from 2016.
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 100000 Then
                                        ' Example: year 2015, gross 120000, cell 6 empty, cell 7
                                        ' typed 90000. Cell 6 becomes 100000 and cell 7 stays
                                        ' 90000 through the third pass, which already sits within
                                        ' cell 6, so the clamp leaves it.
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 100000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 100000
                                        End If
                                    Else
                                        ' When the gross is over the limit, a typed value does
                                        ' survive. Example: year 2014, gross 120000, cell 7 typed
                                        ' 30000 keeps 30000. The same 30000 typed against a gross
                                        ' of 90000 is replaced by 90000 on this line.
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value)
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value)
                                    End If
                            End Select
                        ' 80DDB has no branch for years before 2015, so such rows get no section
                        ' cap. Their cells 6 and 7 are filled from the gross only by the fallbacks
                        ' after this Select, and only the gross clamp at the end bounds them.
                        Case "Deduction under section 80DDB"
                            Select Case gCurrentFinyear
                                Case Is >= 2018
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 100000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 100000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 100000
                                        End If
                                    Else
                                        ' Unlike 80EE, a value the user already typed is kept when
                                        ' the gross is within the cap. Example: 80DDB, 2019, gross
                                        ' 80000, qualifying typed as 50000, stays 50000.
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If

                                    End If
                                ' The years 2015, 2016 and 2017 are listed one by one, and no Case
                                ' Else follows. Example: year 2016, gross 90000, empty cells give
                                ' 80000; year 2018 with the same gross is under 100000 and gives
                                ' 90000.
                                Case 2015, 2016, 2017
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 80000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 80000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 80000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If

                                    End If
                            End Select
                        Case "Deduction under section 80CCG"
                            ' 80CCG has no year test. Over 50000, an empty cell takes 25000; at or
                            ' under it, an empty cell takes half the gross. Example: gross 60000
                            ' gives 25000, gross 20000 gives 10000, and gross exactly 50000 gives
                            ' 25000.
                            If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 50000 Then
                                ' Above 50000, half the gross would already exceed 25000, so the
                                ' fixed 25000 is written instead. At exactly 50000 the Else branch
                                ' gives 50000 / 2 = 25000, so both branches meet at the same
                                ' value.
                                If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 25000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 25000
                                End If
                            Else
                                ' A typed qualifying amount is not halved; only an empty cell gets
                                ' half the gross. Example: gross 30000 with 20000 typed keeps
                                ' 20000. That is under the 25000 cap and under the gross, so it is
                                ' final.
                                If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                    ' "/" is floating division, so an odd gross gives a half.
                                    ' Gross 20001 gives 10000.5, which is summed as is and rounded
                                    ' only when the total is written.
                                    DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) / 2
                                End If
                                ' Cell 7 follows the same rule, separately from cell 6. Example:
                                ' gross 30000, cell 6 typed 10000, cell 7 empty. Cell 7 gets 15000
                                ' here, and the final clamp then brings it down to 10000.
                                If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) / 2
                                End If
                            End If

                        ' The 80CCF cap is 20000 in every year.
                        Case "Deduction under section 80CCF"
                            ' Example: gross 25000 with both cells empty gives 20000 in each.
                            ' Gross 15000 gives 15000 in each empty cell.
                            If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 20000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 20000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 20000
                                End If
                            Else
                                ' Example: gross 12000, cell 6 typed 9000, cell 7 empty. Cell 6
                                ' stays 9000 and cell 7 takes 12000. Both are under 20000, so only
                                ' the final clamp lowers cell 7 to 9000.
                                If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                End If
                            End If
                        ' The 80D cap is 100000 from 2018, 60000 for 2015 to 2017, and 40000
                        ' before 2015.
                        Case "Deduction under section 80D"
                            Select Case gCurrentFinyear
                                ' A year of 2018 or later uses 100000. Example: year 2019, gross
                                ' 150000, both cells empty, gives 100000 in each cell.
                                Case Is >= 2018
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 100000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 100000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 100000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If

                                    End If
                                ' A year in the range 2015 to 2017 matches here and never reaches
                                ' Case Else. Example: year 2016, gross 70000, empty cells give
                                ' 60000.
                                Case 2015, 2016, 2017
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 60000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 60000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 60000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If

                                    End If
                                Case Else
                                    ' Case Else takes every year before 2015. Example: year 2014,
                                    ' gross 45000, empty cells give 40000; gross 35000 gives
                                    ' 35000.
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 40000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 40000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 40000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If

                                    End If
                            End Select
                        ' The 80DD cap is 125000 from 2015 and 100000 before.
                        Case "Deduction under section 80DD"
                            Select Case gCurrentFinyear
                                Case Is >= 2015
                                    ' Example: year 2016, gross 130000, empty cells give 125000.
                                    ' Year 2014 with the same gross goes to Case Else and gets
                                    ' 100000.
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 125000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 125000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 125000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If

                                    End If
                                Case Else
                                    ' Example: year 2013, gross 110000, cell 6 typed 105000. The
                                    ' value is kept here because the cell is filled, and the
                                    ' second pass cuts it to 100000.
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 100000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 100000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 100000
                                        End If

                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If

                                    End If
                            End Select
                        ' The 80GG cap is 60000 from 2016 and 24000 before.
                        Case "Deduction under section 80GG"
                            Select Case gCurrentFinyear
                                Case Is >= 2016
                                    ' Example: year 2016, gross 72000, empty cells give 60000.
                                    ' Year 2015 with the same gross takes the Case Else limit of
                                    ' 24000.
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 60000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 60000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 60000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If

                                    End If
                                Case Else
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 24000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 24000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 24000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If
                                    End If
                            End Select
                        ' The 80CCD(1B) cap is 50000 in every year.
                        Case "Deduction under section 80CCD(1B)"
                            ' No year is tested, so the same 50000 applies in every year. Example:
                            ' gross 80000 with empty cells gives 50000; gross 30000 gives 30000.
                            If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 50000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 50000
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 50000
                                End If
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                    DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                End If
                                If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                    DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                End If
                            End If

                        ' The 80U cap is 125000 from 2015 and 100000 before.
                        Case "Deduction under section 80U"
                            ' 80U uses the same year boundary and limits as 80DD: 125000 from 2015
                            ' and 100000 before. The two are kept as separate branches in all
                            ' three passes.
                            Select Case gCurrentFinyear
                                Case Is >= 2015
                                    ' The test is strictly greater than. Gross 125000 exactly goes
                                    ' to the Else branch, where empty cells take 125000; gross
                                    ' 125001 comes here and also gives 125000.
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 125000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 125000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 125000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If

                                    End If
                                Case Else
                                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) > 100000 Then
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 100000
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 100000
                                        End If
                                    Else
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If
                                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                                        End If

                                    End If
                            End Select
                        ' Sections not listed here, including the ones the new-regime gate
                        ' accepts, get no section cap. Empty cells take the gross, and the gross
                        ' clamp at the end is their only bound.
                        Case Else
                            If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                                ' Example: a row with the accepted 80CCD(2) description, gross
                                ' 60000 and empty cells gets 60000 in both. No pass limits it
                                ' further. A typed value here is compared only with the gross and,
                                ' for cell 7, with cell 6.
                                DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                            End If
                            If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                            End If

                    End Select

                    ' Makes sure cell 6 is not DBNull before the second pass runs CDbl on it,
                    ' which throws on DBNull. A cell is still empty here only when no branch above
                    ' filled it, as with 80DDB before 2015.
                    If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                    End If
                    ' Cell 3 is not written anywhere in this handler, so this pass matches the
                    ' same section text the first pass used.
                    If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(3).Value) = False Then
                        ' Second pass: caps cell 6 by the same section and year limits. This is
                        ' needed because the first pass keeps any value the user typed. Example:
                        ' 80U, 2016, gross 150000, qualifying typed as 200000. The first pass
                        ' keeps 200000, this pass cuts it to 125000, and the gross clamp at the
                        ' end leaves it there.
                        Select Case CStr(DgvChapterVIAOthers.Rows(cnt).Cells(3).Value)
                            Case "Deduction under section 80EEA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 150000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 150000
                                        End If
                                    Case Else
                                        DgvChapterVIAOthers.Rows(cnt).Cells(5).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80EEB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 150000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 150000
                                        End If
                                    Case Else
                                        DgvChapterVIAOthers.Rows(cnt).Cells(5).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0
                                End Select
                            ' Unlike the other sections in this pass, 80GGC and 80GGA do not
                            ' compare cell 6 with a limit. They write Val of the gross into it
                            ' again, giving the same value the first pass wrote.
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If Val(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) = 0 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                        Else
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value)
                                        End If
                                    Case Else
                                        DgvChapterVIAOthers.Rows(cnt).Cells(5).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0

                                End Select
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) = 0 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                        Else
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value)

                                        End If
                                    Case Else
                                        DgvChapterVIAOthers.Rows(cnt).Cells(5).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0

                                End Select
                            ' Example: year 2016, gross 60000, cell 6 typed 55000. The first pass
                            ' keeps 55000 because the gross is over 50000 and the cell is filled,
                            ' and this step cuts it to 50000.
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 50000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 50000
                                        End If
                                    Case Else
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 100000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 100000

                                        End If
                                End Select
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        ' Example: year 2018, gross 150000, cell 6 typed 120000.
                                        ' The first pass keeps 120000 because the cell is filled,
                                        ' and this step cuts it to 100000.
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 100000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 80000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 80000
                                        End If
                                End Select
                            ' The limit here is a flat 25000 whatever the gross, so a typed value
                            ' between half the gross and 25000 is kept. Example: gross 40000 with
                            ' 22000 typed stays 22000, while an empty cell would have received
                            ' 20000.
                            Case "Deduction under section 80CCG"
                                If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 25000 Then
                                    DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 25000
                                End If
                            Case "Deduction under section 80CCF"
                                ' Example: gross 30000 with cell 6 typed 25000. The first pass
                                ' keeps it because the gross is over 20000 and the cell is filled,
                                ' and this step brings it to 20000.
                                If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 20000 Then
                                    DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 20000
                                End If
                            ' Example: year 2016, gross 70000, cell 6 typed 65000. The first pass
                            ' keeps it, and this step cuts it to 60000 through the 2015 to 2017
                            ' branch.
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 100000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 60000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 40000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 40000
                                        End If
                                End Select
                            Case "Deduction under section 80DD"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 125000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 125000
                                        End If
                                    Case Else
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 100000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 100000

                                        End If
                                End Select
                            ' Example: year 2014, gross 30000, cell 6 typed 28000. The first pass
                            ' keeps 28000 because the cell is not empty, and the Case Else branch
                            ' here lowers it to 24000.
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 60000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 24000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 24000

                                        End If
                                End Select
                            Case "Deduction under section 80CCD(1B)"
                                ' Example: gross 70000, cell 6 typed 60000. The value is kept by
                                ' the first pass and cut to 50000 here.
                                If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 50000 Then
                                    DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 50000
                                End If
                            Case "Deduction under section 80U"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 125000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 125000
                                        End If
                                    Case Else
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > 100000 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 100000

                                        End If
                                End Select
                        End Select

                    End If

                    ' Same guarantee for cell 7, so the third pass can run CDbl on it. An empty
                    ' cell 7 defaults to the already capped qualifying amount.
                    If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(6).Value
                    End If
                    If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(3).Value) = False Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(6).Value
                        End If
                        ' Third pass: applies the same caps to cell 7. Cell 7 is bounded by the
                        ' section limit and the gross, never by cell 6. A typed deductible larger
                        ' than the qualifying amount is kept if it is within both bounds.
                        Select Case CStr(DgvChapterVIAOthers.Rows(cnt).Cells(3).Value)
                            Case "Deduction under section 80EEA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        ' Example: year 2020, gross 300000, both cells typed
                                        ' 200000. The first pass keeps both values, the second
                                        ' pass cuts cell 6 to 150000, and this step cuts cell 7 to
                                        ' 150000.
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 150000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 150000
                                        End If
                                    Case Else
                                        DgvChapterVIAOthers.Rows(cnt).Cells(5).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80EEB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2019
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 150000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 150000
                                        End If
                                    Case Else
                                        DgvChapterVIAOthers.Rows(cnt).Cells(5).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0
                                End Select
                            Case "Deduction under section 80GGC"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If Val(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) = 0 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0

                                        Else
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value)

                                        End If
                                    Case Else
                                        DgvChapterVIAOthers.Rows(cnt).Cells(5).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0

                                End Select
                            Case "Deduction under section 80GGA"
                                Select Case gCurrentFinyear
                                    Case Is >= 2012
                                        If Val(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) = 0 Then
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0

                                        Else
                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value)

                                        End If
                                    Case Else
                                        DgvChapterVIAOthers.Rows(cnt).Cells(5).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = 0
                                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 0

                                End Select
                            Case "Deduction under section 80EE"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        ' Example: year 2017, gross 80000, cell 7 typed 70000. The
                                        ' first pass keeps it because the gross is over 50000, and
                                        ' this step cuts it to 50000.
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 50000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 50000
                                        End If
                                    Case Else
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 100000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 100000
                                        End If
                                End Select
                            Case "Deduction under section 80DDB"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 100000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        ' Example: year 2015, gross 85000, cell 7 typed 82000.
                                        ' This step cuts it to 80000. An 80DDB row from 2014 has
                                        ' no branch here: its cell 6 took 85000 from the fallback,
                                        ' so cell 7 keeps 82000.
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 80000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 80000
                                        End If
                                End Select
                            ' Cell 7 gets the same flat 25000 ceiling as cell 6. Example: gross
                            ' 30000, cell 6 empty, cell 7 typed 24000. Cell 6 becomes 15000, cell
                            ' 7 stays 24000 in this pass, and the final clamp brings it to 15000.
                            Case "Deduction under section 80CCG"
                                If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 25000 Then

                                    DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 25000
                                End If
                            Case "Deduction under section 80CCF"
                                If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 20000 Then

                                    DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 20000
                                End If
                            Case "Deduction under section 80D"
                                Select Case gCurrentFinyear
                                    Case Is >= 2018
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 100000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 100000
                                        End If
                                    Case 2015, 2016, 2017
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 60000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 40000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 40000
                                        End If
                                End Select
                            Case "Deduction under section 80DD"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        ' Example: year 2016, gross 200000, cell 7 typed 150000.
                                        ' The first pass keeps it, and this step cuts it to
                                        ' 125000.
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 125000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 125000
                                        End If
                                    Case Else
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 100000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 100000
                                        End If
                                End Select
                            Case "Deduction under section 80GG"
                                Select Case gCurrentFinyear
                                    Case Is >= 2016
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 60000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 60000
                                        End If
                                    Case Else
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 24000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 24000
                                        End If
                                End Select
                            Case "Deduction under section 80CCD(1B)"
                                If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 50000 Then

                                    DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 50000
                                End If
                            Case "Deduction under section 80U"
                                Select Case gCurrentFinyear
                                    Case Is >= 2015
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 125000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 125000
                                        End If
                                    Case Else
                                        If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > 100000 Then

                                            DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = 100000
                                        End If
                                End Select
                        End Select
                    End If
                    ' Last fallback before the gross clamp, whose CDbl calls need both cells to be
                    ' non-null.
                    If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) = True Then
                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                    End If
                    If IsDBNull(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) = True Then
                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(6).Value
                    End If
                    ' Bounds cells 6 and 7 by the gross after the section caps. Example: 80D,
                    ' 2019, gross 30000, qualifying typed as 35000. The 100000 cap leaves 35000,
                    ' and this step brings it to 30000.
                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) > CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(5).Value) Then
                        ' Assigning the cell 5 object puts the gross back as entered. For 80EEA,
                        ' 80EEB, 80GGC or 80GGA rows zeroed in early years, both sides are already
                        ' 0, so nothing changes.
                        DgvChapterVIAOthers.Rows(cnt).Cells(6).Value = DgvChapterVIAOthers.Rows(cnt).Cells(5).Value
                    End If
                    ' Cell 7 is compared with cell 6 after cell 6 has been clamped, so the
                    ' deductible ends at or below the qualifying amount and, through it, at or
                    ' below the gross. Example: unlisted section, gross 50000, cell 6 typed 40000,
                    ' cell 7 typed 45000. Cell 6 stays 40000 and cell 7 drops to 40000.
                    If CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(7).Value) > CDbl(DgvChapterVIAOthers.Rows(cnt).Cells(6).Value) Then
                        ' The cell 6 object is assigned directly, so cell 7 takes the value and
                        ' type of cell 6, and both cells then show the same number.
                        DgvChapterVIAOthers.Rows(cnt).Cells(7).Value = DgvChapterVIAOthers.Rows(cnt).Cells(6).Value
                    End If
                End If
            End If
        Next
        ' Called with argument 1 only after every row has passed its checks and caps. It runs
        ' before the panel is hidden and before the total is computed.
        ShowMsg80CCD1_ShowHide80TTA_B(1)
        ' Reached only when no row raised an entry error or a new-regime refusal.
        PnlChapterVIAOthers.Visible = False
        ' Total starts at 0 on every click, so the sum is rebuilt from the grid each time rather
        ' than added to an earlier figure.
        Dim Total As Double
        ' Sums every row, including the rows the loop skipped for a missing section or gross.
        ' DBNull counts as 0, and an empty grid gives 0. IIf evaluates both branches, which works
        ' here only because reading Value does not convert; a conversion placed inside the IIf
        ' would also run on DBNull.
        For cnt1 = 0 To DgvChapterVIAOthers.Rows.Count - 1
            Total = Total + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(cnt1).Cells("ColumnDeductibleAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(cnt1).Cells("ColumnDeductibleAmtOther").Value))
        Next
        ' CDbl("") throws, so empty fields become "0" before the round-off branch converts them.
        ' This runs whether or not roundoffsalflag is set, so all three fields show "0" afterwards
        ' either way.
        If TxtRebate.Text = "" Then TxtRebate.Text = "0"
        ' Each of the three fields is tested on its own. A field that already holds text keeps it,
        ' and only an exactly empty one becomes "0".
        If txtAftRebate.Text = "" Then txtAftRebate.Text = "0"
        If TxtSurcharge.Text = "" Then TxtSurcharge.Text = "0"
        ' roundoffsalflag is not set in this handler and is read once after the loop. It changes
        ' only how the total and the three tax fields are rounded, not the per-row caps. In the
        ' Else branch a total of 12345.678 becomes 12345.68.
        If roundoffsalflag Then
            ' Math.Round without a MidpointRounding argument rounds halves to even. A total of
            ' 12500.5 gives 12500, and 12501.5 gives 12502. The Double result reaches Text through
            ' implicit conversion.
            TxtFld9II.Text = Math.Round(Total, 0)
            ' With round-off on, the rebate text is parsed with CDbl and written back as a whole
            ' number. Example: "2499.5" gives 2500 and "2498.5" gives 2498, each going to the even
            ' neighbour.
            TxtRebate.Text = Math.Round(CDbl(TxtRebate.Text), 0)
            ' Same rounding for the after-rebate field. The rounded Double is turned back into
            ' text, so "1200.40" is shown as "1200".
            txtAftRebate.Text = Math.Round(CDbl(txtAftRebate.Text), 0)
            ' Example: a surcharge of "315.5" becomes "316" and "314.5" becomes "314", since
            ' halves go to the even neighbour.
            TxtSurcharge.Text = Math.Round(CDbl(TxtSurcharge.Text), 0)

        Else
            ' Without round-off, only the total is rounded, to two places. The rebate,
            ' after-rebate and surcharge fields keep their text unchanged.
            TxtFld9II.Text = Math.Round(Total, 2)

        End If

        ' Calls the Label45 handler directly, with BtnOKChapVIA80c as sender, after the grid and
        ' all the text fields above are updated.
        Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
    End Sub

End Class
