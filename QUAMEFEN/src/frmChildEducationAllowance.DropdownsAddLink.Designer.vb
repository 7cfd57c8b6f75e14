Partial Class frmChildEducationAllowance
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtAllowanceReceived15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAllowanceReceived18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents txtEA15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAllowanceReceived20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents SNO15 As System.Windows.Forms.Label
    Friend WithEvents txtAllowanceReceived19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO18 As System.Windows.Forms.Label
    Friend WithEvents AddNewRowLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ddlNoOfChildren24 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren23 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren22 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren21 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren20 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren19 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren18 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren17 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren16 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren15 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren14 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren13 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren12 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren11 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren10 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren9 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren8 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren7 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren6 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren5 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren4 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddlNoOfChildren3 As Telerik.WinControls.UI.RadDropDownList
End Class
