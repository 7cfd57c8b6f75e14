<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrimtAllDG
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TVEmp As System.Windows.Forms.TreeView
    Friend WithEvents btnspliter As System.Windows.Forms.PictureBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents TSPrint As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TSClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TVEmp = New System.Windows.Forms.TreeView()
        Me.btnspliter = New System.Windows.Forms.PictureBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.TSPrint = New Telerik.WinControls.UI.CommandBarButton()
        Me.TSClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton3 = New Telerik.WinControls.UI.CommandBarButton()
        Me.SuspendLayout()
        Me.TVEmp.Name = "TVEmp"
        Me.btnspliter.Name = "btnspliter"
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.TSPrint.Text = "Print"
        Me.TSPrint.Name = "TSPrint"
        Me.TSClose.Text = "Close"
        Me.TSClose.Name = "TSClose"
        Me.ToolStripButton1.Text = "Tool Strip Button1"
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton2.Text = "Tool Strip Button2"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton3.Text = "Tool Strip Button3"
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.TVEmp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.TVEmp)
        Dim flow1 As New System.Windows.Forms.FlowLayoutPanel()
        flow1.AutoSize = True
        flow1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        flow1.Dock = System.Windows.Forms.DockStyle.Top
        flow1.Controls.Add(Me.btnspliter)
        Me.Controls.Add(flow1)
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.TSPrint)
        Me.CommandBarStripElement1.Items.Add(Me.TSClose)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton1)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton3)
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Name = "frmPrimtAllDG"
        Me.Text = "frm Primt All DG"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
