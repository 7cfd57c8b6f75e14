' Manages the error indicators for the form's 24 numbered rows and handles a few form events. When
' the form is shown, each row's NOP and txtAmoRec control is paired with a slot in one of two
' provider arrays, at index row number minus one. ClearAllErrors depends on that pairing, because
' it recovers the row number by parsing it out of each control's name. Every key press resets the
' indicators, Save delegates to SaveData, and hovering the picture shows a help tooltip.
Partial Public Class frmTravellingTouringPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Walks only the visible controls in Panel2, so indicators on hidden rows are left as they
    ''' were. For a control named NOP7, stripping "NOP" gives i = 7, and its provider is ErrProv(6),
    ''' the same slot the Shown handler assigned. Any control whose name contains NOP must otherwise
    ''' be a plain number, or CInt throws.
    ''' </summary>
    Sub ClearAllErrors()
        ClearError(ErrProv)
        Dim i As Integer = 0
        For Each ctl As Control In Panel2.Controls
            If ctl.Visible = True Then
                If ctl.Name.Contains("NOP") = True Then
                    i = CInt(ctl.Name.Replace("NOP", ""))
                    ' Re-marks the row as mandatory while its error text is cleared and its
                    ' blinking is stopped.
                    ctl.Tag = "Mandatory"
                    SetControlerror(CType(ctl, Telerik.WinControls.UI.RadTextBox), ErrProv(i - 1), False)
                    WinFormsStandIn.SetBlinkRate(ErrProv(i - 1), 0)
                End If

                If ctl.Name.Contains("txtAmoRec") = True Then
                    i = CInt(ctl.Name.Replace("txtAmoRec", ""))
                    Dim CtlName As String = "txtSalary" & CStr(i)
                    Dim txtSalary = CType(Panel2.Controls.Find(CtlName, False)(0), Telerik.WinControls.UI.RadTextBox)
                End If
            End If
        Next
        ' Repaints right away so the cleared icons disappear without waiting for the next paint.
        Refresh()
    End Sub
    Private Sub frmTravelTourAccomodationPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Runs on every key, including Alt+A, so a newly added row starts with no stale
        ' indicators.
        ClearAllErrors()
        If e.Alt And e.KeyCode = Keys.A Then AddNewRowLabel_LinkClicked(sender, Nothing)
    End Sub
    ''' <summary>
    ''' Wiring waits until Shown, when all row controls exist. NOP24 maps to ErrProv(23), the last
    ''' slot.
    ''' </summary>
    Private Sub frmTravelTourAccomodationPerquisite_Shown(sender As Object, e As EventArgs) Handles Me.Shown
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


        ' Amount fields use their own array, CompErrProv, so their errors stay apart from those on
        ' the NOP fields while keeping the same zero-based row index.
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
    Private Sub PictureBox1_MouseHover(sender As Object, e As EventArgs) Handles PictureBox1.MouseHover
        ' Any exception is swallowed, so a failed tooltip never interrupts the user.
        Try
            Dim Msgstr As String
            Msgstr = "Amount spent by employer/ Value at which similar facilities are offered by other agencies to the public"
            tl.IsBalloon = False ' make your normal ToolTip
            tl.Active = True
            tl.ToolTipIcon = ToolTipIcon.None
            tl.ToolTipTitle = "Gross Value"
            tl.SetToolTip(PictureBox1, Msgstr)
            ' Shows the text at once for 4000 ms. SetToolTip above also keeps it as the picture's
            ' regular hover text.
            tl.Show(Msgstr, PictureBox1, 4000)
        Catch ex As Exception

        End Try
    End Sub
End Class
