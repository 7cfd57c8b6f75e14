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
    'Plain layout (the designer file holds only the declarations): every declared control is created
    'and named; tool items go on the form's strip, pages on its page view, the other controls in rows.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CheckBoxOptionDeductor = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBoxOptionChallan = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBoxOptionDedutee = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBoxOptionSalary = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBoxOptionPAN = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBoxOptionAddChallan = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBoxOptionCancel = New Telerik.WinControls.UI.RadCheckBox()
        Me.RadioButtonForm27Q = New System.Windows.Forms.RadioButton()
        Me.RadioButtonForm26Q = New System.Windows.Forms.RadioButton()
        Me.RadioButtonForm24Q = New System.Windows.Forms.RadioButton()
        Me.PanelOption = New System.Windows.Forms.Panel()
        Me.PanelForm = New System.Windows.Forms.Panel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbQuarter = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadioButtonForm27EQ = New System.Windows.Forms.RadioButton()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.ToolStripLabel1 = New Telerik.WinControls.UI.CommandBarLabel()
        Me.TstrCmbOrgName = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.TstrCmbOrgID = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.SuspendLayout()
        Me.CheckBoxOptionDeductor.Name = "CheckBoxOptionDeductor"
        Me.CheckBoxOptionChallan.Name = "CheckBoxOptionChallan"
        Me.CheckBoxOptionDedutee.Name = "CheckBoxOptionDedutee"
        Me.CheckBoxOptionSalary.Name = "CheckBoxOptionSalary"
        Me.CheckBoxOptionPAN.Name = "CheckBoxOptionPAN"
        Me.CheckBoxOptionAddChallan.Name = "CheckBoxOptionAddChallan"
        Me.CheckBoxOptionCancel.Name = "CheckBoxOptionCancel"
        Me.RadioButtonForm27Q.Name = "RadioButtonForm27Q"
        Me.RadioButtonForm26Q.Name = "RadioButtonForm26Q"
        Me.RadioButtonForm24Q.Name = "RadioButtonForm24Q"
        Me.PanelOption.Name = "PanelOption"
        Me.PanelForm.Name = "PanelForm"
        Me.Label2.Name = "Label2"
        Me.CmbQuarter.Name = "CmbQuarter"
        Me.RadioButtonForm27EQ.Name = "RadioButtonForm27EQ"
        Me.Label3.Name = "Label3"
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.TstrCmbOrgName.Name = "TstrCmbOrgName"
        Me.TstrCmbOrgID.Name = "TstrCmbOrgID"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.ToolStripLabel1.Text = "Tool Strip Label1"
        Me.ToolStripButton2.Text = "Tool Strip Button2"
        Me.ToolStripButton1.Text = "Tool Strip Button1"
        Me.CommandBarStripElement1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.TstrCmbOrgName, Me.TstrCmbOrgID, Me.ToolStripButton2, Me.ToolStripButton1})
        Dim pnlBody As New System.Windows.Forms.Panel() With {.Dock = System.Windows.Forms.DockStyle.Fill, .AutoScroll = True}
        Me.CheckBoxOptionDeductor.SetBounds(10, 10, 240, 24)
        Me.CheckBoxOptionDeductor.Text = "Check Box Option Deductor"
        Me.CheckBoxOptionChallan.SetBounds(260, 10, 240, 24)
        Me.CheckBoxOptionChallan.Text = "Check Box Option Challan"
        Me.CheckBoxOptionDedutee.SetBounds(510, 10, 240, 24)
        Me.CheckBoxOptionDedutee.Text = "Check Box Option Dedutee"
        Me.CheckBoxOptionSalary.SetBounds(760, 10, 240, 24)
        Me.CheckBoxOptionSalary.Text = "Check Box Option Salary"
        Me.CheckBoxOptionPAN.SetBounds(10, 40, 240, 24)
        Me.CheckBoxOptionPAN.Text = "Check Box Option PAN"
        Me.CheckBoxOptionAddChallan.SetBounds(260, 40, 240, 24)
        Me.CheckBoxOptionAddChallan.Text = "Check Box Option Add Challan"
        Me.CheckBoxOptionCancel.SetBounds(510, 40, 240, 24)
        Me.CheckBoxOptionCancel.Text = "Check Box Option Cancel"
        Me.RadioButtonForm27Q.SetBounds(760, 40, 240, 24)
        Me.RadioButtonForm27Q.Text = "io Button Form27Q"
        Me.RadioButtonForm26Q.SetBounds(10, 70, 240, 24)
        Me.RadioButtonForm26Q.Text = "io Button Form26Q"
        Me.RadioButtonForm24Q.SetBounds(260, 70, 240, 24)
        Me.RadioButtonForm24Q.Text = "io Button Form24Q"
        Me.Label2.SetBounds(510, 70, 240, 24)
        Me.Label2.Text = "Label2"
        Me.CmbQuarter.SetBounds(760, 70, 240, 24)
        Me.RadioButtonForm27EQ.SetBounds(10, 100, 240, 24)
        Me.RadioButtonForm27EQ.Text = "io Button Form27EQ"
        Me.Label3.SetBounds(260, 100, 240, 24)
        Me.Label3.Text = "Label3"
        pnlBody.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBoxOptionDeductor, Me.CheckBoxOptionChallan, Me.CheckBoxOptionDedutee, Me.CheckBoxOptionSalary, Me.CheckBoxOptionPAN, Me.CheckBoxOptionAddChallan, Me.CheckBoxOptionCancel, Me.RadioButtonForm27Q, Me.RadioButtonForm26Q, Me.RadioButtonForm24Q, Me.Label2, Me.CmbQuarter, Me.RadioButtonForm27EQ, Me.Label3})
        Me.PanelOption.SetBounds(10, 130, 0, 0)
        Me.PanelOption.Visible = False
        pnlBody.Controls.Add(Me.PanelOption)
        Me.PanelForm.SetBounds(10, 130, 0, 0)
        Me.PanelForm.Visible = False
        pnlBody.Controls.Add(Me.PanelForm)
        Me.Controls.Add(pnlBody)
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.ClientSize = New System.Drawing.Size(1030, 200)
        Me.Name = "frmFillingOption"
        Me.Text = "frm Filling Option"
        Me.ResumeLayout(False)
    End Sub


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
