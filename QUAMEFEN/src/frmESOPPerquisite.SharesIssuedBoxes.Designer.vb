Partial Class frmESOPPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtSalary18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAmoRec15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents txtSalary20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents NOP20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO15 As System.Windows.Forms.Label
    Friend WithEvents txtSalary19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO18 As System.Windows.Forms.Label
    Friend WithEvents NOP19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents AddNewRowLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents txtAmountSpent13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent19 As Telerik.WinControls.UI.RadTextBox
End Class
