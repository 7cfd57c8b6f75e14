' Copies one saved set of movable-asset perquisite entries into the form's 24 fixed rows, first
' replacing the form-level MovableAssetPerquisiteDetails, which every later read in the method
' goes through. For each row, eight parallel list values at one index go into text boxes, a
' drop-down position and the row checkbox's Tag. That index's computed flag then either locks the
' row's seven inputs or reopens only its name and asset type. MovablePerquisiteSumFunc and then
' NumberOfPanelsLoader run in that fixed order at the end. Nothing is returned; the result is the
' state left on the form's controls.
Imports System.Data.SqlClient
Imports DataAccessLayer
Partial Public Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Loads the saved movable-asset rows into the screen's 24 fixed rows, locks the rows already
    ''' computed, then refreshes the totals and the panels. Controls are numbered 1 to 24 and read
    ''' list indexes 0 to 23, so a control's number is always one more than its index.
    ''' </summary>
    Public Sub MovablePerquisiteFill()
        ' A new details object is built on every call and replaces the one the form holds.
        ' Anything read from MovableAssetPerquisiteDetails afterwards reflects this load, not an
        ' earlier one. The object is keyed by ParentRefID and the current user's id from settings.
        MovableAssetPerquisiteDetails = New DataAccessLayer.ClsClientMovableAssetPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
        ' Every list on the details object is read at indexes 0 to 23 without a count check. Each
        ' list must therefore hold at least 24 entries, including entries for rows with no asset.
        txtNoOfYears1.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(0)
        ' Row 1's name comes from the same index 0 as its years box, so the name, type, amounts
        ' and flag shown in one row all describe a single saved entry. The lists line up only if
        ' whatever builds the details object keeps them all in the same order, one entry per
        ' index.
        NOP1.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(0)
        ' The asset type id is used directly as the drop-down position, so the order of the
        ' drop-down items has to match the type ids. Reordering or inserting items would show a
        ' different type for rows already saved.
        ddFacilityProvided1.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(0)
        ' The list element is assigned straight to Text with no format string, so the box shows
        ' the element's default text form. If the element is numeric, Visual Basic converts it
        ' with the current culture's separators, so the same amount can look different on machines
        ' with different regional settings.
        txtAmoRec1.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(0)
        ' txtTP1 receives the stored perquisite value exactly as loaded. Nothing here recomputes
        ' it from the cost, years or amount recovered, so the box can show a figure that those
        ' three inputs, as now stored, would not produce.
        txtTP1.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(0)
        ' The row's unique id is kept on this row's checkbox Tag; no other control of the row is
        ' given it here.
        CheckBox1.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(0)
        ' None of the eight assignments in this block reads another control or another row, so
        ' their order inside the row does not change the values that end up on screen.
        txtAssetCostEmployer1.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(0)
        ' The depreciated value is shown in this row's txtRentPaid box.
        txtRentPaid1.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(0)
        ' A computed row has all seven of its inputs locked, so its saved values cannot be edited
        ' on screen. The drop-down is switched through Enabled, while the other six go through
        ' EnableDisableControl, so any change to the locking has to cover both forms.
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = True Then
            ' The lock runs only after the row's values are set, so a computed row already shows
            ' its saved figures when it becomes read-only.
            EnableDisableControl(NOP1, "Disabled")
            ' Setting Enabled to False leaves the SelectedIndex chosen above in place. The saved
            ' asset type therefore stays visible, while the user can no longer pick another one
            ' for this row.
            ddFacilityProvided1.Enabled = False
            EnableDisableControl(txtNoOfYears1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
            EnableDisableControl(txtTP1, "Disabled")
            EnableDisableControl(txtAssetCostEmployer1, "Disabled")
            ' CheckBox1 is not among the seven locked controls. On a computed row it keeps
            ' whatever enabled and checked state it had before the call, and only its Tag is
            ' changed by this method.
            EnableDisableControl(txtRentPaid1, "Disabled")
        Else
            ' Only the name and the asset type are enabled here. The five text boxes are not
            ' touched, so they keep whatever enabled state they already had, including a lock left
            ' by an earlier fill.
            EnableDisableControl(NOP1, "Enabled")
            ' Enabling the drop-down does not reset its selection. The type taken from index 0
            ' above stays selected until the user changes it.
            ddFacilityProvided1.Enabled = True
        End If

        ' Row 2 repeats the row 1 pattern at index 1, and rows 3 to 24 do the same. A field added
        ' to one row has to be added to all 24 blocks, each using the index one below the control
        ' number.
        txtNoOfYears2.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(1)
        NOP2.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(1)
        ' Setting SelectedIndex can raise the drop-down's selection-changed event, and setting
        ' Text can raise TextChanged. Any handler attached to these controls runs during the fill,
        ' while the rows after this one still hold values from before the call and the totals have
        ' not yet been recomputed.
        ddFacilityProvided2.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(1)
        txtAmoRec2.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(1)
        txtTP2.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(1)
        ' Because the Tag is written on every fill, CheckBox2 always carries the unique id of the
        ' entry now at index 1. It never keeps an id left from an earlier load, even when index 1
        ' now holds a different or empty entry.
        CheckBox2.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(1)
        txtAssetCostEmployer2.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(1)
        txtRentPaid2.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(1)
        ' Row 2 is locked or opened from its own computed flag at index 1. A mismatched index here
        ' would lock a different row's values than the ones shown.
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = True Then
            ' The states "Enabled" and "Disabled" are passed as plain strings that the compiler
            ' does not check. A mistyped state in one block still compiles without warning, and
            ' that row alone would then be handled differently from the others at run time.
            EnableDisableControl(NOP2, "Disabled")
            ddFacilityProvided2.Enabled = False
            EnableDisableControl(txtNoOfYears2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            EnableDisableControl(txtTP2, "Disabled")
            EnableDisableControl(txtAssetCostEmployer2, "Disabled")
            EnableDisableControl(txtRentPaid2, "Disabled")
        Else
            EnableDisableControl(NOP2, "Enabled")
            ddFacilityProvided2.Enabled = True
        End If

        txtNoOfYears3.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(2)
        NOP3.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(2)
        ' The drop-down position equals the stored type id. For example, a type id of 2 at index 2
        ' selects the third item of ddFacilityProvided3, because positions count from 0.
        ddFacilityProvided3.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(2)
        txtAmoRec3.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(2)
        txtTP3.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(2)
        CheckBox3.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(2)
        txtAssetCostEmployer3.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(2)
        txtRentPaid3.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(2)
        ' Row 3's flag is read on its own, whatever rows 1 and 2 did. With flags True, False, True
        ' at indexes 0 to 2, rows 1 and 3 end locked and row 2 has its name and type open.
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = True Then
            EnableDisableControl(NOP3, "Disabled")
            ddFacilityProvided3.Enabled = False
            EnableDisableControl(txtNoOfYears3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
            EnableDisableControl(txtTP3, "Disabled")
            EnableDisableControl(txtAssetCostEmployer3, "Disabled")
            EnableDisableControl(txtRentPaid3, "Disabled")
        Else
            EnableDisableControl(NOP3, "Enabled")
            ddFacilityProvided3.Enabled = True
        End If

        ' Values from one list are never checked against another list. An entry with a cost but
        ' zero years, for example, is shown just as stored, because this method only copies data
        ' and does no validation.
        txtNoOfYears4.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(3)
        NOP4.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(3)
        ddFacilityProvided4.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(3)
        txtAmoRec4.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(3)
        txtTP4.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(3)
        CheckBox4.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(3)
        txtAssetCostEmployer4.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(3)
        txtRentPaid4.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(3)
        ' The flag is read for each of the 24 indexes, whether or not an asset is stored there. An
        ' empty entry whose flag is not True still reopens its name box and its drop-down.
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = True Then
            EnableDisableControl(NOP4, "Disabled")
            ddFacilityProvided4.Enabled = False
            EnableDisableControl(txtNoOfYears4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
            EnableDisableControl(txtTP4, "Disabled")
            EnableDisableControl(txtAssetCostEmployer4, "Disabled")
            EnableDisableControl(txtRentPaid4, "Disabled")
        Else
            EnableDisableControl(NOP4, "Enabled")
            ddFacilityProvided4.Enabled = True
        End If

        txtNoOfYears5.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(4)
        NOP5.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(4)
        ddFacilityProvided5.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(4)
        txtAmoRec5.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(4)
        txtTP5.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(4)
        CheckBox5.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(4)
        txtAssetCostEmployer5.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(4)
        txtRentPaid5.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(4)
        ' Example for row 5: if the flag at index 4 is True, NOP5, ddFacilityProvided5 and the
        ' five value boxes from txtNoOfYears5 to txtRentPaid5 are locked, seven controls in all,
        ' while CheckBox5 is left untouched.
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = True Then
            EnableDisableControl(NOP5, "Disabled")
            ddFacilityProvided5.Enabled = False
            EnableDisableControl(txtNoOfYears5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
            EnableDisableControl(txtTP5, "Disabled")
            EnableDisableControl(txtAssetCostEmployer5, "Disabled")
            EnableDisableControl(txtRentPaid5, "Disabled")
        Else
            EnableDisableControl(NOP5, "Enabled")
            ddFacilityProvided5.Enabled = True
        End If

        txtNoOfYears6.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(5)
        ' The name goes into NOP6 as stored, with no trimming or case change, so any leading or
        ' trailing spaces in the saved name appear in the box.
        NOP6.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(5)
        ddFacilityProvided6.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(5)
        txtAmoRec6.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(5)
        txtTP6.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(5)
        ' Tag is typed as Object, so it holds the id as whatever object the list returns. Code
        ' that reads CheckBox6.Tag back has to convert it to the type it expects.
        CheckBox6.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(5)
        txtAssetCostEmployer6.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(5)
        txtRentPaid6.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(5)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = True Then
            EnableDisableControl(NOP6, "Disabled")
            ddFacilityProvided6.Enabled = False
            EnableDisableControl(txtNoOfYears6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
            EnableDisableControl(txtTP6, "Disabled")
            EnableDisableControl(txtAssetCostEmployer6, "Disabled")
            EnableDisableControl(txtRentPaid6, "Disabled")
        Else
            EnableDisableControl(NOP6, "Enabled")
            ddFacilityProvided6.Enabled = True
        End If

        txtNoOfYears7.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(6)
        NOP7.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(6)
        ddFacilityProvided7.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(6)
        txtAmoRec7.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(6)
        txtTP7.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(6)
        CheckBox7.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(6)
        txtAssetCostEmployer7.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(6)
        txtRentPaid7.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(6)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = True Then
            EnableDisableControl(NOP7, "Disabled")
            ddFacilityProvided7.Enabled = False
            EnableDisableControl(txtNoOfYears7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
            EnableDisableControl(txtTP7, "Disabled")
            EnableDisableControl(txtAssetCostEmployer7, "Disabled")
            EnableDisableControl(txtRentPaid7, "Disabled")
        Else
            EnableDisableControl(NOP7, "Enabled")
            ddFacilityProvided7.Enabled = True
        End If

        txtNoOfYears8.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(7)
        NOP8.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(7)
        ddFacilityProvided8.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(7)
        txtAmoRec8.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(7)
        txtTP8.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(7)
        CheckBox8.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(7)
        txtAssetCostEmployer8.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(7)
        txtRentPaid8.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(7)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = True Then
            EnableDisableControl(NOP8, "Disabled")
            ddFacilityProvided8.Enabled = False
            EnableDisableControl(txtNoOfYears8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
            EnableDisableControl(txtTP8, "Disabled")
            EnableDisableControl(txtAssetCostEmployer8, "Disabled")
            EnableDisableControl(txtRentPaid8, "Disabled")
        Else
            EnableDisableControl(NOP8, "Enabled")
            ddFacilityProvided8.Enabled = True
        End If

        ' Example for row 9: index 8 supplies all eight displayed values and the flag. A change to
        ' the entry at index 8 therefore appears only in row 9 and in no other row.
        txtNoOfYears9.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(8)
        NOP9.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(8)
        ddFacilityProvided9.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(8)
        txtAmoRec9.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(8)
        txtTP9.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(8)
        CheckBox9.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(8)
        txtAssetCostEmployer9.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(8)
        txtRentPaid9.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(8)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = True Then
            EnableDisableControl(NOP9, "Disabled")
            ddFacilityProvided9.Enabled = False
            EnableDisableControl(txtNoOfYears9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
            EnableDisableControl(txtTP9, "Disabled")
            EnableDisableControl(txtAssetCostEmployer9, "Disabled")
            EnableDisableControl(txtRentPaid9, "Disabled")
        Else
            EnableDisableControl(NOP9, "Enabled")
            ddFacilityProvided9.Enabled = True
        End If

        ' The offset of one holds where the control number has two digits: txtNoOfYears10 reads
        ' index 9, and row 20 reads index 19.
        txtNoOfYears10.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(9)
        NOP10.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(9)
        ddFacilityProvided10.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(9)
        txtAmoRec10.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(9)
        txtTP10.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(9)
        CheckBox10.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(9)
        txtAssetCostEmployer10.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(9)
        txtRentPaid10.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(9)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = True Then
            EnableDisableControl(NOP10, "Disabled")
            ddFacilityProvided10.Enabled = False
            EnableDisableControl(txtNoOfYears10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
            EnableDisableControl(txtTP10, "Disabled")
            EnableDisableControl(txtAssetCostEmployer10, "Disabled")
            EnableDisableControl(txtRentPaid10, "Disabled")
        Else
            EnableDisableControl(NOP10, "Enabled")
            ddFacilityProvided10.Enabled = True
        End If

        txtNoOfYears11.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(10)
        NOP11.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(10)
        ddFacilityProvided11.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(10)
        txtAmoRec11.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(10)
        txtTP11.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(10)
        CheckBox11.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(10)
        txtAssetCostEmployer11.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(10)
        txtRentPaid11.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(10)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = True Then
            EnableDisableControl(NOP11, "Disabled")
            ddFacilityProvided11.Enabled = False
            EnableDisableControl(txtNoOfYears11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
            EnableDisableControl(txtTP11, "Disabled")
            EnableDisableControl(txtAssetCostEmployer11, "Disabled")
            EnableDisableControl(txtRentPaid11, "Disabled")
        Else
            EnableDisableControl(NOP11, "Enabled")
            ddFacilityProvided11.Enabled = True
        End If

        ' Row 12 reads index 11 and closes the first half of the grid. Its block is row 1's block
        ' with every control suffix 1 changed to 12 and every index 0 changed to 11.
        txtNoOfYears12.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(11)
        NOP12.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(11)
        ddFacilityProvided12.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(11)
        txtAmoRec12.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(11)
        txtTP12.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(11)
        CheckBox12.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(11)
        txtAssetCostEmployer12.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(11)
        txtRentPaid12.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(11)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = True Then
            EnableDisableControl(NOP12, "Disabled")
            ddFacilityProvided12.Enabled = False
            EnableDisableControl(txtNoOfYears12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
            EnableDisableControl(txtTP12, "Disabled")
            EnableDisableControl(txtAssetCostEmployer12, "Disabled")
            EnableDisableControl(txtRentPaid12, "Disabled")
        Else
            EnableDisableControl(NOP12, "Enabled")
            ddFacilityProvided12.Enabled = True
        End If

        ' A mistyped index in any block, such as 21 in place of 12, would still compile and run,
        ' and would show another row's entry here. Only the values on screen would reveal it, so
        ' each block's indexes have to be checked against its suffix by hand.
        txtNoOfYears13.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(12)
        NOP13.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(12)
        ddFacilityProvided13.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(12)
        txtAmoRec13.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(12)
        txtTP13.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(12)
        CheckBox13.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(12)
        txtAssetCostEmployer13.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(12)
        txtRentPaid13.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(12)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = True Then
            EnableDisableControl(NOP13, "Disabled")
            ddFacilityProvided13.Enabled = False
            EnableDisableControl(txtNoOfYears13, "Disabled")
            EnableDisableControl(txtAmoRec13, "Disabled")
            EnableDisableControl(txtTP13, "Disabled")
            EnableDisableControl(txtAssetCostEmployer13, "Disabled")
            EnableDisableControl(txtRentPaid13, "Disabled")
        Else
            EnableDisableControl(NOP13, "Enabled")
            ddFacilityProvided13.Enabled = True
        End If

        txtNoOfYears14.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(13)
        NOP14.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(13)
        ddFacilityProvided14.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(13)
        txtAmoRec14.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(13)
        txtTP14.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(13)
        CheckBox14.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(13)
        txtAssetCostEmployer14.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(13)
        txtRentPaid14.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(13)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = True Then
            EnableDisableControl(NOP14, "Disabled")
            ddFacilityProvided14.Enabled = False
            EnableDisableControl(txtNoOfYears14, "Disabled")
            EnableDisableControl(txtAmoRec14, "Disabled")
            EnableDisableControl(txtTP14, "Disabled")
            EnableDisableControl(txtAssetCostEmployer14, "Disabled")
            EnableDisableControl(txtRentPaid14, "Disabled")
        Else
            EnableDisableControl(NOP14, "Enabled")
            ddFacilityProvided14.Enabled = True
        End If

        txtNoOfYears15.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(14)
        NOP15.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(14)
        ddFacilityProvided15.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(14)
        txtAmoRec15.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(14)
        txtTP15.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(14)
        CheckBox15.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(14)
        txtAssetCostEmployer15.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(14)
        txtRentPaid15.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(14)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = True Then
            EnableDisableControl(NOP15, "Disabled")
            ddFacilityProvided15.Enabled = False
            EnableDisableControl(txtNoOfYears15, "Disabled")
            EnableDisableControl(txtAmoRec15, "Disabled")
            EnableDisableControl(txtTP15, "Disabled")
            EnableDisableControl(txtAssetCostEmployer15, "Disabled")
            EnableDisableControl(txtRentPaid15, "Disabled")
        Else
            EnableDisableControl(NOP15, "Enabled")
            ddFacilityProvided15.Enabled = True
        End If

        ' Rows 1 to 16 read only indexes 0 to 15, so lists with exactly 16 entries fill these rows
        ' without error. The failure case shown at the next row begins right after this block.
        txtNoOfYears16.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(15)
        NOP16.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(15)
        ddFacilityProvided16.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(15)
        txtAmoRec16.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(15)
        txtTP16.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(15)
        CheckBox16.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(15)
        txtAssetCostEmployer16.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(15)
        txtRentPaid16.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(15)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = True Then
            EnableDisableControl(NOP16, "Disabled")
            ddFacilityProvided16.Enabled = False
            EnableDisableControl(txtNoOfYears16, "Disabled")
            EnableDisableControl(txtAmoRec16, "Disabled")
            EnableDisableControl(txtTP16, "Disabled")
            EnableDisableControl(txtAssetCostEmployer16, "Disabled")
            EnableDisableControl(txtRentPaid16, "Disabled")
        Else
            EnableDisableControl(NOP16, "Enabled")
            ddFacilityProvided16.Enabled = True
        End If

        ' If the lists held only 16 entries, reading index 16 here would fail. Rows 1 to 16 would
        ' already show the new load, rows 17 to 24 would keep their earlier values, and the totals
        ' and panel calls at the end would not run.
        txtNoOfYears17.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(16)
        NOP17.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(16)
        ddFacilityProvided17.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(16)
        txtAmoRec17.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(16)
        txtTP17.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(16)
        CheckBox17.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(16)
        txtAssetCostEmployer17.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(16)
        txtRentPaid17.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(16)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = True Then
            EnableDisableControl(NOP17, "Disabled")
            ddFacilityProvided17.Enabled = False
            EnableDisableControl(txtNoOfYears17, "Disabled")
            EnableDisableControl(txtAmoRec17, "Disabled")
            EnableDisableControl(txtTP17, "Disabled")
            EnableDisableControl(txtAssetCostEmployer17, "Disabled")
            EnableDisableControl(txtRentPaid17, "Disabled")
        Else
            EnableDisableControl(NOP17, "Enabled")
            ddFacilityProvided17.Enabled = True
        End If

        ' The work per call is fixed by the 24 rows, not by how many assets are stored. Each call
        ' makes 192 value reads (eight per row) plus 24 flag reads, even when most entries are
        ' empty.
        txtNoOfYears18.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(17)
        NOP18.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(17)
        ddFacilityProvided18.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(17)
        txtAmoRec18.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(17)
        txtTP18.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(17)
        CheckBox18.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(17)
        txtAssetCostEmployer18.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(17)
        txtRentPaid18.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(17)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = True Then
            EnableDisableControl(NOP18, "Disabled")
            ddFacilityProvided18.Enabled = False
            EnableDisableControl(txtNoOfYears18, "Disabled")
            EnableDisableControl(txtAmoRec18, "Disabled")
            EnableDisableControl(txtTP18, "Disabled")
            EnableDisableControl(txtAssetCostEmployer18, "Disabled")
            EnableDisableControl(txtRentPaid18, "Disabled")
        Else
            EnableDisableControl(NOP18, "Enabled")
            ddFacilityProvided18.Enabled = True
        End If

        txtNoOfYears19.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(18)
        NOP19.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(18)
        ddFacilityProvided19.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(18)
        txtAmoRec19.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(18)
        txtTP19.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(18)
        CheckBox19.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(18)
        txtAssetCostEmployer19.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(18)
        txtRentPaid19.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(18)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = True Then
            EnableDisableControl(NOP19, "Disabled")
            ddFacilityProvided19.Enabled = False
            EnableDisableControl(txtNoOfYears19, "Disabled")
            EnableDisableControl(txtAmoRec19, "Disabled")
            EnableDisableControl(txtTP19, "Disabled")
            EnableDisableControl(txtAssetCostEmployer19, "Disabled")
            EnableDisableControl(txtRentPaid19, "Disabled")
        Else
            EnableDisableControl(NOP19, "Enabled")
            ddFacilityProvided19.Enabled = True
        End If

        txtNoOfYears20.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(19)
        NOP20.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(19)
        ddFacilityProvided20.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(19)
        txtAmoRec20.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(19)
        txtTP20.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(19)
        CheckBox20.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(19)
        txtAssetCostEmployer20.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(19)
        txtRentPaid20.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(19)
        ' If all 24 flags are True, the method locks 168 controls, seven per row, and none of the
        ' 24 checkboxes is touched.
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = True Then
            EnableDisableControl(NOP20, "Disabled")
            ddFacilityProvided20.Enabled = False
            EnableDisableControl(txtNoOfYears20, "Disabled")
            EnableDisableControl(txtAmoRec20, "Disabled")
            EnableDisableControl(txtTP20, "Disabled")
            EnableDisableControl(txtAssetCostEmployer20, "Disabled")
            EnableDisableControl(txtRentPaid20, "Disabled")
        Else
            ' If all 24 flags are False, 48 controls are enabled, one name box and one drop-down
            ' per row. The 120 value boxes, five per row, keep the enabled state they had before
            ' the call.
            EnableDisableControl(NOP20, "Enabled")
            ddFacilityProvided20.Enabled = True
        End If

        txtNoOfYears21.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(20)
        NOP21.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(20)
        ddFacilityProvided21.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(20)
        txtAmoRec21.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(20)
        txtTP21.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(20)
        CheckBox21.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(20)
        txtAssetCostEmployer21.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(20)
        txtRentPaid21.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(20)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = True Then
            EnableDisableControl(NOP21, "Disabled")
            ddFacilityProvided21.Enabled = False
            EnableDisableControl(txtNoOfYears21, "Disabled")
            EnableDisableControl(txtAmoRec21, "Disabled")
            EnableDisableControl(txtTP21, "Disabled")
            EnableDisableControl(txtAssetCostEmployer21, "Disabled")
            EnableDisableControl(txtRentPaid21, "Disabled")
        Else
            EnableDisableControl(NOP21, "Enabled")
            ddFacilityProvided21.Enabled = True
        End If

        txtNoOfYears22.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(21)
        NOP22.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(21)
        ddFacilityProvided22.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(21)
        txtAmoRec22.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(21)
        txtTP22.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(21)
        CheckBox22.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(21)
        txtAssetCostEmployer22.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(21)
        txtRentPaid22.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(21)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = True Then
            EnableDisableControl(NOP22, "Disabled")
            ddFacilityProvided22.Enabled = False
            EnableDisableControl(txtNoOfYears22, "Disabled")
            EnableDisableControl(txtAmoRec22, "Disabled")
            EnableDisableControl(txtTP22, "Disabled")
            EnableDisableControl(txtAssetCostEmployer22, "Disabled")
            EnableDisableControl(txtRentPaid22, "Disabled")
        Else
            EnableDisableControl(NOP22, "Enabled")
            ddFacilityProvided22.Enabled = True
        End If

        ' Calling the method again rebuilds the details object and rewrites all 24 rows. Anything
        ' typed into these controls since the last load is replaced by the values the details
        ' object now returns.
        txtNoOfYears23.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(22)
        NOP23.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(22)
        ddFacilityProvided23.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(22)
        txtAmoRec23.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(22)
        txtTP23.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(22)
        CheckBox23.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(22)
        txtAssetCostEmployer23.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(22)
        txtRentPaid23.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(22)
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = True Then
            EnableDisableControl(NOP23, "Disabled")
            ddFacilityProvided23.Enabled = False
            EnableDisableControl(txtNoOfYears23, "Disabled")
            EnableDisableControl(txtAmoRec23, "Disabled")
            EnableDisableControl(txtTP23, "Disabled")
            EnableDisableControl(txtAssetCostEmployer23, "Disabled")
            EnableDisableControl(txtRentPaid23, "Disabled")
        Else
            EnableDisableControl(NOP23, "Enabled")
            ddFacilityProvided23.Enabled = True
        End If

        ' Row 24 reads index 23, the highest index used here, so entries past index 23 are never
        ' put on screen.
        txtNoOfYears24.Text = MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(23)
        ' NOP24 is the last name box filled, and no control after this row is written from the
        ' lists. A 25th entry, if one exists, therefore has no row to show it.
        NOP24.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteName(23)
        ddFacilityProvided24.SelectedIndex = MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(23)
        txtAmoRec24.Text = MovableAssetPerquisiteDetails.MonthlyAmountRecovered(23)
        txtTP24.Text = MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(23)
        CheckBox24.Tag = MovableAssetPerquisiteDetails.PerquisiteMovableAssetUniqID(23)
        txtAssetCostEmployer24.Text = MovableAssetPerquisiteDetails.MonthlyCostOfAsset(23)
        ' txtRentPaid24 is the last text this method assigns from the details object. The only
        ' list read left after it is the flag at index 23.
        txtRentPaid24.Text = MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(23)
        ' As in every other row, the lock for row 24 depends only on its own computed flag.
        ' Computed and editable rows can sit side by side in any order.
        If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = True Then
            EnableDisableControl(NOP24, "Disabled")
            ' Every drop-down, including this one, is locked through its Enabled property.
            ' EnableDisableControl is never handed a drop-down in this method, so nothing done
            ' inside that routine reaches any of the 24 drop-downs.
            ddFacilityProvided24.Enabled = False
            EnableDisableControl(txtNoOfYears24, "Disabled")
            EnableDisableControl(txtAmoRec24, "Disabled")
            EnableDisableControl(txtTP24, "Disabled")
            EnableDisableControl(txtAssetCostEmployer24, "Disabled")
            EnableDisableControl(txtRentPaid24, "Disabled")
        Else
            EnableDisableControl(NOP24, "Enabled")
            ' This is the method's last enable. After it, only the totals and the panel loader
            ' run, and neither is passed a row index or any of the values read above.
            ddFacilityProvided24.Enabled = True
        End If


        ' The totals are computed only after all 24 rows are filled, so they sum the values just
        ' loaded rather than those left on screen from before.
        MovablePerquisiteSumFunc()

        ' The panels are refreshed last, once every row and the totals hold the loaded values.
        NumberOfPanelsLoader()
    End Sub

End Class
