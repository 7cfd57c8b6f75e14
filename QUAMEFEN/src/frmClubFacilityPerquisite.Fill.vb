' Loads one stored set of club facility perquisite entries into the form's 24 fixed rows. The
' steps must stay in this order: clear selections and hide what Panel2 shows, replace the
' ClubFacilityPerquisiteDetails field, copy entry i into the controls with suffix i + 1, then call
' ClubFacilitySumFunc and NumberOfPanelsLoader. The form shares Counter, ParentRefID, the details
' field and the row controls' Text, Tag and enabled state with this code. Rows are hidden before
' they are refilled, so a row can only show again through code that runs after the fill.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Microsoft.VisualBasic.FileIO
Imports GenerateSelectionQuary

Partial Public Class frmClubFacilityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rebuilds the 24 perquisite rows in Panel2 from stored data. It resets selections, clears and
    ''' hides visible controls, and loads a new details object. It then copies each entry into its
    ''' row, locks the rows already computed, and finishes by updating totals and panels.
    ''' </summary>
    Public Sub ClubFacilityFill()

        ' Counter is set back to zero on every fill, before any row is loaded and before
        ' NumberOfPanelsLoader runs.
        Counter = 0

        ' Every CheckBox directly in Panel2 is unchecked, hidden or not, so no selection carries
        ' over from an earlier fill. Controls lists only direct children, so checkboxes nested in
        ' a child container are not reached.
        For Each control As Control In Panel2.Controls

            ' TypeOf ... Is matches CheckBox and any class derived from it. A control whose type
            ' does not derive from CheckBox is skipped, however it looks on screen.
            If TypeOf control Is CheckBox Then

                ' Setting Checked raises CheckedChanged only for a box that was checked. Any
                ' handler attached to that event runs here, while the previous details object is
                ' still in the field.
                CType(control, CheckBox).Checked = False

            End If

        Next

        ' This pass touches only controls that are visible now. A box that is already hidden keeps
        ' its old text until the fill below overwrites it.
        For Each ctrl As Control In Panel2.Controls

            ' In WinForms, Visible reads False when a parent is hidden. If Panel2 itself is hidden
            ' when this runs, no child counts as visible, and this loop neither clears nor hides
            ' anything.
            If (ctrl.Visible) Then

                ' Only RadTextBox text is cleared. Visible controls of any other type keep their
                ' text and are just hidden.
                If (TypeOf ctrl Is RadTextBox) Then

                    ' Any box that the fill below writes to gets new text anyway. Clearing only
                    ' lasts for a visible RadTextBox in Panel2 that the fill does not write to.
                    ctrl.Text = ""

                End If



                ' Every visible control ends up hidden here, including the checkboxes just
                ' unchecked. Nothing in this method sets Visible back to True, so which rows show
                ' is left to the calls at the end.
                ctrl.Visible = False

            End If


        Next

        ' The field is replaced with a new instance on every call, built from ParentRefID and
        ' My.Settings.gCurrentUserID. Indexes 0 to 23 are read below without any bounds check, so
        ' every list it exposes must supply an entry for each of those indexes.
        ClubFacilityPerquisiteDetails = New ClsClientClubFacilityPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

        ' Row 1 takes index 0, and each later row N takes index N - 1. For example, index 4 fills
        ' txtAmountSpent5, txtSalary5, NOP5, txtAmoRec5 and txtTP5, and sets CheckBox5.Tag,
        ' MI5.Tag and the row 5 lock.
        txtAmountSpent1.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(0)

        ' Each row's txtSalary box is filled from MonthlyAmountSpentForOfficialUse.
        txtSalary1.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(0)

        ' NOP1 gets the entry's name whether or not the entry is computed. It is the only text box
        ' in the row that is not filled from one of the amount lists.
        NOP1.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(0)

        ' The recovered amount goes into txtAmoRec1 before the lock check. A computed row
        ' therefore shows its stored figure even after the box is disabled.
        txtAmoRec1.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0)

        ' txtTP1 shows the stored perquisite value as it is. Nothing here works it out from the
        ' three amounts above, so the box holds whatever the details object supplies.
        txtTP1.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(0)

        ' The same record ID goes into both CheckBox1.Tag and MI1.Tag, so both controls in the row
        ' point to one stored entry.
        CheckBox1.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(0)

        ' Tag holds an Object, so any code that reads the ID back from CheckBox1 or MI1 must
        ' convert it to the ID's own type.
        MI1.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(0)

        ' For an entry already computed, the four amount boxes are disabled so its values cannot
        ' be edited here. NOP1 and CheckBox1 are not part of this lock.
        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(0)) Then

            ' Each call acts on one box, so the order of these four calls does not matter. No
            ' branch passes any value but "Disabled". An entry that is not computed therefore
            ' leaves its boxes enabled or disabled as they were before this call.
            EnableDisableControl(txtAmountSpent1, "Disabled")
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
            EnableDisableControl(txtTP1, "Disabled")

        End If

        ' Row 2 repeats the row 1 pattern with index 1. The same seven reads and the same four-box
        ' lock follow for every row up to 24.
        txtAmountSpent2.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(1)

        txtSalary2.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(1)

        NOP2.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(1)

        txtAmoRec2.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1)

        txtTP2.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(1)

        CheckBox2.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(1)

        MI2.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(1)


        ' Each row's lock reads only its own flag. For example, row 2 can be locked while row 1
        ' stays editable, or the other way round.
        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(1)) Then

            EnableDisableControl(txtAmountSpent2, "Disabled")
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            EnableDisableControl(txtTP2, "Disabled")

        End If


        ' Row 3 reads index 2. When a row block is edited, the control suffix and the list index
        ' must change together, or a row would show another entry's figures.
        txtAmountSpent3.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(2)

        txtSalary3.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(2)

        NOP3.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(2)

        txtAmoRec3.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2)

        txtTP3.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(2)

        CheckBox3.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(2)

        MI3.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(2)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(2)) Then

            EnableDisableControl(txtAmountSpent3, "Disabled")
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
            EnableDisableControl(txtTP3, "Disabled")

        End If

        ' Nothing here catches an exception. If a read such as the one for index 3 throws, rows 1
        ' to 3 keep their new values. Rows 4 to 24 keep whatever the clearing pass left, and
        ' neither ClubFacilitySumFunc nor NumberOfPanelsLoader runs.
        txtAmountSpent4.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(3)

        txtSalary4.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(3)

        NOP4.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(3)

        txtAmoRec4.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3)

        txtTP4.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(3)

        CheckBox4.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(3)

        MI4.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(3)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(3)) Then

            EnableDisableControl(txtAmountSpent4, "Disabled")
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
            EnableDisableControl(txtTP4, "Disabled")

        End If

        txtAmountSpent5.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(4)

        txtSalary5.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(4)

        NOP5.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(4)

        txtAmoRec5.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4)

        txtTP5.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(4)

        CheckBox5.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(4)

        MI5.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(4)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(4)) Then

            EnableDisableControl(txtAmountSpent5, "Disabled")
            EnableDisableControl(txtSalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
            EnableDisableControl(txtTP5, "Disabled")

        End If

        ' Row 6 maps to index 5. Each list property is read through its own call, so every row
        ' makes eight indexed reads, and PerquisiteClubFacilityUniqID is read twice.
        txtAmountSpent6.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(5)

        txtSalary6.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(5)

        NOP6.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(5)

        txtAmoRec6.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5)

        txtTP6.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(5)

        CheckBox6.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(5)

        MI6.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(5)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(5)) Then

            EnableDisableControl(txtAmountSpent6, "Disabled")
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
            EnableDisableControl(txtTP6, "Disabled")

        End If

        ' Assigning Text raises TextChanged whenever the value changes. If any handler is attached
        ' to these amount boxes, it runs during the fill, before ClubFacilitySumFunc recomputes
        ' the totals.
        txtAmountSpent7.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(6)

        txtSalary7.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(6)

        NOP7.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(6)

        txtAmoRec7.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6)

        txtTP7.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(6)

        CheckBox7.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(6)

        MI7.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(6)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(6)) Then

            EnableDisableControl(txtAmountSpent7, "Disabled")
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
            EnableDisableControl(txtTP7, "Disabled")

        End If

        ' Row 8 reads index 7. The box is still hidden after this line, because filling a control
        ' does not change its Visible state.
        txtAmountSpent8.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(7)

        txtSalary8.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(7)

        NOP8.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(7)

        txtAmoRec8.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7)

        txtTP8.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(7)

        CheckBox8.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(7)

        MI8.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(7)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(7)) Then

            EnableDisableControl(txtAmountSpent8, "Disabled")
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
            EnableDisableControl(txtTP8, "Disabled")

        End If

        ' Row 9 pairs with index 8. Rows are filled in ascending order, so an exception partway
        ' through leaves a run of filled rows from row 1 up to the row that failed.
        txtAmountSpent9.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(8)

        txtSalary9.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(8)

        NOP9.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(8)

        txtAmoRec9.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8)

        txtTP9.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(8)

        CheckBox9.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(8)

        MI9.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(8)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(8)) Then

            EnableDisableControl(txtAmountSpent9, "Disabled")
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
            EnableDisableControl(txtTP9, "Disabled")

        End If

        ' Row 10 is the first with a two-digit suffix but still reads index 9. The suffix is
        ' always one more than the index.
        txtAmountSpent10.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(9)

        txtSalary10.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(9)

        NOP10.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(9)

        txtAmoRec10.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9)

        txtTP10.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(9)

        CheckBox10.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(9)

        MI10.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(9)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(9)) Then

            EnableDisableControl(txtAmountSpent10, "Disabled")
            EnableDisableControl(txtSalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
            EnableDisableControl(txtTP10, "Disabled")

        End If

        ' Row 11 reads index 10. Its tags are set before its lock check, so a computed row still
        ' carries its record ID on CheckBox11 and MI11.
        txtAmountSpent11.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(10)

        txtSalary11.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(10)

        NOP11.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(10)

        txtAmoRec11.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10)

        txtTP11.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(10)

        CheckBox11.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(10)

        MI11.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(10)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(10)) Then

            EnableDisableControl(txtAmountSpent11, "Disabled")
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
            EnableDisableControl(txtTP11, "Disabled")

        End If

        ' Row 12 pairs with index 11.
        txtAmountSpent12.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(11)

        txtSalary12.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(11)

        NOP12.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(11)

        txtAmoRec12.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11)

        txtTP12.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(11)

        CheckBox12.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(11)

        MI12.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(11)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(11)) Then

            EnableDisableControl(txtAmountSpent12, "Disabled")
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
            EnableDisableControl(txtTP12, "Disabled")

        End If

        ' Row 13 pairs with index 12. The name box is filled from the same index as the amounts,
        ' so a row's name and figures always come from one entry.
        txtAmountSpent13.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(12)

        txtSalary13.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(12)

        NOP13.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(12)

        txtAmoRec13.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(12)

        txtTP13.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(12)

        CheckBox13.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(12)

        MI13.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(12)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(12)) Then

            EnableDisableControl(txtAmountSpent13, "Disabled")
            EnableDisableControl(txtSalary13, "Disabled")
            EnableDisableControl(txtAmoRec13, "Disabled")
            EnableDisableControl(txtTP13, "Disabled")

        End If

        ' Row 14 reads index 13. The four amount boxes are written before the flag is checked, so
        ' a locked row never shows the text from the clearing pass.
        txtAmountSpent14.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(13)

        txtSalary14.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(13)

        NOP14.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(13)

        txtAmoRec14.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(13)

        txtTP14.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(13)

        CheckBox14.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(13)

        MI14.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(13)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(13)) Then

            EnableDisableControl(txtAmountSpent14, "Disabled")
            EnableDisableControl(txtSalary14, "Disabled")
            EnableDisableControl(txtAmoRec14, "Disabled")
            EnableDisableControl(txtTP14, "Disabled")

        End If

        ' Row 15 reads index 14.
        txtAmountSpent15.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(14)

        txtSalary15.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(14)

        NOP15.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(14)

        txtAmoRec15.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(14)

        txtTP15.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(14)

        CheckBox15.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(14)

        MI15.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(14)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(14)) Then

            EnableDisableControl(txtAmountSpent15, "Disabled")
            EnableDisableControl(txtSalary15, "Disabled")
            EnableDisableControl(txtAmoRec15, "Disabled")
            EnableDisableControl(txtTP15, "Disabled")

        End If

        ' Row 16 reads index 15. Any code that loops over the rows by suffix has to use 1 to 24,
        ' while the details lists are indexed 0 to 23.
        txtAmountSpent16.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(15)

        txtSalary16.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(15)

        NOP16.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(15)

        txtAmoRec16.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(15)

        txtTP16.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(15)

        CheckBox16.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(15)

        MI16.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(15)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(15)) Then

            EnableDisableControl(txtAmountSpent16, "Disabled")
            EnableDisableControl(txtSalary16, "Disabled")
            EnableDisableControl(txtAmoRec16, "Disabled")
            EnableDisableControl(txtTP16, "Disabled")

        End If

        ' Row 17 reads index 16.
        txtAmountSpent17.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(16)

        txtSalary17.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(16)

        NOP17.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(16)

        txtAmoRec17.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(16)

        txtTP17.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(16)

        CheckBox17.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(16)

        MI17.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(16)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(16)) Then

            EnableDisableControl(txtAmountSpent17, "Disabled")
            EnableDisableControl(txtSalary17, "Disabled")
            EnableDisableControl(txtAmoRec17, "Disabled")
            EnableDisableControl(txtTP17, "Disabled")

        End If

        ' Row 18 reads index 17. The CheckBox18 unchecked in the first loop keeps that state,
        ' because this fill sets only its Tag.
        txtAmountSpent18.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(17)

        txtSalary18.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(17)

        NOP18.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(17)

        txtAmoRec18.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(17)

        txtTP18.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(17)

        CheckBox18.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(17)

        MI18.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(17)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(17)) Then

            EnableDisableControl(txtAmountSpent18, "Disabled")
            EnableDisableControl(txtSalary18, "Disabled")
            EnableDisableControl(txtAmoRec18, "Disabled")
            EnableDisableControl(txtTP18, "Disabled")

        End If

        ' Row 19 pairs with index 18.
        txtAmountSpent19.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(18)

        txtSalary19.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(18)

        NOP19.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(18)

        txtAmoRec19.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(18)

        txtTP19.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(18)

        CheckBox19.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(18)

        MI19.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(18)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(18)) Then

            EnableDisableControl(txtAmountSpent19, "Disabled")
            EnableDisableControl(txtSalary19, "Disabled")
            EnableDisableControl(txtAmoRec19, "Disabled")
            EnableDisableControl(txtTP19, "Disabled")

        End If

        ' Row 20 pairs with index 19. Its boxes are disabled only if entry 19 is computed. The
        ' state of entry 18 has no effect on this row.
        txtAmountSpent20.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(19)

        txtSalary20.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(19)

        NOP20.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(19)

        txtAmoRec20.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(19)

        txtTP20.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(19)

        CheckBox20.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(19)

        MI20.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(19)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(19)) Then

            EnableDisableControl(txtAmountSpent20, "Disabled")
            EnableDisableControl(txtSalary20, "Disabled")
            EnableDisableControl(txtAmoRec20, "Disabled")
            EnableDisableControl(txtTP20, "Disabled")

        End If

        ' Row 21 reads index 20.
        txtAmountSpent21.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(20)

        txtSalary21.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(20)

        NOP21.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(20)

        txtAmoRec21.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(20)

        txtTP21.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(20)

        CheckBox21.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(20)

        MI21.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(20)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(20)) Then

            EnableDisableControl(txtAmountSpent21, "Disabled")
            EnableDisableControl(txtSalary21, "Disabled")
            EnableDisableControl(txtAmoRec21, "Disabled")
            EnableDisableControl(txtTP21, "Disabled")

        End If

        ' Row 22 reads index 21.
        txtAmountSpent22.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(21)

        txtSalary22.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(21)

        NOP22.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(21)

        txtAmoRec22.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(21)

        txtTP22.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(21)

        CheckBox22.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(21)

        MI22.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(21)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(21)) Then

            EnableDisableControl(txtAmountSpent22, "Disabled")
            EnableDisableControl(txtSalary22, "Disabled")
            EnableDisableControl(txtAmoRec22, "Disabled")
            EnableDisableControl(txtTP22, "Disabled")

        End If

        ' Row 23 reads index 22, the second-to-last entry.
        txtAmountSpent23.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(22)

        txtSalary23.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(22)

        NOP23.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(22)

        txtAmoRec23.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(22)

        txtTP23.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(22)

        CheckBox23.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(22)

        MI23.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(22)


        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(22)) Then

            EnableDisableControl(txtAmountSpent23, "Disabled")
            EnableDisableControl(txtSalary23, "Disabled")
            EnableDisableControl(txtAmoRec23, "Disabled")
            EnableDisableControl(txtTP23, "Disabled")

        End If

        ' Index 23 is the last entry read. Row 24 is the last row on the form, so entries past
        ' index 23 are not loaded by this method.
        txtAmountSpent24.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(23)

        ' txtSalary24 takes entry 23 from MonthlyAmountSpentForOfficialUse, the same list that
        ' every other txtSalary box reads.
        txtSalary24.Text = ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(23)

        NOP24.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(23)

        txtAmoRec24.Text = ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(23)

        txtTP24.Text = ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(23)

        ' Both tags of the last row are set from index 23, the same way as in every other row.
        CheckBox24.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(23)

        MI24.Tag = ClubFacilityPerquisiteDetails.PerquisiteClubFacilityUniqID(23)


        ' This is the last lock check. When it finishes, every computed row has all four amount
        ' boxes disabled and every row holds its loaded text, which the calls that follow depend
        ' on.
        If (ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(23)) Then

            ' Disabling the last row's boxes here happens before ClubFacilitySumFunc runs. The
            ' totals are therefore computed while the locked boxes still hold the stored amounts.
            EnableDisableControl(txtAmountSpent24, "Disabled")
            EnableDisableControl(txtSalary24, "Disabled")
            EnableDisableControl(txtAmoRec24, "Disabled")
            EnableDisableControl(txtTP24, "Disabled")

        End If

        ' Totals are recomputed only after all 24 rows hold the loaded values and locks.
        ClubFacilitySumFunc()

        ' Runs last, after every row has been cleared, hidden, refilled and locked where computed.
        NumberOfPanelsLoader()

    End Sub

End Class
