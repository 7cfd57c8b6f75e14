' Runs a form of 24 numbered rows, each with a NOP box, a ddFacilityProvided drop-down and paired
' txtSalary and txtAmoRec fields, which ClearAllErrors looks for among Panel2's direct children.
' The Shown handler attaches one error provider per row into ErrProv and CompErrProv, and later
' key presses clear the visible rows' errors through ClearAllErrors, which finds each provider
' slot again from the number in the control's name. Counter is shared across the partial class:
' NumberOfPanelsLoader sets it from the last filled NOP box, and the add-row link and Alt+A raise
' it, each time handing it to AddNewLinerFunc. Each drop-down handler enables or disables its row,
' zeroes the row on index 0, and then reruns that row's salary handler. Option Compare Text makes
' the = and <> string tests here ignore case, but String.Contains and String.Replace in
' ClearAllErrors still match case exactly.
Option Compare Text

Imports System.Data.SqlClient
Imports TelerikData.ClsGlobelData
Imports TelerikData.LosData
Imports DataAccessLayer.modCommon
Imports DataAccessLayer.ModGlobal
Imports GenricClass.GenricClass
Imports Telerik.WinControls.UI

Partial Public Class frmGasWaterElectricityPerquisite
    Inherits RadForm

    ''' <summary>
    ''' Leaves Counter at the zero-based index of the highest-numbered NOP box that has text. Later
    ''' checks overwrite earlier ones, so empty boxes in between are ignored. With NOP1, NOP2 and
    ''' NOP5 filled, Counter ends at 4. If every box is empty, Counter keeps the value it already
    ''' had.
    ''' </summary>
    Sub NumberOfPanelsLoader()
        ' A box holding only spaces is not equal to "", so it counts as filled and can move
        ' Counter.
        If NOP1.Text <> "" Then
            ' Each block only assigns and never increments, so Counter records a position and not
            ' how many boxes are filled. With only NOP3 and NOP9 filled, Counter ends at 8, not 1.
            Counter = 0
        End If
        If NOP2.Text <> "" Then
            Counter = 1
        End If
        If NOP3.Text <> "" Then
            Counter = 2
        End If
        If NOP4.Text <> "" Then
            Counter = 3
        End If
        If NOP5.Text <> "" Then
            Counter = 4
        End If
        If NOP6.Text <> "" Then
            Counter = 5
        End If
        If NOP7.Text <> "" Then
            Counter = 6
        End If
        If NOP8.Text <> "" Then
            Counter = 7
        End If
        If NOP9.Text <> "" Then
            Counter = 8
        End If
        If NOP10.Text <> "" Then
            Counter = 9
        End If
        If NOP11.Text <> "" Then
            Counter = 10
        End If
        If NOP12.Text <> "" Then
            Counter = 11
        End If
        If NOP13.Text <> "" Then
            Counter = 12
        End If
        If NOP14.Text <> "" Then
            Counter = 13
        End If
        If NOP15.Text <> "" Then
            Counter = 14
        End If
        If NOP16.Text <> "" Then
            Counter = 15
        End If
        If NOP17.Text <> "" Then
            Counter = 16
        End If
        If NOP18.Text <> "" Then
            Counter = 17
        End If
        If NOP19.Text <> "" Then
            Counter = 18
        End If
        If NOP20.Text <> "" Then
            Counter = 19
        End If
        If NOP21.Text <> "" Then
            Counter = 20
        End If
        If NOP22.Text <> "" Then
            Counter = 21
        End If
        If NOP23.Text <> "" Then
            Counter = 22
        End If
        If NOP24.Text <> "" Then
            ' NOP24 is tested last, so 23 is the highest value this method can leave in Counter.
            Counter = 23
        End If
        ' Called once after all 24 checks, so it sees only the final Counter.
        AddNewLinerFunc()
    End Sub

    ''' <summary>
    ''' Two paths reach this handler: a click on AddNewRowLabel, and the Alt+A branch of the form's
    ''' KeyDown handler, which passes e as Nothing. Both paths add a row the same way.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
        ' Counter is raised before the call, so AddNewLinerFunc sees the incremented value.
        Counter += 1
        ' This handler applies no upper limit, so repeated clicks keep raising Counter past 23,
        ' the highest value NumberOfPanelsLoader sets.
        AddNewLinerFunc()
    End Sub

    ''' <summary>
    ''' Clears the error state of every visible row. Each NOP box is marked "Mandatory" again, and
    ''' its error provider is cleared and stops blinking. Hidden rows are skipped, so their markers
    ''' stay as they were.
    ''' </summary>
    Sub ClearAllErrors()
        ' This call covers the whole ErrProv collection before the loop starts. The loop then
        ' resets, one at a time, the slots of the visible NOP boxes.
        ClearError(ErrProv)
        ' Both name patterns share intcount, and it holds whichever row number was parsed last.
        ' Each branch sets it before reading it.
        Dim intcount As Integer = 0
        ' Enumerating Panel2.Controls visits only Panel2's immediate children. A row control
        ' placed inside a nested container is never reached.
        For Each t As Control In Panel2.Controls
            ' Visible reads False for a control whose parent is hidden, so if Panel2 itself is
            ' hidden, every row is skipped.
            If t.Visible = True Then
                ' Contains matches the text anywhere in the name, so any visible control in Panel2
                ' whose name holds "NOP" goes through this branch.
                If t.Name.Contains("NOP") Then
                    ' The name minus "NOP" is converted to Integer implicitly, so a matching
                    ' control must be named "NOP" followed only by digits, or the conversion
                    ' throws. "NOP12" gives 12 and uses ErrProv(11), the slot the Shown handler
                    ' gave NOP12.
                    intcount = t.Name.Replace("NOP", "")
                    ' Tag is overwritten with "Mandatory" whatever it held before, on each visible
                    ' NOP box, every time the method runs.
                    t.Tag = "Mandatory"
                    ' Relies on the matched control being a RadTextBox; CType throws for any other
                    ' control type.
                    SetControlerror(CType(t, RadTextBox), ErrProv(intcount - 1), False)
                    ' This call passes the same ErrProv(intcount - 1) as SetControlerror, so the
                    ' blink rate is set on the provider whose error was just cleared.
                    WinFormsStandIn.SetBlinkRate(ErrProv(intcount - 1), 0)
                End If
                ' This is a separate If and not ElseIf. A name holding both "NOP" and "txtAmoRec"
                ' would pass through both blocks, and intcount would end with the second parse.
                If t.Name.Contains("txtAmoRec") Then
                    ' Same naming rule for "txtAmoRec": "txtAmoRec7" gives 7 and leads to the name
                    ' "txtSalary7".
                    intcount = t.Name.Replace("txtAmoRec", "")
                    Dim txtbox As String = "txtSalary" & intcount
                    ' Find with False searches only Panel2's direct children. Indexing (0) throws
                    ' if no txtSalary control with the same number sits there.
                    Dim txt As RadTextBox =
                        CType(Panel2.Controls.Find(txtbox, False)(0), RadTextBox)
                End If
            End If
        Next
        ' Refresh invalidates and redraws the form and its children at once, so the cleared
        ' markers disappear before the handler returns rather than at the next paint.
        Refresh()
    End Sub

    ''' <summary>
    ''' A form's own KeyDown fires for keys typed into child controls only when KeyPreview is on.
    ''' Without it, this handler sees keys only while the form itself has focus.
    ''' </summary>
    Private Sub frmGasWaterElectricityPerquisite_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) _
        Handles Me.KeyDown
        ' Close does not end this handler, so ClearAllErrors below still runs after Escape.
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
        ' Runs on every key press, not only on Escape or Alt+A.
        ClearAllErrors()
        ' KeyCode carries the key without modifiers. For Alt+A, e.Alt is True and KeyCode is A, so
        ' the test passes; a plain A fails on e.Alt. Because = binds tighter than And, this reads
        ' as e.Alt And (e.KeyCode = Keys.A). Ctrl+Alt+A also passes, because only Alt is tested.
        If e.Alt And e.KeyCode = Keys.A Then
            ' Passing Nothing works only while the link handler never reads its event argument.
            AddNewRowLabel_LinkClicked(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Hooks an error provider to each row's controls. NOPn goes into ErrProv slot n-1 and
    ''' txtAmoRecn into CompErrProv slot n-1. ClearAllErrors depends on the same n-1 numbering, so
    ''' renamed or added controls must keep both in step.
    ''' </summary>
    Private Sub frmGasWaterElectricityPerquisite_Shown(ByVal sender As Object, ByVal e As EventArgs) _
        Handles Me.Shown
        ' Shown is raised only the first time the form is displayed, so these providers are
        ' attached once per form instance. ctrl is reassigned before every call, so no call
        ' depends on what the previous one left in it.
        Dim ctrl As Object = NOP1
        AddErrorProvider1(ctrl, ErrProv, 0)
        ctrl = NOP2
        AddErrorProvider1(ctrl, ErrProv, 1)
        ctrl = NOP3
        AddErrorProvider1(ctrl, ErrProv, 2)
        ctrl = NOP4
        AddErrorProvider1(ctrl, ErrProv, 3)
        ctrl = NOP5
        AddErrorProvider1(ctrl, ErrProv, 4)
        ctrl = NOP6
        AddErrorProvider1(ctrl, ErrProv, 5)
        ctrl = NOP7
        AddErrorProvider1(ctrl, ErrProv, 6)
        ctrl = NOP8
        AddErrorProvider1(ctrl, ErrProv, 7)
        ctrl = NOP9
        AddErrorProvider1(ctrl, ErrProv, 8)
        ctrl = NOP10
        AddErrorProvider1(ctrl, ErrProv, 9)
        ctrl = NOP11
        AddErrorProvider1(ctrl, ErrProv, 10)
        ctrl = NOP12
        AddErrorProvider1(ctrl, ErrProv, 11)
        ctrl = NOP13
        AddErrorProvider1(ctrl, ErrProv, 12)
        ctrl = NOP14
        AddErrorProvider1(ctrl, ErrProv, 13)
        ctrl = NOP15
        AddErrorProvider1(ctrl, ErrProv, 14)
        ctrl = NOP16
        AddErrorProvider1(ctrl, ErrProv, 15)
        ctrl = NOP17
        AddErrorProvider1(ctrl, ErrProv, 16)
        ctrl = NOP18
        AddErrorProvider1(ctrl, ErrProv, 17)
        ctrl = NOP19
        AddErrorProvider1(ctrl, ErrProv, 18)
        ctrl = NOP20
        AddErrorProvider1(ctrl, ErrProv, 19)
        ctrl = NOP21
        AddErrorProvider1(ctrl, ErrProv, 20)
        ctrl = NOP22
        AddErrorProvider1(ctrl, ErrProv, 21)
        ctrl = NOP23
        AddErrorProvider1(ctrl, ErrProv, 22)
        ctrl = NOP24
        ' NOP24 at index 23 closes the ErrProv block, and the same 0 to 23 run then starts again
        ' for CompErrProv.
        AddErrorProvider1(ctrl, ErrProv, 23)
        ' The txtAmoRec fields get their own provider collection, CompErrProv, which keeps their
        ' markers apart from the NOP markers in ErrProv. The txtSalary fields get no provider in
        ' this handler.
        ctrl = txtAmoRec1
        AddErrorProvider1(ctrl, CompErrProv, 0)
        ctrl = txtAmoRec2
        AddErrorProvider1(ctrl, CompErrProv, 1)
        ctrl = txtAmoRec3
        AddErrorProvider1(ctrl, CompErrProv, 2)
        ctrl = txtAmoRec4
        AddErrorProvider1(ctrl, CompErrProv, 3)
        ctrl = txtAmoRec5
        AddErrorProvider1(ctrl, CompErrProv, 4)
        ctrl = txtAmoRec6
        AddErrorProvider1(ctrl, CompErrProv, 5)
        ctrl = txtAmoRec7
        AddErrorProvider1(ctrl, CompErrProv, 6)
        ctrl = txtAmoRec8
        AddErrorProvider1(ctrl, CompErrProv, 7)
        ctrl = txtAmoRec9
        AddErrorProvider1(ctrl, CompErrProv, 8)
        ctrl = txtAmoRec10
        AddErrorProvider1(ctrl, CompErrProv, 9)
        ctrl = txtAmoRec11
        AddErrorProvider1(ctrl, CompErrProv, 10)
        ctrl = txtAmoRec12
        AddErrorProvider1(ctrl, CompErrProv, 11)
        ctrl = txtAmoRec13
        AddErrorProvider1(ctrl, CompErrProv, 12)
        ctrl = txtAmoRec14
        AddErrorProvider1(ctrl, CompErrProv, 13)
        ctrl = txtAmoRec15
        AddErrorProvider1(ctrl, CompErrProv, 14)
        ctrl = txtAmoRec16
        AddErrorProvider1(ctrl, CompErrProv, 15)
        ctrl = txtAmoRec17
        AddErrorProvider1(ctrl, CompErrProv, 16)
        ctrl = txtAmoRec18
        AddErrorProvider1(ctrl, CompErrProv, 17)
        ctrl = txtAmoRec19
        AddErrorProvider1(ctrl, CompErrProv, 18)
        ctrl = txtAmoRec20
        AddErrorProvider1(ctrl, CompErrProv, 19)
        ctrl = txtAmoRec21
        AddErrorProvider1(ctrl, CompErrProv, 20)
        ctrl = txtAmoRec22
        AddErrorProvider1(ctrl, CompErrProv, 21)
        ctrl = txtAmoRec23
        AddErrorProvider1(ctrl, CompErrProv, 22)
        ctrl = txtAmoRec24
        AddErrorProvider1(ctrl, CompErrProv, 23)
    End Sub

    ''' <summary>
    ''' The Handles clause wires this method to btnSave, not to a control named SaveBtn. Renaming
    ''' the button in the designer means updating this clause as well.
    ''' </summary>
    Private Sub SaveBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' The click goes straight to SaveData, with no check or error clearing in this handler.
        SaveData()
    End Sub

    ''' <summary>
    ''' Sets the enable state of one row from its drop-down without touching the field values. The
    ''' SelectedIndexChanged handlers, by contrast, also write "0" into both fields when index 0 is
    ''' chosen. Index 0 disables the salary and recovered fields. Any other index, including -1 for
    ''' no selection, enables them. A rowNumber outside 1 to 24 does nothing.
    ''' </summary>
    Private Sub DropDownEnableDisable(ByVal rowNumber As Integer)
        ' Each block must name the drop-down, salary field and recovered field with the same
        ' number. A mismatch would toggle another row's fields.
        If rowNumber = 1 Then
            ' Only SelectedIndex is read, not the selected text, so reordering the drop-down's
            ' items changes which choice disables the row.
            If ddFacilityProvided1.SelectedIndex = 0 Then
                ' The state goes in as a string literal, and every call in this file uses only
                ' "Enabled" or "Disabled".
                EnableDisableControl(txtSalary1, "Disabled")
                EnableDisableControl(txtAmoRec1, "Disabled")
            Else
                EnableDisableControl(txtSalary1, "Enabled")
                EnableDisableControl(txtAmoRec1, "Enabled")
            End If
        End If

        ' The blocks are separate Ifs, not ElseIf, so all 24 rowNumber tests run on each call. For
        ' example, rowNumber 7 passes only the test for row 7 and leaves every other row
        ' untouched.
        If rowNumber = 2 Then
            If ddFacilityProvided2.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary2, "Disabled")
                EnableDisableControl(txtAmoRec2, "Disabled")
            Else
                EnableDisableControl(txtSalary2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
            End If
        End If
        If rowNumber = 3 Then
            If ddFacilityProvided3.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary3, "Disabled")
                EnableDisableControl(txtAmoRec3, "Disabled")
            Else
                EnableDisableControl(txtSalary3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
            End If
        End If
        If rowNumber = 4 Then
            If ddFacilityProvided4.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary4, "Disabled")
                EnableDisableControl(txtAmoRec4, "Disabled")
            Else
                EnableDisableControl(txtSalary4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
            End If
        End If

        If rowNumber = 5 Then
            If ddFacilityProvided5.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary5, "Disabled")
                EnableDisableControl(txtAmoRec5, "Disabled")
            Else
                EnableDisableControl(txtSalary5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
            End If
        End If
        If rowNumber = 6 Then
            If ddFacilityProvided6.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary6, "Disabled")
                EnableDisableControl(txtAmoRec6, "Disabled")
            Else
                EnableDisableControl(txtSalary6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
            End If
        End If

        If rowNumber = 7 Then
            If ddFacilityProvided7.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary7, "Disabled")
                EnableDisableControl(txtAmoRec7, "Disabled")
            Else
                EnableDisableControl(txtSalary7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
            End If
        End If

        If rowNumber = 8 Then
            If ddFacilityProvided8.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary8, "Disabled")
                EnableDisableControl(txtAmoRec8, "Disabled")
            Else
                EnableDisableControl(txtSalary8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
            End If
        End If
        If rowNumber = 9 Then
            If ddFacilityProvided9.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary9, "Disabled")
                EnableDisableControl(txtAmoRec9, "Disabled")
            Else
                EnableDisableControl(txtSalary9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
            End If
        End If

        If rowNumber = 10 Then
            If ddFacilityProvided10.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary10, "Disabled")
                EnableDisableControl(txtAmoRec10, "Disabled")
            Else
                EnableDisableControl(txtSalary10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
            End If
        End If

        If rowNumber = 11 Then
            If ddFacilityProvided11.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary11, "Disabled")
                EnableDisableControl(txtAmoRec11, "Disabled")
            Else
                EnableDisableControl(txtSalary11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
            End If
        End If
        If rowNumber = 12 Then
            If ddFacilityProvided12.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary12, "Disabled")
                EnableDisableControl(txtAmoRec12, "Disabled")
            Else
                EnableDisableControl(txtSalary12, "Enabled")
                EnableDisableControl(txtAmoRec12, "Enabled")
            End If
        End If

        If rowNumber = 13 Then
            If ddFacilityProvided13.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary13, "Disabled")
                EnableDisableControl(txtAmoRec13, "Disabled")
            Else
                EnableDisableControl(txtSalary13, "Enabled")
                EnableDisableControl(txtAmoRec13, "Enabled")
            End If
        End If

        If rowNumber = 14 Then
            If ddFacilityProvided14.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary14, "Disabled")
                EnableDisableControl(txtAmoRec14, "Disabled")
            Else
                EnableDisableControl(txtSalary14, "Enabled")
                EnableDisableControl(txtAmoRec14, "Enabled")
            End If
        End If
        If rowNumber = 15 Then
            If ddFacilityProvided15.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary15, "Disabled")
                EnableDisableControl(txtAmoRec15, "Disabled")
            Else
                EnableDisableControl(txtSalary15, "Enabled")
                EnableDisableControl(txtAmoRec15, "Enabled")
            End If
        End If
        If rowNumber = 16 Then
            If ddFacilityProvided16.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary16, "Disabled")
                EnableDisableControl(txtAmoRec16, "Disabled")
            Else
                EnableDisableControl(txtSalary16, "Enabled")
                EnableDisableControl(txtAmoRec16, "Enabled")
            End If
        End If
        If rowNumber = 17 Then
            If ddFacilityProvided17.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary17, "Disabled")
                EnableDisableControl(txtAmoRec17, "Disabled")
            Else
                EnableDisableControl(txtSalary17, "Enabled")
                EnableDisableControl(txtAmoRec17, "Enabled")
            End If
        End If
        If rowNumber = 18 Then
            If ddFacilityProvided18.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary18, "Disabled")
                EnableDisableControl(txtAmoRec18, "Disabled")
            Else
                EnableDisableControl(txtSalary18, "Enabled")
                EnableDisableControl(txtAmoRec18, "Enabled")
            End If
        End If

        If rowNumber = 19 Then
            If ddFacilityProvided19.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary19, "Disabled")
                EnableDisableControl(txtAmoRec19, "Disabled")
            Else
                EnableDisableControl(txtSalary19, "Enabled")
                EnableDisableControl(txtAmoRec19, "Enabled")
            End If
        End If

        If rowNumber = 20 Then
            If ddFacilityProvided20.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary20, "Disabled")
                EnableDisableControl(txtAmoRec20, "Disabled")
            Else
                EnableDisableControl(txtSalary20, "Enabled")
                EnableDisableControl(txtAmoRec20, "Enabled")
            End If
        End If

        If rowNumber = 21 Then
            If ddFacilityProvided21.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary21, "Disabled")
                EnableDisableControl(txtAmoRec21, "Disabled")
            Else
                EnableDisableControl(txtSalary21, "Enabled")
                EnableDisableControl(txtAmoRec21, "Enabled")
            End If
        End If

        If rowNumber = 22 Then
            If ddFacilityProvided22.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary22, "Disabled")
                EnableDisableControl(txtAmoRec22, "Disabled")
            Else
                EnableDisableControl(txtSalary22, "Enabled")
                EnableDisableControl(txtAmoRec22, "Enabled")
            End If
        End If

        If rowNumber = 23 Then
            If ddFacilityProvided23.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary23, "Disabled")
                EnableDisableControl(txtAmoRec23, "Disabled")
            Else
                EnableDisableControl(txtSalary23, "Enabled")
                EnableDisableControl(txtAmoRec23, "Enabled")
            End If
        End If

        ' Each block tests its own literal number. A 25th row would need a block here, a pair in
        ' the Shown handler and a NOP25 check in NumberOfPanelsLoader.
        If rowNumber = 24 Then
            If ddFacilityProvided24.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary24, "Disabled")
                EnableDisableControl(txtAmoRec24, "Disabled")
            Else
                EnableDisableControl(txtSalary24, "Enabled")
                EnableDisableControl(txtAmoRec24, "Enabled")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index 0 disables both fields of row 1 and writes "0" into them, so an amount entered earlier
    ''' is lost once the facility is switched off. Index -1 takes the Else branch and enables the
    ''' fields.
    ''' </summary>
    Private Sub ddFacilityProvided1_SelectedIndexChanged(ByVal sender As Object,
                                                         ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles ddFacilityProvided1.SelectedIndexChanged
        ' Index 0 is the only value that zeroes and disables the row. Switching from index 2 to
        ' index 1 just re-enables fields that were already enabled and keeps their amounts.
        If ddFacilityProvided1.SelectedIndex = 0 Then
            ' Text can still be assigned to a disabled box, so disabling the fields first does not
            ' stop the reset below.
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
            ' The fields are reset before txtSalary1_TextChanged runs below, so that handler sees
            ' "0" and not the old amounts.
            txtSalary1.Text = "0"
            txtAmoRec1.Text = "0"
        Else
            ' Re-enabling does not restore amounts wiped by an earlier index 0, so the fields keep
            ' "0" until they are edited.
            EnableDisableControl(txtSalary1, "Enabled")
            EnableDisableControl(txtAmoRec1, "Enabled")
        End If
        ' Called in both branches, so the salary handler's logic reruns after every drop-down
        ' change. It receives the drop-down as sender and a PositionChangedEventArgs, not the text
        ' box's own arguments.
        txtSalary1_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Rows 2 to 14 repeat row 1's handler with their own numbered controls. A change to one copy
    ''' must be made in each, and the numbers in every handler must match.
    ''' </summary>
    Private Sub ddFacilityProvided2_SelectedIndexChanged(ByVal sender As Object,
                                                         ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles ddFacilityProvided2.SelectedIndexChanged
        If ddFacilityProvided2.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            txtSalary2.Text = "0"
            txtAmoRec2.Text = "0"
        Else
            EnableDisableControl(txtSalary2, "Enabled")
            EnableDisableControl(txtAmoRec2, "Enabled")
        End If
        ' Row 2 calls its own salary handler. A copied handler that still named txtSalary1 here
        ' would recompute row 1 instead.
        txtSalary2_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided3_SelectedIndexChanged(ByVal sender As Object,
                                                         ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles ddFacilityProvided3.SelectedIndexChanged
        ' A change made from code that raises SelectedIndexChanged also runs this handler, such as
        ' setting SelectedIndex while loading a record. When that index is 0, it writes "0" into
        ' row 3 just as a user's choice would.
        If ddFacilityProvided3.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
            txtSalary3.Text = "0"
            txtAmoRec3.Text = "0"
        Else
            EnableDisableControl(txtSalary3, "Enabled")
            EnableDisableControl(txtAmoRec3, "Enabled")
        End If
        txtSalary3_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided4_SelectedIndexChanged(ByVal sender As Object,
                                                         ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles ddFacilityProvided4.SelectedIndexChanged
        If ddFacilityProvided4.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
            txtSalary4.Text = "0"
            txtAmoRec4.Text = "0"
        Else
            EnableDisableControl(txtSalary4, "Enabled")
            EnableDisableControl(txtAmoRec4, "Enabled")
        End If
        ' This call compiles only because the e parameter of txtSalary4_TextChanged accepts a
        ' PositionChangedEventArgs. Narrowing that parameter's type would break every drop-down
        ' handler that forwards its e.
        txtSalary4_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided5_SelectedIndexChanged(ByVal sender As Object,
                                                         ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles ddFacilityProvided5.SelectedIndexChanged
        ' Example: row 5 holds 1500 in both fields, and index 0 is picked, so both become "0" and
        ' are disabled. Picking index 1 afterwards enables them again, still showing "0".
        If ddFacilityProvided5.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
            txtSalary5.Text = "0"
            txtAmoRec5.Text = "0"
        Else
            EnableDisableControl(txtSalary5, "Enabled")
            EnableDisableControl(txtAmoRec5, "Enabled")
        End If
        txtSalary5_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided6_SelectedIndexChanged(ByVal sender As Object,
                                                         ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles ddFacilityProvided6.SelectedIndexChanged
        ' Disabled fields cannot be edited by the user, so after index 0 row 6 stays at "0" until
        ' another index is picked.
        If ddFacilityProvided6.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
            txtSalary6.Text = "0"
            txtAmoRec6.Text = "0"
        Else
            EnableDisableControl(txtSalary6, "Enabled")
            EnableDisableControl(txtAmoRec6, "Enabled")
        End If
        txtSalary6_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Each handler is bound by its Handles clause, so row 7's handler runs only for
    ''' ddFacilityProvided7, whatever the method is named.
    ''' </summary>
    Private Sub ddFacilityProvided7_SelectedIndexChanged(ByVal sender As Object,
                                                         ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles ddFacilityProvided7.SelectedIndexChanged
        If ddFacilityProvided7.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
            txtSalary7.Text = "0"
            txtAmoRec7.Text = "0"
        Else
            EnableDisableControl(txtSalary7, "Enabled")
            EnableDisableControl(txtAmoRec7, "Enabled")
        End If
        txtSalary7_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided8_SelectedIndexChanged(ByVal sender As Object,
                                                         ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles ddFacilityProvided8.SelectedIndexChanged
        If ddFacilityProvided8.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
            ' If txtSalary8_TextChanged is wired to the box's TextChanged event, this assignment
            ' already runs it once. The direct call at the end then runs it a second time.
            txtSalary8.Text = "0"
            txtAmoRec8.Text = "0"
        Else
            EnableDisableControl(txtSalary8, "Enabled")
            EnableDisableControl(txtAmoRec8, "Enabled")
        End If
        txtSalary8_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided9_SelectedIndexChanged(ByVal sender As Object,
                                                         ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles ddFacilityProvided9.SelectedIndexChanged
        If ddFacilityProvided9.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
            txtSalary9.Text = "0"
            txtAmoRec9.Text = "0"
        Else
            EnableDisableControl(txtSalary9, "Enabled")
            EnableDisableControl(txtAmoRec9, "Enabled")
        End If
        txtSalary9_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided10_SelectedIndexChanged(ByVal sender As Object,
                                                          ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles ddFacilityProvided10.SelectedIndexChanged
        ' From row 10 on, the suffix has two digits. ClearAllErrors parses the number from
        ' txtAmoRec10 as 10, matching CompErrProv slot 9, which the Shown handler gave that
        ' control.
        If ddFacilityProvided10.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
            txtSalary10.Text = "0"
            txtAmoRec10.Text = "0"
        Else
            EnableDisableControl(txtSalary10, "Enabled")
            EnableDisableControl(txtAmoRec10, "Enabled")
        End If
        txtSalary10_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided11_SelectedIndexChanged(ByVal sender As Object,
                                                          ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles ddFacilityProvided11.SelectedIndexChanged
        ' This handler reads ddFacilityProvided11 directly rather than sender, so a manual call
        ' with another sender still acts on row 11.
        If ddFacilityProvided11.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
            txtSalary11.Text = "0"
            txtAmoRec11.Text = "0"
        Else
            EnableDisableControl(txtSalary11, "Enabled")
            EnableDisableControl(txtAmoRec11, "Enabled")
        End If
        txtSalary11_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided12_SelectedIndexChanged(ByVal sender As Object,
                                                          ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles ddFacilityProvided12.SelectedIndexChanged
        If ddFacilityProvided12.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
            txtSalary12.Text = "0"
            txtAmoRec12.Text = "0"
        Else
            EnableDisableControl(txtSalary12, "Enabled")
            EnableDisableControl(txtAmoRec12, "Enabled")
        End If
        txtSalary12_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided13_SelectedIndexChanged(ByVal sender As Object,
                                                          ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles ddFacilityProvided13.SelectedIndexChanged
        If ddFacilityProvided13.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary13, "Disabled")
            EnableDisableControl(txtAmoRec13, "Disabled")
            txtSalary13.Text = "0"
            txtAmoRec13.Text = "0"
        Else
            EnableDisableControl(txtSalary13, "Enabled")
            EnableDisableControl(txtAmoRec13, "Enabled")
        End If
        txtSalary13_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided14_SelectedIndexChanged(ByVal sender As Object,
                                                          ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) _
        Handles ddFacilityProvided14.SelectedIndexChanged
        If ddFacilityProvided14.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary14, "Disabled")
            EnableDisableControl(txtAmoRec14, "Disabled")
            txtSalary14.Text = "0"
            txtAmoRec14.Text = "0"
        Else
            EnableDisableControl(txtSalary14, "Enabled")
            EnableDisableControl(txtAmoRec14, "Enabled")
        End If
        ' This is the last forwarding call in this file. Row 14 keeps the same order as rows 1 to
        ' 13: toggle the fields, reset them on index 0, then recompute through the salary handler.
        txtSalary14_TextChanged(sender, e)
    End Sub

End Class
