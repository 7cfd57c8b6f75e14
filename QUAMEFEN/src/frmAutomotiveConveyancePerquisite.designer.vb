Partial Class frmAutomotiveConveyancePerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.AutomotiveConveyancePerquisiteContainer = New System.Windows.Forms.SplitContainer()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTotalEmployerExpenditure = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExpenditureEmployer12 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtExpenditureEmployer11 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtExpenditureEmployer10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtExpenditureEmployer9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtExpenditureEmployer8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txttotalPerquisite = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExpenditureEmployer7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPerquisite12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExpenditureEmployer6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPerquisite11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExpenditureEmployer5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPerquisite10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExpenditureEmployer4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPerquisite1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExpenditureEmployer3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPerquisite9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExpenditureEmployer2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPerquisite5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExpenditureEmployer1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPerquisite8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPerquisite4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPerquisite7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPerquisite3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPerquisite6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPerquisite2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txttotalAmoRec = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotalExpenditure = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOfficialExpenditure12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOfficialExpenditure11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOfficialExpenditure10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOfficialExpenditure9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOfficialExpenditure8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOfficialExpenditure7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOfficialExpenditure6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOfficialExpenditure5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOfficialExpenditure4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOfficialExpenditure3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOfficialExpenditure2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOfficialExpenditure1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioAnnually = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioMonthly = New System.Windows.Forms.RadioButton()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.Panel1.SuspendLayout()
        CType(Me.AutomotiveConveyancePerquisiteContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AutomotiveConveyancePerquisiteContainer.Panel1.SuspendLayout()
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.SuspendLayout()
        Me.AutomotiveConveyancePerquisiteContainer.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.txtTotalEmployerExpenditure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpenditureEmployer12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpenditureEmployer11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpenditureEmployer10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpenditureEmployer9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpenditureEmployer8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txttotalPerquisite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpenditureEmployer7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisite12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpenditureEmployer6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisite11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpenditureEmployer5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisite10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpenditureEmployer4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisite1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpenditureEmployer3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisite9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpenditureEmployer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisite5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpenditureEmployer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisite8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisite4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisite7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisite3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisite6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisite2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txttotalAmoRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalExpenditure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOfficialExpenditure12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOfficialExpenditure11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOfficialExpenditure10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOfficialExpenditure9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOfficialExpenditure8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOfficialExpenditure7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOfficialExpenditure6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOfficialExpenditure5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOfficialExpenditure4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOfficialExpenditure3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOfficialExpenditure2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOfficialExpenditure1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.AutomotiveConveyancePerquisiteContainer)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cancelButton)
        Me.Panel1.Controls.Add(Me.resetButton)
        Me.Panel1.Controls.Add(Me.save_grid_changes_and_exit)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(745, 530)
        Me.Panel1.TabIndex = 0
        '
        'AutomotiveConveyancePerquisiteContainer
        '
        Me.AutomotiveConveyancePerquisiteContainer.Dock = System.Windows.Forms.DockStyle.Top
        Me.AutomotiveConveyancePerquisiteContainer.Location = New System.Drawing.Point(0, 28)
        Me.AutomotiveConveyancePerquisiteContainer.Name = "AutomotiveConveyancePerquisiteContainer"
        Me.AutomotiveConveyancePerquisiteContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'AutomotiveConveyancePerquisiteContainer.Panel1
        '
        Me.AutomotiveConveyancePerquisiteContainer.Panel1.AutoScroll = True
        Me.AutomotiveConveyancePerquisiteContainer.Panel1.BackColor = System.Drawing.Color.White
        Me.AutomotiveConveyancePerquisiteContainer.Panel1.Controls.Add(Me.Panel4)
        '
        'AutomotiveConveyancePerquisiteContainer.Panel2
        '
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.AutoScroll = True
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Panel3)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtTotalEmployerExpenditure)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtExpenditureEmployer12)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label7)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtExpenditureEmployer11)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label6)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtExpenditureEmployer10)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label5)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtExpenditureEmployer9)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label19)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtExpenditureEmployer8)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txttotalPerquisite)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtExpenditureEmployer7)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtPerquisite12)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtExpenditureEmployer6)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtPerquisite11)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtExpenditureEmployer5)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtPerquisite10)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtExpenditureEmployer4)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtPerquisite1)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtExpenditureEmployer3)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtPerquisite9)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtExpenditureEmployer2)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtPerquisite5)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtExpenditureEmployer1)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtPerquisite8)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtPerquisite4)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtPerquisite7)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtPerquisite3)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtPerquisite6)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtPerquisite2)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txttotalAmoRec)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtAmoRec12)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtAmoRec11)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtAmoRec10)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtAmoRec1)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtAmoRec9)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtAmoRec5)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtAmoRec8)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtAmoRec4)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtAmoRec7)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtAmoRec3)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtAmoRec6)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtAmoRec2)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtTotalExpenditure)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtOfficialExpenditure12)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtOfficialExpenditure11)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtOfficialExpenditure10)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtOfficialExpenditure9)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtOfficialExpenditure8)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtOfficialExpenditure7)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtOfficialExpenditure6)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtOfficialExpenditure5)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtOfficialExpenditure4)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtOfficialExpenditure3)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtOfficialExpenditure2)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.txtOfficialExpenditure1)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label21)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label22)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label23)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label24)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label25)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label26)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label27)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label28)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label29)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label30)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label31)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label32)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label33)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.Controls.Add(Me.Label37)
        Me.AutomotiveConveyancePerquisiteContainer.Size = New System.Drawing.Size(745, 460)
        Me.AutomotiveConveyancePerquisiteContainer.SplitterDistance = 88
        Me.AutomotiveConveyancePerquisiteContainer.SplitterWidth = 2
        Me.AutomotiveConveyancePerquisiteContainer.TabIndex = 22
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(741, 85)
        Me.Panel4.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(374, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Value of perquisite will be Nil, following conditions should be satisfied"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 51)
        Me.Label4.MaximumSize = New System.Drawing.Size(726, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(700, 26)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "2) The employer gives a certificate to the effect that the expenditure was incurr" & _
    "ed wholly and exclusively for the performance of official duties."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 22)
        Me.Label3.MaximumSize = New System.Drawing.Size(746, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(729, 26)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "1) The employer has maintained complete details of journey undertaken for officia" & _
    "l purpose which may include date of journey, destination, mileage, and the amoun" & _
    "t of expenditure incurred thereon."
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Location = New System.Drawing.Point(3, 382)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(725, 24)
        Me.Panel3.TabIndex = 270
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(327, 13)
        Me.Label8.TabIndex = 269
        Me.Label8.Text = "Note: Default value of ""Expenditure for official purpose"" is 900"
        '
        'txtTotalEmployerExpenditure
        '
        Me.txtTotalEmployerExpenditure.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotalEmployerExpenditure.Enabled = False
        Me.txtTotalEmployerExpenditure.Location = New System.Drawing.Point(123, 355)
        Me.txtTotalEmployerExpenditure.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotalEmployerExpenditure.MaxLength = 15
        Me.txtTotalEmployerExpenditure.Name = "txtTotalEmployerExpenditure"
        Me.txtTotalEmployerExpenditure.Size = New System.Drawing.Size(107, 20)
        Me.txtTotalEmployerExpenditure.TabIndex = 51
        Me.txtTotalEmployerExpenditure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalEmployerExpenditure.ThemeName = "ValrelixETDS"
        '
        'txtExpenditureEmployer12
        '
        Me.txtExpenditureEmployer12.BackColor = System.Drawing.Color.White
        Me.txtExpenditureEmployer12.Location = New System.Drawing.Point(123, 330)
        Me.txtExpenditureEmployer12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpenditureEmployer12.MaxLength = 15
        Me.txtExpenditureEmployer12.Name = "txtExpenditureEmployer12"
        Me.txtExpenditureEmployer12.Size = New System.Drawing.Size(107, 20)
        Me.txtExpenditureEmployer12.TabIndex = 47
        Me.txtExpenditureEmployer12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpenditureEmployer12.ThemeName = "ValrelixETDS"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(597, 2)
        Me.Label7.MaximumSize = New System.Drawing.Size(100, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 30)
        Me.Label7.TabIndex = 266
        Me.Label7.Text = "Value of perquisite"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtExpenditureEmployer11
        '
        Me.txtExpenditureEmployer11.BackColor = System.Drawing.Color.White
        Me.txtExpenditureEmployer11.Location = New System.Drawing.Point(123, 305)
        Me.txtExpenditureEmployer11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpenditureEmployer11.MaxLength = 15
        Me.txtExpenditureEmployer11.Name = "txtExpenditureEmployer11"
        Me.txtExpenditureEmployer11.Size = New System.Drawing.Size(107, 20)
        Me.txtExpenditureEmployer11.TabIndex = 43
        Me.txtExpenditureEmployer11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpenditureEmployer11.ThemeName = "ValrelixETDS"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(428, 2)
        Me.Label6.MaximumSize = New System.Drawing.Size(100, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 45)
        Me.Label6.TabIndex = 265
        Me.Label6.Text = "Amount recovered from employee"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtExpenditureEmployer10
        '
        Me.txtExpenditureEmployer10.BackColor = System.Drawing.Color.White
        Me.txtExpenditureEmployer10.Location = New System.Drawing.Point(123, 280)
        Me.txtExpenditureEmployer10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpenditureEmployer10.MaxLength = 15
        Me.txtExpenditureEmployer10.Name = "txtExpenditureEmployer10"
        Me.txtExpenditureEmployer10.Size = New System.Drawing.Size(107, 20)
        Me.txtExpenditureEmployer10.TabIndex = 39
        Me.txtExpenditureEmployer10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpenditureEmployer10.ThemeName = "ValrelixETDS"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(276, 2)
        Me.Label5.MaximumSize = New System.Drawing.Size(100, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 30)
        Me.Label5.TabIndex = 264
        Me.Label5.Text = "Expenditure for official purpose"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtExpenditureEmployer9
        '
        Me.txtExpenditureEmployer9.BackColor = System.Drawing.Color.White
        Me.txtExpenditureEmployer9.Location = New System.Drawing.Point(123, 255)
        Me.txtExpenditureEmployer9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpenditureEmployer9.MaxLength = 15
        Me.txtExpenditureEmployer9.Name = "txtExpenditureEmployer9"
        Me.txtExpenditureEmployer9.Size = New System.Drawing.Size(107, 20)
        Me.txtExpenditureEmployer9.TabIndex = 35
        Me.txtExpenditureEmployer9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpenditureEmployer9.ThemeName = "ValrelixETDS"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(141, 2)
        Me.Label19.MaximumSize = New System.Drawing.Size(100, 100)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(75, 45)
        Me.Label19.TabIndex = 263
        Me.Label19.Text = "Expenditure incurred by employer"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtExpenditureEmployer8
        '
        Me.txtExpenditureEmployer8.BackColor = System.Drawing.Color.White
        Me.txtExpenditureEmployer8.Location = New System.Drawing.Point(123, 230)
        Me.txtExpenditureEmployer8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpenditureEmployer8.MaxLength = 15
        Me.txtExpenditureEmployer8.Name = "txtExpenditureEmployer8"
        Me.txtExpenditureEmployer8.Size = New System.Drawing.Size(107, 20)
        Me.txtExpenditureEmployer8.TabIndex = 31
        Me.txtExpenditureEmployer8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpenditureEmployer8.ThemeName = "ValrelixETDS"
        '
        'txttotalPerquisite
        '
        Me.txttotalPerquisite.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txttotalPerquisite.Enabled = False
        Me.txttotalPerquisite.Location = New System.Drawing.Point(578, 355)
        Me.txttotalPerquisite.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txttotalPerquisite.MaxLength = 15
        Me.txttotalPerquisite.Name = "txttotalPerquisite"
        Me.txttotalPerquisite.Size = New System.Drawing.Size(102, 20)
        Me.txttotalPerquisite.TabIndex = 54
        Me.txttotalPerquisite.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txttotalPerquisite.ThemeName = "ValrelixETDS"
        '
        'txtExpenditureEmployer7
        '
        Me.txtExpenditureEmployer7.BackColor = System.Drawing.Color.White
        Me.txtExpenditureEmployer7.Location = New System.Drawing.Point(123, 205)
        Me.txtExpenditureEmployer7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpenditureEmployer7.MaxLength = 15
        Me.txtExpenditureEmployer7.Name = "txtExpenditureEmployer7"
        Me.txtExpenditureEmployer7.Size = New System.Drawing.Size(107, 20)
        Me.txtExpenditureEmployer7.TabIndex = 27
        Me.txtExpenditureEmployer7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpenditureEmployer7.ThemeName = "ValrelixETDS"
        '
        'txtPerquisite12
        '
        Me.txtPerquisite12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisite12.Enabled = False
        Me.txtPerquisite12.Location = New System.Drawing.Point(578, 330)
        Me.txtPerquisite12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisite12.MaxLength = 15
        Me.txtPerquisite12.Name = "txtPerquisite12"
        Me.txtPerquisite12.Size = New System.Drawing.Size(102, 20)
        Me.txtPerquisite12.TabIndex = 50
        Me.txtPerquisite12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisite12.ThemeName = "ValrelixETDS"
        '
        'txtExpenditureEmployer6
        '
        Me.txtExpenditureEmployer6.BackColor = System.Drawing.Color.White
        Me.txtExpenditureEmployer6.Location = New System.Drawing.Point(123, 178)
        Me.txtExpenditureEmployer6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpenditureEmployer6.MaxLength = 15
        Me.txtExpenditureEmployer6.Name = "txtExpenditureEmployer6"
        Me.txtExpenditureEmployer6.Size = New System.Drawing.Size(107, 20)
        Me.txtExpenditureEmployer6.TabIndex = 23
        Me.txtExpenditureEmployer6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpenditureEmployer6.ThemeName = "ValrelixETDS"
        '
        'txtPerquisite11
        '
        Me.txtPerquisite11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisite11.Enabled = False
        Me.txtPerquisite11.Location = New System.Drawing.Point(578, 305)
        Me.txtPerquisite11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisite11.MaxLength = 15
        Me.txtPerquisite11.Name = "txtPerquisite11"
        Me.txtPerquisite11.Size = New System.Drawing.Size(102, 20)
        Me.txtPerquisite11.TabIndex = 46
        Me.txtPerquisite11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisite11.ThemeName = "ValrelixETDS"
        '
        'txtExpenditureEmployer5
        '
        Me.txtExpenditureEmployer5.BackColor = System.Drawing.Color.White
        Me.txtExpenditureEmployer5.Location = New System.Drawing.Point(123, 153)
        Me.txtExpenditureEmployer5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpenditureEmployer5.MaxLength = 15
        Me.txtExpenditureEmployer5.Name = "txtExpenditureEmployer5"
        Me.txtExpenditureEmployer5.Size = New System.Drawing.Size(107, 20)
        Me.txtExpenditureEmployer5.TabIndex = 19
        Me.txtExpenditureEmployer5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpenditureEmployer5.ThemeName = "ValrelixETDS"
        '
        'txtPerquisite10
        '
        Me.txtPerquisite10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisite10.Enabled = False
        Me.txtPerquisite10.Location = New System.Drawing.Point(578, 280)
        Me.txtPerquisite10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisite10.MaxLength = 15
        Me.txtPerquisite10.Name = "txtPerquisite10"
        Me.txtPerquisite10.Size = New System.Drawing.Size(102, 20)
        Me.txtPerquisite10.TabIndex = 42
        Me.txtPerquisite10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisite10.ThemeName = "ValrelixETDS"
        '
        'txtExpenditureEmployer4
        '
        Me.txtExpenditureEmployer4.BackColor = System.Drawing.Color.White
        Me.txtExpenditureEmployer4.Location = New System.Drawing.Point(123, 127)
        Me.txtExpenditureEmployer4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpenditureEmployer4.MaxLength = 15
        Me.txtExpenditureEmployer4.Name = "txtExpenditureEmployer4"
        Me.txtExpenditureEmployer4.Size = New System.Drawing.Size(107, 20)
        Me.txtExpenditureEmployer4.TabIndex = 15
        Me.txtExpenditureEmployer4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpenditureEmployer4.ThemeName = "ValrelixETDS"
        '
        'txtPerquisite1
        '
        Me.txtPerquisite1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisite1.Enabled = False
        Me.txtPerquisite1.Location = New System.Drawing.Point(578, 51)
        Me.txtPerquisite1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisite1.MaxLength = 15
        Me.txtPerquisite1.Name = "txtPerquisite1"
        Me.txtPerquisite1.Size = New System.Drawing.Size(102, 20)
        Me.txtPerquisite1.TabIndex = 6
        Me.txtPerquisite1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisite1.ThemeName = "ValrelixETDS"
        '
        'txtExpenditureEmployer3
        '
        Me.txtExpenditureEmployer3.BackColor = System.Drawing.Color.White
        Me.txtExpenditureEmployer3.Location = New System.Drawing.Point(123, 102)
        Me.txtExpenditureEmployer3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpenditureEmployer3.MaxLength = 15
        Me.txtExpenditureEmployer3.Name = "txtExpenditureEmployer3"
        Me.txtExpenditureEmployer3.Size = New System.Drawing.Size(107, 20)
        Me.txtExpenditureEmployer3.TabIndex = 11
        Me.txtExpenditureEmployer3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpenditureEmployer3.ThemeName = "ValrelixETDS"
        '
        'txtPerquisite9
        '
        Me.txtPerquisite9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisite9.Enabled = False
        Me.txtPerquisite9.Location = New System.Drawing.Point(578, 255)
        Me.txtPerquisite9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisite9.MaxLength = 15
        Me.txtPerquisite9.Name = "txtPerquisite9"
        Me.txtPerquisite9.Size = New System.Drawing.Size(102, 20)
        Me.txtPerquisite9.TabIndex = 38
        Me.txtPerquisite9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisite9.ThemeName = "ValrelixETDS"
        '
        'txtExpenditureEmployer2
        '
        Me.txtExpenditureEmployer2.BackColor = System.Drawing.Color.White
        Me.txtExpenditureEmployer2.Location = New System.Drawing.Point(123, 77)
        Me.txtExpenditureEmployer2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpenditureEmployer2.MaxLength = 15
        Me.txtExpenditureEmployer2.Name = "txtExpenditureEmployer2"
        Me.txtExpenditureEmployer2.Size = New System.Drawing.Size(107, 20)
        Me.txtExpenditureEmployer2.TabIndex = 7
        Me.txtExpenditureEmployer2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpenditureEmployer2.ThemeName = "ValrelixETDS"
        '
        'txtPerquisite5
        '
        Me.txtPerquisite5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisite5.Enabled = False
        Me.txtPerquisite5.Location = New System.Drawing.Point(578, 153)
        Me.txtPerquisite5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisite5.MaxLength = 15
        Me.txtPerquisite5.Name = "txtPerquisite5"
        Me.txtPerquisite5.Size = New System.Drawing.Size(102, 20)
        Me.txtPerquisite5.TabIndex = 22
        Me.txtPerquisite5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisite5.ThemeName = "ValrelixETDS"
        '
        'txtExpenditureEmployer1
        '
        Me.txtExpenditureEmployer1.BackColor = System.Drawing.Color.White
        Me.txtExpenditureEmployer1.Location = New System.Drawing.Point(123, 51)
        Me.txtExpenditureEmployer1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpenditureEmployer1.MaxLength = 15
        Me.txtExpenditureEmployer1.Name = "txtExpenditureEmployer1"
        Me.txtExpenditureEmployer1.Size = New System.Drawing.Size(107, 20)
        Me.txtExpenditureEmployer1.TabIndex = 3
        Me.txtExpenditureEmployer1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpenditureEmployer1.ThemeName = "ValrelixETDS"
        '
        'txtPerquisite8
        '
        Me.txtPerquisite8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisite8.Enabled = False
        Me.txtPerquisite8.Location = New System.Drawing.Point(578, 230)
        Me.txtPerquisite8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisite8.MaxLength = 15
        Me.txtPerquisite8.Name = "txtPerquisite8"
        Me.txtPerquisite8.Size = New System.Drawing.Size(102, 20)
        Me.txtPerquisite8.TabIndex = 34
        Me.txtPerquisite8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisite8.ThemeName = "ValrelixETDS"
        '
        'txtPerquisite4
        '
        Me.txtPerquisite4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisite4.Enabled = False
        Me.txtPerquisite4.Location = New System.Drawing.Point(578, 127)
        Me.txtPerquisite4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisite4.MaxLength = 15
        Me.txtPerquisite4.Name = "txtPerquisite4"
        Me.txtPerquisite4.Size = New System.Drawing.Size(102, 20)
        Me.txtPerquisite4.TabIndex = 18
        Me.txtPerquisite4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisite4.ThemeName = "ValrelixETDS"
        '
        'txtPerquisite7
        '
        Me.txtPerquisite7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisite7.Enabled = False
        Me.txtPerquisite7.Location = New System.Drawing.Point(578, 205)
        Me.txtPerquisite7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisite7.MaxLength = 15
        Me.txtPerquisite7.Name = "txtPerquisite7"
        Me.txtPerquisite7.Size = New System.Drawing.Size(102, 20)
        Me.txtPerquisite7.TabIndex = 30
        Me.txtPerquisite7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisite7.ThemeName = "ValrelixETDS"
        '
        'txtPerquisite3
        '
        Me.txtPerquisite3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisite3.Enabled = False
        Me.txtPerquisite3.Location = New System.Drawing.Point(578, 102)
        Me.txtPerquisite3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisite3.MaxLength = 15
        Me.txtPerquisite3.Name = "txtPerquisite3"
        Me.txtPerquisite3.Size = New System.Drawing.Size(102, 20)
        Me.txtPerquisite3.TabIndex = 14
        Me.txtPerquisite3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisite3.ThemeName = "ValrelixETDS"
        '
        'txtPerquisite6
        '
        Me.txtPerquisite6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisite6.Enabled = False
        Me.txtPerquisite6.Location = New System.Drawing.Point(578, 178)
        Me.txtPerquisite6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisite6.MaxLength = 15
        Me.txtPerquisite6.Name = "txtPerquisite6"
        Me.txtPerquisite6.Size = New System.Drawing.Size(102, 20)
        Me.txtPerquisite6.TabIndex = 26
        Me.txtPerquisite6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisite6.ThemeName = "ValrelixETDS"
        '
        'txtPerquisite2
        '
        Me.txtPerquisite2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisite2.Enabled = False
        Me.txtPerquisite2.Location = New System.Drawing.Point(578, 77)
        Me.txtPerquisite2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisite2.MaxLength = 15
        Me.txtPerquisite2.Name = "txtPerquisite2"
        Me.txtPerquisite2.Size = New System.Drawing.Size(102, 20)
        Me.txtPerquisite2.TabIndex = 10
        Me.txtPerquisite2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisite2.ThemeName = "ValrelixETDS"
        '
        'txttotalAmoRec
        '
        Me.txttotalAmoRec.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txttotalAmoRec.Enabled = False
        Me.txttotalAmoRec.Location = New System.Drawing.Point(415, 355)
        Me.txttotalAmoRec.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txttotalAmoRec.MaxLength = 15
        Me.txttotalAmoRec.Name = "txttotalAmoRec"
        Me.txttotalAmoRec.Size = New System.Drawing.Size(119, 20)
        Me.txttotalAmoRec.TabIndex = 53
        Me.txttotalAmoRec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txttotalAmoRec.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec12
        '
        Me.txtAmoRec12.BackColor = System.Drawing.Color.White
        Me.txtAmoRec12.Location = New System.Drawing.Point(415, 330)
        Me.txtAmoRec12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec12.MaxLength = 15
        Me.txtAmoRec12.Name = "txtAmoRec12"
        Me.txtAmoRec12.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec12.TabIndex = 49
        Me.txtAmoRec12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec12.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec11
        '
        Me.txtAmoRec11.BackColor = System.Drawing.Color.White
        Me.txtAmoRec11.Location = New System.Drawing.Point(415, 305)
        Me.txtAmoRec11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec11.MaxLength = 15
        Me.txtAmoRec11.Name = "txtAmoRec11"
        Me.txtAmoRec11.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec11.TabIndex = 45
        Me.txtAmoRec11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec11.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec10
        '
        Me.txtAmoRec10.BackColor = System.Drawing.Color.White
        Me.txtAmoRec10.Location = New System.Drawing.Point(415, 280)
        Me.txtAmoRec10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec10.MaxLength = 15
        Me.txtAmoRec10.Name = "txtAmoRec10"
        Me.txtAmoRec10.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec10.TabIndex = 41
        Me.txtAmoRec10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec10.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec1
        '
        Me.txtAmoRec1.BackColor = System.Drawing.Color.White
        Me.txtAmoRec1.Location = New System.Drawing.Point(415, 51)
        Me.txtAmoRec1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec1.MaxLength = 15
        Me.txtAmoRec1.Name = "txtAmoRec1"
        Me.txtAmoRec1.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec1.TabIndex = 5
        Me.txtAmoRec1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec1.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec9
        '
        Me.txtAmoRec9.BackColor = System.Drawing.Color.White
        Me.txtAmoRec9.Location = New System.Drawing.Point(415, 255)
        Me.txtAmoRec9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec9.MaxLength = 15
        Me.txtAmoRec9.Name = "txtAmoRec9"
        Me.txtAmoRec9.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec9.TabIndex = 37
        Me.txtAmoRec9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec9.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec5
        '
        Me.txtAmoRec5.BackColor = System.Drawing.Color.White
        Me.txtAmoRec5.Location = New System.Drawing.Point(415, 153)
        Me.txtAmoRec5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec5.MaxLength = 15
        Me.txtAmoRec5.Name = "txtAmoRec5"
        Me.txtAmoRec5.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec5.TabIndex = 21
        Me.txtAmoRec5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec5.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec8
        '
        Me.txtAmoRec8.BackColor = System.Drawing.Color.White
        Me.txtAmoRec8.Location = New System.Drawing.Point(415, 230)
        Me.txtAmoRec8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec8.MaxLength = 15
        Me.txtAmoRec8.Name = "txtAmoRec8"
        Me.txtAmoRec8.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec8.TabIndex = 33
        Me.txtAmoRec8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec8.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec4
        '
        Me.txtAmoRec4.BackColor = System.Drawing.Color.White
        Me.txtAmoRec4.Location = New System.Drawing.Point(415, 127)
        Me.txtAmoRec4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec4.MaxLength = 15
        Me.txtAmoRec4.Name = "txtAmoRec4"
        Me.txtAmoRec4.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec4.TabIndex = 17
        Me.txtAmoRec4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec4.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec7
        '
        Me.txtAmoRec7.BackColor = System.Drawing.Color.White
        Me.txtAmoRec7.Location = New System.Drawing.Point(415, 205)
        Me.txtAmoRec7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec7.MaxLength = 15
        Me.txtAmoRec7.Name = "txtAmoRec7"
        Me.txtAmoRec7.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec7.TabIndex = 29
        Me.txtAmoRec7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec7.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec3
        '
        Me.txtAmoRec3.BackColor = System.Drawing.Color.White
        Me.txtAmoRec3.Location = New System.Drawing.Point(415, 102)
        Me.txtAmoRec3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec3.MaxLength = 15
        Me.txtAmoRec3.Name = "txtAmoRec3"
        Me.txtAmoRec3.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec3.TabIndex = 13
        Me.txtAmoRec3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec3.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec6
        '
        Me.txtAmoRec6.BackColor = System.Drawing.Color.White
        Me.txtAmoRec6.Location = New System.Drawing.Point(415, 178)
        Me.txtAmoRec6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec6.MaxLength = 15
        Me.txtAmoRec6.Name = "txtAmoRec6"
        Me.txtAmoRec6.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec6.TabIndex = 25
        Me.txtAmoRec6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec6.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec2
        '
        Me.txtAmoRec2.BackColor = System.Drawing.Color.White
        Me.txtAmoRec2.Location = New System.Drawing.Point(415, 77)
        Me.txtAmoRec2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec2.MaxLength = 15
        Me.txtAmoRec2.Name = "txtAmoRec2"
        Me.txtAmoRec2.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec2.TabIndex = 9
        Me.txtAmoRec2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec2.ThemeName = "ValrelixETDS"
        '
        'txtTotalExpenditure
        '
        Me.txtTotalExpenditure.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotalExpenditure.Enabled = False
        Me.txtTotalExpenditure.Location = New System.Drawing.Point(271, 355)
        Me.txtTotalExpenditure.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotalExpenditure.MaxLength = 15
        Me.txtTotalExpenditure.Name = "txtTotalExpenditure"
        Me.txtTotalExpenditure.Size = New System.Drawing.Size(107, 20)
        Me.txtTotalExpenditure.TabIndex = 52
        Me.txtTotalExpenditure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalExpenditure.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure12
        '
        Me.txtOfficialExpenditure12.BackColor = System.Drawing.Color.White
        Me.txtOfficialExpenditure12.Location = New System.Drawing.Point(271, 330)
        Me.txtOfficialExpenditure12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOfficialExpenditure12.MaxLength = 15
        Me.txtOfficialExpenditure12.Name = "txtOfficialExpenditure12"
        Me.txtOfficialExpenditure12.Size = New System.Drawing.Size(107, 20)
        Me.txtOfficialExpenditure12.TabIndex = 48
        Me.txtOfficialExpenditure12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOfficialExpenditure12.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure11
        '
        Me.txtOfficialExpenditure11.BackColor = System.Drawing.Color.White
        Me.txtOfficialExpenditure11.Location = New System.Drawing.Point(271, 305)
        Me.txtOfficialExpenditure11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOfficialExpenditure11.MaxLength = 15
        Me.txtOfficialExpenditure11.Name = "txtOfficialExpenditure11"
        Me.txtOfficialExpenditure11.Size = New System.Drawing.Size(107, 20)
        Me.txtOfficialExpenditure11.TabIndex = 44
        Me.txtOfficialExpenditure11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOfficialExpenditure11.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure10
        '
        Me.txtOfficialExpenditure10.BackColor = System.Drawing.Color.White
        Me.txtOfficialExpenditure10.Location = New System.Drawing.Point(271, 280)
        Me.txtOfficialExpenditure10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOfficialExpenditure10.MaxLength = 15
        Me.txtOfficialExpenditure10.Name = "txtOfficialExpenditure10"
        Me.txtOfficialExpenditure10.Size = New System.Drawing.Size(107, 20)
        Me.txtOfficialExpenditure10.TabIndex = 40
        Me.txtOfficialExpenditure10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOfficialExpenditure10.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure9
        '
        Me.txtOfficialExpenditure9.BackColor = System.Drawing.Color.White
        Me.txtOfficialExpenditure9.Location = New System.Drawing.Point(271, 255)
        Me.txtOfficialExpenditure9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOfficialExpenditure9.MaxLength = 15
        Me.txtOfficialExpenditure9.Name = "txtOfficialExpenditure9"
        Me.txtOfficialExpenditure9.Size = New System.Drawing.Size(107, 20)
        Me.txtOfficialExpenditure9.TabIndex = 36
        Me.txtOfficialExpenditure9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOfficialExpenditure9.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure8
        '
        Me.txtOfficialExpenditure8.BackColor = System.Drawing.Color.White
        Me.txtOfficialExpenditure8.Location = New System.Drawing.Point(271, 230)
        Me.txtOfficialExpenditure8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOfficialExpenditure8.MaxLength = 15
        Me.txtOfficialExpenditure8.Name = "txtOfficialExpenditure8"
        Me.txtOfficialExpenditure8.Size = New System.Drawing.Size(107, 20)
        Me.txtOfficialExpenditure8.TabIndex = 32
        Me.txtOfficialExpenditure8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOfficialExpenditure8.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure7
        '
        Me.txtOfficialExpenditure7.BackColor = System.Drawing.Color.White
        Me.txtOfficialExpenditure7.Location = New System.Drawing.Point(271, 205)
        Me.txtOfficialExpenditure7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOfficialExpenditure7.MaxLength = 15
        Me.txtOfficialExpenditure7.Name = "txtOfficialExpenditure7"
        Me.txtOfficialExpenditure7.Size = New System.Drawing.Size(107, 20)
        Me.txtOfficialExpenditure7.TabIndex = 28
        Me.txtOfficialExpenditure7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOfficialExpenditure7.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure6
        '
        Me.txtOfficialExpenditure6.BackColor = System.Drawing.Color.White
        Me.txtOfficialExpenditure6.Location = New System.Drawing.Point(271, 178)
        Me.txtOfficialExpenditure6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOfficialExpenditure6.MaxLength = 15
        Me.txtOfficialExpenditure6.Name = "txtOfficialExpenditure6"
        Me.txtOfficialExpenditure6.Size = New System.Drawing.Size(107, 20)
        Me.txtOfficialExpenditure6.TabIndex = 24
        Me.txtOfficialExpenditure6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOfficialExpenditure6.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure5
        '
        Me.txtOfficialExpenditure5.BackColor = System.Drawing.Color.White
        Me.txtOfficialExpenditure5.Location = New System.Drawing.Point(271, 153)
        Me.txtOfficialExpenditure5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOfficialExpenditure5.MaxLength = 15
        Me.txtOfficialExpenditure5.Name = "txtOfficialExpenditure5"
        Me.txtOfficialExpenditure5.Size = New System.Drawing.Size(107, 20)
        Me.txtOfficialExpenditure5.TabIndex = 20
        Me.txtOfficialExpenditure5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOfficialExpenditure5.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure4
        '
        Me.txtOfficialExpenditure4.BackColor = System.Drawing.Color.White
        Me.txtOfficialExpenditure4.Location = New System.Drawing.Point(271, 127)
        Me.txtOfficialExpenditure4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOfficialExpenditure4.MaxLength = 15
        Me.txtOfficialExpenditure4.Name = "txtOfficialExpenditure4"
        Me.txtOfficialExpenditure4.Size = New System.Drawing.Size(107, 20)
        Me.txtOfficialExpenditure4.TabIndex = 16
        Me.txtOfficialExpenditure4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOfficialExpenditure4.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure3
        '
        Me.txtOfficialExpenditure3.BackColor = System.Drawing.Color.White
        Me.txtOfficialExpenditure3.Location = New System.Drawing.Point(271, 102)
        Me.txtOfficialExpenditure3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOfficialExpenditure3.MaxLength = 15
        Me.txtOfficialExpenditure3.Name = "txtOfficialExpenditure3"
        Me.txtOfficialExpenditure3.Size = New System.Drawing.Size(107, 20)
        Me.txtOfficialExpenditure3.TabIndex = 12
        Me.txtOfficialExpenditure3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOfficialExpenditure3.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure2
        '
        Me.txtOfficialExpenditure2.BackColor = System.Drawing.Color.White
        Me.txtOfficialExpenditure2.Location = New System.Drawing.Point(271, 77)
        Me.txtOfficialExpenditure2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOfficialExpenditure2.MaxLength = 15
        Me.txtOfficialExpenditure2.Name = "txtOfficialExpenditure2"
        Me.txtOfficialExpenditure2.Size = New System.Drawing.Size(107, 20)
        Me.txtOfficialExpenditure2.TabIndex = 8
        Me.txtOfficialExpenditure2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOfficialExpenditure2.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure1
        '
        Me.txtOfficialExpenditure1.BackColor = System.Drawing.Color.White
        Me.txtOfficialExpenditure1.Location = New System.Drawing.Point(271, 51)
        Me.txtOfficialExpenditure1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOfficialExpenditure1.MaxLength = 15
        Me.txtOfficialExpenditure1.Name = "txtOfficialExpenditure1"
        Me.txtOfficialExpenditure1.Size = New System.Drawing.Size(107, 20)
        Me.txtOfficialExpenditure1.TabIndex = 4
        Me.txtOfficialExpenditure1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOfficialExpenditure1.ThemeName = "ValrelixETDS"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(83, 360)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(34, 15)
        Me.Label21.TabIndex = 262
        Me.Label21.Text = "Total"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(12, 301)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(52, 13)
        Me.Label22.TabIndex = 224
        Me.Label22.Text = "February"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(12, 276)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(46, 13)
        Me.Label23.TabIndex = 222
        Me.Label23.Text = "January"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(12, 326)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(39, 13)
        Me.Label24.TabIndex = 220
        Me.Label24.Text = "March"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(12, 251)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(58, 13)
        Me.Label25.TabIndex = 218
        Me.Label25.Text = "December"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(12, 226)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(59, 13)
        Me.Label26.TabIndex = 217
        Me.Label26.Text = "November"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(12, 201)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(49, 13)
        Me.Label27.TabIndex = 215
        Me.Label27.Text = "October"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(12, 176)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(62, 13)
        Me.Label28.TabIndex = 212
        Me.Label28.Text = "September"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(12, 152)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(44, 13)
        Me.Label29.TabIndex = 211
        Me.Label29.Text = "August"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(12, 127)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(26, 13)
        Me.Label30.TabIndex = 209
        Me.Label30.Text = "July"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(12, 101)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(31, 13)
        Me.Label31.TabIndex = 207
        Me.Label31.Text = "June"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(12, 76)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(28, 13)
        Me.Label32.TabIndex = 205
        Me.Label32.Text = "May"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(12, 50)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(31, 13)
        Me.Label33.TabIndex = 203
        Me.Label33.Text = "April"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(12, 6)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(44, 15)
        Me.Label37.TabIndex = 195
        Me.Label37.Text = "Month"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RadioAnnually)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.RadioMonthly)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(745, 28)
        Me.Panel2.TabIndex = 21
        '
        'RadioAnnually
        '
        Me.RadioAnnually.AutoSize = True
        Me.RadioAnnually.Location = New System.Drawing.Point(280, 6)
        Me.RadioAnnually.Name = "RadioAnnually"
        Me.RadioAnnually.Size = New System.Drawing.Size(149, 17)
        Me.RadioAnnually.TabIndex = 1
        Me.RadioAnnually.Text = "Official and Private Both"
        Me.RadioAnnually.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(205, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select the nature of use of conveyance"
        '
        'RadioMonthly
        '
        Me.RadioMonthly.AutoSize = True
        Me.RadioMonthly.Checked = True
        Me.RadioMonthly.Location = New System.Drawing.Point(213, 6)
        Me.RadioMonthly.Name = "RadioMonthly"
        Me.RadioMonthly.Size = New System.Drawing.Size(62, 17)
        Me.RadioMonthly.TabIndex = 0
        Me.RadioMonthly.TabStop = True
        Me.RadioMonthly.Text = "Official"
        Me.RadioMonthly.UseVisualStyleBackColor = True
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cancelButton.Location = New System.Drawing.Point(462, 497)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 63
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Location = New System.Drawing.Point(376, 497)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 62
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(292, 497)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 61
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(210, 497)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 60
        Me.btnSave.Text = "Save"
        '
        'frmAutomotiveConveyancePerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(745, 530)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmAutomotiveConveyancePerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Automotive conveyance"
        Me.Panel1.ResumeLayout(False)
        Me.AutomotiveConveyancePerquisiteContainer.Panel1.ResumeLayout(False)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.ResumeLayout(False)
        Me.AutomotiveConveyancePerquisiteContainer.Panel2.PerformLayout()
        CType(Me.AutomotiveConveyancePerquisiteContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AutomotiveConveyancePerquisiteContainer.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.txtTotalEmployerExpenditure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpenditureEmployer12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpenditureEmployer11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpenditureEmployer10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpenditureEmployer9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpenditureEmployer8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txttotalPerquisite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpenditureEmployer7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisite12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpenditureEmployer6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisite11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpenditureEmployer5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisite10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpenditureEmployer4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisite1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpenditureEmployer3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisite9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpenditureEmployer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisite5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpenditureEmployer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisite8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisite4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisite7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisite3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisite6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisite2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txttotalAmoRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalExpenditure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOfficialExpenditure12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOfficialExpenditure11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOfficialExpenditure10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOfficialExpenditure9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOfficialExpenditure8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOfficialExpenditure7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOfficialExpenditure6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOfficialExpenditure5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOfficialExpenditure4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOfficialExpenditure3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOfficialExpenditure2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOfficialExpenditure1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
