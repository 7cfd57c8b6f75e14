' Handles the numbered entry rows of a perquisite form. There are up to 24 rows, and each has a
' NOP box, a facility drop-down, a salary box and an amount box. The shared Counter field holds
' the zero-based index of the last row in use. NumberOfPanelsLoader derives it from the filled NOP
' boxes, and the add-row link or Alt+A advances it by one; both then hand off to AddNewLinerFunc.
' The Shown handler ties an error-provider slot to each row, ClearAllErrors resets those slots on
' every key press, and changing a row's facility drop-down warns the user, enables or disables and
' zeroes that row's boxes, and reruns its salary recalculation.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DataAccessLayer.modRecordSet
Imports DataAccessLayer.modGlobalConstants
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports GenricClass
Imports TelerikData
Imports Telerik.WinControls.Documents.FormatProviders.Html.Extensions
Imports Telerik.WinControls

Partial Public Class frmLunchRefreshmentPerquisite
    Inherits RadForm

    ''' <summary>
    ''' Sets Counter to the zero-based index of the highest-numbered row whose NOP box has text,
    ''' then calls AddNewLinerFunc with that value. The checks run from row 1 to row 24 and each hit
    ''' overwrites the previous one, so gaps are ignored: with NOP1, NOP2 and NOP5 filled, Counter
    ''' ends at 4, not 2. If every box is empty, Counter keeps whatever value it already had.
    ''' </summary>
    Sub NumberOfPanelsLoader()

        ' In Visual Basic string comparison a Nothing Text counts as equal to "", so an unset box
        ' is treated as empty here.
        If NOP1.Text <> "" Then
            ' Row n maps to Counter n-1, so a form with only the first row filled leaves Counter
            ' at 0.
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

        ' Two-digit rows follow the same n-1 rule, e.g. NOP10 gives 9.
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

        ' Row 24 is the last one checked, so Counter can be set no higher than 23 here.
        If NOP24.Text <> "" Then
            Counter = 23
        End If

        ' AddNewLinerFunc runs once, after the whole scan, with Counter already at its final
        ' value.
        AddNewLinerFunc()
    End Sub

    ''' <summary>
    ''' Adds a row by advancing Counter before calling AddNewLinerFunc, so it builds on the count
    ''' NumberOfPanelsLoader set. The Alt+A shortcut in the KeyDown handler also calls this method
    ''' and passes Nothing for the event arguments, so the body must not read e.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked

        ' Each call moves Counter up by exactly one; starting from 0 (one row), the first click
        ' gives 1, the second row.
        Counter = Counter + 1

        AddNewLinerFunc()

    End Sub

    ''' <summary>
    ''' Resets the validation display of every visible row. It clears the shared ErrProv set, then
    ''' each visible NOPn box is marked Mandatory again and has its error cleared on ErrProv(n-1),
    ''' the same slot the Shown handler attached to it. Hidden rows are skipped, so their tags and
    ''' error states stay as they were.
    ''' </summary>
    Public Sub ClearAllErrors()
        modCommon.ClearError(ErrProv)
        ' i holds the row number parsed from the current control's name.
        Dim i As Integer = 0
        ' Only direct children of Panel2 are visited; controls nested in other containers inside
        ' it are not reached.
        For Each ctl As Control In Panel2.Controls
            ' checking for visibility
            If ctl.Visible = True Then
                ' String.Contains is an ordinal, case-sensitive match; Option Compare Text affects
                ' only Visual Basic's own comparison operators, not this method.
                If ctl.Name.Contains("NOP") Then
                    ' Removing the prefix leaves the digits, e.g. NOP12 gives 12 and so the slot
                    ' ErrProv(11). A name with any other characters left over would make CInt
                    ' throw.
                    i = CInt(ctl.Name.Replace("NOP", ""))
                    ' The tag is reset to Mandatory on every pass, whatever it held before.
                    ctl.Tag = "Mandatory"
                    ' False is passed together with the row's own zero-based provider slot, the
                    ' one at n-1.
                    modCommon.SetControlerror(CType(ctl, RadTextBox), ErrProv(i - 1), False)
                    ' The same n-1 slot gets a blink rate of 0.
                    WinFormsStandIn.SetBlinkRate(ErrProv(i - 1), 0)
                End If
                'For Loop for  Amount of Salary.........
                If ctl.Name.Contains("txtAmoRec") Then
                    ' Amount boxes are numbered like NOP boxes: txtAmoRec7 yields 7, and the
                    ' lookup below then looks for txtSalary7.
                    i = CInt(ctl.Name.Replace("txtAmoRec", ""))
                    Dim tmp As String
                    tmp = "txtSalary" & CStr(i)
                    ' Find with False searches only Panel2's own children, and taking element (0)
                    ' throws if no salary box with that number exists there.
                    Dim cctl As RadTextBox = CType(Panel2.Controls.Find(tmp, False)(0), RadTextBox)
                End If
            End If
        Next
        ' Repaints the form so the cleared error icons disappear straight away.
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Runs for each key press the form receives. Escape closes the form, every key then clears the
    ''' validation errors, and Alt+A adds a row.
    ''' </summary>
    Private Sub frmEducationPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            ' Close does not return from this method, so the error clearing below still runs after
            ' Escape.
            Me.Close()
        End If

        ' Any key, including a modifier pressed on its own, resets the error display, so errors
        ' disappear as soon as the user types.
        ClearAllErrors()

        ' And evaluates both sides; here both are plain property reads, so that has no side
        ' effect.
        If e.Alt = True And e.KeyCode = Keys.A Then
            ' Nothing is passed as the link event arguments because there is no real link click.
            AddNewRowLabel_LinkClicked(sender, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Attaches an error-provider slot to each row's NOP box and amount box when the form is first
    ''' shown. NOP boxes use ErrProv and amount boxes use CompErrProv, both indexed n-1, which is
    ''' the mapping ClearAllErrors relies on when it computes ErrProv(i - 1).
    ''' </summary>
    Private Sub frmEducationPerquisite_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        'EFFECTING AMOUNT TEXT BOX'S ERROR PROVIDER TOO
        AddErrorProvider1(NOP1, ErrProv, 0)
        AddErrorProvider1(NOP2, ErrProv, 1)
        AddErrorProvider1(NOP3, ErrProv, 2)
        AddErrorProvider1(NOP4, ErrProv, 3)
        AddErrorProvider1(NOP5, ErrProv, 4)
        AddErrorProvider1(NOP6, ErrProv, 5)
        AddErrorProvider1(NOP7, ErrProv, 6)
        AddErrorProvider1(NOP8, ErrProv, 7)
        AddErrorProvider1(NOP9, ErrProv, 8)
        AddErrorProvider1(NOP10, ErrProv, 9)
        AddErrorProvider1(NOP11, ErrProv, 10)
        AddErrorProvider1(NOP12, ErrProv, 11)
        AddErrorProvider1(NOP13, ErrProv, 12)
        AddErrorProvider1(NOP14, ErrProv, 13)
        AddErrorProvider1(NOP15, ErrProv, 14)
        AddErrorProvider1(NOP16, ErrProv, 15)
        AddErrorProvider1(NOP17, ErrProv, 16)
        AddErrorProvider1(NOP18, ErrProv, 17)
        AddErrorProvider1(NOP19, ErrProv, 18)
        AddErrorProvider1(NOP20, ErrProv, 19)
        AddErrorProvider1(NOP21, ErrProv, 20)
        AddErrorProvider1(NOP22, ErrProv, 21)
        AddErrorProvider1(NOP23, ErrProv, 22)
        ' NOP24 takes slot 23, the last index used in ErrProv.
        AddErrorProvider1(NOP24, ErrProv, 23)


        ' Amount boxes use CompErrProv, an array separate from the NOP boxes' ErrProv, with the
        ' same n-1 indexing: txtAmoRec1 takes slot 0.
        AddErrorProvider1(txtAmoRec1, CompErrProv, 0)
        AddErrorProvider1(txtAmoRec2, CompErrProv, 1)
        AddErrorProvider1(txtAmoRec3, CompErrProv, 2)
        AddErrorProvider1(txtAmoRec4, CompErrProv, 3)
        AddErrorProvider1(txtAmoRec5, CompErrProv, 4)
        AddErrorProvider1(txtAmoRec6, CompErrProv, 5)
        AddErrorProvider1(txtAmoRec7, CompErrProv, 6)
        AddErrorProvider1(txtAmoRec8, CompErrProv, 7)
        AddErrorProvider1(txtAmoRec9, CompErrProv, 8)
        AddErrorProvider1(txtAmoRec10, CompErrProv, 9)
        AddErrorProvider1(txtAmoRec11, CompErrProv, 10)
        AddErrorProvider1(txtAmoRec12, CompErrProv, 11)
        AddErrorProvider1(txtAmoRec13, CompErrProv, 12)
        AddErrorProvider1(txtAmoRec14, CompErrProv, 13)
        AddErrorProvider1(txtAmoRec15, CompErrProv, 14)
        AddErrorProvider1(txtAmoRec16, CompErrProv, 15)
        AddErrorProvider1(txtAmoRec17, CompErrProv, 16)
        AddErrorProvider1(txtAmoRec18, CompErrProv, 17)
        AddErrorProvider1(txtAmoRec19, CompErrProv, 18)
        AddErrorProvider1(txtAmoRec20, CompErrProv, 19)
        AddErrorProvider1(txtAmoRec21, CompErrProv, 20)
        AddErrorProvider1(txtAmoRec22, CompErrProv, 21)
        AddErrorProvider1(txtAmoRec23, CompErrProv, 22)
        ' txtAmoRec24 takes slot 23, the last index used in CompErrProv.
        AddErrorProvider1(txtAmoRec24, CompErrProv, 23)

    End Sub

    ''' <summary>
    ''' The Save button passes all of its work to SaveData.
    ''' </summary>
    Private Sub SaveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        SaveData()

    End Sub

    ''' <summary>
    ''' Re-applies the enabled state of one row's salary and amount boxes from that row's facility
    ''' drop-down. Index 0 disables both boxes, and any other index, including -1 for no selection,
    ''' enables them. Values outside 1 to 24 change nothing. Unlike the SelectedIndexChanged
    ''' handlers, it neither zeroes the boxes nor shows the zero-value message.
    ''' </summary>
    Private Sub DropDownEnableDisable(counter As Integer)

        ' The parameter is one-based, and because Visual Basic names ignore case it hides the
        ' form's Counter field inside this method. Only the block whose number matches runs; for
        ' example, 3 touches only txtSalary3 and txtAmoRec3.
        If counter = 1 Then
            If ddFacilityProvided1.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary1, "Disabled")
                EnableDisableControl(txtAmoRec1, "Disabled")
            Else
                EnableDisableControl(txtSalary1, "Enabled")
                EnableDisableControl(txtAmoRec1, "Enabled")
            End If
        End If

        If counter = 2 Then
            If ddFacilityProvided2.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary2, "Disabled")
                EnableDisableControl(txtAmoRec2, "Disabled")
            Else
                EnableDisableControl(txtSalary2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
            End If
        End If

        If counter = 3 Then
            If ddFacilityProvided3.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary3, "Disabled")
                EnableDisableControl(txtAmoRec3, "Disabled")
            Else
                EnableDisableControl(txtSalary3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
            End If
        End If

        If counter = 4 Then
            If ddFacilityProvided4.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary4, "Disabled")
                EnableDisableControl(txtAmoRec4, "Disabled")
            Else
                EnableDisableControl(txtSalary4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
            End If
        End If

        If counter = 5 Then
            If ddFacilityProvided5.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary5, "Disabled")
                EnableDisableControl(txtAmoRec5, "Disabled")
            Else
                EnableDisableControl(txtSalary5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
            End If
        End If

        If counter = 6 Then
            If ddFacilityProvided6.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary6, "Disabled")
                EnableDisableControl(txtAmoRec6, "Disabled")
            Else
                EnableDisableControl(txtSalary6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
            End If
        End If

        If counter = 7 Then
            If ddFacilityProvided7.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary7, "Disabled")
                EnableDisableControl(txtAmoRec7, "Disabled")
            Else
                EnableDisableControl(txtSalary7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
            End If
        End If

        If counter = 8 Then
            If ddFacilityProvided8.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary8, "Disabled")
                EnableDisableControl(txtAmoRec8, "Disabled")
            Else
                EnableDisableControl(txtSalary8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
            End If
        End If

        If counter = 9 Then
            If ddFacilityProvided9.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary9, "Disabled")
                EnableDisableControl(txtAmoRec9, "Disabled")
            Else
                EnableDisableControl(txtSalary9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
            End If
        End If

        ' Row 10 follows the same rule; the blocks continue in order up to row 24.
        If counter = 10 Then
            If ddFacilityProvided10.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary10, "Disabled")
                EnableDisableControl(txtAmoRec10, "Disabled")
            Else
                EnableDisableControl(txtSalary10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
            End If
        End If


        If counter = 11 Then
            If ddFacilityProvided11.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary11, "Disabled")
                EnableDisableControl(txtAmoRec11, "Disabled")
            Else
                EnableDisableControl(txtSalary11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
            End If
        End If


        If counter = 12 Then
            If ddFacilityProvided12.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary12, "Disabled")
                EnableDisableControl(txtAmoRec12, "Disabled")
            Else
                EnableDisableControl(txtSalary12, "Enabled")
                EnableDisableControl(txtAmoRec12, "Enabled")
            End If
        End If


        If counter = 13 Then
            If ddFacilityProvided13.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary13, "Disabled")
                EnableDisableControl(txtAmoRec13, "Disabled")
            Else
                EnableDisableControl(txtSalary13, "Enabled")
                EnableDisableControl(txtAmoRec13, "Enabled")
            End If
        End If


        If counter = 14 Then
            If ddFacilityProvided14.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary14, "Disabled")
                EnableDisableControl(txtAmoRec14, "Disabled")
            Else
                EnableDisableControl(txtSalary14, "Enabled")
                EnableDisableControl(txtAmoRec14, "Enabled")
            End If
        End If


        If counter = 15 Then
            If ddFacilityProvided15.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary15, "Disabled")
                EnableDisableControl(txtAmoRec15, "Disabled")
            Else
                EnableDisableControl(txtSalary15, "Enabled")
                EnableDisableControl(txtAmoRec15, "Enabled")
            End If
        End If


        If counter = 16 Then
            If ddFacilityProvided16.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary16, "Disabled")
                EnableDisableControl(txtAmoRec16, "Disabled")
            Else
                EnableDisableControl(txtSalary16, "Enabled")
                EnableDisableControl(txtAmoRec16, "Enabled")
            End If
        End If


        If counter = 17 Then
            If ddFacilityProvided17.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary17, "Disabled")
                EnableDisableControl(txtAmoRec17, "Disabled")
            Else
                EnableDisableControl(txtSalary17, "Enabled")
                EnableDisableControl(txtAmoRec17, "Enabled")
            End If
        End If

        If counter = 18 Then
            If ddFacilityProvided18.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary18, "Disabled")
                EnableDisableControl(txtAmoRec18, "Disabled")
            Else
                EnableDisableControl(txtSalary18, "Enabled")
                EnableDisableControl(txtAmoRec18, "Enabled")
            End If
        End If


        If counter = 19 Then
            If ddFacilityProvided19.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary19, "Disabled")
                EnableDisableControl(txtAmoRec19, "Disabled")
            Else
                EnableDisableControl(txtSalary19, "Enabled")
                EnableDisableControl(txtAmoRec19, "Enabled")
            End If
        End If

        If counter = 20 Then
            If ddFacilityProvided20.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary20, "Disabled")
                EnableDisableControl(txtAmoRec20, "Disabled")
            Else
                EnableDisableControl(txtSalary20, "Enabled")
                EnableDisableControl(txtAmoRec20, "Enabled")
            End If
        End If


        If counter = 21 Then
            If ddFacilityProvided21.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary21, "Disabled")
                EnableDisableControl(txtAmoRec21, "Disabled")
            Else
                EnableDisableControl(txtSalary21, "Enabled")
                EnableDisableControl(txtAmoRec21, "Enabled")
            End If
        End If


        If counter = 22 Then
            If ddFacilityProvided22.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary22, "Disabled")
                EnableDisableControl(txtAmoRec22, "Disabled")
            Else
                EnableDisableControl(txtSalary22, "Enabled")
                EnableDisableControl(txtAmoRec22, "Enabled")
            End If
        End If


        If counter = 23 Then
            If ddFacilityProvided23.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary23, "Disabled")
                EnableDisableControl(txtAmoRec23, "Disabled")
            Else
                EnableDisableControl(txtSalary23, "Enabled")
                EnableDisableControl(txtAmoRec23, "Enabled")
            End If
        End If


        ' Row 24 is the highest value this method acts on.
        If counter = 24 Then
            If ddFacilityProvided24.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary24, "Disabled")
                EnableDisableControl(txtAmoRec24, "Disabled")
            Else
                EnableDisableControl(txtSalary24, "Enabled")
                EnableDisableControl(txtAmoRec24, "Enabled")
            End If
        End If


    End Sub

    ''' <summary>
    ''' Shows the zero-taxable-value notice with one OK button and sProdName as the caption. Each
    ''' ddFacilityProvided handler below calls it when the new selection is neither 3 nor 4.
    ''' </summary>
    Public Sub ShowMessageR()
        Call ShowMessage("Taxable Value of Perquisite will be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    ''' <summary>
    ''' Reacts to a new selection in row 1's facility drop-down. Once the form is loaded, it warns
    ''' unless the index is 3 or 4; index 0 then disables and zeroes the row's salary and amount
    ''' boxes, and any other index enables them. The row's salary TextChanged handler is called in
    ''' every case, so its recalculation also runs for selections made during loading. Example:
    ''' choosing 0 shows the message, sets both boxes to "0" and disables them, while choosing 3
    ''' shows nothing and enables them.
    ''' </summary>
    Private Sub ddFacilityProvided1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided1.SelectedIndexChanged

        ' While IsFormLoaded is False, selections made during loading skip the message and leave
        ' the boxes' state and text unchanged.
        If IsFormLoaded = True Then

            ' The message appears for indexes 0, 1 and 2, and for -1 when the selection is
            ' cleared; only 3 and 4 are silent.
            If Not (ddFacilityProvided1.SelectedIndex = 3) And Not (ddFacilityProvided1.SelectedIndex = 4) Then
                ShowMessageR()
            End If

            ' The message comes before this step, so it is shown while the boxes still hold their
            ' old values.
            If ddFacilityProvided1.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary1, "Disabled")
                EnableDisableControl(txtAmoRec1, "Disabled")
                ' Zeroing the boxes while disabling them means no earlier figure is left in a row
                ' that can no longer be edited.
                txtSalary1.Text = "0"
                txtAmoRec1.Text = "0"
            Else
                EnableDisableControl(txtSalary1, "Enabled")
                EnableDisableControl(txtAmoRec1, "Enabled")
            End If

        End If

        ' The drop-down's sender and PositionChangedEventArgs are passed on, so the salary handler
        ' must not assume its sender is the text box.
        txtSalary1_TextChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Same logic as row 1, applied to row 2's drop-down and its txtSalary2 and txtAmoRec2 boxes.
    ''' </summary>
    Private Sub ddFacilityProvided2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided2.SelectedIndexChanged

        If IsFormLoaded = True Then

            If Not (ddFacilityProvided2.SelectedIndex = 3) And Not (ddFacilityProvided2.SelectedIndex = 4) Then
                ShowMessageR()
            End If

            ' For index 0, row 2's boxes are locked and set to "0" before the recalculation below.
            If ddFacilityProvided2.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary2, "Disabled")
                EnableDisableControl(txtAmoRec2, "Disabled")
                txtSalary2.Text = "0"
                txtAmoRec2.Text = "0"
            Else
                EnableDisableControl(txtSalary2, "Enabled")
                EnableDisableControl(txtAmoRec2, "Enabled")
            End If

        End If

        ' Runs even when IsFormLoaded is False, so row 2 is recalculated during loading too.
        txtSalary2_TextChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Row 3 version: the same 3-or-4 rule decides the message, and index 0 clears and locks
    ''' txtSalary3 and txtAmoRec3.
    ''' </summary>
    Private Sub ddFacilityProvided3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided3.SelectedIndexChanged

        If IsFormLoaded = True Then

            If Not (ddFacilityProvided3.SelectedIndex = 3) And Not (ddFacilityProvided3.SelectedIndex = 4) Then
                ShowMessageR()
            End If

            If ddFacilityProvided3.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary3, "Disabled")
                EnableDisableControl(txtAmoRec3, "Disabled")
                txtSalary3.Text = "0"
                txtAmoRec3.Text = "0"
            Else
                EnableDisableControl(txtSalary3, "Enabled")
                EnableDisableControl(txtAmoRec3, "Enabled")
            End If

        End If

        ' Recalculates row 3 from its salary handler, whatever the selection.
        txtSalary3_TextChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Row 4 version of the facility handler, driving txtSalary4 and txtAmoRec4.
    ''' </summary>
    Private Sub ddFacilityProvided4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided4.SelectedIndexChanged

        If IsFormLoaded = True Then

            If Not (ddFacilityProvided4.SelectedIndex = 3) And Not (ddFacilityProvided4.SelectedIndex = 4) Then
                ShowMessageR()
            End If

            ' Any selection other than 0, including 1 and 2 which also show the message, leaves
            ' row 4's boxes editable.
            If ddFacilityProvided4.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary4, "Disabled")
                EnableDisableControl(txtAmoRec4, "Disabled")
                txtSalary4.Text = "0"
                txtAmoRec4.Text = "0"
            Else
                EnableDisableControl(txtSalary4, "Enabled")
                EnableDisableControl(txtAmoRec4, "Enabled")
            End If

        End If

        txtSalary4_TextChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Row 5 version of the facility handler, driving txtSalary5 and txtAmoRec5.
    ''' </summary>
    Private Sub ddFacilityProvided5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided5.SelectedIndexChanged

        If IsFormLoaded = True Then

            If Not (ddFacilityProvided5.SelectedIndex = 3) And Not (ddFacilityProvided5.SelectedIndex = 4) Then
                ShowMessageR()
            End If

            If ddFacilityProvided5.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary5, "Disabled")
                EnableDisableControl(txtAmoRec5, "Disabled")
                txtSalary5.Text = "0"
                txtAmoRec5.Text = "0"
            Else
                EnableDisableControl(txtSalary5, "Enabled")
                EnableDisableControl(txtAmoRec5, "Enabled")
            End If

        End If

        ' Row 5's recalculation always follows, after any enabling, disabling or zeroing.
        txtSalary5_TextChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Row 6 version of the facility handler, driving txtSalary6 and txtAmoRec6.
    ''' </summary>
    Private Sub ddFacilityProvided6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided6.SelectedIndexChanged

        If IsFormLoaded = True Then

            If Not (ddFacilityProvided6.SelectedIndex = 3) And Not (ddFacilityProvided6.SelectedIndex = 4) Then
                ShowMessageR()
            End If

            If ddFacilityProvided6.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary6, "Disabled")
                EnableDisableControl(txtAmoRec6, "Disabled")
                ' As in the other rows, the text is set to "0" only for index 0; re-enabling the
                ' boxes later does not restore the earlier values.
                txtSalary6.Text = "0"
                txtAmoRec6.Text = "0"
            Else
                EnableDisableControl(txtSalary6, "Enabled")
                EnableDisableControl(txtAmoRec6, "Enabled")
            End If

        End If

        txtSalary6_TextChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Row 7 version of the facility handler, driving txtSalary7 and txtAmoRec7.
    ''' </summary>
    Private Sub ddFacilityProvided7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided7.SelectedIndexChanged

        If IsFormLoaded = True Then

            If Not (ddFacilityProvided7.SelectedIndex = 3) And Not (ddFacilityProvided7.SelectedIndex = 4) Then
                ShowMessageR()
            End If

            If ddFacilityProvided7.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary7, "Disabled")
                EnableDisableControl(txtAmoRec7, "Disabled")
                txtSalary7.Text = "0"
                txtAmoRec7.Text = "0"
            Else
                EnableDisableControl(txtSalary7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
            End If

        End If

        txtSalary7_TextChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Row 8 version of the facility handler, driving txtSalary8 and txtAmoRec8.
    ''' </summary>
    Private Sub ddFacilityProvided8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided8.SelectedIndexChanged

        If IsFormLoaded = True Then

            ' The warning depends only on the new index, not on the previous one, so changing from
            ' 3 to 4 shows nothing while changing from 4 to 1 shows it.
            If Not (ddFacilityProvided8.SelectedIndex = 3) And Not (ddFacilityProvided8.SelectedIndex = 4) Then
                ShowMessageR()
            End If

            If ddFacilityProvided8.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary8, "Disabled")
                EnableDisableControl(txtAmoRec8, "Disabled")
                txtSalary8.Text = "0"
                txtAmoRec8.Text = "0"
            Else
                EnableDisableControl(txtSalary8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
            End If

        End If

        txtSalary8_TextChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Row 9 version of the facility handler, driving txtSalary9 and txtAmoRec9.
    ''' </summary>
    Private Sub ddFacilityProvided9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided9.SelectedIndexChanged

        If IsFormLoaded = True Then

            If Not (ddFacilityProvided9.SelectedIndex = 3) And Not (ddFacilityProvided9.SelectedIndex = 4) Then
                ShowMessageR()
            End If

            If ddFacilityProvided9.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary9, "Disabled")
                EnableDisableControl(txtAmoRec9, "Disabled")
                txtSalary9.Text = "0"
                txtAmoRec9.Text = "0"
            Else
                EnableDisableControl(txtSalary9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
            End If

        End If

        txtSalary9_TextChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Row 10 version of the facility handler, driving txtSalary10 and txtAmoRec10; it keeps the
    ''' same order: message, then enabled state and zeroing, then recalculation.
    ''' </summary>
    Private Sub ddFacilityProvided10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided10.SelectedIndexChanged

        If IsFormLoaded = True Then

            If Not (ddFacilityProvided10.SelectedIndex = 3) And Not (ddFacilityProvided10.SelectedIndex = 4) Then
                ShowMessageR()
            End If

            If ddFacilityProvided10.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary10, "Disabled")
                EnableDisableControl(txtAmoRec10, "Disabled")
                txtSalary10.Text = "0"
                txtAmoRec10.Text = "0"
            Else
                EnableDisableControl(txtSalary10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
            End If

        End If

        ' Row 10's salary handler runs last, after the boxes have been enabled, disabled or
        ' zeroed.
        txtSalary10_TextChanged(sender, e)

    End Sub

End Class
