<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEditOrganization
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEditOrganization))
        Me.DataGridViewOrgList = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TlsNewOrg = New System.Windows.Forms.ToolStripButton()
        Me.TlsEditOrg = New System.Windows.Forms.ToolStripButton()
        Me.TlsDeleteOrg = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonFind = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonRefresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ExportWithDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportStructureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButtonClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintOrganizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.UnarchiveOrganizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchiveOrganizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelFind = New System.Windows.Forms.Panel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.GenerateSelectionQuery1 = New WindowsControlLibrary1.GenerateSelectionQuery()
        Me.PanelPassword = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.ButtonPassOk = New Telerik.WinControls.UI.RadButton()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBoxPassword = New Telerik.WinControls.UI.RadTextBox()
        CType(Me.DataGridViewOrgList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelFind.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPassword.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonPassOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewOrgList
        '
        Me.DataGridViewOrgList.AllowUserToAddRows = False
        Me.DataGridViewOrgList.AllowUserToDeleteRows = False
        Me.DataGridViewOrgList.AllowUserToResizeColumns = False
        Me.DataGridViewOrgList.AllowUserToResizeRows = False
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(233, Byte), Integer))
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(101, Byte), Integer))
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(150, Byte), Integer))
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewOrgList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewOrgList.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewOrgList.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(228, Byte), Integer))
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewOrgList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewOrgList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewOrgList.Cursor = System.Windows.Forms.Cursors.Default
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(150, Byte), Integer))
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewOrgList.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewOrgList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewOrgList.Location = New System.Drawing.Point(0, 134)
        Me.DataGridViewOrgList.MultiSelect = False
        Me.DataGridViewOrgList.Name = "DataGridViewOrgList"
        Me.DataGridViewOrgList.ReadOnly = True
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(228, Byte), Integer))
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewOrgList.RowHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewOrgList.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(101, Byte), Integer))
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(150, Byte), Integer))
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewOrgList.RowsDefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewOrgList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewOrgList.Size = New System.Drawing.Size(1036, 529)
        Me.DataGridViewOrgList.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackgroundImage = CType(resources.GetObject("ToolStrip1.BackgroundImage"), System.Drawing.Image)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsNewOrg, Me.TlsEditOrg, Me.TlsDeleteOrg, Me.ToolStripButtonPrint, Me.ToolStripButtonFind, Me.ToolStripButtonRefresh, Me.ToolStripButtonImport, Me.ToolStripButtonExport, Me.ToolStripDropDownButton1, Me.ToolStripButtonClose, Me.ToolStripButton3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(1036, 38)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TlsNewOrg
        '
        Me.TlsNewOrg.BackColor = System.Drawing.Color.Transparent
        Me.TlsNewOrg.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TlsNewOrg.ForeColor = System.Drawing.Color.Black
        Me.TlsNewOrg.Image = My.Resources.Resources.localsec_1_5110
        Me.TlsNewOrg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsNewOrg.Name = "TlsNewOrg"
        Me.TlsNewOrg.Size = New System.Drawing.Size(56, 35)
        Me.TlsNewOrg.Text = "&New"
        '
        'TlsEditOrg
        '
        Me.TlsEditOrg.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TlsEditOrg.ForeColor = System.Drawing.Color.Black
        Me.TlsEditOrg.Image = My.Resources.Resources.eudcedit_1_2
        Me.TlsEditOrg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsEditOrg.Name = "TlsEditOrg"
        Me.TlsEditOrg.Size = New System.Drawing.Size(51, 35)
        Me.TlsEditOrg.Text = "&Edit"
        '
        'TlsDeleteOrg
        '
        Me.TlsDeleteOrg.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TlsDeleteOrg.ForeColor = System.Drawing.Color.Black
        Me.TlsDeleteOrg.Image = My.Resources.Resources.eudcedit_1_2
        Me.TlsDeleteOrg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsDeleteOrg.Name = "TlsDeleteOrg"
        Me.TlsDeleteOrg.Size = New System.Drawing.Size(69, 35)
        Me.TlsDeleteOrg.Text = "&Delete"
        '
        'ToolStripButtonPrint
        '
        Me.ToolStripButtonPrint.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonPrint.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonPrint.Image = My.Resources.Resources.black_icons_085
        Me.ToolStripButtonPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrint.Name = "ToolStripButtonPrint"
        Me.ToolStripButtonPrint.Size = New System.Drawing.Size(56, 35)
        Me.ToolStripButtonPrint.Text = "&Print"
        '
        'ToolStripButtonFind
        '
        Me.ToolStripButtonFind.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonFind.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonFind.Image = My.Resources.Resources.Find
        Me.ToolStripButtonFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFind.Name = "ToolStripButtonFind"
        Me.ToolStripButtonFind.Size = New System.Drawing.Size(54, 35)
        Me.ToolStripButtonFind.Text = "&Find"
        '
        'ToolStripButtonRefresh
        '
        Me.ToolStripButtonRefresh.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonRefresh.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonRefresh.Image = My.Resources.Resources.mmcndmgr_30543
        Me.ToolStripButtonRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRefresh.Name = "ToolStripButtonRefresh"
        Me.ToolStripButtonRefresh.Size = New System.Drawing.Size(78, 35)
        Me.ToolStripButtonRefresh.Text = "&Refresh"
        '
        'ToolStripButtonImport
        '
        Me.ToolStripButtonImport.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonImport.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonImport.Image = My.Resources.Resources.Computer_File_035
        Me.ToolStripButtonImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonImport.Name = "ToolStripButtonImport"
        Me.ToolStripButtonImport.Size = New System.Drawing.Size(73, 35)
        Me.ToolStripButtonImport.Text = "&Import"
        '
        'ToolStripButtonExport
        '
        Me.ToolStripButtonExport.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonExport.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonExport.Image = My.Resources.Resources.Computer_File_044
        Me.ToolStripButtonExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExport.Name = "ToolStripButtonExport"
        Me.ToolStripButtonExport.Size = New System.Drawing.Size(70, 35)
        Me.ToolStripButtonExport.Text = "&Export"
        Me.ToolStripButtonExport.Visible = False
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportWithDataToolStripMenuItem, Me.ExportStructureToolStripMenuItem})
        Me.ToolStripDropDownButton1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripDropDownButton1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.Computer_File_044
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(79, 35)
        Me.ToolStripDropDownButton1.Text = "Export"
        '
        'ExportWithDataToolStripMenuItem
        '
        Me.ExportWithDataToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ExportWithDataToolStripMenuItem.Name = "ExportWithDataToolStripMenuItem"
        Me.ExportWithDataToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.ExportWithDataToolStripMenuItem.Text = "Export With Data"
        '
        'ExportStructureToolStripMenuItem
        '
        Me.ExportStructureToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ExportStructureToolStripMenuItem.Name = "ExportStructureToolStripMenuItem"
        Me.ExportStructureToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.ExportStructureToolStripMenuItem.Text = "Export Structure"
        '
        'ToolStripButtonClose
        '
        Me.ToolStripButtonClose.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButtonClose.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButtonClose.Image = My.Resources.Resources.delete_32x32
        Me.ToolStripButtonClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        Me.ToolStripButtonClose.Size = New System.Drawing.Size(62, 35)
        Me.ToolStripButtonClose.Text = "&Close"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.EditToolStripMenuItem, Me.ToolStripSeparator1, Me.PrintOrganizationToolStripMenuItem, Me.ToolStripSeparator2, Me.UnarchiveOrganizationToolStripMenuItem, Me.ArchiveOrganizationToolStripMenuItem})
        Me.ToolStripButton3.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton3.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton3.Image = My.Resources.Resources.localsec_1_5110
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(117, 35)
        Me.ToolStripButton3.Text = "&Organization"
        Me.ToolStripButton3.Visible = False
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.NewToolStripMenuItem.Image = My.Resources.Resources.localsec_1_5110
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.NewToolStripMenuItem.Text = "New Organization"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.EditToolStripMenuItem.Image = My.Resources.Resources.eudcedit_1_2
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.EditToolStripMenuItem.Text = "Edit Organization"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(238, 6)
        '
        'PrintOrganizationToolStripMenuItem
        '
        Me.PrintOrganizationToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PrintOrganizationToolStripMenuItem.Image = My.Resources.Resources.trash_b_32x32
        Me.PrintOrganizationToolStripMenuItem.Name = "PrintOrganizationToolStripMenuItem"
        Me.PrintOrganizationToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.PrintOrganizationToolStripMenuItem.Text = "Delete Organization"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(238, 6)
        '
        'UnarchiveOrganizationToolStripMenuItem
        '
        Me.UnarchiveOrganizationToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.UnarchiveOrganizationToolStripMenuItem.Enabled = False
        Me.UnarchiveOrganizationToolStripMenuItem.Image = My.Resources.Resources.compstui_1_64006
        Me.UnarchiveOrganizationToolStripMenuItem.Name = "UnarchiveOrganizationToolStripMenuItem"
        Me.UnarchiveOrganizationToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.UnarchiveOrganizationToolStripMenuItem.Text = "Unarchive Organization"
        '
        'ArchiveOrganizationToolStripMenuItem
        '
        Me.ArchiveOrganizationToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ArchiveOrganizationToolStripMenuItem.Image = My.Resources.Resources.comctl32_3_20482
        Me.ArchiveOrganizationToolStripMenuItem.Name = "ArchiveOrganizationToolStripMenuItem"
        Me.ArchiveOrganizationToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.ArchiveOrganizationToolStripMenuItem.Text = "Archive Organizations List"
        '
        'PanelFind
        '
        Me.PanelFind.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.PanelFind.Controls.Add(Me.Label1)
        Me.PanelFind.Controls.Add(Me.Button1)
        Me.PanelFind.Controls.Add(Me.GenerateSelectionQuery1)
        Me.PanelFind.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelFind.Location = New System.Drawing.Point(0, 38)
        Me.PanelFind.Name = "PanelFind"
        Me.PanelFind.Size = New System.Drawing.Size(1036, 96)
        Me.PanelFind.TabIndex = 2
        Me.PanelFind.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(1012, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(19, 23)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "X"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = My.Resources.Resources.Find
        Me.Button1.Location = New System.Drawing.Point(710, 41)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 24)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Find"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.ThemeName = "ValrelixETDS"
        '
        'GenerateSelectionQuery1
        '
        Me.GenerateSelectionQuery1.BackColor = System.Drawing.Color.Transparent
        Me.GenerateSelectionQuery1.Location = New System.Drawing.Point(12, 6)
        Me.GenerateSelectionQuery1.Name = "GenerateSelectionQuery1"
        Me.GenerateSelectionQuery1.Size = New System.Drawing.Size(849, 71)
        Me.GenerateSelectionQuery1.TabIndex = 0
        '
        'PanelPassword
        '
        Me.PanelPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.PanelPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPassword.Controls.Add(Me.Panel2)
        Me.PanelPassword.Controls.Add(Me.ButtonPassOk)
        Me.PanelPassword.Controls.Add(Me.Label2)
        Me.PanelPassword.Controls.Add(Me.TextBoxPassword)
        Me.PanelPassword.Location = New System.Drawing.Point(462, 293)
        Me.PanelPassword.Name = "PanelPassword"
        Me.PanelPassword.Size = New System.Drawing.Size(237, 90)
        Me.PanelPassword.TabIndex = 3
        Me.PanelPassword.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(83, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(235, 24)
        Me.Panel2.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label3.Location = New System.Drawing.Point(219, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "X"
        Me.Label3.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label3.ThemeName = "ValrelixETDS"
        '
        'ButtonPassOk
        '
        Me.ButtonPassOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.ButtonPassOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonPassOk.ForeColor = System.Drawing.Color.Black
        Me.ButtonPassOk.Location = New System.Drawing.Point(84, 59)
        Me.ButtonPassOk.Name = "ButtonPassOk"
        Me.ButtonPassOk.Size = New System.Drawing.Size(78, 22)
        Me.ButtonPassOk.TabIndex = 2
        Me.ButtonPassOk.Text = "OK"
        Me.ButtonPassOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonPassOk.ThemeName = "ValrelixETDS"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(15, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Password"
        Me.Label2.ThemeName = "ValrelixETDS"
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Location = New System.Drawing.Point(84, 30)
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(38)
        Me.TextBoxPassword.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxPassword.TabIndex = 0
        Me.TextBoxPassword.ThemeName = "ValrelixETDS"
        '
        'FrmEditOrganization
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1036, 663)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelPassword)
        Me.Controls.Add(Me.DataGridViewOrgList)
        Me.Controls.Add(Me.PanelFind)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmEditOrganization"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Organization List"
        Me.ThemeName = "ValrelixETDS"
        CType(Me.DataGridViewOrgList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelFind.ResumeLayout(False)
        Me.PanelFind.PerformLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPassword.ResumeLayout(False)
        Me.PanelPassword.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonPassOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridViewOrgList As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonFind As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintOrganizationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UnarchiveOrganizationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArchiveOrganizationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelFind As System.Windows.Forms.Panel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents PanelPassword As System.Windows.Forms.Panel
    Friend WithEvents ButtonPassOk As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBoxPassword As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GenerateSelectionQuery1 As WindowsControlLibrary1.GenerateSelectionQuery
    Friend WithEvents ToolStripButtonImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ExportWithDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportStructureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TlsNewOrg As ToolStripButton
    Friend WithEvents TlsEditOrg As ToolStripButton
    Friend WithEvents TlsDeleteOrg As ToolStripButton
End Class
