' Manages a fixed grid of 24 pre-built entry rows on this form, revealing them one at a time while
' keeping Panel2's height and the totals position in step. The shared Counter field holds the
' zero-based index of the row to reveal. AddNewLinerFunc only reads Counter; NumberOfPanelsLoader,
' the add-row link and Alt+A set or advance it before calling. Each row n owns slot n − 1 in the
' ErrProv and CompErrProv arrays: the Shown handler fills these slots, and ClearAllErrors finds
' them again from control names. Option Compare Text makes the = and <> string tests here, such as
' those against "Select" and "Mandatory", ignore case.
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class frmChildHostelAllowance
    Inherits Telerik.WinControls.UI.RadForm

     ''' <summary>
     ''' Reveals the row numbered Counter + 1 and never changes Counter, so at most one branch below
     ''' runs per call. If Counter is negative or 24 or more, no branch runs and only CheckBoxMain
     ''' is unticked and messages pumped. CheckBoxMain is unticked on every call, whether or not a
     ''' row appears.
     ''' </summary>
     Sub AddNewLinerFunc()
        CheckBoxMain.Checked = False
        ' Counter 0 reveals row 1. Each row has seven controls, and DropDownEnableDisable receives
        ' the 1-based row number.
        If (Counter + 1) = 1 Then
            CheckBox1.Visible = True
            SNO1.Visible = True
            ddlNoOfChildren1.Visible = True
            txtAllowanceReceived1.Visible = True
            txtEA1.Visible = True
            txtTA1.Visible = True
            MI1.Visible = True
            DropDownEnableDisable(1)
            ' Inside this branch Counter can only be 0, so the resize always happens. Rows are 27
            ' pixels apart in height, so row n gives Panel2 a height of 27 × n, here 27.
            If Counter = 0 Then
                Panel2.Size = New System.Drawing.Point(1136, 27)
            End If
            ' TotalFieldLocation is handed the panel height after the resize, so it must come
            ' after Panel2.Size is set or it would see the old height.
            TotalFieldLocation(Panel2.Height)
        End If

        If (Counter + 1) = 2 Then
            CheckBox2.Visible = True
            SNO2.Visible = True
            ddlNoOfChildren2.Visible = True
            txtAllowanceReceived2.Visible = True
            txtEA2.Visible = True
            txtTA2.Visible = True
            MI2.Visible = True
            DropDownEnableDisable(2)
            If Counter = 1 Then
                ' Row 2: 2 × 27 = 54.
                Panel2.Size = New System.Drawing.Point(1136, 54)
            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) = 3 Then
            CheckBox3.Visible = True
            SNO3.Visible = True
            ddlNoOfChildren3.Visible = True
            txtAllowanceReceived3.Visible = True
            txtEA3.Visible = True
            txtTA3.Visible = True
            MI3.Visible = True
            DropDownEnableDisable(3)
            If Counter = 2 Then
                Panel2.Size = New System.Drawing.Point(1136, 81)

            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) = 4 Then
            CheckBox4.Visible = True
            SNO4.Visible = True
            ddlNoOfChildren4.Visible = True
            txtAllowanceReceived4.Visible = True
            txtEA4.Visible = True
            txtTA4.Visible = True
            MI4.Visible = True
            DropDownEnableDisable(4)
            If Counter = 3 Then
                Panel2.Size = New System.Drawing.Point(1136, 108)

            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) = 5 Then
            CheckBox5.Visible = True
            SNO5.Visible = True
            ddlNoOfChildren5.Visible = True
            txtAllowanceReceived5.Visible = True
            txtEA5.Visible = True
            txtTA5.Visible = True
            MI5.Visible = True
            DropDownEnableDisable(5)
            If Counter = 4 Then
                ' Row 5: 5 × 27 = 135. The width stays fixed at 1136 for every row.
                Panel2.Size = New System.Drawing.Point(1136, 135)

            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) = 6 Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            ddlNoOfChildren6.Visible = True
            txtAllowanceReceived6.Visible = True
            txtEA6.Visible = True
            txtTA6.Visible = True
            MI6.Visible = True
            DropDownEnableDisable(6)
            If Counter = 5 Then
                Panel2.Size = New System.Drawing.Point(1136, 162)

            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) = 7 Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            ddlNoOfChildren7.Visible = True
            txtAllowanceReceived7.Visible = True
            txtEA7.Visible = True
            txtTA7.Visible = True
            MI7.Visible = True
            DropDownEnableDisable(7)
            If Counter = 6 Then
                Panel2.Size = New System.Drawing.Point(1136, 189)

            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) = 8 Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            ddlNoOfChildren8.Visible = True
            txtAllowanceReceived8.Visible = True
            txtEA8.Visible = True
            txtTA8.Visible = True
            MI8.Visible = True
            DropDownEnableDisable(8)
            If Counter = 7 Then
                Panel2.Size = New System.Drawing.Point(1136, 216)

            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) = 9 Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            ddlNoOfChildren9.Visible = True
            txtAllowanceReceived9.Visible = True
            txtEA9.Visible = True
            txtTA9.Visible = True
            MI9.Visible = True
            DropDownEnableDisable(9)
            If Counter = 8 Then
                Panel2.Size = New System.Drawing.Point(1136, 243)

            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) = 10 Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            ddlNoOfChildren10.Visible = True
            txtAllowanceReceived10.Visible = True
            txtEA10.Visible = True
            txtTA10.Visible = True
            MI10.Visible = True
            DropDownEnableDisable(10)
            If Counter = 9 Then
                Panel2.Size = New System.Drawing.Point(1136, 270)

            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) = 11 Then
            CheckBox11.Visible = True
            SNO11.Visible = True
            ddlNoOfChildren11.Visible = True
            txtAllowanceReceived11.Visible = True
            txtEA11.Visible = True
            txtTA11.Visible = True
            MI11.Visible = True
            DropDownEnableDisable(11)
            If Counter = 10 Then
                Panel2.Size = New System.Drawing.Point(1136, 297)
            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) = 12 Then
            ' Row 12 sets the height without the inner Counter check and is the last height ever
            ' set. Rows 13 to 24 become visible while Panel2 stays at 324 pixels (12 × 27).
            Panel2.Size = New System.Drawing.Point(1136, 324)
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
        ' From row 13 on, TotalFieldLocation keeps receiving 324, so the totals position no longer
        ' moves as rows are added.
        If (Counter + 1) = 13 Then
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
        If (Counter + 1) = 14 Then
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
        If (Counter + 1) = 15 Then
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
        If (Counter + 1) = 16 Then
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
        If (Counter + 1) = 17 Then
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
        If (Counter + 1) = 18 Then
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
        If (Counter + 1) = 19 Then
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
        If (Counter + 1) = 20 Then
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
        If (Counter + 1) = 21 Then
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
        If (Counter + 1) = 22 Then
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
        If (Counter + 1) = 23 Then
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
        If (Counter + 1) = 24 Then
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


        ' DoEvents processes pending window messages so newly shown controls paint before the
        ' caller continues. This matters when NumberOfPanelsLoader reveals many rows in a single
        ' pass.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Reveals, in row order, every row whose dropdown text is anything other than "Select", by
    ''' pointing Counter at that row and calling AddNewLinerFunc. A row still at "Select" is skipped
    ''' but not hidden, and later filled rows are still shown, so gaps can remain. Panel2 ends at
    ''' the last matched row's height, capped at 324.
    ''' </summary>
    Sub NumberOfPanelsLoader()

        ' Rows 1 to 24 map to Counter 0 to 23, because AddNewLinerFunc reveals row Counter + 1.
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

        ' This extra call reuses the Counter left by the last match, so it re-shows that same row
        ' rather than adding one. For example, with rows 1 to 3 filled, Counter ends at 2 and row
        ' 3 is shown again. If nothing matched, Counter keeps whatever value it had before, and
        ' row Counter + 1 is shown.
        AddNewLinerFunc()

    End Sub
    ''' <summary>
    ''' Counter is advanced before the call, so each click reveals the next hidden row. After row
    ''' 24, further clicks keep raising Counter but show nothing.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
        Counter = Counter + 1
        AddNewLinerFunc()
    End Sub
    ''' <summary>
    ''' Resets validation markers on Panel2's visible rows. Row numbers are recovered by stripping
    ''' the name prefix, so control names must end in the row digits and nothing else.
    ''' </summary>
    Sub ClearAllErrors()
        ClearError(ErrProv)
        Dim rowIndex As Integer = 0
        ' Only direct children of Panel2 are visited, and hidden rows are skipped entirely.
        For Each I As Control In Me.Panel2.Controls
            If I.Visible = True Then
                ' And does not short-circuit, so Tag is compared on every visible control. A Tag
                ' of Nothing compares unequal, and Option Compare Text also lets "mandatory"
                ' match.
                If I.Name.Contains("ddlNoOfChildren") And I.Tag = "Mandatory" Then
                    ' The leftover digits convert implicitly to Integer. For example,
                    ' "ddlNoOfChildren7" gives 7, which addresses ErrProv(6), the slot the Shown
                    ' handler registered for that dropdown.
                    rowIndex = I.Name.Replace("ddlNoOfChildren", "")
                    Dim DropDown As RadDropDownList = CType(I, RadDropDownList)
                    SetControlErr(DropDown, ErrProv(rowIndex - 1))
                    ' A BlinkRate of 0 keeps the error icon steady instead of flashing.
                    ErrProv(rowIndex - 1).BlinkRate = 0
                End If
                ' String.Contains is ordinal and case-sensitive, unlike the = and <> tests
                ' governed by Option Compare Text.
                If I.Name.Contains("txtEA") Then
                    rowIndex = I.Name.Replace("txtEA", "")
                    Dim TextBoxName As String = "txtAllowanceReceived" + rowIndex.ToString
                    ' Find searches only Panel2's direct children. Indexing with (0) throws if no
                    ' control has that name, so every visible txtEA box needs a matching
                    ' txtAllowanceReceived box in the same panel.
                    Dim CText As RadTextBox = CType(Panel2.Controls.Find(TextBoxName, False)(0), RadTextBox)
                End If
            End If
        Next
        ' Refresh repaints the form at once, so markers cleared above disappear without waiting
        ' for the next paint.
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Every key press clears the row errors, including Escape. Calling Close does not end this
    ''' handler, so ClearAllErrors still runs after it.
    ''' </summary>
    Private Sub frmChildHostelAllowance_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        Call ClearAllErrors()
        ' = binds tighter than And, so this tests the Alt modifier together with the A key.
        If e.Alt And e.KeyCode = Keys.A Then
            ' Passes Nothing for the event arguments, which the link handler never reads, and adds
            ' the next row exactly as a click would.
            AddNewRowLabel_LinkClicked(sender, Nothing)
        End If

    End Sub
    ''' <summary>
    ''' Binds each row's dropdown to ErrProv, and each txtEA box to CompErrProv, at index row − 1.
    ''' ClearAllErrors rebuilds this same mapping from control names, so shifting any index here
    ''' would make it mark the wrong row.
    ''' </summary>
    Private Sub frmChildHostelAllowance_Shown(sender As Object, e As EventArgs) Handles Me.Shown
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

        ' txtEA boxes use a separate CompErrProv array with the same row − 1 indexing, so their
        ' markers are kept apart from the dropdown markers.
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
    ''' Saving is handed entirely to SaveData, and this handler adds no checks of its own.
    ''' </summary>
    Private Sub SaveBtn_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub
End Class
