' Sets up the perquisite form on load and records which amount box last got focus. The load
' handler registers the twelve txtAmoRec boxes with ErrProv, fixes the form size, and runs
' ClubFacilityInfoFill while IsFormLoaded is False. The focus handler writes the focused box's
' name into SelectedTextBox.
Imports Telerik.WinControls.UI
Imports System.Math
Partial Public Class frmClubFacilityInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmClubFacilityInfoPerquisite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call ChangeBackGroundImage(Me)

        Me.KeyPreview = True
        ' Indexes 0 to 11 match txtAmoRec1 to txtAmoRec12 in order.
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
        ' IsFormLoaded turns True only after ClubFacilityInfoFill returns, so it stays False if
        ' the fill throws.
        IsFormLoaded = False
        ClubFacilityInfoFill()
        IsFormLoaded = True
    End Sub

    ''' <summary>
    ''' Shared by all 36 boxes, txtAmoRec, txtSalary and txtAmountSpent 1 to 12.
    ''' </summary>
    Private Sub txtTaxResearch1_GotFocus(sender As Object, e As EventArgs) Handles txtAmoRec6.GotFocus, txtSalary7.GotFocus, txtAmoRec2.GotFocus, txtSalary6.GotFocus, txtSalary2.GotFocus, txtAmoRec12.GotFocus, txtSalary12.GotFocus, txtSalary1.GotFocus, txtAmoRec1.GotFocus, txtAmoRec11.GotFocus, txtAmoRec10.GotFocus, txtSalary11.GotFocus, txtAmoRec9.GotFocus, txtAmoRec5.GotFocus, txtSalary10.GotFocus, txtSalary9.GotFocus, txtAmoRec8.GotFocus, txtAmoRec4.GotFocus, txtSalary5.GotFocus, txtSalary4.GotFocus, txtAmoRec7.GotFocus, txtSalary8.GotFocus, txtAmoRec3.GotFocus, txtSalary3.GotFocus, txtAmountSpent12.GotFocus, txtAmountSpent1.GotFocus, txtAmountSpent11.GotFocus, txtAmountSpent10.GotFocus, txtAmountSpent9.GotFocus, txtAmountSpent5.GotFocus, txtAmountSpent2.GotFocus, txtAmountSpent6.GotFocus, txtAmountSpent3.GotFocus, txtAmountSpent7.GotFocus, txtAmountSpent8.GotFocus, txtAmountSpent4.GotFocus
        ' Late-bound access stores the Name string, not the control.
        SelectedTextBox = sender.name
    End Sub


End Class
