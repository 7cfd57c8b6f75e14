Imports Telerik.WinControls.UI


Partial Class frmMotorCarPerquisite
    Inherits Telerik.WinControls.UI.RadForm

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
    Friend WithEvents NOP5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI24 As Telerik.WinControls.UI.RadButton
    Friend WithEvents SNO24 As System.Windows.Forms.Label
    Friend WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Friend WithEvents NOP13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI23 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI22 As Telerik.WinControls.UI.RadButton
    Friend WithEvents SNO23 As System.Windows.Forms.Label
    Friend WithEvents SNO22 As System.Windows.Forms.Label
    Friend WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents txtTP23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents NOP23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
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
    Friend WithEvents MI13 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI16 As Telerik.WinControls.UI.RadButton
    Friend WithEvents NOP21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI14 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI20 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI17 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI19 As Telerik.WinControls.UI.RadButton
    Friend WithEvents NOP15 As Telerik.WinControls.UI.RadTextBox
End Class
