Partial Class frmGasWaterElectricityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.txtAmoRec23.Location = New System.Drawing.Point(494, 594)
        Me.txtAmoRec23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec23.MaxLength = 15
        Me.txtAmoRec23.Name = "txtAmoRec23"
        Me.txtAmoRec23.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec23.TabIndex = 159
        Me.txtAmoRec23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec23.ThemeName = "ValrelixETDS"
        Me.txtAmoRec23.Visible = False
        '
        'MI7
        '
        Me.MI7.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI7.ForeColor = System.Drawing.Color.Black
        Me.MI7.Location = New System.Drawing.Point(734, 164)
        Me.MI7.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI7.Name = "MI7"
        Me.MI7.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI7.Size = New System.Drawing.Size(93, 21)
        Me.MI7.TabIndex = 49
        Me.MI7.Text = "Monthly Input"
        Me.MI7.ThemeName = "ValrelixETDS"
        Me.MI7.Visible = False
        '
        'txtTP14
        '
        Me.txtTP14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP14.Enabled = False
        Me.txtTP14.Location = New System.Drawing.Point(618, 352)
        Me.txtTP14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP14.MaxLength = 15
        Me.txtTP14.Name = "txtTP14"
        Me.txtTP14.Size = New System.Drawing.Size(107, 20)
        Me.txtTP14.TabIndex = 97
        Me.txtTP14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP14.ThemeName = "ValrelixETDS"
        Me.txtTP14.Visible = False
        '
        'SNO8
        '
        Me.SNO8.AutoSize = True
        Me.SNO8.Location = New System.Drawing.Point(60, 194)
        Me.SNO8.Name = "SNO8"
        Me.SNO8.Size = New System.Drawing.Size(13, 13)
        Me.SNO8.TabIndex = 308
        Me.SNO8.Text = "8"
        Me.SNO8.Visible = False
        '
        'txtAmoRec22
        '
        Me.txtAmoRec22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec22.Enabled = False
        Me.txtAmoRec22.Location = New System.Drawing.Point(494, 568)
        Me.txtAmoRec22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec22.MaxLength = 15
        Me.txtAmoRec22.Name = "txtAmoRec22"
        Me.txtAmoRec22.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec22.TabIndex = 152
        Me.txtAmoRec22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec22.ThemeName = "ValrelixETDS"
        Me.txtAmoRec22.Visible = False
        '
        'SNO7
        '
        Me.SNO7.AutoSize = True
        Me.SNO7.Location = New System.Drawing.Point(60, 167)
        Me.SNO7.Name = "SNO7"
        Me.SNO7.Size = New System.Drawing.Size(13, 13)
        Me.SNO7.TabIndex = 307
        Me.SNO7.Text = "7"
        Me.SNO7.Visible = False
        '
        'txtTP17
        '
        Me.txtTP17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP17.Enabled = False
        Me.txtTP17.Location = New System.Drawing.Point(618, 433)
        Me.txtTP17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP17.MaxLength = 15
        Me.txtTP17.Name = "txtTP17"
        Me.txtTP17.Size = New System.Drawing.Size(107, 20)
        Me.txtTP17.TabIndex = 118
        Me.txtTP17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP17.ThemeName = "ValrelixETDS"
        Me.txtTP17.Visible = False
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(9, 193)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox8.TabIndex = 50
        Me.CheckBox8.UseVisualStyleBackColor = True
        Me.CheckBox8.Visible = False
        '
        'txtSalary23
        '
        Me.txtSalary23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary23.Enabled = False
        Me.txtSalary23.Location = New System.Drawing.Point(368, 594)
        Me.txtSalary23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary23.MaxLength = 15
        Me.txtSalary23.Name = "txtSalary23"
        Me.txtSalary23.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary23.TabIndex = 158
        Me.txtSalary23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary23.ThemeName = "ValrelixETDS"
        Me.txtSalary23.Visible = False
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(9, 220)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox9.TabIndex = 57
        Me.CheckBox9.UseVisualStyleBackColor = True
        Me.CheckBox9.Visible = False
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(9, 328)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox13.TabIndex = 85
        Me.CheckBox13.UseVisualStyleBackColor = True
        Me.CheckBox13.Visible = False
        '
        'txtTP8
        '
        Me.txtTP8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP8.Enabled = False
        Me.txtTP8.Location = New System.Drawing.Point(618, 190)
        Me.txtTP8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP8.MaxLength = 15
        Me.txtTP8.Name = "txtTP8"
        Me.txtTP8.Size = New System.Drawing.Size(107, 20)
        Me.txtTP8.TabIndex = 55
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
        Me.NOP23.TabIndex = 156
        Me.NOP23.ThemeName = "ValrelixETDS"
        Me.NOP23.Visible = False
        '
        'txtTP7
        '
        Me.txtTP7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP7.Enabled = False
        Me.txtTP7.Location = New System.Drawing.Point(618, 163)
        Me.txtTP7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP7.MaxLength = 15
        Me.txtTP7.Name = "txtTP7"
        Me.txtTP7.Size = New System.Drawing.Size(107, 20)
        Me.txtTP7.TabIndex = 48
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
        Me.CheckBox16.TabIndex = 106
        Me.CheckBox16.UseVisualStyleBackColor = True
        Me.CheckBox16.Visible = False
        '
        'txtAmoRec8
        '
        Me.txtAmoRec8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec8.Enabled = False
        Me.txtAmoRec8.Location = New System.Drawing.Point(494, 190)
        Me.txtAmoRec8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec8.MaxLength = 15
        Me.txtAmoRec8.Name = "txtAmoRec8"
        Me.txtAmoRec8.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec8.TabIndex = 54
        Me.txtAmoRec8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec8.ThemeName = "ValrelixETDS"
        Me.txtAmoRec8.Visible = False
        '
        'txtSalary22
        '
        Me.txtSalary22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary22.Enabled = False
        Me.txtSalary22.Location = New System.Drawing.Point(368, 568)
        Me.txtSalary22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary22.MaxLength = 15
        Me.txtSalary22.Name = "txtSalary22"
        Me.txtSalary22.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary22.TabIndex = 151
        Me.txtSalary22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary22.ThemeName = "ValrelixETDS"
        Me.txtSalary22.Visible = False
        '
        'txtAmoRec7
        '
        Me.txtAmoRec7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec7.Enabled = False
        Me.txtAmoRec7.Location = New System.Drawing.Point(494, 163)
        Me.txtAmoRec7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec7.MaxLength = 15
        Me.txtAmoRec7.Name = "txtAmoRec7"
        Me.txtAmoRec7.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec7.TabIndex = 47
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
        Me.CheckBox14.TabIndex = 92
        Me.CheckBox14.UseVisualStyleBackColor = True
        Me.CheckBox14.Visible = False
        '
        'txtSalary8
        '
        Me.txtSalary8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary8.Enabled = False
        Me.txtSalary8.Location = New System.Drawing.Point(368, 190)
        Me.txtSalary8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary8.MaxLength = 15
        Me.txtSalary8.Name = "txtSalary8"
        Me.txtSalary8.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary8.TabIndex = 53
        Me.txtSalary8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary8.ThemeName = "ValrelixETDS"
        Me.txtSalary8.Visible = False
        '
        'NOP22
        '
        Me.NOP22.Location = New System.Drawing.Point(106, 568)
        Me.NOP22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP22.MaxLength = 15
        Me.NOP22.Name = "NOP22"
        Me.NOP22.Size = New System.Drawing.Size(107, 20)
        Me.NOP22.TabIndex = 149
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
        Me.NOP8.TabIndex = 51
        Me.NOP8.ThemeName = "ValrelixETDS"
        Me.NOP8.Visible = False
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Location = New System.Drawing.Point(9, 436)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox17.TabIndex = 113
        Me.CheckBox17.UseVisualStyleBackColor = True
        Me.CheckBox17.Visible = False
        '
        'txtSalary7
        '
        Me.txtSalary7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary7.Enabled = False
        Me.txtSalary7.Location = New System.Drawing.Point(368, 163)
        Me.txtSalary7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary7.MaxLength = 15
        Me.txtSalary7.Name = "txtSalary7"
        Me.txtSalary7.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary7.TabIndex = 46
        Me.txtSalary7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary7.ThemeName = "ValrelixETDS"
        Me.txtSalary7.Visible = False
        '
        'MI21
        '
        Me.MI21.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI21.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI21.ForeColor = System.Drawing.Color.Black
        Me.MI21.Location = New System.Drawing.Point(734, 544)
        Me.MI21.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI21.Name = "MI21"
        Me.MI21.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI21.Size = New System.Drawing.Size(93, 21)
        Me.MI21.TabIndex = 147
        Me.MI21.Text = "Monthly Input"
        Me.MI21.ThemeName = "ValrelixETDS"
        Me.MI21.Visible = False
        '
        'NOP7
        '
        Me.NOP7.Location = New System.Drawing.Point(106, 163)
        Me.NOP7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP7.MaxLength = 15
        Me.NOP7.Name = "NOP7"
        Me.NOP7.Size = New System.Drawing.Size(107, 20)
        Me.NOP7.TabIndex = 44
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
        'MI6
        '
        Me.MI6.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI6.ForeColor = System.Drawing.Color.Black
        Me.MI6.Location = New System.Drawing.Point(734, 137)
        Me.MI6.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI6.Name = "MI6"
        Me.MI6.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI6.Size = New System.Drawing.Size(93, 21)
        Me.MI6.TabIndex = 42
        Me.MI6.Text = "Monthly Input"
        Me.MI6.ThemeName = "ValrelixETDS"
        Me.MI6.Visible = False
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
        'MI3
        '
        Me.MI3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI3.ForeColor = System.Drawing.Color.Black
        Me.MI3.Location = New System.Drawing.Point(733, 56)
        Me.MI3.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI3.Name = "MI3"
        Me.MI3.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI3.Size = New System.Drawing.Size(93, 21)
        Me.MI3.TabIndex = 21
        Me.MI3.Text = "Monthly Input"
        Me.MI3.ThemeName = "ValrelixETDS"
        Me.MI3.Visible = False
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
        Me.CheckBox21.TabIndex = 141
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
        Me.CheckBox4.TabIndex = 22
        Me.CheckBox4.UseVisualStyleBackColor = True
        Me.CheckBox4.Visible = False
        '
        'txtTP21
        '
        Me.txtTP21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP21.Enabled = False
        Me.txtTP21.Location = New System.Drawing.Point(618, 541)
        Me.txtTP21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP21.MaxLength = 15
        Me.txtTP21.Name = "txtTP21"
        Me.txtTP21.Size = New System.Drawing.Size(107, 20)
        Me.txtTP21.TabIndex = 146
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
        Me.CheckBox3.TabIndex = 15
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
        Me.txtTP6.Location = New System.Drawing.Point(618, 136)
        Me.txtTP6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP6.MaxLength = 15
        Me.txtTP6.Name = "txtTP6"
        Me.txtTP6.Size = New System.Drawing.Size(107, 20)
        Me.txtTP6.TabIndex = 41
        Me.txtTP6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP6.ThemeName = "ValrelixETDS"
        Me.txtTP6.Visible = False
        '
        'txtAmoRec21
        '
        Me.txtAmoRec21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec21.Enabled = False
        Me.txtAmoRec21.Location = New System.Drawing.Point(494, 541)
        Me.txtAmoRec21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec21.MaxLength = 15
        Me.txtAmoRec21.Name = "txtAmoRec21"
        Me.txtAmoRec21.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec21.TabIndex = 145
        Me.txtAmoRec21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec21.ThemeName = "ValrelixETDS"
        Me.txtAmoRec21.Visible = False
        '
        'txtTP3
        '
        Me.txtTP3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP3.Enabled = False
        Me.txtTP3.Location = New System.Drawing.Point(618, 54)
        Me.txtTP3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP3.MaxLength = 15
        Me.txtTP3.Name = "txtTP3"
        Me.txtTP3.Size = New System.Drawing.Size(107, 20)
        Me.txtTP3.TabIndex = 20
        Me.txtTP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP3.ThemeName = "ValrelixETDS"
        Me.txtTP3.Visible = False
        '
        'MI13
        '
        Me.MI13.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI13.ForeColor = System.Drawing.Color.Black
        Me.MI13.Location = New System.Drawing.Point(733, 327)
        Me.MI13.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI13.Name = "MI13"
        Me.MI13.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI13.Size = New System.Drawing.Size(93, 21)
        Me.MI13.TabIndex = 91
        Me.MI13.Text = "Monthly Input"
        Me.MI13.ThemeName = "ValrelixETDS"
        Me.MI13.Visible = False
        '
        'txtAmoRec6
        '
        Me.txtAmoRec6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec6.Enabled = False
        Me.txtAmoRec6.Location = New System.Drawing.Point(494, 136)
        Me.txtAmoRec6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec6.MaxLength = 15
        Me.txtAmoRec6.Name = "txtAmoRec6"
        Me.txtAmoRec6.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec6.TabIndex = 40
        Me.txtAmoRec6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec6.ThemeName = "ValrelixETDS"
        Me.txtAmoRec6.Visible = False
        '
        'txtSalary21
        '
        Me.txtSalary21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary21.Enabled = False
        Me.txtSalary21.Location = New System.Drawing.Point(368, 541)
        Me.txtSalary21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary21.MaxLength = 15
        Me.txtSalary21.Name = "txtSalary21"
        Me.txtSalary21.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary21.TabIndex = 144
        Me.txtSalary21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary21.ThemeName = "ValrelixETDS"
        Me.txtSalary21.Visible = False
        '
        'txtAmoRec3
        '
        Me.txtAmoRec3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec3.Enabled = False
        Me.txtAmoRec3.Location = New System.Drawing.Point(494, 54)
        Me.txtAmoRec3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec3.MaxLength = 15
        Me.txtAmoRec3.Name = "txtAmoRec3"
        Me.txtAmoRec3.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec3.TabIndex = 19
        Me.txtAmoRec3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec3.ThemeName = "ValrelixETDS"
        Me.txtAmoRec3.Visible = False
        '
        'MI16
        '
        Me.MI16.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI16.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI16.ForeColor = System.Drawing.Color.Black
        Me.MI16.Location = New System.Drawing.Point(734, 409)
        Me.MI16.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI16.Name = "MI16"
        Me.MI16.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI16.Size = New System.Drawing.Size(93, 21)
        Me.MI16.TabIndex = 112
        Me.MI16.Text = "Monthly Input"
        Me.MI16.ThemeName = "ValrelixETDS"
        Me.MI16.Visible = False
        '
        'txtSalary6
        '
        Me.txtSalary6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary6.Enabled = False
        Me.txtSalary6.Location = New System.Drawing.Point(368, 136)
        Me.txtSalary6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary6.MaxLength = 15
        Me.txtSalary6.Name = "txtSalary6"
        Me.txtSalary6.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary6.TabIndex = 39
        Me.txtSalary6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary6.ThemeName = "ValrelixETDS"
        Me.txtSalary6.Visible = False
        '
        'NOP21
        '
        Me.NOP21.Location = New System.Drawing.Point(106, 541)
        Me.NOP21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP21.MaxLength = 15
        Me.NOP21.Name = "NOP21"
        Me.NOP21.Size = New System.Drawing.Size(107, 20)
        Me.NOP21.TabIndex = 142
        Me.NOP21.ThemeName = "ValrelixETDS"
        Me.NOP21.Visible = False
        '
        'txtSalary3
        '
        Me.txtSalary3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary3.Enabled = False
        Me.txtSalary3.Location = New System.Drawing.Point(368, 54)
        Me.txtSalary3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary3.MaxLength = 15
        Me.txtSalary3.Name = "txtSalary3"
        Me.txtSalary3.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary3.TabIndex = 18
        Me.txtSalary3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary3.ThemeName = "ValrelixETDS"
        Me.txtSalary3.Visible = False
        '
        'MI14
        '
        Me.MI14.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI14.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI14.ForeColor = System.Drawing.Color.Black
        Me.MI14.Location = New System.Drawing.Point(733, 354)
        Me.MI14.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI14.Name = "MI14"
        Me.MI14.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI14.Size = New System.Drawing.Size(93, 21)
        Me.MI14.TabIndex = 98
        Me.MI14.Text = "Monthly Input"
        Me.MI14.ThemeName = "ValrelixETDS"
        Me.MI14.Visible = False
        '
        'NOP6
        '
        Me.NOP6.Location = New System.Drawing.Point(106, 136)
        Me.NOP6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP6.MaxLength = 15
        Me.NOP6.Name = "NOP6"
        Me.NOP6.Size = New System.Drawing.Size(107, 20)
        Me.NOP6.TabIndex = 37
        Me.NOP6.ThemeName = "ValrelixETDS"
        Me.NOP6.Visible = False
        '
        'MI20
        '
        Me.MI20.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI20.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI20.ForeColor = System.Drawing.Color.Black
        Me.MI20.Location = New System.Drawing.Point(734, 517)
        Me.MI20.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI20.Name = "MI20"
        Me.MI20.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI20.Size = New System.Drawing.Size(93, 21)
        Me.MI20.TabIndex = 140
        Me.MI20.Text = "Monthly Input"
        Me.MI20.ThemeName = "ValrelixETDS"
        Me.MI20.Visible = False
        '
        'NOP3
        '
        Me.NOP3.Location = New System.Drawing.Point(106, 54)
        Me.NOP3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP3.MaxLength = 15
        Me.NOP3.Name = "NOP3"
        Me.NOP3.Size = New System.Drawing.Size(107, 20)
        Me.NOP3.TabIndex = 16
        Me.NOP3.ThemeName = "ValrelixETDS"
        Me.NOP3.Visible = False
        '
        'MI17
        '
        Me.MI17.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI17.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI17.ForeColor = System.Drawing.Color.Black
        Me.MI17.Location = New System.Drawing.Point(734, 436)
        Me.MI17.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI17.Name = "MI17"
        Me.MI17.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI17.Size = New System.Drawing.Size(93, 21)
        Me.MI17.TabIndex = 119
        Me.MI17.Text = "Monthly Input"
        Me.MI17.ThemeName = "ValrelixETDS"
        Me.MI17.Visible = False
        '
        'MI5
        '
        Me.MI5.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI5.ForeColor = System.Drawing.Color.Black
        Me.MI5.Location = New System.Drawing.Point(734, 110)
        Me.MI5.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI5.Name = "MI5"
        Me.MI5.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI5.Size = New System.Drawing.Size(93, 21)
        Me.MI5.TabIndex = 35
        Me.MI5.Text = "Monthly Input"
        Me.MI5.ThemeName = "ValrelixETDS"
        Me.MI5.Visible = False
        '
        'MI19
        '
        Me.MI19.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI19.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI19.ForeColor = System.Drawing.Color.Black
        Me.MI19.Location = New System.Drawing.Point(734, 489)
        Me.MI19.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI19.Name = "MI19"
        Me.MI19.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI19.Size = New System.Drawing.Size(93, 21)
        Me.MI19.TabIndex = 133
        Me.MI19.Text = "Monthly Input"
        Me.MI19.ThemeName = "ValrelixETDS"
        Me.MI19.Visible = False
        '
        'MI2
        '
        Me.MI2.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI2.ForeColor = System.Drawing.Color.Black
        Me.MI2.Location = New System.Drawing.Point(733, 30)
        Me.MI2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI2.Name = "MI2"
        Me.MI2.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI2.Size = New System.Drawing.Size(93, 21)
        Me.MI2.TabIndex = 14
        Me.MI2.Text = "Monthly Input"
        Me.MI2.ThemeName = "ValrelixETDS"
        Me.MI2.Visible = False
        '
        'NOP15
        '
        Me.NOP15.Location = New System.Drawing.Point(106, 379)
        Me.NOP15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP15.MaxLength = 15
        Me.NOP15.Name = "NOP15"
        Me.NOP15.Size = New System.Drawing.Size(107, 20)
        Me.NOP15.TabIndex = 100
        Me.NOP15.ThemeName = "ValrelixETDS"
        Me.NOP15.Visible = False
        '
        'MI4
        '
        Me.MI4.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI4.ForeColor = System.Drawing.Color.Black
        Me.MI4.Location = New System.Drawing.Point(734, 81)
        Me.MI4.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI4.Name = "MI4"
        Me.MI4.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI4.Size = New System.Drawing.Size(93, 21)
        Me.MI4.TabIndex = 28
        Me.MI4.Text = "Monthly Input"
        Me.MI4.ThemeName = "ValrelixETDS"
        Me.MI4.Visible = False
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
        'MI1
        '
        Me.MI1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI1.ForeColor = System.Drawing.Color.Black
        Me.MI1.Location = New System.Drawing.Point(733, 4)
        Me.MI1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI1.Name = "MI1"
        Me.MI1.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI1.Size = New System.Drawing.Size(93, 21)
        Me.MI1.TabIndex = 7
        Me.MI1.Text = "Monthly Input"
        Me.MI1.ThemeName = "ValrelixETDS"
        '
        'NOP18
        '
        Me.NOP18.Location = New System.Drawing.Point(106, 460)
        Me.NOP18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP18.MaxLength = 15
        Me.NOP18.Name = "NOP18"
        Me.NOP18.Size = New System.Drawing.Size(107, 20)
        Me.NOP18.TabIndex = 121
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
        'txtSalary15
        '
        Me.txtSalary15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary15.Enabled = False
        Me.txtSalary15.Location = New System.Drawing.Point(368, 379)
        Me.txtSalary15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary15.MaxLength = 15
        Me.txtSalary15.Name = "txtSalary15"
        Me.txtSalary15.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary15.TabIndex = 102
        Me.txtSalary15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary15.ThemeName = "ValrelixETDS"
        Me.txtSalary15.Visible = False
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
        Me.CheckBox20.TabIndex = 134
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
        'txtSalary18
        '
        Me.txtSalary18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary18.Enabled = False
        Me.txtSalary18.Location = New System.Drawing.Point(368, 460)
        Me.txtSalary18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary18.MaxLength = 15
        Me.txtSalary18.Name = "txtSalary18"
        Me.txtSalary18.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary18.TabIndex = 123
        Me.txtSalary18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary18.ThemeName = "ValrelixETDS"
        Me.txtSalary18.Visible = False
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(9, 111)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox5.TabIndex = 29
        Me.CheckBox5.UseVisualStyleBackColor = True
        Me.CheckBox5.Visible = False
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Location = New System.Drawing.Point(9, 490)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox19.TabIndex = 127
        Me.CheckBox19.UseVisualStyleBackColor = True
        Me.CheckBox19.Visible = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(9, 31)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 8
        Me.CheckBox2.UseVisualStyleBackColor = True
        Me.CheckBox2.Visible = False
        '
        'txtAmoRec15
        '
        Me.txtAmoRec15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec15.Enabled = False
        Me.txtAmoRec15.Location = New System.Drawing.Point(494, 379)
        Me.txtAmoRec15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec15.MaxLength = 15
        Me.txtAmoRec15.Name = "txtAmoRec15"
        Me.txtAmoRec15.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec15.TabIndex = 103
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
        Me.CheckBox6.TabIndex = 36
        Me.CheckBox6.UseVisualStyleBackColor = True
        Me.CheckBox6.Visible = False
        '
        'txtTP20
        '
        Me.txtTP20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP20.Enabled = False
        Me.txtTP20.Location = New System.Drawing.Point(618, 514)
        Me.txtTP20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP20.MaxLength = 15
        Me.txtTP20.Name = "txtTP20"
        Me.txtTP20.Size = New System.Drawing.Size(107, 20)
        Me.txtTP20.TabIndex = 139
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
        Me.txtAmoRec18.Location = New System.Drawing.Point(494, 460)
        Me.txtAmoRec18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec18.MaxLength = 15
        Me.txtAmoRec18.Name = "txtAmoRec18"
        Me.txtAmoRec18.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec18.TabIndex = 124
        Me.txtAmoRec18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec18.ThemeName = "ValrelixETDS"
        Me.txtAmoRec18.Visible = False
        '
        'txtTP5
        '
        Me.txtTP5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP5.Enabled = False
        Me.txtTP5.Location = New System.Drawing.Point(618, 108)
        Me.txtTP5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP5.MaxLength = 15
        Me.txtTP5.Name = "txtTP5"
        Me.txtTP5.Size = New System.Drawing.Size(107, 20)
        Me.txtTP5.TabIndex = 34
        Me.txtTP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP5.ThemeName = "ValrelixETDS"
        Me.txtTP5.Visible = False
        '
        'txtTP19
        '
        Me.txtTP19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP19.Enabled = False
        Me.txtTP19.Location = New System.Drawing.Point(618, 487)
        Me.txtTP19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP19.MaxLength = 15
        Me.txtTP19.Name = "txtTP19"
        Me.txtTP19.Size = New System.Drawing.Size(107, 20)
    End Sub

End Class
