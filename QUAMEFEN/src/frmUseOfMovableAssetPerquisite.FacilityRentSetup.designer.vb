Partial Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim RadListDataItem143 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem144 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem145 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem146 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem147 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem148 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem149 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem150 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem151 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem152 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem153 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem154 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem155 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem156 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem157 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem158 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem159 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem160 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem161 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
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
        Dim RadListDataItem178 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem179 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem180 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem181 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem182 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem183 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem184 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem185 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem186 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem187 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem188 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem189 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem190 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem191 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem192 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem193 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem194 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem195 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem196 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem197 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem198 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem199 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem200 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem201 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem202 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem203 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem204 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem205 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem206 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem207 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem208 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem209 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem210 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem211 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem212 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem213 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem214 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        '
        'txtRentPaid14
        '
        Me.txtRentPaid14.Name = "txtRentPaid14"
        Me.txtRentPaid14.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid14.TabIndex = 109
        Me.txtRentPaid14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid14.ThemeName = "ValrelixETDS"
        Me.txtRentPaid14.Visible = False
        '
        'txtRentPaid13
        '
        Me.txtRentPaid13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid13.Enabled = False
        Me.txtRentPaid13.Location = New System.Drawing.Point(501, 325)
        Me.txtRentPaid13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid13.MaxLength = 15
        Me.txtRentPaid13.Name = "txtRentPaid13"
        Me.txtRentPaid13.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid13.TabIndex = 101
        Me.txtRentPaid13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid13.ThemeName = "ValrelixETDS"
        Me.txtRentPaid13.Visible = False
        '
        'txtRentPaid12
        '
        Me.txtRentPaid12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid12.Enabled = False
        Me.txtRentPaid12.Location = New System.Drawing.Point(501, 298)
        Me.txtRentPaid12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid12.MaxLength = 15
        Me.txtRentPaid12.Name = "txtRentPaid12"
        Me.txtRentPaid12.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid12.TabIndex = 93
        Me.txtRentPaid12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid12.ThemeName = "ValrelixETDS"
        Me.txtRentPaid12.Visible = False
        '
        'txtRentPaid11
        '
        Me.txtRentPaid11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid11.Enabled = False
        Me.txtRentPaid11.Location = New System.Drawing.Point(501, 271)
        Me.txtRentPaid11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid11.MaxLength = 15
        Me.txtRentPaid11.Name = "txtRentPaid11"
        Me.txtRentPaid11.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid11.TabIndex = 85
        Me.txtRentPaid11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid11.ThemeName = "ValrelixETDS"
        Me.txtRentPaid11.Visible = False
        '
        'txtRentPaid10
        '
        Me.txtRentPaid10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid10.Enabled = False
        Me.txtRentPaid10.Location = New System.Drawing.Point(501, 244)
        Me.txtRentPaid10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid10.MaxLength = 15
        Me.txtRentPaid10.Name = "txtRentPaid10"
        Me.txtRentPaid10.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid10.TabIndex = 77
        Me.txtRentPaid10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid10.ThemeName = "ValrelixETDS"
        Me.txtRentPaid10.Visible = False
        '
        'txtRentPaid9
        '
        Me.txtRentPaid9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid9.Enabled = False
        Me.txtRentPaid9.Location = New System.Drawing.Point(501, 217)
        Me.txtRentPaid9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid9.MaxLength = 15
        Me.txtRentPaid9.Name = "txtRentPaid9"
        Me.txtRentPaid9.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid9.TabIndex = 69
        Me.txtRentPaid9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid9.ThemeName = "ValrelixETDS"
        Me.txtRentPaid9.Visible = False
        '
        'txtRentPaid8
        '
        Me.txtRentPaid8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid8.Enabled = False
        Me.txtRentPaid8.Location = New System.Drawing.Point(501, 190)
        Me.txtRentPaid8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid8.MaxLength = 15
        Me.txtRentPaid8.Name = "txtRentPaid8"
        Me.txtRentPaid8.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid8.TabIndex = 61
        Me.txtRentPaid8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid8.ThemeName = "ValrelixETDS"
        Me.txtRentPaid8.Visible = False
        '
        'txtRentPaid7
        '
        Me.txtRentPaid7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid7.Enabled = False
        Me.txtRentPaid7.Location = New System.Drawing.Point(501, 163)
        Me.txtRentPaid7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid7.MaxLength = 15
        Me.txtRentPaid7.Name = "txtRentPaid7"
        Me.txtRentPaid7.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid7.TabIndex = 53
        Me.txtRentPaid7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid7.ThemeName = "ValrelixETDS"
        Me.txtRentPaid7.Visible = False
        '
        'txtRentPaid6
        '
        Me.txtRentPaid6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid6.Enabled = False
        Me.txtRentPaid6.Location = New System.Drawing.Point(501, 136)
        Me.txtRentPaid6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid6.MaxLength = 15
        Me.txtRentPaid6.Name = "txtRentPaid6"
        Me.txtRentPaid6.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid6.TabIndex = 45
        Me.txtRentPaid6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid6.ThemeName = "ValrelixETDS"
        Me.txtRentPaid6.Visible = False
        '
        'txtRentPaid5
        '
        Me.txtRentPaid5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid5.Enabled = False
        Me.txtRentPaid5.Location = New System.Drawing.Point(501, 108)
        Me.txtRentPaid5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid5.MaxLength = 15
        Me.txtRentPaid5.Name = "txtRentPaid5"
        Me.txtRentPaid5.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid5.TabIndex = 37
        Me.txtRentPaid5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid5.ThemeName = "ValrelixETDS"
        Me.txtRentPaid5.Visible = False
        '
        'txtRentPaid4
        '
        Me.txtRentPaid4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid4.Enabled = False
        Me.txtRentPaid4.Location = New System.Drawing.Point(501, 80)
        Me.txtRentPaid4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid4.MaxLength = 15
        Me.txtRentPaid4.Name = "txtRentPaid4"
        Me.txtRentPaid4.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid4.TabIndex = 29
        Me.txtRentPaid4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid4.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid3
        '
        Me.txtRentPaid3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid3.Enabled = False
        Me.txtRentPaid3.Location = New System.Drawing.Point(501, 54)
        Me.txtRentPaid3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid3.MaxLength = 15
        Me.txtRentPaid3.Name = "txtRentPaid3"
        Me.txtRentPaid3.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid3.TabIndex = 21
        Me.txtRentPaid3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid3.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid2
        '
        Me.txtRentPaid2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid2.Enabled = False
        Me.txtRentPaid2.Location = New System.Drawing.Point(501, 28)
        Me.txtRentPaid2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid2.MaxLength = 15
        Me.txtRentPaid2.Name = "txtRentPaid2"
        Me.txtRentPaid2.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid2.TabIndex = 13
        Me.txtRentPaid2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid2.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid1
        '
        Me.txtRentPaid1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid1.Enabled = False
        Me.txtRentPaid1.Location = New System.Drawing.Point(501, 3)
        Me.txtRentPaid1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid1.MaxLength = 15
        Me.txtRentPaid1.Name = "txtRentPaid1"
        Me.txtRentPaid1.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid1.TabIndex = 5
        Me.txtRentPaid1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid1.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided24
        '
        Me.ddFacilityProvided24.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem143.Text = "Select"
        RadListDataItem143.TextWrap = True
        RadListDataItem144.Text = "Metro"
        RadListDataItem144.TextWrap = True
        RadListDataItem145.Text = "Others"
        RadListDataItem145.TextWrap = True
        Me.ddFacilityProvided24.Items.Add(RadListDataItem143)
        Me.ddFacilityProvided24.Items.Add(RadListDataItem144)
        Me.ddFacilityProvided24.Items.Add(RadListDataItem145)
        Me.ddFacilityProvided24.Location = New System.Drawing.Point(232, 621)
        Me.ddFacilityProvided24.Name = "ddFacilityProvided24"
        Me.ddFacilityProvided24.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided24.TabIndex = 187
        Me.ddFacilityProvided24.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided24.Visible = False
        '
        'ddFacilityProvided23
        '
        Me.ddFacilityProvided23.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem146.Text = "Select"
        RadListDataItem146.TextWrap = True
        RadListDataItem147.Text = "Metro"
        RadListDataItem147.TextWrap = True
        RadListDataItem148.Text = "Others"
        RadListDataItem148.TextWrap = True
        Me.ddFacilityProvided23.Items.Add(RadListDataItem146)
        Me.ddFacilityProvided23.Items.Add(RadListDataItem147)
        Me.ddFacilityProvided23.Items.Add(RadListDataItem148)
        Me.ddFacilityProvided23.Location = New System.Drawing.Point(232, 594)
        Me.ddFacilityProvided23.Name = "ddFacilityProvided23"
        Me.ddFacilityProvided23.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided23.TabIndex = 179
        Me.ddFacilityProvided23.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided23.Visible = False
        '
        'ddFacilityProvided22
        '
        Me.ddFacilityProvided22.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem149.Text = "Select"
        RadListDataItem149.TextWrap = True
        RadListDataItem150.Text = "Metro"
        RadListDataItem150.TextWrap = True
        RadListDataItem151.Text = "Others"
        RadListDataItem151.TextWrap = True
        Me.ddFacilityProvided22.Items.Add(RadListDataItem149)
        Me.ddFacilityProvided22.Items.Add(RadListDataItem150)
        Me.ddFacilityProvided22.Items.Add(RadListDataItem151)
        Me.ddFacilityProvided22.Location = New System.Drawing.Point(232, 568)
        Me.ddFacilityProvided22.Name = "ddFacilityProvided22"
        Me.ddFacilityProvided22.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided22.TabIndex = 171
        Me.ddFacilityProvided22.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided22.Visible = False
        '
        'ddFacilityProvided21
        '
        Me.ddFacilityProvided21.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem152.Text = "Select"
        RadListDataItem152.TextWrap = True
        RadListDataItem153.Text = "Metro"
        RadListDataItem153.TextWrap = True
        RadListDataItem154.Text = "Others"
        RadListDataItem154.TextWrap = True
        Me.ddFacilityProvided21.Items.Add(RadListDataItem152)
        Me.ddFacilityProvided21.Items.Add(RadListDataItem153)
        Me.ddFacilityProvided21.Items.Add(RadListDataItem154)
        Me.ddFacilityProvided21.Location = New System.Drawing.Point(232, 541)
        Me.ddFacilityProvided21.Name = "ddFacilityProvided21"
        Me.ddFacilityProvided21.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided21.TabIndex = 163
        Me.ddFacilityProvided21.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided21.Visible = False
        '
        'ddFacilityProvided20
        '
        Me.ddFacilityProvided20.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem155.Text = "Select"
        RadListDataItem155.TextWrap = True
        RadListDataItem156.Text = "Metro"
        RadListDataItem156.TextWrap = True
        RadListDataItem157.Text = "Others"
        RadListDataItem157.TextWrap = True
        Me.ddFacilityProvided20.Items.Add(RadListDataItem155)
        Me.ddFacilityProvided20.Items.Add(RadListDataItem156)
        Me.ddFacilityProvided20.Items.Add(RadListDataItem157)
        Me.ddFacilityProvided20.Location = New System.Drawing.Point(232, 514)
        Me.ddFacilityProvided20.Name = "ddFacilityProvided20"
        Me.ddFacilityProvided20.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided20.TabIndex = 155
        Me.ddFacilityProvided20.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided20.Visible = False
        '
        'ddFacilityProvided19
        '
        Me.ddFacilityProvided19.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem158.Text = "Select"
        RadListDataItem158.TextWrap = True
        RadListDataItem159.Text = "Metro"
        RadListDataItem159.TextWrap = True
        RadListDataItem160.Text = "Others"
        RadListDataItem160.TextWrap = True
        Me.ddFacilityProvided19.Items.Add(RadListDataItem158)
        Me.ddFacilityProvided19.Items.Add(RadListDataItem159)
        Me.ddFacilityProvided19.Items.Add(RadListDataItem160)
        Me.ddFacilityProvided19.Location = New System.Drawing.Point(232, 487)
        Me.ddFacilityProvided19.Name = "ddFacilityProvided19"
        Me.ddFacilityProvided19.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided19.TabIndex = 147
        Me.ddFacilityProvided19.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided19.Visible = False
        '
        'ddFacilityProvided18
        '
        Me.ddFacilityProvided18.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem161.Text = "Select"
        RadListDataItem161.TextWrap = True
        RadListDataItem162.Text = "Metro"
        RadListDataItem162.TextWrap = True
        RadListDataItem163.Text = "Others"
        RadListDataItem163.TextWrap = True
        Me.ddFacilityProvided18.Items.Add(RadListDataItem161)
        Me.ddFacilityProvided18.Items.Add(RadListDataItem162)
        Me.ddFacilityProvided18.Items.Add(RadListDataItem163)
        Me.ddFacilityProvided18.Location = New System.Drawing.Point(232, 460)
        Me.ddFacilityProvided18.Name = "ddFacilityProvided18"
        Me.ddFacilityProvided18.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided18.TabIndex = 139
        Me.ddFacilityProvided18.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided18.Visible = False
        '
        'ddFacilityProvided17
        '
        Me.ddFacilityProvided17.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem164.Text = "Select"
        RadListDataItem164.TextWrap = True
        RadListDataItem165.Text = "Metro"
        RadListDataItem165.TextWrap = True
        RadListDataItem166.Text = "Others"
        RadListDataItem166.TextWrap = True
        Me.ddFacilityProvided17.Items.Add(RadListDataItem164)
        Me.ddFacilityProvided17.Items.Add(RadListDataItem165)
        Me.ddFacilityProvided17.Items.Add(RadListDataItem166)
        Me.ddFacilityProvided17.Location = New System.Drawing.Point(232, 433)
        Me.ddFacilityProvided17.Name = "ddFacilityProvided17"
        Me.ddFacilityProvided17.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided17.TabIndex = 131
        Me.ddFacilityProvided17.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided17.Visible = False
        '
        'ddFacilityProvided16
        '
        Me.ddFacilityProvided16.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem167.Text = "Select"
        RadListDataItem167.TextWrap = True
        RadListDataItem168.Text = "Metro"
        RadListDataItem168.TextWrap = True
        RadListDataItem169.Text = "Others"
        RadListDataItem169.TextWrap = True
        Me.ddFacilityProvided16.Items.Add(RadListDataItem167)
        Me.ddFacilityProvided16.Items.Add(RadListDataItem168)
        Me.ddFacilityProvided16.Items.Add(RadListDataItem169)
        Me.ddFacilityProvided16.Location = New System.Drawing.Point(232, 406)
        Me.ddFacilityProvided16.Name = "ddFacilityProvided16"
        Me.ddFacilityProvided16.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided16.TabIndex = 123
        Me.ddFacilityProvided16.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided16.Visible = False
        '
        'ddFacilityProvided15
        '
        Me.ddFacilityProvided15.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem170.Text = "Select"
        RadListDataItem170.TextWrap = True
        RadListDataItem171.Text = "Metro"
        RadListDataItem171.TextWrap = True
        RadListDataItem172.Text = "Others"
        RadListDataItem172.TextWrap = True
        Me.ddFacilityProvided15.Items.Add(RadListDataItem170)
        Me.ddFacilityProvided15.Items.Add(RadListDataItem171)
        Me.ddFacilityProvided15.Items.Add(RadListDataItem172)
        Me.ddFacilityProvided15.Location = New System.Drawing.Point(232, 379)
        Me.ddFacilityProvided15.Name = "ddFacilityProvided15"
        Me.ddFacilityProvided15.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided15.TabIndex = 115
        Me.ddFacilityProvided15.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided15.Visible = False
        '
        'ddFacilityProvided14
        '
        Me.ddFacilityProvided14.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem173.Text = "Select"
        RadListDataItem173.TextWrap = True
        RadListDataItem174.Text = "Metro"
        RadListDataItem174.TextWrap = True
        RadListDataItem175.Text = "Others"
        RadListDataItem175.TextWrap = True
        Me.ddFacilityProvided14.Items.Add(RadListDataItem173)
        Me.ddFacilityProvided14.Items.Add(RadListDataItem174)
        Me.ddFacilityProvided14.Items.Add(RadListDataItem175)
        Me.ddFacilityProvided14.Location = New System.Drawing.Point(232, 352)
        Me.ddFacilityProvided14.Name = "ddFacilityProvided14"
        Me.ddFacilityProvided14.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided14.TabIndex = 107
        Me.ddFacilityProvided14.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided14.Visible = False
        '
        'ddFacilityProvided13
        '
        Me.ddFacilityProvided13.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem176.Text = "Select"
        RadListDataItem176.TextWrap = True
        RadListDataItem177.Text = "Metro"
        RadListDataItem177.TextWrap = True
        RadListDataItem178.Text = "Others"
        RadListDataItem178.TextWrap = True
        Me.ddFacilityProvided13.Items.Add(RadListDataItem176)
        Me.ddFacilityProvided13.Items.Add(RadListDataItem177)
        Me.ddFacilityProvided13.Items.Add(RadListDataItem178)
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
        RadListDataItem179.Text = "Select"
        RadListDataItem179.TextWrap = True
        RadListDataItem180.Text = "Metro"
        RadListDataItem180.TextWrap = True
        RadListDataItem181.Text = "Others"
        RadListDataItem181.TextWrap = True
        Me.ddFacilityProvided12.Items.Add(RadListDataItem179)
        Me.ddFacilityProvided12.Items.Add(RadListDataItem180)
        Me.ddFacilityProvided12.Items.Add(RadListDataItem181)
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
        RadListDataItem182.Text = "Select"
        RadListDataItem182.TextWrap = True
        RadListDataItem183.Text = "Metro"
        RadListDataItem183.TextWrap = True
        RadListDataItem184.Text = "Others"
        RadListDataItem184.TextWrap = True
        Me.ddFacilityProvided11.Items.Add(RadListDataItem182)
        Me.ddFacilityProvided11.Items.Add(RadListDataItem183)
        Me.ddFacilityProvided11.Items.Add(RadListDataItem184)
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
        RadListDataItem185.Text = "Select"
        RadListDataItem185.TextWrap = True
        RadListDataItem186.Text = "Metro"
        RadListDataItem186.TextWrap = True
        RadListDataItem187.Text = "Others"
        RadListDataItem187.TextWrap = True
        Me.ddFacilityProvided10.Items.Add(RadListDataItem185)
        Me.ddFacilityProvided10.Items.Add(RadListDataItem186)
        Me.ddFacilityProvided10.Items.Add(RadListDataItem187)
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
        RadListDataItem188.Text = "Select"
        RadListDataItem188.TextWrap = True
        RadListDataItem189.Text = "Metro"
        RadListDataItem189.TextWrap = True
        RadListDataItem190.Text = "Others"
        RadListDataItem190.TextWrap = True
        Me.ddFacilityProvided9.Items.Add(RadListDataItem188)
        Me.ddFacilityProvided9.Items.Add(RadListDataItem189)
        Me.ddFacilityProvided9.Items.Add(RadListDataItem190)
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
        RadListDataItem191.Text = "Select"
        RadListDataItem191.TextWrap = True
        RadListDataItem192.Text = "Metro"
        RadListDataItem192.TextWrap = True
        RadListDataItem193.Text = "Others"
        RadListDataItem193.TextWrap = True
        Me.ddFacilityProvided8.Items.Add(RadListDataItem191)
        Me.ddFacilityProvided8.Items.Add(RadListDataItem192)
        Me.ddFacilityProvided8.Items.Add(RadListDataItem193)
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
        RadListDataItem194.Text = "Select"
        RadListDataItem194.TextWrap = True
        RadListDataItem195.Text = "Metro"
        RadListDataItem195.TextWrap = True
        RadListDataItem196.Text = "Others"
        RadListDataItem196.TextWrap = True
        Me.ddFacilityProvided7.Items.Add(RadListDataItem194)
        Me.ddFacilityProvided7.Items.Add(RadListDataItem195)
        Me.ddFacilityProvided7.Items.Add(RadListDataItem196)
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
        RadListDataItem197.Text = "Select"
        RadListDataItem197.TextWrap = True
        RadListDataItem198.Text = "Metro"
        RadListDataItem198.TextWrap = True
        RadListDataItem199.Text = "Others"
        RadListDataItem199.TextWrap = True
        Me.ddFacilityProvided6.Items.Add(RadListDataItem197)
        Me.ddFacilityProvided6.Items.Add(RadListDataItem198)
        Me.ddFacilityProvided6.Items.Add(RadListDataItem199)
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
        RadListDataItem200.Text = "Select"
        RadListDataItem200.TextWrap = True
        RadListDataItem201.Text = "Metro"
        RadListDataItem201.TextWrap = True
        RadListDataItem202.Text = "Others"
        RadListDataItem202.TextWrap = True
        Me.ddFacilityProvided5.Items.Add(RadListDataItem200)
        Me.ddFacilityProvided5.Items.Add(RadListDataItem201)
        Me.ddFacilityProvided5.Items.Add(RadListDataItem202)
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
        RadListDataItem203.Text = "Select"
        RadListDataItem203.TextWrap = True
        RadListDataItem204.Text = "Metro"
        RadListDataItem204.TextWrap = True
        RadListDataItem205.Text = "Others"
        RadListDataItem205.TextWrap = True
        Me.ddFacilityProvided4.Items.Add(RadListDataItem203)
        Me.ddFacilityProvided4.Items.Add(RadListDataItem204)
        Me.ddFacilityProvided4.Items.Add(RadListDataItem205)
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
        RadListDataItem206.Text = "Select"
        RadListDataItem206.TextWrap = True
        RadListDataItem207.Text = "Metro"
        RadListDataItem207.TextWrap = True
        RadListDataItem208.Text = "Others"
        RadListDataItem208.TextWrap = True
        Me.ddFacilityProvided3.Items.Add(RadListDataItem206)
        Me.ddFacilityProvided3.Items.Add(RadListDataItem207)
        Me.ddFacilityProvided3.Items.Add(RadListDataItem208)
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
        RadListDataItem209.Text = "Select"
        RadListDataItem209.TextWrap = True
        RadListDataItem210.Text = "Metro"
        RadListDataItem210.TextWrap = True
        RadListDataItem211.Text = "Others"
        RadListDataItem211.TextWrap = True
        Me.ddFacilityProvided2.Items.Add(RadListDataItem209)
        Me.ddFacilityProvided2.Items.Add(RadListDataItem210)
        Me.ddFacilityProvided2.Items.Add(RadListDataItem211)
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
        RadListDataItem212.Text = "Select"
        RadListDataItem212.TextWrap = True
        RadListDataItem213.Text = "Metro"
        RadListDataItem213.TextWrap = True
        RadListDataItem214.Text = "Others"
        RadListDataItem214.TextWrap = True
        Me.ddFacilityProvided1.Items.Add(RadListDataItem212)
        Me.ddFacilityProvided1.Items.Add(RadListDataItem213)
        Me.ddFacilityProvided1.Items.Add(RadListDataItem214)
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
        Me.MI24.Location = New System.Drawing.Point(873, 623)
        Me.MI24.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI24.Name = "MI24"
        Me.MI24.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI24.Size = New System.Drawing.Size(93, 21)
        Me.MI24.TabIndex = 192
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
        Me.MI12.Location = New System.Drawing.Point(873, 301)
        Me.MI12.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI12.Name = "MI12"
        Me.MI12.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI12.Size = New System.Drawing.Size(93, 21)
        Me.MI12.TabIndex = 96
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
        Me.CheckBox10.TabIndex = 73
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
        Me.txtSalary13.TabIndex = 100
        Me.txtSalary13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary13.ThemeName = "ValrelixETDS"
        Me.txtSalary13.Visible = False
        '
        'txtTP12
        '
        Me.txtTP12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP12.Enabled = False
        Me.txtTP12.Location = New System.Drawing.Point(757, 298)
        Me.txtTP12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP12.MaxLength = 15
        Me.txtTP12.Name = "txtTP12"
        Me.txtTP12.Size = New System.Drawing.Size(107, 20)
        Me.txtTP12.TabIndex = 95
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
        Me.CheckBox24.TabIndex = 185
        Me.CheckBox24.UseVisualStyleBackColor = True
        Me.CheckBox24.Visible = False
        '
        'txtAmoRec12
        '
        Me.txtAmoRec12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec12.Enabled = False
        Me.txtAmoRec12.Location = New System.Drawing.Point(633, 298)
        Me.txtAmoRec12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec12.MaxLength = 15
        Me.txtAmoRec12.Name = "txtAmoRec12"
        Me.txtAmoRec12.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec12.TabIndex = 94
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
        'txtSalary12
        '
        Me.txtSalary12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalary12.Enabled = False
        Me.txtSalary12.Location = New System.Drawing.Point(368, 298)
        Me.txtSalary12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary12.MaxLength = 15
        Me.txtSalary12.Name = "txtSalary12"
        Me.txtSalary12.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary12.TabIndex = 92
        Me.txtSalary12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary12.ThemeName = "ValrelixETDS"
        Me.txtSalary12.Visible = False
        '
        'txtTP24
        '
        Me.txtTP24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP24.Enabled = False
        Me.txtTP24.Location = New System.Drawing.Point(757, 621)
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
        'MI11
        '
        Me.MI11.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI11.ForeColor = System.Drawing.Color.Black
        Me.MI11.Location = New System.Drawing.Point(873, 274)
        Me.MI11.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI11.Name = "MI11"
        Me.MI11.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI11.Size = New System.Drawing.Size(93, 21)
        Me.MI11.TabIndex = 88
        Me.MI11.Text = "Monthly Input"
        Me.MI11.ThemeName = "ValrelixETDS"
        Me.MI11.Visible = False
        '
        'txtAmoRec24
        '
        Me.txtAmoRec24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRec24.Enabled = False
        Me.txtAmoRec24.Location = New System.Drawing.Point(633, 621)
        Me.txtAmoRec24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec24.MaxLength = 15
        Me.txtAmoRec24.Name = "txtAmoRec24"
        Me.txtAmoRec24.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec24.TabIndex = 190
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
        Me.MI10.Location = New System.Drawing.Point(873, 246)
        Me.MI10.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI10.Name = "MI10"
        Me.MI10.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI10.Size = New System.Drawing.Size(93, 21)
        Me.MI10.TabIndex = 80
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
        Me.txtSalary16.TabIndex = 124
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
    End Sub

End Class
