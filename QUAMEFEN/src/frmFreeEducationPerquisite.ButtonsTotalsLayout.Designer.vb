Partial Class frmFreeEducationPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
 Private Sub InitializeComponentPart4()
        Me.txtTP19.TabIndex = 132
        Me.txtTP19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP19.ThemeName = "ValrelixETDS"
        Me.txtTP19.Visible = False
        '
        'txtTP2
        '
        Me.txtTP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP2.Enabled = False
        Me.txtTP2.Location = New System.Drawing.Point(618, 28)
        Me.txtTP2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP2.MaxLength = 15
        Me.txtTP2.Name = "txtTP2"
        Me.txtTP2.Size = New System.Drawing.Size(107, 20)
        Me.txtTP2.TabIndex = 13
        Me.txtTP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP2.ThemeName = "ValrelixETDS"
        Me.txtTP2.Visible = False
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
        Me.txtTP15.TabIndex = 104
        Me.txtTP15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP15.ThemeName = "ValrelixETDS"
        Me.txtTP15.Visible = False
        '
        'txtTP4
        '
        Me.txtTP4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP4.Enabled = False
        Me.txtTP4.Location = New System.Drawing.Point(618, 80)
        Me.txtTP4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP4.MaxLength = 15
        Me.txtTP4.Name = "txtTP4"
        Me.txtTP4.Size = New System.Drawing.Size(107, 20)
        Me.txtTP4.TabIndex = 27
        Me.txtTP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP4.ThemeName = "ValrelixETDS"
        Me.txtTP4.Visible = False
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
        Me.txtAmoRec20.TabIndex = 138
        Me.txtAmoRec20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec20.ThemeName = "ValrelixETDS"
        Me.txtAmoRec20.Visible = False
        '
        'txtTP1
        '
        Me.txtTP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP1.Enabled = False
        Me.txtTP1.Location = New System.Drawing.Point(618, 3)
        Me.txtTP1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP1.MaxLength = 15
        Me.txtTP1.Name = "txtTP1"
        Me.txtTP1.Size = New System.Drawing.Size(107, 20)
        Me.txtTP1.TabIndex = 6
        Me.txtTP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP1.ThemeName = "ValrelixETDS"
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
        Me.txtTP18.TabIndex = 125
        Me.txtTP18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP18.ThemeName = "ValrelixETDS"
        Me.txtTP18.Visible = False
        '
        'txtAmoRec5
        '
        Me.txtAmoRec5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec5.Enabled = False
        Me.txtAmoRec5.Location = New System.Drawing.Point(494, 108)
        Me.txtAmoRec5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec5.MaxLength = 15
        Me.txtAmoRec5.Name = "txtAmoRec5"
        Me.txtAmoRec5.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec5.TabIndex = 33
        Me.txtAmoRec5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec5.ThemeName = "ValrelixETDS"
        Me.txtAmoRec5.Visible = False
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
        Me.txtAmoRec19.TabIndex = 131
        Me.txtAmoRec19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec19.ThemeName = "ValrelixETDS"
        Me.txtAmoRec19.Visible = False
        '
        'txtAmoRec2
        '
        Me.txtAmoRec2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec2.Enabled = False
        Me.txtAmoRec2.Location = New System.Drawing.Point(494, 28)
        Me.txtAmoRec2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec2.MaxLength = 15
        Me.txtAmoRec2.Name = "txtAmoRec2"
        Me.txtAmoRec2.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec2.TabIndex = 12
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
        Me.CheckBox15.TabIndex = 99
        Me.CheckBox15.UseVisualStyleBackColor = True
        Me.CheckBox15.Visible = False
        '
        'txtAmoRec4
        '
        Me.txtAmoRec4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec4.Enabled = False
        Me.txtAmoRec4.Location = New System.Drawing.Point(494, 80)
        Me.txtAmoRec4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec4.MaxLength = 15
        Me.txtAmoRec4.Name = "txtAmoRec4"
        Me.txtAmoRec4.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec4.TabIndex = 26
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
        Me.txtSalary20.TabIndex = 137
        Me.txtSalary20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary20.ThemeName = "ValrelixETDS"
        Me.txtSalary20.Visible = False
        '
        'txtAmoRec1
        '
        Me.txtAmoRec1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec1.Enabled = False
        Me.txtAmoRec1.Location = New System.Drawing.Point(494, 3)
        Me.txtAmoRec1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec1.MaxLength = 15
        Me.txtAmoRec1.Name = "txtAmoRec1"
        Me.txtAmoRec1.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec1.TabIndex = 5
        Me.txtAmoRec1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec1.ThemeName = "ValrelixETDS"
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Location = New System.Drawing.Point(9, 463)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox18.TabIndex = 120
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
        Me.txtSalary5.TabIndex = 32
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
        Me.NOP20.TabIndex = 135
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
        Me.txtSalary2.TabIndex = 11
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
        Me.NOP5.TabIndex = 30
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
        Me.txtSalary19.TabIndex = 130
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
        Me.NOP2.TabIndex = 9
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
        Me.txtSalary4.TabIndex = 25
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
        Me.NOP19.TabIndex = 128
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
        Me.MI15.Location = New System.Drawing.Point(733, 381)
        Me.MI15.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI15.Name = "MI15"
        Me.MI15.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI15.Size = New System.Drawing.Size(93, 21)
        Me.MI15.TabIndex = 105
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
        Me.NOP4.TabIndex = 23
        Me.NOP4.ThemeName = "ValrelixETDS"
        Me.NOP4.Visible = False
        '
        'MI18
        '
        Me.MI18.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI18.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI18.ForeColor = System.Drawing.Color.Black
        Me.MI18.Location = New System.Drawing.Point(734, 462)
        Me.MI18.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI18.Name = "MI18"
        Me.MI18.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI18.Size = New System.Drawing.Size(93, 21)
        Me.MI18.TabIndex = 126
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
        Me.AddNewRowLabel.Location = New System.Drawing.Point(9, 102)
        Me.AddNewRowLabel.Name = "AddNewRowLabel"
        Me.AddNewRowLabel.Size = New System.Drawing.Size(65, 13)
        Me.AddNewRowLabel.TabIndex = 169
        Me.AddNewRowLabel.TabStop = True
        Me.AddNewRowLabel.Text = "+ Add New"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.Location = New System.Drawing.Point(530, 450)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 176
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Enabled = False
        Me.resetButton.Location = New System.Drawing.Point(444, 450)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 175
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(360, 450)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 174
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'CheckBoxMain
        '
        Me.CheckBoxMain.AutoSize = True
        Me.CheckBoxMain.Location = New System.Drawing.Point(12, 11)
        Me.CheckBoxMain.Name = "CheckBoxMain"
        Me.CheckBoxMain.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxMain.TabIndex = 0
        Me.CheckBoxMain.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(278, 450)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 173
        Me.btnSave.Text = "Save"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(51, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 15)
        Me.Label2.TabIndex = 325
        Me.Label2.Text = "S.No"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(132, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 15)
        Me.Label1.TabIndex = 326
        Me.Label1.Text = "Particulars"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(369, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 48)
        Me.Label4.TabIndex = 328
        Me.Label4.Text = "Cost in similar institute/amount spent"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(619, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 48)
        Me.Label6.TabIndex = 330
        Me.Label6.Text = "Taxable value of perquisite"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(496, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 53)
        Me.Label5.TabIndex = 329
        Me.Label5.Text = "Amount recovered from employee"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtTaxablePerquisiteTotal
        '
        Me.txtTaxablePerquisiteTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxablePerquisiteTotal.Enabled = False
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(621, 107)
        Me.txtTaxablePerquisiteTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxablePerquisiteTotal.MaxLength = 15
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
        Me.totalLabel.Location = New System.Drawing.Point(317, 110)
        Me.totalLabel.Name = "totalLabel"
        Me.totalLabel.Size = New System.Drawing.Size(34, 15)
        Me.totalLabel.TabIndex = 331
        Me.totalLabel.Text = "Total"
        '
        'txtAmoRecTotal
        '
        Me.txtAmoRecTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRecTotal.Enabled = False
        Me.txtAmoRecTotal.Location = New System.Drawing.Point(497, 107)
        Me.txtAmoRecTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRecTotal.MaxLength = 15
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
        Me.txtSalaryTotal.Location = New System.Drawing.Point(371, 107)
        Me.txtSalaryTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalaryTotal.MaxLength = 15
        Me.txtSalaryTotal.Name = "txtSalaryTotal"
        Me.txtSalaryTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtSalaryTotal.TabIndex = 170
        Me.txtSalaryTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalaryTotal.ThemeName = "ValrelixETDS"
        '
        'frmFreeEducationPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(870, 483)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "frmFreeEducationPerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Free education"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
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
        CType(Me.MI24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRecTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalaryTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
