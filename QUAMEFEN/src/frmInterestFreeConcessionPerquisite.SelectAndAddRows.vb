' Keeps a form's fixed set of 24 rows in Panel2 in step with the user; each row is a checkbox plus
' SNO, NOP, txtType, txtTP and MI controls, and rows are shown, ticked and cleared as groups.
' NumberOfPanelsLoader sets the shared Counter from the highest-numbered NOP box that holds text.
' It then calls AddNewLinerFunc, which shows rows 1 through Counter + 1, locks their entry fields,
' grows Panel2 and calls TotalFieldLocation to move the total footer down with it. CheckBoxMain
' and the row checkboxes drive each other through their handlers: the row handlers set
' resetButton.Enabled from whether any checkbox in Panel2 is ticked, and the master handler sets
' it directly. Option Compare Text makes VB's = and <> string operators in this file, such as the
' NOP text tests, ignore case; it does not change String.Contains.
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.RadPdfProcessingService
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Localization
Imports Telerik.WinControls.UI.Docking
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports GenricClass
Imports Scripting

Partial Public Class frmInterestFreeConcessionPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "CheckBoxMain_CheckStateChanged"
    ''' <summary>
    ''' Wired to Click, not CheckStateChanged, so it runs only on a user click or PerformClick. The
    ''' row handler's code assignments to CheckBoxMain.Checked therefore never call back into it.
    ''' WinForms toggles a CheckBox's state before raising Click, so Checked here is already the new
    ''' value.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMain.Click
        '**
        '       ************************************************************************************
        '       *     Purpose - Enabling Disabling Controls                                        *
        '       *      Inputs -   ---------- NA                                               *
        '       *      Outputs - ----- Operation To Enable Disable Objects                                   *
        '       ************************************************************************************
        '*
        Dim ctl As Control
        ' Ticking reaches only visible row boxes, so rows that are not shown stay unticked. Each
        ' assignment that changes a box raises the row handlers; a box that is already ticked
        ' raises nothing.
        If CheckBoxMain.Checked = True Then


            For Each ctl In Panel2.Controls

                ' Boxes are matched by type, not by name, so any CheckBox placed in Panel2 is
                ' ticked here, not only CheckBox1 to CheckBox24.
                If TypeOf ctl Is CheckBox Then

                    If CType(ctl, CheckBox).Visible = True Then
                        CType(ctl, CheckBox).Checked = True

                    End If
                End If

            Next
            ' Set unconditionally, even when no row is visible. The row handlers that fire during
            ' the loop set the same value only for boxes whose state actually changed.
            resetButton.Enabled = True

        Else
            ' Unticking clears all 24 row boxes by name, hidden ones included. Each change raises
            ' the row handlers, which recompute resetButton while the boxes clear one by one. The
            ' assignment at the end then leaves the button disabled.
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            CheckBox6.Checked = False
            CheckBox7.Checked = False
            CheckBox8.Checked = False
            CheckBox9.Checked = False
            CheckBox10.Checked = False
            CheckBox11.Checked = False
            CheckBox12.Checked = False
            CheckBox13.Checked = False
            CheckBox14.Checked = False
            CheckBox15.Checked = False
            CheckBox16.Checked = False
            CheckBox17.Checked = False
            CheckBox18.Checked = False
            CheckBox19.Checked = False
            CheckBox20.Checked = False
            CheckBox21.Checked = False
            CheckBox22.Checked = False
            CheckBox23.Checked = False
            CheckBox24.Checked = False
            resetButton.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Shared handler for all 24 row boxes. Unticking a row clears the master box, and resetButton
    ''' follows whether any box in Panel2 is ticked. The master box is ticked again once every
    ''' visible row box is ticked. Rows 2 to 24 also have a handler of their own; both handlers
    ''' compute resetButton the same way, so the result does not depend on which one runs last.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox18.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox24.CheckStateChanged
        ' A hidden sender does not count in the all-ticked test below. So after a hidden box is
        ' unticked, the master box can be ticked again within this same call.
        If CType(sender, CheckBox).Checked = False Then
            CheckBoxMain.Checked = False
        End If
        ' Same test as AnyRowChecked: the loop stops at the first ticked checkbox in Panel2,
        ' visible or not.
        Dim CheckValue As Boolean = False
        For Each ctl As Control In Panel2.Controls

            If TypeOf ctl Is CheckBox Then

                If CType(ctl, CheckBox).Checked = True Then
                    CheckValue = True
                    Exit For
                End If
            End If

        Next
        If CheckValue = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
        ' Flag1 starts True and is cleared by any visible, unticked box. If no box is visible at
        ' all, it stays True and the master box is ticked.
        Dim Flag1 As Boolean = True
        For Each ctl As Control In Panel2.Controls

            If TypeOf ctl Is CheckBox Then

                ' Boxes whose name contains ChkIsRailAir are left out of the all-ticked test.
                ' Contains is an ordinal, case-sensitive match even under Option Compare Text. And
                ' evaluates both operands, which costs nothing here since both are plain property
                ' reads.
                If CType(ctl, CheckBox).Visible = True And ctl.Name.Contains("ChkIsRailAir") = False Then
                    If CType(ctl, CheckBox).Checked = False Then
                        Flag1 = False

                    End If
                End If
            End If

        Next
        ' This handler only ever ticks the master box here; clearing happens at the top, when the
        ' sender itself is unticked. Setting Checked in code does not raise Click, so
        ' CheckBoxMain_CheckStateChanged does not run and the other rows are left as they are.
        If Flag1 = True Then
            CheckBoxMain.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' CheckBox2 also raises the shared row handler, which sets resetButton from all boxes in
    ''' Panel2. This handler sets it the same way, from all boxes in Panel2. CheckBox3 to CheckBox24
    ''' below follow the same pattern.
    ''' </summary>
    Private Sub CheckBox2_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckStateChanged
        ' Example: with only row 5 ticked, unticking row 5 makes AnyRowChecked return False, and
        ' the button is disabled.
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox3_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox4_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox5_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox6_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox7_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox8_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox9_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox10_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub

    Private Sub CheckBox11_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox12_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub

    Private Sub CheckBox13_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox13.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox14_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox14.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox15_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox15.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox16_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox16.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox17_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox17.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox18_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox18.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox19_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox19.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox20_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox20.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub

    Private Sub CheckBox21_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox21.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox22_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox22.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    Private Sub CheckBox23_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox23.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' This is the last of the per-row handlers. CheckBox1 has none of its own, so for row 1 only
    ''' the shared handler sets resetButton.
    ''' </summary>
    Private Sub CheckBox24_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox24.CheckStateChanged
        If AnyRowChecked() = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True at the first ticked checkbox found in Panel2, including hidden rows and any
    ''' other checkbox placed in the panel. Returns False when the panel holds no checkbox or none
    ''' is ticked.
    ''' </summary>
    Private Function AnyRowChecked() As Boolean
        For Each ctl As Control In Panel2.Controls
            If TypeOf ctl Is CheckBox AndAlso CType(ctl, CheckBox).Checked Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

#Region "TotalFieldLocation"
    ''' <summary>
    ''' Places the footer controls at one common Y, the given height plus 27, with fixed X positions
    ''' 4, 78 and 386. pnlHeight is passed ByVal, so the addition changes neither the caller's value
    ''' nor Panel2.
    ''' </summary>
    Public Sub TotalFieldLocation(ByVal pnlHeight As Integer)
        '**
        '  ************************************************************************************************
        '  *                                                                                              *
        '  * Procedure Name :   TotalFieldLocation                                                        *
        '  * Purpose        :   TotalFieldLocation                                               *
        '  *                                                                                              *
        '  ************************************************************************************************
        '*


        pnlHeight = pnlHeight + 27


        ' Example: with three rows shown, Panel2 is 81 high, and the label, total label and total
        ' box all land at Y 108.
        AddNewRowLabel.Location = New Point(4, pnlHeight)
        totalLabel.Location = New Point(78, pnlHeight)
        txtTaxablePerquisiteTotal.Location = New Point(386, pnlHeight)

    End Sub

#End Region

#Region "Add  Labour Deatail on NOP"

    ''' <summary>
    ''' Shows the first Counter + 1 rows. The If blocks are cumulative, so a Counter of 2 passes the
    ''' tests for rows 1, 2 and 3 and reveals exactly those. It only ever sets Visible to True, so
    ''' rows above Counter + 1 keep whatever visibility they already had. A Counter below 0 reveals
    ''' nothing and leaves Panel2 and the footer unchanged.
    ''' </summary>
    Public Sub AddNewLinerFunc()
        ' Cleared in code, which does not raise Click, so the row boxes keep their ticks. The
        ' master box stays clear until a row box changes and the row handler ticks it again.
        CheckBoxMain.Checked = False
        If Counter + 1 >= 1 Then

            CheckBox1.Visible = True
            SNO1.Visible = True
            NOP1.Visible = True
            txtType1.Visible = True
            txtTP1.Visible = True
            MI1.Visible = True

            ' Each shown row passes its type, TP and NOP controls to EnableDisableControl with
            ' "Disabled". The row's checkbox, SNO and MI are only made visible.
            EnableDisableControl(txtType1, "Disabled")
            EnableDisableControl(txtTP1, "Disabled")
            EnableDisableControl(NOP1, "Disabled")

            '----On 30/08/2017-----
            Panel2.Size = New Point(863, 27)
            ' Panel2 is sized to 27 pixels per shown row before the footer is placed from its
            ' height: 27 for one row, 54 for two, up to 324 for twelve. The footer therefore moves
            ' down 27 pixels with each row.
            TotalFieldLocation(Panel2.Height)
            '--------


        End If
        If Counter + 1 >= 2 Then

            CheckBox2.Visible = True
            SNO2.Visible = True
            NOP2.Visible = True
            txtType2.Visible = True
            txtTP2.Visible = True
            MI2.Visible = True

            EnableDisableControl(txtType2, "Disabled")
            EnableDisableControl(txtTP2, "Disabled")
            EnableDisableControl(NOP2, "Disabled")

            ' Each block that passes overwrites the size set by the one before it. So the last
            ' passing block, up to row 12, decides the final height.
            Panel2.Size = New Point(863, 54)

            '----On 30/08/2017-----

            TotalFieldLocation(Panel2.Height)
            '--------


        End If
        If Counter + 1 >= 3 Then

            CheckBox3.Visible = True
            SNO3.Visible = True
            NOP3.Visible = True
            txtType3.Visible = True
            txtTP3.Visible = True
            MI3.Visible = True

            EnableDisableControl(txtType3, "Disabled")
            EnableDisableControl(txtTP3, "Disabled")
            EnableDisableControl(NOP3, "Disabled")

            Panel2.Size = New Point(863, 81)


            '----On 30/08/2017-----
            TotalFieldLocation(Panel2.Height)
            '--------

        End If
        If Counter + 1 >= 4 Then

            CheckBox4.Visible = True
            SNO4.Visible = True
            NOP4.Visible = True
            txtType4.Visible = True
            txtTP4.Visible = True
            MI4.Visible = True

            EnableDisableControl(txtType4, "Disabled")
            EnableDisableControl(txtTP4, "Disabled")
            EnableDisableControl(NOP4, "Disabled")

            Panel2.Size = New Point(863, 108)


            '----On 30/08/2017-----
            TotalFieldLocation(Panel2.Height)
            '--------

        End If
        If Counter + 1 >= 5 Then

            CheckBox5.Visible = True
            SNO5.Visible = True
            NOP5.Visible = True
            txtType5.Visible = True
            txtTP5.Visible = True
            MI5.Visible = True

            EnableDisableControl(txtType5, "Disabled")
            EnableDisableControl(txtTP5, "Disabled")
            EnableDisableControl(NOP5, "Disabled")

            Panel2.Size = New Point(863, 135)


            '----On 30/08/2017-----
            TotalFieldLocation(Panel2.Height)
            '--------

        End If
        If Counter + 1 >= 6 Then

            CheckBox6.Visible = True
            SNO6.Visible = True
            NOP6.Visible = True
            txtType6.Visible = True
            txtTP6.Visible = True
            MI6.Visible = True


            EnableDisableControl(txtType6, "Disabled")
            EnableDisableControl(txtTP6, "Disabled")
            EnableDisableControl(NOP6, "Disabled")

            Panel2.Size = New Point(863, 162)


            '----On 30/08/2017-----
            TotalFieldLocation(Panel2.Height)
            '--------
        End If
        If Counter + 1 >= 7 Then

            CheckBox7.Visible = True
            SNO7.Visible = True
            NOP7.Visible = True
            txtType7.Visible = True
            txtTP7.Visible = True
            MI7.Visible = True


            EnableDisableControl(txtType7, "Disabled")
            EnableDisableControl(txtTP7, "Disabled")
            EnableDisableControl(NOP7, "Disabled")

            Panel2.Size = New Point(863, 189)


            '----On 30/08/2017-----
            TotalFieldLocation(Panel2.Height)
            '--------
        End If
        If Counter + 1 >= 8 Then

            CheckBox8.Visible = True
            SNO8.Visible = True
            NOP8.Visible = True
            txtType8.Visible = True
            txtTP8.Visible = True
            MI8.Visible = True

            EnableDisableControl(txtType8, "Disabled")
            EnableDisableControl(txtTP8, "Disabled")
            EnableDisableControl(NOP8, "Disabled")

            Panel2.Size = New Point(863, 216)


            '----On 30/08/2017-----
            TotalFieldLocation(Panel2.Height)
            '--------
        End If
        If Counter + 1 >= 9 Then

            CheckBox9.Visible = True
            SNO9.Visible = True
            NOP9.Visible = True
            txtType9.Visible = True
            txtTP9.Visible = True
            MI9.Visible = True

            EnableDisableControl(txtType9, "Disabled")
            EnableDisableControl(txtTP9, "Disabled")
            EnableDisableControl(NOP9, "Disabled")

            Panel2.Size = New Point(863, 243)


            '----On 30/08/2017-----
            TotalFieldLocation(Panel2.Height)
            '--------
        End If
        If Counter + 1 >= 10 Then

            CheckBox10.Visible = True
            SNO10.Visible = True
            NOP10.Visible = True

            txtType10.Visible = True
            txtTP10.Visible = True
            MI10.Visible = True


            EnableDisableControl(txtType10, "Disabled")
            EnableDisableControl(txtTP10, "Disabled")
            EnableDisableControl(NOP10, "Disabled")

            Panel2.Size = New Point(863, 270)


            '----On 30/08/2017-----
            TotalFieldLocation(Panel2.Height)
            '--------
        End If
        If Counter + 1 >= 11 Then

            CheckBox11.Visible = True
            SNO11.Visible = True
            NOP11.Visible = True
            txtType11.Visible = True
            txtTP11.Visible = True
            MI11.Visible = True


            EnableDisableControl(txtType11, "Disabled")
            EnableDisableControl(txtTP11, "Disabled")
            EnableDisableControl(NOP11, "Disabled")

            Panel2.Size = New Point(863, 297)


            '----On 30/08/2017-----
            TotalFieldLocation(Panel2.Height)
            '--------
        End If
        If Counter + 1 >= 12 Then
            ' Twelve rows give the largest height set anywhere in this method: 12 × 27 = 324, with
            ' the width kept at 863.
            Panel2.Size = New Point(863, 324)

            CheckBox12.Visible = True
            SNO12.Visible = True
            NOP12.Visible = True
            txtType12.Visible = True
            txtTP12.Visible = True
            MI12.Visible = True


            EnableDisableControl(txtType12, "Disabled")
            EnableDisableControl(txtTP12, "Disabled")
            EnableDisableControl(NOP12, "Disabled")

            '----On 30/08/2017-----
            TotalFieldLocation(Panel2.Height)
            '--------
        End If
        ' Row 13 does not resize Panel2. It calls TotalFieldLocation with the unchanged height of
        ' 324, so for 13 or more rows the footer stays at Y 351.
        If Counter + 1 >= 13 Then

            CheckBox13.Visible = True
            SNO13.Visible = True
            NOP13.Visible = True
            txtType13.Visible = True
            txtTP13.Visible = True
            MI13.Visible = True

            EnableDisableControl(txtType13, "Disabled")
            EnableDisableControl(txtTP13, "Disabled")
            EnableDisableControl(NOP13, "Disabled")

            '----On 30/08/2017-----
            TotalFieldLocation(Panel2.Height)
            '--------
        End If
        ' From row 14 on, neither the panel size nor the footer changes. Each block instead moves
        ' its MI control to the Y of the same row's SNO control, keeping MI's X.
        If Counter + 1 >= 14 Then

            CheckBox14.Visible = True
            SNO14.Visible = True
            NOP14.Visible = True
            txtType14.Visible = True
            txtTP14.Visible = True
            MI14.Visible = True

            EnableDisableControl(txtType14, "Disabled")
            EnableDisableControl(txtTP14, "Disabled")
            EnableDisableControl(NOP14, "Disabled")
            MI14.Location = New Point(MI14.Location.X, SNO14.Location.Y)

        End If
        If Counter + 1 >= 15 Then

            CheckBox15.Visible = True
            SNO15.Visible = True
            NOP15.Visible = True
            txtType15.Visible = True
            txtTP15.Visible = True
            MI15.Visible = True

            EnableDisableControl(txtType15, "Disabled")
            EnableDisableControl(txtTP15, "Disabled")
            EnableDisableControl(NOP15, "Disabled")

            MI15.Location = New Point(MI15.Location.X, SNO15.Location.Y)

        End If
        If Counter + 1 >= 16 Then

            CheckBox16.Visible = True
            SNO16.Visible = True
            NOP16.Visible = True
            txtType16.Visible = True
            txtTP16.Visible = True
            MI16.Visible = True

            EnableDisableControl(txtType16, "Disabled")
            EnableDisableControl(txtTP16, "Disabled")
            EnableDisableControl(NOP16, "Disabled")
            MI16.Location = New Point(MI16.Location.X, SNO16.Location.Y)

        End If
        If Counter + 1 >= 17 Then

            CheckBox17.Visible = True
            SNO17.Visible = True
            NOP17.Visible = True
            txtType17.Visible = True
            txtTP17.Visible = True
            MI17.Visible = True

            EnableDisableControl(txtType17, "Disabled")
            EnableDisableControl(txtTP17, "Disabled")
            EnableDisableControl(NOP17, "Disabled")
            MI17.Location = New Point(MI17.Location.X, SNO17.Location.Y)

        End If
        If Counter + 1 >= 18 Then

            CheckBox18.Visible = True
            SNO18.Visible = True
            NOP18.Visible = True
            txtType18.Visible = True
            txtTP18.Visible = True
            MI18.Visible = True

            EnableDisableControl(txtType18, "Disabled")
            EnableDisableControl(txtTP18, "Disabled")
            EnableDisableControl(NOP18, "Disabled")
            MI18.Location = New Point(MI18.Location.X, SNO18.Location.Y)

        End If
        If Counter + 1 >= 19 Then

            CheckBox19.Visible = True
            SNO19.Visible = True
            NOP19.Visible = True
            txtType19.Visible = True
            txtTP19.Visible = True
            MI19.Visible = True

            EnableDisableControl(txtType19, "Disabled")
            EnableDisableControl(txtTP19, "Disabled")
            EnableDisableControl(NOP19, "Disabled")
            MI19.Location = New Point(MI19.Location.X, SNO19.Location.Y)

        End If
        If Counter + 1 >= 20 Then

            CheckBox20.Visible = True
            SNO20.Visible = True
            NOP20.Visible = True
            txtType20.Visible = True
            txtTP20.Visible = True
            MI20.Visible = True

            EnableDisableControl(txtType20, "Disabled")
            EnableDisableControl(txtTP20, "Disabled")
            EnableDisableControl(NOP20, "Disabled")
            MI20.Location = New Point(MI20.Location.X, SNO20.Location.Y)

        End If
        If Counter + 1 >= 21 Then

            CheckBox21.Visible = True
            SNO21.Visible = True
            NOP21.Visible = True
            txtType21.Visible = True
            txtTP21.Visible = True
            MI21.Visible = True

            EnableDisableControl(txtType21, "Disabled")
            EnableDisableControl(txtTP21, "Disabled")
            EnableDisableControl(NOP21, "Disabled")
            MI21.Location = New Point(MI21.Location.X, SNO21.Location.Y)

        End If
        If Counter + 1 >= 22 Then

            CheckBox22.Visible = True
            SNO22.Visible = True
            NOP22.Visible = True
            txtType22.Visible = True
            txtTP22.Visible = True
            MI22.Visible = True

            EnableDisableControl(txtType22, "Disabled")
            EnableDisableControl(txtTP22, "Disabled")
            EnableDisableControl(NOP22, "Disabled")
            MI22.Location = New Point(MI22.Location.X, SNO22.Location.Y)

        End If
        If Counter + 1 >= 23 Then

            CheckBox23.Visible = True
            SNO23.Visible = True
            NOP23.Visible = True
            txtType23.Visible = True
            txtTP23.Visible = True
            MI23.Visible = True

            EnableDisableControl(txtType23, "Disabled")
            EnableDisableControl(txtTP23, "Disabled")
            EnableDisableControl(NOP23, "Disabled")
            MI23.Location = New Point(MI23.Location.X, SNO23.Location.Y)

        End If
        ' Row 24 is the last row. A Counter of 23 shows all 24 rows, and any higher value has no
        ' further effect.
        If Counter + 1 >= 24 Then

            CheckBox24.Visible = True
            SNO24.Visible = True
            NOP24.Visible = True
            txtType24.Visible = True
            txtTP24.Visible = True
            MI24.Visible = True

            EnableDisableControl(txtType24, "Disabled")
            EnableDisableControl(txtTP24, "Disabled")
            EnableDisableControl(NOP24, "Disabled")
            MI24.Location = New Point(MI24.Location.X, SNO24.Location.Y)

        End If
    End Sub

    ''' <summary>
    ''' Sets Counter from which NOP boxes hold text, then reveals rows through AddNewLinerFunc. The
    ''' tests run from NOP1 to NOP24 and each later hit overwrites the earlier one. Counter
    ''' therefore ends as the number of the highest filled NOP box minus 1, and gaps in between do
    ''' not matter.
    ''' </summary>
    Public Sub NumberOfPanelsLoader()


        ' Example: text in NOP1, NOP2 and NOP5 only gives Counter 4, so five rows are shown,
        ' including the empty rows 3 and 4. If no NOP box holds text, Counter is not assigned
        ' here, and AddNewLinerFunc works from whatever value it already had.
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

        ' Called last, so the rows shown match the Counter just worked out. AddNewLinerFunc also
        ' clears the master checkbox without touching the row ticks.
        AddNewLinerFunc()

    End Sub


#End Region



End Class
