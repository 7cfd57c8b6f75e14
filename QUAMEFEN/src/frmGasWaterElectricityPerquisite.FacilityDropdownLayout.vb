Imports System.Data.OleDb
Imports DataAccessLayer
Imports System.Object

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports Telerik.WinControls.UI
Imports System.Drawing
Imports System.Data.SqlClient



Partial Public Class frmGasWaterElectricityPerquisite
    Inherits Telerik.WinControls.UI.RadForm


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()

        '
        'ddFacilityProvided10
        '
        Dim RadListDataItem61 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem62 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem63 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        RadListDataItem61.Text = "Select"
        RadListDataItem61.TextWrap = True
        RadListDataItem62.Text = "Metro"
        RadListDataItem62.TextWrap = True
        RadListDataItem63.Text = "Others"
        RadListDataItem63.TextWrap = True
        Me.ddFacilityProvided10.Items.Add(RadListDataItem61)
        Me.ddFacilityProvided10.Items.Add(RadListDataItem62)
        Me.ddFacilityProvided10.Items.Add(RadListDataItem63)
        Me.ddFacilityProvided10.Location = New System.Drawing.Point(232, 244)
        Me.ddFacilityProvided10.Name = "ddFacilityProvided10"
        Me.ddFacilityProvided10.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided10.TabIndex = 66
        Me.ddFacilityProvided10.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided10.Visible = False
        '
        'ddFacilityProvided9
        '
        Me.ddFacilityProvided9.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Dim RadListDataItem64 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem65 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem66 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        RadListDataItem64.Text = "Select"
        RadListDataItem64.TextWrap = True
        RadListDataItem65.Text = "Metro"
        RadListDataItem65.TextWrap = True
        RadListDataItem66.Text = "Others"
        RadListDataItem66.TextWrap = True
        Me.ddFacilityProvided9.Items.Add(RadListDataItem64)
        Me.ddFacilityProvided9.Items.Add(RadListDataItem65)
        Me.ddFacilityProvided9.Items.Add(RadListDataItem66)
        Me.ddFacilityProvided9.Location = New System.Drawing.Point(232, 217)
        Me.ddFacilityProvided9.Name = "ddFacilityProvided9"
        Me.ddFacilityProvided9.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided9.TabIndex = 59
        Me.ddFacilityProvided9.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided9.Visible = False
        '
        'ddFacilityProvided8
        '
        Me.ddFacilityProvided8.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Dim RadListDataItem67 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem68 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem69 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        RadListDataItem67.Text = "Select"
        RadListDataItem67.TextWrap = True
        RadListDataItem68.Text = "Metro"
        RadListDataItem68.TextWrap = True
        RadListDataItem69.Text = "Others"
        RadListDataItem69.TextWrap = True
        Me.ddFacilityProvided8.Items.Add(RadListDataItem67)
        Me.ddFacilityProvided8.Items.Add(RadListDataItem68)
        Me.ddFacilityProvided8.Items.Add(RadListDataItem69)
        Me.ddFacilityProvided8.Location = New System.Drawing.Point(232, 190)
        Me.ddFacilityProvided8.Name = "ddFacilityProvided8"
        Me.ddFacilityProvided8.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided8.TabIndex = 52
        Me.ddFacilityProvided8.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided8.Visible = False
        '
        'ddFacilityProvided7
        '
        Me.ddFacilityProvided7.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Dim RadListDataItem70 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem71 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem72 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        RadListDataItem70.Text = "Select"
        RadListDataItem70.TextWrap = True
        RadListDataItem71.Text = "Metro"
        RadListDataItem71.TextWrap = True
        RadListDataItem72.Text = "Others"
        RadListDataItem72.TextWrap = True
        Me.ddFacilityProvided7.Items.Add(RadListDataItem70)
        Me.ddFacilityProvided7.Items.Add(RadListDataItem71)
        Me.ddFacilityProvided7.Items.Add(RadListDataItem72)
        Me.ddFacilityProvided7.Location = New System.Drawing.Point(232, 163)
        Me.ddFacilityProvided7.Name = "ddFacilityProvided7"
        Me.ddFacilityProvided7.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided7.TabIndex = 45
        Me.ddFacilityProvided7.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided7.Visible = False
        '
        'ddFacilityProvided6
        '
        Me.ddFacilityProvided6.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Dim RadListDataItem73 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem74 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem75 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        RadListDataItem73.Text = "Select"
        RadListDataItem73.TextWrap = True
        RadListDataItem74.Text = "Metro"
        RadListDataItem74.TextWrap = True
        RadListDataItem75.Text = "Others"
        RadListDataItem75.TextWrap = True
        Me.ddFacilityProvided6.Items.Add(RadListDataItem73)
        Me.ddFacilityProvided6.Items.Add(RadListDataItem74)
        Me.ddFacilityProvided6.Items.Add(RadListDataItem75)
        Me.ddFacilityProvided6.Location = New System.Drawing.Point(232, 136)
        Me.ddFacilityProvided6.Name = "ddFacilityProvided6"
        Me.ddFacilityProvided6.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided6.TabIndex = 38
        Me.ddFacilityProvided6.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided6.Visible = False
        '
        'ddFacilityProvided5
        '
        Me.ddFacilityProvided5.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Dim RadListDataItem76 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem77 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem78 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        RadListDataItem76.Text = "Select"
        RadListDataItem76.TextWrap = True
        RadListDataItem77.Text = "Metro"
        RadListDataItem77.TextWrap = True
        RadListDataItem78.Text = "Others"
        RadListDataItem78.TextWrap = True
        Me.ddFacilityProvided5.Items.Add(RadListDataItem76)
        Me.ddFacilityProvided5.Items.Add(RadListDataItem77)
        Me.ddFacilityProvided5.Items.Add(RadListDataItem78)
        Me.ddFacilityProvided5.Location = New System.Drawing.Point(232, 108)
        Me.ddFacilityProvided5.Name = "ddFacilityProvided5"
        Me.ddFacilityProvided5.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided5.TabIndex = 31
        Me.ddFacilityProvided5.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided5.Visible = False
        '
        'ddFacilityProvided4
        '
        Me.ddFacilityProvided4.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Dim RadListDataItem79 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem80 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem81 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        RadListDataItem79.Text = "Select"
        RadListDataItem79.TextWrap = True
        RadListDataItem80.Text = "Metro"
        RadListDataItem80.TextWrap = True
        RadListDataItem81.Text = "Others"
        RadListDataItem81.TextWrap = True
        Me.ddFacilityProvided4.Items.Add(RadListDataItem79)
        Me.ddFacilityProvided4.Items.Add(RadListDataItem80)
        Me.ddFacilityProvided4.Items.Add(RadListDataItem81)
        Me.ddFacilityProvided4.Location = New System.Drawing.Point(232, 80)
        Me.ddFacilityProvided4.Name = "ddFacilityProvided4"
        Me.ddFacilityProvided4.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided4.TabIndex = 24
        Me.ddFacilityProvided4.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided4.Visible = False
        '
        'ddFacilityProvided3
        '
        Me.ddFacilityProvided3.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Dim RadListDataItem82 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem83 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem84 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        RadListDataItem82.Text = "Select"
        RadListDataItem82.TextWrap = True
        RadListDataItem83.Text = "Metro"
        RadListDataItem83.TextWrap = True
        RadListDataItem84.Text = "Others"
        RadListDataItem84.TextWrap = True
        Me.ddFacilityProvided3.Items.Add(RadListDataItem82)
        Me.ddFacilityProvided3.Items.Add(RadListDataItem83)
        Me.ddFacilityProvided3.Items.Add(RadListDataItem84)
        Me.ddFacilityProvided3.Location = New System.Drawing.Point(232, 54)
        Me.ddFacilityProvided3.Name = "ddFacilityProvided3"
        Me.ddFacilityProvided3.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided3.TabIndex = 17
        Me.ddFacilityProvided3.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided3.Visible = False
        '
        'ddFacilityProvided2
        '
        Me.ddFacilityProvided2.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Dim RadListDataItem85 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem86 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem87 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        RadListDataItem85.Text = "Select"
        RadListDataItem85.TextWrap = True
        RadListDataItem86.Text = "Metro"
        RadListDataItem86.TextWrap = True
        RadListDataItem87.Text = "Others"
        RadListDataItem87.TextWrap = True
        Me.ddFacilityProvided2.Items.Add(RadListDataItem85)
        Me.ddFacilityProvided2.Items.Add(RadListDataItem86)
        Me.ddFacilityProvided2.Items.Add(RadListDataItem87)
        Me.ddFacilityProvided2.Location = New System.Drawing.Point(232, 28)
        Me.ddFacilityProvided2.Name = "ddFacilityProvided2"
        Me.ddFacilityProvided2.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided2.TabIndex = 10
        Me.ddFacilityProvided2.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided2.Visible = False
        '
        'ddFacilityProvided1
        '
        Me.ddFacilityProvided1.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Dim RadListDataItem88 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem89 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem90 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        RadListDataItem88.Text = "Select"
        RadListDataItem88.TextWrap = True
        RadListDataItem89.Text = "Metro"
        RadListDataItem89.TextWrap = True
        RadListDataItem90.Text = "Others"
        RadListDataItem90.TextWrap = True
        Me.ddFacilityProvided1.Items.Add(RadListDataItem88)
        Me.ddFacilityProvided1.Items.Add(RadListDataItem89)
        Me.ddFacilityProvided1.Items.Add(RadListDataItem90)
        Me.ddFacilityProvided1.Location = New System.Drawing.Point(232, 3)
        Me.ddFacilityProvided1.Name = "ddFacilityProvided1"
        Me.ddFacilityProvided1.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided1.TabIndex = 3
        Me.ddFacilityProvided1.ThemeName = "ValrelixETDS"
        '
        'MI24
        '
        Me.MI24.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI24.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI24.ForeColor = System.Drawing.Color.Black
        Me.MI24.Location = New System.Drawing.Point(734, 623)
        Me.MI24.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI24.Name = "MI24"
        Me.MI24.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI24.Size = New System.Drawing.Size(93, 21)
        Me.MI24.TabIndex = 168
        Me.MI24.Text = "Monthly Input"
        Me.MI24.ThemeName = "ValrelixETDS"
        Me.MI24.Visible = False
        '
        'MI12
        '
        Me.MI12.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI12.ForeColor = System.Drawing.Color.Black
        Me.MI12.Location = New System.Drawing.Point(734, 301)
        Me.MI12.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI12.Name = "MI12"
        Me.MI12.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI12.Size = New System.Drawing.Size(93, 21)
        Me.MI12.TabIndex = 84
        Me.MI12.Text = "Monthly Input"
        Me.MI12.ThemeName = "ValrelixETDS"
        Me.MI12.Visible = False
        '
        'SNO12
        '
        Me.SNO12.AutoSize = True
        Me.SNO12.Location = New System.Drawing.Point(60, 302)
        Me.SNO12.Name = "SNO12"
        Me.SNO12.Size = New System.Drawing.Size(19, 13)
        Me.SNO12.TabIndex = 312
        Me.SNO12.Text = "12"
        Me.SNO12.Visible = False
        '
        'SNO24
        '
        Me.SNO24.AutoSize = True
        Me.SNO24.Location = New System.Drawing.Point(60, 625)
        Me.SNO24.Name = "SNO24"
        Me.SNO24.Size = New System.Drawing.Size(19, 13)
        Me.SNO24.TabIndex = 324
        Me.SNO24.Text = "24"
        Me.SNO24.Visible = False
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(9, 247)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox10.TabIndex = 64
        Me.CheckBox10.UseVisualStyleBackColor = True
        Me.CheckBox10.Visible = False
        '
        'txtSalary13
        '
        Me.txtSalary13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary13.Enabled = False
        Me.txtSalary13.Location = New System.Drawing.Point(368, 325)
        Me.txtSalary13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary13.MaxLength = 15
        Me.txtSalary13.Name = "txtSalary13"
        Me.txtSalary13.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary13.TabIndex = 88
        Me.txtSalary13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary13.ThemeName = "ValrelixETDS"
        Me.txtSalary13.Visible = False
        '
        'txtTP12
        '
        Me.txtTP12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP12.Enabled = False
        Me.txtTP12.Location = New System.Drawing.Point(618, 298)
        Me.txtTP12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP12.MaxLength = 15
        Me.txtTP12.Name = "txtTP12"
        Me.txtTP12.Size = New System.Drawing.Size(107, 20)
        Me.txtTP12.TabIndex = 83
        Me.txtTP12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP12.ThemeName = "ValrelixETDS"
        Me.txtTP12.Visible = False
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Location = New System.Drawing.Point(9, 624)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox24.TabIndex = 162
        Me.CheckBox24.UseVisualStyleBackColor = True
        Me.CheckBox24.Visible = False
        '
        'txtAmoRec12
        '
        Me.txtAmoRec12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec12.Enabled = False
        Me.txtAmoRec12.Location = New System.Drawing.Point(494, 298)
        Me.txtAmoRec12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec12.MaxLength = 15
        Me.txtAmoRec12.Name = "txtAmoRec12"
        Me.txtAmoRec12.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec12.TabIndex = 82
        Me.txtAmoRec12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec12.ThemeName = "ValrelixETDS"
        Me.txtAmoRec12.Visible = False
        '
        'NOP13
        '
        Me.NOP13.Location = New System.Drawing.Point(106, 325)
        Me.NOP13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP13.MaxLength = 15
        Me.NOP13.Name = "NOP13"
        Me.NOP13.Size = New System.Drawing.Size(107, 20)
        Me.NOP13.TabIndex = 86
        Me.NOP13.ThemeName = "ValrelixETDS"
        Me.NOP13.Visible = False
        '
        'txtSalary12
        '
        Me.txtSalary12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary12.Enabled = False
        Me.txtSalary12.Location = New System.Drawing.Point(368, 298)
        Me.txtSalary12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary12.MaxLength = 15
        Me.txtSalary12.Name = "txtSalary12"
        Me.txtSalary12.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary12.TabIndex = 81
        Me.txtSalary12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary12.ThemeName = "ValrelixETDS"
        Me.txtSalary12.Visible = False
        '
        'txtTP24
        '
        Me.txtTP24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP24.Enabled = False
        Me.txtTP24.Location = New System.Drawing.Point(618, 621)
        Me.txtTP24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP24.MaxLength = 15
        Me.txtTP24.Name = "txtTP24"
        Me.txtTP24.Size = New System.Drawing.Size(107, 20)
        Me.txtTP24.TabIndex = 167
        Me.txtTP24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP24.ThemeName = "ValrelixETDS"
        Me.txtTP24.Visible = False
        '
        'NOP12
        '
        Me.NOP12.Location = New System.Drawing.Point(106, 298)
        Me.NOP12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP12.MaxLength = 15
        Me.NOP12.Name = "NOP12"
        Me.NOP12.Size = New System.Drawing.Size(107, 20)
        Me.NOP12.TabIndex = 79
        Me.NOP12.ThemeName = "ValrelixETDS"
        Me.NOP12.Visible = False
        '
        'NOP16
        '
        Me.NOP16.Location = New System.Drawing.Point(106, 406)
        Me.NOP16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP16.MaxLength = 15
        Me.NOP16.Name = "NOP16"
        Me.NOP16.Size = New System.Drawing.Size(107, 20)
        Me.NOP16.TabIndex = 107
        Me.NOP16.ThemeName = "ValrelixETDS"
        Me.NOP16.Visible = False
        '
        'MI11
        '
        Me.MI11.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI11.ForeColor = System.Drawing.Color.Black
        Me.MI11.Location = New System.Drawing.Point(734, 274)
        Me.MI11.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI11.Name = "MI11"
        Me.MI11.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI11.Size = New System.Drawing.Size(93, 21)
        Me.MI11.TabIndex = 77
        Me.MI11.Text = "Monthly Input"
        Me.MI11.ThemeName = "ValrelixETDS"
        Me.MI11.Visible = False
        '
        'txtAmoRec24
        '
        Me.txtAmoRec24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec24.Enabled = False
        Me.txtAmoRec24.Location = New System.Drawing.Point(494, 621)
        Me.txtAmoRec24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec24.MaxLength = 15
        Me.txtAmoRec24.Name = "txtAmoRec24"
        Me.txtAmoRec24.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec24.TabIndex = 166
        Me.txtAmoRec24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec24.ThemeName = "ValrelixETDS"
        Me.txtAmoRec24.Visible = False
        '
        'MI10
        '
        Me.MI10.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI10.ForeColor = System.Drawing.Color.Black
        Me.MI10.Location = New System.Drawing.Point(734, 246)
        Me.MI10.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI10.Name = "MI10"
        Me.MI10.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI10.Size = New System.Drawing.Size(93, 21)
        Me.MI10.TabIndex = 70
        Me.MI10.Text = "Monthly Input"
        Me.MI10.ThemeName = "ValrelixETDS"
        Me.MI10.Visible = False
        '
        'txtSalary16
        '
        Me.txtSalary16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary16.Enabled = False
        Me.txtSalary16.Location = New System.Drawing.Point(368, 406)
        Me.txtSalary16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary16.MaxLength = 15
        Me.txtSalary16.Name = "txtSalary16"
        Me.txtSalary16.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary16.TabIndex = 109
        Me.txtSalary16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary16.ThemeName = "ValrelixETDS"
        Me.txtSalary16.Visible = False
        '
        'SNO11
        '
        Me.SNO11.AutoSize = True
        Me.SNO11.Location = New System.Drawing.Point(60, 275)
        Me.SNO11.Name = "SNO11"
        Me.SNO11.Size = New System.Drawing.Size(19, 13)
        Me.SNO11.TabIndex = 311
        Me.SNO11.Text = "11"
        Me.SNO11.Visible = False
        '
        'txtSalary24
        '
        Me.txtSalary24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary24.Enabled = False
        Me.txtSalary24.Location = New System.Drawing.Point(368, 621)
        Me.txtSalary24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary24.MaxLength = 15
        Me.txtSalary24.Name = "txtSalary24"
        Me.txtSalary24.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary24.TabIndex = 165
        Me.txtSalary24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary24.ThemeName = "ValrelixETDS"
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
        Me.NOP14.TabIndex = 93
        Me.NOP14.ThemeName = "ValrelixETDS"
        Me.NOP14.Visible = False
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(9, 274)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox11.TabIndex = 71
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
        Me.NOP24.TabIndex = 163
        Me.NOP24.ThemeName = "ValrelixETDS"
        Me.NOP24.Visible = False
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(9, 301)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox12.TabIndex = 78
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
        Me.NOP17.TabIndex = 114
        Me.NOP17.ThemeName = "ValrelixETDS"
        Me.NOP17.Visible = False
        '
        'txtTP11
        '
        Me.txtTP11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP11.Enabled = False
        Me.txtTP11.Location = New System.Drawing.Point(618, 271)
        Me.txtTP11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP11.MaxLength = 15
        Me.txtTP11.Name = "txtTP11"
        Me.txtTP11.Size = New System.Drawing.Size(107, 20)
        Me.txtTP11.TabIndex = 76
        Me.txtTP11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP11.ThemeName = "ValrelixETDS"
        Me.txtTP11.Visible = False
        '
        'MI23
        '
        Me.MI23.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI23.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI23.ForeColor = System.Drawing.Color.Black
        Me.MI23.Location = New System.Drawing.Point(734, 596)
        Me.MI23.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI23.Name = "MI23"
        Me.MI23.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI23.Size = New System.Drawing.Size(93, 21)
        Me.MI23.TabIndex = 161
        Me.MI23.Text = "Monthly Input"
        Me.MI23.ThemeName = "ValrelixETDS"
        Me.MI23.Visible = False
        '
        'txtTP10
        '
        Me.txtTP10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP10.Enabled = False
        Me.txtTP10.Location = New System.Drawing.Point(618, 244)
        Me.txtTP10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP10.MaxLength = 15
        Me.txtTP10.Name = "txtTP10"
        Me.txtTP10.Size = New System.Drawing.Size(107, 20)
        Me.txtTP10.TabIndex = 69
        Me.txtTP10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP10.ThemeName = "ValrelixETDS"
        Me.txtTP10.Visible = False
        '
        'txtSalary14
        '
        Me.txtSalary14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary14.Enabled = False
        Me.txtSalary14.Location = New System.Drawing.Point(368, 352)
        Me.txtSalary14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary14.MaxLength = 15
        Me.txtSalary14.Name = "txtSalary14"
        Me.txtSalary14.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary14.TabIndex = 95
        Me.txtSalary14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary14.ThemeName = "ValrelixETDS"
        Me.txtSalary14.Visible = False
        '
        'txtAmoRec11
        '
        Me.txtAmoRec11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec11.Enabled = False
        Me.txtAmoRec11.Location = New System.Drawing.Point(494, 271)
        Me.txtAmoRec11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec11.MaxLength = 15
        Me.txtAmoRec11.Name = "txtAmoRec11"
        Me.txtAmoRec11.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec11.TabIndex = 75
        Me.txtAmoRec11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec11.ThemeName = "ValrelixETDS"
        Me.txtAmoRec11.Visible = False
        '
        'MI22
        '
        Me.MI22.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI22.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI22.ForeColor = System.Drawing.Color.Black
        Me.MI22.Location = New System.Drawing.Point(734, 570)
        Me.MI22.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI22.Name = "MI22"
        Me.MI22.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI22.Size = New System.Drawing.Size(93, 21)
        Me.MI22.TabIndex = 154
        Me.MI22.Text = "Monthly Input"
        Me.MI22.ThemeName = "ValrelixETDS"
        Me.MI22.Visible = False
        '
        'txtAmoRec10
        '
        Me.txtAmoRec10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec10.Enabled = False
        Me.txtAmoRec10.Location = New System.Drawing.Point(494, 244)
        Me.txtAmoRec10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec10.MaxLength = 15
        Me.txtAmoRec10.Name = "txtAmoRec10"
        Me.txtAmoRec10.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec10.TabIndex = 68
        Me.txtAmoRec10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec10.ThemeName = "ValrelixETDS"
        Me.txtAmoRec10.Visible = False
        '
        'txtSalary17
        '
        Me.txtSalary17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary17.Enabled = False
        Me.txtSalary17.Location = New System.Drawing.Point(368, 433)
        Me.txtSalary17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary17.MaxLength = 15
        Me.txtSalary17.Name = "txtSalary17"
        Me.txtSalary17.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary17.TabIndex = 116
        Me.txtSalary17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary17.ThemeName = "ValrelixETDS"
        Me.txtSalary17.Visible = False
        '
        'txtSalary11
        '
        Me.txtSalary11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary11.Enabled = False
        Me.txtSalary11.Location = New System.Drawing.Point(368, 271)
        Me.txtSalary11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary11.MaxLength = 15
        Me.txtSalary11.Name = "txtSalary11"
        Me.txtSalary11.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary11.TabIndex = 74
        Me.txtSalary11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary11.ThemeName = "ValrelixETDS"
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
        Me.NOP11.TabIndex = 72
        Me.NOP11.ThemeName = "ValrelixETDS"
        Me.NOP11.Visible = False
        '
        'txtAmoRec13
        '
        Me.txtAmoRec13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec13.Enabled = False
        Me.txtAmoRec13.Location = New System.Drawing.Point(494, 325)
        Me.txtAmoRec13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec13.MaxLength = 15
        Me.txtAmoRec13.Name = "txtAmoRec13"
        Me.txtAmoRec13.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec13.TabIndex = 89
        Me.txtAmoRec13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec13.ThemeName = "ValrelixETDS"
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
        Me.txtSalary10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary10.Enabled = False
        Me.txtSalary10.Location = New System.Drawing.Point(368, 244)
        Me.txtSalary10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary10.MaxLength = 15
        Me.txtSalary10.Name = "txtSalary10"
        Me.txtSalary10.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary10.TabIndex = 67
        Me.txtSalary10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary10.ThemeName = "ValrelixETDS"
        Me.txtSalary10.Visible = False
        '
        'txtAmoRec16
        '
        Me.txtAmoRec16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec16.Enabled = False
        Me.txtAmoRec16.Location = New System.Drawing.Point(494, 406)
        Me.txtAmoRec16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec16.MaxLength = 15
        Me.txtAmoRec16.Name = "txtAmoRec16"
        Me.txtAmoRec16.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec16.TabIndex = 110
        Me.txtAmoRec16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec16.ThemeName = "ValrelixETDS"
        Me.txtAmoRec16.Visible = False
        '
        'NOP10
        '
        Me.NOP10.Location = New System.Drawing.Point(106, 244)
        Me.NOP10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP10.MaxLength = 15
        Me.NOP10.Name = "NOP10"
        Me.NOP10.Size = New System.Drawing.Size(107, 20)
        Me.NOP10.TabIndex = 65
        Me.NOP10.ThemeName = "ValrelixETDS"
        Me.NOP10.Visible = False
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Location = New System.Drawing.Point(9, 597)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox23.TabIndex = 155
        Me.CheckBox23.UseVisualStyleBackColor = True
        Me.CheckBox23.Visible = False
        '
        'MI9
        '
        Me.MI9.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI9.ForeColor = System.Drawing.Color.Black
        Me.MI9.Location = New System.Drawing.Point(734, 219)
        Me.MI9.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI9.Name = "MI9"
        Me.MI9.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI9.Size = New System.Drawing.Size(93, 21)
        Me.MI9.TabIndex = 63
        Me.MI9.Text = "Monthly Input"
        Me.MI9.ThemeName = "ValrelixETDS"
        Me.MI9.Visible = False
        '
        'txtAmoRec14
        '
        Me.txtAmoRec14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec14.Enabled = False
        Me.txtAmoRec14.Location = New System.Drawing.Point(494, 352)
        Me.txtAmoRec14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec14.MaxLength = 15
        Me.txtAmoRec14.Name = "txtAmoRec14"
        Me.txtAmoRec14.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec14.TabIndex = 96
        Me.txtAmoRec14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec14.ThemeName = "ValrelixETDS"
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
        Me.CheckBox22.TabIndex = 148
        Me.CheckBox22.UseVisualStyleBackColor = True
        Me.CheckBox22.Visible = False
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(9, 166)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox7.TabIndex = 43
        Me.CheckBox7.UseVisualStyleBackColor = True
        Me.CheckBox7.Visible = False
        '
        'txtAmoRec17
        '
        Me.txtAmoRec17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec17.Enabled = False
        Me.txtAmoRec17.Location = New System.Drawing.Point(494, 433)
        Me.txtAmoRec17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec17.MaxLength = 15
        Me.txtAmoRec17.Name = "txtAmoRec17"
        Me.txtAmoRec17.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec17.TabIndex = 117
        Me.txtAmoRec17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec17.ThemeName = "ValrelixETDS"
        Me.txtAmoRec17.Visible = False
        '
        'txtTP9
        '
        Me.txtTP9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP9.Enabled = False
        Me.txtTP9.Location = New System.Drawing.Point(618, 217)
        Me.txtTP9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP9.MaxLength = 15
        Me.txtTP9.Name = "txtTP9"
        Me.txtTP9.Size = New System.Drawing.Size(107, 20)
        Me.txtTP9.TabIndex = 62
        Me.txtTP9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP9.ThemeName = "ValrelixETDS"
        Me.txtTP9.Visible = False
        '
        'txtTP23
        '
        Me.txtTP23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP23.Enabled = False
        Me.txtTP23.Location = New System.Drawing.Point(618, 594)
        Me.txtTP23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP23.MaxLength = 15
        Me.txtTP23.Name = "txtTP23"
        Me.txtTP23.Size = New System.Drawing.Size(107, 20)
        Me.txtTP23.TabIndex = 160
        Me.txtTP23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP23.ThemeName = "ValrelixETDS"
        Me.txtTP23.Visible = False
        '
        'txtAmoRec9
        '
        Me.txtAmoRec9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec9.Enabled = False
        Me.txtAmoRec9.Location = New System.Drawing.Point(494, 217)
        Me.txtAmoRec9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec9.MaxLength = 15
        Me.txtAmoRec9.Name = "txtAmoRec9"
        Me.txtAmoRec9.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec9.TabIndex = 61
        Me.txtAmoRec9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec9.ThemeName = "ValrelixETDS"
        Me.txtAmoRec9.Visible = False
        '
        'txtTP13
        '
        Me.txtTP13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP13.Enabled = False
        Me.txtTP13.Location = New System.Drawing.Point(618, 325)
        Me.txtTP13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP13.MaxLength = 15
        Me.txtTP13.Name = "txtTP13"
        Me.txtTP13.Size = New System.Drawing.Size(107, 20)
        Me.txtTP13.TabIndex = 90
        Me.txtTP13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP13.ThemeName = "ValrelixETDS"
        Me.txtTP13.Visible = False
        '
        'txtSalary9
        '
        Me.txtSalary9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary9.Enabled = False
        Me.txtSalary9.Location = New System.Drawing.Point(368, 217)
        Me.txtSalary9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary9.MaxLength = 15
        Me.txtSalary9.Name = "txtSalary9"
        Me.txtSalary9.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary9.TabIndex = 60
        Me.txtSalary9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary9.ThemeName = "ValrelixETDS"
        Me.txtSalary9.Visible = False
        '
        'txtTP22
        '
        Me.txtTP22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP22.Enabled = False
        Me.txtTP22.Location = New System.Drawing.Point(618, 568)
        Me.txtTP22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP22.MaxLength = 15
        Me.txtTP22.Name = "txtTP22"
        Me.txtTP22.Size = New System.Drawing.Size(107, 20)
        Me.txtTP22.TabIndex = 153
        Me.txtTP22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP22.ThemeName = "ValrelixETDS"
        Me.txtTP22.Visible = False
        '
        'NOP9
        '
        Me.NOP9.Location = New System.Drawing.Point(106, 217)
        Me.NOP9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP9.MaxLength = 15
        Me.NOP9.Name = "NOP9"
        Me.NOP9.Size = New System.Drawing.Size(107, 20)
        Me.NOP9.TabIndex = 58
        Me.NOP9.ThemeName = "ValrelixETDS"
        Me.NOP9.Visible = False
        '
        'txtTP16
        '
        Me.txtTP16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP16.Enabled = False
        Me.txtTP16.Location = New System.Drawing.Point(618, 406)
        Me.txtTP16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP16.MaxLength = 15
        Me.txtTP16.Name = "txtTP16"
        Me.txtTP16.Size = New System.Drawing.Size(107, 20)
        Me.txtTP16.TabIndex = 111
        Me.txtTP16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP16.ThemeName = "ValrelixETDS"
        Me.txtTP16.Visible = False
        '
        'MI8
        '
        Me.MI8.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI8.ForeColor = System.Drawing.Color.Black
        Me.MI8.Location = New System.Drawing.Point(734, 192)
        Me.MI8.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI8.Name = "MI8"
        Me.MI8.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI8.Size = New System.Drawing.Size(93, 21)
        Me.MI8.TabIndex = 56
        Me.MI8.Text = "Monthly Input"
        Me.MI8.ThemeName = "ValrelixETDS"
        Me.MI8.Visible = False
        '
        'txtAmoRec23
        '
        Me.txtAmoRec23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec23.Enabled = False
    End Sub

End Class
