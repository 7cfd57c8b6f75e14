' Wires numbered validation error providers to this form's row controls and clears them again. The
' Shown handler binds each row's NOP and txtAmoRec control to the matching slot of ErrProv or
' CompErrProv. ClearAllErrors later finds those slots by parsing the number back out of each
' control's name. Any key press clears the errors, and saving is passed to SaveData.
Partial Public Class frmDomesticServantPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub ClearAllErrors()

        ClearError(ErrProv)
        ' Holds the row number parsed from the current control's name, which picks that row's
        ' slot.
        Dim Cntr As Integer = 0

        ' Only the direct children of Panel2 are visited, and hidden rows are skipped.
        For Each ctrl As Control In Panel2.Controls

            If (ctrl.Visible) Then

                ' The text left after removing "NOP" must be numeric, or CInt throws. For example,
                ' "NOP7" gives 7, which selects ErrProv(6), the slot bound to NOP7 when the form
                ' was shown.
                If (ctrl.Name.Contains("NOP")) Then
                    Cntr = CInt(ctrl.Name.Replace("NOP", ""))

                    ctrl.Tag = "Mandatory"
                    ' The cast throws if a visible control whose name contains "NOP" is not a
                    ' RadTextBox.
                    SetControlerror(CType(ctrl, Telerik.WinControls.UI.RadTextBox), ErrProv(Cntr - 1), False)
                    WinFormsStandIn.SetBlinkRate(ErrProv(Cntr - 1), 0)

                End If

                If (ctrl.Name.Contains("txtAmoRec")) Then
                    Cntr = CInt(ctrl.Name.Replace("txtAmoRec", ""))

                    Dim TxtSal As String = "txtSalary" & Cntr

                    ' Find with False searches only Panel2's direct children. If no txtSalary
                    ' control with that number exists, Sal is empty and Sal(0) throws.
                    Dim Sal() As Control = Me.Panel2.Controls.Find(TxtSal, False)

                    Dim NumSal = CType(Sal(0), Telerik.WinControls.UI.RadTextBox)

                End If

            End If

        Next

        Refresh()

    End Sub

    Private Sub frmDomesticServantPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Runs on every key press, so any keystroke clears the error marks.
        ClearAllErrors()
        ' The comparison binds before And, so this tests Alt together with KeyCode = A.
        If e.Alt And e.KeyCode = Keys.A Then
            AddNewRowLabel_LinkClicked(sender, Nothing)
        End If
    End Sub


    Private Sub frmDomesticServantPerquisite_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Each control's number minus one is its slot, the same mapping that ClearAllErrors
        ' recomputes from the name.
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


        ' The amount-received boxes use CompErrProv, which has its own zero-based slots.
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


    Private Sub SaveBtn_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

End Class
