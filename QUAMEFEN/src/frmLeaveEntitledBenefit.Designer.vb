Partial Class frmLeaveEntitledBenefit
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SNO12 = New System.Windows.Forms.Label()
        Me.SNO24 = New System.Windows.Forms.Label()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.LeaveEntitledPerYear13 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave12 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.Eligibleentitlementofleave12 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService13 = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYear12 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave24 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService12 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService16 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave24 = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYear16 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO11 = New System.Windows.Forms.Label()
        Me.LeaveEntitledPerYear24 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO10 = New System.Windows.Forms.Label()
        Me.YearsOfService14 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.YearsOfService24 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.YearsOfService17 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave11 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave10 = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYear14 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave11 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave10 = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYear17 = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYear11 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO23 = New System.Windows.Forms.Label()
        Me.YearsOfService11 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave13 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO22 = New System.Windows.Forms.Label()
        Me.LeaveEntitledPerYear10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave16 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService10 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.Eligibleentitlementofleave14 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO9 = New System.Windows.Forms.Label()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.Eligibleentitlementofleave17 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave9 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave23 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave9 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave13 = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYear9 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave22 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService9 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave16 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave23 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave14 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO8 = New System.Windows.Forms.Label()
        Me.Eligibleentitlementofleave22 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO7 = New System.Windows.Forms.Label()
        Me.TotalNoofleave17 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.LeaveEntitledPerYear23 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.TotalNoofleave8 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService23 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave7 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.Eligibleentitlementofleave8 = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYear22 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave7 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.LeaveEntitledPerYear8 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService22 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService8 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.LeaveEntitledPerYear7 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService7 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO13 = New System.Windows.Forms.Label()
        Me.SNO21 = New System.Windows.Forms.Label()
        Me.SNO16 = New System.Windows.Forms.Label()
        Me.SNO6 = New System.Windows.Forms.Label()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.SNO3 = New System.Windows.Forms.Label()
        Me.SNO14 = New System.Windows.Forms.Label()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.TotalNoofleave21 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.SNO17 = New System.Windows.Forms.Label()
        Me.TotalNoofleave6 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave21 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave3 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave6 = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYear21 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave3 = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYear6 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService21 = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYear3 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService6 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService3 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService15 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO20 = New System.Windows.Forms.Label()
        Me.YearsOfService18 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO5 = New System.Windows.Forms.Label()
        Me.SNO19 = New System.Windows.Forms.Label()
        Me.SNO2 = New System.Windows.Forms.Label()
        Me.LeaveEntitledPerYear15 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO4 = New System.Windows.Forms.Label()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.SNO1 = New System.Windows.Forms.Label()
        Me.LeaveEntitledPerYear18 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Eligibleentitlementofleave15 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.TotalNoofleave20 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Eligibleentitlementofleave18 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave5 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave19 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave2 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave15 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave4 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave20 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave1 = New Telerik.WinControls.UI.RadTextBox()
        Me.TotalNoofleave18 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave5 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave19 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave2 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.Eligibleentitlementofleave4 = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYear20 = New Telerik.WinControls.UI.RadTextBox()
        Me.Eligibleentitlementofleave1 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.LeaveEntitledPerYear5 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService20 = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYear2 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO15 = New System.Windows.Forms.Label()
        Me.YearsOfService5 = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYear19 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService2 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO18 = New System.Windows.Forms.Label()
        Me.LeaveEntitledPerYear4 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService19 = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYear1 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService4 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearsOfService1 = New Telerik.WinControls.UI.RadTextBox()
        Me.AddNewRowLabel = New System.Windows.Forms.LinkLabel()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.CheckBoxMain = New System.Windows.Forms.CheckBox()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTaxablePerquisiteTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.totalLabel = New System.Windows.Forms.Label()
        Me.EligibleentitlementofleaveTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.LeaveEntitledPerYearTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.LeaveEntitledPerYear13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalNoofleave18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eligibleentitlementofleave1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYear1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearsOfService1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EligibleentitlementofleaveTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveEntitledPerYearTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.AddNewRowLabel)
        Me.Panel1.Controls.Add(Me.cancelButton)
        Me.Panel1.Controls.Add(Me.resetButton)
        Me.Panel1.Controls.Add(Me.save_grid_changes_and_exit)
        Me.Panel1.Controls.Add(Me.CheckBoxMain)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtTaxablePerquisiteTotal)
        Me.Panel1.Controls.Add(Me.totalLabel)
        Me.Panel1.Controls.Add(Me.EligibleentitlementofleaveTotal)
        Me.Panel1.Controls.Add(Me.LeaveEntitledPerYearTotal)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(759, 544)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.SNO12)
        Me.Panel2.Controls.Add(Me.SNO24)
        Me.Panel2.Controls.Add(Me.CheckBox10)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear13)
        Me.Panel2.Controls.Add(Me.TotalNoofleave12)
        Me.Panel2.Controls.Add(Me.CheckBox24)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave12)
        Me.Panel2.Controls.Add(Me.YearsOfService13)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear12)
        Me.Panel2.Controls.Add(Me.TotalNoofleave24)
        Me.Panel2.Controls.Add(Me.YearsOfService12)
        Me.Panel2.Controls.Add(Me.YearsOfService16)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave24)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear16)
        Me.Panel2.Controls.Add(Me.SNO11)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear24)
        Me.Panel2.Controls.Add(Me.SNO10)
        Me.Panel2.Controls.Add(Me.YearsOfService14)
        Me.Panel2.Controls.Add(Me.CheckBox11)
        Me.Panel2.Controls.Add(Me.YearsOfService24)
        Me.Panel2.Controls.Add(Me.CheckBox12)
        Me.Panel2.Controls.Add(Me.YearsOfService17)
        Me.Panel2.Controls.Add(Me.TotalNoofleave11)
        Me.Panel2.Controls.Add(Me.TotalNoofleave10)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear14)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave11)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave10)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear17)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear11)
        Me.Panel2.Controls.Add(Me.SNO23)
        Me.Panel2.Controls.Add(Me.YearsOfService11)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave13)
        Me.Panel2.Controls.Add(Me.SNO22)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear10)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave16)
        Me.Panel2.Controls.Add(Me.YearsOfService10)
        Me.Panel2.Controls.Add(Me.CheckBox23)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave14)
        Me.Panel2.Controls.Add(Me.SNO9)
        Me.Panel2.Controls.Add(Me.CheckBox22)
        Me.Panel2.Controls.Add(Me.CheckBox7)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave17)
        Me.Panel2.Controls.Add(Me.TotalNoofleave9)
        Me.Panel2.Controls.Add(Me.TotalNoofleave23)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave9)
        Me.Panel2.Controls.Add(Me.TotalNoofleave13)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear9)
        Me.Panel2.Controls.Add(Me.TotalNoofleave22)
        Me.Panel2.Controls.Add(Me.YearsOfService9)
        Me.Panel2.Controls.Add(Me.TotalNoofleave16)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave23)
        Me.Panel2.Controls.Add(Me.TotalNoofleave14)
        Me.Panel2.Controls.Add(Me.SNO8)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave22)
        Me.Panel2.Controls.Add(Me.SNO7)
        Me.Panel2.Controls.Add(Me.TotalNoofleave17)
        Me.Panel2.Controls.Add(Me.CheckBox8)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear23)
        Me.Panel2.Controls.Add(Me.CheckBox9)
        Me.Panel2.Controls.Add(Me.CheckBox13)
        Me.Panel2.Controls.Add(Me.TotalNoofleave8)
        Me.Panel2.Controls.Add(Me.YearsOfService23)
        Me.Panel2.Controls.Add(Me.TotalNoofleave7)
        Me.Panel2.Controls.Add(Me.CheckBox16)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave8)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear22)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave7)
        Me.Panel2.Controls.Add(Me.CheckBox14)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear8)
        Me.Panel2.Controls.Add(Me.YearsOfService22)
        Me.Panel2.Controls.Add(Me.YearsOfService8)
        Me.Panel2.Controls.Add(Me.CheckBox17)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear7)
        Me.Panel2.Controls.Add(Me.YearsOfService7)
        Me.Panel2.Controls.Add(Me.SNO13)
        Me.Panel2.Controls.Add(Me.SNO21)
        Me.Panel2.Controls.Add(Me.SNO16)
        Me.Panel2.Controls.Add(Me.SNO6)
        Me.Panel2.Controls.Add(Me.CheckBox21)
        Me.Panel2.Controls.Add(Me.SNO3)
        Me.Panel2.Controls.Add(Me.SNO14)
        Me.Panel2.Controls.Add(Me.CheckBox4)
        Me.Panel2.Controls.Add(Me.TotalNoofleave21)
        Me.Panel2.Controls.Add(Me.CheckBox3)
        Me.Panel2.Controls.Add(Me.SNO17)
        Me.Panel2.Controls.Add(Me.TotalNoofleave6)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave21)
        Me.Panel2.Controls.Add(Me.TotalNoofleave3)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave6)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear21)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave3)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear6)
        Me.Panel2.Controls.Add(Me.YearsOfService21)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear3)
        Me.Panel2.Controls.Add(Me.YearsOfService6)
        Me.Panel2.Controls.Add(Me.YearsOfService3)
        Me.Panel2.Controls.Add(Me.YearsOfService15)
        Me.Panel2.Controls.Add(Me.SNO20)
        Me.Panel2.Controls.Add(Me.YearsOfService18)
        Me.Panel2.Controls.Add(Me.SNO5)
        Me.Panel2.Controls.Add(Me.SNO19)
        Me.Panel2.Controls.Add(Me.SNO2)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear15)
        Me.Panel2.Controls.Add(Me.SNO4)
        Me.Panel2.Controls.Add(Me.CheckBox20)
        Me.Panel2.Controls.Add(Me.SNO1)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear18)
        Me.Panel2.Controls.Add(Me.CheckBox5)
        Me.Panel2.Controls.Add(Me.CheckBox19)
        Me.Panel2.Controls.Add(Me.CheckBox2)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave15)
        Me.Panel2.Controls.Add(Me.CheckBox6)
        Me.Panel2.Controls.Add(Me.TotalNoofleave20)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave18)
        Me.Panel2.Controls.Add(Me.TotalNoofleave5)
        Me.Panel2.Controls.Add(Me.TotalNoofleave19)
        Me.Panel2.Controls.Add(Me.TotalNoofleave2)
        Me.Panel2.Controls.Add(Me.TotalNoofleave15)
        Me.Panel2.Controls.Add(Me.TotalNoofleave4)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave20)
        Me.Panel2.Controls.Add(Me.TotalNoofleave1)
        Me.Panel2.Controls.Add(Me.TotalNoofleave18)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave5)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave19)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave2)
        Me.Panel2.Controls.Add(Me.CheckBox15)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave4)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear20)
        Me.Panel2.Controls.Add(Me.Eligibleentitlementofleave1)
        Me.Panel2.Controls.Add(Me.CheckBox18)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear5)
        Me.Panel2.Controls.Add(Me.YearsOfService20)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear2)
        Me.Panel2.Controls.Add(Me.SNO15)
        Me.Panel2.Controls.Add(Me.YearsOfService5)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear19)
        Me.Panel2.Controls.Add(Me.YearsOfService2)
        Me.Panel2.Controls.Add(Me.SNO18)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear4)
        Me.Panel2.Controls.Add(Me.YearsOfService19)
        Me.Panel2.Controls.Add(Me.LeaveEntitledPerYear1)
        Me.Panel2.Controls.Add(Me.YearsOfService4)
        Me.Panel2.Controls.Add(Me.YearsOfService1)
        Me.Panel2.Location = New System.Drawing.Point(3, 53)
        Me.Panel2.MaximumSize = New System.Drawing.Size(739, 330)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(739, 27)
        Me.Panel2.TabIndex = 51
        '
        'SNO12
        '
        Me.SNO12.AutoSize = True
        Me.SNO12.Location = New System.Drawing.Point(60, 302)
        Me.SNO12.Name = "SNO12"
        Me.SNO12.Size = New System.Drawing.Size(19, 13)
        Me.SNO12.TabIndex = 215
        Me.SNO12.Text = "12"
        Me.SNO12.Visible = False
        '
        'SNO24
        '
        Me.SNO24.AutoSize = True
        Me.SNO24.Location = New System.Drawing.Point(60, 625)
        Me.SNO24.Name = "SNO24"
        Me.SNO24.Size = New System.Drawing.Size(19, 13)
        Me.SNO24.TabIndex = 299
        Me.SNO24.Text = "24"
        Me.SNO24.Visible = False
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(9, 247)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox10.TabIndex = 55
        Me.CheckBox10.UseVisualStyleBackColor = True
        Me.CheckBox10.Visible = False
        '
        'LeaveEntitledPerYear13
        '
        Me.LeaveEntitledPerYear13.Location = New System.Drawing.Point(243, 325)
        Me.LeaveEntitledPerYear13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear13.MaxLength = 15
        Me.LeaveEntitledPerYear13.Name = "LeaveEntitledPerYear13"
        Me.LeaveEntitledPerYear13.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear13.TabIndex = 75
        Me.LeaveEntitledPerYear13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear13.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear13.Visible = False
        '
        'TotalNoofleave12
        '
        Me.TotalNoofleave12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave12.Enabled = False
        Me.TotalNoofleave12.Location = New System.Drawing.Point(507, 298)
        Me.TotalNoofleave12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave12.MaxLength = 15
        Me.TotalNoofleave12.Name = "TotalNoofleave12"
        Me.TotalNoofleave12.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave12.TabIndex = 71
        Me.TotalNoofleave12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave12.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave12.Visible = False
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Location = New System.Drawing.Point(9, 624)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox24.TabIndex = 139
        Me.CheckBox24.UseVisualStyleBackColor = True
        Me.CheckBox24.Visible = False
        '
        'Eligibleentitlementofleave12
        '
        Me.Eligibleentitlementofleave12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave12.Enabled = False
        Me.Eligibleentitlementofleave12.Location = New System.Drawing.Point(376, 298)
        Me.Eligibleentitlementofleave12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave12.MaxLength = 15
        Me.Eligibleentitlementofleave12.Name = "Eligibleentitlementofleave12"
        Me.Eligibleentitlementofleave12.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave12.TabIndex = 70
        Me.Eligibleentitlementofleave12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave12.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave12.Visible = False
        '
        'YearsOfService13
        '
        Me.YearsOfService13.Location = New System.Drawing.Point(100, 325)
        Me.YearsOfService13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService13.MaxLength = 15
        Me.YearsOfService13.Name = "YearsOfService13"
        Me.YearsOfService13.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService13.TabIndex = 74
        Me.YearsOfService13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService13.ThemeName = "ValrelixETDS"
        Me.YearsOfService13.Visible = False
        '
        'LeaveEntitledPerYear12
        '
        Me.LeaveEntitledPerYear12.Location = New System.Drawing.Point(243, 298)
        Me.LeaveEntitledPerYear12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear12.MaxLength = 15
        Me.LeaveEntitledPerYear12.Name = "LeaveEntitledPerYear12"
        Me.LeaveEntitledPerYear12.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear12.TabIndex = 69
        Me.LeaveEntitledPerYear12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear12.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear12.Visible = False
        '
        'TotalNoofleave24
        '
        Me.TotalNoofleave24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave24.Enabled = False
        Me.TotalNoofleave24.Location = New System.Drawing.Point(507, 621)
        Me.TotalNoofleave24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave24.MaxLength = 15
        Me.TotalNoofleave24.Name = "TotalNoofleave24"
        Me.TotalNoofleave24.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave24.TabIndex = 143
        Me.TotalNoofleave24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave24.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave24.Visible = False
        '
        'YearsOfService12
        '
        Me.YearsOfService12.Location = New System.Drawing.Point(100, 298)
        Me.YearsOfService12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService12.MaxLength = 15
        Me.YearsOfService12.Name = "YearsOfService12"
        Me.YearsOfService12.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService12.TabIndex = 68
        Me.YearsOfService12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService12.ThemeName = "ValrelixETDS"
        Me.YearsOfService12.Visible = False
        '
        'YearsOfService16
        '
        Me.YearsOfService16.Location = New System.Drawing.Point(100, 406)
        Me.YearsOfService16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService16.MaxLength = 15
        Me.YearsOfService16.Name = "YearsOfService16"
        Me.YearsOfService16.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService16.TabIndex = 92
        Me.YearsOfService16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService16.ThemeName = "ValrelixETDS"
        Me.YearsOfService16.Visible = False
        '
        'Eligibleentitlementofleave24
        '
        Me.Eligibleentitlementofleave24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave24.Enabled = False
        Me.Eligibleentitlementofleave24.Location = New System.Drawing.Point(376, 621)
        Me.Eligibleentitlementofleave24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave24.MaxLength = 15
        Me.Eligibleentitlementofleave24.Name = "Eligibleentitlementofleave24"
        Me.Eligibleentitlementofleave24.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave24.TabIndex = 142
        Me.Eligibleentitlementofleave24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave24.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave24.Visible = False
        '
        'LeaveEntitledPerYear16
        '
        Me.LeaveEntitledPerYear16.Location = New System.Drawing.Point(243, 406)
        Me.LeaveEntitledPerYear16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear16.MaxLength = 15
        Me.LeaveEntitledPerYear16.Name = "LeaveEntitledPerYear16"
        Me.LeaveEntitledPerYear16.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear16.TabIndex = 93
        Me.LeaveEntitledPerYear16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear16.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear16.Visible = False
        '
        'SNO11
        '
        Me.SNO11.AutoSize = True
        Me.SNO11.Location = New System.Drawing.Point(60, 275)
        Me.SNO11.Name = "SNO11"
        Me.SNO11.Size = New System.Drawing.Size(19, 13)
        Me.SNO11.TabIndex = 208
        Me.SNO11.Text = "11"
        Me.SNO11.Visible = False
        '
        'LeaveEntitledPerYear24
        '
        Me.LeaveEntitledPerYear24.Location = New System.Drawing.Point(243, 621)
        Me.LeaveEntitledPerYear24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear24.MaxLength = 15
        Me.LeaveEntitledPerYear24.Name = "LeaveEntitledPerYear24"
        Me.LeaveEntitledPerYear24.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear24.TabIndex = 141
        Me.LeaveEntitledPerYear24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear24.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear24.Visible = False
        '
        'SNO10
        '
        Me.SNO10.AutoSize = True
        Me.SNO10.Location = New System.Drawing.Point(60, 248)
        Me.SNO10.Name = "SNO10"
        Me.SNO10.Size = New System.Drawing.Size(19, 13)
        Me.SNO10.TabIndex = 201
        Me.SNO10.Text = "10"
        Me.SNO10.Visible = False
        '
        'YearsOfService14
        '
        Me.YearsOfService14.Location = New System.Drawing.Point(100, 352)
        Me.YearsOfService14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService14.MaxLength = 15
        Me.YearsOfService14.Name = "YearsOfService14"
        Me.YearsOfService14.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService14.TabIndex = 80
        Me.YearsOfService14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService14.ThemeName = "ValrelixETDS"
        Me.YearsOfService14.Visible = False
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(9, 274)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox11.TabIndex = 61
        Me.CheckBox11.UseVisualStyleBackColor = True
        Me.CheckBox11.Visible = False
        '
        'YearsOfService24
        '
        Me.YearsOfService24.Location = New System.Drawing.Point(100, 621)
        Me.YearsOfService24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService24.MaxLength = 15
        Me.YearsOfService24.Name = "YearsOfService24"
        Me.YearsOfService24.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService24.TabIndex = 140
        Me.YearsOfService24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService24.ThemeName = "ValrelixETDS"
        Me.YearsOfService24.Visible = False
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(9, 301)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox12.TabIndex = 67
        Me.CheckBox12.UseVisualStyleBackColor = True
        Me.CheckBox12.Visible = False
        '
        'YearsOfService17
        '
        Me.YearsOfService17.Location = New System.Drawing.Point(100, 433)
        Me.YearsOfService17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService17.MaxLength = 15
        Me.YearsOfService17.Name = "YearsOfService17"
        Me.YearsOfService17.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService17.TabIndex = 98
        Me.YearsOfService17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService17.ThemeName = "ValrelixETDS"
        Me.YearsOfService17.Visible = False
        '
        'TotalNoofleave11
        '
        Me.TotalNoofleave11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave11.Enabled = False
        Me.TotalNoofleave11.Location = New System.Drawing.Point(507, 271)
        Me.TotalNoofleave11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave11.MaxLength = 15
        Me.TotalNoofleave11.Name = "TotalNoofleave11"
        Me.TotalNoofleave11.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave11.TabIndex = 65
        Me.TotalNoofleave11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave11.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave11.Visible = False
        '
        'TotalNoofleave10
        '
        Me.TotalNoofleave10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave10.Enabled = False
        Me.TotalNoofleave10.Location = New System.Drawing.Point(507, 244)
        Me.TotalNoofleave10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave10.MaxLength = 15
        Me.TotalNoofleave10.Name = "TotalNoofleave10"
        Me.TotalNoofleave10.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave10.TabIndex = 59
        Me.TotalNoofleave10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave10.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave10.Visible = False
        '
        'LeaveEntitledPerYear14
        '
        Me.LeaveEntitledPerYear14.Location = New System.Drawing.Point(243, 352)
        Me.LeaveEntitledPerYear14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear14.MaxLength = 15
        Me.LeaveEntitledPerYear14.Name = "LeaveEntitledPerYear14"
        Me.LeaveEntitledPerYear14.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear14.TabIndex = 81
        Me.LeaveEntitledPerYear14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear14.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear14.Visible = False
        '
        'Eligibleentitlementofleave11
        '
        Me.Eligibleentitlementofleave11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave11.Enabled = False
        Me.Eligibleentitlementofleave11.Location = New System.Drawing.Point(376, 271)
        Me.Eligibleentitlementofleave11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave11.MaxLength = 15
        Me.Eligibleentitlementofleave11.Name = "Eligibleentitlementofleave11"
        Me.Eligibleentitlementofleave11.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave11.TabIndex = 64
        Me.Eligibleentitlementofleave11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave11.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave11.Visible = False
        '
        'Eligibleentitlementofleave10
        '
        Me.Eligibleentitlementofleave10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave10.Enabled = False
        Me.Eligibleentitlementofleave10.Location = New System.Drawing.Point(376, 244)
        Me.Eligibleentitlementofleave10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave10.MaxLength = 15
        Me.Eligibleentitlementofleave10.Name = "Eligibleentitlementofleave10"
        Me.Eligibleentitlementofleave10.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave10.TabIndex = 58
        Me.Eligibleentitlementofleave10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave10.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave10.Visible = False
        '
        'LeaveEntitledPerYear17
        '
        Me.LeaveEntitledPerYear17.Location = New System.Drawing.Point(243, 433)
        Me.LeaveEntitledPerYear17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear17.MaxLength = 15
        Me.LeaveEntitledPerYear17.Name = "LeaveEntitledPerYear17"
        Me.LeaveEntitledPerYear17.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear17.TabIndex = 99
        Me.LeaveEntitledPerYear17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear17.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear17.Visible = False
        '
        'LeaveEntitledPerYear11
        '
        Me.LeaveEntitledPerYear11.Location = New System.Drawing.Point(243, 271)
        Me.LeaveEntitledPerYear11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear11.MaxLength = 15
        Me.LeaveEntitledPerYear11.Name = "LeaveEntitledPerYear11"
        Me.LeaveEntitledPerYear11.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear11.TabIndex = 63
        Me.LeaveEntitledPerYear11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear11.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear11.Visible = False
        '
        'SNO23
        '
        Me.SNO23.AutoSize = True
        Me.SNO23.Location = New System.Drawing.Point(60, 598)
        Me.SNO23.Name = "SNO23"
        Me.SNO23.Size = New System.Drawing.Size(19, 13)
        Me.SNO23.TabIndex = 292
        Me.SNO23.Text = "23"
        Me.SNO23.Visible = False
        '
        'YearsOfService11
        '
        Me.YearsOfService11.Location = New System.Drawing.Point(100, 271)
        Me.YearsOfService11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService11.MaxLength = 15
        Me.YearsOfService11.Name = "YearsOfService11"
        Me.YearsOfService11.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService11.TabIndex = 62
        Me.YearsOfService11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService11.ThemeName = "ValrelixETDS"
        Me.YearsOfService11.Visible = False
        '
        'Eligibleentitlementofleave13
        '
        Me.Eligibleentitlementofleave13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave13.Enabled = False
        Me.Eligibleentitlementofleave13.Location = New System.Drawing.Point(376, 325)
        Me.Eligibleentitlementofleave13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave13.MaxLength = 15
        Me.Eligibleentitlementofleave13.Name = "Eligibleentitlementofleave13"
        Me.Eligibleentitlementofleave13.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave13.TabIndex = 76
        Me.Eligibleentitlementofleave13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave13.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave13.Visible = False
        '
        'SNO22
        '
        Me.SNO22.AutoSize = True
        Me.SNO22.Location = New System.Drawing.Point(60, 572)
        Me.SNO22.Name = "SNO22"
        Me.SNO22.Size = New System.Drawing.Size(19, 13)
        Me.SNO22.TabIndex = 285
        Me.SNO22.Text = "22"
        Me.SNO22.Visible = False
        '
        'LeaveEntitledPerYear10
        '
        Me.LeaveEntitledPerYear10.Location = New System.Drawing.Point(243, 244)
        Me.LeaveEntitledPerYear10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear10.MaxLength = 15
        Me.LeaveEntitledPerYear10.Name = "LeaveEntitledPerYear10"
        Me.LeaveEntitledPerYear10.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear10.TabIndex = 57
        Me.LeaveEntitledPerYear10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear10.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear10.Visible = False
        '
        'Eligibleentitlementofleave16
        '
        Me.Eligibleentitlementofleave16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave16.Enabled = False
        Me.Eligibleentitlementofleave16.Location = New System.Drawing.Point(376, 406)
        Me.Eligibleentitlementofleave16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave16.MaxLength = 15
        Me.Eligibleentitlementofleave16.Name = "Eligibleentitlementofleave16"
        Me.Eligibleentitlementofleave16.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave16.TabIndex = 94
        Me.Eligibleentitlementofleave16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave16.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave16.Visible = False
        '
        'YearsOfService10
        '
        Me.YearsOfService10.Location = New System.Drawing.Point(100, 244)
        Me.YearsOfService10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService10.MaxLength = 15
        Me.YearsOfService10.Name = "YearsOfService10"
        Me.YearsOfService10.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService10.TabIndex = 56
        Me.YearsOfService10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService10.ThemeName = "ValrelixETDS"
        Me.YearsOfService10.Visible = False
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Location = New System.Drawing.Point(9, 597)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox23.TabIndex = 133
        Me.CheckBox23.UseVisualStyleBackColor = True
        Me.CheckBox23.Visible = False
        '
        'Eligibleentitlementofleave14
        '
        Me.Eligibleentitlementofleave14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave14.Enabled = False
        Me.Eligibleentitlementofleave14.Location = New System.Drawing.Point(376, 352)
        Me.Eligibleentitlementofleave14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave14.MaxLength = 15
        Me.Eligibleentitlementofleave14.Name = "Eligibleentitlementofleave14"
        Me.Eligibleentitlementofleave14.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave14.TabIndex = 82
        Me.Eligibleentitlementofleave14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave14.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave14.Visible = False
        '
        'SNO9
        '
        Me.SNO9.AutoSize = True
        Me.SNO9.Location = New System.Drawing.Point(60, 221)
        Me.SNO9.Name = "SNO9"
        Me.SNO9.Size = New System.Drawing.Size(13, 13)
        Me.SNO9.TabIndex = 194
        Me.SNO9.Text = "9"
        Me.SNO9.Visible = False
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.Location = New System.Drawing.Point(9, 571)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox22.TabIndex = 127
        Me.CheckBox22.UseVisualStyleBackColor = True
        Me.CheckBox22.Visible = False
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(9, 166)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox7.TabIndex = 37
        Me.CheckBox7.UseVisualStyleBackColor = True
        Me.CheckBox7.Visible = False
        '
        'Eligibleentitlementofleave17
        '
        Me.Eligibleentitlementofleave17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave17.Enabled = False
        Me.Eligibleentitlementofleave17.Location = New System.Drawing.Point(376, 433)
        Me.Eligibleentitlementofleave17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave17.MaxLength = 15
        Me.Eligibleentitlementofleave17.Name = "Eligibleentitlementofleave17"
        Me.Eligibleentitlementofleave17.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave17.TabIndex = 100
        Me.Eligibleentitlementofleave17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave17.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave17.Visible = False
        '
        'TotalNoofleave9
        '
        Me.TotalNoofleave9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave9.Enabled = False
        Me.TotalNoofleave9.Location = New System.Drawing.Point(507, 217)
        Me.TotalNoofleave9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave9.MaxLength = 15
        Me.TotalNoofleave9.Name = "TotalNoofleave9"
        Me.TotalNoofleave9.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave9.TabIndex = 53
        Me.TotalNoofleave9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave9.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave9.Visible = False
        '
        'TotalNoofleave23
        '
        Me.TotalNoofleave23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave23.Enabled = False
        Me.TotalNoofleave23.Location = New System.Drawing.Point(507, 594)
        Me.TotalNoofleave23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave23.MaxLength = 15
        Me.TotalNoofleave23.Name = "TotalNoofleave23"
        Me.TotalNoofleave23.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave23.TabIndex = 137
        Me.TotalNoofleave23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave23.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave23.Visible = False
        '
        'Eligibleentitlementofleave9
        '
        Me.Eligibleentitlementofleave9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave9.Enabled = False
        Me.Eligibleentitlementofleave9.Location = New System.Drawing.Point(376, 217)
        Me.Eligibleentitlementofleave9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave9.MaxLength = 15
        Me.Eligibleentitlementofleave9.Name = "Eligibleentitlementofleave9"
        Me.Eligibleentitlementofleave9.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave9.TabIndex = 52
        Me.Eligibleentitlementofleave9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave9.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave9.Visible = False
        '
        'TotalNoofleave13
        '
        Me.TotalNoofleave13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave13.Enabled = False
        Me.TotalNoofleave13.Location = New System.Drawing.Point(507, 325)
        Me.TotalNoofleave13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave13.MaxLength = 15
        Me.TotalNoofleave13.Name = "TotalNoofleave13"
        Me.TotalNoofleave13.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave13.TabIndex = 77
        Me.TotalNoofleave13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave13.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave13.Visible = False
        '
        'LeaveEntitledPerYear9
        '
        Me.LeaveEntitledPerYear9.Location = New System.Drawing.Point(243, 217)
        Me.LeaveEntitledPerYear9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear9.MaxLength = 15
        Me.LeaveEntitledPerYear9.Name = "LeaveEntitledPerYear9"
        Me.LeaveEntitledPerYear9.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear9.TabIndex = 51
        Me.LeaveEntitledPerYear9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear9.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear9.Visible = False
        '
        'TotalNoofleave22
        '
        Me.TotalNoofleave22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave22.Enabled = False
        Me.TotalNoofleave22.Location = New System.Drawing.Point(507, 568)
        Me.TotalNoofleave22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave22.MaxLength = 15
        Me.TotalNoofleave22.Name = "TotalNoofleave22"
        Me.TotalNoofleave22.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave22.TabIndex = 131
        Me.TotalNoofleave22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave22.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave22.Visible = False
        '
        'YearsOfService9
        '
        Me.YearsOfService9.Location = New System.Drawing.Point(100, 217)
        Me.YearsOfService9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService9.MaxLength = 15
        Me.YearsOfService9.Name = "YearsOfService9"
        Me.YearsOfService9.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService9.TabIndex = 50
        Me.YearsOfService9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService9.ThemeName = "ValrelixETDS"
        Me.YearsOfService9.Visible = False
        '
        'TotalNoofleave16
        '
        Me.TotalNoofleave16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave16.Enabled = False
        Me.TotalNoofleave16.Location = New System.Drawing.Point(507, 406)
        Me.TotalNoofleave16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave16.MaxLength = 15
        Me.TotalNoofleave16.Name = "TotalNoofleave16"
        Me.TotalNoofleave16.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave16.TabIndex = 95
        Me.TotalNoofleave16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave16.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave16.Visible = False
        '
        'Eligibleentitlementofleave23
        '
        Me.Eligibleentitlementofleave23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave23.Enabled = False
        Me.Eligibleentitlementofleave23.Location = New System.Drawing.Point(376, 594)
        Me.Eligibleentitlementofleave23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave23.MaxLength = 15
        Me.Eligibleentitlementofleave23.Name = "Eligibleentitlementofleave23"
        Me.Eligibleentitlementofleave23.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave23.TabIndex = 136
        Me.Eligibleentitlementofleave23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave23.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave23.Visible = False
        '
        'TotalNoofleave14
        '
        Me.TotalNoofleave14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave14.Enabled = False
        Me.TotalNoofleave14.Location = New System.Drawing.Point(507, 352)
        Me.TotalNoofleave14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave14.MaxLength = 15
        Me.TotalNoofleave14.Name = "TotalNoofleave14"
        Me.TotalNoofleave14.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave14.TabIndex = 83
        Me.TotalNoofleave14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave14.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave14.Visible = False
        '
        'SNO8
        '
        Me.SNO8.AutoSize = True
        Me.SNO8.Location = New System.Drawing.Point(60, 194)
        Me.SNO8.Name = "SNO8"
        Me.SNO8.Size = New System.Drawing.Size(13, 13)
        Me.SNO8.TabIndex = 187
        Me.SNO8.Text = "8"
        Me.SNO8.Visible = False
        '
        'Eligibleentitlementofleave22
        '
        Me.Eligibleentitlementofleave22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave22.Enabled = False
        Me.Eligibleentitlementofleave22.Location = New System.Drawing.Point(376, 568)
        Me.Eligibleentitlementofleave22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave22.MaxLength = 15
        Me.Eligibleentitlementofleave22.Name = "Eligibleentitlementofleave22"
        Me.Eligibleentitlementofleave22.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave22.TabIndex = 130
        Me.Eligibleentitlementofleave22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave22.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave22.Visible = False
        '
        'SNO7
        '
        Me.SNO7.AutoSize = True
        Me.SNO7.Location = New System.Drawing.Point(60, 167)
        Me.SNO7.Name = "SNO7"
        Me.SNO7.Size = New System.Drawing.Size(13, 13)
        Me.SNO7.TabIndex = 180
        Me.SNO7.Text = "7"
        Me.SNO7.Visible = False
        '
        'TotalNoofleave17
        '
        Me.TotalNoofleave17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave17.Enabled = False
        Me.TotalNoofleave17.Location = New System.Drawing.Point(507, 433)
        Me.TotalNoofleave17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave17.MaxLength = 15
        Me.TotalNoofleave17.Name = "TotalNoofleave17"
        Me.TotalNoofleave17.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave17.TabIndex = 101
        Me.TotalNoofleave17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave17.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave17.Visible = False
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(9, 193)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox8.TabIndex = 43
        Me.CheckBox8.UseVisualStyleBackColor = True
        Me.CheckBox8.Visible = False
        '
        'LeaveEntitledPerYear23
        '
        Me.LeaveEntitledPerYear23.Location = New System.Drawing.Point(243, 594)
        Me.LeaveEntitledPerYear23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear23.MaxLength = 15
        Me.LeaveEntitledPerYear23.Name = "LeaveEntitledPerYear23"
        Me.LeaveEntitledPerYear23.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear23.TabIndex = 135
        Me.LeaveEntitledPerYear23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear23.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear23.Visible = False
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(9, 220)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox9.TabIndex = 49
        Me.CheckBox9.UseVisualStyleBackColor = True
        Me.CheckBox9.Visible = False
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(9, 328)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox13.TabIndex = 73
        Me.CheckBox13.UseVisualStyleBackColor = True
        Me.CheckBox13.Visible = False
        '
        'TotalNoofleave8
        '
        Me.TotalNoofleave8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave8.Enabled = False
        Me.TotalNoofleave8.Location = New System.Drawing.Point(507, 190)
        Me.TotalNoofleave8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave8.MaxLength = 15
        Me.TotalNoofleave8.Name = "TotalNoofleave8"
        Me.TotalNoofleave8.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave8.TabIndex = 47
        Me.TotalNoofleave8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave8.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave8.Visible = False
        '
        'YearsOfService23
        '
        Me.YearsOfService23.Location = New System.Drawing.Point(100, 594)
        Me.YearsOfService23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService23.MaxLength = 15
        Me.YearsOfService23.Name = "YearsOfService23"
        Me.YearsOfService23.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService23.TabIndex = 134
        Me.YearsOfService23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService23.ThemeName = "ValrelixETDS"
        Me.YearsOfService23.Visible = False
        '
        'TotalNoofleave7
        '
        Me.TotalNoofleave7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave7.Enabled = False
        Me.TotalNoofleave7.Location = New System.Drawing.Point(507, 163)
        Me.TotalNoofleave7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave7.MaxLength = 15
        Me.TotalNoofleave7.Name = "TotalNoofleave7"
        Me.TotalNoofleave7.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave7.TabIndex = 41
        Me.TotalNoofleave7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave7.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave7.Visible = False
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Location = New System.Drawing.Point(9, 409)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox16.TabIndex = 91
        Me.CheckBox16.UseVisualStyleBackColor = True
        Me.CheckBox16.Visible = False
        '
        'Eligibleentitlementofleave8
        '
        Me.Eligibleentitlementofleave8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave8.Enabled = False
        Me.Eligibleentitlementofleave8.Location = New System.Drawing.Point(376, 190)
        Me.Eligibleentitlementofleave8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave8.MaxLength = 15
        Me.Eligibleentitlementofleave8.Name = "Eligibleentitlementofleave8"
        Me.Eligibleentitlementofleave8.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave8.TabIndex = 46
        Me.Eligibleentitlementofleave8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave8.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave8.Visible = False
        '
        'LeaveEntitledPerYear22
        '
        Me.LeaveEntitledPerYear22.Location = New System.Drawing.Point(243, 568)
        Me.LeaveEntitledPerYear22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear22.MaxLength = 15
        Me.LeaveEntitledPerYear22.Name = "LeaveEntitledPerYear22"
        Me.LeaveEntitledPerYear22.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear22.TabIndex = 129
        Me.LeaveEntitledPerYear22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear22.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear22.Visible = False
        '
        'Eligibleentitlementofleave7
        '
        Me.Eligibleentitlementofleave7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave7.Enabled = False
        Me.Eligibleentitlementofleave7.Location = New System.Drawing.Point(376, 163)
        Me.Eligibleentitlementofleave7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave7.MaxLength = 15
        Me.Eligibleentitlementofleave7.Name = "Eligibleentitlementofleave7"
        Me.Eligibleentitlementofleave7.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave7.TabIndex = 40
        Me.Eligibleentitlementofleave7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave7.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave7.Visible = False
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New System.Drawing.Point(9, 355)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox14.TabIndex = 79
        Me.CheckBox14.UseVisualStyleBackColor = True
        Me.CheckBox14.Visible = False
        '
        'LeaveEntitledPerYear8
        '
        Me.LeaveEntitledPerYear8.Location = New System.Drawing.Point(243, 190)
        Me.LeaveEntitledPerYear8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear8.MaxLength = 15
        Me.LeaveEntitledPerYear8.Name = "LeaveEntitledPerYear8"
        Me.LeaveEntitledPerYear8.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear8.TabIndex = 45
        Me.LeaveEntitledPerYear8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear8.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear8.Visible = False
        '
        'YearsOfService22
        '
        Me.YearsOfService22.Location = New System.Drawing.Point(100, 568)
        Me.YearsOfService22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService22.MaxLength = 15
        Me.YearsOfService22.Name = "YearsOfService22"
        Me.YearsOfService22.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService22.TabIndex = 128
        Me.YearsOfService22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService22.ThemeName = "ValrelixETDS"
        Me.YearsOfService22.Visible = False
        '
        'YearsOfService8
        '
        Me.YearsOfService8.Location = New System.Drawing.Point(100, 190)
        Me.YearsOfService8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService8.MaxLength = 15
        Me.YearsOfService8.Name = "YearsOfService8"
        Me.YearsOfService8.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService8.TabIndex = 44
        Me.YearsOfService8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService8.ThemeName = "ValrelixETDS"
        Me.YearsOfService8.Visible = False
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Location = New System.Drawing.Point(9, 436)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox17.TabIndex = 97
        Me.CheckBox17.UseVisualStyleBackColor = True
        Me.CheckBox17.Visible = False
        '
        'LeaveEntitledPerYear7
        '
        Me.LeaveEntitledPerYear7.Location = New System.Drawing.Point(243, 163)
        Me.LeaveEntitledPerYear7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear7.MaxLength = 15
        Me.LeaveEntitledPerYear7.Name = "LeaveEntitledPerYear7"
        Me.LeaveEntitledPerYear7.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear7.TabIndex = 39
        Me.LeaveEntitledPerYear7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear7.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear7.Visible = False
        '
        'YearsOfService7
        '
        Me.YearsOfService7.Location = New System.Drawing.Point(100, 163)
        Me.YearsOfService7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService7.MaxLength = 15
        Me.YearsOfService7.Name = "YearsOfService7"
        Me.YearsOfService7.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService7.TabIndex = 38
        Me.YearsOfService7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService7.ThemeName = "ValrelixETDS"
        Me.YearsOfService7.Visible = False
        '
        'SNO13
        '
        Me.SNO13.AutoSize = True
        Me.SNO13.Location = New System.Drawing.Point(60, 329)
        Me.SNO13.Name = "SNO13"
        Me.SNO13.Size = New System.Drawing.Size(19, 13)
        Me.SNO13.TabIndex = 222
        Me.SNO13.Text = "13"
        Me.SNO13.Visible = False
        '
        'SNO21
        '
        Me.SNO21.AutoSize = True
        Me.SNO21.Location = New System.Drawing.Point(60, 545)
        Me.SNO21.Name = "SNO21"
        Me.SNO21.Size = New System.Drawing.Size(19, 13)
        Me.SNO21.TabIndex = 278
        Me.SNO21.Text = "21"
        Me.SNO21.Visible = False
        '
        'SNO16
        '
        Me.SNO16.AutoSize = True
        Me.SNO16.Location = New System.Drawing.Point(60, 410)
        Me.SNO16.Name = "SNO16"
        Me.SNO16.Size = New System.Drawing.Size(19, 13)
        Me.SNO16.TabIndex = 243
        Me.SNO16.Text = "16"
        Me.SNO16.Visible = False
        '
        'SNO6
        '
        Me.SNO6.AutoSize = True
        Me.SNO6.Location = New System.Drawing.Point(60, 140)
        Me.SNO6.Name = "SNO6"
        Me.SNO6.Size = New System.Drawing.Size(13, 13)
        Me.SNO6.TabIndex = 173
        Me.SNO6.Text = "6"
        Me.SNO6.Visible = False
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.Location = New System.Drawing.Point(9, 544)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox21.TabIndex = 121
        Me.CheckBox21.UseVisualStyleBackColor = True
        Me.CheckBox21.Visible = False
        '
        'SNO3
        '
        Me.SNO3.AutoSize = True
        Me.SNO3.Location = New System.Drawing.Point(60, 58)
        Me.SNO3.Name = "SNO3"
        Me.SNO3.Size = New System.Drawing.Size(13, 13)
        Me.SNO3.TabIndex = 152
        Me.SNO3.Text = "3"
        Me.SNO3.Visible = False
        '
        'SNO14
        '
        Me.SNO14.AutoSize = True
        Me.SNO14.Location = New System.Drawing.Point(60, 356)
        Me.SNO14.Name = "SNO14"
        Me.SNO14.Size = New System.Drawing.Size(19, 13)
        Me.SNO14.TabIndex = 229
        Me.SNO14.Text = "14"
        Me.SNO14.Visible = False
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(9, 83)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox4.TabIndex = 19
        Me.CheckBox4.UseVisualStyleBackColor = True
        Me.CheckBox4.Visible = False
        '
        'TotalNoofleave21
        '
        Me.TotalNoofleave21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave21.Enabled = False
        Me.TotalNoofleave21.Location = New System.Drawing.Point(507, 541)
        Me.TotalNoofleave21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave21.MaxLength = 15
        Me.TotalNoofleave21.Name = "TotalNoofleave21"
        Me.TotalNoofleave21.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave21.TabIndex = 125
        Me.TotalNoofleave21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave21.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave21.Visible = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(9, 57)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3.TabIndex = 13
        Me.CheckBox3.UseVisualStyleBackColor = True
        Me.CheckBox3.Visible = False
        '
        'SNO17
        '
        Me.SNO17.AutoSize = True
        Me.SNO17.Location = New System.Drawing.Point(60, 437)
        Me.SNO17.Name = "SNO17"
        Me.SNO17.Size = New System.Drawing.Size(19, 13)
        Me.SNO17.TabIndex = 250
        Me.SNO17.Text = "17"
        Me.SNO17.Visible = False
        '
        'TotalNoofleave6
        '
        Me.TotalNoofleave6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave6.Enabled = False
        Me.TotalNoofleave6.Location = New System.Drawing.Point(507, 136)
        Me.TotalNoofleave6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave6.MaxLength = 15
        Me.TotalNoofleave6.Name = "TotalNoofleave6"
        Me.TotalNoofleave6.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave6.TabIndex = 35
        Me.TotalNoofleave6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave6.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave6.Visible = False
        '
        'Eligibleentitlementofleave21
        '
        Me.Eligibleentitlementofleave21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave21.Enabled = False
        Me.Eligibleentitlementofleave21.Location = New System.Drawing.Point(376, 541)
        Me.Eligibleentitlementofleave21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave21.MaxLength = 15
        Me.Eligibleentitlementofleave21.Name = "Eligibleentitlementofleave21"
        Me.Eligibleentitlementofleave21.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave21.TabIndex = 124
        Me.Eligibleentitlementofleave21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave21.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave21.Visible = False
        '
        'TotalNoofleave3
        '
        Me.TotalNoofleave3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave3.Enabled = False
        Me.TotalNoofleave3.Location = New System.Drawing.Point(507, 54)
        Me.TotalNoofleave3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave3.MaxLength = 15
        Me.TotalNoofleave3.Name = "TotalNoofleave3"
        Me.TotalNoofleave3.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave3.TabIndex = 17
        Me.TotalNoofleave3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave3.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave3.Visible = False
        '
        'Eligibleentitlementofleave6
        '
        Me.Eligibleentitlementofleave6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave6.Enabled = False
        Me.Eligibleentitlementofleave6.Location = New System.Drawing.Point(376, 136)
        Me.Eligibleentitlementofleave6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave6.MaxLength = 15
        Me.Eligibleentitlementofleave6.Name = "Eligibleentitlementofleave6"
        Me.Eligibleentitlementofleave6.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave6.TabIndex = 34
        Me.Eligibleentitlementofleave6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave6.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave6.Visible = False
        '
        'LeaveEntitledPerYear21
        '
        Me.LeaveEntitledPerYear21.Location = New System.Drawing.Point(243, 541)
        Me.LeaveEntitledPerYear21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear21.MaxLength = 15
        Me.LeaveEntitledPerYear21.Name = "LeaveEntitledPerYear21"
        Me.LeaveEntitledPerYear21.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear21.TabIndex = 123
        Me.LeaveEntitledPerYear21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear21.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear21.Visible = False
        '
        'Eligibleentitlementofleave3
        '
        Me.Eligibleentitlementofleave3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave3.Enabled = False
        Me.Eligibleentitlementofleave3.Location = New System.Drawing.Point(376, 54)
        Me.Eligibleentitlementofleave3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave3.MaxLength = 15
        Me.Eligibleentitlementofleave3.Name = "Eligibleentitlementofleave3"
        Me.Eligibleentitlementofleave3.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave3.TabIndex = 16
        Me.Eligibleentitlementofleave3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave3.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave3.Visible = False
        '
        'LeaveEntitledPerYear6
        '
        Me.LeaveEntitledPerYear6.Location = New System.Drawing.Point(243, 136)
        Me.LeaveEntitledPerYear6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear6.MaxLength = 15
        Me.LeaveEntitledPerYear6.Name = "LeaveEntitledPerYear6"
        Me.LeaveEntitledPerYear6.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear6.TabIndex = 33
        Me.LeaveEntitledPerYear6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear6.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear6.Visible = False
        '
        'YearsOfService21
        '
        Me.YearsOfService21.Location = New System.Drawing.Point(100, 541)
        Me.YearsOfService21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService21.MaxLength = 15
        Me.YearsOfService21.Name = "YearsOfService21"
        Me.YearsOfService21.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService21.TabIndex = 122
        Me.YearsOfService21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService21.ThemeName = "ValrelixETDS"
        Me.YearsOfService21.Visible = False
        '
        'LeaveEntitledPerYear3
        '
        Me.LeaveEntitledPerYear3.Location = New System.Drawing.Point(243, 54)
        Me.LeaveEntitledPerYear3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear3.MaxLength = 15
        Me.LeaveEntitledPerYear3.Name = "LeaveEntitledPerYear3"
        Me.LeaveEntitledPerYear3.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear3.TabIndex = 15
        Me.LeaveEntitledPerYear3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear3.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear3.Visible = False
        '
        'YearsOfService6
        '
        Me.YearsOfService6.Location = New System.Drawing.Point(100, 136)
        Me.YearsOfService6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService6.MaxLength = 15
        Me.YearsOfService6.Name = "YearsOfService6"
        Me.YearsOfService6.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService6.TabIndex = 32
        Me.YearsOfService6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService6.ThemeName = "ValrelixETDS"
        Me.YearsOfService6.Visible = False
        '
        'YearsOfService3
        '
        Me.YearsOfService3.Location = New System.Drawing.Point(100, 54)
        Me.YearsOfService3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService3.MaxLength = 15
        Me.YearsOfService3.Name = "YearsOfService3"
        Me.YearsOfService3.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService3.TabIndex = 14
        Me.YearsOfService3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService3.ThemeName = "ValrelixETDS"
        Me.YearsOfService3.Visible = False
        '
        'YearsOfService15
        '
        Me.YearsOfService15.Location = New System.Drawing.Point(100, 379)
        Me.YearsOfService15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService15.MaxLength = 15
        Me.YearsOfService15.Name = "YearsOfService15"
        Me.YearsOfService15.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService15.TabIndex = 86
        Me.YearsOfService15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService15.ThemeName = "ValrelixETDS"
        Me.YearsOfService15.Visible = False
        '
        'SNO20
        '
        Me.SNO20.AutoSize = True
        Me.SNO20.Location = New System.Drawing.Point(60, 518)
        Me.SNO20.Name = "SNO20"
        Me.SNO20.Size = New System.Drawing.Size(19, 13)
        Me.SNO20.TabIndex = 271
        Me.SNO20.Text = "20"
        Me.SNO20.Visible = False
        '
        'YearsOfService18
        '
        Me.YearsOfService18.Location = New System.Drawing.Point(100, 460)
        Me.YearsOfService18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService18.MaxLength = 15
        Me.YearsOfService18.Name = "YearsOfService18"
        Me.YearsOfService18.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService18.TabIndex = 104
        Me.YearsOfService18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService18.ThemeName = "ValrelixETDS"
        Me.YearsOfService18.Visible = False
        '
        'SNO5
        '
        Me.SNO5.AutoSize = True
        Me.SNO5.Location = New System.Drawing.Point(60, 112)
        Me.SNO5.Name = "SNO5"
        Me.SNO5.Size = New System.Drawing.Size(13, 13)
        Me.SNO5.TabIndex = 166
        Me.SNO5.Text = "5"
        Me.SNO5.Visible = False
        '
        'SNO19
        '
        Me.SNO19.AutoSize = True
        Me.SNO19.Location = New System.Drawing.Point(60, 491)
        Me.SNO19.Name = "SNO19"
        Me.SNO19.Size = New System.Drawing.Size(19, 13)
        Me.SNO19.TabIndex = 264
        Me.SNO19.Text = "19"
        Me.SNO19.Visible = False
        '
        'SNO2
        '
        Me.SNO2.AutoSize = True
        Me.SNO2.Location = New System.Drawing.Point(60, 32)
        Me.SNO2.Name = "SNO2"
        Me.SNO2.Size = New System.Drawing.Size(13, 13)
        Me.SNO2.TabIndex = 145
        Me.SNO2.Text = "2"
        Me.SNO2.Visible = False
        '
        'LeaveEntitledPerYear15
        '
        Me.LeaveEntitledPerYear15.Location = New System.Drawing.Point(243, 379)
        Me.LeaveEntitledPerYear15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear15.MaxLength = 15
        Me.LeaveEntitledPerYear15.Name = "LeaveEntitledPerYear15"
        Me.LeaveEntitledPerYear15.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear15.TabIndex = 87
        Me.LeaveEntitledPerYear15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear15.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear15.Visible = False
        '
        'SNO4
        '
        Me.SNO4.AutoSize = True
        Me.SNO4.Location = New System.Drawing.Point(60, 84)
        Me.SNO4.Name = "SNO4"
        Me.SNO4.Size = New System.Drawing.Size(13, 13)
        Me.SNO4.TabIndex = 159
        Me.SNO4.Text = "4"
        Me.SNO4.Visible = False
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.Location = New System.Drawing.Point(9, 517)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox20.TabIndex = 115
        Me.CheckBox20.UseVisualStyleBackColor = True
        Me.CheckBox20.Visible = False
        '
        'SNO1
        '
        Me.SNO1.AutoSize = True
        Me.SNO1.Location = New System.Drawing.Point(60, 6)
        Me.SNO1.Name = "SNO1"
        Me.SNO1.Size = New System.Drawing.Size(13, 13)
        Me.SNO1.TabIndex = 53
        Me.SNO1.Text = "1"
        '
        'LeaveEntitledPerYear18
        '
        Me.LeaveEntitledPerYear18.Location = New System.Drawing.Point(243, 460)
        Me.LeaveEntitledPerYear18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear18.MaxLength = 15
        Me.LeaveEntitledPerYear18.Name = "LeaveEntitledPerYear18"
        Me.LeaveEntitledPerYear18.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear18.TabIndex = 105
        Me.LeaveEntitledPerYear18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear18.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear18.Visible = False
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(9, 111)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox5.TabIndex = 25
        Me.CheckBox5.UseVisualStyleBackColor = True
        Me.CheckBox5.Visible = False
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Location = New System.Drawing.Point(9, 490)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox19.TabIndex = 109
        Me.CheckBox19.UseVisualStyleBackColor = True
        Me.CheckBox19.Visible = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(9, 31)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 7
        Me.CheckBox2.UseVisualStyleBackColor = True
        Me.CheckBox2.Visible = False
        '
        'Eligibleentitlementofleave15
        '
        Me.Eligibleentitlementofleave15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave15.Enabled = False
        Me.Eligibleentitlementofleave15.Location = New System.Drawing.Point(376, 379)
        Me.Eligibleentitlementofleave15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave15.MaxLength = 15
        Me.Eligibleentitlementofleave15.Name = "Eligibleentitlementofleave15"
        Me.Eligibleentitlementofleave15.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave15.TabIndex = 88
        Me.Eligibleentitlementofleave15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave15.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave15.Visible = False
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(8, 139)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox6.TabIndex = 31
        Me.CheckBox6.UseVisualStyleBackColor = True
        Me.CheckBox6.Visible = False
        '
        'TotalNoofleave20
        '
        Me.TotalNoofleave20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave20.Enabled = False
        Me.TotalNoofleave20.Location = New System.Drawing.Point(507, 514)
        Me.TotalNoofleave20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave20.MaxLength = 15
        Me.TotalNoofleave20.Name = "TotalNoofleave20"
        Me.TotalNoofleave20.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave20.TabIndex = 119
        Me.TotalNoofleave20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave20.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave20.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(9, 5)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Eligibleentitlementofleave18
        '
        Me.Eligibleentitlementofleave18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave18.Enabled = False
        Me.Eligibleentitlementofleave18.Location = New System.Drawing.Point(376, 460)
        Me.Eligibleentitlementofleave18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave18.MaxLength = 15
        Me.Eligibleentitlementofleave18.Name = "Eligibleentitlementofleave18"
        Me.Eligibleentitlementofleave18.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave18.TabIndex = 106
        Me.Eligibleentitlementofleave18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave18.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave18.Visible = False
        '
        'TotalNoofleave5
        '
        Me.TotalNoofleave5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave5.Enabled = False
        Me.TotalNoofleave5.Location = New System.Drawing.Point(507, 108)
        Me.TotalNoofleave5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave5.MaxLength = 15
        Me.TotalNoofleave5.Name = "TotalNoofleave5"
        Me.TotalNoofleave5.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave5.TabIndex = 29
        Me.TotalNoofleave5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave5.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave5.Visible = False
        '
        'TotalNoofleave19
        '
        Me.TotalNoofleave19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave19.Enabled = False
        Me.TotalNoofleave19.Location = New System.Drawing.Point(507, 487)
        Me.TotalNoofleave19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave19.MaxLength = 15
        Me.TotalNoofleave19.Name = "TotalNoofleave19"
        Me.TotalNoofleave19.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave19.TabIndex = 113
        Me.TotalNoofleave19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave19.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave19.Visible = False
        '
        'TotalNoofleave2
        '
        Me.TotalNoofleave2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave2.Enabled = False
        Me.TotalNoofleave2.Location = New System.Drawing.Point(507, 28)
        Me.TotalNoofleave2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave2.MaxLength = 15
        Me.TotalNoofleave2.Name = "TotalNoofleave2"
        Me.TotalNoofleave2.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave2.TabIndex = 11
        Me.TotalNoofleave2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave2.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave2.Visible = False
        '
        'TotalNoofleave15
        '
        Me.TotalNoofleave15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave15.Enabled = False
        Me.TotalNoofleave15.Location = New System.Drawing.Point(507, 379)
        Me.TotalNoofleave15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave15.MaxLength = 15
        Me.TotalNoofleave15.Name = "TotalNoofleave15"
        Me.TotalNoofleave15.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave15.TabIndex = 89
        Me.TotalNoofleave15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave15.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave15.Visible = False
        '
        'TotalNoofleave4
        '
        Me.TotalNoofleave4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave4.Enabled = False
        Me.TotalNoofleave4.Location = New System.Drawing.Point(507, 80)
        Me.TotalNoofleave4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave4.MaxLength = 15
        Me.TotalNoofleave4.Name = "TotalNoofleave4"
        Me.TotalNoofleave4.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave4.TabIndex = 23
        Me.TotalNoofleave4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave4.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave4.Visible = False
        '
        'Eligibleentitlementofleave20
        '
        Me.Eligibleentitlementofleave20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave20.Enabled = False
        Me.Eligibleentitlementofleave20.Location = New System.Drawing.Point(376, 514)
        Me.Eligibleentitlementofleave20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave20.MaxLength = 15
        Me.Eligibleentitlementofleave20.Name = "Eligibleentitlementofleave20"
        Me.Eligibleentitlementofleave20.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave20.TabIndex = 118
        Me.Eligibleentitlementofleave20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave20.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave20.Visible = False
        '
        'TotalNoofleave1
        '
        Me.TotalNoofleave1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave1.Enabled = False
        Me.TotalNoofleave1.Location = New System.Drawing.Point(507, 3)
        Me.TotalNoofleave1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave1.MaxLength = 15
        Me.TotalNoofleave1.Name = "TotalNoofleave1"
        Me.TotalNoofleave1.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave1.TabIndex = 5
        Me.TotalNoofleave1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave1.ThemeName = "ValrelixETDS"
        '
        'TotalNoofleave18
        '
        Me.TotalNoofleave18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalNoofleave18.Enabled = False
        Me.TotalNoofleave18.Location = New System.Drawing.Point(507, 460)
        Me.TotalNoofleave18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalNoofleave18.MaxLength = 15
        Me.TotalNoofleave18.Name = "TotalNoofleave18"
        Me.TotalNoofleave18.Size = New System.Drawing.Size(107, 20)
        Me.TotalNoofleave18.TabIndex = 107
        Me.TotalNoofleave18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalNoofleave18.ThemeName = "ValrelixETDS"
        Me.TotalNoofleave18.Visible = False
        '
        'Eligibleentitlementofleave5
        '
        Me.Eligibleentitlementofleave5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave5.Enabled = False
        Me.Eligibleentitlementofleave5.Location = New System.Drawing.Point(376, 108)
        Me.Eligibleentitlementofleave5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave5.MaxLength = 15
        Me.Eligibleentitlementofleave5.Name = "Eligibleentitlementofleave5"
        Me.Eligibleentitlementofleave5.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave5.TabIndex = 28
        Me.Eligibleentitlementofleave5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave5.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave5.Visible = False
        '
        'Eligibleentitlementofleave19
        '
        Me.Eligibleentitlementofleave19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave19.Enabled = False
        Me.Eligibleentitlementofleave19.Location = New System.Drawing.Point(376, 487)
        Me.Eligibleentitlementofleave19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave19.MaxLength = 15
        Me.Eligibleentitlementofleave19.Name = "Eligibleentitlementofleave19"
        Me.Eligibleentitlementofleave19.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave19.TabIndex = 112
        Me.Eligibleentitlementofleave19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave19.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave19.Visible = False
        '
        'Eligibleentitlementofleave2
        '
        Me.Eligibleentitlementofleave2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave2.Enabled = False
        Me.Eligibleentitlementofleave2.Location = New System.Drawing.Point(376, 28)
        Me.Eligibleentitlementofleave2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave2.MaxLength = 15
        Me.Eligibleentitlementofleave2.Name = "Eligibleentitlementofleave2"
        Me.Eligibleentitlementofleave2.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave2.TabIndex = 10
        Me.Eligibleentitlementofleave2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave2.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave2.Visible = False
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Location = New System.Drawing.Point(9, 382)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox15.TabIndex = 85
        Me.CheckBox15.UseVisualStyleBackColor = True
        Me.CheckBox15.Visible = False
        '
        'Eligibleentitlementofleave4
        '
        Me.Eligibleentitlementofleave4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave4.Enabled = False
        Me.Eligibleentitlementofleave4.Location = New System.Drawing.Point(376, 80)
        Me.Eligibleentitlementofleave4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave4.MaxLength = 15
        Me.Eligibleentitlementofleave4.Name = "Eligibleentitlementofleave4"
        Me.Eligibleentitlementofleave4.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave4.TabIndex = 22
        Me.Eligibleentitlementofleave4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave4.ThemeName = "ValrelixETDS"
        Me.Eligibleentitlementofleave4.Visible = False
        '
        'LeaveEntitledPerYear20
        '
        Me.LeaveEntitledPerYear20.Location = New System.Drawing.Point(243, 514)
        Me.LeaveEntitledPerYear20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear20.MaxLength = 15
        Me.LeaveEntitledPerYear20.Name = "LeaveEntitledPerYear20"
        Me.LeaveEntitledPerYear20.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear20.TabIndex = 117
        Me.LeaveEntitledPerYear20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear20.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear20.Visible = False
        '
        'Eligibleentitlementofleave1
        '
        Me.Eligibleentitlementofleave1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Eligibleentitlementofleave1.Enabled = False
        Me.Eligibleentitlementofleave1.Location = New System.Drawing.Point(376, 3)
        Me.Eligibleentitlementofleave1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Eligibleentitlementofleave1.MaxLength = 15
        Me.Eligibleentitlementofleave1.Name = "Eligibleentitlementofleave1"
        Me.Eligibleentitlementofleave1.Size = New System.Drawing.Size(107, 20)
        Me.Eligibleentitlementofleave1.TabIndex = 4
        Me.Eligibleentitlementofleave1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Eligibleentitlementofleave1.ThemeName = "ValrelixETDS"
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Location = New System.Drawing.Point(9, 463)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox18.TabIndex = 103
        Me.CheckBox18.UseVisualStyleBackColor = True
        Me.CheckBox18.Visible = False
        '
        'LeaveEntitledPerYear5
        '
        Me.LeaveEntitledPerYear5.Location = New System.Drawing.Point(243, 108)
        Me.LeaveEntitledPerYear5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear5.MaxLength = 15
        Me.LeaveEntitledPerYear5.Name = "LeaveEntitledPerYear5"
        Me.LeaveEntitledPerYear5.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear5.TabIndex = 27
        Me.LeaveEntitledPerYear5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear5.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear5.Visible = False
        '
        'YearsOfService20
        '
        Me.YearsOfService20.Location = New System.Drawing.Point(100, 514)
        Me.YearsOfService20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService20.MaxLength = 15
        Me.YearsOfService20.Name = "YearsOfService20"
        Me.YearsOfService20.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService20.TabIndex = 116
        Me.YearsOfService20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService20.ThemeName = "ValrelixETDS"
        Me.YearsOfService20.Visible = False
        '
        'LeaveEntitledPerYear2
        '
        Me.LeaveEntitledPerYear2.Location = New System.Drawing.Point(243, 28)
        Me.LeaveEntitledPerYear2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear2.MaxLength = 15
        Me.LeaveEntitledPerYear2.Name = "LeaveEntitledPerYear2"
        Me.LeaveEntitledPerYear2.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear2.TabIndex = 9
        Me.LeaveEntitledPerYear2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear2.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear2.Visible = False
        '
        'SNO15
        '
        Me.SNO15.AutoSize = True
        Me.SNO15.Location = New System.Drawing.Point(60, 383)
        Me.SNO15.Name = "SNO15"
        Me.SNO15.Size = New System.Drawing.Size(19, 13)
        Me.SNO15.TabIndex = 236
        Me.SNO15.Text = "15"
        Me.SNO15.Visible = False
        '
        'YearsOfService5
        '
        Me.YearsOfService5.Location = New System.Drawing.Point(100, 108)
        Me.YearsOfService5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService5.MaxLength = 15
        Me.YearsOfService5.Name = "YearsOfService5"
        Me.YearsOfService5.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService5.TabIndex = 26
        Me.YearsOfService5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService5.ThemeName = "ValrelixETDS"
        Me.YearsOfService5.Visible = False
        '
        'LeaveEntitledPerYear19
        '
        Me.LeaveEntitledPerYear19.Location = New System.Drawing.Point(243, 487)
        Me.LeaveEntitledPerYear19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear19.MaxLength = 15
        Me.LeaveEntitledPerYear19.Name = "LeaveEntitledPerYear19"
        Me.LeaveEntitledPerYear19.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear19.TabIndex = 111
        Me.LeaveEntitledPerYear19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear19.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear19.Visible = False
        '
        'YearsOfService2
        '
        Me.YearsOfService2.Location = New System.Drawing.Point(100, 28)
        Me.YearsOfService2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService2.MaxLength = 15
        Me.YearsOfService2.Name = "YearsOfService2"
        Me.YearsOfService2.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService2.TabIndex = 8
        Me.YearsOfService2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService2.ThemeName = "ValrelixETDS"
        Me.YearsOfService2.Visible = False
        '
        'SNO18
        '
        Me.SNO18.AutoSize = True
        Me.SNO18.Location = New System.Drawing.Point(60, 464)
        Me.SNO18.Name = "SNO18"
        Me.SNO18.Size = New System.Drawing.Size(19, 13)
        Me.SNO18.TabIndex = 257
        Me.SNO18.Text = "18"
        Me.SNO18.Visible = False
        '
        'LeaveEntitledPerYear4
        '
        Me.LeaveEntitledPerYear4.Location = New System.Drawing.Point(243, 80)
        Me.LeaveEntitledPerYear4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear4.MaxLength = 15
        Me.LeaveEntitledPerYear4.Name = "LeaveEntitledPerYear4"
        Me.LeaveEntitledPerYear4.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear4.TabIndex = 21
        Me.LeaveEntitledPerYear4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear4.ThemeName = "ValrelixETDS"
        Me.LeaveEntitledPerYear4.Visible = False
        '
        'YearsOfService19
        '
        Me.YearsOfService19.Location = New System.Drawing.Point(100, 487)
        Me.YearsOfService19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService19.MaxLength = 15
        Me.YearsOfService19.Name = "YearsOfService19"
        Me.YearsOfService19.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService19.TabIndex = 110
        Me.YearsOfService19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService19.ThemeName = "ValrelixETDS"
        Me.YearsOfService19.Visible = False
        '
        'LeaveEntitledPerYear1
        '
        Me.LeaveEntitledPerYear1.Location = New System.Drawing.Point(243, 3)
        Me.LeaveEntitledPerYear1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYear1.MaxLength = 3
        Me.LeaveEntitledPerYear1.Name = "LeaveEntitledPerYear1"
        Me.LeaveEntitledPerYear1.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYear1.TabIndex = 3
        Me.LeaveEntitledPerYear1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYear1.ThemeName = "ValrelixETDS"
        '
        'YearsOfService4
        '
        Me.YearsOfService4.Location = New System.Drawing.Point(100, 80)
        Me.YearsOfService4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService4.MaxLength = 15
        Me.YearsOfService4.Name = "YearsOfService4"
        Me.YearsOfService4.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService4.TabIndex = 20
        Me.YearsOfService4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService4.ThemeName = "ValrelixETDS"
        Me.YearsOfService4.Visible = False
        '
        'YearsOfService1
        '
        Me.YearsOfService1.Location = New System.Drawing.Point(100, 3)
        Me.YearsOfService1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearsOfService1.MaxLength = 2
        Me.YearsOfService1.Name = "YearsOfService1"
        Me.YearsOfService1.Size = New System.Drawing.Size(107, 20)
        Me.YearsOfService1.TabIndex = 2
        Me.YearsOfService1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearsOfService1.ThemeName = "ValrelixETDS"
        '
        'AddNewRowLabel
        '
        Me.AddNewRowLabel.AutoSize = True
        Me.AddNewRowLabel.Location = New System.Drawing.Point(9, 86)
        Me.AddNewRowLabel.Name = "AddNewRowLabel"
        Me.AddNewRowLabel.Size = New System.Drawing.Size(65, 13)
        Me.AddNewRowLabel.TabIndex = 153
        Me.AddNewRowLabel.TabStop = True
        Me.AddNewRowLabel.Text = "+ Add New"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.Location = New System.Drawing.Point(466, 472)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 152
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Enabled = False
        Me.resetButton.Location = New System.Drawing.Point(379, 472)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 151
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(295, 472)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 150
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'CheckBoxMain
        '
        Me.CheckBoxMain.AutoSize = True
        Me.CheckBoxMain.Location = New System.Drawing.Point(12, 7)
        Me.CheckBoxMain.Name = "CheckBoxMain"
        Me.CheckBoxMain.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxMain.TabIndex = 0
        Me.CheckBoxMain.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(214, 472)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 149
        Me.btnSave.Text = "Save"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(51, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 15)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "S.No"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(110, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 31)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "No. of years of service"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(257, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 31)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "No. of leave Entitlement per year"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(512, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 15)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Total no. of leaves"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(374, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 34)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Eligible entitlement of leave"
        '
        'txtTaxablePerquisiteTotal
        '
        Me.txtTaxablePerquisiteTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxablePerquisiteTotal.Enabled = False
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(510, 91)
        Me.txtTaxablePerquisiteTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxablePerquisiteTotal.MaxLength = 15
        Me.txtTaxablePerquisiteTotal.Name = "txtTaxablePerquisiteTotal"
        Me.txtTaxablePerquisiteTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxablePerquisiteTotal.TabIndex = 148
        Me.txtTaxablePerquisiteTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxablePerquisiteTotal.ThemeName = "ValrelixETDS"
        '
        'totalLabel
        '
        Me.totalLabel.AutoSize = True
        Me.totalLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totalLabel.Location = New System.Drawing.Point(203, 94)
        Me.totalLabel.Name = "totalLabel"
        Me.totalLabel.Size = New System.Drawing.Size(34, 15)
        Me.totalLabel.TabIndex = 79
        Me.totalLabel.Text = "Total"
        '
        'EligibleentitlementofleaveTotal
        '
        Me.EligibleentitlementofleaveTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.EligibleentitlementofleaveTotal.Enabled = False
        Me.EligibleentitlementofleaveTotal.Location = New System.Drawing.Point(379, 91)
        Me.EligibleentitlementofleaveTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.EligibleentitlementofleaveTotal.MaxLength = 15
        Me.EligibleentitlementofleaveTotal.Name = "EligibleentitlementofleaveTotal"
        Me.EligibleentitlementofleaveTotal.Size = New System.Drawing.Size(107, 20)
        Me.EligibleentitlementofleaveTotal.TabIndex = 147
        Me.EligibleentitlementofleaveTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EligibleentitlementofleaveTotal.ThemeName = "ValrelixETDS"
        '
        'LeaveEntitledPerYearTotal
        '
        Me.LeaveEntitledPerYearTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LeaveEntitledPerYearTotal.Enabled = False
        Me.LeaveEntitledPerYearTotal.Location = New System.Drawing.Point(246, 91)
        Me.LeaveEntitledPerYearTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveEntitledPerYearTotal.MaxLength = 15
        Me.LeaveEntitledPerYearTotal.Name = "LeaveEntitledPerYearTotal"
        Me.LeaveEntitledPerYearTotal.Size = New System.Drawing.Size(107, 20)
        Me.LeaveEntitledPerYearTotal.TabIndex = 146
        Me.LeaveEntitledPerYearTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveEntitledPerYearTotal.ThemeName = "ValrelixETDS"
        '
        'frmLeaveEntitledBenefit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(759, 544)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "frmLeaveEntitledBenefit"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Leave entitled during the service period (in days)"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.LeaveEntitledPerYear13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalNoofleave18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eligibleentitlementofleave1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYear1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearsOfService1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EligibleentitlementofleaveTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveEntitledPerYearTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
