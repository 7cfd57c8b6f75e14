' Applies deduction limits to the edited row when the user leaves a cell editor in one of three
' deduction grids, then rounds that row. The form-level value dgvedit picks the grid. The current
' cell's column name decides whether the amount logic runs, and the label in cell 3 together with
' gCurrentFinyear picks the limit for that deduction. An edit to the entered amount in column 5
' fills the derived columns 6 and 7, an edit to column 6 caps it and copies it into 7, and an edit
' to column 7 caps only that cell. Paths that reach the end round columns 5 to 7 to whole units or
' two decimals according to roundoffsalflag, and any exception is shown in a message box rather
' than passed on.
Option Compare Text
Imports Telerik.WinControls.UI
Imports QUAMEFEN.clsGlobalValues
Imports DAL
Imports Telerik.WinControls.Data
Partial Public Class FrmSalaryDetails2018Revised
   Inherits Telerik.WinControls.UI.RadForm

   ''' <summary>
   ''' Works only on the grid's current row and current cell, so it must run while the edited cell
   ''' is still current. It reads and writes cells by position (3, 5, 6 and 7) rather than by column
   ''' name, and returns nothing: its result is the set of values it leaves in those cells.
   ''' </summary>
   Private Sub txtBoxSalarydetails_Leave(sender As Object, e As System.EventArgs)
       ' The grid choice and every cell conversion sit inside this Try. A failed CDbl or a missing
       ' current cell therefore ends the handler with a message rather than an unhandled
       ' exception.
       Try
           Dim dgr As New RadGridView

           ' dgvedit must name one of these three grids. Any other value leaves dgr as the grid
           ' created above, which is not on the form.
           Select Case dgvedit
               ' Only these three grids are matched here, so the landlord, lender and
               ' superannuation grids that the key-press filter in this class also handles get
               ' none of the limits below.
               Case "DgvChapterVIAOthers"
                   dgr = DgvChapterVIAOthers
               Case "DgvChapterVIA80C"
                   dgr = DgvChapterVIA80C
               Case "DGVAllowances"
                   dgr = DGVAllowances
           End Select
           ' The handler must be attached to a RadTextBoxEditorElement, or this conversion fails
           ' into the Catch. Its Text is used only for the length checks; the limits read the
           ' cell values.
           Dim stxtBox As RadTextBoxEditorElement = sender

           ' Only the description and section columns are singled out. Every other column, the
           ' amount columns 5 to 7 included, goes to Case Else, where the branching is by column
           ' index rather than by name.
           Select Case dgr.Columns(dgr.CurrentCell.ColumnIndex).Name
               ' Whether or not the text passes 49 characters, this branch writes no cell, and
               ' control moves on past End Select.
               Case "AllDesc", "Description"
                   If stxtBox.Text.Length > 49 Then
                       Exit Select
                   End If
               ' The section branch works the same way with a 7-character threshold and also
               ' writes no cell.
               Case "Section"
                   If stxtBox.Text.Length > 6 Then
                       Exit Select
                   End If
               Case Else
                   ' The limits are found by cell position. Cell 3 holds the deduction label,
                   ' cell 5 the amount entered, and cells 6 and 7 the amounts derived from it.
                   ' Editing column 5 fills both 6 and 7. Editing 6 caps it and copies it into 7.
                   ' Editing 7 caps only 7. Moving any of these columns changes which values are
                   ' read and written.
                   If dgr.CurrentCell.ColumnIndex = 5 Then
                       ' A DBNull label or amount leaves the sub before the rounding step, so the
                       ' row keeps its unrounded values.
                       If IsDBNull(dgr.CurrentRow.Cells(3).Value) Then Exit Sub
                       ' Only DBNull counts as empty here. A cell holding an empty string is not
                       ' DBNull, so it goes on into the label cases, where CDbl on it fails into
                       ' the Catch.
                       If IsDBNull(dgr.CurrentRow.Cells(5).Value) Then Exit Sub
                       ' Option Compare Text makes these label matches ignore case. Otherwise the
                       ' label must match exactly, spaces included. A label not listed here falls
                       ' to Case Else and passes through uncapped.
                       Select Case CStr(dgr.CurrentRow.Cells(3).Value)
                           ' Each label case below follows one pattern: a year test, then a cap, a
                           ' copy, or the clearing of all three cells. The caps compare with a
                           ' strict greater-than, so an amount equal to the limit takes the copy
                           ' branch and gives the same figure.
                           Case "Deduction under section 80EEA"
                               ' gCurrentFinyear is compared as a year number. For years before a
                               ' section applies, all three amounts are cleared, including the
                               ' amount typed in column 5.
                               Select Case gCurrentFinyear
                                   ' Case Is >= 2019 covers 2019 and every later year; 2018 and
                                   ' earlier fall to Case Else.
                                   Case Is >= 2019
                                       ' From 2019, 80EEA is capped at 150000. For example,
                                       ' 200000 entered gives 150000 in columns 6 and 7, while
                                       ' 90000 is copied unchanged.
                                       If CDbl(dgr.CurrentRow.Cells(5).Value) > 150000 Then
                                           ' Columns 6 and 7 receive the limit itself while column
                                           ' 5 keeps the larger amount typed, so the row shows the
                                           ' entered figure beside the capped one.
                                           dgr.CurrentRow.Cells(6).Value = 150000
                                           dgr.CurrentRow.Cells(7).Value = 150000
                                       Else
                                           ' The cell value object is copied as it is rather than
                                           ' converted, so columns 6 and 7 hold whatever type
                                           ' column 5 holds until the rounding step writes Doubles
                                           ' back.
                                           dgr.CurrentRow.Cells(6).Value = dgr.CurrentRow.Cells(5).Value
                                           dgr.CurrentRow.Cells(7).Value = dgr.CurrentRow.Cells(5).Value
                                       End If
                                   ' For example, 80000 entered with a year of 2018 leaves 0 in
                                   ' columns 5, 6 and 7, and rounding then keeps those zeros.
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           Case "Deduction under section 80EEB"
                               Select Case gCurrentFinyear
                                   Case Is >= 2019
                                       ' 80EEB uses the same 150000 limit and 2019 start as
                                       ' 80EEA.
                                       If CDbl(dgr.CurrentRow.Cells(5).Value) > 150000 Then
                                           dgr.CurrentRow.Cells(6).Value = 150000
                                           dgr.CurrentRow.Cells(7).Value = 150000
                                       Else
                                           dgr.CurrentRow.Cells(6).Value = dgr.CurrentRow.Cells(5).Value
                                           dgr.CurrentRow.Cells(7).Value = dgr.CurrentRow.Cells(5).Value
                                       End If
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           ' 80TTB starts one year earlier than 80EEA and 80EEB, so a year of 2018
                           ' takes the capped path here, while for those two sections it clears
                           ' the row.
                           Case "Deduction under section 80TTB"
                               Select Case gCurrentFinyear
                                   Case Is >= 2018
                                       ' From 2018, 80TTB is capped at 50000. For example, 65000
                                       ' gives 50000 and 42000 stays 42000.
                                       If CDbl(dgr.CurrentRow.Cells(5).Value) > 50000 Then
                                           dgr.CurrentRow.Cells(6).Value = 50000
                                           dgr.CurrentRow.Cells(7).Value = 50000
                                       Else
                                           dgr.CurrentRow.Cells(6).Value = dgr.CurrentRow.Cells(5).Value
                                           dgr.CurrentRow.Cells(7).Value = dgr.CurrentRow.Cells(5).Value
                                       End If
                                   ' For example, 30000 entered in column 5 for 2017 becomes 0 in
                                   ' all three cells.
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           ' 80GGC and 80GGA convert with Val instead of CDbl, so columns 6 and 7
                           ' receive a Double read from the start of the cell's text rather than
                           ' the raw cell object.
                           Case "Deduction under section 80GGC"
                               Select Case gCurrentFinyear
                                   Case Is >= 2018
                                       ' Val reads text that does not start with a number as 0,
                                       ' so columns 6 and 7 become 0 here. The CDbl rounding step
                                       ' below still fails on such text.
                                       If Val(dgr.CurrentRow.Cells(5).Value) = 0 Then
                                           ' Writing a numeric 0 also replaces a blank or
                                           ' unreadable value in columns 6 and 7, but column 5
                                           ' itself is left as it was.
                                           dgr.CurrentRow.Cells(6).Value = 0
                                           dgr.CurrentRow.Cells(7).Value = 0
                                       Else
                                           ' Val stops at the first character it cannot read as
                                           ' part of a number, so text such as 1500abc gives 1500
                                           ' in columns 6 and 7.
                                           dgr.CurrentRow.Cells(6).Value = Val(dgr.CurrentRow.Cells(5).Value)
                                           dgr.CurrentRow.Cells(7).Value = Val(dgr.CurrentRow.Cells(5).Value)
                                       End If
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           ' 80GGA applies from 2012 with no limit. The only change from the
                           ' entered amount is the Val conversion.
                           Case "Deduction under section 80GGA"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       If Val(dgr.CurrentRow.Cells(5).Value) = 0 Then
                                           dgr.CurrentRow.Cells(6).Value = 0
                                           dgr.CurrentRow.Cells(7).Value = 0
                                       Else
                                           dgr.CurrentRow.Cells(6).Value = Val(dgr.CurrentRow.Cells(5).Value)
                                           dgr.CurrentRow.Cells(7).Value = Val(dgr.CurrentRow.Cells(5).Value)
                                       End If
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           Case "Deduction under section 80EE"
                               Select Case gCurrentFinyear
                                   Case Is >= 2013
                                       ' From 2013, 80EE is capped at 100000. The comparison uses
                                       ' Val, but the copy below uses CDbl.
                                       If Val(dgr.CurrentRow.Cells(5).Value) > 100000 Then
                                           ' For example, 120000 entered for 2014 gives 100000 in
                                           ' columns 6 and 7, while the same entry for 2012 clears
                                           ' all three cells.
                                           dgr.CurrentRow.Cells(6).Value = 100000
                                           dgr.CurrentRow.Cells(7).Value = 100000
                                       Else
                                           ' Text that Val accepted in the test above but CDbl
                                           ' cannot read fails here into the Catch. For example,
                                           ' 5000abc passes the test as 5000, and columns 6 and 7
                                           ' are then left unchanged.
                                           dgr.CurrentRow.Cells(6).Value = CDbl(dgr.CurrentRow.Cells(5).Value)
                                           dgr.CurrentRow.Cells(7).Value = CDbl(dgr.CurrentRow.Cells(5).Value)
                                       End If
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           ' 80DDB copies with CDbl rather than the Val used by 80GGC and 80GGA,
                           ' so an amount CDbl cannot read is reported through the Catch instead
                           ' of being cut down to its leading digits.
                           Case "Deduction under section 80DDB"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       ' 80DDB has no upper limit from 2012. Zero stays zero, and
                                       ' any other amount is copied into columns 6 and 7.
                                       If Val(dgr.CurrentRow.Cells(5).Value) = 0 Then
                                           dgr.CurrentRow.Cells(6).Value = 0
                                           dgr.CurrentRow.Cells(7).Value = 0
                                       Else
                                           ' CDbl turns the copy into a Double, so an amount held
                                           ' as the text 12000 becomes the number 12000 in columns
                                           ' 6 and 7.
                                           dgr.CurrentRow.Cells(6).Value = CDbl(dgr.CurrentRow.Cells(5).Value)
                                           dgr.CurrentRow.Cells(7).Value = CDbl(dgr.CurrentRow.Cells(5).Value)
                                       End If
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           ' 80CCG uses two figures: the 50000 test on the entered amount, and the
                           ' 25000 written when it is exceeded. Since 25000 is half of 50000, the
                           ' result rises with the entry up to 25000 and then stays there; 50000
                           ' itself gives 25000 by either branch.
                           Case "Deduction under section 80CCG"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       ' The CDbl in this test fails first on an amount it cannot
                                       ' read, so the Catch is reached before either derived cell
                                       ' is written.
                                       If CDbl(dgr.CurrentRow.Cells(5).Value) > 50000 Then
                                           dgr.CurrentRow.Cells(6).Value = 25000
                                           dgr.CurrentRow.Cells(7).Value = 25000
                                       Else
                                           ' Up to 50000, the allowed amount is half of
                                           ' what was entered. For example, 20000 in column 5
                                           ' gives 10000 in both columns 6 and 7, and 60000 gives
                                           ' 25000. Later edits to column 6 or 7 apply only the
                                           ' 25000 limit, not the halving.
                                           dgr.CurrentRow.Cells(6).Value = CDbl(dgr.CurrentRow.Cells(5).Value) / 2
                                           dgr.CurrentRow.Cells(7).Value = CDbl(dgr.CurrentRow.Cells(5).Value) / 2
                                       End If
                                   ' Before 2012, 80CCG entries are cleared, so 20000 entered for
                                   ' 2011 leaves zeros rather than 10000.
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           Case "Deduction under section 80TTA"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       ' From 2012, 80TTA is capped at 10000. For example, 12500
                                       ' gives 10000.
                                       If CDbl(dgr.CurrentRow.Cells(5).Value) > 10000 Then
                                           dgr.CurrentRow.Cells(6).Value = 10000
                                           dgr.CurrentRow.Cells(7).Value = 10000
                                       Else
                                           ' The raw column 5 value is copied as it is. An amount
                                           ' of exactly 10000 takes this branch and gives the same
                                           ' figure the cap would.
                                           dgr.CurrentRow.Cells(6).Value = dgr.CurrentRow.Cells(5).Value
                                           dgr.CurrentRow.Cells(7).Value = dgr.CurrentRow.Cells(5).Value
                                       End If
                                   ' For example, 8000 entered for 2011 becomes 0 in all three
                                   ' cells.
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           ' 80CCF reverses the usual year test: the later years get the zero
                           ' result and the earlier years get a cap.
                           Case "Deduction under section 80CCF"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       ' From 2012, 80CCF allows nothing. Columns 6 and 7 are set
                                       ' to 0, while the amount in column 5 is kept. Earlier
                                       ' years cap at 20000.
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                                   ' For example, for 2011 an entry of 25000 gives 20000 in
                                   ' columns 6 and 7, and 15000 stays 15000.
                                   Case Else
                                       If CDbl(dgr.CurrentRow.Cells(5).Value) > 20000 Then
                                           dgr.CurrentRow.Cells(6).Value = 20000
                                           dgr.CurrentRow.Cells(7).Value = 20000
                                       Else
                                           dgr.CurrentRow.Cells(6).Value = dgr.CurrentRow.Cells(5).Value
                                           dgr.CurrentRow.Cells(7).Value = dgr.CurrentRow.Cells(5).Value
                                       End If
                               End Select
                           Case "Deduction under section 80D"
                               Select Case gCurrentFinyear
                                   ' 80D has three tiers: 100000 from 2018, 60000 for 2015 to
                                   ' 2017, and 40000 for every other year, including years before
                                   ' 2015. For example, 75000 entered for 2016 gives 60000.
                                   Case Is >= 2018
                                       ' For example, 120000 entered for 2019 gives 100000, and
                                       ' 80000 is copied unchanged.
                                       If CDbl(dgr.CurrentRow.Cells(5).Value) > 100000 Then
                                           dgr.CurrentRow.Cells(6).Value = 100000
                                           dgr.CurrentRow.Cells(7).Value = 100000
                                       Else
                                           dgr.CurrentRow.Cells(6).Value = dgr.CurrentRow.Cells(5).Value
                                           dgr.CurrentRow.Cells(7).Value = dgr.CurrentRow.Cells(5).Value
                                       End If
                                   ' This case runs only for years below 2018, since the first
                                   ' case already takes 2018 and later.
                                   Case 2015, 2016, 2017
                                       If CDbl(dgr.CurrentRow.Cells(5).Value) > 60000 Then
                                           dgr.CurrentRow.Cells(6).Value = 60000
                                           dgr.CurrentRow.Cells(7).Value = 60000
                                       Else
                                           dgr.CurrentRow.Cells(6).Value = dgr.CurrentRow.Cells(5).Value
                                           dgr.CurrentRow.Cells(7).Value = dgr.CurrentRow.Cells(5).Value
                                       End If
                                   ' For example, 50000 entered for 2014 gives 40000.
                                   Case Else
                                       If CDbl(dgr.CurrentRow.Cells(5).Value) > 40000 Then
                                           dgr.CurrentRow.Cells(6).Value = 40000
                                           dgr.CurrentRow.Cells(7).Value = 40000
                                       Else
                                           dgr.CurrentRow.Cells(6).Value = dgr.CurrentRow.Cells(5).Value
                                           dgr.CurrentRow.Cells(7).Value = dgr.CurrentRow.Cells(5).Value
                                       End If
                               End Select
                           ' 80DD applies the 100000 limit in every year, with no year check.
                           Case "Deduction under section 80DD"
                               If CDbl(dgr.CurrentRow.Cells(5).Value) > 100000 Then
                                   dgr.CurrentRow.Cells(6).Value = 100000
                                   dgr.CurrentRow.Cells(7).Value = 100000
                               Else
                                   dgr.CurrentRow.Cells(6).Value = dgr.CurrentRow.Cells(5).Value
                                   dgr.CurrentRow.Cells(7).Value = dgr.CurrentRow.Cells(5).Value
                               End If
                           Case "Deduction under section 80GG"
                               Select Case gCurrentFinyear
                                   ' 80GG is capped at 60000 from 2016 and at 24000 before. For
                                   ' example, 30000 entered for 2015 gives 24000.
                                   Case Is >= 2016
                                       If CDbl(dgr.CurrentRow.Cells(5).Value) > 60000 Then
                                           dgr.CurrentRow.Cells(6).Value = 60000
                                           dgr.CurrentRow.Cells(7).Value = 60000
                                       Else
                                           dgr.CurrentRow.Cells(6).Value = dgr.CurrentRow.Cells(5).Value
                                           dgr.CurrentRow.Cells(7).Value = dgr.CurrentRow.Cells(5).Value
                                       End If
                                   Case Else
                                       If CDbl(dgr.CurrentRow.Cells(5).Value) > 24000 Then
                                           dgr.CurrentRow.Cells(6).Value = 24000
                                           dgr.CurrentRow.Cells(7).Value = 24000
                                       Else
                                           dgr.CurrentRow.Cells(6).Value = dgr.CurrentRow.Cells(5).Value
                                           dgr.CurrentRow.Cells(7).Value = dgr.CurrentRow.Cells(5).Value
                                       End If
                               End Select
                           ' 80U, like 80DD, applies the 100000 limit in every year.
                           Case "Deduction under section 80U"
                               If CDbl(dgr.CurrentRow.Cells(5).Value) > 100000 Then
                                   dgr.CurrentRow.Cells(6).Value = 100000
                                   dgr.CurrentRow.Cells(7).Value = 100000
                               Else
                                   dgr.CurrentRow.Cells(6).Value = dgr.CurrentRow.Cells(5).Value
                                   dgr.CurrentRow.Cells(7).Value = dgr.CurrentRow.Cells(5).Value
                               End If
                           ' Labels not listed above copy column 5 into 6 and 7 with no limit.
                           Case Else
                               dgr.CurrentRow.Cells(6).Value = dgr.CurrentRow.Cells(5).Value
                               dgr.CurrentRow.Cells(7).Value = dgr.CurrentRow.Cells(5).Value
                       End Select
                   End If
                   ' The column 5 block does not move the current cell, so its writes to columns 6
                   ' and 7 do not also run this block. Only one of the three index blocks acts on
                   ' each leave.
                   If dgr.CurrentCell.ColumnIndex = 6 Then
                       ' Here the amount is checked before the label, the reverse of the column 5
                       ' block. A DBNull in either cell still leaves the sub before the copy to
                       ' column 7 and before rounding.
                       If IsDBNull(dgr.CurrentRow.Cells(6).Value) Then Exit Sub
                       If IsDBNull(dgr.CurrentRow.Cells(3).Value) Then Exit Sub
                       ' These label cases repeat those of the column 5 block but cap column 6 in
                       ' place instead of deriving it from column 5. The exceptions are 80GGC and
                       ' 80GGA, which still read column 5.
                       Select Case CStr(dgr.CurrentRow.Cells(3).Value)
                           Case "Deduction under section 80EEA"
                               Select Case gCurrentFinyear
                                   Case Is >= 2019
                                       If CDbl(dgr.CurrentRow.Cells(6).Value) > 150000 Then
                                           ' For example, 175000 typed into column 6 for 2020
                                           ' becomes 150000, and the copy after End Select then
                                           ' also sets column 7 to 150000.
                                           dgr.CurrentRow.Cells(6).Value = 150000
                                       End If
                                   Case Else
                                       ' Before 2019, 80EEA clears all three cells even when only
                                       ' column 6 was edited.
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           Case "Deduction under section 80EEB"
                               Select Case gCurrentFinyear
                                   Case Is >= 2019
                                       If CDbl(dgr.CurrentRow.Cells(6).Value) > 150000 Then
                                           dgr.CurrentRow.Cells(6).Value = 150000
                                       End If
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           Case "Deduction under section 80TTB"
                               Select Case gCurrentFinyear
                                   Case Is >= 2018
                                       ' For example, 60000 typed into column 6 for 2019 becomes
                                       ' 50000.
                                       If CDbl(dgr.CurrentRow.Cells(6).Value) > 50000 Then
                                           dgr.CurrentRow.Cells(6).Value = 50000
                                       End If
                                   ' Unlike a column 5 edit, a year before 2018 leaves column 6
                                   ' as typed here.
                                   Case Else
                                       ' no need to put anything
                               End Select
                           Case "Deduction under section 80GGC"
                               Select Case gCurrentFinyear
                                   Case Is >= 2018
                                       ' For 80GGC the amount is taken from column 5, not from
                                       ' what was typed in column 6. An edit to column 6 is
                                       ' therefore overwritten by the column 5 amount.
                                       If Val(dgr.CurrentRow.Cells(5).Value) = 0 Then
                                           dgr.CurrentRow.Cells(6).Value = 0
                                       Else
                                           dgr.CurrentRow.Cells(6).Value = Val(dgr.CurrentRow.Cells(5).Value)
                                       End If
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           Case "Deduction under section 80GGA"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       ' As with 80GGC, column 6 is reset to the column 5 amount,
                                       ' so 80GGA has no limit and no separate value in column 6.
                                       If Val(dgr.CurrentRow.Cells(5).Value) = 0 Then
                                           dgr.CurrentRow.Cells(6).Value = 0
                                       Else
                                           ' For example, with 5000 in column 5, column 6 becomes
                                           ' 5000 whatever was typed there, and the copy below
                                           ' puts 5000 in column 7.
                                           dgr.CurrentRow.Cells(6).Value = Val(dgr.CurrentRow.Cells(5).Value)
                                       End If
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           Case "Deduction under section 80EE"
                               Select Case gCurrentFinyear
                                   Case Is >= 2013
                                       ' Val is used for the test and a value over the limit is
                                       ' replaced by the number 100000. For example, 120000abc
                                       ' becomes 100000, while 90000abc stays as typed and then
                                       ' fails CDbl at rounding.
                                       If Val(dgr.CurrentRow.Cells(6).Value) > 100000 Then
                                           dgr.CurrentRow.Cells(6).Value = 100000
                                       End If
                                   ' Before 2013 the 80EE amount in column 6 is left as typed;
                                   ' only a column 5 edit clears the row.
                                   Case Else
                                       ' no need to put anything
                               End Select
                           Case "Deduction under section 80DDB"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       ' 80DDB has no limit in column 6; any amount typed is
                                       ' kept.
                                       If Val(dgr.CurrentRow.Cells(6).Value) = 0 Then
                                           ' Val reads a blank string as 0, so this turns a blank
                                           ' column 6 into a numeric 0 that the rounding step can
                                           ' convert. Any other value is left for rounding as
                                           ' typed.
                                           dgr.CurrentRow.Cells(6).Value = 0
                                       End If
                                   Case Else
                                       ' no need to put anything
                               End Select
                           Case "Deduction under section 80CCG"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       ' For example, 30000 typed into column 6 becomes 25000 even
                                       ' if column 5 holds 20000, whose half would be 10000.
                                       If CDbl(dgr.CurrentRow.Cells(6).Value) > 25000 Then
                                           dgr.CurrentRow.Cells(6).Value = 25000
                                       End If
                                   Case Else
                                       ' no need to put anything
                               End Select
                           Case "Deduction under section 80TTA"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       If CDbl(dgr.CurrentRow.Cells(6).Value) > 10000 Then
                                           dgr.CurrentRow.Cells(6).Value = 10000
                                       End If
                                   Case Else
                                       ' no need to put anything
                               End Select
                           Case "Deduction under section 80CCF"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       ' From 2012, any nonzero 80CCF amount typed into column 6
                                       ' is reset to 0.
                                       If Val(dgr.CurrentRow.Cells(6).Value) <> 0 Then
                                           dgr.CurrentRow.Cells(6).Value = 0
                                       End If
                                   Case Else
                                       ' Before 2012, column 6 has the same 20000 cap as a column
                                       ' 5 entry; for example, 22000 becomes 20000.
                                       If CDbl(dgr.CurrentRow.Cells(6).Value) > 20000 Then
                                           dgr.CurrentRow.Cells(6).Value = 20000
                                       End If
                               End Select
                           Case "Deduction under section 80D"
                               Select Case gCurrentFinyear
                                   ' The column 6 tiers for 80D match those used for column 5, so
                                   ' both paths give the same result for the same year.
                                   Case Is >= 2018
                                       If CDbl(dgr.CurrentRow.Cells(6).Value) > 100000 Then
                                           dgr.CurrentRow.Cells(6).Value = 100000
                                       End If
                                   Case 2015, 2016, 2017
                                       If CDbl(dgr.CurrentRow.Cells(6).Value) > 60000 Then
                                           dgr.CurrentRow.Cells(6).Value = 60000
                                       End If
                                   Case Else
                                       If CDbl(dgr.CurrentRow.Cells(6).Value) > 40000 Then
                                           dgr.CurrentRow.Cells(6).Value = 40000
                                       End If
                               End Select
                           ' 80DD here, and 80U below, cap column 6 at 100000 with no year test,
                           ' as on the column 5 path.
                           Case "Deduction under section 80DD"
                               If CDbl(dgr.CurrentRow.Cells(6).Value) > 100000 Then
                                   dgr.CurrentRow.Cells(6).Value = 100000
                               End If
                           ' For example, 30000 typed into column 6 stays 30000 for 2017 and
                           ' becomes 24000 for 2015.
                           Case "Deduction under section 80GG"
                               Select Case gCurrentFinyear
                                   Case Is >= 2016
                                       If CDbl(dgr.CurrentRow.Cells(6).Value) > 60000 Then
                                           dgr.CurrentRow.Cells(6).Value = 60000
                                       End If
                                   Case Else
                                       If CDbl(dgr.CurrentRow.Cells(6).Value) > 24000 Then
                                           dgr.CurrentRow.Cells(6).Value = 24000
                                       End If
                               End Select
                           Case "Deduction under section 80U"
                               If CDbl(dgr.CurrentRow.Cells(6).Value) > 100000 Then
                                   dgr.CurrentRow.Cells(6).Value = 100000
                               End If
                       End Select
                       ' After an edit to column 6, column 7 always ends up equal to column 6.
                       ' This includes labels not listed above, so any amount typed earlier into
                       ' column 7 is replaced.
                       dgr.CurrentRow.Cells(7).Value = dgr.CurrentRow.Cells(6).Value
                   End If
                   ' Only column 7 is capped here; columns 5 and 6 keep their values. The
                   ' exception is a year before a section applies, which clears all three cells.
                   If dgr.CurrentCell.ColumnIndex = 7 Then
                       ' As in the column 5 block, the label is checked first. A DBNull label or
                       ' column 7 leaves the sub before rounding.
                       If IsDBNull(dgr.CurrentRow.Cells(3).Value) Then Exit Sub
                       If IsDBNull(dgr.CurrentRow.Cells(7).Value) Then Exit Sub
                       ' Column 7 repeats the column 6 rules but writes only cell 7, so nothing
                       ' copies it back into columns 5 or 6. A smaller figure typed here stays
                       ' below column 6: for example, 30000 typed into column 7 for an 80TTB row
                       ' in 2019 stays 30000 beside a column 6 of 40000. Labels outside this list
                       ' leave column 7 as typed apart from rounding.
                       Select Case CStr(dgr.CurrentRow.Cells(3).Value)
                           Case "Deduction under section 80EEA"
                               Select Case gCurrentFinyear
                                   Case Is >= 2019
                                       ' For example, 160000 typed into column 7 for 2019 becomes
                                       ' 150000.
                                       If CDbl(dgr.CurrentRow.Cells(7).Value) > 150000 Then
                                           dgr.CurrentRow.Cells(7).Value = 150000
                                       End If
                                   ' Before 2019, an edit to column 7 for 80EEA or 80EEB still
                                   ' clears columns 5 and 6 as well.
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           Case "Deduction under section 80EEB"
                               Select Case gCurrentFinyear
                                   Case Is >= 2019
                                       If CDbl(dgr.CurrentRow.Cells(7).Value) > 150000 Then
                                           dgr.CurrentRow.Cells(7).Value = 150000
                                       End If
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           Case "Deduction under section 80TTB"
                               Select Case gCurrentFinyear
                                   Case Is >= 2018
                                       If CDbl(dgr.CurrentRow.Cells(7).Value) > 50000 Then
                                           dgr.CurrentRow.Cells(7).Value = 50000
                                       End If
                                   ' Before 2018, column 7 for 80TTB is left as typed.
                                   Case Else
                                       ' no need to put anything
                               End Select
                           Case "Deduction under section 80GGC"
                               Select Case gCurrentFinyear
                                   Case Is >= 2018
                                       ' Column 7 is also reset from column 5 for 80GGC, so it
                                       ' cannot differ from the amount entered.
                                       If Val(dgr.CurrentRow.Cells(5).Value) = 0 Then
                                           dgr.CurrentRow.Cells(7).Value = 0
                                       Else
                                           dgr.CurrentRow.Cells(7).Value = Val(dgr.CurrentRow.Cells(5).Value)
                                       End If
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           Case "Deduction under section 80GGA"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       ' Column 7 for 80GGA follows column 5 in the same way.
                                       If Val(dgr.CurrentRow.Cells(5).Value) = 0 Then
                                           dgr.CurrentRow.Cells(7).Value = 0
                                       Else
                                           dgr.CurrentRow.Cells(7).Value = Val(dgr.CurrentRow.Cells(5).Value)
                                       End If
                                   Case Else
                                       dgr.CurrentRow.Cells(5).Value = 0
                                       dgr.CurrentRow.Cells(6).Value = 0
                                       dgr.CurrentRow.Cells(7).Value = 0
                               End Select
                           Case "Deduction under section 80EE"
                               Select Case gCurrentFinyear
                                   Case Is >= 2013
                                       ' Val lets text that begins with digits reach the
                                       ' comparison. An amount over the limit is replaced by the
                                       ' number 100000, and any other amount is left as typed for
                                       ' CDbl at rounding.
                                       If Val(dgr.CurrentRow.Cells(7).Value) > 100000 Then
                                           dgr.CurrentRow.Cells(7).Value = 100000
                                       End If
                                   Case Else
                                       ' no need to put anything
                               End Select
                           Case "Deduction under section 80DDB"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       ' A blank column 7 becomes a numeric 0 here, as in the
                                       ' column 6 case for 80DDB.
                                       If Val(dgr.CurrentRow.Cells(7).Value) = 0 Then
                                           dgr.CurrentRow.Cells(7).Value = 0
                                       End If
                                   Case Else
                                       ' no need to put anything
                               End Select
                           Case "Deduction under section 80CCG"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       ' For example, 18000 typed into column 7 stays 18000 even
                                       ' when column 5 holds 20000, and 27000 becomes 25000.
                                       If CDbl(dgr.CurrentRow.Cells(7).Value) > 25000 Then
                                           dgr.CurrentRow.Cells(7).Value = 25000
                                       End If
                                   Case Else
                                       ' no need to put anything
                               End Select
                           Case "Deduction under section 80TTA"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       ' For example, 11000 typed into column 7 becomes 10000, and
                                       ' exactly 10000 is kept.
                                       If CDbl(dgr.CurrentRow.Cells(7).Value) > 10000 Then
                                           dgr.CurrentRow.Cells(7).Value = 10000
                                       End If
                                   Case Else
                                       ' no need to put anything
                               End Select
                           Case "Deduction under section 80CCF"
                               Select Case gCurrentFinyear
                                   Case Is >= 2012
                                       ' From 2012, any nonzero 80CCF amount typed into column 7
                                       ' is reset to 0, whatever columns 5 and 6 hold.
                                       If Val(dgr.CurrentRow.Cells(7).Value) <> 0 Then
                                           dgr.CurrentRow.Cells(7).Value = 0
                                       End If
                                   Case Else
                                       ' For years before 2012, 25000 typed into column 7 becomes
                                       ' 20000.
                                       If CDbl(dgr.CurrentRow.Cells(7).Value) > 20000 Then
                                           dgr.CurrentRow.Cells(7).Value = 20000
                                       End If
                               End Select
                           Case "Deduction under section 80D"
                               Select Case gCurrentFinyear
                                   Case Is >= 2018
                                       ' The tiers match the column 5 and column 6 paths, so for
                                       ' 2016 a typed 70000 becomes 60000 on any of the three
                                       ' columns.
                                       If CDbl(dgr.CurrentRow.Cells(7).Value) > 100000 Then
                                           dgr.CurrentRow.Cells(7).Value = 100000
                                       End If
                                   Case 2015, 2016, 2017
                                       If CDbl(dgr.CurrentRow.Cells(7).Value) > 60000 Then
                                           dgr.CurrentRow.Cells(7).Value = 60000
                                       End If
                                   Case Else
                                       If CDbl(dgr.CurrentRow.Cells(7).Value) > 40000 Then
                                           dgr.CurrentRow.Cells(7).Value = 40000
                                       End If
                               End Select
                           Case "Deduction under section 80DD"
                               If CDbl(dgr.CurrentRow.Cells(7).Value) > 100000 Then
                                   dgr.CurrentRow.Cells(7).Value = 100000
                               End If
                           Case "Deduction under section 80GG"
                               Select Case gCurrentFinyear
                                   Case Is >= 2016
                                       If CDbl(dgr.CurrentRow.Cells(7).Value) > 60000 Then
                                           dgr.CurrentRow.Cells(7).Value = 60000
                                       End If
                                   Case Else
                                       ' For example, 26000 typed into column 7 for 2015 becomes
                                       ' 24000.
                                       If CDbl(dgr.CurrentRow.Cells(7).Value) > 24000 Then
                                           dgr.CurrentRow.Cells(7).Value = 24000
                                       End If
                               End Select
                           Case "Deduction under section 80U"
                               If CDbl(dgr.CurrentRow.Cells(7).Value) > 100000 Then
                                   dgr.CurrentRow.Cells(7).Value = 100000
                               End If
                       End Select
                   End If
           End Select
           ' Rounding runs after every branch, the description and section columns included, and
           ' skips a DBNull cell among 5 to 7. A non-numeric value fails CDbl and goes to the
           ' Catch. Math.Round rounds halves to the
           ' even neighbour here. For example, an 80CCG amount of 12345 halves to 6172.5 and
           ' becomes 6172, while 6173.5 would become 6174.
           If roundoffsalflag = True Then
               ' With the flag set, for example, 1499.5 and 1500.5 both become 1500, since each
               ' half goes to the even whole number.
               If Not IsDBNull(dgr.CurrentRow.Cells(5).Value) Then dgr.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgr.CurrentRow.Cells(5).Value), 0)
               If Not IsDBNull(dgr.CurrentRow.Cells(6).Value) Then dgr.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgr.CurrentRow.Cells(6).Value), 0)
               If Not IsDBNull(dgr.CurrentRow.Cells(7).Value) Then dgr.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgr.CurrentRow.Cells(7).Value), 0)
           Else
               ' Without the flag, for example, 99.999 becomes 100 and 12.3 stays 12.3. Either way
               ' the result is written back as a Double, whatever type the cell held before.
               If Not IsDBNull(dgr.CurrentRow.Cells(5).Value) Then dgr.CurrentRow.Cells(5).Value = Math.Round(CDbl(dgr.CurrentRow.Cells(5).Value), 2)
               If Not IsDBNull(dgr.CurrentRow.Cells(6).Value) Then dgr.CurrentRow.Cells(6).Value = Math.Round(CDbl(dgr.CurrentRow.Cells(6).Value), 2)
               If Not IsDBNull(dgr.CurrentRow.Cells(7).Value) Then dgr.CurrentRow.Cells(7).Value = Math.Round(CDbl(dgr.CurrentRow.Cells(7).Value), 2)
           End If
       Catch ex As Exception
           ' Any failure is reported and not rethrown. Values written to the row before the
           ' failure stay in place, so a row can be left partly capped and unrounded.
           ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
       End Try
   End Sub
End Class 
