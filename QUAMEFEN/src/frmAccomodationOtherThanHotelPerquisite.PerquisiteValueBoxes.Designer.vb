Partial Class frmAccomodationOtherThanHotelPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtHireCharge11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHireCharge2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFurniture6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRent9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFurniture5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFurniture4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRent8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFurniture3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFurniture11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRent7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFurniture2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRent6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRent5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRent4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRent3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRent11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRent2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtTotalPerquisiteValue As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisiteValue2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisiteValue11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisiteValue3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisiteValue12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisiteValue4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisiteValue5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisiteValue6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisiteValue7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisiteValue1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisiteValue8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisiteValue9 As Telerik.WinControls.UI.RadTextBox
End Class
