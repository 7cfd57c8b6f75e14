Partial Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        txtRunAndMaintain7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtRunAndMaintain7.MaxLength = 15
        txtRunAndMaintain7.Name = "txtRunAndMaintain7"
        txtRunAndMaintain7.Size = New System.Drawing.Size(125, 24)
        txtRunAndMaintain7.TabIndex = 55
        txtRunAndMaintain7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtRunAndMaintain7.ThemeName = "ValrelixETDS"
        '
        'txtRunAndMaintain6
        '
        txtRunAndMaintain6.BackColor = System.Drawing.Color.White
        txtRunAndMaintain6.Location = New System.Drawing.Point(947, 261)
        txtRunAndMaintain6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtRunAndMaintain6.MaxLength = 15
        txtRunAndMaintain6.Name = "txtRunAndMaintain6"
        txtRunAndMaintain6.Size = New System.Drawing.Size(125, 24)
        txtRunAndMaintain6.TabIndex = 48
        txtRunAndMaintain6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtRunAndMaintain6.ThemeName = "ValrelixETDS"
        '
        'txtRunAndMaintain5
        '
        txtRunAndMaintain5.BackColor = System.Drawing.Color.White
        txtRunAndMaintain5.Location = New System.Drawing.Point(947, 226)
        txtRunAndMaintain5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtRunAndMaintain5.MaxLength = 15
        txtRunAndMaintain5.Name = "txtRunAndMaintain5"
        txtRunAndMaintain5.Size = New System.Drawing.Size(125, 24)
        txtRunAndMaintain5.TabIndex = 41
        txtRunAndMaintain5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtRunAndMaintain5.ThemeName = "ValrelixETDS"
        '
        'txtRunAndMaintain4
        '
        txtRunAndMaintain4.BackColor = System.Drawing.Color.White
        txtRunAndMaintain4.Location = New System.Drawing.Point(947, 191)
        txtRunAndMaintain4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtRunAndMaintain4.MaxLength = 15
        txtRunAndMaintain4.Name = "txtRunAndMaintain4"
        txtRunAndMaintain4.Size = New System.Drawing.Size(125, 24)
        txtRunAndMaintain4.TabIndex = 34
        txtRunAndMaintain4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtRunAndMaintain4.ThemeName = "ValrelixETDS"
        '
        'txtRunAndMaintain3
        '
        txtRunAndMaintain3.BackColor = System.Drawing.Color.White
        txtRunAndMaintain3.Location = New System.Drawing.Point(947, 156)
        txtRunAndMaintain3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtRunAndMaintain3.MaxLength = 15
        txtRunAndMaintain3.Name = "txtRunAndMaintain3"
        txtRunAndMaintain3.Size = New System.Drawing.Size(125, 24)
        txtRunAndMaintain3.TabIndex = 27
        txtRunAndMaintain3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtRunAndMaintain3.ThemeName = "ValrelixETDS"
        '
        'txtRunAndMaintain2
        '
        txtRunAndMaintain2.BackColor = System.Drawing.Color.White
        txtRunAndMaintain2.Location = New System.Drawing.Point(947, 121)
        txtRunAndMaintain2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtRunAndMaintain2.MaxLength = 15
        txtRunAndMaintain2.Name = "txtRunAndMaintain2"
        txtRunAndMaintain2.Size = New System.Drawing.Size(125, 24)
        txtRunAndMaintain2.TabIndex = 20
        txtRunAndMaintain2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtRunAndMaintain2.ThemeName = "ValrelixETDS"
        '
        'txtRunAndMaintain1
        '
        txtRunAndMaintain1.BackColor = System.Drawing.Color.White
        txtRunAndMaintain1.Location = New System.Drawing.Point(947, 86)
        txtRunAndMaintain1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtRunAndMaintain1.MaxLength = 15
        txtRunAndMaintain1.Name = "txtRunAndMaintain1"
        txtRunAndMaintain1.Size = New System.Drawing.Size(125, 24)
        txtRunAndMaintain1.TabIndex = 13
        txtRunAndMaintain1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtRunAndMaintain1.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditureTotal
        '
        txtOfficialExpenditureTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtOfficialExpenditureTotal.Enabled = False
        txtOfficialExpenditureTotal.Location = New System.Drawing.Point(1475, 514)
        txtOfficialExpenditureTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtOfficialExpenditureTotal.MaxLength = 15
        txtOfficialExpenditureTotal.Name = "txtOfficialExpenditureTotal"
        txtOfficialExpenditureTotal.Size = New System.Drawing.Size(125, 24)
        txtOfficialExpenditureTotal.TabIndex = 97
        txtOfficialExpenditureTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtOfficialExpenditureTotal.ThemeName = "ValrelixETDS"
        '
        'txtSalaryofDriver12
        '
        txtSalaryofDriver12.BackColor = System.Drawing.Color.White
        txtSalaryofDriver12.Location = New System.Drawing.Point(816, 471)
        txtSalaryofDriver12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtSalaryofDriver12.MaxLength = 15
        txtSalaryofDriver12.Name = "txtSalaryofDriver12"
        txtSalaryofDriver12.Size = New System.Drawing.Size(125, 24)
        txtSalaryofDriver12.TabIndex = 89
        txtSalaryofDriver12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtSalaryofDriver12.ThemeName = "ValrelixETDS"
        '
        'txtSalaryofDriver11
        '
        txtSalaryofDriver11.BackColor = System.Drawing.Color.White
        txtSalaryofDriver11.Location = New System.Drawing.Point(816, 436)
        txtSalaryofDriver11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtSalaryofDriver11.MaxLength = 15
        txtSalaryofDriver11.Name = "txtSalaryofDriver11"
        txtSalaryofDriver11.Size = New System.Drawing.Size(125, 24)
        txtSalaryofDriver11.TabIndex = 82
        txtSalaryofDriver11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtSalaryofDriver11.ThemeName = "ValrelixETDS"
        '
        'txtExpendiureTotal
        '
        txtExpendiureTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtExpendiureTotal.Enabled = False
        txtExpendiureTotal.Location = New System.Drawing.Point(1341, 514)
        txtExpendiureTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtExpendiureTotal.MaxLength = 15
        txtExpendiureTotal.Name = "txtExpendiureTotal"
        txtExpendiureTotal.Size = New System.Drawing.Size(125, 24)
        txtExpendiureTotal.TabIndex = 96
        txtExpendiureTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtExpendiureTotal.ThemeName = "ValrelixETDS"
        '
        'txtSalaryofDriver10
        '
        txtSalaryofDriver10.BackColor = System.Drawing.Color.White
        txtSalaryofDriver10.Location = New System.Drawing.Point(816, 401)
        txtSalaryofDriver10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtSalaryofDriver10.MaxLength = 15
        txtSalaryofDriver10.Name = "txtSalaryofDriver10"
        txtSalaryofDriver10.Size = New System.Drawing.Size(125, 24)
        txtSalaryofDriver10.TabIndex = 75
        txtSalaryofDriver10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtSalaryofDriver10.ThemeName = "ValrelixETDS"
        '
        'txtSalaryofDriver9
        '
        txtSalaryofDriver9.BackColor = System.Drawing.Color.White
        txtSalaryofDriver9.Location = New System.Drawing.Point(816, 366)
        txtSalaryofDriver9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtSalaryofDriver9.MaxLength = 15
        txtSalaryofDriver9.Name = "txtSalaryofDriver9"
        txtSalaryofDriver9.Size = New System.Drawing.Size(125, 24)
        txtSalaryofDriver9.TabIndex = 68
        txtSalaryofDriver9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtSalaryofDriver9.ThemeName = "ValrelixETDS"
        '
        'txtSalaryofDriver8
        '
        txtSalaryofDriver8.BackColor = System.Drawing.Color.White
        txtSalaryofDriver8.Location = New System.Drawing.Point(816, 331)
        txtSalaryofDriver8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtSalaryofDriver8.MaxLength = 15
        txtSalaryofDriver8.Name = "txtSalaryofDriver8"
        txtSalaryofDriver8.Size = New System.Drawing.Size(125, 24)
        txtSalaryofDriver8.TabIndex = 61
        txtSalaryofDriver8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtSalaryofDriver8.ThemeName = "ValrelixETDS"
        '
        'txtSalaryofDriver7
        '
        txtSalaryofDriver7.BackColor = System.Drawing.Color.White
        txtSalaryofDriver7.Location = New System.Drawing.Point(816, 295)
        txtSalaryofDriver7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtSalaryofDriver7.MaxLength = 15
        txtSalaryofDriver7.Name = "txtSalaryofDriver7"
        txtSalaryofDriver7.Size = New System.Drawing.Size(125, 24)
        txtSalaryofDriver7.TabIndex = 54
        txtSalaryofDriver7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtSalaryofDriver7.ThemeName = "ValrelixETDS"
        '
        'txtSalaryofDriver6
        '
        txtSalaryofDriver6.BackColor = System.Drawing.Color.White
        txtSalaryofDriver6.Location = New System.Drawing.Point(816, 261)
        txtSalaryofDriver6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtSalaryofDriver6.MaxLength = 15
        txtSalaryofDriver6.Name = "txtSalaryofDriver6"
        txtSalaryofDriver6.Size = New System.Drawing.Size(125, 24)
        txtSalaryofDriver6.TabIndex = 47
        txtSalaryofDriver6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtSalaryofDriver6.ThemeName = "ValrelixETDS"
        '
        'txtSalaryofDriver5
        '
        txtSalaryofDriver5.BackColor = System.Drawing.Color.White
        txtSalaryofDriver5.Location = New System.Drawing.Point(816, 226)
        txtSalaryofDriver5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtSalaryofDriver5.MaxLength = 15
        txtSalaryofDriver5.Name = "txtSalaryofDriver5"
        txtSalaryofDriver5.Size = New System.Drawing.Size(125, 24)
        txtSalaryofDriver5.TabIndex = 40
        txtSalaryofDriver5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtSalaryofDriver5.ThemeName = "ValrelixETDS"
        '
        'txtSalaryofDriver4
        '
        txtSalaryofDriver4.BackColor = System.Drawing.Color.White
        txtSalaryofDriver4.Location = New System.Drawing.Point(816, 191)
        txtSalaryofDriver4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtSalaryofDriver4.MaxLength = 15
        txtSalaryofDriver4.Name = "txtSalaryofDriver4"
        txtSalaryofDriver4.Size = New System.Drawing.Size(125, 24)
        txtSalaryofDriver4.TabIndex = 33
        txtSalaryofDriver4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtSalaryofDriver4.ThemeName = "ValrelixETDS"
        '
        'txtSalaryofDriver3
        '
        txtSalaryofDriver3.BackColor = System.Drawing.Color.White
        txtSalaryofDriver3.Location = New System.Drawing.Point(816, 156)
        txtSalaryofDriver3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtSalaryofDriver3.MaxLength = 15
        txtSalaryofDriver3.Name = "txtSalaryofDriver3"
        txtSalaryofDriver3.Size = New System.Drawing.Size(125, 24)
        txtSalaryofDriver3.TabIndex = 26
        txtSalaryofDriver3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtSalaryofDriver3.ThemeName = "ValrelixETDS"
        '
        'txtSalaryofDriver2
        '
        txtSalaryofDriver2.BackColor = System.Drawing.Color.White
        txtSalaryofDriver2.Location = New System.Drawing.Point(816, 121)
        txtSalaryofDriver2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtSalaryofDriver2.MaxLength = 15
        txtSalaryofDriver2.Name = "txtSalaryofDriver2"
        txtSalaryofDriver2.Size = New System.Drawing.Size(125, 24)
        txtSalaryofDriver2.TabIndex = 19
        txtSalaryofDriver2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtSalaryofDriver2.ThemeName = "ValrelixETDS"
        '
        'txtSalaryofDriver1
        '
        txtSalaryofDriver1.BackColor = System.Drawing.Color.White
        txtSalaryofDriver1.Location = New System.Drawing.Point(816, 86)
        txtSalaryofDriver1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtSalaryofDriver1.MaxLength = 15
        txtSalaryofDriver1.Name = "txtSalaryofDriver1"
        txtSalaryofDriver1.Size = New System.Drawing.Size(125, 24)
        txtSalaryofDriver1.TabIndex = 12
        txtSalaryofDriver1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtSalaryofDriver1.ThemeName = "ValrelixETDS"
        '
        'txtHireCharges12
        '
        txtHireCharges12.BackColor = System.Drawing.Color.White
        txtHireCharges12.Location = New System.Drawing.Point(681, 471)
        txtHireCharges12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtHireCharges12.MaxLength = 15
        txtHireCharges12.Name = "txtHireCharges12"
        txtHireCharges12.Size = New System.Drawing.Size(125, 24)
        txtHireCharges12.TabIndex = 88
        txtHireCharges12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtHireCharges12.ThemeName = "ValrelixETDS"
        '
        'txtHireCharges11
        '
        txtHireCharges11.BackColor = System.Drawing.Color.White
        txtHireCharges11.Location = New System.Drawing.Point(681, 436)
        txtHireCharges11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtHireCharges11.MaxLength = 15
        txtHireCharges11.Name = "txtHireCharges11"
        txtHireCharges11.Size = New System.Drawing.Size(125, 24)
        txtHireCharges11.TabIndex = 81
        txtHireCharges11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtHireCharges11.ThemeName = "ValrelixETDS"
        '
        'txtHireCharges10
        '
        txtHireCharges10.BackColor = System.Drawing.Color.White
        txtHireCharges10.Location = New System.Drawing.Point(681, 401)
        txtHireCharges10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtHireCharges10.MaxLength = 15
        txtHireCharges10.Name = "txtHireCharges10"
        txtHireCharges10.Size = New System.Drawing.Size(125, 24)
        txtHireCharges10.TabIndex = 74
        txtHireCharges10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtHireCharges10.ThemeName = "ValrelixETDS"
        '
        'txtHireCharges9
        '
        txtHireCharges9.BackColor = System.Drawing.Color.White
        txtHireCharges9.Location = New System.Drawing.Point(681, 366)
        txtHireCharges9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtHireCharges9.MaxLength = 15
        txtHireCharges9.Name = "txtHireCharges9"
        txtHireCharges9.Size = New System.Drawing.Size(125, 24)
        txtHireCharges9.TabIndex = 67
        txtHireCharges9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtHireCharges9.ThemeName = "ValrelixETDS"
        '
        'txtHireCharges8
        '
        txtHireCharges8.BackColor = System.Drawing.Color.White
        txtHireCharges8.Location = New System.Drawing.Point(681, 331)
        txtHireCharges8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtHireCharges8.MaxLength = 15
        txtHireCharges8.Name = "txtHireCharges8"
        txtHireCharges8.Size = New System.Drawing.Size(125, 24)
        txtHireCharges8.TabIndex = 60
        txtHireCharges8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtHireCharges8.ThemeName = "ValrelixETDS"
        '
        'txtHireCharges7
        '
        txtHireCharges7.BackColor = System.Drawing.Color.White
        txtHireCharges7.Location = New System.Drawing.Point(681, 295)
        txtHireCharges7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtHireCharges7.MaxLength = 15
        txtHireCharges7.Name = "txtHireCharges7"
        txtHireCharges7.Size = New System.Drawing.Size(125, 24)
        txtHireCharges7.TabIndex = 53
        txtHireCharges7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtHireCharges7.ThemeName = "ValrelixETDS"
        '
        'txtHireCharges6
        '
        txtHireCharges6.BackColor = System.Drawing.Color.White
        txtHireCharges6.Location = New System.Drawing.Point(681, 261)
        txtHireCharges6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtHireCharges6.MaxLength = 15
        txtHireCharges6.Name = "txtHireCharges6"
        txtHireCharges6.Size = New System.Drawing.Size(125, 24)
        txtHireCharges6.TabIndex = 46
        txtHireCharges6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtHireCharges6.ThemeName = "ValrelixETDS"
        '
        'txtHireCharges5
        '
        txtHireCharges5.BackColor = System.Drawing.Color.White
        txtHireCharges5.Location = New System.Drawing.Point(681, 226)
        txtHireCharges5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtHireCharges5.MaxLength = 15
        txtHireCharges5.Name = "txtHireCharges5"
        txtHireCharges5.Size = New System.Drawing.Size(125, 24)
        txtHireCharges5.TabIndex = 39
        txtHireCharges5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtHireCharges5.ThemeName = "ValrelixETDS"
        '
        'txtHireCharges4
        '
        txtHireCharges4.BackColor = System.Drawing.Color.White
        txtHireCharges4.Location = New System.Drawing.Point(681, 191)
        txtHireCharges4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtHireCharges4.MaxLength = 15
        txtHireCharges4.Name = "txtHireCharges4"
        txtHireCharges4.Size = New System.Drawing.Size(125, 24)
        txtHireCharges4.TabIndex = 32
        txtHireCharges4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtHireCharges4.ThemeName = "ValrelixETDS"
        '
        'txtHireCharges3
        '
        txtHireCharges3.BackColor = System.Drawing.Color.White
        txtHireCharges3.Location = New System.Drawing.Point(681, 156)
        txtHireCharges3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtHireCharges3.MaxLength = 15
        txtHireCharges3.Name = "txtHireCharges3"
        txtHireCharges3.Size = New System.Drawing.Size(125, 24)
        txtHireCharges3.TabIndex = 25
        txtHireCharges3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtHireCharges3.ThemeName = "ValrelixETDS"
        '
        'txtHireCharges2
        '
        txtHireCharges2.BackColor = System.Drawing.Color.White
        txtHireCharges2.Location = New System.Drawing.Point(681, 121)
        txtHireCharges2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtHireCharges2.MaxLength = 15
        txtHireCharges2.Name = "txtHireCharges2"
        txtHireCharges2.Size = New System.Drawing.Size(125, 24)
        txtHireCharges2.TabIndex = 18
        txtHireCharges2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtHireCharges2.ThemeName = "ValrelixETDS"
        '
        'txtHireCharges1
        '
        txtHireCharges1.BackColor = System.Drawing.Color.White
        txtHireCharges1.Location = New System.Drawing.Point(681, 86)
        txtHireCharges1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtHireCharges1.MaxLength = 15
        txtHireCharges1.Name = "txtHireCharges1"
        txtHireCharges1.Size = New System.Drawing.Size(125, 24)
        txtHireCharges1.TabIndex = 11
        txtHireCharges1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtHireCharges1.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure12
        '
        txtOfficialExpenditure12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtOfficialExpenditure12.Enabled = False
        txtOfficialExpenditure12.Location = New System.Drawing.Point(1475, 471)
        txtOfficialExpenditure12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtOfficialExpenditure12.MaxLength = 15
        txtOfficialExpenditure12.Name = "txtOfficialExpenditure12"
        txtOfficialExpenditure12.Size = New System.Drawing.Size(125, 24)
        txtOfficialExpenditure12.TabIndex = 90
        txtOfficialExpenditure12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtOfficialExpenditure12.ThemeName = "ValrelixETDS"
        '
        'txtWearTear12
        '
        txtWearTear12.BackColor = System.Drawing.Color.White
        txtWearTear12.Location = New System.Drawing.Point(551, 471)
        txtWearTear12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtWearTear12.MaxLength = 15
        txtWearTear12.Name = "txtWearTear12"
        txtWearTear12.Size = New System.Drawing.Size(125, 24)
        txtWearTear12.TabIndex = 87
        txtWearTear12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtWearTear12.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure11
        '
        txtOfficialExpenditure11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtOfficialExpenditure11.Enabled = False
        txtOfficialExpenditure11.Location = New System.Drawing.Point(1475, 436)
        txtOfficialExpenditure11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtOfficialExpenditure11.MaxLength = 15
        txtOfficialExpenditure11.Name = "txtOfficialExpenditure11"
        txtOfficialExpenditure11.Size = New System.Drawing.Size(125, 24)
        txtOfficialExpenditure11.TabIndex = 83
        txtOfficialExpenditure11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtOfficialExpenditure11.ThemeName = "ValrelixETDS"
        '
        'txtCostofCar12
        '
        txtCostofCar12.BackColor = System.Drawing.Color.White
        txtCostofCar12.Location = New System.Drawing.Point(420, 471)
        txtCostofCar12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtCostofCar12.MaxLength = 15
        txtCostofCar12.Name = "txtCostofCar12"
        txtCostofCar12.Size = New System.Drawing.Size(125, 24)
        txtCostofCar12.TabIndex = 86
        txtCostofCar12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtCostofCar12.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure10
        '
        txtOfficialExpenditure10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtOfficialExpenditure10.Enabled = False
        txtOfficialExpenditure10.Location = New System.Drawing.Point(1475, 401)
        txtOfficialExpenditure10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtOfficialExpenditure10.MaxLength = 15
        txtOfficialExpenditure10.Name = "txtOfficialExpenditure10"
        txtOfficialExpenditure10.Size = New System.Drawing.Size(125, 24)
        txtOfficialExpenditure10.TabIndex = 76
        txtOfficialExpenditure10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtOfficialExpenditure10.ThemeName = "ValrelixETDS"
        '
        'txtWearTear11
        '
        txtWearTear11.BackColor = System.Drawing.Color.White
        txtWearTear11.Location = New System.Drawing.Point(551, 436)
        txtWearTear11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtWearTear11.MaxLength = 15
        txtWearTear11.Name = "txtWearTear11"
        txtWearTear11.Size = New System.Drawing.Size(125, 24)
        txtWearTear11.TabIndex = 80
        txtWearTear11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtWearTear11.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure9
        '
        txtOfficialExpenditure9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtOfficialExpenditure9.Enabled = False
        txtOfficialExpenditure9.Location = New System.Drawing.Point(1475, 366)
        txtOfficialExpenditure9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtOfficialExpenditure9.MaxLength = 15
        txtOfficialExpenditure9.Name = "txtOfficialExpenditure9"
        txtOfficialExpenditure9.Size = New System.Drawing.Size(125, 24)
        txtOfficialExpenditure9.TabIndex = 69
        txtOfficialExpenditure9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtOfficialExpenditure9.ThemeName = "ValrelixETDS"
        '
        'txtCostofCar11
        '
        txtCostofCar11.BackColor = System.Drawing.Color.White
        txtCostofCar11.Location = New System.Drawing.Point(420, 436)
        txtCostofCar11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtCostofCar11.MaxLength = 15
        txtCostofCar11.Name = "txtCostofCar11"
        txtCostofCar11.Size = New System.Drawing.Size(125, 24)
        txtCostofCar11.TabIndex = 79
        txtCostofCar11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtCostofCar11.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure8
        '
        txtOfficialExpenditure8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtOfficialExpenditure8.Enabled = False
        txtOfficialExpenditure8.Location = New System.Drawing.Point(1475, 331)
        txtOfficialExpenditure8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtOfficialExpenditure8.MaxLength = 15
        txtOfficialExpenditure8.Name = "txtOfficialExpenditure8"
        txtOfficialExpenditure8.Size = New System.Drawing.Size(125, 24)
        txtOfficialExpenditure8.TabIndex = 62
        txtOfficialExpenditure8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtOfficialExpenditure8.ThemeName = "ValrelixETDS"
        '
        'txtWearTear10
        '
        txtWearTear10.BackColor = System.Drawing.Color.White
        txtWearTear10.Location = New System.Drawing.Point(551, 401)
        txtWearTear10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtWearTear10.MaxLength = 15
        txtWearTear10.Name = "txtWearTear10"
        txtWearTear10.Size = New System.Drawing.Size(125, 24)
        txtWearTear10.TabIndex = 73
        txtWearTear10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtWearTear10.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure7
        '
        txtOfficialExpenditure7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtOfficialExpenditure7.Enabled = False
        txtOfficialExpenditure7.Location = New System.Drawing.Point(1475, 295)
        txtOfficialExpenditure7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtOfficialExpenditure7.MaxLength = 15
        txtOfficialExpenditure7.Name = "txtOfficialExpenditure7"
        txtOfficialExpenditure7.Size = New System.Drawing.Size(125, 24)
        txtOfficialExpenditure7.TabIndex = 55
        txtOfficialExpenditure7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtOfficialExpenditure7.ThemeName = "ValrelixETDS"
        '
        'txtCostofCar10
        '
        txtCostofCar10.BackColor = System.Drawing.Color.White
        txtCostofCar10.Location = New System.Drawing.Point(420, 401)
        txtCostofCar10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtCostofCar10.MaxLength = 15
        txtCostofCar10.Name = "txtCostofCar10"
        txtCostofCar10.Size = New System.Drawing.Size(125, 24)
        txtCostofCar10.TabIndex = 72
        txtCostofCar10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtCostofCar10.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure6
        '
        txtOfficialExpenditure6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtOfficialExpenditure6.Enabled = False
        txtOfficialExpenditure6.Location = New System.Drawing.Point(1475, 261)
        txtOfficialExpenditure6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtOfficialExpenditure6.MaxLength = 15
        txtOfficialExpenditure6.Name = "txtOfficialExpenditure6"
        txtOfficialExpenditure6.Size = New System.Drawing.Size(125, 24)
        txtOfficialExpenditure6.TabIndex = 48
        txtOfficialExpenditure6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtOfficialExpenditure6.ThemeName = "ValrelixETDS"
        '
        'txtWearTear9
        '
        txtWearTear9.BackColor = System.Drawing.Color.White
        txtWearTear9.Location = New System.Drawing.Point(551, 366)
        txtWearTear9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtWearTear9.MaxLength = 15
        txtWearTear9.Name = "txtWearTear9"
        txtWearTear9.Size = New System.Drawing.Size(125, 24)
        txtWearTear9.TabIndex = 66
        txtWearTear9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtWearTear9.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure5
        '
        txtOfficialExpenditure5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtOfficialExpenditure5.Enabled = False
        txtOfficialExpenditure5.Location = New System.Drawing.Point(1475, 226)
        txtOfficialExpenditure5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtOfficialExpenditure5.MaxLength = 15
        txtOfficialExpenditure5.Name = "txtOfficialExpenditure5"
        txtOfficialExpenditure5.Size = New System.Drawing.Size(125, 24)
        txtOfficialExpenditure5.TabIndex = 41
        txtOfficialExpenditure5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtOfficialExpenditure5.ThemeName = "ValrelixETDS"
        '
        'txtCostofCar9
        '
        txtCostofCar9.BackColor = System.Drawing.Color.White
        txtCostofCar9.Location = New System.Drawing.Point(420, 366)
        txtCostofCar9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtCostofCar9.MaxLength = 15
        txtCostofCar9.Name = "txtCostofCar9"
        txtCostofCar9.Size = New System.Drawing.Size(125, 24)
        txtCostofCar9.TabIndex = 65
        txtCostofCar9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtCostofCar9.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure4
        '
        txtOfficialExpenditure4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtOfficialExpenditure4.Enabled = False
        txtOfficialExpenditure4.Location = New System.Drawing.Point(1475, 191)
        txtOfficialExpenditure4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtOfficialExpenditure4.MaxLength = 15
        txtOfficialExpenditure4.Name = "txtOfficialExpenditure4"
        txtOfficialExpenditure4.Size = New System.Drawing.Size(125, 24)
        txtOfficialExpenditure4.TabIndex = 34
        txtOfficialExpenditure4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtOfficialExpenditure4.ThemeName = "ValrelixETDS"
        '
        'txtWearTear8
        '
        txtWearTear8.BackColor = System.Drawing.Color.White
        txtWearTear8.Location = New System.Drawing.Point(551, 331)
        txtWearTear8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtWearTear8.MaxLength = 15
        txtWearTear8.Name = "txtWearTear8"
        txtWearTear8.Size = New System.Drawing.Size(125, 24)
        txtWearTear8.TabIndex = 59
        txtWearTear8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtWearTear8.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure3
        '
        txtOfficialExpenditure3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtOfficialExpenditure3.Enabled = False
        txtOfficialExpenditure3.Location = New System.Drawing.Point(1475, 156)
        txtOfficialExpenditure3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtOfficialExpenditure3.MaxLength = 15
        txtOfficialExpenditure3.Name = "txtOfficialExpenditure3"
        txtOfficialExpenditure3.Size = New System.Drawing.Size(125, 24)
        txtOfficialExpenditure3.TabIndex = 27
        txtOfficialExpenditure3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtOfficialExpenditure3.ThemeName = "ValrelixETDS"
        '
        'txtCostofCar8
        '
        txtCostofCar8.BackColor = System.Drawing.Color.White
        txtCostofCar8.Location = New System.Drawing.Point(420, 331)
        txtCostofCar8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtCostofCar8.MaxLength = 15
        txtCostofCar8.Name = "txtCostofCar8"
        txtCostofCar8.Size = New System.Drawing.Size(125, 24)
        txtCostofCar8.TabIndex = 58
        txtCostofCar8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtCostofCar8.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure2
        '
        txtOfficialExpenditure2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtOfficialExpenditure2.Enabled = False
        txtOfficialExpenditure2.Location = New System.Drawing.Point(1475, 121)
        txtOfficialExpenditure2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtOfficialExpenditure2.MaxLength = 15
        txtOfficialExpenditure2.Name = "txtOfficialExpenditure2"
        txtOfficialExpenditure2.Size = New System.Drawing.Size(125, 24)
        txtOfficialExpenditure2.TabIndex = 20
        txtOfficialExpenditure2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtOfficialExpenditure2.ThemeName = "ValrelixETDS"
        '
        'txtWearTear7
        '
        txtWearTear7.BackColor = System.Drawing.Color.White
        txtWearTear7.Location = New System.Drawing.Point(551, 295)
        txtWearTear7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtWearTear7.MaxLength = 15
        txtWearTear7.Name = "txtWearTear7"
        txtWearTear7.Size = New System.Drawing.Size(125, 24)
        txtWearTear7.TabIndex = 52
        txtWearTear7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtWearTear7.ThemeName = "ValrelixETDS"
        '
        'txtOfficialExpenditure1
        '
        txtOfficialExpenditure1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtOfficialExpenditure1.Enabled = False
        txtOfficialExpenditure1.Location = New System.Drawing.Point(1475, 86)
        txtOfficialExpenditure1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtOfficialExpenditure1.MaxLength = 15
        txtOfficialExpenditure1.Name = "txtOfficialExpenditure1"
        txtOfficialExpenditure1.Size = New System.Drawing.Size(125, 24)
        txtOfficialExpenditure1.TabIndex = 13
        txtOfficialExpenditure1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtOfficialExpenditure1.ThemeName = "ValrelixETDS"
        '
        'txtCostofCar7
        '
        txtCostofCar7.BackColor = System.Drawing.Color.White
        txtCostofCar7.Location = New System.Drawing.Point(420, 295)
        txtCostofCar7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtCostofCar7.MaxLength = 15
        txtCostofCar7.Name = "txtCostofCar7"
        txtCostofCar7.Size = New System.Drawing.Size(125, 24)
        txtCostofCar7.TabIndex = 51
        txtCostofCar7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtCostofCar7.ThemeName = "ValrelixETDS"
        '
        'txtExpendiure12
        '
        txtExpendiure12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtExpendiure12.Enabled = False
        txtExpendiure12.Location = New System.Drawing.Point(1341, 471)
        txtExpendiure12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtExpendiure12.MaxLength = 15
        txtExpendiure12.Name = "txtExpendiure12"
        txtExpendiure12.Size = New System.Drawing.Size(125, 24)
        txtExpendiure12.TabIndex = 89
        txtExpendiure12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtExpendiure12.ThemeName = "ValrelixETDS"
        '
        'txtWearTear6
        '
        txtWearTear6.BackColor = System.Drawing.Color.White
        txtWearTear6.Location = New System.Drawing.Point(551, 261)
        txtWearTear6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtWearTear6.MaxLength = 15
        txtWearTear6.Name = "txtWearTear6"
        txtWearTear6.Size = New System.Drawing.Size(125, 24)
        txtWearTear6.TabIndex = 45
        txtWearTear6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtWearTear6.ThemeName = "ValrelixETDS"
        '
        'txtExpendiure11
        '
        txtExpendiure11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtExpendiure11.Enabled = False
        txtExpendiure11.Location = New System.Drawing.Point(1341, 436)
        txtExpendiure11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtExpendiure11.MaxLength = 15
        txtExpendiure11.Name = "txtExpendiure11"
        txtExpendiure11.Size = New System.Drawing.Size(125, 24)
        txtExpendiure11.TabIndex = 82
        txtExpendiure11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtExpendiure11.ThemeName = "ValrelixETDS"
        '
        'txtCostofCar6
        '
        txtCostofCar6.BackColor = System.Drawing.Color.White
        txtCostofCar6.Location = New System.Drawing.Point(420, 261)
        txtCostofCar6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtCostofCar6.MaxLength = 15
        txtCostofCar6.Name = "txtCostofCar6"
        txtCostofCar6.Size = New System.Drawing.Size(125, 24)
        txtCostofCar6.TabIndex = 44
        txtCostofCar6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtCostofCar6.ThemeName = "ValrelixETDS"
        '
        'txtExpendiure10
        '
        txtExpendiure10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtExpendiure10.Enabled = False
        txtExpendiure10.Location = New System.Drawing.Point(1341, 401)
        txtExpendiure10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtExpendiure10.MaxLength = 15
        txtExpendiure10.Name = "txtExpendiure10"
        txtExpendiure10.Size = New System.Drawing.Size(125, 24)
        txtExpendiure10.TabIndex = 75
        txtExpendiure10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtExpendiure10.ThemeName = "ValrelixETDS"
        '
        'txtWearTear5
        '
        txtWearTear5.BackColor = System.Drawing.Color.White
        txtWearTear5.Location = New System.Drawing.Point(551, 226)
        txtWearTear5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtWearTear5.MaxLength = 15
        txtWearTear5.Name = "txtWearTear5"
        txtWearTear5.Size = New System.Drawing.Size(125, 24)
        txtWearTear5.TabIndex = 38
        txtWearTear5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtWearTear5.ThemeName = "ValrelixETDS"
        '
        'txtExpendiure9
        '
        txtExpendiure9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        txtExpendiure9.Enabled = False
        txtExpendiure9.Location = New System.Drawing.Point(1341, 366)
        txtExpendiure9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        txtExpendiure9.MaxLength = 15
        txtExpendiure9.Name = "txtExpendiure9"
    End Sub

End Class
