' Manages 24 prebuilt allowance rows on Panel2. Each row has a checkbox, an SNO control, an NOA
' name box, three amount boxes and an MI button. The rows are revealed according to the shared
' Counter field, which holds the zero-based index of the last row to show. NumberOfPanelsLoader
' derives Counter from the last filled name box, and the add-row link increments it; both then
' call AddNewLinerFunc, which shows rows 1 to Counter+1 and enables amount boxes for rows whose
' monthly allowance is not computed. Clicking a row's MI button validates the visible name boxes,
' opens frmOtherTaxableInfoAllowance modally for that row and then reruns the form's Load handler.
' Option Compare Text makes the file's = and <> string comparisons case-insensitive.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Imports Telerik.WinControls.UI
Partial Public Class frmOtherTaxableAllowance
    Inherits Telerik.WinControls.UI.RadForm

#Region "general Functions"
    ''' <summary>
    ''' Shows every row up to Counter+1, in ascending order. Rows that are already visible are set
    ''' visible again. Nothing here hides a row or disables a box, so lowering Counter leaves the
    ''' earlier rows on screen. Row i reads MonthlyIsAllowanceComputed(i-1), so that list needs at
    ''' least Counter+1 entries, up to 24. Example: Counter = 2 shows rows 1 to 3 and leaves Panel2
    ''' at height 81.
    ''' </summary>
    Public Sub AddNewLinerFunc()
        ' The header checkbox is unchecked every time rows are added or reshown.
        CheckBoxMain.Checked = False
        ' Counter + 1 is the row count. The test for row 1 passes for any Counter of 0 or more,
        ' and a negative Counter shows nothing.
        If (Counter + 1 >= 1) Then
            CheckBox1.Visible = True
            SNO1.Visible = True
            NOA1.Visible = True
            txtAllowanceReceived1.Visible = True
            txtEA1.Visible = True
            txtTA1.Visible = True
            MI1.Visible = True
            ' The three amount boxes are enabled only when this row's allowance is not marked
            ' computed; otherwise their enabled state is left as it was.
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(0) = False Then
                EnableDisableControl(txtAllowanceReceived1, "Enabled")
                EnableDisableControl(txtEA1, "Enabled")
                EnableDisableControl(txtTA1, "Enabled")
            End If
            ' Rows are 27 pixels apart. For rows 1 to 12 the panel height is 27 times the row
            ' number (27, 54, ... 324) and the width stays 739. TotalFieldLocation then places the
            ' total fields from that new height.
            Panel2.Size = New Point(739, 27)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 2) Then
            CheckBox2.Visible = True
            SNO2.Visible = True
            NOA2.Visible = True
            txtAllowanceReceived2.Visible = True
            txtEA2.Visible = True
            txtTA2.Visible = True
            MI2.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(1) = False Then
                EnableDisableControl(txtAllowanceReceived2, "Enabled")
                EnableDisableControl(txtEA2, "Enabled")
                EnableDisableControl(txtTA2, "Enabled")
            End If
            Panel2.Size = New Point(739, 54)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 3) Then
            CheckBox3.Visible = True
            SNO3.Visible = True
            NOA3.Visible = True
            txtAllowanceReceived3.Visible = True
            txtEA3.Visible = True
            txtTA3.Visible = True
            MI3.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(2) = False Then
                EnableDisableControl(txtAllowanceReceived3, "Enabled")
                EnableDisableControl(txtEA3, "Enabled")
                EnableDisableControl(txtTA3, "Enabled")
            End If
            Panel2.Size = New Point(739, 81)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 4) Then
            CheckBox4.Visible = True
            SNO4.Visible = True
            NOA4.Visible = True
            txtAllowanceReceived4.Visible = True
            txtEA4.Visible = True
            txtTA4.Visible = True
            MI4.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(3) = False Then
                EnableDisableControl(txtAllowanceReceived4, "Enabled")
                EnableDisableControl(txtEA4, "Enabled")
                EnableDisableControl(txtTA4, "Enabled")
            End If
            Panel2.Size = New Point(739, 108)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 5) Then
            CheckBox5.Visible = True
            SNO5.Visible = True
            NOA5.Visible = True
            txtAllowanceReceived5.Visible = True
            txtEA5.Visible = True
            txtTA5.Visible = True
            MI5.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(4) = False Then
                EnableDisableControl(txtAllowanceReceived5, "Enabled")
                EnableDisableControl(txtEA5, "Enabled")
                EnableDisableControl(txtTA5, "Enabled")
            End If
            Panel2.Size = New Point(739, 135)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 6) Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            NOA6.Visible = True
            txtAllowanceReceived6.Visible = True
            txtEA6.Visible = True
            txtTA6.Visible = True
            MI6.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(5) = False Then
                EnableDisableControl(txtAllowanceReceived6, "Enabled")
                EnableDisableControl(txtEA6, "Enabled")
                EnableDisableControl(txtTA6, "Enabled")
            End If
            Panel2.Size = New Point(739, 162)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 7) Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            NOA7.Visible = True
            txtAllowanceReceived7.Visible = True
            txtEA7.Visible = True
            txtTA7.Visible = True
            MI7.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(6) = False Then
                EnableDisableControl(txtAllowanceReceived7, "Enabled")
                EnableDisableControl(txtEA7, "Enabled")
                EnableDisableControl(txtTA7, "Enabled")
            End If
            Panel2.Size = New Point(739, 189)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 8) Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            NOA8.Visible = True
            txtAllowanceReceived8.Visible = True
            txtEA8.Visible = True
            txtTA8.Visible = True
            MI8.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(7) = False Then
                EnableDisableControl(txtAllowanceReceived8, "Enabled")
                EnableDisableControl(txtEA8, "Enabled")
                EnableDisableControl(txtTA8, "Enabled")
            End If
            Panel2.Size = New Point(739, 216)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 9) Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            NOA9.Visible = True
            txtAllowanceReceived9.Visible = True
            txtEA9.Visible = True
            txtTA9.Visible = True
            MI9.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(8) = False Then
                EnableDisableControl(txtAllowanceReceived9, "Enabled")
                EnableDisableControl(txtEA9, "Enabled")
                EnableDisableControl(txtTA9, "Enabled")
            End If
            Panel2.Size = New Point(739, 243)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 10) Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            NOA10.Visible = True
            txtAllowanceReceived10.Visible = True
            txtEA10.Visible = True
            txtTA10.Visible = True
            MI10.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(9) = False Then
                EnableDisableControl(txtAllowanceReceived10, "Enabled")
                EnableDisableControl(txtEA10, "Enabled")
                EnableDisableControl(txtTA10, "Enabled")
            End If
            Panel2.Size = New Point(739, 270)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 11) Then
            CheckBox11.Visible = True
            SNO11.Visible = True
            NOA11.Visible = True
            txtAllowanceReceived11.Visible = True
            txtEA11.Visible = True
            txtTA11.Visible = True
            MI11.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(10) = False Then
                EnableDisableControl(txtAllowanceReceived11, "Enabled")
                EnableDisableControl(txtEA11, "Enabled")
                EnableDisableControl(txtTA11, "Enabled")
            End If
            Panel2.Size = New Point(739, 297)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 12) Then
            ' Row 12 is the last row that grows the panel. Here the size is set before the
            ' controls are shown, and the height is still 27 x 12 = 324.
            Panel2.Size = New Point(739, 324)
            CheckBox12.Visible = True
            SNO12.Visible = True
            NOA12.Visible = True
            txtAllowanceReceived12.Visible = True
            txtEA12.Visible = True
            txtTA12.Visible = True
            MI12.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(11) = False Then
                EnableDisableControl(txtAllowanceReceived12, "Enabled")
                EnableDisableControl(txtEA12, "Enabled")
                EnableDisableControl(txtTA12, "Enabled")
            End If
            TotalFieldLocation(Panel2.Height)
        End If
        ' Row 13 does not change the panel height, so TotalFieldLocation gets 324 again and the
        ' totals stay where row 12 put them.
        If (Counter + 1 >= 13) Then
            CheckBox13.Visible = True
            SNO13.Visible = True
            NOA13.Visible = True
            txtAllowanceReceived13.Visible = True
            txtEA13.Visible = True
            txtTA13.Visible = True
            MI13.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(12) = False Then
                EnableDisableControl(txtAllowanceReceived13, "Enabled")
                EnableDisableControl(txtEA13, "Enabled")
                EnableDisableControl(txtTA13, "Enabled")
            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1 >= 14) Then
            CheckBox14.Visible = True
            SNO14.Visible = True
            NOA14.Visible = True
            txtAllowanceReceived14.Visible = True
            txtEA14.Visible = True
            txtTA14.Visible = True
            MI14.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(13) = False Then
                EnableDisableControl(txtAllowanceReceived14, "Enabled")
                EnableDisableControl(txtEA14, "Enabled")
                EnableDisableControl(txtTA14, "Enabled")
            End If
            ' From row 14 on, neither the panel nor the totals move. Instead the MI button is
            ' aligned vertically with the row's SNO control, keeping its own X position.
            MI14.Location = New Point(MI14.Location.X, SNO14.Location.Y)
        End If
        If (Counter + 1 >= 15) Then
            CheckBox15.Visible = True
            SNO15.Visible = True
            NOA15.Visible = True
            txtAllowanceReceived15.Visible = True
            txtEA15.Visible = True
            txtTA15.Visible = True
            MI15.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(14) = False Then
                EnableDisableControl(txtAllowanceReceived15, "Enabled")
                EnableDisableControl(txtEA15, "Enabled")
                EnableDisableControl(txtTA15, "Enabled")
            End If
            MI15.Location = New Point(MI15.Location.X, SNO15.Location.Y)
        End If
        If (Counter + 1 >= 16) Then
            CheckBox16.Visible = True
            SNO16.Visible = True
            NOA16.Visible = True
            txtAllowanceReceived16.Visible = True
            txtEA16.Visible = True
            txtTA16.Visible = True
            MI16.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(15) = False Then
                EnableDisableControl(txtAllowanceReceived16, "Enabled")
                EnableDisableControl(txtEA16, "Enabled")
                EnableDisableControl(txtTA16, "Enabled")
            End If
            MI16.Location = New Point(MI16.Location.X, SNO16.Location.Y)
        End If
        If (Counter + 1 >= 17) Then
            CheckBox17.Visible = True
            SNO17.Visible = True
            NOA17.Visible = True
            txtAllowanceReceived17.Visible = True
            txtEA17.Visible = True
            txtTA17.Visible = True
            MI17.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(16) = False Then
                EnableDisableControl(txtAllowanceReceived17, "Enabled")
                EnableDisableControl(txtEA17, "Enabled")
                EnableDisableControl(txtTA17, "Enabled")
            End If
            MI17.Location = New Point(MI17.Location.X, SNO17.Location.Y)
        End If
        If (Counter + 1 >= 18) Then
            CheckBox18.Visible = True
            SNO18.Visible = True
            NOA18.Visible = True
            txtAllowanceReceived18.Visible = True
            txtEA18.Visible = True
            txtTA18.Visible = True
            MI18.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(17) = False Then
                EnableDisableControl(txtAllowanceReceived18, "Enabled")
                EnableDisableControl(txtEA18, "Enabled")
                EnableDisableControl(txtTA18, "Enabled")
            End If
            MI18.Location = New Point(MI18.Location.X, SNO18.Location.Y)
        End If
        If (Counter + 1 >= 19) Then
            CheckBox19.Visible = True
            SNO19.Visible = True
            NOA19.Visible = True
            txtAllowanceReceived19.Visible = True
            txtEA19.Visible = True
            txtTA19.Visible = True
            MI19.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(18) = False Then
                EnableDisableControl(txtAllowanceReceived19, "Enabled")
                EnableDisableControl(txtEA19, "Enabled")
                EnableDisableControl(txtTA19, "Enabled")
            End If
            MI19.Location = New Point(MI19.Location.X, SNO19.Location.Y)
        End If
        If (Counter + 1 >= 20) Then
            CheckBox20.Visible = True
            SNO20.Visible = True
            NOA20.Visible = True
            txtAllowanceReceived20.Visible = True
            txtEA20.Visible = True
            txtTA20.Visible = True
            MI20.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(19) = False Then
                EnableDisableControl(txtAllowanceReceived20, "Enabled")
                EnableDisableControl(txtEA20, "Enabled")
                EnableDisableControl(txtTA20, "Enabled")
            End If
            MI20.Location = New Point(MI20.Location.X, SNO20.Location.Y)
        End If
        If (Counter + 1 >= 21) Then
            CheckBox21.Visible = True
            SNO21.Visible = True
            NOA21.Visible = True
            txtAllowanceReceived21.Visible = True
            txtEA21.Visible = True
            txtTA21.Visible = True
            MI21.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(20) = False Then
                EnableDisableControl(txtAllowanceReceived21, "Enabled")
                EnableDisableControl(txtEA21, "Enabled")
                EnableDisableControl(txtTA21, "Enabled")
            End If
            MI21.Location = New Point(MI21.Location.X, SNO21.Location.Y)
        End If
        If (Counter + 1 >= 22) Then
            CheckBox22.Visible = True
            SNO22.Visible = True
            NOA22.Visible = True
            txtAllowanceReceived22.Visible = True
            txtEA22.Visible = True
            txtTA22.Visible = True
            MI22.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(21) = False Then
                EnableDisableControl(txtAllowanceReceived22, "Enabled")
                EnableDisableControl(txtEA22, "Enabled")
                EnableDisableControl(txtTA22, "Enabled")
            End If
            MI22.Location = New Point(MI22.Location.X, SNO22.Location.Y)
        End If
        If (Counter + 1 >= 23) Then
            CheckBox23.Visible = True
            SNO23.Visible = True
            NOA23.Visible = True
            txtAllowanceReceived23.Visible = True
            txtEA23.Visible = True
            txtTA23.Visible = True
            MI23.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(22) = False Then
                EnableDisableControl(txtAllowanceReceived23, "Enabled")
                EnableDisableControl(txtEA23, "Enabled")
                EnableDisableControl(txtTA23, "Enabled")
            End If
            MI23.Location = New Point(MI23.Location.X, SNO23.Location.Y)
        End If
        If (Counter + 1 >= 24) Then
            CheckBox24.Visible = True
            SNO24.Visible = True
            NOA24.Visible = True
            txtAllowanceReceived24.Visible = True
            txtEA24.Visible = True
            txtTA24.Visible = True
            MI24.Visible = True
            If OtherTaxableAllowanceDetails.MonthlyIsAllowanceComputed(23) = False Then
                EnableDisableControl(txtAllowanceReceived24, "Enabled")
                EnableDisableControl(txtEA24, "Enabled")
                EnableDisableControl(txtTA24, "Enabled")
            End If
            MI24.Location = New Point(MI24.Location.X, SNO24.Location.Y)
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all 24 MI buttons. The row is identified from the sender's name, and the
    ''' sender's Tag is passed on to the detail form.
    ''' </summary>
    Private Sub MI1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MI1.Click, MI2.Click, MI3.Click, MI4.Click, MI5.Click, _
             MI6.Click, MI7.Click, MI8.Click, MI9.Click, MI10.Click, MI11.Click, MI12.Click, MI13.Click, MI14.Click, MI15.Click, _
             MI16.Click, MI17.Click, MI18.Click, MI19.Click, MI20.Click, MI21.Click, MI22.Click, MI23.Click, MI24.Click
        ' Uses late-bound access to the sender's name. For example, MI7 gives "NOA7", the name box
        ' of the same row.
        Dim SearchControl As String = "NOA" & sender.name.Replace("MI", "")
        ' Searches only Panel2's direct children (searchAllChildren is False), so the name box
        ' must sit directly in Panel2.
        Dim MySearchContain As Object = Panel2.Controls.Find(SearchControl, False)
        Dim MyControl As Control = Nothing
        ' Holds the 1-based row number parsed from each name box during the validation pass.
        Dim slNo As Integer = 0


        ' If no control or more than one control matches, MyControl stays Nothing. The TypeOf test
        ' below then fails and the click does nothing.
        If MySearchContain.Length = 1 Then
            MyControl = DirectCast(MySearchContain(0), Control)
        End If

        ' Only a RadTextBox name box continues. Any other control type ends the handler without
        ' action.
        If TypeOf (MyControl) Is RadTextBox Then
            Dim rtxt As RadTextBox = DirectCast(MyControl, RadTextBox)
            ' This is always true for a control found by an "NOA" name. It scopes the validation
            ' pass that follows.
            If rtxt.Name.Contains("NOA") Then
                ClearAllErrors()
                ' Every visible name box is tagged Mandatory and checked, not only the clicked
                ' row's box. A problem in any shown row can therefore block the detail form.
                ' Hidden rows are skipped.
                For Each ScontrolValidation As Control In Panel2.Controls
                    If ScontrolValidation.Visible Then
                        If ScontrolValidation.Name.Contains("NOA") Then
                            ScontrolValidation.Tag = "Mandatory"
                            ' The row number is parsed from the name; for example, NOA12 gives 12
                            ' and uses ErrProv(11). Names therefore must be NOA followed by a row
                            ' number within the range of ErrProv.
                            slNo = CInt(ScontrolValidation.Name.Replace("NOA", ""))

                            SetControlerror(ScontrolValidation, ErrProv(slNo - 1), False)
                            ' Setting BlinkRate to Nothing makes it 0, so the error icon stays on
                            ' without blinking.
                            ErrProv(slNo - 1).BlinkRate = Nothing
                        End If
                    End If
                Next

            End If
            ' Leaves the handler when ErrorFlag reports an error on the row providers in ErrProv.
            ' The next line does the same check for CompErrProv.
            If ErrorFlag(ErrProv) Then Exit Sub
            If ErrorFlag(CompErrProv) Then Exit Sub
            ' The name is trimmed first, so a name made only of spaces counts as blank. A blank
            ' name returns focus to the name box instead of opening the detail form.
            If MyControl.Text.Trim <> "" Then
                ' The query's WHERE 1=2 matches no rows, so it supplies only the column layout.
                ' The AllowanceOtherTaxable table is handed to SaveDT before the detail form
                ' opens.
                SaveDT(OtherTaxableAllowanceDetails.DSOtherTaxableAllow.Tables("AllowanceOtherTaxable"), "SELECT * FROM AllowanceOtherTaxable WHERE 1=2", "")
                ' The row's allowance name goes both to the constructor and to AllowanceName, and
                ' the MI button's Tag goes to the constructor.
                Dim AddOtherTaxableAllowance As New frmOtherTaxableInfoAllowance(MyControl.Text, sender.Tag)
                AddOtherTaxableAllowance.MaximizeBox = False
                AddOtherTaxableAllowance.AllowanceName = MyControl.Text
                ' ShowDialog blocks until the detail form closes. The form is disposed explicitly
                ' because a modal form is hidden, not disposed, when it closes.
                AddOtherTaxableAllowance.ShowDialog()
                AddOtherTaxableAllowance.Dispose()
                ' Reruns the form's Load handler with this click's sender and arguments, so the
                ' rows are reloaded after the detail form closes.
                Call frmOtherTaxableAllowance_Load(sender, e)
            Else
                ' Only reached when validation passed but this row's trimmed name is empty.
                MyControl.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets Counter to the zero-based index of the last non-empty name box. It scans rows 1 to 24,
    ''' so later matches overwrite earlier ones. Gaps do not matter: with NOA1 and NOA5 filled,
    ''' Counter becomes 4 and rows 1 to 5 are shown. If all 24 boxes are empty, Counter keeps its
    ''' previous value.
    ''' </summary>
    Public Sub NumberOfPanelsLoader()
        ' Compares to "" without trimming, so a box holding only spaces counts as filled.
        If NOA1.Text <> "" Then
            Counter = 0
        End If
        If NOA2.Text <> "" Then
            Counter = 1
        End If
        If NOA3.Text <> "" Then
            Counter = 2
        End If
        If NOA4.Text <> "" Then
            Counter = 3
        End If
        If NOA5.Text <> "" Then
            Counter = 4
        End If
        If NOA6.Text <> "" Then
            Counter = 5
        End If
        If NOA7.Text <> "" Then
            Counter = 6
        End If
        If NOA8.Text <> "" Then
            Counter = 7
        End If
        If NOA9.Text <> "" Then
            Counter = 8
        End If
        If NOA10.Text <> "" Then
            Counter = 9
        End If
        If NOA11.Text <> "" Then
            Counter = 10
        End If
        If NOA12.Text <> "" Then
            Counter = 11
        End If
        If NOA13.Text <> "" Then
            Counter = 12
        End If
        If NOA14.Text <> "" Then
            Counter = 13
        End If
        If NOA15.Text <> "" Then
            Counter = 14
        End If
        If NOA16.Text <> "" Then
            Counter = 15
        End If
        If NOA17.Text <> "" Then
            Counter = 16
        End If
        If NOA18.Text <> "" Then
            Counter = 17
        End If
        If NOA19.Text <> "" Then
            Counter = 18
        End If
        If NOA20.Text <> "" Then
            Counter = 19
        End If
        If NOA21.Text <> "" Then
            Counter = 20
        End If
        If NOA22.Text <> "" Then
            Counter = 21
        End If
        If NOA23.Text <> "" Then
            Counter = 22
        End If
        If NOA24.Text <> "" Then
            Counter = 23
        End If
        ' Shows the rows that Counter now covers. Any rows already visible beyond that are left as
        ' they are.
        AddNewLinerFunc()
    End Sub


#End Region

#Region "Button Events"
    ''' <summary>
    ''' Each click adds one row: Counter goes from n to n+1 and row n+2 appears, for example from 3
    ''' shown rows to 4. There is no upper check here. Once Counter reaches 23, further clicks still
    ''' raise it, but AddNewLinerFunc has no row beyond 24 to show.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
        Counter += 1

        AddNewLinerFunc()
        Exit Sub
    End Sub

#End Region

End Class
