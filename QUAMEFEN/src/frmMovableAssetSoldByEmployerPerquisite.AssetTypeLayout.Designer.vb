Partial Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim RadListDataItem105 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem106 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem107 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem158 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem108 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem109 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem159 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem160 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem161 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem82 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem99 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem149 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem150 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem151 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem152 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem153 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem154 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem155 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem156 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem157 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem162 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem163 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem164 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem165 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem166 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem167 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem168 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem169 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem170 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem171 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem172 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem173 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem174 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem175 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem176 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem177 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        '
        'ddFacilityProvided13
        '
        Me.ddFacilityProvided13.Location = New System.Drawing.Point(232, 325)
        Me.ddFacilityProvided13.Name = "ddFacilityProvided13"
        Me.ddFacilityProvided13.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided13.TabIndex = 99
        Me.ddFacilityProvided13.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided13.Visible = False


        '
        'ddFacilityProvided12
        '
        Me.ddFacilityProvided12.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem105.Text = "Select"
        RadListDataItem105.TextWrap = True
        RadListDataItem106.Text = "Metro"
        RadListDataItem106.TextWrap = True
        RadListDataItem107.Text = "Others"
        RadListDataItem107.TextWrap = True
        Me.ddFacilityProvided12.Items.Add(RadListDataItem105)
        Me.ddFacilityProvided12.Items.Add(RadListDataItem106)
        Me.ddFacilityProvided12.Items.Add(RadListDataItem107)
        Me.ddFacilityProvided12.Location = New System.Drawing.Point(232, 298)
        Me.ddFacilityProvided12.Name = "ddFacilityProvided12"
        Me.ddFacilityProvided12.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided12.TabIndex = 91
        Me.ddFacilityProvided12.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided12.Visible = False


        '
        'ddFacilityProvided11
        '
        Me.ddFacilityProvided11.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem158.Text = "Select"
        RadListDataItem158.TextWrap = True
        RadListDataItem108.Text = "Metro"
        RadListDataItem108.TextWrap = True
        RadListDataItem109.Text = "Others"
        RadListDataItem109.TextWrap = True
        Me.ddFacilityProvided11.Items.Add(RadListDataItem158)
        Me.ddFacilityProvided11.Items.Add(RadListDataItem108)
        Me.ddFacilityProvided11.Items.Add(RadListDataItem109)
        Me.ddFacilityProvided11.Location = New System.Drawing.Point(232, 271)
        Me.ddFacilityProvided11.Name = "ddFacilityProvided11"
        Me.ddFacilityProvided11.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided11.TabIndex = 83
        Me.ddFacilityProvided11.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided11.Visible = False


        '
        'ddFacilityProvided10
        '
        Me.ddFacilityProvided10.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem159.Text = "Select"
        RadListDataItem159.TextWrap = True
        RadListDataItem160.Text = "Metro"
        RadListDataItem160.TextWrap = True
        RadListDataItem161.Text = "Others"
        RadListDataItem161.TextWrap = True
        Me.ddFacilityProvided10.Items.Add(RadListDataItem159)
        Me.ddFacilityProvided10.Items.Add(RadListDataItem160)
        Me.ddFacilityProvided10.Items.Add(RadListDataItem161)
        Me.ddFacilityProvided10.Location = New System.Drawing.Point(232, 244)
        Me.ddFacilityProvided10.Name = "ddFacilityProvided10"
        Me.ddFacilityProvided10.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided10.TabIndex = 75
        Me.ddFacilityProvided10.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided10.Visible = False


        '
        'ddFacilityProvided9
        '
        Me.ddFacilityProvided9.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem82.Text = "Select"
        RadListDataItem82.TextWrap = True
        RadListDataItem99.Text = "Metro"
        RadListDataItem99.TextWrap = True
        RadListDataItem149.Text = "Others"
        RadListDataItem149.TextWrap = True
        Me.ddFacilityProvided9.Items.Add(RadListDataItem82)
        Me.ddFacilityProvided9.Items.Add(RadListDataItem99)
        Me.ddFacilityProvided9.Items.Add(RadListDataItem149)
        Me.ddFacilityProvided9.Location = New System.Drawing.Point(232, 217)
        Me.ddFacilityProvided9.Name = "ddFacilityProvided9"
        Me.ddFacilityProvided9.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided9.TabIndex = 67
        Me.ddFacilityProvided9.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided9.Visible = False


        '
        'ddFacilityProvided8
        '
        Me.ddFacilityProvided8.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem150.Text = "Select"
        RadListDataItem150.TextWrap = True
        RadListDataItem151.Text = "Metro"
        RadListDataItem151.TextWrap = True
        RadListDataItem152.Text = "Others"
        RadListDataItem152.TextWrap = True
        Me.ddFacilityProvided8.Items.Add(RadListDataItem150)
        Me.ddFacilityProvided8.Items.Add(RadListDataItem151)
        Me.ddFacilityProvided8.Items.Add(RadListDataItem152)
        Me.ddFacilityProvided8.Location = New System.Drawing.Point(232, 190)
        Me.ddFacilityProvided8.Name = "ddFacilityProvided8"
        Me.ddFacilityProvided8.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided8.TabIndex = 59
        Me.ddFacilityProvided8.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided8.Visible = False


        '
        'ddFacilityProvided7
        '
        Me.ddFacilityProvided7.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem153.Text = "Select"
        RadListDataItem153.TextWrap = True
        RadListDataItem154.Text = "Metro"
        RadListDataItem154.TextWrap = True
        RadListDataItem155.Text = "Others"
        RadListDataItem155.TextWrap = True
        Me.ddFacilityProvided7.Items.Add(RadListDataItem153)
        Me.ddFacilityProvided7.Items.Add(RadListDataItem154)
        Me.ddFacilityProvided7.Items.Add(RadListDataItem155)
        Me.ddFacilityProvided7.Location = New System.Drawing.Point(232, 163)
        Me.ddFacilityProvided7.Name = "ddFacilityProvided7"
        Me.ddFacilityProvided7.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided7.TabIndex = 51
        Me.ddFacilityProvided7.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided7.Visible = False


        '
        'ddFacilityProvided6
        '
        Me.ddFacilityProvided6.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem156.Text = "Select"
        RadListDataItem156.TextWrap = True
        RadListDataItem157.Text = "Metro"
        RadListDataItem157.TextWrap = True
        RadListDataItem162.Text = "Others"
        RadListDataItem162.TextWrap = True
        Me.ddFacilityProvided6.Items.Add(RadListDataItem156)
        Me.ddFacilityProvided6.Items.Add(RadListDataItem157)
        Me.ddFacilityProvided6.Items.Add(RadListDataItem162)
        Me.ddFacilityProvided6.Location = New System.Drawing.Point(232, 136)
        Me.ddFacilityProvided6.Name = "ddFacilityProvided6"
        Me.ddFacilityProvided6.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided6.TabIndex = 43
        Me.ddFacilityProvided6.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided6.Visible = False


        '
        'ddFacilityProvided5
        '
        Me.ddFacilityProvided5.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem163.Text = "Select"
        RadListDataItem163.TextWrap = True
        RadListDataItem164.Text = "Metro"
        RadListDataItem164.TextWrap = True
        RadListDataItem165.Text = "Others"
        RadListDataItem165.TextWrap = True
        Me.ddFacilityProvided5.Items.Add(RadListDataItem163)
        Me.ddFacilityProvided5.Items.Add(RadListDataItem164)
        Me.ddFacilityProvided5.Items.Add(RadListDataItem165)
        Me.ddFacilityProvided5.Location = New System.Drawing.Point(232, 108)
        Me.ddFacilityProvided5.Name = "ddFacilityProvided5"
        Me.ddFacilityProvided5.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided5.TabIndex = 35
        Me.ddFacilityProvided5.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided5.Visible = False


        '
        'ddFacilityProvided4
        '
        Me.ddFacilityProvided4.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem166.Text = "Select"
        RadListDataItem166.TextWrap = True
        RadListDataItem167.Text = "Metro"
        RadListDataItem167.TextWrap = True
        RadListDataItem168.Text = "Others"
        RadListDataItem168.TextWrap = True
        Me.ddFacilityProvided4.Items.Add(RadListDataItem166)
        Me.ddFacilityProvided4.Items.Add(RadListDataItem167)
        Me.ddFacilityProvided4.Items.Add(RadListDataItem168)
        Me.ddFacilityProvided4.Location = New System.Drawing.Point(232, 80)
        Me.ddFacilityProvided4.Name = "ddFacilityProvided4"
        Me.ddFacilityProvided4.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided4.TabIndex = 27
        Me.ddFacilityProvided4.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided4.Visible = False


        '
        'ddFacilityProvided3
        '
        Me.ddFacilityProvided3.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem169.Text = "Select"
        RadListDataItem169.TextWrap = True
        RadListDataItem170.Text = "Metro"
        RadListDataItem170.TextWrap = True
        RadListDataItem171.Text = "Others"
        RadListDataItem171.TextWrap = True
        Me.ddFacilityProvided3.Items.Add(RadListDataItem169)
        Me.ddFacilityProvided3.Items.Add(RadListDataItem170)
        Me.ddFacilityProvided3.Items.Add(RadListDataItem171)
        Me.ddFacilityProvided3.Location = New System.Drawing.Point(232, 54)
        Me.ddFacilityProvided3.Name = "ddFacilityProvided3"
        Me.ddFacilityProvided3.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided3.TabIndex = 19
        Me.ddFacilityProvided3.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided3.Visible = False


        '
        'ddFacilityProvided2
        '
        Me.ddFacilityProvided2.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem172.Text = "Select"
        RadListDataItem172.TextWrap = True
        RadListDataItem173.Text = "Metro"
        RadListDataItem173.TextWrap = True
        RadListDataItem174.Text = "Others"
        RadListDataItem174.TextWrap = True
        Me.ddFacilityProvided2.Items.Add(RadListDataItem172)
        Me.ddFacilityProvided2.Items.Add(RadListDataItem173)
        Me.ddFacilityProvided2.Items.Add(RadListDataItem174)
        Me.ddFacilityProvided2.Location = New System.Drawing.Point(232, 28)
        Me.ddFacilityProvided2.Name = "ddFacilityProvided2"
        Me.ddFacilityProvided2.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided2.TabIndex = 11
        Me.ddFacilityProvided2.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided2.Visible = False


        '
        'ddFacilityProvided1
        '
        Me.ddFacilityProvided1.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem175.Text = "Select"
        RadListDataItem175.TextWrap = True
        RadListDataItem176.Text = "Metro"
        RadListDataItem176.TextWrap = True
        RadListDataItem177.Text = "Others"
        RadListDataItem177.TextWrap = True
        Me.ddFacilityProvided1.Items.Add(RadListDataItem175)
        Me.ddFacilityProvided1.Items.Add(RadListDataItem176)
        Me.ddFacilityProvided1.Items.Add(RadListDataItem177)
        Me.ddFacilityProvided1.Location = New System.Drawing.Point(232, 3)
        Me.ddFacilityProvided1.Name = "ddFacilityProvided1"
        Me.ddFacilityProvided1.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided1.TabIndex = 3
        Me.ddFacilityProvided1.ThemeName = "ValrelixETDS"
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
        Me.CheckBox10.TabIndex = 73
        Me.CheckBox10.UseVisualStyleBackColor = True
        Me.CheckBox10.Visible = False
        '
        'txtNoOfYears13
        '
        Me.txtNoOfYears13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears13.Enabled = False
        Me.txtNoOfYears13.Location = New System.Drawing.Point(509, 325)
        Me.txtNoOfYears13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears13.MaxLength = 15
        Me.txtNoOfYears13.Name = "txtNoOfYears13"
        Me.txtNoOfYears13.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears13.TabIndex = 101
        Me.txtNoOfYears13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears13.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears13.Visible = False
        '
        'txtTP12
        '
        Me.txtTP12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP12.Enabled = False
        Me.txtTP12.Location = New System.Drawing.Point(904, 298)
        Me.txtTP12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP12.MaxLength = 15
        Me.txtTP12.Name = "txtTP12"
        Me.txtTP12.Size = New System.Drawing.Size(107, 20)
        Me.txtTP12.TabIndex = 96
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
        Me.CheckBox24.TabIndex = 184
        Me.CheckBox24.UseVisualStyleBackColor = True
        Me.CheckBox24.Visible = False
        '
        'txtAmoRec12
        '
        Me.txtAmoRec12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec12.Enabled = False
        Me.txtAmoRec12.Location = New System.Drawing.Point(780, 298)
        Me.txtAmoRec12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec12.MaxLength = 15
        Me.txtAmoRec12.Name = "txtAmoRec12"
        Me.txtAmoRec12.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec12.TabIndex = 95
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
        Me.NOP13.TabIndex = 98
        Me.NOP13.ThemeName = "ValrelixETDS"
        Me.NOP13.Visible = False
        '
        'txtNoOfYears12
        '
        Me.txtNoOfYears12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears12.Enabled = False
        Me.txtNoOfYears12.Location = New System.Drawing.Point(509, 298)
        Me.txtNoOfYears12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears12.MaxLength = 15
        Me.txtNoOfYears12.Name = "txtNoOfYears12"
        Me.txtNoOfYears12.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears12.TabIndex = 93
        Me.txtNoOfYears12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears12.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears12.Visible = False
        '
        'txtTP24
        '
        Me.txtTP24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP24.Enabled = False
        Me.txtTP24.Location = New System.Drawing.Point(904, 621)
        Me.txtTP24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP24.MaxLength = 15
        Me.txtTP24.Name = "txtTP24"
        Me.txtTP24.Size = New System.Drawing.Size(107, 20)
        Me.txtTP24.TabIndex = 191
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
        Me.NOP12.TabIndex = 90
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
        Me.NOP16.TabIndex = 122
        Me.NOP16.ThemeName = "ValrelixETDS"
        Me.NOP16.Visible = False
        '
        'txtAmoRec24
        '
        Me.txtAmoRec24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec24.Enabled = False
        Me.txtAmoRec24.Location = New System.Drawing.Point(780, 621)
        Me.txtAmoRec24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec24.MaxLength = 15
        Me.txtAmoRec24.Name = "txtAmoRec24"
        Me.txtAmoRec24.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec24.TabIndex = 190
        Me.txtAmoRec24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec24.ThemeName = "ValrelixETDS"
        Me.txtAmoRec24.Visible = False
        '
        'txtNoOfYears16
        '
        Me.txtNoOfYears16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears16.Enabled = False
        Me.txtNoOfYears16.Location = New System.Drawing.Point(509, 406)
        Me.txtNoOfYears16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears16.MaxLength = 15
        Me.txtNoOfYears16.Name = "txtNoOfYears16"
        Me.txtNoOfYears16.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears16.TabIndex = 125
        Me.txtNoOfYears16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears16.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears16.Visible = False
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
        'txtNoOfYears24
        '
        Me.txtNoOfYears24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears24.Enabled = False
        Me.txtNoOfYears24.Location = New System.Drawing.Point(509, 621)
        Me.txtNoOfYears24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears24.MaxLength = 15
        Me.txtNoOfYears24.Name = "txtNoOfYears24"
        Me.txtNoOfYears24.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears24.TabIndex = 188
        Me.txtNoOfYears24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears24.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears24.Visible = False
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
        Me.NOP14.ThemeName = "ValrelixETDS"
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
        Me.NOP24.TabIndex = 185
        Me.NOP24.ThemeName = "ValrelixETDS"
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
        Me.NOP17.TabIndex = 129
        Me.NOP17.ThemeName = "ValrelixETDS"
        Me.NOP17.Visible = False
        '
        'txtTP11
        '
        Me.txtTP11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP11.Enabled = False
        Me.txtTP11.Location = New System.Drawing.Point(904, 271)
        Me.txtTP11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP11.MaxLength = 15
        Me.txtTP11.Name = "txtTP11"
        Me.txtTP11.Size = New System.Drawing.Size(107, 20)
        Me.txtTP11.TabIndex = 88
        Me.txtTP11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP11.ThemeName = "ValrelixETDS"
        Me.txtTP11.Visible = False
        '
        'txtTP10
        '
        Me.txtTP10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP10.Enabled = False
        Me.txtTP10.Location = New System.Drawing.Point(904, 244)
        Me.txtTP10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP10.MaxLength = 15
        Me.txtTP10.Name = "txtTP10"
        Me.txtTP10.Size = New System.Drawing.Size(107, 20)
        Me.txtTP10.TabIndex = 80
        Me.txtTP10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP10.ThemeName = "ValrelixETDS"
        Me.txtTP10.Visible = False
        '
        'txtNoOfYears14
        '
        Me.txtNoOfYears14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears14.Enabled = False
        Me.txtNoOfYears14.Location = New System.Drawing.Point(509, 352)
        Me.txtNoOfYears14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears14.MaxLength = 15
        Me.txtNoOfYears14.Name = "txtNoOfYears14"
        Me.txtNoOfYears14.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears14.TabIndex = 109
        Me.txtNoOfYears14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears14.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears14.Visible = False
        '
        'txtAmoRec11
        '
        Me.txtAmoRec11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec11.Enabled = False
        Me.txtAmoRec11.Location = New System.Drawing.Point(780, 271)
        Me.txtAmoRec11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec11.MaxLength = 15
        Me.txtAmoRec11.Name = "txtAmoRec11"
        Me.txtAmoRec11.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec11.TabIndex = 87
        Me.txtAmoRec11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec11.ThemeName = "ValrelixETDS"
        Me.txtAmoRec11.Visible = False
        '
        'txtAmoRec10
        '
        Me.txtAmoRec10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec10.Enabled = False
        Me.txtAmoRec10.Location = New System.Drawing.Point(780, 244)
        Me.txtAmoRec10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec10.MaxLength = 15
        Me.txtAmoRec10.Name = "txtAmoRec10"
        Me.txtAmoRec10.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec10.TabIndex = 79
        Me.txtAmoRec10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec10.ThemeName = "ValrelixETDS"
        Me.txtAmoRec10.Visible = False
        '
        'txtNoOfYears17
        '
        Me.txtNoOfYears17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears17.Enabled = False
        Me.txtNoOfYears17.Location = New System.Drawing.Point(509, 433)
        Me.txtNoOfYears17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears17.MaxLength = 15
        Me.txtNoOfYears17.Name = "txtNoOfYears17"
        Me.txtNoOfYears17.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears17.TabIndex = 132
        Me.txtNoOfYears17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears17.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears17.Visible = False
        '
        'txtNoOfYears11
        '
        Me.txtNoOfYears11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears11.Enabled = False
        Me.txtNoOfYears11.Location = New System.Drawing.Point(509, 271)
        Me.txtNoOfYears11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears11.MaxLength = 15
        Me.txtNoOfYears11.Name = "txtNoOfYears11"
        Me.txtNoOfYears11.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears11.TabIndex = 85
        Me.txtNoOfYears11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears11.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears11.Visible = False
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
        Me.NOP11.ThemeName = "ValrelixETDS"
        Me.NOP11.Visible = False
        '
        'txtAmoRec13
        '
        Me.txtAmoRec13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec13.Enabled = False
        Me.txtAmoRec13.Location = New System.Drawing.Point(780, 325)
        Me.txtAmoRec13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec13.MaxLength = 15
        Me.txtAmoRec13.Name = "txtAmoRec13"
        Me.txtAmoRec13.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec13.TabIndex = 103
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
        'txtNoOfYears10
        '
        Me.txtNoOfYears10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears10.Enabled = False
        Me.txtNoOfYears10.Location = New System.Drawing.Point(509, 244)
        Me.txtNoOfYears10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears10.MaxLength = 15
        Me.txtNoOfYears10.Name = "txtNoOfYears10"
        Me.txtNoOfYears10.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears10.TabIndex = 77
        Me.txtNoOfYears10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears10.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears10.Visible = False
        '
        'txtAmoRec16
        '
        Me.txtAmoRec16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec16.Enabled = False
        Me.txtAmoRec16.Location = New System.Drawing.Point(780, 406)
        Me.txtAmoRec16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec16.MaxLength = 15
        Me.txtAmoRec16.Name = "txtAmoRec16"
        Me.txtAmoRec16.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec16.TabIndex = 127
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
        Me.NOP10.TabIndex = 74
        Me.NOP10.ThemeName = "ValrelixETDS"
        Me.NOP10.Visible = False
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Location = New System.Drawing.Point(9, 597)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox23.TabIndex = 176
        Me.CheckBox23.UseVisualStyleBackColor = True
        Me.CheckBox23.Visible = False
        '
        'txtAmoRec14
        '
        Me.txtAmoRec14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec14.Enabled = False
        Me.txtAmoRec14.Location = New System.Drawing.Point(780, 352)
        Me.txtAmoRec14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec14.MaxLength = 15
        Me.txtAmoRec14.Name = "txtAmoRec14"
        Me.txtAmoRec14.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec14.TabIndex = 111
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
        Me.CheckBox22.TabIndex = 168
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
        Me.txtAmoRec17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec17.Enabled = False
        Me.txtAmoRec17.Location = New System.Drawing.Point(780, 433)
        Me.txtAmoRec17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec17.MaxLength = 15
        Me.txtAmoRec17.Name = "txtAmoRec17"
        Me.txtAmoRec17.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec17.TabIndex = 134
        Me.txtAmoRec17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec17.ThemeName = "ValrelixETDS"
        Me.txtAmoRec17.Visible = False
        '
        'txtTP9
        '
        Me.txtTP9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP9.Enabled = False
        Me.txtTP9.Location = New System.Drawing.Point(904, 217)
        Me.txtTP9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP9.MaxLength = 15
        Me.txtTP9.Name = "txtTP9"
        Me.txtTP9.Size = New System.Drawing.Size(107, 20)
        Me.txtTP9.TabIndex = 72
        Me.txtTP9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP9.ThemeName = "ValrelixETDS"
        Me.txtTP9.Visible = False
        '
        'txtTP23
        '
        Me.txtTP23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP23.Enabled = False
        Me.txtTP23.Location = New System.Drawing.Point(904, 594)
        Me.txtTP23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP23.MaxLength = 15
        Me.txtTP23.Name = "txtTP23"
        Me.txtTP23.Size = New System.Drawing.Size(107, 20)
        Me.txtTP23.TabIndex = 183
        Me.txtTP23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP23.ThemeName = "ValrelixETDS"
        Me.txtTP23.Visible = False
        '
        'txtAmoRec9
        '
        Me.txtAmoRec9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec9.Enabled = False
        Me.txtAmoRec9.Location = New System.Drawing.Point(780, 217)
        Me.txtAmoRec9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec9.MaxLength = 15
        Me.txtAmoRec9.Name = "txtAmoRec9"
        Me.txtAmoRec9.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec9.TabIndex = 71
        Me.txtAmoRec9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec9.ThemeName = "ValrelixETDS"
        Me.txtAmoRec9.Visible = False
        '
        'txtTP13
        '
        Me.txtTP13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP13.Enabled = False
        Me.txtTP13.Location = New System.Drawing.Point(904, 325)
        Me.txtTP13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP13.MaxLength = 15
        Me.txtTP13.Name = "txtTP13"
        Me.txtTP13.Size = New System.Drawing.Size(107, 20)
        Me.txtTP13.TabIndex = 104
        Me.txtTP13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP13.ThemeName = "ValrelixETDS"
        Me.txtTP13.Visible = False
        '
        'txtNoOfYears9
        '
        Me.txtNoOfYears9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears9.Enabled = False
        Me.txtNoOfYears9.Location = New System.Drawing.Point(509, 217)
        Me.txtNoOfYears9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears9.MaxLength = 15
        Me.txtNoOfYears9.Name = "txtNoOfYears9"
        Me.txtNoOfYears9.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears9.TabIndex = 69
        Me.txtNoOfYears9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears9.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears9.Visible = False
        '
        'txtTP22
        '
        Me.txtTP22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP22.Enabled = False
        Me.txtTP22.Location = New System.Drawing.Point(904, 568)
        Me.txtTP22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP22.MaxLength = 15
        Me.txtTP22.Name = "txtTP22"
        Me.txtTP22.Size = New System.Drawing.Size(107, 20)
        Me.txtTP22.TabIndex = 175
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
        Me.NOP9.TabIndex = 66
        Me.NOP9.ThemeName = "ValrelixETDS"
        Me.NOP9.Visible = False
        '
        'txtTP16
        '
        Me.txtTP16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP16.Enabled = False
        Me.txtTP16.Location = New System.Drawing.Point(904, 406)
        Me.txtTP16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP16.MaxLength = 15
        Me.txtTP16.Name = "txtTP16"
        Me.txtTP16.Size = New System.Drawing.Size(107, 20)
        Me.txtTP16.TabIndex = 128
        Me.txtTP16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP16.ThemeName = "ValrelixETDS"
        Me.txtTP16.Visible = False
        '
        'txtAmoRec23
        '
        Me.txtAmoRec23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec23.Enabled = False
        Me.txtAmoRec23.Location = New System.Drawing.Point(780, 594)
        Me.txtAmoRec23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec23.MaxLength = 15
        Me.txtAmoRec23.Name = "txtAmoRec23"
        Me.txtAmoRec23.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec23.TabIndex = 182
        Me.txtAmoRec23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec23.ThemeName = "ValrelixETDS"
        Me.txtAmoRec23.Visible = False
        '
        'txtTP14
        '
        Me.txtTP14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP14.Enabled = False
        Me.txtTP14.Location = New System.Drawing.Point(904, 352)
        Me.txtTP14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP14.MaxLength = 15
        Me.txtTP14.Name = "txtTP14"
        Me.txtTP14.Size = New System.Drawing.Size(107, 20)
        Me.txtTP14.TabIndex = 112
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
        Me.txtAmoRec22.Location = New System.Drawing.Point(780, 568)
        Me.txtAmoRec22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec22.MaxLength = 15
        Me.txtAmoRec22.Name = "txtAmoRec22"
        Me.txtAmoRec22.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec22.TabIndex = 174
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
        Me.txtTP17.Location = New System.Drawing.Point(904, 433)
        Me.txtTP17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP17.MaxLength = 15
        Me.txtTP17.Name = "txtTP17"
        Me.txtTP17.Size = New System.Drawing.Size(107, 20)
        Me.txtTP17.TabIndex = 135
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
        Me.CheckBox8.TabIndex = 57
        Me.CheckBox8.UseVisualStyleBackColor = True
        Me.CheckBox8.Visible = False
        '
        'txtNoOfYears23
        '
        Me.txtNoOfYears23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtNoOfYears23.Enabled = False
        Me.txtNoOfYears23.Location = New System.Drawing.Point(509, 594)
        Me.txtNoOfYears23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNoOfYears23.MaxLength = 15
        Me.txtNoOfYears23.Name = "txtNoOfYears23"
        Me.txtNoOfYears23.Size = New System.Drawing.Size(107, 20)
        Me.txtNoOfYears23.TabIndex = 180
        Me.txtNoOfYears23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNoOfYears23.ThemeName = "ValrelixETDS"
        Me.txtNoOfYears23.Visible = False
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(9, 220)
        Me.CheckBox9.Name = "CheckBox9"

    End Sub
End Class
