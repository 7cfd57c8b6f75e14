Partial Class frmAutomotiveConveyancePerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Private WithEvents cancelButton As Telerik.WinControls.UI.RadButton
    Private WithEvents resetButton As Telerik.WinControls.UI.RadButton
    Private WithEvents save_grid_changes_and_exit As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadioAnnually As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents AutomotiveConveyancePerquisiteContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txttotalPerquisite As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisite12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisite11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisite10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisite1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisite9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisite5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisite8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisite4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisite7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisite3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisite6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPerquisite2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txttotalAmoRec As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec6 As Telerik.WinControls.UI.RadTextBox
End Class
