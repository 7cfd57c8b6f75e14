' Prepares the perquisite education form when it opens, then tracks which entry control holds
' focus. Load wires twelve amount boxes to ErrProv, fixes the size and fills the form with
' IsFormLoaded held False. The shared focus handler records the name of the last focused control
' in SelectedTextBox.
Imports DataAccessLayer

Partial Public Class frmFreeEducationInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmFreeEducationInfoPerquisite_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call ChangeBackGroundImage(Me)
        ' Each txtAmoRec box gets an index one below its own number, so the twelve boxes take
        ' indices 0 through 11.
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
        ' KeyPreview lets the form see key events before the focused control does.
        Me.Height = 560
        Me.Width = 753
        Me.KeyPreview = True

        ' Anything that checks IsFormLoaded sees False while FacilityProvidertypes and
        ' PerquisiteEducationInfoFill run, and True only after both return.
        IsFormLoaded = False
        Call FacilityProvidertypes()
        Call PerquisiteEducationInfoFill()
        IsFormLoaded = True
    End Sub
    Private Sub txtTaxResearch1_GotFocus(sender As Object, e As System.EventArgs) Handles txtAmoRec1.GotFocus, txtSalary1.GotFocus, txtAmoRec2.GotFocus, txtSalary2.GotFocus, txtAmoRec3.GotFocus, txtSalary3.GotFocus, txtAmoRec4.GotFocus, txtSalary4.GotFocus, txtAmoRec5.GotFocus, txtsalary5.GotFocus, txtAmoRec6.GotFocus, txtSalary6.GotFocus, txtAmoRec7.GotFocus, txtSalary7.GotFocus, txtAmoRec8.GotFocus, txtSalary8.GotFocus, txtAmoRec9.GotFocus, txtSalary9.GotFocus, txtAmoRec10.GotFocus, txtsalary10.GotFocus, txtAmoRec11.GotFocus, txtSalary11.GotFocus, txtAmoRec12.GotFocus, txtSalary12.GotFocus, ddFacilityProvided1.GotFocus, ddFacilityProvided2.GotFocus, ddFacilityProvided3.GotFocus, ddFacilityProvided4.GotFocus, ddFacilityProvided5.GotFocus, ddFacilityProvided6.GotFocus, ddFacilityProvided7.GotFocus, ddFacilityProvided8.GotFocus, ddFacilityProvided9.GotFocus, ddFacilityProvided10.GotFocus, ddFacilityProvided11.GotFocus, ddFacilityProvided12.GotFocus
        ' Because sender is typed Object, Name is looked up late-bound, and dropdown names are
        ' stored too.
        SelectedTextBox = sender.name
    End Sub
End Class
