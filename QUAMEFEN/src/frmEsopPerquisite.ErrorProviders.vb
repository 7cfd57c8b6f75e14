' Links each of the twenty-four NOP fields and each of the twenty-four txtAmoRec fields to one of
' two error providers when the form first appears, and sends the Save button to SaveData. Both
' groups use the same slot numbers, 0 through 23, but each group has its own provider, ErrProv or
' CompErrProv. So NOPn and txtAmoRecn share slot n-1, each in its own provider.
Imports System.Windows.Forms.ErrorProvider

Partial Public Class frmESOPPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Shown is raised only the first time the form is displayed, so these calls run once per form
    ''' instance; the index passed is always the control's number minus one, e.g. NOP24 gets 23.
    ''' </summary>
    Private Sub frmEsopPerquisite_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'index start with Zero , 0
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

        ' The numbering starts again at 0 because this group goes to CompErrProv, not ErrProv;
        ' txtAmoRec1 takes slot 0 there just as NOP1 does in ErrProv.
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
    ''' The click only hands off to SaveData; nothing here checks the error providers first.
    ''' </summary>
    Private Sub SaveBtn_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
