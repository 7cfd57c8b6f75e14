' Loads one set of perquisite details for ParentRefID and copies it onto a fixed grid of 24 form
' rows. Each row has a name box, a facility dropdown, three amount boxes and a checkbox. Row n is
' fed from position n-1 of several parallel indexed members on the details object, so one position
' across those members describes one row. Each row's computed flag decides its enabled state:
' computed rows send all five inputs to Disabled, other rows re-enable only the name and the
' dropdown. After every row is written, OtherSumFunc and NumberOfPanelsLoader run in that order,
' so they start from a fully loaded grid.
Imports CrystalDecisions.CrystalReports.Engine
Imports DataAccessLayer.modGeneral
Imports DataAccessLayer.ClsFormsDesignComponants
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports Telerik.WinControls

Partial Public Class frmAnyOtherPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rebuilds the whole grid on every call and reads nothing from the controls first, so any
    ''' unsaved edits in the 24 rows are overwritten by the loaded values. The steps for each row
    ''' are the same apart from the control suffix and the index, and the index is always the suffix
    ''' minus one.
    ''' </summary>
    Sub OtherFill()

        ' Builds a new details object from ParentRefID, the current user id held in My.Settings
        ' and False, and replaces whatever the form field held before. Every read below goes
        ' through this instance, so ParentRefID must already be set when OtherFill runs.
        AnyOtherPerquisiteDetails2021 = New DataAccessLayer.ClsClientAnyOtherPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

        ' Row 1 reads position 0. All six indexed members are read at the same position, so they
        ' are treated as parallel: entry 0 of each belongs to the first row and entry 23 to the
        ' last.
        txtSalary1.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(0)
        NOP1.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(0)
        ' The type id is used directly as the dropdown position and is not matched against item
        ' values, so the item order in ddFacilityProvided1 must follow the id numbering. For
        ' example, an id of 3 selects the fourth item.
        ddFacilityProvided1.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(0)
        ' The recovered amount and the perquisite value come from separate members at the same
        ' position, and nothing here checks how they relate. For example, with 1000 spent and 200
        ' recovered, txtTP1 still shows whatever entry 0 of MonthlyPerquisiteValue holds.
        txtAmoRec1.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(0)
        txtTP1.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(0)
        ' The row's record id goes into the checkbox Tag and is not shown anywhere, so code that
        ' acts on a checked row can find the matching entry from the checkbox alone. Only Tag is
        ' set, and the Checked state stays as it was.
        CheckBox1.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(0)

        ' Field values are written before this check, so a row that ends up disabled still shows
        ' its loaded name, type and amounts.
        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(0) = True Then
            EnableDisableControl(NOP1, "Disabled")
            ddFacilityProvided1.Enabled = False
            ' Only computed rows also send the three amount boxes through EnableDisableControl
            ' with Disabled. The dropdown is switched through its Enabled property directly
            ' instead of through that helper.
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
            EnableDisableControl(txtTP1, "Disabled")
        Else
            ' The Else branch restores only the name box and the dropdown. The salary, recovered
            ' and value boxes are not touched here, so they keep whatever enabled state they had
            ' before OtherFill was called, including Disabled left by an earlier call in which
            ' this row was computed.
            EnableDisableControl(NOP1, "Enabled")
            ddFacilityProvided1.Enabled = True
        End If

        ' Row 2 uses position 1. From here on, the suffix n reads position n-1; for example,
        ' txtSalary2 takes entry 1 of MonthlyAmountSpentByEmployer.
        txtSalary2.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(1)
        NOP2.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(1)
        ddFacilityProvided2.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(1)
        txtAmoRec2.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(1)
        txtTP2.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(1)
        CheckBox2.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(1)

        ' Each row's branch depends only on the computed flag at its own position, so rows are
        ' independent: row 2 can be disabled while row 1 stays editable.
        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(1) = True Then
            EnableDisableControl(NOP2, "Disabled")
            ddFacilityProvided2.Enabled = False
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            EnableDisableControl(txtTP2, "Disabled")
        Else
            EnableDisableControl(NOP2, "Enabled")
            ddFacilityProvided2.Enabled = True
        End If

        ' Row 3 maps to position 2. Each of the 24 blocks is written out separately, so a change
        ' to how one row loads has to be repeated in every block.
        txtSalary3.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(2)
        NOP3.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(2)
        ddFacilityProvided3.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(2)
        txtAmoRec3.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(2)
        txtTP3.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(2)
        CheckBox3.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(2)

        ' Trace for row 3: if entry 2 of MonthlyIsPerquisiteComputed is True, NOP3,
        ' ddFacilityProvided3, txtSalary3, txtAmoRec3 and txtTP3 all go to Disabled. If it is
        ' False, only NOP3 and ddFacilityProvided3 are made Enabled.
        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(2) = True Then
            EnableDisableControl(NOP3, "Disabled")
            ddFacilityProvided3.Enabled = False
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
            EnableDisableControl(txtTP3, "Disabled")
        Else
            EnableDisableControl(NOP3, "Enabled")
            ddFacilityProvided3.Enabled = True
        End If

        ' Row 4 reads position 3.
        txtSalary4.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(3)
        NOP4.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(3)
        ' ddFacilityProvided4 takes entry 3 of the type ids as its position. That value goes
        ' straight to SelectedIndex, with no range check against the dropdown's item count here.
        ddFacilityProvided4.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(3)
        txtAmoRec4.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(3)
        txtTP4.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(3)
        CheckBox4.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(3)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(3) = True Then
            EnableDisableControl(NOP4, "Disabled")
            ddFacilityProvided4.Enabled = False
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
            EnableDisableControl(txtTP4, "Disabled")
        Else
            EnableDisableControl(NOP4, "Enabled")
            ddFacilityProvided4.Enabled = True
        End If

        ' Row 5 reads position 4. The three amounts are assigned to Text properties, so each box
        ' then holds the string form of its value.
        txtSalary5.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(4)
        NOP5.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(4)
        ddFacilityProvided5.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(4)
        txtAmoRec5.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(4)
        txtTP5.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(4)
        CheckBox5.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(4)

        ' When entry 4 is not computed, ddFacilityProvided5 is re-enabled right after its
        ' SelectedIndex was set from the stored type id, so that loaded type stays open to change.
        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(4) = True Then
            EnableDisableControl(NOP5, "Disabled")
            ddFacilityProvided5.Enabled = False
            EnableDisableControl(txtSalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
            EnableDisableControl(txtTP5, "Disabled")
        Else
            EnableDisableControl(NOP5, "Enabled")
            ddFacilityProvided5.Enabled = True
        End If

        ' Row 6 reads position 5.
        txtSalary6.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(5)
        NOP6.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(5)
        ddFacilityProvided6.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(5)
        txtAmoRec6.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(5)
        txtTP6.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(5)
        ' CheckBox6.Tag receives entry 5 of PerquisiteOtherUniqID, which ties this checkbox to the
        ' same stored entry whose amounts fill txtSalary6, txtAmoRec6 and txtTP6.
        CheckBox6.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(5)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(5) = True Then
            EnableDisableControl(NOP6, "Disabled")
            ddFacilityProvided6.Enabled = False
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
            EnableDisableControl(txtTP6, "Disabled")
        Else
            EnableDisableControl(NOP6, "Enabled")
            ddFacilityProvided6.Enabled = True
        End If


        ' Row 7 reads position 6 and follows the same mapping as the rows above it.
        txtSalary7.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(6)
        NOP7.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(6)
        ddFacilityProvided7.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(6)
        txtAmoRec7.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(6)
        txtTP7.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(6)
        CheckBox7.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(6)

        ' The flag is compared with True, so the disabling path runs only for that value; any
        ' other value goes to the Else branch.
        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(6) = True Then
            EnableDisableControl(NOP7, "Disabled")
            ddFacilityProvided7.Enabled = False
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
            EnableDisableControl(txtTP7, "Disabled")
        Else
            EnableDisableControl(NOP7, "Enabled")
            ddFacilityProvided7.Enabled = True
        End If

        ' Row 8 reads position 7. txtTP8 receives the perquisite value from MonthlyPerquisiteValue
        ' and does not compute it from the salary and recovered amounts beside it.
        txtSalary8.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(7)
        NOP8.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(7)
        ddFacilityProvided8.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(7)
        txtAmoRec8.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(7)
        txtTP8.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(7)
        CheckBox8.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(7)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(7) = True Then
            EnableDisableControl(NOP8, "Disabled")
            ddFacilityProvided8.Enabled = False
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
            EnableDisableControl(txtTP8, "Disabled")
        Else
            EnableDisableControl(NOP8, "Enabled")
            ddFacilityProvided8.Enabled = True
        End If

        ' Row 9 reads position 8.
        txtSalary9.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(8)
        NOP9.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(8)
        ddFacilityProvided9.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(8)
        txtAmoRec9.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(8)
        txtTP9.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(8)
        CheckBox9.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(8)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(8) = True Then
            EnableDisableControl(NOP9, "Disabled")
            ddFacilityProvided9.Enabled = False
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
            EnableDisableControl(txtTP9, "Disabled")
        Else
            EnableDisableControl(NOP9, "Enabled")
            ddFacilityProvided9.Enabled = True
        End If

        ' Row 10 reads position 9. This is the first two-digit control suffix, and the suffix and
        ' the position still differ by exactly one.
        txtSalary10.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(9)
        NOP10.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(9)
        ddFacilityProvided10.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(9)
        txtAmoRec10.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(9)
        txtTP10.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(9)
        CheckBox10.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(9)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(9) = True Then
            EnableDisableControl(NOP10, "Disabled")
            ddFacilityProvided10.Enabled = False
            EnableDisableControl(txtSalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
            EnableDisableControl(txtTP10, "Disabled")
        Else
            EnableDisableControl(NOP10, "Enabled")
            ddFacilityProvided10.Enabled = True
        End If

        ' Row 11 reads position 10.
        txtSalary11.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(10)
        NOP11.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(10)
        ddFacilityProvided11.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(10)
        txtAmoRec11.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(10)
        txtTP11.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(10)
        CheckBox11.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(10)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(10) = True Then
            EnableDisableControl(NOP11, "Disabled")
            ddFacilityProvided11.Enabled = False
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
            EnableDisableControl(txtTP11, "Disabled")
        Else
            EnableDisableControl(NOP11, "Enabled")
            ddFacilityProvided11.Enabled = True
        End If

        ' Row 12 reads position 11, so rows 1 to 12 have now covered entries 0 to 11.
        txtSalary12.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(11)
        NOP12.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(11)
        ddFacilityProvided12.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(11)
        txtAmoRec12.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(11)
        txtTP12.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(11)
        CheckBox12.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(11)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(11) = True Then
            EnableDisableControl(NOP12, "Disabled")
            ddFacilityProvided12.Enabled = False
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
            EnableDisableControl(txtTP12, "Disabled")
        Else
            EnableDisableControl(NOP12, "Enabled")
            ddFacilityProvided12.Enabled = True
        End If

        ' Row 13 reads position 12.
        txtSalary13.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(12)
        NOP13.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(12)
        ddFacilityProvided13.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(12)
        txtAmoRec13.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(12)
        txtTP13.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(12)
        CheckBox13.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(12)

        ' When entry 12 is computed, NOP13 is disabled along with the amounts, so the stored name
        ' is also held fixed for that row.
        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(12) = True Then
            EnableDisableControl(NOP13, "Disabled")
            ddFacilityProvided13.Enabled = False
            EnableDisableControl(txtSalary13, "Disabled")
            EnableDisableControl(txtAmoRec13, "Disabled")
            EnableDisableControl(txtTP13, "Disabled")
        Else
            EnableDisableControl(NOP13, "Enabled")
            ddFacilityProvided13.Enabled = True
        End If

        ' Row 14 reads position 13.
        txtSalary14.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(13)
        NOP14.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(13)
        ddFacilityProvided14.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(13)
        txtAmoRec14.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(13)
        txtTP14.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(13)
        CheckBox14.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(13)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(13) = True Then
            EnableDisableControl(NOP14, "Disabled")
            ddFacilityProvided14.Enabled = False
            EnableDisableControl(txtSalary14, "Disabled")
            EnableDisableControl(txtAmoRec14, "Disabled")
            EnableDisableControl(txtTP14, "Disabled")
        Else
            EnableDisableControl(NOP14, "Enabled")
            ddFacilityProvided14.Enabled = True
        End If

        ' Row 15 reads position 14.
        txtSalary15.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(14)
        NOP15.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(14)
        ddFacilityProvided15.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(14)
        txtAmoRec15.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(14)
        txtTP15.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(14)
        CheckBox15.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(14)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(14) = True Then
            EnableDisableControl(NOP15, "Disabled")
            ddFacilityProvided15.Enabled = False
            EnableDisableControl(txtSalary15, "Disabled")
            EnableDisableControl(txtAmoRec15, "Disabled")
            EnableDisableControl(txtTP15, "Disabled")
        Else
            EnableDisableControl(NOP15, "Enabled")
            ddFacilityProvided15.Enabled = True
        End If

        ' Row 16 reads position 15.
        txtSalary16.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(15)
        NOP16.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(15)
        ddFacilityProvided16.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(15)
        txtAmoRec16.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(15)
        txtTP16.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(15)
        CheckBox16.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(15)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(15) = True Then
            EnableDisableControl(NOP16, "Disabled")
            ddFacilityProvided16.Enabled = False
            EnableDisableControl(txtSalary16, "Disabled")
            EnableDisableControl(txtAmoRec16, "Disabled")
            EnableDisableControl(txtTP16, "Disabled")
        Else
            EnableDisableControl(NOP16, "Enabled")
            ddFacilityProvided16.Enabled = True
        End If

        ' Row 17 reads position 16.
        txtSalary17.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(16)
        NOP17.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(16)
        ddFacilityProvided17.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(16)
        txtAmoRec17.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(16)
        txtTP17.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(16)
        CheckBox17.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(16)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(16) = True Then
            EnableDisableControl(NOP17, "Disabled")
            ddFacilityProvided17.Enabled = False
            EnableDisableControl(txtSalary17, "Disabled")
            EnableDisableControl(txtAmoRec17, "Disabled")
            EnableDisableControl(txtTP17, "Disabled")
        Else
            EnableDisableControl(NOP17, "Enabled")
            ddFacilityProvided17.Enabled = True
        End If

        ' Row 18 reads position 17.
        txtSalary18.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(17)
        NOP18.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(17)
        ddFacilityProvided18.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(17)
        txtAmoRec18.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(17)
        txtTP18.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(17)
        CheckBox18.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(17)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(17) = True Then
            EnableDisableControl(NOP18, "Disabled")
            ddFacilityProvided18.Enabled = False
            EnableDisableControl(txtSalary18, "Disabled")
            EnableDisableControl(txtAmoRec18, "Disabled")
            EnableDisableControl(txtTP18, "Disabled")
        Else
            EnableDisableControl(NOP18, "Enabled")
            ddFacilityProvided18.Enabled = True
        End If

        ' Row 19 reads position 18.
        txtSalary19.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(18)
        NOP19.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(18)
        ddFacilityProvided19.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(18)
        txtAmoRec19.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(18)
        txtTP19.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(18)
        CheckBox19.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(18)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(18) = True Then
            EnableDisableControl(NOP19, "Disabled")
            ddFacilityProvided19.Enabled = False
            EnableDisableControl(txtSalary19, "Disabled")
            EnableDisableControl(txtAmoRec19, "Disabled")
            EnableDisableControl(txtTP19, "Disabled")
        Else
            EnableDisableControl(NOP19, "Enabled")
            ddFacilityProvided19.Enabled = True
        End If

        ' Row 20 reads position 19.
        txtSalary20.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(19)
        NOP20.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(19)
        ddFacilityProvided20.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(19)
        txtAmoRec20.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(19)
        txtTP20.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(19)
        CheckBox20.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(19)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(19) = True Then
            EnableDisableControl(NOP20, "Disabled")
            ddFacilityProvided20.Enabled = False
            EnableDisableControl(txtSalary20, "Disabled")
            EnableDisableControl(txtAmoRec20, "Disabled")
            EnableDisableControl(txtTP20, "Disabled")
        Else
            EnableDisableControl(NOP20, "Enabled")
            ddFacilityProvided20.Enabled = True
        End If

        ' Row 21 reads position 20.
        txtSalary21.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(20)
        NOP21.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(20)
        ddFacilityProvided21.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(20)
        txtAmoRec21.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(20)
        txtTP21.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(20)
        CheckBox21.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(20)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(20) = True Then
            EnableDisableControl(NOP21, "Disabled")
            ddFacilityProvided21.Enabled = False
            EnableDisableControl(txtSalary21, "Disabled")
            EnableDisableControl(txtAmoRec21, "Disabled")
            EnableDisableControl(txtTP21, "Disabled")
        Else
            EnableDisableControl(NOP21, "Enabled")
            ddFacilityProvided21.Enabled = True
        End If

        ' Row 22 reads position 21.
        txtSalary22.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(21)
        NOP22.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(21)
        ddFacilityProvided22.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(21)
        txtAmoRec22.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(21)
        txtTP22.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(21)
        CheckBox22.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(21)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(21) = True Then
            EnableDisableControl(NOP22, "Disabled")
            ddFacilityProvided22.Enabled = False
            EnableDisableControl(txtSalary22, "Disabled")
            EnableDisableControl(txtAmoRec22, "Disabled")
            EnableDisableControl(txtTP22, "Disabled")
        Else
            EnableDisableControl(NOP22, "Enabled")
            ddFacilityProvided22.Enabled = True
        End If

        ' Row 23 reads position 22.
        txtSalary23.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(22)
        NOP23.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(22)
        ddFacilityProvided23.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(22)
        txtAmoRec23.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(22)
        txtTP23.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(22)
        CheckBox23.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(22)

        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(22) = True Then
            EnableDisableControl(NOP23, "Disabled")
            ddFacilityProvided23.Enabled = False
            EnableDisableControl(txtSalary23, "Disabled")
            EnableDisableControl(txtAmoRec23, "Disabled")
            EnableDisableControl(txtTP23, "Disabled")
        Else
            EnableDisableControl(NOP23, "Enabled")
            ddFacilityProvided23.Enabled = True
        End If

        ' Row 24 reads position 23, the last position read. Any entries the details object holds
        ' beyond position 23 are not shown on this form. The code assumes each of the six members
        ' has an entry at every position from 0 to 23.
        txtSalary24.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(23)
        NOP24.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(23)
        ddFacilityProvided24.SelectedIndex = AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(23)
        txtAmoRec24.Text = AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(23)
        txtTP24.Text = AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(23)
        CheckBox24.Tag = AnyOtherPerquisiteDetails2021.PerquisiteOtherUniqID(23)

        ' After this branch, all 24 rows have their values and their enabled state settled, which
        ' is the state the two calls below start from.
        If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(23) = True Then
            EnableDisableControl(NOP24, "Disabled")
            ddFacilityProvided24.Enabled = False
            EnableDisableControl(txtSalary24, "Disabled")
            EnableDisableControl(txtAmoRec24, "Disabled")
            EnableDisableControl(txtTP24, "Disabled")
        Else
            EnableDisableControl(NOP24, "Enabled")
            ddFacilityProvided24.Enabled = True
        End If

        ' Runs only after every row's values and enabled state are set, so anything OtherSumFunc
        ' reads from the rows reflects the record just loaded, not what the controls held before.
        OtherSumFunc()
        ' Called last, after the summary step, so it starts from a grid whose 24 rows are already
        ' filled. Moving either call above the row blocks would have it see the previous contents
        ' of the controls.
        NumberOfPanelsLoader()

    End Sub

End Class
