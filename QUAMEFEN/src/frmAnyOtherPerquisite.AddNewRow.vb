' Reveals rows of a fixed 24-row perquisite entry grid on Panel2, driven by the shared Counter
' field, which holds the zero-based index of the row to show. The link label, the Alt+A shortcut
' and the loader each set or advance Counter and then call AddNewLinerFunc. That method makes the
' row's checkbox, serial, name, facility dropdown and amount boxes visible, grows the panel and
' repositions the totals through TotalFieldLocation. The loader walks the facility dropdowns so
' that a record already loaded into them shows each filled row. Error clearing walks the visible
' panel controls and resets the per-row ErrProv entries, matched to rows by the number at the end
' of each control name, and every key press on the form runs it.
Option Compare Text

Imports GenerateSelectionQuary_Namespace
Imports LicenseModule
Imports Newtonsoft.Json
Imports Telerik.WinControls.UI

Partial Public Class frmAnyOtherPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "ADD NEW ROW OF PERQUISITE "

    ''' <summary>
    ''' Shows the row whose one-based number is Counter + 1, so callers must set or increment
    ''' Counter first; the method never changes Counter itself. At most one of the 24 blocks
    ''' matches, and when Counter is below 0 or above 23 none does, so only the checkbox reset and
    ''' DoEvents run.
    ''' </summary>
    Public Sub AddNewLinerFunc()
        ' The header checkbox is unchecked on every call, even when no row matches Counter.
        CheckBoxMain.Checked = False
        ' Each block compares Counter + 1 with its own row number and differs from the others only
        ' in control suffix, flag index and panel height, so a change to one row's behavior must
        ' be repeated in all 24 blocks.
        If Counter + 1 = 1 Then
            CheckBox1.Visible = True
            SNO1.Visible = True
            NOP1.Visible = True
            ddFacilityProvided1.Visible = True
            txtSalary1.Visible = True
            txtAmoRec1.Visible = True
            txtTP1.Visible = True
            ' Row n reads entry n - 1 of MonthlyIsPerquisiteComputed, because the array is indexed
            ' from zero like Counter. The salary and amount-recovered boxes are enabled only when
            ' that entry is False; when it is True they keep whatever enabled state they already
            ' had.
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(0) = False Then
                EnableDisableControl(txtSalary1, "Enabled")
                EnableDisableControl(txtAmoRec1, "Enabled")
            End If

            ' DropDownEnableDisable takes the one-based row number, unlike the zero-based flag
            ' array above.
            DropDownEnableDisable(1)
            ' Each row is 27 pixels tall, so the height is 27 times the row number: row 1 gives
            ' 27, row 5 gives 135 and row 11 gives 297, with the width fixed at 1136. The Counter
            ' test repeats the block's own condition, so the resize happens whenever this row is
            ' shown.
            If Counter = 0 Then Panel2.Size = New Point(1136, 27)
            ' The totals line is placed from the panel height, so this call has to come after the
            ' resize to use the new height.
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 2 Then

            CheckBox2.Visible = True
            SNO2.Visible = True
            NOP2.Visible = True
            ddFacilityProvided2.Visible = True
            txtSalary2.Visible = True
            txtAmoRec2.Visible = True
            txtTP2.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(1) = False Then
                EnableDisableControl(txtSalary2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
            End If
            DropDownEnableDisable(2)
            If Counter = 1 Then Panel2.Size = New Point(1136, 54)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 3 Then

            CheckBox3.Visible = True
            SNO3.Visible = True
            NOP3.Visible = True
            ddFacilityProvided3.Visible = True
            txtSalary3.Visible = True
            txtAmoRec3.Visible = True
            txtTP3.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(2) = False Then
                EnableDisableControl(txtSalary3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
            End If
            DropDownEnableDisable(3)
            If Counter = 2 Then Panel2.Size = New Point(1136, 81)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 4 Then

            CheckBox4.Visible = True
            SNO4.Visible = True
            NOP4.Visible = True
            ddFacilityProvided4.Visible = True
            txtSalary4.Visible = True
            txtAmoRec4.Visible = True
            txtTP4.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(3) = False Then
                EnableDisableControl(txtSalary4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
            End If
            DropDownEnableDisable(4)
            If Counter = 3 Then Panel2.Size = New Point(1136, 108)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 5 Then

            CheckBox5.Visible = True
            SNO5.Visible = True
            NOP5.Visible = True
            ddFacilityProvided5.Visible = True
            txtSalary5.Visible = True
            txtAmoRec5.Visible = True
            txtTP5.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(4) = False Then
                EnableDisableControl(txtSalary5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
            End If
            DropDownEnableDisable(5)
            If Counter = 4 Then Panel2.Size = New Point(1136, 135)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 6 Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            NOP6.Visible = True
            ddFacilityProvided6.Visible = True
            txtSalary6.Visible = True
            txtAmoRec6.Visible = True
            txtTP6.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(5) = False Then
                EnableDisableControl(txtSalary6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
            End If
            DropDownEnableDisable(6)
            If Counter = 5 Then Panel2.Size = New Point(1136, 162)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 7 Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            NOP7.Visible = True
            ddFacilityProvided7.Visible = True
            txtSalary7.Visible = True
            txtAmoRec7.Visible = True
            txtTP7.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(6) = False Then
                EnableDisableControl(txtSalary7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
            End If
            DropDownEnableDisable(7)
            If Counter = 6 Then Panel2.Size = New Point(1136, 189)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 8 Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            NOP8.Visible = True
            ddFacilityProvided8.Visible = True
            txtSalary8.Visible = True
            txtAmoRec8.Visible = True
            txtTP8.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(7) = False Then
                EnableDisableControl(txtSalary8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
            End If
            DropDownEnableDisable(8)
            If Counter = 7 Then Panel2.Size = New Point(1136, 216)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 9 Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            NOP9.Visible = True
            ddFacilityProvided9.Visible = True
            txtSalary9.Visible = True
            txtAmoRec9.Visible = True
            txtTP9.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(8) = False Then
                EnableDisableControl(txtSalary9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
            End If
            DropDownEnableDisable(9)
            If Counter = 8 Then Panel2.Size = New Point(1136, 243)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 10 Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            NOP10.Visible = True
            ddFacilityProvided10.Visible = True
            txtSalary10.Visible = True
            txtAmoRec10.Visible = True
            txtTP10.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(9) = False Then
                EnableDisableControl(txtSalary10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
            End If
            DropDownEnableDisable(10)
            If Counter = 9 Then Panel2.Size = New Point(1136, 270)
            TotalFieldLocation(Panel2.Height)
        End If


        ' Rows 1 to 11 all follow the 27-pixel rule; for this row Counter 10 gives 11 × 27 = 297.
        If Counter + 1 = 11 Then

            CheckBox11.Visible = True
            SNO11.Visible = True
            NOP11.Visible = True
            ddFacilityProvided11.Visible = True
            txtSalary11.Visible = True
            txtAmoRec11.Visible = True
            txtTP11.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(10) = False Then
                EnableDisableControl(txtSalary11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
            End If
            DropDownEnableDisable(11)
            If Counter = 10 Then Panel2.Size = New Point(1136, 297)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 12 Then
            ' Row 12 sets the height to 324 (12 × 27) without a Counter test. Rows 13 to 24 never
            ' resize the panel, so once row 12 has been shown every later row passes 324 to
            ' TotalFieldLocation.
            Panel2.Size = New Point(1136, 324)
            CheckBox12.Visible = True
            SNO12.Visible = True
            NOP12.Visible = True
            ddFacilityProvided12.Visible = True
            txtSalary12.Visible = True
            txtAmoRec12.Visible = True
            txtTP12.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(11) = False Then
                EnableDisableControl(txtSalary12, "Enabled")
                EnableDisableControl(txtAmoRec12, "Enabled")
            End If
            DropDownEnableDisable(12)
            TotalFieldLocation(Panel2.Height)
        End If

        ' From row 13 on, only visibility, enabling and the totals position change, and the panel
        ' keeps its current height.
        If Counter + 1 = 13 Then
            CheckBox13.Visible = True
            SNO13.Visible = True
            NOP13.Visible = True
            ddFacilityProvided13.Visible = True
            txtSalary13.Visible = True
            txtAmoRec13.Visible = True
            txtTP13.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(12) = False Then
                EnableDisableControl(txtSalary13, "Enabled")
                EnableDisableControl(txtAmoRec13, "Enabled")
            End If
            DropDownEnableDisable(13)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 14 Then
            CheckBox14.Visible = True
            SNO14.Visible = True
            NOP14.Visible = True
            ddFacilityProvided14.Visible = True
            txtSalary14.Visible = True
            txtAmoRec14.Visible = True
            txtTP14.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(13) = False Then
                EnableDisableControl(txtSalary14, "Enabled")
                EnableDisableControl(txtAmoRec14, "Enabled")
            End If
            DropDownEnableDisable(14)
            TotalFieldLocation(Panel2.Height)
        End If


        If Counter + 1 = 15 Then
            CheckBox15.Visible = True
            SNO15.Visible = True
            NOP15.Visible = True
            ddFacilityProvided15.Visible = True
            txtSalary15.Visible = True
            txtAmoRec15.Visible = True
            txtTP15.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(14) = False Then
                EnableDisableControl(txtSalary15, "Enabled")
                EnableDisableControl(txtAmoRec15, "Enabled")
            End If
            DropDownEnableDisable(15)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 16 Then
            CheckBox16.Visible = True
            SNO16.Visible = True
            NOP16.Visible = True
            ddFacilityProvided16.Visible = True
            txtSalary16.Visible = True
            txtAmoRec16.Visible = True
            txtTP16.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(15) = False Then
                EnableDisableControl(txtSalary16, "Enabled")
                EnableDisableControl(txtAmoRec16, "Enabled")
            End If
            DropDownEnableDisable(16)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 17 Then
            CheckBox17.Visible = True
            SNO17.Visible = True
            NOP17.Visible = True
            ddFacilityProvided17.Visible = True
            txtSalary17.Visible = True
            txtAmoRec17.Visible = True
            txtTP17.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(16) = False Then
                EnableDisableControl(txtSalary17, "Enabled")
                EnableDisableControl(txtAmoRec17, "Enabled")
            End If
            DropDownEnableDisable(17)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 18 Then
            CheckBox18.Visible = True
            SNO18.Visible = True
            NOP18.Visible = True
            ddFacilityProvided18.Visible = True
            txtSalary18.Visible = True
            txtAmoRec18.Visible = True
            txtTP18.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(17) = False Then
                EnableDisableControl(txtSalary18, "Enabled")
                EnableDisableControl(txtAmoRec18, "Enabled")
            End If
            DropDownEnableDisable(18)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 19 Then
            CheckBox19.Visible = True
            SNO19.Visible = True
            NOP19.Visible = True
            ddFacilityProvided19.Visible = True
            txtSalary19.Visible = True
            txtAmoRec19.Visible = True
            txtTP19.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(18) = False Then
                EnableDisableControl(txtSalary19, "Enabled")
                EnableDisableControl(txtAmoRec19, "Enabled")
            End If
            DropDownEnableDisable(19)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 20 Then
            CheckBox20.Visible = True
            SNO20.Visible = True
            NOP20.Visible = True
            ddFacilityProvided20.Visible = True
            txtSalary20.Visible = True
            txtAmoRec20.Visible = True
            txtTP20.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(19) = False Then
                EnableDisableControl(txtSalary20, "Enabled")
                EnableDisableControl(txtAmoRec20, "Enabled")
            End If
            DropDownEnableDisable(20)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 21 Then
            CheckBox21.Visible = True
            SNO21.Visible = True
            NOP21.Visible = True
            ddFacilityProvided21.Visible = True
            txtSalary21.Visible = True
            txtAmoRec21.Visible = True
            txtTP21.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(20) = False Then
                EnableDisableControl(txtSalary21, "Enabled")
                EnableDisableControl(txtAmoRec21, "Enabled")
            End If
            DropDownEnableDisable(21)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 22 Then
            CheckBox22.Visible = True
            SNO22.Visible = True
            NOP22.Visible = True
            ddFacilityProvided22.Visible = True
            txtSalary22.Visible = True
            txtAmoRec22.Visible = True
            txtTP22.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(21) = False Then
                EnableDisableControl(txtSalary22, "Enabled")
                EnableDisableControl(txtAmoRec22, "Enabled")
            End If
            DropDownEnableDisable(22)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 = 23 Then
            CheckBox23.Visible = True
            SNO23.Visible = True
            NOP23.Visible = True
            ddFacilityProvided23.Visible = True
            txtSalary23.Visible = True
            txtAmoRec23.Visible = True
            txtTP23.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(22) = False Then
                EnableDisableControl(txtSalary23, "Enabled")
                EnableDisableControl(txtAmoRec23, "Enabled")
            End If
            DropDownEnableDisable(23)
            TotalFieldLocation(Panel2.Height)


        End If

        If Counter + 1 = 24 Then
            CheckBox24.Visible = True
            SNO24.Visible = True
            NOP24.Visible = True
            ddFacilityProvided24.Visible = True
            txtSalary24.Visible = True
            txtAmoRec24.Visible = True
            txtTP24.Visible = True
            If AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(23) = False Then
                EnableDisableControl(txtSalary24, "Enabled")
                EnableDisableControl(txtAmoRec24, "Enabled")
            End If
            DropDownEnableDisable(24)
            TotalFieldLocation(Panel2.Height)


        End If
        ' DoEvents lets the form process pending messages, so newly visible controls paint before
        ' control returns. This matters when NumberOfPanelsLoader calls this method many times in
        ' a row.
        Application.DoEvents()
    End Sub
#End Region
#Region " CHECK AND LOAD NUMBER OF PANELS "
    ''' <summary>
    ''' Rebuilds the visible rows from values already in the facility dropdowns. For each dropdown
    ''' whose text is not "Select", it sets Counter to that row's zero-based index and calls
    ''' AddNewLinerFunc. Rows are checked independently, so if row 2 is still "Select" between
    ''' filled rows 1 and 3, row 2 stays hidden unless it was already visible.
    ''' </summary>
    Public Sub NumberOfPanelsLoader()

        ' Option Compare Text makes these <> comparisons ignore case, so "select" also counts as
        ' an unfilled row. Every statement after Then on a single-line If belongs to it, so
        ' Counter changes only when the test passes.
        If ddFacilityProvided1.Text <> "Select" Then Counter = 0 : AddNewLinerFunc()
        If ddFacilityProvided2.Text <> "Select" Then Counter = 1 : AddNewLinerFunc()
        If ddFacilityProvided3.Text <> "Select" Then Counter = 2 : AddNewLinerFunc()
        If ddFacilityProvided4.Text <> "Select" Then Counter = 3 : AddNewLinerFunc()
        If ddFacilityProvided5.Text <> "Select" Then Counter = 4 : AddNewLinerFunc()
        If ddFacilityProvided6.Text <> "Select" Then Counter = 5 : AddNewLinerFunc()
        If ddFacilityProvided7.Text <> "Select" Then Counter = 6 : AddNewLinerFunc()
        If ddFacilityProvided8.Text <> "Select" Then Counter = 7 : AddNewLinerFunc()
        If ddFacilityProvided9.Text <> "Select" Then Counter = 8 : AddNewLinerFunc()
        If ddFacilityProvided10.Text <> "Select" Then Counter = 9 : AddNewLinerFunc()
        If ddFacilityProvided11.Text <> "Select" Then Counter = 10 : AddNewLinerFunc()
        If ddFacilityProvided12.Text <> "Select" Then Counter = 11 : AddNewLinerFunc()
        If ddFacilityProvided13.Text <> "Select" Then Counter = 12 : AddNewLinerFunc()
        If ddFacilityProvided14.Text <> "Select" Then Counter = 13 : AddNewLinerFunc()
        If ddFacilityProvided15.Text <> "Select" Then Counter = 14 : AddNewLinerFunc()
        If ddFacilityProvided16.Text <> "Select" Then Counter = 15 : AddNewLinerFunc()
        If ddFacilityProvided17.Text <> "Select" Then Counter = 16 : AddNewLinerFunc()
        If ddFacilityProvided18.Text <> "Select" Then Counter = 17 : AddNewLinerFunc()
        If ddFacilityProvided19.Text <> "Select" Then Counter = 18 : AddNewLinerFunc()
        If ddFacilityProvided20.Text <> "Select" Then Counter = 19 : AddNewLinerFunc()
        If ddFacilityProvided21.Text <> "Select" Then Counter = 20 : AddNewLinerFunc()
        If ddFacilityProvided22.Text <> "Select" Then Counter = 21 : AddNewLinerFunc()
        If ddFacilityProvided23.Text <> "Select" Then Counter = 22 : AddNewLinerFunc()
        If ddFacilityProvided24.Text <> "Select" Then Counter = 23 : AddNewLinerFunc()
        ' After the checks, Counter holds the index of the last filled row, so this call shows
        ' that row again instead of a new blank one. For example, with rows 1 to 3 filled, Counter
        ' is 2 and row 3 is redrawn. If no dropdown is filled, Counter keeps whatever value it had
        ' before the loader ran, and the row after it is shown.
        AddNewLinerFunc()
    End Sub
#End Region
#Region "ADD NEW ROW OF PERQUISITE"

    ''' <summary>
    ''' Advances Counter before the reveal, so each click shows the next row. Once Counter passes 23
    ''' no block matches, and further clicks only raise Counter. The handler reads neither sender
    ''' nor e, which lets the keyboard shortcut pass Nothing.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
        Counter += 1
        AddNewLinerFunc()
    End Sub
#End Region
    ''' <summary>
    ''' Clears error indicators on the mandatory name boxes. ClearError receives the whole ErrProv
    ''' array first; then only visible controls are examined, so rows that are hidden keep their
    ''' provider state from this loop.
    ''' </summary>
    Public Sub ClearAllErrors()
        ClearError(ErrProv)
        Dim lngIndex As Integer = 0
        ' Only Panel2's direct children are enumerated, so controls nested inside other containers
        ' on the panel are not reached.
        For Each rdoControl As Control In Panel2.Controls
            If rdoControl.Visible = True Then
                ' And evaluates both sides without short-circuiting, and the Tag object is
                ' compared with "Mandatory", so only name boxes tagged that way are cleared.
                If rdoControl.Name.Contains("NOP") And rdoControl.Tag = "Mandatory" Then
                    ' The name with "NOP" removed is converted implicitly to an Integer, so "NOP7"
                    ' gives 7 and selects ErrProv(6). A matching name with a non-numeric remainder
                    ' would raise a conversion error here, and the cast below requires the control
                    ' to be a RadTextBox.
                    lngIndex = rdoControl.Name.Replace("NOP", "")
                    SetControlerror(CType(rdoControl, RadTextBox), ErrProv(lngIndex - 1), False)
                    ' Setting BlinkRate to 0 stops that row's error icon from blinking.
                    ErrProv(lngIndex - 1).BlinkRate = 0
                End If

                ' For each visible amount-recovered box, the salary box with the same number
                ' suffix is looked up among Panel2's direct children, because Find is called with
                ' searchAllChildren False. Taking element 0 throws when no such control exists, so
                ' every txtAmoRec row needs a txtSalary counterpart directly on Panel2.
                If rdoControl.Name.Contains("txtAmoRec") Then
                    lngIndex = rdoControl.Name.Replace("txtAmoRec", "")
                    Dim FacilityProvidedbyEmployer As String = "txtSalary" & lngIndex
                    Dim FacilityProvidedbyEmployerObj As Object = Panel2.Controls.Find(FacilityProvidedbyEmployer, False)
                    Dim CFacilityProvidedbyEmployer As RadTextBox = FacilityProvidedbyEmployerObj(0)
                End If
            End If

        Next
        ' Refresh repaints the form at once, so the cleared error icons disappear without waiting
        ' for the next paint.
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Handles form-level keys: Escape closes the form, and Alt+A adds a row the same way a click
    ''' on the link does.
    ''' </summary>
    Private Sub frmOtherPerquisite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()
        ' ClearAllErrors runs on every key press, including the Escape that has just requested
        ' Close. Error icons shown after a failed check therefore disappear as soon as the user
        ' types any key.
        ClearAllErrors()
        ' Alt and the A key code are tested together, so plain A does nothing here. Alt+A goes
        ' through the link handler and advances Counter exactly as a click would.
        If e.Alt = True And e.KeyCode = Keys.A Then
            AddNewRowLabel_LinkClicked(sender, Nothing)
        End If
    End Sub
End Class
