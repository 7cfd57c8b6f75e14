' Drives the per-row state of a 24-row grid of inputs. Each row has a ddFacilityProvided
' drop-down, a txtSalary box, a txtAmoRec box and a NOP box. When the form is shown, each NOP box
' is registered with ErrProv and each txtAmoRec box with CompErrProv, at a zero-based slot equal
' to the row number minus one. For drop-downs 1 to 5, a selection change (once IsFormLoaded is
' True) calls DropDownEnableDisable with that row number, which enables, disables or resets the
' row's three inputs from the selected index, and then calls that row's txtSalary TextChanged
' handler directly. The handlers for rows 1 and 2 also set the NOP box's Tag to "Mandatory" or
' empty, and row 1 clears all errors first; the Save button hands off to SaveData.
Partial Public Class frmAnyOtherPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs on the Shown event, after the controls exist, and registers 48 controls in two groups
    ''' of 24. The NOP boxes go to ErrProv and the txtAmoRec boxes go to CompErrProv. Both groups
    ''' use the same slot scheme, so row N sits at slot N-1 in each provider. Any row added to the
    ''' grid needs a call in each group with the next slot number, or its controls will not be
    ''' registered with either provider.
    ''' </summary>
    Private Sub frmOtherPerquisite_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        ''Notional Amount
        AddErrorProvider1(NOP1, ErrProv, 0)
        ' Slot numbers are zero-based and run in step with the control suffix. For example, NOP2
        ' takes slot 1 and NOP24 takes slot 23, the last of 24 slots from 0 to 23.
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


        ' Reimbursed
        AddErrorProvider1(txtAmoRec1, CompErrProv, 0)
        ' The txtAmoRec boxes use a separate provider, CompErrProv, with the same slot scheme:
        ' txtAmoRec1 at 0 through txtAmoRec24 at 23. So row 5's NOP box and its txtAmoRec box both
        ' sit at slot 4, but in different providers.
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
        AddErrorProvider1(txtAmoRec24, CompErrProv, 23)

    End Sub
#Region "Controls Events"


    ''' <summary>
    ''' The Save button does no work of its own and passes the click straight to SaveData. Any check
    ''' or conversion before saving has to live in SaveData or in code it calls.
    ''' </summary>
    Private Sub SaveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveData()
    End Sub
#End Region

#Region "Procedure"

    ''' <summary>
    ''' Sets the enabled state of one row's txtSalary, txtAmoRec and NOP controls from the
    ''' SelectedIndex of that row's ddFacilityProvided. It does this by passing the string "Enabled"
    ''' or "Disabled" to EnableDisableControl, so those exact strings must match what
    ''' EnableDisableControl expects. The rows are handled by 24 separate If blocks that test
    ''' counter, and at most one of them matches a given call. A counter outside 1 to 24, such as 0
    ''' or 25, matches no block and changes nothing. Each block applies the same three-way rule to
    ''' its own row's controls, so a change to the rule has to be repeated in all 24 blocks.
    ''' </summary>
    Private Sub DropDownEnableDisable(ByVal counter As Integer)

        'Controls Disable and Enable on the basis drop down
        If counter = 1 Then

            ' Case 1 of 3: index 0 turns off all three inputs in the row. It is the only case that
            ' also overwrites their contents.
            If ddFacilityProvided1.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary1, "Disabled")
                EnableDisableControl(txtAmoRec1, "Disabled")
                EnableDisableControl(NOP1, "Disabled")
                ' The amount boxes are reset to the text "0" rather than emptied, while the NOP
                ' box is set to an empty string. So after index 0 is chosen, row 1 holds "0", "0"
                ' and "" whatever was typed before.
                txtSalary1.Text = "0"
                txtAmoRec1.Text = "0"
                NOP1.Text = ""
            Else
                ' Case 2 of 3: index 2 is the only value that enables the NOP box. The txtSalary
                ' and txtAmoRec boxes are enabled as well, and no text in the row is changed.
                If ddFacilityProvided1.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary1, "Enabled")
                    EnableDisableControl(txtAmoRec1, "Enabled")
                    EnableDisableControl(NOP1, "Enabled")
                Else
                    ' Case 3 of 3 covers every other index, including -1 for no selection, 1, 3
                    ' and anything from 4 up. The amount boxes are enabled and the NOP box is
                    ' disabled, but its text is not cleared. For example, switching row 1 from
                    ' index 2 to index 3 disables NOP1 and keeps whatever was typed in it.
                    EnableDisableControl(txtSalary1, "Enabled")
                    EnableDisableControl(txtAmoRec1, "Enabled")
                    EnableDisableControl(NOP1, "Disabled")
                End If
            End If

        End If

        ' Row 2 applies the same three-way rule to ddFacilityProvided2, txtSalary2, txtAmoRec2 and
        ' NOP2. For example, index 0 leaves txtSalary2 and txtAmoRec2 at "0" and NOP2 empty, all
        ' three disabled.
        If counter = 2 Then

            If ddFacilityProvided2.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary2, "Disabled")
                EnableDisableControl(txtAmoRec2, "Disabled")
                EnableDisableControl(NOP2, "Disabled")
                txtSalary2.Text = "0"
                txtAmoRec2.Text = "0"
                NOP2.Text = ""
            Else
                If ddFacilityProvided2.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary2, "Enabled")
                    EnableDisableControl(txtAmoRec2, "Enabled")
                    EnableDisableControl(NOP2, "Enabled")
                Else
                    EnableDisableControl(txtSalary2, "Enabled")
                    EnableDisableControl(txtAmoRec2, "Enabled")
                    EnableDisableControl(NOP2, "Disabled")

                End If
            End If

        End If

        ' Row 3 follows the same rule. As an example, with ddFacilityProvided3 at index 1,
        ' txtSalary3 and txtAmoRec3 are enabled and NOP3 is disabled with its text kept.
        If counter = 3 Then

            If ddFacilityProvided3.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary3, "Disabled")
                EnableDisableControl(txtAmoRec3, "Disabled")
                EnableDisableControl(NOP3, "Disabled")
                txtSalary3.Text = "0"
                txtAmoRec3.Text = "0"
                NOP3.Text = ""
            Else
                If ddFacilityProvided3.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary3, "Enabled")
                    EnableDisableControl(txtAmoRec3, "Enabled")
                    EnableDisableControl(NOP3, "Enabled")
                Else
                    EnableDisableControl(txtSalary3, "Enabled")
                    EnableDisableControl(txtAmoRec3, "Enabled")
                    EnableDisableControl(NOP3, "Disabled")
                End If
            End If

        End If

        If counter = 4 Then

            If ddFacilityProvided4.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary4, "Disabled")
                EnableDisableControl(txtAmoRec4, "Disabled")
                EnableDisableControl(NOP4, "Disabled")
                txtSalary4.Text = "0"
                txtAmoRec4.Text = "0"
                NOP4.Text = ""
            Else
                If ddFacilityProvided4.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary4, "Enabled")
                    EnableDisableControl(txtAmoRec4, "Enabled")
                    EnableDisableControl(NOP4, "Enabled")
                Else
                    EnableDisableControl(txtSalary4, "Enabled")
                    EnableDisableControl(txtAmoRec4, "Enabled")
                    EnableDisableControl(NOP4, "Disabled")
                End If
            End If

        End If

        If counter = 5 Then

            If ddFacilityProvided5.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary5, "Disabled")
                EnableDisableControl(txtAmoRec5, "Disabled")
                EnableDisableControl(NOP5, "Disabled")
                txtSalary5.Text = "0"
                txtAmoRec5.Text = "0"
                NOP5.Text = ""
            Else
                If ddFacilityProvided5.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary5, "Enabled")
                    EnableDisableControl(txtAmoRec5, "Enabled")
                    EnableDisableControl(NOP5, "Enabled")
                Else
                    EnableDisableControl(txtSalary5, "Enabled")
                    EnableDisableControl(txtAmoRec5, "Enabled")
                    EnableDisableControl(NOP5, "Disabled")
                End If
            End If

        End If

        ' Row 6 uses the same three branches with the suffix-6 controls. Its nested If closes
        ' directly into the outer End If, which does not change the behaviour.
        If counter = 6 Then

            If ddFacilityProvided6.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary6, "Disabled")
                EnableDisableControl(txtAmoRec6, "Disabled")
                EnableDisableControl(NOP6, "Disabled")
                txtSalary6.Text = "0"
                txtAmoRec6.Text = "0"
                NOP6.Text = ""
            Else
                If ddFacilityProvided6.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary6, "Enabled")
                    EnableDisableControl(txtAmoRec6, "Enabled")
                    EnableDisableControl(NOP6, "Enabled")
                Else
                    EnableDisableControl(txtSalary6, "Enabled")
                    EnableDisableControl(txtAmoRec6, "Enabled")
                    EnableDisableControl(NOP6, "Disabled")
                End If
            End If
        End If

        If counter = 7 Then

            If ddFacilityProvided7.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary7, "Disabled")
                EnableDisableControl(txtAmoRec7, "Disabled")
                EnableDisableControl(NOP7, "Disabled")
                txtSalary7.Text = "0"
                txtAmoRec7.Text = "0"
                NOP7.Text = ""
            Else
                If ddFacilityProvided7.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary7, "Enabled")
                    EnableDisableControl(txtAmoRec7, "Enabled")
                    EnableDisableControl(NOP7, "Enabled")
                Else
                    EnableDisableControl(txtSalary7, "Enabled")
                    EnableDisableControl(txtAmoRec7, "Enabled")
                    EnableDisableControl(NOP7, "Disabled")
                End If
            End If

        End If

        If counter = 8 Then

            If ddFacilityProvided8.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary8, "Disabled")
                EnableDisableControl(txtAmoRec8, "Disabled")
                EnableDisableControl(NOP8, "Disabled")
                txtSalary8.Text = "0"
                txtAmoRec8.Text = "0"
                NOP8.Text = ""
            Else
                If ddFacilityProvided8.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary8, "Enabled")
                    EnableDisableControl(txtAmoRec8, "Enabled")
                    EnableDisableControl(NOP8, "Enabled")
                Else
                    EnableDisableControl(txtSalary8, "Enabled")
                    EnableDisableControl(txtAmoRec8, "Enabled")
                    EnableDisableControl(NOP8, "Disabled")
                End If
            End If

        End If

        If counter = 9 Then

            If ddFacilityProvided9.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary9, "Disabled")
                EnableDisableControl(txtAmoRec9, "Disabled")
                EnableDisableControl(NOP9, "Disabled")
                txtSalary9.Text = "0"
                txtAmoRec9.Text = "0"
                NOP9.Text = ""
            Else
                If ddFacilityProvided9.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary9, "Enabled")
                    EnableDisableControl(txtAmoRec9, "Enabled")
                    EnableDisableControl(NOP9, "Enabled")
                Else
                    EnableDisableControl(txtSalary9, "Enabled")
                    EnableDisableControl(txtAmoRec9, "Enabled")
                    EnableDisableControl(NOP9, "Disabled")
                End If
            End If

        End If

        ' Row 10: with ddFacilityProvided10 at index 2, all three of txtSalary10, txtAmoRec10 and
        ' NOP10 are passed "Enabled".
        If counter = 10 Then

            If ddFacilityProvided10.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary10, "Disabled")
                EnableDisableControl(txtAmoRec10, "Disabled")
                EnableDisableControl(NOP10, "Disabled")
                txtSalary10.Text = "0"
                txtAmoRec10.Text = "0"
                NOP10.Text = ""
            Else
                If ddFacilityProvided10.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary10, "Enabled")
                    EnableDisableControl(txtAmoRec10, "Enabled")
                    EnableDisableControl(NOP10, "Enabled")
                Else
                    EnableDisableControl(txtSalary10, "Enabled")
                    EnableDisableControl(txtAmoRec10, "Enabled")
                    EnableDisableControl(NOP10, "Disabled")
                End If
            End If

        End If

        If counter = 11 Then

            If ddFacilityProvided11.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary11, "Disabled")
                EnableDisableControl(txtAmoRec11, "Disabled")
                EnableDisableControl(NOP11, "Disabled")
                txtSalary11.Text = "0"
                txtAmoRec11.Text = "0"
                NOP11.Text = ""
            Else
                If ddFacilityProvided11.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary11, "Enabled")
                    EnableDisableControl(txtAmoRec11, "Enabled")
                    EnableDisableControl(NOP11, "Enabled")
                Else
                    EnableDisableControl(txtSalary11, "Enabled")
                    EnableDisableControl(txtAmoRec11, "Enabled")
                    EnableDisableControl(NOP11, "Disabled")
                End If
            End If

        End If

        If counter = 12 Then

            If ddFacilityProvided12.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary12, "Disabled")
                EnableDisableControl(txtAmoRec12, "Disabled")
                EnableDisableControl(NOP12, "Disabled")
                txtSalary12.Text = "0"
                txtAmoRec12.Text = "0"
                NOP12.Text = ""
            Else
                If ddFacilityProvided12.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary12, "Enabled")
                    EnableDisableControl(txtAmoRec12, "Enabled")
                    EnableDisableControl(NOP12, "Enabled")
                Else
                    EnableDisableControl(txtSalary12, "Enabled")
                    EnableDisableControl(txtAmoRec12, "Enabled")
                    EnableDisableControl(NOP12, "Disabled")
                End If
            End If

        End If

        If counter = 13 Then

            If ddFacilityProvided13.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary13, "Disabled")
                EnableDisableControl(txtAmoRec13, "Disabled")
                EnableDisableControl(NOP13, "Disabled")
                txtSalary13.Text = "0"
                txtAmoRec13.Text = "0"
                NOP13.Text = ""
            Else
                If ddFacilityProvided13.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary13, "Enabled")
                    EnableDisableControl(txtAmoRec13, "Enabled")
                    EnableDisableControl(NOP13, "Enabled")
                Else
                    EnableDisableControl(txtSalary13, "Enabled")
                    EnableDisableControl(txtAmoRec13, "Enabled")
                    EnableDisableControl(NOP13, "Disabled")
                End If
            End If

        End If

        If counter = 14 Then

            If ddFacilityProvided14.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary14, "Disabled")
                EnableDisableControl(txtAmoRec14, "Disabled")
                EnableDisableControl(NOP14, "Disabled")
                txtSalary14.Text = "0"
                txtAmoRec14.Text = "0"
                NOP14.Text = ""
            Else
                If ddFacilityProvided14.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary14, "Enabled")
                    EnableDisableControl(txtAmoRec14, "Enabled")
                    EnableDisableControl(NOP14, "Enabled")
                Else
                    EnableDisableControl(txtSalary14, "Enabled")
                    EnableDisableControl(txtAmoRec14, "Enabled")
                    EnableDisableControl(NOP14, "Disabled")
                End If
            End If

        End If

        If counter = 15 Then

            If ddFacilityProvided15.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary15, "Disabled")
                EnableDisableControl(txtAmoRec15, "Disabled")
                EnableDisableControl(NOP15, "Disabled")
                txtSalary15.Text = "0"
                txtAmoRec15.Text = "0"
                NOP15.Text = ""
            Else
                If ddFacilityProvided15.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary15, "Enabled")
                    EnableDisableControl(txtAmoRec15, "Enabled")
                    EnableDisableControl(NOP15, "Enabled")
                Else
                    EnableDisableControl(txtSalary15, "Enabled")
                    EnableDisableControl(txtAmoRec15, "Enabled")
                    EnableDisableControl(NOP15, "Disabled")
                End If
            End If

        End If

        If counter = 16 Then

            If ddFacilityProvided16.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary16, "Disabled")
                EnableDisableControl(txtAmoRec16, "Disabled")
                EnableDisableControl(NOP16, "Disabled")
                txtSalary16.Text = "0"
                txtAmoRec16.Text = "0"
                NOP16.Text = ""
            Else
                If ddFacilityProvided16.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary16, "Enabled")
                    EnableDisableControl(txtAmoRec16, "Enabled")
                    EnableDisableControl(NOP16, "Enabled")
                Else
                    EnableDisableControl(txtSalary16, "Enabled")
                    EnableDisableControl(txtAmoRec16, "Enabled")
                    EnableDisableControl(NOP16, "Disabled")
                End If
            End If

        End If

        If counter = 17 Then

            If ddFacilityProvided17.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary17, "Disabled")
                EnableDisableControl(txtAmoRec17, "Disabled")
                EnableDisableControl(NOP17, "Disabled")
                txtSalary17.Text = "0"
                txtAmoRec17.Text = "0"
                NOP17.Text = ""
            Else
                If ddFacilityProvided17.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary17, "Enabled")
                    EnableDisableControl(txtAmoRec17, "Enabled")
                    EnableDisableControl(NOP17, "Enabled")
                Else
                    EnableDisableControl(txtSalary17, "Enabled")
                    EnableDisableControl(txtAmoRec17, "Enabled")
                    EnableDisableControl(NOP17, "Disabled")
                End If
            End If

        End If

        If counter = 18 Then

            If ddFacilityProvided18.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary18, "Disabled")
                EnableDisableControl(txtAmoRec18, "Disabled")
                EnableDisableControl(NOP18, "Disabled")
                txtSalary18.Text = "0"
                txtAmoRec18.Text = "0"
                NOP18.Text = ""
            Else
                If ddFacilityProvided18.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary18, "Enabled")
                    EnableDisableControl(txtAmoRec18, "Enabled")
                    EnableDisableControl(NOP18, "Enabled")
                Else
                    EnableDisableControl(txtSalary18, "Enabled")
                    EnableDisableControl(txtAmoRec18, "Enabled")
                    EnableDisableControl(NOP18, "Disabled")
                End If
            End If

        End If

        If counter = 19 Then

            If ddFacilityProvided19.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary19, "Disabled")
                EnableDisableControl(txtAmoRec19, "Disabled")
                EnableDisableControl(NOP19, "Disabled")
                txtSalary19.Text = "0"
                txtAmoRec19.Text = "0"
                NOP19.Text = ""
            Else
                If ddFacilityProvided19.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary19, "Enabled")
                    EnableDisableControl(txtAmoRec19, "Enabled")
                    EnableDisableControl(NOP19, "Enabled")
                Else
                    EnableDisableControl(txtSalary19, "Enabled")
                    EnableDisableControl(txtAmoRec19, "Enabled")
                    EnableDisableControl(NOP19, "Disabled")
                End If
            End If

        End If

        ' Row 20 applies the same rule. With no selection (index -1), it falls to the last branch:
        ' txtSalary20 and txtAmoRec20 are enabled and NOP20 is disabled.
        If counter = 20 Then

            If ddFacilityProvided20.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary20, "Disabled")
                EnableDisableControl(txtAmoRec20, "Disabled")
                EnableDisableControl(NOP20, "Disabled")
                txtSalary20.Text = "0"
                txtAmoRec20.Text = "0"
                NOP20.Text = ""
            Else
                If ddFacilityProvided20.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary20, "Enabled")
                    EnableDisableControl(txtAmoRec20, "Enabled")
                    EnableDisableControl(NOP20, "Enabled")
                Else
                    EnableDisableControl(txtSalary20, "Enabled")
                    EnableDisableControl(txtAmoRec20, "Enabled")
                    EnableDisableControl(NOP20, "Disabled")
                End If
            End If

        End If

        If counter = 21 Then

            If ddFacilityProvided21.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary21, "Disabled")
                EnableDisableControl(txtAmoRec21, "Disabled")
                EnableDisableControl(NOP21, "Disabled")
                txtSalary21.Text = "0"
                txtAmoRec21.Text = "0"
                NOP21.Text = ""
            Else
                If ddFacilityProvided21.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary21, "Enabled")
                    EnableDisableControl(txtAmoRec21, "Enabled")
                    EnableDisableControl(NOP21, "Enabled")
                Else
                    EnableDisableControl(txtSalary21, "Enabled")
                    EnableDisableControl(txtAmoRec21, "Enabled")
                    EnableDisableControl(NOP21, "Disabled")
                End If
            End If

        End If

        If counter = 22 Then

            If ddFacilityProvided22.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary22, "Disabled")
                EnableDisableControl(txtAmoRec22, "Disabled")
                EnableDisableControl(NOP22, "Disabled")
                txtSalary22.Text = "0"
                txtAmoRec22.Text = "0"
                NOP22.Text = ""
            Else
                If ddFacilityProvided22.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary22, "Enabled")
                    EnableDisableControl(txtAmoRec22, "Enabled")
                    EnableDisableControl(NOP22, "Enabled")
                Else
                    EnableDisableControl(txtSalary22, "Enabled")
                    EnableDisableControl(txtAmoRec22, "Enabled")
                    EnableDisableControl(NOP22, "Disabled")
                End If
            End If

        End If

        If counter = 23 Then

            If ddFacilityProvided23.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary23, "Disabled")
                EnableDisableControl(txtAmoRec23, "Disabled")
                EnableDisableControl(NOP23, "Disabled")
                txtSalary23.Text = "0"
                txtAmoRec23.Text = "0"
                NOP23.Text = ""
            Else
                If ddFacilityProvided23.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary23, "Enabled")
                    EnableDisableControl(txtAmoRec23, "Enabled")
                    EnableDisableControl(NOP23, "Enabled")
                Else
                    EnableDisableControl(txtSalary23, "Enabled")
                    EnableDisableControl(txtAmoRec23, "Enabled")
                    EnableDisableControl(NOP23, "Disabled")
                End If
            End If

        End If

        ' Row 24 is the highest counter handled, which matches the 24 error-provider slots set up
        ' in the Shown handler. A call for this row only changes suffix-24 controls, and no other
        ' row is touched.
        If counter = 24 Then

            If ddFacilityProvided24.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary24, "Disabled")
                EnableDisableControl(txtAmoRec24, "Disabled")
                EnableDisableControl(NOP24, "Disabled")
                txtSalary24.Text = "0"
                txtAmoRec24.Text = "0"
                NOP24.Text = ""
            Else
                If ddFacilityProvided24.SelectedIndex = 2 Then
                    EnableDisableControl(txtSalary24, "Enabled")
                    EnableDisableControl(txtAmoRec24, "Enabled")
                    EnableDisableControl(NOP24, "Enabled")
                Else
                    EnableDisableControl(txtSalary24, "Enabled")
                    EnableDisableControl(txtAmoRec24, "Enabled")
                    EnableDisableControl(NOP24, "Disabled")
                End If
            End If

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Reacts to a new selection in the row 1 drop-down. The order is: clear errors, set NOP1's
    ''' Tag, apply the enable rule, then re-run the salary handler. While IsFormLoaded is False, the
    ''' event changes nothing in the row.
    ''' </summary>
    Private Sub ddFacilityProvided1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided1.SelectedIndexChanged
        ' Selection changes raised while IsFormLoaded is False skip every step below. In that
        ' state, no Tag is set, no control is enabled or disabled and no text is reset.
        If IsFormLoaded Then
            ' Among the drop-down handlers here, only row 1's calls ClearAllErrors before the
            ' row's state is recomputed. The row 2 to row 5 handlers leave any existing errors in
            ' place.
            ClearAllErrors()
            ' The Tag is decided by a threshold, separate from DropDownEnableDisable's checks for
            ' 0 and 2. Any index below 4, including -1 for no selection, gives an empty Tag. For
            ' example, index 3 gives "" and index 4 or 6 gives "Mandatory".
            If ddFacilityProvided1.SelectedIndex < 4 Then
                NOP1.Tag = ""
            Else
                NOP1.Tag = "Mandatory"
            End If
            ' Must run before the salary handler below. For index 0, this step has already put "0"
            ' in txtSalary1 and txtAmoRec1 and emptied NOP1 by the time that handler runs.
            DropDownEnableDisable(1)
            ' The TextChanged handler is called directly, not through an event. Here sender is the
            ' drop-down and e is the PositionChangedEventArgs, so code in that handler that reads
            ' sender or e sees the drop-down's event, not a text box's.
            txtSalary1_TextChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Row 2 repeats row 1's Tag threshold, where below 4 gives "" and 4 or above gives
    ''' "Mandatory". It then applies DropDownEnableDisable(2) and calls txtSalary2_TextChanged, but
    ''' does not call ClearAllErrors first.
    ''' </summary>
    Private Sub ddFacilityProvided2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided2.SelectedIndexChanged
        If IsFormLoaded Then
            If ddFacilityProvided2.SelectedIndex < 4 Then
                NOP2.Tag = ""
            Else
                NOP2.Tag = "Mandatory"
            End If
            DropDownEnableDisable(2)
            txtSalary2_TextChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Row 3 only applies the enable rule and re-runs txtSalary3_TextChanged. It does not change
    ''' NOP3.Tag, so whatever Tag NOP3 already has stays as it is, whatever index is chosen.
    ''' </summary>
    Private Sub ddFacilityProvided3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided3.SelectedIndexChanged
        If IsFormLoaded Then
            DropDownEnableDisable(3)
            txtSalary3_TextChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Same as row 3 for the suffix-4 controls: DropDownEnableDisable(4), then
    ''' txtSalary4_TextChanged, and NOP4.Tag is not changed.
    ''' </summary>
    Private Sub ddFacilityProvided4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided4.SelectedIndexChanged
        If IsFormLoaded Then
            DropDownEnableDisable(4)
            txtSalary4_TextChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for row 5: the suffix-5 controls are re-enabled or reset, and then
    ''' txtSalary5_TextChanged runs with the drop-down as its sender.
    ''' </summary>
    Private Sub ddFacilityProvided5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided5.SelectedIndexChanged
        If IsFormLoaded Then
            DropDownEnableDisable(5)
            txtSalary5_TextChanged(sender, e)
        End If
    End Sub


End Class
