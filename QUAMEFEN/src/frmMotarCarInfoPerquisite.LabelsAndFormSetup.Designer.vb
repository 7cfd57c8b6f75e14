Partial Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMotarCarInfoPerquisite))
        CType(Me.txtExpendiure9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCostofCar5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpendiure8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWearTear4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpendiure7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCostofCar4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpendiure6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWearTear3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpendiure5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCostofCar3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpendiure4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWearTear2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpendiure3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCostofCar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpendiure2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWearTear1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpendiure1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCostofCar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.txtExpendiure9.Size = New System.Drawing.Size(125, 24)
        Me.txtExpendiure9.TabIndex = 68
        Me.txtExpendiure9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpendiure9.ThemeName = "ValrelixETDS"
        '
        'txtCostofCar5
        '
        Me.txtCostofCar5.BackColor = System.Drawing.Color.White
        Me.txtCostofCar5.Location = New System.Drawing.Point(420, 226)
        Me.txtCostofCar5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCostofCar5.MaxLength = 15
        Me.txtCostofCar5.Name = "txtCostofCar5"
        Me.txtCostofCar5.Size = New System.Drawing.Size(125, 24)
        Me.txtCostofCar5.TabIndex = 37
        Me.txtCostofCar5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCostofCar5.ThemeName = "ValrelixETDS"
        '
        'txtExpendiure8
        '
        Me.txtExpendiure8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExpendiure8.Enabled = False
        Me.txtExpendiure8.Location = New System.Drawing.Point(1341, 331)
        Me.txtExpendiure8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpendiure8.MaxLength = 15
        Me.txtExpendiure8.Name = "txtExpendiure8"
        Me.txtExpendiure8.Size = New System.Drawing.Size(125, 24)
        Me.txtExpendiure8.TabIndex = 61
        Me.txtExpendiure8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpendiure8.ThemeName = "ValrelixETDS"
        '
        'txtWearTear4
        '
        Me.txtWearTear4.BackColor = System.Drawing.Color.White
        Me.txtWearTear4.Location = New System.Drawing.Point(551, 191)
        Me.txtWearTear4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtWearTear4.MaxLength = 15
        Me.txtWearTear4.Name = "txtWearTear4"
        Me.txtWearTear4.Size = New System.Drawing.Size(125, 24)
        Me.txtWearTear4.TabIndex = 31
        Me.txtWearTear4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtWearTear4.ThemeName = "ValrelixETDS"
        '
        'txtExpendiure7
        '
        Me.txtExpendiure7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExpendiure7.Enabled = False
        Me.txtExpendiure7.Location = New System.Drawing.Point(1341, 295)
        Me.txtExpendiure7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpendiure7.MaxLength = 15
        Me.txtExpendiure7.Name = "txtExpendiure7"
        Me.txtExpendiure7.Size = New System.Drawing.Size(125, 24)
        Me.txtExpendiure7.TabIndex = 54
        Me.txtExpendiure7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpendiure7.ThemeName = "ValrelixETDS"
        '
        'txtCostofCar4
        '
        Me.txtCostofCar4.BackColor = System.Drawing.Color.White
        Me.txtCostofCar4.Location = New System.Drawing.Point(420, 191)
        Me.txtCostofCar4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCostofCar4.MaxLength = 15
        Me.txtCostofCar4.Name = "txtCostofCar4"
        Me.txtCostofCar4.Size = New System.Drawing.Size(125, 24)
        Me.txtCostofCar4.TabIndex = 30
        Me.txtCostofCar4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCostofCar4.ThemeName = "ValrelixETDS"
        '
        'txtExpendiure6
        '
        Me.txtExpendiure6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExpendiure6.Enabled = False
        Me.txtExpendiure6.Location = New System.Drawing.Point(1341, 261)
        Me.txtExpendiure6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpendiure6.MaxLength = 15
        Me.txtExpendiure6.Name = "txtExpendiure6"
        Me.txtExpendiure6.Size = New System.Drawing.Size(125, 24)
        Me.txtExpendiure6.TabIndex = 47
        Me.txtExpendiure6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpendiure6.ThemeName = "ValrelixETDS"
        '
        'txtWearTear3
        '
        Me.txtWearTear3.BackColor = System.Drawing.Color.White
        Me.txtWearTear3.Location = New System.Drawing.Point(551, 156)
        Me.txtWearTear3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtWearTear3.MaxLength = 15
        Me.txtWearTear3.Name = "txtWearTear3"
        Me.txtWearTear3.Size = New System.Drawing.Size(125, 24)
        Me.txtWearTear3.TabIndex = 24
        Me.txtWearTear3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtWearTear3.ThemeName = "ValrelixETDS"
        '
        'txtExpendiure5
        '
        Me.txtExpendiure5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExpendiure5.Enabled = False
        Me.txtExpendiure5.Location = New System.Drawing.Point(1341, 226)
        Me.txtExpendiure5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpendiure5.MaxLength = 15
        Me.txtExpendiure5.Name = "txtExpendiure5"
        Me.txtExpendiure5.Size = New System.Drawing.Size(125, 24)
        Me.txtExpendiure5.TabIndex = 40
        Me.txtExpendiure5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpendiure5.ThemeName = "ValrelixETDS"
        '
        'txtCostofCar3
        '
        Me.txtCostofCar3.BackColor = System.Drawing.Color.White
        Me.txtCostofCar3.Location = New System.Drawing.Point(420, 156)
        Me.txtCostofCar3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCostofCar3.MaxLength = 15
        Me.txtCostofCar3.Name = "txtCostofCar3"
        Me.txtCostofCar3.Size = New System.Drawing.Size(125, 24)
        Me.txtCostofCar3.TabIndex = 23
        Me.txtCostofCar3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCostofCar3.ThemeName = "ValrelixETDS"
        '
        'txtExpendiure4
        '
        Me.txtExpendiure4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExpendiure4.Enabled = False
        Me.txtExpendiure4.Location = New System.Drawing.Point(1341, 191)
        Me.txtExpendiure4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpendiure4.MaxLength = 15
        Me.txtExpendiure4.Name = "txtExpendiure4"
        Me.txtExpendiure4.Size = New System.Drawing.Size(125, 24)
        Me.txtExpendiure4.TabIndex = 33
        Me.txtExpendiure4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpendiure4.ThemeName = "ValrelixETDS"
        '
        'txtWearTear2
        '
        Me.txtWearTear2.BackColor = System.Drawing.Color.White
        Me.txtWearTear2.Location = New System.Drawing.Point(551, 121)
        Me.txtWearTear2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtWearTear2.MaxLength = 15
        Me.txtWearTear2.Name = "txtWearTear2"
        Me.txtWearTear2.Size = New System.Drawing.Size(125, 24)
        Me.txtWearTear2.TabIndex = 17
        Me.txtWearTear2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtWearTear2.ThemeName = "ValrelixETDS"
        '
        'txtExpendiure3
        '
        Me.txtExpendiure3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExpendiure3.Enabled = False
        Me.txtExpendiure3.Location = New System.Drawing.Point(1341, 156)
        Me.txtExpendiure3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpendiure3.MaxLength = 15
        Me.txtExpendiure3.Name = "txtExpendiure3"
        Me.txtExpendiure3.Size = New System.Drawing.Size(125, 24)
        Me.txtExpendiure3.TabIndex = 26
        Me.txtExpendiure3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpendiure3.ThemeName = "ValrelixETDS"
        '
        'txtCostofCar2
        '
        Me.txtCostofCar2.BackColor = System.Drawing.Color.White
        Me.txtCostofCar2.Location = New System.Drawing.Point(420, 121)
        Me.txtCostofCar2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCostofCar2.MaxLength = 15
        Me.txtCostofCar2.Name = "txtCostofCar2"
        Me.txtCostofCar2.Size = New System.Drawing.Size(125, 24)
        Me.txtCostofCar2.TabIndex = 16
        Me.txtCostofCar2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCostofCar2.ThemeName = "ValrelixETDS"
        '
        'txtExpendiure2
        '
        Me.txtExpendiure2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExpendiure2.Enabled = False
        Me.txtExpendiure2.Location = New System.Drawing.Point(1341, 121)
        Me.txtExpendiure2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpendiure2.MaxLength = 15
        Me.txtExpendiure2.Name = "txtExpendiure2"
        Me.txtExpendiure2.Size = New System.Drawing.Size(125, 24)
        Me.txtExpendiure2.TabIndex = 19
        Me.txtExpendiure2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpendiure2.ThemeName = "ValrelixETDS"
        '
        'txtWearTear1
        '
        Me.txtWearTear1.BackColor = System.Drawing.Color.White
        Me.txtWearTear1.Location = New System.Drawing.Point(551, 86)
        Me.txtWearTear1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtWearTear1.MaxLength = 15
        Me.txtWearTear1.Name = "txtWearTear1"
        Me.txtWearTear1.Size = New System.Drawing.Size(125, 24)
        Me.txtWearTear1.TabIndex = 10
        Me.txtWearTear1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtWearTear1.ThemeName = "ValrelixETDS"
        '
        'txtExpendiure1
        '
        Me.txtExpendiure1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExpendiure1.Enabled = False
        Me.txtExpendiure1.Location = New System.Drawing.Point(1341, 86)
        Me.txtExpendiure1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExpendiure1.MaxLength = 15
        Me.txtExpendiure1.Name = "txtExpendiure1"
        Me.txtExpendiure1.Size = New System.Drawing.Size(125, 24)
        Me.txtExpendiure1.TabIndex = 12
        Me.txtExpendiure1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExpendiure1.ThemeName = "ValrelixETDS"
        '
        'txtCostofCar1
        '
        Me.txtCostofCar1.BackColor = System.Drawing.Color.White
        Me.txtCostofCar1.Location = New System.Drawing.Point(420, 86)
        Me.txtCostofCar1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCostofCar1.MaxLength = 15
        Me.txtCostofCar1.Name = "txtCostofCar1"
        Me.txtCostofCar1.Size = New System.Drawing.Size(125, 24)
        Me.txtCostofCar1.TabIndex = 9
        Me.txtCostofCar1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCostofCar1.ThemeName = "ValrelixETDS"
        '
        'lblMon12
        '
        Me.lblMon12.AutoSize = True
        Me.lblMon12.Location = New System.Drawing.Point(5, 471)
        Me.lblMon12.Name = "lblMon12"
        Me.lblMon12.Size = New System.Drawing.Size(48, 19)
        Me.lblMon12.TabIndex = 19
        Me.lblMon12.Text = "March"
        '
        'lblMon11
        '
        Me.lblMon11.AutoSize = True
        Me.lblMon11.Location = New System.Drawing.Point(5, 436)
        Me.lblMon11.Name = "lblMon11"
        Me.lblMon11.Size = New System.Drawing.Size(63, 19)
        Me.lblMon11.TabIndex = 18
        Me.lblMon11.Text = "February"
        '
        'lblMon10
        '
        Me.lblMon10.AutoSize = True
        Me.lblMon10.Location = New System.Drawing.Point(5, 401)
        Me.lblMon10.Name = "lblMon10"
        Me.lblMon10.Size = New System.Drawing.Size(56, 19)
        Me.lblMon10.TabIndex = 17
        Me.lblMon10.Text = "January"
        '
        'lblMon9
        '
        Me.lblMon9.AutoSize = True
        Me.lblMon9.Location = New System.Drawing.Point(5, 366)
        Me.lblMon9.Name = "lblMon9"
        Me.lblMon9.Size = New System.Drawing.Size(71, 19)
        Me.lblMon9.TabIndex = 16
        Me.lblMon9.Text = "December"
        '
        'lblMon8
        '
        Me.lblMon8.AutoSize = True
        Me.lblMon8.Location = New System.Drawing.Point(5, 331)
        Me.lblMon8.Name = "lblMon8"
        Me.lblMon8.Size = New System.Drawing.Size(73, 19)
        Me.lblMon8.TabIndex = 15
        Me.lblMon8.Text = "November"
        '
        'lblMon7
        '
        Me.lblMon7.AutoSize = True
        Me.lblMon7.Location = New System.Drawing.Point(5, 295)
        Me.lblMon7.Name = "lblMon7"
        Me.lblMon7.Size = New System.Drawing.Size(59, 19)
        Me.lblMon7.TabIndex = 14
        Me.lblMon7.Text = "October"
        '
        'lblMon6
        '
        Me.lblMon6.AutoSize = True
        Me.lblMon6.Location = New System.Drawing.Point(5, 261)
        Me.lblMon6.Name = "lblMon6"
        Me.lblMon6.Size = New System.Drawing.Size(75, 19)
        Me.lblMon6.TabIndex = 13
        Me.lblMon6.Text = "September"
        '
        'lblMon5
        '
        Me.lblMon5.AutoSize = True
        Me.lblMon5.Location = New System.Drawing.Point(5, 226)
        Me.lblMon5.Name = "lblMon5"
        Me.lblMon5.Size = New System.Drawing.Size(53, 19)
        Me.lblMon5.TabIndex = 12
        Me.lblMon5.Text = "August"
        '
        'lblMon4
        '
        Me.lblMon4.AutoSize = True
        Me.lblMon4.Location = New System.Drawing.Point(5, 191)
        Me.lblMon4.Name = "lblMon4"
        Me.lblMon4.Size = New System.Drawing.Size(32, 19)
        Me.lblMon4.TabIndex = 11
        Me.lblMon4.Text = "July"
        '
        'lblMon3
        '
        Me.lblMon3.AutoSize = True
        Me.lblMon3.Location = New System.Drawing.Point(5, 156)
        Me.lblMon3.Name = "lblMon3"
        Me.lblMon3.Size = New System.Drawing.Size(37, 19)
        Me.lblMon3.TabIndex = 10
        Me.lblMon3.Text = "June"
        '
        'lblMon2
        '
        Me.lblMon2.AutoSize = True
        Me.lblMon2.Location = New System.Drawing.Point(5, 121)
        Me.lblMon2.Name = "lblMon2"
        Me.lblMon2.Size = New System.Drawing.Size(36, 19)
        Me.lblMon2.TabIndex = 9
        Me.lblMon2.Text = "May"
        '
        'lblMon1
        '
        Me.lblMon1.AutoSize = True
        Me.lblMon1.Location = New System.Drawing.Point(5, 86)
        Me.lblMon1.Name = "lblMon1"
        Me.lblMon1.Size = New System.Drawing.Size(37, 19)
        Me.lblMon1.TabIndex = 8
        Me.lblMon1.Text = "April"
        '
        'ValueofPerquisiteLabel
        '
        Me.ValueofPerquisiteLabel.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueofPerquisiteLabel.Location = New System.Drawing.Point(1220, 9)
        Me.ValueofPerquisiteLabel.Name = "ValueofPerquisiteLabel"
        Me.ValueofPerquisiteLabel.Size = New System.Drawing.Size(116, 46)
        Me.ValueofPerquisiteLabel.TabIndex = 7
        Me.ValueofPerquisiteLabel.Text = "Value of perquisite"
        Me.ValueofPerquisiteLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'AmountRecoveredLabel
        '
        Me.AmountRecoveredLabel.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AmountRecoveredLabel.Location = New System.Drawing.Point(1091, 9)
        Me.AmountRecoveredLabel.Name = "AmountRecoveredLabel"
        Me.AmountRecoveredLabel.Size = New System.Drawing.Size(116, 57)
        Me.AmountRecoveredLabel.TabIndex = 6
        Me.AmountRecoveredLabel.Text = "Amount recovered from employee"
        Me.AmountRecoveredLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblExpendOffPur
        '
        Me.lblExpendOffPur.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpendOffPur.Location = New System.Drawing.Point(1485, 9)
        Me.lblExpendOffPur.Name = "lblExpendOffPur"
        Me.lblExpendOffPur.Size = New System.Drawing.Size(105, 57)
        Me.lblExpendOffPur.TabIndex = 5
        Me.lblExpendOffPur.Text = "Expenditure for official purpose"
        Me.lblExpendOffPur.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'RunandMaintainLabel
        '
        Me.RunandMaintainLabel.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RunandMaintainLabel.Location = New System.Drawing.Point(957, 9)
        Me.RunandMaintainLabel.Name = "RunandMaintainLabel"
        Me.RunandMaintainLabel.Size = New System.Drawing.Size(105, 57)
        Me.RunandMaintainLabel.TabIndex = 5
        Me.RunandMaintainLabel.Text = "Running and maintenance by employer"
        Me.RunandMaintainLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTotalExpen
        '
        Me.lblTotalExpen.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalExpen.Location = New System.Drawing.Point(1337, 9)
        Me.lblTotalExpen.Name = "lblTotalExpen"
        Me.lblTotalExpen.Size = New System.Drawing.Size(133, 57)
        Me.lblTotalExpen.TabIndex = 4
        Me.lblTotalExpen.Text = "Total expenditure incurred by employer"
        Me.lblTotalExpen.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SalaryofDriverLabel
        '
        Me.SalaryofDriverLabel.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SalaryofDriverLabel.Location = New System.Drawing.Point(827, 9)
        Me.SalaryofDriverLabel.Name = "SalaryofDriverLabel"
        Me.SalaryofDriverLabel.Size = New System.Drawing.Size(105, 57)
        Me.SalaryofDriverLabel.TabIndex = 4
        Me.SalaryofDriverLabel.Text = "Salary of driver (if provided)"
        Me.SalaryofDriverLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'HireChargesLabel
        '
        Me.HireChargesLabel.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HireChargesLabel.Location = New System.Drawing.Point(692, 9)
        Me.HireChargesLabel.Name = "HireChargesLabel"
        Me.HireChargesLabel.Size = New System.Drawing.Size(105, 46)
        Me.HireChargesLabel.TabIndex = 3
        Me.HireChargesLabel.Text = "Hire charges (if hired)"
        Me.HireChargesLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'WearandTearLabel
        '
        Me.WearandTearLabel.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WearandTearLabel.Location = New System.Drawing.Point(561, 9)
        Me.WearandTearLabel.Name = "WearandTearLabel"
        Me.WearandTearLabel.Size = New System.Drawing.Size(105, 57)
        Me.WearandTearLabel.TabIndex = 2
        Me.WearandTearLabel.Text = "Wear and tear generally 10% P.a."
        Me.WearandTearLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CostOfCarLabel
        '
        Me.CostOfCarLabel.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CostOfCarLabel.Location = New System.Drawing.Point(440, 9)
        Me.CostOfCarLabel.Name = "CostOfCarLabel"
        Me.CostOfCarLabel.Size = New System.Drawing.Size(87, 46)
        Me.CostOfCarLabel.TabIndex = 1
        Me.CostOfCarLabel.Text = "Cost of car (if owned)"
        '
        'lblMon
        '
        Me.lblMon.AutoSize = True
        Me.lblMon.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMon.Location = New System.Drawing.Point(5, 9)
        Me.lblMon.Name = "lblMon"
        Me.lblMon.Size = New System.Drawing.Size(52, 19)
        Me.lblMon.TabIndex = 0
        Me.lblMon.Text = "Month"
        '
        'ValueofPerNllPanel
        '
        Me.ValueofPerNllPanel.BackColor = System.Drawing.Color.PeachPuff
        Me.ValueofPerNllPanel.Controls.Add(Me.Label8)
        Me.ValueofPerNllPanel.Location = New System.Drawing.Point(7, 121)
        Me.ValueofPerNllPanel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ValueofPerNllPanel.Name = "ValueofPerNllPanel"
        Me.ValueofPerNllPanel.Size = New System.Drawing.Size(1367, 32)
        Me.ValueofPerNllPanel.TabIndex = 112
        Me.ValueofPerNllPanel.Visible = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(17, 6)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(1075, 20)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Value of perquisite - Nil."
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.OfficeRadio)
        Me.Panel19.Controls.Add(Me.Label2)
        Me.Panel19.Controls.Add(Me.BothRadio)
        Me.Panel19.Controls.Add(Me.PrivateRadio)
        Me.Panel19.Location = New System.Drawing.Point(5, 6)
        Me.Panel19.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(988, 37)
        Me.Panel19.TabIndex = 96
        '
        'OfficeRadio
        '
        Me.OfficeRadio.AutoSize = True
        Me.OfficeRadio.Location = New System.Drawing.Point(404, 7)
        Me.OfficeRadio.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OfficeRadio.Name = "OfficeRadio"
        Me.OfficeRadio.Size = New System.Drawing.Size(71, 23)
        Me.OfficeRadio.TabIndex = 2
        Me.OfficeRadio.TabStop = True
        Me.OfficeRadio.Text = "Official"
        Me.OfficeRadio.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 10)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 19)
        Me.Label2.TabIndex = 86
        Me.Label2.Text = "Select the nature of use of car"
        '
        'BothRadio
        '
        Me.BothRadio.AutoSize = True
        Me.BothRadio.Location = New System.Drawing.Point(907, 7)
        Me.BothRadio.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BothRadio.Name = "BothRadio"
        Me.BothRadio.Size = New System.Drawing.Size(59, 23)
        Me.BothRadio.TabIndex = 4
        Me.BothRadio.TabStop = True
        Me.BothRadio.Text = "Both"
        Me.BothRadio.UseVisualStyleBackColor = True
        '
        'PrivateRadio
        '
        Me.PrivateRadio.AutoSize = True
        Me.PrivateRadio.Location = New System.Drawing.Point(665, 7)
        Me.PrivateRadio.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PrivateRadio.Name = "PrivateRadio"
        Me.PrivateRadio.Size = New System.Drawing.Size(72, 23)
        Me.PrivateRadio.TabIndex = 3
        Me.PrivateRadio.TabStop = True
        Me.PrivateRadio.Text = "Private"
        Me.PrivateRadio.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.EmployerRadio)
        Me.Panel5.Controls.Add(Me.EmployeeRadio)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Location = New System.Drawing.Point(5, 82)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(988, 34)
        Me.Panel5.TabIndex = 95
        '
        'EmployerRadio
        '
        Me.EmployerRadio.AutoSize = True
        Me.EmployerRadio.Location = New System.Drawing.Point(404, 4)
        Me.EmployerRadio.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.EmployerRadio.Name = "EmployerRadio"
        Me.EmployerRadio.Size = New System.Drawing.Size(87, 23)
        Me.EmployerRadio.TabIndex = 7
        Me.EmployerRadio.TabStop = True
        Me.EmployerRadio.Text = "Employer"
        Me.EmployerRadio.UseVisualStyleBackColor = True
        '
        'EmployeeRadio
        '
        Me.EmployeeRadio.AutoSize = True
        Me.EmployeeRadio.Location = New System.Drawing.Point(665, 4)
        Me.EmployeeRadio.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.EmployeeRadio.Name = "EmployeeRadio"
        Me.EmployeeRadio.Size = New System.Drawing.Size(89, 23)
        Me.EmployeeRadio.TabIndex = 8
        Me.EmployeeRadio.TabStop = True
        Me.EmployeeRadio.Text = "Employee"
        Me.EmployeeRadio.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 7)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(291, 19)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Running and maintenance expense met by"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.EmployeeCarRadio)
        Me.Panel4.Controls.Add(Me.EmployerCarRadio)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Location = New System.Drawing.Point(5, 46)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(988, 34)
        Me.Panel4.TabIndex = 94
        '
        'EmployeeCarRadio
        '
        Me.EmployeeCarRadio.AutoSize = True
        Me.EmployeeCarRadio.Location = New System.Drawing.Point(665, 7)
        Me.EmployeeCarRadio.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.EmployeeCarRadio.Name = "EmployeeCarRadio"
        Me.EmployeeCarRadio.Size = New System.Drawing.Size(178, 23)
        Me.EmployeeCarRadio.TabIndex = 7
        Me.EmployeeCarRadio.TabStop = True
        Me.EmployeeCarRadio.Text = "Car owned by employee"
        Me.EmployeeCarRadio.UseVisualStyleBackColor = True
        '
        'EmployerCarRadio
        '
        Me.EmployerCarRadio.AutoSize = True
        Me.EmployerCarRadio.Location = New System.Drawing.Point(404, 6)
        Me.EmployerCarRadio.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.EmployerCarRadio.Name = "EmployerCarRadio"
        Me.EmployerCarRadio.Size = New System.Drawing.Size(212, 23)
        Me.EmployerCarRadio.TabIndex = 6
        Me.EmployerCarRadio.TabStop = True
        Me.EmployerCarRadio.Text = "Car owned/hired by employer"
        Me.EmployerCarRadio.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 10)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 19)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Owner"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.PeachPuff
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Location = New System.Drawing.Point(7, 47)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1365, 95)
        Me.Panel3.TabIndex = 0
        Me.Panel3.Visible = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 71)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(1075, 20)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "2) The employer gives a certificate to the effect that the expenditure was incurr" &
    "ed wholly and exclusively for the performance of official duties."
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 31)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1319, 33)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 6)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(477, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Value of perquisite will be Nil, following conditions should be satisfied"
        '
        'txtAmoRec10
        '
        Me.txtAmoRec10.Location = New System.Drawing.Point(0, 0)
        Me.txtAmoRec10.Name = "txtAmoRec10"
        Me.txtAmoRec10.Size = New System.Drawing.Size(125, 25)
        Me.txtAmoRec10.TabIndex = 0
        '
        'txtMonInt11
        '
        Me.txtMonInt11.Location = New System.Drawing.Point(0, 0)
        Me.txtMonInt11.Name = "txtMonInt11"
        Me.txtMonInt11.Size = New System.Drawing.Size(125, 25)
        Me.txtMonInt11.TabIndex = 0
        '
        'txtAmoRec11
        '
        Me.txtAmoRec11.Location = New System.Drawing.Point(0, 0)
        Me.txtAmoRec11.Name = "txtAmoRec11"
        Me.txtAmoRec11.Size = New System.Drawing.Size(125, 25)
        Me.txtAmoRec11.TabIndex = 0
        '
        'txtMonInt10
        '
        Me.txtMonInt10.Location = New System.Drawing.Point(0, 0)
        Me.txtMonInt10.Name = "txtMonInt10"
        Me.txtMonInt10.Size = New System.Drawing.Size(125, 25)
        Me.txtMonInt10.TabIndex = 0
        '
        'txtTP10
        '
        Me.txtTP10.Location = New System.Drawing.Point(0, 0)
        Me.txtTP10.Name = "txtTP10"
        Me.txtTP10.Size = New System.Drawing.Size(125, 25)
        Me.txtTP10.TabIndex = 0
        '
        'txtTP9
        '
        Me.txtTP9.Location = New System.Drawing.Point(0, 0)
        Me.txtTP9.Name = "txtTP9"
        Me.txtTP9.Size = New System.Drawing.Size(125, 25)
        Me.txtTP9.TabIndex = 0
        '
        'txtTP11
        '
        Me.txtTP11.Location = New System.Drawing.Point(0, 0)
        Me.txtTP11.Name = "txtTP11"
        Me.txtTP11.Size = New System.Drawing.Size(125, 25)
        Me.txtTP11.TabIndex = 0
        '
        'txtTP5
        '
        Me.txtTP5.Location = New System.Drawing.Point(0, 0)
        Me.txtTP5.Name = "txtTP5"
        Me.txtTP5.Size = New System.Drawing.Size(125, 25)
        Me.txtTP5.TabIndex = 0
        '
        'txtMonInt1
        '
        Me.txtMonInt1.Location = New System.Drawing.Point(0, 0)
        Me.txtMonInt1.Name = "txtMonInt1"
        Me.txtMonInt1.Size = New System.Drawing.Size(125, 25)
        Me.txtMonInt1.TabIndex = 0
        '
        'txtAmoRec9
        '
        Me.txtAmoRec9.Location = New System.Drawing.Point(0, 0)
        Me.txtAmoRec9.Name = "txtAmoRec9"
        Me.txtAmoRec9.Size = New System.Drawing.Size(125, 25)
        Me.txtAmoRec9.TabIndex = 0
        '
        'txtMonInt12
        '
        Me.txtMonInt12.Location = New System.Drawing.Point(0, 0)
        Me.txtMonInt12.Name = "txtMonInt12"
        Me.txtMonInt12.Size = New System.Drawing.Size(125, 25)
        Me.txtMonInt12.TabIndex = 0
        '
        'txtAmoRec5
        '
        Me.txtAmoRec5.Location = New System.Drawing.Point(0, 0)
        Me.txtAmoRec5.Name = "txtAmoRec5"
        Me.txtAmoRec5.Size = New System.Drawing.Size(125, 25)
        Me.txtAmoRec5.TabIndex = 0
        '
        'txtAmoRec12
        '
        Me.txtAmoRec12.Location = New System.Drawing.Point(0, 0)
        Me.txtAmoRec12.Name = "txtAmoRec12"
        Me.txtAmoRec12.Size = New System.Drawing.Size(125, 25)
        Me.txtAmoRec12.TabIndex = 0
        '
        'txtMonInt9
        '
        Me.txtMonInt9.Location = New System.Drawing.Point(0, 0)
        Me.txtMonInt9.Name = "txtMonInt9"
        Me.txtMonInt9.Size = New System.Drawing.Size(125, 25)
        Me.txtMonInt9.TabIndex = 0
        '
        'txtAmoRec1
        '
        Me.txtAmoRec1.Location = New System.Drawing.Point(0, 0)
        Me.txtAmoRec1.Name = "txtAmoRec1"
        Me.txtAmoRec1.Size = New System.Drawing.Size(125, 25)
        Me.txtAmoRec1.TabIndex = 0
        '
        'txtMonInt5
        '
        Me.txtMonInt5.Location = New System.Drawing.Point(0, 0)
        Me.txtMonInt5.Name = "txtMonInt5"
        Me.txtMonInt5.Size = New System.Drawing.Size(125, 25)
        Me.txtMonInt5.TabIndex = 0
        '
        'txtTP1
        '
        Me.txtTP1.Location = New System.Drawing.Point(0, 0)
        Me.txtTP1.Name = "txtTP1"
        Me.txtTP1.Size = New System.Drawing.Size(125, 25)
        Me.txtTP1.TabIndex = 0
        '
        'txtTP12
        '
        Me.txtTP12.Location = New System.Drawing.Point(0, 0)
        Me.txtTP12.Name = "txtTP12"
        Me.txtTP12.Size = New System.Drawing.Size(125, 25)
        Me.txtTP12.TabIndex = 0
        '
        'txtTP8
        '
        Me.txtTP8.Location = New System.Drawing.Point(0, 0)
        Me.txtTP8.Name = "txtTP8"
        Me.txtTP8.Size = New System.Drawing.Size(125, 25)
        Me.txtTP8.TabIndex = 0
        '
        'txtMonthlyInterestTotal
        '
        Me.txtMonthlyInterestTotal.Location = New System.Drawing.Point(0, 0)
        Me.txtMonthlyInterestTotal.Name = "txtMonthlyInterestTotal"
        Me.txtMonthlyInterestTotal.Size = New System.Drawing.Size(125, 25)
        Me.txtMonthlyInterestTotal.TabIndex = 0
        '
        'txtMonInt2
        '
        Me.txtMonInt2.Location = New System.Drawing.Point(0, 0)
        Me.txtMonInt2.Name = "txtMonInt2"
        Me.txtMonInt2.Size = New System.Drawing.Size(125, 25)
        Me.txtMonInt2.TabIndex = 0
        '
        'txtAmoRecTotal
        '
        Me.txtAmoRecTotal.Location = New System.Drawing.Point(0, 0)
        Me.txtAmoRecTotal.Name = "txtAmoRecTotal"
        Me.txtAmoRecTotal.Size = New System.Drawing.Size(125, 25)
        Me.txtAmoRecTotal.TabIndex = 0
        '
        'txtTP4
        '
        Me.txtTP4.Location = New System.Drawing.Point(0, 0)
        Me.txtTP4.Name = "txtTP4"
        Me.txtTP4.Size = New System.Drawing.Size(125, 25)
        Me.txtTP4.TabIndex = 0
        '
        'txtMonInt6
        '
        Me.txtMonInt6.Location = New System.Drawing.Point(0, 0)
        Me.txtMonInt6.Name = "txtMonInt6"
        Me.txtMonInt6.Size = New System.Drawing.Size(125, 25)
        Me.txtMonInt6.TabIndex = 0
        '
        'txtAmoRec8
        '
        Me.txtAmoRec8.Location = New System.Drawing.Point(0, 0)
        Me.txtAmoRec8.Name = "txtAmoRec8"
        Me.txtAmoRec8.Size = New System.Drawing.Size(125, 25)
        Me.txtAmoRec8.TabIndex = 0
        '
        'txtTaxablePerquisiteTotal
        '
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(0, 0)
        Me.txtTaxablePerquisiteTotal.Name = "txtTaxablePerquisiteTotal"
        Me.txtTaxablePerquisiteTotal.Size = New System.Drawing.Size(125, 25)
        Me.txtTaxablePerquisiteTotal.TabIndex = 0
        '
        'txtMonInt3
        '
        Me.txtMonInt3.Location = New System.Drawing.Point(0, 0)
        Me.txtMonInt3.Name = "txtMonInt3"
        Me.txtMonInt3.Size = New System.Drawing.Size(125, 25)
        Me.txtMonInt3.TabIndex = 0
        '
        'txtAmoRec4
        '
        Me.txtAmoRec4.Location = New System.Drawing.Point(0, 0)
        Me.txtAmoRec4.Name = "txtAmoRec4"
        Me.txtAmoRec4.Size = New System.Drawing.Size(125, 25)
        Me.txtAmoRec4.TabIndex = 0
        '
        'txtMonInt7
        '
        Me.txtMonInt7.Location = New System.Drawing.Point(0, 0)
        Me.txtMonInt7.Name = "txtMonInt7"
        Me.txtMonInt7.Size = New System.Drawing.Size(125, 25)
        Me.txtMonInt7.TabIndex = 0
        '
        'txtMonInt8
        '
        Me.txtMonInt8.Location = New System.Drawing.Point(0, 0)
        Me.txtMonInt8.Name = "txtMonInt8"
        Me.txtMonInt8.Size = New System.Drawing.Size(125, 25)
        Me.txtMonInt8.TabIndex = 0
        '
        'txtMaxMonOut11
        '
        Me.txtMaxMonOut11.Location = New System.Drawing.Point(0, 0)
        Me.txtMaxMonOut11.Name = "txtMaxMonOut11"
        Me.txtMaxMonOut11.Size = New System.Drawing.Size(125, 25)
        Me.txtMaxMonOut11.TabIndex = 0
        '
        'txtAmoRec2
        '
        Me.txtAmoRec2.Location = New System.Drawing.Point(0, 0)
        Me.txtAmoRec2.Name = "txtAmoRec2"
        Me.txtAmoRec2.Size = New System.Drawing.Size(125, 25)
        Me.txtAmoRec2.TabIndex = 0
        '
        'txtMaxMonOut10
        '
        Me.txtMaxMonOut10.Location = New System.Drawing.Point(0, 0)
        Me.txtMaxMonOut10.Name = "txtMaxMonOut10"
        Me.txtMaxMonOut10.Size = New System.Drawing.Size(125, 25)
        Me.txtMaxMonOut10.TabIndex = 0
        '
        'txtMaxMonOut1
        '
        Me.txtMaxMonOut1.Location = New System.Drawing.Point(0, 0)
        Me.txtMaxMonOut1.Name = "txtMaxMonOut1"
        Me.txtMaxMonOut1.Size = New System.Drawing.Size(125, 25)
        Me.txtMaxMonOut1.TabIndex = 0
        '
        'txtMonInt4
        '
        Me.txtMonInt4.Location = New System.Drawing.Point(0, 0)
        Me.txtMonInt4.Name = "txtMonInt4"
        Me.txtMonInt4.Size = New System.Drawing.Size(125, 25)
        Me.txtMonInt4.TabIndex = 0
        '
        'txtMaxMonOut12
        '
        Me.txtMaxMonOut12.Location = New System.Drawing.Point(0, 0)
        Me.txtMaxMonOut12.Name = "txtMaxMonOut12"
        Me.txtMaxMonOut12.Size = New System.Drawing.Size(125, 25)
        Me.txtMaxMonOut12.TabIndex = 0
        '
        'txtAmoRec6
        '
        Me.txtAmoRec6.Location = New System.Drawing.Point(0, 0)
        Me.txtAmoRec6.Name = "txtAmoRec6"
        Me.txtAmoRec6.Size = New System.Drawing.Size(125, 25)
        Me.txtAmoRec6.TabIndex = 0
        '
        'txtMaxMonOut9
        '
        Me.txtMaxMonOut9.Location = New System.Drawing.Point(0, 0)
        Me.txtMaxMonOut9.Name = "txtMaxMonOut9"
        Me.txtMaxMonOut9.Size = New System.Drawing.Size(125, 25)
        Me.txtMaxMonOut9.TabIndex = 0
        '
        'txtTP7
        '
        Me.txtTP7.Location = New System.Drawing.Point(0, 0)
        Me.txtTP7.Name = "txtTP7"
        Me.txtTP7.Size = New System.Drawing.Size(125, 25)
        Me.txtTP7.TabIndex = 0
        '
        'txtMaxMonOut5
        '
        Me.txtMaxMonOut5.Location = New System.Drawing.Point(0, 0)
        Me.txtMaxMonOut5.Name = "txtMaxMonOut5"
        Me.txtMaxMonOut5.Size = New System.Drawing.Size(125, 25)
        Me.txtMaxMonOut5.TabIndex = 0
        '
        'txtAmoRec3
        '
        Me.txtAmoRec3.Location = New System.Drawing.Point(0, 0)
        Me.txtAmoRec3.Name = "txtAmoRec3"
        Me.txtAmoRec3.Size = New System.Drawing.Size(125, 25)
        Me.txtAmoRec3.TabIndex = 0
        '
        'txtMaxMonOut2
        '
        Me.txtMaxMonOut2.Location = New System.Drawing.Point(0, 0)
        Me.txtMaxMonOut2.Name = "txtMaxMonOut2"
        Me.txtMaxMonOut2.Size = New System.Drawing.Size(125, 25)
        Me.txtMaxMonOut2.TabIndex = 0
        '
        'txtTP3
        '
        Me.txtTP3.Location = New System.Drawing.Point(0, 0)
        Me.txtTP3.Name = "txtTP3"
        Me.txtTP3.Size = New System.Drawing.Size(125, 25)
        Me.txtTP3.TabIndex = 0
        '
        'txtMaxMonOut6
        '
        Me.txtMaxMonOut6.Location = New System.Drawing.Point(0, 0)
        Me.txtMaxMonOut6.Name = "txtMaxMonOut6"
        Me.txtMaxMonOut6.Size = New System.Drawing.Size(125, 25)
        Me.txtMaxMonOut6.TabIndex = 0
        '
        'txtAmoRec7
        '
        Me.txtAmoRec7.Location = New System.Drawing.Point(0, 0)
        Me.txtAmoRec7.Name = "txtAmoRec7"
        Me.txtAmoRec7.Size = New System.Drawing.Size(125, 25)
        Me.txtAmoRec7.TabIndex = 0
        '
        'txtMaxMonOut3
        '
        Me.txtMaxMonOut3.Location = New System.Drawing.Point(0, 0)
        Me.txtMaxMonOut3.Name = "txtMaxMonOut3"
        Me.txtMaxMonOut3.Size = New System.Drawing.Size(125, 25)
        Me.txtMaxMonOut3.TabIndex = 0
        '
        'txtTP6
        '
        Me.txtTP6.Location = New System.Drawing.Point(0, 0)
        Me.txtTP6.Name = "txtTP6"
        Me.txtTP6.Size = New System.Drawing.Size(125, 25)
        Me.txtTP6.TabIndex = 0
        '
        'txtMaxMonOut7
        '
        Me.txtMaxMonOut7.Location = New System.Drawing.Point(0, 0)
        Me.txtMaxMonOut7.Name = "txtMaxMonOut7"
        Me.txtMaxMonOut7.Size = New System.Drawing.Size(125, 25)
        Me.txtMaxMonOut7.TabIndex = 0
        '
        'txtTP2
        '
        Me.txtTP2.Location = New System.Drawing.Point(0, 0)
        Me.txtTP2.Name = "txtTP2"
        Me.txtTP2.Size = New System.Drawing.Size(125, 25)
        Me.txtTP2.TabIndex = 0
        '
        'txtMaxMonOut8
        '
        Me.txtMaxMonOut8.Location = New System.Drawing.Point(0, 0)
        Me.txtMaxMonOut8.Name = "txtMaxMonOut8"
        Me.txtMaxMonOut8.Size = New System.Drawing.Size(125, 25)
        Me.txtMaxMonOut8.TabIndex = 0
        '
        'txtMaxMonOut4
        '
        Me.txtMaxMonOut4.Location = New System.Drawing.Point(0, 0)
        Me.txtMaxMonOut4.Name = "txtMaxMonOut4"
        Me.txtMaxMonOut4.Size = New System.Drawing.Size(125, 25)
        Me.txtMaxMonOut4.TabIndex = 0
        '
        'txtMaxMonOutTotal
        '
        Me.txtMaxMonOutTotal.Location = New System.Drawing.Point(0, 0)
        Me.txtMaxMonOutTotal.Name = "txtMaxMonOutTotal"
        Me.txtMaxMonOutTotal.Size = New System.Drawing.Size(125, 25)
        Me.txtMaxMonOutTotal.TabIndex = 0
        '
        'frmMotarCarInfoPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(1639, 766)
        Me.Controls.Add(Me.Panel1)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmMotarCarInfoPerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Car"
        Me.Panel1.ResumeLayout(False)
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NameOfPerquisitetxt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel18.ResumeLayout(False)
        Me.CarOwnedEmployerPanel.ResumeLayout(False)
        Me.CarOwnedEmployerPanel.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.pnlCubCap1.ResumeLayout(False)
        Me.pnlCubCap1.PerformLayout()
        Me.pnlCubCap2.ResumeLayout(False)
        Me.pnlCubCap2.PerformLayout()
        CType(Me.txtValueofPerquisiteTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCubCap3.ResumeLayout(False)
        Me.pnlCubCap3.PerformLayout()
        Me.pnlCubCap4.ResumeLayout(False)
        Me.pnlCubCap4.PerformLayout()
        CType(Me.txtValueofPerquisite12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCubCap5.ResumeLayout(False)
        Me.pnlCubCap5.PerformLayout()
        Me.pnlCubCap6.ResumeLayout(False)
        CType(Me.txtExpendiure9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCostofCar5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpendiure8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWearTear4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpendiure7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCostofCar4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpendiure6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWearTear3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpendiure5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCostofCar3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpendiure4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWearTear2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpendiure3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCostofCar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpendiure2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWearTear1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpendiure1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCostofCar1, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

End Class
