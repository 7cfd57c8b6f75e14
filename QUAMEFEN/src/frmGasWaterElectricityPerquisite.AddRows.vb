' Reveals rows of a fixed grid of 24 perquisite-entry rows inside Panel2, and opens a detail
' dialog for a row when its MI button is clicked. AddNewLinerFunc shows every row from 1 through
' Counter + 1. For each row it also unlocks the salary and amount-received boxes when the matching
' MonthlyIsPerquisiteComputed entry is False, and it grows Panel2 so TotalFieldLocation can place
' the totals below it. The shared MI click handler finds the clicked row's NOP box from the digits
' in the button's name and checks every visible NOP box through the ErrProv providers. It then
' saves the perquisite table, shows the detail form modally and reruns the form's Load handler.
' Option Compare Text makes = and <> string comparisons here case-insensitive, while the
' String.Contains and Replace calls stay case-sensitive.
Option Compare Text

Imports Telerik.WinControls
Imports TelerikData
Imports DataAccessLayer.ClsDLObjectManager
Imports DataAccessLayer.ClsDLDataManager
Imports Telerik.WinControls.UI

Partial Public Class frmGasWaterElectricityPerquisite
    Inherits RadForm

    ''' <summary>
    ''' Rows are revealed cumulatively, not just the newest one: each block tests Counter + 1
    ''' against its row number, so with Counter = 2 the blocks for rows 1, 2 and 3 all run and every
    ''' later block is skipped. Rows are only ever made visible here, so a row above Counter + 1
    ''' keeps whatever visibility it already had. A Counter below 0 shows nothing, and any Counter
    ''' of 23 or more shows all 24 rows.
    ''' </summary>
    Public Sub AddNewLinerFunc()
        ' The master checkbox is cleared on every call, before any row is shown.
        CheckBoxMain.Checked = False
        If Counter + 1 >= 1 Then
            CheckBox1.Visible = True
            SNO1.Visible = True
            NOP1.Visible = True
            ddFacilityProvided1.Visible = True
            txtSalary1.Visible = True
            txtTP1.Visible = True
            txtAmoRec1.Visible = True
            MI1.Visible = True
            ' MonthlyIsPerquisiteComputed is zero-based while rows are numbered from 1, so row k
            ' reads entry k - 1. Only a False entry enables the row's salary and amount-received
            ' boxes. A True entry leaves their current enabled state as it is, because nothing in
            ' this method disables them. The collection needs an entry for every row being shown.
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False Then
                EnableDisableControl(txtSalary1, "Enabled")
                EnableDisableControl(txtAmoRec1, "Enabled")
            End If
            ' DropDownEnableDisable takes the one-based row number, unlike the zero-based index
            ' used on the check above.
            DropDownEnableDisable(1)
            ' Panel2 grows by 27 pixels per row, so its height is 27 × the row number: 27 here, 54
            ' for row 2, and so on up to 297 for row 11. Because the blocks run in order, the last
            ' one that runs sets the final height; for example, Counter = 4 ends at 135 = 5 × 27.
            Panel2.Size = New Point(1136, 27)
            ' The totals are placed from the new panel height, so this call has to come after the
            ' resize.
            TotalFieldLocation(Panel2.Height)
        End If
        ' Row 2 repeats the row 1 pattern with index 1 and height 54, and rows 3 to 11 follow the
        ' same pattern.
        If Counter + 1 >= 2 Then
            CheckBox2.Visible = True
            SNO2.Visible = True
            NOP2.Visible = True
            ddFacilityProvided2.Visible = True
            txtSalary2.Visible = True
            txtTP2.Visible = True
            txtAmoRec2.Visible = True
            MI2.Visible = True

            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False Then
                EnableDisableControl(txtSalary2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
            End If
            DropDownEnableDisable(2)
            Panel2.Size = New Point(1136, 54)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 3 Then
            CheckBox3.Visible = True
            SNO3.Visible = True
            NOP3.Visible = True
            ddFacilityProvided3.Visible = True
            txtSalary3.Visible = True
            txtTP3.Visible = True
            txtAmoRec3.Visible = True
            MI3.Visible = True

            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False Then
                EnableDisableControl(txtSalary3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
            End If
            DropDownEnableDisable(3)
            Panel2.Size = New Point(1136, 81)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 4 Then
            CheckBox4.Visible = True
            SNO4.Visible = True
            NOP4.Visible = True
            ddFacilityProvided4.Visible = True
            txtSalary4.Visible = True
            txtTP4.Visible = True
            txtAmoRec4.Visible = True
            MI4.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False Then
                EnableDisableControl(txtSalary4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
            End If
            DropDownEnableDisable(4)
            Panel2.Size = New Point(1136, 108)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 5 Then
            CheckBox5.Visible = True
            SNO5.Visible = True
            NOP5.Visible = True
            ddFacilityProvided5.Visible = True
            txtSalary5.Visible = True
            txtTP5.Visible = True
            txtAmoRec5.Visible = True
            MI5.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False Then
                EnableDisableControl(txtSalary5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
            End If
            DropDownEnableDisable(5)
            Panel2.Size = New Point(1136, 135)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 6 Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            NOP6.Visible = True
            ddFacilityProvided6.Visible = True
            txtSalary6.Visible = True
            txtTP6.Visible = True
            txtAmoRec6.Visible = True
            MI6.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False Then
                EnableDisableControl(txtSalary6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
            End If
            DropDownEnableDisable(6)
            Panel2.Size = New Point(1136, 162)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 7 Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            NOP7.Visible = True
            ddFacilityProvided7.Visible = True
            txtSalary7.Visible = True
            txtTP7.Visible = True
            txtAmoRec7.Visible = True
            MI7.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False Then
                EnableDisableControl(txtSalary7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
            End If
            DropDownEnableDisable(7)
            Panel2.Size = New Point(1136, 189)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 8 Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            NOP8.Visible = True
            ddFacilityProvided8.Visible = True
            txtSalary8.Visible = True
            txtTP8.Visible = True
            txtAmoRec8.Visible = True
            MI8.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False Then
                EnableDisableControl(txtSalary8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
            End If
            DropDownEnableDisable(8)
            Panel2.Size = New Point(1136, 216)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 9 Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            NOP9.Visible = True
            ddFacilityProvided9.Visible = True
            txtSalary9.Visible = True
            txtTP9.Visible = True
            txtAmoRec9.Visible = True
            MI9.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False Then
                EnableDisableControl(txtSalary9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
            End If
            DropDownEnableDisable(9)
            Panel2.Size = New Point(1136, 243)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 10 Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            NOP10.Visible = True
            ddFacilityProvided10.Visible = True
            txtSalary10.Visible = True
            txtTP10.Visible = True
            txtAmoRec10.Visible = True
            MI10.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False Then
                EnableDisableControl(txtSalary10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
            End If
            DropDownEnableDisable(10)
            Panel2.Size = New Point(1136, 270)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 11 Then
            CheckBox11.Visible = True
            SNO11.Visible = True
            NOP11.Visible = True
            ddFacilityProvided11.Visible = True
            txtSalary11.Visible = True
            txtTP11.Visible = True
            txtAmoRec11.Visible = True
            MI11.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False Then
                EnableDisableControl(txtSalary11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
            End If
            DropDownEnableDisable(11)
            Panel2.Size = New Point(1136, 297)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 12 Then
            ' For row 12 the height of 324 = 12 × 27 is set before the row's controls are shown,
            ' but TotalFieldLocation still runs after it. This is the last resize, so Panel2 stays
            ' 324 pixels high for any larger Counter.
            Panel2.Size = New Point(1136, 324)
            CheckBox12.Visible = True
            SNO12.Visible = True
            NOP12.Visible = True
            ddFacilityProvided12.Visible = True
            txtSalary12.Visible = True
            txtTP12.Visible = True
            txtAmoRec12.Visible = True
            MI12.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False Then
                EnableDisableControl(txtSalary12, "Enabled")
                EnableDisableControl(txtAmoRec12, "Enabled")
            End If
            DropDownEnableDisable(12)

            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 13 Then

            CheckBox13.Visible = True
            SNO13.Visible = True
            NOP13.Visible = True
            ddFacilityProvided13.Visible = True
            txtSalary13.Visible = True
            txtTP13.Visible = True
            txtAmoRec13.Visible = True
            MI13.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False Then
                EnableDisableControl(txtSalary13, "Enabled")
                EnableDisableControl(txtAmoRec13, "Enabled")
            End If
            DropDownEnableDisable(13)
            ' Row 13 does not resize Panel2, so the totals are placed again from the 324-pixel
            ' height set by the row 12 block.
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 14 Then
            CheckBox14.Visible = True
            SNO14.Visible = True
            NOP14.Visible = True
            ddFacilityProvided14.Visible = True
            txtSalary14.Visible = True
            txtTP14.Visible = True
            txtAmoRec14.Visible = True
            MI14.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False Then
                EnableDisableControl(txtSalary14, "Enabled")
                EnableDisableControl(txtAmoRec14, "Enabled")
            End If
            DropDownEnableDisable(14)
            ' From row 14 on, neither the panel height nor the totals position changes. Instead,
            ' the row's MI button is moved to the same vertical position as its SNO control,
            ' keeping its own X position.
            MI14.Location = New Point(MI14.Location.X, SNO14.Location.Y)
        End If
        If Counter + 1 >= 15 Then
            CheckBox15.Visible = True
            SNO15.Visible = True
            NOP15.Visible = True
            ddFacilityProvided15.Visible = True
            txtSalary15.Visible = True
            txtTP15.Visible = True
            txtAmoRec15.Visible = True
            MI15.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False Then
                EnableDisableControl(txtSalary15, "Enabled")
                EnableDisableControl(txtAmoRec15, "Enabled")
            End If
            DropDownEnableDisable(15)
            MI15.Location = New Point(MI15.Location.X, SNO15.Location.Y)
        End If
        If Counter + 1 >= 16 Then
            CheckBox16.Visible = True
            SNO16.Visible = True
            NOP16.Visible = True
            ddFacilityProvided16.Visible = True
            txtSalary16.Visible = True
            txtTP16.Visible = True
            txtAmoRec16.Visible = True
            MI16.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False Then
                EnableDisableControl(txtSalary16, "Enabled")
                EnableDisableControl(txtAmoRec16, "Enabled")
            End If
            DropDownEnableDisable(16)
            MI16.Location = New Point(MI16.Location.X, SNO16.Location.Y)
        End If
        If Counter + 1 >= 17 Then
            CheckBox17.Visible = True
            SNO17.Visible = True
            NOP17.Visible = True
            ddFacilityProvided17.Visible = True
            txtSalary17.Visible = True
            txtTP17.Visible = True
            txtAmoRec17.Visible = True
            MI17.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False Then
                EnableDisableControl(txtSalary17, "Enabled")
                EnableDisableControl(txtAmoRec17, "Enabled")
            End If
            DropDownEnableDisable(17)
            MI17.Location = New Point(MI17.Location.X, SNO17.Location.Y)
        End If
        If Counter + 1 >= 18 Then
            CheckBox18.Visible = True
            SNO18.Visible = True
            NOP18.Visible = True
            ddFacilityProvided18.Visible = True
            txtSalary18.Visible = True
            txtTP18.Visible = True
            txtAmoRec18.Visible = True
            MI18.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False Then
                EnableDisableControl(txtSalary18, "Enabled")
                EnableDisableControl(txtAmoRec18, "Enabled")
            End If
            DropDownEnableDisable(18)
            MI18.Location = New Point(MI18.Location.X, SNO18.Location.Y)
        End If
        If Counter + 1 >= 19 Then
            CheckBox19.Visible = True
            SNO19.Visible = True
            NOP19.Visible = True
            ddFacilityProvided19.Visible = True
            txtSalary19.Visible = True
            txtTP19.Visible = True
            txtAmoRec19.Visible = True
            MI19.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False Then
                EnableDisableControl(txtSalary19, "Enabled")
                EnableDisableControl(txtAmoRec19, "Enabled")
            End If
            DropDownEnableDisable(19)
            MI19.Location = New Point(MI19.Location.X, SNO19.Location.Y)
        End If

        If Counter + 1 >= 20 Then
            CheckBox20.Visible = True
            SNO20.Visible = True
            NOP20.Visible = True
            ddFacilityProvided20.Visible = True
            txtSalary20.Visible = True
            txtTP20.Visible = True
            txtAmoRec20.Visible = True
            MI20.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False Then
                EnableDisableControl(txtSalary20, "Enabled")
                EnableDisableControl(txtAmoRec20, "Enabled")
            End If
            DropDownEnableDisable(20)
            MI20.Location = New Point(MI20.Location.X, SNO20.Location.Y)
        End If
        If Counter + 1 >= 21 Then
            CheckBox21.Visible = True
            SNO21.Visible = True
            NOP21.Visible = True
            ddFacilityProvided21.Visible = True
            txtSalary21.Visible = True
            txtTP21.Visible = True
            txtAmoRec21.Visible = True
            MI21.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False Then
                EnableDisableControl(txtSalary21, "Enabled")
                EnableDisableControl(txtAmoRec21, "Enabled")
            End If
            DropDownEnableDisable(21)
            MI21.Location = New Point(MI21.Location.X, SNO21.Location.Y)
        End If
        If Counter + 1 >= 22 Then
            CheckBox22.Visible = True
            SNO22.Visible = True
            NOP22.Visible = True
            ddFacilityProvided22.Visible = True
            txtSalary22.Visible = True
            txtTP22.Visible = True
            txtAmoRec22.Visible = True
            MI22.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False Then
                EnableDisableControl(txtSalary22, "Enabled")
                EnableDisableControl(txtAmoRec22, "Enabled")
            End If
            DropDownEnableDisable(22)
            MI22.Location = New Point(MI22.Location.X, SNO22.Location.Y)
        End If
        If Counter + 1 >= 23 Then
            CheckBox23.Visible = True
            SNO23.Visible = True
            NOP23.Visible = True
            ddFacilityProvided23.Visible = True
            txtSalary23.Visible = True
            txtTP23.Visible = True
            txtAmoRec23.Visible = True
            MI23.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False Then
                EnableDisableControl(txtSalary23, "Enabled")
                EnableDisableControl(txtAmoRec23, "Enabled")
            End If
            DropDownEnableDisable(23)
            MI23.Location = New Point(MI23.Location.X, SNO23.Location.Y)
        End If
        If Counter + 1 >= 24 Then
            CheckBox24.Visible = True
            SNO24.Visible = True
            NOP24.Visible = True
            ddFacilityProvided24.Visible = True
            txtSalary24.Visible = True
            txtTP24.Visible = True
            txtAmoRec24.Visible = True
            MI24.Visible = True
            If GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False Then
                EnableDisableControl(txtSalary24, "Enabled")
                EnableDisableControl(txtAmoRec24, "Enabled")
            End If
            DropDownEnableDisable(24)
            MI24.Location = New Point(MI24.Location.X, SNO24.Location.Y)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all 24 MI buttons. The row it acts on comes only from the digits after
    ''' "MI" in the clicking button's name, and that button's Tag is passed on to the detail form.
    ''' Because sender is typed Object, .name and .Tag are resolved by late binding at run time.
    ''' </summary>
    Private Sub MI1_Click(sender As System.Object, e As System.EventArgs) Handles MI12.Click, MI11.Click, MI10.Click, MI9.Click, MI8.Click, MI7.Click, MI6.Click, MI3.Click, MI5.Click, MI2.Click, MI4.Click, MI1.Click, MI24.Click, MI23.Click, MI22.Click, MI21.Click, MI13.Click, MI16.Click, MI14.Click, MI20.Click, MI17.Click, MI19.Click, MI15.Click, MI18.Click
        ' Builds the name of the same row's perquisite-name box; for example, a click on MI7 gives
        ' "NOP7".
        Dim strControl As String = "NOP" & sender.name.Replace("MI", "")
        ' Passing False searches only Panel2's direct children, so the NOP box must sit directly
        ' in Panel2 to be found.
        Dim ctl = Panel2.Controls.Find(strControl, False)
        Dim PerquisiteControl As Control = Nothing
        Dim intTemp As Integer = 0

        ' Any result other than exactly one match leaves PerquisiteControl as Nothing. TypeOf on
        ' Nothing is False, so in that case the click does nothing.
        If ctl.Length = 1 Then PerquisiteControl = ctl(0)
        If TypeOf PerquisiteControl Is RadTextBox Then
            Dim txt As RadTextBox = PerquisiteControl
            If txt.Name.Contains("NOP") Then
                ' ClearAllErrors runs before any row is checked.
                ClearAllErrors()
                ' Every visible NOP box in Panel2 is checked, not just the clicked row's, so
                ' whatever SetControlerror sets for any shown row is what the ErrorFlag test below
                ' sees. Hidden rows are skipped, which leaves rows that AddNewLinerFunc has not
                ' revealed out of the check.
                For Each C As Control In Panel2.Controls
                    If C.Visible = True Then
                        If C.Name.Contains("NOP") = True Then
                            ' Each checked box is marked Mandatory through its Tag before
                            ' SetControlerror is called on it.
                            C.Tag = "Mandatory"
                            ' The row number comes from the box name, so "NOP12" gives 12 and
                            ' selects ErrProv(11); the providers are zero-based, like
                            ' MonthlyIsPerquisiteComputed. A visible Panel2 control whose name
                            ' contains "NOP" but whose remainder is not a number would make CInt
                            ' throw.
                            intTemp = CInt(C.Name.Replace("NOP", ""))
                            SetControlerror(C, ErrProv(intTemp - 1), False)
                            ' The same row's provider is given a blink rate of 0.
                            WinFormsStandIn.SetBlinkRate(ErrProv(intTemp - 1), 0)
                        End If
                    End If
                Next
            End If
            ' The dialog opens only when ErrorFlag reports False for both the per-row providers
            ' and CompErrProv. If either reports True, the handler ends with nothing saved and no
            ' dialog shown.
            If ErrorFlag(ErrProv) = True Then Exit Sub
            If ErrorFlag(CompErrProv) = True Then Exit Sub


            ' A blank name, which includes one made only of spaces since it is trimmed first, just
            ' moves focus to the box; nothing is saved and no dialog opens.
            If PerquisiteControl.Text.Trim = "" Then
                PerquisiteControl.Focus()
            Else
                ' The dataset's PerquisiteGasWaterElectricity table is handed to SaveDT before the
                ' dialog opens. The query's WHERE 1=2 matches no rows, so it can supply only the
                ' table's column layout, not data.
                SaveDT(GasWaterElectricityPerquisiteDetails.DSGasWaterElectricityPerquisite.Tables("PerquisiteGasWaterElectricity"), "SELECT * FROM PerquisiteGasWaterElectricity WHERE 1=2", "")
                ' The detail form receives the perquisite name through its constructor and again
                ' through the PerquisiteName property, together with the clicked button's Tag.
                Dim MI As New frmGasWaterElectricityInfoPerquisite(PerquisiteControl.Text, sender.Tag)
                MI.MaximizeBox = False
                MI.PerquisiteName = PerquisiteControl.Text
                ' ShowDialog blocks until the detail form closes. A form shown modally is not
                ' disposed when it closes, which is why Dispose is called on the next line.
                MI.ShowDialog()
                MI.Dispose()
                ' Once the dialog has closed, the form's Load handler is called again, with the
                ' clicked button passed as sender.
                frmGasWaterElectricityPerquisite_Load(sender, e)
            End If
        End If
    End Sub

End Class
