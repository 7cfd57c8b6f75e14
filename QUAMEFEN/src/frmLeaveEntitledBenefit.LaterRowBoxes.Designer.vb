Partial Class frmLeaveEntitledBenefit
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Friend WithEvents YearsOfService13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LeaveEntitledPerYear23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearsOfService16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Eligibleentitlementofleave24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LeaveEntitledPerYear16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LeaveEntitledPerYear24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearsOfService14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearsOfService24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YearsOfService17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LeaveEntitledPerYear14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LeaveEntitledPerYear17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO23 As System.Windows.Forms.Label
    Friend WithEvents Eligibleentitlementofleave13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO22 As System.Windows.Forms.Label
    Friend WithEvents Eligibleentitlementofleave16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LeaveEntitledPerYear22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents Eligibleentitlementofleave14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents Eligibleentitlementofleave17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Eligibleentitlementofleave23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Eligibleentitlementofleave22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TotalNoofleave17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents YearsOfService23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents YearsOfService22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents SNO13 As System.Windows.Forms.Label
    Friend WithEvents SNO21 As System.Windows.Forms.Label
    Friend WithEvents SNO16 As System.Windows.Forms.Label
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents SNO14 As System.Windows.Forms.Label
    Friend WithEvents TotalNoofleave21 As Telerik.WinControls.UI.RadTextBox
End Class
