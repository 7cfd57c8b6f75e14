<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntryTaxReport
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

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents tlscmbChallan As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripLabel4 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbEmployeeWiseName As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripLabel2 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbFromMonth As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripLabel3 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbToMonth As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripLabel6 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbsection As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents tlslblchallanNo As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbChallanNo As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents pnlReport As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.tlscmbChallan = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.ToolStripLabel4 = New Telerik.WinControls.UI.CommandBarLabel()
        Me.tlscmbEmployeeWiseName = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.ToolStripLabel2 = New Telerik.WinControls.UI.CommandBarLabel()
        Me.tlscmbFromMonth = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.ToolStripLabel3 = New Telerik.WinControls.UI.CommandBarLabel()
        Me.tlscmbToMonth = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.ToolStripLabel6 = New Telerik.WinControls.UI.CommandBarLabel()
        Me.tlscmbsection = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.tlslblchallanNo = New Telerik.WinControls.UI.CommandBarLabel()
        Me.tlscmbChallanNo = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.pnlReport = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.tlscmbChallan.Name = "tlscmbChallan"
        Me.ToolStripLabel4.Text = "Deductee"
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.tlscmbEmployeeWiseName.Name = "tlscmbEmployeeWiseName"
        Me.ToolStripLabel2.Text = "From Month"
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.tlscmbFromMonth.Name = "tlscmbFromMonth"
        Me.ToolStripLabel3.Text = "To Month"
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.tlscmbToMonth.Name = "tlscmbToMonth"
        Me.ToolStripLabel6.Text = "Section"
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.tlscmbsection.Name = "tlscmbsection"
        Me.tlslblchallanNo.Text = "Challan No."
        Me.tlslblchallanNo.Name = "tlslblchallanNo"
        Me.tlscmbChallanNo.Name = "tlscmbChallanNo"
        Me.ToolStripButton2.Text = "Close"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.pnlReport.Name = "pnlReport"
        Me.pnlReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.pnlReport)
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.tlscmbChallan)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripLabel4)
        Me.CommandBarStripElement1.Items.Add(Me.tlscmbEmployeeWiseName)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripLabel2)
        Me.CommandBarStripElement1.Items.Add(Me.tlscmbFromMonth)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripLabel3)
        Me.CommandBarStripElement1.Items.Add(Me.tlscmbToMonth)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripLabel6)
        Me.CommandBarStripElement1.Items.Add(Me.tlscmbsection)
        Me.CommandBarStripElement1.Items.Add(Me.tlslblchallanNo)
        Me.CommandBarStripElement1.Items.Add(Me.tlscmbChallanNo)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Name = "frmEntryTaxReport"
        Me.Text = "Details of Tax Deposits"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
