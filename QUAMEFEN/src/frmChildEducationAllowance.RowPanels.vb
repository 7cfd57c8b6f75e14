' Manages a fixed grid of 24 prebuilt, initially hidden rows in Panel2, each made of seven
' controls whose names end in the row number 1 to 24. The shared Counter field holds the
' zero-based index of the row to reveal, and AddNewLinerFunc turns that into the 1-based row it
' shows, then resizes Panel2 and passes the new height to TotalFieldLocation. Rows are revealed by
' the add-row link or Alt+A, which first advance Counter, or by NumberOfPanelsLoader, which sets
' Counter for each row whose dropdown holds a choice. The Shown handler pairs row N's dropdown and
' txtEA box with slot N-1 of ErrProv and CompErrProv, and ClearAllErrors depends on that pairing
' by reading N back out of control names. Option Compare Text makes the = and <> string tests
' below, such as those against "Select" and "Mandatory", ignore case.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DigitalSignature

Partial Public Class frmChildEducationAllowance
    Inherits RadForm

    ''' <summary>
    ''' Reveals the single row numbered Counter+1 and lays out around it; callers must set Counter
    ''' first. Counter is not changed in here, so at most one block matches. A Counter outside 0 to
    ''' 23 matches none, yet the master checkbox is still cleared and messages are still pumped. The
    ''' panel height grows by 27 per row through row 12 and then stays at 324.
    ''' </summary>
    Sub AddNewLinerFunc()

        CheckBoxMain.Checked = False

        ' Counter = 0 reveals row 1; DropDownEnableDisable gets the 1-based row number, not
        ' Counter.
        If Counter + 1 = 1 Then
            CheckBox1.Visible = True
            SNO1.Visible = True
            ddlNoOfChildren1.Visible = True
            txtAllowanceReceived1.Visible = True
            txtEA1.Visible = True
            txtTA1.Visible = True
            MI1.Visible = True
            DropDownEnableDisable(1)

            ' Reaching this block already means Counter + 1 = 1, so this test always passes and
            ' the resize always happens; width stays 1136 and height is 27 for one row.
            If Counter = 0 Then
                Panel2.Size = New Point(1136, 27)
            End If
            ' TotalFieldLocation reads Panel2.Height, so the resize above has to come before this
            ' call for the value to reflect the new row.
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 2 Then
            CheckBox2.Visible = True
            SNO2.Visible = True
            ddlNoOfChildren2.Visible = True
            txtAllowanceReceived2.Visible = True
            txtEA2.Visible = True
            txtTA2.Visible = True
            MI2.Visible = True
            DropDownEnableDisable(2)

            If Counter = 1 Then
                Panel2.Size = New Point(1136, 54)
            End If
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 3 Then
            CheckBox3.Visible = True
            SNO3.Visible = True
            ddlNoOfChildren3.Visible = True
            txtAllowanceReceived3.Visible = True
            txtEA3.Visible = True
            txtTA3.Visible = True
            MI3.Visible = True
            DropDownEnableDisable(3)

            If Counter = 2 Then
                Panel2.Size = New Point(1136, 81)
            End If
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 4 Then
            CheckBox4.Visible = True
            SNO4.Visible = True
            ddlNoOfChildren4.Visible = True
            txtAllowanceReceived4.Visible = True
            txtEA4.Visible = True
            txtTA4.Visible = True
            MI4.Visible = True
            DropDownEnableDisable(4)

            If Counter = 3 Then
                Panel2.Size = New Point(1136, 108)
            End If
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 5 Then
            CheckBox5.Visible = True
            SNO5.Visible = True
            ddlNoOfChildren5.Visible = True
            txtAllowanceReceived5.Visible = True
            txtEA5.Visible = True
            txtTA5.Visible = True
            MI5.Visible = True
            DropDownEnableDisable(5)

            ' Worked example: Counter = 4 selects this block, shows row 5 and sets the height to 5
            ' × 27 = 135.
            If Counter = 4 Then
                Panel2.Size = New Point(1136, 135)
            End If
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 6 Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            ddlNoOfChildren6.Visible = True
            txtAllowanceReceived6.Visible = True
            txtEA6.Visible = True
            txtTA6.Visible = True
            MI6.Visible = True
            DropDownEnableDisable(6)

            If Counter = 5 Then
                Panel2.Size = New Point(1136, 162)
            End If
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 7 Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            ddlNoOfChildren7.Visible = True
            txtAllowanceReceived7.Visible = True
            txtEA7.Visible = True
            txtTA7.Visible = True
            MI7.Visible = True
            DropDownEnableDisable(7)

            If Counter = 6 Then
                Panel2.Size = New Point(1136, 189)
            End If
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 8 Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            ddlNoOfChildren8.Visible = True
            txtAllowanceReceived8.Visible = True
            txtEA8.Visible = True
            txtTA8.Visible = True
            MI8.Visible = True
            DropDownEnableDisable(8)

            If Counter = 7 Then
                Panel2.Size = New Point(1136, 216)
            End If
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 9 Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            ddlNoOfChildren9.Visible = True
            txtAllowanceReceived9.Visible = True
            txtEA9.Visible = True
            txtTA9.Visible = True
            MI9.Visible = True
            DropDownEnableDisable(9)

            If Counter = 8 Then
                Panel2.Size = New Point(1136, 243)
            End If
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 10 Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            ddlNoOfChildren10.Visible = True
            txtAllowanceReceived10.Visible = True
            txtEA10.Visible = True
            txtTA10.Visible = True
            MI10.Visible = True
            DropDownEnableDisable(10)

            If Counter = 9 Then
                Panel2.Size = New Point(1136, 270)
            End If
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 11 Then
            CheckBox11.Visible = True
            SNO11.Visible = True
            ddlNoOfChildren11.Visible = True
            txtAllowanceReceived11.Visible = True
            txtEA11.Visible = True
            txtTA11.Visible = True
            MI11.Visible = True
            DropDownEnableDisable(11)

            If Counter = 10 Then
                Panel2.Size = New Point(1136, 297)
            End If
            TotalFieldLocation(Panel2.Height)
        End If


        ' Row 12 resizes unconditionally, before its controls are shown, to 12 × 27 = 324; this is
        ' the last block that changes the panel height.
        If Counter + 1 = 12 Then
            Panel2.Size = New Point(1136, 324)
            CheckBox12.Visible = True
            SNO12.Visible = True
            ddlNoOfChildren12.Visible = True
            txtAllowanceReceived12.Visible = True
            txtEA12.Visible = True
            txtTA12.Visible = True
            MI12.Visible = True
            DropDownEnableDisable(12)
            TotalFieldLocation(Panel2.Height)
        End If


        ' Rows 13 to 24 leave Panel2 at 324, so TotalFieldLocation keeps receiving 324 for each of
        ' them.
        If Counter + 1 = 13 Then
            CheckBox13.Visible = True
            SNO13.Visible = True
            ddlNoOfChildren13.Visible = True
            txtAllowanceReceived13.Visible = True
            txtEA13.Visible = True
            txtTA13.Visible = True
            MI13.Visible = True
            DropDownEnableDisable(13)
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 14 Then
            CheckBox14.Visible = True
            SNO14.Visible = True
            ddlNoOfChildren14.Visible = True
            txtAllowanceReceived14.Visible = True
            txtEA14.Visible = True
            txtTA14.Visible = True
            MI14.Visible = True
            DropDownEnableDisable(14)
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 15 Then
            CheckBox15.Visible = True
            SNO15.Visible = True
            ddlNoOfChildren15.Visible = True
            txtAllowanceReceived15.Visible = True
            txtEA15.Visible = True
            txtTA15.Visible = True
            MI15.Visible = True
            DropDownEnableDisable(15)
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 16 Then
            CheckBox16.Visible = True
            SNO16.Visible = True
            ddlNoOfChildren16.Visible = True
            txtAllowanceReceived16.Visible = True
            txtEA16.Visible = True
            txtTA16.Visible = True
            MI16.Visible = True
            DropDownEnableDisable(16)
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 17 Then
            CheckBox17.Visible = True
            SNO17.Visible = True
            ddlNoOfChildren17.Visible = True
            txtAllowanceReceived17.Visible = True
            txtEA17.Visible = True
            txtTA17.Visible = True
            MI17.Visible = True
            DropDownEnableDisable(17)
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 18 Then
            CheckBox18.Visible = True
            SNO18.Visible = True
            ddlNoOfChildren18.Visible = True
            txtAllowanceReceived18.Visible = True
            txtEA18.Visible = True
            txtTA18.Visible = True
            MI18.Visible = True
            DropDownEnableDisable(18)
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 19 Then
            CheckBox19.Visible = True
            SNO19.Visible = True
            ddlNoOfChildren19.Visible = True
            txtAllowanceReceived19.Visible = True
            txtEA19.Visible = True
            txtTA19.Visible = True
            MI19.Visible = True
            DropDownEnableDisable(19)
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 20 Then
            CheckBox20.Visible = True
            SNO20.Visible = True
            ddlNoOfChildren20.Visible = True
            txtAllowanceReceived20.Visible = True
            txtEA20.Visible = True
            txtTA20.Visible = True
            MI20.Visible = True
            DropDownEnableDisable(20)
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 21 Then
            CheckBox21.Visible = True
            SNO21.Visible = True
            ddlNoOfChildren21.Visible = True
            txtAllowanceReceived21.Visible = True
            txtEA21.Visible = True
            txtTA21.Visible = True
            MI21.Visible = True
            DropDownEnableDisable(21)
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 22 Then
            CheckBox22.Visible = True
            SNO22.Visible = True
            ddlNoOfChildren22.Visible = True
            txtAllowanceReceived22.Visible = True
            txtEA22.Visible = True
            txtTA22.Visible = True
            MI22.Visible = True
            DropDownEnableDisable(22)
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 23 Then
            CheckBox23.Visible = True
            SNO23.Visible = True
            ddlNoOfChildren23.Visible = True
            txtAllowanceReceived23.Visible = True
            txtEA23.Visible = True
            txtTA23.Visible = True
            MI23.Visible = True
            DropDownEnableDisable(23)
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 24 Then
            CheckBox24.Visible = True
            SNO24.Visible = True
            ddlNoOfChildren24.Visible = True
            txtAllowanceReceived24.Visible = True
            txtEA24.Visible = True
            txtTA24.Visible = True
            MI24.Visible = True
            DropDownEnableDisable(24)
            TotalFieldLocation(Panel2.Height)
        End If
        ' Processes queued window messages, including repaints of the newly visible controls,
        ' before returning; queued user events such as clicks can also run here, before the caller
        ' continues.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Reveals every row whose dropdown text is not "Select", walking rows 1 to 24 in order and
    ''' setting Counter to the row number minus one before each reveal. Rows still showing "Select"
    ''' are not revealed here, and the panel height ends at that of the last selected row. Example:
    ''' rows 1 and 3 selected gives heights 27 then 81, and row 2 stays as it was.
    ''' </summary>
    Sub NumberOfPanelsLoader()

        If ddlNoOfChildren1.Text <> "Select" Then
            Counter = 0
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren2.Text <> "Select" Then
            Counter = 1
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren3.Text <> "Select" Then
            Counter = 2
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren4.Text <> "Select" Then
            Counter = 3
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren5.Text <> "Select" Then
            Counter = 4
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren6.Text <> "Select" Then
            Counter = 5
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren7.Text <> "Select" Then
            Counter = 6
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren8.Text <> "Select" Then
            Counter = 7
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren9.Text <> "Select" Then
            Counter = 8
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren10.Text <> "Select" Then
            Counter = 9
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren11.Text <> "Select" Then
            Counter = 10
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren12.Text <> "Select" Then
            Counter = 11
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren13.Text <> "Select" Then
            Counter = 12
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren14.Text <> "Select" Then
            Counter = 13
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren15.Text <> "Select" Then
            Counter = 14
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren16.Text <> "Select" Then
            Counter = 15
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren17.Text <> "Select" Then
            Counter = 16
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren18.Text <> "Select" Then
            Counter = 17
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren19.Text <> "Select" Then
            Counter = 18
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren20.Text <> "Select" Then
            Counter = 19
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren21.Text <> "Select" Then
            Counter = 20
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren22.Text <> "Select" Then
            Counter = 21
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren23.Text <> "Select" Then
            Counter = 22
            AddNewLinerFunc()
        End If

        If ddlNoOfChildren24.Text <> "Select" Then
            Counter = 23
            AddNewLinerFunc()
        End If

        ' Counter still holds the index of the last row that matched, or its earlier value if none
        ' matched, so this call processes that same row once more.
        AddNewLinerFunc()
    End Sub

    ''' <summary>
    ''' Counter holds the index of the most recently revealed row, so incrementing it first makes
    ''' AddNewLinerFunc reveal the next one. Example: Counter 2 (row 3 last shown) becomes 3, row 4
    ''' appears and the height becomes 108. Beyond 23 the increment still happens but no row
    ''' matches.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
        Counter += 1
        AddNewLinerFunc()
    End Sub


    ''' <summary>
    ''' Walks only the visible controls placed directly in Panel2. It calls ClearError on the whole
    ''' ErrProv set, then hands each visible mandatory row dropdown to SetControlErr with its own
    ''' provider slot.
    ''' </summary>
    Sub ClearAllErrors()
        ClearError(ErrProv)
        Dim Ctr As Integer = 0
        For Each CTRL As Control In Panel2.Controls
            If CTRL.Visible = True Then
                ' The text after the prefix is parsed as the row number, so ddlNoOfChildren7 gives
                ' 7 and maps to ErrProv(6), the slot assigned in the Shown handler. CInt throws if
                ' any visible control whose name contains this prefix has a non-numeric remainder.
                ' Both operands of And are evaluated.
                If CTRL.Name.Contains("ddlNoOfChildren") And CTRL.Tag = "Mandatory" Then
                    Ctr = CInt(CTRL.Name.Replace("ddlNoOfChildren", ""))
                    SetControlErr(CType(CTRL, RadDropDownList), ErrProv(Ctr - 1))
                    ErrProv(Ctr - 1).BlinkRate = 0
                End If

                ' For each visible txtEAN box, looks up the sibling txtAllowanceReceivedN. Find is
                ' called with False, so only direct children of Panel2 are searched. If no such
                ' box exists there, Objs(0) throws an index error, so every txtEA box needs its
                ' matching box in the same panel.
                If CTRL.Name.Contains("txtEA") Then
                    Ctr = CInt(CTRL.Name.Replace("txtEA", ""))
                    Dim TxtAllowanceReceived As RadTextBox
                    Dim Objs As Object
                    Dim TxtLetterName As String = "txtAllowanceReceived" & Ctr
                    Objs = Panel2.Controls.Find(TxtLetterName, False)
                    TxtAllowanceReceived = CType(Objs(0), RadTextBox)

                End If

            End If
        Next
        ' Repaints the form and its children at once so the provider changes show without waiting
        ' for the next paint.
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Escape closes the form, but the handler keeps running after Close, so ClearAllErrors still
    ''' executes. ClearAllErrors runs for every key that reaches this handler, before the Alt+A
    ''' check.
    ''' </summary>
    Private Sub frmChildEducationAllowance_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ClearAllErrors()

        ' = binds tighter than And, so this tests that Alt is held and the key is A. Nothing is
        ' passed as event args, and the link handler reads neither argument, so this reveals the
        ' next row just like a click.
        If e.Alt And e.KeyCode = Keys.A Then
            AddNewRowLabel_LinkClicked(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Registers each row's controls with its provider slot, using index N-1 for row N. The Shown
    ''' event fires when the form is first displayed. ClearAllErrors indexes ErrProv by parsed row
    ''' number minus one, so these indices must stay in step with the control name suffixes.
    ''' </summary>
    Private Sub frmChildEducationAllowance_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        AddErrorProvider1(ddlNoOfChildren1, ErrProv, 0)
        AddErrorProvider1(ddlNoOfChildren2, ErrProv, 1)
        AddErrorProvider1(ddlNoOfChildren3, ErrProv, 2)
        AddErrorProvider1(ddlNoOfChildren4, ErrProv, 3)
        AddErrorProvider1(ddlNoOfChildren5, ErrProv, 4)
        AddErrorProvider1(ddlNoOfChildren6, ErrProv, 5)
        AddErrorProvider1(ddlNoOfChildren7, ErrProv, 6)
        AddErrorProvider1(ddlNoOfChildren8, ErrProv, 7)
        AddErrorProvider1(ddlNoOfChildren9, ErrProv, 8)
        AddErrorProvider1(ddlNoOfChildren10, ErrProv, 9)
        AddErrorProvider1(ddlNoOfChildren11, ErrProv, 10)
        AddErrorProvider1(ddlNoOfChildren12, ErrProv, 11)
        AddErrorProvider1(ddlNoOfChildren13, ErrProv, 12)
        AddErrorProvider1(ddlNoOfChildren14, ErrProv, 13)
        AddErrorProvider1(ddlNoOfChildren15, ErrProv, 14)
        AddErrorProvider1(ddlNoOfChildren16, ErrProv, 15)
        AddErrorProvider1(ddlNoOfChildren17, ErrProv, 16)
        AddErrorProvider1(ddlNoOfChildren18, ErrProv, 17)
        AddErrorProvider1(ddlNoOfChildren19, ErrProv, 18)
        AddErrorProvider1(ddlNoOfChildren20, ErrProv, 19)
        AddErrorProvider1(ddlNoOfChildren21, ErrProv, 20)
        AddErrorProvider1(ddlNoOfChildren22, ErrProv, 21)
        AddErrorProvider1(ddlNoOfChildren23, ErrProv, 22)
        AddErrorProvider1(ddlNoOfChildren24, ErrProv, 23)

        ' The txtEA boxes use the separate CompErrProv set with the same N-1 scheme, e.g. txtEA24
        ' goes to slot 23.
        AddErrorProvider1(txtEA1, CompErrProv, 0)
        AddErrorProvider1(txtEA2, CompErrProv, 1)
        AddErrorProvider1(txtEA3, CompErrProv, 2)
        AddErrorProvider1(txtEA4, CompErrProv, 3)
        AddErrorProvider1(txtEA5, CompErrProv, 4)
        AddErrorProvider1(txtEA6, CompErrProv, 5)
        AddErrorProvider1(txtEA7, CompErrProv, 6)
        AddErrorProvider1(txtEA8, CompErrProv, 7)
        AddErrorProvider1(txtEA9, CompErrProv, 8)
        AddErrorProvider1(txtEA10, CompErrProv, 9)
        AddErrorProvider1(txtEA11, CompErrProv, 10)
        AddErrorProvider1(txtEA12, CompErrProv, 11)
        AddErrorProvider1(txtEA13, CompErrProv, 12)
        AddErrorProvider1(txtEA14, CompErrProv, 13)
        AddErrorProvider1(txtEA15, CompErrProv, 14)
        AddErrorProvider1(txtEA16, CompErrProv, 15)
        AddErrorProvider1(txtEA17, CompErrProv, 16)
        AddErrorProvider1(txtEA18, CompErrProv, 17)
        AddErrorProvider1(txtEA19, CompErrProv, 18)
        AddErrorProvider1(txtEA20, CompErrProv, 19)
        AddErrorProvider1(txtEA21, CompErrProv, 20)
        AddErrorProvider1(txtEA22, CompErrProv, 21)
        AddErrorProvider1(txtEA23, CompErrProv, 22)
        AddErrorProvider1(txtEA24, CompErrProv, 23)
    End Sub

    ''' <summary>
    ''' All saving is delegated to SaveData, and nothing here validates or clears errors before the
    ''' call.
    ''' </summary>
    Private Sub SaveBtn_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

End Class
