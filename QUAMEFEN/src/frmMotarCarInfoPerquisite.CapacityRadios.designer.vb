Partial Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents DNExceeRadio1 As System.Windows.Forms.RadioButton
    Friend WithEvents ExceedsRadio2 As System.Windows.Forms.RadioButton
    Friend WithEvents DNExceeRadio2 As System.Windows.Forms.RadioButton
    Friend WithEvents ExceedsRadio3 As System.Windows.Forms.RadioButton
    Friend WithEvents DNExceeRadio3 As System.Windows.Forms.RadioButton
    Friend WithEvents ExceedsRadio4 As System.Windows.Forms.RadioButton
    Friend WithEvents DNExceeRadio4 As System.Windows.Forms.RadioButton
    Friend WithEvents ExceedsRadio5 As System.Windows.Forms.RadioButton
    Friend WithEvents DNExceeRadio5 As System.Windows.Forms.RadioButton
    Friend WithEvents ExceedsRadio6 As System.Windows.Forms.RadioButton
    Friend WithEvents DNExceeRadio6 As System.Windows.Forms.RadioButton
    Friend WithEvents ExceedsRadio7 As System.Windows.Forms.RadioButton
    Friend WithEvents DNExceeRadio7 As System.Windows.Forms.RadioButton
    Friend WithEvents ExceedsRadio8 As System.Windows.Forms.RadioButton
    Friend WithEvents DNExceeRadio8 As System.Windows.Forms.RadioButton
    Friend WithEvents ExceedsRadio9 As System.Windows.Forms.RadioButton
    Friend WithEvents DNExceeRadio9 As System.Windows.Forms.RadioButton
    Friend WithEvents ExceedsRadio10 As System.Windows.Forms.RadioButton
    Friend WithEvents DNExceeRadio10 As System.Windows.Forms.RadioButton
    Friend WithEvents ExceedsRadio11 As System.Windows.Forms.RadioButton
    Friend WithEvents DNExceeRadio11 As System.Windows.Forms.RadioButton
    Friend WithEvents ExceedsRadio12 As System.Windows.Forms.RadioButton
    Friend WithEvents DNExceeRadio12 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents EmployerCarRadio As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents EmployeeCarRadio As System.Windows.Forms.RadioButton
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents cancelButton As Telerik.WinControls.UI.RadButton
    Private WithEvents resetButton As Telerik.WinControls.UI.RadButton
    Private WithEvents save_grid_changes_and_exit As Telerik.WinControls.UI.RadButton
End Class
