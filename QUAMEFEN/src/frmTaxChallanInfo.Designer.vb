<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaxChallanInfo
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

    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents tlslblChallanOrganisation As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripLabel1 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents TSAssyr As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents tlslblChallanChallan As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbChallanChallan As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripLabel2 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbsection As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents tlslblmonth As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbmonth As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents tlsbtnPrintChallan As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DataGridViewChallan As Telerik.WinControls.UI.RadGridView
    Friend WithEvents tlscmbChallanOrganisation As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel

    'The designer's layout is not in the repository: every declared control is created here and placed
    'in the plainest way, where the code uses it (command bar on top, challan grid below).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.tlslblChallanOrganisation = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripLabel1 = New Telerik.WinControls.UI.CommandBarLabel()
        Me.TSAssyr = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.tlslblChallanChallan = New Telerik.WinControls.UI.CommandBarLabel()
        Me.tlscmbChallanChallan = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.ToolStripLabel2 = New Telerik.WinControls.UI.CommandBarLabel()
        Me.tlscmbsection = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.tlslblmonth = New Telerik.WinControls.UI.CommandBarLabel()
        Me.tlscmbmonth = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.tlsbtnPrintChallan = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.DataGridViewChallan = New Telerik.WinControls.UI.RadGridView()
        Me.tlscmbChallanOrganisation = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.SuspendLayout()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.tlslblChallanOrganisation.Name = "tlslblChallanOrganisation" : Me.tlslblChallanOrganisation.Text = "Organisation"
        Me.ToolStripLabel1.Name = "ToolStripLabel1" : Me.ToolStripLabel1.Text = "Assessment Year"
        Me.TSAssyr.Name = "TSAssyr"
        Me.tlslblChallanChallan.Name = "tlslblChallanChallan" : Me.tlslblChallanChallan.Text = "Challan"
        Me.tlscmbChallanChallan.Name = "tlscmbChallanChallan"
        Me.ToolStripLabel2.Name = "ToolStripLabel2" : Me.ToolStripLabel2.Text = "Section"
        Me.tlscmbsection.Name = "tlscmbsection"
        Me.tlslblmonth.Name = "tlslblmonth" : Me.tlslblmonth.Text = "Month"
        Me.tlscmbmonth.Name = "tlscmbmonth"
        Me.tlsbtnPrintChallan.Name = "tlsbtnPrintChallan" : Me.tlsbtnPrintChallan.Text = "Print Challan"
        Me.ToolStripButton1.Name = "ToolStripButton1" : Me.ToolStripButton1.Text = "Close"
        Me.DataGridViewChallan.Name = "DataGridViewChallan"
        Me.tlscmbChallanOrganisation.Name = "tlscmbChallanOrganisation"
        Me.RadTitleBar1.Name = "RadTitleBar1" : Me.RadTitleBar1.Text = "Challan Report"
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlslblChallanOrganisation, Me.tlscmbChallanOrganisation, Me.ToolStripLabel1, Me.TSAssyr, Me.tlslblChallanChallan, Me.tlscmbChallanChallan, Me.ToolStripLabel2, Me.tlscmbsection, Me.tlslblmonth, Me.tlscmbmonth})
        ' Print Challan and Close on a strip of their own, and the lists narrower, so that every item lies within the 800 the form is given
        Me.tlscmbChallanOrganisation.Width = 100 : Me.TSAssyr.Width = 75 : Me.tlscmbChallanChallan.Width = 70 : Me.tlscmbsection.Width = 50 : Me.tlscmbmonth.Width = 70
        Dim CommandBarStripElement2 As New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarRowElement1.Strips.Add(CommandBarStripElement2)
        CommandBarStripElement2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsbtnPrintChallan, Me.ToolStripButton1})
        Me.Controls.Add(Me.RadTitleBar1) : Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top : Me.RadTitleBar1.BringToFront()
        Me.Controls.Add(Me.RadCommandBar1) : Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top : Me.RadCommandBar1.BringToFront()
        Me.Controls.Add(Me.RadPanel1) : Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill : Me.RadPanel1.BringToFront()
        Me.RadPanel1.Controls.Add(Me.DataGridViewChallan) : Me.DataGridViewChallan.Dock = System.Windows.Forms.DockStyle.Fill : Me.DataGridViewChallan.BringToFront()
        Me.DataGridViewChallan.ReadOnly = True : Me.DataGridViewChallan.AllowAddNewRow = False
        Me.ClientSize = New System.Drawing.Size(1000, 560)
        Me.Name = "frmTaxChallanInfo"
        Me.Text = "Challan Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
