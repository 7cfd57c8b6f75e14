' Shows the rows of the movable-asset grid and opens the detail window for one row.
' AddNewLinerFunc reveals rows 1 to Counter + 1 in Panel2, uses
' UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed to decide which salary boxes it
' enables, grows the panel and moves the totals. MI1_Click serves every row button: it checks the
' visible rows' name boxes through ErrProv and CompErrProv, saves the PerquisiteUseOfMovableAsset
' table, shows frmUseOfMovableAssetInfoPerquisite modally, then re-runs
' frmEducationPerquisite_Load. Rows must be shown first, because the check covers only visible
' controls. Option Compare Text makes = and <> on strings ignore case.
Option Compare Text
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLDataManager
Imports Telerik.WinControls
Imports GenerateSelectionQuary
Imports System.Data.SqlClient
Imports Telerik.WinControls.Data
Imports System.Windows.Forms

Imports Telerik.WinControls.Themes
Partial Public Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Makes rows 1 through Counter + 1 visible, capped at 24. The blocks are cumulative, not
    ''' exclusive, so Counter = 4 shows rows 1 to 5 and runs the setup for each of them. Nothing
    ''' here hides rows beyond that count.
    ''' </summary>
    Sub AddNewLinerFunc()
        ' CheckBoxMain is unchecked on every call, whatever Counter is, and before any row is
        ' touched.
        CheckBoxMain.Checked = False
        ' Counter = 0 shows only row 1. A negative Counter fails every test, so no row is shown or
        ' enabled and the panel keeps its current size. Counter = 30 runs all 24 blocks and then
        ' stops.
        If Counter + 1 >= 1 Then
            ' A row is nine controls sharing the suffix n: CheckBox, SNO, NOP, ddFacilityProvided,
            ' txtSalary, txtAmoRec, txtTP, MI and txtRentPaid. All nine are made visible together,
            ' so none of a row's controls shows on its own.
            CheckBox1.Visible = True
            SNO1.Visible = True
            NOP1.Visible = True
            ddFacilityProvided1.Visible = True
            txtSalary1.Visible = True
            txtAmoRec1.Visible = True
            txtTP1.Visible = True
            MI1.Visible = True
            txtRentPaid1.Visible = True
            ' MonthlyIsPerquisiteComputed is zero-based, so row 1 reads index 0. When it is True
            ' the salary box is not enabled here and keeps whatever state it already had.
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(0) Then
                EnableDisableControl(txtSalary1, "Enabled")
            End If

            ' DropDownEnableDisable takes the 1-based row number, while the array above takes the
            ' 0-based slot. When editing a block, keep both in step.
            DropDownEnableDisable(1)
            ' Rows 1 to 12 each make the panel 27 pixels taller, so row 5 gives 5 × 27 = 135. The
            ' total fields are then placed from the new height.
            Panel2.Size = New System.Drawing.Point(1136, 27)
            ' TotalFieldLocation runs once for each revealed row up to row 13. With Counter = 4 it
            ' runs five times, and the call for row 5 (height 135) decides the final position.
            TotalFieldLocation(Panel2.Height)
        End If
        ' Each block from here to row 24 repeats row 1's steps with its own controls, array index
        ' n − 1 and row number n. A change to one row's setup has to be copied to every block.
        If Counter + 1 >= 2 Then
            CheckBox2.Visible = True
            SNO2.Visible = True
            NOP2.Visible = True
            ddFacilityProvided2.Visible = True
            txtSalary2.Visible = True
            txtAmoRec2.Visible = True
            txtTP2.Visible = True
            MI2.Visible = True
            txtRentPaid2.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(1) Then
                EnableDisableControl(txtSalary2, "Enabled")
            End If
            DropDownEnableDisable(2)
            Panel2.Size = New System.Drawing.Point(1136, 54)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 3 Then
            CheckBox3.Visible = True
            SNO3.Visible = True
            NOP3.Visible = True
            ddFacilityProvided3.Visible = True
            txtSalary3.Visible = True
            txtAmoRec3.Visible = True
            txtTP3.Visible = True
            MI3.Visible = True
            txtRentPaid3.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(2) Then
                EnableDisableControl(txtSalary3, "Enabled")
            End If
            DropDownEnableDisable(3)
            Panel2.Size = New System.Drawing.Point(1136, 81)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 4 Then
            CheckBox4.Visible = True
            SNO4.Visible = True
            NOP4.Visible = True
            ddFacilityProvided4.Visible = True
            txtSalary4.Visible = True
            txtAmoRec4.Visible = True
            txtTP4.Visible = True
            MI4.Visible = True
            txtRentPaid4.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(3) Then
                EnableDisableControl(txtSalary4, "Enabled")
            End If
            DropDownEnableDisable(4)
            Panel2.Size = New System.Drawing.Point(1136, 108)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 5 Then
            CheckBox5.Visible = True
            SNO5.Visible = True
            NOP5.Visible = True
            ddFacilityProvided5.Visible = True
            txtSalary5.Visible = True
            txtAmoRec5.Visible = True
            txtTP5.Visible = True
            MI5.Visible = True
            txtRentPaid5.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(4) Then
                EnableDisableControl(txtSalary5, "Enabled")
            End If
            DropDownEnableDisable(5)
            Panel2.Size = New System.Drawing.Point(1136, 135)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 6 Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            NOP6.Visible = True
            ddFacilityProvided6.Visible = True
            txtSalary6.Visible = True
            txtAmoRec6.Visible = True
            txtTP6.Visible = True
            MI6.Visible = True
            txtRentPaid6.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(5) Then
                EnableDisableControl(txtSalary6, "Enabled")
            End If
            DropDownEnableDisable(6)
            Panel2.Size = New System.Drawing.Point(1136, 162)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 7 Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            NOP7.Visible = True
            ddFacilityProvided7.Visible = True
            txtSalary7.Visible = True
            txtAmoRec7.Visible = True
            txtTP7.Visible = True
            MI7.Visible = True
            txtRentPaid7.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(6) Then
                EnableDisableControl(txtSalary7, "Enabled")
            End If
            DropDownEnableDisable(7)
            Panel2.Size = New System.Drawing.Point(1136, 189)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 8 Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            NOP8.Visible = True
            ddFacilityProvided8.Visible = True
            txtSalary8.Visible = True
            txtAmoRec8.Visible = True
            txtTP8.Visible = True
            MI8.Visible = True
            txtRentPaid8.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(7) Then
                EnableDisableControl(txtSalary8, "Enabled")
            End If
            DropDownEnableDisable(8)
            Panel2.Size = New System.Drawing.Point(1136, 216)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 9 Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            NOP9.Visible = True
            ddFacilityProvided9.Visible = True
            txtSalary9.Visible = True
            txtAmoRec9.Visible = True
            txtTP9.Visible = True
            MI9.Visible = True
            txtRentPaid9.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(8) Then
                EnableDisableControl(txtSalary9, "Enabled")
            End If
            DropDownEnableDisable(9)
            Panel2.Size = New System.Drawing.Point(1136, 243)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 10 Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            NOP10.Visible = True
            ddFacilityProvided10.Visible = True
            txtSalary10.Visible = True
            txtAmoRec10.Visible = True
            txtTP10.Visible = True
            MI10.Visible = True
            txtRentPaid10.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(9) Then
                EnableDisableControl(txtSalary10, "Enabled")
            End If
            DropDownEnableDisable(10)
            Panel2.Size = New System.Drawing.Point(1136, 270)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 11 Then
            CheckBox11.Visible = True
            SNO11.Visible = True
            NOP11.Visible = True
            ddFacilityProvided11.Visible = True
            txtSalary11.Visible = True
            txtAmoRec11.Visible = True
            txtTP11.Visible = True
            MI11.Visible = True
            txtRentPaid11.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(10) Then
                EnableDisableControl(txtSalary11, "Enabled")
            End If
            DropDownEnableDisable(11)
            Panel2.Size = New System.Drawing.Point(1136, 297)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 12 Then
            ' Unlike rows 1 to 11, row 12 sets the height before making its controls visible. The
            ' totals still follow the resize, because TotalFieldLocation comes last in the block.
            Panel2.Size = New System.Drawing.Point(1136, 324)

            CheckBox12.Visible = True
            SNO12.Visible = True
            NOP12.Visible = True
            ddFacilityProvided12.Visible = True
            txtSalary12.Visible = True
            txtAmoRec12.Visible = True
            txtTP12.Visible = True
            MI12.Visible = True
            txtRentPaid12.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(11) Then
                EnableDisableControl(txtSalary12, "Enabled")
            End If
            DropDownEnableDisable(12)
            TotalFieldLocation(Panel2.Height)
        End If
        ' From row 13 on, the panel keeps the 324 height set for row 12.
        If Counter + 1 >= 13 Then
            CheckBox13.Visible = True
            SNO13.Visible = True
            NOP13.Visible = True
            ddFacilityProvided13.Visible = True
            txtSalary13.Visible = True
            txtAmoRec13.Visible = True
            txtTP13.Visible = True
            MI13.Visible = True
            txtRentPaid13.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(12) Then
                EnableDisableControl(txtSalary13, "Enabled")
            End If
            DropDownEnableDisable(13)

            ' This is called with the unchanged 324 height, so row 13 leaves the totals where row
            ' 12 put them.
            TotalFieldLocation(Panel2.Height)
        End If
        ' Rows 14 to 24 call neither Panel2.Size nor TotalFieldLocation. However many of these
        ' rows appear, the panel and the totals stay as row 13 left them.
        If Counter + 1 >= 14 Then
            CheckBox14.Visible = True
            SNO14.Visible = True
            NOP14.Visible = True
            ddFacilityProvided14.Visible = True
            txtSalary14.Visible = True
            txtAmoRec14.Visible = True
            txtTP14.Visible = True
            MI14.Visible = True
            txtRentPaid14.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(13) Then
                EnableDisableControl(txtSalary14, "Enabled")
            End If
            DropDownEnableDisable(14)
            ' From row 14 on, the row button is moved to the serial number's Y position so it
            ' lines up with its own row.
            MI14.Location = New Point(MI14.Location.X, SNO14.Location.Y)
        End If
        If Counter + 1 >= 15 Then
            CheckBox15.Visible = True
            SNO15.Visible = True
            NOP15.Visible = True
            ddFacilityProvided15.Visible = True
            txtSalary15.Visible = True
            txtAmoRec15.Visible = True
            txtTP15.Visible = True
            MI15.Visible = True
            txtRentPaid15.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(14) Then
                EnableDisableControl(txtSalary15, "Enabled")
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
            txtAmoRec16.Visible = True
            txtTP16.Visible = True
            MI16.Visible = True
            txtRentPaid16.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(15) Then
                EnableDisableControl(txtSalary16, "Enabled")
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
            txtAmoRec17.Visible = True
            txtTP17.Visible = True
            MI17.Visible = True
            txtRentPaid17.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(16) Then
                EnableDisableControl(txtSalary17, "Enabled")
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
            txtAmoRec18.Visible = True
            txtTP18.Visible = True
            MI18.Visible = True
            txtRentPaid18.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(17) Then
                EnableDisableControl(txtSalary18, "Enabled")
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
            txtAmoRec19.Visible = True
            txtTP19.Visible = True
            MI19.Visible = True
            txtRentPaid19.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(18) Then
                EnableDisableControl(txtSalary19, "Enabled")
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
            txtAmoRec20.Visible = True
            txtTP20.Visible = True
            MI20.Visible = True
            txtRentPaid20.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(19) Then
                EnableDisableControl(txtSalary20, "Enabled")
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
            txtAmoRec21.Visible = True
            txtTP21.Visible = True
            MI21.Visible = True
            txtRentPaid21.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(20) Then
                EnableDisableControl(txtSalary21, "Enabled")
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
            txtAmoRec22.Visible = True
            txtTP22.Visible = True
            MI22.Visible = True
            txtRentPaid22.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(21) Then
                EnableDisableControl(txtSalary22, "Enabled")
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
            txtAmoRec23.Visible = True
            txtTP23.Visible = True
            MI23.Visible = True
            txtRentPaid23.Visible = True
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(22) Then
                EnableDisableControl(txtSalary23, "Enabled")
            End If
            DropDownEnableDisable(23)
            MI23.Location = New Point(MI23.Location.X, SNO23.Location.Y)
        End If
        ' Row 24 is the last block. Any Counter of 23 or more ends with the same 24 rows shown.
        If Counter + 1 >= 24 Then
            CheckBox24.Visible = True
            SNO24.Visible = True
            NOP24.Visible = True
            ddFacilityProvided24.Visible = True
            txtSalary24.Visible = True
            txtAmoRec24.Visible = True
            txtTP24.Visible = True
            MI24.Visible = True
            txtRentPaid24.Visible = True


            ' Index 23 is read here, so MonthlyIsPerquisiteComputed needs at least 24 entries
            ' whenever Counter can reach 23.
            If Not UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(23) Then
                EnableDisableControl(txtSalary24, "Enabled")
            End If

            DropDownEnableDisable(24)
            MI24.Location = New Point(MI24.Location.X, SNO24.Location.Y)
        End If
    End Sub

    ''' <summary>
    ''' Shared click handler for all 24 row buttons. The row number comes from the button name with
    ''' "MI" removed, so MI7 works on NOP7, ddFacilityProvided7 and txtSalary7. Those must be direct
    ''' children of Panel2, because Find is called with searchAllChildren False.
    ''' </summary>
    Private Sub MI1_Click(sender As Object, e As EventArgs) Handles MI12.Click, MI11.Click, MI10.Click, MI9.Click, MI8.Click, MI7.Click, MI6.Click, MI3.Click,
      MI5.Click, MI2.Click, MI4.Click, MI1.Click, MI24.Click, MI23.Click, MI22.Click, MI21.Click,
      MI13.Click, MI16.Click, MI14.Click, MI20.Click, MI17.Click, MI19.Click, MI15.Click, MI18.Click
        ' During validation, SCnt receives the row number parsed from each NOP control's name and
        ' selects that row's entry in ErrProv.
        Dim SCnt As Integer
        Dim strconNOP As String
        ' sender is typed Object, so .name is resolved late, at run time. Replace removes every
        ' "MI" in the name, so MI14 gives "14" and the search key "NOP14".
        strconNOP = "NOP" & sender.name.Replace("MI", "")
        ' Find returns an array of matches. An empty array leaves nametextbox as Nothing below.
        Dim nopname = Panel2.Controls.Find(strconNOP, False)

        Dim strconddFacilityProvided As String
        strconddFacilityProvided = "ddFacilityProvided" & sender.name.Replace("MI", "")
        Dim ddFacilityProvided = Panel2.Controls.Find(strconddFacilityProvided, False)

        Dim LoopFlag As Integer = 0
        Dim nametextbox As Control = Nothing
        Dim nametextboxAc As Control = Nothing
        ' A result is used only when there is exactly one match. Zero matches or several matches
        ' leave the variable as Nothing.
        If nopname.Length = 1 Then nametextbox = nopname(0)
        Dim nametextboxdd As Control = Nothing
        If ddFacilityProvided.Length = 1 Then nametextboxdd = ddFacilityProvided(0)


        Dim strconNOAc As String = "txtSalary" & sender.name.Replace("MI", "")
        Dim ActualCostOfAsset = Panel2.Controls.Find(strconNOAc, False)
        ' txtSalary{n} must exist in Panel2 for a detail window to open, because its Text is read
        ' when the window is created.
        If ActualCostOfAsset.Length = 1 Then nametextboxAc = ActualCostOfAsset(0)
        Dim DDFP As Telerik.WinControls.UI.RadDropDownList = Nothing
        ' TypeOf on Nothing is False, so when NOP{n} is not found the click does nothing.
        If TypeOf (nametextbox) Is Telerik.WinControls.UI.RadTextBox Then
            Dim txt As Telerik.WinControls.UI.RadTextBox
            ' The TypeOf test just above guarantees this narrowing from Control to RadTextBox
            ' succeeds. It is written without a cast.
            txt = nametextbox
            If txt.Name.Contains("NOP") Then
                ' Errors from an earlier click are cleared first, so only the current state of the
                ' rows is checked.
                ClearAllErrors()
                ' Every visible row's name box is flagged Mandatory and checked, not just the
                ' clicked row's. A blank name in any shown row stops the detail window from
                ' opening.
                For Each C As Control In Panel2.Controls
                    ' Rows hidden beyond Counter + 1 are skipped, so their Tag and error state are
                    ' left as they were.
                    If C.Visible = True Then
                        If C.Name.Contains("NOP") Then
                            ' The Tag is overwritten with "Mandatory" on every click and never
                            ' reset here. After one click, every name box that was visible at the
                            ' time keeps that Tag.
                            C.Tag = "Mandatory"
                            ' Relies on every visible control whose name contains "NOP" being NOP
                            ' followed by its row number 1 to 24. ErrProv is zero-based, so row 3
                            ' uses ErrProv(2).
                            SCnt = C.Name.Replace("NOP", "")
                            ' Each row passes its own entry of ErrProv, so rows do not share a
                            ' provider.
                            SetControlerror(C, ErrProv(SCnt - 1), False)
                            ' A blink rate of zero keeps the error icon steady.
                            WinFormsStandIn.SetBlinkRate(ErrProv(SCnt - 1), 0)
                        End If
                    End If
                Next
            End If
            ' Leaves without saving or opening anything when ErrorFlag reports True for the row
            ' providers or for CompErrProv.
            If ErrorFlag(ErrProv) = True Then Exit Sub
            ' CompErrProv is consulted only when ErrProv reports no error. Either one reporting
            ' True ends the click.
            If ErrorFlag(CompErrProv) = True Then Exit Sub
            ' When ddFacilityProvided{n} is not found, DDFP stays Nothing and no message is shown.
            If TypeOf (nametextboxdd) Is Telerik.WinControls.UI.RadDropDownList Then
                DDFP = nametextboxdd
                ' The message does not end the handler; the SelectedIndex > 0 test below is what
                ' blocks an unselected type.
                If DDFP.Text = "Select" Then
                    ' sProdName supplies the message box title. Because of Option Compare Text,
                    ' the "Select" test above ignores case.
                    MsgBox("Please select property type first.", , sProdName)
                End If
            End If
            ' A detail window opens only when the name is non-blank and a type past index 0 is
            ' chosen; otherwise focus goes back to the name box. VB And evaluates both sides, so
            ' the row's dropdown must exist even when the name is blank.
            If nametextbox.Text.Trim <> "" And DDFP.SelectedIndex > 0 Then


                ' Pending rows in the table are saved before the modal window opens. The WHERE 1=2
                ' query returns no rows and only supplies the column layout for the save.
                SaveDT(UseOfMovableAssetPerquisiteDetails.DSUMAPerquisite.Tables("PerquisiteUseOfMovableAsset"), "SELECT * FROM PerquisiteUseOfMovableAsset WHERE 1=2", "")
                ' The cost passed to the detail window is read from the row's txtSalary box,
                ' converted through CheckNumericValue. The button's Tag is handed over as well.
                ' The same name, type index and cost are then set again through properties.
                Dim frmUseOfMovableAssetInfoPerquisite As New frmUseOfMovableAssetInfoPerquisite(nametextbox.Text, DDFP.SelectedIndex, CheckNumericValue(nametextboxAc.Text), sender.Tag)
                ' The detail window is shown without a maximize button.
                frmUseOfMovableAssetInfoPerquisite.MaximizeBox = False
                frmUseOfMovableAssetInfoPerquisite.PerquisiteName = nametextbox.Text
                frmUseOfMovableAssetInfoPerquisite.PropertyType = DDFP.SelectedIndex()
                frmUseOfMovableAssetInfoPerquisite.ActualCostOfAsset = CheckNumericValue(nametextboxAc.Text)

                ' ShowDialog blocks until the detail window closes. Only after that is the load
                ' handler re-run, so the form reloads with whatever the detail window stored.
                frmUseOfMovableAssetInfoPerquisite.ShowDialog()
                ' A form shown with ShowDialog is hidden, not disposed, when it closes. It is
                ' disposed here, before the reload.
                frmUseOfMovableAssetInfoPerquisite.Dispose()
                ' The clicked button and its click arguments are passed on as the load handler's
                ' sender and e.
                frmEducationPerquisite_Load(sender, e)

            Else
                ' One Else covers both a blank name and an unselected type. Focus therefore
                ' returns to the clicked row's name box even when the message above was about the
                ' type.
                nametextbox.Focus()
            End If
        End If
    End Sub

End Class
