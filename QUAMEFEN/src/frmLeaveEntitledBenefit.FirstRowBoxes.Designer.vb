Partial Class frmLeaveEntitledBenefit
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents LeaveEntitledPerYear8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearsOfService8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LeaveEntitledPerYear7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearsOfService7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO6 As System.Windows.Forms.Label
    Friend WithEvents SNO3 As System.Windows.Forms.Label
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents TotalNoofleave6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Eligibleentitlementofleave6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Eligibleentitlementofleave3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LeaveEntitledPerYear6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LeaveEntitledPerYear3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearsOfService6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearsOfService3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO5 As System.Windows.Forms.Label
    Friend WithEvents SNO2 As System.Windows.Forms.Label
    Friend WithEvents SNO4 As System.Windows.Forms.Label
    Friend WithEvents SNO1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TotalNoofleave5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Eligibleentitlementofleave5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Eligibleentitlementofleave2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Eligibleentitlementofleave4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Eligibleentitlementofleave1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LeaveEntitledPerYear5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LeaveEntitledPerYear2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearsOfService5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearsOfService2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LeaveEntitledPerYear4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LeaveEntitledPerYear1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearsOfService4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearsOfService1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO24 As System.Windows.Forms.Label
    Friend WithEvents LeaveEntitledPerYear13 As Telerik.WinControls.UI.RadTextBox
End Class
