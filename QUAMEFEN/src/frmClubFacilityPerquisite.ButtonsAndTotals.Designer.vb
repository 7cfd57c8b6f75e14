Partial Class frmClubFacilityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Private WithEvents cancelButton As Telerik.WinControls.UI.RadButton
    Private WithEvents resetButton As Telerik.WinControls.UI.RadButton
    Private WithEvents save_grid_changes_and_exit As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxMain As System.Windows.Forms.CheckBox
    Friend WithEvents txtTaxablePerquisiteTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents totalLabel As System.Windows.Forms.Label
    Friend WithEvents txtAmoRecTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI12 As Telerik.WinControls.UI.RadButton
    Friend WithEvents SNO12 As System.Windows.Forms.Label
    Friend WithEvents txtTP12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI11 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI10 As Telerik.WinControls.UI.RadButton
    Friend WithEvents SNO11 As System.Windows.Forms.Label
    Friend WithEvents SNO10 As System.Windows.Forms.Label
    Friend WithEvents txtTP11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI9 As Telerik.WinControls.UI.RadButton
    Friend WithEvents SNO9 As System.Windows.Forms.Label
    Friend WithEvents txtTP9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI8 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI7 As Telerik.WinControls.UI.RadButton
    Friend WithEvents SNO8 As System.Windows.Forms.Label
    Friend WithEvents SNO7 As System.Windows.Forms.Label
End Class
