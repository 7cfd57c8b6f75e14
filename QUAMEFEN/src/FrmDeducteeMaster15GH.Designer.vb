Partial Class FrmDeducteeMaster15GH
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem
        Dim RadListDataItem3 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem
        Dim RadListDataItem4 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem
        Dim RadListDataItem5 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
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
        Me.Label46 = New Telerik.WinControls.UI.RadLabel()
        Me.Label21 = New Telerik.WinControls.UI.RadLabel()
        Me.LabelDeducteeType = New Telerik.WinControls.UI.RadLabel()
        Me.txtEmailOfDeductee = New Telerik.WinControls.UI.RadTextBox()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbRecipientType = New Telerik.WinControls.UI.RadDropDownList()
        Me.LabelRecipientType = New Telerik.WinControls.UI.RadLabel()
        Me.PanelDeducteeType = New System.Windows.Forms.Panel
        Me.RdbForm15G = New System.Windows.Forms.RadioButton
        Me.RdbForm15H = New System.Windows.Forms.RadioButton
        Me.PanelSaveCancel = New System.Windows.Forms.Panel()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.BtnSave = New Telerik.WinControls.UI.RadButton()
        Me.RadButton1 = New Telerik.WinControls.UI.RadButton()
        Me.BtnValidation = New Telerik.WinControls.UI.RadButton()
        Me.Label22 = New Telerik.WinControls.UI.RadLabel()
        Me.BtnCancel = New Telerik.WinControls.UI.RadButton()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtDedStdCode = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDedTelephone = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDedMobile = New Telerik.WinControls.UI.RadTextBox()
        Me.cmbResidentialStatus = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtFatherName = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDesigOfEmp = New Telerik.WinControls.UI.RadTextBox()
        Me.cmbGenderOfDeductee = New Telerik.WinControls.UI.RadDropDownList()
        Me.DTP_DOB = New WinFormsStandIn.DateTimePicker()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.RadLabel10 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel9 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel8 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel7 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel6 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label45 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox1 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDOBMark = New Telerik.WinControls.UI.RadLabel()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.lblDOB = New Telerik.WinControls.UI.RadLabel()
        Me.lblDedStdCodeWithPhoneNo = New Telerik.WinControls.UI.RadLabel()
        Me.lblDedResidentialStatus = New Telerik.WinControls.UI.RadLabel()
        Me.lblDedMobile = New Telerik.WinControls.UI.RadLabel()
        Me.Panhelp = New Telerik.WinControls.UI.RadButton()
        Me.RadPageView2 = New Telerik.WinControls.UI.RadPageView()
        Me.RadPageViewPage1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.LstError = New Telerik.WinControls.UI.RadGridView()
        Me.RadPageViewPage2 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.lstWarning = New Telerik.WinControls.UI.RadGridView()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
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
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Label46.SuspendLayout()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelDeducteeType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmailOfDeductee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbRecipientType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelRecipientType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDeducteeType.SuspendLayout()
        Me.PanelSaveCancel.SuspendLayout()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadLabel1.SuspendLayout()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnValidation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDedStdCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDedTelephone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDedMobile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbResidentialStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFatherName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDesigOfEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbGenderOfDeductee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.RadLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDOBMark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDOB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDedStdCodeWithPhoneNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDedResidentialStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDedMobile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panhelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPageView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageView2.SuspendLayout()
        Me.RadPageViewPage1.SuspendLayout()
        CType(Me.LstError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageViewPage2.SuspendLayout()
        CType(Me.lstWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtFlat_Door_Block
        '
        Me.txtFlat_Door_Block.Location = New System.Drawing.Point(181, 90)
        Me.txtFlat_Door_Block.MaxLength = 25
        Me.txtFlat_Door_Block.Name = "txtFlat_Door_Block"
        Me.txtFlat_Door_Block.Size = New System.Drawing.Size(250, 20)
        Me.txtFlat_Door_Block.TabIndex = 3
        Me.txtFlat_Door_Block.Tag = "Mandatory"
        Me.txtFlat_Door_Block.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txtFlat_Door_Block, "Enter Flat no of Deductee")
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(21, 94)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(152, 18)
        Me.Label23.TabIndex = 95
        Me.Label23.Text = "Address : flat /door/block no."
        Me.Label23.ThemeName = "ValrelixETDS"
        '
        'TextBoxPANNo
        '
        Me.TextBoxPANNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBoxPANNo.ContextMenuStrip = Me.CM1
        Me.TextBoxPANNo.Location = New System.Drawing.Point(588, 144)
        Me.TextBoxPANNo.MaxLength = 10
        Me.TextBoxPANNo.Name = "TextBoxPANNo"
        Me.TextBoxPANNo.Size = New System.Drawing.Size(217, 20)
        Me.TextBoxPANNo.TabIndex = 15
        Me.TextBoxPANNo.Tag = "PAN"
        Me.TextBoxPANNo.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.TextBoxPANNo, "Enter 10 digit PAN number Format[AAAAA1111N][5Alpha-4Numeric-1Alpha]")
        '
        'CM1
        '
        Me.CM1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem})
        Me.CM1.Name = "ContextMenuStrip1"
        Me.CM1.Size = New System.Drawing.Size(113, 48)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(446, 148)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(107, 18)
        Me.Label20.TabIndex = 90
        Me.Label20.Text = "PAN no of deductee"
        Me.Label20.ThemeName = "ValrelixETDS"
        '
        'txtName
        '
        Me.txtName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtName.Location = New System.Drawing.Point(181, 65)
        Me.txtName.MaxLength = 75
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(250, 20)
        Me.txtName.TabIndex = 2
        Me.txtName.Tag = "Mandatory"
        Me.txtName.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txtName, "Enter name of the Deductee")
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(21, 69)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(36, 18)
        Me.Label19.TabIndex = 88
        Me.Label19.Text = "Name"
        Me.Label19.ThemeName = "ValrelixETDS"
        '
        'txt_Prem_Building
        '
        Me.txt_Prem_Building.Location = New System.Drawing.Point(181, 116)
        Me.txt_Prem_Building.MaxLength = 25
        Me.txt_Prem_Building.Name = "txt_Prem_Building"
        Me.txt_Prem_Building.Size = New System.Drawing.Size(250, 20)
        Me.txt_Prem_Building.TabIndex = 4
        Me.txt_Prem_Building.Tag = "Mandatory"
        Me.txt_Prem_Building.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txt_Prem_Building, "Enter Premises of Deductee")
        '
        'Label18
        '
        Me.Label18.AutoSize = False
        Me.Label18.Location = New System.Drawing.Point(21, 111)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(154, 31)
        Me.Label18.TabIndex = 86
        Me.Label18.Text = "Name of the premises / building"
        '
        'txt_Road_Street_Lane
        '
        Me.txt_Road_Street_Lane.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txt_Road_Street_Lane.Location = New System.Drawing.Point(181, 141)
        Me.txt_Road_Street_Lane.MaxLength = 25
        Me.txt_Road_Street_Lane.Name = "txt_Road_Street_Lane"
        Me.txt_Road_Street_Lane.Size = New System.Drawing.Size(250, 20)
        Me.txt_Road_Street_Lane.TabIndex = 5
        Me.txt_Road_Street_Lane.Tag = "Mandatory"
        Me.txt_Road_Street_Lane.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txt_Road_Street_Lane, "Enter Road,street or Lane of Deductee")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(21, 145)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 18)
        Me.Label17.TabIndex = 84
        Me.Label17.Text = "Road/street/lane"
        Me.Label17.ThemeName = "ValrelixETDS"
        '
        'txt_Area_Locality
        '
        Me.txt_Area_Locality.Location = New System.Drawing.Point(181, 169)
        Me.txt_Area_Locality.MaxLength = 25
        Me.txt_Area_Locality.Name = "txt_Area_Locality"
        Me.txt_Area_Locality.Size = New System.Drawing.Size(250, 20)
        Me.txt_Area_Locality.TabIndex = 6
        Me.txt_Area_Locality.Tag = "Mandatory"
        Me.txt_Area_Locality.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txt_Area_Locality, "Enter area of Deductee")
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(21, 173)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(69, 18)
        Me.Label16.TabIndex = 82
        Me.Label16.Text = "Area/locality"
        Me.Label16.ThemeName = "ValrelixETDS"
        '
        'txtDetucteeCode
        '
        Me.txtDetucteeCode.Location = New System.Drawing.Point(181, 42)
        Me.txtDetucteeCode.MaxLength = 10
        Me.txtDetucteeCode.Name = "txtDetucteeCode"
        Me.txtDetucteeCode.Size = New System.Drawing.Size(250, 20)
        Me.txtDetucteeCode.TabIndex = 1
        Me.txtDetucteeCode.Tag = "Mandatory"
        Me.txtDetucteeCode.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txtDetucteeCode, "Enter Unique code of the Deductee")
        Me.txtDetucteeCode.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(21, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 18)
        Me.Label1.TabIndex = 80
        Me.Label1.Text = "Sr No. "
        Me.Label1.ThemeName = "ValrelixETDS"
        Me.Label1.Visible = False
        '
        'CmbState
        '
        Me.CmbState.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CmbState.Location = New System.Drawing.Point(588, 117)
        Me.CmbState.Name = "CmbState"
        Me.CmbState.Size = New System.Drawing.Size(252, 20)
        Me.CmbState.TabIndex = 14
        Me.CmbState.Tag = "12"
        Me.CmbState.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.CmbState, "Select State from List")
        '
        'TextBoxPIN
        '
        Me.TextBoxPIN.Location = New System.Drawing.Point(588, 91)
        Me.TextBoxPIN.MaxLength = 6
        Me.TextBoxPIN.Name = "TextBoxPIN"
        Me.TextBoxPIN.Size = New System.Drawing.Size(252, 20)
        Me.TextBoxPIN.TabIndex = 13
        Me.TextBoxPIN.Tag = "NUMBERONLY1"
        Me.TextBoxPIN.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.TextBoxPIN, "Enter  6  digit PINNo")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(446, 95)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 18)
        Me.Label7.TabIndex = 101
        Me.Label7.Text = "Pin code"
        Me.Label7.ThemeName = "ValrelixETDS"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(446, 121)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 18)
        Me.Label6.TabIndex = 100
        Me.Label6.Text = "State"
        '
        'txt_Town_City_Dist
        '
        Me.txt_Town_City_Dist.Location = New System.Drawing.Point(588, 62)
        Me.txt_Town_City_Dist.MaxLength = 25
        Me.txt_Town_City_Dist.Name = "txt_Town_City_Dist"
        Me.txt_Town_City_Dist.Size = New System.Drawing.Size(252, 20)
        Me.txt_Town_City_Dist.TabIndex = 12
        Me.txt_Town_City_Dist.Tag = "Mandatory"
        Me.txt_Town_City_Dist.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txt_Town_City_Dist, "Enter City of Deductee")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(446, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 18)
        Me.Label2.TabIndex = 98
        Me.Label2.Text = "Town/city/district"
        Me.Label2.ThemeName = "ValrelixETDS"
        '
        'Label46
        '
        Me.Label46.Controls.Add(Me.Label21)
        Me.Label46.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label46.Location = New System.Drawing.Point(5, 2)
        Me.Label46.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(242, 19)
        Me.Label46.TabIndex = 114
        Me.Label46.Tag = ""
        Me.Label46.Text = "Valrelix's eTDS Master details"
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(272, 1)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(16, 19)
        Me.Label21.TabIndex = 129
        Me.Label21.Text = "*"
        '
        'LabelDeducteeType
        '
        Me.LabelDeducteeType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDeducteeType.Location = New System.Drawing.Point(21, 19)
        Me.LabelDeducteeType.Name = "LabelDeducteeType"
        Me.LabelDeducteeType.Size = New System.Drawing.Size(89, 18)
        Me.LabelDeducteeType.TabIndex = 116
        Me.LabelDeducteeType.Text = "Type of Form"
        Me.LabelDeducteeType.ThemeName = "ValrelixETDS"
        '
        'txtEmailOfDeductee
        '
        Me.txtEmailOfDeductee.Location = New System.Drawing.Point(588, 223)
        Me.txtEmailOfDeductee.MaxLength = 75
        Me.txtEmailOfDeductee.Name = "txtEmailOfDeductee"
        Me.txtEmailOfDeductee.Size = New System.Drawing.Size(252, 20)
        Me.txtEmailOfDeductee.TabIndex = 18
        Me.txtEmailOfDeductee.Tag = "mailid"
        Me.txtEmailOfDeductee.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txtEmailOfDeductee, "Enter E-mailid")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(446, 227)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 18)
        Me.Label11.TabIndex = 119
        Me.Label11.Text = "E-mail id"
        Me.Label11.ThemeName = "ValrelixETDS"
        '
        'CmbRecipientType
        '
        Me.CmbRecipientType.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CmbRecipientType.Location = New System.Drawing.Point(588, 170)
        Me.CmbRecipientType.Name = "CmbRecipientType"
        Me.CmbRecipientType.Size = New System.Drawing.Size(252, 20)
        Me.CmbRecipientType.TabIndex = 16
        Me.CmbRecipientType.Tag = "14"
        Me.CmbRecipientType.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.CmbRecipientType, "Select the Type of the recipient")
        '
        'LabelRecipientType
        '
        Me.LabelRecipientType.Location = New System.Drawing.Point(446, 172)
        Me.LabelRecipientType.Name = "LabelRecipientType"
        Me.LabelRecipientType.Size = New System.Drawing.Size(37, 18)
        Me.LabelRecipientType.TabIndex = 121
        Me.LabelRecipientType.Text = "Status"
        Me.LabelRecipientType.ThemeName = "ValrelixETDS"
        '
        'PanelDeducteeType
        '
        Me.PanelDeducteeType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelDeducteeType.Controls.Add(Me.RdbForm15G)
        Me.PanelDeducteeType.Controls.Add(Me.RdbForm15H)
        Me.PanelDeducteeType.Location = New System.Drawing.Point(181, 14)
        Me.PanelDeducteeType.Name = "PanelDeducteeType"
        Me.PanelDeducteeType.Size = New System.Drawing.Size(250, 22)
        Me.PanelDeducteeType.TabIndex = 122
        '
        'RdbForm15G
        '
        Me.RdbForm15G.AutoSize = True
        Me.RdbForm15G.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdbForm15G.Location = New System.Drawing.Point(18, 2)
        Me.RdbForm15G.Name = "RdbForm15G"
        Me.RdbForm15G.Size = New System.Drawing.Size(79, 17)
        Me.RdbForm15G.TabIndex = 311
        Me.RdbForm15G.Tag = "1"
        Me.RdbForm15G.Text = "Form 15G"
        '
        'RdbForm15H
        '
        Me.RdbForm15H.AutoSize = True
        Me.RdbForm15H.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RdbForm15H.Location = New System.Drawing.Point(149, 2)
        Me.RdbForm15H.Name = "RdbForm15H"
        Me.RdbForm15H.Size = New System.Drawing.Size(79, 17)
        Me.RdbForm15H.TabIndex = 211
        Me.RdbForm15H.Tag = "2"
        Me.RdbForm15H.Text = "Form 15H"
        Me.RdbForm15H.UseVisualStyleBackColor = True
        '
        'PanelSaveCancel
        '
        Me.PanelSaveCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelSaveCancel.BackColor = System.Drawing.Color.Transparent
        Me.PanelSaveCancel.Controls.Add(Me.RadLabel1)
        Me.PanelSaveCancel.Controls.Add(Me.BtnSave)
        Me.PanelSaveCancel.Controls.Add(Me.RadButton1)
        Me.PanelSaveCancel.Controls.Add(Me.BtnValidation)
        Me.PanelSaveCancel.Controls.Add(Me.Label22)
        Me.PanelSaveCancel.Controls.Add(Me.BtnCancel)
        Me.PanelSaveCancel.Controls.Add(Me.Label46)
        Me.PanelSaveCancel.Location = New System.Drawing.Point(5, 328)
        Me.PanelSaveCancel.Name = "PanelSaveCancel"
        Me.PanelSaveCancel.Size = New System.Drawing.Size(845, 36)
        Me.PanelSaveCancel.TabIndex = 123
        '
        'RadLabel1
        '
        Me.RadLabel1.Controls.Add(Me.RadLabel2)
        Me.RadLabel1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.RadLabel1.Location = New System.Drawing.Point(5, 16)
        Me.RadLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(153, 18)
        Me.RadLabel1.TabIndex = 132
        Me.RadLabel1.Tag = ""
        Me.RadLabel1.Text = "* - Mandatory Fields."
        '
        'RadLabel2
        '
        Me.RadLabel2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.RadLabel2.Location = New System.Drawing.Point(272, 1)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(16, 19)
        Me.RadLabel2.TabIndex = 129
        Me.RadLabel2.Text = "*"
        '
        'BtnSave
        '
        Me.BtnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnSave.ForeColor = System.Drawing.Color.Black
        Me.BtnSave.Location = New System.Drawing.Point(640, 4)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(96, 25)
        Me.BtnSave.TabIndex = 28
        Me.BtnSave.Tag = "21"
        Me.BtnSave.Text = "&Save"
        Me.BtnSave.ThemeName = "ValrelixETDS"
        '
        'RadButton1
        '
        Me.RadButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.RadButton1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RadButton1.ForeColor = System.Drawing.Color.Black
        Me.RadButton1.Location = New System.Drawing.Point(411, 4)
        Me.RadButton1.Name = "RadButton1"
        Me.RadButton1.Size = New System.Drawing.Size(118, 25)
        Me.RadButton1.TabIndex = 131
        Me.RadButton1.Tag = "21"
        Me.RadButton1.Text = "Attach / Detach Files"
        Me.RadButton1.ThemeName = "ValrelixETDS"
        '
        'BtnValidation
        '
        Me.BtnValidation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnValidation.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnValidation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnValidation.ForeColor = System.Drawing.Color.Black
        Me.BtnValidation.Location = New System.Drawing.Point(538, 4)
        Me.BtnValidation.Name = "BtnValidation"
        Me.BtnValidation.Size = New System.Drawing.Size(96, 25)
        Me.BtnValidation.TabIndex = 27
        Me.BtnValidation.Tag = "21"
        Me.BtnValidation.Text = "&Validation"
        Me.BtnValidation.ThemeName = "ValrelixETDS"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(30, 84)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(144, 19)
        Me.Label22.TabIndex = 130
        Me.Label22.Text = "- Mandatory fields"
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnCancel.ForeColor = System.Drawing.Color.Black
        Me.BtnCancel.Location = New System.Drawing.Point(742, 4)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(96, 25)
        Me.BtnCancel.TabIndex = 29
        Me.BtnCancel.Tag = "22"
        Me.BtnCancel.Text = "&Close"
        Me.BtnCancel.ThemeName = "ValrelixETDS"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(6, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 19)
        Me.Label9.TabIndex = 125
        Me.Label9.Text = "*"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(434, 149)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 19)
        Me.Label13.TabIndex = 126
        Me.Label13.Text = "*"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'txtDedStdCode
        '
        Me.txtDedStdCode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDedStdCode.Location = New System.Drawing.Point(181, 196)
        Me.txtDedStdCode.MaxLength = 5
        Me.txtDedStdCode.Name = "txtDedStdCode"
        Me.txtDedStdCode.Size = New System.Drawing.Size(77, 20)
        Me.txtDedStdCode.TabIndex = 7
        Me.txtDedStdCode.Tag = "NUMBERONLY1"
        Me.txtDedStdCode.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txtDedStdCode, "Enter  Valid Tax Identification Number")
        '
        'txtDedTelephone
        '
        Me.txtDedTelephone.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDedTelephone.Location = New System.Drawing.Point(265, 196)
        Me.txtDedTelephone.MaxLength = 8
        Me.txtDedTelephone.Name = "txtDedTelephone"
        Me.txtDedTelephone.Size = New System.Drawing.Size(166, 20)
        Me.txtDedTelephone.TabIndex = 8
        Me.txtDedTelephone.Tag = "NUMBERONLY1"
        Me.txtDedTelephone.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txtDedTelephone, "Enter Valid Contact No.")
        '
        'txtDedMobile
        '
        Me.txtDedMobile.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDedMobile.Location = New System.Drawing.Point(181, 223)
        Me.txtDedMobile.MaxLength = 10
        Me.txtDedMobile.Name = "txtDedMobile"
        Me.txtDedMobile.Size = New System.Drawing.Size(250, 20)
        Me.txtDedMobile.TabIndex = 9
        Me.txtDedMobile.Tag = "NUMBERONLY"
        Me.txtDedMobile.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txtDedMobile, "Enter Valid Contact No.")
        '
        'cmbResidentialStatus
        '
        Me.cmbResidentialStatus.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.Text = "Resident"
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "Non Resident"
        RadListDataItem2.TextWrap = True
        RadListDataItem3.Text = "Resident but not Ordinarily resident"
        RadListDataItem3.TextWrap = True
        Me.cmbResidentialStatus.Items.Add(RadListDataItem1)
        Me.cmbResidentialStatus.Items.Add(RadListDataItem2)
        Me.cmbResidentialStatus.Items.Add(RadListDataItem3)
        Me.cmbResidentialStatus.Location = New System.Drawing.Point(589, 197)
        Me.cmbResidentialStatus.Name = "cmbResidentialStatus"
        Me.cmbResidentialStatus.Size = New System.Drawing.Size(252, 20)
        Me.cmbResidentialStatus.TabIndex = 17
        Me.cmbResidentialStatus.Tag = "14"
        Me.cmbResidentialStatus.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.cmbResidentialStatus, "Select the Type of the recipient")
        '
        'txtFatherName
        '
        Me.txtFatherName.Location = New System.Drawing.Point(181, 250)
        Me.txtFatherName.MaxLength = 75
        Me.txtFatherName.Name = "txtFatherName"
        Me.txtFatherName.Size = New System.Drawing.Size(250, 20)
        Me.txtFatherName.TabIndex = 10
        Me.txtFatherName.Tag = "LETTER"
        Me.txtFatherName.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txtFatherName, "Enter the father name of the Deductee")
        '
        'txtDesigOfEmp
        '
        Me.txtDesigOfEmp.Location = New System.Drawing.Point(588, 250)
        Me.txtDesigOfEmp.MaxLength = 20
        Me.txtDesigOfEmp.Name = "txtDesigOfEmp"
        Me.txtDesigOfEmp.Size = New System.Drawing.Size(253, 20)
        Me.txtDesigOfEmp.TabIndex = 19
        Me.txtDesigOfEmp.Tag = "Mandatory"
        Me.txtDesigOfEmp.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.txtDesigOfEmp, "Enter the Designation of the Deductee")
        '
        'cmbGenderOfDeductee
        '
        Me.cmbGenderOfDeductee.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem4.Text = "Male"
        RadListDataItem4.TextWrap = True
        RadListDataItem5.Text = "Female"
        RadListDataItem5.TextWrap = True
        Me.cmbGenderOfDeductee.Items.Add(RadListDataItem4)
        Me.cmbGenderOfDeductee.Items.Add(RadListDataItem5)
        Me.cmbGenderOfDeductee.Location = New System.Drawing.Point(181, 276)
        Me.cmbGenderOfDeductee.Name = "cmbGenderOfDeductee"
        Me.cmbGenderOfDeductee.Size = New System.Drawing.Size(118, 20)
        Me.cmbGenderOfDeductee.TabIndex = 11
        Me.cmbGenderOfDeductee.Tag = "18"
        Me.cmbGenderOfDeductee.ThemeName = "ValrelixETDS"
        Me.ToolTip1.SetToolTip(Me.cmbGenderOfDeductee, "Select the Gender of the deductee")
        '
        'DTP_DOB
        '
        Me.DTP_DOB.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP_DOB.Location = New System.Drawing.Point(590, 278)
        Me.DTP_DOB.Name = "DTP_DOB"
        Me.DTP_DOB.Size = New System.Drawing.Size(249, 20)
        Me.DTP_DOB.TabIndex = 20
        Me.DTP_DOB.Tag = "17"
        Me.ToolTip1.SetToolTip(Me.DTP_DOB, "Select Date of birth of deductee")
        Me.DTP_DOB.Value = New Date(2009, 8, 13, 0, 0, 0, 0)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel1.Controls.Add(Me.DTP_DOB)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RadLabel10)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RadLabel9)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RadLabel8)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RadLabel7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RadLabel6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RadLabel5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RadLabel4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RadLabel3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label45)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDOBMark)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtFatherName)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label10)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtDesigOfEmp)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmbGenderOfDeductee)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDOB)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmbResidentialStatus)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtDedMobile)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtDedStdCode)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDedStdCodeWithPhoneNo)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDedResidentialStatus)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtDedTelephone)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDedMobile)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelDeducteeType)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panhelp)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label13)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtDetucteeCode)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label9)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label16)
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
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitContainer1.Size = New System.Drawing.Size(858, 574)
        Me.SplitContainer1.SplitterDistance = 373
        Me.SplitContainer1.TabIndex = 128
        '
        'RadLabel10
        '
        Me.RadLabel10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.RadLabel10.Location = New System.Drawing.Point(6, 199)
        Me.RadLabel10.Name = "RadLabel10"
        Me.RadLabel10.Size = New System.Drawing.Size(16, 19)
        Me.RadLabel10.TabIndex = 175
        Me.RadLabel10.Text = "*"
        '
        'RadLabel9
        '
        Me.RadLabel9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.RadLabel9.Location = New System.Drawing.Point(434, 228)
        Me.RadLabel9.Name = "RadLabel9"
        Me.RadLabel9.Size = New System.Drawing.Size(16, 19)
        Me.RadLabel9.TabIndex = 125
        Me.RadLabel9.Text = "*"
        '
        'RadLabel8
        '
        Me.RadLabel8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.RadLabel8.Location = New System.Drawing.Point(432, 95)
        Me.RadLabel8.Name = "RadLabel8"
        Me.RadLabel8.Size = New System.Drawing.Size(16, 19)
        Me.RadLabel8.TabIndex = 174
        Me.RadLabel8.Text = "*"
        '
        'RadLabel7
        '
        Me.RadLabel7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.RadLabel7.Location = New System.Drawing.Point(433, 69)
        Me.RadLabel7.Name = "RadLabel7"
        Me.RadLabel7.Size = New System.Drawing.Size(16, 19)
        Me.RadLabel7.TabIndex = 173
        Me.RadLabel7.Text = "*"
        '
        'RadLabel6
        '
        Me.RadLabel6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.RadLabel6.Location = New System.Drawing.Point(8, 226)
        Me.RadLabel6.Name = "RadLabel6"
        Me.RadLabel6.Size = New System.Drawing.Size(16, 19)
        Me.RadLabel6.TabIndex = 125
        Me.RadLabel6.Text = "*"
        '
        'RadLabel5
        '
        Me.RadLabel5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.RadLabel5.Location = New System.Drawing.Point(7, 174)
        Me.RadLabel5.Name = "RadLabel5"
        Me.RadLabel5.Size = New System.Drawing.Size(16, 19)
        Me.RadLabel5.TabIndex = 172
        Me.RadLabel5.Text = "*"
        '
        'RadLabel4
        '
        Me.RadLabel4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.RadLabel4.Location = New System.Drawing.Point(7, 146)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Size = New System.Drawing.Size(16, 19)
        Me.RadLabel4.TabIndex = 171
        Me.RadLabel4.Text = "*"
        '
        'RadLabel3
        '
        Me.RadLabel3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.RadLabel3.Location = New System.Drawing.Point(5, 112)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(16, 19)
        Me.RadLabel3.TabIndex = 170
        Me.RadLabel3.Text = "*"
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label45.Location = New System.Drawing.Point(6, 94)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(16, 19)
        Me.Label45.TabIndex = 169
        Me.Label45.Text = "*"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(590, 279)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(126, 20)
        Me.TextBox1.TabIndex = 168
        Me.TextBox1.ThemeName = "ValrelixETDS"
        Me.TextBox1.Visible = False
        '
        'lblDOBMark
        '
        Me.lblDOBMark.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDOBMark.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lblDOBMark.Location = New System.Drawing.Point(435, 281)
        Me.lblDOBMark.Name = "lblDOBMark"
        Me.lblDOBMark.Size = New System.Drawing.Size(16, 19)
        Me.lblDOBMark.TabIndex = 167
        Me.lblDOBMark.Text = "*"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label10.Location = New System.Drawing.Point(20, 254)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 18)
        Me.Label10.TabIndex = 165
        Me.Label10.Text = "Father's  name"
        Me.Label10.ThemeName = "ValrelixETDS"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label5.Location = New System.Drawing.Point(447, 254)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 18)
        Me.Label5.TabIndex = 164
        Me.Label5.Text = "Designation"
        Me.Label5.ThemeName = "ValrelixETDS"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label4.Location = New System.Drawing.Point(20, 280)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 18)
        Me.Label4.TabIndex = 163
        Me.Label4.Text = "Gender"
        Me.Label4.ThemeName = "ValrelixETDS"
        '
        'lblDOB
        '
        Me.lblDOB.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblDOB.Location = New System.Drawing.Point(447, 281)
        Me.lblDOB.Name = "lblDOB"
        Me.lblDOB.Size = New System.Drawing.Size(129, 18)
        Me.lblDOB.TabIndex = 162
        Me.lblDOB.Text = "Date of birth of deductee"
        Me.lblDOB.ThemeName = "ValrelixETDS"
        '
        'lblDedStdCodeWithPhoneNo
        '
        Me.lblDedStdCodeWithPhoneNo.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblDedStdCodeWithPhoneNo.Location = New System.Drawing.Point(20, 199)
        Me.lblDedStdCodeWithPhoneNo.Name = "lblDedStdCodeWithPhoneNo"
        Me.lblDedStdCodeWithPhoneNo.Size = New System.Drawing.Size(100, 18)
        Me.lblDedStdCodeWithPhoneNo.TabIndex = 155
        Me.lblDedStdCodeWithPhoneNo.Text = "Telephone Number"
        Me.lblDedStdCodeWithPhoneNo.ThemeName = "ValrelixETDS"
        '
        'lblDedResidentialStatus
        '
        Me.lblDedResidentialStatus.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblDedResidentialStatus.Location = New System.Drawing.Point(445, 199)
        Me.lblDedResidentialStatus.Name = "lblDedResidentialStatus"
        Me.lblDedResidentialStatus.Size = New System.Drawing.Size(89, 18)
        Me.lblDedResidentialStatus.TabIndex = 153
        Me.lblDedResidentialStatus.Text = "ResidentialStatus"
        Me.lblDedResidentialStatus.ThemeName = "ValrelixETDS"
        '
        'lblDedMobile
        '
        Me.lblDedMobile.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblDedMobile.Location = New System.Drawing.Point(22, 226)
        Me.lblDedMobile.Name = "lblDedMobile"
        Me.lblDedMobile.Size = New System.Drawing.Size(40, 18)
        Me.lblDedMobile.TabIndex = 151
        Me.lblDedMobile.Text = "Mobile"
        Me.lblDedMobile.ThemeName = "ValrelixETDS"
        '
        'Panhelp
        '
        Me.Panhelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Panhelp.Location = New System.Drawing.Point(811, 141)
        Me.Panhelp.Name = "Panhelp"
        Me.Panhelp.Size = New System.Drawing.Size(29, 26)
        Me.Panhelp.TabIndex = 14
        Me.Panhelp.Tag = "Check the PAN info"
        Me.Panhelp.Text = "F"
        Me.Panhelp.ThemeName = "ValrelixETDS"
        '
        'RadPageView2
        '
        Me.RadPageView2.Controls.Add(Me.RadPageViewPage1)
        Me.RadPageView2.Controls.Add(Me.RadPageViewPage2)
        Me.RadPageView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPageView2.Location = New System.Drawing.Point(3, 3)
        Me.RadPageView2.Name = "RadPageView2"
        Me.RadPageView2.SelectedPage = Me.RadPageViewPage1
        Me.RadPageView2.Size = New System.Drawing.Size(850, 189)
        Me.RadPageView2.TabIndex = 2
        Me.RadPageView2.Text = "RadPageView2"
        CType(Me.RadPageView2.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripButtons = CType(-1, Telerik.WinControls.UI.StripViewButtons)
        '
        'RadPageViewPage1
        '
        Me.RadPageViewPage1.Controls.Add(Me.LstError)
        Me.RadPageViewPage1.Location = New System.Drawing.Point(10, 37)
        Me.RadPageViewPage1.Name = "RadPageViewPage1"
        Me.RadPageViewPage1.Size = New System.Drawing.Size(829, 141)
        Me.RadPageViewPage1.Text = "Errors"
        '
        'LstError
        '
        Me.LstError.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstError.Location = New System.Drawing.Point(0, 0)
        '
        'LstError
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
        GridViewTextBoxColumn1.Width = 808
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
        Me.LstError.Size = New System.Drawing.Size(829, 141)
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
        'lstWarning
        '
        Me.lstWarning.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.lstWarning.MasterTemplate.AllowAddNewRow = False
        Me.lstWarning.MasterTemplate.AllowCellContextMenu = False
        Me.lstWarning.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.lstWarning.MasterTemplate.AllowDeleteRow = False
        Me.lstWarning.MasterTemplate.AllowDragToGroup = False
        Me.lstWarning.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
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
        GridViewTextBoxColumn6.HeaderText = "Warning Description"
        GridViewTextBoxColumn6.MaxLength = 15
        GridViewTextBoxColumn6.Name = "column1"
        GridViewTextBoxColumn6.ReadOnly = True
        GridViewTextBoxColumn6.Width = 258
        Me.lstWarning.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn5, GridViewTextBoxColumn6})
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
        'RadTitleBar1
        '
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        '
        '
        '
        Me.RadTitleBar1.RootElement.ApplyShapeToControl = True
        Me.RadTitleBar1.RootElement.AutoSize = True
        Me.RadTitleBar1.RootElement.ShouldPaint = True
        Me.RadTitleBar1.RootElement.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Me.RadTitleBar1.Size = New System.Drawing.Size(860, 30)
        Me.RadTitleBar1.TabIndex = 129
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "Deductee master"
        '
        'RadPanel1
        '
        Me.RadPanel1.Controls.Add(Me.SplitContainer1)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(860, 380)
        Me.RadPanel1.TabIndex = 127
        '
        'FrmDeducteeMaster15GH
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(860, 410)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDeducteeMaster15GH"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Deductee master"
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
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Label46.ResumeLayout(False)
        Me.Label46.PerformLayout()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelDeducteeType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmailOfDeductee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbRecipientType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelRecipientType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDeducteeType.ResumeLayout(False)
        Me.PanelDeducteeType.PerformLayout()
        Me.PanelSaveCancel.ResumeLayout(False)
        Me.PanelSaveCancel.PerformLayout()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadLabel1.ResumeLayout(False)
        Me.RadLabel1.PerformLayout()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnValidation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDedStdCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDedTelephone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDedMobile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbResidentialStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFatherName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDesigOfEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbGenderOfDeductee, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.RadLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDOBMark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDOB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDedStdCodeWithPhoneNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDedResidentialStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDedMobile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panhelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPageView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageView2.ResumeLayout(False)
        Me.RadPageViewPage1.ResumeLayout(False)
        CType(Me.LstError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageViewPage2.ResumeLayout(False)
        CType(Me.lstWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panhelp As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadPageViewPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadPageView2 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents RadPageViewPage2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents CM1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbState As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label46 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LabelDeducteeType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbRecipientType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LabelRecipientType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PanelDeducteeType As System.Windows.Forms.Panel
    Friend WithEvents PanelSaveCancel As System.Windows.Forms.Panel
    Friend WithEvents BtnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadButton1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label22 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BtnCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDedStdCodeWithPhoneNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDedResidentialStatus As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private components As System.ComponentModel.IContainer
    Friend WithEvents RdbForm15G As System.Windows.Forms.RadioButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
