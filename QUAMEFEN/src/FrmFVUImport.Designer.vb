Partial Class FrmFVUImport
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFVUImport))
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn7 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn8 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn9 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn10 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn11 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn12 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn13 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn14 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDateTimeColumn1 As Telerik.WinControls.UI.GridViewDateTimeColumn = New Telerik.WinControls.UI.GridViewDateTimeColumn()
        Dim GridViewTextBoxColumn15 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn16 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn17 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Me.BtnFileBrowse = New Telerik.WinControls.UI.RadButton()
        Me.TextBox1 = New Telerik.WinControls.UI.RadTextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.BtnClose = New Telerik.WinControls.UI.RadButton()
        Me.pbr = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPageView1 = New Telerik.WinControls.UI.RadPageView()
        Me.PageOrg = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DGVOrganization = New Telerik.WinControls.UI.RadGridView()
        Me.PageChallan = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DGVChallan = New Telerik.WinControls.UI.RadGridView()
        Me.PageTran = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DataGridView3 = New Telerik.WinControls.UI.RadGridView()
        Me.PageSal = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DGVSalary = New Telerik.WinControls.UI.RadGridView()
        CType(Me.BtnFileBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me.RadPageView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageView1.SuspendLayout()
        Me.PageOrg.SuspendLayout()
        CType(Me.DGVOrganization, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVOrganization.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageChallan.SuspendLayout()
        CType(Me.DGVChallan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVChallan.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageTran.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageSal.SuspendLayout()
        CType(Me.DGVSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVSalary.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnFileBrowse
        '
        Me.BtnFileBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnFileBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnFileBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnFileBrowse.ForeColor = System.Drawing.Color.Black
        Me.BtnFileBrowse.Location = New System.Drawing.Point(330, 9)
        Me.BtnFileBrowse.Name = "BtnFileBrowse"
        Me.BtnFileBrowse.Size = New System.Drawing.Size(136, 23)
        Me.BtnFileBrowse.TabIndex = 0
        Me.BtnFileBrowse.Text = "B&rowse For File"
        CType(Me.BtnFileBrowse.GetChildAt(0), Telerik.WinControls.RadItem).Text = "B&rowse For File"
        CType(Me.BtnFileBrowse.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).NumberOfColors = 1
        CType(Me.BtnFileBrowse.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        CType(Me.BtnFileBrowse.GetChildAt(0).GetChildAt(0), Telerik.WinControls.VisualElement).BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(80, Byte), Integer))
        CType(Me.BtnFileBrowse.GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.VisualElement).ForeColor = System.Drawing.Color.White
        CType(Me.BtnFileBrowse.GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.RadElement).Alignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(12, 10)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(312, 20)
        Me.TextBox1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(472, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(134, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "I&mport"
        CType(Me.Button1.GetChildAt(0), Telerik.WinControls.RadItem).Text = "I&mport"
        CType(Me.Button1.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).NumberOfColors = 1
        CType(Me.Button1.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        CType(Me.Button1.GetChildAt(0).GetChildAt(0), Telerik.WinControls.VisualElement).BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(80, Byte), Integer))
        CType(Me.Button1.GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.VisualElement).ForeColor = System.Drawing.Color.White
        CType(Me.Button1.GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.RadElement).Alignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnClose
        '
        Me.BtnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnClose.ForeColor = System.Drawing.Color.Black
        Me.BtnClose.Location = New System.Drawing.Point(612, 9)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(114, 23)
        Me.BtnClose.TabIndex = 5
        Me.BtnClose.Text = "&Close"
        CType(Me.BtnClose.GetChildAt(0), Telerik.WinControls.RadItem).Text = "&Close"
        CType(Me.BtnClose.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).NumberOfColors = 1
        CType(Me.BtnClose.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        CType(Me.BtnClose.GetChildAt(0).GetChildAt(0), Telerik.WinControls.VisualElement).BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(80, Byte), Integer))
        CType(Me.BtnClose.GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.VisualElement).ForeColor = System.Drawing.Color.White
        CType(Me.BtnClose.GetChildAt(0).GetChildAt(1).GetChildAt(1), Telerik.WinControls.RadElement).Alignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbr
        '
        Me.pbr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbr.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.pbr.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.pbr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.pbr.Location = New System.Drawing.Point(0, 393)
        Me.pbr.MarqueeAnimationSpeed = 10
        Me.pbr.Name = "pbr"
        Me.pbr.Size = New System.Drawing.Size(730, 24)
        Me.pbr.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbr.TabIndex = 6
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'RadPanel1
        '
        Me.RadPanel1.BackgroundImage = CType(resources.GetObject("RadPanel1.BackgroundImage"), System.Drawing.Image)
        Me.RadPanel1.Controls.Add(Me.TextBox1)
        Me.RadPanel1.Controls.Add(Me.BtnFileBrowse)
        Me.RadPanel1.Controls.Add(Me.BtnClose)
        Me.RadPanel1.Controls.Add(Me.Button1)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadPanel1.Location = New System.Drawing.Point(0, 0)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(738, 39)
        Me.RadPanel1.TabIndex = 7
        CType(Me.RadPanel1.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).NumberOfColors = 1
        CType(Me.RadPanel1.GetChildAt(0).GetChildAt(0), Telerik.WinControls.Primitives.FillPrimitive).GradientStyle = Telerik.WinControls.GradientStyles.Solid
        CType(Me.RadPanel1.GetChildAt(0).GetChildAt(0), Telerik.WinControls.VisualElement).BackColor = System.Drawing.Color.Transparent
        CType(Me.RadPanel1.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).Width = 0!
        '
        'RadPageView1
        '
        Me.RadPageView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadPageView1.Controls.Add(Me.PageOrg)
        Me.RadPageView1.Controls.Add(Me.PageChallan)
        Me.RadPageView1.Controls.Add(Me.PageTran)
        Me.RadPageView1.Controls.Add(Me.PageSal)
        Me.RadPageView1.Location = New System.Drawing.Point(0, 45)
        Me.RadPageView1.Name = "RadPageView1"
        Me.RadPageView1.SelectedPage = Me.PageOrg
        Me.RadPageView1.Size = New System.Drawing.Size(730, 342)
        Me.RadPageView1.TabIndex = 8
        Me.RadPageView1.Text = "RadPageView1"
        CType(Me.RadPageView1.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripButtons = CType(-1, Telerik.WinControls.UI.StripViewButtons)
        CType(Me.RadPageView1.GetChildAt(0), Telerik.WinControls.UI.RadPageViewElement).ItemSpacing = 3
        CType(Me.RadPageView1.GetChildAt(0), Telerik.WinControls.VisualElement).BackColor = System.Drawing.Color.White
        '
        'PageOrg
        '
        Me.PageOrg.Controls.Add(Me.DGVOrganization)
        Me.PageOrg.Location = New System.Drawing.Point(10, 37)
        Me.PageOrg.Name = "PageOrg"
        Me.PageOrg.Size = New System.Drawing.Size(709, 294)
        Me.PageOrg.Text = "Organization Details"
        '
        'DGVOrganization
        '
        Me.DGVOrganization.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVOrganization.HideSelection = True
        Me.DGVOrganization.Location = New System.Drawing.Point(0, 0)
        Me.DGVOrganization.MasterTemplate.AllowAddNewRow = False
        Me.DGVOrganization.MasterTemplate.AllowCellContextMenu = False
        Me.DGVOrganization.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DGVOrganization.MasterTemplate.AllowDeleteRow = False
        Me.DGVOrganization.MasterTemplate.AllowDragToGroup = False
        Me.DGVOrganization.MasterTemplate.AllowEditRow = False
        Me.DGVOrganization.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn1.HeaderText = "Organization Name"
        GridViewTextBoxColumn1.Name = "ColumnOrgName"
        GridViewTextBoxColumn1.Width = 374
        GridViewTextBoxColumn2.HeaderText = "Tax Year"
        GridViewTextBoxColumn2.Name = "ColumnFinyear"
        GridViewTextBoxColumn2.Width = 87
        GridViewTextBoxColumn3.HeaderText = "Quarter"
        GridViewTextBoxColumn3.Name = "ColumnQuarter"
        GridViewTextBoxColumn3.Width = 103
        GridViewTextBoxColumn4.HeaderText = "TAN Number"
        GridViewTextBoxColumn4.Name = "ColumnTan"
        GridViewTextBoxColumn4.Width = 127
        Me.DGVOrganization.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewTextBoxColumn2, GridViewTextBoxColumn3, GridViewTextBoxColumn4})
        Me.DGVOrganization.MasterTemplate.EnableAlternatingRowColor = True
        Me.DGVOrganization.MasterTemplate.EnableSorting = False
        Me.DGVOrganization.Name = "DGVOrganization"
        Me.DGVOrganization.ReadOnly = True
        Me.DGVOrganization.ShowGroupPanel = False
        Me.DGVOrganization.Size = New System.Drawing.Size(709, 294)
        Me.DGVOrganization.TabIndex = 1
        Me.DGVOrganization.Text = "RadGridView1"
        '
        'PageChallan
        '
        Me.PageChallan.Controls.Add(Me.DGVChallan)
        Me.PageChallan.Location = New System.Drawing.Point(10, 37)
        Me.PageChallan.Name = "PageChallan"
        Me.PageChallan.Size = New System.Drawing.Size(709, 294)
        Me.PageChallan.Text = "Challan Details"
        '
        'DGVChallan
        '
        Me.DGVChallan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVChallan.HideSelection = True
        Me.DGVChallan.Location = New System.Drawing.Point(0, 0)
        Me.DGVChallan.MasterTemplate.AllowAddNewRow = False
        Me.DGVChallan.MasterTemplate.AllowCellContextMenu = False
        Me.DGVChallan.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DGVChallan.MasterTemplate.AllowDeleteRow = False
        Me.DGVChallan.MasterTemplate.AllowDragToGroup = False
        Me.DGVChallan.MasterTemplate.AllowEditRow = False
        Me.DGVChallan.MasterTemplate.AutoGenerateColumns = False
        GridViewTextBoxColumn5.AllowFiltering = False
        GridViewTextBoxColumn5.AllowGroup = False
        GridViewTextBoxColumn5.HeaderText = "Serial No."
        GridViewTextBoxColumn5.IsVisible = False
        GridViewTextBoxColumn5.Name = "column1"
        GridViewTextBoxColumn5.Width = 75
        GridViewTextBoxColumn6.HeaderText = "Section Code"
        GridViewTextBoxColumn6.Name = "column2"
        GridViewTextBoxColumn6.Width = 75
        GridViewTextBoxColumn7.HeaderText = "TDS (IncomeTAX)"
        GridViewTextBoxColumn7.Name = "column3"
        GridViewTextBoxColumn7.Width = 100
        GridViewTextBoxColumn8.HeaderText = "Surcharge"
        GridViewTextBoxColumn8.Name = "column4"
        GridViewTextBoxColumn8.Width = 75
        GridViewTextBoxColumn9.HeaderText = "Education Cess and SHEC"
        GridViewTextBoxColumn9.Name = "column5"
        GridViewTextBoxColumn9.Width = 150
        GridViewTextBoxColumn10.HeaderText = "Interest"
        GridViewTextBoxColumn10.Name = "column6"
        GridViewTextBoxColumn10.Width = 75
        GridViewTextBoxColumn11.HeaderText = "Others"
        GridViewTextBoxColumn11.Name = "column7"
        GridViewTextBoxColumn11.Width = 70
        GridViewTextBoxColumn12.HeaderText = "Total Tax Deposited"
        GridViewTextBoxColumn12.Name = "column8"
        GridViewTextBoxColumn12.Width = 120
        GridViewTextBoxColumn13.HeaderText = "Cheque/ DD No If any"
        GridViewTextBoxColumn13.Name = "column9"
        GridViewTextBoxColumn13.Width = 125
        GridViewTextBoxColumn14.HeaderText = "BSR Code"
        GridViewTextBoxColumn14.Name = "column10"
        GridViewTextBoxColumn14.Width = 75
        GridViewDateTimeColumn1.CustomFormat = "d"
        GridViewDateTimeColumn1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        GridViewDateTimeColumn1.FormatString = "{0:d}"
        GridViewDateTimeColumn1.HeaderText = "Date on which Tax Deposited"
        GridViewDateTimeColumn1.Name = "column11"
        GridViewTextBoxColumn15.HeaderText = "Transfer Voucher Challan Serial  No"
        GridViewTextBoxColumn15.Name = "column12"
        GridViewTextBoxColumn15.Width = 125
        GridViewTextBoxColumn15.WrapText = True
        GridViewTextBoxColumn16.HeaderText = "Whether TDS Deducted at the time of passing book entry"
        GridViewTextBoxColumn16.Name = "column13"
        GridViewTextBoxColumn16.Width = 160
        GridViewTextBoxColumn16.WrapText = True
        GridViewTextBoxColumn17.HeaderText = "Fees"
        GridViewTextBoxColumn17.Name = "column14"
        GridViewTextBoxColumn17.Width = 75
        Me.DGVChallan.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn5, GridViewTextBoxColumn6, GridViewTextBoxColumn7, GridViewTextBoxColumn8, GridViewTextBoxColumn9, GridViewTextBoxColumn10, GridViewTextBoxColumn11, GridViewTextBoxColumn12, GridViewTextBoxColumn13, GridViewTextBoxColumn14, GridViewDateTimeColumn1, GridViewTextBoxColumn15, GridViewTextBoxColumn16, GridViewTextBoxColumn17})
        Me.DGVChallan.MasterTemplate.EnableAlternatingRowColor = True
        Me.DGVChallan.MasterTemplate.EnableSorting = False
        Me.DGVChallan.Name = "DGVChallan"
        Me.DGVChallan.ReadOnly = True
        Me.DGVChallan.ShowGroupPanel = False
        Me.DGVChallan.Size = New System.Drawing.Size(709, 294)
        Me.DGVChallan.TabIndex = 4
        Me.DGVChallan.Text = "RadGridView1"
        '
        'PageTran
        '
        Me.PageTran.Controls.Add(Me.DataGridView3)
        Me.PageTran.Location = New System.Drawing.Point(10, 37)
        Me.PageTran.Name = "PageTran"
        Me.PageTran.Size = New System.Drawing.Size(709, 294)
        Me.PageTran.Text = "Transaction Details"
        '
        'DataGridView3
        '
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.HideSelection = True
        Me.DataGridView3.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView3.MasterTemplate.AllowAddNewRow = False
        Me.DataGridView3.MasterTemplate.AllowCellContextMenu = False
        Me.DataGridView3.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DataGridView3.MasterTemplate.AllowDeleteRow = False
        Me.DataGridView3.MasterTemplate.AllowDragToGroup = False
        Me.DataGridView3.MasterTemplate.AllowEditRow = False
        Me.DataGridView3.MasterTemplate.EnableAlternatingRowColor = True
        Me.DataGridView3.MasterTemplate.EnableSorting = False
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.ReadOnly = True
        Me.DataGridView3.ShowGroupPanel = False
        Me.DataGridView3.Size = New System.Drawing.Size(709, 294)
        Me.DataGridView3.TabIndex = 3
        Me.DataGridView3.Text = "RadGridView1"
        '
        'PageSal
        '
        Me.PageSal.Controls.Add(Me.DGVSalary)
        Me.PageSal.Location = New System.Drawing.Point(10, 37)
        Me.PageSal.Name = "PageSal"
        Me.PageSal.Size = New System.Drawing.Size(709, 294)
        Me.PageSal.Text = "Salary Details"
        '
        'DGVSalary
        '
        Me.DGVSalary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVSalary.HideSelection = True
        Me.DGVSalary.Location = New System.Drawing.Point(0, 0)
        Me.DGVSalary.MasterTemplate.AllowAddNewRow = False
        Me.DGVSalary.MasterTemplate.AllowCellContextMenu = False
        Me.DGVSalary.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DGVSalary.MasterTemplate.AllowDeleteRow = False
        Me.DGVSalary.MasterTemplate.AllowDragToGroup = False
        Me.DGVSalary.MasterTemplate.AllowEditRow = False
        Me.DGVSalary.MasterTemplate.EnableAlternatingRowColor = True
        Me.DGVSalary.MasterTemplate.EnableSorting = False
        Me.DGVSalary.Name = "DGVSalary"
        Me.DGVSalary.ReadOnly = True
        Me.DGVSalary.ShowGroupPanel = False
        Me.DGVSalary.Size = New System.Drawing.Size(709, 294)
        Me.DGVSalary.TabIndex = 2
        Me.DGVSalary.Text = "RadGridView1"
        '
        'FrmFVUImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(738, 429)
        Me.Controls.Add(Me.RadPageView1)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.pbr)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmFVUImport"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "FVUImport"
        CType(Me.BtnFileBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        Me.RadPanel1.PerformLayout()
        CType(Me.RadPageView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageView1.ResumeLayout(False)
        Me.PageOrg.ResumeLayout(False)
        CType(Me.DGVOrganization.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVOrganization, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageChallan.ResumeLayout(False)
        CType(Me.DGVChallan.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVChallan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageTran.ResumeLayout(False)
        CType(Me.DataGridView3.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageSal.ResumeLayout(False)
        CType(Me.DGVSalary.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVSalary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


End Class
