<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGratuityInfo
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
        Me.txtTotSalAverageSal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtComAverageSal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotSal1M = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCom1M = New Telerik.WinControls.UI.RadTextBox()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.txtDA1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDAAverageSal = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtBasicAverageSal = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtBasicM1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTotSalTotal10M = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtComTotal10M = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotSal10M = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCom10M = New Telerik.WinControls.UI.RadTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDATotal10M = New Telerik.WinControls.UI.RadTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDA10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBasicTotal10M = New Telerik.WinControls.UI.RadTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtBasicM10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotSal9M = New Telerik.WinControls.UI.RadTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCom9M = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotSal5M = New Telerik.WinControls.UI.RadTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCom5M = New Telerik.WinControls.UI.RadTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDA9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDA5 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtBasicM9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtBasicM5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotSal8M = New Telerik.WinControls.UI.RadTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtCom8M = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotSal4M = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicM2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCom4M = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicM6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDA8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicM3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDA4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicM7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicM8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDA2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicM4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotSal7M = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDA6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCom7M = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotSal3M = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDA3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCom3M = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotSal6M = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDA7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotSal2M = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCom6M = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCom2M = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel1.SuspendLayout()
        CType(Me.txtTotSalAverageSal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtComAverageSal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotSal1M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCom1M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDA1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDAAverageSal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicAverageSal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicM1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotSalTotal10M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtComTotal10M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotSal10M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCom10M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDATotal10M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDA10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicTotal10M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicM10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotSal9M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCom9M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotSal5M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCom5M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDA9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDA5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicM9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicM5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotSal8M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCom8M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotSal4M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicM2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCom4M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicM6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDA8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicM3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDA4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicM7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicM8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDA2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicM4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotSal7M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDA6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCom7M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotSal3M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDA3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCom3M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotSal6M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDA7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotSal2M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCom6M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCom2M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.txtTotSalAverageSal)
        Me.Panel1.Controls.Add(Me.txtComAverageSal)
        Me.Panel1.Controls.Add(Me.txtTotSal1M)
        Me.Panel1.Controls.Add(Me.txtCom1M)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.txtDA1)
        Me.Panel1.Controls.Add(Me.txtDAAverageSal)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtBasicAverageSal)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtBasicM1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtTotSalTotal10M)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtComTotal10M)
        Me.Panel1.Controls.Add(Me.txtTotSal10M)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtCom10M)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtDATotal10M)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtDA10)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.txtBasicTotal10M)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtBasicM10)
        Me.Panel1.Controls.Add(Me.txtTotSal9M)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.txtCom9M)
        Me.Panel1.Controls.Add(Me.txtTotSal5M)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.txtCom5M)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.txtDA9)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtDA5)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.txtBasicM9)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.txtBasicM5)
        Me.Panel1.Controls.Add(Me.txtTotSal8M)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.txtCom8M)
        Me.Panel1.Controls.Add(Me.txtTotSal4M)
        Me.Panel1.Controls.Add(Me.txtBasicM2)
        Me.Panel1.Controls.Add(Me.txtCom4M)
        Me.Panel1.Controls.Add(Me.txtBasicM6)
        Me.Panel1.Controls.Add(Me.txtDA8)
        Me.Panel1.Controls.Add(Me.txtBasicM3)
        Me.Panel1.Controls.Add(Me.txtDA4)
        Me.Panel1.Controls.Add(Me.txtBasicM7)
        Me.Panel1.Controls.Add(Me.txtBasicM8)
        Me.Panel1.Controls.Add(Me.txtDA2)
        Me.Panel1.Controls.Add(Me.txtBasicM4)
        Me.Panel1.Controls.Add(Me.txtTotSal7M)
        Me.Panel1.Controls.Add(Me.txtDA6)
        Me.Panel1.Controls.Add(Me.txtCom7M)
        Me.Panel1.Controls.Add(Me.txtTotSal3M)
        Me.Panel1.Controls.Add(Me.txtDA3)
        Me.Panel1.Controls.Add(Me.txtCom3M)
        Me.Panel1.Controls.Add(Me.txtTotSal6M)
        Me.Panel1.Controls.Add(Me.txtDA7)
        Me.Panel1.Controls.Add(Me.txtTotSal2M)
        Me.Panel1.Controls.Add(Me.txtCom6M)
        Me.Panel1.Controls.Add(Me.txtCom2M)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(745, 463)
        Me.Panel1.TabIndex = 0
        '
        'txtTotSalAverageSal
        '
        Me.txtTotSalAverageSal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotSalAverageSal.Enabled = False
        Me.txtTotSalAverageSal.Location = New System.Drawing.Point(606, 352)
        Me.txtTotSalAverageSal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotSalAverageSal.MaxLength = 15
        Me.txtTotSalAverageSal.Name = "txtTotSalAverageSal"
        Me.txtTotSalAverageSal.Size = New System.Drawing.Size(102, 20)
        Me.txtTotSalAverageSal.TabIndex = 37
        Me.txtTotSalAverageSal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotSalAverageSal.ThemeName = "ValrelixETDS"
        '
        'txtComAverageSal
        '
        Me.txtComAverageSal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtComAverageSal.Enabled = False
        Me.txtComAverageSal.Location = New System.Drawing.Point(469, 352)
        Me.txtComAverageSal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtComAverageSal.MaxLength = 15
        Me.txtComAverageSal.Name = "txtComAverageSal"
        Me.txtComAverageSal.Size = New System.Drawing.Size(102, 20)
        Me.txtComAverageSal.TabIndex = 37
        Me.txtComAverageSal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtComAverageSal.ThemeName = "ValrelixETDS"
        '
        'txtTotSal1M
        '
        Me.txtTotSal1M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotSal1M.Enabled = False
        Me.txtTotSal1M.Location = New System.Drawing.Point(606, 71)
        Me.txtTotSal1M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotSal1M.MaxLength = 15
        Me.txtTotSal1M.Name = "txtTotSal1M"
        Me.txtTotSal1M.Size = New System.Drawing.Size(102, 20)
        Me.txtTotSal1M.TabIndex = 4
        Me.txtTotSal1M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotSal1M.ThemeName = "ValrelixETDS"
        '
        'txtCom1M
        '
        Me.txtCom1M.BackColor = System.Drawing.Color.White
        Me.txtCom1M.Location = New System.Drawing.Point(469, 71)
        Me.txtCom1M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCom1M.MaxLength = 15
        Me.txtCom1M.Name = "txtCom1M"
        Me.txtCom1M.Size = New System.Drawing.Size(102, 20)
        Me.txtCom1M.TabIndex = 4
        Me.txtCom1M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCom1M.ThemeName = "ValrelixETDS"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(340, 407)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 47
        Me.btnSave.Text = "OK"
        '
        'txtDA1
        '
        Me.txtDA1.BackColor = System.Drawing.Color.White
        Me.txtDA1.Location = New System.Drawing.Point(316, 71)
        Me.txtDA1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDA1.MaxLength = 15
        Me.txtDA1.Name = "txtDA1"
        Me.txtDA1.Size = New System.Drawing.Size(119, 20)
        Me.txtDA1.TabIndex = 3
        Me.txtDA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDA1.ThemeName = "ValrelixETDS"
        '
        'txtDAAverageSal
        '
        Me.txtDAAverageSal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDAAverageSal.Enabled = False
        Me.txtDAAverageSal.Location = New System.Drawing.Point(316, 352)
        Me.txtDAAverageSal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDAAverageSal.MaxLength = 15
        Me.txtDAAverageSal.Name = "txtDAAverageSal"
        Me.txtDAAverageSal.Size = New System.Drawing.Size(119, 20)
        Me.txtDAAverageSal.TabIndex = 36
        Me.txtDAAverageSal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDAAverageSal.ThemeName = "ValrelixETDS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(174, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Basic salary"
        '
        'txtBasicAverageSal
        '
        Me.txtBasicAverageSal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicAverageSal.Enabled = False
        Me.txtBasicAverageSal.Location = New System.Drawing.Point(173, 352)
        Me.txtBasicAverageSal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicAverageSal.MaxLength = 15
        Me.txtBasicAverageSal.Name = "txtBasicAverageSal"
        Me.txtBasicAverageSal.Size = New System.Drawing.Size(107, 20)
        Me.txtBasicAverageSal.TabIndex = 35
        Me.txtBasicAverageSal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicAverageSal.ThemeName = "ValrelixETDS"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(314, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(122, 46)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Dearness allowance (forming part of salary)"
        '
        'txtBasicM1
        '
        Me.txtBasicM1.Location = New System.Drawing.Point(173, 71)
        Me.txtBasicM1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicM1.MaxLength = 15
        Me.txtBasicM1.Name = "txtBasicM1"
        Me.txtBasicM1.Size = New System.Drawing.Size(107, 20)
        Me.txtBasicM1.TabIndex = 2
        Me.txtBasicM1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicM1.ThemeName = "ValrelixETDS"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(604, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Total salary"
        '
        'txtTotSalTotal10M
        '
        Me.txtTotSalTotal10M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotSalTotal10M.Enabled = False
        Me.txtTotSalTotal10M.Location = New System.Drawing.Point(606, 327)
        Me.txtTotSalTotal10M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotSalTotal10M.MaxLength = 15
        Me.txtTotSalTotal10M.Name = "txtTotSalTotal10M"
        Me.txtTotSalTotal10M.Size = New System.Drawing.Size(102, 20)
        Me.txtTotSalTotal10M.TabIndex = 34
        Me.txtTotSalTotal10M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotSalTotal10M.ThemeName = "ValrelixETDS"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(467, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 33)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Commission based on % of turnover"
        '
        'txtComTotal10M
        '
        Me.txtComTotal10M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtComTotal10M.Enabled = False
        Me.txtComTotal10M.Location = New System.Drawing.Point(469, 327)
        Me.txtComTotal10M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtComTotal10M.MaxLength = 15
        Me.txtComTotal10M.Name = "txtComTotal10M"
        Me.txtComTotal10M.Size = New System.Drawing.Size(102, 20)
        Me.txtComTotal10M.TabIndex = 34
        Me.txtComTotal10M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtComTotal10M.ThemeName = "ValrelixETDS"
        '
        'txtTotSal10M
        '
        Me.txtTotSal10M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotSal10M.Enabled = False
        Me.txtTotSal10M.Location = New System.Drawing.Point(606, 302)
        Me.txtTotSal10M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotSal10M.MaxLength = 15
        Me.txtTotSal10M.Name = "txtTotSal10M"
        Me.txtTotSal10M.Size = New System.Drawing.Size(102, 20)
        Me.txtTotSal10M.TabIndex = 31
        Me.txtTotSal10M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotSal10M.ThemeName = "ValrelixETDS"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(12, 68)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Month 1"
        '
        'txtCom10M
        '
        Me.txtCom10M.BackColor = System.Drawing.Color.White
        Me.txtCom10M.Location = New System.Drawing.Point(469, 302)
        Me.txtCom10M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCom10M.MaxLength = 15
        Me.txtCom10M.Name = "txtCom10M"
        Me.txtCom10M.Size = New System.Drawing.Size(102, 20)
        Me.txtCom10M.TabIndex = 31
        Me.txtCom10M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCom10M.ThemeName = "ValrelixETDS"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(12, 93)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Month 2"
        '
        'txtDATotal10M
        '
        Me.txtDATotal10M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDATotal10M.Enabled = False
        Me.txtDATotal10M.Location = New System.Drawing.Point(316, 327)
        Me.txtDATotal10M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDATotal10M.MaxLength = 15
        Me.txtDATotal10M.Name = "txtDATotal10M"
        Me.txtDATotal10M.Size = New System.Drawing.Size(119, 20)
        Me.txtDATotal10M.TabIndex = 33
        Me.txtDATotal10M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDATotal10M.ThemeName = "ValrelixETDS"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(12, 118)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Month 3"
        '
        'txtDA10
        '
        Me.txtDA10.BackColor = System.Drawing.Color.White
        Me.txtDA10.Location = New System.Drawing.Point(316, 302)
        Me.txtDA10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDA10.MaxLength = 15
        Me.txtDA10.Name = "txtDA10"
        Me.txtDA10.Size = New System.Drawing.Size(119, 20)
        Me.txtDA10.TabIndex = 30
        Me.txtDA10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDA10.ThemeName = "ValrelixETDS"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(12, 146)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Month 4"
        '
        'txtBasicTotal10M
        '
        Me.txtBasicTotal10M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicTotal10M.Enabled = False
        Me.txtBasicTotal10M.Location = New System.Drawing.Point(173, 327)
        Me.txtBasicTotal10M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicTotal10M.MaxLength = 15
        Me.txtBasicTotal10M.Name = "txtBasicTotal10M"
        Me.txtBasicTotal10M.Size = New System.Drawing.Size(107, 20)
        Me.txtBasicTotal10M.TabIndex = 32
        Me.txtBasicTotal10M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicTotal10M.ThemeName = "ValrelixETDS"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(12, 173)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Month 5"
        '
        'txtBasicM10
        '
        Me.txtBasicM10.Location = New System.Drawing.Point(173, 302)
        Me.txtBasicM10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicM10.MaxLength = 15
        Me.txtBasicM10.Name = "txtBasicM10"
        Me.txtBasicM10.Size = New System.Drawing.Size(107, 20)
        Me.txtBasicM10.TabIndex = 29
        Me.txtBasicM10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicM10.ThemeName = "ValrelixETDS"
        '
        'txtTotSal9M
        '
        Me.txtTotSal9M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotSal9M.Enabled = False
        Me.txtTotSal9M.Location = New System.Drawing.Point(606, 274)
        Me.txtTotSal9M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotSal9M.MaxLength = 15
        Me.txtTotSal9M.Name = "txtTotSal9M"
        Me.txtTotSal9M.Size = New System.Drawing.Size(102, 20)
        Me.txtTotSal9M.TabIndex = 28
        Me.txtTotSal9M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotSal9M.ThemeName = "ValrelixETDS"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(12, 198)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Month 6"
        '
        'txtCom9M
        '
        Me.txtCom9M.BackColor = System.Drawing.Color.White
        Me.txtCom9M.Location = New System.Drawing.Point(469, 274)
        Me.txtCom9M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCom9M.MaxLength = 15
        Me.txtCom9M.Name = "txtCom9M"
        Me.txtCom9M.Size = New System.Drawing.Size(102, 20)
        Me.txtCom9M.TabIndex = 28
        Me.txtCom9M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCom9M.ThemeName = "ValrelixETDS"
        '
        'txtTotSal5M
        '
        Me.txtTotSal5M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotSal5M.Enabled = False
        Me.txtTotSal5M.Location = New System.Drawing.Point(606, 171)
        Me.txtTotSal5M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotSal5M.MaxLength = 15
        Me.txtTotSal5M.Name = "txtTotSal5M"
        Me.txtTotSal5M.Size = New System.Drawing.Size(102, 20)
        Me.txtTotSal5M.TabIndex = 16
        Me.txtTotSal5M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotSal5M.ThemeName = "ValrelixETDS"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(12, 227)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Month 7"
        '
        'txtCom5M
        '
        Me.txtCom5M.BackColor = System.Drawing.Color.White
        Me.txtCom5M.Location = New System.Drawing.Point(469, 171)
        Me.txtCom5M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCom5M.MaxLength = 15
        Me.txtCom5M.Name = "txtCom5M"
        Me.txtCom5M.Size = New System.Drawing.Size(102, 20)
        Me.txtCom5M.TabIndex = 16
        Me.txtCom5M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCom5M.ThemeName = "ValrelixETDS"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(12, 253)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(51, 13)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Month 8"
        '
        'txtDA9
        '
        Me.txtDA9.BackColor = System.Drawing.Color.White
        Me.txtDA9.Location = New System.Drawing.Point(316, 274)
        Me.txtDA9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDA9.MaxLength = 15
        Me.txtDA9.Name = "txtDA9"
        Me.txtDA9.Size = New System.Drawing.Size(119, 20)
        Me.txtDA9.TabIndex = 27
        Me.txtDA9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDA9.ThemeName = "ValrelixETDS"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(12, 278)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(51, 13)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "Month 9"
        '
        'txtDA5
        '
        Me.txtDA5.BackColor = System.Drawing.Color.White
        Me.txtDA5.Location = New System.Drawing.Point(316, 171)
        Me.txtDA5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDA5.MaxLength = 15
        Me.txtDA5.Name = "txtDA5"
        Me.txtDA5.Size = New System.Drawing.Size(119, 20)
        Me.txtDA5.TabIndex = 15
        Me.txtDA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDA5.ThemeName = "ValrelixETDS"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(77, 356)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Average salary"
        '
        'txtBasicM9
        '
        Me.txtBasicM9.Location = New System.Drawing.Point(173, 274)
        Me.txtBasicM9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicM9.MaxLength = 15
        Me.txtBasicM9.Name = "txtBasicM9"
        Me.txtBasicM9.Size = New System.Drawing.Size(107, 20)
        Me.txtBasicM9.TabIndex = 26
        Me.txtBasicM9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicM9.ThemeName = "ValrelixETDS"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(12, 304)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(57, 13)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Month 10"
        '
        'txtBasicM5
        '
        Me.txtBasicM5.Location = New System.Drawing.Point(173, 171)
        Me.txtBasicM5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicM5.MaxLength = 15
        Me.txtBasicM5.Name = "txtBasicM5"
        Me.txtBasicM5.Size = New System.Drawing.Size(107, 20)
        Me.txtBasicM5.TabIndex = 14
        Me.txtBasicM5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicM5.ThemeName = "ValrelixETDS"
        '
        'txtTotSal8M
        '
        Me.txtTotSal8M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotSal8M.Enabled = False
        Me.txtTotSal8M.Location = New System.Drawing.Point(606, 249)
        Me.txtTotSal8M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotSal8M.MaxLength = 15
        Me.txtTotSal8M.Name = "txtTotSal8M"
        Me.txtTotSal8M.Size = New System.Drawing.Size(102, 20)
        Me.txtTotSal8M.TabIndex = 25
        Me.txtTotSal8M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotSal8M.ThemeName = "ValrelixETDS"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(22, 331)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(135, 13)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "Total salary of 10 months"
        '
        'txtCom8M
        '
        Me.txtCom8M.BackColor = System.Drawing.Color.White
        Me.txtCom8M.Location = New System.Drawing.Point(469, 249)
        Me.txtCom8M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCom8M.MaxLength = 15
        Me.txtCom8M.Name = "txtCom8M"
        Me.txtCom8M.Size = New System.Drawing.Size(102, 20)
        Me.txtCom8M.TabIndex = 25
        Me.txtCom8M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCom8M.ThemeName = "ValrelixETDS"
        '
        'txtTotSal4M
        '
        Me.txtTotSal4M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotSal4M.Enabled = False
        Me.txtTotSal4M.Location = New System.Drawing.Point(606, 146)
        Me.txtTotSal4M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotSal4M.MaxLength = 15
        Me.txtTotSal4M.Name = "txtTotSal4M"
        Me.txtTotSal4M.Size = New System.Drawing.Size(102, 20)
        Me.txtTotSal4M.TabIndex = 13
        Me.txtTotSal4M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotSal4M.ThemeName = "ValrelixETDS"
        '
        'txtBasicM2
        '
        Me.txtBasicM2.Location = New System.Drawing.Point(173, 95)
        Me.txtBasicM2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicM2.MaxLength = 15
        Me.txtBasicM2.Name = "txtBasicM2"
        Me.txtBasicM2.Size = New System.Drawing.Size(107, 20)
        Me.txtBasicM2.TabIndex = 5
        Me.txtBasicM2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicM2.ThemeName = "ValrelixETDS"
        '
        'txtCom4M
        '
        Me.txtCom4M.BackColor = System.Drawing.Color.White
        Me.txtCom4M.Location = New System.Drawing.Point(469, 146)
        Me.txtCom4M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCom4M.MaxLength = 15
        Me.txtCom4M.Name = "txtCom4M"
        Me.txtCom4M.Size = New System.Drawing.Size(102, 20)
        Me.txtCom4M.TabIndex = 13
        Me.txtCom4M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCom4M.ThemeName = "ValrelixETDS"
        '
        'txtBasicM6
        '
        Me.txtBasicM6.Location = New System.Drawing.Point(173, 196)
        Me.txtBasicM6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicM6.MaxLength = 15
        Me.txtBasicM6.Name = "txtBasicM6"
        Me.txtBasicM6.Size = New System.Drawing.Size(107, 20)
        Me.txtBasicM6.TabIndex = 17
        Me.txtBasicM6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicM6.ThemeName = "ValrelixETDS"
        '
        'txtDA8
        '
        Me.txtDA8.BackColor = System.Drawing.Color.White
        Me.txtDA8.Location = New System.Drawing.Point(316, 249)
        Me.txtDA8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDA8.MaxLength = 15
        Me.txtDA8.Name = "txtDA8"
        Me.txtDA8.Size = New System.Drawing.Size(119, 20)
        Me.txtDA8.TabIndex = 24
        Me.txtDA8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDA8.ThemeName = "ValrelixETDS"
        '
        'txtBasicM3
        '
        Me.txtBasicM3.Location = New System.Drawing.Point(173, 121)
        Me.txtBasicM3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicM3.MaxLength = 15
        Me.txtBasicM3.Name = "txtBasicM3"
        Me.txtBasicM3.Size = New System.Drawing.Size(107, 20)
        Me.txtBasicM3.TabIndex = 8
        Me.txtBasicM3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicM3.ThemeName = "ValrelixETDS"
        '
        'txtDA4
        '
        Me.txtDA4.BackColor = System.Drawing.Color.White
        Me.txtDA4.Location = New System.Drawing.Point(316, 146)
        Me.txtDA4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDA4.MaxLength = 15
        Me.txtDA4.Name = "txtDA4"
        Me.txtDA4.Size = New System.Drawing.Size(119, 20)
        Me.txtDA4.TabIndex = 12
        Me.txtDA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDA4.ThemeName = "ValrelixETDS"
        '
        'txtBasicM7
        '
        Me.txtBasicM7.Location = New System.Drawing.Point(173, 223)
        Me.txtBasicM7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicM7.MaxLength = 15
        Me.txtBasicM7.Name = "txtBasicM7"
        Me.txtBasicM7.Size = New System.Drawing.Size(107, 20)
        Me.txtBasicM7.TabIndex = 20
        Me.txtBasicM7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicM7.ThemeName = "ValrelixETDS"
        '
        'txtBasicM8
        '
        Me.txtBasicM8.Location = New System.Drawing.Point(173, 249)
        Me.txtBasicM8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicM8.MaxLength = 15
        Me.txtBasicM8.Name = "txtBasicM8"
        Me.txtBasicM8.Size = New System.Drawing.Size(107, 20)
        Me.txtBasicM8.TabIndex = 23
        Me.txtBasicM8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicM8.ThemeName = "ValrelixETDS"
        '
        'txtDA2
        '
        Me.txtDA2.BackColor = System.Drawing.Color.White
        Me.txtDA2.Location = New System.Drawing.Point(316, 95)
        Me.txtDA2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDA2.MaxLength = 15
        Me.txtDA2.Name = "txtDA2"
        Me.txtDA2.Size = New System.Drawing.Size(119, 20)
        Me.txtDA2.TabIndex = 6
        Me.txtDA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDA2.ThemeName = "ValrelixETDS"
        '
        'txtBasicM4
        '
        Me.txtBasicM4.Location = New System.Drawing.Point(173, 146)
        Me.txtBasicM4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicM4.MaxLength = 15
        Me.txtBasicM4.Name = "txtBasicM4"
        Me.txtBasicM4.Size = New System.Drawing.Size(107, 20)
        Me.txtBasicM4.TabIndex = 11
        Me.txtBasicM4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicM4.ThemeName = "ValrelixETDS"
        '
        'txtTotSal7M
        '
        Me.txtTotSal7M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotSal7M.Enabled = False
        Me.txtTotSal7M.Location = New System.Drawing.Point(606, 223)
        Me.txtTotSal7M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotSal7M.MaxLength = 15
        Me.txtTotSal7M.Name = "txtTotSal7M"
        Me.txtTotSal7M.Size = New System.Drawing.Size(102, 20)
        Me.txtTotSal7M.TabIndex = 22
        Me.txtTotSal7M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotSal7M.ThemeName = "ValrelixETDS"
        '
        'txtDA6
        '
        Me.txtDA6.BackColor = System.Drawing.Color.White
        Me.txtDA6.Location = New System.Drawing.Point(316, 196)
        Me.txtDA6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDA6.MaxLength = 15
        Me.txtDA6.Name = "txtDA6"
        Me.txtDA6.Size = New System.Drawing.Size(119, 20)
        Me.txtDA6.TabIndex = 18
        Me.txtDA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDA6.ThemeName = "ValrelixETDS"
        '
        'txtCom7M
        '
        Me.txtCom7M.BackColor = System.Drawing.Color.White
        Me.txtCom7M.Location = New System.Drawing.Point(469, 223)
        Me.txtCom7M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCom7M.MaxLength = 15
        Me.txtCom7M.Name = "txtCom7M"
        Me.txtCom7M.Size = New System.Drawing.Size(102, 20)
        Me.txtCom7M.TabIndex = 22
        Me.txtCom7M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCom7M.ThemeName = "ValrelixETDS"
        '
        'txtTotSal3M
        '
        Me.txtTotSal3M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotSal3M.Enabled = False
        Me.txtTotSal3M.Location = New System.Drawing.Point(606, 121)
        Me.txtTotSal3M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotSal3M.MaxLength = 15
        Me.txtTotSal3M.Name = "txtTotSal3M"
        Me.txtTotSal3M.Size = New System.Drawing.Size(102, 20)
        Me.txtTotSal3M.TabIndex = 10
        Me.txtTotSal3M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotSal3M.ThemeName = "ValrelixETDS"
        '
        'txtDA3
        '
        Me.txtDA3.BackColor = System.Drawing.Color.White
        Me.txtDA3.Location = New System.Drawing.Point(316, 121)
        Me.txtDA3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDA3.MaxLength = 15
        Me.txtDA3.Name = "txtDA3"
        Me.txtDA3.Size = New System.Drawing.Size(119, 20)
        Me.txtDA3.TabIndex = 9
        Me.txtDA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDA3.ThemeName = "ValrelixETDS"
        '
        'txtCom3M
        '
        Me.txtCom3M.BackColor = System.Drawing.Color.White
        Me.txtCom3M.Location = New System.Drawing.Point(469, 121)
        Me.txtCom3M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCom3M.MaxLength = 15
        Me.txtCom3M.Name = "txtCom3M"
        Me.txtCom3M.Size = New System.Drawing.Size(102, 20)
        Me.txtCom3M.TabIndex = 10
        Me.txtCom3M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCom3M.ThemeName = "ValrelixETDS"
        '
        'txtTotSal6M
        '
        Me.txtTotSal6M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotSal6M.Enabled = False
        Me.txtTotSal6M.Location = New System.Drawing.Point(606, 196)
        Me.txtTotSal6M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotSal6M.MaxLength = 15
        Me.txtTotSal6M.Name = "txtTotSal6M"
        Me.txtTotSal6M.Size = New System.Drawing.Size(102, 20)
        Me.txtTotSal6M.TabIndex = 19
        Me.txtTotSal6M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotSal6M.ThemeName = "ValrelixETDS"
        '
        'txtDA7
        '
        Me.txtDA7.BackColor = System.Drawing.Color.White
        Me.txtDA7.Location = New System.Drawing.Point(316, 223)
        Me.txtDA7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDA7.MaxLength = 15
        Me.txtDA7.Name = "txtDA7"
        Me.txtDA7.Size = New System.Drawing.Size(119, 20)
        Me.txtDA7.TabIndex = 21
        Me.txtDA7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDA7.ThemeName = "ValrelixETDS"
        '
        'txtTotSal2M
        '
        Me.txtTotSal2M.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotSal2M.Enabled = False
        Me.txtTotSal2M.Location = New System.Drawing.Point(606, 95)
        Me.txtTotSal2M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotSal2M.MaxLength = 15
        Me.txtTotSal2M.Name = "txtTotSal2M"
        Me.txtTotSal2M.Size = New System.Drawing.Size(102, 20)
        Me.txtTotSal2M.TabIndex = 7
        Me.txtTotSal2M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotSal2M.ThemeName = "ValrelixETDS"
        '
        'txtCom6M
        '
        Me.txtCom6M.BackColor = System.Drawing.Color.White
        Me.txtCom6M.Location = New System.Drawing.Point(469, 196)
        Me.txtCom6M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCom6M.MaxLength = 15
        Me.txtCom6M.Name = "txtCom6M"
        Me.txtCom6M.Size = New System.Drawing.Size(102, 20)
        Me.txtCom6M.TabIndex = 19
        Me.txtCom6M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCom6M.ThemeName = "ValrelixETDS"
        '
        'txtCom2M
        '
        Me.txtCom2M.BackColor = System.Drawing.Color.White
        Me.txtCom2M.Location = New System.Drawing.Point(469, 95)
        Me.txtCom2M.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCom2M.MaxLength = 15
        Me.txtCom2M.Name = "txtCom2M"
        Me.txtCom2M.Size = New System.Drawing.Size(102, 20)
        Me.txtCom2M.TabIndex = 7
        Me.txtCom2M.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCom2M.ThemeName = "ValrelixETDS"
        '
        'frmGratuityInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(745, 463)
        Me.Controls.Add(Me.Panel1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Name = "frmGratuityInfo"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Computation of average monthly salary"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.txtTotSalAverageSal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtComAverageSal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotSal1M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCom1M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDA1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDAAverageSal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicAverageSal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicM1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotSalTotal10M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtComTotal10M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotSal10M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCom10M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDATotal10M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDA10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicTotal10M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicM10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotSal9M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCom9M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotSal5M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCom5M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDA9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDA5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicM9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicM5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotSal8M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCom8M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotSal4M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicM2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCom4M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicM6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDA8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicM3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDA4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicM7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicM8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDA2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicM4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotSal7M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDA6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCom7M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotSal3M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDA3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCom3M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotSal6M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDA7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotSal2M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCom6M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCom2M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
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
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCom1M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDA1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicM1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtComTotal10M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCom10M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDATotal10M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDA10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicTotal10M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicM10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCom9M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCom5M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDA9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDA5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicM9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicM5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCom8M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCom4M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDA8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDA4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicM8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicM4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCom7M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCom3M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCom6M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCom2M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDA7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDA3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDA6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDA2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicM7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicM3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicM6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicM2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtComAverageSal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDAAverageSal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBasicAverageSal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtTotSalAverageSal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotSal1M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTotSalTotal10M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotSal10M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotSal9M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotSal5M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotSal8M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotSal4M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotSal7M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotSal3M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotSal6M As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotSal2M As Telerik.WinControls.UI.RadTextBox
End Class
