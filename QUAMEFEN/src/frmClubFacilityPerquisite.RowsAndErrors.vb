' Manages up to 24 numbered input rows on the form, each with an NOP text box and a txtAmoRec text
' box. Counter is the state these handlers share with AddNewLinerFunc: NumberOfPanelsLoader sets
' it from the rows already filled, and the add-row link or Alt+A raises it by one before each
' call. When the form is shown, each row's boxes are paired with an error-provider slot, and
' ClearAllErrors later finds that slot again from the digits in a control's name. Every key press
' clears the markers, and saving is handed to SaveData.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class frmClubFacilityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Checks NOP1 to NOP24 in order, and each non-empty box overwrites Counter with its zero-based
    ''' index, so the last filled box wins even past gaps: with NOP1, NOP2 and NOP5 filled, Counter
    ''' ends as 4. If every box is empty, Counter keeps whatever value it already had.
    ''' </summary>
    Sub NumberOfPanelsLoader()

        If NOP1.Text <> "" Then : Counter = 0
        End If
        If NOP2.Text <> "" Then : Counter = 1
        End If
        If NOP3.Text <> "" Then : Counter = 2
        End If
        If NOP4.Text <> "" Then : Counter = 3
        End If
        If NOP5.Text <> "" Then : Counter = 4
        End If
        If NOP6.Text <> "" Then : Counter = 5
        End If
        If NOP7.Text <> "" Then : Counter = 6
        End If
        If NOP8.Text <> "" Then : Counter = 7
        End If
        If NOP9.Text <> "" Then : Counter = 8
        End If
        If NOP10.Text <> "" Then : Counter = 9
        End If
        If NOP11.Text <> "" Then : Counter = 10
        End If
        If NOP12.Text <> "" Then : Counter = 11
        End If
        If NOP13.Text <> "" Then : Counter = 12
        End If
        If NOP14.Text <> "" Then : Counter = 13
        End If
        If NOP15.Text <> "" Then : Counter = 14
        End If
        If NOP16.Text <> "" Then : Counter = 15
        End If
        If NOP17.Text <> "" Then : Counter = 16
        End If
        If NOP18.Text <> "" Then : Counter = 17
        End If
        If NOP19.Text <> "" Then : Counter = 18
        End If
        If NOP20.Text <> "" Then : Counter = 19
        End If
        If NOP21.Text <> "" Then : Counter = 20
        End If
        If NOP22.Text <> "" Then : Counter = 21
        End If
        If NOP23.Text <> "" Then : Counter = 22
        End If
        If NOP24.Text <> "" Then : Counter = 23
        End If
        AddNewLinerFunc()

    End Sub

    ''' <summary>
    ''' Moves Counter one past its current value before AddNewLinerFunc is called. The Alt+A key
    ''' handler also reaches this method, passing Nothing as the event args.
    ''' </summary>
    Private Sub AddNewRowLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked

        Counter += 1
        AddNewLinerFunc()
    End Sub
    Sub ClearAllErrors()
        modCommon.ClearError(ErrProv)
        Dim i As Integer = 0
        ' Only visible controls are touched, so hidden rows keep whatever error state they had.
        For Each ctrl As Control In Panel2.Controls
            If ctrl.Visible Then
                If ctrl.Name.Contains("NOP") Then
                    ' The row number comes from the name's digits, converted implicitly to
                    ' Integer: "NOP12" gives 12, so its slot is ErrProv(11), the same zero-based
                    ' order the Shown handler uses.
                    i = ctrl.Name.Replace("NOP", "")
                    ' Each visible NOP box is marked "Mandatory" again on every pass.
                    ctrl.Tag = "Mandatory"
                    Dim cb As Telerik.WinControls.UI.RadTextBox = ctrl
                    ' Passing False clears this box's marker rather than raising it, and the blink
                    ' rate of 0 stops the icon flashing.
                    modCommon.SetControlerror(cb, ErrProv(i - 1), False)
                    WinFormsStandIn.SetBlinkRate(ErrProv(i - 1), 0)
                End If
                If ctrl.Name.Contains("txtAmoRec") Then
                    i = ctrl.Name.Replace("txtAmoRec", "")
                    Dim fileldname As String = "txtSalary" & i
                    Dim cb As Telerik.WinControls.UI.RadTextBox = Panel2.Controls.Find(fileldname, False)(0)
                End If
            End If
        Next
        ' Redraws the form so the cleared markers disappear at once.
        Me.Refresh()
    End Sub

    Private Sub frmClubFacilityPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Runs on every key press, so any marker shown vanishes as soon as the user types.
        ClearAllErrors()
        ' Alt+A acts like clicking the add-row link; Nothing is passed as the event args because
        ' that handler never reads them.
        If e.Alt = True And e.KeyCode = Keys.A Then AddNewRowLabel_LinkClicked(sender, Nothing)
    End Sub

    Private Sub frmClubFacilityPerquisite_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Pairs NOPn with ErrProv slot n-1, for n from 1 to 24; ClearAllErrors depends on this
        ' exact mapping.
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

        ' Same pairing for the txtAmoRec boxes, but in the separate CompErrProv collection, so the
        ' two kinds of box never share a slot.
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
        ' The save button only delegates to SaveData.
        SaveData()

    End Sub

End Class
