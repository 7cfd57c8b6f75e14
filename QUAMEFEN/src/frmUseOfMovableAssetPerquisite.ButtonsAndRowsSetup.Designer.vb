Partial Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Me.txtTP3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP3.Enabled = False
        Me.txtTP3.Location = New System.Drawing.Point(757, 54)
        Me.txtTP3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP3.MaxLength = 15
        Me.txtTP3.Name = "txtTP3"
        Me.txtTP3.Size = New System.Drawing.Size(107, 20)
        Me.txtTP3.TabIndex = 23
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
        Me.MI13.Location = New System.Drawing.Point(872, 327)
        Me.MI13.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI13.Name = "MI13"
        Me.MI13.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI13.Size = New System.Drawing.Size(93, 21)
        Me.MI13.TabIndex = 104
        Me.MI13.Text = "Monthly Input"
        Me.MI13.ThemeName = "ValrelixETDS"
        Me.MI13.Visible = False
        '
        'txtAmoRec6
        '
        Me.txtAmoRec6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec6.Enabled = False
        Me.txtAmoRec6.Location = New System.Drawing.Point(633, 136)
        Me.txtAmoRec6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec6.MaxLength = 15
        Me.txtAmoRec6.Name = "txtAmoRec6"
        Me.txtAmoRec6.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec6.TabIndex = 46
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
        Me.txtSalary21.TabIndex = 164
        Me.txtSalary21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary21.ThemeName = "ValrelixETDS"
        Me.txtSalary21.Visible = False
        '
        'txtAmoRec3
        '
        Me.txtAmoRec3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec3.Enabled = False
        Me.txtAmoRec3.Location = New System.Drawing.Point(633, 54)
        Me.txtAmoRec3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec3.MaxLength = 15
        Me.txtAmoRec3.Name = "txtAmoRec3"
        Me.txtAmoRec3.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec3.TabIndex = 22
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
        Me.MI16.Location = New System.Drawing.Point(873, 409)
        Me.MI16.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI16.Name = "MI16"
        Me.MI16.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI16.Size = New System.Drawing.Size(93, 21)
        Me.MI16.TabIndex = 128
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
        Me.txtSalary6.TabIndex = 44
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
        Me.NOP21.TabIndex = 162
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
        Me.txtSalary3.TabIndex = 20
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
        Me.MI14.Location = New System.Drawing.Point(872, 354)
        Me.MI14.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI14.Name = "MI14"
        Me.MI14.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI14.Size = New System.Drawing.Size(93, 21)
        Me.MI14.TabIndex = 112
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
        Me.NOP6.TabIndex = 42
        Me.NOP6.ThemeName = "ValrelixETDS"
        Me.NOP6.Visible = False
        '
        'MI20
        '
        Me.MI20.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI20.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI20.ForeColor = System.Drawing.Color.Black
        Me.MI20.Location = New System.Drawing.Point(873, 517)
        Me.MI20.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI20.Name = "MI20"
        Me.MI20.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI20.Size = New System.Drawing.Size(93, 21)
        Me.MI20.TabIndex = 160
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
        Me.NOP3.TabIndex = 18
        Me.NOP3.ThemeName = "ValrelixETDS"
        Me.NOP3.Visible = False
        '
        'MI17
        '
        Me.MI17.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI17.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI17.ForeColor = System.Drawing.Color.Black
        Me.MI17.Location = New System.Drawing.Point(873, 436)
        Me.MI17.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI17.Name = "MI17"
        Me.MI17.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI17.Size = New System.Drawing.Size(93, 21)
        Me.MI17.TabIndex = 136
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
        Me.MI5.Location = New System.Drawing.Point(873, 110)
        Me.MI5.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI5.Name = "MI5"
        Me.MI5.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI5.Size = New System.Drawing.Size(93, 21)
        Me.MI5.TabIndex = 40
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
        Me.MI19.Location = New System.Drawing.Point(873, 489)
        Me.MI19.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI19.Name = "MI19"
        Me.MI19.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI19.Size = New System.Drawing.Size(93, 21)
        Me.MI19.TabIndex = 152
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
        Me.MI2.Location = New System.Drawing.Point(872, 30)
        Me.MI2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI2.Name = "MI2"
        Me.MI2.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI2.Size = New System.Drawing.Size(93, 21)
        Me.MI2.TabIndex = 16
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
        Me.NOP15.TabIndex = 114
        Me.NOP15.ThemeName = "ValrelixETDS"
        Me.NOP15.Visible = False
        '
        'MI4
        '
        Me.MI4.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI4.ForeColor = System.Drawing.Color.Black
        Me.MI4.Location = New System.Drawing.Point(873, 81)
        Me.MI4.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI4.Name = "MI4"
        Me.MI4.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI4.Size = New System.Drawing.Size(93, 21)
        Me.MI4.TabIndex = 32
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
        Me.MI1.Location = New System.Drawing.Point(872, 4)
        Me.MI1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI1.Name = "MI1"
        Me.MI1.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI1.Size = New System.Drawing.Size(93, 21)
        Me.MI1.TabIndex = 8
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
        Me.NOP18.TabIndex = 138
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
        Me.txtSalary15.TabIndex = 116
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
        Me.CheckBox20.TabIndex = 153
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
        Me.txtSalary18.TabIndex = 140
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
        Me.CheckBox19.TabIndex = 145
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
        Me.txtAmoRec15.Location = New System.Drawing.Point(633, 379)
        Me.txtAmoRec15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec15.MaxLength = 15
        Me.txtAmoRec15.Name = "txtAmoRec15"
        Me.txtAmoRec15.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec15.TabIndex = 118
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
        Me.txtTP20.Location = New System.Drawing.Point(757, 514)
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
        Me.txtAmoRec18.Location = New System.Drawing.Point(633, 460)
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
        Me.txtTP5.Location = New System.Drawing.Point(757, 108)
        Me.txtTP5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP5.MaxLength = 15
        Me.txtTP5.Name = "txtTP5"
        Me.txtTP5.Size = New System.Drawing.Size(107, 20)
        Me.txtTP5.TabIndex = 39
        Me.txtTP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP5.ThemeName = "ValrelixETDS"
        Me.txtTP5.Visible = False
        '
        'txtTP19
        '
        Me.txtTP19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP19.Enabled = False
        Me.txtTP19.Location = New System.Drawing.Point(757, 487)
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
        Me.txtTP2.Location = New System.Drawing.Point(757, 28)
        Me.txtTP2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP2.MaxLength = 15
        Me.txtTP2.Name = "txtTP2"
        Me.txtTP2.Size = New System.Drawing.Size(107, 20)
        Me.txtTP2.TabIndex = 15
        Me.txtTP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP2.ThemeName = "ValrelixETDS"
        Me.txtTP2.Visible = False
        '
        'txtTP15
        '
        Me.txtTP15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP15.Enabled = False
        Me.txtTP15.Location = New System.Drawing.Point(757, 379)
        Me.txtTP15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP15.MaxLength = 15
        Me.txtTP15.Name = "txtTP15"
        Me.txtTP15.Size = New System.Drawing.Size(107, 20)
        Me.txtTP15.TabIndex = 119
        Me.txtTP15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP15.ThemeName = "ValrelixETDS"
        Me.txtTP15.Visible = False
        '
        'txtTP4
        '
        Me.txtTP4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP4.Enabled = False
        Me.txtTP4.Location = New System.Drawing.Point(757, 80)
        Me.txtTP4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP4.MaxLength = 15
        Me.txtTP4.Name = "txtTP4"
        Me.txtTP4.Size = New System.Drawing.Size(107, 20)
        Me.txtTP4.TabIndex = 31
        Me.txtTP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP4.ThemeName = "ValrelixETDS"
        Me.txtTP4.Visible = False
        '
        'txtAmoRec20
        '
        Me.txtAmoRec20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec20.Enabled = False
        Me.txtAmoRec20.Location = New System.Drawing.Point(633, 514)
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
        Me.txtTP1.Location = New System.Drawing.Point(757, 3)
        Me.txtTP1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP1.MaxLength = 15
        Me.txtTP1.Name = "txtTP1"
        Me.txtTP1.Size = New System.Drawing.Size(107, 20)
        Me.txtTP1.TabIndex = 7
        Me.txtTP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP1.ThemeName = "ValrelixETDS"
        '
        'txtTP18
        '
        Me.txtTP18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP18.Enabled = False
        Me.txtTP18.Location = New System.Drawing.Point(757, 460)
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
        Me.txtAmoRec5.Location = New System.Drawing.Point(633, 108)
        Me.txtAmoRec5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec5.MaxLength = 15
        Me.txtAmoRec5.Name = "txtAmoRec5"
        Me.txtAmoRec5.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec5.TabIndex = 38
        Me.txtAmoRec5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec5.ThemeName = "ValrelixETDS"
        Me.txtAmoRec5.Visible = False
        '
        'txtAmoRec19
        '
        Me.txtAmoRec19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec19.Enabled = False
        Me.txtAmoRec19.Location = New System.Drawing.Point(633, 487)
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
        Me.txtAmoRec2.Location = New System.Drawing.Point(633, 28)
        Me.txtAmoRec2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec2.MaxLength = 15
        Me.txtAmoRec2.Name = "txtAmoRec2"
        Me.txtAmoRec2.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec2.TabIndex = 14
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
        Me.txtAmoRec4.Location = New System.Drawing.Point(633, 80)
        Me.txtAmoRec4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec4.MaxLength = 15
        Me.txtAmoRec4.Name = "txtAmoRec4"
        Me.txtAmoRec4.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec4.TabIndex = 30
        Me.txtAmoRec4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec4.ThemeName = "ValrelixETDS"
        Me.txtAmoRec4.Visible = False
        '
        'txtSalary20
        '
        Me.txtSalary20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary20.Enabled = False
        Me.txtSalary20.Location = New System.Drawing.Point(368, 514)
        Me.txtSalary20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary20.MaxLength = 15
        Me.txtSalary20.Name = "txtSalary20"
        Me.txtSalary20.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary20.TabIndex = 156
        Me.txtSalary20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary20.ThemeName = "ValrelixETDS"
        Me.txtSalary20.Visible = False
        '
        'txtAmoRec1
        '
        Me.txtAmoRec1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec1.Enabled = False
        Me.txtAmoRec1.Location = New System.Drawing.Point(633, 3)
        Me.txtAmoRec1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec1.MaxLength = 15
        Me.txtAmoRec1.Name = "txtAmoRec1"
        Me.txtAmoRec1.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec1.TabIndex = 6
        Me.txtAmoRec1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec1.ThemeName = "ValrelixETDS"
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Location = New System.Drawing.Point(9, 463)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox18.TabIndex = 137
        Me.CheckBox18.UseVisualStyleBackColor = True
        Me.CheckBox18.Visible = False
        '
        'txtSalary5
        '
        Me.txtSalary5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary5.Enabled = False
        Me.txtSalary5.Location = New System.Drawing.Point(368, 108)
        Me.txtSalary5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary5.MaxLength = 15
        Me.txtSalary5.Name = "txtSalary5"
        Me.txtSalary5.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary5.TabIndex = 36
        Me.txtSalary5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary5.ThemeName = "ValrelixETDS"
        Me.txtSalary5.Visible = False
        '
        'NOP20
        '
        Me.NOP20.Location = New System.Drawing.Point(106, 514)
        Me.NOP20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP20.MaxLength = 15
        Me.NOP20.Name = "NOP20"
        Me.NOP20.Size = New System.Drawing.Size(107, 20)
        Me.NOP20.TabIndex = 154
        Me.NOP20.ThemeName = "ValrelixETDS"
        Me.NOP20.Visible = False
        '
        'txtSalary2
        '
        Me.txtSalary2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary2.Enabled = False
        Me.txtSalary2.Location = New System.Drawing.Point(368, 28)
        Me.txtSalary2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary2.MaxLength = 15
        Me.txtSalary2.Name = "txtSalary2"
        Me.txtSalary2.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary2.TabIndex = 12
        Me.txtSalary2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary2.ThemeName = "ValrelixETDS"
        Me.txtSalary2.Visible = False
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
        'txtSalary19
        '
        Me.txtSalary19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary19.Enabled = False
        Me.txtSalary19.Location = New System.Drawing.Point(368, 487)
        Me.txtSalary19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary19.MaxLength = 15
        Me.txtSalary19.Name = "txtSalary19"
        Me.txtSalary19.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary19.TabIndex = 148
        Me.txtSalary19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary19.ThemeName = "ValrelixETDS"
        Me.txtSalary19.Visible = False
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
        'txtSalary4
        '
        Me.txtSalary4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary4.Enabled = False
        Me.txtSalary4.Location = New System.Drawing.Point(368, 80)
        Me.txtSalary4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary4.MaxLength = 15
        Me.txtSalary4.Name = "txtSalary4"
        Me.txtSalary4.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary4.TabIndex = 28
        Me.txtSalary4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary4.ThemeName = "ValrelixETDS"
        Me.txtSalary4.Visible = False
        '
        'NOP19
        '
        Me.NOP19.Location = New System.Drawing.Point(106, 487)
        Me.NOP19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP19.MaxLength = 15
        Me.NOP19.Name = "NOP19"
        Me.NOP19.Size = New System.Drawing.Size(107, 20)
        Me.NOP19.TabIndex = 146
        Me.NOP19.ThemeName = "ValrelixETDS"
        Me.NOP19.Visible = False
        '
        'txtSalary1
        '
        Me.txtSalary1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary1.Enabled = False
        Me.txtSalary1.Location = New System.Drawing.Point(368, 3)
        Me.txtSalary1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary1.MaxLength = 15
        Me.txtSalary1.Name = "txtSalary1"
        Me.txtSalary1.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary1.TabIndex = 4
        Me.txtSalary1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary1.ThemeName = "ValrelixETDS"
        '
        'MI15
        '
        Me.MI15.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI15.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI15.ForeColor = System.Drawing.Color.Black
        Me.MI15.Location = New System.Drawing.Point(872, 381)
        Me.MI15.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI15.Name = "MI15"
        Me.MI15.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI15.Size = New System.Drawing.Size(93, 21)
        Me.MI15.TabIndex = 120
        Me.MI15.Text = "Monthly Input"
        Me.MI15.ThemeName = "ValrelixETDS"
        Me.MI15.Visible = False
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
        'MI18
        '
        Me.MI18.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI18.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI18.ForeColor = System.Drawing.Color.Black
        Me.MI18.Location = New System.Drawing.Point(873, 462)
        Me.MI18.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI18.Name = "MI18"
        Me.MI18.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI18.Size = New System.Drawing.Size(93, 21)
        Me.MI18.TabIndex = 144
        Me.MI18.Text = "Monthly Input"
        Me.MI18.ThemeName = "ValrelixETDS"
        Me.MI18.Visible = False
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
        Me.AddNewRowLabel.Location = New System.Drawing.Point(9, 72)
        Me.AddNewRowLabel.Name = "AddNewRowLabel"
        Me.AddNewRowLabel.Size = New System.Drawing.Size(65, 13)
        Me.AddNewRowLabel.TabIndex = 169
        Me.AddNewRowLabel.TabStop = True
        Me.AddNewRowLabel.Text = "+ Add New"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.Location = New System.Drawing.Point(586, 450)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 196
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Enabled = False
        Me.resetButton.Location = New System.Drawing.Point(500, 450)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 195
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(416, 450)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 194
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
        Me.btnSave.Location = New System.Drawing.Point(334, 450)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 193
        Me.btnSave.Text = "Save"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(51, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 15)
        Me.Label2.TabIndex = 325
        Me.Label2.Text = "S.No"
    End Sub
End Class
