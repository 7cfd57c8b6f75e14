' Shows a growing number of numbered rows of controls inside Panel2, and opens a detail dialog for
' one row when its MI button is clicked. AddNewLinerFunc reads the shared Counter field and shows
' rows 1 through Counter + 1. For each shown row whose entry in
' ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed is False, it enables the salary,
' amount-received and amount-spent boxes, and it grows Panel2 so TotalFieldLocation can place the
' totals below it. MI1_Click maps the clicked button to its NOP text box by their shared numeric
' suffix, validates every visible NOP box through the ErrProv providers, saves pending
' PerquisiteClubFacility rows, shows frmClubFacilityInfoPerquisite modally and then reruns
' frmClubFacility_Load. Row n is paired with ErrProv(n - 1) and MonthlyIsPerquisiteComputed(n -
' 1).
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Partial Public Class frmClubFacilityPerquisite
    Inherits RadForm

    ''' <summary>
    ''' Rows are shown cumulatively: each block compares Counter + 1 with its row number, so every
    ''' row up to Counter + 1 is made visible and nothing is hidden here. Rows already visible from
    ''' earlier calls are simply set visible again. For example, Counter = 2 passes the tests for
    ''' rows 1, 2 and 3 and fails all later ones. A Counter above 23 still shows only the 24 rows
    ''' handled below.
    ''' </summary>
    Sub AddNewLinerFunc()
        ' The master check box is cleared on every call, even when Counter has not changed and no
        ' new row appears.
        CheckBoxMain.Checked = False
        ' For any Counter of 0 or more this test passes, so row 1 is shown on every call.
        If (Counter + 1 >= 1) Then
            CheckBox1.Visible = True
            SNO1.Visible = True
            NOP1.Visible = True
            txtSalary1.Visible = True
            txtAmoRec1.Visible = True
            txtTP1.Visible = True
            MI1.Visible = True
            txtAmountSpent1.Visible = True
            ' Index 0 of MonthlyIsPerquisiteComputed belongs to row 1. Only rows not yet computed
            ' get their three editable boxes enabled; a computed row keeps whatever enabled state
            ' it already had, because nothing in this method disables a box.
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False Then
                EnableDisableControl(txtSalary1, "Enabled")
                EnableDisableControl(txtAmoRec1, "Enabled")
                EnableDisableControl(txtAmountSpent1, "Enabled")
            End If
            ' Each row adds 27 pixels to Panel2's height, so row n sets 27 * n while the width
            ' stays 880; the Point converts into a Size of that width and height. The blocks run
            ' in order, so the last passing block fixes the height. For example, Counter = 4 ends
            ' at 5 * 27 = 135.
            Panel2.Size = (New Point(880, 27))
            ' TotalFieldLocation receives the new panel height after each row is added, so it is
            ' called once per shown row up to row 12, ending with the final height.
            TotalFieldLocation(Panel2.Height)
        End If
        ' Row 2 appears once Counter is at least 1; each later block raises the threshold by one
        ' in the same pattern.
        If (Counter + 1 >= 2) Then
            CheckBox2.Visible = True
            SNO2.Visible = True
            NOP2.Visible = True
            txtSalary2.Visible = True
            txtAmoRec2.Visible = True
            txtTP2.Visible = True
            MI2.Visible = True
            txtAmountSpent2.Visible = True
            ' Index 1 maps to row 2; the same zero-based offset holds for every later row.
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False Then
                EnableDisableControl(txtSalary2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
                EnableDisableControl(txtAmountSpent2, "Enabled")
            End If
            Panel2.Size = (New Point(880, 54))
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 3) Then
            CheckBox3.Visible = True
            SNO3.Visible = True
            NOP3.Visible = True
            txtSalary3.Visible = True
            txtAmoRec3.Visible = True
            txtTP3.Visible = True
            MI3.Visible = True
            txtAmountSpent3.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False Then
                EnableDisableControl(txtSalary3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
                EnableDisableControl(txtAmountSpent3, "Enabled")
            End If
            Panel2.Size = (New Point(880, 81))
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 4) Then
            CheckBox4.Visible = True
            SNO4.Visible = True
            NOP4.Visible = True
            txtSalary4.Visible = True
            txtAmoRec4.Visible = True
            txtTP4.Visible = True
            MI4.Visible = True
            txtAmountSpent4.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False Then
                EnableDisableControl(txtSalary4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
                EnableDisableControl(txtAmountSpent4, "Enabled")
            End If
            Panel2.Size = (New Point(880, 108))
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 5) Then
            CheckBox5.Visible = True
            SNO5.Visible = True
            NOP5.Visible = True
            txtSalary5.Visible = True
            txtAmoRec5.Visible = True
            txtTP5.Visible = True
            MI5.Visible = True
            txtAmountSpent5.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False Then
                EnableDisableControl(txtSalary5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
                EnableDisableControl(txtAmountSpent5, "Enabled")
            End If
            Panel2.Size = (New Point(880, 135))
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 6) Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            NOP6.Visible = True
            txtSalary6.Visible = True
            txtAmoRec6.Visible = True
            txtTP6.Visible = True
            MI6.Visible = True
            txtAmountSpent6.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False Then
                EnableDisableControl(txtSalary6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
                EnableDisableControl(txtAmountSpent6, "Enabled")
            End If
            Panel2.Size = (New Point(880, 162))
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 7) Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            NOP7.Visible = True
            txtSalary7.Visible = True
            txtAmoRec7.Visible = True
            txtTP7.Visible = True
            MI7.Visible = True
            txtAmountSpent7.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False Then
                EnableDisableControl(txtSalary7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
                EnableDisableControl(txtAmountSpent7, "Enabled")
            End If
            Panel2.Size = (New Point(880, 189))
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 8) Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            NOP8.Visible = True
            txtSalary8.Visible = True
            txtAmoRec8.Visible = True
            txtTP8.Visible = True
            MI8.Visible = True
            txtAmountSpent8.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False Then
                EnableDisableControl(txtSalary8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
                EnableDisableControl(txtAmountSpent8, "Enabled")
            End If
            Panel2.Size = (New Point(880, 216))
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 9) Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            NOP9.Visible = True
            txtSalary9.Visible = True
            txtAmoRec9.Visible = True
            txtTP9.Visible = True
            MI9.Visible = True
            txtAmountSpent9.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False Then
                EnableDisableControl(txtSalary9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
                EnableDisableControl(txtAmountSpent9, "Enabled")
            End If
            Panel2.Size = (New Point(880, 243))
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 10) Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            NOP10.Visible = True
            txtSalary10.Visible = True
            txtAmoRec10.Visible = True
            txtTP10.Visible = True
            MI10.Visible = True
            txtAmountSpent10.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False Then
                EnableDisableControl(txtSalary10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
                EnableDisableControl(txtAmountSpent10, "Enabled")
            End If
            Panel2.Size = (New Point(880, 270))
            TotalFieldLocation(Panel2.Height)
        End If
        ' Row 11 sizes Panel2 to 297 pixels (11 * 27) after showing its controls, like rows 1 to
        ' 10.
        If (Counter + 1 >= 11) Then
            CheckBox11.Visible = True
            SNO11.Visible = True
            NOP11.Visible = True
            txtSalary11.Visible = True
            txtAmoRec11.Visible = True
            txtTP11.Visible = True
            MI11.Visible = True
            txtAmountSpent11.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False Then
                EnableDisableControl(txtSalary11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
                EnableDisableControl(txtAmountSpent11, "Enabled")
            End If
            Panel2.Size = (New Point(880, 297))
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 12) Then
            ' Row 12 sets the panel to 324 pixels (12 * 27) before its controls are shown, the
            ' reverse of rows 1 to 11. The order does not change the final size.
            Panel2.Size = (New Point(880, 324))
            CheckBox12.Visible = True
            SNO12.Visible = True
            NOP12.Visible = True
            txtSalary12.Visible = True
            txtAmoRec12.Visible = True
            txtTP12.Visible = True
            MI12.Visible = True
            txtAmountSpent12.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False Then
                EnableDisableControl(txtSalary12, "Enabled")
                EnableDisableControl(txtAmoRec12, "Enabled")
                EnableDisableControl(txtAmountSpent12, "Enabled")
            End If
            ' No later block resizes Panel2, so when Counter + 1 is 12 or more the height stays at
            ' 324.
            TotalFieldLocation(Panel2.Height)
        End If
        ' Row 13 shows its controls without changing Panel2's size.
        If (Counter + 1 >= 13) Then
            CheckBox13.Visible = True
            SNO13.Visible = True
            NOP13.Visible = True
            txtSalary13.Visible = True
            txtAmoRec13.Visible = True
            txtTP13.Visible = True
            MI13.Visible = True
            txtAmountSpent13.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False Then
                EnableDisableControl(txtSalary13, "Enabled")
                EnableDisableControl(txtAmoRec13, "Enabled")
                EnableDisableControl(txtAmountSpent13, "Enabled")
            End If
            ' This passes the unchanged height of 324, the same value row 12 passed.
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 14) Then
            CheckBox14.Visible = True
            SNO14.Visible = True
            NOP14.Visible = True
            txtSalary14.Visible = True
            txtAmoRec14.Visible = True
            txtTP14.Visible = True
            MI14.Visible = True
            txtAmountSpent14.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False Then
                EnableDisableControl(txtSalary14, "Enabled")
                EnableDisableControl(txtAmoRec14, "Enabled")
                EnableDisableControl(txtAmountSpent14, "Enabled")
            End If
            ' From row 14 on, neither Panel2 nor the totals are touched. Instead, the row's MI
            ' button keeps its X position and is moved vertically to the Y of the row's SNO
            ' control, so the two line up.
            MI14.Location = New Point(MI14.Location.X, SNO14.Location.Y)
        End If
        If (Counter + 1 >= 15) Then
            CheckBox15.Visible = True
            SNO15.Visible = True
            NOP15.Visible = True
            txtSalary15.Visible = True
            txtAmoRec15.Visible = True
            txtTP15.Visible = True
            MI15.Visible = True
            txtAmountSpent15.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False Then
                EnableDisableControl(txtSalary15, "Enabled")
                EnableDisableControl(txtAmoRec15, "Enabled")
                EnableDisableControl(txtAmountSpent15, "Enabled")
            End If
            MI15.Location = New Point(MI15.Location.X, SNO15.Location.Y)
        End If
        If (Counter + 1 >= 16) Then
            CheckBox16.Visible = True
            SNO16.Visible = True
            NOP16.Visible = True
            txtSalary16.Visible = True
            txtAmoRec16.Visible = True
            txtTP16.Visible = True
            MI16.Visible = True
            txtAmountSpent16.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False Then
                EnableDisableControl(txtSalary16, "Enabled")
                EnableDisableControl(txtAmoRec16, "Enabled")
                EnableDisableControl(txtAmountSpent16, "Enabled")
            End If
            MI16.Location = New Point(MI16.Location.X, SNO16.Location.Y)
        End If
        If (Counter + 1 >= 17) Then
            CheckBox17.Visible = True
            SNO17.Visible = True
            NOP17.Visible = True
            txtSalary17.Visible = True
            txtAmoRec17.Visible = True
            txtTP17.Visible = True
            MI17.Visible = True
            txtAmountSpent17.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False Then
                EnableDisableControl(txtSalary17, "Enabled")
                EnableDisableControl(txtAmoRec17, "Enabled")
                EnableDisableControl(txtAmountSpent17, "Enabled")
            End If
            MI17.Location = New Point(MI17.Location.X, SNO17.Location.Y)
        End If
        If (Counter + 1 >= 18) Then
            CheckBox18.Visible = True
            SNO18.Visible = True
            NOP18.Visible = True
            txtSalary18.Visible = True
            txtAmoRec18.Visible = True
            txtTP18.Visible = True
            MI18.Visible = True
            txtAmountSpent18.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False Then
                EnableDisableControl(txtSalary18, "Enabled")
                EnableDisableControl(txtAmoRec18, "Enabled")
                EnableDisableControl(txtAmountSpent18, "Enabled")
            End If
            MI18.Location = New Point(MI18.Location.X, SNO18.Location.Y)
        End If
        If (Counter + 1 >= 19) Then
            CheckBox19.Visible = True
            SNO19.Visible = True
            NOP19.Visible = True
            txtSalary19.Visible = True
            txtAmoRec19.Visible = True
            txtTP19.Visible = True
            MI19.Visible = True
            txtAmountSpent19.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False Then
                EnableDisableControl(txtSalary19, "Enabled")
                EnableDisableControl(txtAmoRec19, "Enabled")
                EnableDisableControl(txtAmountSpent19, "Enabled")
            End If
            MI19.Location = New Point(MI19.Location.X, SNO19.Location.Y)
        End If
        If (Counter + 1 >= 20) Then
            CheckBox20.Visible = True
            SNO20.Visible = True
            NOP20.Visible = True
            txtSalary20.Visible = True
            txtAmoRec20.Visible = True
            txtTP20.Visible = True
            MI20.Visible = True
            txtAmountSpent20.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False Then
                EnableDisableControl(txtSalary20, "Enabled")
                EnableDisableControl(txtAmoRec20, "Enabled")
                EnableDisableControl(txtAmountSpent20, "Enabled")
            End If
            MI20.Location = New Point(MI20.Location.X, SNO20.Location.Y)
        End If
        If (Counter + 1 >= 21) Then
            CheckBox21.Visible = True
            SNO21.Visible = True
            NOP21.Visible = True
            txtSalary21.Visible = True
            txtAmoRec21.Visible = True
            txtTP21.Visible = True
            MI21.Visible = True
            txtAmountSpent21.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False Then
                EnableDisableControl(txtSalary21, "Enabled")
                EnableDisableControl(txtAmoRec21, "Enabled")
                EnableDisableControl(txtAmountSpent21, "Enabled")
            End If
            MI21.Location = New Point(MI21.Location.X, SNO21.Location.Y)
        End If
        If (Counter + 1 >= 22) Then
            CheckBox22.Visible = True
            SNO22.Visible = True
            NOP22.Visible = True
            txtSalary22.Visible = True
            txtAmoRec22.Visible = True
            txtTP22.Visible = True
            MI22.Visible = True
            txtAmountSpent22.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False Then
                EnableDisableControl(txtSalary22, "Enabled")
                EnableDisableControl(txtAmoRec22, "Enabled")
                EnableDisableControl(txtAmountSpent22, "Enabled")
            End If
            MI22.Location = New Point(MI22.Location.X, SNO22.Location.Y)
        End If
        If (Counter + 1 >= 23) Then
            CheckBox23.Visible = True
            SNO23.Visible = True
            NOP23.Visible = True
            txtSalary23.Visible = True
            txtAmoRec23.Visible = True
            txtTP23.Visible = True
            MI23.Visible = True
            txtAmountSpent23.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False Then
                EnableDisableControl(txtSalary23, "Enabled")
                EnableDisableControl(txtAmoRec23, "Enabled")
                EnableDisableControl(txtAmountSpent23, "Enabled")
            End If
            MI23.Location = New Point(MI23.Location.X, SNO23.Location.Y)
        End If
        If (Counter + 1 >= 24) Then
            CheckBox24.Visible = True
            SNO24.Visible = True
            NOP24.Visible = True
            txtSalary24.Visible = True
            txtAmoRec24.Visible = True
            txtTP24.Visible = True
            MI24.Visible = True
            txtAmountSpent24.Visible = True
            If ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False Then
                EnableDisableControl(txtSalary24, "Enabled")
                EnableDisableControl(txtAmoRec24, "Enabled")
                EnableDisableControl(txtAmountSpent24, "Enabled")
            End If
            ' Row 24 is the last row handled; it uses the same MI alignment as rows 14 to 23.
            MI24.Location = New Point(MI24.Location.X, SNO24.Location.Y)
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all 24 MI buttons, and the row is identified only by the digits after
    ''' "MI" in the sender's name; for example, MI7 leads to the text box NOP7. The sender is late
    ''' bound, so its Name and Tag are read at run time.
    ''' </summary>
    Private Sub MI1_Click(sender As Object, e As EventArgs) Handles MI1.Click, MI2.Click, MI3.Click, MI4.Click, MI5.Click, MI6.Click, MI7.Click, MI8.Click, MI9.Click, MI10.Click, MI11.Click, MI12.Click, MI13.Click, MI14.Click, MI15.Click, MI16.Click, MI17.Click, MI18.Click, MI19.Click, MI20.Click, MI21.Click, MI22.Click, MI23.Click, MI24.Click
        Dim NameTextBox As String = "NOP" & sender.name.Replace("MI", "")
        ' Only Panel2's direct children are searched, because the second argument is False. If no
        ' control, or more than one, carries the name, ControlName stays Nothing, the TypeOf test
        ' below fails and the click does nothing.
        Dim TextBoxArray As Object = Panel2.Controls.Find(NameTextBox, False)
        Dim ControlName As Control = Nothing
        Dim CNO As Integer = 0
        ' Find returns an array, and only an exact single match is used.
        If TextBoxArray.Length = 1 Then
            ControlName = TextBoxArray(0)
        End If
        If TypeOf (ControlName) Is RadTextBox Then
            ' The implicit conversion from Control is valid here because the TypeOf test above has
            ' confirmed the type.
            Dim txt As RadTextBox : txt = ControlName
            ' For a control found by a name built from "NOP", this test is always true, so
            ' validation runs on every click that finds a text box.
            If txt.Name.Contains("NOP") Then
                ' Earlier errors are cleared first, so the loop below sets the state of every
                ' visible NOP box afresh.
                ClearAllErrors()
                ' Every visible NOP box is marked and checked, not just the clicked row. A problem
                ' SetControlerror flags in any shown row can therefore stop the click at the
                ' ErrorFlag checks.
                For Each rc As Control In Panel2.Controls
                    If rc.Visible Then
                        If rc.Name.Contains("NOP") Then
                            rc.Tag = "Mandatory"
                            ' The text after "NOP" must convert with CInt. Row number n then
                            ' selects provider ErrProv(n - 1); for example, NOP3 uses ErrProv(2).
                            CNO = CInt(rc.Name.Replace("NOP", ""))
                            modCommon.SetControlerror(DirectCast(rc, RadTextBox), ErrProv(CNO - 1), False)
                            ' After the error state is set, the blink rate of that row's provider
                            ' is set to 0.
                            WinFormsStandIn.SetBlinkRate(ErrProv(CNO - 1), 0)
                        End If
                    End If
                Next
            End If
            ' If modCommon.ErrorFlag reports a flag on the ErrProv set, or on CompErrProv in the
            ' next line, the method returns before saving or opening any dialog.
            If modCommon.ErrorFlag(ErrProv) Then Exit Sub
            If modCommon.ErrorFlag(CompErrProv) Then Exit Sub

            ' A blank or whitespace-only name skips the save and the dialog and puts focus on the
            ' empty box instead.
            If ControlName.Text.Trim <> "" Then
                ' Pending rows of the PerquisiteClubFacility table are saved before the dialog
                ' opens. The WHERE 1=2 query cannot match any row, so it carries only the table's
                ' column layout and reads no data.
                ClsDLDataManager.SaveDT(ClubFacilityPerquisiteDetails.DSClubFacilityPerquisite.Tables("PerquisiteClubFacility"), "SELECT * FROM PerquisiteClubFacility WHERE 1=2", "")
                ' The dialog receives the row's NOP text and the clicked button's Tag.
                Dim frm As New frmClubFacilityInfoPerquisite(ControlName.Text, sender.Tag)
                frm.MaximizeBox = False
                frm.PerquisiteName = ControlName.Text
                ' ShowDialog blocks until the dialog closes, so the dispose and reload below run
                ' only after that.
                frm.ShowDialog()
                frm.Dispose()
                ' frmClubFacility_Load is rerun with the clicked button and its event args to
                ' refresh the form once the dialog has closed.
                frmClubFacility_Load(sender, e)
            Else
                ControlName.Focus()
            End If
        End If
    End Sub

End Class
