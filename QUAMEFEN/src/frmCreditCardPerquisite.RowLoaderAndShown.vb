' Manages 24 numbered rows on a Telerik form, where row n pairs an NOPn text box with a txtAmoRecn
' box. The Shown handler links each row to slot n-1 of the ErrProv and CompErrProv arrays.
' NumberOfPanelsLoader and the add-row link both set the shared Counter field to a zero-based row
' index and then call AddNewLinerFunc. ClearAllErrors reads each row number back from the control
' names to reset that row's error state, and the KeyDown handler runs it on every key press.
' Option Compare Text makes = and <> string comparisons case-insensitive.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class frmCreditCardPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'After Loading we are setting the Number of rows based on the Added Data.
    Public Sub NumberOfPanelsLoader()
        ' The checks run from row 1 to row 24, so Counter ends as the zero-based index of the
        ' highest non-empty NOP box. For example, if only NOP1 and NOP5 are filled, Counter is 4.
        ' When all 24 boxes are empty, Counter keeps whatever value it already had.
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

    'Add New Row To The Panel if we click the Label.
    Private Sub AddNewRowLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
        ' Counter is raised before AddNewLinerFunc runs, so that call sees the next zero-based
        ' index; a Counter of 4 becomes 5.
        Counter = Counter + 1
        AddNewLinerFunc()
    End Sub


    Public Sub ClearAllErrors()
        ClearError(ErrProv)
        Dim i As Integer = 0
        ' Only visible controls are reset, and the Find call below searches Panel2's direct
        ' children only.
        For Each Ctrl As Control In Panel2.Controls
            If Ctrl.Visible = True Then
                If Ctrl.Name.Contains("NOP") Then
                    ' The row number comes from the name by an implicit string-to-Integer
                    ' conversion. NOP7 gives 7 and uses ErrProv(6), the slot the Shown handler
                    ' assigned to it. A name whose remainder is not numeric throws.
                    i = Ctrl.Name.Replace("NOP", "")
                    Ctrl.Tag = "Mandatory"
                    SetControlerror(CType(Ctrl, RadTextBox), ErrProv(i - 1), False)
                    WinFormsStandIn.SetBlinkRate(ErrProv(i - 1), 0)
                End If

                If Ctrl.Name.Contains("txtAmoRec") Then


                    ' txtAmoRec3 gives 3 and looks up txtSalary3; indexing with (0) throws if no
                    ' such control sits directly in Panel2.
                    i = Ctrl.Name.Replace("txtAmoRec", "")
                    Dim a = "txtSalary" & i
                    Dim sal = CType(Panel2.Controls.Find(a, False)(0), RadTextBox)
                End If
            End If
        Next
        ' The form is repainted once, after every row has been reset.
        Refresh()
    End Sub

    Private Sub frmCreditCardPerquisite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
        ' Errors are cleared on every key press, including Escape, where this line still runs
        ' after Close has been called.
        ClearAllErrors()
        If e.Alt And e.KeyCode = Keys.A Then
            ' Passing Nothing as the event args works because the link handler never reads e.
            AddNewRowLabel_LinkClicked(sender, Nothing)
        End If
    End Sub

    Private Sub frmCreditCardPerquisite_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Each NOPn is bound to ErrProv slot n-1, which is the index ClearAllErrors computes from
        ' the name, so the two must change together.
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

        ' The amount boxes follow the same n-1 scheme on CompErrProv.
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

    'Form Save Button Click
    Private Sub SaveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Saving is handed entirely to SaveData.
        SaveData()
    End Sub
    'End of Form Save Button.

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
