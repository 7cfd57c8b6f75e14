Imports Telerik.WinControls.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OrgTypeForImport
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
        Me.components = New System.ComponentModel.Container()
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem3 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem4 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lblOrgName = New Telerik.WinControls.UI.RadLabel()
        Me.cmbOrgType = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbBlnk1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label24 = New Telerik.WinControls.UI.RadLabel()
        Me.Label23 = New Telerik.WinControls.UI.RadLabel()
        Me.Label22 = New Telerik.WinControls.UI.RadLabel()
        Me.Label21 = New Telerik.WinControls.UI.RadLabel()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.Label19 = New Telerik.WinControls.UI.RadLabel()
        Me.txtDDORegNum = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPAORegNum = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMinistryNameOthr = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDDOCode = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPaoCode = New Telerik.WinControls.UI.RadTextBox()
        Me.CmbMinistry = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmdOk1 = New Telerik.WinControls.UI.RadButton()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.BtnProceed = New Telerik.WinControls.UI.RadButton()
        Me.RadPageView2 = New Telerik.WinControls.UI.RadPageView()
        Me.RadPageViewPage1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.LstError = New Telerik.WinControls.UI.RadGridView()
        Me.RadPageViewPage2 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.LstWarning = New Telerik.WinControls.UI.RadGridView()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.lblOrgName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOrgType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbBlnk1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDDORegNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPAORegNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinistryNameOthr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDDOCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPaoCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbMinistry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOk1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.BtnProceed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPageView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageView2.SuspendLayout()
        Me.RadPageViewPage1.SuspendLayout()
        CType(Me.LstError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LstError.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageViewPage2.SuspendLayout()
        CType(Me.LstWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LstWarning.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = False
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(715, 27)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Organization Type Information"
        Me.Label1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(8, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblOrgName)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmbOrgType)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel2.Controls.Add(Me.CmbBlnk1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label24)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label23)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label22)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label21)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label20)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label19)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtDDORegNum)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtPAORegNum)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtMinistryNameOthr)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtDDOCode)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtPaoCode)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CmbMinistry)
        Me.SplitContainer1.Size = New System.Drawing.Size(692, 225)
        Me.SplitContainer1.SplitterDistance = 64
        Me.SplitContainer1.TabIndex = 1
        '
        'lblOrgName
        '
        Me.lblOrgName.BackColor = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(65, Byte), Integer))
        Me.lblOrgName.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrgName.ForeColor = System.Drawing.Color.Maroon
        Me.lblOrgName.Location = New System.Drawing.Point(-2, 1)
        Me.lblOrgName.Name = "lblOrgName"
        Me.lblOrgName.Size = New System.Drawing.Size(2, 2)
        Me.lblOrgName.TabIndex = 4
        Me.lblOrgName.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbOrgType
        '
        Me.cmbOrgType.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.Text = "Central Government"
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "Others"
        RadListDataItem2.TextWrap = True
        Me.cmbOrgType.Items.Add(RadListDataItem1)
        Me.cmbOrgType.Items.Add(RadListDataItem2)
        Me.cmbOrgType.Location = New System.Drawing.Point(112, 34)
        Me.cmbOrgType.Name = "cmbOrgType"
        Me.cmbOrgType.Size = New System.Drawing.Size(250, 20)
        Me.cmbOrgType.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 18)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Organization type"
        '
        'CmbBlnk1
        '
        Me.CmbBlnk1.Location = New System.Drawing.Point(112, 14)
        Me.CmbBlnk1.Name = "CmbBlnk1"
        Me.CmbBlnk1.Size = New System.Drawing.Size(186, 20)
        Me.CmbBlnk1.TabIndex = 31
        Me.CmbBlnk1.Visible = False
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(354, 127)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(114, 18)
        Me.Label24.TabIndex = 30
        Me.Label24.Text = "DDO Registration No."
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(354, 72)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(112, 18)
        Me.Label23.TabIndex = 29
        Me.Label23.Text = "PAO Registration No."
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(354, 22)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(111, 18)
        Me.Label22.TabIndex = 28
        Me.Label22.Text = "Ministry Name Other"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(10, 130)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 18)
        Me.Label21.TabIndex = 27
        Me.Label21.Text = "DDO Code"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(10, 80)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(58, 18)
        Me.Label20.TabIndex = 26
        Me.Label20.Text = "PAO Code"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(7, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(79, 18)
        Me.Label19.TabIndex = 25
        Me.Label19.Text = "Ministry Name"
        '
        'txtDDORegNum
        '
        Me.txtDDORegNum.Location = New System.Drawing.Point(496, 119)
        Me.txtDDORegNum.MaxLength = 10
        Me.txtDDORegNum.Name = "txtDDORegNum"
        Me.txtDDORegNum.ShortcutsEnabled = False
        Me.txtDDORegNum.Size = New System.Drawing.Size(186, 20)
        Me.txtDDORegNum.TabIndex = 24
        '
        'txtPAORegNum
        '
        Me.txtPAORegNum.Location = New System.Drawing.Point(496, 69)
        Me.txtPAORegNum.MaxLength = 7
        Me.txtPAORegNum.Name = "txtPAORegNum"
        Me.txtPAORegNum.ShortcutsEnabled = False
        Me.txtPAORegNum.Size = New System.Drawing.Size(186, 20)
        Me.txtPAORegNum.TabIndex = 23
        Me.txtPAORegNum.Tag = ""
        '
        'txtMinistryNameOthr
        '
        Me.txtMinistryNameOthr.Enabled = False
        Me.txtMinistryNameOthr.Location = New System.Drawing.Point(496, 14)
        Me.txtMinistryNameOthr.MaxLength = 150
        Me.txtMinistryNameOthr.Name = "txtMinistryNameOthr"
        Me.txtMinistryNameOthr.ShortcutsEnabled = False
        Me.txtMinistryNameOthr.Size = New System.Drawing.Size(186, 20)
        Me.txtMinistryNameOthr.TabIndex = 22
        '
        'txtDDOCode
        '
        Me.txtDDOCode.Location = New System.Drawing.Point(113, 122)
        Me.txtDDOCode.MaxLength = 20
        Me.txtDDOCode.Name = "txtDDOCode"
        Me.txtDDOCode.ShortcutsEnabled = False
        Me.txtDDOCode.Size = New System.Drawing.Size(186, 20)
        Me.txtDDOCode.TabIndex = 21
        '
        'txtPaoCode
        '
        Me.txtPaoCode.Location = New System.Drawing.Point(112, 69)
        Me.txtPaoCode.MaxLength = 20
        Me.txtPaoCode.Name = "txtPaoCode"
        Me.txtPaoCode.ShortcutsEnabled = False
        Me.txtPaoCode.Size = New System.Drawing.Size(186, 20)
        Me.txtPaoCode.TabIndex = 20
        '
        'CmbMinistry
        '
        Me.CmbMinistry.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem3.Text = "Central Government"
        RadListDataItem3.TextWrap = True
        RadListDataItem4.Text = "Others"
        RadListDataItem4.TextWrap = True
        Me.CmbMinistry.Items.Add(RadListDataItem3)
        Me.CmbMinistry.Items.Add(RadListDataItem4)
        Me.CmbMinistry.Location = New System.Drawing.Point(109, 14)
        Me.CmbMinistry.Name = "CmbMinistry"
        Me.CmbMinistry.Size = New System.Drawing.Size(186, 20)
        Me.CmbMinistry.TabIndex = 19
        '
        'cmdOk1
        '
        Me.cmdOk1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.cmdOk1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdOk1.ForeColor = System.Drawing.Color.Black
        Me.cmdOk1.Location = New System.Drawing.Point(627, 233)
        Me.cmdOk1.Name = "cmdOk1"
        Me.cmdOk1.Size = New System.Drawing.Size(69, 26)
        Me.cmdOk1.TabIndex = 27
        Me.cmdOk1.Text = "&Save"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Location = New System.Drawing.Point(4, 33)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.BtnProceed)
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.cmdOk1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.RadPageView2)
        Me.SplitContainer2.Size = New System.Drawing.Size(712, 394)
        Me.SplitContainer2.SplitterDistance = 290
        Me.SplitContainer2.TabIndex = 28
        '
        'BtnProceed
        '
        Me.BtnProceed.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnProceed.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnProceed.ForeColor = System.Drawing.Color.Black
        Me.BtnProceed.Location = New System.Drawing.Point(468, 233)
        Me.BtnProceed.Name = "BtnProceed"
        Me.BtnProceed.Size = New System.Drawing.Size(76, 26)
        Me.BtnProceed.TabIndex = 28
        Me.BtnProceed.Text = "Proceed"
        Me.BtnProceed.Visible = False
        '
        'RadPageView2
        '
        Me.RadPageView2.Controls.Add(Me.RadPageViewPage1)
        Me.RadPageView2.Controls.Add(Me.RadPageViewPage2)
        Me.RadPageView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPageView2.Location = New System.Drawing.Point(0, 0)
        Me.RadPageView2.Name = "RadPageView2"
        Me.RadPageView2.SelectedPage = Me.RadPageViewPage1
        Me.RadPageView2.Size = New System.Drawing.Size(712, 100)
        Me.RadPageView2.TabIndex = 2
        Me.RadPageView2.Text = "RadPageView2"
        CType(Me.RadPageView2.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripButtons = Telerik.WinControls.UI.StripViewButtons.[Default]
        '
        'RadPageViewPage1
        '
        Me.RadPageViewPage1.Controls.Add(Me.LstError)
        Me.RadPageViewPage1.Location = New System.Drawing.Point(10, 37)
        Me.RadPageViewPage1.Name = "RadPageViewPage1"
        Me.RadPageViewPage1.Size = New System.Drawing.Size(691, 52)
        Me.RadPageViewPage1.Text = "Errors"
        '
        'LstError
        '
        Me.LstError.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstError.Location = New System.Drawing.Point(0, 0)
        '
        'LstError.MasterTemplate
        '
        Me.LstError.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.LstError.MasterTemplate.AllowAddNewRow = False
        Me.LstError.MasterTemplate.AllowCellContextMenu = False
        Me.LstError.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.LstError.MasterTemplate.AllowDeleteRow = False
        Me.LstError.MasterTemplate.AllowDragToGroup = False
        Me.LstError.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn1.AllowFiltering = False
        GridViewTextBoxColumn1.AllowGroup = False
        GridViewTextBoxColumn1.AllowSort = False
        GridViewTextBoxColumn1.HeaderText = "Error Description"
        GridViewTextBoxColumn1.MaxLength = 15
        GridViewTextBoxColumn1.Name = "Column6"
        GridViewTextBoxColumn1.Width = 670
        GridViewTextBoxColumn2.AllowFiltering = False
        GridViewTextBoxColumn2.AllowGroup = False
        GridViewTextBoxColumn2.AllowSort = False
        GridViewTextBoxColumn2.HeaderText = "Field Name"
        GridViewTextBoxColumn2.IsVisible = False
        GridViewTextBoxColumn2.MaxLength = 15
        GridViewTextBoxColumn2.Name = "column1"
        GridViewTextBoxColumn2.ReadOnly = True
        GridViewTextBoxColumn2.Width = 70
        Me.LstError.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewTextBoxColumn2})
        Me.LstError.MasterTemplate.EnableAlternatingRowColor = True
        Me.LstError.MasterTemplate.EnableGrouping = False
        Me.LstError.MasterTemplate.EnableSorting = False
        Me.LstError.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.CellSelect
        Me.LstError.MasterTemplate.ShowFilteringRow = False
        Me.LstError.Name = "LstError"
        Me.LstError.ReadOnly = True
        Me.LstError.ShowGroupPanel = False
        Me.LstError.Size = New System.Drawing.Size(691, 52)
        Me.LstError.TabIndex = 27
        Me.LstError.Text = "RadGridView1"
        '
        'RadPageViewPage2
        '
        Me.RadPageViewPage2.Controls.Add(Me.LstWarning)
        Me.RadPageViewPage2.Location = New System.Drawing.Point(10, 37)
        Me.RadPageViewPage2.Name = "RadPageViewPage2"
        Me.RadPageViewPage2.Size = New System.Drawing.Size(691, 52)
        Me.RadPageViewPage2.Text = "Suggestions"
        '
        'LstWarning
        '
        Me.LstWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstWarning.Location = New System.Drawing.Point(0, 0)
        '
        'LstWarning.MasterTemplate
        '
        Me.LstWarning.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.LstWarning.MasterTemplate.AllowAddNewRow = False
        Me.LstWarning.MasterTemplate.AllowCellContextMenu = False
        Me.LstWarning.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.LstWarning.MasterTemplate.AllowDeleteRow = False
        Me.LstWarning.MasterTemplate.AllowDragToGroup = False
        Me.LstWarning.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn5.AllowFiltering = False
        GridViewTextBoxColumn5.AllowGroup = False
        GridViewTextBoxColumn5.AllowSort = False
        GridViewTextBoxColumn5.HeaderText = "Error Description"
        GridViewTextBoxColumn5.IsVisible = False
        GridViewTextBoxColumn5.MaxLength = 15
        GridViewTextBoxColumn5.Name = "Column6"
        GridViewTextBoxColumn5.Width = 391
        GridViewTextBoxColumn6.AllowFiltering = False
        GridViewTextBoxColumn6.AllowGroup = False
        GridViewTextBoxColumn6.AllowSort = False
        GridViewTextBoxColumn6.HeaderText = "Suggestions Description"
        GridViewTextBoxColumn6.MaxLength = 15
        GridViewTextBoxColumn6.Name = "column1"
        GridViewTextBoxColumn6.ReadOnly = True
        GridViewTextBoxColumn6.Width = 670
        Me.LstWarning.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn5, GridViewTextBoxColumn6})
        Me.LstWarning.MasterTemplate.EnableAlternatingRowColor = True
        Me.LstWarning.MasterTemplate.EnableGrouping = False
        Me.LstWarning.MasterTemplate.EnableSorting = False
        Me.LstWarning.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.CellSelect
        Me.LstWarning.MasterTemplate.ShowFilteringRow = False
        Me.LstWarning.Name = "LstWarning"
        Me.LstWarning.ReadOnly = True
        Me.LstWarning.ShowGroupPanel = False
        Me.LstWarning.Size = New System.Drawing.Size(691, 52)
        Me.LstWarning.TabIndex = 28
        Me.LstWarning.Text = "RadGridView1"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(715, 27)
        Me.Panel1.TabIndex = 29
        '
        'OrgTypeForImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(715, 297)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SplitContainer2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "OrgTypeForImport"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "OrgTypeForImport"
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.lblOrgName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbOrgType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbBlnk1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDDORegNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPAORegNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinistryNameOthr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDDOCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPaoCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbMinistry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOk1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.BtnProceed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPageView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageView2.ResumeLayout(False)
        Me.RadPageViewPage1.ResumeLayout(False)
        CType(Me.LstError.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LstError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageViewPage2.ResumeLayout(False)
        CType(Me.LstWarning.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LstWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbOrgType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label22 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDDORegNum As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPAORegNum As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMinistryNameOthr As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDDOCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPaoCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CmbMinistry As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cmdOk1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents CmbBlnk1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents BtnProceed As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblOrgName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadPageView2 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents RadPageViewPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents LstError As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadPageViewPage2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents LstWarning As Telerik.WinControls.UI.RadGridView
End Class
