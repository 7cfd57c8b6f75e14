' Copies one saved set of free education perquisite entries into the form's fixed layout of 24
' input rows, then refreshes the parts of the form that depend on them. A details object is built
' from ParentRefID and the current user ID and stored in the shared FreeEducationPerquisiteDetails
' field. Its parallel per-entry collections are read by zero-based position, so entry n always
' lands in the controls numbered n + 1. Each row receives its cost, name, facility choice,
' recovered amount, value and record ID, and rows whose entry is flagged as computed are locked
' against editing. Only after all 24 rows are written are EducationPerquisiteSumFunc and then
' NumberOfPanelsLoader called.
Imports DataAccessLayer.CEnums

Partial Public Class frmFreeEducationPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Builds a new details object on every call, so calling this again reloads every row from that
    ''' object and replaces the one held in the field. There is no loop: each row is a hand-written
    ''' block with its own index. Adding a row therefore means adding its controls and a matching
    ''' block that uses the next index, which would be 24 for a 25th row.
    ''' </summary>
    Public Sub EducationPerquisiteFill()
        ' The shared field is assigned before any row is filled, and every value below is read
        ' from this one instance. Other methods of the form that read
        ' FreeEducationPerquisiteDetails after this call therefore see the same data that was
        ' displayed. The blocks below index each collection from 0 through 23, so each collection
        ' must hold an entry at all of those positions for the fill to complete.
        FreeEducationPerquisiteDetails = New DataAccessLayer.ClsClientFreeEducationPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

        'For 1st Row
        txtSalary1.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(0)
        ' Position 0 of every collection belongs to the same entry. The cost written into
        ' txtSalary1 just above, this name and the facility, amount, value and ID below all
        ' describe one record.
        NOP1.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(0)
        ' The stored facility type ID is used directly as a list position, not matched against
        ' item values. The dropdown's item order must follow the ID numbering: an ID of 2 selects
        ' the third item, and reordering the items would silently show the wrong facility.
        ddFacilityProvided1.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(0)
        ' The recovered amount and the value on the next line are shown exactly as stored. No
        ' arithmetic happens here; any total is left to EducationPerquisiteSumFunc after all rows
        ' are loaded.
        txtAmoRec1.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0)
        txtTP1.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(0)
        ' The row's record ID is kept in the check box's Tag, so later code can tell which stored
        ' entry a ticked row refers to without relying on the control's position.
        CheckBox1.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(0)
        ' MI1 carries the same record ID as CheckBox1, so either control can identify the entry
        ' for row 1. When an ID changes, both tags must be set together or the two would point at
        ' different records.
        MI1.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(0)
        ' The computed flag alone decides whether the row can be edited. It is tested once at load
        ' time, so the lock reflects the stored state and not anything typed afterwards.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = True Then
            ' A computed row is locked in full: name, facility, cost, recovered amount and value.
            ' This keeps a computed value from being edited on screen.
            EnableDisableControl(NOP1, "Disabled")
            ' The facility dropdown is switched through its own Enabled property rather than
            ' through EnableDisableControl, which is called only for the text inputs.
            ddFacilityProvided1.Enabled = False
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
            EnableDisableControl(txtTP1, "Disabled")
        Else
            ' Only the name box and the facility dropdown are switched on for an uncomputed row.
            ' The cost, recovered and value boxes are not touched in this branch and keep whatever
            ' enabled state they already had.
            EnableDisableControl(NOP1, "Enabled")
            ddFacilityProvided1.Enabled = True
        End If


        'For 2nd Row
        txtSalary2.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(1)
        ' Row 2 reads position 1 of each collection; the control number is always one more than
        ' the index.
        NOP2.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(1)
        ddFacilityProvided2.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(1)
        txtAmoRec2.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1)
        txtTP2.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(1)
        ' Each row's check box and MI control share that row's ID. Here both take position 1,
        ' matching the values shown in the other row-2 controls.
        CheckBox2.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(1)
        MI2.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(1)
        ' Row 2 is locked or unlocked on its own flag, independently of row 1. Rows can be in
        ' different states at the same time.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = True Then
            EnableDisableControl(NOP2, "Disabled")
            ddFacilityProvided2.Enabled = False
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            EnableDisableControl(txtTP2, "Disabled")
        Else
            ' As in every row, re-enabling covers only the name and facility controls.
            EnableDisableControl(NOP2, "Enabled")
            ddFacilityProvided2.Enabled = True
        End If


        'For 3rd Row
        txtSalary3.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(2)
        ' Row 3 uses index 2. A copied block whose index is left unchanged would show another
        ' row's data while keeping its own controls, so the index and the control numbers must be
        ' edited together.
        NOP3.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(2)
        ddFacilityProvided3.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(2)
        txtAmoRec3.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2)
        txtTP3.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(2)
        CheckBox3.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(2)
        MI3.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(2)
        ' The computed check for row 3 reads position 2, the same position as the data just shown,
        ' so the lock always matches the displayed entry.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = True Then
            EnableDisableControl(NOP3, "Disabled")
            ddFacilityProvided3.Enabled = False
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
            EnableDisableControl(txtTP3, "Disabled")
        Else
            EnableDisableControl(NOP3, "Enabled")
            ddFacilityProvided3.Enabled = True
        End If

        'For 4th Row
        txtSalary4.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(3)
        ' Row 4, index 3.
        NOP4.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(3)
        ddFacilityProvided4.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(3)
        txtAmoRec4.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3)
        txtTP4.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(3)
        CheckBox4.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(3)
        MI4.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(3)
        ' When entry 3 is computed, all five row-4 inputs are locked below; otherwise only two are
        ' re-enabled.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = True Then
            EnableDisableControl(NOP4, "Disabled")
            ddFacilityProvided4.Enabled = False
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
            EnableDisableControl(txtTP4, "Disabled")
        Else
            EnableDisableControl(NOP4, "Enabled")
            ddFacilityProvided4.Enabled = True
        End If


        'For 5th Row
        txtSalary5.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(4)
        ' Row 5, index 4: every collection is read at 4, and the controls end in 5.
        NOP5.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(4)
        ddFacilityProvided5.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(4)
        txtAmoRec5.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4)
        txtTP5.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(4)
        ' CheckBox5 and MI5 both receive the ID at position 4.
        CheckBox5.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(4)
        MI5.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(4)
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = True Then
            EnableDisableControl(NOP5, "Disabled")
            ddFacilityProvided5.Enabled = False
            EnableDisableControl(txtSalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
            EnableDisableControl(txtTP5, "Disabled")
        Else
            EnableDisableControl(NOP5, "Enabled")
            ddFacilityProvided5.Enabled = True
        End If


        'For 6th Row
        txtSalary6.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(5)
        ' Row 6 takes index 5 throughout this block.
        NOP6.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(5)
        ddFacilityProvided6.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(5)
        txtAmoRec6.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5)
        txtTP6.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(5)
        CheckBox6.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(5)
        MI6.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(5)
        ' Locking for row 6 depends only on position 5 of the computed flags.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = True Then
            EnableDisableControl(NOP6, "Disabled")
            ddFacilityProvided6.Enabled = False
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
            EnableDisableControl(txtTP6, "Disabled")
        Else
            EnableDisableControl(NOP6, "Enabled")
            ddFacilityProvided6.Enabled = True
        End If


        'For 7th Row
        txtSalary7.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(6)
        ' Row 7, index 6.
        NOP7.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(6)
        ddFacilityProvided7.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(6)
        ' The recovered amount for entry 6 goes to txtAmoRec7. This box is locked when the entry
        ' is computed and left unchanged when it is not.
        txtAmoRec7.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6)
        txtTP7.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(6)
        CheckBox7.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(6)
        MI7.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(6)
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = True Then
            EnableDisableControl(NOP7, "Disabled")
            ddFacilityProvided7.Enabled = False
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
            EnableDisableControl(txtTP7, "Disabled")
        Else
            EnableDisableControl(NOP7, "Enabled")
            ddFacilityProvided7.Enabled = True
        End If


        'For 8th Row
        txtSalary8.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(7)
        ' Row 8, index 7.
        NOP8.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(7)
        ddFacilityProvided8.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(7)
        txtAmoRec8.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7)
        txtTP8.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(7)
        CheckBox8.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(7)
        ' The ID at position 7 is written to both tags of row 8.
        MI8.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(7)
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = True Then
            EnableDisableControl(NOP8, "Disabled")
            ddFacilityProvided8.Enabled = False
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
            EnableDisableControl(txtTP8, "Disabled")
        Else
            EnableDisableControl(NOP8, "Enabled")
            ddFacilityProvided8.Enabled = True
        End If


        'For 9th Row
        txtSalary9.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(8)
        ' Row 9, index 8.
        NOP9.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(8)
        ddFacilityProvided9.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(8)
        txtAmoRec9.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8)
        txtTP9.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(8)
        CheckBox9.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(8)
        MI9.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(8)
        ' Row 9 follows the same lock rule, keyed on position 8.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = True Then
            EnableDisableControl(NOP9, "Disabled")
            ddFacilityProvided9.Enabled = False
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
            EnableDisableControl(txtTP9, "Disabled")
        Else
            EnableDisableControl(NOP9, "Enabled")
            ddFacilityProvided9.Enabled = True
        End If


        'For 10th Row
        txtSalary10.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(9)
        ' Row 10, index 9; from here on the control suffix has two digits while the index still
        ' lags by one.
        NOP10.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(9)
        ddFacilityProvided10.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(9)
        txtAmoRec10.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9)
        txtTP10.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(9)
        CheckBox10.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(9)
        MI10.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(9)
        ' Entry 9 decides the lock for all five row-10 inputs.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = True Then
            EnableDisableControl(NOP10, "Disabled")
            ddFacilityProvided10.Enabled = False
            EnableDisableControl(txtSalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
            EnableDisableControl(txtTP10, "Disabled")
        Else
            EnableDisableControl(NOP10, "Enabled")
            ddFacilityProvided10.Enabled = True
        End If


        'For 11th Row
        txtSalary11.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(10)
        ' Row 11, index 10.
        NOP11.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(10)
        ddFacilityProvided11.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(10)
        txtAmoRec11.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10)
        txtTP11.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(10)
        CheckBox11.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(10)
        ' MI11 and CheckBox11 share the ID at position 10.
        MI11.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(10)
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = True Then
            EnableDisableControl(NOP11, "Disabled")
            ddFacilityProvided11.Enabled = False
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
            EnableDisableControl(txtTP11, "Disabled")
        Else
            EnableDisableControl(NOP11, "Enabled")
            ddFacilityProvided11.Enabled = True
        End If

        'For 12th Row
        txtSalary12.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(11)
        ' Row 12, index 11.
        NOP12.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(11)
        ddFacilityProvided12.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(11)
        txtAmoRec12.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11)
        txtTP12.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(11)
        CheckBox12.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(11)
        MI12.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(11)
        ' Row 12 locks on position 11.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = True Then
            EnableDisableControl(NOP12, "Disabled")
            ddFacilityProvided12.Enabled = False
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
            EnableDisableControl(txtTP12, "Disabled")
        Else
            EnableDisableControl(NOP12, "Enabled")
            ddFacilityProvided12.Enabled = True
        End If

        'For 13th Row
        txtSalary13.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(12)
        ' Row 13, index 12.
        NOP13.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(12)
        ' Facility type ID at position 12 becomes the selected list position of
        ' ddFacilityProvided13, under the same ordering rule as row 1.
        ddFacilityProvided13.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(12)
        txtAmoRec13.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(12)
        txtTP13.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(12)
        CheckBox13.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(12)
        MI13.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(12)
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = True Then
            EnableDisableControl(NOP13, "Disabled")
            ddFacilityProvided13.Enabled = False
            EnableDisableControl(txtSalary13, "Disabled")
            EnableDisableControl(txtAmoRec13, "Disabled")
            EnableDisableControl(txtTP13, "Disabled")
        Else
            EnableDisableControl(NOP13, "Enabled")
            ddFacilityProvided13.Enabled = True
        End If
        'For 14th Row
        txtSalary14.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(13)
        ' Row 14, index 13.
        NOP14.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(13)
        ddFacilityProvided14.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(13)
        txtAmoRec14.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(13)
        txtTP14.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(13)
        CheckBox14.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(13)
        MI14.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(13)
        ' Position 13 controls the lock for row 14.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = True Then
            EnableDisableControl(NOP14, "Disabled")
            ddFacilityProvided14.Enabled = False
            EnableDisableControl(txtSalary14, "Disabled")
            EnableDisableControl(txtAmoRec14, "Disabled")
            EnableDisableControl(txtTP14, "Disabled")
        Else
            EnableDisableControl(NOP14, "Enabled")
            ddFacilityProvided14.Enabled = True
        End If

        'For 15th Row
        txtSalary15.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(14)
        ' Row 15, index 14.
        NOP15.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(14)
        ddFacilityProvided15.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(14)
        txtAmoRec15.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(14)
        txtTP15.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(14)
        ' The ID at position 14 is written to CheckBox15 and MI15.
        CheckBox15.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(14)
        MI15.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(14)
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = True Then
            EnableDisableControl(NOP15, "Disabled")
            ddFacilityProvided15.Enabled = False
            EnableDisableControl(txtSalary15, "Disabled")
            EnableDisableControl(txtAmoRec15, "Disabled")
            EnableDisableControl(txtTP15, "Disabled")
        Else
            EnableDisableControl(NOP15, "Enabled")
            ddFacilityProvided15.Enabled = True
        End If

        'For 16th Row
        txtSalary16.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(15)
        ' Row 16, index 15.
        NOP16.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(15)
        ddFacilityProvided16.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(15)
        txtAmoRec16.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(15)
        txtTP16.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(15)
        CheckBox16.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(15)
        MI16.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(15)
        ' Row 16 locks on position 15.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = True Then
            EnableDisableControl(NOP16, "Disabled")
            ddFacilityProvided16.Enabled = False
            EnableDisableControl(txtSalary16, "Disabled")
            EnableDisableControl(txtAmoRec16, "Disabled")
            EnableDisableControl(txtTP16, "Disabled")
        Else
            EnableDisableControl(NOP16, "Enabled")
            ddFacilityProvided16.Enabled = True
        End If

        'For 17th Row
        txtSalary17.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(16)
        ' Row 17, index 16.
        NOP17.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(16)
        ddFacilityProvided17.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(16)
        txtAmoRec17.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(16)
        txtTP17.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(16)
        CheckBox17.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(16)
        MI17.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(16)
        ' Position 16 decides whether row 17 is locked.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = True Then
            EnableDisableControl(NOP17, "Disabled")
            ddFacilityProvided17.Enabled = False
            EnableDisableControl(txtSalary17, "Disabled")
            EnableDisableControl(txtAmoRec17, "Disabled")
            EnableDisableControl(txtTP17, "Disabled")
        Else
            EnableDisableControl(NOP17, "Enabled")
            ddFacilityProvided17.Enabled = True
        End If

        'For 18th Row
        txtSalary18.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(17)
        ' Row 18, index 17.
        NOP18.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(17)
        ddFacilityProvided18.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(17)
        txtAmoRec18.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(17)
        txtTP18.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(17)
        ' Both row-18 tags receive the ID at position 17.
        CheckBox18.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(17)
        MI18.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(17)
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = True Then
            EnableDisableControl(NOP18, "Disabled")
            ddFacilityProvided18.Enabled = False
            EnableDisableControl(txtSalary18, "Disabled")
            EnableDisableControl(txtAmoRec18, "Disabled")
            EnableDisableControl(txtTP18, "Disabled")
        Else
            EnableDisableControl(NOP18, "Enabled")
            ddFacilityProvided18.Enabled = True
        End If

        'For 19th Row
        txtSalary19.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(18)
        ' Row 19, index 18.
        NOP19.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(18)
        ddFacilityProvided19.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(18)
        txtAmoRec19.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(18)
        txtTP19.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(18)
        CheckBox19.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(18)
        MI19.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(18)
        ' The flag at position 18 governs row 19.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = True Then
            EnableDisableControl(NOP19, "Disabled")
            ddFacilityProvided19.Enabled = False
            EnableDisableControl(txtSalary19, "Disabled")
            EnableDisableControl(txtAmoRec19, "Disabled")
            EnableDisableControl(txtTP19, "Disabled")
        Else
            EnableDisableControl(NOP19, "Enabled")
            ddFacilityProvided19.Enabled = True
        End If

        'For 20th Row
        txtSalary20.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(19)
        ' Row 20, index 19.
        NOP20.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(19)
        ddFacilityProvided20.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(19)
        txtAmoRec20.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(19)
        txtTP20.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(19)
        CheckBox20.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(19)
        MI20.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(19)
        ' Row 20 is locked when position 19 is flagged as computed.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = True Then
            EnableDisableControl(NOP20, "Disabled")
            ddFacilityProvided20.Enabled = False
            EnableDisableControl(txtSalary20, "Disabled")
            EnableDisableControl(txtAmoRec20, "Disabled")
            EnableDisableControl(txtTP20, "Disabled")
        Else
            EnableDisableControl(NOP20, "Enabled")
            ddFacilityProvided20.Enabled = True
        End If

        'For 21st Row
        txtSalary21.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(20)
        ' Row 21, index 20.
        NOP21.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(20)
        ddFacilityProvided21.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(20)
        txtAmoRec21.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(20)
        txtTP21.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(20)
        ' CheckBox21 and MI21 share the ID at position 20.
        CheckBox21.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(20)
        MI21.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(20)
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = True Then
            EnableDisableControl(NOP21, "Disabled")
            ddFacilityProvided21.Enabled = False
            EnableDisableControl(txtSalary21, "Disabled")
            EnableDisableControl(txtAmoRec21, "Disabled")
            EnableDisableControl(txtTP21, "Disabled")
        Else
            EnableDisableControl(NOP21, "Enabled")
            ddFacilityProvided21.Enabled = True
        End If


        'For 22nd Row
        txtSalary22.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(21)
        ' Row 22, index 21.
        NOP22.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(21)
        ddFacilityProvided22.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(21)
        txtAmoRec22.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(21)
        txtTP22.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(21)
        CheckBox22.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(21)
        MI22.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(21)
        ' Position 21 controls the lock on row 22.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = True Then
            EnableDisableControl(NOP22, "Disabled")
            ddFacilityProvided22.Enabled = False
            EnableDisableControl(txtSalary22, "Disabled")
            EnableDisableControl(txtAmoRec22, "Disabled")
            EnableDisableControl(txtTP22, "Disabled")
        Else
            EnableDisableControl(NOP22, "Enabled")
            ddFacilityProvided22.Enabled = True
        End If


        'For 23rd Row
        txtSalary23.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(22)
        ' Row 23, index 22.
        NOP23.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(22)
        ddFacilityProvided23.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(22)
        txtAmoRec23.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(22)
        txtTP23.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(22)
        CheckBox23.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(22)
        MI23.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(22)
        ' Row 23 locks on position 22.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = True Then
            EnableDisableControl(NOP23, "Disabled")
            ddFacilityProvided23.Enabled = False
            EnableDisableControl(txtSalary23, "Disabled")
            EnableDisableControl(txtAmoRec23, "Disabled")
            EnableDisableControl(txtTP23, "Disabled")
        Else
            EnableDisableControl(NOP23, "Enabled")
            ddFacilityProvided23.Enabled = True
        End If

        'For 24th Row
        txtSalary24.Text = FreeEducationPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(23)
        ' Row 24 is the last row, index 23, the highest position this method reads from any
        ' collection.
        NOP24.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteName(23)
        ddFacilityProvided24.SelectedIndex = FreeEducationPerquisiteDetails.MonthlyEducationFacilityTypeId(23)
        txtAmoRec24.Text = FreeEducationPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(23)
        txtTP24.Text = FreeEducationPerquisiteDetails.MonthlyPerquisiteValue(23)
        CheckBox24.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(23)
        MI24.Tag = FreeEducationPerquisiteDetails.PerquisiteEducationUniqID(23)
        ' The final lock check reads position 23. After this block every row's controls hold
        ' loaded data and every lock state is set.
        If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = True Then
            EnableDisableControl(NOP24, "Disabled")
            ddFacilityProvided24.Enabled = False
            EnableDisableControl(txtSalary24, "Disabled")
            EnableDisableControl(txtAmoRec24, "Disabled")
            EnableDisableControl(txtTP24, "Disabled")
        Else
            EnableDisableControl(NOP24, "Enabled")
            ddFacilityProvided24.Enabled = True
        End If

        ' Runs only after all 24 rows have been written, so the row controls already hold the
        ' loaded values when it executes. Calling it earlier would run it against a partly filled
        ' form.
        EducationPerquisiteSumFunc()
        ' Called last, after the sum step, so it runs with every row control already loaded.
        NumberOfPanelsLoader()
    End Sub

End Class
