<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFillingOption
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CheckBoxOptionDeductor As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBoxOptionChallan As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBoxOptionDedutee As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBoxOptionSalary As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBoxOptionPAN As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBoxOptionAddChallan As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBoxOptionCancel As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadioButtonForm27Q As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonForm26Q As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonForm24Q As System.Windows.Forms.RadioButton
    Friend WithEvents PanelOption As System.Windows.Forms.Panel
    Friend WithEvents PanelForm As System.Windows.Forms.Panel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbQuarter As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadioButtonForm27EQ As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripLabel1 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents TstrCmbOrgName As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TstrCmbOrgID As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
End Class
