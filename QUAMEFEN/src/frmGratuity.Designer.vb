<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGratuity
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGratuity))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnLast10MonthAvgSalary = New System.Windows.Forms.Button()
        Me.Last10MonthAvgSalary = New Telerik.WinControls.UI.RadTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ExemptionClaimed = New Telerik.WinControls.UI.RadTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnLastDrawnSalary = New System.Windows.Forms.Button()
        Me.btnTotServiceYears = New System.Windows.Forms.Button()
        Me.txtLastDrawnSalary = New Telerik.WinControls.UI.RadTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ServiceLengthDays = New Telerik.WinControls.UI.RadTextBox()
        Me.ServiceLengthMonth = New Telerik.WinControls.UI.RadTextBox()
        Me.ServiceLengthYear = New Telerik.WinControls.UI.RadTextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTotServiceYears = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.IsWagesBasedOnPieceRate = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.IsSeasonalEstablishment = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IsCoveredUnderPaymentOfGratuityAct1972 = New System.Windows.Forms.CheckBox()
        Me.txtInputRent1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.txtlast3month = New Telerik.WinControls.UI.RadTextBox()
        Me.GratuityLastDrawnSalaryDetails = New Telerik.WinControls.UI.RadTextBox()
        Me.RadButton2 = New Telerik.WinControls.UI.RadButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.RadButton1 = New Telerik.WinControls.UI.RadButton()
        Me.RetirementDate = New WinFormsStandIn.DateTimePicker()
        Me.JoiningDate = New WinFormsStandIn.DateTimePicker()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ServiceLengthDaysPopup = New Telerik.WinControls.UI.RadTextBox()
        Me.ServiceLengthMonthPopup = New Telerik.WinControls.UI.RadTextBox()
        Me.ServiceLengthYearPopup = New Telerik.WinControls.UI.RadTextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtExemptedValue = New Telerik.WinControls.UI.RadTextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Last10MonthAvgSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExemptionClaimed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLastDrawnSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ServiceLengthDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServiceLengthMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServiceLengthYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtTotServiceYears, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInputRent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.txtlast3month, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GratuityLastDrawnSalaryDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ServiceLengthDaysPopup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServiceLengthMonthPopup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServiceLengthYearPopup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.txtExemptedValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cancelButton)
        Me.Panel1.Controls.Add(Me.resetButton)
        Me.Panel1.Controls.Add(Me.save_grid_changes_and_exit)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(745, 463)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.txtExemptedValue)
        Me.Panel2.Controls.Add(Me.btnLast10MonthAvgSalary)
        Me.Panel2.Controls.Add(Me.Last10MonthAvgSalary)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.ExemptionClaimed)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.btnLastDrawnSalary)
        Me.Panel2.Controls.Add(Me.btnTotServiceYears)
        Me.Panel2.Controls.Add(Me.txtLastDrawnSalary)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.txtTotServiceYears)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.IsWagesBasedOnPieceRate)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.IsSeasonalEstablishment)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.IsCoveredUnderPaymentOfGratuityAct1972)
        Me.Panel2.Controls.Add(Me.txtInputRent1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(745, 423)
        Me.Panel2.TabIndex = 66
        '
        'btnLast10MonthAvgSalary
        '
        Me.btnLast10MonthAvgSalary.BackgroundImage = Global.QUAMEFEN.My.Resources.Resources.ExternalDetails1
        Me.btnLast10MonthAvgSalary.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLast10MonthAvgSalary.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLast10MonthAvgSalary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLast10MonthAvgSalary.ForeColor = System.Drawing.Color.Transparent
        Me.btnLast10MonthAvgSalary.Location = New System.Drawing.Point(709, 250)
        Me.btnLast10MonthAvgSalary.Name = "btnLast10MonthAvgSalary"
        Me.btnLast10MonthAvgSalary.Size = New System.Drawing.Size(23, 20)
        Me.btnLast10MonthAvgSalary.TabIndex = 96
        Me.btnLast10MonthAvgSalary.UseVisualStyleBackColor = True
        Me.btnLast10MonthAvgSalary.Visible = False
        '
        'Last10MonthAvgSalary
        '
        Me.Last10MonthAvgSalary.Location = New System.Drawing.Point(596, 250)
        Me.Last10MonthAvgSalary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Last10MonthAvgSalary.MaxLength = 15
        Me.Last10MonthAvgSalary.Name = "Last10MonthAvgSalary"
        Me.Last10MonthAvgSalary.Size = New System.Drawing.Size(107, 20)
        Me.Last10MonthAvgSalary.TabIndex = 95
        Me.Last10MonthAvgSalary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Last10MonthAvgSalary.ThemeName = "ValrelixETDS"
        Me.Last10MonthAvgSalary.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(13, 252)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(172, 13)
        Me.Label21.TabIndex = 97
        Me.Label21.Text = "Average salary of last 10 months"
        Me.Label21.Visible = False
        '
        'ExemptionClaimed
        '
        Me.ExemptionClaimed.Location = New System.Drawing.Point(595, 194)
        Me.ExemptionClaimed.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ExemptionClaimed.MaxLength = 15
        Me.ExemptionClaimed.Name = "ExemptionClaimed"
        Me.ExemptionClaimed.Size = New System.Drawing.Size(107, 20)
        Me.ExemptionClaimed.TabIndex = 7
        Me.ExemptionClaimed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ExemptionClaimed.ThemeName = "ValrelixETDS"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 197)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(349, 13)
        Me.Label17.TabIndex = 94
        Me.Label17.Text = "Exemption claimed 'in earlier years' / 'from other employers' (if any)"
        '
        'btnLastDrawnSalary
        '
        Me.btnLastDrawnSalary.BackgroundImage = Global.QUAMEFEN.My.Resources.Resources.ExternalDetails1
        Me.btnLastDrawnSalary.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLastDrawnSalary.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLastDrawnSalary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLastDrawnSalary.ForeColor = System.Drawing.Color.Transparent
        Me.btnLastDrawnSalary.Location = New System.Drawing.Point(708, 223)
        Me.btnLastDrawnSalary.Name = "btnLastDrawnSalary"
        Me.btnLastDrawnSalary.Size = New System.Drawing.Size(23, 20)
        Me.btnLastDrawnSalary.TabIndex = 9
        Me.btnLastDrawnSalary.UseVisualStyleBackColor = True
        Me.btnLastDrawnSalary.Visible = False
        '
        'btnTotServiceYears
        '
        Me.btnTotServiceYears.BackgroundImage = Global.QUAMEFEN.My.Resources.Resources.ExternalDetails1
        Me.btnTotServiceYears.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTotServiceYears.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTotServiceYears.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTotServiceYears.ForeColor = System.Drawing.Color.Transparent
        Me.btnTotServiceYears.Location = New System.Drawing.Point(708, 120)
        Me.btnTotServiceYears.Name = "btnTotServiceYears"
        Me.btnTotServiceYears.Size = New System.Drawing.Size(23, 20)
        Me.btnTotServiceYears.TabIndex = 6
        Me.btnTotServiceYears.UseVisualStyleBackColor = True
        '
        'txtLastDrawnSalary
        '
        Me.txtLastDrawnSalary.Location = New System.Drawing.Point(595, 223)
        Me.txtLastDrawnSalary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLastDrawnSalary.MaxLength = 15
        Me.txtLastDrawnSalary.Name = "txtLastDrawnSalary"
        Me.txtLastDrawnSalary.Size = New System.Drawing.Size(107, 20)
        Me.txtLastDrawnSalary.TabIndex = 8
        Me.txtLastDrawnSalary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLastDrawnSalary.ThemeName = "ValrelixETDS"
        Me.txtLastDrawnSalary.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 225)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(304, 13)
        Me.Label9.TabIndex = 93
        Me.Label9.Text = "Average of last drawn three months wages (excluding OT)"
        Me.Label9.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ServiceLengthDays)
        Me.GroupBox1.Controls.Add(Me.ServiceLengthMonth)
        Me.GroupBox1.Controls.Add(Me.ServiceLengthYear)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(167, 117)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(368, 65)
        Me.GroupBox1.TabIndex = 92
        Me.GroupBox1.TabStop = False
        '
        'ServiceLengthDays
        '
        Me.ServiceLengthDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ServiceLengthDays.Enabled = False
        Me.ServiceLengthDays.Location = New System.Drawing.Point(264, 39)
        Me.ServiceLengthDays.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ServiceLengthDays.MaxLength = 15
        Me.ServiceLengthDays.Name = "ServiceLengthDays"
        Me.ServiceLengthDays.Size = New System.Drawing.Size(93, 20)
        Me.ServiceLengthDays.TabIndex = 16
        Me.ServiceLengthDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ServiceLengthDays.ThemeName = "ValrelixETDS"
        '
        'ServiceLengthMonth
        '
        Me.ServiceLengthMonth.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ServiceLengthMonth.Enabled = False
        Me.ServiceLengthMonth.Location = New System.Drawing.Point(140, 39)
        Me.ServiceLengthMonth.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ServiceLengthMonth.MaxLength = 15
        Me.ServiceLengthMonth.Name = "ServiceLengthMonth"
        Me.ServiceLengthMonth.Size = New System.Drawing.Size(93, 20)
        Me.ServiceLengthMonth.TabIndex = 15
        Me.ServiceLengthMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ServiceLengthMonth.ThemeName = "ValrelixETDS"
        '
        'ServiceLengthYear
        '
        Me.ServiceLengthYear.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ServiceLengthYear.Enabled = False
        Me.ServiceLengthYear.Location = New System.Drawing.Point(14, 39)
        Me.ServiceLengthYear.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ServiceLengthYear.MaxLength = 15
        Me.ServiceLengthYear.Name = "ServiceLengthYear"
        Me.ServiceLengthYear.Size = New System.Drawing.Size(93, 20)
        Me.ServiceLengthYear.TabIndex = 14
        Me.ServiceLengthYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ServiceLengthYear.ThemeName = "ValrelixETDS"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(368, 34)
        Me.GroupBox2.TabIndex = 93
        Me.GroupBox2.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(287, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 13)
        Me.Label8.TabIndex = 93
        Me.Label8.Text = "Day(s)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(162, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 13)
        Me.Label7.TabIndex = 92
        Me.Label7.Text = "Month(s)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(37, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 91
        Me.Label6.Text = "Year(s)"
        '
        'txtTotServiceYears
        '
        Me.txtTotServiceYears.Location = New System.Drawing.Point(595, 120)
        Me.txtTotServiceYears.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotServiceYears.MaxLength = 2
        Me.txtTotServiceYears.Name = "txtTotServiceYears"
        Me.txtTotServiceYears.Size = New System.Drawing.Size(107, 20)
        Me.txtTotServiceYears.TabIndex = 5
        Me.txtTotServiceYears.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotServiceYears.ThemeName = "ValrelixETDS"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 13)
        Me.Label5.TabIndex = 90
        Me.Label5.Text = "Length of service"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(192, 13)
        Me.Label4.TabIndex = 89
        Me.Label4.Text = "Select if wages based on piece rate?"
        '
        'IsWagesBasedOnPieceRate
        '
        Me.IsWagesBasedOnPieceRate.AutoSize = True
        Me.IsWagesBasedOnPieceRate.Location = New System.Drawing.Point(595, 95)
        Me.IsWagesBasedOnPieceRate.Name = "IsWagesBasedOnPieceRate"
        Me.IsWagesBasedOnPieceRate.Size = New System.Drawing.Size(15, 14)
        Me.IsWagesBasedOnPieceRate.TabIndex = 4
        Me.IsWagesBasedOnPieceRate.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(175, 13)
        Me.Label3.TabIndex = 87
        Me.Label3.Text = "Select if seasonal establishment?"
        '
        'IsSeasonalEstablishment
        '
        Me.IsSeasonalEstablishment.AutoSize = True
        Me.IsSeasonalEstablishment.Location = New System.Drawing.Point(595, 69)
        Me.IsSeasonalEstablishment.Name = "IsSeasonalEstablishment"
        Me.IsSeasonalEstablishment.Size = New System.Drawing.Size(15, 14)
        Me.IsSeasonalEstablishment.TabIndex = 3
        Me.IsSeasonalEstablishment.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(276, 13)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "Select if covered under payment of gratuity act, 1972"
        '
        'IsCoveredUnderPaymentOfGratuityAct1972
        '
        Me.IsCoveredUnderPaymentOfGratuityAct1972.AutoSize = True
        Me.IsCoveredUnderPaymentOfGratuityAct1972.Location = New System.Drawing.Point(595, 44)
        Me.IsCoveredUnderPaymentOfGratuityAct1972.Name = "IsCoveredUnderPaymentOfGratuityAct1972"
        Me.IsCoveredUnderPaymentOfGratuityAct1972.Size = New System.Drawing.Size(15, 14)
        Me.IsCoveredUnderPaymentOfGratuityAct1972.TabIndex = 2
        Me.IsCoveredUnderPaymentOfGratuityAct1972.UseVisualStyleBackColor = True
        '
        'txtInputRent1
        '
        Me.txtInputRent1.Location = New System.Drawing.Point(595, 13)
        Me.txtInputRent1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtInputRent1.MaxLength = 15
        Me.txtInputRent1.Name = "txtInputRent1"
        Me.txtInputRent1.Size = New System.Drawing.Size(107, 20)
        Me.txtInputRent1.TabIndex = 1
        Me.txtInputRent1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtInputRent1.ThemeName = "ValrelixETDS"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "Gratuity received"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cancelButton.Location = New System.Drawing.Point(457, 429)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 13
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Location = New System.Drawing.Point(373, 429)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 12
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(289, 429)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 11
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(207, 429)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "Save"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Location = New System.Drawing.Point(15, 276)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(687, 225)
        Me.Panel3.TabIndex = 95
        Me.Panel3.Visible = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.txtlast3month)
        Me.Panel6.Controls.Add(Me.GratuityLastDrawnSalaryDetails)
        Me.Panel6.Controls.Add(Me.RadButton2)
        Me.Panel6.Controls.Add(Me.Label18)
        Me.Panel6.Controls.Add(Me.Label19)
        Me.Panel6.Controls.Add(Me.Panel7)
        Me.Panel6.Location = New System.Drawing.Point(17, 59)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(638, 125)
        Me.Panel6.TabIndex = 1
        '
        'txtlast3month
        '
        Me.txtlast3month.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtlast3month.Enabled = False
        Me.txtlast3month.ForeColor = System.Drawing.Color.Black
        Me.txtlast3month.Location = New System.Drawing.Point(503, 63)
        Me.txtlast3month.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtlast3month.MaxLength = 15
        Me.txtlast3month.Name = "txtlast3month"
        Me.txtlast3month.Size = New System.Drawing.Size(107, 20)
        Me.txtlast3month.TabIndex = 105
        Me.txtlast3month.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtlast3month.ThemeName = "ValrelixETDS"
        '
        'GratuityLastDrawnSalaryDetails
        '
        Me.GratuityLastDrawnSalaryDetails.Location = New System.Drawing.Point(503, 37)
        Me.GratuityLastDrawnSalaryDetails.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GratuityLastDrawnSalaryDetails.MaxLength = 15
        Me.GratuityLastDrawnSalaryDetails.Name = "GratuityLastDrawnSalaryDetails"
        Me.GratuityLastDrawnSalaryDetails.Size = New System.Drawing.Size(107, 20)
        Me.GratuityLastDrawnSalaryDetails.TabIndex = 104
        Me.GratuityLastDrawnSalaryDetails.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GratuityLastDrawnSalaryDetails.ThemeName = "ValrelixETDS"
        '
        'RadButton2
        '
        Me.RadButton2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RadButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RadButton2.Location = New System.Drawing.Point(293, 95)
        Me.RadButton2.Name = "RadButton2"
        Me.RadButton2.Size = New System.Drawing.Size(60, 22)
        Me.RadButton2.TabIndex = 103
        Me.RadButton2.Text = "OK"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(18, 65)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 13)
        Me.Label18.TabIndex = 99
        Me.Label18.Text = "Average salary"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(18, 39)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(386, 13)
        Me.Label19.TabIndex = 98
        Me.Label19.Text = "Wages of 3 months immediately preceding the termination (excluding OT)"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.LightGray
        Me.Panel7.Controls.Add(Me.Button3)
        Me.Panel7.Controls.Add(Me.Label20)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(638, 26)
        Me.Panel7.TabIndex = 97
        '
        'Button3
        '
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.ForeColor = System.Drawing.Color.Transparent
        Me.Button3.Location = New System.Drawing.Point(613, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(22, 19)
        Me.Button3.TabIndex = 96
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label20.Location = New System.Drawing.Point(3, 3)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(252, 19)
        Me.Label20.TabIndex = 94
        Me.Label20.Text = "Computation of average monthly salary"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.RadButton1)
        Me.Panel4.Controls.Add(Me.RetirementDate)
        Me.Panel4.Controls.Add(Me.JoiningDate)
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Controls.Add(Me.GroupBox3)
        Me.Panel4.Location = New System.Drawing.Point(17, 13)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(638, 200)
        Me.Panel4.TabIndex = 0
        '
        'RadButton1
        '
        Me.RadButton1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RadButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RadButton1.Location = New System.Drawing.Point(293, 167)
        Me.RadButton1.Name = "RadButton1"
        Me.RadButton1.Size = New System.Drawing.Size(60, 22)
        Me.RadButton1.TabIndex = 103
        Me.RadButton1.Text = "OK"
        '
        'RetirementDate
        '
        Me.RetirementDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.RetirementDate.Location = New System.Drawing.Point(253, 63)
        Me.RetirementDate.Name = "RetirementDate"
        Me.RetirementDate.Size = New System.Drawing.Size(100, 20)
        Me.RetirementDate.TabIndex = 102
        Me.RetirementDate.Value = New Date(2018, 8, 22, 0, 0, 0, 0)
        '
        'JoiningDate
        '
        Me.JoiningDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.JoiningDate.Location = New System.Drawing.Point(253, 36)
        Me.JoiningDate.Name = "JoiningDate"
        Me.JoiningDate.Size = New System.Drawing.Size(100, 20)
        Me.JoiningDate.TabIndex = 101
        Me.JoiningDate.Value = New Date(2018, 8, 22, 0, 0, 0, 0)
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(18, 91)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(94, 13)
        Me.Label16.TabIndex = 100
        Me.Label16.Text = "Length of service"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(18, 65)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(101, 13)
        Me.Label15.TabIndex = 99
        Me.Label15.Text = "Date of retirement"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(18, 39)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(85, 13)
        Me.Label14.TabIndex = 98
        Me.Label14.Text = "Date of joining"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.LightGray
        Me.Panel5.Controls.Add(Me.Button4)
        Me.Panel5.Controls.Add(Me.Label13)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(638, 26)
        Me.Panel5.TabIndex = 97
        '
        'Button4
        '
        Me.Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.ForeColor = System.Drawing.Color.Transparent
        Me.Button4.Location = New System.Drawing.Point(613, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(22, 19)
        Me.Button4.TabIndex = 96
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label13.Location = New System.Drawing.Point(3, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(113, 19)
        Me.Label13.TabIndex = 94
        Me.Label13.Text = "Length of service"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ServiceLengthDaysPopup)
        Me.GroupBox3.Controls.Add(Me.ServiceLengthMonthPopup)
        Me.GroupBox3.Controls.Add(Me.ServiceLengthYearPopup)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Location = New System.Drawing.Point(253, 85)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(368, 65)
        Me.GroupBox3.TabIndex = 93
        Me.GroupBox3.TabStop = False
        '
        'ServiceLengthDaysPopup
        '
        Me.ServiceLengthDaysPopup.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ServiceLengthDaysPopup.Enabled = False
        Me.ServiceLengthDaysPopup.Location = New System.Drawing.Point(264, 39)
        Me.ServiceLengthDaysPopup.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ServiceLengthDaysPopup.MaxLength = 15
        Me.ServiceLengthDaysPopup.Name = "ServiceLengthDaysPopup"
        Me.ServiceLengthDaysPopup.Size = New System.Drawing.Size(93, 20)
        Me.ServiceLengthDaysPopup.TabIndex = 96
        Me.ServiceLengthDaysPopup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ServiceLengthDaysPopup.ThemeName = "ValrelixETDS"
        '
        'ServiceLengthMonthPopup
        '
        Me.ServiceLengthMonthPopup.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ServiceLengthMonthPopup.Enabled = False
        Me.ServiceLengthMonthPopup.Location = New System.Drawing.Point(140, 39)
        Me.ServiceLengthMonthPopup.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ServiceLengthMonthPopup.MaxLength = 15
        Me.ServiceLengthMonthPopup.Name = "ServiceLengthMonthPopup"
        Me.ServiceLengthMonthPopup.Size = New System.Drawing.Size(93, 20)
        Me.ServiceLengthMonthPopup.TabIndex = 95
        Me.ServiceLengthMonthPopup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ServiceLengthMonthPopup.ThemeName = "ValrelixETDS"
        '
        'ServiceLengthYearPopup
        '
        Me.ServiceLengthYearPopup.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ServiceLengthYearPopup.Enabled = False
        Me.ServiceLengthYearPopup.Location = New System.Drawing.Point(14, 39)
        Me.ServiceLengthYearPopup.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ServiceLengthYearPopup.MaxLength = 15
        Me.ServiceLengthYearPopup.Name = "ServiceLengthYearPopup"
        Me.ServiceLengthYearPopup.Size = New System.Drawing.Size(93, 20)
        Me.ServiceLengthYearPopup.TabIndex = 94
        Me.ServiceLengthYearPopup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ServiceLengthYearPopup.ThemeName = "ValrelixETDS"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Location = New System.Drawing.Point(0, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(368, 34)
        Me.GroupBox4.TabIndex = 93
        Me.GroupBox4.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(287, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 13)
        Me.Label10.TabIndex = 93
        Me.Label10.Text = "Day(s)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(162, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 13)
        Me.Label11.TabIndex = 92
        Me.Label11.Text = "Month(s)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(37, 13)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(38, 13)
        Me.Label12.TabIndex = 91
        Me.Label12.Text = "Year(s)"
        '
        'txtExemptedValue
        '
        Me.txtExemptedValue.BackColor = System.Drawing.Color.LightGray
        Me.txtExemptedValue.Location = New System.Drawing.Point(596, 280)
        Me.txtExemptedValue.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExemptedValue.MaxLength = 15
        Me.txtExemptedValue.Name = "txtExemptedValue"
        Me.txtExemptedValue.ReadOnly = True
        Me.txtExemptedValue.Size = New System.Drawing.Size(107, 20)
        Me.txtExemptedValue.TabIndex = 98
        Me.txtExemptedValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExemptedValue.ThemeName = "ValrelixETDS"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(13, 285)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(88, 13)
        Me.Label22.TabIndex = 99
        Me.Label22.Text = "Exempted Value"
        '
        'frmGratuity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(745, 463)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmGratuity"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gratuity"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Last10MonthAvgSalary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExemptionClaimed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLastDrawnSalary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ServiceLengthDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServiceLengthMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServiceLengthYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.txtTotServiceYears, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInputRent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.txtlast3month, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GratuityLastDrawnSalaryDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.ServiceLengthDaysPopup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServiceLengthMonthPopup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServiceLengthYearPopup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.txtExemptedValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Private WithEvents cancelButton As Telerik.WinControls.UI.RadButton
    Private WithEvents resetButton As Telerik.WinControls.UI.RadButton
    Private WithEvents save_grid_changes_and_exit As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtInputRent1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents IsCoveredUnderPaymentOfGratuityAct1972 As System.Windows.Forms.CheckBox
    Friend WithEvents IsSeasonalEstablishment As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents IsWagesBasedOnPieceRate As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTotServiceYears As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ServiceLengthMonth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ServiceLengthYear As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ServiceLengthDays As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtLastDrawnSalary As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnTotServiceYears As System.Windows.Forms.Button
    Friend WithEvents btnLastDrawnSalary As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ServiceLengthDaysPopup As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ServiceLengthMonthPopup As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ServiceLengthYearPopup As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents JoiningDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents RetirementDate As System.Windows.Forms.DateTimePicker
    Private WithEvents RadButton1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Private WithEvents RadButton2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtlast3month As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GratuityLastDrawnSalaryDetails As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ExemptionClaimed As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnLast10MonthAvgSalary As System.Windows.Forms.Button
    Friend WithEvents Last10MonthAvgSalary As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtExemptedValue As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
End Class
