Partial Class frmESOPPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents NOP7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO6 As System.Windows.Forms.Label
    Friend WithEvents SNO3 As System.Windows.Forms.Label
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents txtTP6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO5 As System.Windows.Forms.Label
    Friend WithEvents SNO2 As System.Windows.Forms.Label
    Friend WithEvents SNO4 As System.Windows.Forms.Label
    Friend WithEvents SNO1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtTP5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO24 As System.Windows.Forms.Label
    Friend WithEvents txtSalary13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Friend WithEvents NOP13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec24 As Telerik.WinControls.UI.RadTextBox

End Class
