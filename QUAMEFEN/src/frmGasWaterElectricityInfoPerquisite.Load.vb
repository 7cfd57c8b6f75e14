' Sets up the form when it loads and records which input control last took focus. Load links
' twelve amount boxes to ErrProv, fixes the window size, then runs FacilityProvidertypes and
' GasWaterElectricityInfoFill with IsFormLoaded held False. One shared GotFocus handler covers
' every amount box, salary box and facility dropdown, and stores the focused control's name in
' SelectedTextBox.
Partial Public Class frmGasWaterElectricityInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmGasWaterElectricityInfoPerquisite_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        Me.KeyPreview = True
        ' Each amount box is passed an index one below its suffix, so txtAmoRec1 gets 0 and
        ' txtAmoRec12 gets 11.
        modCommon.AddErrorProvider1(txtAmoRec1, ErrProv, 0)
        modCommon.AddErrorProvider1(txtAmoRec2, ErrProv, 1)
        modCommon.AddErrorProvider1(txtAmoRec3, ErrProv, 2)
        modCommon.AddErrorProvider1(txtAmoRec4, ErrProv, 3)
        modCommon.AddErrorProvider1(txtAmoRec5, ErrProv, 4)
        modCommon.AddErrorProvider1(txtAmoRec6, ErrProv, 5)
        modCommon.AddErrorProvider1(txtAmoRec7, ErrProv, 6)
        modCommon.AddErrorProvider1(txtAmoRec8, ErrProv, 7)
        modCommon.AddErrorProvider1(txtAmoRec9, ErrProv, 8)
        modCommon.AddErrorProvider1(txtAmoRec10, ErrProv, 9)
        modCommon.AddErrorProvider1(txtAmoRec11, ErrProv, 10)
        modCommon.AddErrorProvider1(txtAmoRec12, ErrProv, 11)
        Me.Height = 560
        Me.Width = 753
        ' IsFormLoaded is False while both fill calls run, and becomes True only once both have
        ' returned.
        IsFormLoaded = False
        FacilityProvidertypes()
        GasWaterElectricityInfoFill()
        IsFormLoaded = True
    End Sub

    Private Sub txtTaxResearch1_GotFocus(sender As Object, e As EventArgs) Handles txtAmoRec1.GotFocus, txtSalary1.GotFocus, txtAmoRec11.GotFocus, txtAmoRec10.GotFocus, txtSalary11.GotFocus, txtsalary10.GotFocus, txtAmoRec9.GotFocus, txtAmoRec5.GotFocus, txtSalary9.GotFocus, txtsalary5.GotFocus, txtAmoRec8.GotFocus, txtAmoRec4.GotFocus, txtSalary8.GotFocus, txtSalary4.GotFocus, txtAmoRec7.GotFocus, txtAmoRec3.GotFocus, txtAmoRec6.GotFocus, txtAmoRec2.GotFocus, txtSalary7.GotFocus, txtSalary3.GotFocus, txtSalary6.GotFocus, txtSalary2.GotFocus, txtAmoRec12.GotFocus, txtSalary12.GotFocus, ddFacilityProvided12.GotFocus, ddFacilityProvided11.GotFocus, ddFacilityProvided10.GotFocus, ddFacilityProvided9.GotFocus, ddFacilityProvided8.GotFocus, ddFacilityProvided7.GotFocus, ddFacilityProvided6.GotFocus, ddFacilityProvided5.GotFocus, ddFacilityProvided4.GotFocus, ddFacilityProvided3.GotFocus, ddFacilityProvided2.GotFocus, ddFacilityProvided1.GotFocus
        ' sender is typed Object, so .name is resolved late and works for text boxes and dropdowns
        ' alike.
        SelectedTextBox = sender.name
    End Sub
End Class
