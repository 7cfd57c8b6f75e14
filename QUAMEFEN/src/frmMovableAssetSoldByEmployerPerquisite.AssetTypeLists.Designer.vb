Partial Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtNoOfYears15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents txtNoOfYears18 As Telerik.WinControls.UI.RadTextBox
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
    Friend WithEvents txtNoOfYears20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents NOP20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO15 As System.Windows.Forms.Label
    Friend WithEvents txtNoOfYears19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO18 As System.Windows.Forms.Label
    Friend WithEvents NOP19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents AddNewRowLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ddFacilityProvided24 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided23 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided22 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided21 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided20 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided19 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided18 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided17 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided16 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided15 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided14 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided13 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided12 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided11 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided10 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided9 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided8 As Telerik.WinControls.UI.RadDropDownList
End Class
