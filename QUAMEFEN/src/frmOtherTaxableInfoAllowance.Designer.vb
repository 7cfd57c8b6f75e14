<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOtherTaxableInfoAllowance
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
        Me.MonthlyTATotal = New Telerik.WinControls.UI.RadTextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.NameOfAllowancetxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MonthlyEATotal = New Telerik.WinControls.UI.RadTextBox()
        Me.MonthlyDATotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA1 = New Telerik.WinControls.UI.RadTextBox()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.txtEA1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEA12 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAllowanceReceived12 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAllowanceReceived1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTA11 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTA10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtEA11 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtEA10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAllowanceReceived11 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtAllowanceReceived10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTA9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtTA5 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtEA9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtEA5 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtAllowanceReceived9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtAllowanceReceived5 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtTA8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA2 = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel1.SuspendLayout()
        CType(Me.MonthlyTATotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.NameOfAllowancetxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthlyEATotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthlyDATotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.MonthlyTATotal)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.MonthlyEATotal)
        Me.Panel1.Controls.Add(Me.MonthlyDATotal)
        Me.Panel1.Controls.Add(Me.txtTA12)
        Me.Panel1.Controls.Add(Me.txtTA1)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.txtEA1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtEA12)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtAllowanceReceived12)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtAllowanceReceived1)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtTA11)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtTA10)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtEA11)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtEA10)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.txtAllowanceReceived11)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtAllowanceReceived10)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.txtTA9)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.txtTA5)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.txtEA9)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtEA5)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.txtAllowanceReceived9)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.txtAllowanceReceived5)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.txtTA8)
        Me.Panel1.Controls.Add(Me.txtAllowanceReceived2)
        Me.Panel1.Controls.Add(Me.txtTA4)
        Me.Panel1.Controls.Add(Me.txtAllowanceReceived6)
        Me.Panel1.Controls.Add(Me.txtEA8)
        Me.Panel1.Controls.Add(Me.txtAllowanceReceived3)
        Me.Panel1.Controls.Add(Me.txtEA4)
        Me.Panel1.Controls.Add(Me.txtAllowanceReceived7)
        Me.Panel1.Controls.Add(Me.txtAllowanceReceived8)
        Me.Panel1.Controls.Add(Me.txtEA2)
        Me.Panel1.Controls.Add(Me.txtAllowanceReceived4)
        Me.Panel1.Controls.Add(Me.txtEA6)
        Me.Panel1.Controls.Add(Me.txtTA7)
        Me.Panel1.Controls.Add(Me.txtEA3)
        Me.Panel1.Controls.Add(Me.txtTA3)
        Me.Panel1.Controls.Add(Me.txtEA7)
        Me.Panel1.Controls.Add(Me.txtTA6)
        Me.Panel1.Controls.Add(Me.txtTA2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(745, 463)
        Me.Panel1.TabIndex = 0
        '
        'MonthlyTATotal
        '
        Me.MonthlyTATotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MonthlyTATotal.Enabled = False
        Me.MonthlyTATotal.Location = New System.Drawing.Point(586, 376)
        Me.MonthlyTATotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MonthlyTATotal.MaxLength = 15
        Me.MonthlyTATotal.Name = "MonthlyTATotal"
        Me.MonthlyTATotal.Size = New System.Drawing.Size(102, 20)
        Me.MonthlyTATotal.TabIndex = 40
        Me.MonthlyTATotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MonthlyTATotal.ThemeName = "ValrelixETDS"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(226, 376)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(34, 15)
        Me.Label20.TabIndex = 75
        Me.Label20.Text = "Total"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.NameOfAllowancetxt)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(745, 29)
        Me.Panel2.TabIndex = 0
        '
        'NameOfAllowancetxt
        '
        Me.NameOfAllowancetxt.Location = New System.Drawing.Point(120, 5)
        Me.NameOfAllowancetxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NameOfAllowancetxt.MaxLength = 15
        Me.NameOfAllowancetxt.Name = "NameOfAllowancetxt"
        Me.NameOfAllowancetxt.Size = New System.Drawing.Size(107, 20)
        Me.NameOfAllowancetxt.TabIndex = 1
        Me.NameOfAllowancetxt.ThemeName = "ValrelixETDS"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Name of Allowance:"
        '
        'MonthlyEATotal
        '
        Me.MonthlyEATotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MonthlyEATotal.Enabled = False
        Me.MonthlyEATotal.Location = New System.Drawing.Point(423, 376)
        Me.MonthlyEATotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MonthlyEATotal.MaxLength = 15
        Me.MonthlyEATotal.Name = "MonthlyEATotal"
        Me.MonthlyEATotal.Size = New System.Drawing.Size(119, 20)
        Me.MonthlyEATotal.TabIndex = 39
        Me.MonthlyEATotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MonthlyEATotal.ThemeName = "ValrelixETDS"
        '
        'MonthlyDATotal
        '
        Me.MonthlyDATotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MonthlyDATotal.Enabled = False
        Me.MonthlyDATotal.Location = New System.Drawing.Point(276, 376)
        Me.MonthlyDATotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MonthlyDATotal.MaxLength = 15
        Me.MonthlyDATotal.Name = "MonthlyDATotal"
        Me.MonthlyDATotal.Size = New System.Drawing.Size(107, 20)
        Me.MonthlyDATotal.TabIndex = 38
        Me.MonthlyDATotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MonthlyDATotal.ThemeName = "ValrelixETDS"
        '
        'txtTA12
        '
        Me.txtTA12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA12.Enabled = False
        Me.txtTA12.Location = New System.Drawing.Point(586, 352)
        Me.txtTA12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA12.MaxLength = 15
        Me.txtTA12.Name = "txtTA12"
        Me.txtTA12.Size = New System.Drawing.Size(102, 20)
        Me.txtTA12.TabIndex = 37
        Me.txtTA12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA12.ThemeName = "ValrelixETDS"
        '
        'txtTA1
        '
        Me.txtTA1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA1.Enabled = False
        Me.txtTA1.Location = New System.Drawing.Point(586, 71)
        Me.txtTA1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA1.MaxLength = 15
        Me.txtTA1.Name = "txtTA1"
        Me.txtTA1.Size = New System.Drawing.Size(102, 20)
        Me.txtTA1.TabIndex = 4
        Me.txtTA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA1.ThemeName = "ValrelixETDS"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(336, 429)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 47
        Me.btnSave.Text = "Save"
        '
        'txtEA1
        '
        Me.txtEA1.BackColor = System.Drawing.Color.White
        Me.txtEA1.Location = New System.Drawing.Point(423, 71)
        Me.txtEA1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA1.MaxLength = 15
        Me.txtEA1.Name = "txtEA1"
        Me.txtEA1.Size = New System.Drawing.Size(119, 20)
        Me.txtEA1.TabIndex = 3
        Me.txtEA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA1.ThemeName = "ValrelixETDS"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Month"
        '
        'txtEA12
        '
        Me.txtEA12.BackColor = System.Drawing.Color.White
        Me.txtEA12.Location = New System.Drawing.Point(423, 352)
        Me.txtEA12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA12.MaxLength = 15
        Me.txtEA12.Name = "txtEA12"
        Me.txtEA12.Size = New System.Drawing.Size(119, 20)
        Me.txtEA12.TabIndex = 36
        Me.txtEA12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA12.ThemeName = "ValrelixETDS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(277, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Amount received"
        '
        'txtAllowanceReceived12
        '
        Me.txtAllowanceReceived12.Location = New System.Drawing.Point(276, 352)
        Me.txtAllowanceReceived12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived12.MaxLength = 15
        Me.txtAllowanceReceived12.Name = "txtAllowanceReceived12"
        Me.txtAllowanceReceived12.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived12.TabIndex = 35
        Me.txtAllowanceReceived12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived12.ThemeName = "ValrelixETDS"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(421, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(122, 15)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Exempted allowance"
        '
        'txtAllowanceReceived1
        '
        Me.txtAllowanceReceived1.Location = New System.Drawing.Point(276, 71)
        Me.txtAllowanceReceived1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived1.MaxLength = 15
        Me.txtAllowanceReceived1.Name = "txtAllowanceReceived1"
        Me.txtAllowanceReceived1.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived1.TabIndex = 2
        Me.txtAllowanceReceived1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived1.ThemeName = "ValrelixETDS"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(584, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 15)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Taxable allowance"
        '
        'txtTA11
        '
        Me.txtTA11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA11.Enabled = False
        Me.txtTA11.Location = New System.Drawing.Point(586, 327)
        Me.txtTA11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA11.MaxLength = 15
        Me.txtTA11.Name = "txtTA11"
        Me.txtTA11.Size = New System.Drawing.Size(102, 20)
        Me.txtTA11.TabIndex = 34
        Me.txtTA11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA11.ThemeName = "ValrelixETDS"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 68)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "April"
        '
        'txtTA10
        '
        Me.txtTA10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA10.Enabled = False
        Me.txtTA10.Location = New System.Drawing.Point(586, 302)
        Me.txtTA10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA10.MaxLength = 15
        Me.txtTA10.Name = "txtTA10"
        Me.txtTA10.Size = New System.Drawing.Size(102, 20)
        Me.txtTA10.TabIndex = 31
        Me.txtTA10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA10.ThemeName = "ValrelixETDS"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 93)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "May"
        '
        'txtEA11
        '
        Me.txtEA11.BackColor = System.Drawing.Color.White
        Me.txtEA11.Location = New System.Drawing.Point(423, 327)
        Me.txtEA11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA11.MaxLength = 15
        Me.txtEA11.Name = "txtEA11"
        Me.txtEA11.Size = New System.Drawing.Size(119, 20)
        Me.txtEA11.TabIndex = 33
        Me.txtEA11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA11.ThemeName = "ValrelixETDS"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 118)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "June"
        '
        'txtEA10
        '
        Me.txtEA10.BackColor = System.Drawing.Color.White
        Me.txtEA10.Location = New System.Drawing.Point(423, 302)
        Me.txtEA10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA10.MaxLength = 15
        Me.txtEA10.Name = "txtEA10"
        Me.txtEA10.Size = New System.Drawing.Size(119, 20)
        Me.txtEA10.TabIndex = 30
        Me.txtEA10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA10.ThemeName = "ValrelixETDS"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 146)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "July"
        '
        'txtAllowanceReceived11
        '
        Me.txtAllowanceReceived11.Location = New System.Drawing.Point(276, 327)
        Me.txtAllowanceReceived11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived11.MaxLength = 15
        Me.txtAllowanceReceived11.Name = "txtAllowanceReceived11"
        Me.txtAllowanceReceived11.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived11.TabIndex = 32
        Me.txtAllowanceReceived11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived11.ThemeName = "ValrelixETDS"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 173)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "August"
        '
        'txtAllowanceReceived10
        '
        Me.txtAllowanceReceived10.Location = New System.Drawing.Point(276, 302)
        Me.txtAllowanceReceived10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived10.MaxLength = 15
        Me.txtAllowanceReceived10.Name = "txtAllowanceReceived10"
        Me.txtAllowanceReceived10.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived10.TabIndex = 29
        Me.txtAllowanceReceived10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived10.ThemeName = "ValrelixETDS"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 198)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "September"
        '
        'txtTA9
        '
        Me.txtTA9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA9.Enabled = False
        Me.txtTA9.Location = New System.Drawing.Point(586, 274)
        Me.txtTA9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA9.MaxLength = 15
        Me.txtTA9.Name = "txtTA9"
        Me.txtTA9.Size = New System.Drawing.Size(102, 20)
        Me.txtTA9.TabIndex = 28
        Me.txtTA9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA9.ThemeName = "ValrelixETDS"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 227)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 13)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "October"
        '
        'txtTA5
        '
        Me.txtTA5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA5.Enabled = False
        Me.txtTA5.Location = New System.Drawing.Point(586, 171)
        Me.txtTA5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA5.MaxLength = 15
        Me.txtTA5.Name = "txtTA5"
        Me.txtTA5.Size = New System.Drawing.Size(102, 20)
        Me.txtTA5.TabIndex = 16
        Me.txtTA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA5.ThemeName = "ValrelixETDS"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 253)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 13)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "November"
        '
        'txtEA9
        '
        Me.txtEA9.BackColor = System.Drawing.Color.White
        Me.txtEA9.Location = New System.Drawing.Point(423, 274)
        Me.txtEA9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA9.MaxLength = 15
        Me.txtEA9.Name = "txtEA9"
        Me.txtEA9.Size = New System.Drawing.Size(119, 20)
        Me.txtEA9.TabIndex = 27
        Me.txtEA9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA9.ThemeName = "ValrelixETDS"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 278)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "December"
        '
        'txtEA5
        '
        Me.txtEA5.BackColor = System.Drawing.Color.White
        Me.txtEA5.Location = New System.Drawing.Point(423, 171)
        Me.txtEA5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA5.MaxLength = 15
        Me.txtEA5.Name = "txtEA5"
        Me.txtEA5.Size = New System.Drawing.Size(119, 20)
        Me.txtEA5.TabIndex = 15
        Me.txtEA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA5.ThemeName = "ValrelixETDS"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 356)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "March"
        '
        'txtAllowanceReceived9
        '
        Me.txtAllowanceReceived9.Location = New System.Drawing.Point(276, 274)
        Me.txtAllowanceReceived9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived9.MaxLength = 15
        Me.txtAllowanceReceived9.Name = "txtAllowanceReceived9"
        Me.txtAllowanceReceived9.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived9.TabIndex = 26
        Me.txtAllowanceReceived9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived9.ThemeName = "ValrelixETDS"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 304)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(46, 13)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "January"
        '
        'txtAllowanceReceived5
        '
        Me.txtAllowanceReceived5.Location = New System.Drawing.Point(276, 171)
        Me.txtAllowanceReceived5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived5.MaxLength = 15
        Me.txtAllowanceReceived5.Name = "txtAllowanceReceived5"
        Me.txtAllowanceReceived5.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived5.TabIndex = 14
        Me.txtAllowanceReceived5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived5.ThemeName = "ValrelixETDS"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 331)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(52, 13)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "February"
        '
        'txtTA8
        '
        Me.txtTA8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA8.Enabled = False
        Me.txtTA8.Location = New System.Drawing.Point(586, 249)
        Me.txtTA8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA8.MaxLength = 15
        Me.txtTA8.Name = "txtTA8"
        Me.txtTA8.Size = New System.Drawing.Size(102, 20)
        Me.txtTA8.TabIndex = 25
        Me.txtTA8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA8.ThemeName = "ValrelixETDS"
        '
        'txtAllowanceReceived2
        '
        Me.txtAllowanceReceived2.Location = New System.Drawing.Point(276, 95)
        Me.txtAllowanceReceived2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived2.MaxLength = 15
        Me.txtAllowanceReceived2.Name = "txtAllowanceReceived2"
        Me.txtAllowanceReceived2.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived2.TabIndex = 5
        Me.txtAllowanceReceived2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived2.ThemeName = "ValrelixETDS"
        '
        'txtTA4
        '
        Me.txtTA4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA4.Enabled = False
        Me.txtTA4.Location = New System.Drawing.Point(586, 146)
        Me.txtTA4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA4.MaxLength = 15
        Me.txtTA4.Name = "txtTA4"
        Me.txtTA4.Size = New System.Drawing.Size(102, 20)
        Me.txtTA4.TabIndex = 13
        Me.txtTA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA4.ThemeName = "ValrelixETDS"
        '
        'txtAllowanceReceived6
        '
        Me.txtAllowanceReceived6.Location = New System.Drawing.Point(276, 196)
        Me.txtAllowanceReceived6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived6.MaxLength = 15
        Me.txtAllowanceReceived6.Name = "txtAllowanceReceived6"
        Me.txtAllowanceReceived6.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived6.TabIndex = 17
        Me.txtAllowanceReceived6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived6.ThemeName = "ValrelixETDS"
        '
        'txtEA8
        '
        Me.txtEA8.BackColor = System.Drawing.Color.White
        Me.txtEA8.Location = New System.Drawing.Point(423, 249)
        Me.txtEA8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA8.MaxLength = 15
        Me.txtEA8.Name = "txtEA8"
        Me.txtEA8.Size = New System.Drawing.Size(119, 20)
        Me.txtEA8.TabIndex = 24
        Me.txtEA8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA8.ThemeName = "ValrelixETDS"
        '
        'txtAllowanceReceived3
        '
        Me.txtAllowanceReceived3.Location = New System.Drawing.Point(276, 121)
        Me.txtAllowanceReceived3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived3.MaxLength = 15
        Me.txtAllowanceReceived3.Name = "txtAllowanceReceived3"
        Me.txtAllowanceReceived3.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived3.TabIndex = 8
        Me.txtAllowanceReceived3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived3.ThemeName = "ValrelixETDS"
        '
        'txtEA4
        '
        Me.txtEA4.BackColor = System.Drawing.Color.White
        Me.txtEA4.Location = New System.Drawing.Point(423, 146)
        Me.txtEA4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA4.MaxLength = 15
        Me.txtEA4.Name = "txtEA4"
        Me.txtEA4.Size = New System.Drawing.Size(119, 20)
        Me.txtEA4.TabIndex = 12
        Me.txtEA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA4.ThemeName = "ValrelixETDS"
        '
        'txtAllowanceReceived7
        '
        Me.txtAllowanceReceived7.Location = New System.Drawing.Point(276, 223)
        Me.txtAllowanceReceived7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived7.MaxLength = 15
        Me.txtAllowanceReceived7.Name = "txtAllowanceReceived7"
        Me.txtAllowanceReceived7.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived7.TabIndex = 20
        Me.txtAllowanceReceived7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived7.ThemeName = "ValrelixETDS"
        '
        'txtAllowanceReceived8
        '
        Me.txtAllowanceReceived8.Location = New System.Drawing.Point(276, 249)
        Me.txtAllowanceReceived8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived8.MaxLength = 15
        Me.txtAllowanceReceived8.Name = "txtAllowanceReceived8"
        Me.txtAllowanceReceived8.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived8.TabIndex = 23
        Me.txtAllowanceReceived8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived8.ThemeName = "ValrelixETDS"
        '
        'txtEA2
        '
        Me.txtEA2.BackColor = System.Drawing.Color.White
        Me.txtEA2.Location = New System.Drawing.Point(423, 95)
        Me.txtEA2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA2.MaxLength = 15
        Me.txtEA2.Name = "txtEA2"
        Me.txtEA2.Size = New System.Drawing.Size(119, 20)
        Me.txtEA2.TabIndex = 6
        Me.txtEA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA2.ThemeName = "ValrelixETDS"
        '
        'txtAllowanceReceived4
        '
        Me.txtAllowanceReceived4.Location = New System.Drawing.Point(276, 146)
        Me.txtAllowanceReceived4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived4.MaxLength = 15
        Me.txtAllowanceReceived4.Name = "txtAllowanceReceived4"
        Me.txtAllowanceReceived4.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived4.TabIndex = 11
        Me.txtAllowanceReceived4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived4.ThemeName = "ValrelixETDS"
        '
        'txtEA6
        '
        Me.txtEA6.BackColor = System.Drawing.Color.White
        Me.txtEA6.Location = New System.Drawing.Point(423, 196)
        Me.txtEA6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA6.MaxLength = 15
        Me.txtEA6.Name = "txtEA6"
        Me.txtEA6.Size = New System.Drawing.Size(119, 20)
        Me.txtEA6.TabIndex = 18
        Me.txtEA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA6.ThemeName = "ValrelixETDS"
        '
        'txtTA7
        '
        Me.txtTA7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA7.Enabled = False
        Me.txtTA7.Location = New System.Drawing.Point(586, 223)
        Me.txtTA7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA7.MaxLength = 15
        Me.txtTA7.Name = "txtTA7"
        Me.txtTA7.Size = New System.Drawing.Size(102, 20)
        Me.txtTA7.TabIndex = 22
        Me.txtTA7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA7.ThemeName = "ValrelixETDS"
        '
        'txtEA3
        '
        Me.txtEA3.BackColor = System.Drawing.Color.White
        Me.txtEA3.Location = New System.Drawing.Point(423, 121)
        Me.txtEA3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA3.MaxLength = 15
        Me.txtEA3.Name = "txtEA3"
        Me.txtEA3.Size = New System.Drawing.Size(119, 20)
        Me.txtEA3.TabIndex = 9
        Me.txtEA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA3.ThemeName = "ValrelixETDS"
        '
        'txtTA3
        '
        Me.txtTA3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA3.Enabled = False
        Me.txtTA3.Location = New System.Drawing.Point(586, 121)
        Me.txtTA3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA3.MaxLength = 15
        Me.txtTA3.Name = "txtTA3"
        Me.txtTA3.Size = New System.Drawing.Size(102, 20)
        Me.txtTA3.TabIndex = 10
        Me.txtTA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA3.ThemeName = "ValrelixETDS"
        '
        'txtEA7
        '
        Me.txtEA7.BackColor = System.Drawing.Color.White
        Me.txtEA7.Location = New System.Drawing.Point(423, 223)
        Me.txtEA7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA7.MaxLength = 15
        Me.txtEA7.Name = "txtEA7"
        Me.txtEA7.Size = New System.Drawing.Size(119, 20)
        Me.txtEA7.TabIndex = 21
        Me.txtEA7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA7.ThemeName = "ValrelixETDS"
        '
        'txtTA6
        '
        Me.txtTA6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA6.Enabled = False
        Me.txtTA6.Location = New System.Drawing.Point(586, 196)
        Me.txtTA6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA6.MaxLength = 15
        Me.txtTA6.Name = "txtTA6"
        Me.txtTA6.Size = New System.Drawing.Size(102, 20)
        Me.txtTA6.TabIndex = 19
        Me.txtTA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA6.ThemeName = "ValrelixETDS"
        '
        'txtTA2
        '
        Me.txtTA2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA2.Enabled = False
        Me.txtTA2.Location = New System.Drawing.Point(586, 95)
        Me.txtTA2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA2.MaxLength = 15
        Me.txtTA2.Name = "txtTA2"
        Me.txtTA2.Size = New System.Drawing.Size(102, 20)
        Me.txtTA2.TabIndex = 7
        Me.txtTA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA2.ThemeName = "ValrelixETDS"
        '
        'frmOtherTaxableInfoAllowance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(745, 463)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmOtherTaxableInfoAllowance"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Other taxable allowance monthly"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.MonthlyTATotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NameOfAllowancetxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthlyEATotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthlyDATotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label1 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtTA1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAllowanceReceived1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAllowanceReceived11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAllowanceReceived10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAllowanceReceived9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAllowanceReceived5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAllowanceReceived8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAllowanceReceived4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTA2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAllowanceReceived7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAllowanceReceived3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAllowanceReceived6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAllowanceReceived2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents txtTA12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEA12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAllowanceReceived12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MonthlyTATotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MonthlyEATotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MonthlyDATotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents NameOfAllowancetxt As Telerik.WinControls.UI.RadTextBox
End Class
