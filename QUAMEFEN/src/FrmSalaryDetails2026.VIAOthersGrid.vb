' Applies per-section, per-year limits to the gross, qualifying and deductible amounts of the row
' being edited in the DgvChapterVIAOthers grid, and then rounds them. One CellEndEdit handler does
' all the work in three steps. It first clears three section names for years before 2012. It then
' runs one of three branches, chosen by the column of the grid's current cell. Finally it rounds
' columns 5 to 7 according to roundoffsalflag. The section text in column 3 and the year in
' gCurrentFinyear choose each limit, and results are written straight back into the grid's cells,
' so later edits read what earlier ones left. Option Compare Text makes the string comparisons
' here ignore letter case, and an error after the first step is passed to ShowMessage along with
' sProdName.
Option Compare Text

Imports System.Data.SqlClient

Imports QUAMEFEN.modCommon
Imports Telerik.WinControls.UI
Imports Telerik.WinControls

Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Keeps a row of the other Chapter VI-A grid consistent after an edit. Column 3 holds the
    ''' section name, and columns 5, 6 and 7 hold the gross, qualifying and deductible amounts. An
    ''' edit to column 5 refills both 6 and 7. An edit to column 6 caps 6 and then copies it into 7.
    ''' An edit to column 7 caps 7 alone. Caps and start years depend on gCurrentFinyear, and all
    ''' three amounts are rounded at the end.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEndEdit
        ' This runs before the amount checks and only when column 3 is edited for a year before
        ' 2012. 80TTA, 80TTB and 80GGC are then cleared. In the add-new row and in an existing
        ' row, the section name in column 3 is blanked, which sends the row to Case
        ' Else below.
        If e.ColumnIndex = 3 And gCurrentFinyear < 2012 Then
            ' The add-new row is not read through ChildRows, so the same name test is written once
            ' for TableAddNewRow and once for the row that e.RowIndex picks.
            With Me.DgvChapterVIAOthers
                If .MasterView.TableAddNewRow.IsCurrent Then
                    ' Calling ToString on Nothing would throw before the Try block below, where
                    ' the Catch does not reach, so Nothing is screened out first. A DBNull value
                    ' passes, and its ToString gives an empty string that matches none of the
                    ' three names.
                    If Not .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        ' Both sides are upper-cased, so the section name matches whatever its
                        ' case.
                        Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            ' Only these three names are cleared. Any other section picked for a
                            ' year before 2012 keeps its name, and the year tests in the amount
                            ' branches then decide what it may claim.
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                                ' An empty string is written rather than DBNull, so the IsDBNull
                                ' exits on column 3 in the amount branches do not stop later edits
                                ' of this row.
                                .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                        End Select
                    End If
                Else
                    ' The Nothing test guards ToString here just as it does for the add-new row,
                    ' and e.RowIndex is used as an index into ChildRows.
                    If Not .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                        Select Case .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                                ' The clearing is the same as above. When the current cell is
                                ' still the edited one in column 3, none of the three amount
                                ' branches run, and only the rounding step follows.
                                .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        End Select
                    End If
                End If
            End With
        End If
        ' Errors here, such as non-numeric text in a compared cell or a missing current row, are
        ' caught and shown. The rest of the handler, including rounding, is then skipped.
        Try

            Dim dgvCurRow As New Telerik.WinControls.UI.RadGridView
            dgvCurRow = Me.DgvChapterVIAOthers
            ' The three branches key on the grid's current cell, not on e.ColumnIndex. dgvCurRow
            ' is the grid itself, and CurrentRow is the row being edited.
            If dgvCurRow.CurrentCell.ColumnIndex = 5 Then
                ' Only DBNull exits here, and exiting also skips the rounding at the end. An empty
                ' cell holding Nothing goes on to the comparisons instead.
                If IsDBNull(dgvCurRow.CurrentRow.Cells(3).Value) Then
                    Exit Sub
                End If
                ' Reaching this test means column 3 is not DBNull. A DBNull gross also stops
                ' before any cap or rounding, so columns 6 and 7 keep their old values.
                If IsDBNull(dgvCurRow.CurrentRow.Cells(5).Value) Then
                    Exit Sub
                End If
                ' Under Option Compare Text, these names match case-insensitively but must
                ' otherwise be exact. Any text not listed falls to Case Else and is copied without
                ' a cap.
                Select Case dgvCurRow.CurrentRow.Cells(3).Value
                    ' From 2019, a gross of 180000 gives 150000 in columns 6 and 7, while 90000 is
                    ' copied as is. For earlier years, the row is zeroed so the section claims
                    ' nothing.
                    Case "Deduction under section 80EEA"

                        ' 80EEA and 80EEB both start in 2019 and share the 150000 cap. A gross of
                        ' exactly 150000 is not above the cap, so it is copied unchanged.
                        If gCurrentFinyear >= 2019 Then
                            ' The comparison is late-bound on the cell's object value. A numeric
                            ' string is converted, but non-numeric text throws and is reported by
                            ' the Catch block below.
                            If dgvCurRow.CurrentRow.Cells(5).Value > 150000 Then
                                ' The cap is stored as an Integer literal. The rounding step at
                                ' the end turns it into a Double through CDbl.
                                dgvCurRow.CurrentRow.Cells(6).Value = (150000)
                                dgvCurRow.CurrentRow.Cells(7).Value = (150000)
                            Else
                                ' The cell's object is copied as it is, so columns 6 and 7 hold
                                ' the same value and type as column 5 until the rounding converts
                                ' all three.
                                dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                                dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                            End If
                        Else
                            ' Column 5 is cleared as well, so the gross the user typed is lost
                            ' along with the derived amounts.
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If

                    Case "Deduction under section 80EEB"
                        ' The rule is the same as for 80EEA. For 2019 and later, a gross of 200000
                        ' gives 150000 in columns 6 and 7. For 2018, all three columns become 0.
                        If gCurrentFinyear >= 2019 Then
                            If dgvCurRow.CurrentRow.Cells(5).Value > 150000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (150000)
                                dgvCurRow.CurrentRow.Cells(7).Value = (150000)
                            Else
                                dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                                dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                            End If
                        Else
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If
                    ' 80TTB caps at 50000 from 2018. Earlier years zero all three amounts.
                    Case "Deduction under section 80TTB"
                        If gCurrentFinyear >= 2018 Then
                            ' For 2018 and later, 70000 gives 50000 in columns 6 and 7, while
                            ' 45000 is copied unchanged.
                            If dgvCurRow.CurrentRow.Cells(5).Value > 50000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (50000)
                                dgvCurRow.CurrentRow.Cells(7).Value = (50000)
                            Else
                                dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                                dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                            End If
                        Else
                            ' For a year before 2018, such as 2017, the whole row is cleared,
                            ' gross included.
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If

                    Case "Deduction under section 80GGC"
                        If gCurrentFinyear >= 2018 Then
                            ' 80GGC has no cap. Val turns text that does not start with a number
                            ' into 0, so such text gives 0 in columns 6 and 7 instead of raising
                            ' an error.
                            If Val(dgvCurRow.CurrentRow.Cells(5).Value) = 0 Then
                                ' The zero branch and the copy branch give the same number, and
                                ' both store Doubles taken from Val. A gross of "25000" becomes
                                ' 25000 in columns 6 and 7, and "12abc" becomes 12.
                                dgvCurRow.CurrentRow.Cells(6).Value = (0)
                                dgvCurRow.CurrentRow.Cells(7).Value = (0)
                            Else
                                dgvCurRow.CurrentRow.Cells(6).Value = Val(dgvCurRow.CurrentRow.Cells(5).Value)
                                dgvCurRow.CurrentRow.Cells(7).Value = Val(dgvCurRow.CurrentRow.Cells(5).Value)

                            End If
                        Else
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If

                    ' 80GGA has no cap from 2012 and zeroes the row before that. Val handles the
                    ' conversion as it does for 80GGC.
                    Case "Deduction under section 80GGA"
                        If gCurrentFinyear >= 2012 Then
                            ' As with 80GGC, the result is Val of the gross. For 2012 and later, a
                            ' gross of 18000 gives 18000 in both derived columns, with no upper
                            ' limit.
                            If Val(dgvCurRow.CurrentRow.Cells(5).Value) = 0 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (0)
                                dgvCurRow.CurrentRow.Cells(7).Value = (0)
                            Else
                                dgvCurRow.CurrentRow.Cells(6).Value = Val(dgvCurRow.CurrentRow.Cells(5).Value)
                                dgvCurRow.CurrentRow.Cells(7).Value = Val(dgvCurRow.CurrentRow.Cells(5).Value)

                            End If
                        Else
                            ' For a year before 2012, such as 2011, the row is cleared.
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If

                    Case "Deduction under section 80EE"
                        ' Select Case takes the first matching case, so Is >= 2016 must stay above
                        ' Is >= 2013. Otherwise years from 2016 would get the 100000 cap instead
                        ' of 50000. Years before 2013 clear all three amounts.
                        Select Case gCurrentFinyear
                            ' The test uses Val, but the copy uses CDbl. Text that Val reads as a
                            ' number within the cap but that is not fully numeric, such as "40000
                            ' rs", passes the test. CDbl then throws on it, and the Catch block
                            ' reports the error.
                            Case Is >= 2016
                                ' For 2016 and later, a gross of 60000 gives 50000, and 30000 is
                                ' copied as 30000.
                                If Val(dgvCurRow.CurrentRow.Cells(5).Value) > 50000 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (50000)
                                    dgvCurRow.CurrentRow.Cells(7).Value = (50000)
                                Else
                                    ' CDbl stores a Double in both columns, whereas the capped
                                    ' branch above stores the Integer literal 50000.
                                    dgvCurRow.CurrentRow.Cells(6).Value = CDbl(dgvCurRow.CurrentRow.Cells(5).Value)
                                    dgvCurRow.CurrentRow.Cells(7).Value = CDbl(dgvCurRow.CurrentRow.Cells(5).Value)

                                End If

                            Case Is >= 2013
                                ' This case covers only 2013 to 2015, because 2016 and later were
                                ' matched above. For 2014, a gross of 120000 gives 100000, and
                                ' 80000 is copied.
                                If Val(dgvCurRow.CurrentRow.Cells(5).Value) > 100000 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (100000)
                                    dgvCurRow.CurrentRow.Cells(7).Value = (100000)
                                Else
                                    dgvCurRow.CurrentRow.Cells(6).Value = CDbl(dgvCurRow.CurrentRow.Cells(5).Value)
                                    dgvCurRow.CurrentRow.Cells(7).Value = CDbl(dgvCurRow.CurrentRow.Cells(5).Value)

                                End If
                            Case Else
                                dgvCurRow.CurrentRow.Cells(5).Value = 0
                                dgvCurRow.CurrentRow.Cells(6).Value = 0
                                dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End Select

                    Case "Deduction under section 80DDB"
                        ' 80DDB caps at 100000 from 2018 and at 80000 for 2015 to 2017. It copies
                        ' the gross uncapped for 2012 to 2014 and clears the row for any other
                        ' year.
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' For 2018 and later, a gross of 150000 gives 100000 in columns 6
                                ' and 7.
                                If Val(dgvCurRow.CurrentRow.Cells(5).Value) > 100000 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (100000)
                                    dgvCurRow.CurrentRow.Cells(7).Value = (100000)
                                Else
                                    ' As in the 80EE case, CDbl raises on text that Val accepted
                                    ' in the test above.
                                    dgvCurRow.CurrentRow.Cells(6).Value = CDbl(dgvCurRow.CurrentRow.Cells(5).Value)
                                    dgvCurRow.CurrentRow.Cells(7).Value = CDbl(dgvCurRow.CurrentRow.Cells(5).Value)

                                End If
                            Case 2015, 2016, 2017
                                ' Only the exact years 2015, 2016 and 2017 reach this case. A
                                ' gross of 90000 in 2016 gives 80000.
                                If Val(dgvCurRow.CurrentRow.Cells(5).Value) > 80000 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (80000)
                                    dgvCurRow.CurrentRow.Cells(7).Value = (80000)
                                Else
                                    dgvCurRow.CurrentRow.Cells(6).Value = CDbl(dgvCurRow.CurrentRow.Cells(5).Value)
                                    dgvCurRow.CurrentRow.Cells(7).Value = CDbl(dgvCurRow.CurrentRow.Cells(5).Value)

                                End If
                            Case 2012, 2013, 2014
                                ' There is no cap here. A zero gross writes 0, and any other gross
                                ' is copied through CDbl, so 250000 in 2013 stays 250000.
                                If Val(dgvCurRow.CurrentRow.Cells(5).Value) = 0 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (0)
                                    dgvCurRow.CurrentRow.Cells(7).Value = (0)
                                Else
                                    dgvCurRow.CurrentRow.Cells(6).Value = CDbl(dgvCurRow.CurrentRow.Cells(5).Value)
                                    dgvCurRow.CurrentRow.Cells(7).Value = CDbl(dgvCurRow.CurrentRow.Cells(5).Value)

                                End If
                            Case Else
                                ' 2012 and every later year are matched above, so only years
                                ' before 2012 land here.
                                dgvCurRow.CurrentRow.Cells(5).Value = 0
                                dgvCurRow.CurrentRow.Cells(6).Value = 0
                                dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End Select

                    ' For 80CCG, a gross above 50000 gives exactly 25000. At or below 50000 it
                    ' gives half the gross, so 20000 gives 10000 while 60000 gives 25000.
                    Case "Deduction under section 80CCG"
                        If gCurrentFinyear >= 2012 Then
                            If dgvCurRow.CurrentRow.Cells(5).Value > 50000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (25000)
                                dgvCurRow.CurrentRow.Cells(7).Value = (25000)
                            Else
                                ' Dividing by 2 can leave a half, so an odd gross such as 30001
                                ' gives 15000.5. With roundoffsalflag True, the rounding step
                                ' turns that into 15000, because the half goes to the even number.
                                dgvCurRow.CurrentRow.Cells(6).Value = (dgvCurRow.CurrentRow.Cells(5).Value / 2)
                                ' Column 7 gets the same half as column 6, because both are
                                ' computed from the same gross.
                                dgvCurRow.CurrentRow.Cells(7).Value = (dgvCurRow.CurrentRow.Cells(5).Value / 2)

                            End If
                        Else
                            ' Before 2012, the whole row is cleared, gross included.
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If
                    ' 80TTA caps at 10000 from 2012. Earlier years zero the row.
                    Case "Deduction under section 80TTA"
                        If gCurrentFinyear >= 2012 Then
                            ' For 2012 and later, 12000 gives 10000, and 8000 is copied unchanged.
                            If dgvCurRow.CurrentRow.Cells(5).Value > 10000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (10000)
                                dgvCurRow.CurrentRow.Cells(7).Value = (10000)
                            Else
                                dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                                dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                            End If
                        Else
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If
                    ' From 2012, 80CCF yields 0 in columns 6 and 7 but keeps the entered gross in
                    ' column 5. Before 2012 it caps at 20000.
                    Case "Deduction under section 80CCF"
                        If gCurrentFinyear >= 2012 Then
                            ' Column 5 is left as typed here, unlike in the zeroing cases of other
                            ' sections, so the row shows a gross with nothing deductible.
                            dgvCurRow.CurrentRow.Cells(6).Value = (0)
                            dgvCurRow.CurrentRow.Cells(7).Value = (0)
                        Else
                            ' For years before 2012, a gross of 25000 gives 20000, and 15000 is
                            ' copied.
                            If dgvCurRow.CurrentRow.Cells(5).Value > 20000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (20000)
                                dgvCurRow.CurrentRow.Cells(7).Value = (20000)
                            Else
                                dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                                dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                            End If
                        End If
                    ' 80D caps at 100000 from 2018 and at 60000 for 2015 to 2017. Every other
                    ' year, including those before 2015, falls to the 40000 cap.
                    Case "Deduction under section 80D"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' For 2018 and later, a gross of 120000 gives 100000. The years
                                ' 2015 to 2017 are matched by exact year in the next case.
                                If dgvCurRow.CurrentRow.Cells(5).Value > 100000 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (100000)
                                    dgvCurRow.CurrentRow.Cells(7).Value = (100000)
                                Else
                                    dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                                    dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                                End If
                            Case 2015, 2016, 2017
                                If dgvCurRow.CurrentRow.Cells(5).Value > 60000 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (60000)
                                    dgvCurRow.CurrentRow.Cells(7).Value = (60000)
                                Else
                                    dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                                    dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                                End If
                            Case Else
                                ' For 2014, a gross of 50000 gives 40000, and 35000 is copied
                                ' unchanged.
                                If dgvCurRow.CurrentRow.Cells(5).Value > 40000 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (40000)
                                    dgvCurRow.CurrentRow.Cells(7).Value = (40000)
                                Else
                                    dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                                    dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                                End If

                        End Select
                    ' 80DD caps at 125000 from 2015 and at 100000 for all earlier years. No year
                    ' zeroes this section.
                    Case "Deduction under section 80DD"

                        If gCurrentFinyear >= 2015 Then
                            ' For 2015 and later, 130000 gives 125000. For 2014, the same gross
                            ' gives 100000 in the Else part.
                            If dgvCurRow.CurrentRow.Cells(5).Value > 125000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (125000)
                                dgvCurRow.CurrentRow.Cells(7).Value = (125000)
                            Else
                                dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                                dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                            End If
                        Else
                            If dgvCurRow.CurrentRow.Cells(5).Value > 100000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (100000)
                                dgvCurRow.CurrentRow.Cells(7).Value = (100000)
                            Else
                                dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                                dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                            End If
                        End If
                    ' 80GG caps at 60000 from 2016 and at 24000 for all earlier years.
                    Case "Deduction under section 80GG"

                        If gCurrentFinyear >= 2016 Then
                            ' For 2016 and later, 72000 gives 60000. For 2015, the same gross
                            ' gives 24000 in the Else part.
                            If dgvCurRow.CurrentRow.Cells(5).Value > 60000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (60000)
                                dgvCurRow.CurrentRow.Cells(7).Value = (60000)
                            Else
                                dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                                dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                            End If
                        Else
                            If dgvCurRow.CurrentRow.Cells(5).Value > 24000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (24000)
                                dgvCurRow.CurrentRow.Cells(7).Value = (24000)
                            Else
                                dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                                dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                            End If
                        End If
                    ' 80CCD(1B) uses the 50000 cap whatever the year.
                    Case "Deduction under section 80CCD(1B)"
                        ' No gCurrentFinyear test is made here, so even years before 2012 get the
                        ' cap. 60000 gives 50000, and 40000 is copied.
                        If dgvCurRow.CurrentRow.Cells(5).Value > 50000 Then
                            dgvCurRow.CurrentRow.Cells(6).Value = (50000)
                            dgvCurRow.CurrentRow.Cells(7).Value = (50000)
                        Else
                            dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                            dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                        End If
                    ' 80U follows the same limits as 80DD: 125000 from 2015, otherwise 100000.
                    Case "Deduction under section 80U"
                        If gCurrentFinyear >= 2015 Then
                            ' For 2015 and later, 130000 gives 125000. For earlier years, 110000
                            ' gives 100000.
                            If dgvCurRow.CurrentRow.Cells(5).Value > 125000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (125000)
                                dgvCurRow.CurrentRow.Cells(7).Value = (125000)
                            Else
                                dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                                dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                            End If
                        Else
                            If dgvCurRow.CurrentRow.Cells(5).Value > 100000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (100000)
                                dgvCurRow.CurrentRow.Cells(7).Value = (100000)
                            Else
                                dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                                dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value

                            End If

                        End If
                    ' An unlisted section copies the gross into columns 6 and 7 without any cap.
                    Case Else
                        ' This is also the path for a section name that was blanked to an empty
                        ' string, and for one whose text differs from the listed names by more
                        ' than letter case.
                        dgvCurRow.CurrentRow.Cells(6).Value = dgvCurRow.CurrentRow.Cells(5).Value
                        dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(5).Value
                End Select
            End If
            ' A direct edit of the qualifying amount is capped by the same per-year limits as the
            ' gross branch above. Column 7 is then overwritten from it, so an earlier manual
            ' deductible value is lost.
            If dgvCurRow.CurrentCell.ColumnIndex = 6 Then
                ' DBNull in either column 6 or column 3 ends the handler before the cap, the copy
                ' into column 7 and the rounding.
                If IsDBNull(dgvCurRow.CurrentRow.Cells(6).Value) Then
                    Exit Sub
                End If
                If IsDBNull(dgvCurRow.CurrentRow.Cells(3).Value) Then
                    Exit Sub
                End If
                Select Case dgvCurRow.CurrentRow.Cells(3).Value
                    ' Column 5 is not consulted in this branch, so a qualifying amount above the
                    ' gross is kept as long as it is within the cap. With a gross of 100000 in
                    ' 2020, a typed 120000 stays 120000, and column 7 becomes 120000.
                    Case "Deduction under section 80EEA"
                        If gCurrentFinyear >= 2019 Then
                            ' A typed 160000 in 2019 or later becomes 150000, and the copy after
                            ' the Select then puts 150000 into column 7.
                            If dgvCurRow.CurrentRow.Cells(6).Value > 150000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (150000)
                            End If
                        Else
                            ' For years before 2019, the typed value is discarded and the gross is
                            ' cleared too.
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If

                    Case "Deduction under section 80EEB"
                        ' 80EEB follows 80EEA exactly in this branch.
                        If gCurrentFinyear >= 2019 Then
                            If dgvCurRow.CurrentRow.Cells(6).Value > 150000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (150000)
                            End If
                        Else
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If

                    ' Before 2018 this branch leaves the entered value as it is, whereas the gross
                    ' branch zeroes the row.
                    Case "Deduction under section 80TTB"
                        If gCurrentFinyear >= 2018 Then
                            ' For 2018 and later, a typed 60000 becomes 50000, and a typed 40000
                            ' is kept.
                            If dgvCurRow.CurrentRow.Cells(6).Value > 50000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (50000)
                            End If
                        End If
                    ' For 80GGC, column 6 is reset from column 5, so a typed qualifying amount
                    ' never survives this edit.
                    Case "Deduction under section 80GGC"
                        If gCurrentFinyear >= 2018 Then
                            ' Whatever was typed, the result equals Val of the gross, so with a
                            ' gross of 30000 a typed 5000 becomes 30000.
                            If Val(dgvCurRow.CurrentRow.Cells(5).Value) = 0 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = 0
                            Else
                                dgvCurRow.CurrentRow.Cells(6).Value = Val(dgvCurRow.CurrentRow.Cells(5).Value)
                            End If
                        Else
                            ' Before 2018, typing a qualifying amount for 80GGC clears all three
                            ' columns.
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If

                    ' For 80GGA, column 6 is likewise reset from column 5, for 2012 and later.
                    Case "Deduction under section 80GGA"
                        If gCurrentFinyear >= 2012 Then
                            ' For 2012 and later, a gross of 18000 resets any typed qualifying
                            ' amount to 18000.
                            If Val(dgvCurRow.CurrentRow.Cells(5).Value) = 0 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = 0
                            Else
                                dgvCurRow.CurrentRow.Cells(6).Value = Val(dgvCurRow.CurrentRow.Cells(5).Value)
                            End If
                        Else
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If

                    Case "Deduction under section 80EE"
                        ' Val is used only for the test. A value at or below the cap is left as
                        ' typed, whatever its type, until the rounding converts it.
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                ' For 2016 and later, a typed 70000 becomes 50000. For 2013 to
                                ' 2015, the next case caps at 100000.
                                If Val(dgvCurRow.CurrentRow.Cells(6).Value) > 50000 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (50000)
                                End If
                            Case Is >= 2013
                                If Val(dgvCurRow.CurrentRow.Cells(6).Value) > 100000 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (100000)
                                End If

                            ' Before 2013, the qualifying amount is left as entered.
                            Case Else

                        End Select


                    Case "Deduction under section 80DDB"
                        ' There is no Case Else here, so for years before 2012 the typed value
                        ' passes unchanged to column 7. The gross branch, by contrast, zeroes the
                        ' row for those years.
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                If Val(dgvCurRow.CurrentRow.Cells(6).Value) > 100000 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (100000)
                                End If
                            Case 2015, 2016, 2017
                                ' For 2016, a typed 95000 becomes 80000.
                                If Val(dgvCurRow.CurrentRow.Cells(6).Value) > 80000 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (80000)
                                End If
                            ' 2012 to 2014 have no cap in this branch.
                            Case 2012, 2013, 2014
                                ' Writing 0 when Val gives 0 also turns text such as "abc" into a
                                ' numeric 0 for 2012 to 2014. Any other value is kept.
                                If Val(dgvCurRow.CurrentRow.Cells(6).Value) = 0 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (0)
                                End If
                        End Select


                    Case "Deduction under section 80CCG"
                        ' The cap here is 25000 on the typed value itself, not half of anything. A
                        ' typed 40000 becomes 25000, while a gross of 40000 in the column 5 branch
                        ' gives 20000. Before 2012, the typed value is kept.
                        If gCurrentFinyear >= 2012 Then
                            If dgvCurRow.CurrentRow.Cells(6).Value > 25000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (25000)
                            End If
                        End If

                    Case "Deduction under section 80TTA"
                        ' For 2012 and later, a typed 15000 becomes 10000. Earlier years keep the
                        ' typed value.
                        If gCurrentFinyear >= 2012 Then
                            If dgvCurRow.CurrentRow.Cells(6).Value > 10000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (10000)
                            End If
                        End If

                    Case "Deduction under section 80CCF"
                        If gCurrentFinyear >= 2012 Then
                            ' From 2012, any nonzero qualifying amount for 80CCF is forced to 0.
                            If Val(dgvCurRow.CurrentRow.Cells(6).Value) <> 0 Then
                                ' A typed 5000 becomes 0, and the copy after the Select makes
                                ' column 7 0 as well.
                                dgvCurRow.CurrentRow.Cells(6).Value = (0)
                            End If
                        Else
                            ' Before 2012, a typed 25000 becomes 20000.
                            If dgvCurRow.CurrentRow.Cells(6).Value > 20000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (20000)
                            End If
                        End If
                    Case "Deduction under section 80D"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' For 2018 and later, a typed 110000 becomes 100000, and column 7
                                ' then follows it.
                                If dgvCurRow.CurrentRow.Cells(6).Value > 100000 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (100000)
                                End If
                            Case 2015, 2016, 2017
                                If dgvCurRow.CurrentRow.Cells(6).Value > 60000 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (60000)
                                End If
                            ' Any year outside 2015 and later uses the 40000 limit.
                            Case Else
                                ' For 2013, a typed 45000 becomes 40000.
                                If dgvCurRow.CurrentRow.Cells(6).Value > 40000 Then
                                    dgvCurRow.CurrentRow.Cells(6).Value = (40000)
                                End If

                        End Select
                    Case "Deduction under section 80DD"

                        If gCurrentFinyear >= 2015 Then
                            ' For 2015 and later, a typed 150000 becomes 125000. Before 2015, it
                            ' would become 100000.
                            If dgvCurRow.CurrentRow.Cells(6).Value > 125000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (125000)
                            End If
                        Else
                            If dgvCurRow.CurrentRow.Cells(6).Value > 100000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (100000)
                            End If
                        End If
                    Case "Deduction under section 80GG"

                        If gCurrentFinyear >= 2016 Then
                            ' For 2016 and later, a typed 70000 becomes 60000. Before 2016 the cap
                            ' is 24000, so 30000 becomes 24000.
                            If dgvCurRow.CurrentRow.Cells(6).Value > 60000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (60000)
                            End If
                        Else
                            If dgvCurRow.CurrentRow.Cells(6).Value > 24000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (24000)
                            End If
                        End If
                    Case "Deduction under section 80CCD(1B)"
                        ' As in the gross branch, no year is checked, so a typed 55000 becomes
                        ' 50000 in any year.
                        If dgvCurRow.CurrentRow.Cells(6).Value > 50000 Then
                            dgvCurRow.CurrentRow.Cells(6).Value = (50000)
                        End If
                    Case "Deduction under section 80U"
                        ' 80U mirrors 80DD here too: 150000 becomes 125000 from 2015, or 100000
                        ' before that.
                        If gCurrentFinyear >= 2015 Then
                            If dgvCurRow.CurrentRow.Cells(6).Value > 125000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (125000)
                            End If
                        Else
                            If dgvCurRow.CurrentRow.Cells(6).Value > 100000 Then
                                dgvCurRow.CurrentRow.Cells(6).Value = (100000)
                            End If
                        End If


                End Select
                ' Column 7 always follows the capped column 6 here, whichever section matched.
                ' Sections that were zeroed above already set 7 to 0.
                dgvCurRow.CurrentRow.Cells(7).Value = dgvCurRow.CurrentRow.Cells(6).Value
            End If

            ' Only column 7 is capped in this branch. Column 6 is not touched, so the deductible
            ' amount may end up below the qualifying amount.
            If dgvCurRow.CurrentCell.ColumnIndex = 7 Then
                ' DBNull in column 3 or column 7 ends the handler with no cap and no rounding.
                If IsDBNull(dgvCurRow.CurrentRow.Cells(3).Value) Then

                    Exit Sub

                End If
                If IsDBNull(dgvCurRow.CurrentRow.Cells(7).Value) Then

                    Exit Sub

                End If

                ' In this branch, only the zeroing cases for early years write to column 5 or
                ' column 6.
                Select Case dgvCurRow.CurrentRow.Cells(3).Value
                    Case "Deduction under section 80EEA"
                        If gCurrentFinyear >= 2019 Then
                            ' For 2019 and later, a typed 170000 becomes 150000, while column 6
                            ' keeps whatever it held.
                            If dgvCurRow.CurrentRow.Cells(7).Value > 150000 Then
                                dgvCurRow.CurrentRow.Cells(7).Value = (150000)
                            End If
                        Else
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If

                    Case "Deduction under section 80EEB"
                        ' 80EEB again mirrors 80EEA.
                        If gCurrentFinyear >= 2019 Then

                            If dgvCurRow.CurrentRow.Cells(7).Value > 150000 Then
                                dgvCurRow.CurrentRow.Cells(7).Value = (150000)
                            End If
                        Else
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If

                    Case "Deduction under section 80TTB"
                        ' For 2018 and later, a typed 55000 becomes 50000. Before 2018, the typed
                        ' value stays, with no zeroing.
                        If gCurrentFinyear >= 2018 Then
                            If dgvCurRow.CurrentRow.Cells(7).Value > 50000 Then
                                dgvCurRow.CurrentRow.Cells(7).Value = (50000)
                            End If
                        End If
                    ' For 80GGC, column 7 is reset from column 5 and not from the typed value.
                    Case "Deduction under section 80GGC"
                        If gCurrentFinyear >= 2018 Then
                            ' With a gross of 30000, any value typed into column 7 is replaced by
                            ' 30000 from 2018 on.
                            If Val(dgvCurRow.CurrentRow.Cells(5).Value) = 0 Then
                                dgvCurRow.CurrentRow.Cells(7).Value = (0)
                            Else
                                dgvCurRow.CurrentRow.Cells(7).Value = (Val(dgvCurRow.CurrentRow.Cells(5).Value))
                            End If
                        Else
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If

                    ' For 80GGA, column 7 is also reset from column 5.
                    Case "Deduction under section 80GGA"
                        ' From 2012, the deductible amount is overwritten with Val of the gross.
                        ' Val stops at the first character it cannot read, so a gross held as the
                        ' text "12,000" gives 12.
                        If gCurrentFinyear >= 2012 Then
                            If Val(dgvCurRow.CurrentRow.Cells(5).Value) = 0 Then
                                dgvCurRow.CurrentRow.Cells(7).Value = (0)
                            Else
                                dgvCurRow.CurrentRow.Cells(7).Value = Val(dgvCurRow.CurrentRow.Cells(5).Value)

                            End If
                        Else
                            ' Before 2012, the whole row is cleared, as in the other branches.
                            dgvCurRow.CurrentRow.Cells(5).Value = 0
                            dgvCurRow.CurrentRow.Cells(6).Value = 0
                            dgvCurRow.CurrentRow.Cells(7).Value = 0
                        End If

                    Case "Deduction under section 80EE"

                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                ' For 2016 and later, a typed 65000 becomes 50000. For 2013 to
                                ' 2015, the limit is 100000.
                                If Val(dgvCurRow.CurrentRow.Cells(7).Value) > 50000 Then
                                    dgvCurRow.CurrentRow.Cells(7).Value = (50000)
                                End If
                            Case Is >= 2013
                                If Val(dgvCurRow.CurrentRow.Cells(7).Value) > 100000 Then
                                    dgvCurRow.CurrentRow.Cells(7).Value = (100000)
                                End If

                            ' Before 2013, the deductible amount is left as entered.
                            Case Else

                        End Select


                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' For 2018 and later, a typed 120000 becomes 100000. For 2015 to
                                ' 2017, the limit is 80000.
                                If Val(dgvCurRow.CurrentRow.Cells(7).Value) > 100000 Then
                                    dgvCurRow.CurrentRow.Cells(7).Value = (100000)
                                End If
                            Case 2015, 2016, 2017

                                If Val(dgvCurRow.CurrentRow.Cells(7).Value) > 80000 Then
                                    dgvCurRow.CurrentRow.Cells(7).Value = (80000)
                                End If
                            ' 2012 to 2014 have no cap in this branch.
                            Case 2012, 2013, 2014
                                ' As in the column 6 branch, a value that Val reads as 0 is
                                ' replaced by a numeric 0, and other values are kept. Years before
                                ' 2012 match no case.
                                If Val(dgvCurRow.CurrentRow.Cells(7).Value) = 0 Then
                                    dgvCurRow.CurrentRow.Cells(7).Value = (0)
                                End If
                        End Select

                    Case "Deduction under section 80CCG"
                        If gCurrentFinyear >= 2012 Then
                            ' For 2012 and later, a typed 30000 becomes 25000, without reference
                            ' to the gross.
                            If dgvCurRow.CurrentRow.Cells(7).Value > 25000 Then
                                dgvCurRow.CurrentRow.Cells(7).Value = (25000)
                            End If
                        End If
                    Case "Deduction under section 80TTA"
                        If gCurrentFinyear >= 2012 Then
                            ' For 2012 and later, a typed 12000 becomes 10000.
                            If dgvCurRow.CurrentRow.Cells(7).Value > 10000 Then
                                dgvCurRow.CurrentRow.Cells(7).Value = (10000)
                            End If
                        End If
                    Case "Deduction under section 80CCF"
                        If gCurrentFinyear >= 2012 Then
                            ' From 2012, any nonzero deductible amount for 80CCF is forced to 0.
                            If Val(dgvCurRow.CurrentRow.Cells(7).Value) <> 0 Then
                                ' A typed 3000 becomes 0, while column 6 keeps its own value.
                                dgvCurRow.CurrentRow.Cells(7).Value = (0)
                            End If
                        Else
                            ' Before 2012, a typed 22000 becomes 20000.
                            If dgvCurRow.CurrentRow.Cells(7).Value > 20000 Then
                                dgvCurRow.CurrentRow.Cells(7).Value = (20000)
                            End If
                        End If
                    Case "Deduction under section 80D"

                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' For 2018 and later, a typed 105000 becomes 100000. For 2015 to
                                ' 2017, the limit is 60000.
                                If dgvCurRow.CurrentRow.Cells(7).Value > 100000 Then
                                    dgvCurRow.CurrentRow.Cells(7).Value = (100000)
                                End If
                            Case 2015, 2016, 2017
                                If dgvCurRow.CurrentRow.Cells(7).Value > 60000 Then
                                    dgvCurRow.CurrentRow.Cells(7).Value = (60000)
                                End If
                            ' Any year outside 2015 and later uses the 40000 limit.
                            Case Else
                                If dgvCurRow.CurrentRow.Cells(7).Value > 40000 Then
                                    dgvCurRow.CurrentRow.Cells(7).Value = (40000)
                                End If
                        End Select
                    Case "Deduction under section 80DD"

                        If gCurrentFinyear >= 2015 Then
                            ' The limit is 125000 from 2015 and 100000 before that, so a typed
                            ' 110000 in 2014 becomes 100000.
                            If dgvCurRow.CurrentRow.Cells(7).Value > 125000 Then
                                dgvCurRow.CurrentRow.Cells(7).Value = (125000)
                            End If
                        Else
                            If dgvCurRow.CurrentRow.Cells(7).Value > 100000 Then
                                dgvCurRow.CurrentRow.Cells(7).Value = (100000)
                            End If
                        End If

                    Case "Deduction under section 80GG"
                        ' From 2016, a typed 65000 becomes 60000. In 2015, the same value becomes
                        ' 24000.
                        If gCurrentFinyear >= 2016 Then
                            If dgvCurRow.CurrentRow.Cells(7).Value > 60000 Then
                                dgvCurRow.CurrentRow.Cells(7).Value = (60000)
                            End If
                        Else
                            If dgvCurRow.CurrentRow.Cells(7).Value > 24000 Then
                                dgvCurRow.CurrentRow.Cells(7).Value = (24000)
                            End If
                        End If
                    Case "Deduction under section 80CCD(1B)"
                        ' No year is checked, so a typed 52000 becomes 50000 in any year.
                        If dgvCurRow.CurrentRow.Cells(7).Value > 50000 Then
                            dgvCurRow.CurrentRow.Cells(7).Value = (50000)
                        End If
                    Case "Deduction under section 80U"
                        ' The limits match 80DD: 125000 from 2015 and 100000 before that.
                        If gCurrentFinyear >= 2015 Then
                            If dgvCurRow.CurrentRow.Cells(7).Value > 125000 Then
                                dgvCurRow.CurrentRow.Cells(7).Value = (125000)
                            End If
                        Else
                            If dgvCurRow.CurrentRow.Cells(7).Value > 100000 Then
                                dgvCurRow.CurrentRow.Cells(7).Value = (100000)
                            End If
                        End If


                End Select
            End If
            ' This runs after every edit that reaches it, including edits to column 3 or other
            ' columns. An earlier Exit Sub or a caught error skips it. DBNull becomes 0. When
            ' roundoffsalflag is True, amounts are rounded to whole units, otherwise to 2
            ' decimals. Math.Round rounds halves to even here, so 1234.5 gives 1234 and 1235.5
            ' gives 1236.
            If roundoffsalflag = True Then
                ' IIf evaluates both of its arguments before choosing one. A cell holding Nothing
                ' becomes 0 through CDbl, but an empty string or other non-numeric text makes CDbl
                ' raise. The Catch block then reports it, and the remaining cells stay unrounded.
                dgvCurRow.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(dgvCurRow.CurrentRow.Cells(5).Value), 0, dgvCurRow.CurrentRow.Cells(5).Value)), 0)
                dgvCurRow.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(dgvCurRow.CurrentRow.Cells(6).Value), 0, dgvCurRow.CurrentRow.Cells(6).Value)), 0)
                dgvCurRow.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(dgvCurRow.CurrentRow.Cells(7).Value), 0, dgvCurRow.CurrentRow.Cells(7).Value)), 0)

            Else
                ' With two decimals, 1234.5678 becomes 1234.57. The values written are Doubles
                ' whichever branch ran.
                dgvCurRow.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(dgvCurRow.CurrentRow.Cells(5).Value), 0, dgvCurRow.CurrentRow.Cells(5).Value)), 2)
                dgvCurRow.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(dgvCurRow.CurrentRow.Cells(6).Value), 0, dgvCurRow.CurrentRow.Cells(6).Value)), 2)
                dgvCurRow.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(dgvCurRow.CurrentRow.Cells(7).Value), 0, dgvCurRow.CurrentRow.Cells(7).Value)), 2)
            End If
        Catch ex As Exception
            ' The message text comes from the exception. The cell values already changed before
            ' the error stay as they are.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try


    End Sub
End Class
