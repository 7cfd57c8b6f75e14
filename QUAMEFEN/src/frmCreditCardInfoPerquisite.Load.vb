' Sets up the credit card perquisite form when it opens and records which entry box has focus.
' Loading attaches ErrProv to the twelve txtAmoRec boxes with indexes 0 to 11, fixes the form
' size, then fills it while IsFormLoaded is False.
Imports DataAccessLayer.modFunctions
Imports TaxUtility.clsCommon

Partial Public Class frmCreditCardInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmCreditCardInfoPerquisite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ChangeBackGroundImage(Me)
        ' Lets the form see key presses before the focused control does.
        Me.KeyPreview = True
        AddErrorProvider1(txtAmoRec1, ErrProv, 0)
        AddErrorProvider1(txtAmoRec2, ErrProv, 1)
        AddErrorProvider1(txtAmoRec3, ErrProv, 2)
        AddErrorProvider1(txtAmoRec4, ErrProv, 3)
        AddErrorProvider1(txtAmoRec5, ErrProv, 4)
        AddErrorProvider1(txtAmoRec6, ErrProv, 5)
        AddErrorProvider1(txtAmoRec7, ErrProv, 6)
        AddErrorProvider1(txtAmoRec8, ErrProv, 7)
        AddErrorProvider1(txtAmoRec9, ErrProv, 8)
        AddErrorProvider1(txtAmoRec10, ErrProv, 9)
        AddErrorProvider1(txtAmoRec11, ErrProv, 10)
        AddErrorProvider1(txtAmoRec12, ErrProv, 11)
        Me.Height = 560
        Me.Width = 753
        ' IsFormLoaded stays False for the whole fill and turns True only after it returns, so
        ' code checking it can tell the fill apart from later changes.
        IsFormLoaded = False
        CreditCardInfoFill()
        IsFormLoaded = True
    End Sub

    Private Sub txtTaxResearch1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalary11.GotFocus, txtSalary12.GotFocus, txtSalary10.GotFocus, txtSalary9.GotFocus, txtSalary8.GotFocus, txtSalary7.GotFocus, txtSalary6.GotFocus, txtSalary5.GotFocus, txtSalary4.GotFocus, txtSalary1.GotFocus, txtSalary3.GotFocus, txtSalary2.GotFocus, txtAmoRec9.GotFocus, txtAmoRec8.GotFocus, txtAmoRec7.GotFocus, txtAmoRec6.GotFocus, txtAmoRec5.GotFocus, txtAmoRec4.GotFocus, txtAmoRec3.GotFocus, txtAmoRec2.GotFocus, txtAmoRec12.GotFocus, txtAmoRec11.GotFocus, txtAmoRec10.GotFocus, txtAmoRec1.GotFocus, txtAmountSpent12.GotFocus, txtAmountSpent1.GotFocus, txtAmountSpent11.GotFocus, txtAmountSpent10.GotFocus, txtAmountSpent9.GotFocus, txtAmountSpent5.GotFocus, txtAmountSpent2.GotFocus, txtAmountSpent6.GotFocus, txtAmountSpent3.GotFocus, txtAmountSpent7.GotFocus, txtAmountSpent8.GotFocus, txtAmountSpent4.GotFocus
        ' One handler serves all 36 salary, received and spent boxes; sender is typed Object, so
        ' its name is resolved at run time.
        SelectedTextBox = sender.name
    End Sub
End Class
