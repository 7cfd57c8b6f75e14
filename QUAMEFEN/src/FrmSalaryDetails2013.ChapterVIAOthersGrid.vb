' Recalculates one row of the deduction grid DgvChapterVIAOthers after a cell edit, using two
' shared values: the financial year in gCurrentFinyear and the rounding choice in roundoffsalflag.
' A first pass blanks three section names when column 3 is edited in a year before 2012. The
' calculation then branches on the grid's current column. When the current cell is in column 5,
' columns 6 and 7 are derived from it by section and year; when it is in column 6 or 7, the typed
' value is capped against the same limits. Unless an Exit Sub or an error intervenes, the pass
' ends by rounding columns 5 to 7, and any exception is shown to the user through ShowMessage.
Option Compare Text
Imports VB = Microsoft.VisualBasic
Imports System.data
Imports TelerikData.clsDataSource
Imports TelerikData.DAL
Imports Telerik.WinControls.UI
Imports DataAccessLayer.modDataAccess
Imports System.text
Imports TelerikData
Imports System.Data.SqlClient


Partial Public Class FrmSalaryDetails2013
    Inherits RadForm

    ''' <summary>
    ''' Recalculates a row of DgvChapterVIAOthers after a cell edit. Column 3 holds the section
    ''' name, column 5 the amount entered, and columns 6 and 7 two amounts derived from it. The year
    ''' caps below depend only on gCurrentFinyear, never on the employee.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_CellEndEdit(sender As Object, e As GridViewCellEventArgs) Handles DgvChapterVIAOthers.CellEndEdit
        ' This runs only when column 3 is edited for a year before 2012. All three sections listed
        ' are zeroed for such years by the calculation below.
        If e.ColumnIndex = 3 And gCurrentFinyear < 2012 Then
            ' Inside the With block each leading dot refers to DgvChapterVIAOthers, so the edits
            ' below write straight into the grid the user sees.
            With Me.DgvChapterVIAOthers
                ' The add-new row is not one of ChildRows, so its cells are reached through
                ' TableAddNewRow.
                If .MasterView.TableAddNewRow.IsCurrent Then
                    ' Only Nothing is tested here. A DBNull value becomes an empty string through
                    ' ToString, so it matches none of the three names.
                    If Not .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value Is Nothing Then
                        ' The cell text and each listed name are both upper-cased, so a name in
                        ' any letter case is caught. Apart from case, the text must match exactly,
                        ' with no extra spaces.
                        Select Case .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                                ' Writing an empty string clears the name in the new row before
                                ' that row is committed. The calculation that follows still runs
                                ' in this same pass.
                                .MasterView.TableAddNewRow.Cells(e.ColumnIndex).Value = ""
                        End Select
                    End If
                Else
                    ' e.RowIndex is used as a position within ChildRows to reach the edited row's
                    ' cell.
                    If Not .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then


                        ' The same three names are checked for an existing row, again on
                        ' upper-cased text.
                        Select Case .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.ToUpper
                            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                                ' Once the section name is blank, no section case below matches
                                ' this row on later edits.
                                .ChildRows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                        End Select
                    End If
                End If
            End With
        End If
        'calculation
        Try
            ' DGV ends up referring to DgvChapterVIAOthers itself, so every assignment through DGV
            ' below changes the shown grid. The RadGridView created with New is replaced at once.
            Dim DGV As New RadGridView
            DGV = DgvChapterVIAOthers
            ' The branch is chosen from the grid's current cell, and every step works on
            ' CurrentRow rather than on e.ColumnIndex or e.RowIndex. If no cell is current,
            ' reading ColumnIndex throws and the Catch reports it.
            If CType(DGV.CurrentCell, GridCellElement).ColumnIndex = 5 Then
                ' Only DBNull stops the calculation here. A cell holding Nothing or an empty
                ' string goes on to Val or CDbl. Exit Sub also skips the rounding step at the end.
                If IsDBNull(DGV.CurrentRow.Cells(3).Value) = True Then
                    Exit Sub
                End If
                ' A DBNull amount stops the handler before any derived column is written, so
                ' columns 6 and 7 keep whatever they held before the edit.
                If IsDBNull(DGV.CurrentRow.Cells(5).Value) = True Then
                    Exit Sub
                End If
                ' Option Compare Text makes these cases match regardless of letter case. The
                ' wording and spacing must still equal the section text exactly, and a name that
                ' matches nothing falls to Case Else.
                Select Case CStr(DGV.CurrentRow.Cells(3).Value)

                    ' Each section Case compares the whole name in column 3. A new section needs
                    ' its exact text added here, or it falls to Case Else and gets no cap.
                    Case "Deduction under section 80TTB"
                        ' Year bands are tested top to bottom and the first match wins, so their
                        ' order sets the ranges. Moving a wider band up would hide the narrower
                        ' one below it.
                        Select Case gCurrentFinyear
                            ' From 2018 on the amount is capped at 50000. An entry of 65000 gives
                            ' 50000 in columns 6 and 7, while 30000 is copied as 30000.
                            Case Is >= 2018
                                ' CDbl throws on text that is not a number, including an empty
                                ' string, and the Catch reports that. The sections that use Val
                                ' read such text as 0 instead.
                                If CDbl(DGV.CurrentRow.Cells(5).Value) > 50000 Then
                                    DGV.CurrentRow.Cells(6).Value = 50000
                                    DGV.CurrentRow.Cells(7).Value = 50000
                                Else
                                    ' The raw cell value is copied without conversion. The
                                    ' rounding step at the end turns it into a number.
                                    DGV.CurrentRow.Cells(6).Value = DGV.CurrentRow.Cells(5).Value
                                    DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(5).Value
                                End If
                            ' Before the section applies, the entered amount in column 5 is wiped
                            ' as well as the derived ones.
                            Case Else
                                ' This band takes every year before 2018. For 2015, for example,
                                ' columns 5, 6 and 7 all become 0, so the typed amount is not
                                ' kept.
                                DGV.CurrentRow.Cells(5).Value = 0
                                DGV.CurrentRow.Cells(6).Value = 0
                                DGV.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' 80GGC has no cap. From 2018 the entered amount is carried over in full, and
                    ' earlier years clear the row.
                    Case "Deduction under section 80GGC"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' Both branches store the numeric value of column 5 with no cap.
                                ' Text that Val cannot read becomes 0.
                                If Val(DGV.CurrentRow.Cells(5).Value) = 0 Then
                                    DGV.CurrentRow.Cells(6).Value = 0
                                    DGV.CurrentRow.Cells(7).Value = 0
                                Else
                                    ' Val reads only the leading number of a text entry. 12500
                                    ' stays 12500, but the text 12,500 stops at the comma and
                                    ' gives 12.
                                    DGV.CurrentRow.Cells(6).Value = Val(DGV.CurrentRow.Cells(5).Value)
                                    DGV.CurrentRow.Cells(7).Value = Val(DGV.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                ' Years before 2018 land here and clear all three amounts, as for
                                ' 80TTB.
                                DGV.CurrentRow.Cells(5).Value = 0
                                DGV.CurrentRow.Cells(6).Value = 0
                                DGV.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' 80GGA follows the same pattern as 80GGC, but it starts in 2012 instead of
                    ' 2018.
                    Case "Deduction under section 80GGA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' Because Val is tested first, an entry that Val reads as 0, such
                                ' as empty text, stores 0 without raising any exception.
                                If Val(DGV.CurrentRow.Cells(5).Value) = 0 Then
                                    DGV.CurrentRow.Cells(6).Value = 0
                                    DGV.CurrentRow.Cells(7).Value = 0
                                Else
                                    DGV.CurrentRow.Cells(6).Value = Val(DGV.CurrentRow.Cells(5).Value)
                                    DGV.CurrentRow.Cells(7).Value = Val(DGV.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                ' Before 2012 all three amounts of the row are cleared.
                                DGV.CurrentRow.Cells(5).Value = 0
                                DGV.CurrentRow.Cells(6).Value = 0
                                DGV.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' 80EE has two capped bands and clears the row before 2013.
                    Case "Deduction under section 80EE"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                ' An entry of 70000 in 2017 is capped to 50000. In 2014 the same
                                ' entry falls under the next band's 100000 cap and is copied as
                                ' 70000.
                                If Val(DGV.CurrentRow.Cells(5).Value) > 50000 Then
                                    DGV.CurrentRow.Cells(6).Value = 50000
                                    DGV.CurrentRow.Cells(7).Value = 50000
                                Else
                                    ' CDbl stores the amount as a number here, unlike the sections
                                    ' that copy the raw cell value.
                                    DGV.CurrentRow.Cells(6).Value = CDbl(DGV.CurrentRow.Cells(5).Value)
                                    DGV.CurrentRow.Cells(7).Value = CDbl(DGV.CurrentRow.Cells(5).Value)
                                End If
                            ' The 2016 band is tested first, so this band covers only 2013 to 2015
                            ' and caps at 100000 instead of 50000.
                            Case Is >= 2013
                                ' For 2013 to 2015 an entry of 120000 gives 100000.
                                If Val(DGV.CurrentRow.Cells(5).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(6).Value = 100000
                                    DGV.CurrentRow.Cells(7).Value = 100000
                                Else
                                    DGV.CurrentRow.Cells(6).Value = CDbl(DGV.CurrentRow.Cells(5).Value)
                                    DGV.CurrentRow.Cells(7).Value = CDbl(DGV.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                ' Years before 2013 clear all three amounts.
                                DGV.CurrentRow.Cells(5).Value = 0
                                DGV.CurrentRow.Cells(6).Value = 0
                                DGV.CurrentRow.Cells(7).Value = 0
                        End Select
                    ' 80DDB uses three bands, two capped and one uncapped, and clears the row
                    ' before 2012.
                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' From 2018 an entry of 150000 gives 100000.
                                If Val(DGV.CurrentRow.Cells(5).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(6).Value = 100000
                                    DGV.CurrentRow.Cells(7).Value = 100000
                                Else
                                    DGV.CurrentRow.Cells(6).Value = CDbl(DGV.CurrentRow.Cells(5).Value)
                                    DGV.CurrentRow.Cells(7).Value = CDbl(DGV.CurrentRow.Cells(5).Value)
                                End If
                            ' Only these years use the 80000 cap. From 2018 on, the band above
                            ' takes the row.
                            Case 2015, 2016, 2017
                                ' An entry of 90000 in 2016 gives 80000, and 70000 is copied as
                                ' 70000.
                                If Val(DGV.CurrentRow.Cells(5).Value) > 80000 Then
                                    DGV.CurrentRow.Cells(6).Value = 80000
                                    DGV.CurrentRow.Cells(7).Value = 80000
                                Else
                                    DGV.CurrentRow.Cells(6).Value = CDbl(DGV.CurrentRow.Cells(5).Value)
                                    DGV.CurrentRow.Cells(7).Value = CDbl(DGV.CurrentRow.Cells(5).Value)
                                End If
                            ' For 2012 to 2014 the amount is copied with no cap.
                            Case 2012, 2013, 2014
                                ' The Val test means an entry that Val reads as 0 stores 0 and
                                ' never reaches CDbl, which throws on empty text.
                                If Val(DGV.CurrentRow.Cells(5).Value) = 0 Then
                                    DGV.CurrentRow.Cells(6).Value = 0
                                    DGV.CurrentRow.Cells(7).Value = 0
                                Else
                                    DGV.CurrentRow.Cells(6).Value = CDbl(DGV.CurrentRow.Cells(5).Value)
                                    DGV.CurrentRow.Cells(7).Value = CDbl(DGV.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                ' Years before 2012 clear the row.
                                DGV.CurrentRow.Cells(5).Value = 0
                                DGV.CurrentRow.Cells(6).Value = 0
                                DGV.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80CCG"
                        Select Case gCurrentFinyear
                            Case 2012 To Integer.MaxValue
                                ' Half of the entered amount, capped at 25000. An entry of 40000
                                ' gives 20000, and any entry above 50000 gives 25000.
                                If CDbl(DGV.CurrentRow.Cells(5).Value) / 2 > 25000 Then
                                    DGV.CurrentRow.Cells(6).Value = 25000
                                    DGV.CurrentRow.Cells(7).Value = 25000
                                Else
                                    ' The half can carry a fraction. An entry of 25001 gives
                                    ' 12500.5. The rounding at the end keeps that with two
                                    ' decimals, or turns it into 12500 when whole units are
                                    ' chosen.
                                    DGV.CurrentRow.Cells(6).Value = CDbl(DGV.CurrentRow.Cells(5).Value) / 2
                                    DGV.CurrentRow.Cells(7).Value = CDbl(DGV.CurrentRow.Cells(5).Value) / 2
                                End If
                            Case Else
                                ' Years before 2012 clear the row.
                                DGV.CurrentRow.Cells(5).Value = 0
                                DGV.CurrentRow.Cells(6).Value = 0
                                DGV.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80TTA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' From 2012 an entry of 12000 gives 10000, and 8000 is copied
                                ' unchanged.
                                If CDbl(DGV.CurrentRow.Cells(5).Value) > 10000 Then
                                    DGV.CurrentRow.Cells(6).Value = 10000
                                    DGV.CurrentRow.Cells(7).Value = 10000

                                Else
                                    DGV.CurrentRow.Cells(6).Value = DGV.CurrentRow.Cells(5).Value
                                    DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                ' Years before 2012 clear the row.
                                DGV.CurrentRow.Cells(5).Value = 0
                                DGV.CurrentRow.Cells(6).Value = 0
                                DGV.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80CCF"
                        Select Case gCurrentFinyear
                            ' From 2012 on, both derived amounts are always zero, but column 5
                            ' keeps what was typed. Earlier years cap at 20000.
                            Case Is >= 2012
                                DGV.CurrentRow.Cells(6).Value = 0
                                DGV.CurrentRow.Cells(7).Value = 0
                            Case Else
                                ' Before 2012 an entry of 25000 gives 20000, and 15000 is copied
                                ' as it stands.
                                If CDbl(DGV.CurrentRow.Cells(5).Value) > 20000 Then
                                    DGV.CurrentRow.Cells(6).Value = 20000
                                    DGV.CurrentRow.Cells(7).Value = 20000
                                Else
                                    DGV.CurrentRow.Cells(6).Value = DGV.CurrentRow.Cells(5).Value
                                    DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(5).Value
                                End If

                        End Select
                    ' 80D is never cleared by year. Each year falls into one of three caps.
                    Case "Deduction under section 80D"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' From 2018 an entry of 120000 gives 100000.
                                If CDbl(DGV.CurrentRow.Cells(5).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(6).Value = 100000
                                    DGV.CurrentRow.Cells(7).Value = 100000
                                Else
                                    DGV.CurrentRow.Cells(6).Value = DGV.CurrentRow.Cells(5).Value
                                    DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(5).Value
                                End If
                            Case 2015, 2016, 2017

                                ' For 2015 to 2017 an entry of 75000 gives 60000.
                                If CDbl(DGV.CurrentRow.Cells(5).Value) > 60000 Then
                                    DGV.CurrentRow.Cells(6).Value = 60000
                                    DGV.CurrentRow.Cells(7).Value = 60000
                                Else
                                    DGV.CurrentRow.Cells(6).Value = DGV.CurrentRow.Cells(5).Value
                                    DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(5).Value
                                End If
                            ' This covers every year before 2015, with no lower cut-off, so the
                            ' 40000 cap also applies to years before 2012.
                            Case Else
                                ' An entry of 45000 in 2014 gives 40000.
                                If CDbl(DGV.CurrentRow.Cells(5).Value) > 40000 Then
                                    DGV.CurrentRow.Cells(6).Value = 40000
                                    DGV.CurrentRow.Cells(7).Value = 40000
                                Else
                                    DGV.CurrentRow.Cells(6).Value = DGV.CurrentRow.Cells(5).Value
                                    DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(5).Value
                                End If


                        End Select
                    ' 80DD caps at 125000 from 2015 on and at 100000 before that. No year clears
                    ' the row.
                    Case "Deduction under section 80DD"
                        Select Case gCurrentFinyear
                            Case 2015 To Integer.MaxValue
                                ' An entry of 110000 is copied as it stands in 2016, but it is
                                ' capped to 100000 in 2014.
                                If CDbl(DGV.CurrentRow.Cells(5).Value) > 125000 Then
                                    DGV.CurrentRow.Cells(6).Value = 125000
                                    DGV.CurrentRow.Cells(7).Value = 125000
                                Else
                                    DGV.CurrentRow.Cells(6).Value = DGV.CurrentRow.Cells(5).Value
                                    DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                If CDbl(DGV.CurrentRow.Cells(5).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(6).Value = 100000
                                    DGV.CurrentRow.Cells(7).Value = 100000
                                Else
                                    DGV.CurrentRow.Cells(6).Value = DGV.CurrentRow.Cells(5).Value
                                    DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(5).Value
                                End If
                        End Select
                    ' 80GG caps at 60000 from 2016 and at 24000 for every earlier year, with no
                    ' lower cut-off.
                    Case "Deduction under section 80GG"
                        Select Case gCurrentFinyear
                            Case 2016 To Integer.MaxValue
                                ' An entry of 30000 is copied in 2016 but gives 24000 in 2015.
                                If CDbl(DGV.CurrentRow.Cells(5).Value) > 60000 Then
                                    DGV.CurrentRow.Cells(6).Value = 60000
                                    DGV.CurrentRow.Cells(7).Value = 60000
                                Else
                                    DGV.CurrentRow.Cells(6).Value = DGV.CurrentRow.Cells(5).Value
                                    DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                If CDbl(DGV.CurrentRow.Cells(5).Value) > 24000 Then
                                    DGV.CurrentRow.Cells(6).Value = 24000
                                    DGV.CurrentRow.Cells(7).Value = 24000
                                Else
                                    DGV.CurrentRow.Cells(6).Value = DGV.CurrentRow.Cells(5).Value
                                    DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(5).Value
                                End If
                        End Select
                    ' There is no year check here, so the 50000 cap applies in every financial
                    ' year.
                    Case "Deduction under section 80CCD(1B)"

                        ' An entry of 60000 gives 50000 in any year, and 40000 is copied as it
                        ' stands.
                        If CDbl(DGV.CurrentRow.Cells(5).Value) > 50000 Then
                            DGV.CurrentRow.Cells(6).Value = 50000
                            DGV.CurrentRow.Cells(7).Value = 50000
                        Else
                            DGV.CurrentRow.Cells(6).Value = DGV.CurrentRow.Cells(5).Value
                            DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(5).Value
                        End If
                    ' 80U uses the same caps as 80DD above: 125000 from 2015 and 100000 before.
                    Case "Deduction under section 80U"
                        Select Case gCurrentFinyear
                            Case 2015 To Integer.MaxValue
                                If CDbl(DGV.CurrentRow.Cells(5).Value) > 125000 Then
                                    DGV.CurrentRow.Cells(6).Value = 125000
                                    DGV.CurrentRow.Cells(7).Value = 125000
                                Else
                                    DGV.CurrentRow.Cells(6).Value = DGV.CurrentRow.Cells(5).Value
                                    DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(5).Value
                                End If
                            Case Else
                                If CDbl(DGV.CurrentRow.Cells(5).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(6).Value = 100000
                                    DGV.CurrentRow.Cells(7).Value = 100000
                                Else
                                    DGV.CurrentRow.Cells(6).Value = DGV.CurrentRow.Cells(5).Value
                                    DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(5).Value
                                End If
                        End Select
                    ' A section not listed above passes the entered amount into both derived
                    ' columns with no cap.
                    Case Else
                        ' A name blanked by the pre-2012 step at the top is an empty string and
                        ' lands here too, so its entered amount is copied without a cap.
                        DGV.CurrentRow.Cells(6).Value = DGV.CurrentRow.Cells(5).Value
                        DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(5).Value
                End Select

            End If
            ' This branch handles a direct edit of column 6. It caps the typed value by section
            ' and year. Column 5 is read only for 80GGC and 80GGA.
            If CType(DGV.CurrentCell, GridCellElement).ColumnIndex = 6 Then
                ' Here column 6 is tested for DBNull before the section name, the reverse of the
                ' column 5 branch. A DBNull in either ends the handler and leaves column 7 as it
                ' was.
                If IsDBNull(DGV.CurrentRow.Cells(6).Value) = True Then
                    Exit Sub
                End If
                If IsDBNull(DGV.CurrentRow.Cells(3).Value) = True Then
                    Exit Sub
                End If
                ' A section not listed here keeps the typed column 6 value unchanged, but that
                ' value is still copied to column 7 after this Select.
                Select Case CStr(DGV.CurrentRow.Cells(3).Value)
                    Case "Deduction under section 80TTB"
                        Select Case gCurrentFinyear
                            ' Only 2018 on is listed. For earlier years a typed 80TTB value in
                            ' column 6 stays uncapped and no amounts are cleared, unlike the
                            ' column 5 branch.
                            Case Is >= 2018
                                ' A typed 60000 becomes 50000.
                                If CDbl(DGV.CurrentRow.Cells(6).Value) > 50000 Then
                                    DGV.CurrentRow.Cells(6).Value = 50000
                                End If
                        End Select
                    Case "Deduction under section 80GGC"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' For 80GGC, and for 80GGA below, a value typed into column 6 is
                                ' discarded and replaced by the column 5 amount.
                                If Val(DGV.CurrentRow.Cells(5).Value) = 0 Then
                                    DGV.CurrentRow.Cells(6).Value = 0
                                Else
                                    DGV.CurrentRow.Cells(6).Value = Val(DGV.CurrentRow.Cells(5).Value)
                                End If
                            ' Before 2018 the whole row is cleared, the same as when column 5 is
                            ' edited.
                            Case Else
                                DGV.CurrentRow.Cells(5).Value = 0
                                DGV.CurrentRow.Cells(6).Value = 0
                                DGV.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80GGA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If Val(DGV.CurrentRow.Cells(5).Value) = 0 Then
                                    DGV.CurrentRow.Cells(6).Value = 0
                                Else
                                    DGV.CurrentRow.Cells(6).Value = Val(DGV.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                ' Before 2012 the whole row is cleared.
                                DGV.CurrentRow.Cells(5).Value = 0
                                DGV.CurrentRow.Cells(6).Value = 0
                                DGV.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80EE"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                ' Val reads non-numeric text as 0, so such text passes this cap
                                ' unchanged and goes on to the rounding step.
                                If Val(DGV.CurrentRow.Cells(6).Value) > 50000 Then
                                    DGV.CurrentRow.Cells(6).Value = 50000
                                End If
                            ' Years before 2013 match no band, so column 6 is left as typed.
                            Case Is >= 2013
                                If Val(DGV.CurrentRow.Cells(6).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(6).Value = 100000
                                End If
                        End Select
                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' From 2018 a typed 150000 becomes 100000. Years before 2012 match
                                ' no band and are left alone.
                                If Val(DGV.CurrentRow.Cells(6).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(6).Value = 100000
                                End If
                            Case 2015, 2016, 2017
                                ' For 2015 to 2017 a typed 90000 becomes 80000.
                                If Val(DGV.CurrentRow.Cells(6).Value) > 80000 Then
                                    DGV.CurrentRow.Cells(6).Value = 80000
                                End If
                            Case 2012, 2013, 2014
                                ' For 2012 to 2014, column 6 keeps whatever was typed.
                                If Val(DGV.CurrentRow.Cells(6).Value) = 0 Then
                                    DGV.CurrentRow.Cells(6).Value = 0
                                End If
                        End Select
                    Case "Deduction under section 80CCG"
                        Select Case gCurrentFinyear
                            Case 2012 To Integer.MaxValue
                                ' The cap applies to the typed value itself, not to half of it.
                                ' Typing 40000 here gives 25000, whereas entering 40000 in column
                                ' 5 gives 20000. Years before 2012 are left uncapped.
                                If CDbl(DGV.CurrentRow.Cells(6).Value) > 25000 Then
                                    DGV.CurrentRow.Cells(6).Value = 25000
                                End If
                        End Select
                    Case "Deduction under section 80TTA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' From 2012 a typed 12000 becomes 10000. Earlier years are not
                                ' capped here.
                                If CDbl(DGV.CurrentRow.Cells(6).Value) > 10000 Then
                                    DGV.CurrentRow.Cells(6).Value = 10000
                                End If
                        End Select
                    Case "Deduction under section 80CCF"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' From 2012 on, any non-zero value is forced back to zero.
                                If Val(DGV.CurrentRow.Cells(6).Value) <> 0 Then
                                    DGV.CurrentRow.Cells(6).Value = 0
                                End If
                            Case Else
                                ' Before 2012 a typed 25000 becomes 20000.
                                If CDbl(DGV.CurrentRow.Cells(6).Value) > 20000 Then
                                    DGV.CurrentRow.Cells(6).Value = 20000
                                End If
                        End Select
                    Case "Deduction under section 80D"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' From 2018 a typed 120000 becomes 100000. Every 80D band here
                                ' mirrors the column 5 branch.
                                If CDbl(DGV.CurrentRow.Cells(6).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(6).Value = 100000
                                End If
                            Case 2015, 2016, 2017
                                If CDbl(DGV.CurrentRow.Cells(6).Value) > 60000 Then
                                    DGV.CurrentRow.Cells(6).Value = 60000
                                End If
                            Case Else
                                ' Every year before 2015 uses the 40000 cap, as in the column 5
                                ' branch.
                                If CDbl(DGV.CurrentRow.Cells(6).Value) > 40000 Then
                                    DGV.CurrentRow.Cells(6).Value = 40000
                                End If
                        End Select
                    Case "Deduction under section 80DD"
                        Select Case gCurrentFinyear
                            Case 2015 To Integer.MaxValue
                                ' From 2015 a typed 130000 becomes 125000. Earlier years cap at
                                ' 100000.
                                If CDbl(DGV.CurrentRow.Cells(6).Value) > 125000 Then
                                    DGV.CurrentRow.Cells(6).Value = 125000
                                End If
                            Case Else
                                If CDbl(DGV.CurrentRow.Cells(6).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(6).Value = 100000
                                End If
                        End Select
                    Case "Deduction under section 80GG"
                        Select Case gCurrentFinyear
                            Case 2016 To Integer.MaxValue
                                ' From 2016 a typed 70000 becomes 60000. Earlier years cap at
                                ' 24000.
                                If CDbl(DGV.CurrentRow.Cells(6).Value) > 60000 Then
                                    DGV.CurrentRow.Cells(6).Value = 60000
                                End If
                            Case Else
                                If CDbl(DGV.CurrentRow.Cells(6).Value) > 24000 Then
                                    DGV.CurrentRow.Cells(6).Value = 24000
                                End If
                        End Select
                    Case "Deduction under section 80CCD(1B)"
                        ' The 50000 cap holds in every year, as in the column 5 branch.
                        If CDbl(DGV.CurrentRow.Cells(6).Value) > 50000 Then
                            DGV.CurrentRow.Cells(6).Value = 50000
                        End If
                    Case "Deduction under section 80U"
                        Select Case gCurrentFinyear
                            Case 2015 To Integer.MaxValue
                                ' 80U uses the same caps as 80DD: 125000 from 2015 and 100000
                                ' before.
                                If CDbl(DGV.CurrentRow.Cells(6).Value) > 125000 Then
                                    DGV.CurrentRow.Cells(6).Value = 125000
                                End If
                            Case Else
                                If CDbl(DGV.CurrentRow.Cells(6).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(6).Value = 100000
                                End If
                        End Select
                End Select
                ' This runs after the caps, so column 7 always ends equal to the capped column 6,
                ' and any earlier edit of column 7 is overwritten.
                DGV.CurrentRow.Cells(7).Value = DGV.CurrentRow.Cells(6).Value
            End If
            ' Editing column 7 applies the same caps as column 6 but changes no other column. For
            ' 80GGC and 80GGA the typed value is replaced by the column 5 amount.
            If CType(DGV.CurrentCell, GridCellElement).ColumnIndex = 7 Then
                ' Column 7 is tested after the section name. A DBNull in either ends the handler
                ' with columns 5 and 6 untouched.
                If IsDBNull(DGV.CurrentRow.Cells(3).Value) = True Then
                    Exit Sub
                End If
                If IsDBNull(DGV.CurrentRow.Cells(7).Value) = True Then
                    Exit Sub
                End If
                ' 80TTB is not listed here, so a value typed into column 7 for that section is
                ' never capped in this branch. Any other unlisted section also keeps its typed
                ' value.
                Select Case CStr(DGV.CurrentRow.Cells(3).Value)
                    Case "Deduction under section 80GGC"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' A value typed into column 7 here is ignored, so this section's
                                ' allowed amount always follows column 5.
                                If Val(DGV.CurrentRow.Cells(5).Value) = 0 Then
                                    DGV.CurrentRow.Cells(7).Value = 0
                                Else
                                    DGV.CurrentRow.Cells(7).Value = Val(DGV.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                ' Before 2018 this also clears columns 5 and 6, even though only
                                ' column 7 was edited.
                                DGV.CurrentRow.Cells(5).Value = 0
                                DGV.CurrentRow.Cells(6).Value = 0
                                DGV.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80GGA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                If Val(DGV.CurrentRow.Cells(5).Value) = 0 Then
                                    DGV.CurrentRow.Cells(7).Value = 0
                                Else
                                    DGV.CurrentRow.Cells(7).Value = Val(DGV.CurrentRow.Cells(5).Value)
                                End If
                            Case Else
                                ' Before 2012 all three amounts are cleared.
                                DGV.CurrentRow.Cells(5).Value = 0
                                DGV.CurrentRow.Cells(6).Value = 0
                                DGV.CurrentRow.Cells(7).Value = 0
                        End Select
                    Case "Deduction under section 80EE"
                        Select Case gCurrentFinyear
                            Case Is >= 2016
                                ' From 2016 a typed 60000 becomes 50000. Years before 2013 are
                                ' left as typed.
                                If Val(DGV.CurrentRow.Cells(7).Value) > 50000 Then
                                    DGV.CurrentRow.Cells(7).Value = 50000
                                End If
                            Case Is >= 2013
                                If Val(DGV.CurrentRow.Cells(7).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(7).Value = 100000
                                End If
                        End Select
                    Case "Deduction under section 80DDB"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' The cap is 100000 from 2018 and 80000 for 2015 to 2017. For 2012
                                ' to 2014 the typed value is kept.
                                If Val(DGV.CurrentRow.Cells(7).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(7).Value = 100000
                                End If
                            Case 2015, 2016, 2017
                                If Val(DGV.CurrentRow.Cells(7).Value) > 80000 Then
                                    DGV.CurrentRow.Cells(7).Value = 80000
                                End If
                            Case 2012, 2013, 2014
                                If Val(DGV.CurrentRow.Cells(7).Value) = 0 Then
                                    DGV.CurrentRow.Cells(7).Value = 0
                                End If
                        End Select
                    Case "Deduction under section 80CCG"
                        Select Case gCurrentFinyear
                            Case 2012 To Integer.MaxValue
                                ' The 25000 cap applies to the typed value directly, with no
                                ' halving.
                                If CDbl(DGV.CurrentRow.Cells(7).Value) > 25000 Then
                                    DGV.CurrentRow.Cells(7).Value = 25000
                                End If
                        End Select
                    Case "Deduction under section 80TTA"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' From 2012 a typed 12000 becomes 10000.
                                If CDbl(DGV.CurrentRow.Cells(7).Value) > 10000 Then
                                    DGV.CurrentRow.Cells(7).Value = 10000
                                End If
                        End Select
                    Case "Deduction under section 80CCF"
                        Select Case gCurrentFinyear
                            Case Is >= 2012
                                ' From 2012 any non-zero value is set back to 0. Earlier years cap
                                ' at 20000.
                                If Val(DGV.CurrentRow.Cells(7).Value) <> 0 Then
                                    DGV.CurrentRow.Cells(7).Value = 0
                                End If
                            Case Else
                                If CDbl(DGV.CurrentRow.Cells(7).Value) > 20000 Then
                                    DGV.CurrentRow.Cells(7).Value = 20000
                                End If
                        End Select
                    Case "Deduction under section 80D"
                        Select Case gCurrentFinyear
                            Case Is >= 2018
                                ' The caps match the column 6 branch: 100000 from 2018, 60000 for
                                ' 2015 to 2017, and 40000 before.
                                If CDbl(DGV.CurrentRow.Cells(7).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(7).Value = 100000
                                End If
                            Case 2015, 2016, 2017
                                If CDbl(DGV.CurrentRow.Cells(7).Value) > 60000 Then
                                    DGV.CurrentRow.Cells(7).Value = 60000
                                End If
                            Case Else
                                If CDbl(DGV.CurrentRow.Cells(7).Value) > 40000 Then
                                    DGV.CurrentRow.Cells(7).Value = 40000
                                End If
                        End Select
                    Case "Deduction under section 80DD"
                        Select Case gCurrentFinyear
                            Case 2015 To Integer.MaxValue
                                ' The caps are 125000 from 2015 and 100000 before, the same as for
                                ' column 6.
                                If CDbl(DGV.CurrentRow.Cells(7).Value) > 125000 Then
                                    DGV.CurrentRow.Cells(7).Value = 125000
                                End If
                            Case Else
                                If CDbl(DGV.CurrentRow.Cells(7).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(7).Value = 100000
                                End If
                        End Select
                    Case "Deduction under section 80GG"
                        Select Case gCurrentFinyear
                            Case 2016 To Integer.MaxValue
                                ' The caps are 60000 from 2016 and 24000 before.
                                If CDbl(DGV.CurrentRow.Cells(7).Value) > 60000 Then
                                    DGV.CurrentRow.Cells(7).Value = 60000
                                End If
                            Case Else
                                If CDbl(DGV.CurrentRow.Cells(7).Value) > 24000 Then
                                    DGV.CurrentRow.Cells(7).Value = 24000
                                End If
                        End Select
                    Case "Deduction under section 80CCD(1B)"
                        ' The 50000 cap holds in every year.
                        If CDbl(DGV.CurrentRow.Cells(7).Value) > 50000 Then
                            DGV.CurrentRow.Cells(7).Value = 50000
                        End If
                    Case "Deduction under section 80U"
                        Select Case gCurrentFinyear
                            Case 2015 To Integer.MaxValue
                                ' 80U uses the same two caps as 80DD.
                                If CDbl(DGV.CurrentRow.Cells(7).Value) > 125000 Then
                                    DGV.CurrentRow.Cells(7).Value = 125000
                                End If
                            Case Else
                                If CDbl(DGV.CurrentRow.Cells(7).Value) > 100000 Then
                                    DGV.CurrentRow.Cells(7).Value = 100000
                                End If
                        End Select
                End Select
            End If
            ' This runs after every edit that reaches it, including edits to column 3. Columns 5
            ' to 7 of the current row always end up numeric, and DBNull becomes 0. Text that is
            ' not a number makes CDbl throw, and the Catch reports it.
            If roundoffsalflag = True Then
                ' Math.Round rounds halves to the even neighbour by default, so 1250.5 becomes
                ' 1250 and 1251.5 becomes 1252.
                DGV.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DGV.CurrentRow.Cells(5).Value), 0, DGV.CurrentRow.Cells(5).Value)), 0)
                ' Each cell is rounded on its own. For an 80CCG half such as 12500.5, columns 6
                ' and 7 both become 12500. A cell holding Nothing also becomes 0, since CDbl of
                ' Nothing gives 0.
                DGV.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DGV.CurrentRow.Cells(6).Value), 0, DGV.CurrentRow.Cells(6).Value)), 0)
                DGV.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DGV.CurrentRow.Cells(7).Value), 0, DGV.CurrentRow.Cells(7).Value)), 0)
            Else
                ' Two-decimal rounding also sends halves to the even digit, the same way as
                ' whole-unit rounding.
                DGV.CurrentRow.Cells(5).Value = Math.Round(CDbl(IIf(IsDBNull(DGV.CurrentRow.Cells(5).Value), 0, DGV.CurrentRow.Cells(5).Value)), 2)
                ' With two decimals, 1234.567 becomes 1234.57 and 12500.5 stays 12500.5.
                DGV.CurrentRow.Cells(6).Value = Math.Round(CDbl(IIf(IsDBNull(DGV.CurrentRow.Cells(6).Value), 0, DGV.CurrentRow.Cells(6).Value)), 2)
                DGV.CurrentRow.Cells(7).Value = Math.Round(CDbl(IIf(IsDBNull(DGV.CurrentRow.Cells(7).Value), 0, DGV.CurrentRow.Cells(7).Value)), 2)
            End If

        Catch ex As Exception
            ' A conversion error ends the handler here. Cells already set in this pass keep their
            ' new values, and the rounding step is skipped.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
End Class
