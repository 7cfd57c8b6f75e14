' Turns the gross amounts typed into the other Chapter VI-A grid into capped qualifying and
' deductible amounts, and posts their sum back to the salary form. Button11_Click is the only
' entry point. It checks each row in turn, then runs three Select Case passes over the section
' text: the first fills columns 6 and 7, the second caps column 6 and the third caps column 7. It
' then clamps both columns to column 5. The method reads shared state it never sets:
' gCurrentFinyear picks each limit, SalaryObject.regime115BAC turns on the new-regime check, and
' roundoffsalflag picks the rounding. Only when every row passes does it hide the panel, total the
' grid and hand control to Label45_Click.
Option Compare Text

Imports System.Data.SqlClient
Imports DataAccessLayer
Imports GenerateSelectionQuary.AnnexureII
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2021
    Inherits RadForm

    ''' <summary>
    ''' OK step for the other Chapter VI-A grid. The whole click is refused if any row shows a cell
    ''' error or a section the new regime forbids. Otherwise each row gets empty amounts filled from
    ''' column 5, and columns 6 and 7 are capped by the section's limit for gCurrentFinyear and by
    ''' column 5. Then the panel is hidden and ColumnDeductibleAmtOther of all rows is totalled into
    ''' TxtFld9II. Each early Exit Sub leaves rows already handled in this click changed.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button11.Click
        ' Total80c starts at 0 and sums the deductible column of every row, not only 80C rows.
        Dim i As Integer, totcount As Integer, Total80c As Double
        ' t indexes rows in the checking and capping loop, and i indexes rows in the later
        ' totalling loop. v holds the section text only for the first Select Case; the two later
        ' passes read the cell again with CStr.
        Dim t As Integer, v As String
        ' On an empty grid the loop does not run and the total below is 0.
        totcount = DgvChapterVIAOthers.Rows.Count - 1
        ' The upper bound is fixed when the For starts, so the loop visits the row indexes counted
        ' at that moment.
        For t = 0 To totcount
            ' Error text in any of these three columns stops the click before later rows are
            ' touched.
            If DgvChapterVIAOthers.Rows(t).Cells("ColumnGrossAmtOther").ErrorText <> "" Then
                ' All three checks share one message, so the user is not told which row or which
                ' of the three columns holds the error.
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                ' Leaving here keeps PnlChapterVIAOthers visible and skips the total and the
                ' Label45_Click call at the end, so TxtFld9II keeps whatever it held before the
                ' click.
                Exit Sub
            End If
            ' Only the three named columns are inspected. Error text on any other cell of the row
            ' does not block the click.
            If DgvChapterVIAOthers.Rows(t).Cells("ColumnQualifyingAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' These checks address cells by column name, while the rest of the loop addresses them
            ' by the positions 3, 5, 6 and 7.
            If DgvChapterVIAOthers.Rows(t).Cells("ColumnDeductibleAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            ' Rows with no section or no column 5 value are left as they are and skip every cap.
            ' Their ColumnDeductibleAmtOther still counts in the total below, with DBNull as zero.
            If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(3).Value) = True Then
                Continue For
            End If
            If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(5).Value) = True Then
                Continue For
            End If
            ' In the new regime from 2020 on, the first row whose section is not allowed shows the
            ' message, clicks BtnOpenSectionOthers and stops. Rows before it have already been
            ' adjusted, rows after it are not looked at, the panel stays open and TxtFld9II is not
            ' recomputed.
            If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then

                ' Under Option Compare Text these <> tests and every Select Case on the section
                ' name ignore case. Any other difference in wording or spacing makes the row count
                ' as a forbidden section here, and fall to Case Else below.
                If gCurrentFinyear >= 2023 And CStr(DgvChapterVIAOthers.Rows(t).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" And CStr(DgvChapterVIAOthers.Rows(t).Cells(3).Value) <> "Deduction under section 80CCH (Agnipath Scheme)" And CStr(DgvChapterVIAOthers.Rows(t).Cells(3).Value) <> "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)" Then ''Agniveer
                    ' The message text is not used for matching. Only the three exact section
                    ' strings in the condition above decide whether a row passes.
                    ShowMessage("In case of new tax regime deduction under sections 80CCD(2), 80CCH(2) and 80JJAA are deductible, other deduction of Chapter VI/A are not considered.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ' PerformClick raises the button's Click event as if the user had clicked it,
                    ' so that handler runs before the Exit Sub below.
                    BtnOpenSectionOthers.PerformClick()
                    Exit Sub
                End If

                ' For 2020 to 2022 only the 80CCD(2) text passes. The two 80CCH texts accepted
                ' from 2023 are refused here.
                If gCurrentFinyear < 2023 And CStr(DgvChapterVIAOthers.Rows(t).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" Then
                    ' This branch uses the same message and the same follow-up as the 2023 branch.
                    ' The two year tests never both hold, so a click shows at most one such
                    ' message.
                    ShowMessage("In case of new tax regime deduction under sections 80CCD(2), 80CCH(2) and 80JJAA are deductible, other deduction of Chapter VI/A are not considered.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                    ' As in the 2023 branch, the BtnOpenSectionOthers handler runs before this
                    ' method returns.
                    BtnOpenSectionOthers.PerformClick()
                    ' Under the old regime, or for a year before 2020, neither branch runs, and
                    ' every section text goes on to the capping passes.
                    Exit Sub
                End If
            End If
            ' v is a String, so the cell value is converted implicitly. The cell is not DBNull
            ' here because of the check above.
            v = DgvChapterVIAOthers.Rows(t).Cells(3).Value
            ' Each Case matches the whole text, so "Deduction under section 80D" does not catch a
            ' row for 80DD or 80DDB; those sections have their own Cases. Only the first matching
            ' Case runs. The loop never writes column 3, so the two later passes, which read the
            ' cell again, land on the same section as this one.
            Select Case v
                ' First pass fills columns 6 and 7. Where column 5 is over the cap, an empty cell
                ' gets the cap, but a value already present is kept and is capped by the later
                ' passes. Where column 5 is within the cap, 80EEA, 80EEB and 80EE overwrite both
                ' cells with column 5. The sections further down fill them only when empty.
                Case "Deduction under section 80EEA"
                    ' gCurrentFinyear is only read in this method, so for any row all three passes
                    ' take the same year branch of a section.
                    Select Case gCurrentFinyear
                        ' Before 2019 the section gives nothing. Columns 5, 6 and 7 are zeroed,
                        ' and the later passes zero them again.
                        Case Is < 2019
                            ' Column 5 is overwritten too, so the amount typed there is lost after
                            ' the click. A later click then finds 0 rather than DBNull and takes
                            ' the same path again.
                            DgvChapterVIAOthers.Rows(t).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                        ' Case Else covers 2019 and every later year, so the 150000 cap has no
                        ' upper year bound.
                        Case Else
                            ' CDbl throws on text that is not a number, so column 5 must hold a
                            ' numeric value for every capped section.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 150000 Then
                                ' Example: column 5 at 200000 with columns 6 and 7 empty gives
                                ' 150000 in both. Had column 6 held 180000, it would stay at
                                ' 180000 here and be cut to 150000 by the second pass.
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 150000
                                ' Column 7 is filled on its own test, so a row can have column 6
                                ' typed and column 7 empty. Column 7 then gets 150000 here, and
                                ' the final clamp brings it down to column 6 if that is lower.
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 150000
                            Else
                                ' Example: column 5 at 90000 with column 6 typed as 70000 ends
                                ' with 90000 in both cells, because this branch writes without
                                ' checking for an existing value. The raw cell value of column 5
                                ' is copied, not a converted number.
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                            End If
                    End Select
                ' 80EEB follows the 80EEA rule exactly: all three columns are zeroed before 2019,
                ' and a 150000 cap applies from 2019.
                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear
                        Case Is < 2019
                            DgvChapterVIAOthers.Rows(t).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                        Case Else
                            ' Example for 2021: column 5 at exactly 150000 is not over the cap, so
                            ' both cells get 150000 through the copy below. The cap figure itself
                            ' is written only above 150000.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 150000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 150000
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 150000
                            Else
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                            End If
                    End Select

                ' 80GGC from 2018 and 80GGA from 2012 have no cap. Each pass resets column 6 or 7
                ' to Val of column 5, so any amount typed into them is replaced.
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is < 2018
                            DgvChapterVIAOthers.Rows(t).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                        Case Else
                            ' Val reads only the leading number of the text and gives 0 when there
                            ' is none, so non-numeric text in column 5 yields zero instead of
                            ' throwing. Val("1500abc") gives 1500.
                            If Val(DgvChapterVIAOthers.Rows(t).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                            Else
                                ' These writes store the Double returned by Val, not the raw cell
                                ' value, and they replace any amount typed into columns 6 and 7.
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(t).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(t).Cells(5).Value)
                            End If
                    End Select
                ' 80GGA follows the 80GGC rule with an earlier start: before 2012 all three
                ' columns are zeroed, and from 2012 columns 6 and 7 both take Val of column 5.
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is < 2012
                            DgvChapterVIAOthers.Rows(t).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                        Case Else
                            If Val(DgvChapterVIAOthers.Rows(t).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(t).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(t).Cells(5).Value)
                            End If
                    End Select
                Case "Deduction under section 80EE"
                    ' 80EE: cap is 100000 before 2016 and 50000 from 2016.
                    Select Case gCurrentFinyear
                        Case Is < 2016
                            ' Example for 2015: column 5 at 120000 with both cells empty gives
                            ' 100000 in each.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 100000
                            Else
                                ' Unlike the 80EEA branch, this stores CDbl of column 5, a Double,
                                ' in both cells and replaces any typed value.
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value)
                            End If
                        Case Else
                            ' Example for 2017: column 5 at 70000 with both cells empty gives
                            ' 50000 in each. At 40000, both cells are set to 40000 whatever they
                            ' held.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 50000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 50000
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 50000
                            Else
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value)
                            End If
                    End Select

                Case "Deduction under section 80DDB"
                    ' 80DDB: cap is 100000 from 2018 and 80000 for 2015 to 2017. Earlier years get
                    ' no cap and no fill here, so columns 6 and 7 come from column 5 after this
                    ' Select and are limited only by the final clamp.
                    Select Case gCurrentFinyear
                        ' Case Is >= 2018 is tested first, so 2018 and later years never reach the
                        ' 2015 to 2017 list below.
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 100000
                            Else
                                ' Unlike 80EE, this branch keeps a typed value. Example for 2019:
                                ' column 5 at 50000 with column 6 typed as 70000 keeps 70000 here
                                ' and in the second pass, whose cap is 100000. Only the final
                                ' clamp brings it to 50000.
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                            End If
                        ' This Case matches exactly those three years. With 2018 and later taken
                        ' above, only years before 2015 are left for Case Else.
                        Case 2015, 2016, 2017
                            ' Example for 2016: column 5 at 90000 gives 80000 in empty cells; at
                            ' 60000, empty cells take 60000.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 80000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 80000
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 80000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                            End If
                        Case Else
                    End Select
                Case "Deduction under section 80CCG"
                    ' 80CCG: a column 5 above 50000 gives 25000, while one at or below it gives
                    ' half. So 20000 gives 10000, but 60000 gives 25000. The halving applies only
                    ' to cells that are empty.
                    If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 50000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 25000
                        If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 25000
                    Else
                        ' Example: column 5 at 12345 gives 6172.5. The halves are not rounded
                        ' here; only the total is rounded later. At exactly 50000 the test above
                        ' is false, so the half is 25000, the same as the cap.
                        If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) / 2
                        If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) / 2
                    End If
                ' 80CCF: flat 20000 cap in every year.
                Case "Deduction under section 80CCF"
                    ' There is no year Select for 80CCF, so gCurrentFinyear plays no part. Column
                    ' 5 at 25000 gives 20000 in empty cells, and at 15000 it gives 15000.
                    If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 20000 Then

                        If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 20000
                        If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 20000

                    Else
                        ' Most fill branches copy the raw value of column 5 like this. 80EE and
                        ' the Val-based sections store converted numbers instead.
                        If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                        If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                    End If
                Case "Deduction under section 80D"
                    ' 80D: cap is 100000 from 2018, 60000 for 2015 to 2017 and 40000 before that.
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' Example for 2019: column 5 at 130000 gives 100000 in empty cells; at
                            ' 80000, empty cells take 80000.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 100000

                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                            End If
                        Case 2015, 2016, 2017
                            ' Example for 2016: column 5 at 75000 gives 60000 in empty cells, and
                            ' at 45000 it gives 45000.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 60000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 60000
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 60000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                            End If

                        ' Case Else here means years before 2015, since the two Cases above take
                        ' 2015 onward.
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 40000 Then
                                ' Example for 2013: column 5 at 55000 gives 40000 in empty cells.
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 40000
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 40000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                            End If
                    End Select
                Case "Deduction under section 80DD"
                    ' 80DD, like 80U below: cap is 100000 before 2015 and 125000 from 2015.
                    Select Case gCurrentFinyear
                        Case Is < 2015
                            ' Example for 2013: column 5 at 110000 gives 100000 in empty cells.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                            End If
                        Case Else
                            ' Example for 2020: column 5 at 140000 gives 125000 in empty cells,
                            ' while 110000 is copied as it is.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 125000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 125000
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 125000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                            End If
                    End Select
                Case "Deduction under section 80GG"
                    ' 80GG: cap is 24000 before 2016 and 60000 from 2016.
                    Select Case gCurrentFinyear
                        Case Is < 2016
                            ' Example for 2014: column 5 at 30000 gives 24000 in empty cells. From
                            ' 2016 the same 30000 is below the 60000 cap and is copied.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 24000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 24000
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 24000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 60000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 60000
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 60000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                            End If
                    End Select
                ' 80CCD(1B): flat 50000 cap in every year.
                Case "Deduction under section 80CCD(1B)"
                    ' There is no year Select here: column 5 at 70000 gives 50000 in empty cells
                    ' in any year.
                    If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 50000 Then

                        If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 50000
                        If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 50000
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                        If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                    End If
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is < 2015
                            ' Example for 2012: column 5 at 150000 gives 100000 in empty cells.
                            ' From 2015 the same amount gives 125000.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) > 125000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = 125000
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = 125000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                            End If
                    End Select
                ' Sections with no rule here, including the 80CCD(2) and 80CCH rows the new regime
                ' allows, get no cap. Empty columns 6 and 7 take column 5, and only the final
                ' clamp applies.
                Case Else
                    ' Example: an 80CCD(2) row with column 5 at 90000 and empty columns 6 and 7
                    ' gets 90000 in both. A typed 95000 in column 6 is kept here and cut to 90000
                    ' by the final clamp.
                    If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
                    If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value

            End Select

            ' From here on column 6 is never DBNull. Only 80DDB rows before 2015 can still reach
            ' this line with it empty. CDbl at the end of the loop would throw on DBNull.
            If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
            If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(3).Value) = True Then Exit Sub
            ' Second pass applies the same limits to column 6. It catches values that were already
            ' in the cell, which the first pass left alone when column 5 was over the cap. For
            ' example, take 80D in 2019 with column 5 at 150000 and column 6 already at 120000.
            ' The first pass keeps 120000, and this pass cuts it to 100000.
            Select Case CStr(DgvChapterVIAOthers.Rows(t).Cells(3).Value)
                ' For 80EEA from 2019 this cap only takes effect when column 5 was over 150000 and
                ' column 6 already held more than 150000. Otherwise the first pass has already set
                ' column 6 to column 5 or to 150000.
                Case "Deduction under section 80EEA"
                    Select Case gCurrentFinyear
                        Case Is < 2019
                            DgvChapterVIAOthers.Rows(t).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                        Case Else
                            ' The capping Cases of this pass convert column 6 with CDbl, so text
                            ' in column 6 that is not a number throws, even where column 5 was
                            ' numeric.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 150000
                            End If
                    End Select
                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear
                        Case Is < 2019
                            DgvChapterVIAOthers.Rows(t).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 150000
                            End If
                    End Select
                ' Column 5 has not changed since the first pass, so column 6 gets the same Val
                ' result again. Any value typed into column 6 was already replaced there.
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is < 2018
                            DgvChapterVIAOthers.Rows(t).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                        Case Else
                            If Val(DgvChapterVIAOthers.Rows(t).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(t).Cells(5).Value)
                            End If
                    End Select
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is < 2012
                            DgvChapterVIAOthers.Rows(t).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                        Case Else
                            If Val(DgvChapterVIAOthers.Rows(t).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(t).Cells(5).Value)
                            End If

                    End Select
                ' Example for 2017: column 5 at 90000 and column 6 typed as 70000. The first pass
                ' kept 70000, and this pass cuts it to 50000.
                Case "Deduction under section 80EE"
                    Select Case gCurrentFinyear
                        Case Is < 2016

                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 100000
                            End If

                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 50000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 50000
                            End If
                    End Select

                ' Years before 2015 again fall to an empty Case Else, so column 6 of an 80DDB row
                ' is not capped here.
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' Example for 2019: column 5 at 150000 with column 6 typed as 120000
                            ' becomes 100000.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 100000
                            End If
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 80000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 80000
                            End If
                        Case Else
                    End Select
                Case "Deduction under section 80CCG"
                    ' A typed column 6 is only checked against 25000 here, not halved. For
                    ' example, column 5 at 30000 with column 6 typed as 20000 keeps 20000,
                    ' although half of column 5 is 15000.
                    If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 25000 Then
                        DgvChapterVIAOthers.Rows(t).Cells(6).Value = 25000
                    End If
                Case "Deduction under section 80CCF"
                    If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 20000 Then
                        DgvChapterVIAOthers.Rows(t).Cells(6).Value = 20000
                    End If
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 100000
                            End If
                        Case 2015, 2016, 2017
                            ' Example for 2016: column 6 typed as 65000 with column 5 at 70000
                            ' becomes 60000.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 60000
                            End If

                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 40000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 40000
                            End If
                    End Select
                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        Case Is < 2015
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 100000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 125000
                            End If
                    End Select
                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        Case Is < 2016
                            ' Example for 2015: column 6 typed as 30000 with column 5 at 40000
                            ' becomes 24000.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 24000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 24000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 60000
                            End If
                    End Select
                ' Column 6 of an 80CCD(1B) row gets the same cap in every year, so a typed 60000
                ' becomes 50000.
                Case "Deduction under section 80CCD(1B)"
                    If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 50000 Then
                        DgvChapterVIAOthers.Rows(t).Cells(6).Value = 50000
                    End If
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is < 2015
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 100000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(6).Value = 125000
                            End If
                    End Select
                ' Sections with no Case here, 80CCD(2) and 80CCH among them, keep column 6 as the
                ' first pass left it.
                Case Else
            End Select
            ' Column 7 defaults to column 6 after column 6 has been capped, so an empty column 7
            ' starts from the capped value, not from column 5.
            If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(6).Value
            If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(3).Value) = True Then Continue For
            If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(6).Value
            ' Third pass applies the same limits to column 7, catching values the first pass kept,
            ' as the second pass does for column 6.
            Select Case CStr(DgvChapterVIAOthers.Rows(t).Cells(3).Value)
                Case "Deduction under section 80EEA"
                    Select Case gCurrentFinyear
                        ' Because all three passes zero 80EEA rows before 2019, the clamp below
                        ' compares zeros for such rows.
                        Case Is < 2019
                            DgvChapterVIAOthers.Rows(t).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                        Case Else
                            ' Example for 2020: column 7 typed as 160000 with column 5 at 200000
                            ' was kept by the first pass and is cut to 150000 here.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 150000
                            End If
                    End Select
                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear
                        Case Is < 2019
                            DgvChapterVIAOthers.Rows(t).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 150000
                            End If
                    End Select

                ' The Me. prefix refers to the same grid as elsewhere. For 80GGC from 2018, column
                ' 7 is reset to Val of column 5 rather than to column 6, and after the second pass
                ' both hold that same number.
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is < 2018
                            Me.DgvChapterVIAOthers.Rows(t).Cells(5).Value = 0
                            Me.DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                            Me.DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                        Case Else
                            If Val(DgvChapterVIAOthers.Rows(t).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(t).Cells(5).Value)
                            End If
                    End Select
                ' 80GGA, like 80GGC, rewrites column 7 from column 5, so it equals column 6 here.
                ' When column 5 holds a plain number, the final clamp then leaves both unchanged.
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is < 2012
                            Me.DgvChapterVIAOthers.Rows(t).Cells(5).Value = 0
                            Me.DgvChapterVIAOthers.Rows(t).Cells(6).Value = 0
                            Me.DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                        Case Else
                            If Val(DgvChapterVIAOthers.Rows(t).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(t).Cells(5).Value)
                            End If
                    End Select
                Case "Deduction under section 80EE"
                    Select Case gCurrentFinyear
                        Case Is < 2016

                            ' Example for 2015: column 7 typed as 110000 with column 5 at 150000
                            ' becomes 100000.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 100000
                            End If

                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 50000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 50000
                            End If
                    End Select
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' Column 7 of an 80DDB row gets the same 100000 and 80000 caps, and
                            ' again none before 2015.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 100000
                            End If
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 80000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 80000
                            End If
                        Case Else
                    End Select
                Case "Deduction under section 80CCG"
                    ' Example: column 5 at 60000 with column 7 typed as 30000 becomes 25000 here.
                    If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 25000 Then
                        DgvChapterVIAOthers.Rows(t).Cells(7).Value = 25000
                    End If
                Case "Deduction under section 80CCF"
                    If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 20000 Then
                        DgvChapterVIAOthers.Rows(t).Cells(7).Value = 20000
                    End If
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 100000
                            End If
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 60000
                            End If

                        Case Else
                            ' Example for 2014: column 7 typed as 45000 with column 5 at 50000
                            ' becomes 40000.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 40000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 40000
                            End If

                    End Select
                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        Case Is < 2015
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 100000
                            End If
                        Case Else
                            ' Example for 2021: column 7 typed as 130000 with column 5 at 150000
                            ' becomes 125000.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 125000
                            End If
                    End Select
                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        Case Is < 2016
                            ' Example for 2014: column 7 typed as 26000 with column 5 at 30000
                            ' becomes 24000.
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 24000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 24000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 60000
                            End If
                    End Select
                Case "Deduction under section 80CCD(1B)"
                    If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 50000 Then
                        DgvChapterVIAOthers.Rows(t).Cells(7).Value = 50000
                    End If
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is < 2015
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 100000 Then
                                ' Example for 2013: column 7 typed as 110000 with column 5 at
                                ' 200000 becomes 100000.
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 100000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(t).Cells(7).Value = 125000
                            End If
                    End Select
                ' Other sections leave column 7 as it stands, so only the clamp below limits it.
                Case Else
            End Select
            If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
            If IsDBNull(DgvChapterVIAOthers.Rows(t).Cells(7).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(6).Value
            ' Final clamp: whatever the section, columns 6 and 7 end at or below column 5. For
            ' example, take 80D in 2019 with column 5 at 60000 and column 7 typed as 90000. The
            ' cap allows up to 100000, so only this line brings it to 60000. Column 7 is bounded
            ' by column 6, which is already bounded by column 5, and by the section cap.
            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) > CDbl(DgvChapterVIAOthers.Rows(t).Cells(5).Value) Then DgvChapterVIAOthers.Rows(t).Cells(6).Value = DgvChapterVIAOthers.Rows(t).Cells(5).Value
            ' Only upper bounds are applied, so a negative value in column 6 or 7 stays as it is.
            ' The comparison uses CDbl, but the cell receives the raw value of column 6, so column
            ' 7 ends up in the same stored form as column 6.
            If CDbl(DgvChapterVIAOthers.Rows(t).Cells(7).Value) > CDbl(DgvChapterVIAOthers.Rows(t).Cells(6).Value) Then DgvChapterVIAOthers.Rows(t).Cells(7).Value = DgvChapterVIAOthers.Rows(t).Cells(6).Value
        Next
        ' Reached only when every row passed the checks above.
        ShowMsg80CCD1_ShowHide80TTA_B(1)
        ' The panel is hidden only here, so after any early exit it stays open for the user to
        ' correct the grid.
        PnlChapterVIAOthers.Visible = False

        ' Runs after the row loop has finished, so the sum reads the values the passes and the
        ' clamp left behind. The cell is found by column name, not by position.
        For i = 0 To DgvChapterVIAOthers.Rows.Count - 1
            Total80c += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").Value))

        Next
        ' CDbl below throws on empty text, so these three fields start as "0".
        If TxtRebate.Text = "" Then TxtRebate.Text = "0"
        ' These defaults are written whether or not roundoffsalflag is set, so an empty field
        ' shows 0 after the click even when no rounding follows.
        If txtAftRebate.Text = "" Then txtAftRebate.Text = "0"
        If TxtSurcharge.Text = "" Then TxtSurcharge.Text = "0"
        ' Math.Round with no MidpointRounding rounds halves to the even neighbour, so 12344.5
        ' becomes 12344 and 12345.5 becomes 12346. With the flag off only the total is rounded, to
        ' two places, and the other three fields keep their decimals.
        If roundoffsalflag = True Then
            ' Assigning a Double to Text formats it with the current culture's number format.
            TxtFld9II.Text = Math.Round(Total80c, 0)
            ' The "0" defaults above guard only against empty text. CDbl still throws on text such
            ' as "abc" in any of these three fields.
            TxtRebate.Text = Math.Round(CDbl(TxtRebate.Text), 0)
            txtAftRebate.Text = Math.Round(CDbl(txtAftRebate.Text), 0)
            TxtSurcharge.Text = Math.Round(CDbl(TxtSurcharge.Text), 0)
        Else
            ' Example: a total of 1234.567 is shown as 1234.57.
            TxtFld9II.Text = Math.Round(Total80c, 2)
        End If
        ' Runs only after TxtFld9II holds the new total and the tax fields are rounded.
        Call Label45_Click(BtnOKChapVIA80c, New EventArgs())
    End Sub
End Class
