' Reveals up to 24 numbered input rows on Panel2 and clears their error markers. Each row has nine
' controls: a check box, SNO, NOP, a facility drop-down and five text boxes. Counter holds the
' zero-based index of the last row to show. NumberOfPanelsLoader sets it from which NOP boxes hold
' text, and the add-row link and Alt+A raise it by one. All three then call AddNewLinerFunc, which
' shows rows 1 through Counter+1, enables two boxes per row and sizes Panel2. The key handler
' closes on Escape and clears the NOP error markers on every other key.
Option Compare Text
Imports TelerikData
Imports DataAccessLayer
Imports SharedClass
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Primitives
Imports System.Windows.Forms.VisualStyles
Imports GenerateSelectionQuary
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls
Imports System.Data.SqlClient

Partial Public Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "Form_Load"
    ''' <summary>
    ''' Makes rows 1 to Counter+1 visible, so it must run after Counter is set. The blocks are
    ''' cumulative and only ever set Visible to True, so it never hides a row. Calling it again with
    ''' a smaller Counter leaves the extra rows showing. A negative Counter shows nothing. A Counter
    ''' of 23 or more shows all 24 rows.
    ''' </summary>
    Public Sub AddNewLinerFunc()
        ' The main check box is cleared on every call, so a newly revealed row never appears with
        ' it still checked.
        CheckBoxMain.Checked = False
        'set panels visible true
        If Counter + 1 >= 1 Then
            CheckBox1.Visible = True
            SNO1.Visible = True
            NOP1.Visible = True
            ddFacilityProvided1.Visible = True
            txtNoOfYears1.Visible = True
            txtAmoRec1.Visible = True
            txtTP1.Visible = True
            txtAssetCostEmployer1.Visible = True
            txtRentPaid1.Visible = True
            ' MonthlyIsPerquisiteComputed is indexed from zero, so row N reads entry N-1. The
            ' years and amount boxes are enabled only when that entry is False. When it is True
            ' this method leaves their state as it was rather than disabling them.
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False Then
                EnableDisableControl(txtNoOfYears1, "Enabled")
                EnableDisableControl(txtAmoRec1, "Enabled")
            End If

            ' DropDownEnableDisable takes the one-based row number, unlike the zero-based array
            ' index used just above.
            DropDownEnableDisable(1)
            ' Panel2 keeps a 20-pixel margin from the form width, and its height is 27 pixels per
            ' visible row. Row 1 gives 27.
            Panel2.Size = New Point(Me.Width - 20, 27)
            ' TotalFieldLocation receives the new panel height after each resize, so the totals
            ' follow the last visible row.
            TotalFieldLocation(Panel2.Height)
        End If

        ' Each later block overwrites the size set by the one before it. The final size is
        ' therefore fixed by the highest row shown.
        If Counter + 1 >= 2 Then
            CheckBox2.Visible = True
            SNO2.Visible = True
            NOP2.Visible = True
            ddFacilityProvided2.Visible = True
            txtNoOfYears2.Visible = True
            txtAmoRec2.Visible = True
            txtTP2.Visible = True
            txtAssetCostEmployer2.Visible = True
            txtRentPaid2.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False Then
                EnableDisableControl(txtNoOfYears2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
            End If
            DropDownEnableDisable(2)
            ' Worked example: with Counter = 1, rows 1 and 2 are shown. Panel2 ends at height 54
            ' (2 × 27), and TotalFieldLocation gets 54.
            Panel2.Size = New Point(Me.Width - 20, 54)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 >= 3 Then
            CheckBox3.Visible = True
            SNO3.Visible = True
            NOP3.Visible = True
            ddFacilityProvided3.Visible = True
            txtNoOfYears3.Visible = True
            txtAmoRec3.Visible = True
            txtTP3.Visible = True
            txtAssetCostEmployer3.Visible = True
            txtRentPaid3.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False Then
                EnableDisableControl(txtNoOfYears3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
            End If
            DropDownEnableDisable(3)
            Panel2.Size = New Point(Me.Width - 20, 81)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 >= 4 Then
            CheckBox4.Visible = True
            SNO4.Visible = True
            NOP4.Visible = True
            ddFacilityProvided4.Visible = True
            txtNoOfYears4.Visible = True
            txtAmoRec4.Visible = True
            txtTP4.Visible = True
            txtAssetCostEmployer4.Visible = True
            txtRentPaid4.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False Then
                EnableDisableControl(txtNoOfYears4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
            End If
            DropDownEnableDisable(4)
            Panel2.Size = New Point(Me.Width - 20, 108)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 >= 5 Then
            CheckBox5.Visible = True
            SNO5.Visible = True
            NOP5.Visible = True
            ddFacilityProvided5.Visible = True
            txtNoOfYears5.Visible = True
            txtAmoRec5.Visible = True
            txtTP5.Visible = True
            txtAssetCostEmployer5.Visible = True
            txtRentPaid5.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False Then
                EnableDisableControl(txtNoOfYears5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
            End If
            DropDownEnableDisable(5)
            Panel2.Size = New Point(Me.Width - 20, 135)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 >= 6 Then
            CheckBox6.Visible = True
            SNO6.Visible = True
            NOP6.Visible = True
            ddFacilityProvided6.Visible = True
            txtNoOfYears6.Visible = True
            txtAmoRec6.Visible = True
            txtTP6.Visible = True
            txtAssetCostEmployer6.Visible = True
            txtRentPaid6.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False Then
                EnableDisableControl(txtNoOfYears6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
            End If
            DropDownEnableDisable(6)
            Panel2.Size = New Point(Me.Width - 20, 162)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 >= 7 Then
            CheckBox7.Visible = True
            SNO7.Visible = True
            NOP7.Visible = True
            ddFacilityProvided7.Visible = True
            txtNoOfYears7.Visible = True
            txtAmoRec7.Visible = True
            txtTP7.Visible = True
            txtAssetCostEmployer7.Visible = True
            txtRentPaid7.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False Then
                EnableDisableControl(txtNoOfYears7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
            End If
            DropDownEnableDisable(7)
            Panel2.Size = New Point(Me.Width - 20, 189)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 >= 8 Then
            CheckBox8.Visible = True
            SNO8.Visible = True
            NOP8.Visible = True
            ddFacilityProvided8.Visible = True
            txtNoOfYears8.Visible = True
            txtAmoRec8.Visible = True
            txtTP8.Visible = True
            txtAssetCostEmployer8.Visible = True
            txtRentPaid8.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False Then
                EnableDisableControl(txtNoOfYears8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
            End If
            DropDownEnableDisable(8)
            Panel2.Size = New Point(Me.Width - 20, 216)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 >= 9 Then
            CheckBox9.Visible = True
            SNO9.Visible = True
            NOP9.Visible = True
            ddFacilityProvided9.Visible = True
            txtNoOfYears9.Visible = True
            txtAmoRec9.Visible = True
            txtTP9.Visible = True
            txtAssetCostEmployer9.Visible = True
            txtRentPaid9.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False Then
                EnableDisableControl(txtNoOfYears9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
            End If
            DropDownEnableDisable(9)
            Panel2.Size = New Point(Me.Width - 20, 243)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 >= 10 Then
            CheckBox10.Visible = True
            SNO10.Visible = True
            NOP10.Visible = True
            ddFacilityProvided10.Visible = True
            txtNoOfYears10.Visible = True
            txtAmoRec10.Visible = True
            txtTP10.Visible = True
            txtAssetCostEmployer10.Visible = True
            txtRentPaid10.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False Then
                EnableDisableControl(txtNoOfYears10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
            End If
            DropDownEnableDisable(10)
            Panel2.Size = New Point(Me.Width - 20, 270)
            TotalFieldLocation(Panel2.Height)
        End If

        If Counter + 1 >= 11 Then
            CheckBox11.Visible = True
            SNO11.Visible = True
            NOP11.Visible = True
            ddFacilityProvided11.Visible = True
            txtNoOfYears11.Visible = True
            txtAmoRec11.Visible = True
            txtTP11.Visible = True
            txtAssetCostEmployer11.Visible = True
            txtRentPaid11.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False Then
                EnableDisableControl(txtNoOfYears11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
            End If
            DropDownEnableDisable(11)
            Panel2.Size = New Point(Me.Width - 20, 297)
            TotalFieldLocation(Panel2.Height)
        End If
        ' In this block the resize comes before the controls are made visible. The resulting
        ' height of 324 (12 × 27) is the largest this method ever sets.
        If Counter + 1 >= 12 Then
            Panel2.Size = New Point(Me.Width - 20, 324)
            CheckBox12.Visible = True
            SNO12.Visible = True
            NOP12.Visible = True
            ddFacilityProvided12.Visible = True
            txtNoOfYears12.Visible = True
            txtAmoRec12.Visible = True
            txtTP12.Visible = True
            txtAssetCostEmployer12.Visible = True
            txtRentPaid12.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False Then
                EnableDisableControl(txtNoOfYears12, "Enabled")
                EnableDisableControl(txtAmoRec12, "Enabled")
            End If
            DropDownEnableDisable(12)
            TotalFieldLocation(Panel2.Height)
        End If

        ' Row 13 does not resize Panel2, so the height stays at 324.
        If Counter + 1 >= 13 Then
            CheckBox13.Visible = True
            SNO13.Visible = True
            NOP13.Visible = True
            ddFacilityProvided13.Visible = True
            txtNoOfYears13.Visible = True
            txtAmoRec13.Visible = True
            txtTP13.Visible = True
            txtAssetCostEmployer13.Visible = True
            txtRentPaid13.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False Then
                EnableDisableControl(txtNoOfYears13, "Enabled")
                EnableDisableControl(txtAmoRec13, "Enabled")
            End If
            DropDownEnableDisable(13)
            ' TotalFieldLocation is called again with the unchanged 324 height.
            TotalFieldLocation(Panel2.Height)
        End If

        ' Rows 14 to 24 neither resize Panel2 nor call TotalFieldLocation. They only become
        ' visible and get their years and amount boxes and drop-down set up.
        If Counter + 1 >= 14 Then
            CheckBox14.Visible = True
            SNO14.Visible = True
            NOP14.Visible = True
            ddFacilityProvided14.Visible = True
            txtNoOfYears14.Visible = True
            txtAmoRec14.Visible = True
            txtTP14.Visible = True
            txtAssetCostEmployer14.Visible = True
            txtRentPaid14.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False Then
                EnableDisableControl(txtNoOfYears14, "Enabled")
                EnableDisableControl(txtAmoRec14, "Enabled")
            End If
            DropDownEnableDisable(14)
        End If

        If Counter + 1 >= 15 Then
            CheckBox15.Visible = True
            SNO15.Visible = True
            NOP15.Visible = True
            ddFacilityProvided15.Visible = True
            txtNoOfYears15.Visible = True
            txtAmoRec15.Visible = True
            txtTP15.Visible = True
            txtAssetCostEmployer15.Visible = True
            txtRentPaid15.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False Then
                EnableDisableControl(txtNoOfYears15, "Enabled")
                EnableDisableControl(txtAmoRec15, "Enabled")
            End If
            DropDownEnableDisable(15)
        End If

        If Counter + 1 >= 16 Then
            CheckBox16.Visible = True
            SNO16.Visible = True
            NOP16.Visible = True
            ddFacilityProvided16.Visible = True
            txtNoOfYears16.Visible = True
            txtAmoRec16.Visible = True
            txtTP16.Visible = True
            txtAssetCostEmployer16.Visible = True
            txtRentPaid16.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False Then
                EnableDisableControl(txtNoOfYears16, "Enabled")
                EnableDisableControl(txtAmoRec16, "Enabled")
            End If
            DropDownEnableDisable(16)
        End If

        If Counter + 1 >= 17 Then
            CheckBox17.Visible = True
            SNO17.Visible = True
            NOP17.Visible = True
            ddFacilityProvided17.Visible = True
            txtNoOfYears17.Visible = True
            txtAmoRec17.Visible = True
            txtTP17.Visible = True
            txtAssetCostEmployer17.Visible = True
            txtRentPaid17.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False Then
                EnableDisableControl(txtNoOfYears17, "Enabled")
                EnableDisableControl(txtAmoRec17, "Enabled")
            End If
            DropDownEnableDisable(17)
        End If

        If Counter + 1 >= 18 Then
            CheckBox18.Visible = True
            SNO18.Visible = True
            NOP18.Visible = True
            ddFacilityProvided18.Visible = True
            txtNoOfYears18.Visible = True
            txtAmoRec18.Visible = True
            txtTP18.Visible = True
            txtAssetCostEmployer18.Visible = True
            txtRentPaid18.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False Then
                EnableDisableControl(txtNoOfYears18, "Enabled")
                EnableDisableControl(txtAmoRec18, "Enabled")
            End If
            DropDownEnableDisable(18)
        End If

        If Counter + 1 >= 19 Then
            CheckBox19.Visible = True
            SNO19.Visible = True
            NOP19.Visible = True
            ddFacilityProvided19.Visible = True
            txtNoOfYears19.Visible = True
            txtAmoRec19.Visible = True
            txtTP19.Visible = True
            txtAssetCostEmployer19.Visible = True
            txtRentPaid19.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False Then
                EnableDisableControl(txtNoOfYears19, "Enabled")
                EnableDisableControl(txtAmoRec19, "Enabled")
            End If
            DropDownEnableDisable(19)
        End If

        If Counter + 1 >= 20 Then
            CheckBox20.Visible = True
            SNO20.Visible = True
            NOP20.Visible = True
            ddFacilityProvided20.Visible = True
            txtNoOfYears20.Visible = True
            txtAmoRec20.Visible = True
            txtTP20.Visible = True
            txtAssetCostEmployer20.Visible = True
            txtRentPaid20.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False Then
                EnableDisableControl(txtNoOfYears20, "Enabled")
                EnableDisableControl(txtAmoRec20, "Enabled")
            End If
            DropDownEnableDisable(20)
        End If

        If Counter + 1 >= 21 Then
            CheckBox21.Visible = True
            SNO21.Visible = True
            NOP21.Visible = True
            ddFacilityProvided21.Visible = True
            txtNoOfYears21.Visible = True
            txtAmoRec21.Visible = True
            txtTP21.Visible = True
            txtAssetCostEmployer21.Visible = True
            txtRentPaid21.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False Then
                EnableDisableControl(txtNoOfYears21, "Enabled")
                EnableDisableControl(txtAmoRec21, "Enabled")
            End If
            DropDownEnableDisable(21)
        End If

        If Counter + 1 >= 22 Then
            CheckBox22.Visible = True
            SNO22.Visible = True
            NOP22.Visible = True
            ddFacilityProvided22.Visible = True
            txtNoOfYears22.Visible = True
            txtAmoRec22.Visible = True
            txtTP22.Visible = True
            txtAssetCostEmployer22.Visible = True
            txtRentPaid22.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False Then
                EnableDisableControl(txtNoOfYears22, "Enabled")
                EnableDisableControl(txtAmoRec22, "Enabled")
            End If
            DropDownEnableDisable(22)
        End If

        If Counter + 1 >= 23 Then
            CheckBox23.Visible = True
            SNO23.Visible = True
            NOP23.Visible = True
            ddFacilityProvided23.Visible = True
            txtNoOfYears23.Visible = True
            txtAmoRec23.Visible = True
            txtTP23.Visible = True
            txtAssetCostEmployer23.Visible = True
            txtRentPaid23.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False Then
                EnableDisableControl(txtNoOfYears23, "Enabled")
                EnableDisableControl(txtAmoRec23, "Enabled")
            End If
            DropDownEnableDisable(23)
        End If

        ' Row 24 is the last block, so raising Counter past 23 reveals nothing further.
        If Counter + 1 >= 24 Then
            CheckBox24.Visible = True
            SNO24.Visible = True
            NOP24.Visible = True
            ddFacilityProvided24.Visible = True
            txtNoOfYears24.Visible = True
            txtAmoRec24.Visible = True
            txtTP24.Visible = True
            txtAssetCostEmployer24.Visible = True
            txtRentPaid24.Visible = True
            If MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False Then
                EnableDisableControl(txtNoOfYears24, "Enabled")
                EnableDisableControl(txtAmoRec24, "Enabled")
            End If
            DropDownEnableDisable(24)
        End If


    End Sub
    ''' <summary>
    ''' Derives Counter from the NOP boxes, then redraws the rows. The checks run from NOP1 to NOP24
    ''' and each match overwrites the last. Counter therefore ends as the zero-based index of the
    ''' highest-numbered NOP box with text. Example: if only NOP1, NOP2 and NOP5 hold text, Counter
    ''' becomes 4. Rows 1 to 5 are shown, including the empty rows 3 and 4.
    ''' </summary>
    Public Sub NumberOfPanelsLoader()
        ' If every NOP box is empty, none of these lines assigns Counter, and the value it already
        ' had is used.
        If NOP1.Text <> "" Then Counter = 0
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
        ' Shows the rows up to the Counter just derived.
        AddNewLinerFunc()
    End Sub
    ''' <summary>
    ''' Adds one row by raising Counter and redrawing. The key handler also calls this directly for
    ''' Alt+A, passing Nothing as the event arguments, which this body never reads.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
        ' No upper bound is applied here. Once Counter passes 23, further clicks still raise it
        ' but reveal nothing new.
        Counter = Counter + 1
        AddNewLinerFunc()
    End Sub
    ''' <summary>
    ''' Resets the error markers on every visible NOP box in Panel2. It pairs each box with its own
    ''' entry in ErrProv.
    ''' </summary>
    Public Sub ClearAllErrors()
        ' ClearError receives the whole ErrProv collection before the loop resets the entries one
        ' at a time.
        ClearError(ErrProv)
        Dim Index As Integer = 0
        ' Only visible controls are handled, so NOP boxes in rows not yet revealed keep whatever
        ' error state and Tag they had.
        For Each ctl As Control In Panel2.Controls
            If ctl.Visible = True Then
                ' Any visible control in Panel2 whose name contains NOP must be named NOP followed
                ' only by digits. Otherwise the CInt conversion below throws.
                If ctl.Name.Contains("NOP") Then
                    ' The row number is recovered from the control name. Example: "NOP7" becomes
                    ' "7", then 7, and that box uses ErrProv(6).
                    Index = CInt(ctl.Name.Replace("NOP", ""))
                    ' The Tag is reset to "Mandatory" on every pass, so each visible NOP box is
                    ' marked this way after errors are cleared.
                    ctl.Tag = "Mandatory"
                    ' ErrProv is indexed from zero, so it needs at least as many entries as the
                    ' highest visible row number. The False argument is passed together with that
                    ' row's error provider.
                    SetControlerror(CType(ctl, RadTextBox), ErrProv(Index - 1), False)
                    ' A blink rate of 0 is set on the same row's error provider as the call above.
                    WinFormsStandIn.SetBlinkRate(ErrProv(Index - 1), 0)
                End If
            End If
        Next
        ' Repaints the form so the cleared markers disappear at once.
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Handles the form's key presses. Escape closes the form, every key clears the NOP error
    ''' markers, and Alt+A adds a row.
    ''' </summary>
    Private Sub frmMovablePerquisite_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Runs for every key, not only Escape or Alt+A, so any keystroke wipes the NOP error
        ' markers. This includes the Escape that has just called Close.
        ClearAllErrors()
        ' Comparison binds tighter than And in Visual Basic, so this reads as e.Alt And (e.KeyCode
        ' = Keys.A). It is true only when Alt is held and the key is A.
        If e.Alt And e.KeyCode = Keys.A Then
            ' Reuses the link handler so Alt+A and a click on the link behave the same: Counter
            ' goes up by one and the rows are redrawn.
            AddNewRowLabel_LinkClicked(sender, Nothing)
        End If
    End Sub
#End Region

End Class
