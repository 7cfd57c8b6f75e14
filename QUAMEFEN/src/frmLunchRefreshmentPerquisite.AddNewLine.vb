' Reveals rows of the perquisite grid and opens a per-row detail dialog. AddNewLinerFunc shows
' rows 1 through Counter + 1 in order: for each row it shows the row's controls, unlocks the
' amount boxes only when MonthlyIsPerquisiteComputed is False for that row, calls
' DropDownEnableDisable, and while the row count grows up to 12 it grows Panel2 and moves the
' totals. MI1_Click serves every MI control. It finds the matching NOP name box and validates all
' visible name boxes against ErrProv and CompErrProv. It then saves the grid table, opens
' frmLunchRefreshmentInfoPerquisite modally and reruns this form's Load handler once the dialog
' closes.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Imports System.Resources
Imports QUAMEFEN.ClsMain.Temp
Partial Public Class frmLunchRefreshmentPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Shows rows 1 through Counter + 1. The checks are cumulative, so Counter = 4 shows rows 1 to
    ''' 5 and leaves rows 6 to 24 untouched. A negative Counter shows no row. No row is ever hidden
    ''' here.
    ''' </summary>
    Sub AddNewLinerFunc()
        ' The header check box is cleared on every call, even when Counter is negative and no row
        ' is shown.
        CheckBoxMain.Checked = False
        ' Counter + 1 >= 1 is the same as Counter >= 0. Example: Counter = 0 shows only row 1, and
        ' Counter = -1 skips every block.
        If (Counter + 1 >= 1) Then
            ' Each row has eight controls made visible together: check box, SNO, NOP name box,
            ' facility dropdown, spent box, recovered box, taxable box and the MI button.
            CheckBox1.Visible = True
            SNO1.Visible = True
            NOP1.Visible = True
            ddFacilityProvided1.Visible = True
            txtSalary1.Visible = True
            txtAmoRec1.Visible = True
            txtTP1.Visible = True
            ' Clicking this control is what opens the row's detail dialog through MI1_Click.
            MI1.Visible = True
            ' MonthlyIsPerquisiteComputed is zero-based, so row n reads index n - 1. Salary and
            ' amount boxes are unlocked only for rows not yet computed. Computed rows are not
            ' locked here; they keep whatever state they already had.
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False Then
                ' These are the same "Enabled" and "Disabled" keys that the detail form's dropdown
                ' handlers pass to EnableDisableControl.
                EnableDisableControl(txtSalary1, "Enabled")
                EnableDisableControl(txtAmoRec1, "Enabled")
            End If
            ' Takes the 1-based row number, unlike the 0-based array index above, and runs whether
            ' or not the row is already computed.
            DropDownEnableDisable(1)
            ' Panel2 grows by 27 pixels per visible row: row 1 gives 27, row 5 gives 135 and row
            ' 12 gives 324. TotalFieldLocation is called after each resize so the totals follow
            ' the new height.
            Panel2.Size = New Point(1136, 27)
            TotalFieldLocation(Panel2.Height)
        End If
        ' Row 2 repeats row 1's steps with array index 1. Its height is 2 × 27 = 54.
        If (Counter + 1 >= 2) Then
            CheckBox2.Visible = True
            SNO2.Visible = True
            NOP2.Visible = True
            ddFacilityProvided2.Visible = True
            txtSalary2.Visible = True
            txtAmoRec2.Visible = True
            txtTP2.Visible = True
            MI2.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False Then
                EnableDisableControl(txtSalary2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
            End If
            DropDownEnableDisable(2)
            ' Each block overwrites the height set by the block before it, so the last row shown
            ' decides the final size.
            Panel2.Size = New Point(1136, 54)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 3) Then
            CheckBox3.Visible = True
            SNO3.Visible = True
            NOP3.Visible = True
            ddFacilityProvided3.Visible = True
            txtSalary3.Visible = True
            txtAmoRec3.Visible = True
            txtTP3.Visible = True
            MI3.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False Then
                EnableDisableControl(txtSalary3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
            End If
            DropDownEnableDisable(3)
            ' Row 3: 3 × 27 = 81.
            Panel2.Size = New Point(1136, 81)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 4) Then
            CheckBox4.Visible = True
            SNO4.Visible = True
            NOP4.Visible = True
            ddFacilityProvided4.Visible = True
            txtSalary4.Visible = True
            txtAmoRec4.Visible = True
            txtTP4.Visible = True
            MI4.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False Then
                EnableDisableControl(txtSalary4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
            End If
            DropDownEnableDisable(4)
            Panel2.Size = New Point(1136, 108)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 5) Then
            CheckBox5.Visible = True
            SNO5.Visible = True
            NOP5.Visible = True
            ddFacilityProvided5.Visible = True
            txtSalary5.Visible = True
            txtAmoRec5.Visible = True
            txtTP5.Visible = True
            MI5.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False Then
                EnableDisableControl(txtSalary5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
            End If
            DropDownEnableDisable(5)
            Panel2.Size = New Point(1136, 135)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 6) Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            NOP6.Visible = True
            ddFacilityProvided6.Visible = True
            txtSalary6.Visible = True
            txtAmoRec6.Visible = True
            txtTP6.Visible = True
            MI6.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False Then
                EnableDisableControl(txtSalary6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
            End If
            DropDownEnableDisable(6)
            ' Row 6: 6 × 27 = 162.
            Panel2.Size = New Point(1136, 162)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 7) Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            NOP7.Visible = True
            ddFacilityProvided7.Visible = True
            txtSalary7.Visible = True
            txtAmoRec7.Visible = True
            txtTP7.Visible = True
            MI7.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False Then
                EnableDisableControl(txtSalary7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
            End If
            DropDownEnableDisable(7)
            Panel2.Size = New Point(1136, 189)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 8) Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            NOP8.Visible = True
            ddFacilityProvided8.Visible = True
            txtSalary8.Visible = True
            txtAmoRec8.Visible = True
            txtTP8.Visible = True
            MI8.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False Then
                EnableDisableControl(txtSalary8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
            End If
            DropDownEnableDisable(8)
            Panel2.Size = New Point(1136, 216)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 9) Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            NOP9.Visible = True
            ddFacilityProvided9.Visible = True
            txtSalary9.Visible = True
            txtAmoRec9.Visible = True
            txtTP9.Visible = True
            MI9.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False Then
                EnableDisableControl(txtSalary9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
            End If
            DropDownEnableDisable(9)
            Panel2.Size = New Point(1136, 243)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 10) Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            NOP10.Visible = True
            ddFacilityProvided10.Visible = True
            txtSalary10.Visible = True
            txtAmoRec10.Visible = True
            txtTP10.Visible = True
            MI10.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False Then
                EnableDisableControl(txtSalary10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
            End If
            DropDownEnableDisable(10)
            ' Row 10: 10 × 27 = 270.
            Panel2.Size = New Point(1136, 270)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 11) Then
            CheckBox11.Visible = True
            SNO11.Visible = True
            NOP11.Visible = True
            ddFacilityProvided11.Visible = True
            txtSalary11.Visible = True
            txtAmoRec11.Visible = True
            txtTP11.Visible = True
            MI11.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False Then
                EnableDisableControl(txtSalary11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
            End If
            DropDownEnableDisable(11)
            Panel2.Size = New Point(1136, 297)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 12) Then
            ' Unlike rows 1 to 11, the size is set before the row's controls are shown. The height
            ' is the same either way: 12 × 27 = 324.
            Panel2.Size = New Point(1136, 324)
            CheckBox12.Visible = True
            SNO12.Visible = True
            NOP12.Visible = True
            ddFacilityProvided12.Visible = True
            txtSalary12.Visible = True
            txtAmoRec12.Visible = True
            txtTP12.Visible = True
            MI12.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False Then
                EnableDisableControl(txtSalary12, "Enabled")
                EnableDisableControl(txtAmoRec12, "Enabled")
            End If
            DropDownEnableDisable(12)
            TotalFieldLocation(Panel2.Height)
        End If
        ' Rows 13 to 24 still show their controls, unlock them and set the dropdown state, but
        ' they no longer change the panel height.
        If (Counter + 1 >= 13) Then
            CheckBox13.Visible = True
            SNO13.Visible = True
            NOP13.Visible = True
            ddFacilityProvided13.Visible = True
            txtSalary13.Visible = True
            txtAmoRec13.Visible = True
            txtTP13.Visible = True
            MI13.Visible = True
            ' Row n reads index n - 1, so showing all 24 rows needs MonthlyIsPerquisiteComputed to
            ' hold at least 24 entries.
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False Then
                EnableDisableControl(txtSalary13, "Enabled")
                EnableDisableControl(txtAmoRec13, "Enabled")
            End If
            DropDownEnableDisable(13)
            ' Row 13 does not resize Panel2, so the panel stays 324 high and the totals position
            ' is recomputed from that same height.
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 14) Then
            CheckBox14.Visible = True
            SNO14.Visible = True
            NOP14.Visible = True
            ddFacilityProvided14.Visible = True
            txtSalary14.Visible = True
            txtAmoRec14.Visible = True
            txtTP14.Visible = True
            MI14.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False Then
                EnableDisableControl(txtSalary14, "Enabled")
                EnableDisableControl(txtAmoRec14, "Enabled")
            End If
            DropDownEnableDisable(14)
            ' From row 14 on, neither the panel height nor the totals position changes. Instead,
            ' each row's MI control is moved to the vertical position of its SNO control.
            MI14.Location = New Point(MI14.Location.X, SNO14.Location.Y)
        End If
        If (Counter + 1 >= 15) Then
            CheckBox15.Visible = True
            SNO15.Visible = True
            NOP15.Visible = True
            ddFacilityProvided15.Visible = True
            txtSalary15.Visible = True
            txtAmoRec15.Visible = True
            txtTP15.Visible = True
            MI15.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False Then
                EnableDisableControl(txtSalary15, "Enabled")
                EnableDisableControl(txtAmoRec15, "Enabled")
            End If
            DropDownEnableDisable(15)
            ' Only the Y coordinate is copied, so MI15 keeps its horizontal position and lines up
            ' with its own SNO control.
            MI15.Location = New Point(MI15.Location.X, SNO15.Location.Y)
        End If
        If (Counter + 1 >= 16) Then
            CheckBox16.Visible = True
            SNO16.Visible = True
            NOP16.Visible = True
            ddFacilityProvided16.Visible = True
            txtSalary16.Visible = True
            txtAmoRec16.Visible = True
            txtTP16.Visible = True
            MI16.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False Then
                EnableDisableControl(txtSalary16, "Enabled")
                EnableDisableControl(txtAmoRec16, "Enabled")
            End If
            DropDownEnableDisable(16)
            MI16.Location = New Point(MI16.Location.X, SNO16.Location.Y)
        End If
        If (Counter + 1 >= 17) Then
            CheckBox17.Visible = True
            SNO17.Visible = True
            NOP17.Visible = True
            ddFacilityProvided17.Visible = True
            txtSalary17.Visible = True
            txtAmoRec17.Visible = True
            txtTP17.Visible = True
            MI17.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False Then
                EnableDisableControl(txtSalary17, "Enabled")
                EnableDisableControl(txtAmoRec17, "Enabled")
            End If
            DropDownEnableDisable(17)
            MI17.Location = New Point(MI17.Location.X, SNO17.Location.Y)
        End If
        If (Counter + 1 >= 18) Then
            CheckBox18.Visible = True
            SNO18.Visible = True
            NOP18.Visible = True
            ddFacilityProvided18.Visible = True
            txtSalary18.Visible = True
            txtAmoRec18.Visible = True
            txtTP18.Visible = True
            MI18.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False Then
                EnableDisableControl(txtSalary18, "Enabled")
                EnableDisableControl(txtAmoRec18, "Enabled")
            End If
            DropDownEnableDisable(18)
            MI18.Location = New Point(MI18.Location.X, SNO18.Location.Y)
        End If
        If (Counter + 1 >= 19) Then
            CheckBox19.Visible = True
            SNO19.Visible = True
            NOP19.Visible = True
            ddFacilityProvided19.Visible = True
            txtSalary19.Visible = True
            txtAmoRec19.Visible = True
            txtTP19.Visible = True
            MI19.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False Then
                EnableDisableControl(txtSalary19, "Enabled")
                EnableDisableControl(txtAmoRec19, "Enabled")
            End If
            DropDownEnableDisable(19)
            MI19.Location = New Point(MI19.Location.X, SNO19.Location.Y)
        End If
        If (Counter + 1 >= 20) Then
            CheckBox20.Visible = True
            SNO20.Visible = True
            NOP20.Visible = True
            ddFacilityProvided20.Visible = True
            txtSalary20.Visible = True
            txtAmoRec20.Visible = True
            txtTP20.Visible = True
            MI20.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False Then
                EnableDisableControl(txtSalary20, "Enabled")
                EnableDisableControl(txtAmoRec20, "Enabled")
            End If
            DropDownEnableDisable(20)
            MI20.Location = New Point(MI20.Location.X, SNO20.Location.Y)
        End If
        If (Counter + 1 >= 21) Then
            CheckBox21.Visible = True
            SNO21.Visible = True
            NOP21.Visible = True
            ddFacilityProvided21.Visible = True
            txtSalary21.Visible = True
            txtAmoRec21.Visible = True
            txtTP21.Visible = True
            MI21.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False Then
                EnableDisableControl(txtSalary21, "Enabled")
                EnableDisableControl(txtAmoRec21, "Enabled")
            End If
            DropDownEnableDisable(21)
            MI21.Location = New Point(MI21.Location.X, SNO21.Location.Y)
        End If
        If (Counter + 1 >= 22) Then
            CheckBox22.Visible = True
            SNO22.Visible = True
            NOP22.Visible = True
            ddFacilityProvided22.Visible = True
            txtSalary22.Visible = True
            txtAmoRec22.Visible = True
            txtTP22.Visible = True
            MI22.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False Then
                EnableDisableControl(txtSalary22, "Enabled")
                EnableDisableControl(txtAmoRec22, "Enabled")
            End If
            DropDownEnableDisable(22)
            MI22.Location = New Point(MI22.Location.X, SNO22.Location.Y)
        End If
        If (Counter + 1 >= 23) Then
            CheckBox23.Visible = True
            SNO23.Visible = True
            NOP23.Visible = True
            ddFacilityProvided23.Visible = True
            txtSalary23.Visible = True
            txtAmoRec23.Visible = True
            txtTP23.Visible = True
            MI23.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False Then
                EnableDisableControl(txtSalary23, "Enabled")
                EnableDisableControl(txtAmoRec23, "Enabled")
            End If
            DropDownEnableDisable(23)
            MI23.Location = New Point(MI23.Location.X, SNO23.Location.Y)
        End If
        ' Row 24 is the last block, so any Counter of 23 or more shows the same 24 rows.
        If (Counter + 1 >= 24) Then
            CheckBox24.Visible = True
            SNO24.Visible = True
            NOP24.Visible = True
            ddFacilityProvided24.Visible = True
            txtSalary24.Visible = True
            txtAmoRec24.Visible = True
            txtTP24.Visible = True
            MI24.Visible = True
            If LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False Then
                EnableDisableControl(txtSalary24, "Enabled")
                EnableDisableControl(txtAmoRec24, "Enabled")
            End If
            DropDownEnableDisable(24)
            MI24.Location = New Point(MI24.Location.X, SNO24.Location.Y)
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all 24 MI controls. The row number comes from the sender's name, so MI7
    ''' maps to NOP7. Reading sender.name late-bound relies on Option Strict Off.
    ''' </summary>
    Private Sub MI1_Click(sender As Object, e As EventArgs) Handles MI1.Click, MI2.Click, MI3.Click, MI4.Click, MI5.Click, MI6.Click, MI7.Click, MI8.Click, MI9.Click, MI10.Click, MI11.Click, MI12.Click, MI13.Click, MI14.Click, MI15.Click, MI16.Click, MI17.Click, MI18.Click, MI19.Click, MI20.Click, MI21.Click, MI22.Click, MI23.Click, MI24.Click
        ' Example: a click on MI12 gives "NOP12". This relies on each MI control's name being MI
        ' followed by its row number.
        Dim NOPName As String = "NOP" & sender.name.Replace("MI", "")
        ' Only Panel2's direct children are searched. The row goes on only when exactly one
        ' control has that name and it is a RadTextBox; otherwise the click does nothing.
        Dim NOPTextbox As Object = Panel2.Controls.Find(NOPName, False)
        ' LastBox stays Nothing when Find returns no match or more than one.
        Dim LastBox As Control = Nothing
        Dim numberval As Integer = 0
        If NOPTextbox.Length() = 1 Then LastBox = NOPTextbox(0)
        ' TypeOf on Nothing evaluates to False, so a missing or ambiguous match skips the whole
        ' block, including the focus call.
        If TypeOf LastBox Is Telerik.WinControls.UI.RadTextBox Then
            Dim RadTextboxObj As Telerik.WinControls.UI.RadTextBox = DirectCast(LastBox, Telerik.WinControls.UI.RadTextBox)
            If RadTextboxObj.Name.Contains("NOP") Then
                ClearAllErrors()
                ' Every visible NOP control in Panel2 is marked mandatory and validated, not only
                ' the one on the clicked row.
                For Each CTRL As Control In Panel2.Controls
                    ' Hidden rows beyond Counter + 1 are skipped, so they never get an error mark
                    ' even when their name boxes are blank.
                    If CTRL.Visible = True Then
                        ' String.Contains is the .NET method and stays case-sensitive even under
                        ' Option Compare Text.
                        If CTRL.Name.Contains("NOP") Then
                            ' Nothing in this handler clears the Tag again, so the "Mandatory"
                            ' mark stays on each row it has reached.
                            CTRL.Tag = "Mandatory"
                            ' Each NOP control in Panel2 must be named NOP followed by its row
                            ' number, because the digits are converted to an integer. ErrProv is
                            ' indexed from zero, so NOP1 uses ErrProv(0) and NOP24 uses
                            ' ErrProv(23).
                            numberval = CTRL.Name.Replace("NOP", "")
                            modCommon.SetControlerror(CType(CTRL, Telerik.WinControls.UI.RadTextBox), ErrProv(numberval - 1), False)
                            ' A BlinkRate of 0 keeps the error icon from blinking.
                            WinFormsStandIn.SetBlinkRate(ErrProv(numberval - 1), 0)
                        End If
                    End If
                Next
            End If
            ' An error on either provider stops here, before SaveDT runs or the dialog opens.
            If ErrorFlag(ErrProv) = True Then Exit Sub
            If ErrorFlag(CompErrProv) = True Then Exit Sub
            ' A name of only spaces trims to "", so it counts as blank and focus moves to the box
            ' instead of the dialog opening.
            If (LastBox.Text.Trim <> "") Then
                ' The WHERE 1=2 filter matches no rows, so this SELECT only supplies the table's
                ' columns to SaveDT. This call always runs before the dialog opens.
                SaveDT(LunchRefreshmentPerquisiteDetails.DSEducationPerquisite.Tables("PerquisiteLunchRefreshment"), "SELECT * FROM PerquisiteLunchRefreshment WHERE 1=2", "")
                ' The dialog's SaveData only updates an existing PerquisiteLunchRefreshment row
                ' and never inserts one, so the grid table is written before the dialog is
                ' created.
                Dim frm As frmLunchRefreshmentInfoPerquisite
                ' The dialog receives the row's name text and the clicked MI control's Tag.
                frm = New frmLunchRefreshmentInfoPerquisite(LastBox.Text, sender.Tag)
                frm.MaximizeBox = False
                ' The dialog's SaveData reads PerquisiteName when it rebuilds its details object
                ' after a save, so this must be set before ShowDialog.
                frm.PerquisiteName = LastBox.Text
                ' ShowDialog is modal, so the Load handler below runs only after the dialog
                ' closes. Re-running Load refreshes this screen, passing the click's own sender
                ' and arguments.
                frm.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is released
                ' here once it has returned.
                frm.Dispose()
                frmLunchRefreshmentPerquisite_Load(sender, e)
            Else
                ' A blank name moves focus to that row's name box instead of opening the dialog.
                LastBox.Focus()
            End If
        End If
    End Sub
End Class
