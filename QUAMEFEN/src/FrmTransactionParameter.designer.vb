<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTransactionParameter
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

    Friend WithEvents ToolStripMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripMenuItem2 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuSeparatorItem1 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents ToolStripMenuItem3 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ExportWithDataToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ExportStructureToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Public WithEvents Dgv_Deductee As Telerik.WinControls.UI.RadGridView
    Friend WithEvents BindingNavigator1 As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents TlsCmbQuarter As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsNewTrns As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsEditTrns As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDeleteTrns As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripDropDownButton2 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents TlsRefresh As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripLabel3 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents TlsSearchType As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsSearch As Telerik.WinControls.UI.CommandBarTextBox
    Friend WithEvents TlsGo As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TstrBtnImport As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TstrBtnExport As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripDropDownButton1 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar

    'The designer layout of this form is not in the repository: every declared control is created here and placed
    'where the code uses it (command bar on top, list grid below).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStripMenuItem1 = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem2 = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.RadMenuSeparatorItem1 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.RadMenuSeparatorItem1.Name = "RadMenuSeparatorItem1"
        Me.ToolStripMenuItem3 = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ExportWithDataToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ExportWithDataToolStripMenuItem.Name = "ExportWithDataToolStripMenuItem"
        Me.ExportStructureToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ExportStructureToolStripMenuItem.Name = "ExportStructureToolStripMenuItem"
        Me.Dgv_Deductee = New Telerik.WinControls.UI.RadGridView()
        Me.Dgv_Deductee.Name = "Dgv_Deductee"
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator()
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.TlsCmbQuarter = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.TlsCmbQuarter.Name = "TlsCmbQuarter"
        Me.TlsNewTrns = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsNewTrns.Name = "TlsNewTrns"
        Me.TlsEditTrns = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsEditTrns.Name = "TlsEditTrns"
        Me.TlsDeleteTrns = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsDeleteTrns.Name = "TlsDeleteTrns"
        Me.ToolStripDropDownButton2 = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.TlsRefresh = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsRefresh.Name = "TlsRefresh"
        Me.ToolStripLabel3 = New Telerik.WinControls.UI.CommandBarLabel()
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.TlsSearchType = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.TlsSearchType.Name = "TlsSearchType"
        Me.TlsSearch = New Telerik.WinControls.UI.CommandBarTextBox()
        Me.TlsSearch.Name = "TlsSearch"
        Me.TlsGo = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsGo.Name = "TlsGo"
        Me.TstrBtnImport = New Telerik.WinControls.UI.CommandBarButton()
        Me.TstrBtnImport.Name = "TstrBtnImport"
        Me.TstrBtnExport = New Telerik.WinControls.UI.CommandBarButton()
        Me.TstrBtnExport.Name = "TstrBtnExport"
        Me.ToolStripDropDownButton1 = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.CommandBarButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarButton1.Name = "CommandBarButton1"
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.SuspendLayout()
        Me.Controls.Add(Me.Dgv_Deductee)
        Me.Controls.Add(Me.BindingNavigator1)
        Me.Controls.Add(Me.RadCommandBar1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.TlsCmbQuarter)
        Me.CommandBarStripElement1.Items.Add(Me.TlsNewTrns)
        Me.CommandBarStripElement1.Items.Add(Me.TlsEditTrns)
        Me.CommandBarStripElement1.Items.Add(Me.TlsDeleteTrns)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripDropDownButton2)
        Me.CommandBarStripElement1.Items.Add(Me.TlsRefresh)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripLabel3)
        Me.CommandBarStripElement1.Items.Add(Me.TlsSearchType)
        Me.CommandBarStripElement1.Items.Add(Me.TlsSearch)
        Me.CommandBarStripElement1.Items.Add(Me.TlsGo)
        Me.CommandBarStripElement1.Items.Add(Me.TstrBtnImport)
        Me.CommandBarStripElement1.Items.Add(Me.TstrBtnExport)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripDropDownButton1)
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarButton1)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton1)
        Me.ToolStripDropDownButton2.Items.Add(Me.ToolStripMenuItem1)
        Me.ToolStripDropDownButton2.Items.Add(Me.ToolStripMenuItem2)
        Me.ToolStripDropDownButton2.Items.Add(Me.RadMenuSeparatorItem1)
        Me.ToolStripDropDownButton2.Items.Add(Me.ToolStripMenuItem3)
        Me.ToolStripDropDownButton1.Items.Add(Me.ExportStructureToolStripMenuItem)
        Me.ToolStripDropDownButton1.Items.Add(Me.ExportWithDataToolStripMenuItem)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorMoveFirstItem)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorMovePreviousItem)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorSeparator)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorPositionItem)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorCountItem)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorSeparator1)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorMoveNextItem)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorMoveLastItem)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorSeparator2)
        Me.BindingNavigator1.Items.Add(Me.ToolStripLabel1)
        Me.BindingNavigator1.Items.Add(Me.ToolStripComboBox1)
        Me.Dgv_Deductee.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BindingNavigator1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TlsNewTrns.Text = "New"
        Me.TlsEditTrns.Text = "Edit"
        Me.TlsDeleteTrns.Text = "Delete"
        Me.ToolStripDropDownButton2.Text = "Transaction"
        ' The older New / Edit / Delete menu (ToolStripMenuItem1-3) opens the pre-2013 screen in any year;
        ' the list's own New / Edit / Delete buttons open the year's screen, so the menu is not shown.
        Me.ToolStripDropDownButton2.VisibleInStrip = False
        Me.TlsRefresh.Text = "Refresh"
        Me.ToolStripLabel3.Text = "Search"
        Me.TlsGo.Text = "Go"
        Me.TstrBtnImport.Text = "Import"
        Me.TstrBtnExport.Text = "Export"
        Me.ToolStripDropDownButton1.Text = "Export to Excel"
        Me.CommandBarButton1.Text = "Attachments"
        Me.ToolStripButton2.Text = "Recalculate"
        Me.ToolStripButton1.Text = "Close"
        Me.ToolStripMenuItem1.Text = "New"
        Me.ToolStripMenuItem2.Text = "Edit"
        Me.ToolStripMenuItem3.Text = "Delete"
        Me.ExportStructureToolStripMenuItem.Text = "Export Structure"
        Me.ExportWithDataToolStripMenuItem.Text = "Export With Data"
        Me.TlsSearchType.Items.AddRange(New String() {"All", "Name", "PAN", "Challan Serial", "Section Code", "Date of Payment", "Date of Deduction", "Amount Paid", "TDS", "Tax Deducted", "Tax Deposited", "Reason for Lower", "Book Entry"})
        Me.TlsSearchType.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.TlsSearch.Enabled = False
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"24", "50", "100", "200"})
        Me.Text = "Annexure I - Deductee Details"
        Me.TlsCmbQuarter.Items.AddRange(New String() {"Q1", "Q2", "Q3", "Q4"})
        Me.TlsCmbQuarter.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.BindingNavigatorMoveFirstItem.Text = "First"
        Me.BindingNavigatorMovePreviousItem.Text = "Previous"
        Me.BindingNavigatorCountItem.Text = "of {0}"
        Me.BindingNavigatorMoveNextItem.Text = "Next"
        Me.BindingNavigatorMoveLastItem.Text = "Last"
        Me.ToolStripLabel1.Text = "Records per page"
        Me.BindingNavigator1.BindingSource = Me.BindingSource1
        Me.BindingNavigator1.CountItem = Me.BindingNavigatorCountItem
        Me.BindingNavigator1.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.BindingNavigator1.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.BindingNavigator1.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.BindingNavigator1.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.BindingNavigator1.PositionItem = Me.BindingNavigatorPositionItem
        Me.BindingNavigator1.AddNewItem = Nothing
        Me.BindingNavigator1.DeleteItem = Nothing
        Me.BindingNavigator1.Visible = False
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
