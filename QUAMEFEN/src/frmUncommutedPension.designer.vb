<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUncommutedPension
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtTotalTaxableRetirementBenefit = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotalPensionAmount = New Telerik.WinControls.UI.RadTextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtTaxableRetirementBenefit12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableRetirementBenefit11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableRetirementBenefit10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableRetirementBenefit9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableRetirementBenefit8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableRetirementBenefit7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableRetirementBenefit6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableRetirementBenefit5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableRetirementBenefit4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableRetirementBenefit3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableRetirementBenefit2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableRetirementBenefit1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPensionAmount12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPensionAmount11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPensionAmount10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPensionAmount9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPensionAmount8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPensionAmount7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPensionAmount6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPensionAmount5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPensionAmount4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPensionAmount3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPensionAmount2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPensionAmount1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.txtTotalTaxableRetirementBenefit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPensionAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableRetirementBenefit12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableRetirementBenefit11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableRetirementBenefit10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableRetirementBenefit9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableRetirementBenefit8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableRetirementBenefit7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableRetirementBenefit6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableRetirementBenefit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableRetirementBenefit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableRetirementBenefit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableRetirementBenefit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableRetirementBenefit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPensionAmount12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPensionAmount11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPensionAmount10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPensionAmount9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPensionAmount8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPensionAmount7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPensionAmount6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPensionAmount5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPensionAmount4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPensionAmount3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPensionAmount2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPensionAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel2.Controls.Add(Me.txtTotalTaxableRetirementBenefit)
        Me.Panel2.Controls.Add(Me.txtTotalPensionAmount)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.txtTaxableRetirementBenefit12)
        Me.Panel2.Controls.Add(Me.txtTaxableRetirementBenefit11)
        Me.Panel2.Controls.Add(Me.txtTaxableRetirementBenefit10)
        Me.Panel2.Controls.Add(Me.txtTaxableRetirementBenefit9)
        Me.Panel2.Controls.Add(Me.txtTaxableRetirementBenefit8)
        Me.Panel2.Controls.Add(Me.txtTaxableRetirementBenefit7)
        Me.Panel2.Controls.Add(Me.txtTaxableRetirementBenefit6)
        Me.Panel2.Controls.Add(Me.txtTaxableRetirementBenefit5)
        Me.Panel2.Controls.Add(Me.txtTaxableRetirementBenefit4)
        Me.Panel2.Controls.Add(Me.txtTaxableRetirementBenefit3)
        Me.Panel2.Controls.Add(Me.txtTaxableRetirementBenefit2)
        Me.Panel2.Controls.Add(Me.txtTaxableRetirementBenefit1)
        Me.Panel2.Controls.Add(Me.txtPensionAmount12)
        Me.Panel2.Controls.Add(Me.txtPensionAmount11)
        Me.Panel2.Controls.Add(Me.txtPensionAmount10)
        Me.Panel2.Controls.Add(Me.txtPensionAmount9)
        Me.Panel2.Controls.Add(Me.txtPensionAmount8)
        Me.Panel2.Controls.Add(Me.txtPensionAmount7)
        Me.Panel2.Controls.Add(Me.txtPensionAmount6)
        Me.Panel2.Controls.Add(Me.txtPensionAmount5)
        Me.Panel2.Controls.Add(Me.txtPensionAmount4)
        Me.Panel2.Controls.Add(Me.txtPensionAmount3)
        Me.Panel2.Controls.Add(Me.txtPensionAmount2)
        Me.Panel2.Controls.Add(Me.txtPensionAmount1)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(745, 423)
        Me.Panel2.TabIndex = 66
        '
        'txtTotalTaxableRetirementBenefit
        '
        Me.txtTotalTaxableRetirementBenefit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotalTaxableRetirementBenefit.Enabled = False
        Me.txtTotalTaxableRetirementBenefit.Location = New System.Drawing.Point(578, 356)
        Me.txtTotalTaxableRetirementBenefit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotalTaxableRetirementBenefit.MaxLength = 15
        Me.txtTotalTaxableRetirementBenefit.Name = "txtTotalTaxableRetirementBenefit"
        Me.txtTotalTaxableRetirementBenefit.Size = New System.Drawing.Size(108, 20)
        Me.txtTotalTaxableRetirementBenefit.TabIndex = 52
        Me.txtTotalTaxableRetirementBenefit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalTaxableRetirementBenefit.ThemeName = "ValrelixETDS"
        '
        'txtTotalPensionAmount
        '
        Me.txtTotalPensionAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotalPensionAmount.Enabled = False
        Me.txtTotalPensionAmount.Location = New System.Drawing.Point(418, 356)
        Me.txtTotalPensionAmount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotalPensionAmount.MaxLength = 15
        Me.txtTotalPensionAmount.Name = "txtTotalPensionAmount"
        Me.txtTotalPensionAmount.Size = New System.Drawing.Size(107, 20)
        Me.txtTotalPensionAmount.TabIndex = 51
        Me.txtTotalPensionAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalPensionAmount.ThemeName = "ValrelixETDS"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(334, 360)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(34, 15)
        Me.Label20.TabIndex = 145
        Me.Label20.Text = "Total"
        '
        'txtTaxableRetirementBenefit12
        '
        Me.txtTaxableRetirementBenefit12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableRetirementBenefit12.Enabled = False
        Me.txtTaxableRetirementBenefit12.Location = New System.Drawing.Point(578, 326)
        Me.txtTaxableRetirementBenefit12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableRetirementBenefit12.MaxLength = 15
        Me.txtTaxableRetirementBenefit12.Name = "txtTaxableRetirementBenefit12"
        Me.txtTaxableRetirementBenefit12.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxableRetirementBenefit12.TabIndex = 48
        Me.txtTaxableRetirementBenefit12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableRetirementBenefit12.ThemeName = "ValrelixETDS"
        '
        'txtTaxableRetirementBenefit11
        '
        Me.txtTaxableRetirementBenefit11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableRetirementBenefit11.Enabled = False
        Me.txtTaxableRetirementBenefit11.Location = New System.Drawing.Point(578, 300)
        Me.txtTaxableRetirementBenefit11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableRetirementBenefit11.MaxLength = 15
        Me.txtTaxableRetirementBenefit11.Name = "txtTaxableRetirementBenefit11"
        Me.txtTaxableRetirementBenefit11.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxableRetirementBenefit11.TabIndex = 44
        Me.txtTaxableRetirementBenefit11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableRetirementBenefit11.ThemeName = "ValrelixETDS"
        '
        'txtTaxableRetirementBenefit10
        '
        Me.txtTaxableRetirementBenefit10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableRetirementBenefit10.Enabled = False
        Me.txtTaxableRetirementBenefit10.Location = New System.Drawing.Point(578, 274)
        Me.txtTaxableRetirementBenefit10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableRetirementBenefit10.MaxLength = 15
        Me.txtTaxableRetirementBenefit10.Name = "txtTaxableRetirementBenefit10"
        Me.txtTaxableRetirementBenefit10.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxableRetirementBenefit10.TabIndex = 40
        Me.txtTaxableRetirementBenefit10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableRetirementBenefit10.ThemeName = "ValrelixETDS"
        '
        'txtTaxableRetirementBenefit9
        '
        Me.txtTaxableRetirementBenefit9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableRetirementBenefit9.Enabled = False
        Me.txtTaxableRetirementBenefit9.Location = New System.Drawing.Point(578, 248)
        Me.txtTaxableRetirementBenefit9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableRetirementBenefit9.MaxLength = 15
        Me.txtTaxableRetirementBenefit9.Name = "txtTaxableRetirementBenefit9"
        Me.txtTaxableRetirementBenefit9.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxableRetirementBenefit9.TabIndex = 36
        Me.txtTaxableRetirementBenefit9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableRetirementBenefit9.ThemeName = "ValrelixETDS"
        '
        'txtTaxableRetirementBenefit8
        '
        Me.txtTaxableRetirementBenefit8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableRetirementBenefit8.Enabled = False
        Me.txtTaxableRetirementBenefit8.Location = New System.Drawing.Point(578, 222)
        Me.txtTaxableRetirementBenefit8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableRetirementBenefit8.MaxLength = 15
        Me.txtTaxableRetirementBenefit8.Name = "txtTaxableRetirementBenefit8"
        Me.txtTaxableRetirementBenefit8.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxableRetirementBenefit8.TabIndex = 32
        Me.txtTaxableRetirementBenefit8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableRetirementBenefit8.ThemeName = "ValrelixETDS"
        '
        'txtTaxableRetirementBenefit7
        '
        Me.txtTaxableRetirementBenefit7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableRetirementBenefit7.Enabled = False
        Me.txtTaxableRetirementBenefit7.Location = New System.Drawing.Point(578, 196)
        Me.txtTaxableRetirementBenefit7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableRetirementBenefit7.MaxLength = 15
        Me.txtTaxableRetirementBenefit7.Name = "txtTaxableRetirementBenefit7"
        Me.txtTaxableRetirementBenefit7.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxableRetirementBenefit7.TabIndex = 28
        Me.txtTaxableRetirementBenefit7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableRetirementBenefit7.ThemeName = "ValrelixETDS"
        '
        'txtTaxableRetirementBenefit6
        '
        Me.txtTaxableRetirementBenefit6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableRetirementBenefit6.Enabled = False
        Me.txtTaxableRetirementBenefit6.Location = New System.Drawing.Point(578, 170)
        Me.txtTaxableRetirementBenefit6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableRetirementBenefit6.MaxLength = 15
        Me.txtTaxableRetirementBenefit6.Name = "txtTaxableRetirementBenefit6"
        Me.txtTaxableRetirementBenefit6.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxableRetirementBenefit6.TabIndex = 24
        Me.txtTaxableRetirementBenefit6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableRetirementBenefit6.ThemeName = "ValrelixETDS"
        '
        'txtTaxableRetirementBenefit5
        '
        Me.txtTaxableRetirementBenefit5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableRetirementBenefit5.Enabled = False
        Me.txtTaxableRetirementBenefit5.Location = New System.Drawing.Point(578, 144)
        Me.txtTaxableRetirementBenefit5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableRetirementBenefit5.MaxLength = 15
        Me.txtTaxableRetirementBenefit5.Name = "txtTaxableRetirementBenefit5"
        Me.txtTaxableRetirementBenefit5.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxableRetirementBenefit5.TabIndex = 20
        Me.txtTaxableRetirementBenefit5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableRetirementBenefit5.ThemeName = "ValrelixETDS"
        '
        'txtTaxableRetirementBenefit4
        '
        Me.txtTaxableRetirementBenefit4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableRetirementBenefit4.Enabled = False
        Me.txtTaxableRetirementBenefit4.Location = New System.Drawing.Point(578, 118)
        Me.txtTaxableRetirementBenefit4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableRetirementBenefit4.MaxLength = 15
        Me.txtTaxableRetirementBenefit4.Name = "txtTaxableRetirementBenefit4"
        Me.txtTaxableRetirementBenefit4.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxableRetirementBenefit4.TabIndex = 16
        Me.txtTaxableRetirementBenefit4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableRetirementBenefit4.ThemeName = "ValrelixETDS"
        '
        'txtTaxableRetirementBenefit3
        '
        Me.txtTaxableRetirementBenefit3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableRetirementBenefit3.Enabled = False
        Me.txtTaxableRetirementBenefit3.Location = New System.Drawing.Point(578, 92)
        Me.txtTaxableRetirementBenefit3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableRetirementBenefit3.MaxLength = 15
        Me.txtTaxableRetirementBenefit3.Name = "txtTaxableRetirementBenefit3"
        Me.txtTaxableRetirementBenefit3.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxableRetirementBenefit3.TabIndex = 12
        Me.txtTaxableRetirementBenefit3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableRetirementBenefit3.ThemeName = "ValrelixETDS"
        '
        'txtTaxableRetirementBenefit2
        '
        Me.txtTaxableRetirementBenefit2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableRetirementBenefit2.Enabled = False
        Me.txtTaxableRetirementBenefit2.Location = New System.Drawing.Point(578, 66)
        Me.txtTaxableRetirementBenefit2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableRetirementBenefit2.MaxLength = 15
        Me.txtTaxableRetirementBenefit2.Name = "txtTaxableRetirementBenefit2"
        Me.txtTaxableRetirementBenefit2.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxableRetirementBenefit2.TabIndex = 8
        Me.txtTaxableRetirementBenefit2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableRetirementBenefit2.ThemeName = "ValrelixETDS"
        '
        'txtTaxableRetirementBenefit1
        '
        Me.txtTaxableRetirementBenefit1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableRetirementBenefit1.Enabled = False
        Me.txtTaxableRetirementBenefit1.Location = New System.Drawing.Point(578, 40)
        Me.txtTaxableRetirementBenefit1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableRetirementBenefit1.MaxLength = 15
        Me.txtTaxableRetirementBenefit1.Name = "txtTaxableRetirementBenefit1"
        Me.txtTaxableRetirementBenefit1.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxableRetirementBenefit1.TabIndex = 4
        Me.txtTaxableRetirementBenefit1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableRetirementBenefit1.ThemeName = "ValrelixETDS"
        '
        'txtPensionAmount12
        '
        Me.txtPensionAmount12.Location = New System.Drawing.Point(418, 326)
        Me.txtPensionAmount12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPensionAmount12.MaxLength = 15
        Me.txtPensionAmount12.Name = "txtPensionAmount12"
        Me.txtPensionAmount12.Size = New System.Drawing.Size(107, 20)
        Me.txtPensionAmount12.TabIndex = 47
        Me.txtPensionAmount12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensionAmount12.ThemeName = "ValrelixETDS"
        '
        'txtPensionAmount11
        '
        Me.txtPensionAmount11.Location = New System.Drawing.Point(418, 300)
        Me.txtPensionAmount11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPensionAmount11.MaxLength = 15
        Me.txtPensionAmount11.Name = "txtPensionAmount11"
        Me.txtPensionAmount11.Size = New System.Drawing.Size(107, 20)
        Me.txtPensionAmount11.TabIndex = 43
        Me.txtPensionAmount11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensionAmount11.ThemeName = "ValrelixETDS"
        '
        'txtPensionAmount10
        '
        Me.txtPensionAmount10.Location = New System.Drawing.Point(418, 274)
        Me.txtPensionAmount10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPensionAmount10.MaxLength = 15
        Me.txtPensionAmount10.Name = "txtPensionAmount10"
        Me.txtPensionAmount10.Size = New System.Drawing.Size(107, 20)
        Me.txtPensionAmount10.TabIndex = 39
        Me.txtPensionAmount10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensionAmount10.ThemeName = "ValrelixETDS"
        '
        'txtPensionAmount9
        '
        Me.txtPensionAmount9.Location = New System.Drawing.Point(418, 248)
        Me.txtPensionAmount9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPensionAmount9.MaxLength = 15
        Me.txtPensionAmount9.Name = "txtPensionAmount9"
        Me.txtPensionAmount9.Size = New System.Drawing.Size(107, 20)
        Me.txtPensionAmount9.TabIndex = 35
        Me.txtPensionAmount9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensionAmount9.ThemeName = "ValrelixETDS"
        '
        'txtPensionAmount8
        '
        Me.txtPensionAmount8.Location = New System.Drawing.Point(418, 222)
        Me.txtPensionAmount8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPensionAmount8.MaxLength = 15
        Me.txtPensionAmount8.Name = "txtPensionAmount8"
        Me.txtPensionAmount8.Size = New System.Drawing.Size(107, 20)
        Me.txtPensionAmount8.TabIndex = 31
        Me.txtPensionAmount8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensionAmount8.ThemeName = "ValrelixETDS"
        '
        'txtPensionAmount7
        '
        Me.txtPensionAmount7.Location = New System.Drawing.Point(418, 196)
        Me.txtPensionAmount7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPensionAmount7.MaxLength = 15
        Me.txtPensionAmount7.Name = "txtPensionAmount7"
        Me.txtPensionAmount7.Size = New System.Drawing.Size(107, 20)
        Me.txtPensionAmount7.TabIndex = 27
        Me.txtPensionAmount7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensionAmount7.ThemeName = "ValrelixETDS"
        '
        'txtPensionAmount6
        '
        Me.txtPensionAmount6.Location = New System.Drawing.Point(418, 170)
        Me.txtPensionAmount6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPensionAmount6.MaxLength = 15
        Me.txtPensionAmount6.Name = "txtPensionAmount6"
        Me.txtPensionAmount6.Size = New System.Drawing.Size(107, 20)
        Me.txtPensionAmount6.TabIndex = 23
        Me.txtPensionAmount6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensionAmount6.ThemeName = "ValrelixETDS"
        '
        'txtPensionAmount5
        '
        Me.txtPensionAmount5.Location = New System.Drawing.Point(418, 144)
        Me.txtPensionAmount5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPensionAmount5.MaxLength = 15
        Me.txtPensionAmount5.Name = "txtPensionAmount5"
        Me.txtPensionAmount5.Size = New System.Drawing.Size(107, 20)
        Me.txtPensionAmount5.TabIndex = 19
        Me.txtPensionAmount5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensionAmount5.ThemeName = "ValrelixETDS"
        '
        'txtPensionAmount4
        '
        Me.txtPensionAmount4.Location = New System.Drawing.Point(418, 118)
        Me.txtPensionAmount4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPensionAmount4.MaxLength = 15
        Me.txtPensionAmount4.Name = "txtPensionAmount4"
        Me.txtPensionAmount4.Size = New System.Drawing.Size(107, 20)
        Me.txtPensionAmount4.TabIndex = 15
        Me.txtPensionAmount4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensionAmount4.ThemeName = "ValrelixETDS"
        '
        'txtPensionAmount3
        '
        Me.txtPensionAmount3.Location = New System.Drawing.Point(418, 92)
        Me.txtPensionAmount3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPensionAmount3.MaxLength = 15
        Me.txtPensionAmount3.Name = "txtPensionAmount3"
        Me.txtPensionAmount3.Size = New System.Drawing.Size(107, 20)
        Me.txtPensionAmount3.TabIndex = 11
        Me.txtPensionAmount3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensionAmount3.ThemeName = "ValrelixETDS"
        '
        'txtPensionAmount2
        '
        Me.txtPensionAmount2.Location = New System.Drawing.Point(418, 66)
        Me.txtPensionAmount2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPensionAmount2.MaxLength = 15
        Me.txtPensionAmount2.Name = "txtPensionAmount2"
        Me.txtPensionAmount2.Size = New System.Drawing.Size(107, 20)
        Me.txtPensionAmount2.TabIndex = 7
        Me.txtPensionAmount2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensionAmount2.ThemeName = "ValrelixETDS"
        '
        'txtPensionAmount1
        '
        Me.txtPensionAmount1.Location = New System.Drawing.Point(418, 40)
        Me.txtPensionAmount1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPensionAmount1.MaxLength = 15
        Me.txtPensionAmount1.Name = "txtPensionAmount1"
        Me.txtPensionAmount1.Size = New System.Drawing.Size(107, 20)
        Me.txtPensionAmount1.TabIndex = 3
        Me.txtPensionAmount1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPensionAmount1.ThemeName = "ValrelixETDS"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 326)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(39, 13)
        Me.Label17.TabIndex = 94
        Me.Label17.Text = "March"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 300)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 13)
        Me.Label16.TabIndex = 93
        Me.Label16.Text = "February"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 274)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(46, 13)
        Me.Label15.TabIndex = 92
        Me.Label15.Text = "January"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 248)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(58, 13)
        Me.Label14.TabIndex = 91
        Me.Label14.Text = "December"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 222)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(59, 13)
        Me.Label13.TabIndex = 90
        Me.Label13.Text = "November"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 196)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(49, 13)
        Me.Label12.TabIndex = 89
        Me.Label12.Text = "October"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 170)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 13)
        Me.Label11.TabIndex = 88
        Me.Label11.Text = "September"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 144)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.TabIndex = 87
        Me.Label10.Text = "August"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 118)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 13)
        Me.Label9.TabIndex = 86
        Me.Label9.Text = "July"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 92)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 85
        Me.Label8.Text = "June"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 13)
        Me.Label7.TabIndex = 84
        Me.Label7.Text = "May"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "April"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(584, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 15)
        Me.Label6.TabIndex = 82
        Me.Label6.Text = "Taxable amount"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(415, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 15)
        Me.Label3.TabIndex = 77
        Me.Label3.Text = "Amount of pension"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 15)
        Me.Label2.TabIndex = 76
        Me.Label2.Text = "Month"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cancelButton.Location = New System.Drawing.Point(457, 429)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 56
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Location = New System.Drawing.Point(373, 429)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 55
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(289, 429)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 54
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(207, 429)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 53
        Me.btnSave.Text = "Save"
        '
        'frmUncommutedPension
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(745, 463)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmUncommutedPension"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Uncommuted pension"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.txtTotalTaxableRetirementBenefit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPensionAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableRetirementBenefit12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableRetirementBenefit11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableRetirementBenefit10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableRetirementBenefit9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableRetirementBenefit8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableRetirementBenefit7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableRetirementBenefit6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableRetirementBenefit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableRetirementBenefit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableRetirementBenefit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableRetirementBenefit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableRetirementBenefit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPensionAmount12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPensionAmount11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPensionAmount10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPensionAmount9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPensionAmount8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPensionAmount7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPensionAmount6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPensionAmount5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPensionAmount4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPensionAmount3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPensionAmount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPensionAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Private WithEvents cancelButton As Telerik.WinControls.UI.RadButton
    Private WithEvents resetButton As Telerik.WinControls.UI.RadButton
    Private WithEvents save_grid_changes_and_exit As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPensionAmount1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableRetirementBenefit1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPensionAmount12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPensionAmount11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPensionAmount10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPensionAmount9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPensionAmount8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPensionAmount7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPensionAmount6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPensionAmount5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPensionAmount4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPensionAmount3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPensionAmount2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableRetirementBenefit12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableRetirementBenefit11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableRetirementBenefit10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableRetirementBenefit9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableRetirementBenefit8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableRetirementBenefit7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableRetirementBenefit6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableRetirementBenefit5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableRetirementBenefit4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableRetirementBenefit3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxableRetirementBenefit2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotalTaxableRetirementBenefit As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotalPensionAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
End Class
