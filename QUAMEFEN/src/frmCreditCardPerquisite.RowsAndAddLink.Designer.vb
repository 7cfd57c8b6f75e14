Partial Public Class frmCreditCardPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents NOP22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents MI21 As Telerik.WinControls.UI.RadButton
    Friend WithEvents SNO13 As System.Windows.Forms.Label
    Friend WithEvents SNO21 As System.Windows.Forms.Label
    Friend WithEvents SNO16 As System.Windows.Forms.Label
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents SNO14 As System.Windows.Forms.Label
    Friend WithEvents txtTP21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO17 As System.Windows.Forms.Label
    Friend WithEvents txtAmoRec21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI13 As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtSalary21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI16 As Telerik.WinControls.UI.RadButton
    Friend WithEvents NOP21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI14 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI20 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI17 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI19 As Telerik.WinControls.UI.RadButton
    Friend WithEvents NOP15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO20 As System.Windows.Forms.Label
    Friend WithEvents NOP18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO19 As System.Windows.Forms.Label
    Friend WithEvents txtSalary15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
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
    Friend WithEvents MI15 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI18 As Telerik.WinControls.UI.RadButton
    Friend WithEvents AddNewRowLabel As System.Windows.Forms.LinkLabel

End Class
