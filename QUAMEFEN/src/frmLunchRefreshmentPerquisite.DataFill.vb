' Loads the stored lunch and refreshment perquisite entries for ParentRefID into the form's 24
' fixed monthly rows and sets which parts of each row can still be edited. LunchRefreshmentFill
' first replaces the form's shared LunchRefreshmentPerquisiteDetails field, so any other code that
' reads that field afterwards sees the reloaded entries. It then walks the rows in order. Each row
' gets its entry's employer spending, name, facility type, recovered amount and taxable value, and
' the entry's key goes on the row's checkbox and MI control. The entry's computed flag decides the
' row's lock state. Only after the last row does it call EducationPerquisiteSumFunc and then
' NumberOfPanelsLoader, so both run against a fully loaded form.
Imports DataAccessLayer
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Telerik.QuickStart.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.SpreadXLS
Imports Telerik.WinControls
Imports Telerik.WinControls.UI.Localization
Imports Telerik.WinControls.Layouts
Imports System.Math
Imports System.Data.SqlClient
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI.Docking
Partial Public Class frmLunchRefreshmentPerquisite
    Inherits Telerik.WinControls.UI.RadForm
#Region "Sub"
    ''' <summary>
    ''' Fills the 24 monthly rows from the stored entries, locks those already computed, then
    ''' refreshes totals and panel visibility. Entry index k goes to the controls with suffix k + 1,
    ''' so index 0 fills txtSalary1 and index 23 fills txtSalary24.
    ''' </summary>
    Public Sub LunchRefreshmentFill()
        ' The details object is rebuilt from ParentRefID and the current user on every call.
        ' Values typed into the rows and not yet saved are replaced by the stored ones when this
        ' runs.
        LunchRefreshmentPerquisiteDetails = New ClsClientLunchRefreshmentPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
        ' All 24 indices are read with no count check. Each list on the details object must
        ' therefore hold at least 24 entries, even for a client with fewer months in use.
        txtSalary1.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(0)
        ' Assigning to Text replaces the whole earlier value, so a name typed during an earlier
        ' load is discarded even when the stored entry has no name.
        NOP1.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(0)
        ' The facility type id is used directly as a list position, so the dropdown items must
        ' stay in id order: id 0 selects the first item and id 2 the third. Reordering or
        ' inserting items shifts the selection on every row.
        ddFacilityProvided1.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(0)
        ' If the stored recovered amount is a number rather than text, Visual Basic turns it into
        ' a string using the current culture when it is assigned to Text. Any code that later
        ' parses these fields must read that same format back.
        txtAmoRec1.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0)
        ' The taxable value is shown as stored, not recomputed here from spending and recovery.
        ' After this method, the three figures on a row agree only as far as the stored entry
        ' does.
        txtTP1.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(0)
        ' The checkbox and MI control of a row hold the same record key in Tag. Anything that
        ' finds the row's record through either control relies on the two matching, so set them
        ' together.
        CheckBox1.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(0)
        ' Tag is typed as Object, so the key is kept in whatever type the details object returns
        ' it. Code that reads either Tag back must convert it to that type before comparing it
        ' with a stored key.
        MI1.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(0)

        ' A computed entry locks all five inputs so its stored figures cannot be edited here. The
        ' Else branch re-enables only the name and the facility dropdown. This method never
        ' re-enables the spending, recovered and taxable-value fields, so they keep their earlier
        ' state, including a lock set by an earlier call for the same row.
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = True) Then
            ' The lock state is passed as the text "Disabled" or "Enabled". A misspelt value
            ' compiles without error, so keep the spelling the same across all rows.
            EnableDisableControl(NOP1, "Disabled")
            ' The dropdown is toggled through Enabled, not through EnableDisableControl. A change
            ' to how that helper locks a field will not reach the dropdowns.
            ddFacilityProvided1.Enabled = False
            ' Worked trace: entry 0 is computed on a first call, so all five inputs on row 1 are
            ' disabled. On a second call it is not computed, so NOP1 and ddFacilityProvided1 are
            ' enabled again while txtSalary1, txtAmoRec1 and txtTP1 stay disabled.
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
            ' The taxable value already holds its stored text by this point, so the lock affects
            ' only later edits and leaves the shown figure in place.
            EnableDisableControl(txtTP1, "Disabled")
        Else
            ' Re-enabling is needed because an earlier call on this form may have locked the row.
            ' Without it, an entry that is no longer computed would keep its name and dropdown
            ' locked.
            EnableDisableControl(NOP1, "Enabled")
            ' This branch sets the dropdown's Enabled without any condition, so a facility
            ' dropdown that other code disabled for some other reason is opened again on every
            ' reload of a non-computed entry.
            ddFacilityProvided1.Enabled = True
        End If

        ' Row 2 repeats the row-1 steps with entry index 1. Each block pairs control suffix n with
        ' index n - 1, and nothing checks that the two match. A block that is added or edited must
        ' keep that pairing, or an entry's values land on the wrong row without any error.
        txtSalary2.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(1)
        NOP2.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(1)
        ' The stored facility id must lie within the dropdown's item range, because it is passed
        ' on as a position with no range check here.
        ddFacilityProvided2.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(1)
        txtAmoRec2.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1)
        ' The taxable value is written after spending and recovery. So even if a change handler on
        ' those two fields recomputes txtTP2, the stored figure assigned on this line is what ends
        ' up on screen.
        txtTP2.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(1)
        CheckBox2.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(1)
        MI2.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(1)
        ' The lock decision reads only the computed flag for entry 1. The figures just loaded play
        ' no part, so a computed entry whose amounts are zero or empty is still locked.
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = True) Then
            EnableDisableControl(NOP2, "Disabled")
            ddFacilityProvided2.Enabled = False
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            EnableDisableControl(txtTP2, "Disabled")
        Else
            EnableDisableControl(NOP2, "Enabled")
            ddFacilityProvided2.Enabled = True
        End If

        ' Row 3 reads entry index 2, so entry 2 appears in txtSalary3, NOP3, ddFacilityProvided3,
        ' txtAmoRec3 and txtTP3.
        txtSalary3.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(2)
        NOP3.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(2)
        ddFacilityProvided3.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(2)
        txtAmoRec3.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2)
        txtTP3.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(2)
        ' Both Tags on row 3 are set before the lock step. A locked row therefore still carries
        ' its record key and can be matched to its entry even though its inputs cannot be edited.
        CheckBox3.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(2)
        MI3.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(2)
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = True) Then
            EnableDisableControl(NOP3, "Disabled")
            ddFacilityProvided3.Enabled = False
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
            EnableDisableControl(txtTP3, "Disabled")
        Else
            EnableDisableControl(NOP3, "Enabled")
            ddFacilityProvided3.Enabled = True
        End If

        ' Row 4 reads every list on the details object at the same index, 3. All the value lists,
        ' the key list and the computed-flag list must therefore stay aligned, with position 3 in
        ' each describing the same monthly entry.
        txtSalary4.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(3)
        NOP4.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(3)
        ddFacilityProvided4.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(3)
        txtAmoRec4.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3)
        txtTP4.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(3)
        CheckBox4.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(3)
        MI4.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(3)
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = True) Then
            EnableDisableControl(NOP4, "Disabled")
            ddFacilityProvided4.Enabled = False
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
            EnableDisableControl(txtTP4, "Disabled")
        Else
            EnableDisableControl(NOP4, "Enabled")
            ddFacilityProvided4.Enabled = True
        End If

        ' Row 5 reads entry index 4. The rows are filled top to bottom with no error handling. If
        ' any read throws partway, the rows above keep their new values and the rows below keep
        ' their old ones. The totals and panel steps at the end are then never reached.
        txtSalary5.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(4)
        NOP5.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(4)
        ddFacilityProvided5.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(4)
        txtAmoRec5.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4)
        txtTP5.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(4)
        CheckBox5.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(4)
        MI5.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(4)
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = True) Then
            EnableDisableControl(NOP5, "Disabled")
            ddFacilityProvided5.Enabled = False
            EnableDisableControl(txtSalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
            EnableDisableControl(txtTP5, "Disabled")
        Else
            EnableDisableControl(NOP5, "Enabled")
            ddFacilityProvided5.Enabled = True
        End If

        txtSalary6.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(5)
        NOP6.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(5)
        ' Assigning SelectedIndex can raise the dropdown's selection-change event. Any handler for
        ' it runs at this point, after NOP6 is filled but before txtAmoRec6 and txtTP6 receive
        ' their stored values.
        ddFacilityProvided6.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(5)
        txtAmoRec6.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5)
        txtTP6.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(5)
        CheckBox6.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(5)
        ' MI6.Tag takes the key from index 5, the same entry as CheckBox6.Tag, so the pair on row
        ' 6 stays matched.
        MI6.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(5)

        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = True) Then
            EnableDisableControl(NOP6, "Disabled")
            ddFacilityProvided6.Enabled = False
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
            EnableDisableControl(txtTP6, "Disabled")
        Else
            EnableDisableControl(NOP6, "Enabled")
            ddFacilityProvided6.Enabled = True
        End If

        ' Row 7 reads entry index 6. The five inputs on each row are filled and locked as a group.
        ' An input added to every row must therefore be added both to the fill and to the lock
        ' branch in all 24 blocks.
        txtSalary7.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(6)
        NOP7.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(6)
        ddFacilityProvided7.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(6)
        txtAmoRec7.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6)
        txtTP7.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(6)
        CheckBox7.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(6)
        MI7.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(6)

        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = True) Then
            EnableDisableControl(NOP7, "Disabled")
            ddFacilityProvided7.Enabled = False
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
            EnableDisableControl(txtTP7, "Disabled")
        Else
            EnableDisableControl(NOP7, "Enabled")
            ddFacilityProvided7.Enabled = True
        End If

        ' Row 8 reads entry index 7. Entries are placed purely by list position, not by any month
        ' stored on them, so entry 7 lands in row 8 whatever period it describes.
        txtSalary8.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(7)
        NOP8.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(7)
        ddFacilityProvided8.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(7)
        txtAmoRec8.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7)
        txtTP8.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(7)
        CheckBox8.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(7)
        MI8.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(7)

        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = True) Then
            EnableDisableControl(NOP8, "Disabled")
            ddFacilityProvided8.Enabled = False
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
            EnableDisableControl(txtTP8, "Disabled")
        Else
            EnableDisableControl(NOP8, "Enabled")
            ddFacilityProvided8.Enabled = True
        End If

        ' Row 9 reads entry index 8. The row count is fixed by these written-out blocks rather
        ' than by a loop. Changing it means changing this method, the form's controls and the
        ' 24-entry list requirement together.
        txtSalary9.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(8)
        NOP9.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(8)
        ddFacilityProvided9.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(8)
        txtAmoRec9.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8)
        txtTP9.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(8)
        CheckBox9.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(8)
        MI9.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(8)

        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = True) Then
            EnableDisableControl(NOP9, "Disabled")
            ddFacilityProvided9.Enabled = False
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
            EnableDisableControl(txtTP9, "Disabled")
        Else
            EnableDisableControl(NOP9, "Enabled")
            ddFacilityProvided9.Enabled = True
        End If

        ' Row 10 is the first row with a two-digit suffix. txtSalary10 and the other row-10
        ' controls read index 9, not index 10.
        txtSalary10.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(9)
        NOP10.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(9)
        ddFacilityProvided10.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(9)
        txtAmoRec10.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9)
        txtTP10.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(9)
        CheckBox10.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(9)
        MI10.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(9)

        ' As on every row, a computed entry 9 disables all five inputs of row 10. A non-computed
        ' one re-enables only NOP10 and ddFacilityProvided10.
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = True) Then
            EnableDisableControl(NOP10, "Disabled")
            ddFacilityProvided10.Enabled = False
            EnableDisableControl(txtSalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
            EnableDisableControl(txtTP10, "Disabled")
        Else
            EnableDisableControl(NOP10, "Enabled")
            ddFacilityProvided10.Enabled = True
        End If

        ' Row 11 reads entry index 10. Every field is overwritten even when the stored value is
        ' zero or empty, so no row keeps leftover text from an earlier load.
        txtSalary11.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(10)
        NOP11.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(10)
        ddFacilityProvided11.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(10)
        txtAmoRec11.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10)
        txtTP11.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(10)
        CheckBox11.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(10)
        MI11.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(10)

        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = True) Then
            EnableDisableControl(NOP11, "Disabled")
            ddFacilityProvided11.Enabled = False
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
            EnableDisableControl(txtTP11, "Disabled")
        Else
            EnableDisableControl(NOP11, "Enabled")
            ddFacilityProvided11.Enabled = True
        End If

        ' Row 12 reads entry index 11. Rows 13 to 24 are handled exactly like rows 1 to 12, with
        ' no break or separate step between the two halves.
        txtSalary12.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(11)
        NOP12.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(11)
        ddFacilityProvided12.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(11)
        txtAmoRec12.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11)
        txtTP12.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(11)
        CheckBox12.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(11)
        MI12.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(11)

        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = True) Then
            EnableDisableControl(NOP12, "Disabled")
            ddFacilityProvided12.Enabled = False
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
            EnableDisableControl(txtTP12, "Disabled")
        Else
            EnableDisableControl(NOP12, "Enabled")
            ddFacilityProvided12.Enabled = True
        End If

        ' Row 13 reads entry index 12. Every row is filled and its lock state set whether or not
        ' NumberOfPanelsLoader later shows its panel, so hidden rows still hold their entries'
        ' values and keys.
        txtSalary13.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(12)
        NOP13.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(12)
        ddFacilityProvided13.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(12)
        txtAmoRec13.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(12)
        txtTP13.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(12)
        CheckBox13.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(12)
        MI13.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(12)

        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = True) Then
            EnableDisableControl(NOP13, "Disabled")
            ddFacilityProvided13.Enabled = False
            EnableDisableControl(txtSalary13, "Disabled")
            EnableDisableControl(txtAmoRec13, "Disabled")
            EnableDisableControl(txtTP13, "Disabled")
        Else
            EnableDisableControl(NOP13, "Enabled")
            ddFacilityProvided13.Enabled = True
        End If

        ' Row 14 reads entry index 13. After this call, CheckBox14.Tag and MI14.Tag both give
        ' entry 13's key.
        txtSalary14.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(13)
        NOP14.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(13)
        ddFacilityProvided14.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(13)
        txtAmoRec14.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(13)
        txtTP14.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(13)
        CheckBox14.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(13)
        MI14.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(13)

        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = True) Then
            EnableDisableControl(NOP14, "Disabled")
            ddFacilityProvided14.Enabled = False
            EnableDisableControl(txtSalary14, "Disabled")
            EnableDisableControl(txtAmoRec14, "Disabled")
            EnableDisableControl(txtTP14, "Disabled")
        Else
            EnableDisableControl(NOP14, "Enabled")
            ddFacilityProvided14.Enabled = True
        End If

        ' Row 15 reads entry index 14. From this row on there is no blank line before the lock
        ' step, which changes nothing in what runs.
        txtSalary15.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(14)
        NOP15.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(14)
        ddFacilityProvided15.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(14)
        txtAmoRec15.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(14)
        txtTP15.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(14)
        CheckBox15.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(14)
        MI15.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(14)
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = True) Then
            EnableDisableControl(NOP15, "Disabled")
            ddFacilityProvided15.Enabled = False
            EnableDisableControl(txtSalary15, "Disabled")
            EnableDisableControl(txtAmoRec15, "Disabled")
            EnableDisableControl(txtTP15, "Disabled")
        Else
            EnableDisableControl(NOP15, "Enabled")
            ddFacilityProvided15.Enabled = True
        End If

        ' Row 16 reads entry index 15. Trace: if MonthlyIsPerquisiteComputed(15) is True, NOP16,
        ' ddFacilityProvided16, txtSalary16, txtAmoRec16 and txtTP16 are all disabled. If it is
        ' False, only NOP16 and ddFacilityProvided16 are set enabled.
        txtSalary16.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(15)
        NOP16.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(15)
        ddFacilityProvided16.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(15)
        txtAmoRec16.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(15)
        txtTP16.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(15)
        CheckBox16.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(15)
        MI16.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(15)
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = True) Then
            EnableDisableControl(NOP16, "Disabled")
            ddFacilityProvided16.Enabled = False
            EnableDisableControl(txtSalary16, "Disabled")
            EnableDisableControl(txtAmoRec16, "Disabled")
            EnableDisableControl(txtTP16, "Disabled")
        Else
            EnableDisableControl(NOP16, "Enabled")
            ddFacilityProvided16.Enabled = True
        End If

        ' Row 17 reads entry index 16, with the same fill, Tag and lock steps as row 1.
        txtSalary17.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(16)
        NOP17.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(16)
        ddFacilityProvided17.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(16)
        txtAmoRec17.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(16)
        txtTP17.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(16)
        CheckBox17.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(16)
        MI17.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(16)
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = True) Then
            EnableDisableControl(NOP17, "Disabled")
            ddFacilityProvided17.Enabled = False
            EnableDisableControl(txtSalary17, "Disabled")
            EnableDisableControl(txtAmoRec17, "Disabled")
            EnableDisableControl(txtTP17, "Disabled")
        Else
            EnableDisableControl(NOP17, "Enabled")
            ddFacilityProvided17.Enabled = True
        End If

        ' Row 18 reads entry index 17. As on every row, the taxable value is filled after the
        ' other figures, so its stored value is the last one written on the row.
        txtSalary18.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(17)
        NOP18.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(17)
        ddFacilityProvided18.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(17)
        txtAmoRec18.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(17)
        txtTP18.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(17)
        CheckBox18.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(17)
        MI18.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(17)
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = True) Then
            EnableDisableControl(NOP18, "Disabled")
            ddFacilityProvided18.Enabled = False
            EnableDisableControl(txtSalary18, "Disabled")
            EnableDisableControl(txtAmoRec18, "Disabled")
            EnableDisableControl(txtTP18, "Disabled")
        Else
            EnableDisableControl(NOP18, "Enabled")
            ddFacilityProvided18.Enabled = True
        End If

        ' Row 19 reads entry index 18. Its dropdown takes that entry's facility id as a position
        ' in the same way as on row 1.
        txtSalary19.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(18)
        NOP19.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(18)
        ddFacilityProvided19.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(18)
        txtAmoRec19.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(18)
        txtTP19.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(18)
        CheckBox19.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(18)
        MI19.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(18)
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = True) Then
            EnableDisableControl(NOP19, "Disabled")
            ddFacilityProvided19.Enabled = False
            EnableDisableControl(txtSalary19, "Disabled")
            EnableDisableControl(txtAmoRec19, "Disabled")
            EnableDisableControl(txtTP19, "Disabled")
        Else
            EnableDisableControl(NOP19, "Enabled")
            ddFacilityProvided19.Enabled = True
        End If

        ' Row 20 reads entry index 19. Both Tags get the key from index 19 before the lock
        ' decision.
        txtSalary20.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(19)
        NOP20.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(19)
        ddFacilityProvided20.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(19)
        txtAmoRec20.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(19)
        txtTP20.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(19)
        CheckBox20.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(19)
        MI20.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(19)
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = True) Then
            EnableDisableControl(NOP20, "Disabled")
            ddFacilityProvided20.Enabled = False
            EnableDisableControl(txtSalary20, "Disabled")
            EnableDisableControl(txtAmoRec20, "Disabled")
            EnableDisableControl(txtTP20, "Disabled")
        Else
            EnableDisableControl(NOP20, "Enabled")
            ddFacilityProvided20.Enabled = True
        End If

        ' Row 21 reads entry index 20, with the suffix one higher than the index as on every row.
        txtSalary21.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(20)
        NOP21.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(20)
        ddFacilityProvided21.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(20)
        txtAmoRec21.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(20)
        txtTP21.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(20)
        CheckBox21.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(20)
        MI21.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(20)
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = True) Then
            EnableDisableControl(NOP21, "Disabled")
            ddFacilityProvided21.Enabled = False
            EnableDisableControl(txtSalary21, "Disabled")
            EnableDisableControl(txtAmoRec21, "Disabled")
            EnableDisableControl(txtTP21, "Disabled")
        Else
            EnableDisableControl(NOP21, "Enabled")
            ddFacilityProvided21.Enabled = True
        End If

        ' Row 22 reads entry index 21. A computed entry here locks the whole row. A non-computed
        ' one reopens only its name and facility.
        txtSalary22.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(21)
        NOP22.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(21)
        ddFacilityProvided22.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(21)
        txtAmoRec22.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(21)
        txtTP22.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(21)
        CheckBox22.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(21)
        MI22.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(21)
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = True) Then
            EnableDisableControl(NOP22, "Disabled")
            ddFacilityProvided22.Enabled = False
            EnableDisableControl(txtSalary22, "Disabled")
            EnableDisableControl(txtAmoRec22, "Disabled")
            EnableDisableControl(txtTP22, "Disabled")
        Else
            EnableDisableControl(NOP22, "Enabled")
            ddFacilityProvided22.Enabled = True
        End If

        ' Row 23 reads entry index 22, the last index before the final row.
        txtSalary23.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(22)
        NOP23.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(22)
        ddFacilityProvided23.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(22)
        txtAmoRec23.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(22)
        txtTP23.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(22)
        CheckBox23.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(22)
        MI23.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(22)
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = True) Then
            EnableDisableControl(NOP23, "Disabled")
            ddFacilityProvided23.Enabled = False
            EnableDisableControl(txtSalary23, "Disabled")
            EnableDisableControl(txtAmoRec23, "Disabled")
            EnableDisableControl(txtTP23, "Disabled")
        Else
            EnableDisableControl(NOP23, "Enabled")
            ddFacilityProvided23.Enabled = True
        End If

        ' This is the last row. Index 23 is the highest read, which is where the 24-entry
        ' requirement on the details lists comes from.
        txtSalary24.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(23)
        ' A details list longer than 24 entries is read only up to index 23, so any entry at index
        ' 24 or above is never shown on this form.
        NOP24.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(23)
        ddFacilityProvided24.SelectedIndex = LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(23)
        txtAmoRec24.Text = LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(23)
        txtTP24.Text = LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(23)
        CheckBox24.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(23)
        MI24.Tag = LunchRefreshmentPerquisiteDetails.PerquisiteLunchRefreshmentUniqID(23)
        ' The last row's lock step also finishes before the totals run, so the values and enabled
        ' states of all 24 rows are settled when EducationPerquisiteSumFunc is called.
        If (LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = True) Then
            EnableDisableControl(NOP24, "Disabled")
            ddFacilityProvided24.Enabled = False
            EnableDisableControl(txtSalary24, "Disabled")
            EnableDisableControl(txtAmoRec24, "Disabled")
            EnableDisableControl(txtTP24, "Disabled")
        Else
            EnableDisableControl(NOP24, "Enabled")
            ' This is the last enable or disable step in this method itself. What follows only
            ' recalculates totals and updates the panel display.
            ddFacilityProvided24.Enabled = True
        End If
        ' Runs only after all 24 rows are filled. Any total it takes from these fields would be
        ' stale if it were moved above the fills.
        EducationPerquisiteSumFunc()

        ' Runs last, once every row and the totals are set, so the visible panels follow the fully
        ' reloaded form.
        NumberOfPanelsLoader()
    End Sub
#End Region
End Class
