<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLeaveSalaryBenfits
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLeaveSalaryBenfits))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnleaveentitledduring = New System.Windows.Forms.Button()
        Me.btn10monthstotalsalary = New System.Windows.Forms.Button()
        Me.btnDurationofserviceperiod = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TotalLeaveSalary = New Telerik.WinControls.UI.RadTextBox()
        Me.ExemptedLeaveSalary = New Telerik.WinControls.UI.RadTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LeaveSalaryAtRetirementTime = New Telerik.WinControls.UI.RadTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ExemptionClaimed = New Telerik.WinControls.UI.RadTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BalanceLeaveCreditAtRetirement = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LeaveAvailedOrEncashmentDuringServicePeriod = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LeaveDuringServicePeriod = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtLast10MonthAvgSalary = New Telerik.WinControls.UI.RadTextBox()
        Me.Last10MonthTotalSalary = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ServiceLengthYear = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CurrentYearLeaveSalary = New Telerik.WinControls.UI.RadTextBox()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.CalcServiceLengthYear = New Telerik.WinControls.UI.RadTextBox()
        Me.RadButton1 = New Telerik.WinControls.UI.RadButton()
        Me.RetirementDate = New WinFormsStandIn.DateTimePicker()
        Me.JoiningDate = New WinFormsStandIn.DateTimePicker()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.TotalLeaveSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExemptedLeaveSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveSalaryAtRetirementTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExemptionClaimed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BalanceLeaveCreditAtRetirement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveAvailedOrEncashmentDuringServicePeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeaveDuringServicePeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLast10MonthAvgSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Last10MonthTotalSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServiceLengthYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrentYearLeaveSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.CalcServiceLengthYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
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
        Me.Panel2.Controls.Add(Me.btnleaveentitledduring)
        Me.Panel2.Controls.Add(Me.btn10monthstotalsalary)
        Me.Panel2.Controls.Add(Me.btnDurationofserviceperiod)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.TotalLeaveSalary)
        Me.Panel2.Controls.Add(Me.ExemptedLeaveSalary)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.LeaveSalaryAtRetirementTime)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.ExemptionClaimed)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.BalanceLeaveCreditAtRetirement)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.LeaveAvailedOrEncashmentDuringServicePeriod)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.LeaveDuringServicePeriod)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.txtLast10MonthAvgSalary)
        Me.Panel2.Controls.Add(Me.Last10MonthTotalSalary)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.ServiceLengthYear)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.CurrentYearLeaveSalary)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(745, 423)
        Me.Panel2.TabIndex = 66
        '
        'btnleaveentitledduring
        '
        Me.btnleaveentitledduring.BackgroundImage = My.Resources.Resources.ExternalDetails1
        Me.btnleaveentitledduring.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnleaveentitledduring.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnleaveentitledduring.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnleaveentitledduring.ForeColor = System.Drawing.Color.Transparent
        Me.btnleaveentitledduring.Location = New System.Drawing.Point(616, 125)
        Me.btnleaveentitledduring.Name = "btnleaveentitledduring"
        Me.btnleaveentitledduring.Size = New System.Drawing.Size(23, 20)
        Me.btnleaveentitledduring.TabIndex = 7
        Me.btnleaveentitledduring.UseVisualStyleBackColor = True
        '
        'btn10monthstotalsalary
        '
        Me.btn10monthstotalsalary.BackgroundImage = My.Resources.Resources.ExternalDetails1
        Me.btn10monthstotalsalary.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn10monthstotalsalary.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn10monthstotalsalary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn10monthstotalsalary.ForeColor = System.Drawing.Color.Transparent
        Me.btn10monthstotalsalary.Location = New System.Drawing.Point(616, 68)
        Me.btn10monthstotalsalary.Name = "btn10monthstotalsalary"
        Me.btn10monthstotalsalary.Size = New System.Drawing.Size(23, 20)
        Me.btn10monthstotalsalary.TabIndex = 4
        Me.btn10monthstotalsalary.UseVisualStyleBackColor = True
        '
        'btnDurationofserviceperiod
        '
        Me.btnDurationofserviceperiod.BackgroundImage = My.Resources.Resources.ExternalDetails1
        Me.btnDurationofserviceperiod.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDurationofserviceperiod.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDurationofserviceperiod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDurationofserviceperiod.ForeColor = System.Drawing.Color.Transparent
        Me.btnDurationofserviceperiod.Location = New System.Drawing.Point(616, 40)
        Me.btnDurationofserviceperiod.Name = "btnDurationofserviceperiod"
        Me.btnDurationofserviceperiod.Size = New System.Drawing.Size(23, 20)
        Me.btnDurationofserviceperiod.TabIndex = 2
        Me.btnDurationofserviceperiod.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(241, 297)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(373, 13)
        Me.Label11.TabIndex = 107
        Me.Label11.Text = "Taxable leave salary (from leave salary received at the time of retirement)"
        '
        'TotalLeaveSalary
        '
        Me.TotalLeaveSalary.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TotalLeaveSalary.Enabled = False
        Me.TotalLeaveSalary.Location = New System.Drawing.Point(626, 293)
        Me.TotalLeaveSalary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TotalLeaveSalary.MaxLength = 15
        Me.TotalLeaveSalary.Name = "TotalLeaveSalary"
        Me.TotalLeaveSalary.Size = New System.Drawing.Size(107, 20)
        Me.TotalLeaveSalary.TabIndex = 13
        Me.TotalLeaveSalary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalLeaveSalary.ThemeName = "ValrelixETDS"
        '
        'ExemptedLeaveSalary
        '
        Me.ExemptedLeaveSalary.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ExemptedLeaveSalary.Enabled = False
        Me.ExemptedLeaveSalary.Location = New System.Drawing.Point(499, 265)
        Me.ExemptedLeaveSalary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ExemptedLeaveSalary.MaxLength = 15
        Me.ExemptedLeaveSalary.Name = "ExemptedLeaveSalary"
        Me.ExemptedLeaveSalary.Size = New System.Drawing.Size(107, 20)
        Me.ExemptedLeaveSalary.TabIndex = 12
        Me.ExemptedLeaveSalary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ExemptedLeaveSalary.ThemeName = "ValrelixETDS"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 268)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(118, 13)
        Me.Label10.TabIndex = 105
        Me.Label10.Text = "Exempted leave salary"
        '
        'LeaveSalaryAtRetirementTime
        '
        Me.LeaveSalaryAtRetirementTime.Location = New System.Drawing.Point(499, 237)
        Me.LeaveSalaryAtRetirementTime.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveSalaryAtRetirementTime.MaxLength = 15
        Me.LeaveSalaryAtRetirementTime.Name = "LeaveSalaryAtRetirementTime"
        Me.LeaveSalaryAtRetirementTime.Size = New System.Drawing.Size(107, 20)
        Me.LeaveSalaryAtRetirementTime.TabIndex = 11
        Me.LeaveSalaryAtRetirementTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveSalaryAtRetirementTime.ThemeName = "ValrelixETDS"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 240)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(240, 13)
        Me.Label9.TabIndex = 103
        Me.Label9.Text = "Leave salary received at the time of retirement"
        '
        'ExemptionClaimed
        '
        Me.ExemptionClaimed.Location = New System.Drawing.Point(499, 209)
        Me.ExemptionClaimed.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ExemptionClaimed.MaxLength = 15
        Me.ExemptionClaimed.Name = "ExemptionClaimed"
        Me.ExemptionClaimed.Size = New System.Drawing.Size(107, 20)
        Me.ExemptionClaimed.TabIndex = 10
        Me.ExemptionClaimed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ExemptionClaimed.ThemeName = "ValrelixETDS"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 212)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(349, 13)
        Me.Label8.TabIndex = 101
        Me.Label8.Text = "Exemption claimed 'in earlier years' / 'from other employers' (if any)"
        '
        'BalanceLeaveCreditAtRetirement
        '
        Me.BalanceLeaveCreditAtRetirement.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BalanceLeaveCreditAtRetirement.Enabled = False
        Me.BalanceLeaveCreditAtRetirement.Location = New System.Drawing.Point(499, 181)
        Me.BalanceLeaveCreditAtRetirement.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BalanceLeaveCreditAtRetirement.MaxLength = 15
        Me.BalanceLeaveCreditAtRetirement.Name = "BalanceLeaveCreditAtRetirement"
        Me.BalanceLeaveCreditAtRetirement.Size = New System.Drawing.Size(107, 20)
        Me.BalanceLeaveCreditAtRetirement.TabIndex = 9
        Me.BalanceLeaveCreditAtRetirement.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.BalanceLeaveCreditAtRetirement.ThemeName = "ValrelixETDS"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 184)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(344, 13)
        Me.Label7.TabIndex = 99
        Me.Label7.Text = "Balance leave credit available at the time of retirement (In months)"
        '
        'LeaveAvailedOrEncashmentDuringServicePeriod
        '
        Me.LeaveAvailedOrEncashmentDuringServicePeriod.Location = New System.Drawing.Point(499, 153)
        Me.LeaveAvailedOrEncashmentDuringServicePeriod.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveAvailedOrEncashmentDuringServicePeriod.MaxLength = 3
        Me.LeaveAvailedOrEncashmentDuringServicePeriod.Name = "LeaveAvailedOrEncashmentDuringServicePeriod"
        Me.LeaveAvailedOrEncashmentDuringServicePeriod.Size = New System.Drawing.Size(107, 20)
        Me.LeaveAvailedOrEncashmentDuringServicePeriod.TabIndex = 8
        Me.LeaveAvailedOrEncashmentDuringServicePeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveAvailedOrEncashmentDuringServicePeriod.ThemeName = "ValrelixETDS"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 156)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(330, 13)
        Me.Label6.TabIndex = 97
        Me.Label6.Text = "Leave availed or encashment during the service period (In days)"
        '
        'LeaveDuringServicePeriod
        '
        Me.LeaveDuringServicePeriod.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LeaveDuringServicePeriod.Enabled = False
        Me.LeaveDuringServicePeriod.Location = New System.Drawing.Point(499, 125)
        Me.LeaveDuringServicePeriod.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LeaveDuringServicePeriod.MaxLength = 15
        Me.LeaveDuringServicePeriod.Name = "LeaveDuringServicePeriod"
        Me.LeaveDuringServicePeriod.Size = New System.Drawing.Size(107, 20)
        Me.LeaveDuringServicePeriod.TabIndex = 6
        Me.LeaveDuringServicePeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LeaveDuringServicePeriod.ThemeName = "ValrelixETDS"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(255, 13)
        Me.Label5.TabIndex = 95
        Me.Label5.Text = "Leave entitled during the service period (in days)"
        '
        'txtLast10MonthAvgSalary
        '
        Me.txtLast10MonthAvgSalary.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLast10MonthAvgSalary.Enabled = False
        Me.txtLast10MonthAvgSalary.Location = New System.Drawing.Point(499, 96)
        Me.txtLast10MonthAvgSalary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLast10MonthAvgSalary.MaxLength = 15
        Me.txtLast10MonthAvgSalary.Name = "txtLast10MonthAvgSalary"
        Me.txtLast10MonthAvgSalary.Size = New System.Drawing.Size(107, 20)
        Me.txtLast10MonthAvgSalary.TabIndex = 5
        Me.txtLast10MonthAvgSalary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLast10MonthAvgSalary.ThemeName = "ValrelixETDS"
        '
        'Last10MonthTotalSalary
        '
        Me.Last10MonthTotalSalary.Location = New System.Drawing.Point(499, 68)
        Me.Last10MonthTotalSalary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Last10MonthTotalSalary.MaxLength = 15
        Me.Last10MonthTotalSalary.Name = "Last10MonthTotalSalary"
        Me.Last10MonthTotalSalary.Size = New System.Drawing.Size(107, 20)
        Me.Last10MonthTotalSalary.TabIndex = 3
        Me.Last10MonthTotalSalary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Last10MonthTotalSalary.ThemeName = "ValrelixETDS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(139, 13)
        Me.Label4.TabIndex = 93
        Me.Label4.Text = "10 month's average salary"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(244, 13)
        Me.Label2.TabIndex = 93
        Me.Label2.Text = "Salary of past 10 months preceding retirement"
        '
        'ServiceLengthYear
        '
        Me.ServiceLengthYear.Location = New System.Drawing.Point(499, 40)
        Me.ServiceLengthYear.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ServiceLengthYear.MaxLength = 2
        Me.ServiceLengthYear.Name = "ServiceLengthYear"
        Me.ServiceLengthYear.Size = New System.Drawing.Size(107, 20)
        Me.ServiceLengthYear.TabIndex = 1
        Me.ServiceLengthYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ServiceLengthYear.ThemeName = "ValrelixETDS"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(12, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(246, 13)
        Me.Label3.TabIndex = 83
        Me.Label3.Text = "Leave salary received at the time of retirement"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(202, 13)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "Duration of service (in complete years)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 240)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(354, 13)
        Me.Label12.TabIndex = 103
        Me.Label12.Text = "Leave salary received during current year before retirement (Taxable)"
        Me.Label12.Visible = False
        '
        'CurrentYearLeaveSalary
        '
        Me.CurrentYearLeaveSalary.Location = New System.Drawing.Point(499, 237)
        Me.CurrentYearLeaveSalary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CurrentYearLeaveSalary.MaxLength = 15
        Me.CurrentYearLeaveSalary.Name = "CurrentYearLeaveSalary"
        Me.CurrentYearLeaveSalary.Size = New System.Drawing.Size(107, 20)
        Me.CurrentYearLeaveSalary.TabIndex = 11
        Me.CurrentYearLeaveSalary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CurrentYearLeaveSalary.ThemeName = "ValrelixETDS"
        Me.CurrentYearLeaveSalary.Visible = False
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cancelButton.Location = New System.Drawing.Point(457, 429)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 17
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Location = New System.Drawing.Point(373, 429)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 16
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(289, 429)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 15
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(207, 429)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 14
        Me.btnSave.Text = "Save"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Location = New System.Drawing.Point(29, 320)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(687, 225)
        Me.Panel3.TabIndex = 96
        Me.Panel3.Visible = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.CalcServiceLengthYear)
        Me.Panel4.Controls.Add(Me.RadButton1)
        Me.Panel4.Controls.Add(Me.RetirementDate)
        Me.Panel4.Controls.Add(Me.JoiningDate)
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Location = New System.Drawing.Point(17, 13)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(638, 200)
        Me.Panel4.TabIndex = 0
        '
        'CalcServiceLengthYear
        '
        Me.CalcServiceLengthYear.Location = New System.Drawing.Point(493, 91)
        Me.CalcServiceLengthYear.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CalcServiceLengthYear.MaxLength = 15
        Me.CalcServiceLengthYear.Name = "CalcServiceLengthYear"
        Me.CalcServiceLengthYear.Size = New System.Drawing.Size(107, 20)
        Me.CalcServiceLengthYear.TabIndex = 104
        Me.CalcServiceLengthYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CalcServiceLengthYear.ThemeName = "ValrelixETDS"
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
        Me.RetirementDate.Location = New System.Drawing.Point(493, 63)
        Me.RetirementDate.Name = "RetirementDate"
        Me.RetirementDate.Size = New System.Drawing.Size(107, 20)
        Me.RetirementDate.TabIndex = 102
        Me.RetirementDate.Value = New Date(2018, 8, 22, 0, 0, 0, 0)
        '
        'JoiningDate
        '
        Me.JoiningDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.JoiningDate.Location = New System.Drawing.Point(493, 36)
        Me.JoiningDate.Name = "JoiningDate"
        Me.JoiningDate.Size = New System.Drawing.Size(107, 20)
        Me.JoiningDate.TabIndex = 101
        Me.JoiningDate.Value = New Date(2018, 8, 22, 0, 0, 0, 0)
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(18, 94)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(238, 13)
        Me.Label16.TabIndex = 100
        Me.Label16.Text = "Duration of service period (in complete Years)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(18, 65)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(162, 13)
        Me.Label15.TabIndex = 99
        Me.Label15.Text = "Date of retirement/leaving job"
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
        Me.Label13.Size = New System.Drawing.Size(250, 19)
        Me.Label13.TabIndex = 94
        Me.Label13.Text = "Computation of duration service period"
        '
        'frmLeaveSalaryBenfits
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(745, 463)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmLeaveSalaryBenfits"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Leave salary received at the time of retirement"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.TotalLeaveSalary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExemptedLeaveSalary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveSalaryAtRetirementTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExemptionClaimed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BalanceLeaveCreditAtRetirement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveAvailedOrEncashmentDuringServicePeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeaveDuringServicePeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLast10MonthAvgSalary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Last10MonthTotalSalary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServiceLengthYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrentYearLeaveSalary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.CalcServiceLengthYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Private WithEvents cancelButton As Telerik.WinControls.UI.RadButton
    Private WithEvents resetButton As Telerik.WinControls.UI.RadButton
    Private WithEvents save_grid_changes_and_exit As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents ServiceLengthYear As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Last10MonthTotalSalary As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents LeaveDuringServicePeriod As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtLast10MonthAvgSalary As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents BalanceLeaveCreditAtRetirement As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents LeaveAvailedOrEncashmentDuringServicePeriod As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents ExemptionClaimed As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents LeaveSalaryAtRetirementTime As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents ExemptedLeaveSalary As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents TotalLeaveSalary As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents btn10monthstotalsalary As Button
    Friend WithEvents btnDurationofserviceperiod As Button
    Friend WithEvents btnleaveentitledduring As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Private WithEvents RadButton1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RetirementDate As DateTimePicker
    Friend WithEvents JoiningDate As DateTimePicker
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Button4 As Button
    Friend WithEvents Label13 As Label
    Friend WithEvents CalcServiceLengthYear As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents CurrentYearLeaveSalary As Telerik.WinControls.UI.RadTextBox
End Class
