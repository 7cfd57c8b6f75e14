Partial Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem3 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem4 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem5 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem6 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem7 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem8 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem9 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem10 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem11 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem12 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem13 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem14 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem15 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem16 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem17 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem18 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem19 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem20 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem21 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem22 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem23 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem24 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem25 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem26 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem27 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem28 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem29 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem30 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem31 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem32 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem33 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem34 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem35 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem36 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        '
        'txtAssetCostEmployer11
        '
        Me.txtAssetCostEmployer11.Enabled = False
        Me.txtAssetCostEmployer11.Location = New System.Drawing.Point(375, 271)
        Me.txtAssetCostEmployer11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer11.MaxLength = 15
        Me.txtAssetCostEmployer11.Name = "txtAssetCostEmployer11"
        Me.txtAssetCostEmployer11.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer11.TabIndex = 84
        Me.txtAssetCostEmployer11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer11.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer11.Visible = False
        '
        'txtAssetCostEmployer10
        '
        Me.txtAssetCostEmployer10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer10.Enabled = False
        Me.txtAssetCostEmployer10.Location = New System.Drawing.Point(375, 244)
        Me.txtAssetCostEmployer10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer10.MaxLength = 15
        Me.txtAssetCostEmployer10.Name = "txtAssetCostEmployer10"
        Me.txtAssetCostEmployer10.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer10.TabIndex = 76
        Me.txtAssetCostEmployer10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer10.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer10.Visible = False
        '
        'txtAssetCostEmployer9
        '
        Me.txtAssetCostEmployer9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer9.Enabled = False
        Me.txtAssetCostEmployer9.Location = New System.Drawing.Point(375, 217)
        Me.txtAssetCostEmployer9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer9.MaxLength = 15
        Me.txtAssetCostEmployer9.Name = "txtAssetCostEmployer9"
        Me.txtAssetCostEmployer9.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer9.TabIndex = 68
        Me.txtAssetCostEmployer9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer9.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer9.Visible = False
        '
        'txtAssetCostEmployer23
        '
        Me.txtAssetCostEmployer23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer23.Enabled = False
        Me.txtAssetCostEmployer23.Location = New System.Drawing.Point(375, 594)
        Me.txtAssetCostEmployer23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer23.MaxLength = 15
        Me.txtAssetCostEmployer23.Name = "txtAssetCostEmployer23"
        Me.txtAssetCostEmployer23.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer23.TabIndex = 179
        Me.txtAssetCostEmployer23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer23.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer23.Visible = False
        '
        'txtAssetCostEmployer22
        '
        Me.txtAssetCostEmployer22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer22.Enabled = False
        Me.txtAssetCostEmployer22.Location = New System.Drawing.Point(375, 568)
        Me.txtAssetCostEmployer22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer22.MaxLength = 15
        Me.txtAssetCostEmployer22.Name = "txtAssetCostEmployer22"
        Me.txtAssetCostEmployer22.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer22.TabIndex = 171
        Me.txtAssetCostEmployer22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer22.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer22.Visible = False
        '
        'txtAssetCostEmployer8
        '
        Me.txtAssetCostEmployer8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer8.Enabled = False
        Me.txtAssetCostEmployer8.Location = New System.Drawing.Point(375, 190)
        Me.txtAssetCostEmployer8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer8.MaxLength = 15
        Me.txtAssetCostEmployer8.Name = "txtAssetCostEmployer8"
        Me.txtAssetCostEmployer8.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer8.TabIndex = 60
        Me.txtAssetCostEmployer8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer8.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer8.Visible = False
        '
        'txtAssetCostEmployer7
        '
        Me.txtAssetCostEmployer7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer7.Enabled = False
        Me.txtAssetCostEmployer7.Location = New System.Drawing.Point(375, 163)
        Me.txtAssetCostEmployer7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer7.MaxLength = 15
        Me.txtAssetCostEmployer7.Name = "txtAssetCostEmployer7"
        Me.txtAssetCostEmployer7.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer7.TabIndex = 52
        Me.txtAssetCostEmployer7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer7.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer7.Visible = False
        '
        'txtAssetCostEmployer21
        '
        Me.txtAssetCostEmployer21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer21.Enabled = False
        Me.txtAssetCostEmployer21.Location = New System.Drawing.Point(375, 541)
        Me.txtAssetCostEmployer21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer21.MaxLength = 15
        Me.txtAssetCostEmployer21.Name = "txtAssetCostEmployer21"
        Me.txtAssetCostEmployer21.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer21.TabIndex = 163
        Me.txtAssetCostEmployer21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer21.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer21.Visible = False
        '
        'txtAssetCostEmployer6
        '
        Me.txtAssetCostEmployer6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer6.Enabled = False
        Me.txtAssetCostEmployer6.Location = New System.Drawing.Point(375, 136)
        Me.txtAssetCostEmployer6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer6.MaxLength = 15
        Me.txtAssetCostEmployer6.Name = "txtAssetCostEmployer6"
        Me.txtAssetCostEmployer6.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer6.TabIndex = 44
        Me.txtAssetCostEmployer6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer6.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer6.Visible = False
        '
        'txtAssetCostEmployer3
        '
        Me.txtAssetCostEmployer3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer3.Enabled = False
        Me.txtAssetCostEmployer3.Location = New System.Drawing.Point(375, 54)
        Me.txtAssetCostEmployer3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer3.MaxLength = 15
        Me.txtAssetCostEmployer3.Name = "txtAssetCostEmployer3"
        Me.txtAssetCostEmployer3.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer3.TabIndex = 20
        Me.txtAssetCostEmployer3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer3.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer3.Visible = False
        '
        'txtAssetCostEmployer15
        '
        Me.txtAssetCostEmployer15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer15.Enabled = False
        Me.txtAssetCostEmployer15.Location = New System.Drawing.Point(375, 379)
        Me.txtAssetCostEmployer15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer15.MaxLength = 15
        Me.txtAssetCostEmployer15.Name = "txtAssetCostEmployer15"
        Me.txtAssetCostEmployer15.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer15.TabIndex = 116
        Me.txtAssetCostEmployer15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer15.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer15.Visible = False
        '
        'txtAssetCostEmployer18
        '
        Me.txtAssetCostEmployer18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer18.Enabled = False
        Me.txtAssetCostEmployer18.Location = New System.Drawing.Point(375, 460)
        Me.txtAssetCostEmployer18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer18.MaxLength = 15
        Me.txtAssetCostEmployer18.Name = "txtAssetCostEmployer18"
        Me.txtAssetCostEmployer18.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer18.TabIndex = 139
        Me.txtAssetCostEmployer18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer18.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer18.Visible = False
        '
        'txtAssetCostEmployer20
        '
        Me.txtAssetCostEmployer20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer20.Enabled = False
        Me.txtAssetCostEmployer20.Location = New System.Drawing.Point(375, 514)
        Me.txtAssetCostEmployer20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer20.MaxLength = 15
        Me.txtAssetCostEmployer20.Name = "txtAssetCostEmployer20"
        Me.txtAssetCostEmployer20.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer20.TabIndex = 155
        Me.txtAssetCostEmployer20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer20.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer20.Visible = False
        '
        'txtAssetCostEmployer5
        '
        Me.txtAssetCostEmployer5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer5.Enabled = False
        Me.txtAssetCostEmployer5.Location = New System.Drawing.Point(375, 108)
        Me.txtAssetCostEmployer5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer5.MaxLength = 15
        Me.txtAssetCostEmployer5.Name = "txtAssetCostEmployer5"
        Me.txtAssetCostEmployer5.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer5.TabIndex = 36
        Me.txtAssetCostEmployer5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer5.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer5.Visible = False
        '
        'txtAssetCostEmployer2
        '
        Me.txtAssetCostEmployer2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer2.Enabled = False
        Me.txtAssetCostEmployer2.Location = New System.Drawing.Point(375, 28)
        Me.txtAssetCostEmployer2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer2.MaxLength = 15
        Me.txtAssetCostEmployer2.Name = "txtAssetCostEmployer2"
        Me.txtAssetCostEmployer2.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer2.TabIndex = 12
        Me.txtAssetCostEmployer2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer2.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer2.Visible = False
        '
        'txtAssetCostEmployer19
        '
        Me.txtAssetCostEmployer19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer19.Enabled = False
        Me.txtAssetCostEmployer19.Location = New System.Drawing.Point(375, 487)
        Me.txtAssetCostEmployer19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer19.MaxLength = 15
        Me.txtAssetCostEmployer19.Name = "txtAssetCostEmployer19"
        Me.txtAssetCostEmployer19.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer19.TabIndex = 147
        Me.txtAssetCostEmployer19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer19.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer19.Visible = False
        '
        'txtAssetCostEmployer4
        '
        Me.txtAssetCostEmployer4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer4.Enabled = False
        Me.txtAssetCostEmployer4.Location = New System.Drawing.Point(375, 80)
        Me.txtAssetCostEmployer4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer4.MaxLength = 15
        Me.txtAssetCostEmployer4.Name = "txtAssetCostEmployer4"
        Me.txtAssetCostEmployer4.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer4.TabIndex = 28
        Me.txtAssetCostEmployer4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer4.ThemeName = "ValrelixETDS"
        Me.txtAssetCostEmployer4.Visible = False
        '
        'txtAssetCostEmployer1
        '
        Me.txtAssetCostEmployer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAssetCostEmployer1.Enabled = False
        Me.txtAssetCostEmployer1.Location = New System.Drawing.Point(375, 3)
        Me.txtAssetCostEmployer1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssetCostEmployer1.MaxLength = 15
        Me.txtAssetCostEmployer1.Name = "txtAssetCostEmployer1"
        Me.txtAssetCostEmployer1.Size = New System.Drawing.Size(107, 20)
        Me.txtAssetCostEmployer1.TabIndex = 4
        Me.txtAssetCostEmployer1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAssetCostEmployer1.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid24
        '
        Me.txtRentPaid24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid24.Enabled = False
        Me.txtRentPaid24.Location = New System.Drawing.Point(648, 621)
        Me.txtRentPaid24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid24.MaxLength = 15
        Me.txtRentPaid24.Name = "txtRentPaid24"
        Me.txtRentPaid24.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid24.TabIndex = 189
        Me.txtRentPaid24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid24.ThemeName = "ValrelixETDS"
        Me.txtRentPaid24.Visible = False
        '
        'txtRentPaid23
        '
        Me.txtRentPaid23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid23.Enabled = False
        Me.txtRentPaid23.Location = New System.Drawing.Point(648, 594)
        Me.txtRentPaid23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid23.MaxLength = 15
        Me.txtRentPaid23.Name = "txtRentPaid23"
        Me.txtRentPaid23.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid23.TabIndex = 181
        Me.txtRentPaid23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid23.ThemeName = "ValrelixETDS"
        Me.txtRentPaid23.Visible = False
        '
        'txtRentPaid22
        '
        Me.txtRentPaid22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid22.Enabled = False
        Me.txtRentPaid22.Location = New System.Drawing.Point(648, 568)
        Me.txtRentPaid22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid22.MaxLength = 15
        Me.txtRentPaid22.Name = "txtRentPaid22"
        Me.txtRentPaid22.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid22.TabIndex = 173
        Me.txtRentPaid22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid22.ThemeName = "ValrelixETDS"
        Me.txtRentPaid22.Visible = False
        '
        'txtRentPaid21
        '
        Me.txtRentPaid21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid21.Enabled = False
        Me.txtRentPaid21.Location = New System.Drawing.Point(648, 541)
        Me.txtRentPaid21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid21.MaxLength = 15
        Me.txtRentPaid21.Name = "txtRentPaid21"
        Me.txtRentPaid21.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid21.TabIndex = 165
        Me.txtRentPaid21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid21.ThemeName = "ValrelixETDS"
        Me.txtRentPaid21.Visible = False
        '
        'txtRentPaid20
        '
        Me.txtRentPaid20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid20.Enabled = False
        Me.txtRentPaid20.Location = New System.Drawing.Point(648, 514)
        Me.txtRentPaid20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid20.MaxLength = 15
        Me.txtRentPaid20.Name = "txtRentPaid20"
        Me.txtRentPaid20.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid20.TabIndex = 157
        Me.txtRentPaid20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid20.ThemeName = "ValrelixETDS"
        Me.txtRentPaid20.Visible = False
        '
        'txtRentPaid19
        '
        Me.txtRentPaid19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid19.Enabled = False
        Me.txtRentPaid19.Location = New System.Drawing.Point(648, 487)
        Me.txtRentPaid19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid19.MaxLength = 15
        Me.txtRentPaid19.Name = "txtRentPaid19"
        Me.txtRentPaid19.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid19.TabIndex = 149
        Me.txtRentPaid19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid19.ThemeName = "ValrelixETDS"
        Me.txtRentPaid19.Visible = False
        '
        'txtRentPaid18
        '
        Me.txtRentPaid18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid18.Enabled = False
        Me.txtRentPaid18.Location = New System.Drawing.Point(648, 460)
        Me.txtRentPaid18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid18.MaxLength = 15
        Me.txtRentPaid18.Name = "txtRentPaid18"
        Me.txtRentPaid18.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid18.TabIndex = 141
        Me.txtRentPaid18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid18.ThemeName = "ValrelixETDS"
        Me.txtRentPaid18.Visible = False
        '
        'txtRentPaid17
        '
        Me.txtRentPaid17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid17.Enabled = False
        Me.txtRentPaid17.Location = New System.Drawing.Point(648, 433)
        Me.txtRentPaid17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid17.MaxLength = 15
        Me.txtRentPaid17.Name = "txtRentPaid17"
        Me.txtRentPaid17.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid17.TabIndex = 133
        Me.txtRentPaid17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid17.ThemeName = "ValrelixETDS"
        Me.txtRentPaid17.Visible = False
        '
        'txtRentPaid16
        '
        Me.txtRentPaid16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid16.Enabled = False
        Me.txtRentPaid16.Location = New System.Drawing.Point(648, 406)
        Me.txtRentPaid16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid16.MaxLength = 15
        Me.txtRentPaid16.Name = "txtRentPaid16"
        Me.txtRentPaid16.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid16.TabIndex = 126
        Me.txtRentPaid16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid16.ThemeName = "ValrelixETDS"
        Me.txtRentPaid16.Visible = False
        '
        'txtRentPaid15
        '
        Me.txtRentPaid15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid15.Enabled = False
        Me.txtRentPaid15.Location = New System.Drawing.Point(648, 379)
        Me.txtRentPaid15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid15.MaxLength = 15
        Me.txtRentPaid15.Name = "txtRentPaid15"
        Me.txtRentPaid15.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid15.TabIndex = 118
        Me.txtRentPaid15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid15.ThemeName = "ValrelixETDS"
        Me.txtRentPaid15.Visible = False
        '
        'txtRentPaid14
        '
        Me.txtRentPaid14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid14.Enabled = False
        Me.txtRentPaid14.Location = New System.Drawing.Point(648, 352)
        Me.txtRentPaid14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid14.MaxLength = 15
        Me.txtRentPaid14.Name = "txtRentPaid14"
        Me.txtRentPaid14.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid14.TabIndex = 110
        Me.txtRentPaid14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid14.ThemeName = "ValrelixETDS"
        Me.txtRentPaid14.Visible = False
        '
        'txtRentPaid13
        '
        Me.txtRentPaid13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid13.Enabled = False
        Me.txtRentPaid13.Location = New System.Drawing.Point(648, 325)
        Me.txtRentPaid13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid13.MaxLength = 15
        Me.txtRentPaid13.Name = "txtRentPaid13"
        Me.txtRentPaid13.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid13.TabIndex = 102
        Me.txtRentPaid13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid13.ThemeName = "ValrelixETDS"
        Me.txtRentPaid13.Visible = False
        '
        'txtRentPaid12
        '
        Me.txtRentPaid12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid12.Enabled = False
        Me.txtRentPaid12.Location = New System.Drawing.Point(648, 298)
        Me.txtRentPaid12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid12.MaxLength = 15
        Me.txtRentPaid12.Name = "txtRentPaid12"
        Me.txtRentPaid12.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid12.TabIndex = 94
        Me.txtRentPaid12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid12.ThemeName = "ValrelixETDS"
        Me.txtRentPaid12.Visible = False
        '
        'txtRentPaid11
        '
        Me.txtRentPaid11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid11.Enabled = False
        Me.txtRentPaid11.Location = New System.Drawing.Point(648, 271)
        Me.txtRentPaid11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid11.MaxLength = 15
        Me.txtRentPaid11.Name = "txtRentPaid11"
        Me.txtRentPaid11.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid11.TabIndex = 86
        Me.txtRentPaid11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid11.ThemeName = "ValrelixETDS"
        Me.txtRentPaid11.Visible = False
        '
        'txtRentPaid10
        '
        Me.txtRentPaid10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid10.Enabled = False
        Me.txtRentPaid10.Location = New System.Drawing.Point(648, 244)
        Me.txtRentPaid10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid10.MaxLength = 15
        Me.txtRentPaid10.Name = "txtRentPaid10"
        Me.txtRentPaid10.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid10.TabIndex = 78
        Me.txtRentPaid10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid10.ThemeName = "ValrelixETDS"
        Me.txtRentPaid10.Visible = False
        '
        'txtRentPaid9
        '
        Me.txtRentPaid9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid9.Enabled = False
        Me.txtRentPaid9.Location = New System.Drawing.Point(648, 217)
        Me.txtRentPaid9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid9.MaxLength = 15
        Me.txtRentPaid9.Name = "txtRentPaid9"
        Me.txtRentPaid9.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid9.TabIndex = 70
        Me.txtRentPaid9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid9.ThemeName = "ValrelixETDS"
        Me.txtRentPaid9.Visible = False
        '
        'txtRentPaid8
        '
        Me.txtRentPaid8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid8.Enabled = False
        Me.txtRentPaid8.Location = New System.Drawing.Point(648, 190)
        Me.txtRentPaid8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid8.MaxLength = 15
        Me.txtRentPaid8.Name = "txtRentPaid8"
        Me.txtRentPaid8.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid8.TabIndex = 62
        Me.txtRentPaid8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid8.ThemeName = "ValrelixETDS"
        Me.txtRentPaid8.Visible = False
        '
        'txtRentPaid7
        '
        Me.txtRentPaid7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid7.Enabled = False
        Me.txtRentPaid7.Location = New System.Drawing.Point(648, 163)
        Me.txtRentPaid7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid7.MaxLength = 15
        Me.txtRentPaid7.Name = "txtRentPaid7"
        Me.txtRentPaid7.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid7.TabIndex = 54
        Me.txtRentPaid7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid7.ThemeName = "ValrelixETDS"
        Me.txtRentPaid7.Visible = False
        '
        'txtRentPaid6
        '
        Me.txtRentPaid6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid6.Enabled = False
        Me.txtRentPaid6.Location = New System.Drawing.Point(648, 136)
        Me.txtRentPaid6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid6.MaxLength = 15
        Me.txtRentPaid6.Name = "txtRentPaid6"
        Me.txtRentPaid6.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid6.TabIndex = 46
        Me.txtRentPaid6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid6.ThemeName = "ValrelixETDS"
        Me.txtRentPaid6.Visible = False
        '
        'txtRentPaid5
        '
        Me.txtRentPaid5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid5.Enabled = False
        Me.txtRentPaid5.Location = New System.Drawing.Point(648, 108)
        Me.txtRentPaid5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid5.MaxLength = 15
        Me.txtRentPaid5.Name = "txtRentPaid5"
        Me.txtRentPaid5.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid5.TabIndex = 38
        Me.txtRentPaid5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid5.ThemeName = "ValrelixETDS"
        Me.txtRentPaid5.Visible = False
        '
        'txtRentPaid4
        '
        Me.txtRentPaid4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid4.Enabled = False
        Me.txtRentPaid4.Location = New System.Drawing.Point(648, 80)
        Me.txtRentPaid4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid4.MaxLength = 15
        Me.txtRentPaid4.Name = "txtRentPaid4"
        Me.txtRentPaid4.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid4.TabIndex = 30
        Me.txtRentPaid4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid4.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid3
        '
        Me.txtRentPaid3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid3.Enabled = False
        Me.txtRentPaid3.Location = New System.Drawing.Point(648, 54)
        Me.txtRentPaid3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid3.MaxLength = 15
        Me.txtRentPaid3.Name = "txtRentPaid3"
        Me.txtRentPaid3.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid3.TabIndex = 22
        Me.txtRentPaid3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid3.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid2
        '
        Me.txtRentPaid2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid2.Enabled = False
        Me.txtRentPaid2.Location = New System.Drawing.Point(648, 28)
        Me.txtRentPaid2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid2.MaxLength = 15
        Me.txtRentPaid2.Name = "txtRentPaid2"
        Me.txtRentPaid2.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid2.TabIndex = 14
        Me.txtRentPaid2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid2.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid1
        '
        Me.txtRentPaid1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid1.Enabled = False
        Me.txtRentPaid1.Location = New System.Drawing.Point(648, 3)
        Me.txtRentPaid1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid1.MaxLength = 15
        Me.txtRentPaid1.Name = "txtRentPaid1"
        Me.txtRentPaid1.Size = New System.Drawing.Size(107, 20)
        Me.txtRentPaid1.TabIndex = 6
        Me.txtRentPaid1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid1.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided24
        '
        Me.ddFacilityProvided24.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.Text = "Select"
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "Metro"
        RadListDataItem2.TextWrap = True
        RadListDataItem3.Text = "Others"
        RadListDataItem3.TextWrap = True
        Me.ddFacilityProvided24.Items.Add(RadListDataItem1)
        Me.ddFacilityProvided24.Items.Add(RadListDataItem2)
        Me.ddFacilityProvided24.Items.Add(RadListDataItem3)
        Me.ddFacilityProvided24.Location = New System.Drawing.Point(232, 621)
        Me.ddFacilityProvided24.Name = "ddFacilityProvided24"
        Me.ddFacilityProvided24.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided24.TabIndex = 186
        Me.ddFacilityProvided24.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided24.Visible = False
        '
        'ddFacilityProvided23
        '
        Me.ddFacilityProvided23.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem4.Text = "Select"
        RadListDataItem4.TextWrap = True
        RadListDataItem5.Text = "Metro"
        RadListDataItem5.TextWrap = True
        RadListDataItem6.Text = "Others"
        RadListDataItem6.TextWrap = True
        Me.ddFacilityProvided23.Items.Add(RadListDataItem4)
        Me.ddFacilityProvided23.Items.Add(RadListDataItem5)
        Me.ddFacilityProvided23.Items.Add(RadListDataItem6)
        Me.ddFacilityProvided23.Location = New System.Drawing.Point(232, 594)
        Me.ddFacilityProvided23.Name = "ddFacilityProvided23"
        Me.ddFacilityProvided23.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided23.TabIndex = 178
        Me.ddFacilityProvided23.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided23.Visible = False
        '
        'ddFacilityProvided22
        '
        Me.ddFacilityProvided22.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem7.Text = "Select"
        RadListDataItem7.TextWrap = True
        RadListDataItem8.Text = "Metro"
        RadListDataItem8.TextWrap = True
        RadListDataItem9.Text = "Others"
        RadListDataItem9.TextWrap = True
        Me.ddFacilityProvided22.Items.Add(RadListDataItem7)
        Me.ddFacilityProvided22.Items.Add(RadListDataItem8)
        Me.ddFacilityProvided22.Items.Add(RadListDataItem9)
        Me.ddFacilityProvided22.Location = New System.Drawing.Point(232, 568)
        Me.ddFacilityProvided22.Name = "ddFacilityProvided22"
        Me.ddFacilityProvided22.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided22.TabIndex = 170
        Me.ddFacilityProvided22.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided22.Visible = False
        '
        'ddFacilityProvided21
        '
        Me.ddFacilityProvided21.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem10.Text = "Select"
        RadListDataItem10.TextWrap = True
        RadListDataItem11.Text = "Metro"
        RadListDataItem11.TextWrap = True
        RadListDataItem12.Text = "Others"
        RadListDataItem12.TextWrap = True
        Me.ddFacilityProvided21.Items.Add(RadListDataItem10)
        Me.ddFacilityProvided21.Items.Add(RadListDataItem11)
        Me.ddFacilityProvided21.Items.Add(RadListDataItem12)
        Me.ddFacilityProvided21.Location = New System.Drawing.Point(232, 541)
        Me.ddFacilityProvided21.Name = "ddFacilityProvided21"
        Me.ddFacilityProvided21.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided21.TabIndex = 162
        Me.ddFacilityProvided21.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided21.Visible = False
        '
        'ddFacilityProvided20
        '
        Me.ddFacilityProvided20.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem13.Text = "Select"
        RadListDataItem13.TextWrap = True
        RadListDataItem14.Text = "Metro"
        RadListDataItem14.TextWrap = True
        RadListDataItem15.Text = "Others"
        RadListDataItem15.TextWrap = True
        Me.ddFacilityProvided20.Items.Add(RadListDataItem13)
        Me.ddFacilityProvided20.Items.Add(RadListDataItem14)
        Me.ddFacilityProvided20.Items.Add(RadListDataItem15)
        Me.ddFacilityProvided20.Location = New System.Drawing.Point(232, 514)
        Me.ddFacilityProvided20.Name = "ddFacilityProvided20"
        Me.ddFacilityProvided20.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided20.TabIndex = 154
        Me.ddFacilityProvided20.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided20.Visible = False
        '
        'ddFacilityProvided19
        '
        Me.ddFacilityProvided19.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem16.Text = "Select"
        RadListDataItem16.TextWrap = True
        RadListDataItem17.Text = "Metro"
        RadListDataItem17.TextWrap = True
        RadListDataItem18.Text = "Others"
        RadListDataItem18.TextWrap = True
        Me.ddFacilityProvided19.Items.Add(RadListDataItem16)
        Me.ddFacilityProvided19.Items.Add(RadListDataItem17)
        Me.ddFacilityProvided19.Items.Add(RadListDataItem18)
        Me.ddFacilityProvided19.Location = New System.Drawing.Point(232, 487)
        Me.ddFacilityProvided19.Name = "ddFacilityProvided19"
        Me.ddFacilityProvided19.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided19.TabIndex = 146
        Me.ddFacilityProvided19.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided19.Visible = False
        '
        'ddFacilityProvided18
        '
        Me.ddFacilityProvided18.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem19.Text = "Select"
        RadListDataItem19.TextWrap = True
        RadListDataItem20.Text = "Metro"
        RadListDataItem20.TextWrap = True
        RadListDataItem21.Text = "Others"
        RadListDataItem21.TextWrap = True
        Me.ddFacilityProvided18.Items.Add(RadListDataItem19)
        Me.ddFacilityProvided18.Items.Add(RadListDataItem20)
        Me.ddFacilityProvided18.Items.Add(RadListDataItem21)
        Me.ddFacilityProvided18.Location = New System.Drawing.Point(232, 460)
        Me.ddFacilityProvided18.Name = "ddFacilityProvided18"
        Me.ddFacilityProvided18.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided18.TabIndex = 138
        Me.ddFacilityProvided18.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided18.Visible = False
        '
        'ddFacilityProvided17
        '
        Me.ddFacilityProvided17.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem22.Text = "Select"
        RadListDataItem22.TextWrap = True
        RadListDataItem23.Text = "Metro"
        RadListDataItem23.TextWrap = True
        RadListDataItem24.Text = "Others"
        RadListDataItem24.TextWrap = True
        Me.ddFacilityProvided17.Items.Add(RadListDataItem22)
        Me.ddFacilityProvided17.Items.Add(RadListDataItem23)
        Me.ddFacilityProvided17.Items.Add(RadListDataItem24)
        Me.ddFacilityProvided17.Location = New System.Drawing.Point(232, 433)
        Me.ddFacilityProvided17.Name = "ddFacilityProvided17"
        Me.ddFacilityProvided17.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided17.TabIndex = 130
        Me.ddFacilityProvided17.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided17.Visible = False
        '
        'ddFacilityProvided16
        '
        Me.ddFacilityProvided16.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem25.Text = "Select"
        RadListDataItem25.TextWrap = True
        RadListDataItem26.Text = "Metro"
        RadListDataItem26.TextWrap = True
        RadListDataItem27.Text = "Others"
        RadListDataItem27.TextWrap = True
        Me.ddFacilityProvided16.Items.Add(RadListDataItem25)
        Me.ddFacilityProvided16.Items.Add(RadListDataItem26)
        Me.ddFacilityProvided16.Items.Add(RadListDataItem27)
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
        RadListDataItem28.Text = "Select"
        RadListDataItem28.TextWrap = True
        RadListDataItem29.Text = "Metro"
        RadListDataItem29.TextWrap = True
        RadListDataItem30.Text = "Others"
        RadListDataItem30.TextWrap = True
        Me.ddFacilityProvided15.Items.Add(RadListDataItem28)
        Me.ddFacilityProvided15.Items.Add(RadListDataItem29)
        Me.ddFacilityProvided15.Items.Add(RadListDataItem30)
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
        RadListDataItem31.Text = "Select"
        RadListDataItem31.TextWrap = True
        RadListDataItem32.Text = "Metro"
        RadListDataItem32.TextWrap = True
        RadListDataItem33.Text = "Others"
        RadListDataItem33.TextWrap = True
        Me.ddFacilityProvided14.Items.Add(RadListDataItem31)
        Me.ddFacilityProvided14.Items.Add(RadListDataItem32)
        Me.ddFacilityProvided14.Items.Add(RadListDataItem33)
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
        RadListDataItem34.Text = "Select"
        RadListDataItem34.TextWrap = True
        RadListDataItem35.Text = "Metro"
        RadListDataItem35.TextWrap = True
        RadListDataItem36.Text = "Others"
        RadListDataItem36.TextWrap = True
        Me.ddFacilityProvided13.Items.Add(RadListDataItem34)
        Me.ddFacilityProvided13.Items.Add(RadListDataItem35)
        Me.ddFacilityProvided13.Items.Add(RadListDataItem36)
    End Sub

End Class
