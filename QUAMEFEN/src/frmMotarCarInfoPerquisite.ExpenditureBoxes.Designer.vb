Partial Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtOfficialExpenditure10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpendiure12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpendiure11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpendiure10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpendiure9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpendiure8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpendiure7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpendiure6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpendiure5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpendiure4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpendiure3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpendiure2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpendiure1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblExpendOffPur As Label
    Friend WithEvents lblTotalExpen As Label
    Friend WithEvents pnlCubCap1 As Panel
    Friend WithEvents pnlCubCap2 As Panel
    Friend WithEvents pnlCubCap3 As Panel
    Friend WithEvents pnlCubCap4 As Panel
    Friend WithEvents pnlCubCap5 As Panel
    Friend WithEvents pnlCubCap6 As Panel
    Friend WithEvents pnlCubCap7 As Panel
    Friend WithEvents pnlCubCap8 As Panel
    Friend WithEvents pnlCubCap9 As Panel
    Friend WithEvents pnlCubCap10 As Panel
    Friend WithEvents pnlCubCap11 As Panel
    Friend WithEvents pnlCubCap12 As Panel
    Friend WithEvents NameOfPerquisitetxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ExceedsRadio1 As RadioButton
End Class
