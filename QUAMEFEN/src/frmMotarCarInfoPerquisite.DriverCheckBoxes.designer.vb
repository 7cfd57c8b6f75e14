Partial Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtWearTear6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCostofCar6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtWearTear5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCostofCar5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtWearTear4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCostofCar4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtWearTear3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCostofCar3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtWearTear2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCostofCar2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtWearTear1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCostofCar1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents ValueofPerNllPanel As System.Windows.Forms.Panel
    Friend WithEvents DriverCheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents DriverCheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents DriverCheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents DriverCheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents DriverCheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents DriverCheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents DriverCheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents DriverCheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents DriverCheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents DriverCheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents DriverCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents DriverCheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblDriver As System.Windows.Forms.Label
    Friend WithEvents lblCubicCapacity As System.Windows.Forms.Label
    Friend WithEvents lblExceed As System.Windows.Forms.Label
    Friend WithEvents lblDoesNotexceed As System.Windows.Forms.Label
    Friend WithEvents txtOfficialExpenditureTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpendiureTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure11 As Telerik.WinControls.UI.RadTextBox
End Class
