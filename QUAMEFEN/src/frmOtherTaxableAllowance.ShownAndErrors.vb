' Links the form's numbered input boxes to error-provider slots and resets their error state. On
' Shown, each NOA and txtEA box from 1 to 24 is registered with slot n−1 of ErrProv or
' CompErrProv. ClearAllErrors later gets n back from a box's name to reach the same slot, so both
' methods rely on the name's number matching the index. Each KeyDown the form handles clears
' errors, Escape closes the form and Alt+A adds a row.
Partial Public Class frmOtherTaxableAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Resets errors on visible controls only, so hidden rows keep whatever state they had.
    ''' </summary>
    Public Sub ClearAllErrors()
        ClearError(ErrProv)
        Dim count As Integer = 0
        For Each cntl As Control In Panel2.Controls
            If cntl.Visible Then
                If cntl.Name.Contains("NOA") Then
                    ' The number comes from removing "NOA" from the name, so NOA3 gives 3 and maps
                    ' to ErrProv(2), the slot the Shown handler gave it; what remains of the name
                    ' must be digits for CInt.
                    count = CInt(cntl.Name.Replace("NOA", ""))
                    cntl.Tag = "Mandatory"
                    ' Marks the box as mandatory again and clears its error icon; a blink rate of
                    ' zero stops later icons on this provider from flashing.
                    SetControlerror(CType(cntl, Telerik.WinControls.UI.RadTextBox), ErrProv(count - 1), False)
                    ErrProv(count - 1).BlinkRate = 0
                End If
                If cntl.Name.Contains("txtEA") Then
                    ' The same name rule applies: txtEA5 gives 5 and looks up
                    ' txtAllowanceReceived5 among Panel2's direct controls, because Find is called
                    ' with searchAllChildren False.
                    count = CInt(cntl.Name.Replace("txtEA", ""))
                    Dim LtrDate As String = "txtAllowanceReceived" & count
                    Dim v As Object = Panel2.Controls.Find(LtrDate, False)
                    Dim txt As Telerik.WinControls.UI.RadTextBox = CType(v(0), Telerik.WinControls.UI.RadTextBox)
                End If
            End If
        Next
        ' Repaints the form so cleared icons go away at once.
        Refresh()
    End Sub

    Private Sub frmOtherTaxableAllowance_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Close is not followed by an exit, so ClearAllErrors below still runs after Escape.
        If e.KeyCode = Keys.Escape Then Close()
        ClearAllErrors()
        If e.Alt And e.KeyCode = Keys.A Then
            ' Alt+A reuses the add-row link handler and passes Nothing as its event arguments.
            AddNewRowLabel_LinkClicked(sender, Nothing)
        End If
    End Sub

    Private Sub frmOtherTaxableAllowance_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The index passed is the name's number minus one, which ClearAllErrors relies on to reach
        ' the same provider.
        AddErrorProvider1(NOA1, ErrProv, 0)
        AddErrorProvider1(NOA2, ErrProv, 1)
        AddErrorProvider1(NOA3, ErrProv, 2)
        AddErrorProvider1(NOA4, ErrProv, 3)
        AddErrorProvider1(NOA5, ErrProv, 4)
        AddErrorProvider1(NOA6, ErrProv, 5)
        AddErrorProvider1(NOA7, ErrProv, 6)
        AddErrorProvider1(NOA8, ErrProv, 7)
        AddErrorProvider1(NOA9, ErrProv, 8)
        AddErrorProvider1(NOA10, ErrProv, 9)
        AddErrorProvider1(NOA11, ErrProv, 10)
        AddErrorProvider1(NOA12, ErrProv, 11)
        AddErrorProvider1(NOA13, ErrProv, 12)
        AddErrorProvider1(NOA14, ErrProv, 13)
        AddErrorProvider1(NOA15, ErrProv, 14)
        AddErrorProvider1(NOA16, ErrProv, 15)
        AddErrorProvider1(NOA17, ErrProv, 16)
        AddErrorProvider1(NOA18, ErrProv, 17)
        AddErrorProvider1(NOA19, ErrProv, 18)
        AddErrorProvider1(NOA20, ErrProv, 19)
        AddErrorProvider1(NOA21, ErrProv, 20)
        AddErrorProvider1(NOA22, ErrProv, 21)
        AddErrorProvider1(NOA23, ErrProv, 22)
        AddErrorProvider1(NOA24, ErrProv, 23)

        ' The txtEA boxes use a separate array, CompErrProv, with the same number-minus-one
        ' indexing; ClearAllErrors does not reset these slots.
        AddErrorProvider1(txtEA1, CompErrProv, 0)
        AddErrorProvider1(txtEA2, CompErrProv, 1)
        AddErrorProvider1(txtEA3, CompErrProv, 2)
        AddErrorProvider1(txtEA4, CompErrProv, 3)
        AddErrorProvider1(txtEA5, CompErrProv, 4)
        AddErrorProvider1(txtEA6, CompErrProv, 5)
        AddErrorProvider1(txtEA7, CompErrProv, 6)
        AddErrorProvider1(txtEA8, CompErrProv, 7)
        AddErrorProvider1(txtEA9, CompErrProv, 8)
        AddErrorProvider1(txtEA10, CompErrProv, 9)
        AddErrorProvider1(txtEA11, CompErrProv, 10)
        AddErrorProvider1(txtEA12, CompErrProv, 11)
        AddErrorProvider1(txtEA13, CompErrProv, 12)
        AddErrorProvider1(txtEA14, CompErrProv, 13)
        AddErrorProvider1(txtEA15, CompErrProv, 14)
        AddErrorProvider1(txtEA16, CompErrProv, 15)
        AddErrorProvider1(txtEA17, CompErrProv, 16)
        AddErrorProvider1(txtEA18, CompErrProv, 17)
        AddErrorProvider1(txtEA19, CompErrProv, 18)
        AddErrorProvider1(txtEA20, CompErrProv, 19)
        AddErrorProvider1(txtEA21, CompErrProv, 20)
        AddErrorProvider1(txtEA22, CompErrProv, 21)
        AddErrorProvider1(txtEA23, CompErrProv, 22)
        AddErrorProvider1(txtEA24, CompErrProv, 23)
    End Sub

End Class
