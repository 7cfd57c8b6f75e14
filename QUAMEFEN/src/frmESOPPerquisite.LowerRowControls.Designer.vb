Partial Class frmESOPPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtSalary16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO23 As System.Windows.Forms.Label
    Friend WithEvents txtAmoRec13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO22 As System.Windows.Forms.Label
    Friend WithEvents txtAmoRec16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAmoRec14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAmoRec17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents NOP23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents NOP22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents SNO13 As System.Windows.Forms.Label
    Friend WithEvents SNO21 As System.Windows.Forms.Label
    Friend WithEvents SNO16 As System.Windows.Forms.Label
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents SNO14 As System.Windows.Forms.Label
    Friend WithEvents txtTP21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO17 As System.Windows.Forms.Label
    Friend WithEvents txtAmoRec21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO20 As System.Windows.Forms.Label
    Friend WithEvents NOP18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO19 As System.Windows.Forms.Label
    Friend WithEvents txtSalary15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox

End Class
