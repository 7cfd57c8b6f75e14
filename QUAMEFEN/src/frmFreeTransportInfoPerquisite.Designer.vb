Partial Class frmFreeTransportInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ChkIsRailAir12 = New System.Windows.Forms.CheckBox()
        Me.ChkIsRailAir11 = New System.Windows.Forms.CheckBox()
        Me.ChkIsRailAir10 = New System.Windows.Forms.CheckBox()
        Me.ChkIsRailAir9 = New System.Windows.Forms.CheckBox()
        Me.ChkIsRailAir8 = New System.Windows.Forms.CheckBox()
        Me.ChkIsRailAir7 = New System.Windows.Forms.CheckBox()
        Me.ChkIsRailAir6 = New System.Windows.Forms.CheckBox()
        Me.ChkIsRailAir5 = New System.Windows.Forms.CheckBox()
        Me.ChkIsRailAir4 = New System.Windows.Forms.CheckBox()
        Me.ChkIsRailAir3 = New System.Windows.Forms.CheckBox()
        Me.ChkIsRailAir2 = New System.Windows.Forms.CheckBox()
        Me.ChkIsRailAir1 = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTaxablePerquisiteTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.NameOfPerquisitetxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAmoRecTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalaryTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP1 = New Telerik.WinControls.UI.RadTextBox()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.txtAmoRec1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAmoRec12 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSalary12 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSalary1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTP11 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTP10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtAmoRec11 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtAmoRec10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtSalary11 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtSalary10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTP9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtTP5 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtAmoRec9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtAmoRec5 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtSalary9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtSalary5 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtTP8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP2 = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel1.SuspendLayout()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.NameOfPerquisitetxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRecTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalaryTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.ChkIsRailAir12)
        Me.Panel1.Controls.Add(Me.ChkIsRailAir11)
        Me.Panel1.Controls.Add(Me.ChkIsRailAir10)
        Me.Panel1.Controls.Add(Me.ChkIsRailAir9)
        Me.Panel1.Controls.Add(Me.ChkIsRailAir8)
        Me.Panel1.Controls.Add(Me.ChkIsRailAir7)
        Me.Panel1.Controls.Add(Me.ChkIsRailAir6)
        Me.Panel1.Controls.Add(Me.ChkIsRailAir5)
        Me.Panel1.Controls.Add(Me.ChkIsRailAir4)
        Me.Panel1.Controls.Add(Me.ChkIsRailAir3)
        Me.Panel1.Controls.Add(Me.ChkIsRailAir2)
        Me.Panel1.Controls.Add(Me.ChkIsRailAir1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtTaxablePerquisiteTotal)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.txtAmoRecTotal)
        Me.Panel1.Controls.Add(Me.txtSalaryTotal)
        Me.Panel1.Controls.Add(Me.txtTP12)
        Me.Panel1.Controls.Add(Me.txtTP1)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.txtAmoRec1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtAmoRec12)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtSalary12)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtSalary1)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtTP11)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtTP10)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtAmoRec11)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtAmoRec10)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.txtSalary11)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtSalary10)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.txtTP9)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.txtTP5)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.txtAmoRec9)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtAmoRec5)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.txtSalary9)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.txtSalary5)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.txtTP8)
        Me.Panel1.Controls.Add(Me.txtSalary2)
        Me.Panel1.Controls.Add(Me.txtTP4)
        Me.Panel1.Controls.Add(Me.txtSalary6)
        Me.Panel1.Controls.Add(Me.txtAmoRec8)
        Me.Panel1.Controls.Add(Me.txtSalary3)
        Me.Panel1.Controls.Add(Me.txtAmoRec4)
        Me.Panel1.Controls.Add(Me.txtSalary7)
        Me.Panel1.Controls.Add(Me.txtSalary8)
        Me.Panel1.Controls.Add(Me.txtAmoRec2)
        Me.Panel1.Controls.Add(Me.txtSalary4)
        Me.Panel1.Controls.Add(Me.txtAmoRec6)
        Me.Panel1.Controls.Add(Me.txtTP7)
        Me.Panel1.Controls.Add(Me.txtAmoRec3)
        Me.Panel1.Controls.Add(Me.txtTP3)
        Me.Panel1.Controls.Add(Me.txtAmoRec7)
        Me.Panel1.Controls.Add(Me.txtTP6)
        Me.Panel1.Controls.Add(Me.txtTP2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(744, 477)
        Me.Panel1.TabIndex = 0
        '
        'ChkIsRailAir12
        '
        Me.ChkIsRailAir12.AutoSize = True
        Me.ChkIsRailAir12.Location = New System.Drawing.Point(186, 358)
        Me.ChkIsRailAir12.Name = "ChkIsRailAir12"
        Me.ChkIsRailAir12.Size = New System.Drawing.Size(15, 14)
        Me.ChkIsRailAir12.TabIndex = 46
        Me.ChkIsRailAir12.UseVisualStyleBackColor = True
        '
        'ChkIsRailAir11
        '
        Me.ChkIsRailAir11.AutoSize = True
        Me.ChkIsRailAir11.Location = New System.Drawing.Point(186, 333)
        Me.ChkIsRailAir11.Name = "ChkIsRailAir11"
        Me.ChkIsRailAir11.Size = New System.Drawing.Size(15, 14)
        Me.ChkIsRailAir11.TabIndex = 42
        Me.ChkIsRailAir11.UseVisualStyleBackColor = True
        '
        'ChkIsRailAir10
        '
        Me.ChkIsRailAir10.AutoSize = True
        Me.ChkIsRailAir10.Location = New System.Drawing.Point(186, 308)
        Me.ChkIsRailAir10.Name = "ChkIsRailAir10"
        Me.ChkIsRailAir10.Size = New System.Drawing.Size(15, 14)
        Me.ChkIsRailAir10.TabIndex = 38
        Me.ChkIsRailAir10.UseVisualStyleBackColor = True
        '
        'ChkIsRailAir9
        '
        Me.ChkIsRailAir9.AutoSize = True
        Me.ChkIsRailAir9.Location = New System.Drawing.Point(186, 280)
        Me.ChkIsRailAir9.Name = "ChkIsRailAir9"
        Me.ChkIsRailAir9.Size = New System.Drawing.Size(15, 14)
        Me.ChkIsRailAir9.TabIndex = 34
        Me.ChkIsRailAir9.UseVisualStyleBackColor = True
        '
        'ChkIsRailAir8
        '
        Me.ChkIsRailAir8.AutoSize = True
        Me.ChkIsRailAir8.Location = New System.Drawing.Point(186, 255)
        Me.ChkIsRailAir8.Name = "ChkIsRailAir8"
        Me.ChkIsRailAir8.Size = New System.Drawing.Size(15, 14)
        Me.ChkIsRailAir8.TabIndex = 30
        Me.ChkIsRailAir8.UseVisualStyleBackColor = True
        '
        'ChkIsRailAir7
        '
        Me.ChkIsRailAir7.AutoSize = True
        Me.ChkIsRailAir7.Location = New System.Drawing.Point(186, 229)
        Me.ChkIsRailAir7.Name = "ChkIsRailAir7"
        Me.ChkIsRailAir7.Size = New System.Drawing.Size(15, 14)
        Me.ChkIsRailAir7.TabIndex = 26
        Me.ChkIsRailAir7.UseVisualStyleBackColor = True
        '
        'ChkIsRailAir6
        '
        Me.ChkIsRailAir6.AutoSize = True
        Me.ChkIsRailAir6.Location = New System.Drawing.Point(186, 202)
        Me.ChkIsRailAir6.Name = "ChkIsRailAir6"
        Me.ChkIsRailAir6.Size = New System.Drawing.Size(15, 14)
        Me.ChkIsRailAir6.TabIndex = 22
        Me.ChkIsRailAir6.UseVisualStyleBackColor = True
        '
        'ChkIsRailAir5
        '
        Me.ChkIsRailAir5.AutoSize = True
        Me.ChkIsRailAir5.Location = New System.Drawing.Point(186, 177)
        Me.ChkIsRailAir5.Name = "ChkIsRailAir5"
        Me.ChkIsRailAir5.Size = New System.Drawing.Size(15, 14)
        Me.ChkIsRailAir5.TabIndex = 18
        Me.ChkIsRailAir5.UseVisualStyleBackColor = True
        '
        'ChkIsRailAir4
        '
        Me.ChkIsRailAir4.AutoSize = True
        Me.ChkIsRailAir4.Location = New System.Drawing.Point(186, 152)
        Me.ChkIsRailAir4.Name = "ChkIsRailAir4"
        Me.ChkIsRailAir4.Size = New System.Drawing.Size(15, 14)
        Me.ChkIsRailAir4.TabIndex = 14
        Me.ChkIsRailAir4.UseVisualStyleBackColor = True
        '
        'ChkIsRailAir3
        '
        Me.ChkIsRailAir3.AutoSize = True
        Me.ChkIsRailAir3.Location = New System.Drawing.Point(186, 127)
        Me.ChkIsRailAir3.Name = "ChkIsRailAir3"
        Me.ChkIsRailAir3.Size = New System.Drawing.Size(15, 14)
        Me.ChkIsRailAir3.TabIndex = 10
        Me.ChkIsRailAir3.UseVisualStyleBackColor = True
        '
        'ChkIsRailAir2
        '
        Me.ChkIsRailAir2.AutoSize = True
        Me.ChkIsRailAir2.Location = New System.Drawing.Point(186, 101)
        Me.ChkIsRailAir2.Name = "ChkIsRailAir2"
        Me.ChkIsRailAir2.Size = New System.Drawing.Size(15, 14)
        Me.ChkIsRailAir2.TabIndex = 6
        Me.ChkIsRailAir2.UseVisualStyleBackColor = True
        '
        'ChkIsRailAir1
        '
        Me.ChkIsRailAir1.AutoSize = True
        Me.ChkIsRailAir1.Location = New System.Drawing.Point(186, 76)
        Me.ChkIsRailAir1.Name = "ChkIsRailAir1"
        Me.ChkIsRailAir1.Size = New System.Drawing.Size(15, 14)
        Me.ChkIsRailAir1.TabIndex = 2
        Me.ChkIsRailAir1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(149, 34)
        Me.Label3.MaximumSize = New System.Drawing.Size(112, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 30)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "Railways/Airlines employer"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtTaxablePerquisiteTotal
        '
        Me.txtTaxablePerquisiteTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxablePerquisiteTotal.Enabled = False
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(603, 385)
        Me.txtTaxablePerquisiteTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxablePerquisiteTotal.MaxLength = 15
        Me.txtTaxablePerquisiteTotal.Name = "txtTaxablePerquisiteTotal"
        Me.txtTaxablePerquisiteTotal.Size = New System.Drawing.Size(102, 20)
        Me.txtTaxablePerquisiteTotal.TabIndex = 52
        Me.txtTaxablePerquisiteTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxablePerquisiteTotal.ThemeName = "ValrelixETDS"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(243, 385)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(34, 15)
        Me.Label20.TabIndex = 75
        Me.Label20.Text = "Total"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.NameOfPerquisitetxt)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(744, 29)
        Me.Panel2.TabIndex = 0
        '
        'NameOfPerquisitetxt
        '
        Me.NameOfPerquisitetxt.Location = New System.Drawing.Point(115, 5)
        Me.NameOfPerquisitetxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NameOfPerquisitetxt.MaxLength = 15
        Me.NameOfPerquisitetxt.Name = "NameOfPerquisitetxt"
        Me.NameOfPerquisitetxt.Size = New System.Drawing.Size(107, 20)
        Me.NameOfPerquisitetxt.TabIndex = 1
        Me.NameOfPerquisitetxt.ThemeName = "ValrelixETDS"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Name of Perquisite:"
        '
        'txtAmoRecTotal
        '
        Me.txtAmoRecTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRecTotal.Enabled = False
        Me.txtAmoRecTotal.Location = New System.Drawing.Point(440, 385)
        Me.txtAmoRecTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRecTotal.MaxLength = 15
        Me.txtAmoRecTotal.Name = "txtAmoRecTotal"
        Me.txtAmoRecTotal.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRecTotal.TabIndex = 51
        Me.txtAmoRecTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRecTotal.ThemeName = "ValrelixETDS"
        '
        'txtSalaryTotal
        '
        Me.txtSalaryTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalaryTotal.Enabled = False
        Me.txtSalaryTotal.Location = New System.Drawing.Point(293, 385)
        Me.txtSalaryTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalaryTotal.MaxLength = 15
        Me.txtSalaryTotal.Name = "txtSalaryTotal"
        Me.txtSalaryTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtSalaryTotal.TabIndex = 50
        Me.txtSalaryTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalaryTotal.ThemeName = "ValrelixETDS"
        '
        'txtTP12
        '
        Me.txtTP12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP12.Enabled = False
        Me.txtTP12.Location = New System.Drawing.Point(603, 352)
        Me.txtTP12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP12.MaxLength = 15
        Me.txtTP12.Name = "txtTP12"
        Me.txtTP12.Size = New System.Drawing.Size(102, 20)
        Me.txtTP12.TabIndex = 49
        Me.txtTP12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP12.ThemeName = "ValrelixETDS"
        '
        'txtTP1
        '
        Me.txtTP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP1.Enabled = False
        Me.txtTP1.Location = New System.Drawing.Point(603, 71)
        Me.txtTP1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP1.MaxLength = 15
        Me.txtTP1.Name = "txtTP1"
        Me.txtTP1.Size = New System.Drawing.Size(102, 20)
        Me.txtTP1.TabIndex = 5
        Me.txtTP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP1.ThemeName = "ValrelixETDS"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(336, 435)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 53
        Me.btnSave.Text = "Save"
        '
        'txtAmoRec1
        '
        Me.txtAmoRec1.BackColor = System.Drawing.Color.White
        Me.txtAmoRec1.Location = New System.Drawing.Point(440, 71)
        Me.txtAmoRec1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec1.MaxLength = 15
        Me.txtAmoRec1.Name = "txtAmoRec1"
        Me.txtAmoRec1.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec1.TabIndex = 4
        Me.txtAmoRec1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec1.ThemeName = "ValrelixETDS"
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
        'txtAmoRec12
        '
        Me.txtAmoRec12.BackColor = System.Drawing.Color.White
        Me.txtAmoRec12.Location = New System.Drawing.Point(440, 352)
        Me.txtAmoRec12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec12.MaxLength = 15
        Me.txtAmoRec12.Name = "txtAmoRec12"
        Me.txtAmoRec12.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec12.TabIndex = 48
        Me.txtAmoRec12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec12.ThemeName = "ValrelixETDS"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(290, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 34)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Amount receivable from public"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtSalary12
        '
        Me.txtSalary12.Location = New System.Drawing.Point(293, 352)
        Me.txtSalary12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary12.MaxLength = 15
        Me.txtSalary12.Name = "txtSalary12"
        Me.txtSalary12.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary12.TabIndex = 47
        Me.txtSalary12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary12.ThemeName = "ValrelixETDS"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(445, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 33)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Amount recovered from employee"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtSalary1
        '
        Me.txtSalary1.Location = New System.Drawing.Point(293, 71)
        Me.txtSalary1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary1.MaxLength = 15
        Me.txtSalary1.Name = "txtSalary1"
        Me.txtSalary1.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary1.TabIndex = 3
        Me.txtSalary1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary1.ThemeName = "ValrelixETDS"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(602, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 33)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Taxable value of perquisite"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtTP11
        '
        Me.txtTP11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP11.Enabled = False
        Me.txtTP11.Location = New System.Drawing.Point(603, 327)
        Me.txtTP11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP11.MaxLength = 15
        Me.txtTP11.Name = "txtTP11"
        Me.txtTP11.Size = New System.Drawing.Size(102, 20)
        Me.txtTP11.TabIndex = 45
        Me.txtTP11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP11.ThemeName = "ValrelixETDS"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "April"
        '
        'txtTP10
        '
        Me.txtTP10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP10.Enabled = False
        Me.txtTP10.Location = New System.Drawing.Point(603, 302)
        Me.txtTP10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP10.MaxLength = 15
        Me.txtTP10.Name = "txtTP10"
        Me.txtTP10.Size = New System.Drawing.Size(102, 20)
        Me.txtTP10.TabIndex = 41
        Me.txtTP10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP10.ThemeName = "ValrelixETDS"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 97)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "May"
        '
        'txtAmoRec11
        '
        Me.txtAmoRec11.BackColor = System.Drawing.Color.White
        Me.txtAmoRec11.Location = New System.Drawing.Point(440, 327)
        Me.txtAmoRec11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec11.MaxLength = 15
        Me.txtAmoRec11.Name = "txtAmoRec11"
        Me.txtAmoRec11.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec11.TabIndex = 44
        Me.txtAmoRec11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec11.ThemeName = "ValrelixETDS"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 122)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "June"
        '
        'txtAmoRec10
        '
        Me.txtAmoRec10.BackColor = System.Drawing.Color.White
        Me.txtAmoRec10.Location = New System.Drawing.Point(440, 302)
        Me.txtAmoRec10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec10.MaxLength = 15
        Me.txtAmoRec10.Name = "txtAmoRec10"
        Me.txtAmoRec10.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec10.TabIndex = 40
        Me.txtAmoRec10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec10.ThemeName = "ValrelixETDS"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 150)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "July"
        '
        'txtSalary11
        '
        Me.txtSalary11.Location = New System.Drawing.Point(293, 327)
        Me.txtSalary11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary11.MaxLength = 15
        Me.txtSalary11.Name = "txtSalary11"
        Me.txtSalary11.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary11.TabIndex = 43
        Me.txtSalary11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary11.ThemeName = "ValrelixETDS"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 177)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "August"
        '
        'txtSalary10
        '
        Me.txtSalary10.Location = New System.Drawing.Point(293, 302)
        Me.txtSalary10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary10.MaxLength = 15
        Me.txtSalary10.Name = "txtSalary10"
        Me.txtSalary10.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary10.TabIndex = 39
        Me.txtSalary10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary10.ThemeName = "ValrelixETDS"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 202)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "September"
        '
        'txtTP9
        '
        Me.txtTP9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP9.Enabled = False
        Me.txtTP9.Location = New System.Drawing.Point(603, 274)
        Me.txtTP9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP9.MaxLength = 15
        Me.txtTP9.Name = "txtTP9"
        Me.txtTP9.Size = New System.Drawing.Size(102, 20)
        Me.txtTP9.TabIndex = 37
        Me.txtTP9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP9.ThemeName = "ValrelixETDS"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 231)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 13)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "October"
        '
        'txtTP5
        '
        Me.txtTP5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP5.Enabled = False
        Me.txtTP5.Location = New System.Drawing.Point(603, 171)
        Me.txtTP5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP5.MaxLength = 15
        Me.txtTP5.Name = "txtTP5"
        Me.txtTP5.Size = New System.Drawing.Size(102, 20)
        Me.txtTP5.TabIndex = 21
        Me.txtTP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP5.ThemeName = "ValrelixETDS"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 257)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 13)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "November"
        '
        'txtAmoRec9
        '
        Me.txtAmoRec9.BackColor = System.Drawing.Color.White
        Me.txtAmoRec9.Location = New System.Drawing.Point(440, 274)
        Me.txtAmoRec9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec9.MaxLength = 15
        Me.txtAmoRec9.Name = "txtAmoRec9"
        Me.txtAmoRec9.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec9.TabIndex = 36
        Me.txtAmoRec9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec9.ThemeName = "ValrelixETDS"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 282)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "December"
        '
        'txtAmoRec5
        '
        Me.txtAmoRec5.BackColor = System.Drawing.Color.White
        Me.txtAmoRec5.Location = New System.Drawing.Point(440, 171)
        Me.txtAmoRec5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec5.MaxLength = 15
        Me.txtAmoRec5.Name = "txtAmoRec5"
        Me.txtAmoRec5.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec5.TabIndex = 20
        Me.txtAmoRec5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec5.ThemeName = "ValrelixETDS"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 360)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "March"
        '
        'txtSalary9
        '
        Me.txtSalary9.Location = New System.Drawing.Point(293, 274)
        Me.txtSalary9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary9.MaxLength = 15
        Me.txtSalary9.Name = "txtSalary9"
        Me.txtSalary9.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary9.TabIndex = 35
        Me.txtSalary9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary9.ThemeName = "ValrelixETDS"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 308)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(46, 13)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "January"
        '
        'txtSalary5
        '
        Me.txtSalary5.Location = New System.Drawing.Point(293, 171)
        Me.txtSalary5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary5.MaxLength = 15
        Me.txtSalary5.Name = "txtSalary5"
        Me.txtSalary5.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary5.TabIndex = 19
        Me.txtSalary5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary5.ThemeName = "ValrelixETDS"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 335)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(52, 13)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "February"
        '
        'txtTP8
        '
        Me.txtTP8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP8.Enabled = False
        Me.txtTP8.Location = New System.Drawing.Point(603, 249)
        Me.txtTP8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP8.MaxLength = 15
        Me.txtTP8.Name = "txtTP8"
        Me.txtTP8.Size = New System.Drawing.Size(102, 20)
        Me.txtTP8.TabIndex = 33
        Me.txtTP8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP8.ThemeName = "ValrelixETDS"
        '
        'txtSalary2
        '
        Me.txtSalary2.Location = New System.Drawing.Point(293, 95)
        Me.txtSalary2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary2.MaxLength = 15
        Me.txtSalary2.Name = "txtSalary2"
        Me.txtSalary2.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary2.TabIndex = 7
        Me.txtSalary2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary2.ThemeName = "ValrelixETDS"
        '
        'txtTP4
        '
        Me.txtTP4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP4.Enabled = False
        Me.txtTP4.Location = New System.Drawing.Point(603, 146)
        Me.txtTP4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP4.MaxLength = 15
        Me.txtTP4.Name = "txtTP4"
        Me.txtTP4.Size = New System.Drawing.Size(102, 20)
        Me.txtTP4.TabIndex = 17
        Me.txtTP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP4.ThemeName = "ValrelixETDS"
        '
        'txtSalary6
        '
        Me.txtSalary6.Location = New System.Drawing.Point(293, 196)
        Me.txtSalary6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary6.MaxLength = 15
        Me.txtSalary6.Name = "txtSalary6"
        Me.txtSalary6.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary6.TabIndex = 23
        Me.txtSalary6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary6.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec8
        '
        Me.txtAmoRec8.BackColor = System.Drawing.Color.White
        Me.txtAmoRec8.Location = New System.Drawing.Point(440, 249)
        Me.txtAmoRec8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec8.MaxLength = 15
        Me.txtAmoRec8.Name = "txtAmoRec8"
        Me.txtAmoRec8.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec8.TabIndex = 32
        Me.txtAmoRec8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec8.ThemeName = "ValrelixETDS"
        '
        'txtSalary3
        '
        Me.txtSalary3.Location = New System.Drawing.Point(293, 121)
        Me.txtSalary3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary3.MaxLength = 15
        Me.txtSalary3.Name = "txtSalary3"
        Me.txtSalary3.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary3.TabIndex = 11
        Me.txtSalary3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary3.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec4
        '
        Me.txtAmoRec4.BackColor = System.Drawing.Color.White
        Me.txtAmoRec4.Location = New System.Drawing.Point(440, 146)
        Me.txtAmoRec4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec4.MaxLength = 15
        Me.txtAmoRec4.Name = "txtAmoRec4"
        Me.txtAmoRec4.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec4.TabIndex = 16
        Me.txtAmoRec4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec4.ThemeName = "ValrelixETDS"
        '
        'txtSalary7
        '
        Me.txtSalary7.Location = New System.Drawing.Point(293, 223)
        Me.txtSalary7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary7.MaxLength = 15
        Me.txtSalary7.Name = "txtSalary7"
        Me.txtSalary7.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary7.TabIndex = 27
        Me.txtSalary7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary7.ThemeName = "ValrelixETDS"
        '
        'txtSalary8
        '
        Me.txtSalary8.Location = New System.Drawing.Point(293, 249)
        Me.txtSalary8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary8.MaxLength = 15
        Me.txtSalary8.Name = "txtSalary8"
        Me.txtSalary8.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary8.TabIndex = 31
        Me.txtSalary8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary8.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec2
        '
        Me.txtAmoRec2.BackColor = System.Drawing.Color.White
        Me.txtAmoRec2.Location = New System.Drawing.Point(440, 95)
        Me.txtAmoRec2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec2.MaxLength = 15
        Me.txtAmoRec2.Name = "txtAmoRec2"
        Me.txtAmoRec2.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec2.TabIndex = 8
        Me.txtAmoRec2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec2.ThemeName = "ValrelixETDS"
        '
        'txtSalary4
        '
        Me.txtSalary4.Location = New System.Drawing.Point(293, 146)
        Me.txtSalary4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary4.MaxLength = 15
        Me.txtSalary4.Name = "txtSalary4"
        Me.txtSalary4.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary4.TabIndex = 15
        Me.txtSalary4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary4.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec6
        '
        Me.txtAmoRec6.BackColor = System.Drawing.Color.White
        Me.txtAmoRec6.Location = New System.Drawing.Point(440, 196)
        Me.txtAmoRec6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec6.MaxLength = 15
        Me.txtAmoRec6.Name = "txtAmoRec6"
        Me.txtAmoRec6.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec6.TabIndex = 24
        Me.txtAmoRec6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec6.ThemeName = "ValrelixETDS"
        '
        'txtTP7
        '
        Me.txtTP7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP7.Enabled = False
        Me.txtTP7.Location = New System.Drawing.Point(603, 223)
        Me.txtTP7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP7.MaxLength = 15
        Me.txtTP7.Name = "txtTP7"
        Me.txtTP7.Size = New System.Drawing.Size(102, 20)
        Me.txtTP7.TabIndex = 29
        Me.txtTP7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP7.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec3
        '
        Me.txtAmoRec3.BackColor = System.Drawing.Color.White
        Me.txtAmoRec3.Location = New System.Drawing.Point(440, 121)
        Me.txtAmoRec3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec3.MaxLength = 15
        Me.txtAmoRec3.Name = "txtAmoRec3"
        Me.txtAmoRec3.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec3.TabIndex = 12
        Me.txtAmoRec3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec3.ThemeName = "ValrelixETDS"
        '
        'txtTP3
        '
        Me.txtTP3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP3.Enabled = False
        Me.txtTP3.Location = New System.Drawing.Point(603, 121)
        Me.txtTP3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP3.MaxLength = 15
        Me.txtTP3.Name = "txtTP3"
        Me.txtTP3.Size = New System.Drawing.Size(102, 20)
        Me.txtTP3.TabIndex = 13
        Me.txtTP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP3.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec7
        '
        Me.txtAmoRec7.BackColor = System.Drawing.Color.White
        Me.txtAmoRec7.Location = New System.Drawing.Point(440, 223)
        Me.txtAmoRec7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec7.MaxLength = 15
        Me.txtAmoRec7.Name = "txtAmoRec7"
        Me.txtAmoRec7.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec7.TabIndex = 28
        Me.txtAmoRec7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec7.ThemeName = "ValrelixETDS"
        '
        'txtTP6
        '
        Me.txtTP6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP6.Enabled = False
        Me.txtTP6.Location = New System.Drawing.Point(603, 196)
        Me.txtTP6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP6.MaxLength = 15
        Me.txtTP6.Name = "txtTP6"
        Me.txtTP6.Size = New System.Drawing.Size(102, 20)
        Me.txtTP6.TabIndex = 25
        Me.txtTP6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP6.ThemeName = "ValrelixETDS"
        '
        'txtTP2
        '
        Me.txtTP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP2.Enabled = False
        Me.txtTP2.Location = New System.Drawing.Point(603, 95)
        Me.txtTP2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP2.MaxLength = 15
        Me.txtTP2.Name = "txtTP2"
        Me.txtTP2.Size = New System.Drawing.Size(102, 20)
        Me.txtTP2.TabIndex = 9
        Me.txtTP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP2.ThemeName = "ValrelixETDS"
        '
        'frmFreeTransportInfoPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(744, 477)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmFreeTransportInfoPerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Free transport facility provided by transport undertaking"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NameOfPerquisitetxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRecTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalaryTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
