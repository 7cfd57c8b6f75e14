<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEditPension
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
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlAcknowledgement As System.Windows.Forms.Panel
    Friend WithEvents gbAcknowledgement As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents butCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents butOk As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtFourthQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtThirdQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSecondQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFirstQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblSecond As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblFirst As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsEditChln As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDeleteChallan As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripDropDownButton1 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ForSelectedEmployeesToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ForAllEmployeesToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents tlsBtnAcknowledgment As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripLabel3 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents TlsSearchType As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsListType As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsSearch As Telerik.WinControls.UI.CommandBarTextBox
    Friend WithEvents TlsGo As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripDropDownButton2 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ExportStructureToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ExportWIthDataToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripDropDownButton3 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents SalaryToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents AllowanceToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents Deduction80CToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents DeductionsOTHToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripButton4 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton5 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DgvEmp As Telerik.WinControls.UI.RadGridView
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents LandlordToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents LenderToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents SuperannuationToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents PerquisiteToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents TracePartBPdfConvertor As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ImportAnnexureIIStripMenu As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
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
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents RadMenuSeparatorItem1 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents RadMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuSeparatorItem2 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents RadMenuItem2 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem3 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuSeparatorItem3 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents RadMenuItem4 As Telerik.WinControls.UI.RadMenuItem

    'The designer layout of this form is not in the repository: every declared control is created here and placed
    'where the code uses it (command bar on top, list grid below).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel1.Name = "Panel1"
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel2.Name = "Panel2"
        Me.pnlAcknowledgement = New System.Windows.Forms.Panel()
        Me.pnlAcknowledgement.Name = "pnlAcknowledgement"
        Me.gbAcknowledgement = New Telerik.WinControls.UI.RadGroupBox()
        Me.gbAcknowledgement.Name = "gbAcknowledgement"
        Me.butCancel = New Telerik.WinControls.UI.RadButton()
        Me.butCancel.Name = "butCancel"
        Me.butOk = New Telerik.WinControls.UI.RadButton()
        Me.butOk.Name = "butOk"
        Me.txtFourthQ = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFourthQ.Name = "txtFourthQ"
        Me.txtThirdQ = New Telerik.WinControls.UI.RadTextBox()
        Me.txtThirdQ.Name = "txtThirdQ"
        Me.txtSecondQ = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSecondQ.Name = "txtSecondQ"
        Me.txtFirstQ = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFirstQ.Name = "txtFirstQ"
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4.Name = "Label4"
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3.Name = "Label3"
        Me.lblSecond = New Telerik.WinControls.UI.RadLabel()
        Me.lblSecond.Name = "lblSecond"
        Me.lblFirst = New Telerik.WinControls.UI.RadLabel()
        Me.lblFirst.Name = "lblFirst"
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.ToolStripButton3 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.TlsEditChln = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsEditChln.Name = "TlsEditChln"
        Me.TlsDeleteChallan = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsDeleteChallan.Name = "TlsDeleteChallan"
        Me.ToolStripDropDownButton1 = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ForSelectedEmployeesToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ForSelectedEmployeesToolStripMenuItem.Name = "ForSelectedEmployeesToolStripMenuItem"
        Me.ForAllEmployeesToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ForAllEmployeesToolStripMenuItem.Name = "ForAllEmployeesToolStripMenuItem"
        Me.tlsBtnAcknowledgment = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsBtnAcknowledgment.Name = "tlsBtnAcknowledgment"
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripLabel3 = New Telerik.WinControls.UI.CommandBarLabel()
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.TlsSearchType = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.TlsSearchType.Name = "TlsSearchType"
        Me.TlsListType = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.TlsListType.Name = "TlsListType"
        Me.TlsSearch = New Telerik.WinControls.UI.CommandBarTextBox()
        Me.TlsSearch.Name = "TlsSearch"
        Me.TlsGo = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsGo.Name = "TlsGo"
        Me.ToolStripDropDownButton2 = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ExportStructureToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ExportStructureToolStripMenuItem.Name = "ExportStructureToolStripMenuItem"
        Me.ExportWIthDataToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ExportWIthDataToolStripMenuItem.Name = "ExportWIthDataToolStripMenuItem"
        Me.ToolStripDropDownButton3 = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
        Me.SalaryToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.SalaryToolStripMenuItem.Name = "SalaryToolStripMenuItem"
        Me.AllowanceToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.AllowanceToolStripMenuItem.Name = "AllowanceToolStripMenuItem"
        Me.Deduction80CToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.Deduction80CToolStripMenuItem.Name = "Deduction80CToolStripMenuItem"
        Me.DeductionsOTHToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.DeductionsOTHToolStripMenuItem.Name = "DeductionsOTHToolStripMenuItem"
        Me.ToolStripButton4 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton5 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.DgvEmp = New Telerik.WinControls.UI.RadGridView()
        Me.DgvEmp.Name = "DgvEmp"
        Me.CommandBarButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarButton1.Name = "CommandBarButton1"
        Me.LandlordToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.LandlordToolStripMenuItem.Name = "LandlordToolStripMenuItem"
        Me.LenderToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.LenderToolStripMenuItem.Name = "LenderToolStripMenuItem"
        Me.SuperannuationToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.SuperannuationToolStripMenuItem.Name = "SuperannuationToolStripMenuItem"
        Me.PerquisiteToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.PerquisiteToolStripMenuItem.Name = "PerquisiteToolStripMenuItem"
        Me.TracePartBPdfConvertor = New Telerik.WinControls.UI.CommandBarButton()
        Me.TracePartBPdfConvertor.Name = "TracePartBPdfConvertor"
        Me.ImportAnnexureIIStripMenu = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportAnnexureIIStripMenu.Name = "ImportAnnexureIIStripMenu"
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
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
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.RadMenuSeparatorItem1 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.RadMenuSeparatorItem1.Name = "RadMenuSeparatorItem1"
        Me.RadMenuItem1 = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuItem1.Name = "RadMenuItem1"
        Me.RadMenuSeparatorItem2 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.RadMenuSeparatorItem2.Name = "RadMenuSeparatorItem2"
        Me.RadMenuItem2 = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuItem2.Name = "RadMenuItem2"
        Me.RadMenuItem3 = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuItem3.Name = "RadMenuItem3"
        Me.RadMenuSeparatorItem3 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.RadMenuSeparatorItem3.Name = "RadMenuSeparatorItem3"
        Me.RadMenuItem4 = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuItem4.Name = "RadMenuItem4"
        Me.SuspendLayout()
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlAcknowledgement)
        Me.Controls.Add(Me.BindingNavigator1)
        Me.Controls.Add(Me.RadCommandBar1)
        Me.Panel1.Controls.Add(Me.DgvEmp)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.pnlAcknowledgement.Controls.Add(Me.gbAcknowledgement)
        Me.gbAcknowledgement.Controls.Add(Me.lblFirst)
        Me.gbAcknowledgement.Controls.Add(Me.txtFirstQ)
        Me.gbAcknowledgement.Controls.Add(Me.lblSecond)
        Me.gbAcknowledgement.Controls.Add(Me.txtSecondQ)
        Me.gbAcknowledgement.Controls.Add(Me.Label3)
        Me.gbAcknowledgement.Controls.Add(Me.txtThirdQ)
        Me.gbAcknowledgement.Controls.Add(Me.Label4)
        Me.gbAcknowledgement.Controls.Add(Me.txtFourthQ)
        Me.gbAcknowledgement.Controls.Add(Me.butOk)
        Me.gbAcknowledgement.Controls.Add(Me.butCancel)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton3)
        Me.CommandBarStripElement1.Items.Add(Me.TlsEditChln)
        Me.CommandBarStripElement1.Items.Add(Me.TlsDeleteChallan)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripDropDownButton1)
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnAcknowledgment)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripLabel3)
        Me.CommandBarStripElement1.Items.Add(Me.TlsSearchType)
        Me.CommandBarStripElement1.Items.Add(Me.TlsListType)
        Me.CommandBarStripElement1.Items.Add(Me.TlsSearch)
        Me.CommandBarStripElement1.Items.Add(Me.TlsGo)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripDropDownButton3)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripDropDownButton2)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton4)
        Me.CommandBarStripElement1.Items.Add(Me.TracePartBPdfConvertor)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton5)
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarButton1)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton1)
        Me.ToolStripDropDownButton1.Items.Add(Me.ForSelectedEmployeesToolStripMenuItem)
        Me.ToolStripDropDownButton1.Items.Add(Me.ForAllEmployeesToolStripMenuItem)
        Me.ToolStripDropDownButton2.Items.Add(Me.ExportStructureToolStripMenuItem)
        Me.ToolStripDropDownButton2.Items.Add(Me.ExportWIthDataToolStripMenuItem)
        Me.ExportStructureToolStripMenuItem.Items.Add(Me.RadMenuItem1)
        Me.ExportStructureToolStripMenuItem.Items.Add(Me.RadMenuItem2)
        Me.ExportWIthDataToolStripMenuItem.Items.Add(Me.RadMenuItem4)
        Me.ExportWIthDataToolStripMenuItem.Items.Add(Me.RadMenuItem3)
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
        Me.ToolStripDropDownButton3.Items.Add(Me.ImportAnnexureIIStripMenu)
        Me.ToolStripDropDownButton3.Items.Add(Me.RadMenuSeparatorItem1)
        Me.ToolStripDropDownButton3.Items.Add(Me.SalaryToolStripMenuItem)
        Me.ToolStripDropDownButton3.Items.Add(Me.PerquisiteToolStripMenuItem)
        Me.ToolStripDropDownButton3.Items.Add(Me.AllowanceToolStripMenuItem)
        Me.ToolStripDropDownButton3.Items.Add(Me.Deduction80CToolStripMenuItem)
        Me.ToolStripDropDownButton3.Items.Add(Me.DeductionsOTHToolStripMenuItem)
        Me.ToolStripDropDownButton3.Items.Add(Me.LandlordToolStripMenuItem)
        Me.ToolStripDropDownButton3.Items.Add(Me.LenderToolStripMenuItem)
        Me.ToolStripDropDownButton3.Items.Add(Me.SuperannuationToolStripMenuItem)
        Me.ToolStripDropDownButton3.Items.Add(Me.RadMenuSeparatorItem2)
        Me.ToolStripDropDownButton3.Items.Add(Me.RadMenuSeparatorItem3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAcknowledgement.Location = New System.Drawing.Point(10, 10)
        Me.pnlAcknowledgement.Size = New System.Drawing.Size(360, 120)
        Me.BindingNavigator1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DgvEmp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbAcknowledgement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFirst.Text = "Quarter 1"
        Me.lblFirst.Location = New System.Drawing.Point(10, 12)
        Me.lblFirst.AutoSize = True
        Me.txtFirstQ.Location = New System.Drawing.Point(180, 10)
        Me.txtFirstQ.Size = New System.Drawing.Size(160, 22)
        Me.lblSecond.Text = "Quarter 2"
        Me.lblSecond.Location = New System.Drawing.Point(390, 12)
        Me.lblSecond.AutoSize = True
        Me.txtSecondQ.Location = New System.Drawing.Point(560, 10)
        Me.txtSecondQ.Size = New System.Drawing.Size(160, 22)
        Me.Label3.Text = "Quarter 3"
        Me.Label3.Location = New System.Drawing.Point(10, 42)
        Me.Label3.AutoSize = True
        Me.txtThirdQ.Location = New System.Drawing.Point(180, 40)
        Me.txtThirdQ.Size = New System.Drawing.Size(160, 22)
        Me.Label4.Text = "Quarter 4"
        Me.Label4.Location = New System.Drawing.Point(390, 42)
        Me.Label4.AutoSize = True
        Me.txtFourthQ.Location = New System.Drawing.Point(560, 40)
        Me.txtFourthQ.Size = New System.Drawing.Size(160, 22)
        Me.butOk.Text = "OK"
        Me.butOk.Location = New System.Drawing.Point(10, 70)
        Me.butOk.Size = New System.Drawing.Size(120, 24)
        Me.butCancel.Text = "Cancel"
        Me.butCancel.Location = New System.Drawing.Point(390, 70)
        Me.butCancel.Size = New System.Drawing.Size(120, 24)
        Me.pnlAcknowledgement.SetBounds(200, 120, 400, 150)
        Me.gbAcknowledgement.Text = "Provisional Receipt Numbers"
        Me.Panel2.Height = 4
        Me.ToolStripButton3.Text = "New"
        Me.TlsEditChln.Text = "Edit"
        Me.TlsDeleteChallan.Text = "Delete"
        Me.ToolStripDropDownButton1.Text = "Report 16"
        Me.tlsBtnAcknowledgment.Text = "Acknowledgement"
        Me.ToolStripButton2.Text = "Refresh"
        Me.ToolStripLabel3.Text = "Search"
        Me.TlsGo.Text = "Go"
        Me.ToolStripDropDownButton3.Text = "Import"
        Me.ToolStripDropDownButton2.Text = "Export"
        Me.ToolStripButton4.Text = "TRACES Form 16 Part A"
        Me.TracePartBPdfConvertor.Text = "TRACES Part B PDF"
        Me.ToolStripButton5.Text = "NSDL PDF Files"
        Me.CommandBarButton1.Text = "Attachments"
        Me.ToolStripButton1.Text = "Close"
        Me.ForSelectedEmployeesToolStripMenuItem.Text = "For Selected Employees"
        Me.ForAllEmployeesToolStripMenuItem.Text = "For All Employees"
        Me.ExportStructureToolStripMenuItem.Text = "Export Structure"
        Me.ExportWIthDataToolStripMenuItem.Text = "Export With Data"
        Me.RadMenuItem1.Text = "XLS"
        Me.RadMenuItem2.Text = "XLSM"
        Me.RadMenuItem4.Text = "XLS"
        Me.RadMenuItem3.Text = "XLSM"
        Me.TlsSearchType.Items.AddRange(New String() {"All", "Employee Code", "Name", "PAN"})
        Me.TlsSearchType.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.TlsSearch.Enabled = False
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"25", "50", "100", "200"})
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
        Me.ImportAnnexureIIStripMenu.Text = "Annexure III (full template)"
        Me.SalaryToolStripMenuItem.Text = "Pension"
        Me.PerquisiteToolStripMenuItem.Text = "Perquisite"
        Me.AllowanceToolStripMenuItem.Text = "Allowance"
        Me.Deduction80CToolStripMenuItem.Text = "Deduction 80C"
        Me.DeductionsOTHToolStripMenuItem.Text = "Other Deductions (VI-A)"
        Me.LandlordToolStripMenuItem.Text = "Landlord"
        Me.LenderToolStripMenuItem.Text = "Lender"
        Me.SuperannuationToolStripMenuItem.Text = "Superannuation"
        Me.Text = "Annexure III - Pension Details"
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
