' Handles row management, error-indicator setup and clearing, keyboard shortcuts, saving, and
' checkbox forwarding for a form with 24 fixed rows, each row numbered 1 to 24. The Shown handler
' pairs each NOP and txtAmoRec box with a zero-based slot in ErrProv or CompErrProv.
' ClearAllErrors later finds a slot again by taking the number from the control's name and
' subtracting one. Counter is shared by NumberOfPanelsLoader, the add-row link and Alt+A, and
' AddNewLinerFunc reads it after each change. Each rail/air checkbox reruns its own row's salary
' handler.
Option Compare Text

Partial Public Class frmFreeTransportPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Later checks overwrite earlier ones, so Counter ends as the zero-based index of the
    ''' highest-numbered non-empty NOP box, and gaps don't matter. For example, if only NOP1, NOP2
    ''' and NOP7 have text, Counter becomes 6. If every box is empty, Counter keeps its previous
    ''' value.
    ''' </summary>
    Sub NumberOfPanelsLoader()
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
        AddNewLinerFunc()
    End Sub
    ''' <summary>
    ''' Adds one to Counter before calling AddNewLinerFunc, so each click moves one row past the
    ''' last value. The Alt+A shortcut also calls this with a null event argument, which is harmless
    ''' because the argument is never read.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
        Counter = Counter + 1
        AddNewLinerFunc()
    End Sub
    ''' <summary>
    ''' Resets the error state of every visible NOP box in Panel2 and marks it Mandatory again, with
    ''' its blink rate at zero.
    ''' </summary>
    Sub ClearAllErrors()
        ClearError(ErrProv)
        Dim SrlNo As Integer = 0
        ' Only direct children of Panel2 are visited, and hidden rows are skipped, so error slots
        ' for unused rows are left alone.
        For Each ctls As Control In Panel2.Controls
            If ctls.Visible = True Then
                If ctls.Name.Contains("NOP") Then
                    ' The text left after removing "NOP" is converted implicitly to Integer. NOP12
                    ' gives 12, which selects ErrProv(11), the slot given to it in the Shown
                    ' handler. A control whose name contains NOP but leaves non-numeric text would
                    ' fail this conversion.
                    SrlNo = ctls.Name.Replace("NOP", "")
                    ctls.Tag = "Mandatory"
                    SetControlerror(CType(ctls, Telerik.WinControls.UI.RadTextBox), ErrProv(SrlNo - 1), False)
                    WinFormsStandIn.SetBlinkRate(ErrProv(SrlNo - 1), 0)
                End If
                If ctls.Name.Contains("txtAmoRec") Then
                    SrlNo = ctls.Name.Replace("txtAmoRec", "")
                    Dim txt As String = "txtSalary" & SrlNo
                    ' Find with False searches only Panel2's direct children. Indexing the result
                    ' at 0 requires a txtSalary control with the same number to exist there; an
                    ' empty result would throw.
                    Dim ctrls As Object = Panel2.Controls.Find(txt, False)
                    Dim txtf12 As Telerik.WinControls.UI.RadTextBox = ctrls(0)
                End If
            End If
        Next

        ' Repaints the form so the cleared error marks disappear at once.
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Escape closes the form, but the rest of the handler still runs afterward. ClearAllErrors
    ''' runs on every key that reaches this handler, so any keystroke wipes the error marks shown.
    ''' </summary>
    Private Sub frmDomesticServantPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ClearAllErrors()
        ' Comparison binds tighter than And, so this reads as Alt held and the key being A.
        If e.Alt And e.KeyCode = Keys.A Then
            AddNewRowLabel_LinkClicked(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Runs on Shown so that all 48 controls already exist. The slot index is the row number minus
    ''' one, 0 through 23, for both ErrProv and CompErrProv. Changing this offset would break the
    ''' SrlNo - 1 lookup in ClearAllErrors.
    ''' </summary>
    Private Sub frmDomesticServantPerquisite_Shown(sender As Object, e As EventArgs) Handles Me.Shown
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
        AddErrorProvider1(NOP24, ErrProv, 23)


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
        AddErrorProvider1(txtAmoRec24, CompErrProv, 23)
    End Sub

    ''' <summary>
    ''' Passes the click straight to SaveData, with no checks of its own here.
    ''' </summary>
    Private Sub SaveBtn_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    ''' <summary>
    ''' Toggling row 1's rail/air checkbox reruns row 1's salary text-changed handler, with the
    ''' checkbox as sender. Whatever that handler derives is refreshed without the salary text
    ''' changing. The 23 handlers below follow the same pattern, one per row.
    ''' </summary>
    Private Sub ChkIsRailAir1_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir1.CheckedChanged
        txtSalary1_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir2_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir2.CheckedChanged
        txtSalary2_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir3_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir3.CheckedChanged
        txtSalary3_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir4_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir4.CheckedChanged
        txtSalary4_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir5_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir5.CheckedChanged
        txtSalary5_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir6_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir6.CheckedChanged
        txtSalary6_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir7_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir7.CheckedChanged
        txtSalary7_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir8_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir8.CheckedChanged
        txtSalary8_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir9_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir9.CheckedChanged
        txtSalary9_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir10_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir10.CheckedChanged
        txtSalary10_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir11_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir11.CheckedChanged
        txtSalary11_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir12_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir12.CheckedChanged
        txtSalary12_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir13_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir13.CheckedChanged
        txtSalary13_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir14_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir14.CheckedChanged
        txtSalary14_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir15_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir15.CheckedChanged
        txtSalary15_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir16_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir16.CheckedChanged
        txtSalary16_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir17_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir17.CheckedChanged
        txtSalary17_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir18_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir18.CheckedChanged
        txtSalary18_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir19_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir19.CheckedChanged
        txtSalary19_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir20_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir20.CheckedChanged
        txtSalary20_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir21_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir21.CheckedChanged
        txtSalary21_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir22_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir22.CheckedChanged
        txtSalary22_TextChanged(sender, e)
    End Sub
    Private Sub ChkIsRailAir23_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir23.CheckedChanged
        txtSalary23_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 24 is the last row; a 25th row would need its own checkbox handler, salary handler and
    ''' error-slot lines in the Shown handler.
    ''' </summary>
    Private Sub ChkIsRailAir24_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIsRailAir24.CheckedChanged
        txtSalary24_TextChanged(sender, e)
    End Sub


End Class
