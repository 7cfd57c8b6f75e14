' Copies one set of saved entries into a fixed block of 24 form rows. Each row has a cost field, a
' name field, an asset-type dropdown, three locked amount fields, a check box and an MI control. A
' details object is built once from ParentRefID and the current user setting, kept on the form,
' and then read position by position. Each row gets the entry's ID in two tags, and the entry's
' computed flag decides whether its name, dropdown and cost can still be edited. The totals are
' refreshed only after every row is written, and the visible row count after that, so ParentRefID
' has to hold the intended parent before the method is called.
Imports DataAccessLayer
Imports GenerateSelectionQuary
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports QUAMEFEN.ClsMain2017
Imports QUAMEFEN.ClsMain.Temp
Imports QUAMEFEN.ClsMain251113
Imports QUAMEFEN.ClsMain
Imports System.Net.Mail
Imports QUAMEFEN.CompileControls
Imports QUAMEFEN.ClsMain.SalaryPerquisites
Imports System.Data.SqlClient

Partial Public Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Loads the saved entries for ParentRefID into the 24 fixed rows. Row n always takes position
    ''' n - 1 of each collection, so row 1 reads index 0 and row 24 reads index 23. It then locks
    ''' fields and refreshes the totals and row count. Running it again replaces
    ''' UseOfMovableAssetPerquisiteDetails with a freshly built object. It also rewrites every row's
    ''' text, selection and tags.
    ''' </summary>
    Sub EducationPerquisiteFill()
        ' The form keeps this object after the method returns, so other handlers read the loaded
        ' entries from this instance. Indexes 0 through 23 are read below without checking a
        ' count. The object therefore has to provide 24 positions in each collection, even when
        ' fewer entries are saved.
        UseOfMovableAssetPerquisiteDetails = New ClsClientUseOfMovableAssetPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
        ' Reaching this line means the constructor returned. If it had thrown, the exception would
        ' leave the method before any control changed. The form would then keep its previous
        ' details object, and every row would keep its previous text, selection and tags.
        ' ParentRefID and the user setting are read only in that constructor call. A change to
        ' either one after it shows up only on the next call.
        txtSalary1.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(0)
        ' Only a positive saved cost locks row 1's cost field here. A zero or negative cost leaves
        ' it to the computed-flag check below. The field is also locked when the entry is marked
        ' computed, whatever its cost.
        If (UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(0) > 0) Then
            ' Worked case: a saved cost of 1500 with computed False locks row 1's cost here. A
            ' cost of 0 with computed False is not locked anywhere in this method, so the field
            ' keeps whatever enabled state it had before the call. The state is passed as the
            ' string "Disabled" or "Enabled", so a misspelled literal compiles without error.
            EnableDisableControl(txtSalary1, "Disabled")
        End If
        ' The name is written before the computed check, so a locked name field still shows the
        ' saved name.
        NOP1.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(0)
        ' The stored type ID is used directly as the list position, not looked up by value. The
        ' dropdown's items must stay in the same order as the type IDs, or rows will show the
        ' wrong asset type. Inserting or reordering items changes what every saved row displays.
        ddFacilityProvided1.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(0)
        ' The dropdown's selection is set before rent paid, recovered amount and perquisite value
        ' are written. Any SelectedIndexChanged handler on ddFacilityProvided1 runs during that
        ' assignment. It would see these three fields, and both of row 1's tags, still holding
        ' what the previous load left in them.
        txtRentPaid1.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(0)
        txtAmoRec1.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0)
        ' The perquisite value is shown as stored; nothing in this method recalculates it from the
        ' cost, rent paid or recovered amount.
        txtTP1.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(0)
        ' Both the check box and the MI control of a row carry the saved entry's unique ID. Either
        ' control can identify the record for its row. Rows must keep this pairing with index n -
        ' 1, or an action on one row will reach another row's record.
        CheckBox1.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(0)
        ' Only the tags of CheckBox1 and MI1 are set here. The check box's checked state and MI1's
        ' other properties are not touched, so a check made before a reload is still there
        ' afterwards, now next to the newly loaded entry.
        MI1.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(0)
        ' A computed entry has its name, asset type and cost locked so they stay consistent with
        ' the stored perquisite value. An entry that is not computed reopens the name and asset
        ' type for editing.
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = True) Then
            ' For a computed entry whose saved cost is also positive, txtSalary1 gets the
            ' "Disabled" call twice: once from the cost check above and once in this branch.
            EnableDisableControl(NOP1, "Disabled")
            ' The dropdown is switched through its Enabled property directly, while the text
            ' fields go through EnableDisableControl. Any change to how locked fields look or
            ' behave has to cover both paths.
            ddFacilityProvided1.Enabled = False
            EnableDisableControl(txtSalary1, "Disabled")
        Else
            ' The Else branch changes only the name field and the dropdown. The cost field is not
            ' touched here. A cost field that was locked by an earlier call of this method, or by
            ' row 1's positive-cost check, stays locked even though the entry is not computed.
            EnableDisableControl(NOP1, "Enabled")
            ddFacilityProvided1.Enabled = True
        End If
        ' Rent paid, amount recovered and perquisite value are locked in every row, computed or
        ' not. The user cannot type into them, and they show only what was loaded. The order of
        ' these three calls does not matter, and row 1 happens to lock the recovered amount before
        ' the rent paid.
        EnableDisableControl(txtAmoRec1, "Disabled")
        EnableDisableControl(txtRentPaid1, "Disabled")
        EnableDisableControl(txtTP1, "Disabled")
        ' Row 2 repeats the row 1 pattern at index 1, except for the positive-cost check, which
        ' appears only for row 1. Each later row follows the same pattern with its index one below
        ' the row number.
        txtSalary2.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(1)
        NOP2.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(1)
        ' Row 2 reads position 1. A stored type ID of 2 therefore selects the third item of
        ' ddFacilityProvided2, because the ID is used as a zero-based position.
        ddFacilityProvided2.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(1)
        txtRentPaid2.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(1)
        txtAmoRec2.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1)
        txtTP2.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(1)
        CheckBox2.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(1)
        MI2.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(1)
        ' Row 2 has no positive-cost check, so its cost is locked only when its entry is computed.
        ' Worked case: if positions 0 and 1 both hold cost 1500 with computed False, txtSalary1
        ' ends locked. txtSalary2 keeps whatever state it had before the call.
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = True) Then
            EnableDisableControl(NOP2, "Disabled")
            ddFacilityProvided2.Enabled = False
            EnableDisableControl(txtSalary2, "Disabled")
        Else
            EnableDisableControl(NOP2, "Enabled")
            ' Unlike the cost field, the name field and the dropdown are set in both branches.
            ' After the call, each matches the row's computed flag exactly: True locks both, False
            ' opens both, whatever their earlier state.
            ddFacilityProvided2.Enabled = True
        End If
        EnableDisableControl(txtRentPaid2, "Disabled")
        EnableDisableControl(txtAmoRec2, "Disabled")
        EnableDisableControl(txtTP2, "Disabled")
        ' Row 3 reads position 2. If a collection cannot supply a position read here or later, the
        ' exception leaves the method partway. The earlier rows are already refilled, the later
        ' rows still show the previous load, and neither the totals nor the row count is
        ' refreshed.
        txtSalary3.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(2)
        NOP3.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(2)
        ' As in every row, the selection is set before the row's tags. A selection-change handler
        ' that reads CheckBox3.Tag or MI3.Tag during this assignment gets the ID from the previous
        ' call, not the one about to be stored.
        ddFacilityProvided3.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(2)
        txtRentPaid3.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(2)
        txtAmoRec3.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2)
        txtTP3.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(2)
        CheckBox3.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(2)
        MI3.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(2)
        ' From this row on, the computed flag is tested without "= True". For a Boolean flag, this
        ' makes the same decision as rows 1 and 2.
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(2)) Then
            EnableDisableControl(NOP3, "Disabled")
            ddFacilityProvided3.Enabled = False
            EnableDisableControl(txtSalary3, "Disabled")
        Else
            EnableDisableControl(NOP3, "Enabled")
            ddFacilityProvided3.Enabled = True
        End If
        EnableDisableControl(txtRentPaid3, "Disabled")
        EnableDisableControl(txtAmoRec3, "Disabled")
        EnableDisableControl(txtTP3, "Disabled")
        txtSalary4.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(3)
        NOP4.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(3)
        ' The type ID goes to SelectedIndex with no range check in this method. A stored value
        ' outside the dropdown's item range therefore depends entirely on how the control handles
        ' that index, and that decides whether the rest of the rows load.
        ddFacilityProvided4.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(3)
        txtRentPaid4.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(3)
        txtAmoRec4.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3)
        txtTP4.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(3)
        CheckBox4.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(3)
        MI4.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(3)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(3)) Then
            EnableDisableControl(NOP4, "Disabled")
            ddFacilityProvided4.Enabled = False
            EnableDisableControl(txtSalary4, "Disabled")
        Else
            EnableDisableControl(NOP4, "Enabled")
            ddFacilityProvided4.Enabled = True
        End If
        EnableDisableControl(txtRentPaid4, "Disabled")
        EnableDisableControl(txtAmoRec4, "Disabled")
        EnableDisableControl(txtTP4, "Disabled")
        txtSalary5.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(4)
        NOP5.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(4)
        ddFacilityProvided5.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(4)
        txtRentPaid5.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(4)
        txtAmoRec5.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4)
        txtTP5.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(4)
        ' Because the tags are rewritten on every call, the entry ID tied to CheckBox5 and MI5
        ' changes whenever the object's position 4 holds a different entry than before.
        CheckBox5.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(4)
        MI5.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(4)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(4)) Then
            EnableDisableControl(NOP5, "Disabled")
            ddFacilityProvided5.Enabled = False
            EnableDisableControl(txtSalary5, "Disabled")
        Else
            EnableDisableControl(NOP5, "Enabled")
            ddFacilityProvided5.Enabled = True
        End If
        EnableDisableControl(txtRentPaid5, "Disabled")
        EnableDisableControl(txtAmoRec5, "Disabled")
        EnableDisableControl(txtTP5, "Disabled")
        txtSalary6.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(5)
        NOP6.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(5)
        ddFacilityProvided6.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(5)
        txtRentPaid6.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(5)
        txtAmoRec6.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5)
        txtTP6.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(5)
        CheckBox6.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(5)
        MI6.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(5)
        ' Per row, a computed entry costs five EnableDisableControl calls: name, cost and the
        ' three amount fields. An entry that is not computed costs four: the name is opened and
        ' the three amount fields are locked. The dropdown is switched separately through Enabled
        ' in both cases.
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(5)) Then
            EnableDisableControl(NOP6, "Disabled")
            ddFacilityProvided6.Enabled = False
            EnableDisableControl(txtSalary6, "Disabled")
        Else
            EnableDisableControl(NOP6, "Enabled")
            ddFacilityProvided6.Enabled = True
        End If
        EnableDisableControl(txtRentPaid6, "Disabled")
        EnableDisableControl(txtAmoRec6, "Disabled")
        EnableDisableControl(txtTP6, "Disabled")
        txtSalary7.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(6)
        NOP7.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(6)
        ddFacilityProvided7.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(6)
        txtRentPaid7.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(6)
        txtAmoRec7.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6)
        txtTP7.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(6)
        CheckBox7.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(6)
        MI7.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(6)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(6)) Then
            EnableDisableControl(NOP7, "Disabled")
            ddFacilityProvided7.Enabled = False
            EnableDisableControl(txtSalary7, "Disabled")
        Else
            EnableDisableControl(NOP7, "Enabled")
            ddFacilityProvided7.Enabled = True
        End If
        EnableDisableControl(txtRentPaid7, "Disabled")
        EnableDisableControl(txtAmoRec7, "Disabled")
        EnableDisableControl(txtTP7, "Disabled")
        txtSalary8.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(7)
        NOP8.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(7)
        ddFacilityProvided8.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(7)
        txtRentPaid8.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(7)
        txtAmoRec8.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7)
        txtTP8.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(7)
        CheckBox8.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(7)
        MI8.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(7)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(7)) Then
            EnableDisableControl(NOP8, "Disabled")
            ddFacilityProvided8.Enabled = False
            EnableDisableControl(txtSalary8, "Disabled")
        Else
            EnableDisableControl(NOP8, "Enabled")
            ddFacilityProvided8.Enabled = True
        End If
        EnableDisableControl(txtRentPaid8, "Disabled")
        EnableDisableControl(txtAmoRec8, "Disabled")
        EnableDisableControl(txtTP8, "Disabled")
        txtSalary9.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(8)
        NOP9.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(8)
        ddFacilityProvided9.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(8)
        txtRentPaid9.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(8)
        txtAmoRec9.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8)
        txtTP9.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(8)
        CheckBox9.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(8)
        MI9.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(8)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(8)) Then
            EnableDisableControl(NOP9, "Disabled")
            ddFacilityProvided9.Enabled = False
            EnableDisableControl(txtSalary9, "Disabled")
        Else
            EnableDisableControl(NOP9, "Enabled")
            ddFacilityProvided9.Enabled = True
        End If
        EnableDisableControl(txtRentPaid9, "Disabled")
        EnableDisableControl(txtAmoRec9, "Disabled")
        EnableDisableControl(txtTP9, "Disabled")
        txtSalary10.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(9)
        NOP10.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(9)
        ddFacilityProvided10.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(9)
        txtRentPaid10.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(9)
        txtAmoRec10.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9)
        txtTP10.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(9)
        CheckBox10.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(9)
        MI10.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(9)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(9)) Then
            EnableDisableControl(NOP10, "Disabled")
            ddFacilityProvided10.Enabled = False
            EnableDisableControl(txtSalary10, "Disabled")
        Else
            EnableDisableControl(NOP10, "Enabled")
            ddFacilityProvided10.Enabled = True
        End If
        EnableDisableControl(txtRentPaid10, "Disabled")
        EnableDisableControl(txtAmoRec10, "Disabled")
        EnableDisableControl(txtTP10, "Disabled")
        txtSalary11.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(10)
        NOP11.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(10)
        ddFacilityProvided11.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(10)
        txtRentPaid11.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(10)
        txtAmoRec11.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10)
        txtTP11.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(10)
        CheckBox11.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(10)
        MI11.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(10)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(10)) Then
            EnableDisableControl(NOP11, "Disabled")
            ddFacilityProvided11.Enabled = False
            EnableDisableControl(txtSalary11, "Disabled")
        Else
            EnableDisableControl(NOP11, "Enabled")
            ddFacilityProvided11.Enabled = True
        End If
        EnableDisableControl(txtRentPaid11, "Disabled")
        EnableDisableControl(txtAmoRec11, "Disabled")
        EnableDisableControl(txtTP11, "Disabled")
        ' Row 12 reads position 11. Rows 3 through 24 all use the same form as row 3, so a change
        ' to the per-row rules has to be made in each of those blocks, as well as in rows 1 and 2.
        txtSalary12.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(11)
        NOP12.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(11)
        ddFacilityProvided12.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(11)
        txtRentPaid12.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(11)
        txtAmoRec12.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11)
        txtTP12.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(11)
        CheckBox12.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(11)
        MI12.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(11)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(11)) Then
            EnableDisableControl(NOP12, "Disabled")
            ddFacilityProvided12.Enabled = False
            EnableDisableControl(txtSalary12, "Disabled")
        Else
            EnableDisableControl(NOP12, "Enabled")
            ddFacilityProvided12.Enabled = True
        End If
        EnableDisableControl(txtRentPaid12, "Disabled")
        EnableDisableControl(txtAmoRec12, "Disabled")
        EnableDisableControl(txtTP12, "Disabled")
        txtSalary13.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(12)
        NOP13.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(12)
        ddFacilityProvided13.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(12)
        ' The rent paid is written to txtRentPaid13 before the field is locked further down.
        ' Locking it afterwards does not clear the loaded text.
        txtRentPaid13.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(12)
        txtAmoRec13.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(12)
        txtTP13.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(12)
        CheckBox13.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(12)
        MI13.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(12)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(12)) Then
            EnableDisableControl(NOP13, "Disabled")
            ddFacilityProvided13.Enabled = False
            EnableDisableControl(txtSalary13, "Disabled")
        Else
            EnableDisableControl(NOP13, "Enabled")
            ddFacilityProvided13.Enabled = True
        End If
        EnableDisableControl(txtRentPaid13, "Disabled")
        EnableDisableControl(txtAmoRec13, "Disabled")
        EnableDisableControl(txtTP13, "Disabled")
        txtSalary14.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(13)
        NOP14.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(13)
        ddFacilityProvided14.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(13)
        txtRentPaid14.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(13)
        txtAmoRec14.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(13)
        txtTP14.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(13)
        CheckBox14.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(13)
        MI14.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(13)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(13)) Then
            EnableDisableControl(NOP14, "Disabled")
            ddFacilityProvided14.Enabled = False
            EnableDisableControl(txtSalary14, "Disabled")
        Else
            EnableDisableControl(NOP14, "Enabled")
            ddFacilityProvided14.Enabled = True
        End If
        EnableDisableControl(txtRentPaid14, "Disabled")
        EnableDisableControl(txtAmoRec14, "Disabled")
        EnableDisableControl(txtTP14, "Disabled")
        txtSalary15.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(14)
        NOP15.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(14)
        ddFacilityProvided15.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(14)
        txtRentPaid15.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(14)
        txtAmoRec15.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(14)
        txtTP15.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(14)
        CheckBox15.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(14)
        MI15.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(14)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(14)) Then
            EnableDisableControl(NOP15, "Disabled")
            ddFacilityProvided15.Enabled = False
            EnableDisableControl(txtSalary15, "Disabled")
        Else
            EnableDisableControl(NOP15, "Enabled")
            ddFacilityProvided15.Enabled = True
        End If
        EnableDisableControl(txtRentPaid15, "Disabled")
        EnableDisableControl(txtAmoRec15, "Disabled")
        EnableDisableControl(txtTP15, "Disabled")
        txtSalary16.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(15)
        NOP16.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(15)
        ddFacilityProvided16.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(15)
        txtRentPaid16.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(15)
        txtAmoRec16.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(15)
        txtTP16.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(15)
        CheckBox16.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(15)
        MI16.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(15)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(15)) Then
            EnableDisableControl(NOP16, "Disabled")
            ddFacilityProvided16.Enabled = False
            EnableDisableControl(txtSalary16, "Disabled")
        Else
            EnableDisableControl(NOP16, "Enabled")
            ddFacilityProvided16.Enabled = True
        End If
        EnableDisableControl(txtRentPaid16, "Disabled")
        EnableDisableControl(txtAmoRec16, "Disabled")
        EnableDisableControl(txtTP16, "Disabled")
        txtSalary17.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(16)
        NOP17.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(16)
        ddFacilityProvided17.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(16)
        txtRentPaid17.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(16)
        txtAmoRec17.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(16)
        txtTP17.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(16)
        CheckBox17.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(16)
        MI17.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(16)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(16)) Then
            EnableDisableControl(NOP17, "Disabled")
            ddFacilityProvided17.Enabled = False
            EnableDisableControl(txtSalary17, "Disabled")
        Else
            EnableDisableControl(NOP17, "Enabled")
            ddFacilityProvided17.Enabled = True
        End If
        EnableDisableControl(txtRentPaid17, "Disabled")
        EnableDisableControl(txtAmoRec17, "Disabled")
        EnableDisableControl(txtTP17, "Disabled")
        txtSalary18.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(17)
        NOP18.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(17)
        ddFacilityProvided18.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(17)
        txtRentPaid18.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(17)
        txtAmoRec18.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(17)
        txtTP18.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(17)
        CheckBox18.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(17)
        MI18.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(17)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(17)) Then
            EnableDisableControl(NOP18, "Disabled")
            ddFacilityProvided18.Enabled = False
            EnableDisableControl(txtSalary18, "Disabled")
        Else
            EnableDisableControl(NOP18, "Enabled")
            ddFacilityProvided18.Enabled = True
        End If
        EnableDisableControl(txtRentPaid18, "Disabled")
        EnableDisableControl(txtAmoRec18, "Disabled")
        EnableDisableControl(txtTP18, "Disabled")
        txtSalary19.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(18)
        NOP19.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(18)
        ddFacilityProvided19.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(18)
        txtRentPaid19.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(18)
        txtAmoRec19.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(18)
        txtTP19.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(18)
        CheckBox19.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(18)
        MI19.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(18)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(18)) Then
            EnableDisableControl(NOP19, "Disabled")
            ddFacilityProvided19.Enabled = False
            EnableDisableControl(txtSalary19, "Disabled")
        Else
            EnableDisableControl(NOP19, "Enabled")
            ddFacilityProvided19.Enabled = True
        End If
        EnableDisableControl(txtRentPaid19, "Disabled")
        EnableDisableControl(txtAmoRec19, "Disabled")
        EnableDisableControl(txtTP19, "Disabled")
        txtSalary20.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(19)
        NOP20.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(19)
        ddFacilityProvided20.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(19)
        txtRentPaid20.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(19)
        txtAmoRec20.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(19)
        txtTP20.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(19)
        CheckBox20.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(19)
        MI20.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(19)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(19)) Then
            EnableDisableControl(NOP20, "Disabled")
            ddFacilityProvided20.Enabled = False
            EnableDisableControl(txtSalary20, "Disabled")
        Else
            EnableDisableControl(NOP20, "Enabled")
            ddFacilityProvided20.Enabled = True
        End If
        EnableDisableControl(txtRentPaid20, "Disabled")
        EnableDisableControl(txtAmoRec20, "Disabled")
        EnableDisableControl(txtTP20, "Disabled")
        txtSalary21.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(20)
        NOP21.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(20)
        ddFacilityProvided21.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(20)
        txtRentPaid21.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(20)
        txtAmoRec21.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(20)
        txtTP21.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(20)
        CheckBox21.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(20)
        MI21.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(20)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(20)) Then
            EnableDisableControl(NOP21, "Disabled")
            ddFacilityProvided21.Enabled = False
            EnableDisableControl(txtSalary21, "Disabled")
        Else
            EnableDisableControl(NOP21, "Enabled")
            ddFacilityProvided21.Enabled = True
        End If
        EnableDisableControl(txtRentPaid21, "Disabled")
        EnableDisableControl(txtAmoRec21, "Disabled")
        EnableDisableControl(txtTP21, "Disabled")
        txtSalary22.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(21)
        NOP22.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(21)
        ddFacilityProvided22.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(21)
        txtRentPaid22.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(21)
        txtAmoRec22.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(21)
        txtTP22.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(21)
        CheckBox22.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(21)
        MI22.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(21)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(21)) Then
            EnableDisableControl(NOP22, "Disabled")
            ddFacilityProvided22.Enabled = False
            EnableDisableControl(txtSalary22, "Disabled")
        Else
            EnableDisableControl(NOP22, "Enabled")
            ddFacilityProvided22.Enabled = True
        End If
        EnableDisableControl(txtRentPaid22, "Disabled")
        EnableDisableControl(txtAmoRec22, "Disabled")
        EnableDisableControl(txtTP22, "Disabled")
        txtSalary23.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(22)
        NOP23.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(22)
        ddFacilityProvided23.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(22)
        txtRentPaid23.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(22)
        txtAmoRec23.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(22)
        txtTP23.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(22)
        CheckBox23.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(22)
        MI23.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(22)
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(22)) Then
            EnableDisableControl(NOP23, "Disabled")
            ddFacilityProvided23.Enabled = False
            EnableDisableControl(txtSalary23, "Disabled")
        Else
            EnableDisableControl(NOP23, "Enabled")
            ddFacilityProvided23.Enabled = True
        End If
        EnableDisableControl(txtRentPaid23, "Disabled")
        EnableDisableControl(txtAmoRec23, "Disabled")
        EnableDisableControl(txtTP23, "Disabled")
        ' Row 24 is the last row filled and reads index 23. Entries beyond index 23 are never
        ' shown on this screen.
        txtSalary24.Text = UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(23)
        NOP24.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(23)
        ddFacilityProvided24.SelectedIndex = UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(23)
        txtRentPaid24.Text = UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(23)
        txtAmoRec24.Text = UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(23)
        txtTP24.Text = UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(23)
        CheckBox24.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(23)
        MI24.Tag = UseOfMovableAssetPerquisiteDetails.PerquisiteUseOfMovableAssetUniqID(23)
        ' This is the last computed check. After it, every row's name field and dropdown have been
        ' set from its own entry's flag, so none of them keeps a state from an earlier load.
        If (UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(23)) Then
            EnableDisableControl(NOP24, "Disabled")
            ddFacilityProvided24.Enabled = False
            EnableDisableControl(txtSalary24, "Disabled")
        Else
            EnableDisableControl(NOP24, "Enabled")
            ddFacilityProvided24.Enabled = True
        End If
        ' Across the whole fill, EnableDisableControl is called between 96 and 121 times. The low
        ' end is 24 rows × 4 calls, when no entry is computed and row 1's cost is not positive.
        ' The high end is 6 + 23 × 5, when every entry is computed and row 1's cost is positive.
        EnableDisableControl(txtRentPaid24, "Disabled")
        EnableDisableControl(txtAmoRec24, "Disabled")
        EnableDisableControl(txtTP24, "Disabled")
        ' This runs only after all 24 rows have their saved values. If it ran earlier, the totals
        ' would be built from a mix of new values and text left over from a previous load.
        EducationPerquisiteSumFunc()
        ' This runs last, after the totals, so the number of visible rows is decided from the
        ' fully loaded rows.
        NumberOfPanelsLoader()
    End Sub

End Class
