' Drives a form of 24 numbered rows, where each row's controls share the row number as their name
' suffix, such as ddFacilityProvided3, txtNoOfYears3 and txtAmoRec3. When the form is first shown,
' each NOP box and each txtAmoRec box is registered with one of two error providers, at a slot
' equal to its row number minus one. A selection change in a row's facility drop-down runs that
' row's handler. The handler enables or disables the row's boxes, zeroes some of them when the
' first entry is chosen, and then calls the row's txtSalary TextChanged handler. Control therefore
' flows from the drop-down to the boxes and then to that handler. DropDownEnableDisable repeats
' only the enable/disable step for a row picked by number, and the Save button passes straight to
' SaveData.
Imports Telerik.WinControls.UI

Partial Public Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs when the form is shown, after its controls exist, and hands 48 boxes to
    ''' AddErrorProvider1 together with a provider and a slot number. Within each provider the slots
    ''' run 0 to 23 with no gaps or repeats, and the slot is always the row number minus one. For
    ''' example, NOP10 takes slot 9 of ErrProv, and txtAmoRec10 takes slot 9 of CompErrProv.
    ''' </summary>
    Private Sub frmMovablePerquisite_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        ' The NOP boxes all share ErrProv. Slot k belongs to row k+1, so a row's slot can be found
        ' from its control name alone.
        AddErrorProvider1(NOP1, ErrProv, 0)
        AddErrorProvider1(NOP2, ErrProv, 1)
        AddErrorProvider1(NOP3, ErrProv, 2)
        AddErrorProvider1(NOP4, ErrProv, 3)
        AddErrorProvider1(NOP5, ErrProv, 4)
        AddErrorProvider1(NOP6, ErrProv, 5)
        AddErrorProvider1(NOP7, ErrProv, 6)
        AddErrorProvider1(NOP8, ErrProv, 7)
        AddErrorProvider1(NOP9, ErrProv, 8)
        AddErrorProvider1(NOP10, ErrProv, 9)
        AddErrorProvider1(NOP11, ErrProv, 10)
        AddErrorProvider1(NOP12, ErrProv, 11)
        AddErrorProvider1(NOP13, ErrProv, 12)
        AddErrorProvider1(NOP14, ErrProv, 13)
        AddErrorProvider1(NOP15, ErrProv, 14)
        AddErrorProvider1(NOP16, ErrProv, 15)
        AddErrorProvider1(NOP17, ErrProv, 16)
        AddErrorProvider1(NOP18, ErrProv, 17)
        AddErrorProvider1(NOP19, ErrProv, 18)
        AddErrorProvider1(NOP20, ErrProv, 19)
        AddErrorProvider1(NOP21, ErrProv, 20)
        AddErrorProvider1(NOP22, ErrProv, 21)
        AddErrorProvider1(NOP23, ErrProv, 22)
        AddErrorProvider1(NOP24, ErrProv, 23)

        'Component's Error Provider
        AddErrorProvider1(txtAmoRec1, CompErrProv, 0)
        ' The txtAmoRec boxes use CompErrProv rather than ErrProv. Their slot numbers restart at 0
        ' and can repeat the NOP slot numbers without meeting them, because each provider keeps
        ' its own set.
        AddErrorProvider1(txtAmoRec2, CompErrProv, 1)
        AddErrorProvider1(txtAmoRec3, CompErrProv, 2)
        AddErrorProvider1(txtAmoRec4, CompErrProv, 3)
        AddErrorProvider1(txtAmoRec5, CompErrProv, 4)
        AddErrorProvider1(txtAmoRec6, CompErrProv, 5)
        AddErrorProvider1(txtAmoRec7, CompErrProv, 6)
        AddErrorProvider1(txtAmoRec8, CompErrProv, 7)
        AddErrorProvider1(txtAmoRec9, CompErrProv, 8)
        AddErrorProvider1(txtAmoRec10, CompErrProv, 9)
        AddErrorProvider1(txtAmoRec11, CompErrProv, 10)
        AddErrorProvider1(txtAmoRec12, CompErrProv, 11)
        AddErrorProvider1(txtAmoRec13, CompErrProv, 12)
        AddErrorProvider1(txtAmoRec14, CompErrProv, 13)
        AddErrorProvider1(txtAmoRec15, CompErrProv, 14)
        AddErrorProvider1(txtAmoRec16, CompErrProv, 15)
        AddErrorProvider1(txtAmoRec17, CompErrProv, 16)
        AddErrorProvider1(txtAmoRec18, CompErrProv, 17)
        AddErrorProvider1(txtAmoRec19, CompErrProv, 18)
        AddErrorProvider1(txtAmoRec20, CompErrProv, 19)
        AddErrorProvider1(txtAmoRec21, CompErrProv, 20)
        AddErrorProvider1(txtAmoRec22, CompErrProv, 21)
        AddErrorProvider1(txtAmoRec23, CompErrProv, 22)
        ' Row 24 takes slot 23, the last pairing. The same upper bound of 24 rows appears in
        ' DropDownEnableDisable below.
        AddErrorProvider1(txtAmoRec24, CompErrProv, 23)
    End Sub
    ''' <summary>
    ''' The button handler adds no logic of its own. Whatever checking and storing happens on save
    ''' is left to SaveData.
    ''' </summary>
    Private Sub SaveBtn_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        SaveData()
    End Sub
    ''' <summary>
    ''' Brings one row's years and amount boxes in line with that row's facility drop-down. The
    ''' counter picks the row from 1 to 24. SelectedIndex 0 disables both boxes, and any other index
    ''' enables them. Unlike the SelectedIndexChanged handlers below, it leaves the text in those
    ''' boxes as it is, does not touch the asset-cost or rent-paid boxes, and does not call any
    ''' txtSalary handler.
    ''' </summary>
    Private Sub DropDownEnableDisable(ByVal counter As Integer)
        ' Each row is tested with its own If rather than ElseIf or Select Case, so all 24
        ' comparisons run on every call, but at most one can match. A counter of 0, 25 or any
        ' other value outside 1 to 24 changes nothing. Example: counter 3, with
        ' ddFacilityProvided3 at index 2, enables txtNoOfYears3 and txtAmoRec3.
        If counter = 1 Then
            ' Only index 0, the first list entry, disables the row. A drop-down with no selection
            ' reports SelectedIndex -1, which takes the Else branch and enables the boxes.
            If ddFacilityProvided1.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears1, "Disabled")
                EnableDisableControl(txtAmoRec1, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears1, "Enabled")
                EnableDisableControl(txtAmoRec1, "Enabled")
            End If
        End If
        If counter = 2 Then
            If ddFacilityProvided2.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears2, "Disabled")
                EnableDisableControl(txtAmoRec2, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
            End If
        End If
        If counter = 3 Then
            If ddFacilityProvided3.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears3, "Disabled")
                EnableDisableControl(txtAmoRec3, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
            End If
        End If
        If counter = 4 Then
            If ddFacilityProvided4.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears4, "Disabled")
                EnableDisableControl(txtAmoRec4, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
            End If
        End If
        If counter = 5 Then
            If ddFacilityProvided5.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears5, "Disabled")
                EnableDisableControl(txtAmoRec5, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
            End If
        End If
        If counter = 6 Then
            If ddFacilityProvided6.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears6, "Disabled")
                EnableDisableControl(txtAmoRec6, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
            End If
        End If
        If counter = 7 Then
            If ddFacilityProvided7.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears7, "Disabled")
                EnableDisableControl(txtAmoRec7, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
            End If
        End If
        If counter = 8 Then
            If ddFacilityProvided8.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears8, "Disabled")
                EnableDisableControl(txtAmoRec8, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
            End If
        End If
        If counter = 9 Then
            If ddFacilityProvided9.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears9, "Disabled")
                EnableDisableControl(txtAmoRec9, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
            End If
        End If
        ' Rows 10 to 24 follow the same shape, with only the suffix on the three control names
        ' changing. A row copied here needs all three names updated together, or it will test one
        ' row's drop-down while switching another row's boxes.
        If counter = 10 Then
            If ddFacilityProvided10.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears10, "Disabled")
                EnableDisableControl(txtAmoRec10, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
            End If
        End If
        If counter = 11 Then
            If ddFacilityProvided11.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears11, "Disabled")
                EnableDisableControl(txtAmoRec11, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
            End If
        End If
        If counter = 12 Then
            If ddFacilityProvided12.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears12, "Disabled")
                EnableDisableControl(txtAmoRec12, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears12, "Enabled")
                EnableDisableControl(txtAmoRec12, "Enabled")
            End If
        End If
        If counter = 13 Then
            If ddFacilityProvided13.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears13, "Disabled")
                EnableDisableControl(txtAmoRec13, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears13, "Enabled")
                EnableDisableControl(txtAmoRec13, "Enabled")
            End If
        End If
        If counter = 14 Then
            If ddFacilityProvided14.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears14, "Disabled")
                EnableDisableControl(txtAmoRec14, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears14, "Enabled")
                EnableDisableControl(txtAmoRec14, "Enabled")
            End If
        End If
        If counter = 15 Then
            If ddFacilityProvided15.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears15, "Disabled")
                EnableDisableControl(txtAmoRec15, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears15, "Enabled")
                EnableDisableControl(txtAmoRec15, "Enabled")
            End If
        End If
        If counter = 16 Then
            If ddFacilityProvided16.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears16, "Disabled")
                EnableDisableControl(txtAmoRec16, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears16, "Enabled")
                EnableDisableControl(txtAmoRec16, "Enabled")
            End If
        End If
        If counter = 17 Then
            If ddFacilityProvided17.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears17, "Disabled")
                EnableDisableControl(txtAmoRec17, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears17, "Enabled")
                EnableDisableControl(txtAmoRec17, "Enabled")
            End If
        End If
        If counter = 18 Then
            If ddFacilityProvided18.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears18, "Disabled")
                EnableDisableControl(txtAmoRec18, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears18, "Enabled")
                EnableDisableControl(txtAmoRec18, "Enabled")
            End If
        End If
        If counter = 19 Then
            If ddFacilityProvided19.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears19, "Disabled")
                EnableDisableControl(txtAmoRec19, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears19, "Enabled")
                EnableDisableControl(txtAmoRec19, "Enabled")
            End If
        End If
        If counter = 20 Then
            If ddFacilityProvided20.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears20, "Disabled")
                EnableDisableControl(txtAmoRec20, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears20, "Enabled")
                EnableDisableControl(txtAmoRec20, "Enabled")
            End If
        End If
        If counter = 21 Then
            If ddFacilityProvided21.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears21, "Disabled")
                EnableDisableControl(txtAmoRec21, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears21, "Enabled")
                EnableDisableControl(txtAmoRec21, "Enabled")
            End If
        End If
        If counter = 22 Then
            If ddFacilityProvided22.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears22, "Disabled")
                EnableDisableControl(txtAmoRec22, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears22, "Enabled")
                EnableDisableControl(txtAmoRec22, "Enabled")
            End If
        End If
        If counter = 23 Then
            If ddFacilityProvided23.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears23, "Disabled")
                EnableDisableControl(txtAmoRec23, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears23, "Enabled")
                EnableDisableControl(txtAmoRec23, "Enabled")
            End If
        End If
        ' Row 24 is the last row this method handles, matching the 24 error-provider slots set up
        ' in the Shown handler.
        If counter = 24 Then
            If ddFacilityProvided24.SelectedIndex = 0 Then
                EnableDisableControl(txtNoOfYears24, "Disabled")
                EnableDisableControl(txtAmoRec24, "Disabled")
            Else
                EnableDisableControl(txtNoOfYears24, "Enabled")
                EnableDisableControl(txtAmoRec24, "Enabled")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Row 1's handler does the most work. Index 0 disables all four of the row's input boxes and
    ''' writes "0" into each of them. Any other index re-enables the years, amount and asset-cost
    ''' boxes. Then it reruns txtSalary1_TextChanged, so that whatever that handler derives from row
    ''' 1 is worked out again from the new state.
    ''' </summary>
    Private Sub ddFacilityProvided1_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided1.SelectedIndexChanged
        If ddFacilityProvided1.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
            EnableDisableControl(txtAssetCostEmployer1, "Disabled")
            EnableDisableControl(txtRentPaid1, "Disabled")

            ' The resets come after the disables and before the txtSalary call, so that call sees
            ' zeros. Example: years "5" and amount "12000" both become "0", as do the asset cost
            ' and rent paid.
            txtNoOfYears1.Text = "0"
            txtAmoRec1.Text = "0"
            txtAssetCostEmployer1.Text = "0"
            txtRentPaid1.Text = "0"
        Else
            ' Each non-zero index takes this branch. txtRentPaid1 is not enabled here, so this
            ' handler never turns it back on, and the values already in the three reopened boxes
            ' are kept.
            EnableDisableControl(txtNoOfYears1, "Enabled")
            EnableDisableControl(txtAmoRec1, "Enabled")
            EnableDisableControl(txtAssetCostEmployer1, "Enabled")
        End If
        ' Called last, so it runs against the row after the enable and reset steps. The
        ' drop-down's own sender and PositionChangedEventArgs are passed straight through, even
        ' though no text actually changed.
        txtSalary1_TextChanged(sender, e)

    End Sub
    ''' <summary>
    ''' Same flow as row 1, except that index 0 resets only the years and amount boxes to "0".
    ''' txtAssetCostEmployer2 and txtRentPaid2 are disabled with their text kept, so any figure
    ''' already typed there is still in place when txtSalary2_TextChanged runs.
    ''' </summary>
    Private Sub ddFacilityProvided2_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided2.SelectedIndexChanged
        If ddFacilityProvided2.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            EnableDisableControl(txtAssetCostEmployer2, "Disabled")
            EnableDisableControl(txtRentPaid2, "Disabled")

            ' Only these two boxes are zeroed for rows 2 to 17. A maintainer matching the rows to
            ' row 1 would need the two further assignments that row 1 has.
            txtNoOfYears2.Text = "0"
            txtAmoRec2.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears2, "Enabled")
            EnableDisableControl(txtAmoRec2, "Enabled")
            EnableDisableControl(txtAssetCostEmployer2, "Enabled")
        End If
        ' Row 2's recalculation runs after every selection change, whether the row has just been
        ' closed or opened.
        txtSalary2_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Worked case for row 3 at index 0: with txtNoOfYears3 "4", txtAmoRec3 "800" and
    ''' txtAssetCostEmployer3 "50000", the first two become "0". The asset cost stays "50000" in a
    ''' disabled box and is still present when txtSalary3_TextChanged is called.
    ''' </summary>
    Private Sub ddFacilityProvided3_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided3.SelectedIndexChanged
        If ddFacilityProvided3.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
            EnableDisableControl(txtAssetCostEmployer3, "Disabled")
            EnableDisableControl(txtRentPaid3, "Disabled")

            txtNoOfYears3.Text = "0"
            txtAmoRec3.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears3, "Enabled")
            EnableDisableControl(txtAmoRec3, "Enabled")
            EnableDisableControl(txtAssetCostEmployer3, "Enabled")
        End If

        ' txtSalary3_TextChanged is called directly as a method, so it runs even though no text in
        ' row 3 changed.
        txtSalary3_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' In row 4, each box that index 0 disables is re-enabled by any other index, except
    ''' txtRentPaid4. This handler can only disable that box, never enable it.
    ''' </summary>
    Private Sub ddFacilityProvided4_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided4.SelectedIndexChanged
        If ddFacilityProvided4.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
            EnableDisableControl(txtAssetCostEmployer4, "Disabled")
            EnableDisableControl(txtRentPaid4, "Disabled")

            txtNoOfYears4.Text = "0"
            txtAmoRec4.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears4, "Enabled")
            EnableDisableControl(txtAmoRec4, "Enabled")
            EnableDisableControl(txtAssetCostEmployer4, "Enabled")
        End If
        txtSalary4_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 5 tells apart only "first entry" and "anything else". Indexes 1, 2 and higher all reach
    ''' the Else branch, so adding entries to ddFacilityProvided5 does not change what this handler
    ''' does.
    ''' </summary>
    Private Sub ddFacilityProvided5_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided5.SelectedIndexChanged
        If ddFacilityProvided5.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
            EnableDisableControl(txtAssetCostEmployer5, "Disabled")
            EnableDisableControl(txtRentPaid5, "Disabled")

            txtNoOfYears5.Text = "0"
            txtAmoRec5.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears5, "Enabled")
            EnableDisableControl(txtAmoRec5, "Enabled")
            EnableDisableControl(txtAssetCostEmployer5, "Enabled")
        End If
        txtSalary5_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Each handler is wired by its Handles clause to exactly one drop-down and touches only that
    ''' row's suffixed controls. Changing row 6 therefore leaves the other rows' boxes and values
    ''' alone.
    ''' </summary>
    Private Sub ddFacilityProvided6_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided6.SelectedIndexChanged
        If ddFacilityProvided6.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
            EnableDisableControl(txtAssetCostEmployer6, "Disabled")
            EnableDisableControl(txtRentPaid6, "Disabled")

            txtNoOfYears6.Text = "0"
            txtAmoRec6.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears6, "Enabled")
            EnableDisableControl(txtAmoRec6, "Enabled")
            EnableDisableControl(txtAssetCostEmployer6, "Enabled")
        End If
        txtSalary6_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Switching ddFacilityProvided7 from index 2 to 0 and back to 2 reopens txtNoOfYears7 and
    ''' txtAmoRec7, but they now hold "0", so their earlier entries are gone. txtAssetCostEmployer7
    ''' reopens with its old text, and this handler does not re-enable txtRentPaid7.
    ''' </summary>
    Private Sub ddFacilityProvided7_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided7.SelectedIndexChanged
        If ddFacilityProvided7.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
            EnableDisableControl(txtAssetCostEmployer7, "Disabled")
            EnableDisableControl(txtRentPaid7, "Disabled")

            txtNoOfYears7.Text = "0"
            txtAmoRec7.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears7, "Enabled")
            EnableDisableControl(txtAmoRec7, "Enabled")
            EnableDisableControl(txtAssetCostEmployer7, "Enabled")
        End If
        txtSalary7_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 8 follows the same order as the rows above: disable, reset two boxes, re-enable on a
    ''' non-zero index, then call txtSalary8_TextChanged. Keeping the txtSalary call after the
    ''' branch means it always sees the row's final state.
    ''' </summary>
    Private Sub ddFacilityProvided8_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided8.SelectedIndexChanged
        If ddFacilityProvided8.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
            EnableDisableControl(txtAssetCostEmployer8, "Disabled")
            EnableDisableControl(txtRentPaid8, "Disabled")

            txtNoOfYears8.Text = "0"
            txtAmoRec8.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears8, "Enabled")
            EnableDisableControl(txtAmoRec8, "Enabled")
            EnableDisableControl(txtAssetCostEmployer8, "Enabled")
        End If
        txtSalary8_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' For row 9, the enabled state depends only on the index at the moment the event fires. The
    ''' handler keeps no record of the previous selection, so going from 1 to 3 re-enables boxes
    ''' that are already enabled, which leaves them as they were.
    ''' </summary>
    Private Sub ddFacilityProvided9_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided9.SelectedIndexChanged
        If ddFacilityProvided9.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
            EnableDisableControl(txtAssetCostEmployer9, "Disabled")
            EnableDisableControl(txtRentPaid9, "Disabled")

            txtNoOfYears9.Text = "0"
            txtAmoRec9.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears9, "Enabled")
            EnableDisableControl(txtAmoRec9, "Enabled")
            EnableDisableControl(txtAssetCostEmployer9, "Enabled")
        End If
        txtSalary9_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 10's handler and DropDownEnableDisable(10) agree on the years and amount boxes. Only
    ''' this handler also switches txtAssetCostEmployer10 and txtRentPaid10, writes "0" values, and
    ''' calls txtSalary10_TextChanged.
    ''' </summary>
    Private Sub ddFacilityProvided10_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided10.SelectedIndexChanged
        If ddFacilityProvided10.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
            EnableDisableControl(txtAssetCostEmployer10, "Disabled")
            EnableDisableControl(txtRentPaid10, "Disabled")

            txtNoOfYears10.Text = "0"
            txtAmoRec10.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears10, "Enabled")
            EnableDisableControl(txtAmoRec10, "Enabled")
            EnableDisableControl(txtAssetCostEmployer10, "Enabled")
        End If
        txtSalary10_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Under index 0, row 11 gets two "0" values (years and amount), while asset cost and rent paid
    ''' keep their text and are only locked against editing.
    ''' </summary>
    Private Sub ddFacilityProvided11_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided11.SelectedIndexChanged
        If ddFacilityProvided11.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
            EnableDisableControl(txtAssetCostEmployer11, "Disabled")
            EnableDisableControl(txtRentPaid11, "Disabled")

            txtNoOfYears11.Text = "0"
            txtAmoRec11.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears11, "Enabled")
            EnableDisableControl(txtAmoRec11, "Enabled")
            EnableDisableControl(txtAssetCostEmployer11, "Enabled")
        End If
        txtSalary11_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 12's handler calls txtSalary12_TextChanged once, at the end. Because the reset lines run
    ''' inside this handler, that call sees the zeroed years and amount together, rather than seeing
    ''' one before the other.
    ''' </summary>
    Private Sub ddFacilityProvided12_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided12.SelectedIndexChanged
        If ddFacilityProvided12.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
            EnableDisableControl(txtAssetCostEmployer12, "Disabled")
            EnableDisableControl(txtRentPaid12, "Disabled")

            txtNoOfYears12.Text = "0"
            txtAmoRec12.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears12, "Enabled")
            EnableDisableControl(txtAmoRec12, "Enabled")
            EnableDisableControl(txtAssetCostEmployer12, "Enabled")
        End If
        txtSalary12_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 13 repeats the shared rule: the first entry locks the years, amount, asset-cost and
    ''' rent-paid boxes, and any other entry unlocks every one except rent paid.
    ''' </summary>
    Private Sub ddFacilityProvided13_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided13.SelectedIndexChanged
        If ddFacilityProvided13.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears13, "Disabled")
            EnableDisableControl(txtAmoRec13, "Disabled")
            EnableDisableControl(txtAssetCostEmployer13, "Disabled")
            EnableDisableControl(txtRentPaid13, "Disabled")

            txtNoOfYears13.Text = "0"
            txtAmoRec13.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears13, "Enabled")
            EnableDisableControl(txtAmoRec13, "Enabled")
            EnableDisableControl(txtAssetCostEmployer13, "Enabled")
        End If
        txtSalary13_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' For row 14, a cleared selection (SelectedIndex -1) counts as a chosen facility. It enables
    ''' the three boxes and keeps their contents.
    ''' </summary>
    Private Sub ddFacilityProvided14_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided14.SelectedIndexChanged
        If ddFacilityProvided14.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears14, "Disabled")
            EnableDisableControl(txtAmoRec14, "Disabled")
            EnableDisableControl(txtAssetCostEmployer14, "Disabled")
            EnableDisableControl(txtRentPaid14, "Disabled")

            txtNoOfYears14.Text = "0"
            txtAmoRec14.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears14, "Enabled")
            EnableDisableControl(txtAmoRec14, "Enabled")
            EnableDisableControl(txtAssetCostEmployer14, "Enabled")
        End If
        txtSalary14_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 15's "0" values are plain strings written to Text. Anything that reads txtNoOfYears15 or
    ''' txtAmoRec15 afterwards sees the text "0", not an empty box.
    ''' </summary>
    Private Sub ddFacilityProvided15_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided15.SelectedIndexChanged
        If ddFacilityProvided15.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears15, "Disabled")
            EnableDisableControl(txtAmoRec15, "Disabled")
            EnableDisableControl(txtAssetCostEmployer15, "Disabled")
            EnableDisableControl(txtRentPaid15, "Disabled")

            txtNoOfYears15.Text = "0"
            txtAmoRec15.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears15, "Enabled")
            EnableDisableControl(txtAmoRec15, "Enabled")
            EnableDisableControl(txtAssetCostEmployer15, "Enabled")
        End If
        txtSalary15_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 16 passes its drop-down's sender and event arguments on to txtSalary16_TextChanged. Code
    ''' in that handler that looks at the sender would see the drop-down rather than a text box.
    ''' </summary>
    Private Sub ddFacilityProvided16_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided16.SelectedIndexChanged
        If ddFacilityProvided16.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears16, "Disabled")
            EnableDisableControl(txtAmoRec16, "Disabled")
            EnableDisableControl(txtAssetCostEmployer16, "Disabled")
            EnableDisableControl(txtRentPaid16, "Disabled")

            txtNoOfYears16.Text = "0"
            txtAmoRec16.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears16, "Enabled")
            EnableDisableControl(txtAmoRec16, "Enabled")
            EnableDisableControl(txtAssetCostEmployer16, "Enabled")
        End If
        txtSalary16_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 17, the last row with a SelectedIndexChanged handler here, applies the same rules. Index
    ''' 0 disables four boxes and zeroes years and amount, any other index enables three boxes, and
    ''' txtSalary17_TextChanged is then called.
    ''' </summary>
    Private Sub ddFacilityProvided17_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided17.SelectedIndexChanged
        If ddFacilityProvided17.SelectedIndex = 0 Then
            EnableDisableControl(txtNoOfYears17, "Disabled")
            EnableDisableControl(txtAmoRec17, "Disabled")
            EnableDisableControl(txtAssetCostEmployer17, "Disabled")
            EnableDisableControl(txtRentPaid17, "Disabled")

            txtNoOfYears17.Text = "0"
            txtAmoRec17.Text = "0"
        Else
            EnableDisableControl(txtNoOfYears17, "Enabled")
            EnableDisableControl(txtAmoRec17, "Enabled")
            EnableDisableControl(txtAssetCostEmployer17, "Enabled")
        End If
        ' Runs after both branches, so row 17 is recalculated whether it was just locked or
        ' unlocked.
        txtSalary17_TextChanged(sender, e)
    End Sub
End Class
