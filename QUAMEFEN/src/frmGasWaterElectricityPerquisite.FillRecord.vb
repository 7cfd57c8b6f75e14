' Loads one parent record's gas, water and electricity perquisite entries into a fixed grid of
' twenty-four input rows on the form, and decides row by row whether the user may edit each one.
' Within this code, data moves only from the details object, held in a form-level field, into each
' row's name, cost, provider, recovered-amount and value controls. The entry's unique ID is parked
' in the Tag of two controls per row. The details field stays assigned after the fill, so other
' members of the form can read the same loaded object. Once every row holds its new values,
' control passes to the summing routine and then to the panel loader, in that order.
#Region "Import NameSpace.."
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports System.Data.SqlClient
Imports System.Data.OleDb
#End Region


Partial Public Class frmGasWaterElectricityPerquisite
    Inherits Telerik.WinControls.UI.RadForm


#Region "Public Function..."

    ''' <summary>
    ''' Builds a new details object from ParentRefID and the current user's ID on every call,
    ''' replacing any earlier one, then writes stored entries 0 through 23 into rows 1 through 24.
    ''' Row n always reads index n-1, so row 1 reads index 0 and row 24 reads index 23. Every
    ''' per-row list on the details object is read up to index 23 with no check, so each must hold
    ''' at least 24 entries. No row is cleared first; its text, provider and IDs are simply
    ''' overwritten from the loaded data.
    ''' </summary>
    Public Sub GasWaterElectricityFill()

        'Data Fill For First Panel
        GasWaterElectricityPerquisiteDetails = New DataAccessLayer.ClsClientGasWaterElectricityPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
        ' Row 1 maps to index 0. This shift of one between the control number and the list index
        ' holds for every row below.
        txtSalary1.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(0)
        ' Assigning Text can raise the box's text-change event, so any handler on NOP1 runs
        ' partway through the fill. At that point row 1's salary is already new, but its provider,
        ' recovered amount, value and Tags still hold what was there before.
        NOP1.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(0)
        ' The stored provider ID is used directly as the list position. The order of items in
        ' ddFacilityProvided1 must therefore match the ID numbering, and reordering or inserting
        ' list items changes which provider each saved row shows. Every row below does the same.
        ddFacilityProvided1.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(0)
        ' The recovered amount and value are written only after the provider is chosen. A
        ' selection-change handler on ddFacilityProvided1, if one is attached, would therefore see
        ' the new name and salary next to the previous recovered amount, value and IDs of this
        ' row.
        txtAmoRec1.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0)
        ' The value box is written after the salary and recovered amount, so the stored value from
        ' index 0 is what stays shown, even if a change handler on either of those boxes rewrites
        ' txtTP1 during the fill.
        txtTP1.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(0)
        ' This ID ties the row to its saved entry. It is kept in Tag rather than shown, so edits
        ' to the visible fields do not change it.
        CheckBox1.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(0)

        ' MI1 and CheckBox1 carry the same unique ID for this row. Both must stay in step, because
        ' changing one without the other leaves the two controls pointing at different saved
        ' entries.
        MI1.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(0)

        ' The lock is applied after the values are written, so a computed row still shows its
        ' stored figures but cannot be edited. A computed row locks all five inputs, including the
        ' value box.
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(0) Then
            ' Every EnableDisableControl call in this method passes the mode as exactly "Disabled"
            ' or "Enabled", and any added row or control should use the same two spellings as
            ' these calls.
            EnableDisableControl(NOP1, "Disabled")
            ' The provider list is switched through Enabled directly, while the other inputs go
            ' through EnableDisableControl. Both forms must be kept in step when changing how a
            ' row is locked.
            ddFacilityProvided1.Enabled = False
            ' The cost, recovered-amount and value boxes are locked only in this branch. A row
            ' that turns computed on a later fill gets all five inputs locked, while a row that
            ' stops being computed gets back only the name box and provider list.
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
            EnableDisableControl(txtTP1, "Disabled")
        Else
            ' Only the name box and provider list are switched on in this branch. The salary,
            ' recovered-amount and value boxes are not touched, so they keep whatever enabled
            ' state an earlier call or the form's own setup left them in. The same holds for every
            ' row below.
            EnableDisableControl(NOP1, "Enabled")
            ddFacilityProvided1.Enabled = True
        End If

        'Data Fill For Second Panel
        txtSalary2.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(1)
        ' Row 2 takes index 1 in all seven reads. Growing the grid to a 25th row would need a 25th
        ' entry, at index 24, in every per-row list, including the ID and computed-flag lists.
        NOP2.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(1)
        ' Example: if MonthlyFacilityProviderId(1) returns 2, ddFacilityProvided2 shows its third
        ' item, since SelectedIndex counts from zero. The ID is never matched against item text.
        ddFacilityProvided2.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(1)
        txtAmoRec2.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1)
        txtTP2.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(1)
        ' Tag is typed as Object, so the ID keeps whatever type the details object returns for it,
        ' while the five visible fields above are held as text.
        CheckBox2.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(1)
        MI2.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(1)


        ' Each row's lock depends only on its own computed flag. A computed row 2 does not lock
        ' row 1 or row 3.
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(1) Then
            EnableDisableControl(NOP2, "Disabled")
            ' Disabling the list after its SelectedIndex was set keeps the stored provider
            ' selected and visible. Only the user's ability to pick another one is removed.
            ddFacilityProvided2.Enabled = False
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            EnableDisableControl(txtTP2, "Disabled")
        Else
            EnableDisableControl(NOP2, "Enabled")
            ddFacilityProvided2.Enabled = True
        End If

        'Data Fill For Third Panel
        txtSalary3.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(2)
        ' Row 3 reads index 2 on every line. A wrong index that is still below 24 raises no error:
        ' the row would quietly show another entry's data and carry that entry's ID in its Tags.
        NOP3.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(2)
        ddFacilityProvided3.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(2)
        txtAmoRec3.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2)
        txtTP3.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(2)
        ' These Tags are written before the lock branch runs, so a computed, locked row still
        ' carries its ID just as an editable one does.
        CheckBox3.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(2)
        MI3.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(2)

        ' The flag at index 2 is checked only after row 3's values and IDs are all in place, the
        ' same order as every other row, so a lock is never applied to a row that is only half
        ' written.
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(2) Then
            EnableDisableControl(NOP3, "Disabled")
            ddFacilityProvided3.Enabled = False
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
            EnableDisableControl(txtTP3, "Disabled")
        Else
            EnableDisableControl(NOP3, "Enabled")
            ddFacilityProvided3.Enabled = True
        End If

        'Data Fill For Fourth Panel
        txtSalary4.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(3)
        ' If MonthlyPerquisiteName(3) is empty, NOP4 simply shows nothing. This method changes no
        ' row's visibility itself, whatever the stored entry holds.
        NOP4.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(3)
        ddFacilityProvided4.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(3)
        txtAmoRec4.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3)
        txtTP4.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(3)
        CheckBox4.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(3)
        MI4.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(3)
        ' Trace: with MonthlyIsPerquisiteComputed(3) true, NOP4, ddFacilityProvided4, txtSalary4,
        ' txtAmoRec4 and txtTP4 are locked. With it false, only NOP4 and ddFacilityProvided4 are
        ' set to enabled.
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(3) Then
            EnableDisableControl(NOP4, "Disabled")
            ddFacilityProvided4.Enabled = False
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
            EnableDisableControl(txtTP4, "Disabled")
        Else
            EnableDisableControl(NOP4, "Enabled")
            ddFacilityProvided4.Enabled = True
        End If

        'Data Fill For Fifth Panel
        txtSalary5.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(4)
        NOP5.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(4)
        ' A stored provider ID of 0 selects the first item in ddFacilityProvided5. The selection
        ' is by position only, with no lookup by key or text.
        ddFacilityProvided5.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(4)
        txtAmoRec5.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4)
        txtTP5.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(4)
        CheckBox5.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(4)
        MI5.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(4)
        ' Trace of a repeat call: an earlier fill locked row 5 because index 4 was computed, and
        ' this fill finds it not computed. NOP5 and ddFacilityProvided5 are unlocked, but
        ' txtSalary5, txtAmoRec5 and txtTP5 stay locked.
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(4) Then

            EnableDisableControl(NOP5, "Disabled")
            ddFacilityProvided5.Enabled = False
            EnableDisableControl(txtSalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
            EnableDisableControl(txtTP5, "Disabled")

        Else
            EnableDisableControl(NOP5, "Enabled")
            ddFacilityProvided5.Enabled = True

        End If

        'Data Fill For sixth Panel
        txtSalary6.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(5)
        NOP6.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(5)
        ddFacilityProvided6.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(5)
        txtAmoRec6.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5)
        txtTP6.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(5)
        CheckBox6.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(5)
        MI6.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(5)
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(5) Then

            EnableDisableControl(NOP6, "Disabled")
            ddFacilityProvided6.Enabled = False
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
            EnableDisableControl(txtTP6, "Disabled")

        Else
            EnableDisableControl(NOP6, "Enabled")
            ddFacilityProvided6.Enabled = True

        End If

        'Data Fill For seventh Panel
        txtSalary7.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(6)
        ' If any of these reads fails, for example on a list with only 6 entries reaching for
        ' index 6, the exception leaves the method here. Rows 1 to 6 then show new data, rows 7 to
        ' 24 keep their old text and Tags, and neither the totals nor the panel loader runs.
        NOP7.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(6)
        ddFacilityProvided7.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(6)
        txtAmoRec7.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6)
        txtTP7.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(6)
        CheckBox7.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(6)
        MI7.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(6)
        ' Row 7's lock follows index 6 alone. Because each row's lock is applied right after that
        ' row's writes, a failure later in the method still leaves rows 1 to 7 locked or unlocked
        ' to match their own flags.
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(6) Then

            EnableDisableControl(NOP7, "Disabled")
            ddFacilityProvided7.Enabled = False
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
            EnableDisableControl(txtTP7, "Disabled")

        Else
            EnableDisableControl(NOP7, "Enabled")
            ddFacilityProvided7.Enabled = True

        End If

        'Data Fill For Eighth Panel
        txtSalary8.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(7)
        NOP8.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(7)
        ' Example: MonthlyFacilityProviderId(7) returning 1 makes ddFacilityProvided8 show its
        ' second item. The eighth list must therefore order its providers the same way as the
        ' other 23 lists.
        ddFacilityProvided8.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(7)
        txtAmoRec8.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7)
        txtTP8.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(7)
        CheckBox8.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(7)
        MI8.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(7)
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(7) Then

            EnableDisableControl(NOP8, "Disabled")
            ddFacilityProvided8.Enabled = False
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
            EnableDisableControl(txtTP8, "Disabled")

        Else
            EnableDisableControl(NOP8, "Enabled")
            ddFacilityProvided8.Enabled = True

        End If

        'Data Fill For Nineth Panel
        txtSalary9.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(8)
        NOP9.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(8)
        ' Row 9 reads index 8 here and on every line of this block. The heading above is only a
        ' label; the index alone decides which stored entry lands in the row.
        ddFacilityProvided9.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(8)
        txtAmoRec9.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8)
        txtTP9.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(8)
        CheckBox9.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(8)
        MI9.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(8)
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(8) Then

            EnableDisableControl(NOP9, "Disabled")
            ddFacilityProvided9.Enabled = False
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
            EnableDisableControl(txtTP9, "Disabled")

        Else
            EnableDisableControl(NOP9, "Enabled")
            ddFacilityProvided9.Enabled = True

        End If


        'Data Fill For tenth Panel
        txtSalary10.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(9)
        ' Rows 10 to 24 use two-digit control suffixes, but the rule is unchanged: the suffix
        ' minus one gives the list index, here 10 minus 1 equals 9.
        NOP10.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(9)
        ddFacilityProvided10.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(9)
        txtAmoRec10.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9)
        txtTP10.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(9)
        CheckBox10.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(9)
        MI10.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(9)

        ' Locking row 10 leaves CheckBox10 and MI10 untouched. Only the five input controls are
        ' switched, so the two ID-holding controls keep whatever state they already had.
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(9) Then

            EnableDisableControl(NOP10, "Disabled")
            ddFacilityProvided10.Enabled = False
            EnableDisableControl(txtSalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
            EnableDisableControl(txtTP10, "Disabled")

        Else
            EnableDisableControl(NOP10, "Enabled")
            ddFacilityProvided10.Enabled = True

        End If


        'Data Fill For eleventh Panel
        txtSalary11.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(10)
        ' txtSalary11 and its neighbours share the number 11, and every control named in this
        ' block must carry that same number. Otherwise the row's data would be split across two
        ' rows on screen.
        NOP11.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(10)
        ddFacilityProvided11.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(10)
        txtAmoRec11.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10)
        txtTP11.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(10)
        CheckBox11.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(10)
        MI11.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(10)

        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(10) Then

            EnableDisableControl(NOP11, "Disabled")
            ddFacilityProvided11.Enabled = False
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
            EnableDisableControl(txtTP11, "Disabled")
        Else
            EnableDisableControl(NOP11, "Enabled")
            ddFacilityProvided11.Enabled = True

        End If

        'Data Fill For twelth Panel
        txtSalary12.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(11)
        ' Row 12 reads index 11. If MonthlyPerquisiteName(11) holds text, NOP12 shows it even when
        ' index 11's computed flag locks the box, because the write happens before the lock.
        NOP12.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(11)
        ddFacilityProvided12.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(11)
        txtAmoRec12.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11)
        txtTP12.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(11)
        CheckBox12.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(11)
        MI12.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(11)
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(11) Then


            EnableDisableControl(NOP12, "Disabled")
            ddFacilityProvided12.Enabled = False
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
            EnableDisableControl(txtTP12, "Disabled")

        Else
            EnableDisableControl(NOP12, "Enabled")
            ddFacilityProvided12.Enabled = True

        End If

        'Data Fill For thirteen Panel
        txtSalary13.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(12)
        NOP13.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(12)
        ddFacilityProvided13.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(12)
        txtAmoRec13.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(12)
        txtTP13.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(12)
        CheckBox13.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(12)
        MI13.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(12)
        ' Row 13 depends on index 12's flag. True locks all five inputs, including txtTP13, so the
        ' computed value cannot be typed over; false touches only NOP13 and ddFacilityProvided13.
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(12) Then

            EnableDisableControl(NOP13, "Disabled")
            ddFacilityProvided13.Enabled = False
            EnableDisableControl(txtSalary13, "Disabled")
            EnableDisableControl(txtAmoRec13, "Disabled")
            EnableDisableControl(txtTP13, "Disabled")

        Else
            EnableDisableControl(NOP13, "Enabled")
            ddFacilityProvided13.Enabled = True

        End If

        'Data Fill For fourteen Panel
        txtSalary14.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(13)
        NOP14.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(13)
        ' For row 14, MonthlyFacilityProviderId(13) returning 4 would select the fifth item of
        ' ddFacilityProvided14.
        ddFacilityProvided14.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(13)
        txtAmoRec14.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(13)
        txtTP14.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(13)
        CheckBox14.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(13)
        MI14.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(13)

        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(13) Then

            EnableDisableControl(NOP14, "Disabled")
            ddFacilityProvided14.Enabled = False
            EnableDisableControl(txtSalary14, "Disabled")
            EnableDisableControl(txtAmoRec14, "Disabled")
            EnableDisableControl(txtTP14, "Disabled")

        Else
            EnableDisableControl(NOP14, "Enabled")
            ddFacilityProvided14.Enabled = True

        End If

        'Data Fill For fifthteen Panel
        txtSalary15.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(14)
        NOP15.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(14)
        ddFacilityProvided15.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(14)
        txtAmoRec15.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(14)
        txtTP15.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(14)
        ' CheckBox15 and MI15 get the ID after the row's visible values, so code that matches a
        ' row by its Tag finds the ID only once the row's fields are already filled.
        CheckBox15.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(14)
        MI15.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(14)
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(14) Then

            EnableDisableControl(NOP15, "Disabled")
            ddFacilityProvided15.Enabled = False
            EnableDisableControl(txtSalary15, "Disabled")
            EnableDisableControl(txtAmoRec15, "Disabled")
            EnableDisableControl(txtTP15, "Disabled")

        Else
            EnableDisableControl(NOP15, "Enabled")
            ddFacilityProvided15.Enabled = True

        End If

        ' Rows 16 to 24 follow the same steps without a heading. Row 16 reads index 15.
        txtSalary16.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(15)
        ' Rows 16 to 24 reach indexes 15 to 23, and these later reads are the ones that fail first
        ' if the loaded lists hold fewer than 24 entries. For example, a list of 16 entries stops
        ' the fill at row 17.
        NOP16.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(15)
        ddFacilityProvided16.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(15)
        txtAmoRec16.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(15)
        txtTP16.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(15)
        CheckBox16.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(15)
        MI16.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(15)

        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(15) Then

            EnableDisableControl(NOP16, "Disabled")
            ddFacilityProvided16.Enabled = False
            EnableDisableControl(txtSalary16, "Disabled")
            EnableDisableControl(txtAmoRec16, "Disabled")
            EnableDisableControl(txtTP16, "Disabled")

        Else
            EnableDisableControl(NOP16, "Enabled")
            ddFacilityProvided16.Enabled = True

        End If

        ' Row 17 reads index 16. Without a heading, the shared suffix 17 on every control and the
        ' index 16 on every read are the only signs that these lines form one row.
        txtSalary17.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(16)
        NOP17.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(16)
        ddFacilityProvided17.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(16)
        txtAmoRec17.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(16)
        txtTP17.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(16)
        CheckBox17.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(16)
        MI17.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(16)

        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(16) Then

            EnableDisableControl(NOP17, "Disabled")
            ddFacilityProvided17.Enabled = False
            EnableDisableControl(txtSalary17, "Disabled")
            EnableDisableControl(txtAmoRec17, "Disabled")
            EnableDisableControl(txtTP17, "Disabled")

        Else
            EnableDisableControl(NOP17, "Enabled")
            ddFacilityProvided17.Enabled = True

        End If


        txtSalary18.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(17)
        NOP18.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(17)
        ddFacilityProvided18.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(17)
        txtAmoRec18.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(17)
        txtTP18.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(17)

        ' Row 18's ID goes into both Tags after a blank line, but the order is the same as in the
        ' other rows: visible values, then IDs, then the lock.
        CheckBox18.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(17)
        MI18.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(17)

        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(17) Then


            EnableDisableControl(NOP18, "Disabled")
            ddFacilityProvided18.Enabled = False
            EnableDisableControl(txtSalary18, "Disabled")
            EnableDisableControl(txtAmoRec18, "Disabled")
            EnableDisableControl(txtTP18, "Disabled")

        Else
            EnableDisableControl(NOP18, "Enabled")
            ddFacilityProvided18.Enabled = True

        End If


        ' Row 19 writes seven values from index 18 before its lock check, and none of these writes
        ' depends on what another row holds.
        txtSalary19.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(18)
        NOP19.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(18)
        ddFacilityProvided19.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(18)
        txtAmoRec19.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(18)
        txtTP19.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(18)
        CheckBox19.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(18)
        MI19.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(18)
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(18) Then

            EnableDisableControl(NOP19, "Disabled")
            ddFacilityProvided19.Enabled = False
            EnableDisableControl(txtSalary19, "Disabled")
            EnableDisableControl(txtAmoRec19, "Disabled")
            EnableDisableControl(txtTP19, "Disabled")

        Else
            EnableDisableControl(NOP19, "Enabled")
            ddFacilityProvided19.Enabled = True

        End If


        txtSalary20.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(19)
        NOP20.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(19)
        ddFacilityProvided20.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(19)
        txtAmoRec20.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(19)
        txtTP20.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(19)
        CheckBox20.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(19)
        MI20.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(19)
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(19) Then


            EnableDisableControl(NOP20, "Disabled")
            ddFacilityProvided20.Enabled = False
            EnableDisableControl(txtSalary20, "Disabled")
            EnableDisableControl(txtAmoRec20, "Disabled")
            EnableDisableControl(txtTP20, "Disabled")

        Else
            EnableDisableControl(NOP20, "Enabled")
            ddFacilityProvided20.Enabled = True

        End If


        txtSalary21.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(20)
        NOP21.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(20)
        ddFacilityProvided21.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(20)
        txtAmoRec21.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(20)
        txtTP21.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(20)
        CheckBox21.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(20)
        MI21.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(20)
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(20) Then


            EnableDisableControl(NOP21, "Disabled")
            ddFacilityProvided21.Enabled = False
            EnableDisableControl(txtSalary21, "Disabled")
            EnableDisableControl(txtAmoRec21, "Disabled")
            EnableDisableControl(txtTP21, "Disabled")

        Else
            EnableDisableControl(NOP21, "Enabled")
            ddFacilityProvided21.Enabled = True

        End If

        ' Row 22 reads index 21. Each read goes through the form's
        ' GasWaterElectricityPerquisiteDetails field, so the object built at the top of the method
        ' also supplies this row.
        txtSalary22.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(21)
        NOP22.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(21)
        ddFacilityProvided22.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(21)
        txtAmoRec22.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(21)
        txtTP22.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(21)
        CheckBox22.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(21)
        MI22.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(21)
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(21) Then


            EnableDisableControl(NOP22, "Disabled")
            ddFacilityProvided22.Enabled = False
            EnableDisableControl(txtSalary22, "Disabled")
            EnableDisableControl(txtAmoRec22, "Disabled")
            EnableDisableControl(txtTP22, "Disabled")

        Else
            EnableDisableControl(NOP22, "Enabled")
            ddFacilityProvided22.Enabled = True

        End If

        ' Row 23 reads index 22, the second-last entry each list must hold.
        txtSalary23.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(22)
        NOP23.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(22)
        ddFacilityProvided23.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(22)
        txtAmoRec23.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(22)
        txtTP23.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(22)
        CheckBox23.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(22)
        MI23.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(22)
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(22) Then

            EnableDisableControl(NOP23, "Disabled")
            ddFacilityProvided23.Enabled = False
            EnableDisableControl(txtSalary23, "Disabled")
            EnableDisableControl(txtAmoRec23, "Disabled")
            EnableDisableControl(txtTP23, "Disabled")

        Else
            EnableDisableControl(NOP23, "Enabled")
            ddFacilityProvided23.Enabled = True

        End If

        ' This is the last row. Index 23 is the highest position read, so the loaded lists need at
        ' least 24 entries.
        txtSalary24.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(23)
        ' The name for row 24 comes from index 23, the last position read. A list holding exactly
        ' 24 entries is fully used, and any entry past index 23 is never shown by this method.
        NOP24.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(23)
        ddFacilityProvided24.SelectedIndex = GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(23)
        txtAmoRec24.Text = GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(23)
        txtTP24.Text = GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(23)
        CheckBox24.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(23)
        MI24.Tag = GasWaterElectricityPerquisiteDetails.PerquisiteGasWaterElectricityUniqID(23)
        ' Once this check finishes, every row's values and lock state are final for this fill,
        ' which is the state the two closing calls rely on.
        If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(23) Then


            EnableDisableControl(NOP24, "Disabled")
            ddFacilityProvided24.Enabled = False
            EnableDisableControl(txtSalary24, "Disabled")
            EnableDisableControl(txtAmoRec24, "Disabled")
            EnableDisableControl(txtTP24, "Disabled")

        Else
            EnableDisableControl(NOP24, "Enabled")
            ddFacilityProvided24.Enabled = True

        End If
        ' Called only after all 24 rows are written, so the totals come from the freshly loaded
        ' rows rather than a mix of old and new values. Moving it into the row blocks would total
        ' a partly filled form.
        GasWaterElectricitySumFunc()
        ' Runs last, once every row and the totals are set, to refresh how many rows are visible.
        NumberOfPanelsLoader()


    End Sub

#End Region

End Class
