' Drives the per-row behaviour of a form with up to 24 numbered rows. Each row has a NOP text box,
' a ddFacilityProvided drop-down, a txtSalary box and a txtAmoRec box. When the form is first
' shown, every NOP box and every txtAmoRec box is bound to its own slot in ErrProv and
' CompErrProv, and the slot number is the row number minus one. ClearAllErrors later walks the
' panel and reaches those same slots by parsing the row number back out of each control's name.
' Choosing the first drop-down entry disables and zeroes that row's two amount boxes, and the
' row's txtSalary text-changed handler is then called whatever entry was chosen. Alt+A and the
' add-row link both raise the form-level Counter before calling AddNewLinerFunc, while Save hands
' off to SaveData.
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Partial Public Class frmFreeEducationPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Counter is raised before AddNewLinerFunc runs, so that call sees the incremented value. The
    ''' Alt+A shortcut also invokes this handler with Nothing as its event argument, which does no
    ''' harm because neither argument is read here.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
        Counter += 1
        AddNewLinerFunc()
    End Sub
    ''' <summary>
    ''' Resets the error state of every visible numbered row in Panel2, while hidden rows keep
    ''' whatever marker they had. It depends on the Shown handler having bound NOPn to ErrProv(n -
    ''' 1), because the slot is found only from the control's name.
    ''' </summary>
    Sub ClearAllErrors()
        ClearError(ErrProv)
        ' This local shadows the form-level Counter, because Visual Basic names ignore case. The
        ' row parsing below therefore never alters the value that AddNewRowLabel_LinkClicked
        ' increments.
        Dim counter As Int32 = 0
        For Each Ctrl As Control In Panel2.Controls
            If Ctrl.Visible = True Then
                ' Any control whose name contains NOP is treated as a row field, so its name must
                ' be exactly NOP followed by digits. A name such as lblNOP2 leaves non-numeric
                ' text after the Replace, and the implicit conversion to Int32 then throws.
                If Ctrl.Name.Contains("NOP") Then
                    ' Example: NOP7 becomes the text "7", which converts implicitly to 7, and the
                    ' row's provider is then read from slot 6 below.
                    counter = Ctrl.Name.Replace("NOP", "")
                    ' The Tag is rewritten to Mandatory on every pass, so a row field keeps that
                    ' marker even after its error is cleared.
                    Ctrl.Tag = "Mandatory"
                    ' The cast requires every NOP control to be a RadTextBox; a control of another
                    ' type with that name pattern throws InvalidCastException here.
                    SetControlerror(CType(Ctrl, RadTextBox), ErrProv(counter - 1), False)
                    ' A blink rate of zero keeps this row's provider icon from flashing.
                    WinFormsStandIn.SetBlinkRate(ErrProv(counter - 1), 0)
                End If
                ' Amount fields use the same name parsing: txtAmoRec12 yields 12, and the row's
                ' salary box is then looked up by building the name txtSalary12.
                If Ctrl.Name.Contains("txtAmoRec") Then
                    counter = Ctrl.Name.Replace("txtAmoRec", "")
                    Dim SalaryCtrlNm As String = "txtSalary" & counter
                    ' Passing False makes Find search only the direct children of Panel2, not
                    ' nested containers.
                    Dim SalaryCtrl As Object = Panel2.Controls.Find(SalaryCtrlNm, False)
                    ' Taking element 0 requires a matching salary box to exist, because an empty
                    ' result array throws here. The implicit conversion also requires that box to
                    ' be a RadTextBox.
                    Dim SalaryCtrl1 As RadTextBox = SalaryCtrl(0)
                End If
            End If
        Next
        ' Repaints once after the whole loop rather than once per control.
        Refresh()
    End Sub

    ''' <summary>
    ''' Runs on every key press, so each keystroke goes through ClearAllErrors before the Alt+A
    ''' shortcut is checked. Escape requests the close before anything else in this handler.
    ''' </summary>
    Private Sub frmEducationPerquisite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        Call ClearAllErrors()
        ' Alt+A reuses the link handler, so the shortcut and the link share the same Counter
        ' increment and AddNewLinerFunc call.
        If e.Alt = True And e.KeyCode = Keys.A Then AddNewRowLabel_LinkClicked(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Sets a fixed mapping from row number to provider slot: NOPn goes to ErrProv index n - 1 and
    ''' txtAmoRecn to CompErrProv index n - 1, giving indexes 0 to 23. ClearAllErrors reaches the
    ''' same slots by subtracting one from the parsed name, so changing a slot here must be matched
    ''' there. All 24 rows are bound once, whether or not they are visible yet.
    ''' </summary>
    Private Sub frmEducationPerquisite_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' ctrl is typed Object and reused for each call, so each assignment simply hands the next
        ' designer control to AddErrorProvider1.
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
        AddErrorProvider1(ctrl, ErrProv, 23)

        ' The amount fields get their own provider set, so their markers are independent of the
        ' NOP marker in the same row; row 1 uses CompErrProv slot 0 and row 24 uses slot 23.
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
    ''' Saving is delegated entirely to SaveData; this handler neither validates nor clears errors
    ''' before that call.
    ''' </summary>
    Private Sub SaveBtn_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub
    ''' <summary>
    ''' Given a row number from 1 to 24, disables that row's salary and amount boxes when its
    ''' drop-down is on the first entry. Any other entry leaves the boxes as they are, and a number
    ''' outside 1 to 24 does nothing. Unlike the SelectedIndexChanged handlers, it does not zero
    ''' their text.
    ''' </summary>
    Private Sub DropDownEnableDisable(ByVal counter As Integer)
        ' Each block tests only its own row, so at most one block acts per call; for counter = 3,
        ' only ddFacilityProvided3 is read.
        If counter = 1 Then
            ' Only index 0 is tested, so an index of -1 (no selection) is handled like any other
            ' entry that is not the first.
            If ddFacilityProvided1.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary1, "Disabled")
                EnableDisableControl(txtAmoRec1, "Disabled")
            End If
        End If

        If counter = 2 Then
            If ddFacilityProvided2.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary2, "Disabled")
                EnableDisableControl(txtAmoRec2, "Disabled")
            End If
        End If

        If counter = 3 Then
            If ddFacilityProvided3.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary3, "Disabled")
                EnableDisableControl(txtAmoRec3, "Disabled")
            End If
        End If
        If counter = 4 Then
            If ddFacilityProvided4.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary4, "Disabled")
                EnableDisableControl(txtAmoRec4, "Disabled")
            End If
        End If
        If counter = 5 Then
            If ddFacilityProvided5.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary5, "Disabled")
                EnableDisableControl(txtAmoRec5, "Disabled")
            End If
        End If
        If counter = 6 Then
            If ddFacilityProvided6.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary6, "Disabled")
                EnableDisableControl(txtAmoRec6, "Disabled")
            End If
        End If
        If counter = 7 Then
            If ddFacilityProvided7.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary7, "Disabled")
                EnableDisableControl(txtAmoRec7, "Disabled")
            End If
        End If
        If counter = 8 Then
            If ddFacilityProvided8.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary8, "Disabled")
                EnableDisableControl(txtAmoRec8, "Disabled")
            End If
        End If
        If counter = 9 Then
            If ddFacilityProvided9.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary9, "Disabled")
                EnableDisableControl(txtAmoRec9, "Disabled")
            End If
        End If
        If counter = 10 Then
            If ddFacilityProvided10.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary10, "Disabled")
                EnableDisableControl(txtAmoRec10, "Disabled")
            End If
        End If

        If counter = 11 Then
            If ddFacilityProvided11.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary11, "Disabled")
                EnableDisableControl(txtAmoRec11, "Disabled")
            End If
        End If
        If counter = 12 Then
            If ddFacilityProvided12.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary12, "Disabled")
                EnableDisableControl(txtAmoRec12, "Disabled")
            End If
        End If
        If counter = 13 Then
            If ddFacilityProvided13.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary13, "Disabled")
                EnableDisableControl(txtAmoRec13, "Disabled")
            End If
        End If
        If counter = 14 Then
            If ddFacilityProvided14.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary14, "Disabled")
                EnableDisableControl(txtAmoRec14, "Disabled")
            End If
        End If
        If counter = 15 Then
            If ddFacilityProvided15.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary15, "Disabled")
                EnableDisableControl(txtAmoRec15, "Disabled")
            End If
        End If
        If counter = 16 Then
            If ddFacilityProvided16.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary16, "Disabled")
                EnableDisableControl(txtAmoRec16, "Disabled")
            End If
        End If
        If counter = 17 Then
            If ddFacilityProvided17.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary17, "Disabled")
                EnableDisableControl(txtAmoRec17, "Disabled")
            End If
        End If
        If counter = 18 Then
            If ddFacilityProvided18.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary18, "Disabled")
                EnableDisableControl(txtAmoRec18, "Disabled")
            End If
        End If
        If counter = 19 Then
            If ddFacilityProvided19.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary19, "Disabled")
                EnableDisableControl(txtAmoRec19, "Disabled")
            End If
        End If
        If counter = 20 Then
            If ddFacilityProvided20.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary20, "Disabled")
                EnableDisableControl(txtAmoRec20, "Disabled")
            End If
        End If
        If counter = 21 Then
            If ddFacilityProvided21.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary21, "Disabled")
                EnableDisableControl(txtAmoRec21, "Disabled")
            End If
        End If
        If counter = 22 Then
            If ddFacilityProvided22.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary22, "Disabled")
                EnableDisableControl(txtAmoRec22, "Disabled")
            End If
        End If
        If counter = 23 Then
            If ddFacilityProvided23.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary23, "Disabled")
                EnableDisableControl(txtAmoRec23, "Disabled")
            End If
        End If
        ' Row 24 is the highest row handled here, matching the 24 provider slots bound in the
        ' Shown handler.
        If counter = 24 Then
            If ddFacilityProvided24.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary24, "Disabled")
                EnableDisableControl(txtAmoRec24, "Disabled")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index 0 is the first entry in the list. Selecting it disables both amount boxes of row 1 and
    ''' forces their text to 0, while any other entry skips the block without re-enabling them.
    ''' </summary>
    Private Sub ddFacilityProvided1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided1.SelectedIndexChanged
        If ddFacilityProvided1.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
            ' Zero is written after disabling, so a disabled row carries numeric text rather than
            ' whatever the user had typed.
            txtSalary1.Text = "0"
            txtAmoRec1.Text = "0"
        End If
        ' This call runs after every selection, not only index 0. It forwards the drop-down's own
        ' sender and PositionChangedEventArgs instead of a text box's arguments.
        txtSalary1_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 2 repeats the row 1 pattern with its own controls; every handler through row 24 differs
    ''' only in the row number.
    ''' </summary>
    Private Sub ddFacilityProvided2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided2.SelectedIndexChanged
        If ddFacilityProvided2.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            txtSalary2.Text = "0"
            txtAmoRec2.Text = "0"
        End If
        txtSalary2_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided3.SelectedIndexChanged
        If ddFacilityProvided3.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
            txtSalary3.Text = "0"
            txtAmoRec3.Text = "0"
        End If
        txtSalary3_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided4.SelectedIndexChanged
        If ddFacilityProvided4.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
            txtSalary4.Text = "0"
            txtAmoRec4.Text = "0"
        End If
        txtSalary4_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided5.SelectedIndexChanged
        If ddFacilityProvided5.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
            txtSalary5.Text = "0"
            txtAmoRec5.Text = "0"
        End If
        txtSalary5_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided6.SelectedIndexChanged
        If ddFacilityProvided6.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
            txtSalary6.Text = "0"
            txtAmoRec6.Text = "0"
        End If
        txtSalary6_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided7.SelectedIndexChanged
        If ddFacilityProvided7.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
            txtSalary7.Text = "0"
            txtAmoRec7.Text = "0"
        End If
        txtSalary7_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided8.SelectedIndexChanged
        If ddFacilityProvided8.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
            txtSalary8.Text = "0"
            txtAmoRec8.Text = "0"
        End If
        txtSalary8_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided9.SelectedIndexChanged
        If ddFacilityProvided9.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
            txtSalary9.Text = "0"
            txtAmoRec9.Text = "0"
        End If
        txtSalary9_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' As in every row, the reset to 0 happens before the salary handler is called, so the zeroed
    ''' text is already in place when that handler runs.
    ''' </summary>
    Private Sub ddFacilityProvided10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided10.SelectedIndexChanged
        If ddFacilityProvided10.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
            txtSalary10.Text = "0"
            txtAmoRec10.Text = "0"

        End If
        txtSalary10_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided11_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided11.SelectedIndexChanged
        If ddFacilityProvided11.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
            txtSalary11.Text = "0"
            txtAmoRec11.Text = "0"
        End If
        txtSalary11_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided12_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided12.SelectedIndexChanged
        If ddFacilityProvided12.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
            txtSalary12.Text = "0"
            txtAmoRec12.Text = "0"
        End If
        txtSalary12_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided13_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided13.SelectedIndexChanged
        If ddFacilityProvided13.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary13, "Disabled")
            EnableDisableControl(txtAmoRec13, "Disabled")
            txtSalary13.Text = "0"
            txtAmoRec13.Text = "0"
        End If
        txtSalary13_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided14_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided14.SelectedIndexChanged
        If ddFacilityProvided14.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary14, "Disabled")
            EnableDisableControl(txtAmoRec14, "Disabled")
            txtSalary14.Text = "0"
            txtAmoRec14.Text = "0"
        End If
        txtSalary14_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided15_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided15.SelectedIndexChanged
        If ddFacilityProvided15.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary15, "Disabled")
            EnableDisableControl(txtAmoRec15, "Disabled")
            txtSalary15.Text = "0"
            txtAmoRec15.Text = "0"
        End If
        txtSalary15_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided16_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided16.SelectedIndexChanged
        If ddFacilityProvided16.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary16, "Disabled")
            EnableDisableControl(txtAmoRec16, "Disabled")
            txtSalary16.Text = "0"
            txtAmoRec16.Text = "0"
        End If
        txtSalary16_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided17_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided17.SelectedIndexChanged
        If ddFacilityProvided17.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary17, "Disabled")
            EnableDisableControl(txtAmoRec17, "Disabled")
            txtSalary17.Text = "0"
            txtAmoRec17.Text = "0"
        End If
        txtSalary17_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided18_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided18.SelectedIndexChanged
        If ddFacilityProvided18.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary18, "Disabled")
            EnableDisableControl(txtAmoRec18, "Disabled")
            txtSalary18.Text = "0"
            txtAmoRec18.Text = "0"
        End If
        txtSalary18_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided19_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided19.SelectedIndexChanged
        If ddFacilityProvided19.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary19, "Disabled")
            EnableDisableControl(txtAmoRec19, "Disabled")
            txtSalary19.Text = "0"
            txtAmoRec19.Text = "0"
        End If
        txtSalary19_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided20_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided20.SelectedIndexChanged
        If ddFacilityProvided20.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary20, "Disabled")
            EnableDisableControl(txtAmoRec20, "Disabled")
            txtSalary20.Text = "0"
            txtAmoRec20.Text = "0"
        End If
        txtSalary20_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided21_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided21.SelectedIndexChanged
        If ddFacilityProvided21.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary21, "Disabled")
            EnableDisableControl(txtAmoRec21, "Disabled")
            txtSalary21.Text = "0"
            txtAmoRec21.Text = "0"
        End If
        txtSalary21_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided22_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided22.SelectedIndexChanged
        If ddFacilityProvided22.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary22, "Disabled")
            EnableDisableControl(txtAmoRec22, "Disabled")
            txtSalary22.Text = "0"
            txtAmoRec22.Text = "0"
        End If
        txtSalary22_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided23_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided23.SelectedIndexChanged
        If ddFacilityProvided23.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary23, "Disabled")
            EnableDisableControl(txtAmoRec23, "Disabled")
            txtSalary23.Text = "0"
            txtAmoRec23.Text = "0"
        End If
        txtSalary23_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' In the last row, ddFacilityProvided24 governs txtSalary24 and txtAmoRec24, whose amount box
    ''' is bound to CompErrProv slot 23.
    ''' </summary>
    Private Sub ddFacilityProvided24_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided24.SelectedIndexChanged
        If ddFacilityProvided24.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary24, "Disabled")
            EnableDisableControl(txtAmoRec24, "Disabled")
            txtSalary24.Text = "0"
            txtAmoRec24.Text = "0"
        End If
        txtSalary24_TextChanged(sender, e)
    End Sub


End Class
