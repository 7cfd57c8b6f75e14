Partial Class FrmTracesAccount
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents CmbRequest As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CmbForm As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CmbQtr As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtPRN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPwd As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtUid As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CmbFinYear As Telerik.WinControls.UI.RadDropDownList
End Class
