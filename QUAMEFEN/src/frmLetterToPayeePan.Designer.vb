<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLetterToPayeePan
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

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lstview As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents EmpID As System.Windows.Forms.ColumnHeader
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripDropDownButton1 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents PrintForSelectedEmployeeToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents PrintForAllEmployeeToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadCommandBar2 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement2 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents tstipPrint As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tstipClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DataGridView1 As Telerik.WinControls.UI.RadGridView
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lstview = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.EmpID = New System.Windows.Forms.ColumnHeader()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.ToolStripDropDownButton1 = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.PrintForSelectedEmployeeToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.PrintForAllEmployeeToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolStripButton3 = New Telerik.WinControls.UI.CommandBarButton()
        Me.RadCommandBar2 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement2 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement2 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.tstipPrint = New Telerik.WinControls.UI.CommandBarButton()
        Me.tstipClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.DataGridView1 = New Telerik.WinControls.UI.RadGridView()
        Me.SuspendLayout()
        Me.Panel1.Name = "Panel1"
        Me.lstview.Name = "lstview"
        Me.ColumnHeader3.Text = "Column Header3"
        Me.ColumnHeader1.Text = "Column Header1"
        Me.ColumnHeader2.Text = "Column Header2"
        Me.ColumnHeader4.Text = "Column Header4"
        Me.EmpID.Text = "Emp ID"
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.ToolStripDropDownButton1.Text = "Tool Strip Drop Down Button1"
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.PrintForSelectedEmployeeToolStripMenuItem.Text = "Print For Selected Employee"
        Me.PrintForSelectedEmployeeToolStripMenuItem.Name = "PrintForSelectedEmployeeToolStripMenuItem"
        Me.PrintForAllEmployeeToolStripMenuItem.Text = "Print For All Employee"
        Me.PrintForAllEmployeeToolStripMenuItem.Name = "PrintForAllEmployeeToolStripMenuItem"
        Me.ToolStripButton3.Text = "Tool Strip Button3"
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.RadCommandBar2.Name = "RadCommandBar2"
        Me.tstipPrint.Text = "Print"
        Me.tstipPrint.Name = "tstipPrint"
        Me.tstipClose.Text = "Close"
        Me.tstipClose.Name = "tstipClose"
        Me.DataGridView1.Name = "DataGridView1"
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.Panel1)
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.DataGridView1)
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.RadCommandBar2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar2)
        Me.lstview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Controls.Add(Me.lstview)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripDropDownButton1)
        Me.ToolStripDropDownButton1.Items.Add(Me.PrintForSelectedEmployeeToolStripMenuItem)
        Me.ToolStripDropDownButton1.Items.Add(Me.PrintForAllEmployeeToolStripMenuItem)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton3)
        Me.RadCommandBar2.Rows.Add(Me.CommandBarRowElement2)
        Me.CommandBarRowElement2.Strips.Add(Me.CommandBarStripElement2)
        Me.CommandBarStripElement1.Items.Add(Me.tstipPrint)
        Me.CommandBarStripElement1.Items.Add(Me.tstipClose)
        Me.lstview.View = System.Windows.Forms.View.Details
        Me.lstview.CheckBoxes = True
        Me.lstview.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader4, Me.EmpID})
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Name = "frmLetterToPayeePan"
        Me.Text = "Letter to Payee (PAN)"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
