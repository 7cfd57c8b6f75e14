' Lays out and drives up to 24 perquisite rows on the form, each made of a CheckBox, SNO, NOP,
' txtTP and MI control that share the row number. Counter holds the zero-based index of the last
' row to show. NumberOfPanelsLoader sets Counter from the last non-empty NOP text, and
' AddNewRowLabel_LinkClicked raises it by one. Both then call AddNewLinerFunc, which reveals rows
' 1 to Counter + 1 and, through TotalFieldLocation, keeps the add-row link and the total line
' below Panel2. The tick-box handlers keep resetButton in step with the ticks, and the MI buttons
' save the PerquisiteCar table, open a detail dialog for their row and then rerun the form's load
' handler.
Option Compare Text
Imports DataAccessLayer
Imports GenricClass
Imports TelerikData
Imports Telerik.WinControls
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Partial Public Class frmMotorCarPerquisite
    Inherits Telerik.WinControls.UI.RadForm
    ' True while any row's tick box is ticked.
    Private Function AnyRowChecked() As Boolean
        ' The test spans all 24 boxes, rows 1 to 5 included, so the row 6 to 24 handlers below
        ' still see a tick in any of the first five rows.
        Return CheckBox1.Checked OrElse CheckBox2.Checked OrElse CheckBox3.Checked OrElse CheckBox4.Checked OrElse _
            CheckBox5.Checked OrElse CheckBox6.Checked OrElse CheckBox7.Checked OrElse CheckBox8.Checked OrElse _
            CheckBox9.Checked OrElse CheckBox10.Checked OrElse CheckBox11.Checked OrElse CheckBox12.Checked OrElse _
            CheckBox13.Checked OrElse CheckBox14.Checked OrElse CheckBox15.Checked OrElse CheckBox16.Checked OrElse _
            CheckBox17.Checked OrElse CheckBox18.Checked OrElse CheckBox19.Checked OrElse CheckBox20.Checked OrElse _
            CheckBox21.Checked OrElse CheckBox22.Checked OrElse CheckBox23.Checked OrElse CheckBox24.Checked
    End Function
    ''' <summary>
    ''' Each row's tick box sets resetButton: ticking it enables the button, and unticking it
    ''' leaves the button enabled only while another row's box is still ticked. Only boxes 6 to
    ''' 24 are handled here.
    ''' </summary>
    Private Sub CheckBox6_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckStateChanged
        If CheckBox6.Checked Then
            resetButton.Enabled = True
        Else
            ' By the time this runs, CheckBox6 is already unticked, so AnyRowChecked reports only
            ' the other 23 boxes. If box 9 is still ticked the button stays enabled; if no box is
            ' ticked it is disabled.
            resetButton.Enabled = AnyRowChecked()
        End If
    End Sub
    ''' <summary>
    ''' Ticking takes the short path without scanning the other boxes, because one ticked box is
    ''' enough to enable the button.
    ''' </summary>
    Private Sub CheckBox7_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckStateChanged
        If CheckBox7.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox8_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckStateChanged
        If CheckBox8.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox9_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckStateChanged
        If CheckBox9.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox10_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckStateChanged
        If CheckBox10.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox11_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckStateChanged
        If CheckBox11.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox12_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckStateChanged
        If CheckBox12.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox13_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox13.CheckStateChanged
        If CheckBox13.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox14_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox14.CheckStateChanged
        If CheckBox14.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox15_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox15.CheckStateChanged
        If CheckBox15.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox16_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox16.CheckStateChanged
        If CheckBox16.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox17_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox17.CheckStateChanged
        If CheckBox17.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox18_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox18.CheckStateChanged
        If CheckBox18.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox19_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox19.CheckStateChanged
        If CheckBox19.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox20_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox20.CheckStateChanged
        If CheckBox20.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox21_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox21.CheckStateChanged
        If CheckBox21.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox22_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox22.CheckStateChanged
        If CheckBox22.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox23_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox23.CheckStateChanged
        If CheckBox23.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    Private Sub CheckBox24_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox24.CheckStateChanged
        If CheckBox24.Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = AnyRowChecked()
        End If

    End Sub
    ''' <summary>
    ''' Sets Panel2 to the given height and moves the add-row link, the total label and the total
    ''' text box to a Y that is 42 pixels greater, keeping each one's X. For a height of 81 (three
    ''' rows), all three controls land at Y 123. The same value drives both the resize and the
    ''' offset, so the caller passes the panel's height.
    ''' </summary>
    Public Sub TotalFieldLocation(ByVal pnlHeight As Integer)
        Panel2.Height = pnlHeight
        ' pnlHeight is passed ByVal, so adding 42 changes only the local copy and not the caller's
        ' argument.
        pnlHeight = pnlHeight + 42
        AddNewRowLabel.Location = New System.Drawing.Point(AddNewRowLabel.Location.X, pnlHeight)
        totalLabel.Location = New System.Drawing.Point(totalLabel.Location.X, pnlHeight)
        txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(txtTaxablePerquisiteTotal.Location.X, pnlHeight)
    End Sub
    ''' <summary>
    ''' Reveals rows 1 to Counter + 1 in a single pass. Each block tests its own row number against
    ''' Counter + 1, so every earlier block also runs and re-shows rows that are already visible.
    ''' Rows are only shown here and never hidden, so lowering Counter leaves higher rows on screen.
    ''' Each shown row's txtTP and NOP controls are passed to EnableDisableControl with "Disabled".
    ''' </summary>
    Public Sub AddNewLinerFunc()
        ' CheckBoxMain is unticked on every call, whether or not a new row appears.
        CheckBoxMain.Checked = False
        ' Counter + 1 is the number of rows to show. With Counter 0 only row 1 appears, and with
        ' Counter 23 or more all 24 rows appear. A Counter below 0 shows no row.
        If (Counter + 1) >= 1 Then
            CheckBox1.Visible = True
            SNO1.Visible = True
            NOP1.Visible = True
            txtTP1.Visible = True
            MI1.Visible = True
            EnableDisableControl(txtTP1, "Disabled")
            EnableDisableControl(NOP1, "Disabled")
            ' The Point's X and Y become the panel's width and height. Height grows by 27 per row,
            ' so row n sets 27 × n, from 27 for row 1 up to 324 for row 12.
            Panel2.Size = New Point(863, 27)
            ' TotalFieldLocation is called after each resize, so the last matching block among
            ' rows 1 to 12 decides where the total line ends up. For Counter 2 the final call
            ' passes 81, which puts the total line at Y 123.
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 2 Then
            CheckBox2.Visible = True
            SNO2.Visible = True
            NOP2.Visible = True
            txtTP2.Visible = True
            MI2.Visible = True
            EnableDisableControl(txtTP2, "Disabled")
            EnableDisableControl(NOP2, "Disabled")
            Panel2.Size = New Point(863, 54)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 3 Then
            CheckBox3.Visible = True
            SNO3.Visible = True
            NOP3.Visible = True
            txtTP3.Visible = True
            MI3.Visible = True
            EnableDisableControl(txtTP3, "Disabled")
            EnableDisableControl(NOP3, "Disabled")
            Panel2.Size = New Point(863, 81)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 4 Then
            CheckBox4.Visible = True
            SNO4.Visible = True
            NOP4.Visible = True
            txtTP4.Visible = True
            MI4.Visible = True
            EnableDisableControl(txtTP4, "Disabled")
            EnableDisableControl(NOP4, "Disabled")
            Panel2.Size = New Point(863, 108)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 5 Then
            CheckBox5.Visible = True
            SNO5.Visible = True
            NOP5.Visible = True
            txtTP5.Visible = True
            MI5.Visible = True
            EnableDisableControl(txtTP5, "Disabled")
            EnableDisableControl(NOP5, "Disabled")
            Panel2.Size = New Point(863, 135)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 6 Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            NOP6.Visible = True
            txtTP6.Visible = True
            MI6.Visible = True
            EnableDisableControl(txtTP6, "Disabled")
            EnableDisableControl(NOP6, "Disabled")
            Panel2.Size = New Point(863, 162)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 7 Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            NOP7.Visible = True
            txtTP7.Visible = True
            MI7.Visible = True
            EnableDisableControl(txtTP7, "Disabled")
            EnableDisableControl(NOP7, "Disabled")
            Panel2.Size = New Point(863, 189)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 8 Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            NOP8.Visible = True
            txtTP8.Visible = True
            MI8.Visible = True
            EnableDisableControl(txtTP8, "Disabled")
            EnableDisableControl(NOP8, "Disabled")
            Panel2.Size = New Point(863, 216)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 9 Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            NOP9.Visible = True
            txtTP9.Visible = True
            MI9.Visible = True
            EnableDisableControl(txtTP9, "Disabled")
            EnableDisableControl(NOP9, "Disabled")
            Panel2.Size = New Point(863, 243)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 10 Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            NOP10.Visible = True
            txtTP10.Visible = True
            MI10.Visible = True
            EnableDisableControl(txtTP10, "Disabled")
            EnableDisableControl(NOP10, "Disabled")
            Panel2.Size = New Point(863, 270)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 11 Then
            CheckBox11.Visible = True
            SNO11.Visible = True
            NOP11.Visible = True
            txtTP11.Visible = True
            MI11.Visible = True
            EnableDisableControl(txtTP11, "Disabled")
            EnableDisableControl(NOP11, "Disabled")
            Panel2.Size = New Point(863, 297)
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 12 Then
            ' Here the resize comes before the row's controls are shown, unlike rows 1 to 11, but
            ' the height still comes out at 324.
            Panel2.Size = New Point(863, 324)
            CheckBox12.Visible = True
            SNO12.Visible = True
            NOP12.Visible = True
            txtTP12.Visible = True
            MI12.Visible = True
            EnableDisableControl(txtTP12, "Disabled")
            EnableDisableControl(NOP12, "Disabled")
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 13 Then
            CheckBox13.Visible = True
            SNO13.Visible = True
            NOP13.Visible = True
            txtTP13.Visible = True
            MI13.Visible = True
            EnableDisableControl(txtTP13, "Disabled")
            EnableDisableControl(NOP13, "Disabled")
            ' Row 13 does not resize Panel2, so this call repeats the 324 height and the total
            ' positions already set for row 12.
            TotalFieldLocation(Panel2.Height)
        End If
        If (Counter + 1) >= 14 Then
            CheckBox14.Visible = True
            SNO14.Visible = True
            NOP14.Visible = True
            txtTP14.Visible = True
            MI14.Visible = True
            EnableDisableControl(txtTP14, "Disabled")
            EnableDisableControl(NOP14, "Disabled")
            ' From row 14 on, Panel2 keeps its 324 height and TotalFieldLocation is not called.
            ' Instead MI14 is moved to SNO14's Y so the button lines up with its row, keeping its
            ' X.
            MI14.Location = New Point(MI14.Location.X, SNO14.Location.Y)
        End If
        If (Counter + 1) >= 15 Then
            CheckBox15.Visible = True
            SNO15.Visible = True
            NOP15.Visible = True
            txtTP15.Visible = True
            MI15.Visible = True
            EnableDisableControl(txtTP15, "Disabled")
            EnableDisableControl(NOP15, "Disabled")
            MI15.Location = New Point(MI15.Location.X, SNO15.Location.Y)
        End If
        If (Counter + 1) >= 16 Then
            CheckBox16.Visible = True
            SNO16.Visible = True
            NOP16.Visible = True
            txtTP16.Visible = True
            MI16.Visible = True
            EnableDisableControl(txtTP16, "Disabled")
            EnableDisableControl(NOP16, "Disabled")
            MI16.Location = New Point(MI16.Location.X, SNO16.Location.Y)
        End If
        If (Counter + 1) >= 17 Then
            CheckBox17.Visible = True
            SNO17.Visible = True
            NOP17.Visible = True
            txtTP17.Visible = True
            MI17.Visible = True
            EnableDisableControl(txtTP17, "Disabled")
            EnableDisableControl(NOP17, "Disabled")
            MI17.Location = New Point(MI17.Location.X, SNO17.Location.Y)
        End If
        If (Counter + 1) >= 18 Then
            CheckBox18.Visible = True
            SNO18.Visible = True
            NOP18.Visible = True
            txtTP18.Visible = True
            MI18.Visible = True
            EnableDisableControl(txtTP18, "Disabled")
            EnableDisableControl(NOP18, "Disabled")
            MI18.Location = New Point(MI18.Location.X, SNO18.Location.Y)
        End If
        If (Counter + 1) >= 19 Then
            CheckBox19.Visible = True
            SNO19.Visible = True
            NOP19.Visible = True
            txtTP19.Visible = True
            MI19.Visible = True
            EnableDisableControl(txtTP19, "Disabled")
            EnableDisableControl(NOP19, "Disabled")
            MI19.Location = New Point(MI19.Location.X, SNO19.Location.Y)
        End If
        If (Counter + 1) >= 20 Then
            CheckBox20.Visible = True
            SNO20.Visible = True
            NOP20.Visible = True
            txtTP20.Visible = True
            MI20.Visible = True
            EnableDisableControl(txtTP20, "Disabled")
            EnableDisableControl(NOP20, "Disabled")
            MI20.Location = New Point(MI20.Location.X, SNO20.Location.Y)
        End If
        If (Counter + 1) >= 21 Then
            CheckBox21.Visible = True
            SNO21.Visible = True
            NOP21.Visible = True
            txtTP21.Visible = True
            MI21.Visible = True
            EnableDisableControl(txtTP21, "Disabled")
            EnableDisableControl(NOP21, "Disabled")
            MI21.Location = New Point(MI21.Location.X, SNO21.Location.Y)
        End If
        If (Counter + 1) >= 22 Then
            CheckBox22.Visible = True
            SNO22.Visible = True
            NOP22.Visible = True
            txtTP22.Visible = True
            MI22.Visible = True
            EnableDisableControl(txtTP22, "Disabled")
            EnableDisableControl(NOP22, "Disabled")
            MI22.Location = New Point(MI22.Location.X, SNO22.Location.Y)
        End If
        If (Counter + 1) >= 23 Then
            CheckBox23.Visible = True
            SNO23.Visible = True
            NOP23.Visible = True
            txtTP23.Visible = True
            MI23.Visible = True
            EnableDisableControl(txtTP23, "Disabled")
            EnableDisableControl(NOP23, "Disabled")
            MI23.Location = New Point(MI23.Location.X, SNO23.Location.Y)
        End If
        If (Counter + 1) >= 24 Then
            CheckBox24.Visible = True
            SNO24.Visible = True
            NOP24.Visible = True
            txtTP24.Visible = True
            MI24.Visible = True
            EnableDisableControl(txtTP24, "Disabled")
            EnableDisableControl(NOP24, "Disabled")
            ' Row 24 is the last block, so any Counter above 23 shows nothing beyond this row.
            MI24.Location = New Point(MI24.Location.X, SNO24.Location.Y)
        End If
    End Sub
    ''' <summary>
    ''' Finds the last row whose NOP text is non-empty and stores that row's zero-based index in
    ''' Counter, then shows rows up to it. The tests run in order and later matches overwrite
    ''' earlier ones, so gaps are ignored. With NOP1 and NOP5 filled and NOP2 to NOP4 empty, Counter
    ''' ends at 4 and rows 1 to 5 are shown. If every NOP is empty, Counter keeps whatever value it
    ''' had before.
    ''' </summary>
    Public Sub NumberOfPanelsLoader()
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
        ' AddNewLinerFunc reads the Counter just set, so it runs only after all 24 tests.
        AddNewLinerFunc()
    End Sub
    ''' <summary>
    ''' Each click adds one row: Counter rises by one and AddNewLinerFunc shows rows up to Counter +
    ''' 1. Counter has no cap, so clicks past 24 rows keep raising it while the view stays at 24
    ''' rows.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
        Counter = Counter + 1
        AddNewLinerFunc()
    End Sub
    ''' <summary>
    ''' This handler is wired to btnSave's Click, despite its name, and leaves all saving work to
    ''' SaveData.
    ''' </summary>
    Private Sub SaveBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveData()
    End Sub
    ''' <summary>
    ''' One handler serves all 24 MI buttons, and sender tells which row was clicked. Because sender
    ''' is typed Object, its Tag and Text are read through late binding.
    ''' </summary>
    Private Sub MI1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MI1.Click, MI2.Click, MI3.Click, MI4.Click, MI5.Click, MI6.Click, MI7.Click, MI8.Click, MI9.Click, MI10.Click, MI11.Click, MI12.Click, MI13.Click, MI14.Click, MI15.Click, MI16.Click, MI17.Click, MI18.Click, MI19.Click, MI20.Click, MI21.Click, MI22.Click, MI23.Click, MI24.Click
        ' Clicks that arrive before IsFormLoaded is true are ignored.
        If IsFormLoaded Then
            ' A button whose Tag string is empty does nothing.
            If sender.Tag.ToString = "" Then
            Else
                ' Writes the PerquisiteCar table of DSMotorCarPerquisite through SaveDT before the
                ' dialog opens. The WHERE 1=2 query matches no rows and so carries only the
                ' table's columns.
                ClsDLDataManager.SaveDT(MotorCarPerquisiteDetails.DSMotorCarPerquisite.Tables("PerquisiteCar"), "SELECT * FROM PerquisiteCar WHERE 1=2", "")
                ' The dialog receives the button's Tag as its constructor argument and, on the
                ' next line, the button's Text as PerquisiteName.
                Dim frmPerq As New frmMotarCarInfoPerquisite(sender.Tag.ToString)
                frmPerq.PerquisiteName = sender.Text.ToString
                ' ShowDialog blocks until the dialog closes, and a form shown modally is not
                ' disposed when it closes, so the next line releases it.
                frmPerq.ShowDialog()
                frmPerq.Dispose()
                ' After the dialog is gone, the form's load handler runs again with this click's
                ' sender and arguments.
                frmMotorCar_Load(sender, e)
            End If
        End If
    End Sub
End Class
