<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMDI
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

    'The designer's layout is not in the repository: every declared control is created here and placed
    'where FrmMDI.vb uses it (page strip and trees on the left, search bar and organisation grid in PnlMain).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadStatusStrip1 = New Telerik.WinControls.UI.RadStatusStrip()
        Me.RadLabelElement1 = New Telerik.WinControls.UI.RadLabelElement()
        Me.CommandBarSeparator1 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.DemoBar = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.DemoLabel = New Telerik.WinControls.UI.RadLabelElement()
        Me.lblVer = New Telerik.WinControls.UI.RadLabelElement()
        Me.CommandBarSeparator2 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.RadLabelElement2 = New Telerik.WinControls.UI.RadLabelElement()
        Me.RadDock1 = New Telerik.WinControls.UI.Docking.RadDock()
        Me.ToolTabStrip1 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ToolWindow1 = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.DocumentContainer1 = New Telerik.WinControls.UI.Docking.DocumentContainer()
        Me.DocumentTabStrip1 = New Telerik.WinControls.UI.Docking.DocumentTabStrip()
        Me.DocumentWindow1 = New Telerik.WinControls.UI.Docking.DocumentWindow()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPageView1 = New Telerik.WinControls.UI.RadPageView()
        PageOrg = New Telerik.WinControls.UI.RadPageViewPage("New Organisation")
        Me.PageOpn = New Telerik.WinControls.UI.RadPageViewPage("Open")
        PageBack = New Telerik.WinControls.UI.RadPageViewPage("Backup / Restore")
        PageImport = New Telerik.WinControls.UI.RadPageViewPage("Import")
        PageHelp = New Telerik.WinControls.UI.RadPageViewPage("Help")
        PageAdmin = New Telerik.WinControls.UI.RadPageViewPage("Admin")
        PageLive = New Telerik.WinControls.UI.RadPageViewPage("Live Update")
        Me.PageServicePack = New Telerik.WinControls.UI.RadPageViewPage("Service Pack")
        PageSwitchUser = New Telerik.WinControls.UI.RadPageViewPage("Switch User")
        Me.PageExit = New Telerik.WinControls.UI.RadPageViewPage("Exit")
        Me.RadTreeView1 = New Telerik.WinControls.UI.RadTreeView()
        Me.RadTreeView2 = New Telerik.WinControls.UI.RadTreeView()
        Me.RadTreeView3 = New Telerik.WinControls.UI.RadTreeView()
        Me.PnlMain = New Telerik.WinControls.UI.RadPanel()
        Me.PnlSearch = New Telerik.WinControls.UI.RadPanel()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbFinYear = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbSearch = New Telerik.WinControls.UI.RadDropDownList()
        Me.TxtSearch = New Telerik.WinControls.UI.RadTextBox()
        Me.RadButton1 = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.cmbgroup = New Telerik.WinControls.UI.RadDropDownList()
        Me.btnAddGrp = New Telerik.WinControls.UI.RadButton()
        Me.PnlDgv = New Telerik.WinControls.UI.RadPanel()
        Me.DgvOrg = New Telerik.WinControls.UI.RadGridView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.object_095acf13_b679_4279_9f21_10b348306454 = New Telerik.WinControls.RootRadElement()
        Me.SuspendLayout()
        '
        'RadStatusStrip1: date, demo notice, version, registration
        '
        Me.RadStatusStrip1.Name = "RadStatusStrip1"
        Me.RadStatusStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RadStatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RadLabelElement1, Me.CommandBarSeparator1, Me.DemoBar, Me.DemoLabel, Me.lblVer, Me.CommandBarSeparator2, Me.RadLabelElement2})
        Me.RadLabelElement1.Name = "RadLabelElement1"
        Me.CommandBarSeparator1.Name = "CommandBarSeparator1"
        Me.DemoBar.Name = "DemoBar"
        Me.DemoBar.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Me.DemoLabel.Name = "DemoLabel"
        Me.DemoLabel.Text = "Demo Version"
        Me.DemoLabel.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Me.lblVer.Name = "lblVer"
        Me.CommandBarSeparator2.Name = "CommandBarSeparator2"
        Me.RadLabelElement2.Name = "RadLabelElement2"
        Me.RadLabelElement2.Text = "Registered Version"
        '
        'RadDock1: the tool window (left) holds the page strip, the document window holds PnlMain
        '
        Me.RadDock1.Name = "RadDock1"
        Me.RadDock1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadDock1.MainDocumentContainer = Me.DocumentContainer1
        Me.RadDock1.Controls.Add(Me.DocumentContainer1)
        Me.RadDock1.Controls.Add(Me.ToolTabStrip1)
        Me.ToolTabStrip1.Name = "ToolTabStrip1"
        Me.ToolTabStrip1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolTabStrip1.Width = 270
        Me.ToolTabStrip1.Controls.Add(Me.ToolWindow1)
        Me.ToolWindow1.Name = "ToolWindow1"
        Me.ToolWindow1.Text = "Menu"
        Me.ToolWindow1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolWindow1.Controls.Add(Me.RadPanel1)
        Me.DocumentContainer1.Name = "DocumentContainer1"
        Me.DocumentContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DocumentContainer1.Controls.Add(Me.DocumentTabStrip1)
        Me.DocumentTabStrip1.Name = "DocumentTabStrip1"
        Me.DocumentTabStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DocumentTabStrip1.Controls.Add(Me.DocumentWindow1)
        Me.DocumentWindow1.Name = "DocumentWindow1"
        Me.DocumentWindow1.Text = "Organisations"
        Me.DocumentWindow1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DocumentWindow1.Controls.Add(Me.PnlMain)
        '
        'RadPanel1 / RadPageView1: the pages act as buttons, except Import, Help and Admin, which hold the trees
        '
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Controls.Add(Me.RadPageView1)
        Me.RadPageView1.Name = "RadPageView1"
        Me.RadPageView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPageView1.Multiline = True
        Me.RadPageView1.Controls.AddRange(New System.Windows.Forms.Control() {PageOrg, Me.PageOpn, PageBack, PageImport, PageHelp, PageAdmin, PageLive, Me.PageServicePack, PageSwitchUser, Me.PageExit})
        PageOrg.Name = "PageOrg" : Me.PageOpn.Name = "PageOpn" : PageBack.Name = "PageBack" : PageImport.Name = "PageImport"
        PageHelp.Name = "PageHelp" : PageAdmin.Name = "PageAdmin" : PageLive.Name = "PageLive" : Me.PageServicePack.Name = "PageServicePack"
        PageSwitchUser.Name = "PageSwitchUser" : Me.PageExit.Name = "PageExit"
        PageImport.Controls.Add(Me.RadTreeView1)
        PageHelp.Controls.Add(Me.RadTreeView3)
        PageAdmin.Controls.Add(Me.RadTreeView2)
        Me.RadTreeView1.Name = "RadTreeView1"
        Me.RadTreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadTreeView1.Nodes.Add(New Telerik.WinControls.UI.RadTreeNode("Import FVU / TDS file") With {.Name = "NodeImport"})
        Me.RadTreeView3.Name = "RadTreeView3"
        Me.RadTreeView3.Dock = System.Windows.Forms.DockStyle.Fill
        For Each n As String() In {({"NodeTaxCal", "Tax Calculator"}), ({"NodeTdsRate", "TDS Rates"}), ({"NodeBsr", "BSR Codes"}), ({"NodeChlStat", "Challan Status"}),
                ({"NodePanInfo", "PAN Information"}), ({"NodeTanInfo", "TAN Information"}), ({"NodeSupport", "Support"}), ({"NodeServPack", "Service Packs"}),
                ({"NodeAbout", "About Us"}), ({"NodeUserInfo", "User Information"})}
            Me.RadTreeView3.Nodes.Add(New Telerik.WinControls.UI.RadTreeNode(n(1)) With {.Name = n(0)})
        Next
        Me.RadTreeView2.Name = "RadTreeView2"
        Me.RadTreeView2.Dock = System.Windows.Forms.DockStyle.Fill
        For Each n As String() In {({"NodeUserMan", "User Management"}), ({"NodeCreateLog", "Create Log File"}), ({"NodeCleanDB", "Clean Database"}),
                ({"NodeGenSet", "General Settings"}), ({"NodeChangeUser", "Change User"})}
            Me.RadTreeView2.Nodes.Add(New Telerik.WinControls.UI.RadTreeNode(n(1)) With {.Name = n(0)})
        Next
        '
        'PnlMain: search bar on top (placed left to right in FrmMDI_Load; the year list goes back to 101,6 on a year change,
        'so the year caption keeps the width that puts it there; Add Group, not placed by the code, follows the Group list),
        'organisation grid below
        '
        Me.PnlMain.Name = "PnlMain"
        Me.PnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlMain.Controls.Add(Me.PnlDgv)
        Me.PnlMain.Controls.Add(Me.PnlSearch)
        Me.PnlSearch.Name = "PnlSearch"
        Me.PnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlSearch.Height = 36
        Me.PnlSearch.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadLabel1, Me.CmbFinYear, Me.RadLabel2, Me.CmbSearch, Me.TxtSearch, Me.RadButton1, Me.RadLabel3, Me.cmbgroup, Me.btnAddGrp})
        Me.RadLabel1.Name = "RadLabel1" : Me.RadLabel1.Location = New System.Drawing.Point(6, 8) : Me.RadLabel1.AutoSize = False : Me.RadLabel1.Size = New System.Drawing.Size(85, 17)
        Me.CmbFinYear.Name = "CmbFinYear" : Me.CmbFinYear.Width = 100
        Me.RadLabel2.Name = "RadLabel2" : Me.RadLabel2.Text = "Search" : Me.RadLabel2.AutoSize = True
        Me.CmbSearch.Name = "CmbSearch" : Me.CmbSearch.Width = 120
        Me.TxtSearch.Name = "TxtSearch" : Me.TxtSearch.Width = 110
        Me.RadButton1.Name = "RadButton1" : Me.RadButton1.Text = "Search" : Me.RadButton1.Width = 60
        Me.RadLabel3.Name = "RadLabel3" : Me.RadLabel3.Text = "Group" : Me.RadLabel3.AutoSize = True
        Me.cmbgroup.Name = "cmbgroup" : Me.cmbgroup.Width = 110
        Me.btnAddGrp.Name = "btnAddGrp" : Me.btnAddGrp.Text = "Add Group" : Me.btnAddGrp.SetBounds(754, 7, 70, 23)
        Me.PnlDgv.Name = "PnlDgv"
        Me.PnlDgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlDgv.Controls.Add(Me.DgvOrg)
        Me.DgvOrg.Name = "DgvOrg"
        Me.DgvOrg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvOrg.ReadOnly = True
        '
        'Timers: Timer1 blinks the demo label; Timer2/Timer3 keep the multi-user presence; Timer4 runs the service pack
        '
        Me.Timer1.Interval = 500
        Me.Timer2.Interval = 60000
        Me.Timer3.Interval = 30000
        '
        'FrmMDI
        '
        Me.ClientSize = New System.Drawing.Size(1100, 680)
        Me.Controls.Add(Me.RadDock1)
        Me.Controls.Add(Me.RadStatusStrip1)
        Me.KeyPreview = True
        Me.Name = "FrmMDI"
        Me.Text = "Valrelix's eTDS Returns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents PageExit As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageOpn As Telerik.WinControls.UI.RadPageViewPage
    Private WithEvents RadTreeView3 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView2 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView1 As Telerik.WinControls.UI.RadTreeView
    Friend WithEvents PnlMain As Telerik.WinControls.UI.RadPanel
    Friend WithEvents PnlDgv As Telerik.WinControls.UI.RadPanel
    Friend WithEvents DgvOrg As Telerik.WinControls.UI.RadGridView
    Friend WithEvents PnlSearch As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbFinYear As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CmbSearch As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadButton1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents TxtSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabelElement1 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator1 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents RadDock1 As Telerik.WinControls.UI.Docking.RadDock
    Friend WithEvents ToolWindow1 As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ToolTabStrip1 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents DocumentContainer1 As Telerik.WinControls.UI.Docking.DocumentContainer
    Friend WithEvents DocumentTabStrip1 As Telerik.WinControls.UI.Docking.DocumentTabStrip
    Friend WithEvents DocumentWindow1 As Telerik.WinControls.UI.Docking.DocumentWindow
    Friend WithEvents btnAddGrp As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmbgroup As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DemoBar As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents DemoLabel As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents lblVer As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator2 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents RadLabelElement2 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents PageServicePack As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents object_095acf13_b679_4279_9f21_10b348306454 As Telerik.WinControls.RootRadElement
    Public Shared WithEvents PageSwitchUser As Telerik.WinControls.UI.RadPageViewPage
    Public Shared WithEvents PageHelp As Telerik.WinControls.UI.RadPageViewPage
    Public Shared WithEvents PageAdmin As Telerik.WinControls.UI.RadPageViewPage
    Public Shared WithEvents PageImport As Telerik.WinControls.UI.RadPageViewPage
    Public Shared WithEvents PageLive As Telerik.WinControls.UI.RadPageViewPage
    Public Shared WithEvents PageBack As Telerik.WinControls.UI.RadPageViewPage
    Public Shared WithEvents PageOrg As Telerik.WinControls.UI.RadPageViewPage
End Class
