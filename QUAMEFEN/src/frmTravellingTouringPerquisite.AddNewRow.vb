' Reveals rows of a fixed 24-row grid on Panel2. Each row is made of a CheckBox, SNO, NOP,
' txtSalary, txtAmoRec, txtTP and an MI link. The shared Counter holds the zero-based index of the
' last row to show. NumberOfPanelsLoader derives Counter from the filled NOP boxes and the add-row
' link raises it by one; both then call AddNewLinerFunc, which shows rows 1 through Counter+1.
' Clicking a row's MI link checks every visible NOP box as mandatory, then, if that row's name is
' filled, hands the data table to SaveDT, opens a modal detail form for the row and reruns the
' form's load routine. Option Compare Text makes =, <> and Like comparisons on strings in this
' file case-insensitive; Contains and Replace stay case-sensitive.
Option Compare Text

Partial Class frmTravellingTouringPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Each block tests its own threshold, so one call can reveal several rows at once; for
    ''' example, after NumberOfPanelsLoader sets Counter to 4, this shows rows 1–5 in one pass. It
    ''' only ever sets Visible to True, so a lower Counter hides nothing. A Counter of 24 or more
    ''' shows the same 24 rows, because no block tests past 24.
    ''' </summary>
    Sub AddNewLinerFunc()
        ' CheckBoxMain is cleared on every call, before any row is shown, even when no new row
        ' becomes visible.
        CheckBoxMain.Checked = False
        ' Counter is zero-based, so Counter = 0 passes only this first test and shows row 1. A
        ' Counter of -1 or lower passes no test and shows nothing.
        If (Counter + 1) >= 1 Then
            CheckBox1.Visible = True
            SNO1.Visible = True
            NOP1.Visible = True
            txtSalary1.Visible = True
            txtAmoRec1.Visible = True
            txtTP1.Visible = True
            MI1.Visible = True
            ' Row k reads slot k-1 of MonthlyIsPerquisiteComputed. The three amount boxes are
            ' enabled only when that slot is False; when it is True they keep their current state,
            ' since this method never disables them.
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False Then
                EnableDisableControl(txtSalary1, "Enabled")
                EnableDisableControl(txtAmoRec1, "Enabled")
                EnableDisableControl(txtTP1, "Enabled")
            End If
            ' For rows 1–12 Panel2 keeps width 739 and grows 27 pixels per row, with row k setting
            ' height 27*k; for example, row 3 gives 81. The blocks run in ascending order, so the
            ' last satisfied block wins: Counter = 2 leaves the height at 81.
            Panel2.Size = New Point(739, 27)
            ' TotalFieldLocation is called after each resize with the new height, so the final
            ' call carries the height of the last row shown.
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 2 Then
            CheckBox2.Visible = True
            SNO2.Visible = True
            NOP2.Visible = True
            txtSalary2.Visible = True
            txtAmoRec2.Visible = True
            txtTP2.Visible = True
            MI2.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False Then
                EnableDisableControl(txtSalary2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
                EnableDisableControl(txtTP2, "Enabled")
            End If
            Panel2.Size = New Point(739, 54)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 3 Then
            CheckBox3.Visible = True
            SNO3.Visible = True
            NOP3.Visible = True
            txtSalary3.Visible = True
            txtAmoRec3.Visible = True
            txtTP3.Visible = True
            MI3.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False Then
                EnableDisableControl(txtSalary3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
                EnableDisableControl(txtTP3, "Enabled")
            End If
            Panel2.Size = New Point(739, 81)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 4 Then
            CheckBox4.Visible = True
            SNO4.Visible = True
            NOP4.Visible = True
            txtSalary4.Visible = True
            txtAmoRec4.Visible = True
            txtTP4.Visible = True
            MI4.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False Then
                EnableDisableControl(txtSalary4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
                EnableDisableControl(txtTP4, "Enabled")
            End If
            Panel2.Size = New Point(739, 108)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 5 Then
            CheckBox5.Visible = True
            SNO5.Visible = True
            NOP5.Visible = True
            txtSalary5.Visible = True
            txtAmoRec5.Visible = True
            txtTP5.Visible = True
            MI5.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False Then
                EnableDisableControl(txtSalary5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
                EnableDisableControl(txtTP5, "Enabled")
            End If
            Panel2.Size = New Point(739, 135)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 6 Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            NOP6.Visible = True
            txtSalary6.Visible = True
            txtAmoRec6.Visible = True
            txtTP6.Visible = True
            MI6.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False Then
                EnableDisableControl(txtSalary6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
                EnableDisableControl(txtTP6, "Enabled")
            End If
            Panel2.Size = New Point(739, 162)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 7 Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            NOP7.Visible = True
            txtSalary7.Visible = True
            txtAmoRec7.Visible = True
            txtTP7.Visible = True
            MI7.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False Then
                EnableDisableControl(txtSalary7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
                EnableDisableControl(txtTP7, "Enabled")
            End If
            Panel2.Size = New Point(739, 189)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 8 Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            NOP8.Visible = True
            txtSalary8.Visible = True
            txtAmoRec8.Visible = True
            txtTP8.Visible = True
            MI8.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False Then
                EnableDisableControl(txtSalary8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
                EnableDisableControl(txtTP8, "Enabled")
            End If
            Panel2.Size = New Point(739, 216)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 9 Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            NOP9.Visible = True
            txtSalary9.Visible = True
            txtAmoRec9.Visible = True
            txtTP9.Visible = True
            MI9.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False Then
                EnableDisableControl(txtSalary9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
                EnableDisableControl(txtTP9, "Enabled")
            End If
            Panel2.Size = New Point(739, 243)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 10 Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            NOP10.Visible = True
            txtSalary10.Visible = True
            txtAmoRec10.Visible = True
            txtTP10.Visible = True
            MI10.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False Then
                EnableDisableControl(txtSalary10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
                EnableDisableControl(txtTP10, "Enabled")
            End If
            Panel2.Size = New Point(739, 270)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 11 Then
            CheckBox11.Visible = True
            SNO11.Visible = True
            NOP11.Visible = True
            txtSalary11.Visible = True
            txtAmoRec11.Visible = True
            txtTP11.Visible = True
            MI11.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False Then
                EnableDisableControl(txtSalary11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
                EnableDisableControl(txtTP11, "Enabled")
            End If
            Panel2.Size = New Point(739, 297)
            TotalFieldLocation(Panel2.Height)
        End If
        ' Row 12 sets its size before making its controls visible. Its height, 324 = 12 * 27, is
        ' the largest this method ever sets.
        If (Counter + 1) >= 12 Then
            Panel2.Size = New Point(739, 324)
            CheckBox12.Visible = True
            SNO12.Visible = True
            NOP12.Visible = True
            txtSalary12.Visible = True
            txtAmoRec12.Visible = True
            txtTP12.Visible = True
            MI12.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False Then
                EnableDisableControl(txtSalary12, "Enabled")
                EnableDisableControl(txtAmoRec12, "Enabled")
                EnableDisableControl(txtTP12, "Enabled")
            End If
            TotalFieldLocation(Panel2.Height)
        End If
        ' From row 13 on, Panel2 is not resized and stays at 324. Row 13 still calls
        ' TotalFieldLocation with that height, while rows 14–24 do not call it at all.
        If (Counter + 1) >= 13 Then
            CheckBox13.Visible = True
            SNO13.Visible = True
            NOP13.Visible = True
            txtSalary13.Visible = True
            txtAmoRec13.Visible = True
            txtTP13.Visible = True
            MI13.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False Then
                EnableDisableControl(txtSalary13, "Enabled")
                EnableDisableControl(txtAmoRec13, "Enabled")
                EnableDisableControl(txtTP13, "Enabled")
            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 14 Then
            CheckBox14.Visible = True
            SNO14.Visible = True
            NOP14.Visible = True
            txtSalary14.Visible = True
            txtAmoRec14.Visible = True
            txtTP14.Visible = True
            MI14.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False Then
                EnableDisableControl(txtSalary14, "Enabled")
                EnableDisableControl(txtAmoRec14, "Enabled")
                EnableDisableControl(txtTP14, "Enabled")
            End If
            ' Rows 14–24 instead move their MI link to the Y of the same row's SNO control,
            ' keeping its X.
            MI14.Location = New System.Drawing.Point(MI14.Location.X, SNO14.Location.Y)
        End If
        If (Counter + 1) >= 15 Then
            CheckBox15.Visible = True
            SNO15.Visible = True
            NOP15.Visible = True
            txtSalary15.Visible = True
            txtAmoRec15.Visible = True
            txtTP15.Visible = True
            MI15.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False Then
                EnableDisableControl(txtSalary15, "Enabled")
                EnableDisableControl(txtAmoRec15, "Enabled")
                EnableDisableControl(txtTP15, "Enabled")
            End If
            MI15.Location = New System.Drawing.Point(MI15.Location.X, SNO15.Location.Y)
        End If
        If (Counter + 1) >= 16 Then
            CheckBox16.Visible = True
            SNO16.Visible = True
            NOP16.Visible = True
            txtSalary16.Visible = True
            txtAmoRec16.Visible = True
            txtTP16.Visible = True
            MI16.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False Then
                EnableDisableControl(txtSalary16, "Enabled")
                EnableDisableControl(txtAmoRec16, "Enabled")
                EnableDisableControl(txtTP16, "Enabled")
            End If
            MI16.Location = New System.Drawing.Point(MI16.Location.X, SNO16.Location.Y)
        End If
        If (Counter + 1) >= 17 Then
            CheckBox17.Visible = True
            SNO17.Visible = True
            NOP17.Visible = True
            txtSalary17.Visible = True
            txtAmoRec17.Visible = True
            txtTP17.Visible = True
            MI17.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False Then
                EnableDisableControl(txtSalary17, "Enabled")
                EnableDisableControl(txtAmoRec17, "Enabled")
                EnableDisableControl(txtTP17, "Enabled")
            End If
            MI17.Location = New System.Drawing.Point(MI17.Location.X, SNO17.Location.Y)
        End If
        If (Counter + 1) >= 18 Then
            CheckBox18.Visible = True
            SNO18.Visible = True
            NOP18.Visible = True
            txtSalary18.Visible = True
            txtAmoRec18.Visible = True
            txtTP18.Visible = True
            MI18.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False Then
                EnableDisableControl(txtSalary18, "Enabled")
                EnableDisableControl(txtAmoRec18, "Enabled")
                EnableDisableControl(txtTP18, "Enabled")
            End If
            MI18.Location = New System.Drawing.Point(MI18.Location.X, SNO18.Location.Y)
        End If
        If (Counter + 1) >= 19 Then
            CheckBox19.Visible = True
            SNO19.Visible = True
            NOP19.Visible = True
            txtSalary19.Visible = True
            txtAmoRec19.Visible = True
            txtTP19.Visible = True
            MI19.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False Then
                EnableDisableControl(txtSalary19, "Enabled")
                EnableDisableControl(txtAmoRec19, "Enabled")
                EnableDisableControl(txtTP19, "Enabled")
            End If
            MI19.Location = New System.Drawing.Point(MI19.Location.X, SNO19.Location.Y)
        End If
        If (Counter + 1) >= 20 Then
            CheckBox20.Visible = True
            SNO20.Visible = True
            NOP20.Visible = True
            txtSalary20.Visible = True
            txtAmoRec20.Visible = True
            txtTP20.Visible = True
            MI20.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False Then
                EnableDisableControl(txtSalary20, "Enabled")
                EnableDisableControl(txtAmoRec20, "Enabled")
                EnableDisableControl(txtTP20, "Enabled")
            End If
            MI20.Location = New System.Drawing.Point(MI20.Location.X, SNO20.Location.Y)
        End If
        If (Counter + 1) >= 21 Then
            CheckBox21.Visible = True
            SNO21.Visible = True
            NOP21.Visible = True
            txtSalary21.Visible = True
            txtAmoRec21.Visible = True
            txtTP21.Visible = True
            MI21.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False Then
                EnableDisableControl(txtSalary21, "Enabled")
                EnableDisableControl(txtAmoRec21, "Enabled")
                EnableDisableControl(txtTP21, "Enabled")
            End If
            MI21.Location = New System.Drawing.Point(MI21.Location.X, SNO21.Location.Y)
        End If
        If (Counter + 1) >= 22 Then
            CheckBox22.Visible = True
            SNO22.Visible = True
            NOP22.Visible = True
            txtSalary22.Visible = True
            txtAmoRec22.Visible = True
            txtTP22.Visible = True
            MI22.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False Then
                EnableDisableControl(txtSalary22, "Enabled")
                EnableDisableControl(txtAmoRec22, "Enabled")
                EnableDisableControl(txtTP22, "Enabled")
            End If
            MI22.Location = New System.Drawing.Point(MI22.Location.X, SNO22.Location.Y)
        End If
        If (Counter + 1) >= 23 Then
            CheckBox23.Visible = True
            SNO23.Visible = True
            NOP23.Visible = True
            txtSalary23.Visible = True
            txtAmoRec23.Visible = True
            txtTP23.Visible = True
            MI23.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False Then
                EnableDisableControl(txtSalary23, "Enabled")
                EnableDisableControl(txtAmoRec23, "Enabled")
                EnableDisableControl(txtTP23, "Enabled")
            End If
            MI23.Location = New System.Drawing.Point(MI23.Location.X, SNO23.Location.Y)
        End If
        If (Counter + 1) >= 24 Then
            CheckBox24.Visible = True
            SNO24.Visible = True
            NOP24.Visible = True
            txtSalary24.Visible = True
            txtAmoRec24.Visible = True
            txtTP24.Visible = True
            MI24.Visible = True
            If TravellingTouringPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False Then
                EnableDisableControl(txtSalary24, "Enabled")
                EnableDisableControl(txtAmoRec24, "Enabled")
                EnableDisableControl(txtTP24, "Enabled")
            End If
            MI24.Location = New System.Drawing.Point(MI24.Location.X, SNO24.Location.Y)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all 24 MI links, and it finds the row from the sender's name; for
    ''' example, MI7 maps to NOP7 and ErrProv(6). Every visible NOP box, not only the clicked one,
    ''' is marked Mandatory and checked. A blank name in any shown row can therefore stop the click
    ''' before anything is saved or opened.
    ''' </summary>
    Private Sub MI1_Click(sender As Object, e As EventArgs) Handles MI12.Click, MI11.Click, MI10.Click, MI9.Click, MI8.Click, MI7.Click, MI6.Click, MI3.Click, MI5.Click, MI2.Click, MI4.Click, MI1.Click, MI24.Click, MI23.Click, MI22.Click, MI21.Click, MI13.Click, MI16.Click, MI14.Click, MI20.Click, MI17.Click, MI19.Click, MI15.Click, MI18.Click
        Dim _Str As String
        ' sender.name is read late-bound. Removing "MI" leaves the row digits, so "MI15" becomes
        ' "NOP15".
        _Str = "NOP" & sender.name.Replace("MI", "")
        ' Passing False to Find searches only Panel2's direct children, so a NOP box placed inside
        ' a nested container would not be found.
        Dim _RadTextBoxctrl As Object = Panel2.Controls.Find(_Str, False)
        Dim Temp As Control
        Dim _Index As Integer = 0
        ' If the lookup does not return exactly one control, Temp stays Nothing. TypeOf on Nothing
        ' is False, so the handler then does nothing.
        If _RadTextBoxctrl.Length = 1 Then Temp = _RadTextBoxctrl(0)
        If TypeOf Temp Is Telerik.WinControls.UI.RadTextBox Then
            ' The name was built with the NOP prefix, so this test passes for any control the
            ' lookup returned.
            If CType(Temp, Telerik.WinControls.UI.RadTextBox).Name.Contains("NOP") Then
                ' Errors are cleared first, so the checks below start from a clean state rather
                ' than from an earlier click's results.
                ClearAllErrors()
                For Each C As Control In Panel2.Controls
                    If C.Visible Then
                        If C.Name.Contains("NOP") Then
                            C.Tag = "Mandatory"
                            ' The row number comes from stripping "NOP" from the name and
                            ' converting the remaining digits to Integer. ErrProv is indexed from
                            ' zero, so NOP1 uses ErrProv(0) and NOP24 uses ErrProv(23).
                            _Index = C.Name.Replace("NOP", "")
                            ' Each visible name box gets its check through its own row's provider,
                            ' so a blank row shows its error beside that row.
                            modCommon.SetControlerror(CType(C, Telerik.WinControls.UI.RadTextBox), ErrProv(_Index - 1), False)
                            ' That row's provider has its blink rate set to 0 right after the
                            ' check.
                            WinFormsStandIn.SetBlinkRate(ErrProv(_Index - 1), 0)
                        End If
                    End If
                Next
            End If
            ' Any error left on the row providers, or on CompErrProv, ends the handler before the
            ' save and before the dialog.
            If modCommon.ErrorFlag(ErrProv) Then Exit Sub
            If modCommon.ErrorFlag(CompErrProv) Then Exit Sub
            ' Because of Trim, a name made only of spaces counts as blank, and focus goes back to
            ' the box instead of opening the dialog.
            If Temp.Text.Trim <> "" Then
                ' The PerquisiteTravelTourAccomodation table of the shared dataset is handed to
                ' SaveDT before the dialog opens. The select text ends in WHERE 1=2, which matches
                ' no rows.
                DataAccessLayer.ClsDLDataManager.SaveDT(TravellingTouringPerquisiteDetails.DSTravelTourAccomodationPerquisite.Tables("PerquisiteTravelTourAccomodation"), "SELECT * FROM PerquisiteTravelTourAccomodation WHERE 1=2", "")
                ' The detail form gets the row's name text and the clicked link's Tag;
                ' PerquisiteName is then set to the same text.
                Dim NewfrmTravellingTouringInfoPerquisite As New frmTravellingTouringInfoPerquisite(Temp.Text, sender.Tag)
                NewfrmTravellingTouringInfoPerquisite.MaximizeBox = False
                NewfrmTravellingTouringInfoPerquisite.PerquisiteName = Temp.Text
                ' ShowDialog blocks until the detail form closes, so Dispose and the reload below
                ' run only after the user leaves it.
                NewfrmTravellingTouringInfoPerquisite.ShowDialog()
                NewfrmTravellingTouringInfoPerquisite.Dispose()
                ' The form's load routine is rerun after the dialog closes, receiving the link's
                ' sender and event arguments.
                frmTravelTourAccomodation_Load(sender, e)
            Else
                ' A blank name sends focus to that row's NOP box, and nothing is saved or opened.
                Temp.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each test below overwrites the one before, so the last non-blank NOP box sets Counter. For
    ''' example, NOP1 and NOP5 filled with NOP2–NOP4 blank give Counter = 4 and show rows 1–5,
    ''' blanks included. When every box is blank, Counter keeps whatever value it had.
    ''' </summary>
    Sub NumberOfPanelsLoader()
        'Here check the last not null panel and assign the counter for the last value now
        If NOP1.Text <> "" Then Counter = 0
        ' There is no Trim here, so a box holding only spaces counts as filled and moves Counter.
        If NOP2.Text <> "" Then Counter = 1
        If NOP3.Text <> "" Then Counter = 2
        If NOP4.Text <> "" Then Counter = 3
        If NOP5.Text <> "" Then Counter = 4
        If NOP6.Text <> "" Then Counter = 5
        If NOP7.Text <> "" Then Counter = 6
        If NOP8.Text <> "" Then Counter = 7
        If NOP9.Text <> "" Then Counter = 8
        If NOP10.Text <> "" Then Counter = 9
        If NOP11.Text <> "" Then Counter = 10
        If NOP12.Text <> "" Then Counter = 11
        If NOP13.Text <> "" Then Counter = 12
        If NOP14.Text <> "" Then Counter = 13
        If NOP15.Text <> "" Then Counter = 14
        If NOP16.Text <> "" Then Counter = 15
        If NOP17.Text <> "" Then Counter = 16
        If NOP18.Text <> "" Then Counter = 17
        If NOP19.Text <> "" Then Counter = 18
        If NOP20.Text <> "" Then Counter = 19
        If NOP21.Text <> "" Then Counter = 20
        If NOP22.Text <> "" Then Counter = 21
        If NOP23.Text <> "" Then Counter = 22
        If NOP24.Text <> "" Then Counter = 23
        ' Rows are revealed only after Counter is final, so AddNewLinerFunc runs once with the
        ' highest filled row.
        AddNewLinerFunc()
    End Sub

    ''' <summary>
    ''' Each click adds one row: Counter rises by one, then AddNewLinerFunc shows rows through
    ''' Counter+1. There is no upper limit here, so once all 24 rows are shown, further clicks raise
    ''' Counter but reveal nothing new.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
        Counter += 1
        AddNewLinerFunc()
    End Sub
End Class
