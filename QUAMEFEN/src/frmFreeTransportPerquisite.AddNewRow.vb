' Reveals rows of up to 24 perquisite entries on the free-transport form, and opens a detail
' dialog for one row. Each row is a fixed set of controls that share a row number N. Row N reads
' entry N - 1 of FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed and pairs its NOP box
' with ErrProv(N - 1). AddNewLinerFunc shows every row up to the current Counter. The MI click
' handler turns the clicked button's name into the matching NOP name, marks every visible NOP box
' mandatory and stops if errors are flagged. Otherwise it saves the shared PerquisiteFreeTransport
' table, shows the detail dialog modally and reruns the form's load handler.
Option Compare Text

Imports DataAccessLayer
Imports TelerikData
Imports Telerik.WinControls.UI
Imports Telerik.WinControls

Partial Public Class frmFreeTransportPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Add new liner on Selection 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddNewLinerFunc()
        'Function add the Row in the panal 
        CheckBoxMain.Checked = False

        ' Each of the 24 blocks below tests Not Counter + 1 < N, which means Counter >= N - 1, so
        ' Counter works as the zero-based index of the last row to show. With Counter = 2, rows 1
        ' to 3 become visible and rows 4 onward are untouched. The blocks only ever set Visible to
        ' True, so rows shown earlier stay shown. A negative Counter shows no row.
        If Not Counter + 1 < 1 Then
            CheckBox1.Visible = True
            SNO1.Visible = True
            NOP1.Visible = True
            ChkIsRailAir1.Visible = True
            txtSalary1.Visible = True
            txtAmoRec1.Visible = True
            txtTP1.Visible = True
            MI1.Visible = True
            ' Row N reads entry N - 1. The inputs are enabled only while that entry is False. When
            ' it is True, nothing here changes their Enabled state, so they keep whatever state
            ' they already had.
            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False Then
                ' The three text boxes go through EnableDisableControl with the mode string
                ' Enabled. The ChkIsRailAir box has its Enabled property set directly.
                EnableDisableControl(txtSalary1, "Enabled")
                EnableDisableControl(txtAmoRec1, "Enabled")
                EnableDisableControl(txtTP1, "Enabled")
                ChkIsRailAir1.Enabled = True
            End If
            ' Panel2 grows by 27 per row, so row N gives a height of 27 × N. Every block up to
            ' Counter + 1 runs, so the final size comes from the last one: Counter = 4 ends at
            ' 135. TotalFieldLocation is called with the new height after each resize.
            Panel2.Size = New Point(863, 27)
            TotalFieldLocation(Panel2.Height)
        End If

        If Not Counter + 1 < 2 Then
            CheckBox2.Visible = True
            SNO2.Visible = True
            NOP2.Visible = True
            ChkIsRailAir2.Visible = True
            txtSalary2.Visible = True
            txtAmoRec2.Visible = True
            txtTP2.Visible = True
            MI2.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False Then
                EnableDisableControl(txtSalary2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
                EnableDisableControl(txtTP2, "Enabled")
                ChkIsRailAir2.Enabled = True
            End If
            Panel2.Size = New Point(863, 54)
            TotalFieldLocation(Panel2.Height)
        End If
        If Not Counter + 1 < 3 Then
            CheckBox3.Visible = True
            SNO3.Visible = True
            NOP3.Visible = True
            ChkIsRailAir3.Visible = True
            txtSalary3.Visible = True
            txtAmoRec3.Visible = True
            txtTP3.Visible = True
            MI3.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False Then
                EnableDisableControl(txtSalary3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
                EnableDisableControl(txtTP3, "Enabled")
                ChkIsRailAir3.Enabled = True
            End If
            Panel2.Size = New Point(863, 81)
            TotalFieldLocation(Panel2.Height)
        End If
        If Not Counter + 1 < 4 Then
            CheckBox4.Visible = True
            SNO4.Visible = True
            NOP4.Visible = True
            ChkIsRailAir4.Visible = True
            txtSalary4.Visible = True
            txtAmoRec4.Visible = True
            txtTP4.Visible = True
            MI4.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False Then
                EnableDisableControl(txtSalary4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
                EnableDisableControl(txtTP4, "Enabled")
                ChkIsRailAir4.Enabled = True
            End If
            Panel2.Size = New Point(863, 108)
            TotalFieldLocation(Panel2.Height)
        End If
        If Not Counter + 1 < 5 Then
            CheckBox5.Visible = True
            SNO5.Visible = True
            NOP5.Visible = True
            ChkIsRailAir5.Visible = True
            txtSalary5.Visible = True
            txtAmoRec5.Visible = True
            txtTP5.Visible = True
            MI5.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False Then
                EnableDisableControl(txtSalary5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
                EnableDisableControl(txtTP5, "Enabled")
                ChkIsRailAir5.Enabled = True
            End If
            Panel2.Size = New Point(863, 135)
            TotalFieldLocation(Panel2.Height)
        End If
        If Not Counter + 1 < 6 Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            NOP6.Visible = True
            ChkIsRailAir6.Visible = True
            txtSalary6.Visible = True
            txtAmoRec6.Visible = True
            txtTP6.Visible = True
            MI6.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False Then
                EnableDisableControl(txtSalary6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
                EnableDisableControl(txtTP6, "Enabled")
                ChkIsRailAir6.Enabled = True
            End If
            Panel2.Size = New Point(863, 162)
            TotalFieldLocation(Panel2.Height)
        End If
        If Not Counter + 1 < 7 Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            NOP7.Visible = True
            ChkIsRailAir7.Visible = True
            txtSalary7.Visible = True
            txtAmoRec7.Visible = True
            txtTP7.Visible = True
            MI7.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False Then
                EnableDisableControl(txtSalary7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
                EnableDisableControl(txtTP7, "Enabled")
                ChkIsRailAir7.Enabled = True
            End If
            Panel2.Size = New Point(863, 189)
            TotalFieldLocation(Panel2.Height)
        End If
        If Not Counter + 1 < 8 Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            NOP8.Visible = True
            ChkIsRailAir8.Visible = True
            txtSalary8.Visible = True
            txtAmoRec8.Visible = True
            txtTP8.Visible = True
            MI8.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False Then
                EnableDisableControl(txtSalary8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
                EnableDisableControl(txtTP8, "Enabled")
                ChkIsRailAir8.Enabled = True
            End If
            Panel2.Size = New Point(863, 216)
            TotalFieldLocation(Panel2.Height)
        End If
        If Not Counter + 1 < 9 Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            NOP9.Visible = True
            ChkIsRailAir9.Visible = True
            txtSalary9.Visible = True
            txtAmoRec9.Visible = True
            txtTP9.Visible = True
            MI9.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False Then
                EnableDisableControl(txtSalary9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
                EnableDisableControl(txtTP9, "Enabled")
                ChkIsRailAir9.Enabled = True
            End If
            Panel2.Size = New Point(863, 243)
            TotalFieldLocation(Panel2.Height)
        End If
        If Not Counter + 1 < 10 Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            NOP10.Visible = True
            ChkIsRailAir10.Visible = True
            txtSalary10.Visible = True
            txtAmoRec10.Visible = True
            txtTP10.Visible = True
            MI10.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False Then
                EnableDisableControl(txtSalary10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
                EnableDisableControl(txtTP10, "Enabled")
                ChkIsRailAir10.Enabled = True
            End If
            Panel2.Size = New Point(863, 270)
            TotalFieldLocation(Panel2.Height)
        End If
        If Not Counter + 1 < 11 Then
            CheckBox11.Visible = True
            SNO11.Visible = True
            NOP11.Visible = True
            ChkIsRailAir11.Visible = True
            txtSalary11.Visible = True
            txtAmoRec11.Visible = True
            txtTP11.Visible = True
            MI11.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False Then
                EnableDisableControl(txtSalary11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
                EnableDisableControl(txtTP11, "Enabled")
                ChkIsRailAir11.Enabled = True
            End If
            Panel2.Size = New Point(863, 297)
            TotalFieldLocation(Panel2.Height)
        End If
        If Not Counter + 1 < 12 Then
            ' Row 12 sets the size before showing its controls rather than after, which gives the
            ' same result. 324 (12 × 27) is the largest height this method ever gives Panel2.
            Panel2.Size = New Point(863, 324)
            CheckBox12.Visible = True
            SNO12.Visible = True
            NOP12.Visible = True
            ChkIsRailAir12.Visible = True
            txtSalary12.Visible = True
            txtAmoRec12.Visible = True
            txtTP12.Visible = True
            MI12.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False Then
                EnableDisableControl(txtSalary12, "Enabled")
                EnableDisableControl(txtAmoRec12, "Enabled")
                EnableDisableControl(txtTP12, "Enabled")
                ChkIsRailAir12.Enabled = True
            End If
            TotalFieldLocation(Panel2.Height)
        End If
        If Not Counter + 1 < 13 Then
            CheckBox13.Visible = True
            SNO13.Visible = True
            NOP13.Visible = True
            ChkIsRailAir13.Visible = True
            txtSalary13.Visible = True
            txtAmoRec13.Visible = True
            txtTP13.Visible = True
            MI13.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False Then
                EnableDisableControl(txtSalary13, "Enabled")
                EnableDisableControl(txtAmoRec13, "Enabled")
                EnableDisableControl(txtTP13, "Enabled")
                ChkIsRailAir13.Enabled = True
            End If
            ' From row 13 on, Panel2 is not resized. Row 13 still calls TotalFieldLocation, but
            ' the height is left at 324 from row 12.
            TotalFieldLocation(Panel2.Height)
        End If
        If Not Counter + 1 < 14 Then
            CheckBox14.Visible = True
            SNO14.Visible = True
            NOP14.Visible = True
            ChkIsRailAir14.Visible = True
            txtSalary14.Visible = True
            txtAmoRec14.Visible = True
            txtTP14.Visible = True
            MI14.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False Then
                EnableDisableControl(txtSalary14, "Enabled")
                EnableDisableControl(txtAmoRec14, "Enabled")
                EnableDisableControl(txtTP14, "Enabled")
                ChkIsRailAir14.Enabled = True
            End If
            ' Rows 14 to 24 neither resize the panel nor call TotalFieldLocation. Instead, each
            ' row's MI button is moved vertically to line up with its SNO control and keeps its
            ' own X position.
            MI14.Location = New Point(MI14.Location.X, SNO14.Location.Y)
        End If
        If Not Counter + 1 < 15 Then
            CheckBox15.Visible = True
            SNO15.Visible = True
            NOP15.Visible = True
            ChkIsRailAir15.Visible = True
            txtSalary15.Visible = True
            txtAmoRec15.Visible = True
            txtTP15.Visible = True
            MI15.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False Then
                EnableDisableControl(txtSalary15, "Enabled")
                EnableDisableControl(txtAmoRec15, "Enabled")
                EnableDisableControl(txtTP15, "Enabled")
                ChkIsRailAir15.Enabled = True
            End If
            MI15.Location = New Point(MI15.Location.X, SNO15.Location.Y)
        End If
        If Not Counter + 1 < 16 Then
            CheckBox16.Visible = True
            SNO16.Visible = True
            NOP16.Visible = True
            ChkIsRailAir16.Visible = True
            txtSalary16.Visible = True
            txtAmoRec16.Visible = True
            txtTP16.Visible = True
            MI16.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False Then
                EnableDisableControl(txtSalary16, "Enabled")
                EnableDisableControl(txtAmoRec16, "Enabled")
                EnableDisableControl(txtTP16, "Enabled")
                ChkIsRailAir16.Enabled = True
            End If
            MI16.Location = New Point(MI16.Location.X, SNO16.Location.Y)
        End If
        If Not Counter + 1 < 17 Then
            CheckBox17.Visible = True
            SNO17.Visible = True
            NOP17.Visible = True
            ChkIsRailAir17.Visible = True
            txtSalary17.Visible = True
            txtAmoRec17.Visible = True
            txtTP17.Visible = True
            MI17.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False Then
                EnableDisableControl(txtSalary17, "Enabled")
                EnableDisableControl(txtAmoRec17, "Enabled")
                EnableDisableControl(txtTP17, "Enabled")
                ChkIsRailAir17.Enabled = True
            End If
            MI17.Location = New Point(MI17.Location.X, SNO17.Location.Y)
        End If
        If Not Counter + 1 < 18 Then
            CheckBox18.Visible = True
            SNO18.Visible = True
            NOP18.Visible = True
            ChkIsRailAir18.Visible = True
            txtSalary18.Visible = True
            txtAmoRec18.Visible = True
            txtTP18.Visible = True
            MI18.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False Then
                EnableDisableControl(txtSalary18, "Enabled")
                EnableDisableControl(txtAmoRec18, "Enabled")
                EnableDisableControl(txtTP18, "Enabled")
                ChkIsRailAir18.Enabled = True
            End If
            MI18.Location = New Point(MI18.Location.X, SNO18.Location.Y)
        End If
        If Not Counter + 1 < 19 Then
            CheckBox19.Visible = True
            SNO19.Visible = True
            NOP19.Visible = True
            ChkIsRailAir19.Visible = True
            txtSalary19.Visible = True
            txtAmoRec19.Visible = True
            txtTP19.Visible = True
            MI19.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False Then
                EnableDisableControl(txtSalary19, "Enabled")
                EnableDisableControl(txtAmoRec19, "Enabled")
                EnableDisableControl(txtTP19, "Enabled")
                ChkIsRailAir19.Enabled = True
            End If
            MI19.Location = New Point(MI19.Location.X, SNO19.Location.Y)
        End If

        If Not Counter + 1 < 20 Then
            CheckBox20.Visible = True
            SNO20.Visible = True
            NOP20.Visible = True
            ChkIsRailAir20.Visible = True
            txtSalary20.Visible = True
            txtAmoRec20.Visible = True
            txtTP20.Visible = True
            MI20.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False Then
                EnableDisableControl(txtSalary20, "Enabled")
                EnableDisableControl(txtAmoRec20, "Enabled")
                EnableDisableControl(txtTP20, "Enabled")
                ChkIsRailAir20.Enabled = True
            End If
            MI20.Location = New Point(MI20.Location.X, SNO20.Location.Y)
        End If

        If Not Counter + 1 < 21 Then
            CheckBox21.Visible = True
            SNO21.Visible = True
            NOP21.Visible = True
            ChkIsRailAir21.Visible = True
            txtSalary21.Visible = True
            txtAmoRec21.Visible = True
            txtTP21.Visible = True
            MI21.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False Then
                EnableDisableControl(txtSalary21, "Enabled")
                EnableDisableControl(txtAmoRec21, "Enabled")
                EnableDisableControl(txtTP21, "Enabled")
                ChkIsRailAir21.Enabled = True
            End If
            MI21.Location = New Point(MI21.Location.X, SNO21.Location.Y)
        End If
        If Not Counter + 1 < 22 Then
            CheckBox22.Visible = True
            SNO22.Visible = True
            NOP22.Visible = True
            ChkIsRailAir22.Visible = True
            txtSalary22.Visible = True
            txtAmoRec22.Visible = True
            txtTP22.Visible = True
            MI22.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False Then
                EnableDisableControl(txtSalary22, "Enabled")
                EnableDisableControl(txtAmoRec22, "Enabled")
                EnableDisableControl(txtTP22, "Enabled")
                ChkIsRailAir22.Enabled = True
            End If
            MI22.Location = New Point(MI22.Location.X, SNO22.Location.Y)
        End If
        If Not Counter + 1 < 23 Then
            CheckBox23.Visible = True
            SNO23.Visible = True
            NOP23.Visible = True
            ChkIsRailAir23.Visible = True
            txtSalary23.Visible = True
            txtAmoRec23.Visible = True
            txtTP23.Visible = True
            MI23.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False Then
                EnableDisableControl(txtSalary23, "Enabled")
                EnableDisableControl(txtAmoRec23, "Enabled")
                EnableDisableControl(txtTP23, "Enabled")
                ChkIsRailAir23.Enabled = True
            End If
            MI23.Location = New Point(MI23.Location.X, SNO23.Location.Y)
        End If
        ' Row 24 is the last block, so a Counter of 23 or more shows every row, and larger values
        ' change nothing further.
        If Not Counter + 1 < 24 Then
            CheckBox24.Visible = True
            SNO24.Visible = True
            NOP24.Visible = True
            ChkIsRailAir24.Visible = True
            txtSalary24.Visible = True
            txtAmoRec24.Visible = True
            txtTP24.Visible = True
            MI24.Visible = True

            If FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False Then
                EnableDisableControl(txtSalary24, "Enabled")
                EnableDisableControl(txtAmoRec24, "Enabled")
                EnableDisableControl(txtTP24, "Enabled")
                ChkIsRailAir24.Enabled = True
            End If
            MI24.Location = New Point(MI24.Location.X, SNO24.Location.Y)
        End If

    End Sub

    ''' <summary>
    ''' A shared click handler for all 24 MI buttons, which takes the row number from the clicked
    ''' button's name. A button and its NOP box must keep matching numeric suffixes. sender is used
    ''' late-bound (sender.name, sender.Tag), which requires Option Strict Off.
    ''' </summary>
    Private Sub MI1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MI1.Click, MI2.Click, MI3.Click, MI4.Click, MI5.Click, MI6.Click, MI7.Click, MI8.Click, MI9.Click, MI10.Click, MI11.Click, MI12.Click, MI13.Click, MI14.Click, MI15.Click, MI16.Click, MI17.Click, MI18.Click, MI19.Click, MI20.Click, MI21.Click, MI22.Click, MI23.Click, MI24.Click
        'Find the controll from panel and Crate popu and open the detail info
        Dim FindPerquisiteName As String = Nothing
        ' Removes MI from the button name to leave the row digits. For example, MI12 gives 12 and
        ' the search name NOP12.
        FindPerquisiteName = "NOP" & sender.name.Replace("MI", "")
        ' Passing False limits the search to Panel2's direct children, so the NOP boxes must sit
        ' directly in Panel2 and not inside a nested container.
        Dim Cont = Panel2.Controls.Find(FindPerquisiteName, False)
        Dim tx1 As Control = Nothing
        Dim ProvIndex As Integer = 0

        ' Only a single exact match is used. With zero or several matches, tx1 stays Nothing, the
        ' TypeOf test below fails, and the click does nothing.
        If Cont.Length = 1 Then tx1 = Cont(0)

        ' Only a RadTextBox match goes any further; a control of another type named NOPN is
        ' ignored.
        If TypeOf tx1 Is RadTextBox Then
            Dim txt As RadTextBox = tx1
            If txt.Name.Contains("NOP") Then
                ClearAllErrors()
                ' Every visible NOP box is tagged Mandatory and passed to
                ' modCommon.SetControlerror with its own error provider, not only the clicked
                ' row's box. Hidden rows are skipped.
                For Each R As Control In Panel2.Controls
                    If R.Visible Then
                        If R.Name.Contains("NOP") Then
                            R.Tag = "Mandatory"
                            ' The row number is whatever follows NOP in the control's name, so
                            ' NOP10 gives 10 and uses ErrProv(9). CInt throws if that remainder is
                            ' not numeric, so each visible control whose name contains NOP must
                            ' end in a row number.
                            ProvIndex = CInt(R.Name.Replace("NOP", ""))
                            modCommon.SetControlerror(CType(R, RadTextBox), ErrProv(ProvIndex - 1), False)
                            WinFormsStandIn.SetBlinkRate(ErrProv(ProvIndex - 1), 0)
                        End If
                    End If
                Next
            End If
            ' ErrorFlag is checked for both provider arrays. A True result from either one ends
            ' the handler before anything is saved or any dialog opens.
            If ErrorFlag(Me.ErrProv) Then Exit Sub
            If ErrorFlag(Me.CompErrProv) Then Exit Sub
            ' A blank name, after trimming, skips both the save and the dialog and puts the focus
            ' in that row's name box instead.
            If Not tx1.Text.Trim = "" Then
                ' The PerquisiteFreeTransport table held by FreeTransportPerquisiteDetails is
                ' saved before the dialog opens. The select with WHERE 1=2 matches no rows, so it
                ' supplies only the table's column layout to SaveDT, not data.
                DataAccessLayer.ClsDLDataManager.SaveDT(FreeTransportPerquisiteDetails.DSFreeTransportPerquisite.Tables("PerquisiteFreeTransport"), "SELECT * FROM PerquisiteFreeTransport WHERE 1=2", "")
                ' The dialog receives the row's name text and the clicked button's Tag. The name
                ' is also assigned through PerquisiteName after construction.
                Dim f As New frmFreeTransportInfoPerquisite(tx1.Text, sender.Tag)
                f.MaximizeBox = False
                f.PerquisiteName = tx1.Text
                ' ShowDialog blocks until the dialog closes. The form is then disposed explicitly,
                ' because a form shown with ShowDialog is not disposed when it is closed.
                f.ShowDialog()
                f.Dispose()
                ' The form's load handler is called again directly, with the clicked button and
                ' its event args, so it runs each time a detail dialog closes and not only when
                ' the form first opens.
                frmFreeTransport_Load(sender, e)
            Else
                tx1.Focus()
            End If
        End If
    End Sub
End Class
