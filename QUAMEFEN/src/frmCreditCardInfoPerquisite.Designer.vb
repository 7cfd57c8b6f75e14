Partial Class frmCreditCardInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtAmountSpentTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAmountSpent12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent4 = New Telerik.WinControls.UI.RadTextBox()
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
        CType(Me.txtAmountSpentTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent4, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel1.Controls.Add(Me.txtAmountSpentTotal)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtAmountSpent12)
        Me.Panel1.Controls.Add(Me.txtAmountSpent1)
        Me.Panel1.Controls.Add(Me.txtAmountSpent11)
        Me.Panel1.Controls.Add(Me.txtAmountSpent10)
        Me.Panel1.Controls.Add(Me.txtAmountSpent9)
        Me.Panel1.Controls.Add(Me.txtAmountSpent5)
        Me.Panel1.Controls.Add(Me.txtAmountSpent2)
        Me.Panel1.Controls.Add(Me.txtAmountSpent6)
        Me.Panel1.Controls.Add(Me.txtAmountSpent3)
        Me.Panel1.Controls.Add(Me.txtAmountSpent7)
        Me.Panel1.Controls.Add(Me.txtAmountSpent8)
        Me.Panel1.Controls.Add(Me.txtAmountSpent4)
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
        Me.Panel1.Size = New System.Drawing.Size(708, 477)
        Me.Panel1.TabIndex = 0
        '
        'txtAmountSpentTotal
        '
        Me.txtAmountSpentTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmountSpentTotal.Enabled = False
        Me.txtAmountSpentTotal.Location = New System.Drawing.Point(126, 381)
        Me.txtAmountSpentTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpentTotal.MaxLength = 15
        Me.txtAmountSpentTotal.Name = "txtAmountSpentTotal"
        Me.txtAmountSpentTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpentTotal.TabIndex = 38
        Me.txtAmountSpentTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpentTotal.ThemeName = "ValrelixETDS"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(123, 32)
        Me.Label3.MaximumSize = New System.Drawing.Size(112, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 30)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "Amount spent by employer"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtAmountSpent12
        '
        Me.txtAmountSpent12.Location = New System.Drawing.Point(126, 352)
        Me.txtAmountSpent12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent12.MaxLength = 15
        Me.txtAmountSpent12.Name = "txtAmountSpent12"
        Me.txtAmountSpent12.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent12.TabIndex = 35
        Me.txtAmountSpent12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent12.ThemeName = "ValrelixETDS"
        '
        'txtAmountSpent1
        '
        Me.txtAmountSpent1.Location = New System.Drawing.Point(126, 71)
        Me.txtAmountSpent1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent1.MaxLength = 15
        Me.txtAmountSpent1.Name = "txtAmountSpent1"
        Me.txtAmountSpent1.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent1.TabIndex = 2
        Me.txtAmountSpent1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent1.ThemeName = "ValrelixETDS"
        '
        'txtAmountSpent11
        '
        Me.txtAmountSpent11.Location = New System.Drawing.Point(126, 327)
        Me.txtAmountSpent11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent11.MaxLength = 15
        Me.txtAmountSpent11.Name = "txtAmountSpent11"
        Me.txtAmountSpent11.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent11.TabIndex = 32
        Me.txtAmountSpent11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent11.ThemeName = "ValrelixETDS"
        '
        'txtAmountSpent10
        '
        Me.txtAmountSpent10.Location = New System.Drawing.Point(126, 302)
        Me.txtAmountSpent10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent10.MaxLength = 15
        Me.txtAmountSpent10.Name = "txtAmountSpent10"
        Me.txtAmountSpent10.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent10.TabIndex = 29
        Me.txtAmountSpent10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent10.ThemeName = "ValrelixETDS"
        '
        'txtAmountSpent9
        '
        Me.txtAmountSpent9.Location = New System.Drawing.Point(126, 274)
        Me.txtAmountSpent9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent9.MaxLength = 15
        Me.txtAmountSpent9.Name = "txtAmountSpent9"
        Me.txtAmountSpent9.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent9.TabIndex = 26
        Me.txtAmountSpent9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent9.ThemeName = "ValrelixETDS"
        '
        'txtAmountSpent5
        '
        Me.txtAmountSpent5.Location = New System.Drawing.Point(126, 171)
        Me.txtAmountSpent5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent5.MaxLength = 15
        Me.txtAmountSpent5.Name = "txtAmountSpent5"
        Me.txtAmountSpent5.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent5.TabIndex = 14
        Me.txtAmountSpent5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent5.ThemeName = "ValrelixETDS"
        '
        'txtAmountSpent2
        '
        Me.txtAmountSpent2.Location = New System.Drawing.Point(126, 95)
        Me.txtAmountSpent2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent2.MaxLength = 15
        Me.txtAmountSpent2.Name = "txtAmountSpent2"
        Me.txtAmountSpent2.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent2.TabIndex = 5
        Me.txtAmountSpent2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent2.ThemeName = "ValrelixETDS"
        '
        'txtAmountSpent6
        '
        Me.txtAmountSpent6.Location = New System.Drawing.Point(126, 196)
        Me.txtAmountSpent6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent6.MaxLength = 15
        Me.txtAmountSpent6.Name = "txtAmountSpent6"
        Me.txtAmountSpent6.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent6.TabIndex = 17
        Me.txtAmountSpent6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent6.ThemeName = "ValrelixETDS"
        '
        'txtAmountSpent3
        '
        Me.txtAmountSpent3.Location = New System.Drawing.Point(126, 121)
        Me.txtAmountSpent3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent3.MaxLength = 15
        Me.txtAmountSpent3.Name = "txtAmountSpent3"
        Me.txtAmountSpent3.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent3.TabIndex = 8
        Me.txtAmountSpent3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent3.ThemeName = "ValrelixETDS"
        '
        'txtAmountSpent7
        '
        Me.txtAmountSpent7.Location = New System.Drawing.Point(126, 223)
        Me.txtAmountSpent7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent7.MaxLength = 15
        Me.txtAmountSpent7.Name = "txtAmountSpent7"
        Me.txtAmountSpent7.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent7.TabIndex = 20
        Me.txtAmountSpent7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent7.ThemeName = "ValrelixETDS"
        '
        'txtAmountSpent8
        '
        Me.txtAmountSpent8.Location = New System.Drawing.Point(126, 249)
        Me.txtAmountSpent8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent8.MaxLength = 15
        Me.txtAmountSpent8.Name = "txtAmountSpent8"
        Me.txtAmountSpent8.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent8.TabIndex = 23
        Me.txtAmountSpent8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent8.ThemeName = "ValrelixETDS"
        '
        'txtAmountSpent4
        '
        Me.txtAmountSpent4.Location = New System.Drawing.Point(126, 146)
        Me.txtAmountSpent4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent4.MaxLength = 15
        Me.txtAmountSpent4.Name = "txtAmountSpent4"
        Me.txtAmountSpent4.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent4.TabIndex = 11
        Me.txtAmountSpent4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent4.ThemeName = "ValrelixETDS"
        '
        'txtTaxablePerquisiteTotal
        '
        Me.txtTaxablePerquisiteTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxablePerquisiteTotal.Enabled = False
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(588, 381)
        Me.txtTaxablePerquisiteTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxablePerquisiteTotal.MaxLength = 15
        Me.txtTaxablePerquisiteTotal.Name = "txtTaxablePerquisiteTotal"
        Me.txtTaxablePerquisiteTotal.Size = New System.Drawing.Size(102, 20)
        Me.txtTaxablePerquisiteTotal.TabIndex = 40
        Me.txtTaxablePerquisiteTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxablePerquisiteTotal.ThemeName = "ValrelixETDS"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(64, 381)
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
        Me.Panel2.Size = New System.Drawing.Size(708, 29)
        Me.Panel2.TabIndex = 0
        '
        'NameOfPerquisitetxt
        '
        Me.NameOfPerquisitetxt.Location = New System.Drawing.Point(118, 5)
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
        Me.txtAmoRecTotal.Location = New System.Drawing.Point(425, 381)
        Me.txtAmoRecTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRecTotal.MaxLength = 15
        Me.txtAmoRecTotal.Name = "txtAmoRecTotal"
        Me.txtAmoRecTotal.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRecTotal.TabIndex = 39
        Me.txtAmoRecTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRecTotal.ThemeName = "ValrelixETDS"
        '
        'txtSalaryTotal
        '
        Me.txtSalaryTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtSalaryTotal.Enabled = False
        Me.txtSalaryTotal.Location = New System.Drawing.Point(278, 381)
        Me.txtSalaryTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalaryTotal.MaxLength = 15
        Me.txtSalaryTotal.Name = "txtSalaryTotal"
        Me.txtSalaryTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtSalaryTotal.TabIndex = 38
        Me.txtSalaryTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalaryTotal.ThemeName = "ValrelixETDS"
        '
        'txtTP12
        '
        Me.txtTP12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP12.Enabled = False
        Me.txtTP12.Location = New System.Drawing.Point(588, 352)
        Me.txtTP12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP12.MaxLength = 15
        Me.txtTP12.Name = "txtTP12"
        Me.txtTP12.Size = New System.Drawing.Size(102, 20)
        Me.txtTP12.TabIndex = 37
        Me.txtTP12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP12.ThemeName = "ValrelixETDS"
        '
        'txtTP1
        '
        Me.txtTP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP1.Enabled = False
        Me.txtTP1.Location = New System.Drawing.Point(588, 71)
        Me.txtTP1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP1.MaxLength = 15
        Me.txtTP1.Name = "txtTP1"
        Me.txtTP1.Size = New System.Drawing.Size(102, 20)
        Me.txtTP1.TabIndex = 4
        Me.txtTP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP1.ThemeName = "ValrelixETDS"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(318, 435)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 47
        Me.btnSave.Text = "Save"
        '
        'txtAmoRec1
        '
        Me.txtAmoRec1.BackColor = System.Drawing.Color.White
        Me.txtAmoRec1.Location = New System.Drawing.Point(425, 71)
        Me.txtAmoRec1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec1.MaxLength = 15
        Me.txtAmoRec1.Name = "txtAmoRec1"
        Me.txtAmoRec1.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec1.TabIndex = 3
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
        Me.txtAmoRec12.Location = New System.Drawing.Point(425, 352)
        Me.txtAmoRec12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec12.MaxLength = 15
        Me.txtAmoRec12.Name = "txtAmoRec12"
        Me.txtAmoRec12.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec12.TabIndex = 36
        Me.txtAmoRec12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec12.ThemeName = "ValrelixETDS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(275, 32)
        Me.Label4.MaximumSize = New System.Drawing.Size(112, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 30)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Amount spent for official use" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtSalary12
        '
        Me.txtSalary12.Location = New System.Drawing.Point(278, 352)
        Me.txtSalary12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary12.MaxLength = 15
        Me.txtSalary12.Name = "txtSalary12"
        Me.txtSalary12.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary12.TabIndex = 35
        Me.txtSalary12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary12.ThemeName = "ValrelixETDS"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(427, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 34)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Amount recovered from employee"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtSalary1
        '
        Me.txtSalary1.Location = New System.Drawing.Point(278, 71)
        Me.txtSalary1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary1.MaxLength = 15
        Me.txtSalary1.Name = "txtSalary1"
        Me.txtSalary1.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary1.TabIndex = 2
        Me.txtSalary1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary1.ThemeName = "ValrelixETDS"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(587, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 15)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Taxable Perquisite"
        '
        'txtTP11
        '
        Me.txtTP11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP11.Enabled = False
        Me.txtTP11.Location = New System.Drawing.Point(588, 327)
        Me.txtTP11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP11.MaxLength = 15
        Me.txtTP11.Name = "txtTP11"
        Me.txtTP11.Size = New System.Drawing.Size(102, 20)
        Me.txtTP11.TabIndex = 34
        Me.txtTP11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP11.ThemeName = "ValrelixETDS"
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
        'txtTP10
        '
        Me.txtTP10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP10.Enabled = False
        Me.txtTP10.Location = New System.Drawing.Point(588, 302)
        Me.txtTP10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP10.MaxLength = 15
        Me.txtTP10.Name = "txtTP10"
        Me.txtTP10.Size = New System.Drawing.Size(102, 20)
        Me.txtTP10.TabIndex = 31
        Me.txtTP10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP10.ThemeName = "ValrelixETDS"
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
        'txtAmoRec11
        '
        Me.txtAmoRec11.BackColor = System.Drawing.Color.White
        Me.txtAmoRec11.Location = New System.Drawing.Point(425, 327)
        Me.txtAmoRec11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec11.MaxLength = 15
        Me.txtAmoRec11.Name = "txtAmoRec11"
        Me.txtAmoRec11.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec11.TabIndex = 33
        Me.txtAmoRec11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec11.ThemeName = "ValrelixETDS"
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
        'txtAmoRec10
        '
        Me.txtAmoRec10.BackColor = System.Drawing.Color.White
        Me.txtAmoRec10.Location = New System.Drawing.Point(425, 302)
        Me.txtAmoRec10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec10.MaxLength = 15
        Me.txtAmoRec10.Name = "txtAmoRec10"
        Me.txtAmoRec10.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec10.TabIndex = 30
        Me.txtAmoRec10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec10.ThemeName = "ValrelixETDS"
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
        'txtSalary11
        '
        Me.txtSalary11.Location = New System.Drawing.Point(278, 327)
        Me.txtSalary11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary11.MaxLength = 15
        Me.txtSalary11.Name = "txtSalary11"
        Me.txtSalary11.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary11.TabIndex = 32
        Me.txtSalary11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary11.ThemeName = "ValrelixETDS"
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
        'txtSalary10
        '
        Me.txtSalary10.Location = New System.Drawing.Point(278, 302)
        Me.txtSalary10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary10.MaxLength = 15
        Me.txtSalary10.Name = "txtSalary10"
        Me.txtSalary10.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary10.TabIndex = 29
        Me.txtSalary10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary10.ThemeName = "ValrelixETDS"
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
        'txtTP9
        '
        Me.txtTP9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP9.Enabled = False
        Me.txtTP9.Location = New System.Drawing.Point(588, 274)
        Me.txtTP9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP9.MaxLength = 15
        Me.txtTP9.Name = "txtTP9"
        Me.txtTP9.Size = New System.Drawing.Size(102, 20)
        Me.txtTP9.TabIndex = 28
        Me.txtTP9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP9.ThemeName = "ValrelixETDS"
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
        'txtTP5
        '
        Me.txtTP5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP5.Enabled = False
        Me.txtTP5.Location = New System.Drawing.Point(588, 171)
        Me.txtTP5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP5.MaxLength = 15
        Me.txtTP5.Name = "txtTP5"
        Me.txtTP5.Size = New System.Drawing.Size(102, 20)
        Me.txtTP5.TabIndex = 16
        Me.txtTP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP5.ThemeName = "ValrelixETDS"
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
        'txtAmoRec9
        '
        Me.txtAmoRec9.BackColor = System.Drawing.Color.White
        Me.txtAmoRec9.Location = New System.Drawing.Point(425, 274)
        Me.txtAmoRec9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec9.MaxLength = 15
        Me.txtAmoRec9.Name = "txtAmoRec9"
        Me.txtAmoRec9.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec9.TabIndex = 27
        Me.txtAmoRec9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec9.ThemeName = "ValrelixETDS"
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
        'txtAmoRec5
        '
        Me.txtAmoRec5.BackColor = System.Drawing.Color.White
        Me.txtAmoRec5.Location = New System.Drawing.Point(425, 171)
        Me.txtAmoRec5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec5.MaxLength = 15
        Me.txtAmoRec5.Name = "txtAmoRec5"
        Me.txtAmoRec5.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec5.TabIndex = 15
        Me.txtAmoRec5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec5.ThemeName = "ValrelixETDS"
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
        'txtSalary9
        '
        Me.txtSalary9.Location = New System.Drawing.Point(278, 274)
        Me.txtSalary9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary9.MaxLength = 15
        Me.txtSalary9.Name = "txtSalary9"
        Me.txtSalary9.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary9.TabIndex = 26
        Me.txtSalary9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary9.ThemeName = "ValrelixETDS"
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
        'txtSalary5
        '
        Me.txtSalary5.Location = New System.Drawing.Point(278, 171)
        Me.txtSalary5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary5.MaxLength = 15
        Me.txtSalary5.Name = "txtSalary5"
        Me.txtSalary5.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary5.TabIndex = 14
        Me.txtSalary5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary5.ThemeName = "ValrelixETDS"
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
        'txtTP8
        '
        Me.txtTP8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP8.Enabled = False
        Me.txtTP8.Location = New System.Drawing.Point(588, 249)
        Me.txtTP8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP8.MaxLength = 15
        Me.txtTP8.Name = "txtTP8"
        Me.txtTP8.Size = New System.Drawing.Size(102, 20)
        Me.txtTP8.TabIndex = 25
        Me.txtTP8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP8.ThemeName = "ValrelixETDS"
        '
        'txtSalary2
        '
        Me.txtSalary2.Location = New System.Drawing.Point(278, 95)
        Me.txtSalary2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary2.MaxLength = 15
        Me.txtSalary2.Name = "txtSalary2"
        Me.txtSalary2.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary2.TabIndex = 5
        Me.txtSalary2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary2.ThemeName = "ValrelixETDS"
        '
        'txtTP4
        '
        Me.txtTP4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP4.Enabled = False
        Me.txtTP4.Location = New System.Drawing.Point(588, 146)
        Me.txtTP4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP4.MaxLength = 15
        Me.txtTP4.Name = "txtTP4"
        Me.txtTP4.Size = New System.Drawing.Size(102, 20)
        Me.txtTP4.TabIndex = 13
        Me.txtTP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP4.ThemeName = "ValrelixETDS"
        '
        'txtSalary6
        '
        Me.txtSalary6.Location = New System.Drawing.Point(278, 196)
        Me.txtSalary6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary6.MaxLength = 15
        Me.txtSalary6.Name = "txtSalary6"
        Me.txtSalary6.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary6.TabIndex = 17
        Me.txtSalary6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary6.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec8
        '
        Me.txtAmoRec8.BackColor = System.Drawing.Color.White
        Me.txtAmoRec8.Location = New System.Drawing.Point(425, 249)
        Me.txtAmoRec8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec8.MaxLength = 15
        Me.txtAmoRec8.Name = "txtAmoRec8"
        Me.txtAmoRec8.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec8.TabIndex = 24
        Me.txtAmoRec8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec8.ThemeName = "ValrelixETDS"
        '
        'txtSalary3
        '
        Me.txtSalary3.Location = New System.Drawing.Point(278, 121)
        Me.txtSalary3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary3.MaxLength = 15
        Me.txtSalary3.Name = "txtSalary3"
        Me.txtSalary3.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary3.TabIndex = 8
        Me.txtSalary3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary3.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec4
        '
        Me.txtAmoRec4.BackColor = System.Drawing.Color.White
        Me.txtAmoRec4.Location = New System.Drawing.Point(425, 146)
        Me.txtAmoRec4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec4.MaxLength = 15
        Me.txtAmoRec4.Name = "txtAmoRec4"
        Me.txtAmoRec4.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec4.TabIndex = 12
        Me.txtAmoRec4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec4.ThemeName = "ValrelixETDS"
        '
        'txtSalary7
        '
        Me.txtSalary7.Location = New System.Drawing.Point(278, 223)
        Me.txtSalary7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary7.MaxLength = 15
        Me.txtSalary7.Name = "txtSalary7"
        Me.txtSalary7.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary7.TabIndex = 20
        Me.txtSalary7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary7.ThemeName = "ValrelixETDS"
        '
        'txtSalary8
        '
        Me.txtSalary8.Location = New System.Drawing.Point(278, 249)
        Me.txtSalary8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary8.MaxLength = 15
        Me.txtSalary8.Name = "txtSalary8"
        Me.txtSalary8.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary8.TabIndex = 23
        Me.txtSalary8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary8.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec2
        '
        Me.txtAmoRec2.BackColor = System.Drawing.Color.White
        Me.txtAmoRec2.Location = New System.Drawing.Point(425, 95)
        Me.txtAmoRec2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec2.MaxLength = 15
        Me.txtAmoRec2.Name = "txtAmoRec2"
        Me.txtAmoRec2.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec2.TabIndex = 6
        Me.txtAmoRec2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec2.ThemeName = "ValrelixETDS"
        '
        'txtSalary4
        '
        Me.txtSalary4.Location = New System.Drawing.Point(278, 146)
        Me.txtSalary4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary4.MaxLength = 15
        Me.txtSalary4.Name = "txtSalary4"
        Me.txtSalary4.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary4.TabIndex = 11
        Me.txtSalary4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary4.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec6
        '
        Me.txtAmoRec6.BackColor = System.Drawing.Color.White
        Me.txtAmoRec6.Location = New System.Drawing.Point(425, 196)
        Me.txtAmoRec6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec6.MaxLength = 15
        Me.txtAmoRec6.Name = "txtAmoRec6"
        Me.txtAmoRec6.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec6.TabIndex = 18
        Me.txtAmoRec6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec6.ThemeName = "ValrelixETDS"
        '
        'txtTP7
        '
        Me.txtTP7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP7.Enabled = False
        Me.txtTP7.Location = New System.Drawing.Point(588, 223)
        Me.txtTP7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP7.MaxLength = 15
        Me.txtTP7.Name = "txtTP7"
        Me.txtTP7.Size = New System.Drawing.Size(102, 20)
        Me.txtTP7.TabIndex = 22
        Me.txtTP7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP7.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec3
        '
        Me.txtAmoRec3.BackColor = System.Drawing.Color.White
        Me.txtAmoRec3.Location = New System.Drawing.Point(425, 121)
        Me.txtAmoRec3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec3.MaxLength = 15
        Me.txtAmoRec3.Name = "txtAmoRec3"
        Me.txtAmoRec3.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec3.TabIndex = 9
        Me.txtAmoRec3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec3.ThemeName = "ValrelixETDS"
        '
        'txtTP3
        '
        Me.txtTP3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP3.Enabled = False
        Me.txtTP3.Location = New System.Drawing.Point(588, 121)
        Me.txtTP3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP3.MaxLength = 15
        Me.txtTP3.Name = "txtTP3"
        Me.txtTP3.Size = New System.Drawing.Size(102, 20)
        Me.txtTP3.TabIndex = 10
        Me.txtTP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP3.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec7
        '
        Me.txtAmoRec7.BackColor = System.Drawing.Color.White
        Me.txtAmoRec7.Location = New System.Drawing.Point(425, 223)
        Me.txtAmoRec7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec7.MaxLength = 15
        Me.txtAmoRec7.Name = "txtAmoRec7"
        Me.txtAmoRec7.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec7.TabIndex = 21
        Me.txtAmoRec7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec7.ThemeName = "ValrelixETDS"
        '
        'txtTP6
        '
        Me.txtTP6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP6.Enabled = False
        Me.txtTP6.Location = New System.Drawing.Point(588, 196)
        Me.txtTP6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP6.MaxLength = 15
        Me.txtTP6.Name = "txtTP6"
        Me.txtTP6.Size = New System.Drawing.Size(102, 20)
        Me.txtTP6.TabIndex = 19
        Me.txtTP6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP6.ThemeName = "ValrelixETDS"
        '
        'txtTP2
        '
        Me.txtTP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP2.Enabled = False
        Me.txtTP2.Location = New System.Drawing.Point(588, 95)
        Me.txtTP2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP2.MaxLength = 15
        Me.txtTP2.Name = "txtTP2"
        Me.txtTP2.Size = New System.Drawing.Size(102, 20)
        Me.txtTP2.TabIndex = 7
        Me.txtTP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP2.ThemeName = "ValrelixETDS"
        '
        'frmCreditCardInfoPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(708, 477)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmCreditCardInfoPerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Credit Card"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.txtAmountSpentTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent4, System.ComponentModel.ISupportInitialize).EndInit()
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
