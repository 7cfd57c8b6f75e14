Partial Class FrmDeducteeMasterRevised
    Inherits Telerik.WinControls.UI.RadForm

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
        Dim RadListDataItem5 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem6 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Me.txtFlat_Door_Block = New Telerik.WinControls.UI.RadTextBox()
        Me.Label23 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBoxPANNo = New Telerik.WinControls.UI.RadTextBox()
        Me.CM1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.txtName = New Telerik.WinControls.UI.RadTextBox()
        Me.Label19 = New Telerik.WinControls.UI.RadLabel()
        Me.txt_Prem_Building = New Telerik.WinControls.UI.RadTextBox()
        Me.Label18 = New Telerik.WinControls.UI.RadLabel()
        Me.txt_Road_Street_Lane = New Telerik.WinControls.UI.RadTextBox()
        Me.Label17 = New Telerik.WinControls.UI.RadLabel()
        Me.txt_Area_Locality = New Telerik.WinControls.UI.RadTextBox()
        Me.Label16 = New Telerik.WinControls.UI.RadLabel()
        Me.txtDetucteeCode = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbState = New Telerik.WinControls.UI.RadDropDownList()
        Me.TextBoxPIN = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.txt_Town_City_Dist = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.DTP_DOB = New WinFormsStandIn.DateTimePicker()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.cmbGenderOfDeductee = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtDesigOfEmp = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.DTP_WithCurrentEmplr = New WinFormsStandIn.DateTimePicker()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.Label46 = New Telerik.WinControls.UI.RadLabel()
        Me.LabelDeducteeType = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBoxEmployeeInfo = New Telerik.WinControls.UI.RadGroupBox()
        Me.TextBox2 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label27 = New Telerik.WinControls.UI.RadLabel()
        Me.DTP_Retirement = New WinFormsStandIn.DateTimePicker()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Label26 = New Telerik.WinControls.UI.RadLabel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label25 = New Telerik.WinControls.UI.RadLabel()
        Me.RdbNonResident = New System.Windows.Forms.RadioButton()
        Me.RdbResident = New System.Windows.Forms.RadioButton()
        Me.Label24 = New Telerik.WinControls.UI.RadLabel()
        Me.Label15 = New Telerik.WinControls.UI.RadLabel()
        Me.Label14 = New Telerik.WinControls.UI.RadLabel()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        Me.txtFatherName = New Telerik.WinControls.UI.RadTextBox()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.txtDedTIN = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDedTIN = New Telerik.WinControls.UI.RadLabel()
        Me.txtDedAddress = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDedAddress = New Telerik.WinControls.UI.RadLabel()
        Me.txtDedContactNo = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDedContactNo = New Telerik.WinControls.UI.RadLabel()
        Me.txtEmailOfDeductee = New Telerik.WinControls.UI.RadTextBox()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbRecipientType = New Telerik.WinControls.UI.RadDropDownList()
        Me.LabelRecipientType = New Telerik.WinControls.UI.RadLabel()
        Me.PanelDeducteeType = New System.Windows.Forms.Panel()
        Me.RdbEmployee = New System.Windows.Forms.RadioButton()
        Me.RdbRecipient = New System.Windows.Forms.RadioButton()
        Me.RdbRecipientandemp = New System.Windows.Forms.RadioButton()
        Me.PanelSaveCancel = New System.Windows.Forms.Panel()
        Me.BtnValidation = New Telerik.WinControls.UI.RadButton()
        Me.Label22 = New Telerik.WinControls.UI.RadLabel()
        Me.Label21 = New Telerik.WinControls.UI.RadLabel()
        Me.BtnCancel = New Telerik.WinControls.UI.RadButton()
        Me.BtnSave = New Telerik.WinControls.UI.RadButton()
        Me.Label45 = New Telerik.WinControls.UI.RadLabel()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbresStatus = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbPermanentestablishment = New Telerik.WinControls.UI.RadDropDownList()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lbPermanentestablishment = New Telerik.WinControls.UI.RadLabel()
        Me.lbresStatus = New Telerik.WinControls.UI.RadLabel()
        Me.chkSameAddress = New Telerik.WinControls.UI.RadCheckBox()
        Me.Panhelp = New Telerik.WinControls.UI.RadButton()
        Me.RadPageView2 = New Telerik.WinControls.UI.RadPageView()
        Me.RadPageViewPage1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.LstError = New Telerik.WinControls.UI.RadGridView()
        Me.RadPageViewPage2 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.lstWarning = New Telerik.WinControls.UI.RadGridView()
        CType(Me.txtFlat_Door_Block, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxPANNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CM1.SuspendLayout()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_Prem_Building, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_Road_Street_Lane, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_Area_Locality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDetucteeCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBoxPIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_Town_City_Dist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbGenderOfDeductee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDesigOfEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelDeducteeType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBoxEmployeeInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxEmployeeInfo.SuspendLayout()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFatherName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDedTIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDedTIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDedAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDedAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDedContactNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDedContactNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailOfDeductee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbRecipientType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelRecipientType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDeducteeType.SuspendLayout()
        Me.PanelSaveCancel.SuspendLayout()
        CType(Me.BtnValidation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbresStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPermanentestablishment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.lbPermanentestablishment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbresStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSameAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panhelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPageView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageView2.SuspendLayout()
        Me.RadPageViewPage1.SuspendLayout()
        CType(Me.LstError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LstError.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageViewPage2.SuspendLayout()
        CType(Me.lstWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lstWarning.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtFlat_Door_Block
        '
        Me.txtFlat_Door_Block.Location = New System.Drawing.Point(181, 109)
        Me.txtFlat_Door_Block.MaxLength = 25
        Me.txtFlat_Door_Block.Name = "txtFlat_Door_Block"
        Me.txtFlat_Door_Block.ShortcutsEnabled = False
        Me.txtFlat_Door_Block.Size = New System.Drawing.Size(250, 20)
        Me.txtFlat_Door_Block.TabIndex = 6
        Me.txtFlat_Door_Block.Tag = "6"
        Me.ToolTip1.SetToolTip(Me.txtFlat_Door_Block, "Enter Flat no of Deductee")
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(18, 113)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(152, 18)
        Me.Label23.TabIndex = 95
        Me.Label23.Text = "Address : flat /door/block no."
        '
        'TextBoxPANNo
        '
        Me.TextBoxPANNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBoxPANNo.ContextMenuStrip = Me.CM1
        Me.TextBoxPANNo.Location = New System.Drawing.Point(588, 136)
        Me.TextBoxPANNo.MaxLength = 10
        Me.TextBoxPANNo.Name = "TextBoxPANNo"
        Me.TextBoxPANNo.Size = New System.Drawing.Size(230, 20)
        Me.TextBoxPANNo.TabIndex = 13
        Me.TextBoxPANNo.Tag = "PANDED"
        Me.ToolTip1.SetToolTip(Me.TextBoxPANNo, "Enter 10 digit PAN number Format[AAAAA1111N][5Alpha-4Numeric-1Alpha]")
        '
        'CM1
        '
        Me.CM1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem})
        Me.CM1.Name = "ContextMenuStrip1"
        Me.CM1.Size = New System.Drawing.Size(103, 48)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(449, 140)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(107, 18)
        Me.Label20.TabIndex = 90
        Me.Label20.Text = "PAN no of deductee"
        '
        'txtName
        '
        Me.txtName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtName.Location = New System.Drawing.Point(181, 84)
        Me.txtName.MaxLength = 75
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(250, 20)
        Me.txtName.TabIndex = 5
        Me.txtName.Tag = "Mandatory"
        Me.ToolTip1.SetToolTip(Me.txtName, "Enter name of the Deductee")
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(21, 88)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(148, 18)
        Me.Label19.TabIndex = 88
        Me.Label19.Text = "Name of deductee/collectee"
        '
        'txt_Prem_Building
        '
        Me.txt_Prem_Building.Location = New System.Drawing.Point(181, 135)
        Me.txt_Prem_Building.MaxLength = 25
        Me.txt_Prem_Building.Name = "txt_Prem_Building"
        Me.txt_Prem_Building.ShortcutsEnabled = False
        Me.txt_Prem_Building.Size = New System.Drawing.Size(250, 20)
        Me.txt_Prem_Building.TabIndex = 7
        Me.txt_Prem_Building.Tag = "7"
        Me.ToolTip1.SetToolTip(Me.txt_Prem_Building, "Enter Premises of Deductee")
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(14, 139)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(165, 18)
        Me.Label18.TabIndex = 86
        Me.Label18.Text = "Name of the premises /building"
        '
        'txt_Road_Street_Lane
        '
        Me.txt_Road_Street_Lane.Location = New System.Drawing.Point(181, 160)
        Me.txt_Road_Street_Lane.MaxLength = 25
        Me.txt_Road_Street_Lane.Name = "txt_Road_Street_Lane"
        Me.txt_Road_Street_Lane.ShortcutsEnabled = False
        Me.txt_Road_Street_Lane.Size = New System.Drawing.Size(250, 20)
        Me.txt_Road_Street_Lane.TabIndex = 8
        Me.txt_Road_Street_Lane.Tag = "8"
        Me.ToolTip1.SetToolTip(Me.txt_Road_Street_Lane, "Enter Road,street or Lane of Deductee")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(18, 164)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 18)
        Me.Label17.TabIndex = 84
        Me.Label17.Text = "Road/street/lane"
        '
        'txt_Area_Locality
        '
        Me.txt_Area_Locality.Location = New System.Drawing.Point(181, 188)
        Me.txt_Area_Locality.MaxLength = 25
        Me.txt_Area_Locality.Name = "txt_Area_Locality"
        Me.txt_Area_Locality.ShortcutsEnabled = False
        Me.txt_Area_Locality.Size = New System.Drawing.Size(250, 20)
        Me.txt_Area_Locality.TabIndex = 9
        Me.txt_Area_Locality.Tag = "9"
        Me.ToolTip1.SetToolTip(Me.txt_Area_Locality, "Enter area of Deductee")
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(18, 192)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(69, 18)
        Me.Label16.TabIndex = 82
        Me.Label16.Text = "Area/locality"
        '
        'txtDetucteeCode
        '
        Me.txtDetucteeCode.Location = New System.Drawing.Point(182, 57)
        Me.txtDetucteeCode.MaxLength = 10
        Me.txtDetucteeCode.Name = "txtDetucteeCode"
        Me.txtDetucteeCode.ShortcutsEnabled = False
        Me.txtDetucteeCode.Size = New System.Drawing.Size(250, 20)
        Me.txtDetucteeCode.TabIndex = 4
        Me.txtDetucteeCode.Tag = "Mandatory"
        Me.ToolTip1.SetToolTip(Me.txtDetucteeCode, "Enter Unique code of the Deductee")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(21, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 18)
        Me.Label1.TabIndex = 80
        Me.Label1.Text = "Sr no of deductee/collectee"
        '
        'CmbState
        '
        Me.CmbState.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CmbState.Location = New System.Drawing.Point(588, 109)
        Me.CmbState.Name = "CmbState"
        Me.CmbState.Size = New System.Drawing.Size(252, 20)
        Me.CmbState.TabIndex = 12
        Me.CmbState.Tag = "12"
        Me.ToolTip1.SetToolTip(Me.CmbState, "Select State from List")
        '
        'TextBoxPIN
        '
        Me.TextBoxPIN.Location = New System.Drawing.Point(588, 83)
        Me.TextBoxPIN.MaxLength = 6
        Me.TextBoxPIN.Name = "TextBoxPIN"
        Me.TextBoxPIN.ShortcutsEnabled = False
        Me.TextBoxPIN.Size = New System.Drawing.Size(252, 20)
        Me.TextBoxPIN.TabIndex = 11
        Me.TextBoxPIN.Tag = "NUMBERONLY"
        Me.ToolTip1.SetToolTip(Me.TextBoxPIN, "Enter  6  digit PINNo")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(439, 87)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 18)
        Me.Label7.TabIndex = 101
        Me.Label7.Text = "Pin code"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(439, 113)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 18)
        Me.Label6.TabIndex = 100
        Me.Label6.Text = "State"
        '
        'txt_Town_City_Dist
        '
        Me.txt_Town_City_Dist.Location = New System.Drawing.Point(588, 54)
        Me.txt_Town_City_Dist.MaxLength = 25
        Me.txt_Town_City_Dist.Name = "txt_Town_City_Dist"
        Me.txt_Town_City_Dist.ShortcutsEnabled = False
        Me.txt_Town_City_Dist.Size = New System.Drawing.Size(252, 20)
        Me.txt_Town_City_Dist.TabIndex = 10
        Me.txt_Town_City_Dist.Tag = "10"
        Me.ToolTip1.SetToolTip(Me.txt_Town_City_Dist, "Enter City of Deductee")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(439, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 18)
        Me.Label2.TabIndex = 98
        Me.Label2.Text = "Town/city/district"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(18, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 16)
        Me.Label3.TabIndex = 104
        Me.Label3.Text = "Date of birth of deductee"
        '
        'DTP_DOB
        '
        Me.DTP_DOB.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_DOB.Location = New System.Drawing.Point(174, 102)
        Me.DTP_DOB.Name = "DTP_DOB"
        Me.DTP_DOB.Size = New System.Drawing.Size(248, 20)
        Me.DTP_DOB.TabIndex = 21
        Me.DTP_DOB.Tag = "17"
        Me.ToolTip1.SetToolTip(Me.DTP_DOB, "Select Date of birth of deductee")
        Me.DTP_DOB.Value = New Date(2009, 8, 13, 0, 0, 0, 0)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 16)
        Me.Label4.TabIndex = 106
        Me.Label4.Text = "Gender"
        '
        'cmbGenderOfDeductee
        '
        Me.cmbGenderOfDeductee.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.Text = "Male"
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "Female"
        RadListDataItem2.TextWrap = True
        Me.cmbGenderOfDeductee.Items.Add(RadListDataItem1)
        Me.cmbGenderOfDeductee.Items.Add(RadListDataItem2)
        Me.cmbGenderOfDeductee.Location = New System.Drawing.Point(173, 43)
        Me.cmbGenderOfDeductee.Name = "cmbGenderOfDeductee"
        Me.cmbGenderOfDeductee.Size = New System.Drawing.Size(248, 20)
        Me.cmbGenderOfDeductee.TabIndex = 18
        Me.cmbGenderOfDeductee.Tag = "18"
        Me.ToolTip1.SetToolTip(Me.cmbGenderOfDeductee, "Select the Gender of the deductee")
        '
        'txtDesigOfEmp
        '
        Me.txtDesigOfEmp.Location = New System.Drawing.Point(578, 20)
        Me.txtDesigOfEmp.MaxLength = 20
        Me.txtDesigOfEmp.Name = "txtDesigOfEmp"
        Me.txtDesigOfEmp.ShortcutsEnabled = False
        Me.txtDesigOfEmp.Size = New System.Drawing.Size(248, 20)
        Me.txtDesigOfEmp.TabIndex = 22
        Me.txtDesigOfEmp.Tag = "Mandatory"
        Me.ToolTip1.SetToolTip(Me.txtDesigOfEmp, "Enter the Designation of the Deductee")
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(439, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(131, 16)
        Me.Label5.TabIndex = 108
        Me.Label5.Text = "Designation of employee"
        '
        'DTP_WithCurrentEmplr
        '
        Me.DTP_WithCurrentEmplr.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_WithCurrentEmplr.Location = New System.Drawing.Point(580, 65)
        Me.DTP_WithCurrentEmplr.Name = "DTP_WithCurrentEmplr"
        Me.DTP_WithCurrentEmplr.Size = New System.Drawing.Size(248, 20)
        Me.DTP_WithCurrentEmplr.TabIndex = 25
        Me.DTP_WithCurrentEmplr.Tag = "20"
        Me.ToolTip1.SetToolTip(Me.DTP_WithCurrentEmplr, "Select Date of of joining with current Employer of deductee")
        Me.DTP_WithCurrentEmplr.Value = New Date(2009, 8, 13, 0, 0, 0, 0)
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(446, 69)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 16)
        Me.Label8.TabIndex = 111
        Me.Label8.Text = "Date of joining"
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label46.Location = New System.Drawing.Point(5, 2)
        Me.Label46.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(277, 19)
        Me.Label46.TabIndex = 114
        Me.Label46.Tag = ""
        Me.Label46.Text = "Valrelix's eTDS deductee's  details"
        '
        'LabelDeducteeType
        '
        Me.LabelDeducteeType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDeducteeType.Location = New System.Drawing.Point(21, 15)
        Me.LabelDeducteeType.Name = "LabelDeducteeType"
        Me.LabelDeducteeType.Size = New System.Drawing.Size(130, 18)
        Me.LabelDeducteeType.TabIndex = 116
        Me.LabelDeducteeType.Text = "Deductees category"
        '
        'GroupBoxEmployeeInfo
        '
        Me.GroupBoxEmployeeInfo.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.TextBox2)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.TextBox1)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.Label27)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.DTP_Retirement)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.GroupBox1)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.Label25)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.RdbNonResident)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.RdbResident)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.Label24)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.Label15)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.Label14)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.Label12)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.txtFatherName)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.Label10)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.Label8)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.DTP_WithCurrentEmplr)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.txtDesigOfEmp)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.Label5)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.cmbGenderOfDeductee)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.Label4)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.DTP_DOB)
        Me.GroupBoxEmployeeInfo.Controls.Add(Me.Label3)
        Me.GroupBoxEmployeeInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxEmployeeInfo.HeaderText = "Specific  details  required for employee"
        Me.GroupBoxEmployeeInfo.Location = New System.Drawing.Point(10, 306)
        Me.GroupBoxEmployeeInfo.Name = "GroupBoxEmployeeInfo"
        Me.GroupBoxEmployeeInfo.Size = New System.Drawing.Size(843, 139)
        Me.GroupBoxEmployeeInfo.TabIndex = 50
        Me.GroupBoxEmployeeInfo.TabStop = False
        Me.GroupBoxEmployeeInfo.Text = "Specific  details  required for employee"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(578, 106)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(250, 20)
        Me.TextBox2.TabIndex = 140
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(171, 102)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(126, 20)
        Me.TextBox1.TabIndex = 139
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(439, 104)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(140, 16)
        Me.Label27.TabIndex = 138
        Me.Label27.Text = "Date of leaving/Retirement"
        '
        'DTP_Retirement
        '
        Me.DTP_Retirement.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_Retirement.Location = New System.Drawing.Point(580, 106)
        Me.DTP_Retirement.Name = "DTP_Retirement"
        Me.DTP_Retirement.Size = New System.Drawing.Size(248, 20)
        Me.DTP_Retirement.TabIndex = 26
        Me.DTP_Retirement.Tag = "20"
        Me.ToolTip1.SetToolTip(Me.DTP_Retirement, "Select Date of of joining with current Employer of deductee")
        Me.DTP_Retirement.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.HeaderText = ""
        Me.GroupBox1.Location = New System.Drawing.Point(18, 66)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(404, 32)
        Me.GroupBox1.TabIndex = 136
        Me.GroupBox1.TabStop = False
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(257, 12)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(117, 17)
        Me.RadioButton3.TabIndex = 134
        Me.RadioButton3.Text = "Very senior citizen"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(144, 12)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(94, 17)
        Me.RadioButton2.TabIndex = 20
        Me.RadioButton2.Text = "Senior citizen"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(6, 12)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(37, 18)
        Me.Label26.TabIndex = 133
        Me.Label26.Text = "Status"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(67, 12)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(65, 17)
        Me.RadioButton1.TabIndex = 19
        Me.RadioButton1.Text = "General"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label25.Location = New System.Drawing.Point(443, 43)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(96, 16)
        Me.Label25.TabIndex = 132
        Me.Label25.Text = "Residential status"
        Me.Label25.Visible = False
        '
        'RdbNonResident
        '
        Me.RdbNonResident.AutoSize = True
        Me.RdbNonResident.Location = New System.Drawing.Point(711, 43)
        Me.RdbNonResident.Name = "RdbNonResident"
        Me.RdbNonResident.Size = New System.Drawing.Size(103, 20)
        Me.RdbNonResident.TabIndex = 24
        Me.RdbNonResident.TabStop = True
        Me.RdbNonResident.Text = "Non-resident"
        Me.RdbNonResident.UseVisualStyleBackColor = True
        Me.RdbNonResident.Visible = False
        '
        'RdbResident
        '
        Me.RdbResident.AutoSize = True
        Me.RdbResident.Location = New System.Drawing.Point(580, 43)
        Me.RdbResident.Name = "RdbResident"
        Me.RdbResident.Size = New System.Drawing.Size(80, 20)
        Me.RdbResident.TabIndex = 23
        Me.RdbResident.TabStop = True
        Me.RdbResident.Text = "Resident"
        Me.RdbResident.UseVisualStyleBackColor = True
        Me.RdbResident.Visible = False
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(13, 121)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(191, 16)
        Me.Label24.TabIndex = 129
        Me.Label24.Text = "(Required for salary) auto calculation"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(5, 96)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 19)
        Me.Label15.TabIndex = 128
        Me.Label15.Text = "*"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(425, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(16, 19)
        Me.Label14.TabIndex = 127
        Me.Label14.Text = "*"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(432, 68)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 19)
        Me.Label12.TabIndex = 126
        Me.Label12.Text = "*"
        '
        'txtFatherName
        '
        Me.txtFatherName.Location = New System.Drawing.Point(173, 18)
        Me.txtFatherName.MaxLength = 75
        Me.txtFatherName.Name = "txtFatherName"
        Me.txtFatherName.ShortcutsEnabled = False
        Me.txtFatherName.Size = New System.Drawing.Size(248, 20)
        Me.txtFatherName.TabIndex = 17
        Me.txtFatherName.Tag = "LETTER"
        Me.ToolTip1.SetToolTip(Me.txtFatherName, "Enter the father name of the Deductee")
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(19, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 16)
        Me.Label10.TabIndex = 113
        Me.Label10.Text = "Father's  name"
        '
        'txtDedTIN
        '
        Me.txtDedTIN.Location = New System.Drawing.Point(181, 214)
        Me.txtDedTIN.MaxLength = 25
        Me.txtDedTIN.Name = "txtDedTIN"
        Me.txtDedTIN.Size = New System.Drawing.Size(251, 20)
        Me.txtDedTIN.TabIndex = 153
        Me.txtDedTIN.Tag = "NUMBERONLY"
        Me.txtDedTIN.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txtDedTIN, "Enter  Valid Tax Identification Number")
        '
        'lblDedTIN
        '
        Me.lblDedTIN.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblDedTIN.Location = New System.Drawing.Point(19, 216)
        Me.lblDedTIN.Name = "lblDedTIN"
        Me.lblDedTIN.Size = New System.Drawing.Size(132, 18)
        Me.lblDedTIN.TabIndex = 154
        Me.lblDedTIN.Text = "Tax Identification Number"
        Me.lblDedTIN.ThemeName = "ValrelixETDS"
        '
        'txtDedAddress
        '
        Me.txtDedAddress.AutoSize = False
        Me.txtDedAddress.Location = New System.Drawing.Point(588, 214)
        Me.txtDedAddress.MaxLength = 150
        Me.txtDedAddress.Multiline = True
        Me.txtDedAddress.Name = "txtDedAddress"
        Me.txtDedAddress.Size = New System.Drawing.Size(252, 46)
        Me.txtDedAddress.TabIndex = 151
        Me.txtDedAddress.Tag = "NUMBERONLY"
        Me.txtDedAddress.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txtDedAddress, "Enter valid Address")
        '
        'lblDedAddress
        '
        Me.lblDedAddress.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblDedAddress.Location = New System.Drawing.Point(447, 218)
        Me.lblDedAddress.Name = "lblDedAddress"
        Me.lblDedAddress.Size = New System.Drawing.Size(106, 18)
        Me.lblDedAddress.TabIndex = 152
        Me.lblDedAddress.Text = "Address of deductee"
        Me.lblDedAddress.ThemeName = "ValrelixETDS"
        '
        'txtDedContactNo
        '
        Me.txtDedContactNo.Location = New System.Drawing.Point(180, 239)
        Me.txtDedContactNo.MaxLength = 15
        Me.txtDedContactNo.Name = "txtDedContactNo"
        Me.txtDedContactNo.Size = New System.Drawing.Size(251, 20)
        Me.txtDedContactNo.TabIndex = 149
        Me.txtDedContactNo.Tag = "NUMBERONLY"
        Me.txtDedContactNo.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txtDedContactNo, "Enter Valid Contact No.")
        '
        'lblDedContactNo
        '
        Me.lblDedContactNo.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblDedContactNo.Location = New System.Drawing.Point(18, 238)
        Me.lblDedContactNo.Name = "lblDedContactNo"
        Me.lblDedContactNo.Size = New System.Drawing.Size(113, 18)
        Me.lblDedContactNo.TabIndex = 150
        Me.lblDedContactNo.Text = "Deductee Contact No."
        Me.lblDedContactNo.ThemeName = "ValrelixETDS"
        '
        'txtEmailOfDeductee
        '
        Me.txtEmailOfDeductee.Location = New System.Drawing.Point(588, 189)
        Me.txtEmailOfDeductee.MaxLength = 75
        Me.txtEmailOfDeductee.Name = "txtEmailOfDeductee"
        Me.txtEmailOfDeductee.ShortcutsEnabled = False
        Me.txtEmailOfDeductee.Size = New System.Drawing.Size(252, 20)
        Me.txtEmailOfDeductee.TabIndex = 16
        Me.txtEmailOfDeductee.Tag = "mailid"
        Me.ToolTip1.SetToolTip(Me.txtEmailOfDeductee, "Enter E-mailid")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(439, 193)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(113, 18)
        Me.Label11.TabIndex = 119
        Me.Label11.Text = "E-mail id of deductee"
        '
        'CmbRecipientType
        '
        Me.CmbRecipientType.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CmbRecipientType.Location = New System.Drawing.Point(588, 162)
        Me.CmbRecipientType.Name = "CmbRecipientType"
        Me.CmbRecipientType.Size = New System.Drawing.Size(252, 20)
        Me.CmbRecipientType.TabIndex = 15
        Me.CmbRecipientType.Tag = "14"
        Me.ToolTip1.SetToolTip(Me.CmbRecipientType, "Select the Type of the recipient")
        '
        'LabelRecipientType
        '
        Me.LabelRecipientType.Location = New System.Drawing.Point(439, 164)
        Me.LabelRecipientType.Name = "LabelRecipientType"
        Me.LabelRecipientType.Size = New System.Drawing.Size(77, 18)
        Me.LabelRecipientType.TabIndex = 121
        Me.LabelRecipientType.Text = "Recipient type"
        '
        'PanelDeducteeType
        '
        Me.PanelDeducteeType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelDeducteeType.Controls.Add(Me.RdbEmployee)
        Me.PanelDeducteeType.Controls.Add(Me.RdbRecipient)
        Me.PanelDeducteeType.Controls.Add(Me.RdbRecipientandemp)
        Me.PanelDeducteeType.Location = New System.Drawing.Point(186, 3)
        Me.PanelDeducteeType.Name = "PanelDeducteeType"
        Me.PanelDeducteeType.Size = New System.Drawing.Size(470, 39)
        Me.PanelDeducteeType.TabIndex = 122
        '
        'RdbEmployee
        '
        Me.RdbEmployee.AutoSize = True
        Me.RdbEmployee.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdbEmployee.Location = New System.Drawing.Point(18, 10)
        Me.RdbEmployee.Name = "RdbEmployee"
        Me.RdbEmployee.Size = New System.Drawing.Size(120, 17)
        Me.RdbEmployee.TabIndex = 311
        Me.RdbEmployee.Tag = "1"
        Me.RdbEmployee.Text = "Employee details"
        Me.RdbEmployee.UseVisualStyleBackColor = True
        '
        'RdbRecipient
        '
        Me.RdbRecipient.AutoSize = True
        Me.RdbRecipient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdbRecipient.Location = New System.Drawing.Point(178, 10)
        Me.RdbRecipient.Name = "RdbRecipient"
        Me.RdbRecipient.Size = New System.Drawing.Size(183, 17)
        Me.RdbRecipient.TabIndex = 211
        Me.RdbRecipient.Tag = "2"
        Me.RdbRecipient.Text = "Other than employee details"
        Me.RdbRecipient.UseVisualStyleBackColor = True
        '
        'RdbRecipientandemp
        '
        Me.RdbRecipientandemp.AutoSize = True
        Me.RdbRecipientandemp.Checked = True
        Me.RdbRecipientandemp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdbRecipientandemp.Location = New System.Drawing.Point(406, 10)
        Me.RdbRecipientandemp.Name = "RdbRecipientandemp"
        Me.RdbRecipientandemp.Size = New System.Drawing.Size(51, 17)
        Me.RdbRecipientandemp.TabIndex = 111
        Me.RdbRecipientandemp.TabStop = True
        Me.RdbRecipientandemp.Tag = "3"
        Me.RdbRecipientandemp.Text = "Both"
        Me.RdbRecipientandemp.UseVisualStyleBackColor = True
        '
        'PanelSaveCancel
        '
        Me.PanelSaveCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelSaveCancel.BackColor = System.Drawing.Color.Transparent
        Me.PanelSaveCancel.Controls.Add(Me.BtnValidation)
        Me.PanelSaveCancel.Controls.Add(Me.Label22)
        Me.PanelSaveCancel.Controls.Add(Me.Label21)
        Me.PanelSaveCancel.Controls.Add(Me.BtnCancel)
        Me.PanelSaveCancel.Controls.Add(Me.BtnSave)
        Me.PanelSaveCancel.Controls.Add(Me.Label46)
        Me.PanelSaveCancel.Location = New System.Drawing.Point(12, 446)
        Me.PanelSaveCancel.Name = "PanelSaveCancel"
        Me.PanelSaveCancel.Size = New System.Drawing.Size(837, 45)
        Me.PanelSaveCancel.TabIndex = 123
        '
        'BtnValidation
        '
        Me.BtnValidation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnValidation.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnValidation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnValidation.ForeColor = System.Drawing.Color.Black
        Me.BtnValidation.Location = New System.Drawing.Point(533, 5)
        Me.BtnValidation.Name = "BtnValidation"
        Me.BtnValidation.Size = New System.Drawing.Size(96, 25)
        Me.BtnValidation.TabIndex = 27
        Me.BtnValidation.Tag = "21"
        Me.BtnValidation.Text = "&Validation"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(24, 18)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(133, 18)
        Me.Label22.TabIndex = 130
        Me.Label22.Text = "- Mandatory fields"
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(8, 20)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(15, 18)
        Me.Label21.TabIndex = 129
        Me.Label21.Text = "*"
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnCancel.ForeColor = System.Drawing.Color.Black
        Me.BtnCancel.Location = New System.Drawing.Point(737, 5)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(96, 25)
        Me.BtnCancel.TabIndex = 29
        Me.BtnCancel.Tag = "22"
        Me.BtnCancel.Text = "&Close"
        '
        'BtnSave
        '
        Me.BtnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnSave.ForeColor = System.Drawing.Color.Black
        Me.BtnSave.Location = New System.Drawing.Point(635, 5)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(96, 25)
        Me.BtnSave.TabIndex = 28
        Me.BtnSave.Tag = "21"
        Me.BtnSave.Text = "&Save"
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label45.Location = New System.Drawing.Point(7, 58)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(16, 19)
        Me.Label45.TabIndex = 124
        Me.Label45.Text = "*"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(6, 84)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 19)
        Me.Label9.TabIndex = 125
        Me.Label9.Text = "*"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(431, 135)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 19)
        Me.Label13.TabIndex = 126
        Me.Label13.Text = "*"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'cmbresStatus
        '
        Me.cmbresStatus.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem3.Text = "Non-resident"
        RadListDataItem3.TextWrap = True
        RadListDataItem4.Text = "Resident"
        RadListDataItem4.TextWrap = True
        Me.cmbresStatus.Items.Add(RadListDataItem3)
        Me.cmbresStatus.Items.Add(RadListDataItem4)
        Me.cmbresStatus.Location = New System.Drawing.Point(169, 13)
        Me.cmbresStatus.Name = "cmbresStatus"
        Me.cmbresStatus.Size = New System.Drawing.Size(168, 20)
        Me.cmbresStatus.TabIndex = 161
        Me.cmbresStatus.Tag = "18"
        Me.cmbresStatus.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.cmbresStatus, "Select the Gender of the deductee")
        '
        'cmbPermanentestablishment
        '
        Me.cmbPermanentestablishment.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem5.Text = "Y"
        RadListDataItem5.TextWrap = True
        RadListDataItem6.Text = "N"
        RadListDataItem6.TextWrap = True
        Me.cmbPermanentestablishment.Items.Add(RadListDataItem5)
        Me.cmbPermanentestablishment.Items.Add(RadListDataItem6)
        Me.cmbPermanentestablishment.Location = New System.Drawing.Point(578, 13)
        Me.cmbPermanentestablishment.Name = "cmbPermanentestablishment"
        Me.cmbPermanentestablishment.Size = New System.Drawing.Size(122, 20)
        Me.cmbPermanentestablishment.TabIndex = 163
        Me.cmbPermanentestablishment.Tag = "18"
        Me.cmbPermanentestablishment.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.cmbPermanentestablishment, "Select the Gender of the deductee")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Location = New System.Drawing.Point(-3, 12)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkSameAddress)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtDedTIN)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelDeducteeType)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDedTIN)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panhelp)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtDedAddress)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDedAddress)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtDedContactNo)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label13)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDedContactNo)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtDetucteeCode)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label9)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label16)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label45)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txt_Area_Locality)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelSaveCancel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label17)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txt_Road_Street_Lane)
        Me.SplitContainer1.Panel1.Controls.Add(Me.LabelRecipientType)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label18)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CmbRecipientType)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txt_Prem_Building)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtEmailOfDeductee)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label19)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label11)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtName)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBoxEmployeeInfo)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label20)
        Me.SplitContainer1.Panel1.Controls.Add(Me.LabelDeducteeType)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBoxPANNo)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CmbState)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label23)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBoxPIN)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtFlat_Door_Block)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txt_Town_City_Dist)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.RadPageView2)
        Me.SplitContainer1.Size = New System.Drawing.Size(856, 574)
        Me.SplitContainer1.SplitterDistance = 498
        Me.SplitContainer1.TabIndex = 128
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbPermanentestablishment)
        Me.GroupBox2.Controls.Add(Me.lbPermanentestablishment)
        Me.GroupBox2.Controls.Add(Me.cmbresStatus)
        Me.GroupBox2.Controls.Add(Me.lbresStatus)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 261)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(835, 39)
        Me.GroupBox2.TabIndex = 158
        Me.GroupBox2.TabStop = False
        '
        'lbPermanentestablishment
        '
        Me.lbPermanentestablishment.Location = New System.Drawing.Point(435, 15)
        Me.lbPermanentestablishment.Name = "lbPermanentestablishment"
        Me.lbPermanentestablishment.Size = New System.Drawing.Size(133, 18)
        Me.lbPermanentestablishment.TabIndex = 162
        Me.lbPermanentestablishment.Text = "Permanent establishment"
        Me.lbPermanentestablishment.ThemeName = "ValrelixETDS"
        '
        'lbresStatus
        '
        Me.lbresStatus.Location = New System.Drawing.Point(9, 15)
        Me.lbresStatus.Name = "lbresStatus"
        Me.lbresStatus.Size = New System.Drawing.Size(96, 18)
        Me.lbresStatus.TabIndex = 160
        Me.lbresStatus.Text = "Residential status "
        Me.lbresStatus.ThemeName = "ValrelixETDS"
        '
        'chkSameAddress
        '
        Me.chkSameAddress.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSameAddress.Location = New System.Drawing.Point(445, 234)
        Me.chkSameAddress.Name = "chkSameAddress"
        Me.chkSameAddress.Size = New System.Drawing.Size(95, 18)
        Me.chkSameAddress.TabIndex = 157
        Me.chkSameAddress.Text = "Same as above"
        Me.chkSameAddress.ThemeName = "ValrelixETDS"
        '
        'Panhelp
        '
        Me.Panhelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Panhelp.Location = New System.Drawing.Point(824, 133)
        Me.Panhelp.Name = "Panhelp"
        Me.Panhelp.Size = New System.Drawing.Size(29, 26)
        Me.Panhelp.TabIndex = 14
        Me.Panhelp.Tag = "Check the PAN info"
        Me.Panhelp.Text = "F"
        '
        'RadPageView2
        '
        Me.RadPageView2.Controls.Add(Me.RadPageViewPage1)
        Me.RadPageView2.Controls.Add(Me.RadPageViewPage2)
        Me.RadPageView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPageView2.Location = New System.Drawing.Point(0, 0)
        Me.RadPageView2.Name = "RadPageView2"
        Me.RadPageView2.SelectedPage = Me.RadPageViewPage1
        Me.RadPageView2.Size = New System.Drawing.Size(856, 72)
        Me.RadPageView2.TabIndex = 3
        Me.RadPageView2.Text = "RadPageView2"
        CType(Me.RadPageView2.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripButtons = CType(-1, Telerik.WinControls.UI.StripViewButtons)
        '
        'RadPageViewPage1
        '
        Me.RadPageViewPage1.Controls.Add(Me.LstError)
        Me.RadPageViewPage1.Location = New System.Drawing.Point(10, 37)
        Me.RadPageViewPage1.Name = "RadPageViewPage1"
        Me.RadPageViewPage1.Size = New System.Drawing.Size(835, 24)
        Me.RadPageViewPage1.Text = "Errors"
        '
        'LstError
        '
        Me.LstError.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstError.Location = New System.Drawing.Point(0, 0)
        '
        '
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
        GridViewTextBoxColumn1.Width = 814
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
        Me.LstError.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.LstError.MasterTemplate.ShowFilteringRow = False
        Me.LstError.Name = "LstError"
        Me.LstError.ReadOnly = True
        Me.LstError.ShowGroupPanel = False
        Me.LstError.Size = New System.Drawing.Size(835, 24)
        Me.LstError.TabIndex = 27
        Me.LstError.Text = "RadGridView1"
        '
        'RadPageViewPage2
        '
        Me.RadPageViewPage2.Controls.Add(Me.lstWarning)
        Me.RadPageViewPage2.Location = New System.Drawing.Point(10, 37)
        Me.RadPageViewPage2.Name = "RadPageViewPage2"
        Me.RadPageViewPage2.Size = New System.Drawing.Size(279, 77)
        Me.RadPageViewPage2.Text = "Suggestions"
        '
        'lstWarning
        '
        Me.lstWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstWarning.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.lstWarning.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.lstWarning.MasterTemplate.AllowAddNewRow = False
        Me.lstWarning.MasterTemplate.AllowCellContextMenu = False
        Me.lstWarning.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.lstWarning.MasterTemplate.AllowDeleteRow = False
        Me.lstWarning.MasterTemplate.AllowDragToGroup = False
        Me.lstWarning.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn3.AllowFiltering = False
        GridViewTextBoxColumn3.AllowGroup = False
        GridViewTextBoxColumn3.AllowSort = False
        GridViewTextBoxColumn3.HeaderText = "Error Description"
        GridViewTextBoxColumn3.IsVisible = False
        GridViewTextBoxColumn3.MaxLength = 15
        GridViewTextBoxColumn3.Name = "Column6"
        GridViewTextBoxColumn3.Width = 391
        GridViewTextBoxColumn4.AllowFiltering = False
        GridViewTextBoxColumn4.AllowGroup = False
        GridViewTextBoxColumn4.AllowSort = False
        GridViewTextBoxColumn4.HeaderText = "Warning Description"
        GridViewTextBoxColumn4.MaxLength = 15
        GridViewTextBoxColumn4.Name = "column1"
        GridViewTextBoxColumn4.ReadOnly = True
        GridViewTextBoxColumn4.Width = 258
        Me.lstWarning.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn3, GridViewTextBoxColumn4})
        Me.lstWarning.MasterTemplate.EnableAlternatingRowColor = True
        Me.lstWarning.MasterTemplate.EnableGrouping = False
        Me.lstWarning.MasterTemplate.EnableSorting = False
        Me.lstWarning.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.lstWarning.MasterTemplate.ShowFilteringRow = False
        Me.lstWarning.Name = "lstWarning"
        Me.lstWarning.ReadOnly = True
        Me.lstWarning.ShowGroupPanel = False
        Me.lstWarning.Size = New System.Drawing.Size(279, 77)
        Me.lstWarning.TabIndex = 28
        Me.lstWarning.Text = "RadGridView1"
        '
        'FrmDeducteeMasterRevised
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(855, 499)
        Me.ContextMenuStrip = Me.CM1
        Me.Controls.Add(Me.SplitContainer1)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FrmDeducteeMasterRevised"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Deductee master Revised"
        CType(Me.txtFlat_Door_Block, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxPANNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CM1.ResumeLayout(False)
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_Prem_Building, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_Road_Street_Lane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_Area_Locality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDetucteeCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBoxPIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_Town_City_Dist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbGenderOfDeductee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDesigOfEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelDeducteeType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBoxEmployeeInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxEmployeeInfo.ResumeLayout(False)
        Me.GroupBoxEmployeeInfo.PerformLayout()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFatherName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDedTIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDedTIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDedAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDedAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDedContactNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDedContactNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailOfDeductee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbRecipientType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelRecipientType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDeducteeType.ResumeLayout(False)
        Me.PanelDeducteeType.PerformLayout()
        Me.PanelSaveCancel.ResumeLayout(False)
        Me.PanelSaveCancel.PerformLayout()
        CType(Me.BtnValidation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbresStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPermanentestablishment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.lbPermanentestablishment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbresStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSameAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panhelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPageView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageView2.ResumeLayout(False)
        Me.RadPageViewPage1.ResumeLayout(False)
        CType(Me.LstError.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LstError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageViewPage2.ResumeLayout(False)
        CType(Me.lstWarning.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lstWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents components As System.ComponentModel.Container
    Friend WithEvents Label23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDetucteeCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbGenderOfDeductee As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtDesigOfEmp As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DTP_WithCurrentEmplr As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label46 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LabelDeducteeType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBoxEmployeeInfo As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtFatherName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtEmailOfDeductee As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LabelRecipientType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PanelDeducteeType As System.Windows.Forms.Panel
    Friend WithEvents RdbEmployee As System.Windows.Forms.RadioButton
    Friend WithEvents RdbRecipient As System.Windows.Forms.RadioButton
    Friend WithEvents RdbRecipientandemp As System.Windows.Forms.RadioButton
    Friend WithEvents PanelSaveCancel As System.Windows.Forms.Panel
    Friend WithEvents Label22 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BtnCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label45 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panhelp As Telerik.WinControls.UI.RadButton
End Class
