' Manages the fixed grid of up to 24 rows in Panel2, where row n is made of CheckBoxn, SNOn, NOPn,
' txtSalaryn, txtAmoRecn, txtTPn and txtAmountSpentn. The shared field Counter holds the
' zero-based index of the last row to show. NumberOfPanelsLoader derives Counter from the filled
' NOP boxes, and the add-row link or Alt+A raises it by one; both then call AddNewLinerFunc.
' AddNewLinerFunc reveals rows 1 to Counter+1, unlocks the rows whose monthly perquisite is not
' yet computed, grows Panel2 and moves the totals line below it through TotalFieldLocation. The
' checkbox handler keeps resetButton and CheckBoxMain in step with the row selections, and any key
' press clears the per-row error markers.
Option Compare Text
Imports Telerik.WinControls.UI
Partial Class frmESOPPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Shared handler for all 24 row checkboxes, so it runs whether the user or code changes a
    ''' row's state. It recomputes everything from Panel2's current controls rather than tracking
    ''' counts, so it does not matter which box raised the event.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(sender As Object, e As EventArgs) Handles _
CheckBox2.CheckStateChanged, CheckBox1.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox10.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox18.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox24.CheckStateChanged
        ' The cast assumes only the checkboxes listed in Handles are wired here; sender is always
        ' one of them.
        Dim chk As CheckBox = CType(sender, CheckBox)
        ' Clearing any single row must also clear the select-all box, because the selection is no
        ' longer complete.
        If chk.Checked = False Then
            CheckBoxMain.Checked = False
        End If
        ' The first scan counts every checkbox in Panel2, including hidden ones. It stops at the
        ' first checked one because a single hit is enough to decide.
        Dim atleastOneCheckBoxIsChecked As Boolean = False
        For Each ctrl As Control In Panel2.Controls
            If TypeOf ctrl Is CheckBox Then
                If CType(ctrl, CheckBox).Checked Then
                    atleastOneCheckBoxIsChecked = True
                    Exit For
                    'This condition ensures that there is atleast one item selected so forth the delete option will be visible
                End If
            End If
        Next
        ' resetButton is usable only while some row is selected. Unchecking the last selected row
        ' disables it again.
        If atleastOneCheckBoxIsChecked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If

        ' The second scan looks only at visible checkboxes, so rows not yet revealed cannot block
        ' the select-all state. It does not exit early, but the result is the same.
        Dim allItemsAreChecked As Boolean = True
        For Each ctrl As Control In Me.Panel2.Controls
            If TypeOf ctrl Is CheckBox Then
                ' If no checkbox in Panel2 is visible, the flag stays True and CheckBoxMain ends
                ' up checked.
                If CType(ctrl, CheckBox).Visible Then
                    If CType(ctrl, CheckBox).Checked = False Then
                        allItemsAreChecked = False
                    End If
                End If
            End If
        Next

        ' There is no Else branch here; clearing CheckBoxMain is handled only by the
        ' unchecked-sender test at the top.
        If allItemsAreChecked Then
            CheckBoxMain.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Places the add-row link and the three total controls on one line, 52 pixels below the given
    ''' panel height. Each control keeps its own X position. Because pnlHeight is ByVal, the
    ''' caller's value is not changed.
    ''' </summary>
    Public Sub TotalFieldLocation(ByVal pnlHeight As Integer)
        pnlHeight = pnlHeight + 52
        ' Example: with Panel2 at height 81 (three rows), all four controls move to Y = 133.
        Me.AddNewRowLabel.Location = New System.Drawing.Point(AddNewRowLabel.Location.X, pnlHeight)
        Me.totalLabel.Location = New System.Drawing.Point(totalLabel.Location.X, pnlHeight)
        Me.txtAmountSpentTotal.Location = New System.Drawing.Point(txtAmountSpentTotal.Location.X, pnlHeight)
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(txtTaxablePerquisiteTotal.Location.X, pnlHeight)
    End Sub
    ''' <summary>
    ''' The blocks use independent If tests, not ElseIf, so each call re-applies every row from 1 up
    ''' to Counter+1. Example: Counter = 2 runs the first three blocks, showing rows 1 to 3 and
    ''' leaving Panel2 at height 81. Nothing here hides a row, and a negative Counter shows none.
    ''' Values above 23 show all 24 rows and no more.
    ''' </summary>
    Public Sub AddNewLinerFunc()
        ' Showing a new row means not every visible row is selected any more, so the select-all
        ' box is reset first.
        CheckBoxMain.Checked = False
        If Counter + 1 >= 1 Then
            Me.CheckBox1.Visible = True
            Me.SNO1.Visible = True
            Me.NOP1.Visible = True
            Me.txtSalary1.Visible = True
            Me.txtAmoRec1.Visible = True
            Me.txtTP1.Visible = True
            Me.txtAmountSpent1.Visible = True
            ' MonthlyIsPerquisiteComputed is zero-based, so row n reads index n-1. When the flag
            ' is True the row is made visible but EnableDisableControl is not called, so its text
            ' boxes keep whatever enabled state they already had.
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(0) = False Then
                EnableDisableControl(txtSalary1, "Enabled")
                EnableDisableControl(txtAmoRec1, "Enabled")
                EnableDisableControl(txtTP1, "Enabled")
                EnableDisableControl(txtAmountSpent1, "Enabled")
            End If
            ' Each row adds 27 pixels to Panel2's height at a fixed width of 880: row n gives 27 ×
            ' n. The Point is converted to the panel's Size.
            Me.Panel2.Size = New Drawing.Point(880, 27)
            ' The totals line is repositioned after every resize. When several rows are revealed
            ' in one call, only the last position set sticks.
            TotalFieldLocation(Me.Panel2.Height)
        End If
        If Counter + 1 >= 2 Then
            Me.CheckBox2.Visible = True
            Me.SNO2.Visible = True
            Me.NOP2.Visible = True
            Me.txtSalary2.Visible = True
            Me.txtAmoRec2.Visible = True
            Me.txtTP2.Visible = True
            Me.txtAmountSpent2.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(1) = False Then
                EnableDisableControl(txtSalary2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
                EnableDisableControl(txtTP2, "Enabled")
                EnableDisableControl(txtAmountSpent2, "Enabled")
            End If
            Me.Panel2.Size = New Drawing.Point(880, 54)
            TotalFieldLocation(Me.Panel2.Height)
        End If
        If Counter + 1 >= 3 Then
            Me.CheckBox3.Visible = True
            Me.SNO3.Visible = True
            Me.NOP3.Visible = True
            Me.txtSalary3.Visible = True
            Me.txtAmoRec3.Visible = True
            Me.txtTP3.Visible = True
            Me.txtAmountSpent3.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(2) = False Then
                EnableDisableControl(txtSalary3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
                EnableDisableControl(txtTP3, "Enabled")
                EnableDisableControl(txtAmountSpent3, "Enabled")
            End If
            Me.Panel2.Size = New Drawing.Point(880, 81)
            TotalFieldLocation(Me.Panel2.Height)
        End If
        If Counter + 1 >= 4 Then
            Me.CheckBox4.Visible = True
            Me.SNO4.Visible = True
            Me.NOP4.Visible = True
            Me.txtSalary4.Visible = True
            Me.txtAmoRec4.Visible = True
            Me.txtTP4.Visible = True
            Me.txtAmountSpent4.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(3) = False Then
                EnableDisableControl(txtSalary4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
                EnableDisableControl(txtTP4, "Enabled")
                EnableDisableControl(txtAmountSpent4, "Enabled")
            End If
            Me.Panel2.Size = New Drawing.Point(880, 108)
            TotalFieldLocation(Me.Panel2.Height)
        End If
        If Counter + 1 >= 5 Then
            Me.CheckBox5.Visible = True
            Me.SNO5.Visible = True
            Me.NOP5.Visible = True
            Me.txtSalary5.Visible = True
            Me.txtAmoRec5.Visible = True
            Me.txtTP5.Visible = True
            Me.txtAmountSpent5.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(4) = False Then
                EnableDisableControl(txtSalary5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
                EnableDisableControl(txtTP5, "Enabled")
                EnableDisableControl(txtAmountSpent5, "Enabled")
            End If
            Me.Panel2.Size = New Drawing.Point(880, 135)
            TotalFieldLocation(Me.Panel2.Height)
        End If
        If Counter + 1 >= 6 Then
            Me.CheckBox6.Visible = True
            Me.SNO6.Visible = True
            Me.NOP6.Visible = True
            Me.txtSalary6.Visible = True
            Me.txtAmoRec6.Visible = True
            Me.txtTP6.Visible = True
            Me.txtAmountSpent6.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(5) = False Then
                EnableDisableControl(txtSalary6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
                EnableDisableControl(txtTP6, "Enabled")
                EnableDisableControl(txtAmountSpent6, "Enabled")
            End If
            Me.Panel2.Size = New Drawing.Point(880, 162)
            TotalFieldLocation(Me.Panel2.Height)
        End If
        If Counter + 1 >= 7 Then
            Me.CheckBox7.Visible = True
            Me.SNO7.Visible = True
            Me.NOP7.Visible = True
            Me.txtSalary7.Visible = True
            Me.txtAmoRec7.Visible = True
            Me.txtTP7.Visible = True
            Me.txtAmountSpent7.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(6) = False Then
                EnableDisableControl(txtSalary7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
                EnableDisableControl(txtTP7, "Enabled")
                EnableDisableControl(txtAmountSpent7, "Enabled")
            End If
            Me.Panel2.Size = New Drawing.Point(880, 189)
            TotalFieldLocation(Me.Panel2.Height)
        End If
        If Counter + 1 >= 8 Then
            Me.CheckBox8.Visible = True
            Me.SNO8.Visible = True
            Me.NOP8.Visible = True
            Me.txtSalary8.Visible = True
            Me.txtAmoRec8.Visible = True
            Me.txtTP8.Visible = True
            Me.txtAmountSpent8.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(7) = False Then
                EnableDisableControl(txtSalary8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
                EnableDisableControl(txtTP8, "Enabled")
                EnableDisableControl(txtAmountSpent8, "Enabled")
            End If
            Me.Panel2.Size = New Drawing.Point(880, 216)
            TotalFieldLocation(Me.Panel2.Height)
        End If
        If Counter + 1 >= 9 Then
            Me.CheckBox9.Visible = True
            Me.SNO9.Visible = True
            Me.NOP9.Visible = True
            Me.txtSalary9.Visible = True
            Me.txtAmoRec9.Visible = True
            Me.txtTP9.Visible = True
            Me.txtAmountSpent9.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(8) = False Then
                EnableDisableControl(txtSalary9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
                EnableDisableControl(txtTP9, "Enabled")
                EnableDisableControl(txtAmountSpent9, "Enabled")
            End If
            Me.Panel2.Size = New Drawing.Point(880, 243)
            TotalFieldLocation(Me.Panel2.Height)
        End If
        If Counter + 1 >= 10 Then
            Me.CheckBox10.Visible = True
            Me.SNO10.Visible = True
            Me.NOP10.Visible = True
            Me.txtSalary10.Visible = True
            Me.txtAmoRec10.Visible = True
            Me.txtTP10.Visible = True
            Me.txtAmountSpent10.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(9) = False Then
                EnableDisableControl(txtSalary10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
                EnableDisableControl(txtTP10, "Enabled")
                EnableDisableControl(txtAmountSpent10, "Enabled")
            End If
            Me.Panel2.Size = New Drawing.Point(880, 270)
            TotalFieldLocation(Me.Panel2.Height)
        End If
        If Counter + 1 >= 11 Then
            Me.CheckBox11.Visible = True
            Me.SNO11.Visible = True
            Me.NOP11.Visible = True
            Me.txtSalary11.Visible = True
            Me.txtAmoRec11.Visible = True
            Me.txtTP11.Visible = True
            Me.txtAmountSpent11.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(10) = False Then
                EnableDisableControl(txtSalary11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
                EnableDisableControl(txtTP11, "Enabled")
                EnableDisableControl(txtAmountSpent11, "Enabled")
            End If
            Me.Panel2.Size = New Drawing.Point(880, 297)
            TotalFieldLocation(Me.Panel2.Height)
        End If
        If Counter + 1 >= 12 Then
            ' At row 12 the panel reaches 324 pixels, which is its largest height. Here the resize
            ' comes before the controls are shown, unlike in rows 1 to 11.
            Me.Panel2.Size = New Drawing.Point(880, 324)
            Me.CheckBox12.Visible = True
            Me.SNO12.Visible = True
            Me.NOP12.Visible = True
            Me.txtSalary12.Visible = True
            Me.txtAmoRec12.Visible = True
            Me.txtTP12.Visible = True
            Me.txtAmountSpent12.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(11) = False Then
                EnableDisableControl(txtSalary12, "Enabled")
                EnableDisableControl(txtAmoRec12, "Enabled")
                EnableDisableControl(txtTP12, "Enabled")
                EnableDisableControl(txtAmountSpent12, "Enabled")
            End If
            TotalFieldLocation(Me.Panel2.Height)
        End If
        ' From row 13 on, Panel2 is not resized, so its height stays at 324.
        If Counter + 1 >= 13 Then
            Me.CheckBox13.Visible = True
            Me.SNO13.Visible = True
            Me.NOP13.Visible = True
            Me.txtSalary13.Visible = True
            Me.txtAmoRec13.Visible = True
            Me.txtTP13.Visible = True
            Me.txtAmountSpent13.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(12) = False Then
                EnableDisableControl(txtSalary13, "Enabled")
                EnableDisableControl(txtAmoRec13, "Enabled")
                EnableDisableControl(txtTP13, "Enabled")
                EnableDisableControl(txtAmountSpent13, "Enabled")
            End If
            ' This call passes the unchanged height of 324, so the totals stay at Y = 376.
            TotalFieldLocation(Me.Panel2.Height)
        End If
        ' Rows 14 to 24 neither resize Panel2 nor move the totals line. They only show and unlock
        ' their controls.
        If Counter + 1 >= 14 Then
            Me.CheckBox14.Visible = True
            Me.SNO14.Visible = True
            Me.NOP14.Visible = True
            Me.txtSalary14.Visible = True
            Me.txtAmoRec14.Visible = True
            Me.txtTP14.Visible = True
            Me.txtAmountSpent14.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(13) = False Then
                EnableDisableControl(txtSalary14, "Enabled")
                EnableDisableControl(txtAmoRec14, "Enabled")
                EnableDisableControl(txtTP14, "Enabled")
                EnableDisableControl(txtAmountSpent14, "Enabled")
            End If
        End If
        If Counter + 1 >= 15 Then
            Me.CheckBox15.Visible = True
            Me.SNO15.Visible = True
            Me.NOP15.Visible = True
            Me.txtSalary15.Visible = True
            Me.txtAmoRec15.Visible = True
            Me.txtTP15.Visible = True
            Me.txtAmountSpent15.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(14) = False Then
                EnableDisableControl(txtSalary15, "Enabled")
                EnableDisableControl(txtAmoRec15, "Enabled")
                EnableDisableControl(txtTP15, "Enabled")
                EnableDisableControl(txtAmountSpent15, "Enabled")
            End If
        End If
        If Counter + 1 >= 16 Then
            Me.CheckBox16.Visible = True
            Me.SNO16.Visible = True
            Me.NOP16.Visible = True
            Me.txtSalary16.Visible = True
            Me.txtAmoRec16.Visible = True
            Me.txtTP16.Visible = True
            Me.txtAmountSpent16.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(15) = False Then
                EnableDisableControl(txtSalary16, "Enabled")
                EnableDisableControl(txtAmoRec16, "Enabled")
                EnableDisableControl(txtTP16, "Enabled")
                EnableDisableControl(txtAmountSpent16, "Enabled")
            End If
        End If
        If Counter + 1 >= 17 Then
            Me.CheckBox17.Visible = True
            Me.SNO17.Visible = True
            Me.NOP17.Visible = True
            Me.txtSalary17.Visible = True
            Me.txtAmoRec17.Visible = True
            Me.txtTP17.Visible = True
            Me.txtAmountSpent17.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(16) = False Then
                EnableDisableControl(txtSalary17, "Enabled")
                EnableDisableControl(txtAmoRec17, "Enabled")
                EnableDisableControl(txtTP17, "Enabled")
                EnableDisableControl(txtAmountSpent17, "Enabled")
            End If
        End If
        If Counter + 1 >= 18 Then
            Me.CheckBox18.Visible = True
            Me.SNO18.Visible = True
            Me.NOP18.Visible = True
            Me.txtSalary18.Visible = True
            Me.txtAmoRec18.Visible = True
            Me.txtTP18.Visible = True
            Me.txtAmountSpent18.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(17) = False Then
                EnableDisableControl(txtSalary18, "Enabled")
                EnableDisableControl(txtAmoRec18, "Enabled")
                EnableDisableControl(txtTP18, "Enabled")
                EnableDisableControl(txtAmountSpent18, "Enabled")
            End If
        End If
        If Counter + 1 >= 19 Then
            Me.CheckBox19.Visible = True
            Me.SNO19.Visible = True
            Me.NOP19.Visible = True
            Me.txtSalary19.Visible = True
            Me.txtAmoRec19.Visible = True
            Me.txtTP19.Visible = True
            Me.txtAmountSpent19.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(18) = False Then
                EnableDisableControl(txtSalary19, "Enabled")
                EnableDisableControl(txtAmoRec19, "Enabled")
                EnableDisableControl(txtTP19, "Enabled")
                EnableDisableControl(txtAmountSpent19, "Enabled")
            End If
        End If
        If Counter + 1 >= 20 Then
            Me.CheckBox20.Visible = True
            Me.SNO20.Visible = True
            Me.NOP20.Visible = True
            Me.txtSalary20.Visible = True
            Me.txtAmoRec20.Visible = True
            Me.txtTP20.Visible = True
            Me.txtAmountSpent20.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(19) = False Then
                EnableDisableControl(txtSalary20, "Enabled")
                EnableDisableControl(txtAmoRec20, "Enabled")
                EnableDisableControl(txtTP20, "Enabled")
                EnableDisableControl(txtAmountSpent20, "Enabled")
            End If
        End If
        If Counter + 1 >= 21 Then
            Me.CheckBox21.Visible = True
            Me.SNO21.Visible = True
            Me.NOP21.Visible = True
            Me.txtSalary21.Visible = True
            Me.txtAmoRec21.Visible = True
            Me.txtTP21.Visible = True
            Me.txtAmountSpent21.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(20) = False Then
                EnableDisableControl(txtSalary21, "Enabled")
                EnableDisableControl(txtAmoRec21, "Enabled")
                EnableDisableControl(txtTP21, "Enabled")
                EnableDisableControl(txtAmountSpent21, "Enabled")
            End If
        End If
        If Counter + 1 >= 22 Then
            Me.CheckBox22.Visible = True
            Me.SNO22.Visible = True
            Me.NOP22.Visible = True
            Me.txtSalary22.Visible = True
            Me.txtAmoRec22.Visible = True
            Me.txtTP22.Visible = True
            Me.txtAmountSpent22.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(21) = False Then
                EnableDisableControl(txtSalary22, "Enabled")
                EnableDisableControl(txtAmoRec22, "Enabled")
                EnableDisableControl(txtTP22, "Enabled")
                EnableDisableControl(txtAmountSpent22, "Enabled")
            End If
        End If
        If Counter + 1 >= 23 Then
            Me.CheckBox23.Visible = True
            Me.SNO23.Visible = True
            Me.NOP23.Visible = True
            Me.txtSalary23.Visible = True
            Me.txtAmoRec23.Visible = True
            Me.txtTP23.Visible = True
            Me.txtAmountSpent23.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(22) = False Then
                EnableDisableControl(txtSalary23, "Enabled")
                EnableDisableControl(txtAmoRec23, "Enabled")
                EnableDisableControl(txtTP23, "Enabled")
                EnableDisableControl(txtAmountSpent23, "Enabled")
            End If
        End If
        ' Row 24 is the last row the grid has. A Counter beyond 23 reveals nothing further.
        If Counter + 1 >= 24 Then
            Me.CheckBox24.Visible = True
            Me.SNO24.Visible = True
            Me.NOP24.Visible = True
            Me.txtSalary24.Visible = True
            Me.txtAmoRec24.Visible = True
            Me.txtTP24.Visible = True
            Me.txtAmountSpent24.Visible = True
            If EsopPerquisiteDetailss.MonthlyIsPerquisiteComputed(23) = False Then
                EnableDisableControl(txtSalary24, "Enabled")
                EnableDisableControl(txtAmoRec24, "Enabled")
                EnableDisableControl(txtTP24, "Enabled")
                EnableDisableControl(txtAmountSpent24, "Enabled")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sets Counter from the rows whose NOP box holds text, then shows those rows. The tests run in
    ''' row order and each one overwrites Counter, so the highest-numbered non-empty NOP wins, even
    ''' when earlier boxes are empty. Example: NOP1 to NOP5 filled and NOP3 blank gives Counter = 4,
    ''' showing rows 1 to 5.
    ''' </summary>
    Public Sub NumberOfPanelsLoader()

        ' If every NOP box is empty, none of these assignments runs and Counter keeps its previous
        ' value.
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
        ' Counter must be set before this call, because AddNewLinerFunc reads it to decide how
        ' many rows to show.
        AddNewLinerFunc()
    End Sub
    ''' <summary>
    ''' Also called directly by the Alt+A shortcut, which passes Nothing as the event args. This
    ''' handler never reads e, so that is harmless.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
        ' Counter has no upper check here. Each click raises it by one, and past 23 further clicks
        ' change nothing on screen.
        Counter = Counter + 1
        AddNewLinerFunc()
    End Sub
    ''' <summary>
    ''' Resets the error markers on each visible row's NOP box and marks that box as mandatory.
    ''' Hidden rows are skipped, so their Tag and error state stay as they were.
    ''' </summary>
    Public Sub ClearAllErrors()
        ' Clears the whole ErrProv collection first. The loop then resets the entries for the
        ' visible rows by their index.
        ClearError(ErrProv)
        Dim indx As Integer = 0
        For Each ctrl As Control In Me.Panel2.Controls
            If ctrl.Visible Then
                ' String.Contains is an ordinal, case-sensitive test. Option Compare Text does not
                ' affect it.
                If ctrl.Name.Contains("NOP") Then
                    ' The row number comes from the control name. Example: "NOP7" becomes 7 and
                    ' maps to ErrProv(6). Any visible Panel2 control whose name contains NOP must
                    ' be NOP followed only by digits, or CInt throws.
                    indx = CInt(ctrl.Name.Replace("NOP", ""))
                    ' Setting the Tag to "Mandatory" puts each visible NOP box back in the
                    ' required state on every clear.
                    ctrl.Tag = "Mandatory"
                    ' The cast requires each NOP control to be a RadTextBox. The False argument is
                    ' passed to SetControlerror for that row's own error provider.
                    SetControlerror(CType(ctrl, Telerik.WinControls.UI.RadTextBox), ErrProv(indx - 1), False)
                    ' A blink rate of 0 is applied to the same zero-based ErrProv entry that was
                    ' just reset for this row.
                    WinFormsStandIn.SetBlinkRate(ErrProv(indx - 1), 0)
                End If
                If ctrl.Name.Contains("txtAmoRec") Then
                    indx = CInt(ctrl.Name.Replace("txtAmoRec", ""))
                    Dim NopName As String = "txtSalary" & indx
                    Dim NOP As RadTextBox = CType(Panel2.Controls.Find(NopName, False)(0), RadTextBox)
                End If
            End If
        Next
        ' Refresh repaints the form at once, so the cleared error markers disappear without
        ' waiting for the next paint.
        Me.Refresh()

    End Sub
    ''' <summary>
    ''' Escape closes the form, Alt+A adds a row, and every key press clears the row errors.
    ''' </summary>
    Private Sub frmEsopPerquisite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Close does not end this handler, so the code below still runs in the same call.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Errors are cleared on every key, including the Escape and Alt+A presses, before the
        ' shortcut check.
        ClearAllErrors()
        ' In VB the = binds tighter than And, so this reads as e.Alt And (e.KeyCode = Keys.A).
        ' Both operands are Boolean, so it is a logical And.
        If e.Alt And e.KeyCode = Keys.A Then
            ' Reuses the link handler so the keyboard shortcut and the link raise Counter in
            ' exactly the same way.
            AddNewRowLabel_LinkClicked(sender, Nothing)
        End If
    End Sub
End Class
