' Shows, enables and opens the numbered rows of the domestic-servant perquisite grid. The grid is
' a fixed set of 24 pre-built control rows inside Panel2, not a data-bound list. The shared
' Counter field holds the zero-based index of the last row that should be visible.
' NumberOfPanelsLoader derives Counter from which name boxes hold text, and the add-row link
' raises it by one; both then call AddNewLinerFunc to reveal rows 1 through Counter + 1. Each
' row's MI control checks every visible name box, saves the perquisite table and opens a modal
' detail form for that row, then reloads the whole form through its Load handler.
Option Compare Text

Imports TelerikData.OrderedData
Imports TelerikData
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLDataManager
Imports QUAMEFEN.ModCommon
Imports Newtonsoft.Json

Partial Public Class frmDomesticServantPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "Control and Delete Button of Add New Row"
    ''' <summary>
    ''' Reveals rows cumulatively: each block compares its 1-based row number with Counter + 1, so
    ''' with Counter = 2 the blocks for rows 1, 2 and 3 run and the rest are skipped. It only ever
    ''' sets Visible to True, so rows above Counter + 1 keep whatever state they already had. A
    ''' Counter below 0 reveals nothing, and one above 23 reveals all 24 rows.
    ''' </summary>
    Sub AddNewLinerFunc()
        ' CheckBoxMain is unticked on every call, before any row is shown, even when no row ends
        ' up changing.
        CheckBoxMain.Checked = False
        If Counter + 1 >= 1 Then
            CheckBox1.Visible = True
            SNO1.Visible = True
            NOP1.Visible = True
            txtSalary1.Visible = True
            txtAmoRec1.Visible = True
            txtTP1.Visible = True
            MI1.Visible = True
            ' The three amount boxes are enabled only when the matching
            ' MonthlyIsPerquisiteComputed entry is False; row k always reads element k - 1. When
            ' the entry is True the boxes are left as they were, not disabled here.
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(0)) = False Then
                EnableDisableControl(txtSalary1, "Enabled")
                EnableDisableControl(txtAmoRec1, "Enabled")
                EnableDisableControl(txtTP1, "Enabled")
            End If
            ' Panel2 keeps width 739 and its height becomes 27 times the row number for rows 1 to
            ' 12, so row 1 gives 27 and row 5 gives 135. Because the blocks run in order, the last
            ' revealed row's size wins, and TotalFieldLocation receives the new height after each
            ' resize.
            Panel2.Size = New Point(739, 27)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 2 Then
            CheckBox2.Visible = True
            SNO2.Visible = True
            NOP2.Visible = True
            txtSalary2.Visible = True
            txtAmoRec2.Visible = True
            txtTP2.Visible = True
            MI2.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(1)) = False Then
                EnableDisableControl(txtSalary2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
                EnableDisableControl(txtTP2, "Enabled")
            End If
            Panel2.Size = New Point(739, 54)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 3 Then
            CheckBox3.Visible = True
            SNO3.Visible = True
            NOP3.Visible = True
            txtSalary3.Visible = True
            txtAmoRec3.Visible = True
            txtTP3.Visible = True
            MI3.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(2)) = False Then
                EnableDisableControl(txtSalary3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
                EnableDisableControl(txtTP3, "Enabled")
            End If
            Panel2.Size = New Point(739, 81)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 4 Then
            CheckBox4.Visible = True
            SNO4.Visible = True
            NOP4.Visible = True
            txtSalary4.Visible = True
            txtAmoRec4.Visible = True
            txtTP4.Visible = True
            MI4.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(3)) = False Then
                EnableDisableControl(txtSalary4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
                EnableDisableControl(txtTP4, "Enabled")
            End If
            Panel2.Size = New Point(739, 108)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 5 Then
            CheckBox5.Visible = True
            SNO5.Visible = True
            NOP5.Visible = True
            txtSalary5.Visible = True
            txtAmoRec5.Visible = True
            txtTP5.Visible = True
            MI5.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(4)) = False Then
                EnableDisableControl(txtSalary5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
                EnableDisableControl(txtTP5, "Enabled")
            End If
            Panel2.Size = New Point(739, 135)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 6 Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            NOP6.Visible = True
            txtSalary6.Visible = True
            txtAmoRec6.Visible = True
            txtTP6.Visible = True
            MI6.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(5)) = False Then
                EnableDisableControl(txtSalary6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
                EnableDisableControl(txtTP6, "Enabled")
            End If
            Panel2.Size = New Point(739, 162)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 7 Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            NOP7.Visible = True
            txtSalary7.Visible = True
            txtAmoRec7.Visible = True
            txtTP7.Visible = True
            MI7.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(6)) = False Then
                EnableDisableControl(txtSalary7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
                EnableDisableControl(txtTP7, "Enabled")
            End If
            Panel2.Size = New Point(739, 189)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 8 Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            NOP8.Visible = True
            txtSalary8.Visible = True
            txtAmoRec8.Visible = True
            txtTP8.Visible = True
            MI8.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(7)) = False Then
                EnableDisableControl(txtSalary8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
                EnableDisableControl(txtTP8, "Enabled")
            End If
            Panel2.Size = New Point(739, 216)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 9 Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            NOP9.Visible = True
            txtSalary9.Visible = True
            txtAmoRec9.Visible = True
            txtTP9.Visible = True
            MI9.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(8)) = False Then
                EnableDisableControl(txtSalary9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
                EnableDisableControl(txtTP9, "Enabled")
            End If
            Panel2.Size = New Point(739, 243)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 10 Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            NOP10.Visible = True
            txtSalary10.Visible = True
            txtAmoRec10.Visible = True
            txtTP10.Visible = True
            MI10.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(9)) = False Then
                EnableDisableControl(txtSalary10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
                EnableDisableControl(txtTP10, "Enabled")
            End If
            Panel2.Size = New Point(739, 270)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 11 Then
            CheckBox11.Visible = True
            SNO11.Visible = True
            NOP11.Visible = True
            txtSalary11.Visible = True
            txtAmoRec11.Visible = True
            txtTP11.Visible = True
            MI11.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(10)) = False Then
                EnableDisableControl(txtSalary11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
                EnableDisableControl(txtTP11, "Enabled")
            End If
            Panel2.Size = New Point(739, 297)
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 12 Then
            ' Row 12 sets its height of 324 before showing its controls, unlike the earlier rows;
            ' TotalFieldLocation is still called only after the controls are shown, so the result
            ' is the same.
            Panel2.Size = New Point(739, 324)
            CheckBox12.Visible = True
            SNO12.Visible = True
            NOP12.Visible = True
            txtSalary12.Visible = True
            txtAmoRec12.Visible = True
            txtTP12.Visible = True
            MI12.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(11)) = False Then
                EnableDisableControl(txtSalary12, "Enabled")
                EnableDisableControl(txtAmoRec12, "Enabled")
                EnableDisableControl(txtTP12, "Enabled")
            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 13 Then
            CheckBox13.Visible = True
            SNO13.Visible = True
            NOP13.Visible = True
            txtSalary13.Visible = True
            txtAmoRec13.Visible = True
            txtTP13.Visible = True
            MI13.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(12)) = False Then
                EnableDisableControl(txtSalary13, "Enabled")
                EnableDisableControl(txtAmoRec13, "Enabled")
                EnableDisableControl(txtTP13, "Enabled")
            End If
            ' Row 13 does not resize Panel2, so the height stays at 324 from row 12 and this call
            ' passes the same height again.
            TotalFieldLocation(Panel2.Height)
        End If
        If Counter + 1 >= 14 Then
            CheckBox14.Visible = True
            SNO14.Visible = True
            NOP14.Visible = True
            txtSalary14.Visible = True
            txtAmoRec14.Visible = True
            txtTP14.Visible = True
            MI14.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(13)) = False Then
                EnableDisableControl(txtSalary14, "Enabled")
                EnableDisableControl(txtAmoRec14, "Enabled")
                EnableDisableControl(txtTP14, "Enabled")
            End If
            ' From row 14 on, Panel2 keeps its 324 height and TotalFieldLocation is not called;
            ' the row's MI control is instead moved to the vertical position of its SNO control,
            ' keeping its own X.
            MI14.Location = New Point(MI14.Location.X, SNO14.Location.Y)
        End If
        If Counter + 1 >= 15 Then
            CheckBox15.Visible = True
            SNO15.Visible = True
            NOP15.Visible = True
            txtSalary15.Visible = True
            txtAmoRec15.Visible = True
            txtTP15.Visible = True
            MI15.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(14)) = False Then
                EnableDisableControl(txtSalary15, "Enabled")
                EnableDisableControl(txtAmoRec15, "Enabled")
                EnableDisableControl(txtTP15, "Enabled")
            End If
            MI15.Location = New Point(MI15.Location.X, SNO15.Location.Y)
        End If
        If Counter + 1 >= 16 Then
            CheckBox16.Visible = True
            SNO16.Visible = True
            NOP16.Visible = True
            txtSalary16.Visible = True
            txtAmoRec16.Visible = True
            txtTP16.Visible = True
            MI16.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(15)) = False Then
                EnableDisableControl(txtSalary16, "Enabled")
                EnableDisableControl(txtAmoRec16, "Enabled")
                EnableDisableControl(txtTP16, "Enabled")
            End If
            MI16.Location = New Point(MI16.Location.X, SNO16.Location.Y)
        End If
        If Counter + 1 >= 17 Then
            CheckBox17.Visible = True
            SNO17.Visible = True
            NOP17.Visible = True
            txtSalary17.Visible = True
            txtAmoRec17.Visible = True
            txtTP17.Visible = True
            MI17.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(16)) = False Then
                EnableDisableControl(txtSalary17, "Enabled")
                EnableDisableControl(txtAmoRec17, "Enabled")
                EnableDisableControl(txtTP17, "Enabled")
            End If
            MI17.Location = New Point(MI17.Location.X, SNO17.Location.Y)
        End If
        If Counter + 1 >= 18 Then
            CheckBox18.Visible = True
            SNO18.Visible = True
            NOP18.Visible = True
            txtSalary18.Visible = True
            txtAmoRec18.Visible = True
            txtTP18.Visible = True
            MI18.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(17)) = False Then
                EnableDisableControl(txtSalary18, "Enabled")
                EnableDisableControl(txtAmoRec18, "Enabled")
                EnableDisableControl(txtTP18, "Enabled")
            End If
            MI18.Location = New Point(MI18.Location.X, SNO18.Location.Y)
        End If
        If Counter + 1 >= 19 Then
            CheckBox19.Visible = True
            SNO19.Visible = True
            NOP19.Visible = True
            txtSalary19.Visible = True
            txtAmoRec19.Visible = True
            txtTP19.Visible = True
            MI19.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(18)) = False Then
                EnableDisableControl(txtSalary19, "Enabled")
                EnableDisableControl(txtAmoRec19, "Enabled")
                EnableDisableControl(txtTP19, "Enabled")
            End If
            MI19.Location = New Point(MI19.Location.X, SNO19.Location.Y)
        End If
        If Counter + 1 >= 20 Then
            CheckBox20.Visible = True
            SNO20.Visible = True
            NOP20.Visible = True
            txtSalary20.Visible = True
            txtAmoRec20.Visible = True
            txtTP20.Visible = True
            MI20.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(19)) = False Then
                EnableDisableControl(txtSalary20, "Enabled")
                EnableDisableControl(txtAmoRec20, "Enabled")
                EnableDisableControl(txtTP20, "Enabled")
            End If
            MI20.Location = New Point(MI20.Location.X, SNO20.Location.Y)
        End If
        If Counter + 1 >= 21 Then
            CheckBox21.Visible = True
            SNO21.Visible = True
            NOP21.Visible = True
            txtSalary21.Visible = True
            txtAmoRec21.Visible = True
            txtTP21.Visible = True
            MI21.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(20)) = False Then
                EnableDisableControl(txtSalary21, "Enabled")
                EnableDisableControl(txtAmoRec21, "Enabled")
                EnableDisableControl(txtTP21, "Enabled")
            End If
            MI21.Location = New Point(MI21.Location.X, SNO21.Location.Y)
        End If
        If Counter + 1 >= 22 Then
            CheckBox22.Visible = True
            SNO22.Visible = True
            NOP22.Visible = True
            txtSalary22.Visible = True
            txtAmoRec22.Visible = True
            txtTP22.Visible = True
            MI22.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(21)) = False Then
                EnableDisableControl(txtSalary22, "Enabled")
                EnableDisableControl(txtAmoRec22, "Enabled")
                EnableDisableControl(txtTP22, "Enabled")
            End If
            MI22.Location = New Point(MI22.Location.X, SNO22.Location.Y)
        End If
        If Counter + 1 >= 23 Then
            CheckBox23.Visible = True
            SNO23.Visible = True
            NOP23.Visible = True
            txtSalary23.Visible = True
            txtAmoRec23.Visible = True
            txtTP23.Visible = True
            MI23.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(22)) = False Then
                EnableDisableControl(txtSalary23, "Enabled")
                EnableDisableControl(txtAmoRec23, "Enabled")
                EnableDisableControl(txtTP23, "Enabled")
            End If
            MI23.Location = New Point(MI23.Location.X, SNO23.Location.Y)
        End If
        If Counter + 1 >= 24 Then
            CheckBox24.Visible = True
            SNO24.Visible = True
            NOP24.Visible = True
            txtSalary24.Visible = True
            txtAmoRec24.Visible = True
            txtTP24.Visible = True
            MI24.Visible = True
            If (DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(23)) = False Then
                EnableDisableControl(txtSalary24, "Enabled")
                EnableDisableControl(txtAmoRec24, "Enabled")
                EnableDisableControl(txtTP24, "Enabled")
            End If
            MI24.Location = New Point(MI24.Location.X, SNO24.Location.Y)
        End If

    End Sub
    ''' <summary>
    ''' One handler serves all 24 MI controls: it finds the clicked row's NOP name box, validates
    ''' every visible name box, and only then saves and opens the detail form for that row.
    ''' </summary>
    Private Sub MI1_Click(sender As Object, e As EventArgs) Handles MI24.Click, MI23.Click, MI22.Click, MI21.Click, MI20.Click, MI19.Click, MI18.Click, MI17.Click, MI16.Click, MI15.Click, MI14.Click, MI13.Click, MI12.Click, MI11.Click, MI10.Click, MI9.Click, MI8.Click, MI7.Click, MI6.Click, MI5.Click, MI4.Click, MI3.Click, MI2.Click, MI1.Click
        ' The row number is taken from the sender's own name, so MI7 maps to NOP7; sender is typed
        ' Object, so Name is resolved late-bound at run time.
        Dim MIName As String = "NOP" & sender.name.Replace("MI", "")

        ' Find with False searches only Panel2's direct children and returns an array, which is
        ' empty when no control has that name.
        Dim CurrentControl As Object = Panel2.Controls.Find(MIName, False)
        Dim RET As Control = Nothing
        Dim j As Integer = 0
        ' Returns Array list of control but we need one control if length is zero then just return nothing
        If CurrentControl.Length = 1 Then
            ' Getting control object from array list
            RET = CurrentControl(0)
        End If
        ' A click that matches no control, several controls, or a control that is not a RadTextBox
        ' falls through the checks below and does nothing.
        Dim txtLastEntered As Telerik.WinControls.UI.RadTextBox
        'Check if control is RadTextBox or not
        If TypeOf RET Is Telerik.WinControls.UI.RadTextBox Then
            txtLastEntered = RET

            If txtLastEntered.Name.Contains("NOP") Then
                ' Existing errors are cleared first, so ErrorFlag below sees only what this pass
                ' records.
                ClearAllErrors()
                ' Every visible name box is marked Mandatory and validated, not just the clicked
                ' row's. An empty name in any shown row therefore blocks the detail form for every
                ' row.
                For Each ctrl As Control In Panel2.Controls
                    If ctrl.Visible = True Then
                        If ctrl.Name.Contains("NOP") Then
                            ctrl.Tag = "Mandatory"
                            ' The row number is parsed from the control name after removing NOP;
                            ' for example NOP3 gives j = 3 and selects ErrProv(2). This needs
                            ' every visible control whose name contains NOP to be named NOP plus
                            ' its row number 1 to 24, or CInt throws.
                            j = CInt(ctrl.Name.Replace("NOP", ""))
                            Dim c As Telerik.WinControls.UI.RadTextBox = ctrl
                            SetControlerror(c, ErrProv(j - 1), False)
                            WinFormsStandIn.SetBlinkRate(ErrProv(j - 1), 0)
                        End If
                    End If
                Next
            End If

            'If flag is true then exit 
            If ErrorFlag(ErrProv) = True Then
                Exit Sub
            End If
            ' Errors recorded on CompErrProv also stop the click, so both providers must be clear
            ' before anything is saved.
            If ErrorFlag(CompErrProv) = True Then
                Exit Sub
            End If
            ' A blank or whitespace-only name skips the save and the dialog and puts focus in that
            ' name box instead.
            If RET.Text.Trim <> "" Then
                'SaveDT: Multiple records save in table
                SaveDT(DomesticServantPerquisiteDetails.DSDomesticSevantPerquisite.Tables("PerquisiteDomesticServant"), "SELECT * FROM PerquisiteDomesticServant WHERE 1=2", "")
                ' The detail form receives the row's name text and the clicked MI control's Tag,
                ' and PerquisiteName is then set to the same name text.
                Dim frmPerInfo As New frmDomesticServantInfoPerquisite(RET.Text, sender.Tag)
                frmPerInfo.MaximizeBox = False
                frmPerInfo.PerquisiteName = RET.Text
                ' ShowDialog blocks until the detail form closes, so the dispose and reload below
                ' run only after the user is done with it.
                frmPerInfo.ShowDialog()
                frmPerInfo.Dispose()
                ' The form's own Load handler is rerun with the click's sender and e, rebuilding
                ' this form once the detail form has closed.
                frmDomesticServantPerquisite_Load(sender, e)
            Else
                RET.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets Counter to the zero-based index of the highest-numbered name box that holds text, then
    ''' reveals rows up to it. The tests run from NOP1 to NOP24 and each later match overwrites the
    ''' earlier one, so gaps do not matter. With text only in NOP1 and NOP5, Counter ends at 4 and
    ''' rows 1 to 5 are shown, including empty rows 2 to 4. When every box is empty, Counter is not
    ''' assigned and keeps its previous value.
    ''' </summary>
    Sub NumberOfPanelsLoader()
        ' Only an exactly empty Text counts as empty here; a box holding only spaces still counts
        ' as filled.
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
        If NOP24.Text <> "" Then
            Counter = 23
        End If

        ' AddNewLinerFunc then shows rows 1 to Counter + 1 from the value just computed.
        Call AddNewLinerFunc()
    End Sub
    ''' <summary>
    ''' Each link click raises Counter by one and reveals one more row. Nothing caps Counter here,
    ''' so after row 24 is shown further clicks keep increasing it while AddNewLinerFunc has no more
    ''' rows to show.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
        Counter = Counter + 1
        Call AddNewLinerFunc()
    End Sub
#End Region
End Class
