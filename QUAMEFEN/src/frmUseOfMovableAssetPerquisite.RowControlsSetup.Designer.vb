Partial Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        CType(Me.txtSalary24, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary24.Enabled = False
        Me.txtSalary24.Location = New System.Drawing.Point(368, 621)
        Me.txtSalary24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary24.MaxLength = 15
        Me.txtSalary24.Name = "txtSalary24"
        Me.txtSalary24.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary24.TabIndex = 188
        Me.txtSalary24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtSalary24, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtSalary24.Visible = False
        '
        'SNO10
        '
        Me.SNO10.AutoSize = True
        Me.SNO10.Location = New System.Drawing.Point(60, 248)
        Me.SNO10.Name = "SNO10"
        Me.SNO10.Size = New System.Drawing.Size(19, 13)
        Me.SNO10.TabIndex = 310
        Me.SNO10.Text = "10"
        Me.SNO10.Visible = False
        '
        'NOP14
        '
        Me.NOP14.Location = New System.Drawing.Point(106, 352)
        Me.NOP14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP14.MaxLength = 15
        Me.NOP14.Name = "NOP14"
        Me.NOP14.Size = New System.Drawing.Size(107, 20)
        Me.NOP14.TabIndex = 106
        CType(Me.NOP14, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.NOP14.Visible = False
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(9, 274)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox11.TabIndex = 81
        Me.CheckBox11.UseVisualStyleBackColor = True
        Me.CheckBox11.Visible = False
        '
        'NOP24
        '
        Me.NOP24.Location = New System.Drawing.Point(106, 621)
        Me.NOP24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP24.MaxLength = 15
        Me.NOP24.Name = "NOP24"
        Me.NOP24.Size = New System.Drawing.Size(107, 20)
        Me.NOP24.TabIndex = 186
        CType(Me.NOP24, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.NOP24.Visible = False
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(9, 301)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox12.TabIndex = 89
        Me.CheckBox12.UseVisualStyleBackColor = True
        Me.CheckBox12.Visible = False
        '
        'NOP17
        '
        Me.NOP17.Location = New System.Drawing.Point(106, 433)
        Me.NOP17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP17.MaxLength = 15
        Me.NOP17.Name = "NOP17"
        Me.NOP17.Size = New System.Drawing.Size(107, 20)
        Me.NOP17.TabIndex = 130
        CType(Me.NOP17, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.NOP17.Visible = False
        '
        'txtTP11
        '
        CType(Me.txtTP11, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP11.Enabled = False
        Me.txtTP11.Location = New System.Drawing.Point(757, 271)
        Me.txtTP11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP11.MaxLength = 15
        Me.txtTP11.Name = "txtTP11"
        Me.txtTP11.Size = New System.Drawing.Size(107, 20)
        Me.txtTP11.TabIndex = 87
        Me.txtTP11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtTP11, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtTP11.Visible = False
        '
        'MI23
        '
        CType(Me.MI23, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        CType(Me.MI23, Telerik.WinControls.RadControl).Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.MI23, Telerik.WinControls.RadControl).ForeColor = System.Drawing.Color.Black
        Me.MI23.Location = New System.Drawing.Point(873, 596)
        CType(Me.MI23, Telerik.WinControls.RadControl).MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI23.Name = "MI23"
        CType(Me.MI23, Telerik.WinControls.RadControl).RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI23.Size = New System.Drawing.Size(93, 21)
        Me.MI23.TabIndex = 184
        Me.MI23.Text = "Monthly Input"
        CType(Me.MI23, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.MI23.Visible = False
        '
        'txtTP10
        '
        CType(Me.txtTP10, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP10.Enabled = False
        Me.txtTP10.Location = New System.Drawing.Point(757, 244)
        Me.txtTP10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP10.MaxLength = 15
        Me.txtTP10.Name = "txtTP10"
        Me.txtTP10.Size = New System.Drawing.Size(107, 20)
        Me.txtTP10.TabIndex = 79
        Me.txtTP10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtTP10, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtTP10.Visible = False
        '
        'txtSalary14
        '
        CType(Me.txtSalary14, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary14.Enabled = False
        Me.txtSalary14.Location = New System.Drawing.Point(368, 352)
        Me.txtSalary14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary14.MaxLength = 15
        Me.txtSalary14.Name = "txtSalary14"
        Me.txtSalary14.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary14.TabIndex = 108
        Me.txtSalary14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtSalary14, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtSalary14.Visible = False
        '
        'txtAmoRec11
        '
        CType(Me.txtAmoRec11, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec11.Enabled = False
        Me.txtAmoRec11.Location = New System.Drawing.Point(633, 271)
        Me.txtAmoRec11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec11.MaxLength = 15
        Me.txtAmoRec11.Name = "txtAmoRec11"
        Me.txtAmoRec11.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec11.TabIndex = 86
        Me.txtAmoRec11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtAmoRec11, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtAmoRec11.Visible = False
        '
        'MI22
        '
        CType(Me.MI22, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        CType(Me.MI22, Telerik.WinControls.RadControl).Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.MI22, Telerik.WinControls.RadControl).ForeColor = System.Drawing.Color.Black
        Me.MI22.Location = New System.Drawing.Point(873, 570)
        CType(Me.MI22, Telerik.WinControls.RadControl).MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI22.Name = "MI22"
        CType(Me.MI22, Telerik.WinControls.RadControl).RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI22.Size = New System.Drawing.Size(93, 21)
        Me.MI22.TabIndex = 176
        Me.MI22.Text = "Monthly Input"
        CType(Me.MI22, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.MI22.Visible = False
        '
        'txtAmoRec10
        '
        CType(Me.txtAmoRec10, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec10.Enabled = False
        Me.txtAmoRec10.Location = New System.Drawing.Point(633, 244)
        Me.txtAmoRec10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec10.MaxLength = 15
        Me.txtAmoRec10.Name = "txtAmoRec10"
        Me.txtAmoRec10.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec10.TabIndex = 78
        Me.txtAmoRec10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtAmoRec10, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtAmoRec10.Visible = False
        '
        'txtSalary17
        '
        CType(Me.txtSalary17, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary17.Enabled = False
        Me.txtSalary17.Location = New System.Drawing.Point(368, 433)
        Me.txtSalary17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary17.MaxLength = 15
        Me.txtSalary17.Name = "txtSalary17"
        Me.txtSalary17.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary17.TabIndex = 132
        Me.txtSalary17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtSalary17, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtSalary17.Visible = False
        '
        'txtSalary11
        '
        CType(Me.txtSalary11, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary11.Enabled = False
        Me.txtSalary11.Location = New System.Drawing.Point(368, 271)
        Me.txtSalary11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary11.MaxLength = 15
        Me.txtSalary11.Name = "txtSalary11"
        Me.txtSalary11.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary11.TabIndex = 84
        Me.txtSalary11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtSalary11, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtSalary11.Visible = False
        '
        'SNO23
        '
        Me.SNO23.AutoSize = True
        Me.SNO23.Location = New System.Drawing.Point(60, 598)
        Me.SNO23.Name = "SNO23"
        Me.SNO23.Size = New System.Drawing.Size(19, 13)
        Me.SNO23.TabIndex = 323
        Me.SNO23.Text = "23"
        Me.SNO23.Visible = False
        '
        'NOP11
        '
        Me.NOP11.Location = New System.Drawing.Point(106, 271)
        Me.NOP11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP11.MaxLength = 15
        Me.NOP11.Name = "NOP11"
        Me.NOP11.Size = New System.Drawing.Size(107, 20)
        Me.NOP11.TabIndex = 82
        CType(Me.NOP11, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.NOP11.Visible = False
        '
        'txtAmoRec13
        '
        CType(Me.txtAmoRec13, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec13.Enabled = False
        Me.txtAmoRec13.Location = New System.Drawing.Point(633, 325)
        Me.txtAmoRec13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec13.MaxLength = 15
        Me.txtAmoRec13.Name = "txtAmoRec13"
        Me.txtAmoRec13.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec13.TabIndex = 102
        Me.txtAmoRec13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtAmoRec13, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtAmoRec13.Visible = False
        '
        'SNO22
        '
        Me.SNO22.AutoSize = True
        Me.SNO22.Location = New System.Drawing.Point(60, 572)
        Me.SNO22.Name = "SNO22"
        Me.SNO22.Size = New System.Drawing.Size(19, 13)
        Me.SNO22.TabIndex = 322
        Me.SNO22.Text = "22"
        Me.SNO22.Visible = False
        '
        'txtSalary10
        '
        CType(Me.txtSalary10, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary10.Enabled = False
        Me.txtSalary10.Location = New System.Drawing.Point(368, 244)
        Me.txtSalary10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary10.MaxLength = 15
        Me.txtSalary10.Name = "txtSalary10"
        Me.txtSalary10.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary10.TabIndex = 76
        Me.txtSalary10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtSalary10, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtSalary10.Visible = False
        '
        'txtAmoRec16
        '
        CType(Me.txtAmoRec16, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec16.Enabled = False
        Me.txtAmoRec16.Location = New System.Drawing.Point(633, 406)
        Me.txtAmoRec16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec16.MaxLength = 15
        Me.txtAmoRec16.Name = "txtAmoRec16"
        Me.txtAmoRec16.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec16.TabIndex = 126
        Me.txtAmoRec16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtAmoRec16, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtAmoRec16.Visible = False
        '
        'NOP10
        '
        Me.NOP10.Location = New System.Drawing.Point(106, 244)
        Me.NOP10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP10.MaxLength = 15
        Me.NOP10.Name = "NOP10"
        Me.NOP10.Size = New System.Drawing.Size(107, 20)
        Me.NOP10.TabIndex = 74
        CType(Me.NOP10, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.NOP10.Visible = False
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Location = New System.Drawing.Point(9, 597)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox23.TabIndex = 177
        Me.CheckBox23.UseVisualStyleBackColor = True
        Me.CheckBox23.Visible = False
        '
        'MI9
        '
        CType(Me.MI9, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        CType(Me.MI9, Telerik.WinControls.RadControl).Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.MI9, Telerik.WinControls.RadControl).ForeColor = System.Drawing.Color.Black
        Me.MI9.Location = New System.Drawing.Point(873, 219)
        CType(Me.MI9, Telerik.WinControls.RadControl).MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI9.Name = "MI9"
        CType(Me.MI9, Telerik.WinControls.RadControl).RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI9.Size = New System.Drawing.Size(93, 21)
        Me.MI9.TabIndex = 72
        Me.MI9.Text = "Monthly Input"
        CType(Me.MI9, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.MI9.Visible = False
        '
        'txtAmoRec14
        '
        CType(Me.txtAmoRec14, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec14.Enabled = False
        Me.txtAmoRec14.Location = New System.Drawing.Point(633, 352)
        Me.txtAmoRec14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec14.MaxLength = 15
        Me.txtAmoRec14.Name = "txtAmoRec14"
        Me.txtAmoRec14.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec14.TabIndex = 110
        Me.txtAmoRec14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtAmoRec14, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtAmoRec14.Visible = False
        '
        'SNO9
        '
        Me.SNO9.AutoSize = True
        Me.SNO9.Location = New System.Drawing.Point(60, 221)
        Me.SNO9.Name = "SNO9"
        Me.SNO9.Size = New System.Drawing.Size(13, 13)
        Me.SNO9.TabIndex = 309
        Me.SNO9.Text = "9"
        Me.SNO9.Visible = False
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.Location = New System.Drawing.Point(9, 571)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox22.TabIndex = 169
        Me.CheckBox22.UseVisualStyleBackColor = True
        Me.CheckBox22.Visible = False
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(9, 166)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox7.TabIndex = 49
        Me.CheckBox7.UseVisualStyleBackColor = True
        Me.CheckBox7.Visible = False
        '
        'txtAmoRec17
        '
        CType(Me.txtAmoRec17, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec17.Enabled = False
        Me.txtAmoRec17.Location = New System.Drawing.Point(633, 433)
        Me.txtAmoRec17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec17.MaxLength = 15
        Me.txtAmoRec17.Name = "txtAmoRec17"
        Me.txtAmoRec17.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec17.TabIndex = 134
        Me.txtAmoRec17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtAmoRec17, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtAmoRec17.Visible = False
        '
        'txtTP9
        '
        CType(Me.txtTP9, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP9.Enabled = False
        Me.txtTP9.Location = New System.Drawing.Point(757, 217)
        Me.txtTP9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP9.MaxLength = 15
        Me.txtTP9.Name = "txtTP9"
        Me.txtTP9.Size = New System.Drawing.Size(107, 20)
        Me.txtTP9.TabIndex = 71
        Me.txtTP9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtTP9, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtTP9.Visible = False
        '
        'txtTP23
        '
        CType(Me.txtTP23, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP23.Enabled = False
        Me.txtTP23.Location = New System.Drawing.Point(757, 594)
        Me.txtTP23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP23.MaxLength = 15
        Me.txtTP23.Name = "txtTP23"
        Me.txtTP23.Size = New System.Drawing.Size(107, 20)
        Me.txtTP23.TabIndex = 183
        Me.txtTP23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtTP23, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtTP23.Visible = False
        '
        'txtAmoRec9
        '
        CType(Me.txtAmoRec9, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec9.Enabled = False
        Me.txtAmoRec9.Location = New System.Drawing.Point(633, 217)
        Me.txtAmoRec9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec9.MaxLength = 15
        Me.txtAmoRec9.Name = "txtAmoRec9"
        Me.txtAmoRec9.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec9.TabIndex = 70
        Me.txtAmoRec9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtAmoRec9, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtAmoRec9.Visible = False
        '
        'txtTP13
        '
        CType(Me.txtTP13, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP13.Enabled = False
        Me.txtTP13.Location = New System.Drawing.Point(757, 325)
        Me.txtTP13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP13.MaxLength = 15
        Me.txtTP13.Name = "txtTP13"
        Me.txtTP13.Size = New System.Drawing.Size(107, 20)
        Me.txtTP13.TabIndex = 103
        Me.txtTP13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtTP13, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtTP13.Visible = False
        '
        'txtSalary9
        '
        CType(Me.txtSalary9, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary9.Enabled = False
        Me.txtSalary9.Location = New System.Drawing.Point(368, 217)
        Me.txtSalary9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary9.MaxLength = 15
        Me.txtSalary9.Name = "txtSalary9"
        Me.txtSalary9.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary9.TabIndex = 68
        Me.txtSalary9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtSalary9, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtSalary9.Visible = False
        '
        'txtTP22
        '
        CType(Me.txtTP22, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP22.Enabled = False
        Me.txtTP22.Location = New System.Drawing.Point(757, 568)
        Me.txtTP22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP22.MaxLength = 15
        Me.txtTP22.Name = "txtTP22"
        Me.txtTP22.Size = New System.Drawing.Size(107, 20)
        Me.txtTP22.TabIndex = 175
        Me.txtTP22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtTP22, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtTP22.Visible = False
        '
        'NOP9
        '
        Me.NOP9.Location = New System.Drawing.Point(106, 217)
        Me.NOP9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP9.MaxLength = 15
        Me.NOP9.Name = "NOP9"
        Me.NOP9.Size = New System.Drawing.Size(107, 20)
        Me.NOP9.TabIndex = 66
        CType(Me.NOP9, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.NOP9.Visible = False
        '
        'txtTP16
        '
        CType(Me.txtTP16, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP16.Enabled = False
        Me.txtTP16.Location = New System.Drawing.Point(757, 406)
        Me.txtTP16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP16.MaxLength = 15
        Me.txtTP16.Name = "txtTP16"
        Me.txtTP16.Size = New System.Drawing.Size(107, 20)
        Me.txtTP16.TabIndex = 127
        Me.txtTP16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtTP16, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtTP16.Visible = False
        '
        'MI8
        '
        CType(Me.MI8, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        CType(Me.MI8, Telerik.WinControls.RadControl).Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.MI8, Telerik.WinControls.RadControl).ForeColor = System.Drawing.Color.Black
        Me.MI8.Location = New System.Drawing.Point(873, 192)
        CType(Me.MI8, Telerik.WinControls.RadControl).MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI8.Name = "MI8"
        CType(Me.MI8, Telerik.WinControls.RadControl).RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI8.Size = New System.Drawing.Size(93, 21)
        Me.MI8.TabIndex = 64
        Me.MI8.Text = "Monthly Input"
        CType(Me.MI8, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.MI8.Visible = False
        '
        'txtAmoRec23
        '
        CType(Me.txtAmoRec23, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec23.Enabled = False
        Me.txtAmoRec23.Location = New System.Drawing.Point(633, 594)
        Me.txtAmoRec23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec23.MaxLength = 15
        Me.txtAmoRec23.Name = "txtAmoRec23"
        Me.txtAmoRec23.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec23.TabIndex = 182
        Me.txtAmoRec23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtAmoRec23, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtAmoRec23.Visible = False
        '
        'MI7
        '
        CType(Me.MI7, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        CType(Me.MI7, Telerik.WinControls.RadControl).Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.MI7, Telerik.WinControls.RadControl).ForeColor = System.Drawing.Color.Black
        Me.MI7.Location = New System.Drawing.Point(873, 164)
        CType(Me.MI7, Telerik.WinControls.RadControl).MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI7.Name = "MI7"
        CType(Me.MI7, Telerik.WinControls.RadControl).RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI7.Size = New System.Drawing.Size(93, 21)
        Me.MI7.TabIndex = 56
        Me.MI7.Text = "Monthly Input"
        CType(Me.MI7, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.MI7.Visible = False
        '
        'txtTP14
        '
        CType(Me.txtTP14, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP14.Enabled = False
        Me.txtTP14.Location = New System.Drawing.Point(757, 352)
        Me.txtTP14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP14.MaxLength = 15
        Me.txtTP14.Name = "txtTP14"
        Me.txtTP14.Size = New System.Drawing.Size(107, 20)
        Me.txtTP14.TabIndex = 111
        Me.txtTP14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtTP14, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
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
        CType(Me.txtAmoRec22, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec22.Enabled = False
        Me.txtAmoRec22.Location = New System.Drawing.Point(633, 568)
        Me.txtAmoRec22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec22.MaxLength = 15
        Me.txtAmoRec22.Name = "txtAmoRec22"
        Me.txtAmoRec22.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec22.TabIndex = 174
        Me.txtAmoRec22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtAmoRec22, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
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
        CType(Me.txtTP17, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP17.Enabled = False
        Me.txtTP17.Location = New System.Drawing.Point(757, 433)
        Me.txtTP17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP17.MaxLength = 15
        Me.txtTP17.Name = "txtTP17"
        Me.txtTP17.Size = New System.Drawing.Size(107, 20)
        Me.txtTP17.TabIndex = 135
        Me.txtTP17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtTP17, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtTP17.Visible = False
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(9, 193)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox8.TabIndex = 57
        Me.CheckBox8.UseVisualStyleBackColor = True
        Me.CheckBox8.Visible = False
        '
        'txtSalary23
        '
        CType(Me.txtSalary23, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary23.Enabled = False
        Me.txtSalary23.Location = New System.Drawing.Point(368, 594)
        Me.txtSalary23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary23.MaxLength = 15
        Me.txtSalary23.Name = "txtSalary23"
        Me.txtSalary23.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary23.TabIndex = 180
        Me.txtSalary23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtSalary23, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtSalary23.Visible = False
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(9, 220)
        Me.CheckBox9.Name = "CheckBox9"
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
        CType(Me.txtTP8, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP8.Enabled = False
        Me.txtTP8.Location = New System.Drawing.Point(757, 190)
        Me.txtTP8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP8.MaxLength = 15
        Me.txtTP8.Name = "txtTP8"
        Me.txtTP8.Size = New System.Drawing.Size(107, 20)
        Me.txtTP8.TabIndex = 63
        Me.txtTP8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtTP8, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtTP8.Visible = False
        '
        'NOP23
        '
        Me.NOP23.Location = New System.Drawing.Point(106, 594)
        Me.NOP23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP23.MaxLength = 15
        Me.NOP23.Name = "NOP23"
        Me.NOP23.Size = New System.Drawing.Size(107, 20)
        Me.NOP23.TabIndex = 178
        CType(Me.NOP23, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.NOP23.Visible = False
        '
        'txtTP7
        '
        CType(Me.txtTP7, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP7.Enabled = False
        Me.txtTP7.Location = New System.Drawing.Point(757, 163)
        Me.txtTP7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP7.MaxLength = 15
        Me.txtTP7.Name = "txtTP7"
        Me.txtTP7.Size = New System.Drawing.Size(107, 20)
        Me.txtTP7.TabIndex = 55
        Me.txtTP7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtTP7, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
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
        CType(Me.txtAmoRec8, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec8.Enabled = False
        Me.txtAmoRec8.Location = New System.Drawing.Point(633, 190)
        Me.txtAmoRec8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec8.MaxLength = 15
        Me.txtAmoRec8.Name = "txtAmoRec8"
        Me.txtAmoRec8.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec8.TabIndex = 62
        Me.txtAmoRec8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtAmoRec8, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtAmoRec8.Visible = False
        '
        'txtSalary22
        '
        CType(Me.txtSalary22, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary22.Enabled = False
        Me.txtSalary22.Location = New System.Drawing.Point(368, 568)
        Me.txtSalary22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary22.MaxLength = 15
        Me.txtSalary22.Name = "txtSalary22"
        Me.txtSalary22.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary22.TabIndex = 172
        Me.txtSalary22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtSalary22, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtSalary22.Visible = False
        '
        'txtAmoRec7
        '
        CType(Me.txtAmoRec7, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec7.Enabled = False
        Me.txtAmoRec7.Location = New System.Drawing.Point(633, 163)
        Me.txtAmoRec7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec7.MaxLength = 15
        Me.txtAmoRec7.Name = "txtAmoRec7"
        Me.txtAmoRec7.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec7.TabIndex = 54
        Me.txtAmoRec7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtAmoRec7, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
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
        'txtSalary8
        '
        CType(Me.txtSalary8, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary8.Enabled = False
        Me.txtSalary8.Location = New System.Drawing.Point(368, 190)
        Me.txtSalary8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary8.MaxLength = 15
        Me.txtSalary8.Name = "txtSalary8"
        Me.txtSalary8.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary8.TabIndex = 60
        Me.txtSalary8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtSalary8, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtSalary8.Visible = False
        '
        'NOP22
        '
        Me.NOP22.Location = New System.Drawing.Point(106, 568)
        Me.NOP22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP22.MaxLength = 15
        Me.NOP22.Name = "NOP22"
        Me.NOP22.Size = New System.Drawing.Size(107, 20)
        Me.NOP22.TabIndex = 170
        CType(Me.NOP22, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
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
        CType(Me.NOP8, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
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
        'txtSalary7
        '
        CType(Me.txtSalary7, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary7.Enabled = False
        Me.txtSalary7.Location = New System.Drawing.Point(368, 163)
        Me.txtSalary7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary7.MaxLength = 15
        Me.txtSalary7.Name = "txtSalary7"
        Me.txtSalary7.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary7.TabIndex = 52
        Me.txtSalary7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtSalary7, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtSalary7.Visible = False
        '
        'MI21
        '
        CType(Me.MI21, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        CType(Me.MI21, Telerik.WinControls.RadControl).Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.MI21, Telerik.WinControls.RadControl).ForeColor = System.Drawing.Color.Black
        Me.MI21.Location = New System.Drawing.Point(873, 544)
        CType(Me.MI21, Telerik.WinControls.RadControl).MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI21.Name = "MI21"
        CType(Me.MI21, Telerik.WinControls.RadControl).RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI21.Size = New System.Drawing.Size(93, 21)
        Me.MI21.TabIndex = 168
        Me.MI21.Text = "Monthly Input"
        CType(Me.MI21, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.MI21.Visible = False
        '
        'NOP7
        '
        Me.NOP7.Location = New System.Drawing.Point(106, 163)
        Me.NOP7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP7.MaxLength = 15
        Me.NOP7.Name = "NOP7"
        Me.NOP7.Size = New System.Drawing.Size(107, 20)
        Me.NOP7.TabIndex = 50
        CType(Me.NOP7, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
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
        CType(Me.MI6, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        CType(Me.MI6, Telerik.WinControls.RadControl).Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.MI6, Telerik.WinControls.RadControl).ForeColor = System.Drawing.Color.Black
        Me.MI6.Location = New System.Drawing.Point(873, 137)
        CType(Me.MI6, Telerik.WinControls.RadControl).MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI6.Name = "MI6"
        CType(Me.MI6, Telerik.WinControls.RadControl).RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI6.Size = New System.Drawing.Size(93, 21)
        Me.MI6.TabIndex = 48
        Me.MI6.Text = "Monthly Input"
        CType(Me.MI6, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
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
        CType(Me.MI3, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        CType(Me.MI3, Telerik.WinControls.RadControl).Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.MI3, Telerik.WinControls.RadControl).ForeColor = System.Drawing.Color.Black
        Me.MI3.Location = New System.Drawing.Point(872, 56)
        CType(Me.MI3, Telerik.WinControls.RadControl).MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI3.Name = "MI3"
        CType(Me.MI3, Telerik.WinControls.RadControl).RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI3.Size = New System.Drawing.Size(93, 21)
        Me.MI3.TabIndex = 24
        Me.MI3.Text = "Monthly Input"
        CType(Me.MI3, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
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
        Me.CheckBox21.TabIndex = 161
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
        CType(Me.txtTP21, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP21.Enabled = False
        Me.txtTP21.Location = New System.Drawing.Point(757, 541)
        Me.txtTP21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP21.MaxLength = 15
        Me.txtTP21.Name = "txtTP21"
        Me.txtTP21.Size = New System.Drawing.Size(107, 20)
        Me.txtTP21.TabIndex = 167
        Me.txtTP21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtTP21, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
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
        CType(Me.txtTP6, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP6.Enabled = False
        Me.txtTP6.Location = New System.Drawing.Point(757, 136)
        Me.txtTP6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP6.MaxLength = 15
        Me.txtTP6.Name = "txtTP6"
        Me.txtTP6.Size = New System.Drawing.Size(107, 20)
        Me.txtTP6.TabIndex = 47
        Me.txtTP6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtTP6, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtTP6.Visible = False
        '
        'txtAmoRec21
        '
        CType(Me.txtAmoRec21, Telerik.WinControls.RadControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec21.Enabled = False
        Me.txtAmoRec21.Location = New System.Drawing.Point(633, 541)
        Me.txtAmoRec21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec21.MaxLength = 15
        Me.txtAmoRec21.Name = "txtAmoRec21"
        Me.txtAmoRec21.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec21.TabIndex = 166
        Me.txtAmoRec21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        CType(Me.txtAmoRec21, Telerik.WinControls.RadControl).ThemeName = "ValrelixETDS"
        Me.txtAmoRec21.Visible = False
    End Sub

End Class
