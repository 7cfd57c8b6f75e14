Partial Class frmAccomodationOtherThanHotelPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents chkIsEmployer2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsEmployer1 As System.Windows.Forms.CheckBox
    Friend WithEvents ddCityPopulation12 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddCityPopulation11 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddCityPopulation10 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddCityPopulation9 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddCityPopulation8 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddCityPopulation7 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddCityPopulation6 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddCityPopulation5 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddCityPopulation4 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddCityPopulation3 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddCityPopulation2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddCityPopulation1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtSalary12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtTotalAmountRecovered As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotalHireCharges As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotalCost As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotalRent As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotalSalary As Telerik.WinControls.UI.RadTextBox
End Class
