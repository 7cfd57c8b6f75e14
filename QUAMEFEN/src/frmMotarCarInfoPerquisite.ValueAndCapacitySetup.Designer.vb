Partial Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.lblMonTot.Location = New System.Drawing.Point(60, 514)
        Me.lblMonTot.Name = "lblMonTot"
        Me.lblMonTot.Size = New System.Drawing.Size(42, 19)
        Me.lblMonTot.TabIndex = 111
        Me.lblMonTot.Text = "Total"
        Me.pnlCubCap1.Controls.Add(Me.ExceedsRadio1)
        Me.pnlCubCap1.Controls.Add(Me.DNExceeRadio1)
        Me.pnlCubCap1.Location = New System.Drawing.Point(127, 91)
        Me.pnlCubCap1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCubCap1.Name = "pnlCubCap1"
        Me.pnlCubCap1.Size = New System.Drawing.Size(168, 18)
        Me.pnlCubCap1.TabIndex = 152
        '
        'ExceedsRadio1
        '
        Me.ExceedsRadio1.AutoSize = True
        Me.ExceedsRadio1.Location = New System.Drawing.Point(124, 1)
        Me.ExceedsRadio1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExceedsRadio1.Name = "ExceedsRadio1"
        Me.ExceedsRadio1.Size = New System.Drawing.Size(17, 16)
        Me.ExceedsRadio1.TabIndex = 2
        Me.ExceedsRadio1.TabStop = True
        Me.ExceedsRadio1.UseVisualStyleBackColor = True
        '
        'DNExceeRadio1
        '
        Me.DNExceeRadio1.AutoSize = True
        Me.DNExceeRadio1.Location = New System.Drawing.Point(27, 1)
        Me.DNExceeRadio1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DNExceeRadio1.Name = "DNExceeRadio1"
        Me.DNExceeRadio1.Size = New System.Drawing.Size(17, 16)
        Me.DNExceeRadio1.TabIndex = 1
        Me.DNExceeRadio1.TabStop = True
        Me.DNExceeRadio1.UseVisualStyleBackColor = True
        '
        'DriverCheckBox11
        '
        Me.DriverCheckBox11.AutoSize = True
        Me.DriverCheckBox11.Enabled = False
        Me.DriverCheckBox11.Location = New System.Drawing.Point(357, 441)
        Me.DriverCheckBox11.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DriverCheckBox11.Name = "DriverCheckBox11"
        Me.DriverCheckBox11.Size = New System.Drawing.Size(18, 17)
        Me.DriverCheckBox11.TabIndex = 150
        Me.DriverCheckBox11.UseVisualStyleBackColor = True
        '
        'pnlCubCap2
        '
        Me.pnlCubCap2.Controls.Add(Me.ExceedsRadio2)
        Me.pnlCubCap2.Controls.Add(Me.DNExceeRadio2)
        Me.pnlCubCap2.Location = New System.Drawing.Point(127, 126)
        Me.pnlCubCap2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCubCap2.Name = "pnlCubCap2"
        Me.pnlCubCap2.Size = New System.Drawing.Size(168, 18)
        Me.pnlCubCap2.TabIndex = 153
        '
        'ExceedsRadio2
        '
        Me.ExceedsRadio2.AutoSize = True
        Me.ExceedsRadio2.Location = New System.Drawing.Point(124, 1)
        Me.ExceedsRadio2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExceedsRadio2.Name = "ExceedsRadio2"
        Me.ExceedsRadio2.Size = New System.Drawing.Size(17, 16)
        Me.ExceedsRadio2.TabIndex = 131
        Me.ExceedsRadio2.TabStop = True
        Me.ExceedsRadio2.UseVisualStyleBackColor = True
        '
        'DNExceeRadio2
        '
        Me.DNExceeRadio2.AutoSize = True
        Me.DNExceeRadio2.Location = New System.Drawing.Point(27, 1)
        Me.DNExceeRadio2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DNExceeRadio2.Name = "DNExceeRadio2"
        Me.DNExceeRadio2.Size = New System.Drawing.Size(17, 16)
        Me.DNExceeRadio2.TabIndex = 130
        Me.DNExceeRadio2.TabStop = True
        Me.DNExceeRadio2.UseVisualStyleBackColor = True
        '
        'txtValueofPerquisiteTotal
        '
        Me.txtValueofPerquisiteTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtValueofPerquisiteTotal.Enabled = False
        Me.txtValueofPerquisiteTotal.Location = New System.Drawing.Point(1211, 514)
        Me.txtValueofPerquisiteTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValueofPerquisiteTotal.MaxLength = 15
        Me.txtValueofPerquisiteTotal.Name = "txtValueofPerquisiteTotal"
        Me.txtValueofPerquisiteTotal.Size = New System.Drawing.Size(125, 24)
        Me.txtValueofPerquisiteTotal.TabIndex = 99
        Me.txtValueofPerquisiteTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueofPerquisiteTotal.ThemeName = "ValrelixETDS"
        '
        'pnlCubCap3
        '
        Me.pnlCubCap3.Controls.Add(Me.ExceedsRadio3)
        Me.pnlCubCap3.Controls.Add(Me.DNExceeRadio3)
        Me.pnlCubCap3.Location = New System.Drawing.Point(127, 161)
        Me.pnlCubCap3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCubCap3.Name = "pnlCubCap3"
        Me.pnlCubCap3.Size = New System.Drawing.Size(168, 18)
        Me.pnlCubCap3.TabIndex = 154
        '
        'ExceedsRadio3
        '
        Me.ExceedsRadio3.AutoSize = True
        Me.ExceedsRadio3.Location = New System.Drawing.Point(124, 1)
        Me.ExceedsRadio3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExceedsRadio3.Name = "ExceedsRadio3"
        Me.ExceedsRadio3.Size = New System.Drawing.Size(17, 16)
        Me.ExceedsRadio3.TabIndex = 132
        Me.ExceedsRadio3.TabStop = True
        Me.ExceedsRadio3.UseVisualStyleBackColor = True
        '
        'DNExceeRadio3
        '
        Me.DNExceeRadio3.AutoSize = True
        Me.DNExceeRadio3.Location = New System.Drawing.Point(27, 1)
        Me.DNExceeRadio3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DNExceeRadio3.Name = "DNExceeRadio3"
        Me.DNExceeRadio3.Size = New System.Drawing.Size(17, 16)
        Me.DNExceeRadio3.TabIndex = 131
        Me.DNExceeRadio3.TabStop = True
        Me.DNExceeRadio3.UseVisualStyleBackColor = True
        '
        'DriverCheckBox10
        '
        Me.DriverCheckBox10.AutoSize = True
        Me.DriverCheckBox10.Enabled = False
        Me.DriverCheckBox10.Location = New System.Drawing.Point(357, 406)
        Me.DriverCheckBox10.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DriverCheckBox10.Name = "DriverCheckBox10"
        Me.DriverCheckBox10.Size = New System.Drawing.Size(18, 17)
        Me.DriverCheckBox10.TabIndex = 149
        Me.DriverCheckBox10.UseVisualStyleBackColor = True
        '
        'pnlCubCap4
        '
        Me.pnlCubCap4.Controls.Add(Me.ExceedsRadio4)
        Me.pnlCubCap4.Controls.Add(Me.DNExceeRadio4)
        Me.pnlCubCap4.Location = New System.Drawing.Point(127, 196)
        Me.pnlCubCap4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCubCap4.Name = "pnlCubCap4"
        Me.pnlCubCap4.Size = New System.Drawing.Size(168, 18)
        Me.pnlCubCap4.TabIndex = 155
        '
        'ExceedsRadio4
        '
        Me.ExceedsRadio4.AutoSize = True
        Me.ExceedsRadio4.Location = New System.Drawing.Point(124, 1)
        Me.ExceedsRadio4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExceedsRadio4.Name = "ExceedsRadio4"
        Me.ExceedsRadio4.Size = New System.Drawing.Size(17, 16)
        Me.ExceedsRadio4.TabIndex = 133
        Me.ExceedsRadio4.TabStop = True
        Me.ExceedsRadio4.UseVisualStyleBackColor = True
        '
        'DNExceeRadio4
        '
        Me.DNExceeRadio4.AutoSize = True
        Me.DNExceeRadio4.Location = New System.Drawing.Point(27, 1)
        Me.DNExceeRadio4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DNExceeRadio4.Name = "DNExceeRadio4"
        Me.DNExceeRadio4.Size = New System.Drawing.Size(17, 16)
        Me.DNExceeRadio4.TabIndex = 132
        Me.DNExceeRadio4.TabStop = True
        Me.DNExceeRadio4.UseVisualStyleBackColor = True
        '
        'txtValueofPerquisite12
        '
        Me.txtValueofPerquisite12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtValueofPerquisite12.Enabled = False
        Me.txtValueofPerquisite12.Location = New System.Drawing.Point(1211, 471)
        Me.txtValueofPerquisite12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValueofPerquisite12.MaxLength = 15
        Me.txtValueofPerquisite12.Name = "txtValueofPerquisite12"
        Me.txtValueofPerquisite12.Size = New System.Drawing.Size(125, 24)
        Me.txtValueofPerquisite12.TabIndex = 92
        Me.txtValueofPerquisite12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueofPerquisite12.ThemeName = "ValrelixETDS"
        '
        'pnlCubCap5
        '
        Me.pnlCubCap5.Controls.Add(Me.ExceedsRadio5)
        Me.pnlCubCap5.Controls.Add(Me.DNExceeRadio5)
        Me.pnlCubCap5.Location = New System.Drawing.Point(127, 231)
        Me.pnlCubCap5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCubCap5.Name = "pnlCubCap5"
        Me.pnlCubCap5.Size = New System.Drawing.Size(168, 18)
        Me.pnlCubCap5.TabIndex = 156
        '
        'ExceedsRadio5
        '
        Me.ExceedsRadio5.AutoSize = True
        Me.ExceedsRadio5.Location = New System.Drawing.Point(124, 1)
        Me.ExceedsRadio5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExceedsRadio5.Name = "ExceedsRadio5"
        Me.ExceedsRadio5.Size = New System.Drawing.Size(17, 16)
        Me.ExceedsRadio5.TabIndex = 134
        Me.ExceedsRadio5.TabStop = True
        Me.ExceedsRadio5.UseVisualStyleBackColor = True
        '
        'DNExceeRadio5
        '
        Me.DNExceeRadio5.AutoSize = True
        Me.DNExceeRadio5.Location = New System.Drawing.Point(27, 1)
        Me.DNExceeRadio5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DNExceeRadio5.Name = "DNExceeRadio5"
        Me.DNExceeRadio5.Size = New System.Drawing.Size(17, 16)
        Me.DNExceeRadio5.TabIndex = 133
        Me.DNExceeRadio5.TabStop = True
        Me.DNExceeRadio5.UseVisualStyleBackColor = True
        '
        'DriverCheckBox9
        '
        Me.DriverCheckBox9.AutoSize = True
        Me.DriverCheckBox9.Enabled = False
        Me.DriverCheckBox9.Location = New System.Drawing.Point(357, 370)
        Me.DriverCheckBox9.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DriverCheckBox9.Name = "DriverCheckBox9"
        Me.DriverCheckBox9.Size = New System.Drawing.Size(18, 17)
        Me.DriverCheckBox9.TabIndex = 148
        Me.DriverCheckBox9.UseVisualStyleBackColor = True
        '
        'pnlCubCap6
        '
        Me.pnlCubCap6.Controls.Add(Me.ExceedsRadio6)
        Me.pnlCubCap6.Controls.Add(Me.DNExceeRadio6)
        Me.pnlCubCap6.Location = New System.Drawing.Point(127, 266)
        Me.pnlCubCap6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCubCap6.Name = "pnlCubCap6"
        Me.pnlCubCap6.Size = New System.Drawing.Size(168, 18)
        Me.pnlCubCap6.TabIndex = 157
        '
        'ExceedsRadio6
        '
        Me.ExceedsRadio6.AutoSize = True
        Me.ExceedsRadio6.Location = New System.Drawing.Point(124, 1)
        Me.ExceedsRadio6.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExceedsRadio6.Name = "ExceedsRadio6"
        Me.ExceedsRadio6.Size = New System.Drawing.Size(17, 16)
        Me.ExceedsRadio6.TabIndex = 135
        Me.ExceedsRadio6.TabStop = True
        Me.ExceedsRadio6.UseVisualStyleBackColor = True
        '
        'DNExceeRadio6
        '
        Me.DNExceeRadio6.AutoSize = True
        Me.DNExceeRadio6.Location = New System.Drawing.Point(27, 1)
        Me.DNExceeRadio6.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DNExceeRadio6.Name = "DNExceeRadio6"
        Me.DNExceeRadio6.Size = New System.Drawing.Size(17, 16)
        Me.DNExceeRadio6.TabIndex = 134
        Me.DNExceeRadio6.TabStop = True
        Me.DNExceeRadio6.UseVisualStyleBackColor = True
        '
        'txtAmountRecoveredTotal
        '
        Me.txtAmountRecoveredTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmountRecoveredTotal.Enabled = False
        Me.txtAmountRecoveredTotal.Location = New System.Drawing.Point(1080, 514)
        Me.txtAmountRecoveredTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountRecoveredTotal.MaxLength = 15
        Me.txtAmountRecoveredTotal.Name = "txtAmountRecoveredTotal"
        Me.txtAmountRecoveredTotal.Size = New System.Drawing.Size(125, 24)
        Me.txtAmountRecoveredTotal.TabIndex = 98
        Me.txtAmountRecoveredTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountRecoveredTotal.ThemeName = "ValrelixETDS"
        '
        'pnlCubCap7
        '
        Me.pnlCubCap7.Controls.Add(Me.ExceedsRadio7)
        Me.pnlCubCap7.Controls.Add(Me.DNExceeRadio7)
        Me.pnlCubCap7.Location = New System.Drawing.Point(127, 300)
        Me.pnlCubCap7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCubCap7.Name = "pnlCubCap7"
        Me.pnlCubCap7.Size = New System.Drawing.Size(168, 18)
        Me.pnlCubCap7.TabIndex = 158
        '
        'ExceedsRadio7
        '
        Me.ExceedsRadio7.AutoSize = True
        Me.ExceedsRadio7.Location = New System.Drawing.Point(124, 1)
        Me.ExceedsRadio7.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExceedsRadio7.Name = "ExceedsRadio7"
        Me.ExceedsRadio7.Size = New System.Drawing.Size(17, 16)
        Me.ExceedsRadio7.TabIndex = 136
        Me.ExceedsRadio7.TabStop = True
        Me.ExceedsRadio7.UseVisualStyleBackColor = True
        '
        'DNExceeRadio7
        '
        Me.DNExceeRadio7.AutoSize = True
        Me.DNExceeRadio7.Location = New System.Drawing.Point(27, 1)
        Me.DNExceeRadio7.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DNExceeRadio7.Name = "DNExceeRadio7"
        Me.DNExceeRadio7.Size = New System.Drawing.Size(17, 16)
        Me.DNExceeRadio7.TabIndex = 135
        Me.DNExceeRadio7.TabStop = True
        Me.DNExceeRadio7.UseVisualStyleBackColor = True
        '
        'DriverCheckBox8
        '
        Me.DriverCheckBox8.AutoSize = True
        Me.DriverCheckBox8.Enabled = False
        Me.DriverCheckBox8.Location = New System.Drawing.Point(357, 336)
        Me.DriverCheckBox8.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DriverCheckBox8.Name = "DriverCheckBox8"
        Me.DriverCheckBox8.Size = New System.Drawing.Size(18, 17)
        Me.DriverCheckBox8.TabIndex = 147
        Me.DriverCheckBox8.UseVisualStyleBackColor = True
        '
        'pnlCubCap8
        '
        Me.pnlCubCap8.Controls.Add(Me.ExceedsRadio8)
        Me.pnlCubCap8.Controls.Add(Me.DNExceeRadio8)
        Me.pnlCubCap8.Location = New System.Drawing.Point(127, 336)
        Me.pnlCubCap8.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCubCap8.Name = "pnlCubCap8"
        Me.pnlCubCap8.Size = New System.Drawing.Size(168, 18)
        Me.pnlCubCap8.TabIndex = 159
        '
        'ExceedsRadio8
        '
        Me.ExceedsRadio8.AutoSize = True
        Me.ExceedsRadio8.Location = New System.Drawing.Point(124, 1)
        Me.ExceedsRadio8.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExceedsRadio8.Name = "ExceedsRadio8"
        Me.ExceedsRadio8.Size = New System.Drawing.Size(17, 16)
        Me.ExceedsRadio8.TabIndex = 137
        Me.ExceedsRadio8.TabStop = True
        Me.ExceedsRadio8.UseVisualStyleBackColor = True
        '
        'DNExceeRadio8
        '
        Me.DNExceeRadio8.AutoSize = True
        Me.DNExceeRadio8.Location = New System.Drawing.Point(27, 1)
        Me.DNExceeRadio8.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DNExceeRadio8.Name = "DNExceeRadio8"
        Me.DNExceeRadio8.Size = New System.Drawing.Size(17, 16)
        Me.DNExceeRadio8.TabIndex = 136
        Me.DNExceeRadio8.TabStop = True
        Me.DNExceeRadio8.UseVisualStyleBackColor = True
        '
        'txtValueofPerquisite11
        '
        Me.txtValueofPerquisite11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtValueofPerquisite11.Enabled = False
        Me.txtValueofPerquisite11.Location = New System.Drawing.Point(1211, 436)
        Me.txtValueofPerquisite11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValueofPerquisite11.MaxLength = 15
        Me.txtValueofPerquisite11.Name = "txtValueofPerquisite11"
        Me.txtValueofPerquisite11.Size = New System.Drawing.Size(125, 24)
        Me.txtValueofPerquisite11.TabIndex = 85
        Me.txtValueofPerquisite11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueofPerquisite11.ThemeName = "ValrelixETDS"
        '
        'pnlCubCap9
        '
        Me.pnlCubCap9.Controls.Add(Me.ExceedsRadio9)
        Me.pnlCubCap9.Controls.Add(Me.DNExceeRadio9)
        Me.pnlCubCap9.Location = New System.Drawing.Point(127, 370)
        Me.pnlCubCap9.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCubCap9.Name = "pnlCubCap9"
        Me.pnlCubCap9.Size = New System.Drawing.Size(168, 18)
        Me.pnlCubCap9.TabIndex = 160
        '
        'ExceedsRadio9
        '
        Me.ExceedsRadio9.AutoSize = True
        Me.ExceedsRadio9.Location = New System.Drawing.Point(124, 1)
        Me.ExceedsRadio9.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExceedsRadio9.Name = "ExceedsRadio9"
        Me.ExceedsRadio9.Size = New System.Drawing.Size(17, 16)
        Me.ExceedsRadio9.TabIndex = 138
        Me.ExceedsRadio9.TabStop = True
        Me.ExceedsRadio9.UseVisualStyleBackColor = True
        '
        'DNExceeRadio9
        '
        Me.DNExceeRadio9.AutoSize = True
        Me.DNExceeRadio9.Location = New System.Drawing.Point(27, 1)
        Me.DNExceeRadio9.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DNExceeRadio9.Name = "DNExceeRadio9"
        Me.DNExceeRadio9.Size = New System.Drawing.Size(17, 16)
        Me.DNExceeRadio9.TabIndex = 137
        Me.DNExceeRadio9.TabStop = True
        Me.DNExceeRadio9.UseVisualStyleBackColor = True
        '
        'DriverCheckBox7
        '
        Me.DriverCheckBox7.AutoSize = True
        Me.DriverCheckBox7.Enabled = False
        Me.DriverCheckBox7.Location = New System.Drawing.Point(357, 300)
        Me.DriverCheckBox7.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DriverCheckBox7.Name = "DriverCheckBox7"
        Me.DriverCheckBox7.Size = New System.Drawing.Size(18, 17)
        Me.DriverCheckBox7.TabIndex = 146
        Me.DriverCheckBox7.UseVisualStyleBackColor = True
        '
        'pnlCubCap10
        '
        Me.pnlCubCap10.Controls.Add(Me.ExceedsRadio10)
        Me.pnlCubCap10.Controls.Add(Me.DNExceeRadio10)
        Me.pnlCubCap10.Location = New System.Drawing.Point(127, 406)
        Me.pnlCubCap10.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCubCap10.Name = "pnlCubCap10"
        Me.pnlCubCap10.Size = New System.Drawing.Size(168, 18)
        Me.pnlCubCap10.TabIndex = 161
        '
        'ExceedsRadio10
        '
        Me.ExceedsRadio10.AutoSize = True
        Me.ExceedsRadio10.Location = New System.Drawing.Point(124, 1)
        Me.ExceedsRadio10.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExceedsRadio10.Name = "ExceedsRadio10"
        Me.ExceedsRadio10.Size = New System.Drawing.Size(17, 16)
        Me.ExceedsRadio10.TabIndex = 139
        Me.ExceedsRadio10.TabStop = True
        Me.ExceedsRadio10.UseVisualStyleBackColor = True
        '
        'DNExceeRadio10
        '
        Me.DNExceeRadio10.AutoSize = True
        Me.DNExceeRadio10.Location = New System.Drawing.Point(27, 1)
        Me.DNExceeRadio10.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DNExceeRadio10.Name = "DNExceeRadio10"
        Me.DNExceeRadio10.Size = New System.Drawing.Size(17, 16)
        Me.DNExceeRadio10.TabIndex = 138
        Me.DNExceeRadio10.TabStop = True
        Me.DNExceeRadio10.UseVisualStyleBackColor = True
        '
        'txtRunandMaintainTotal
        '
        Me.txtRunandMaintainTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRunandMaintainTotal.Enabled = False
        Me.txtRunandMaintainTotal.Location = New System.Drawing.Point(947, 514)
        Me.txtRunandMaintainTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRunandMaintainTotal.MaxLength = 15
        Me.txtRunandMaintainTotal.Name = "txtRunandMaintainTotal"
        Me.txtRunandMaintainTotal.Size = New System.Drawing.Size(125, 24)
        Me.txtRunandMaintainTotal.TabIndex = 97
        Me.txtRunandMaintainTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRunandMaintainTotal.ThemeName = "ValrelixETDS"
        '
        'pnlCubCap11
        '
        Me.pnlCubCap11.Controls.Add(Me.ExceedsRadio11)
        Me.pnlCubCap11.Controls.Add(Me.DNExceeRadio11)
        Me.pnlCubCap11.Location = New System.Drawing.Point(127, 441)
        Me.pnlCubCap11.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCubCap11.Name = "pnlCubCap11"
        Me.pnlCubCap11.Size = New System.Drawing.Size(168, 18)
        Me.pnlCubCap11.TabIndex = 162
        '
        'ExceedsRadio11
        '
        Me.ExceedsRadio11.AutoSize = True
        Me.ExceedsRadio11.Location = New System.Drawing.Point(124, 1)
        Me.ExceedsRadio11.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExceedsRadio11.Name = "ExceedsRadio11"
        Me.ExceedsRadio11.Size = New System.Drawing.Size(17, 16)
        Me.ExceedsRadio11.TabIndex = 140
        Me.ExceedsRadio11.TabStop = True
        Me.ExceedsRadio11.UseVisualStyleBackColor = True
        '
        'DNExceeRadio11
        '
        Me.DNExceeRadio11.AutoSize = True
        Me.DNExceeRadio11.Location = New System.Drawing.Point(27, 1)
        Me.DNExceeRadio11.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DNExceeRadio11.Name = "DNExceeRadio11"
        Me.DNExceeRadio11.Size = New System.Drawing.Size(17, 16)
        Me.DNExceeRadio11.TabIndex = 139
        Me.DNExceeRadio11.TabStop = True
        Me.DNExceeRadio11.UseVisualStyleBackColor = True
        '
        'DriverCheckBox6
        '
        Me.DriverCheckBox6.AutoSize = True
        Me.DriverCheckBox6.Enabled = False
        Me.DriverCheckBox6.Location = New System.Drawing.Point(357, 266)
        Me.DriverCheckBox6.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DriverCheckBox6.Name = "DriverCheckBox6"
        Me.DriverCheckBox6.Size = New System.Drawing.Size(18, 17)
        Me.DriverCheckBox6.TabIndex = 145
        Me.DriverCheckBox6.UseVisualStyleBackColor = True
        '
        'pnlCubCap12
        '
        Me.pnlCubCap12.Controls.Add(Me.ExceedsRadio12)
        Me.pnlCubCap12.Controls.Add(Me.DNExceeRadio12)
        Me.pnlCubCap12.Location = New System.Drawing.Point(127, 473)
        Me.pnlCubCap12.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCubCap12.Name = "pnlCubCap12"
        Me.pnlCubCap12.Size = New System.Drawing.Size(168, 18)
        Me.pnlCubCap12.TabIndex = 163
        '
        'ExceedsRadio12
        '
        Me.ExceedsRadio12.AutoSize = True
        Me.ExceedsRadio12.Location = New System.Drawing.Point(124, 1)
        Me.ExceedsRadio12.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExceedsRadio12.Name = "ExceedsRadio12"
        Me.ExceedsRadio12.Size = New System.Drawing.Size(17, 16)
        Me.ExceedsRadio12.TabIndex = 141
        Me.ExceedsRadio12.TabStop = True
        Me.ExceedsRadio12.UseVisualStyleBackColor = True
        '
        'DNExceeRadio12
        '
        Me.DNExceeRadio12.AutoSize = True
        Me.DNExceeRadio12.Location = New System.Drawing.Point(27, 1)
        Me.DNExceeRadio12.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DNExceeRadio12.Name = "DNExceeRadio12"
        Me.DNExceeRadio12.Size = New System.Drawing.Size(17, 16)
        Me.DNExceeRadio12.TabIndex = 140
        Me.DNExceeRadio12.TabStop = True
        Me.DNExceeRadio12.UseVisualStyleBackColor = True
        '
        'txtValueofPerquisite10
        '
        Me.txtValueofPerquisite10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtValueofPerquisite10.Enabled = False
        Me.txtValueofPerquisite10.Location = New System.Drawing.Point(1211, 401)
        Me.txtValueofPerquisite10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValueofPerquisite10.MaxLength = 15
        Me.txtValueofPerquisite10.Name = "txtValueofPerquisite10"
        Me.txtValueofPerquisite10.Size = New System.Drawing.Size(125, 24)
        Me.txtValueofPerquisite10.TabIndex = 78
        Me.txtValueofPerquisite10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueofPerquisite10.ThemeName = "ValrelixETDS"
        '
        'DriverCheckBox5
        '
        Me.DriverCheckBox5.AutoSize = True
        Me.DriverCheckBox5.Enabled = False
        Me.DriverCheckBox5.Location = New System.Drawing.Point(357, 231)
        Me.DriverCheckBox5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DriverCheckBox5.Name = "DriverCheckBox5"
        Me.DriverCheckBox5.Size = New System.Drawing.Size(18, 17)
        Me.DriverCheckBox5.TabIndex = 144
        Me.DriverCheckBox5.UseVisualStyleBackColor = True
        '
        'txtsalaryofDriverTotal
        '
        Me.txtsalaryofDriverTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtsalaryofDriverTotal.Enabled = False
        Me.txtsalaryofDriverTotal.Location = New System.Drawing.Point(816, 514)
        Me.txtsalaryofDriverTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtsalaryofDriverTotal.MaxLength = 15
        Me.txtsalaryofDriverTotal.Name = "txtsalaryofDriverTotal"
        Me.txtsalaryofDriverTotal.Size = New System.Drawing.Size(125, 24)
        Me.txtsalaryofDriverTotal.TabIndex = 96
        Me.txtsalaryofDriverTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtsalaryofDriverTotal.ThemeName = "ValrelixETDS"
        '
        'DriverCheckBox4
        '
        Me.DriverCheckBox4.AutoSize = True
        Me.DriverCheckBox4.Enabled = False
        Me.DriverCheckBox4.Location = New System.Drawing.Point(357, 196)
        Me.DriverCheckBox4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DriverCheckBox4.Name = "DriverCheckBox4"
        Me.DriverCheckBox4.Size = New System.Drawing.Size(18, 17)
        Me.DriverCheckBox4.TabIndex = 143
        Me.DriverCheckBox4.UseVisualStyleBackColor = True
        '
        'txtValueofPerquisite9
        '
        Me.txtValueofPerquisite9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtValueofPerquisite9.Enabled = False
        Me.txtValueofPerquisite9.Location = New System.Drawing.Point(1211, 366)
        Me.txtValueofPerquisite9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValueofPerquisite9.MaxLength = 15
        Me.txtValueofPerquisite9.Name = "txtValueofPerquisite9"
        Me.txtValueofPerquisite9.Size = New System.Drawing.Size(125, 24)
        Me.txtValueofPerquisite9.TabIndex = 71
        Me.txtValueofPerquisite9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueofPerquisite9.ThemeName = "ValrelixETDS"
        '
        'DriverCheckBox3
        '
        Me.DriverCheckBox3.AutoSize = True
        Me.DriverCheckBox3.Enabled = False
        Me.DriverCheckBox3.Location = New System.Drawing.Point(357, 161)
        Me.DriverCheckBox3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DriverCheckBox3.Name = "DriverCheckBox3"
        Me.DriverCheckBox3.Size = New System.Drawing.Size(18, 17)
        Me.DriverCheckBox3.TabIndex = 142
        Me.DriverCheckBox3.UseVisualStyleBackColor = True
        '
        'txtHireChargesTotal
        '
        Me.txtHireChargesTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHireChargesTotal.Enabled = False
        Me.txtHireChargesTotal.Location = New System.Drawing.Point(681, 514)
        Me.txtHireChargesTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHireChargesTotal.MaxLength = 15
        Me.txtHireChargesTotal.Name = "txtHireChargesTotal"
        Me.txtHireChargesTotal.Size = New System.Drawing.Size(125, 24)
        Me.txtHireChargesTotal.TabIndex = 95
        Me.txtHireChargesTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHireChargesTotal.ThemeName = "ValrelixETDS"
        '
        'DriverCheckBox2
        '
        Me.DriverCheckBox2.AutoSize = True
        Me.DriverCheckBox2.Enabled = False
        Me.DriverCheckBox2.Location = New System.Drawing.Point(357, 126)
        Me.DriverCheckBox2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DriverCheckBox2.Name = "DriverCheckBox2"
        Me.DriverCheckBox2.Size = New System.Drawing.Size(18, 17)
        Me.DriverCheckBox2.TabIndex = 141
        Me.DriverCheckBox2.UseVisualStyleBackColor = True
        '
        'txtValueofPerquisite8
        '
        Me.txtValueofPerquisite8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtValueofPerquisite8.Enabled = False
        Me.txtValueofPerquisite8.Location = New System.Drawing.Point(1211, 331)
        Me.txtValueofPerquisite8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValueofPerquisite8.MaxLength = 15
        Me.txtValueofPerquisite8.Name = "txtValueofPerquisite8"
        Me.txtValueofPerquisite8.Size = New System.Drawing.Size(125, 24)
        Me.txtValueofPerquisite8.TabIndex = 64
        Me.txtValueofPerquisite8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueofPerquisite8.ThemeName = "ValrelixETDS"
        '
        'DriverCheckBox1
        '
        Me.DriverCheckBox1.AutoSize = True
        Me.DriverCheckBox1.Enabled = False
        Me.DriverCheckBox1.Location = New System.Drawing.Point(357, 91)
        Me.DriverCheckBox1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DriverCheckBox1.Name = "DriverCheckBox1"
        Me.DriverCheckBox1.Size = New System.Drawing.Size(18, 17)
        Me.DriverCheckBox1.TabIndex = 3
        Me.DriverCheckBox1.UseVisualStyleBackColor = True
        '
        'txtWearTearTotal
        '
        Me.txtWearTearTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtWearTearTotal.Enabled = False
        Me.txtWearTearTotal.Location = New System.Drawing.Point(551, 514)
        Me.txtWearTearTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtWearTearTotal.MaxLength = 15
        Me.txtWearTearTotal.Name = "txtWearTearTotal"
        Me.txtWearTearTotal.Size = New System.Drawing.Size(125, 24)
        Me.txtWearTearTotal.TabIndex = 94
        Me.txtWearTearTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtWearTearTotal.ThemeName = "ValrelixETDS"
        '
        'txtCostofCarTotal
        '
        Me.txtCostofCarTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCostofCarTotal.Enabled = False
        Me.txtCostofCarTotal.Location = New System.Drawing.Point(420, 514)
        Me.txtCostofCarTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCostofCarTotal.MaxLength = 15
        Me.txtCostofCarTotal.Name = "txtCostofCarTotal"
        Me.txtCostofCarTotal.Size = New System.Drawing.Size(125, 24)
        Me.txtCostofCarTotal.TabIndex = 93
        Me.txtCostofCarTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCostofCarTotal.ThemeName = "ValrelixETDS"
        '
        'txtValueofPerquisite7
        '
        Me.txtValueofPerquisite7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtValueofPerquisite7.Enabled = False
        Me.txtValueofPerquisite7.Location = New System.Drawing.Point(1211, 295)
        Me.txtValueofPerquisite7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValueofPerquisite7.MaxLength = 15
        Me.txtValueofPerquisite7.Name = "txtValueofPerquisite7"
        Me.txtValueofPerquisite7.Size = New System.Drawing.Size(125, 24)
        Me.txtValueofPerquisite7.TabIndex = 57
        Me.txtValueofPerquisite7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueofPerquisite7.ThemeName = "ValrelixETDS"
        '
        'txtValueofPerquisite6
        '
        Me.txtValueofPerquisite6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtValueofPerquisite6.Enabled = False
        Me.txtValueofPerquisite6.Location = New System.Drawing.Point(1211, 261)
        Me.txtValueofPerquisite6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValueofPerquisite6.MaxLength = 15
        Me.txtValueofPerquisite6.Name = "txtValueofPerquisite6"
        Me.txtValueofPerquisite6.Size = New System.Drawing.Size(125, 24)
        Me.txtValueofPerquisite6.TabIndex = 50
        Me.txtValueofPerquisite6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueofPerquisite6.ThemeName = "ValrelixETDS"
        '
        'txtValueofPerquisite5
        '
        Me.txtValueofPerquisite5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtValueofPerquisite5.Enabled = False
        Me.txtValueofPerquisite5.Location = New System.Drawing.Point(1211, 226)
        Me.txtValueofPerquisite5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValueofPerquisite5.MaxLength = 15
        Me.txtValueofPerquisite5.Name = "txtValueofPerquisite5"
        Me.txtValueofPerquisite5.Size = New System.Drawing.Size(125, 24)
        Me.txtValueofPerquisite5.TabIndex = 43
        Me.txtValueofPerquisite5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueofPerquisite5.ThemeName = "ValrelixETDS"
        '
        'txtValueofPerquisite4
        '
        Me.txtValueofPerquisite4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtValueofPerquisite4.Enabled = False
        Me.txtValueofPerquisite4.Location = New System.Drawing.Point(1211, 191)
        Me.txtValueofPerquisite4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValueofPerquisite4.MaxLength = 15
        Me.txtValueofPerquisite4.Name = "txtValueofPerquisite4"
        Me.txtValueofPerquisite4.Size = New System.Drawing.Size(125, 24)
        Me.txtValueofPerquisite4.TabIndex = 36
        Me.txtValueofPerquisite4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueofPerquisite4.ThemeName = "ValrelixETDS"
        '
        'txtValueofPerquisite3
        '
        Me.txtValueofPerquisite3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtValueofPerquisite3.Enabled = False
        Me.txtValueofPerquisite3.Location = New System.Drawing.Point(1211, 156)
        Me.txtValueofPerquisite3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValueofPerquisite3.MaxLength = 15
        Me.txtValueofPerquisite3.Name = "txtValueofPerquisite3"
        Me.txtValueofPerquisite3.Size = New System.Drawing.Size(125, 24)
        Me.txtValueofPerquisite3.TabIndex = 29
        Me.txtValueofPerquisite3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueofPerquisite3.ThemeName = "ValrelixETDS"
        '
        'txtValueofPerquisite2
        '
        Me.txtValueofPerquisite2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtValueofPerquisite2.Enabled = False
        Me.txtValueofPerquisite2.Location = New System.Drawing.Point(1211, 121)
        Me.txtValueofPerquisite2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValueofPerquisite2.MaxLength = 15
        Me.txtValueofPerquisite2.Name = "txtValueofPerquisite2"
        Me.txtValueofPerquisite2.Size = New System.Drawing.Size(125, 24)
        Me.txtValueofPerquisite2.TabIndex = 22
        Me.txtValueofPerquisite2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueofPerquisite2.ThemeName = "ValrelixETDS"
        '
        'txtValueofPerquisite1
        '
        Me.txtValueofPerquisite1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtValueofPerquisite1.Enabled = False
        Me.txtValueofPerquisite1.Location = New System.Drawing.Point(1211, 86)
        Me.txtValueofPerquisite1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValueofPerquisite1.MaxLength = 15
        Me.txtValueofPerquisite1.Name = "txtValueofPerquisite1"
        Me.txtValueofPerquisite1.Size = New System.Drawing.Size(125, 24)
        Me.txtValueofPerquisite1.TabIndex = 15
        Me.txtValueofPerquisite1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValueofPerquisite1.ThemeName = "ValrelixETDS"
        '
        'txtAmountRecovered12
        '
        Me.txtAmountRecovered12.BackColor = System.Drawing.Color.White
        Me.txtAmountRecovered12.Location = New System.Drawing.Point(1080, 471)
        Me.txtAmountRecovered12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountRecovered12.MaxLength = 15
        Me.txtAmountRecovered12.Name = "txtAmountRecovered12"
        Me.txtAmountRecovered12.Size = New System.Drawing.Size(125, 24)
        Me.txtAmountRecovered12.TabIndex = 91
        Me.txtAmountRecovered12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountRecovered12.ThemeName = "ValrelixETDS"
        '
        'txtAmountRecovered11
        '
        Me.txtAmountRecovered11.BackColor = System.Drawing.Color.White
        Me.txtAmountRecovered11.Location = New System.Drawing.Point(1080, 436)
        Me.txtAmountRecovered11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountRecovered11.MaxLength = 15
        Me.txtAmountRecovered11.Name = "txtAmountRecovered11"
        Me.txtAmountRecovered11.Size = New System.Drawing.Size(125, 24)
        Me.txtAmountRecovered11.TabIndex = 84
        Me.txtAmountRecovered11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountRecovered11.ThemeName = "ValrelixETDS"
        '
        'txtAmountRecovered10
        '
        Me.txtAmountRecovered10.BackColor = System.Drawing.Color.White
        Me.txtAmountRecovered10.Location = New System.Drawing.Point(1080, 401)
        Me.txtAmountRecovered10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountRecovered10.MaxLength = 15
        Me.txtAmountRecovered10.Name = "txtAmountRecovered10"
        Me.txtAmountRecovered10.Size = New System.Drawing.Size(125, 24)
        Me.txtAmountRecovered10.TabIndex = 77
        Me.txtAmountRecovered10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountRecovered10.ThemeName = "ValrelixETDS"
        '
        'txtAmountRecovered9
        '
        Me.txtAmountRecovered9.BackColor = System.Drawing.Color.White
        Me.txtAmountRecovered9.Location = New System.Drawing.Point(1080, 366)
        Me.txtAmountRecovered9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountRecovered9.MaxLength = 15
        Me.txtAmountRecovered9.Name = "txtAmountRecovered9"
        Me.txtAmountRecovered9.Size = New System.Drawing.Size(125, 24)
        Me.txtAmountRecovered9.TabIndex = 70
        Me.txtAmountRecovered9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountRecovered9.ThemeName = "ValrelixETDS"
        '
        'txtAmountRecovered8
        '
        Me.txtAmountRecovered8.BackColor = System.Drawing.Color.White
        Me.txtAmountRecovered8.Location = New System.Drawing.Point(1080, 331)
        Me.txtAmountRecovered8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountRecovered8.MaxLength = 15
        Me.txtAmountRecovered8.Name = "txtAmountRecovered8"
        Me.txtAmountRecovered8.Size = New System.Drawing.Size(125, 24)
        Me.txtAmountRecovered8.TabIndex = 63
        Me.txtAmountRecovered8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountRecovered8.ThemeName = "ValrelixETDS"
        '
        'txtAmountRecovered7
        '
        Me.txtAmountRecovered7.BackColor = System.Drawing.Color.White
        Me.txtAmountRecovered7.Location = New System.Drawing.Point(1080, 295)
        Me.txtAmountRecovered7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountRecovered7.MaxLength = 15
        Me.txtAmountRecovered7.Name = "txtAmountRecovered7"
        Me.txtAmountRecovered7.Size = New System.Drawing.Size(125, 24)
        Me.txtAmountRecovered7.TabIndex = 56
        Me.txtAmountRecovered7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountRecovered7.ThemeName = "ValrelixETDS"
        '
        'txtAmountRecovered6
        '
        Me.txtAmountRecovered6.BackColor = System.Drawing.Color.White
        Me.txtAmountRecovered6.Location = New System.Drawing.Point(1080, 261)
        Me.txtAmountRecovered6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountRecovered6.MaxLength = 15
        Me.txtAmountRecovered6.Name = "txtAmountRecovered6"
        Me.txtAmountRecovered6.Size = New System.Drawing.Size(125, 24)
        Me.txtAmountRecovered6.TabIndex = 49
        Me.txtAmountRecovered6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountRecovered6.ThemeName = "ValrelixETDS"
        '
        'txtAmountRecovered5
        '
        Me.txtAmountRecovered5.BackColor = System.Drawing.Color.White
        Me.txtAmountRecovered5.Location = New System.Drawing.Point(1080, 226)
        Me.txtAmountRecovered5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountRecovered5.MaxLength = 15
        Me.txtAmountRecovered5.Name = "txtAmountRecovered5"
        Me.txtAmountRecovered5.Size = New System.Drawing.Size(125, 24)
        Me.txtAmountRecovered5.TabIndex = 42
        Me.txtAmountRecovered5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountRecovered5.ThemeName = "ValrelixETDS"
        '
        'txtAmountRecovered4
        '
        Me.txtAmountRecovered4.BackColor = System.Drawing.Color.White
        Me.txtAmountRecovered4.Location = New System.Drawing.Point(1080, 191)
        Me.txtAmountRecovered4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountRecovered4.MaxLength = 15
        Me.txtAmountRecovered4.Name = "txtAmountRecovered4"
        Me.txtAmountRecovered4.Size = New System.Drawing.Size(125, 24)
        Me.txtAmountRecovered4.TabIndex = 35
        Me.txtAmountRecovered4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountRecovered4.ThemeName = "ValrelixETDS"
        '
        'txtAmountRecovered3
        '
        Me.txtAmountRecovered3.BackColor = System.Drawing.Color.White
        Me.txtAmountRecovered3.Location = New System.Drawing.Point(1080, 156)
        Me.txtAmountRecovered3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountRecovered3.MaxLength = 15
        Me.txtAmountRecovered3.Name = "txtAmountRecovered3"
        Me.txtAmountRecovered3.Size = New System.Drawing.Size(125, 24)
        Me.txtAmountRecovered3.TabIndex = 28
        Me.txtAmountRecovered3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountRecovered3.ThemeName = "ValrelixETDS"
        '
        'txtAmountRecovered2
        '
        Me.txtAmountRecovered2.BackColor = System.Drawing.Color.White
        Me.txtAmountRecovered2.Location = New System.Drawing.Point(1080, 121)
        Me.txtAmountRecovered2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountRecovered2.MaxLength = 15
        Me.txtAmountRecovered2.Name = "txtAmountRecovered2"
        Me.txtAmountRecovered2.Size = New System.Drawing.Size(125, 24)
        Me.txtAmountRecovered2.TabIndex = 21
        Me.txtAmountRecovered2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountRecovered2.ThemeName = "ValrelixETDS"
        '
        'txtAmountRecovered1
        '
        Me.txtAmountRecovered1.BackColor = System.Drawing.Color.White
        Me.txtAmountRecovered1.Location = New System.Drawing.Point(1080, 86)
        Me.txtAmountRecovered1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountRecovered1.MaxLength = 15
        Me.txtAmountRecovered1.Name = "txtAmountRecovered1"
        Me.txtAmountRecovered1.Size = New System.Drawing.Size(125, 24)
        Me.txtAmountRecovered1.TabIndex = 14
        Me.txtAmountRecovered1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountRecovered1.ThemeName = "ValrelixETDS"
        '
        'txtRunAndMaintain12
        '
        Me.txtRunAndMaintain12.BackColor = System.Drawing.Color.White
        Me.txtRunAndMaintain12.Location = New System.Drawing.Point(947, 471)
        Me.txtRunAndMaintain12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRunAndMaintain12.MaxLength = 15
        Me.txtRunAndMaintain12.Name = "txtRunAndMaintain12"
        Me.txtRunAndMaintain12.Size = New System.Drawing.Size(125, 24)
        Me.txtRunAndMaintain12.TabIndex = 90
        Me.txtRunAndMaintain12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRunAndMaintain12.ThemeName = "ValrelixETDS"
        '
        'txtRunAndMaintain11
        '
        Me.txtRunAndMaintain11.BackColor = System.Drawing.Color.White
        Me.txtRunAndMaintain11.Location = New System.Drawing.Point(947, 436)
        Me.txtRunAndMaintain11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRunAndMaintain11.MaxLength = 15
        Me.txtRunAndMaintain11.Name = "txtRunAndMaintain11"
        Me.txtRunAndMaintain11.Size = New System.Drawing.Size(125, 24)
        Me.txtRunAndMaintain11.TabIndex = 83
        Me.txtRunAndMaintain11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRunAndMaintain11.ThemeName = "ValrelixETDS"
        '
        'txtRunAndMaintain10
        '
        Me.txtRunAndMaintain10.BackColor = System.Drawing.Color.White
        Me.txtRunAndMaintain10.Location = New System.Drawing.Point(947, 401)
        Me.txtRunAndMaintain10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRunAndMaintain10.MaxLength = 15
        Me.txtRunAndMaintain10.Name = "txtRunAndMaintain10"
        Me.txtRunAndMaintain10.Size = New System.Drawing.Size(125, 24)
        Me.txtRunAndMaintain10.TabIndex = 76
        Me.txtRunAndMaintain10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRunAndMaintain10.ThemeName = "ValrelixETDS"
        '
        'lblDriver
        '
        Me.lblDriver.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDriver.Location = New System.Drawing.Point(329, 9)
        Me.lblDriver.Name = "lblDriver"
        Me.lblDriver.Size = New System.Drawing.Size(72, 57)
        Me.lblDriver.TabIndex = 115
        Me.lblDriver.Text = "Select if driver provided"
        Me.lblDriver.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtRunAndMaintain9
        '
        Me.txtRunAndMaintain9.BackColor = System.Drawing.Color.White
        Me.txtRunAndMaintain9.Location = New System.Drawing.Point(947, 366)
        Me.txtRunAndMaintain9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRunAndMaintain9.MaxLength = 15
        Me.txtRunAndMaintain9.Name = "txtRunAndMaintain9"
        Me.txtRunAndMaintain9.Size = New System.Drawing.Size(125, 24)
        Me.txtRunAndMaintain9.TabIndex = 69
        Me.txtRunAndMaintain9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRunAndMaintain9.ThemeName = "ValrelixETDS"
        '
        'txtRunAndMaintain8
        '
        Me.txtRunAndMaintain8.BackColor = System.Drawing.Color.White
        Me.txtRunAndMaintain8.Location = New System.Drawing.Point(947, 331)
        Me.txtRunAndMaintain8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRunAndMaintain8.MaxLength = 15
        Me.txtRunAndMaintain8.Name = "txtRunAndMaintain8"
        Me.txtRunAndMaintain8.Size = New System.Drawing.Size(125, 24)
        Me.txtRunAndMaintain8.TabIndex = 62
        Me.txtRunAndMaintain8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRunAndMaintain8.ThemeName = "ValrelixETDS"
        '
        'txtRunAndMaintain7
        '
        Me.txtRunAndMaintain7.BackColor = System.Drawing.Color.White
        Me.txtRunAndMaintain7.Location = New System.Drawing.Point(947, 295)
    End Sub
End Class
