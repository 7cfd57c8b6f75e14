<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFDIGrid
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
    Friend WithEvents TlsCmbQuarter As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsNewChln As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsEditChln As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDeleteChallan As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripLabel3 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents TlsSearchType As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsSearch As Telerik.WinControls.UI.CommandBarTextBox
    Friend WithEvents TlsGo As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsExportImport As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ExportToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripDropDownButton1 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ToolStripMenuItem4 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents BtnClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DgvOrgList As Telerik.WinControls.UI.RadGridView
    Friend WithEvents CommandBarButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement2 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents CommandBarStripElement3 As Telerik.WinControls.UI.CommandBarStripElement

    'The designer layout of this form is not in the repository: every declared control is created here and placed
    'where the code uses it (command bar on top, list grid below).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.TlsCmbQuarter = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.TlsCmbQuarter.Name = "TlsCmbQuarter"
        Me.TlsNewChln = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsNewChln.Name = "TlsNewChln"
        Me.TlsEditChln = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsEditChln.Name = "TlsEditChln"
        Me.TlsDeleteChallan = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsDeleteChallan.Name = "TlsDeleteChallan"
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripLabel3 = New Telerik.WinControls.UI.CommandBarLabel()
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.TlsSearchType = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.TlsSearchType.Name = "TlsSearchType"
        Me.TlsSearch = New Telerik.WinControls.UI.CommandBarTextBox()
        Me.TlsSearch.Name = "TlsSearch"
        Me.TlsGo = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsGo.Name = "TlsGo"
        Me.TlsExportImport = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.TlsExportImport.Name = "TlsExportImport"
        Me.ExportToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ImportToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ToolStripDropDownButton1 = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripMenuItem4 = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPanel1.Name = "RadPanel1"
        Me.CommandBarButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarButton1.Name = "CommandBarButton1"
        Me.BtnClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.BtnClose.Name = "BtnClose"
        Me.DgvOrgList = New Telerik.WinControls.UI.RadGridView()
        Me.DgvOrgList.Name = "DgvOrgList"
        Me.CommandBarButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarButton2.Name = "CommandBarButton2"
        Me.CommandBarRowElement2 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement2.Name = "CommandBarRowElement2"
        Me.CommandBarStripElement2 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarStripElement2.Name = "CommandBarStripElement2"
        Me.CommandBarStripElement3 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarStripElement3.Name = "CommandBarStripElement3"
        Me.SuspendLayout()
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadCommandBar1)
        Me.RadPanel1.Controls.Add(Me.DgvOrgList)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement2)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement3)
        Me.CommandBarRowElement2.Strips.Add(Me.CommandBarStripElement2)
        Me.CommandBarStripElement1.Items.Add(Me.TlsCmbQuarter)
        Me.CommandBarStripElement1.Items.Add(Me.TlsNewChln)
        Me.CommandBarStripElement1.Items.Add(Me.TlsEditChln)
        Me.CommandBarStripElement1.Items.Add(Me.TlsDeleteChallan)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripLabel3)
        Me.CommandBarStripElement1.Items.Add(Me.TlsSearchType)
        Me.CommandBarStripElement1.Items.Add(Me.TlsSearch)
        Me.CommandBarStripElement1.Items.Add(Me.TlsGo)
        Me.CommandBarStripElement3.Items.Add(Me.TlsExportImport)
        Me.CommandBarStripElement3.Items.Add(Me.ToolStripDropDownButton1)
        Me.CommandBarStripElement3.Items.Add(Me.CommandBarButton1)
        Me.CommandBarStripElement3.Items.Add(Me.CommandBarButton2)
        Me.CommandBarStripElement3.Items.Add(Me.BtnClose)
        Me.TlsExportImport.Items.Add(Me.ExportToolStripMenuItem)
        Me.TlsExportImport.Items.Add(Me.ImportToolStripMenuItem)
        Me.ToolStripDropDownButton1.Items.Add(Me.ToolStripMenuItem4)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DgvOrgList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TlsNewChln.Text = "New"
        Me.TlsEditChln.Text = "Edit"
        Me.TlsDeleteChallan.Text = "Delete"
        Me.ToolStripButton2.Text = "Refresh"
        Me.ToolStripLabel3.Text = "Search"
        Me.TlsGo.Text = "Go"
        Me.TlsExportImport.Text = "Export / Import"
        Me.ToolStripDropDownButton1.Text = "Import Excel"
        Me.CommandBarButton1.Text = "Attachments"
        Me.CommandBarButton2.Text = "Calculate"
        Me.BtnClose.Text = "Close"
        Me.ExportToolStripMenuItem.Text = "Export"
        Me.ImportToolStripMenuItem.Text = "Import"
        Me.ToolStripMenuItem4.Text = "Import from Excel"
        Me.Text = "FD Interest Users"
        Me.TlsCmbQuarter.Items.AddRange(New String() {"Q1", "Q2", "Q3", "Q4"})
        Me.TlsCmbQuarter.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
