Partial Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'CheckBox9
        '
        Me.CheckBox9.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox9.TabIndex = 65
        Me.CheckBox9.UseVisualStyleBackColor = True
        Me.CheckBox9.Visible = False
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(9, 328)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox13.TabIndex = 97
        Me.CheckBox13.UseVisualStyleBackColor = True
        Me.CheckBox13.Visible = False
        '
        'txtTP8
        '
        Me.txtTP8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP8.Enabled = False
        Me.txtTP8.Location = New System.Drawing.Point(904, 190)
        Me.txtTP8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP8.MaxLength = 15
        Me.txtTP8.Name = "txtTP8"
        Me.txtTP8.Size = New System.Drawing.Size(107, 20)
        Me.txtTP8.TabIndex = 64
        Me.txtTP8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP8.ThemeName = "ValrelixETDS"
        Me.txtTP8.Visible = False
        '
        'NOP23
        '
        Me.NOP23.Location = New System.Drawing.Point(106, 594)
        Me.NOP23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP23.MaxLength = 15
        Me.NOP23.Name = "NOP23"
        Me.NOP23.Size = New System.Drawing.Size(107, 20)
        Me.NOP23.TabIndex = 177
        Me.NOP23.ThemeName = "ValrelixETDS"
        Me.NOP23.Visible = False
        '
        'txtTP7
        '
        Me.txtTP7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP7.Enabled = False
        Me.txtTP7.Location = New System.Drawing.Point(904, 163)
        Me.txtTP7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP7.MaxLength = 15
        Me.txtTP7.Name = "txtTP7"
        Me.txtTP7.Size = New System.Drawing.Size(107, 20)
        Me.txtTP7.TabIndex = 56
        Me.txtTP7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP7.ThemeName = "ValrelixETDS"
        Me.txtTP7.Visible = False
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Location = New System.Drawing.Point(9, 409)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox16.TabIndex = 121
        Me.CheckBox16.UseVisualStyleBackColor = True
        Me.CheckBox16.Visible = False
        '
        'txtAmoRec8
        '
        Me.txtAmoRec8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec8.Enabled = False
        Me.txtAmoRec8.Location = New System.Drawing.Point(780, 190)
        Me.txtAmoRec8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec8.MaxLength = 15
        Me.txtAmoRec8.Name = "txtAmoRec8"
        Me.txtAmoRec8.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec8.TabIndex = 63
        Me.txtAmoRec8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec8.ThemeName = "ValrelixETDS"
        Me.txtAmoRec8.Visible = False
        '
        'txtNoOfYears22
        '
        Me.txtNoOfYears22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears22.Enabled = False
        Me.txtNoOfYears22.Location = New System.Drawing.Point(509, 568)
        Me.txtNoOfYears22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears22.MaxLength = 15
        Me.txtNoOfYears22.Name = "txtNoOfYears22"
        Me.txtNoOfYears22.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears22.TabIndex = 172
        Me.txtNoOfYears22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears22.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears22.Visible = False
        '
        'txtAmoRec7
        '
        Me.txtAmoRec7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec7.Enabled = False
        Me.txtAmoRec7.Location = New System.Drawing.Point(780, 163)
        Me.txtAmoRec7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec7.MaxLength = 15
        Me.txtAmoRec7.Name = "txtAmoRec7"
        Me.txtAmoRec7.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec7.TabIndex = 55
        Me.txtAmoRec7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec7.ThemeName = "ValrelixETDS"
        Me.txtAmoRec7.Visible = False
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New System.Drawing.Point(9, 355)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox14.TabIndex = 105
        Me.CheckBox14.UseVisualStyleBackColor = True
        Me.CheckBox14.Visible = False
        '
        'txtNoOfYears8
        '
        Me.txtNoOfYears8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears8.Enabled = False
        Me.txtNoOfYears8.Location = New System.Drawing.Point(509, 190)
        Me.txtNoOfYears8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears8.MaxLength = 15
        Me.txtNoOfYears8.Name = "txtNoOfYears8"
        Me.txtNoOfYears8.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears8.TabIndex = 61
        Me.txtNoOfYears8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears8.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears8.Visible = False
        '
        'NOP22
        '
        Me.NOP22.Location = New System.Drawing.Point(106, 568)
        Me.NOP22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP22.MaxLength = 15
        Me.NOP22.Name = "NOP22"
        Me.NOP22.Size = New System.Drawing.Size(107, 20)
        Me.NOP22.TabIndex = 169
        Me.NOP22.ThemeName = "ValrelixETDS"
        Me.NOP22.Visible = False
        '
        'NOP8
        '
        Me.NOP8.Location = New System.Drawing.Point(106, 190)
        Me.NOP8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP8.MaxLength = 15
        Me.NOP8.Name = "NOP8"
        Me.NOP8.Size = New System.Drawing.Size(107, 20)
        Me.NOP8.TabIndex = 58
        Me.NOP8.ThemeName = "ValrelixETDS"
        Me.NOP8.Visible = False
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Location = New System.Drawing.Point(9, 436)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox17.TabIndex = 129
        Me.CheckBox17.UseVisualStyleBackColor = True
        Me.CheckBox17.Visible = False
        '
        'txtNoOfYears7
        '
        Me.txtNoOfYears7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears7.Enabled = False
        Me.txtNoOfYears7.Location = New System.Drawing.Point(509, 163)
        Me.txtNoOfYears7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears7.MaxLength = 15
        Me.txtNoOfYears7.Name = "txtNoOfYears7"
        Me.txtNoOfYears7.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears7.TabIndex = 53
        Me.txtNoOfYears7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears7.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears7.Visible = False
        '
        'NOP7
        '
        Me.NOP7.Location = New System.Drawing.Point(106, 163)
        Me.NOP7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP7.MaxLength = 15
        Me.NOP7.Name = "NOP7"
        Me.NOP7.Size = New System.Drawing.Size(107, 20)
        Me.NOP7.TabIndex = 50
        Me.NOP7.ThemeName = "ValrelixETDS"
        Me.NOP7.Visible = False
        '
        'SNO13
        '
        Me.SNO13.AutoSize = True
        Me.SNO13.Location = New System.Drawing.Point(60, 329)
        Me.SNO13.Name = "SNO13"
        Me.SNO13.Size = New System.Drawing.Size(19, 13)
        Me.SNO13.TabIndex = 313
        Me.SNO13.Text = "13"
        Me.SNO13.Visible = False
        '
        'SNO21
        '
        Me.SNO21.AutoSize = True
        Me.SNO21.Location = New System.Drawing.Point(60, 545)
        Me.SNO21.Name = "SNO21"
        Me.SNO21.Size = New System.Drawing.Size(19, 13)
        Me.SNO21.TabIndex = 321
        Me.SNO21.Text = "21"
        Me.SNO21.Visible = False
        '
        'SNO16
        '
        Me.SNO16.AutoSize = True
        Me.SNO16.Location = New System.Drawing.Point(60, 410)
        Me.SNO16.Name = "SNO16"
        Me.SNO16.Size = New System.Drawing.Size(19, 13)
        Me.SNO16.TabIndex = 316
        Me.SNO16.Text = "16"
        Me.SNO16.Visible = False
        '
        'SNO6
        '
        Me.SNO6.AutoSize = True
        Me.SNO6.Location = New System.Drawing.Point(60, 140)
        Me.SNO6.Name = "SNO6"
        Me.SNO6.Size = New System.Drawing.Size(13, 13)
        Me.SNO6.TabIndex = 306
        Me.SNO6.Text = "6"
        Me.SNO6.Visible = False
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.Location = New System.Drawing.Point(9, 544)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox21.TabIndex = 160
        Me.CheckBox21.UseVisualStyleBackColor = True
        Me.CheckBox21.Visible = False
        '
        'SNO3
        '
        Me.SNO3.AutoSize = True
        Me.SNO3.Location = New System.Drawing.Point(60, 58)
        Me.SNO3.Name = "SNO3"
        Me.SNO3.Size = New System.Drawing.Size(13, 13)
        Me.SNO3.TabIndex = 303
        Me.SNO3.Text = "3"
        Me.SNO3.Visible = False
        '
        'SNO14
        '
        Me.SNO14.AutoSize = True
        Me.SNO14.Location = New System.Drawing.Point(60, 356)
        Me.SNO14.Name = "SNO14"
        Me.SNO14.Size = New System.Drawing.Size(19, 13)
        Me.SNO14.TabIndex = 314
        Me.SNO14.Text = "14"
        Me.SNO14.Visible = False
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(9, 83)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox4.TabIndex = 25
        Me.CheckBox4.UseVisualStyleBackColor = True
        Me.CheckBox4.Visible = False
        '
        'txtTP21
        '
        Me.txtTP21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP21.Enabled = False
        Me.txtTP21.Location = New System.Drawing.Point(904, 541)
        Me.txtTP21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP21.MaxLength = 15
        Me.txtTP21.Name = "txtTP21"
        Me.txtTP21.Size = New System.Drawing.Size(107, 20)
        Me.txtTP21.TabIndex = 167
        Me.txtTP21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP21.ThemeName = "ValrelixETDS"
        Me.txtTP21.Visible = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(9, 57)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3.TabIndex = 17
        Me.CheckBox3.UseVisualStyleBackColor = True
        Me.CheckBox3.Visible = False
        '
        'SNO17
        '
        Me.SNO17.AutoSize = True
        Me.SNO17.Location = New System.Drawing.Point(60, 437)
        Me.SNO17.Name = "SNO17"
        Me.SNO17.Size = New System.Drawing.Size(19, 13)
        Me.SNO17.TabIndex = 317
        Me.SNO17.Text = "17"
        Me.SNO17.Visible = False
        '
        'txtTP6
        '
        Me.txtTP6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP6.Enabled = False
        Me.txtTP6.Location = New System.Drawing.Point(904, 136)
        Me.txtTP6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP6.MaxLength = 15
        Me.txtTP6.Name = "txtTP6"
        Me.txtTP6.Size = New System.Drawing.Size(107, 20)
        Me.txtTP6.TabIndex = 48
        Me.txtTP6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP6.ThemeName = "ValrelixETDS"
        Me.txtTP6.Visible = False
        '
        'txtAmoRec21
        '
        Me.txtAmoRec21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec21.Enabled = False
        Me.txtAmoRec21.Location = New System.Drawing.Point(780, 541)
        Me.txtAmoRec21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec21.MaxLength = 15
        Me.txtAmoRec21.Name = "txtAmoRec21"
        Me.txtAmoRec21.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec21.TabIndex = 166
        Me.txtAmoRec21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec21.ThemeName = "ValrelixETDS"
        Me.txtAmoRec21.Visible = False
        '
        'txtTP3
        '
        Me.txtTP3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP3.Enabled = False
        Me.txtTP3.Location = New System.Drawing.Point(904, 54)
        Me.txtTP3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP3.MaxLength = 15
        Me.txtTP3.Name = "txtTP3"
        Me.txtTP3.Size = New System.Drawing.Size(107, 20)
        Me.txtTP3.TabIndex = 24
        Me.txtTP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP3.ThemeName = "ValrelixETDS"
        Me.txtTP3.Visible = False
        '
        'txtAmoRec6
        '
        Me.txtAmoRec6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec6.Enabled = False
        Me.txtAmoRec6.Location = New System.Drawing.Point(780, 136)
        Me.txtAmoRec6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec6.MaxLength = 15
        Me.txtAmoRec6.Name = "txtAmoRec6"
        Me.txtAmoRec6.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec6.TabIndex = 47
        Me.txtAmoRec6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec6.ThemeName = "ValrelixETDS"
        Me.txtAmoRec6.Visible = False
        '
        'txtNoOfYears21
        '
        Me.txtNoOfYears21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears21.Enabled = False
        Me.txtNoOfYears21.Location = New System.Drawing.Point(509, 541)
        Me.txtNoOfYears21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears21.MaxLength = 15
        Me.txtNoOfYears21.Name = "txtNoOfYears21"
        Me.txtNoOfYears21.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears21.TabIndex = 164
        Me.txtNoOfYears21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears21.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears21.Visible = False
        '
        'txtAmoRec3
        '
        Me.txtAmoRec3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec3.Enabled = False
        Me.txtAmoRec3.Location = New System.Drawing.Point(780, 54)
        Me.txtAmoRec3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec3.MaxLength = 15
        Me.txtAmoRec3.Name = "txtAmoRec3"
        Me.txtAmoRec3.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec3.TabIndex = 23
        Me.txtAmoRec3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec3.ThemeName = "ValrelixETDS"
        Me.txtAmoRec3.Visible = False
        '
        'txtNoOfYears6
        '
        Me.txtNoOfYears6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears6.Enabled = False
        Me.txtNoOfYears6.Location = New System.Drawing.Point(509, 136)
        Me.txtNoOfYears6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears6.MaxLength = 15
        Me.txtNoOfYears6.Name = "txtNoOfYears6"
        Me.txtNoOfYears6.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears6.TabIndex = 45
        Me.txtNoOfYears6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears6.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears6.Visible = False
        '
        'NOP21
        '
        Me.NOP21.Location = New System.Drawing.Point(106, 541)
        Me.NOP21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP21.MaxLength = 15
        Me.NOP21.Name = "NOP21"
        Me.NOP21.Size = New System.Drawing.Size(107, 20)
        Me.NOP21.TabIndex = 161
        Me.NOP21.ThemeName = "ValrelixETDS"
        Me.NOP21.Visible = False
        '
        'txtNoOfYears3
        '
        Me.txtNoOfYears3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears3.Enabled = False
        Me.txtNoOfYears3.Location = New System.Drawing.Point(509, 54)
        Me.txtNoOfYears3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears3.MaxLength = 15
        Me.txtNoOfYears3.Name = "txtNoOfYears3"
        Me.txtNoOfYears3.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears3.TabIndex = 21
        Me.txtNoOfYears3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears3.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears3.Visible = False
        '
        'NOP6
        '
        Me.NOP6.Location = New System.Drawing.Point(106, 136)
        Me.NOP6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP6.MaxLength = 15
        Me.NOP6.Name = "NOP6"
        Me.NOP6.Size = New System.Drawing.Size(107, 20)
        Me.NOP6.TabIndex = 42
        Me.NOP6.ThemeName = "ValrelixETDS"
        Me.NOP6.Visible = False
        '
        'NOP3
        '
        Me.NOP3.Location = New System.Drawing.Point(106, 54)
        Me.NOP3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP3.MaxLength = 15
        Me.NOP3.Name = "NOP3"
        Me.NOP3.Size = New System.Drawing.Size(107, 20)
        Me.NOP3.TabIndex = 18
        Me.NOP3.ThemeName = "ValrelixETDS"
        Me.NOP3.Visible = False
        '
        'NOP15
        '
        Me.NOP15.Location = New System.Drawing.Point(106, 379)
        Me.NOP15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP15.MaxLength = 15
        Me.NOP15.Name = "NOP15"
        Me.NOP15.Size = New System.Drawing.Size(107, 20)
        Me.NOP15.TabIndex = 114
        Me.NOP15.ThemeName = "ValrelixETDS"
        Me.NOP15.Visible = False
        '
        'SNO20
        '
        Me.SNO20.AutoSize = True
        Me.SNO20.Location = New System.Drawing.Point(60, 518)
        Me.SNO20.Name = "SNO20"
        Me.SNO20.Size = New System.Drawing.Size(19, 13)
        Me.SNO20.TabIndex = 320
        Me.SNO20.Text = "20"
        Me.SNO20.Visible = False
        '
        'NOP18
        '
        Me.NOP18.Location = New System.Drawing.Point(106, 460)
        Me.NOP18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP18.MaxLength = 15
        Me.NOP18.Name = "NOP18"
        Me.NOP18.Size = New System.Drawing.Size(107, 20)
        Me.NOP18.TabIndex = 137
        Me.NOP18.ThemeName = "ValrelixETDS"
        Me.NOP18.Visible = False
        '
        'SNO5
        '
        Me.SNO5.AutoSize = True
        Me.SNO5.Location = New System.Drawing.Point(60, 112)
        Me.SNO5.Name = "SNO5"
        Me.SNO5.Size = New System.Drawing.Size(13, 13)
        Me.SNO5.TabIndex = 305
        Me.SNO5.Text = "5"
        Me.SNO5.Visible = False
        '
        'SNO19
        '
        Me.SNO19.AutoSize = True
        Me.SNO19.Location = New System.Drawing.Point(60, 491)
        Me.SNO19.Name = "SNO19"
        Me.SNO19.Size = New System.Drawing.Size(19, 13)
        Me.SNO19.TabIndex = 319
        Me.SNO19.Text = "19"
        Me.SNO19.Visible = False
        '
        'SNO2
        '
        Me.SNO2.AutoSize = True
        Me.SNO2.Location = New System.Drawing.Point(60, 32)
        Me.SNO2.Name = "SNO2"
        Me.SNO2.Size = New System.Drawing.Size(13, 13)
        Me.SNO2.TabIndex = 302
        Me.SNO2.Text = "2"
        Me.SNO2.Visible = False
        '
        'txtNoOfYears15
        '
        Me.txtNoOfYears15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears15.Enabled = False
        Me.txtNoOfYears15.Location = New System.Drawing.Point(509, 379)
        Me.txtNoOfYears15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears15.MaxLength = 15
        Me.txtNoOfYears15.Name = "txtNoOfYears15"
        Me.txtNoOfYears15.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears15.TabIndex = 117
        Me.txtNoOfYears15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears15.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears15.Visible = False
        '
        'SNO4
        '
        Me.SNO4.AutoSize = True
        Me.SNO4.Location = New System.Drawing.Point(60, 84)
        Me.SNO4.Name = "SNO4"
        Me.SNO4.Size = New System.Drawing.Size(13, 13)
        Me.SNO4.TabIndex = 304
        Me.SNO4.Text = "4"
        Me.SNO4.Visible = False
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.Location = New System.Drawing.Point(9, 517)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox20.TabIndex = 152
        Me.CheckBox20.UseVisualStyleBackColor = True
        Me.CheckBox20.Visible = False
        '
        'SNO1
        '
        Me.SNO1.AutoSize = True
        Me.SNO1.Location = New System.Drawing.Point(60, 6)
        Me.SNO1.Name = "SNO1"
        Me.SNO1.Size = New System.Drawing.Size(13, 13)
        Me.SNO1.TabIndex = 301
        Me.SNO1.Text = "1"
        '
        'txtNoOfYears18
        '
        Me.txtNoOfYears18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears18.Enabled = False
        Me.txtNoOfYears18.Location = New System.Drawing.Point(509, 460)
        Me.txtNoOfYears18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears18.MaxLength = 15
        Me.txtNoOfYears18.Name = "txtNoOfYears18"
        Me.txtNoOfYears18.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears18.TabIndex = 140
        Me.txtNoOfYears18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears18.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears18.Visible = False
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(9, 111)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox5.TabIndex = 33
        Me.CheckBox5.UseVisualStyleBackColor = True
        Me.CheckBox5.Visible = False
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Location = New System.Drawing.Point(9, 490)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox19.TabIndex = 144
        Me.CheckBox19.UseVisualStyleBackColor = True
        Me.CheckBox19.Visible = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(9, 31)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 9
        Me.CheckBox2.UseVisualStyleBackColor = True
        Me.CheckBox2.Visible = False
        '
        'txtAmoRec15
        '
        Me.txtAmoRec15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec15.Enabled = False
        Me.txtAmoRec15.Location = New System.Drawing.Point(780, 379)
        Me.txtAmoRec15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec15.MaxLength = 15
        Me.txtAmoRec15.Name = "txtAmoRec15"
        Me.txtAmoRec15.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec15.TabIndex = 119
        Me.txtAmoRec15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec15.ThemeName = "ValrelixETDS"
        Me.txtAmoRec15.Visible = False
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(8, 139)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox6.TabIndex = 41
        Me.CheckBox6.UseVisualStyleBackColor = True
        Me.CheckBox6.Visible = False
        '
        'txtTP20
        '
        Me.txtTP20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP20.Enabled = False
        Me.txtTP20.Location = New System.Drawing.Point(904, 514)
        Me.txtTP20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP20.MaxLength = 15
        Me.txtTP20.Name = "txtTP20"
        Me.txtTP20.Size = New System.Drawing.Size(107, 20)
        Me.txtTP20.TabIndex = 159
        Me.txtTP20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP20.ThemeName = "ValrelixETDS"
        Me.txtTP20.Visible = False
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
        'txtAmoRec18
        '
        Me.txtAmoRec18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec18.Enabled = False
        Me.txtAmoRec18.Location = New System.Drawing.Point(780, 460)
        Me.txtAmoRec18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec18.MaxLength = 15
        Me.txtAmoRec18.Name = "txtAmoRec18"
        Me.txtAmoRec18.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec18.TabIndex = 142
        Me.txtAmoRec18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec18.ThemeName = "ValrelixETDS"
        Me.txtAmoRec18.Visible = False
        '
        'txtTP5
        '
        Me.txtTP5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP5.Enabled = False
        Me.txtTP5.Location = New System.Drawing.Point(904, 108)
        Me.txtTP5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP5.MaxLength = 15
        Me.txtTP5.Name = "txtTP5"
        Me.txtTP5.Size = New System.Drawing.Size(107, 20)
        Me.txtTP5.TabIndex = 40
        Me.txtTP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP5.ThemeName = "ValrelixETDS"
        Me.txtTP5.Visible = False
        '
        'txtTP19
        '
        Me.txtTP19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP19.Enabled = False
        Me.txtTP19.Location = New System.Drawing.Point(904, 487)
        Me.txtTP19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP19.MaxLength = 15
        Me.txtTP19.Name = "txtTP19"
        Me.txtTP19.Size = New System.Drawing.Size(107, 20)
        Me.txtTP19.TabIndex = 151
        Me.txtTP19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP19.ThemeName = "ValrelixETDS"
        Me.txtTP19.Visible = False
        '
        'txtTP2
        '
        Me.txtTP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP2.Enabled = False
        Me.txtTP2.Location = New System.Drawing.Point(904, 28)
        Me.txtTP2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP2.MaxLength = 15
        Me.txtTP2.Name = "txtTP2"
        Me.txtTP2.Size = New System.Drawing.Size(107, 20)
        Me.txtTP2.TabIndex = 16
        Me.txtTP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP2.ThemeName = "ValrelixETDS"
        Me.txtTP2.Visible = False
        '
        'txtTP15
        '
        Me.txtTP15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP15.Enabled = False
        Me.txtTP15.Location = New System.Drawing.Point(904, 379)
        Me.txtTP15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP15.MaxLength = 15
        Me.txtTP15.Name = "txtTP15"
        Me.txtTP15.Size = New System.Drawing.Size(107, 20)
        Me.txtTP15.TabIndex = 120
        Me.txtTP15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP15.ThemeName = "ValrelixETDS"
        Me.txtTP15.Visible = False
        '
        'txtTP4
        '
        Me.txtTP4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP4.Enabled = False
        Me.txtTP4.Location = New System.Drawing.Point(904, 80)
        Me.txtTP4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP4.MaxLength = 15
        Me.txtTP4.Name = "txtTP4"
        Me.txtTP4.Size = New System.Drawing.Size(107, 20)
        Me.txtTP4.TabIndex = 32
        Me.txtTP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP4.ThemeName = "ValrelixETDS"
        Me.txtTP4.Visible = False
        '
        'txtAmoRec20
        '
        Me.txtAmoRec20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec20.Enabled = False
        Me.txtAmoRec20.Location = New System.Drawing.Point(780, 514)
        Me.txtAmoRec20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec20.MaxLength = 15
        Me.txtAmoRec20.Name = "txtAmoRec20"
        Me.txtAmoRec20.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec20.TabIndex = 158
        Me.txtAmoRec20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec20.ThemeName = "ValrelixETDS"
        Me.txtAmoRec20.Visible = False
        '
        'txtTP1
        '
        Me.txtTP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP1.Enabled = False
        Me.txtTP1.Location = New System.Drawing.Point(904, 3)
        Me.txtTP1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP1.MaxLength = 15
        Me.txtTP1.Name = "txtTP1"
        Me.txtTP1.Size = New System.Drawing.Size(107, 20)
        Me.txtTP1.TabIndex = 8
        Me.txtTP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP1.ThemeName = "ValrelixETDS"
        '
        'txtTP18
        '
        Me.txtTP18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP18.Enabled = False
        Me.txtTP18.Location = New System.Drawing.Point(904, 460)
        Me.txtTP18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP18.MaxLength = 15
        Me.txtTP18.Name = "txtTP18"
        Me.txtTP18.Size = New System.Drawing.Size(107, 20)
        Me.txtTP18.TabIndex = 143
        Me.txtTP18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP18.ThemeName = "ValrelixETDS"
        Me.txtTP18.Visible = False
        '
        'txtAmoRec5
        '
        Me.txtAmoRec5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec5.Enabled = False
        Me.txtAmoRec5.Location = New System.Drawing.Point(780, 108)
        Me.txtAmoRec5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec5.MaxLength = 15
        Me.txtAmoRec5.Name = "txtAmoRec5"
        Me.txtAmoRec5.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec5.TabIndex = 39
        Me.txtAmoRec5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec5.ThemeName = "ValrelixETDS"
        Me.txtAmoRec5.Visible = False
        '
        'txtAmoRec19
        '
        Me.txtAmoRec19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec19.Enabled = False
        Me.txtAmoRec19.Location = New System.Drawing.Point(780, 487)
        Me.txtAmoRec19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec19.MaxLength = 15
        Me.txtAmoRec19.Name = "txtAmoRec19"
        Me.txtAmoRec19.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec19.TabIndex = 150
        Me.txtAmoRec19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec19.ThemeName = "ValrelixETDS"
        Me.txtAmoRec19.Visible = False
        '
        'txtAmoRec2
        '
        Me.txtAmoRec2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec2.Enabled = False
        Me.txtAmoRec2.Location = New System.Drawing.Point(780, 28)
        Me.txtAmoRec2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec2.MaxLength = 15
        Me.txtAmoRec2.Name = "txtAmoRec2"
        Me.txtAmoRec2.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec2.TabIndex = 15
        Me.txtAmoRec2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec2.ThemeName = "ValrelixETDS"
        Me.txtAmoRec2.Visible = False
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Location = New System.Drawing.Point(9, 382)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox15.TabIndex = 113
        Me.CheckBox15.UseVisualStyleBackColor = True
        Me.CheckBox15.Visible = False
        '
        'txtAmoRec4
        '
        Me.txtAmoRec4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec4.Enabled = False
        Me.txtAmoRec4.Location = New System.Drawing.Point(780, 80)
        Me.txtAmoRec4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec4.MaxLength = 15
        Me.txtAmoRec4.Name = "txtAmoRec4"
        Me.txtAmoRec4.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec4.TabIndex = 31
        Me.txtAmoRec4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec4.ThemeName = "ValrelixETDS"
        Me.txtAmoRec4.Visible = False
        '
        'txtNoOfYears20
        '
        Me.txtNoOfYears20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears20.Enabled = False
        Me.txtNoOfYears20.Location = New System.Drawing.Point(509, 514)
        Me.txtNoOfYears20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears20.MaxLength = 15
        Me.txtNoOfYears20.Name = "txtNoOfYears20"
        Me.txtNoOfYears20.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears20.TabIndex = 156
        Me.txtNoOfYears20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears20.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears20.Visible = False
        '
        'txtAmoRec1
        '
        Me.txtAmoRec1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec1.Enabled = False
        Me.txtAmoRec1.Location = New System.Drawing.Point(780, 3)
        Me.txtAmoRec1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec1.MaxLength = 15
        Me.txtAmoRec1.Name = "txtAmoRec1"
        Me.txtAmoRec1.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec1.TabIndex = 7
        Me.txtAmoRec1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec1.ThemeName = "ValrelixETDS"
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Location = New System.Drawing.Point(9, 463)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox18.TabIndex = 136
        Me.CheckBox18.UseVisualStyleBackColor = True
        Me.CheckBox18.Visible = False
        '
        'txtNoOfYears5
        '
        Me.txtNoOfYears5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears5.Enabled = False
        Me.txtNoOfYears5.Location = New System.Drawing.Point(509, 108)
        Me.txtNoOfYears5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears5.MaxLength = 15
        Me.txtNoOfYears5.Name = "txtNoOfYears5"
        Me.txtNoOfYears5.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears5.TabIndex = 37
        Me.txtNoOfYears5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears5.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears5.Visible = False
        '
        'NOP20
        '
        Me.NOP20.Location = New System.Drawing.Point(106, 514)
        Me.NOP20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP20.MaxLength = 15
        Me.NOP20.Name = "NOP20"
        Me.NOP20.Size = New System.Drawing.Size(107, 20)
        Me.NOP20.TabIndex = 153
        Me.NOP20.ThemeName = "ValrelixETDS"
        Me.NOP20.Visible = False
        '
        'txtNoOfYears2
        '
        Me.txtNoOfYears2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears2.Enabled = False
        Me.txtNoOfYears2.Location = New System.Drawing.Point(509, 28)
        Me.txtNoOfYears2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears2.MaxLength = 15
        Me.txtNoOfYears2.Name = "txtNoOfYears2"
        Me.txtNoOfYears2.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears2.TabIndex = 13
        Me.txtNoOfYears2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears2.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears2.Visible = False
        '
        'SNO15
        '
        Me.SNO15.AutoSize = True
        Me.SNO15.Location = New System.Drawing.Point(60, 383)
        Me.SNO15.Name = "SNO15"
        Me.SNO15.Size = New System.Drawing.Size(19, 13)
        Me.SNO15.TabIndex = 315
        Me.SNO15.Text = "15"
        Me.SNO15.Visible = False
        '
        'NOP5
        '
        Me.NOP5.Location = New System.Drawing.Point(106, 108)
        Me.NOP5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP5.MaxLength = 15
        Me.NOP5.Name = "NOP5"
        Me.NOP5.Size = New System.Drawing.Size(107, 20)
        Me.NOP5.TabIndex = 34
        Me.NOP5.ThemeName = "ValrelixETDS"
        Me.NOP5.Visible = False
        '
        'txtNoOfYears19
        '
        Me.txtNoOfYears19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears19.Enabled = False
        Me.txtNoOfYears19.Location = New System.Drawing.Point(509, 487)
        Me.txtNoOfYears19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears19.MaxLength = 15
        Me.txtNoOfYears19.Name = "txtNoOfYears19"
        Me.txtNoOfYears19.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears19.TabIndex = 148
        Me.txtNoOfYears19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears19.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears19.Visible = False
        '
        'NOP2
        '
        Me.NOP2.Location = New System.Drawing.Point(106, 28)
        Me.NOP2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP2.MaxLength = 15
        Me.NOP2.Name = "NOP2"
        Me.NOP2.Size = New System.Drawing.Size(107, 20)
        Me.NOP2.TabIndex = 10
        Me.NOP2.ThemeName = "ValrelixETDS"
        Me.NOP2.Visible = False
        '
        'SNO18
        '
        Me.SNO18.AutoSize = True
        Me.SNO18.Location = New System.Drawing.Point(60, 464)
        Me.SNO18.Name = "SNO18"
        Me.SNO18.Size = New System.Drawing.Size(19, 13)
        Me.SNO18.TabIndex = 318
        Me.SNO18.Text = "18"
        Me.SNO18.Visible = False
        '
        'txtNoOfYears4
        '
        Me.txtNoOfYears4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears4.Enabled = False
        Me.txtNoOfYears4.Location = New System.Drawing.Point(509, 80)
        Me.txtNoOfYears4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears4.MaxLength = 15
        Me.txtNoOfYears4.Name = "txtNoOfYears4"
        Me.txtNoOfYears4.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears4.TabIndex = 29
        Me.txtNoOfYears4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears4.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears4.Visible = False
        '
        'NOP19
        '
        Me.NOP19.Location = New System.Drawing.Point(106, 487)
        Me.NOP19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP19.MaxLength = 15
        Me.NOP19.Name = "NOP19"
        Me.NOP19.Size = New System.Drawing.Size(107, 20)
        Me.NOP19.TabIndex = 145
        Me.NOP19.ThemeName = "ValrelixETDS"
        Me.NOP19.Visible = False
        '
        'txtNoOfYears1
        '
        Me.txtNoOfYears1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears1.Enabled = False
        Me.txtNoOfYears1.Location = New System.Drawing.Point(509, 3)
        Me.txtNoOfYears1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears1.MaxLength = 15
        Me.txtNoOfYears1.Name = "txtNoOfYears1"
        Me.txtNoOfYears1.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears1.TabIndex = 5
        Me.txtNoOfYears1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears1.ThemeName = "ValrelixETDS"
        '
        'NOP4
        '
        Me.NOP4.Location = New System.Drawing.Point(106, 80)
        Me.NOP4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP4.MaxLength = 15
        Me.NOP4.Name = "NOP4"
        Me.NOP4.Size = New System.Drawing.Size(107, 20)
        Me.NOP4.TabIndex = 26
        Me.NOP4.ThemeName = "ValrelixETDS"
        Me.NOP4.Visible = False
        '
        'NOP1
        '
        Me.NOP1.Location = New System.Drawing.Point(106, 3)
        Me.NOP1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP1.MaxLength = 15
        Me.NOP1.Name = "NOP1"
        Me.NOP1.Size = New System.Drawing.Size(107, 20)
        Me.NOP1.TabIndex = 2
        Me.NOP1.ThemeName = "ValrelixETDS"
        '
        'AddNewRowLabel
        '
        Me.AddNewRowLabel.AutoSize = True
        Me.AddNewRowLabel.Location = New System.Drawing.Point(9, 87)
        Me.AddNewRowLabel.Name = "AddNewRowLabel"
        Me.AddNewRowLabel.Size = New System.Drawing.Size(65, 13)
        Me.AddNewRowLabel.TabIndex = 169
    End Sub
End Class
