Partial Class frmLunchRefreshmentPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Last part of InitializeComponent (called from frmLunchRefreshmentPerquisite's designer): the header labels, buttons and
    ''' totals the other parts leave unset, Panel1 on the form, and the closing EndInit/ResumeLayout calls.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        '
        'txtTP15
        '
        Me.txtTP15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP15.Enabled = False
        Me.txtTP15.Location = New System.Drawing.Point(618, 379)
        Me.txtTP15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP15.MaxLength = 15
        Me.txtTP15.Name = "txtTP15"
        Me.txtTP15.Size = New System.Drawing.Size(107, 20)
        Me.txtTP15.TabIndex = 111
        Me.txtTP15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP15.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec20
        '
        Me.txtAmoRec20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec20.Enabled = False
        Me.txtAmoRec20.Location = New System.Drawing.Point(494, 514)
        Me.txtAmoRec20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec20.MaxLength = 15
        Me.txtAmoRec20.Name = "txtAmoRec20"
        Me.txtAmoRec20.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec20.TabIndex = 145
        Me.txtAmoRec20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec20.ThemeName = "ValrelixETDS"
        '
        'txtTP18
        '
        Me.txtTP18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP18.Enabled = False
        Me.txtTP18.Location = New System.Drawing.Point(618, 460)
        Me.txtTP18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP18.MaxLength = 15
        Me.txtTP18.Name = "txtTP18"
        Me.txtTP18.Size = New System.Drawing.Size(107, 20)
        '
        'txtAmoRec19
        '
        Me.txtAmoRec19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec19.Enabled = False
        Me.txtAmoRec19.Location = New System.Drawing.Point(494, 487)
        Me.txtAmoRec19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec19.MaxLength = 15
        Me.txtAmoRec19.Name = "txtAmoRec19"
        Me.txtAmoRec19.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec19.TabIndex = 124
        Me.txtAmoRec19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec19.ThemeName = "ValrelixETDS"
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Location = New System.Drawing.Point(9, 382)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox15.TabIndex = 106
        Me.CheckBox15.UseVisualStyleBackColor = True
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
        Me.txtSalary20.TabIndex = 144
        Me.txtSalary20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary20.ThemeName = "ValrelixETDS"
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Location = New System.Drawing.Point(9, 463)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox18.TabIndex = 127
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'NOP20
        '
        Me.NOP20.Location = New System.Drawing.Point(106, 514)
        Me.NOP20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP20.MaxLength = 15
        Me.NOP20.Name = "NOP20"
        Me.NOP20.Size = New System.Drawing.Size(107, 20)
        Me.NOP20.TabIndex = 142
        Me.NOP20.ThemeName = "ValrelixETDS"
        '
        'SNO15
        '
        Me.SNO15.AutoSize = True
        Me.SNO15.Location = New System.Drawing.Point(60, 383)
        Me.SNO15.Name = "SNO15"
        Me.SNO15.Size = New System.Drawing.Size(19, 13)
        Me.SNO15.TabIndex = 316
        Me.SNO15.Text = "15"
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
        Me.txtSalary19.TabIndex = 123
        Me.txtSalary19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary19.ThemeName = "ValrelixETDS"
        '
        'SNO18
        '
        Me.SNO18.AutoSize = True
        Me.SNO18.Location = New System.Drawing.Point(60, 464)
        Me.SNO18.Name = "SNO18"
        Me.SNO18.Size = New System.Drawing.Size(19, 13)
        Me.SNO18.TabIndex = 319
        Me.SNO18.Text = "18"
        '
        'NOP19
        '
        Me.NOP19.Location = New System.Drawing.Point(106, 487)
        Me.NOP19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP19.MaxLength = 15
        Me.NOP19.Name = "NOP19"
        Me.NOP19.Size = New System.Drawing.Size(107, 20)
        Me.NOP19.TabIndex = 121
        Me.NOP19.ThemeName = "ValrelixETDS"
        '
        'MI15
        '
        Me.MI15.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI15.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI15.ForeColor = System.Drawing.Color.Black
        Me.MI15.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI15.Name = "MI15"
        Me.MI15.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI15.Size = New System.Drawing.Size(93, 21)
        Me.MI15.TabIndex = 112
        Me.MI15.Text = "Monthly Input"
        Me.MI15.ThemeName = "ValrelixETDS"
        '
        'MI18
        '
        Me.MI18.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI18.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI18.ForeColor = System.Drawing.Color.Black
        Me.MI18.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI18.Name = "MI18"
        Me.MI18.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI18.Size = New System.Drawing.Size(93, 21)
        Me.MI18.TabIndex = 119
        Me.MI18.Text = "Monthly Input"
        Me.MI18.ThemeName = "ValrelixETDS"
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
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(219, 396)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 173
        Me.btnSave.Text = "Save"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.Location = New System.Drawing.Point(471, 396)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 176
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Location = New System.Drawing.Point(385, 396)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 175
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(301, 396)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 174
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(51, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 15)
        Me.Label2.TabIndex = 325
        Me.Label2.Text = "S.No"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(125, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 15)
        Me.Label1.TabIndex = 326
        Me.Label1.Text = "Description"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(625, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 31)
        Me.Label6.TabIndex = 330
        Me.Label6.Text = "Taxable value of perquisite"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(496, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 30)
        Me.Label5.TabIndex = 329
        Me.Label5.Text = "Amount recovered from employee"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(374, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 31)
        Me.Label4.TabIndex = 328
        Me.Label4.Text = "Amount spent by employer"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        'txtTaxablePerquisiteTotal
        '
        Me.txtTaxablePerquisiteTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxablePerquisiteTotal.Enabled = False
        Me.txtTaxablePerquisiteTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxablePerquisiteTotal.MaxLength = 15
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(621, 77)
        Me.txtTaxablePerquisiteTotal.Name = "txtTaxablePerquisiteTotal"
        Me.txtTaxablePerquisiteTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxablePerquisiteTotal.TabIndex = 172
        Me.txtTaxablePerquisiteTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxablePerquisiteTotal.ThemeName = "ValrelixETDS"
        '
        'totalLabel
        '
        Me.totalLabel.AutoSize = True
        Me.totalLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totalLabel.Location = New System.Drawing.Point(317, 80)
        Me.totalLabel.Name = "totalLabel"
        Me.totalLabel.Size = New System.Drawing.Size(34, 15)
        Me.totalLabel.TabIndex = 331
        Me.totalLabel.Text = "Total"
        '
        'txtAmoRecTotal
        '
        Me.txtAmoRecTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRecTotal.Enabled = False
        Me.txtAmoRecTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRecTotal.MaxLength = 15
        Me.txtAmoRecTotal.Location = New System.Drawing.Point(497, 77)
        Me.txtAmoRecTotal.Name = "txtAmoRecTotal"
        Me.txtAmoRecTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRecTotal.TabIndex = 171
        Me.txtAmoRecTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRecTotal.ThemeName = "ValrelixETDS"
        '
        'txtSalaryTotal
        '
        Me.txtSalaryTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalaryTotal.Enabled = False
        Me.txtSalaryTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalaryTotal.MaxLength = 15
        Me.txtSalaryTotal.Location = New System.Drawing.Point(371, 77)
        Me.txtSalaryTotal.Name = "txtSalaryTotal"
        Me.txtSalaryTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtSalaryTotal.TabIndex = 170
        Me.txtSalaryTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalaryTotal.ThemeName = "ValrelixETDS"
        '
        'txtTP2
        '
        Me.txtTP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP2.Enabled = False
        Me.txtTP2.Location = New System.Drawing.Point(618, 27)
        Me.txtTP2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP2.MaxLength = 15
        Me.txtTP2.Name = "txtTP2"
        Me.txtTP2.Size = New System.Drawing.Size(107, 20)
        Me.txtTP2.TabIndex = 20
        Me.txtTP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP2.ThemeName = "ValrelixETDS"
        '
        'txtTP4
        '
        Me.txtTP4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP4.Enabled = False
        Me.txtTP4.Location = New System.Drawing.Point(618, 81)
        Me.txtTP4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP4.MaxLength = 15
        Me.txtTP4.Name = "txtTP4"
        Me.txtTP4.Size = New System.Drawing.Size(107, 20)
        Me.txtTP4.TabIndex = 20
        Me.txtTP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP4.ThemeName = "ValrelixETDS"
        '
        'txtTP1
        '
        Me.txtTP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP1.Enabled = False
        Me.txtTP1.Location = New System.Drawing.Point(618, 0)
        Me.txtTP1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP1.MaxLength = 15
        Me.txtTP1.Name = "txtTP1"
        Me.txtTP1.Size = New System.Drawing.Size(107, 20)
        Me.txtTP1.TabIndex = 20
        Me.txtTP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP1.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec5
        '
        Me.txtAmoRec5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec5.Enabled = False
        Me.txtAmoRec5.Location = New System.Drawing.Point(494, 109)
        Me.txtAmoRec5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec5.MaxLength = 15
        Me.txtAmoRec5.Name = "txtAmoRec5"
        Me.txtAmoRec5.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec5.TabIndex = 40
        Me.txtAmoRec5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec5.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec2
        '
        Me.txtAmoRec2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec2.Enabled = False
        Me.txtAmoRec2.Location = New System.Drawing.Point(494, 27)
        Me.txtAmoRec2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec2.MaxLength = 15
        Me.txtAmoRec2.Name = "txtAmoRec2"
        Me.txtAmoRec2.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec2.TabIndex = 19
        Me.txtAmoRec2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec2.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec4
        '
        Me.txtAmoRec4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec4.Enabled = False
        Me.txtAmoRec4.Location = New System.Drawing.Point(494, 81)
        Me.txtAmoRec4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec4.MaxLength = 15
        Me.txtAmoRec4.Name = "txtAmoRec4"
        Me.txtAmoRec4.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec4.TabIndex = 19
        Me.txtAmoRec4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec4.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec1
        '
        Me.txtAmoRec1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec1.Enabled = False
        Me.txtAmoRec1.Location = New System.Drawing.Point(494, 0)
        Me.txtAmoRec1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec1.MaxLength = 15
        Me.txtAmoRec1.Name = "txtAmoRec1"
        Me.txtAmoRec1.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec1.TabIndex = 19
        Me.txtAmoRec1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec1.ThemeName = "ValrelixETDS"
        '
        'txtSalary5
        '
        Me.txtSalary5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary5.Enabled = False
        Me.txtSalary5.Location = New System.Drawing.Point(368, 109)
        Me.txtSalary5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary5.MaxLength = 15
        Me.txtSalary5.Name = "txtSalary5"
        Me.txtSalary5.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary5.TabIndex = 39
        Me.txtSalary5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary5.ThemeName = "ValrelixETDS"
        '
        'txtSalary2
        '
        Me.txtSalary2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary2.Enabled = False
        Me.txtSalary2.Location = New System.Drawing.Point(368, 27)
        Me.txtSalary2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary2.MaxLength = 15
        Me.txtSalary2.Name = "txtSalary2"
        Me.txtSalary2.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary2.TabIndex = 18
        Me.txtSalary2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary2.ThemeName = "ValrelixETDS"
        '
        'NOP5
        '
        Me.NOP5.Location = New System.Drawing.Point(106, 109)
        Me.NOP5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP5.MaxLength = 15
        Me.NOP5.Name = "NOP5"
        Me.NOP5.Size = New System.Drawing.Size(107, 20)
        Me.NOP5.TabIndex = 37
        Me.NOP5.ThemeName = "ValrelixETDS"
        '
        'NOP2
        '
        Me.NOP2.Location = New System.Drawing.Point(106, 27)
        Me.NOP2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP2.MaxLength = 15
        Me.NOP2.Name = "NOP2"
        Me.NOP2.Size = New System.Drawing.Size(107, 20)
        Me.NOP2.TabIndex = 16
        Me.NOP2.ThemeName = "ValrelixETDS"
        '
        'txtSalary4
        '
        Me.txtSalary4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary4.Enabled = False
        Me.txtSalary4.Location = New System.Drawing.Point(368, 81)
        Me.txtSalary4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary4.MaxLength = 15
        Me.txtSalary4.Name = "txtSalary4"
        Me.txtSalary4.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary4.TabIndex = 18
        Me.txtSalary4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary4.ThemeName = "ValrelixETDS"
        '
        'txtSalary1
        '
        Me.txtSalary1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary1.Enabled = False
        Me.txtSalary1.Location = New System.Drawing.Point(368, 0)
        Me.txtSalary1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary1.MaxLength = 15
        Me.txtSalary1.Name = "txtSalary1"
        Me.txtSalary1.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary1.TabIndex = 18
        Me.txtSalary1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary1.ThemeName = "ValrelixETDS"
        '
        'NOP4
        '
        Me.NOP4.Location = New System.Drawing.Point(106, 81)
        Me.NOP4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP4.MaxLength = 15
        Me.NOP4.Name = "NOP4"
        Me.NOP4.Size = New System.Drawing.Size(107, 20)
        Me.NOP4.TabIndex = 16
        Me.NOP4.ThemeName = "ValrelixETDS"
        '
        'NOP1
        '
        Me.NOP1.Location = New System.Drawing.Point(106, 0)
        Me.NOP1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP1.MaxLength = 15
        Me.NOP1.Name = "NOP1"
        Me.NOP1.Size = New System.Drawing.Size(107, 20)
        Me.NOP1.TabIndex = 16
        Me.NOP1.ThemeName = "ValrelixETDS"
        '
        'Panel1
        '
        '
        'frmLunchRefreshmentPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(870, 480)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "frmLunchRefreshmentPerquisite"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lunch / refreshment"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.MI13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRecTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalaryTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI24, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

End Class
