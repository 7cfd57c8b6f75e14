Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Partial Class FrmSalaryDetails
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents TxtFld1a As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtFld1b As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld4b As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld4c As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld9I As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld9II As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnOpenSection80C As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnOpenSectionOthers As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnOpenAllowances As Telerik.WinControls.UI.RadButton

    Friend WithEvents PnlAllowances As System.Windows.Forms.Panel
    Friend WithEvents Button6 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelTitle As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label42 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld1c As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label43 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PnlChapVIA80C As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label44 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label45 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BtnOKChapVIA80c As Telerik.WinControls.UI.RadButton

    'The designer layout of this form is not in the repository. It is built here from the layout of FrmSalaryDetailsRevised,
    'which shows the same fields; the controls that form lacks are created and placed after it.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewComboBoxColumn1 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim GridViewComboBoxColumn2 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim GridViewDecimalColumn1 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn2 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn3 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewComboBoxColumn3 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim GridViewTextBoxColumn7 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDecimalColumn4 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn5 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim GridViewDecimalColumn6 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn()
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Me.LblName = New Telerik.WinControls.UI.RadLabel()
        Me.LblName.Name = "LblName"
        Me.Button3 = New Telerik.WinControls.UI.RadButton()
        Me.Button3.Name = "Button3"
        Me.TxtRebate = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtRebate.Name = "TxtRebate"
        Me.txtAftRebate = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAftRebate.Name = "txtAftRebate"
        Me.Label21 = New Telerik.WinControls.UI.RadLabel()
        Me.Label21.Name = "Label21"
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel1.Name = "Panel1"
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.ToolStripButton3 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton4 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.CommandBarButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarButton1.Name = "CommandBarButton1"
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadScrollablePanel1 = New Telerik.WinControls.UI.RadScrollablePanel()
        Me.RadScrollablePanel1.Name = "RadScrollablePanel1"
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld1a = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtFld1b = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld2 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld4b = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld4c = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld6 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld7 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld8 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld9I = New Telerik.WinControls.UI.RadTextBox()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld9II = New Telerik.WinControls.UI.RadTextBox()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld17 = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtFld16 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld15 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.Label14 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld13III = New Telerik.WinControls.UI.RadTextBox()
        Me.Label15 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtEcess = New Telerik.WinControls.UI.RadTextBox()
        Me.Label16 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtSurcharge = New Telerik.WinControls.UI.RadTextBox()
        Me.Label17 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld12 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label18 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld11 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label19 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.PnlAllowances = New System.Windows.Forms.Panel()
        Me.DGVAllowances = New Telerik.WinControls.UI.RadGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelTitle = New Telerik.WinControls.UI.RadLabel()
        Me.Label42 = New Telerik.WinControls.UI.RadLabel()
        Me.Button6 = New Telerik.WinControls.UI.RadButton()
        Me.BtnOpenAllowances = New Telerik.WinControls.UI.RadButton()
        Me.BtnOpenSectionOthers = New Telerik.WinControls.UI.RadButton()
        Me.BtnOpenSection80C = New Telerik.WinControls.UI.RadButton()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.TxtFld1c = New Telerik.WinControls.UI.RadTextBox()
        Me.Label43 = New Telerik.WinControls.UI.RadLabel()
        Me.PnlChapVIA80C = New System.Windows.Forms.Panel()
        Me.DgvChapterVIA80C = New Telerik.WinControls.UI.RadGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label44 = New Telerik.WinControls.UI.RadLabel()
        Me.Label45 = New Telerik.WinControls.UI.RadLabel()
        Me.BtnOKChapVIA80c = New Telerik.WinControls.UI.RadButton()
        Me.PnlChapterVIAOthers = New System.Windows.Forms.Panel()
        Me.DgvChapterVIAOthers = New Telerik.WinControls.UI.RadGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label46 = New Telerik.WinControls.UI.RadLabel()
        Me.Label47 = New Telerik.WinControls.UI.RadLabel()
        Me.Button11 = New Telerik.WinControls.UI.RadButton()
        Me.DateTimePickerDOB = New WinFormsStandIn.DateTimePicker()
        Me.Label40 = New Telerik.WinControls.UI.RadLabel()
        Me.Label48 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbGender = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label49 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtPAN = New Telerik.WinControls.UI.RadTextBox()
        Me.Label50 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtSHEC = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFld16Edit = New Telerik.WinControls.UI.RadTextBox()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.txtName = New Telerik.WinControls.UI.RadTextBox()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld1a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld1b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld4b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld4c, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld9I, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld9II, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld13III, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtEcess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtSurcharge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlAllowances.SuspendLayout()
        CType(Me.DGVAllowances, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.LabelTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnOpenAllowances, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnOpenSectionOthers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnOpenSection80C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld1c, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlChapVIA80C.SuspendLayout()
        CType(Me.DgvChapterVIA80C, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnOKChapVIA80c, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlChapterVIAOthers.SuspendLayout()
        CType(Me.DgvChapterVIAOthers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbGender, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtPAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtSHEC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFld16Edit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(51, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Total Amount of  Salary"
        Me.TxtFld1a.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld1a.Location = New System.Drawing.Point(648, 56)
        Me.TxtFld1a.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld1a.MaxLength = 15
        Me.TxtFld1a.Name = "TxtFld1a"
        Me.TxtFld1a.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld1a.TabIndex = 0
        Me.TxtFld1a.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtFld1b.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld1b.Location = New System.Drawing.Point(648, 83)
        Me.TxtFld1b.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld1b.MaxLength = 15
        Me.TxtFld1b.Name = "TxtFld1b"
        Me.TxtFld1b.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld1b.TabIndex = 1
        Me.TxtFld1b.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(51, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(171, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Value of Perquisite u/s 17(2)"
        Me.TxtFld2.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.TxtFld2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld2.Location = New System.Drawing.Point(648, 137)
        Me.TxtFld2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld2.MaxLength = 15
        Me.TxtFld2.Name = "TxtFld2"
        Me.TxtFld2.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld2.TabIndex = 4
        Me.TxtFld2.TabStop = False
        Me.TxtFld2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(51, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(229, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Allowance to the Extent exempt u/s 10"
        Me.TxtFld4b.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld4b.Location = New System.Drawing.Point(648, 164)
        Me.TxtFld4b.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld4b.MaxLength = 15
        Me.TxtFld4b.Name = "TxtFld4b"
        Me.TxtFld4b.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld4b.TabIndex = 4
        Me.TxtFld4b.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(21, 171)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(182, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "333  Total Deduction u/s 16(ii)"
        Me.TxtFld4c.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld4c.Location = New System.Drawing.Point(648, 193)
        Me.TxtFld4c.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld4c.MaxLength = 15
        Me.TxtFld4c.Name = "TxtFld4c"
        Me.TxtFld4c.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld4c.TabIndex = 5
        Me.TxtFld4c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(21, 199)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(185, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "333  Total Deduction u/s 16(iii)"
        Me.TxtFld6.BackColor = System.Drawing.Color.White
        Me.TxtFld6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld6.Location = New System.Drawing.Point(648, 220)
        Me.TxtFld6.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld6.MaxLength = 15
        Me.TxtFld6.Name = "TxtFld6"
        Me.TxtFld6.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld6.TabIndex = 6
        Me.TxtFld6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(21, 227)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(285, 17)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "334  Income Chargeable under the head salaries"
        Me.TxtFld7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld7.Location = New System.Drawing.Point(648, 248)
        Me.TxtFld7.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld7.MaxLength = 15
        Me.TxtFld7.Name = "TxtFld7"
        Me.TxtFld7.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld7.TabIndex = 7
        Me.TxtFld7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(21, 247)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(461, 30)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "335  Income (Incluing loss from H.P) under any other head other than income" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "       under the " & "head salaries offered for Tds [Sec 192(2B)]"
        Me.TxtFld8.BackColor = System.Drawing.Color.White
        Me.TxtFld8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtFld8.Location = New System.Drawing.Point(648, 277)
        Me.TxtFld8.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld8.MaxLength = 15
        Me.TxtFld8.Name = "TxtFld8"
        Me.TxtFld8.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld8.TabIndex = 8
        Me.TxtFld8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(21, 282)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(147, 17)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "336  Gross Total Income"
        Me.TxtFld9I.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.TxtFld9I.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld9I.Location = New System.Drawing.Point(648, 305)
        Me.TxtFld9I.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld9I.MaxLength = 15
        Me.TxtFld9I.Name = "TxtFld9I"
        Me.TxtFld9I.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld9I.TabIndex = 10
        Me.TxtFld9I.TabStop = False
        Me.TxtFld9I.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(21, 301)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(369, 30)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "337  Amount Deductible under section 80C,80CCC and 80CCD" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "       (Total to be limited t" & "o amount Specified in section 80CE)"
        Me.TxtFld9II.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.TxtFld9II.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld9II.Location = New System.Drawing.Point(648, 334)
        Me.TxtFld9II.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld9II.MaxLength = 15
        Me.TxtFld9II.Name = "TxtFld9II"
        Me.TxtFld9II.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld9II.TabIndex = 11
        Me.TxtFld9II.TabStop = False
        Me.TxtFld9II.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(21, 333)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(394, 30)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "338  Amount Deductible under any other provision of chapter VI-A" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "       (Indicate relevant sectio" & "n and amount deductible)"
        Me.TxtFld17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld17.Location = New System.Drawing.Point(648, 587)
        Me.TxtFld17.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld17.MaxLength = 15
        Me.TxtFld17.Name = "TxtFld17"
        Me.TxtFld17.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld17.TabIndex = 20
        Me.TxtFld17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtFld16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld16.Location = New System.Drawing.Point(648, 559)
        Me.TxtFld16.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld16.MaxLength = 15
        Me.TxtFld16.Name = "TxtFld16"
        Me.TxtFld16.ReadOnly = True
        Me.TxtFld16.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld16.TabIndex = 19
        Me.TxtFld16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(21, 596)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(311, 17)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "347  Shortfall in Tax deduction /Excess tax deduction"
        Me.TxtFld15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld15.Location = New System.Drawing.Point(648, 530)
        Me.TxtFld15.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld15.MaxLength = 15
        Me.TxtFld15.Name = "TxtFld15"
        Me.TxtFld15.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld15.TabIndex = 17
        Me.TxtFld15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(21, 563)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(373, 17)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "346  Total Amount of Tax deducted at source for the whole year"
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(21, 535)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(128, 17)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "345  Net Tax Payable"
        Me.TxtFld13III.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld13III.Location = New System.Drawing.Point(648, 501)
        Me.TxtFld13III.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld13III.MaxLength = 15
        Me.TxtFld13III.Name = "TxtFld13III"
        Me.TxtFld13III.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld13III.TabIndex = 16
        Me.TxtFld13III.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(21, 504)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(513, 17)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "344  Income Tax Relief under section 89 when salary etc is paid in arrears or in a" & "dvance"
        Me.TxtEcess.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEcess.Location = New System.Drawing.Point(648, 474)
        Me.TxtEcess.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtEcess.MaxLength = 15
        Me.TxtEcess.Name = "TxtEcess"
        Me.TxtEcess.Size = New System.Drawing.Size(160, 19)
        Me.TxtEcess.TabIndex = 15
        Me.TxtEcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(21, 475)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(167, 17)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = "343  Education Cess + Shec"
        Me.TxtSurcharge.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSurcharge.Location = New System.Drawing.Point(648, 448)
        Me.TxtSurcharge.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtSurcharge.MaxLength = 15
        Me.TxtSurcharge.Name = "TxtSurcharge"
        Me.TxtSurcharge.Size = New System.Drawing.Size(160, 19)
        Me.TxtSurcharge.TabIndex = 14
        Me.TxtSurcharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(21, 449)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(94, 17)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "342  Surcharge"
        Me.TxtFld12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld12.Location = New System.Drawing.Point(648, 418)
        Me.TxtFld12.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld12.MaxLength = 15
        Me.TxtFld12.Name = "TxtFld12"
        Me.TxtFld12.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld12.TabIndex = 13
        Me.TxtFld12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(21, 423)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(261, 17)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "341  Total Tax(Income tax on total Income )"
        Me.TxtFld11.BackColor = System.Drawing.Color.White
        Me.TxtFld11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld11.Location = New System.Drawing.Point(648, 391)
        Me.TxtFld11.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld11.MaxLength = 15
        Me.TxtFld11.Name = "TxtFld11"
        Me.TxtFld11.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld11.TabIndex = 12
        Me.TxtFld11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(21, 397)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(159, 17)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "340  Total Taxable Income"
        Me.TxtFld10.BackColor = System.Drawing.Color.White
        Me.TxtFld10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtFld10.Location = New System.Drawing.Point(648, 364)
        Me.TxtFld10.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtFld10.MaxLength = 15
        Me.TxtFld10.Name = "TxtFld10"
        Me.TxtFld10.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld10.TabIndex = 11
        Me.TxtFld10.TabStop = False
        Me.TxtFld10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(21, 367)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(287, 17)
        Me.Label20.TabIndex = 20
        Me.Label20.Text = "339  Total amount deductible under chapter VI-A"
        Me.PnlAllowances.BackColor = System.Drawing.Color.White
        Me.PnlAllowances.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlAllowances.Controls.Add(Me.DGVAllowances)
        Me.PnlAllowances.Controls.Add(Me.Panel2)
        Me.PnlAllowances.Controls.Add(Me.Button6)
        Me.PnlAllowances.Location = New System.Drawing.Point(301, 397)
        Me.PnlAllowances.Name = "PnlAllowances"
        Me.PnlAllowances.Size = New System.Drawing.Size(262, 86)
        Me.PnlAllowances.TabIndex = 69
        Me.PnlAllowances.Visible = False
        Me.DGVAllowances.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVAllowances.HideSelection = True
        Me.DGVAllowances.Location = New System.Drawing.Point(6, 25)
        Me.DGVAllowances.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.DGVAllowances.MasterTemplate.AllowCellContextMenu = False
        Me.DGVAllowances.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DGVAllowances.MasterTemplate.AllowColumnReorder = False
        Me.DGVAllowances.MasterTemplate.AllowDragToGroup = False
        Me.DGVAllowances.MasterTemplate.EnableAlternatingRowColor = True
        Me.DGVAllowances.MasterTemplate.EnableGrouping = False
        Me.DGVAllowances.MasterTemplate.EnableSorting = False
        Me.DGVAllowances.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.DGVAllowances.MasterTemplate.ShowFilteringRow = False
        Me.DGVAllowances.Name = "DGVAllowances"
        Me.DGVAllowances.ShowGroupPanel = False
        Me.DGVAllowances.Size = New System.Drawing.Size(249, 24)
        Me.DGVAllowances.TabIndex = 5
        Me.DGVAllowances.Text = "RadGridView1"
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.Panel2.Controls.Add(Me.LabelTitle)
        Me.Panel2.Controls.Add(Me.Label42)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.ForeColor = System.Drawing.Color.Black
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(260, 24)
        Me.Panel2.TabIndex = 3
        Me.LabelTitle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTitle.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitle.ForeColor = System.Drawing.Color.White
        Me.LabelTitle.Location = New System.Drawing.Point(3, 2)
        Me.LabelTitle.Name = "LabelTitle"
        Me.LabelTitle.Size = New System.Drawing.Size(169, 20)
        Me.LabelTitle.TabIndex = 1
        Me.LabelTitle.Text = "EmployeeAllowances"
        Me.LabelTitle.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label42.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label42.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Label42.Location = New System.Drawing.Point(244, 2)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(13, 18)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "X"
        Me.Label42.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Location = New System.Drawing.Point(165, 53)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(89, 25)
        Me.Button6.TabIndex = 1
        Me.Button6.Text = "Save"
        Me.BtnOpenAllowances.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnOpenAllowances.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnOpenAllowances.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOpenAllowances.ForeColor = System.Drawing.Color.Black
        Me.BtnOpenAllowances.Location = New System.Drawing.Point(542, 139)
        Me.BtnOpenAllowances.MinimumSize = New System.Drawing.Size(78, 22)
        Me.BtnOpenAllowances.Name = "BtnOpenAllowances"
        Me.BtnOpenAllowances.RootElement.MinSize = New System.Drawing.Size(78, 22)
        Me.BtnOpenAllowances.Size = New System.Drawing.Size(99, 24)
        Me.BtnOpenAllowances.TabIndex = 3
        Me.BtnOpenAllowances.Text = "Add Details"
        Me.BtnOpenSectionOthers.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnOpenSectionOthers.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnOpenSectionOthers.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOpenSectionOthers.ForeColor = System.Drawing.Color.Black
        Me.BtnOpenSectionOthers.Location = New System.Drawing.Point(542, 338)
        Me.BtnOpenSectionOthers.MinimumSize = New System.Drawing.Size(78, 22)
        Me.BtnOpenSectionOthers.Name = "BtnOpenSectionOthers"
        Me.BtnOpenSectionOthers.RootElement.MinSize = New System.Drawing.Size(78, 22)
        Me.BtnOpenSectionOthers.Size = New System.Drawing.Size(99, 25)
        Me.BtnOpenSectionOthers.TabIndex = 10
        Me.BtnOpenSectionOthers.Text = "Add Details"
        Me.BtnOpenSection80C.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnOpenSection80C.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnOpenSection80C.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOpenSection80C.ForeColor = System.Drawing.Color.Black
        Me.BtnOpenSection80C.Location = New System.Drawing.Point(542, 305)
        Me.BtnOpenSection80C.MinimumSize = New System.Drawing.Size(78, 22)
        Me.BtnOpenSection80C.Name = "BtnOpenSection80C"
        Me.BtnOpenSection80C.RootElement.MinSize = New System.Drawing.Size(78, 22)
        Me.BtnOpenSection80C.Size = New System.Drawing.Size(99, 25)
        Me.BtnOpenSection80C.TabIndex = 9
        Me.BtnOpenSection80C.Text = "Add Details"
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(714, 623)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(94, 26)
        Me.Button2.TabIndex = 22
        Me.Button2.Text = "Close"
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(614, 623)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(94, 26)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "Update"
        Me.TxtFld1c.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld1c.Location = New System.Drawing.Point(648, 111)
        Me.TxtFld1c.MaxLength = 15
        Me.TxtFld1c.Name = "TxtFld1c"
        Me.TxtFld1c.Size = New System.Drawing.Size(160, 19)
        Me.TxtFld1c.TabIndex = 2
        Me.TxtFld1c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(51, 71)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(251, 17)
        Me.Label43.TabIndex = 71
        Me.Label43.Text = "Profits in lieu of salary under section 17(3)"
        Me.PnlChapVIA80C.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PnlChapVIA80C.BackColor = System.Drawing.Color.White
        Me.PnlChapVIA80C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlChapVIA80C.Controls.Add(Me.DgvChapterVIA80C)
        Me.PnlChapVIA80C.Controls.Add(Me.Panel4)
        Me.PnlChapVIA80C.Controls.Add(Me.BtnOKChapVIA80c)
        Me.PnlChapVIA80C.Location = New System.Drawing.Point(-572, 771)
        Me.PnlChapVIA80C.Name = "PnlChapVIA80C"
        Me.PnlChapVIA80C.Size = New System.Drawing.Size(264, 160)
        Me.PnlChapVIA80C.TabIndex = 73
        Me.PnlChapVIA80C.Visible = False
        Me.DgvChapterVIA80C.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvChapterVIA80C.HideSelection = True
        Me.DgvChapterVIA80C.Location = New System.Drawing.Point(6, 25)
        Me.DgvChapterVIA80C.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.DgvChapterVIA80C.MasterTemplate.AllowCellContextMenu = False
        Me.DgvChapterVIA80C.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DgvChapterVIA80C.MasterTemplate.AllowColumnReorder = False
        Me.DgvChapterVIA80C.MasterTemplate.AllowDragToGroup = False
        GridViewTextBoxColumn1.HeaderText = "Orgid"
        GridViewTextBoxColumn1.IsVisible = False
        GridViewTextBoxColumn1.Name = "ColumnOrgid80C"
        GridViewTextBoxColumn2.HeaderText = "SalaryID"
        GridViewTextBoxColumn2.IsVisible = False
        GridViewTextBoxColumn2.Name = "ColumnSalaryID80C"
        GridViewTextBoxColumn3.HeaderText = "RowID"
        GridViewTextBoxColumn3.IsVisible = False
        GridViewTextBoxColumn3.Name = "ColumnRowID80C"
        GridViewComboBoxColumn1.HeaderText = "Section"
        GridViewComboBoxColumn1.Name = "ColumnSection80C"
        GridViewComboBoxColumn1.Width = 100
        GridViewComboBoxColumn2.HeaderText = "Description"
        GridViewComboBoxColumn2.Name = "ColumnDescription80C"
        GridViewComboBoxColumn2.Width = 150
        GridViewDecimalColumn1.HeaderText = "Gross Amount"
        GridViewDecimalColumn1.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        GridViewDecimalColumn1.Name = "ColumnGrossAmt80C"
        GridViewDecimalColumn1.ShowUpDownButtons = False
        GridViewDecimalColumn1.Width = 120
        GridViewDecimalColumn2.HeaderText = "Qualifying Amount"
        GridViewDecimalColumn2.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        GridViewDecimalColumn2.Name = "ColumnQualifyingAmt80C"
        GridViewDecimalColumn2.ShowUpDownButtons = False
        GridViewDecimalColumn2.Width = 120
        GridViewDecimalColumn3.HeaderText = "Deductible Amount"
        GridViewDecimalColumn3.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        GridViewDecimalColumn3.Name = "ColumnDeductibleAmt80C"
        GridViewDecimalColumn3.ShowUpDownButtons = False
        GridViewDecimalColumn3.Width = 120
        Me.DgvChapterVIA80C.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewTextBoxColumn2, GridViewTextBoxColumn3, GridViewComboBoxColumn1, GridViewComboBoxColumn2, GridViewDecimalColumn1, GridViewDecimalColumn2, GridViewDecimalColumn3})
        Me.DgvChapterVIA80C.MasterTemplate.EnableAlternatingRowColor = True
        Me.DgvChapterVIA80C.MasterTemplate.EnableGrouping = False
        Me.DgvChapterVIA80C.MasterTemplate.EnableSorting = False
        Me.DgvChapterVIA80C.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.DgvChapterVIA80C.MasterTemplate.ShowFilteringRow = False
        Me.DgvChapterVIA80C.Name = "DgvChapterVIA80C"
        Me.DgvChapterVIA80C.ShowGroupPanel = False
        Me.DgvChapterVIA80C.Size = New System.Drawing.Size(250, 93)
        Me.DgvChapterVIA80C.TabIndex = 7
        Me.DgvChapterVIA80C.Text = "RadGridView1"
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.Panel4.Controls.Add(Me.Label44)
        Me.Panel4.Controls.Add(Me.Label45)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.ForeColor = System.Drawing.Color.Black
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(262, 24)
        Me.Panel4.TabIndex = 3
        Me.Label44.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(3, 2)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(166, 20)
        Me.Label44.TabIndex = 1
        Me.Label44.Text = "ChapterVIA U/S 80C"
        Me.Label44.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label45.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Label45.Location = New System.Drawing.Point(246, 2)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(13, 18)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "X"
        Me.Label45.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.BtnOKChapVIA80c.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOKChapVIA80c.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnOKChapVIA80c.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnOKChapVIA80c.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOKChapVIA80c.ForeColor = System.Drawing.Color.Black
        Me.BtnOKChapVIA80c.Location = New System.Drawing.Point(165, 125)
        Me.BtnOKChapVIA80c.Name = "BtnOKChapVIA80c"
        Me.BtnOKChapVIA80c.Size = New System.Drawing.Size(89, 25)
        Me.BtnOKChapVIA80c.TabIndex = 1
        Me.BtnOKChapVIA80c.Text = "Save"
        Me.PnlChapterVIAOthers.BackColor = System.Drawing.Color.White
        Me.PnlChapterVIAOthers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlChapterVIAOthers.Controls.Add(Me.DgvChapterVIAOthers)
        Me.PnlChapterVIAOthers.Controls.Add(Me.Panel6)
        Me.PnlChapterVIAOthers.Controls.Add(Me.Button11)
        Me.PnlChapterVIAOthers.Location = New System.Drawing.Point(382, 167)
        Me.PnlChapterVIAOthers.Name = "PnlChapterVIAOthers"
        Me.PnlChapterVIAOthers.Size = New System.Drawing.Size(257, 158)
        Me.PnlChapterVIAOthers.TabIndex = 70
        Me.PnlChapterVIAOthers.Visible = False
        Me.DgvChapterVIAOthers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvChapterVIAOthers.HideSelection = True
        Me.DgvChapterVIAOthers.Location = New System.Drawing.Point(6, 25)
        Me.DgvChapterVIAOthers.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.DgvChapterVIAOthers.MasterTemplate.AllowCellContextMenu = False
        Me.DgvChapterVIAOthers.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DgvChapterVIAOthers.MasterTemplate.AllowColumnReorder = False
        Me.DgvChapterVIAOthers.MasterTemplate.AllowDragToGroup = False
        GridViewTextBoxColumn4.HeaderText = "OrgID"
        GridViewTextBoxColumn4.IsVisible = False
        GridViewTextBoxColumn4.Name = "ColumnOrgidOther"
        GridViewTextBoxColumn5.HeaderText = "SalaryID"
        GridViewTextBoxColumn5.IsVisible = False
        GridViewTextBoxColumn5.Name = "ColumnSalaryIDOther"
        GridViewTextBoxColumn6.HeaderText = "RowID"
        GridViewTextBoxColumn6.IsVisible = False
        GridViewTextBoxColumn6.Name = "ColumnRowidOther"
        GridViewComboBoxColumn3.HeaderText = "Description"
        GridViewComboBoxColumn3.Name = "ColumnDescriptionOther"
        GridViewComboBoxColumn3.Width = 150
        GridViewTextBoxColumn7.HeaderText = "Section"
        GridViewTextBoxColumn7.IsVisible = False
        GridViewTextBoxColumn7.Name = "ColumnSectionOther"
        GridViewDecimalColumn4.HeaderText = "Gross Amount"
        GridViewDecimalColumn4.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        GridViewDecimalColumn4.Name = "ColumnGrossAmtOther"
        GridViewDecimalColumn4.ShowUpDownButtons = False
        GridViewDecimalColumn4.Width = 150
        GridViewDecimalColumn5.HeaderText = "Qualifying Amount"
        GridViewDecimalColumn5.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        GridViewDecimalColumn5.Name = "ColumnQualifyingAmtOther"
        GridViewDecimalColumn5.ShowUpDownButtons = False
        GridViewDecimalColumn5.Width = 150
        GridViewDecimalColumn6.HeaderText = "Deductible Amount"
        GridViewDecimalColumn6.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        GridViewDecimalColumn6.Name = "ColumnDeductibleAmtOther"
        GridViewDecimalColumn6.ShowUpDownButtons = False
        GridViewDecimalColumn6.Width = 150
        Me.DgvChapterVIAOthers.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn4, GridViewTextBoxColumn5, GridViewTextBoxColumn6, GridViewComboBoxColumn3, GridViewTextBoxColumn7, GridViewDecimalColumn4, GridViewDecimalColumn5, GridViewDecimalColumn6})
        Me.DgvChapterVIAOthers.MasterTemplate.EnableAlternatingRowColor = True
        Me.DgvChapterVIAOthers.MasterTemplate.EnableGrouping = False
        Me.DgvChapterVIAOthers.MasterTemplate.EnableSorting = False
        Me.DgvChapterVIAOthers.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.DgvChapterVIAOthers.MasterTemplate.ShowFilteringRow = False
        Me.DgvChapterVIAOthers.Name = "DgvChapterVIAOthers"
        Me.DgvChapterVIAOthers.ShowGroupPanel = False
        Me.DgvChapterVIAOthers.Size = New System.Drawing.Size(243, 95)
        Me.DgvChapterVIAOthers.TabIndex = 6
        Me.DgvChapterVIAOthers.Text = "RadGridView1"
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.Panel6.Controls.Add(Me.Label46)
        Me.Panel6.Controls.Add(Me.Label47)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.ForeColor = System.Drawing.Color.Black
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(255, 24)
        Me.Panel6.TabIndex = 3
        Me.Label46.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.White
        Me.Label46.Location = New System.Drawing.Point(3, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(153, 20)
        Me.Label46.TabIndex = 1
        Me.Label46.Text = "ChapterVIA Others"
        Me.Label46.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label47.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label47.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Label47.Location = New System.Drawing.Point(239, 3)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(13, 18)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "X"
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button11.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.ForeColor = System.Drawing.Color.Black
        Me.Button11.Location = New System.Drawing.Point(159, 126)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(89, 25)
        Me.Button11.TabIndex = 1
        Me.Button11.Text = "Save"
        Me.DateTimePickerDOB.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerDOB.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerDOB.Location = New System.Drawing.Point(577, 51)
        Me.DateTimePickerDOB.Name = "DateTimePickerDOB"
        Me.DateTimePickerDOB.Size = New System.Drawing.Size(46, 21)
        Me.DateTimePickerDOB.TabIndex = 76
        Me.DateTimePickerDOB.Visible = False
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(514, 56)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(40, 17)
        Me.Label40.TabIndex = 74
        Me.Label40.Text = "D.O.B"
        Me.Label40.Visible = False
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(514, 79)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(48, 17)
        Me.Label48.TabIndex = 74
        Me.Label48.Text = "Gender"
        Me.Label48.Visible = False
        Me.CmbGender.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CmbGender.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        RadListDataItem1.Text = "Male"
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "Female"
        RadListDataItem2.TextWrap = True
        Me.CmbGender.Items.Add(RadListDataItem1)
        Me.CmbGender.Items.Add(RadListDataItem2)
        Me.CmbGender.Location = New System.Drawing.Point(577, 77)
        Me.CmbGender.Name = "CmbGender"
        Me.CmbGender.Size = New System.Drawing.Size(46, 19)
        Me.CmbGender.TabIndex = 77
        Me.CmbGender.Visible = False
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(514, 111)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(29, 17)
        Me.Label49.TabIndex = 74
        Me.Label49.Text = "PAN"
        Me.Label49.Visible = False
        Me.TxtPAN.Enabled = False
        Me.TxtPAN.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPAN.Location = New System.Drawing.Point(577, 105)
        Me.TxtPAN.Name = "TxtPAN"
        Me.TxtPAN.Size = New System.Drawing.Size(37, 19)
        Me.TxtPAN.TabIndex = 75
        Me.TxtPAN.Visible = False
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(33, 631)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(67, 17)
        Me.Label50.TabIndex = 28
        Me.Label50.Text = "343  SHEC"
        Me.Label50.Visible = False
        Me.TxtSHEC.Enabled = False
        Me.TxtSHEC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSHEC.Location = New System.Drawing.Point(111, 625)
        Me.TxtSHEC.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TxtSHEC.MaxLength = 15
        Me.TxtSHEC.Name = "TxtSHEC"
        Me.TxtSHEC.Size = New System.Drawing.Size(160, 19)
        Me.TxtSHEC.TabIndex = 55
        Me.TxtSHEC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtSHEC.Visible = False
        Me.txtFld16Edit.Location = New System.Drawing.Point(498, 558)
        Me.txtFld16Edit.MaxLength = 15
        Me.txtFld16Edit.Name = "txtFld16Edit"
        Me.txtFld16Edit.Size = New System.Drawing.Size(144, 20)
        Me.txtFld16Edit.TabIndex = 18
        Me.GroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.HeaderText = "332"
        Me.GroupBox1.Location = New System.Drawing.Point(17, 45)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(489, 117)
        Me.GroupBox1.TabIndex = 80
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "332"
        Me.txtName.Enabled = False
        Me.txtName.Location = New System.Drawing.Point(99, 7)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(443, 20)
        Me.txtName.TabIndex = 108
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(51, 22)
        Me.ToolStripButton1.Text = "Save"
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(53, 22)
        Me.ToolStripButton2.Text = "Close"
        Me.Label11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Maroon
        Me.Label11.Location = New System.Drawing.Point(22, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 22)
        Me.Label11.TabIndex = 122
        Me.Label11.Text = "Name"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(812, 658)
        Me.Controls.Add(Me.PnlChapVIA80C)
        Me.Controls.Add(Me.PnlChapterVIAOthers)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.TxtSurcharge)
        Me.Controls.Add(Me.TxtFld1a)
        Me.Controls.Add(Me.TxtFld1b)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TxtFld1c)
        Me.Controls.Add(Me.BtnOpenAllowances)
        Me.Controls.Add(Me.Label50)
        Me.Controls.Add(Me.TxtFld2)
        Me.Controls.Add(Me.PnlAllowances)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.BtnOpenSectionOthers)
        Me.Controls.Add(Me.TxtFld4b)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtFld16Edit)
        Me.Controls.Add(Me.TxtFld4c)
        Me.Controls.Add(Me.BtnOpenSection80C)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TxtFld6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TxtFld7)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TxtFld15)
        Me.Controls.Add(Me.TxtFld17)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TxtFld16)
        Me.Controls.Add(Me.TxtFld8)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TxtFld11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TxtFld10)
        Me.Controls.Add(Me.TxtFld9I)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.TxtFld9II)
        Me.Controls.Add(Me.TxtFld12)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.Label49)
        Me.Controls.Add(Me.Label48)
        Me.Controls.Add(Me.TxtPAN)
        Me.Controls.Add(Me.CmbGender)
        Me.Controls.Add(Me.DateTimePickerDOB)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.TxtEcess)
        Me.Controls.Add(Me.TxtSHEC)
        Me.Controls.Add(Me.TxtFld13III)
        Me.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSalaryDetails"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Employee Salary Details"
        Me.PnlAllowances.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PnlChapVIA80C.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.PnlChapterVIAOthers.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.Controls.Add(Me.LblName)
        Me.LblName.Text = "Name"
        Me.LblName.SetBounds(10, 941, 160, 22)
        Me.Controls.Add(Me.Button3)
        Me.Button3.Text = "..."
        Me.Button3.SetBounds(548, 7, 30, 20)
        Me.Controls.Add(Me.TxtRebate)
        Me.TxtRebate.SetBounds(380, 941, 160, 22)
        Me.Controls.Add(Me.txtAftRebate)
        Me.txtAftRebate.SetBounds(565, 941, 160, 22)
        Me.Controls.Add(Me.Label21)
        Me.Label21.Text = "Label 21"
        Me.Label21.SetBounds(10, 969, 160, 22)
        Me.Controls.Add(Me.Panel1)
        Me.Panel1.SetBounds(10, 997, 740, 120)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton3)
        Me.ToolStripButton3.Text = "Save"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton4)
        Me.ToolStripButton4.Text = "Close"
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarButton1)
        Me.CommandBarButton1.Text = "Attach Files"
        Me.Controls.Add(Me.RadTitleBar1)
        Me.RadTitleBar1.SetBounds(10, 1125, 160, 22)
        Me.Controls.Add(Me.RadPanel1)
        Me.RadPanel1.SetBounds(10, 1153, 740, 120)
        Me.Controls.Add(Me.RadScrollablePanel1)
        Me.RadScrollablePanel1.SetBounds(10, 1281, 740, 120)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton1)
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld1a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld1b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld4b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld4c, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld9I, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld9II, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld13III, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtEcess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtSurcharge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVAllowances, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnOpenAllowances, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnOpenSectionOthers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnOpenSection80C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld1c, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvChapterVIA80C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnOKChapVIA80c, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvChapterVIAOthers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbGender, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtPAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtSHEC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFld16Edit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
