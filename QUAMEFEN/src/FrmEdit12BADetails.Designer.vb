<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEdit12BADetails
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

    Friend WithEvents PnlTop As Telerik.WinControls.UI.RadPanel
    Friend WithEvents PanDgv As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents TlsNew As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsEdit As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDelete As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsReportbtn As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents SelectedEmployeesTlSMenu As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents AllEmployeesTlSM As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents TlsRefresh As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsSearch As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents TlsSearchType As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsSearchtxt As Telerik.WinControls.UI.CommandBarTextBox
    Friend WithEvents TlsGo As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlSExport As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ExportStructureTlSM As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents TlSImports As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlSClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DgvDetails As Telerik.WinControls.UI.RadGridView

    'The designer layout of this form is not in the repository: every declared control is created here and placed
    'where the code uses it (command bar on top, list grid below).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PnlTop = New Telerik.WinControls.UI.RadPanel()
        Me.PnlTop.Name = "PnlTop"
        Me.PanDgv = New Telerik.WinControls.UI.RadPanel()
        Me.PanDgv.Name = "PanDgv"
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.TlsNew = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsNew.Name = "TlsNew"
        Me.TlsEdit = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsEdit.Name = "TlsEdit"
        Me.TlsDelete = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsDelete.Name = "TlsDelete"
        Me.TlsReportbtn = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.TlsReportbtn.Name = "TlsReportbtn"
        Me.SelectedEmployeesTlSMenu = New Telerik.WinControls.UI.RadMenuItem()
        Me.SelectedEmployeesTlSMenu.Name = "SelectedEmployeesTlSMenu"
        Me.AllEmployeesTlSM = New Telerik.WinControls.UI.RadMenuItem()
        Me.AllEmployeesTlSM.Name = "AllEmployeesTlSM"
        Me.TlsRefresh = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsRefresh.Name = "TlsRefresh"
        Me.TlsSearch = New Telerik.WinControls.UI.CommandBarLabel()
        Me.TlsSearch.Name = "TlsSearch"
        Me.TlsSearchType = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.TlsSearchType.Name = "TlsSearchType"
        Me.TlsSearchtxt = New Telerik.WinControls.UI.CommandBarTextBox()
        Me.TlsSearchtxt.Name = "TlsSearchtxt"
        Me.TlsGo = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsGo.Name = "TlsGo"
        Me.TlSExport = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.TlSExport.Name = "TlSExport"
        Me.ExportStructureTlSM = New Telerik.WinControls.UI.RadMenuItem()
        Me.ExportStructureTlSM.Name = "ExportStructureTlSM"
        Me.TlSImports = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlSImports.Name = "TlSImports"
        Me.TlSClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlSClose.Name = "TlSClose"
        Me.DgvDetails = New Telerik.WinControls.UI.RadGridView()
        Me.DgvDetails.Name = "DgvDetails"
        Me.SuspendLayout()
        Me.Controls.Add(Me.PanDgv)
        Me.Controls.Add(Me.PnlTop)
        Me.PanDgv.Controls.Add(Me.DgvDetails)
        Me.PnlTop.Controls.Add(Me.RadCommandBar1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.TlsNew)
        Me.CommandBarStripElement1.Items.Add(Me.TlsEdit)
        Me.CommandBarStripElement1.Items.Add(Me.TlsDelete)
        Me.CommandBarStripElement1.Items.Add(Me.TlsReportbtn)
        Me.CommandBarStripElement1.Items.Add(Me.TlsRefresh)
        Me.CommandBarStripElement1.Items.Add(Me.TlsSearch)
        Me.CommandBarStripElement1.Items.Add(Me.TlsSearchType)
        Me.CommandBarStripElement1.Items.Add(Me.TlsSearchtxt)
        Me.CommandBarStripElement1.Items.Add(Me.TlsGo)
        Me.CommandBarStripElement1.Items.Add(Me.TlSExport)
        Me.CommandBarStripElement1.Items.Add(Me.TlSImports)
        Me.CommandBarStripElement1.Items.Add(Me.TlSClose)
        Me.TlsReportbtn.Items.Add(Me.SelectedEmployeesTlSMenu)
        Me.TlsReportbtn.Items.Add(Me.AllEmployeesTlSM)
        Me.TlSExport.Items.Add(Me.ExportStructureTlSM)
        Me.PanDgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.DgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlTop.Height = 34
        Me.TlsNew.Text = "New"
        Me.TlsEdit.Text = "Edit"
        Me.TlsDelete.Text = "Delete"
        Me.TlsReportbtn.Text = "Print Form 12BA"
        Me.TlsRefresh.Text = "Refresh"
        Me.TlsSearch.Text = "Search"
        Me.TlsGo.Text = "Go"
        Me.TlSExport.Text = "Export"
        Me.TlSImports.Text = "Import"
        Me.TlSClose.Text = "Close"
        Me.SelectedEmployeesTlSMenu.Text = "Selected Employees"
        Me.AllEmployeesTlSM.Text = "All Employees"
        Me.ExportStructureTlSM.Text = "Form12BA.xls"
        Me.TlsSearchType.Items.AddRange(New String() {"All", "Name", "PAN"})
        Me.TlsSearchType.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.DgvDetails.ReadOnly = True
        Me.Text = "Form 12BA"
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
