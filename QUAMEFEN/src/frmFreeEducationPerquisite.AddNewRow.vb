' Sets up the rows of a fixed grid of up to 24 perquisite entries on Panel2 and handles the
' per-row click that opens a detail dialog. NumberOfPanelsLoader derives the shared Counter from
' the last filled NOP text box, then calls AddNewLinerFunc, which reveals rows 1 through
' Counter+1, sets per-row enabling and resizes Panel2. The MI click handler validates the visible
' NOP names against the ErrProv array, saves the PerquisiteEducation table from
' FreeEducationPerquisiteDetails, shows the dialog modally and then reruns the form's load
' routine. Option Compare Text makes the = and <> string tests here case-insensitive; it does not
' affect Contains or Replace calls.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Partial Public Class frmFreeEducationPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Reveals rows cumulatively: each block tests (Counter + 1) &gt;= n, so every row up to
    ''' Counter+1 is shown. For example, Counter = 2 runs the blocks for rows 1, 2 and 3 and skips
    ''' the rest. Nothing here sets Visible to False, so rows beyond Counter+1 keep whatever
    ''' visibility they already had. Panel2.Size is overwritten by each block that runs, so the last
    ''' block that runs (capped at row 12) decides the final size.
    ''' </summary>
    Public Sub AddNewLinerFunc()
        ' The header check box is cleared each time rows are laid out, before any row is revealed.
        CheckBoxMain.Checked = False
        ' This holds whenever Counter is zero or more, so the first row is shown in every call
        ' unless Counter is negative.
        If (Counter + 1) >= 1 Then
            CheckBox1.Visible = True
            SNO1.Visible = True
            NOP1.Visible = True
            ddFacilityProvided1.Visible = True
            txtSalary1.Visible = True
            txtAmoRec1.Visible = True
            txtTP1.Visible = True
            MI1.Visible = True
            ' DropDownEnableDisable takes the one-based row number, while
            ' MonthlyIsPerquisiteComputed in the later blocks is indexed from zero.
            DropDownEnableDisable(1)
            ' Panel height grows by 27 per row (row n gives 27 * n, so row 1 is 27 and row 3 is
            ' 81). TotalFieldLocation is then given the new height so the totals follow the last
            ' row.
            Panel2.Size = New System.Drawing.Point(1136, 27)
            TotalFieldLocation(Panel2.Height)
        End If
        ' From row 2 onward, the salary and amount boxes are switched on only when
        ' MonthlyIsPerquisiteComputed at index n - 1 is False. Otherwise their enabled state is
        ' left as it was. The row 1 block has no such test.
        If (Counter + 1) >= 2 Then
            CheckBox2.Visible = True
            SNO2.Visible = True
            NOP2.Visible = True
            ddFacilityProvided2.Visible = True
            txtSalary2.Visible = True
            txtAmoRec2.Visible = True
            txtTP2.Visible = True
            MI2.Visible = True
            ' Index 1 is the second row, because this array is zero-based while the control names
            ' start at 1.
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False Then
                EnableDisableControl(txtSalary2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
            End If
            DropDownEnableDisable(2)
            Panel2.Size = New System.Drawing.Point(1136, 54)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 3 Then
            CheckBox3.Visible = True
            SNO3.Visible = True
            NOP3.Visible = True
            ddFacilityProvided3.Visible = True
            txtSalary3.Visible = True
            txtAmoRec3.Visible = True
            txtTP3.Visible = True
            MI3.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False Then
                EnableDisableControl(txtSalary3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
            End If
            DropDownEnableDisable(3)
            Panel2.Size = New System.Drawing.Point(1136, 81)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 4 Then
            CheckBox4.Visible = True
            SNO4.Visible = True
            NOP4.Visible = True
            ddFacilityProvided4.Visible = True
            txtSalary4.Visible = True
            txtAmoRec4.Visible = True
            txtTP4.Visible = True
            MI4.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False Then
                EnableDisableControl(txtSalary4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
            End If
            DropDownEnableDisable(4)
            Panel2.Size = New System.Drawing.Point(1136, 108)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 5 Then
            CheckBox5.Visible = True
            SNO5.Visible = True
            NOP5.Visible = True
            ddFacilityProvided5.Visible = True
            txtSalary5.Visible = True
            txtAmoRec5.Visible = True
            txtTP5.Visible = True
            MI5.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False Then
                EnableDisableControl(txtSalary5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
            End If
            DropDownEnableDisable(5)
            Panel2.Size = New System.Drawing.Point(1136, 135)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 6 Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            NOP6.Visible = True
            ddFacilityProvided6.Visible = True
            txtSalary6.Visible = True
            txtAmoRec6.Visible = True
            txtTP6.Visible = True
            MI6.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False Then
                EnableDisableControl(txtSalary6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
            End If
            DropDownEnableDisable(6)
            Panel2.Size = New System.Drawing.Point(1136, 162)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 7 Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            NOP7.Visible = True
            ddFacilityProvided7.Visible = True
            txtSalary7.Visible = True
            txtAmoRec7.Visible = True
            txtTP7.Visible = True
            MI7.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False Then
                EnableDisableControl(txtSalary7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
            End If
            DropDownEnableDisable(7)
            Panel2.Size = New System.Drawing.Point(1136, 189)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 8 Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            NOP8.Visible = True
            ddFacilityProvided8.Visible = True
            txtSalary8.Visible = True
            txtAmoRec8.Visible = True
            txtTP8.Visible = True
            MI8.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False Then
                EnableDisableControl(txtSalary8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
            End If
            DropDownEnableDisable(8)
            Panel2.Size = New System.Drawing.Point(1136, 216)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 9 Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            NOP9.Visible = True
            ddFacilityProvided9.Visible = True
            txtSalary9.Visible = True
            txtAmoRec9.Visible = True
            txtTP9.Visible = True
            MI9.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False Then
                EnableDisableControl(txtSalary9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
            End If
            DropDownEnableDisable(9)
            Panel2.Size = New System.Drawing.Point(1136, 243)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 10 Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            NOP10.Visible = True
            ddFacilityProvided10.Visible = True
            txtSalary10.Visible = True
            txtAmoRec10.Visible = True
            txtTP10.Visible = True
            MI10.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False Then
                EnableDisableControl(txtSalary10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
            End If
            DropDownEnableDisable(10)
            Panel2.Size = New System.Drawing.Point(1136, 270)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 11 Then
            CheckBox11.Visible = True
            SNO11.Visible = True
            NOP11.Visible = True
            ddFacilityProvided11.Visible = True
            txtSalary11.Visible = True
            txtAmoRec11.Visible = True
            txtTP11.Visible = True
            MI11.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False Then
                EnableDisableControl(txtSalary11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
            End If
            DropDownEnableDisable(11)
            Panel2.Size = New System.Drawing.Point(1136, 297)
            TotalFieldLocation(Panel2.Height)
        End If
        ' Row 12 sets the panel to 324 (12 * 27) before revealing its controls rather than after.
        ' The outcome is the same because TotalFieldLocation still runs last in the block.
        If (Counter + 1) >= 12 Then
            Panel2.Size = New System.Drawing.Point(1136, 324)
            CheckBox12.Visible = True
            SNO12.Visible = True
            NOP12.Visible = True
            ddFacilityProvided12.Visible = True
            txtSalary12.Visible = True
            txtAmoRec12.Visible = True
            txtTP12.Visible = True
            MI12.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False Then
                EnableDisableControl(txtSalary12, "Enabled")
                EnableDisableControl(txtAmoRec12, "Enabled")
            End If
            DropDownEnableDisable(12)
            TotalFieldLocation(Panel2.Height)
        End If

        ' From row 13 onward, Panel2.Size is no longer changed, so the panel stays at the 324
        ' height set for row 12.
        If (Counter + 1) >= 13 Then
            CheckBox13.Visible = True
            SNO13.Visible = True
            NOP13.Visible = True
            ddFacilityProvided13.Visible = True
            txtSalary13.Visible = True
            txtAmoRec13.Visible = True
            txtTP13.Visible = True
            MI13.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False Then
                EnableDisableControl(txtSalary13, "Enabled")
                EnableDisableControl(txtAmoRec13, "Enabled")
            End If
            DropDownEnableDisable(13)
            ' Row 13 still repositions the totals, using the unchanged height of 324.
            TotalFieldLocation(Panel2.Height)
        End If

        ' Rows 14 to 24 neither resize the panel nor call TotalFieldLocation. Each block instead
        ' moves its MI control vertically so its top matches SNO of the same row, keeping its X
        ' position.
        If (Counter + 1) >= 14 Then
            CheckBox14.Visible = True
            SNO14.Visible = True
            NOP14.Visible = True
            ddFacilityProvided14.Visible = True
            txtSalary14.Visible = True
            txtAmoRec14.Visible = True
            txtTP14.Visible = True
            MI14.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False Then
                EnableDisableControl(txtSalary14, "Enabled")
                EnableDisableControl(txtAmoRec14, "Enabled")
            End If
            DropDownEnableDisable(14)
            ' Only the Y coordinate is copied from SNO14, so the control lines up with its row
            ' number without shifting sideways.
            MI14.Location = New Point(MI14.Location.X, SNO14.Location.Y)
        End If
        If (Counter + 1) >= 15 Then
            CheckBox15.Visible = True
            SNO15.Visible = True
            NOP15.Visible = True
            ddFacilityProvided15.Visible = True
            txtSalary15.Visible = True
            txtAmoRec15.Visible = True
            txtTP15.Visible = True
            MI15.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False Then
                EnableDisableControl(txtSalary15, "Enabled")
                EnableDisableControl(txtAmoRec15, "Enabled")
            End If
            DropDownEnableDisable(15)
            MI15.Location = New Point(MI15.Location.X, SNO15.Location.Y)
        End If
        If (Counter + 1) >= 16 Then
            CheckBox16.Visible = True
            SNO16.Visible = True
            NOP16.Visible = True
            ddFacilityProvided16.Visible = True
            txtSalary16.Visible = True
            txtAmoRec16.Visible = True
            txtTP16.Visible = True
            MI16.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False Then
                EnableDisableControl(txtSalary16, "Enabled")
                EnableDisableControl(txtAmoRec16, "Enabled")
            End If
            DropDownEnableDisable(16)
            MI16.Location = New Point(MI16.Location.X, SNO16.Location.Y)
        End If
        If (Counter + 1) >= 17 Then
            CheckBox17.Visible = True
            SNO17.Visible = True
            NOP17.Visible = True
            ddFacilityProvided17.Visible = True
            txtSalary17.Visible = True
            txtAmoRec17.Visible = True
            txtTP17.Visible = True
            MI17.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False Then
                EnableDisableControl(txtSalary17, "Enabled")
                EnableDisableControl(txtAmoRec17, "Enabled")
            End If
            DropDownEnableDisable(17)
            MI17.Location = New Point(MI17.Location.X, SNO17.Location.Y)
        End If
        If (Counter + 1) >= 18 Then
            CheckBox18.Visible = True
            SNO18.Visible = True
            NOP18.Visible = True
            ddFacilityProvided18.Visible = True
            txtSalary18.Visible = True
            txtAmoRec18.Visible = True
            txtTP18.Visible = True
            MI18.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False Then
                EnableDisableControl(txtSalary18, "Enabled")
                EnableDisableControl(txtAmoRec18, "Enabled")
            End If
            DropDownEnableDisable(18)
            MI18.Location = New Point(MI18.Location.X, SNO18.Location.Y)
        End If
        If (Counter + 1) >= 19 Then
            CheckBox19.Visible = True
            SNO19.Visible = True
            NOP19.Visible = True
            ddFacilityProvided19.Visible = True
            txtSalary19.Visible = True
            txtAmoRec19.Visible = True
            txtTP19.Visible = True
            MI19.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False Then
                EnableDisableControl(txtSalary19, "Enabled")
                EnableDisableControl(txtAmoRec19, "Enabled")
            End If
            DropDownEnableDisable(19)
            MI19.Location = New Point(MI19.Location.X, SNO19.Location.Y)
        End If
        If (Counter + 1) >= 20 Then
            CheckBox20.Visible = True
            SNO20.Visible = True
            NOP20.Visible = True
            ddFacilityProvided20.Visible = True
            txtSalary20.Visible = True
            txtAmoRec20.Visible = True
            txtTP20.Visible = True
            MI20.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False Then
                EnableDisableControl(txtSalary20, "Enabled")
                EnableDisableControl(txtAmoRec20, "Enabled")
            End If
            DropDownEnableDisable(20)
            MI20.Location = New Point(MI20.Location.X, SNO20.Location.Y)

        End If
        If (Counter + 1) >= 21 Then
            CheckBox21.Visible = True
            SNO21.Visible = True
            NOP21.Visible = True
            ddFacilityProvided21.Visible = True
            txtSalary21.Visible = True
            txtAmoRec21.Visible = True
            txtTP21.Visible = True
            MI21.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False Then
                EnableDisableControl(txtSalary21, "Enabled")
                EnableDisableControl(txtAmoRec21, "Enabled")
            End If
            DropDownEnableDisable(21)
            MI21.Location = New Point(MI21.Location.X, SNO21.Location.Y)
        End If
        If (Counter + 1) >= 22 Then
            CheckBox22.Visible = True
            SNO22.Visible = True
            NOP22.Visible = True
            ddFacilityProvided22.Visible = True
            txtSalary22.Visible = True
            txtAmoRec22.Visible = True
            txtTP22.Visible = True
            MI22.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False Then
                EnableDisableControl(txtSalary22, "Enabled")
                EnableDisableControl(txtAmoRec22, "Enabled")
            End If
            DropDownEnableDisable(22)
            MI22.Location = New Point(MI22.Location.X, SNO22.Location.Y)
        End If
        If (Counter + 1) >= 23 Then
            CheckBox23.Visible = True
            SNO23.Visible = True
            NOP23.Visible = True
            ddFacilityProvided23.Visible = True
            txtSalary23.Visible = True
            txtAmoRec23.Visible = True
            txtTP23.Visible = True
            MI23.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False Then
                EnableDisableControl(txtSalary23, "Enabled")
                EnableDisableControl(txtAmoRec23, "Enabled")
            End If
            DropDownEnableDisable(23)
            MI23.Location = New Point(MI23.Location.X, SNO23.Location.Y)
        End If
        If (Counter + 1) >= 24 Then
            CheckBox24.Visible = True
            SNO24.Visible = True
            NOP24.Visible = True
            ddFacilityProvided24.Visible = True
            txtSalary24.Visible = True
            txtAmoRec24.Visible = True
            txtTP24.Visible = True
            MI24.Visible = True
            If FreeEducationPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False Then
                EnableDisableControl(txtSalary24, "Enabled")
                EnableDisableControl(txtAmoRec24, "Enabled")
            End If
            DropDownEnableDisable(24)
            MI24.Location = New Point(MI24.Location.X, SNO24.Location.Y)
        End If

    End Sub
    ''' <summary>
    ''' One handler serves the Click event of all 24 MI controls. The row is identified from the
    ''' sender's Name rather than from a separate handler per row.
    ''' </summary>
    Private Sub MI1_Click(sender As Object, e As EventArgs) Handles MI12.Click, MI11.Click, MI10.Click, MI9.Click, MI8.Click, MI7.Click, MI6.Click, MI3.Click, MI5.Click, MI2.Click, MI4.Click, MI1.Click, MI24.Click, MI23.Click, MI22.Click, MI21.Click, MI13.Click, MI16.Click, MI14.Click, MI20.Click, MI17.Click, MI19.Click, MI15.Click, MI18.Click
        ' The sender is late-bound, so .name is resolved at run time. For example, "MI7" becomes
        ' "NOP7". Replace removes every "MI" in the name, not just a leading one.
        Dim ControlNopName As String = "NOP" & sender.name.Replace("MI", "")
        ' Find with False searches only Panel2's direct children and returns an array of matches.
        Dim TargetClicked As Object = Me.Panel2.Controls.Find(ControlNopName, False)
        Dim TargetNOP As Control = Nothing
        Dim SerialNoLocation As Integer = 0
        ' With zero or several matches, TargetNOP stays Nothing. The TypeOf test below is then
        ' False, so the click does nothing.
        If TargetClicked.Length = 1 Then
            TargetNOP = TargetClicked(0)
        End If
        ' Only a RadTextBox target continues, because the cast and the later Text and Focus calls
        ' rely on it.
        If TypeOf TargetNOP Is RadTextBox Then
            Dim NoOfPerson As RadTextBox = CType(TargetNOP, RadTextBox)
            If NoOfPerson.Name.Contains("NOP") Then
                ClearAllErrors()
                ' Before anything is saved, every visible NOP box in Panel2 is marked Mandatory
                ' and checked against its own row's error provider. Hidden rows are skipped, so
                ' only shown rows can block the action.
                For Each ctlNew As Control In Panel2.Controls
                    If ctlNew.Visible Then
                        If ctlNew.Name.Contains("NOP") Then
                            ctlNew.Tag = "Mandatory"
                            ' The numeric suffix is converted implicitly from String to Integer.
                            ' For example, "NOP12" gives 12, which selects ErrProv(11). Any
                            ' visible control whose name contains "NOP" must therefore end in a
                            ' number from 1 to 24 for the index to be valid.
                            SerialNoLocation = ctlNew.Name.Replace("NOP", "")
                            ' SetControlerror gets the text box and the provider for the same row,
                            ' so each error is reported beside its own row.
                            modCommon.SetControlerror(CType(ctlNew, RadTextBox), ErrProv(SerialNoLocation - 1), False)
                            ' The provider's blink rate is set to 0 right after the check, so any
                            ' error icon shown for the row stays steady.
                            WinFormsStandIn.SetBlinkRate(ErrProv(SerialNoLocation - 1), 0)
                        End If
                    End If
                Next
            End If
            ' If ErrorFlag reports True for the per-row providers, the handler stops before saving
            ' or opening the dialog.
            If ErrorFlag(ErrProv) Then
                Exit Sub
            End If
            ' The second check covers CompErrProv. Either set of providers can block the action.
            If ErrorFlag(CompErrProv) Then
                Exit Sub
            End If
            ' Blank or whitespace-only names skip the save and the dialog. Focus is returned to
            ' that row's name box instead.
            If TargetNOP.Text.Trim <> "" Then
                ' The current PerquisiteEducation table from FreeEducationPerquisiteDetails is
                ' saved before the dialog opens. The query's WHERE 1=2 matches no rows, so it
                ' supplies only the table's column layout, not data.
                ClsDLDataManager.SaveDT(FreeEducationPerquisiteDetails.DSEducationPerquisite.Tables("PerquisiteEducation"), "SELECT * FROM PerquisiteEducation WHERE 1=2", "")


                ' The dialog gets the trimmed-check name text and the clicked control's Tag. The
                ' Tag comes from the late-bound sender, so whatever was stored on that MI control
                ' is passed as is.
                Dim frmSelPerquisiteInfo As New frmFreeEducationInfoPerquisite(TargetNOP.Text, sender.Tag)

                frmSelPerquisiteInfo.MaximizeBox = False
                frmSelPerquisiteInfo.PerquisiteName = TargetNOP.Text
                ' ShowDialog blocks until the dialog closes. A form shown this way is not disposed
                ' when it closes, hence the explicit Dispose on the next line.
                frmSelPerquisiteInfo.ShowDialog()
                frmSelPerquisiteInfo.Dispose()
                ' After the dialog closes, the form's load routine is rerun with the MI control as
                ' sender, so the grid reflects any changes made in the dialog.
                frmEducationPerquisite_Load(sender, e)
            Else
                ' Focus goes back to the empty name box so the user can fill it before trying
                ' again.
                TargetNOP.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets Counter to the zero-based index of the last NOP box with text, because later tests
    ''' overwrite earlier ones. For example, text in NOP1 and NOP5 with NOP2 to NOP4 empty gives
    ''' Counter = 4, so rows 1 to 5 are shown, gaps included. If every NOP box is empty, Counter is
    ''' left at its previous value.
    ''' </summary>
    Public Sub NumberOfPanelsLoader()
        ' Only an exactly empty string counts as empty here, so a name made of spaces still counts
        ' as filled. This differs from the Trim test in the click handler.
        If NOP1.Text <> "" Then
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
        ' NOP24 is tested last and gives 23, the highest index, which makes AddNewLinerFunc reveal
        ' all 24 rows.
        If NOP24.Text <> "" Then
            Counter = 23
        End If
        ' Layout runs after Counter is final, so the rows shown and the panel size match the last
        ' filled entry.
        AddNewLinerFunc()
    End Sub

End Class
