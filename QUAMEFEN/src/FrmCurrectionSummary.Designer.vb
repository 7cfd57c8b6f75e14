<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCurrectionSummary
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.btnOK = New Telerik.WinControls.UI.RadButton()
        Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.ColImport = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImportDetails = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRevised = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRevDetails = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.lblInfo = New Telerik.WinControls.UI.RadLabel()
        Me.TabControl1 = New Telerik.WinControls.UI.RadPageView()
        Me.TabPage1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DGVOrg = New Telerik.WinControls.UI.RadGridView()
        Me.TabPage2 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DGVPan = New Telerik.WinControls.UI.RadGridView()
        Me.TabPage3 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DGVChallan = New Telerik.WinControls.UI.RadGridView()
        Me.TabPage4 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DGVTransaction = New Telerik.WinControls.UI.RadGridView()
        Me.TabPage5 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DGVSalary = New Telerik.WinControls.UI.RadGridView()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DGVOrg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVOrg.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.DGVPan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVPan.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.DGVChallan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVChallan.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.DGVTransaction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVTransaction.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.DGVSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVSalary.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = False
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(793, 33)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Correction summary"
        Me.Label1.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        CType(Me.Label1.GetChildAt(0), Telerik.WinControls.UI.RadLabelElement).TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        CType(Me.Label1.GetChildAt(0), Telerik.WinControls.RadItem).Text = "Correction summary"
        CType(Me.Label1.GetChildAt(0).GetChildAt(2), Telerik.WinControls.Layouts.ImageAndTextLayoutPanel).TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        CType(Me.Label1.GetChildAt(0).GetChildAt(2).GetChildAt(1), Telerik.WinControls.Primitives.TextPrimitive).TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        CType(Me.Label1.GetChildAt(0).GetChildAt(2).GetChildAt(1), Telerik.WinControls.Primitives.TextPrimitive).ForeColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(116, Byte), Integer))
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.Black
        Me.btnOK.Location = New System.Drawing.Point(423, 620)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(160, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Proceed &with generation"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Location = New System.Drawing.Point(688, 620)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Clos&e"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(589, 620)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "E&xport to excel"
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.DGV.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.ColumnHeadersVisible = False
        Me.DGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColImport, Me.ColImportDetails, Me.ColRevised, Me.ColRevDetails})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGV.Location = New System.Drawing.Point(15, 36)
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersVisible = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.DGV.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGV.Size = New System.Drawing.Size(765, 307)
        Me.DGV.TabIndex = 4
        '
        'ColImport
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.ColImport.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColImport.HeaderText = "Import"
        Me.ColImport.Name = "ColImport"
        Me.ColImport.ReadOnly = True
        Me.ColImport.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColImport.Width = 200
        '
        'ColImportDetails
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColImportDetails.DefaultCellStyle = DataGridViewCellStyle5
        Me.ColImportDetails.HeaderText = "Import Details"
        Me.ColImportDetails.Name = "ColImportDetails"
        Me.ColImportDetails.ReadOnly = True
        Me.ColImportDetails.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'ColRevised
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        Me.ColRevised.DefaultCellStyle = DataGridViewCellStyle6
        Me.ColRevised.HeaderText = "Revised"
        Me.ColRevised.Name = "ColRevised"
        Me.ColRevised.ReadOnly = True
        Me.ColRevised.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColRevised.Width = 250
        '
        'ColRevDetails
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColRevDetails.DefaultCellStyle = DataGridViewCellStyle7
        Me.ColRevDetails.HeaderText = "Revised Details"
        Me.ColRevDetails.Name = "ColRevDetails"
        Me.ColRevDetails.ReadOnly = True
        Me.ColRevDetails.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(0, 347)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(277, 26)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Detail of correction summary"
        Me.Label2.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lblInfo.Location = New System.Drawing.Point(8, 624)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(406, 19)
        Me.lblInfo.TabIndex = 7
        Me.lblInfo.Text = "*Note: Please generate Revised using latest TDS file."
        Me.lblInfo.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(11, 383)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedPage = Me.TabPage1
        Me.TabControl1.Size = New System.Drawing.Size(769, 229)
        Me.TabControl1.TabIndex = 8
        Me.TabControl1.Text = "RadPageView1"
        CType(Me.TabControl1.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripButtons = CType((Telerik.WinControls.UI.StripViewButtons.LeftScrollButton Or Telerik.WinControls.UI.StripViewButtons.RightScrollButton), Telerik.WinControls.UI.StripViewButtons)
        CType(CType(Me.TabControl1.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement), Telerik.WinControls.UI.RadPageViewStripElement).ItemSpacing = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DGVOrg)
        Me.TabPage1.Location = New System.Drawing.Point(10, 37)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(748, 181)
        Me.TabPage1.Text = "Org. Correction"
        '
        'DGVOrg
        '
        Me.DGVOrg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVOrg.HideSelection = True
        Me.DGVOrg.Location = New System.Drawing.Point(0, 0)
        Me.DGVOrg.MasterTemplate.AllowAddNewRow = False
        Me.DGVOrg.MasterTemplate.AllowCellContextMenu = False
        Me.DGVOrg.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DGVOrg.MasterTemplate.AllowDeleteRow = False
        Me.DGVOrg.MasterTemplate.AllowDragToGroup = False
        Me.DGVOrg.MasterTemplate.AllowEditRow = False
        Me.DGVOrg.MasterTemplate.EnableAlternatingRowColor = True
        Me.DGVOrg.MasterTemplate.EnableGrouping = False
        Me.DGVOrg.MasterTemplate.EnableSorting = False
        Me.DGVOrg.Name = "DGVOrg"
        Me.DGVOrg.ReadOnly = True
        Me.DGVOrg.ShowGroupPanel = False
        Me.DGVOrg.Size = New System.Drawing.Size(748, 181)
        Me.DGVOrg.TabIndex = 0
        Me.DGVOrg.Text = "RadGridView1"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.DGVPan)
        Me.TabPage2.Location = New System.Drawing.Point(10, 37)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(748, 181)
        Me.TabPage2.Text = "Pan Update"
        '
        'DGVPan
        '
        Me.DGVPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVPan.HideSelection = True
        Me.DGVPan.Location = New System.Drawing.Point(0, 0)
        Me.DGVPan.MasterTemplate.AllowAddNewRow = False
        Me.DGVPan.MasterTemplate.AllowCellContextMenu = False
        Me.DGVPan.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DGVPan.MasterTemplate.AllowDeleteRow = False
        Me.DGVPan.MasterTemplate.AllowDragToGroup = False
        Me.DGVPan.MasterTemplate.AllowEditRow = False
        Me.DGVPan.MasterTemplate.EnableAlternatingRowColor = True
        Me.DGVPan.MasterTemplate.EnableGrouping = False
        Me.DGVPan.MasterTemplate.EnableSorting = False
        Me.DGVPan.Name = "DGVPan"
        Me.DGVPan.ReadOnly = True
        Me.DGVPan.ShowGroupPanel = False
        Me.DGVPan.Size = New System.Drawing.Size(748, 181)
        Me.DGVPan.TabIndex = 1
        Me.DGVPan.Text = "RadGridView1"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.DGVChallan)
        Me.TabPage3.Location = New System.Drawing.Point(10, 37)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(748, 181)
        Me.TabPage3.Text = "Challan Correction"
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
        Me.DGVChallan.MasterTemplate.EnableAlternatingRowColor = True
        Me.DGVChallan.MasterTemplate.EnableGrouping = False
        Me.DGVChallan.MasterTemplate.EnableSorting = False
        Me.DGVChallan.Name = "DGVChallan"
        Me.DGVChallan.ReadOnly = True
        Me.DGVChallan.ShowGroupPanel = False
        Me.DGVChallan.Size = New System.Drawing.Size(748, 181)
        Me.DGVChallan.TabIndex = 1
        Me.DGVChallan.Text = "RadGridView1"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.DGVTransaction)
        Me.TabPage4.Location = New System.Drawing.Point(10, 37)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(748, 181)
        Me.TabPage4.Text = "Transaction Correction"
        '
        'DGVTransaction
        '
        Me.DGVTransaction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVTransaction.HideSelection = True
        Me.DGVTransaction.Location = New System.Drawing.Point(0, 0)
        Me.DGVTransaction.MasterTemplate.AllowAddNewRow = False
        Me.DGVTransaction.MasterTemplate.AllowCellContextMenu = False
        Me.DGVTransaction.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DGVTransaction.MasterTemplate.AllowDeleteRow = False
        Me.DGVTransaction.MasterTemplate.AllowDragToGroup = False
        Me.DGVTransaction.MasterTemplate.AllowEditRow = False
        Me.DGVTransaction.MasterTemplate.EnableAlternatingRowColor = True
        Me.DGVTransaction.MasterTemplate.EnableGrouping = False
        Me.DGVTransaction.MasterTemplate.EnableSorting = False
        Me.DGVTransaction.Name = "DGVTransaction"
        Me.DGVTransaction.ReadOnly = True
        Me.DGVTransaction.ShowGroupPanel = False
        Me.DGVTransaction.Size = New System.Drawing.Size(748, 181)
        Me.DGVTransaction.TabIndex = 2
        Me.DGVTransaction.Text = "RadGridView1"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.DGVSalary)
        Me.TabPage5.Location = New System.Drawing.Point(10, 37)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(748, 181)
        Me.TabPage5.Text = "Salary Correction"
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
        Me.DGVSalary.MasterTemplate.EnableGrouping = False
        Me.DGVSalary.MasterTemplate.EnableSorting = False
        Me.DGVSalary.Name = "DGVSalary"
        Me.DGVSalary.ReadOnly = True
        Me.DGVSalary.ShowGroupPanel = False
        Me.DGVSalary.Size = New System.Drawing.Size(748, 181)
        Me.DGVSalary.TabIndex = 3
        Me.DGVSalary.Text = "RadGridView1"
        '
        'FrmCurrectionSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(793, 654)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCurrectionSummary"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Currection Summary"
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DGVOrg.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVOrg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.DGVPan.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVPan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DGVChallan.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVChallan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.DGVTransaction.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVTransaction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.DGVSalary.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVSalary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnOK As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents ColImport As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColImportDetails As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColRevised As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColRevDetails As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblInfo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TabControl1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents TabPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TabPage3 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TabPage4 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TabPage5 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents DGVOrg As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DGVChallan As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DGVTransaction As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DGVSalary As Telerik.WinControls.UI.RadGridView
    Friend WithEvents TabPage2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents DGVPan As Telerik.WinControls.UI.RadGridView
End Class
