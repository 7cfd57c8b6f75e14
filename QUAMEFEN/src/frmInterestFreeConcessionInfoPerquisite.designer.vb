Partial Class frmInterestFreeConcessionInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtInterestRecovered = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSBIInterestRate = New Telerik.WinControls.UI.RadTextBox()
        Me.UncoveredLoanCheckBox1 = New System.Windows.Forms.CheckBox()
        Me.AnyOtherLoanRadio = New System.Windows.Forms.RadioButton()
        Me.MedicalLoanRadio = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtMaxMonOutTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMaxMonOut4 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMaxMonOut8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMaxMonOut7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMaxMonOut3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMaxMonOut6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMaxMonOut2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMaxMonOut5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMaxMonOut9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMaxMonOut12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMonInt4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMaxMonOut1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMaxMonOut10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMaxMonOut11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMonInt8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMonInt7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec4 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtMonInt3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxablePerquisiteTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec8 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtMonInt6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRecTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMonInt2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMonthlyInterestTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP12 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtTP1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMonInt5 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtAmoRec1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMonInt9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtAmoRec12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec5 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtMonInt12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtMonInt1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP5 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtTP11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTP10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMonInt10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtAmoRec11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMonInt11 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAmoRec10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.NameOfPerquisitetxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.Panel1.SuspendLayout()
        CType(Me.txtInterestRecovered, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSBIInterestRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.txtMaxMonOutTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMonOut4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMonOut8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMonOut7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMonOut3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMonOut6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMonOut2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMonOut5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMonOut9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMonOut12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMonInt4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMonOut1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMonOut10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMonOut11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMonInt8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMonInt7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMonInt3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMonInt6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRecTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMonInt2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMonthlyInterestTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMonInt5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMonInt9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMonInt12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMonInt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMonInt10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMonInt11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.NameOfPerquisitetxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.DescriptionLabel)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.txtInterestRecovered)
        Me.Panel1.Controls.Add(Me.txtSBIInterestRate)
        Me.Panel1.Controls.Add(Me.UncoveredLoanCheckBox1)
        Me.Panel1.Controls.Add(Me.AnyOtherLoanRadio)
        Me.Panel1.Controls.Add(Me.MedicalLoanRadio)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(737, 596)
        Me.Panel1.TabIndex = 0
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(9, 522)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(93, 13)
        Me.DescriptionLabel.TabIndex = 85
        Me.DescriptionLabel.Text = "DescriptionLabel"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(9, 90)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(196, 13)
        Me.Label21.TabIndex = 84
        Me.Label21.Text = "Interest recovered from employee (%)"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(9, 71)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(242, 13)
        Me.Label19.TabIndex = 83
        Me.Label19.Text = "SBI interest rate as on 1st day of previous year"
        '
        'txtInterestRecovered
        '
        Me.txtInterestRecovered.BackColor = System.Drawing.Color.White
        Me.txtInterestRecovered.Location = New System.Drawing.Point(606, 91)
        Me.txtInterestRecovered.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtInterestRecovered.MaxLength = 6
        Me.txtInterestRecovered.Name = "txtInterestRecovered"
        Me.txtInterestRecovered.Size = New System.Drawing.Size(119, 20)
        Me.txtInterestRecovered.TabIndex = 6
        Me.txtInterestRecovered.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtInterestRecovered.ThemeName = "ValrelixETDS"
        '
        'txtSBIInterestRate
        '
        Me.txtSBIInterestRate.BackColor = System.Drawing.Color.White
        Me.txtSBIInterestRate.Location = New System.Drawing.Point(606, 67)
        Me.txtSBIInterestRate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSBIInterestRate.MaxLength = 6
        Me.txtSBIInterestRate.Name = "txtSBIInterestRate"
        Me.txtSBIInterestRate.Size = New System.Drawing.Size(119, 20)
        Me.txtSBIInterestRate.TabIndex = 5
        Me.txtSBIInterestRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSBIInterestRate.ThemeName = "ValrelixETDS"
        '
        'UncoveredLoanCheckBox1
        '
        Me.UncoveredLoanCheckBox1.AutoSize = True
        Me.UncoveredLoanCheckBox1.Location = New System.Drawing.Point(12, 53)
        Me.UncoveredLoanCheckBox1.Name = "UncoveredLoanCheckBox1"
        Me.UncoveredLoanCheckBox1.Size = New System.Drawing.Size(499, 17)
        Me.UncoveredLoanCheckBox1.TabIndex = 4
        Me.UncoveredLoanCheckBox1.Text = "Click here to enter the details of loan only if it is not covered by above discu" & _
    "ssed exemption."
        Me.UncoveredLoanCheckBox1.UseVisualStyleBackColor = True
        '
        'AnyOtherLoanRadio
        '
        Me.AnyOtherLoanRadio.AutoSize = True
        Me.AnyOtherLoanRadio.Checked = True
        Me.AnyOtherLoanRadio.Location = New System.Drawing.Point(326, 35)
        Me.AnyOtherLoanRadio.Name = "AnyOtherLoanRadio"
        Me.AnyOtherLoanRadio.Size = New System.Drawing.Size(101, 17)
        Me.AnyOtherLoanRadio.TabIndex = 3
        Me.AnyOtherLoanRadio.TabStop = True
        Me.AnyOtherLoanRadio.Text = "Any other loan"
        Me.AnyOtherLoanRadio.UseVisualStyleBackColor = True
        '
        'MedicalLoanRadio
        '
        Me.MedicalLoanRadio.AutoSize = True
        Me.MedicalLoanRadio.Location = New System.Drawing.Point(12, 32)
        Me.MedicalLoanRadio.Name = "MedicalLoanRadio"
        Me.MedicalLoanRadio.Size = New System.Drawing.Size(272, 17)
        Me.MedicalLoanRadio.TabIndex = 2
        Me.MedicalLoanRadio.Text = "Loan for medical treatment of specified diseases"
        Me.MedicalLoanRadio.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txtMaxMonOutTotal)
        Me.Panel3.Controls.Add(Me.txtMaxMonOut4)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.txtMaxMonOut8)
        Me.Panel3.Controls.Add(Me.txtTP2)
        Me.Panel3.Controls.Add(Me.txtMaxMonOut7)
        Me.Panel3.Controls.Add(Me.txtTP6)
        Me.Panel3.Controls.Add(Me.txtMaxMonOut3)
        Me.Panel3.Controls.Add(Me.txtAmoRec7)
        Me.Panel3.Controls.Add(Me.txtMaxMonOut6)
        Me.Panel3.Controls.Add(Me.txtTP3)
        Me.Panel3.Controls.Add(Me.txtMaxMonOut2)
        Me.Panel3.Controls.Add(Me.txtAmoRec3)
        Me.Panel3.Controls.Add(Me.txtMaxMonOut5)
        Me.Panel3.Controls.Add(Me.txtTP7)
        Me.Panel3.Controls.Add(Me.txtMaxMonOut9)
        Me.Panel3.Controls.Add(Me.txtAmoRec6)
        Me.Panel3.Controls.Add(Me.txtMaxMonOut12)
        Me.Panel3.Controls.Add(Me.txtMonInt4)
        Me.Panel3.Controls.Add(Me.txtMaxMonOut1)
        Me.Panel3.Controls.Add(Me.txtMaxMonOut10)
        Me.Panel3.Controls.Add(Me.txtAmoRec2)
        Me.Panel3.Controls.Add(Me.txtMaxMonOut11)
        Me.Panel3.Controls.Add(Me.txtMonInt8)
        Me.Panel3.Controls.Add(Me.txtMonInt7)
        Me.Panel3.Controls.Add(Me.txtAmoRec4)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.txtMonInt3)
        Me.Panel3.Controls.Add(Me.txtTaxablePerquisiteTotal)
        Me.Panel3.Controls.Add(Me.txtAmoRec8)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.txtMonInt6)
        Me.Panel3.Controls.Add(Me.txtTP4)
        Me.Panel3.Controls.Add(Me.txtAmoRecTotal)
        Me.Panel3.Controls.Add(Me.txtMonInt2)
        Me.Panel3.Controls.Add(Me.txtMonthlyInterestTotal)
        Me.Panel3.Controls.Add(Me.txtTP8)
        Me.Panel3.Controls.Add(Me.txtTP12)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.txtTP1)
        Me.Panel3.Controls.Add(Me.txtMonInt5)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Controls.Add(Me.txtAmoRec1)
        Me.Panel3.Controls.Add(Me.txtMonInt9)
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.txtAmoRec12)
        Me.Panel3.Controls.Add(Me.txtAmoRec5)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.txtMonInt12)
        Me.Panel3.Controls.Add(Me.txtAmoRec9)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.txtMonInt1)
        Me.Panel3.Controls.Add(Me.txtTP5)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.txtTP11)
        Me.Panel3.Controls.Add(Me.txtTP9)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.txtTP10)
        Me.Panel3.Controls.Add(Me.txtMonInt10)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.txtAmoRec11)
        Me.Panel3.Controls.Add(Me.txtMonInt11)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.txtAmoRec10)
        Me.Panel3.Location = New System.Drawing.Point(12, 118)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(713, 392)
        Me.Panel3.TabIndex = 77
        '
        'txtMaxMonOutTotal
        '
        Me.txtMaxMonOutTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtMaxMonOutTotal.Enabled = False
        Me.txtMaxMonOutTotal.Location = New System.Drawing.Point(134, 365)
        Me.txtMaxMonOutTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMaxMonOutTotal.MaxLength = 15
        Me.txtMaxMonOutTotal.Name = "txtMaxMonOutTotal"
        Me.txtMaxMonOutTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtMaxMonOutTotal.TabIndex = 55
        Me.txtMaxMonOutTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxMonOutTotal.ThemeName = "ValrelixETDS"
        '
        'txtMaxMonOut4
        '
        Me.txtMaxMonOut4.Location = New System.Drawing.Point(134, 127)
        Me.txtMaxMonOut4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMaxMonOut4.MaxLength = 15
        Me.txtMaxMonOut4.Name = "txtMaxMonOut4"
        Me.txtMaxMonOut4.Size = New System.Drawing.Size(107, 20)
        Me.txtMaxMonOut4.TabIndex = 19
        Me.txtMaxMonOut4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxMonOut4.ThemeName = "ValrelixETDS"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Month"
        '
        'txtMaxMonOut8
        '
        Me.txtMaxMonOut8.Location = New System.Drawing.Point(134, 230)
        Me.txtMaxMonOut8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMaxMonOut8.MaxLength = 15
        Me.txtMaxMonOut8.Name = "txtMaxMonOut8"
        Me.txtMaxMonOut8.Size = New System.Drawing.Size(107, 20)
        Me.txtMaxMonOut8.TabIndex = 35
        Me.txtMaxMonOut8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxMonOut8.ThemeName = "ValrelixETDS"
        '
        'txtTP2
        '
        Me.txtTP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP2.Enabled = False
        Me.txtTP2.Location = New System.Drawing.Point(595, 76)
        Me.txtTP2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP2.MaxLength = 15
        Me.txtTP2.Name = "txtTP2"
        Me.txtTP2.Size = New System.Drawing.Size(102, 20)
        Me.txtTP2.TabIndex = 14
        Me.txtTP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP2.ThemeName = "ValrelixETDS"
        '
        'txtMaxMonOut7
        '
        Me.txtMaxMonOut7.Location = New System.Drawing.Point(134, 204)
        Me.txtMaxMonOut7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMaxMonOut7.MaxLength = 15
        Me.txtMaxMonOut7.Name = "txtMaxMonOut7"
        Me.txtMaxMonOut7.Size = New System.Drawing.Size(107, 20)
        Me.txtMaxMonOut7.TabIndex = 31
        Me.txtMaxMonOut7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxMonOut7.ThemeName = "ValrelixETDS"
        '
        'txtTP6
        '
        Me.txtTP6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP6.Enabled = False
        Me.txtTP6.Location = New System.Drawing.Point(595, 176)
        Me.txtTP6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP6.MaxLength = 15
        Me.txtTP6.Name = "txtTP6"
        Me.txtTP6.Size = New System.Drawing.Size(102, 20)
        Me.txtTP6.TabIndex = 30
        Me.txtTP6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP6.ThemeName = "ValrelixETDS"
        '
        'txtMaxMonOut3
        '
        Me.txtMaxMonOut3.Location = New System.Drawing.Point(134, 102)
        Me.txtMaxMonOut3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMaxMonOut3.MaxLength = 15
        Me.txtMaxMonOut3.Name = "txtMaxMonOut3"
        Me.txtMaxMonOut3.Size = New System.Drawing.Size(107, 20)
        Me.txtMaxMonOut3.TabIndex = 15
        Me.txtMaxMonOut3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxMonOut3.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec7
        '
        Me.txtAmoRec7.BackColor = System.Drawing.Color.White
        Me.txtAmoRec7.Location = New System.Drawing.Point(432, 203)
        Me.txtAmoRec7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec7.MaxLength = 15
        Me.txtAmoRec7.Name = "txtAmoRec7"
        Me.txtAmoRec7.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec7.TabIndex = 33
        Me.txtAmoRec7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec7.ThemeName = "ValrelixETDS"
        '
        'txtMaxMonOut6
        '
        Me.txtMaxMonOut6.Location = New System.Drawing.Point(134, 177)
        Me.txtMaxMonOut6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMaxMonOut6.MaxLength = 15
        Me.txtMaxMonOut6.Name = "txtMaxMonOut6"
        Me.txtMaxMonOut6.Size = New System.Drawing.Size(107, 20)
        Me.txtMaxMonOut6.TabIndex = 27
        Me.txtMaxMonOut6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxMonOut6.ThemeName = "ValrelixETDS"
        '
        'txtTP3
        '
        Me.txtTP3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP3.Enabled = False
        Me.txtTP3.Location = New System.Drawing.Point(595, 101)
        Me.txtTP3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP3.MaxLength = 15
        Me.txtTP3.Name = "txtTP3"
        Me.txtTP3.Size = New System.Drawing.Size(102, 20)
        Me.txtTP3.TabIndex = 18
        Me.txtTP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP3.ThemeName = "ValrelixETDS"
        '
        'txtMaxMonOut2
        '
        Me.txtMaxMonOut2.Location = New System.Drawing.Point(134, 77)
        Me.txtMaxMonOut2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMaxMonOut2.MaxLength = 15
        Me.txtMaxMonOut2.Name = "txtMaxMonOut2"
        Me.txtMaxMonOut2.Size = New System.Drawing.Size(107, 20)
        Me.txtMaxMonOut2.TabIndex = 11
        Me.txtMaxMonOut2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxMonOut2.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec3
        '
        Me.txtAmoRec3.BackColor = System.Drawing.Color.White
        Me.txtAmoRec3.Location = New System.Drawing.Point(432, 101)
        Me.txtAmoRec3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec3.MaxLength = 15
        Me.txtAmoRec3.Name = "txtAmoRec3"
        Me.txtAmoRec3.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec3.TabIndex = 17
        Me.txtAmoRec3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec3.ThemeName = "ValrelixETDS"
        '
        'txtMaxMonOut5
        '
        Me.txtMaxMonOut5.Location = New System.Drawing.Point(134, 152)
        Me.txtMaxMonOut5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMaxMonOut5.MaxLength = 15
        Me.txtMaxMonOut5.Name = "txtMaxMonOut5"
        Me.txtMaxMonOut5.Size = New System.Drawing.Size(107, 20)
        Me.txtMaxMonOut5.TabIndex = 23
        Me.txtMaxMonOut5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxMonOut5.ThemeName = "ValrelixETDS"
        '
        'txtTP7
        '
        Me.txtTP7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP7.Enabled = False
        Me.txtTP7.Location = New System.Drawing.Point(595, 203)
        Me.txtTP7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP7.MaxLength = 15
        Me.txtTP7.Name = "txtTP7"
        Me.txtTP7.Size = New System.Drawing.Size(102, 20)
        Me.txtTP7.TabIndex = 34
        Me.txtTP7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP7.ThemeName = "ValrelixETDS"
        '
        'txtMaxMonOut9
        '
        Me.txtMaxMonOut9.Location = New System.Drawing.Point(134, 255)
        Me.txtMaxMonOut9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMaxMonOut9.MaxLength = 15
        Me.txtMaxMonOut9.Name = "txtMaxMonOut9"
        Me.txtMaxMonOut9.Size = New System.Drawing.Size(107, 20)
        Me.txtMaxMonOut9.TabIndex = 39
        Me.txtMaxMonOut9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxMonOut9.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec6
        '
        Me.txtAmoRec6.BackColor = System.Drawing.Color.White
        Me.txtAmoRec6.Location = New System.Drawing.Point(432, 176)
        Me.txtAmoRec6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec6.MaxLength = 15
        Me.txtAmoRec6.Name = "txtAmoRec6"
        Me.txtAmoRec6.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec6.TabIndex = 29
        Me.txtAmoRec6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec6.ThemeName = "ValrelixETDS"
        '
        'txtMaxMonOut12
        '
        Me.txtMaxMonOut12.Location = New System.Drawing.Point(134, 333)
        Me.txtMaxMonOut12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMaxMonOut12.MaxLength = 15
        Me.txtMaxMonOut12.Name = "txtMaxMonOut12"
        Me.txtMaxMonOut12.Size = New System.Drawing.Size(107, 20)
        Me.txtMaxMonOut12.TabIndex = 51
        Me.txtMaxMonOut12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxMonOut12.ThemeName = "ValrelixETDS"
        '
        'txtMonInt4
        '
        Me.txtMonInt4.Location = New System.Drawing.Point(285, 126)
        Me.txtMonInt4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMonInt4.MaxLength = 15
        Me.txtMonInt4.Name = "txtMonInt4"
        Me.txtMonInt4.Size = New System.Drawing.Size(107, 20)
        Me.txtMonInt4.TabIndex = 20
        Me.txtMonInt4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonInt4.ThemeName = "ValrelixETDS"
        '
        'txtMaxMonOut1
        '
        Me.txtMaxMonOut1.Location = New System.Drawing.Point(134, 52)
        Me.txtMaxMonOut1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMaxMonOut1.MaxLength = 15
        Me.txtMaxMonOut1.Name = "txtMaxMonOut1"
        Me.txtMaxMonOut1.Size = New System.Drawing.Size(107, 20)
        Me.txtMaxMonOut1.TabIndex = 7
        Me.txtMaxMonOut1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxMonOut1.ThemeName = "ValrelixETDS"
        '
        'txtMaxMonOut10
        '
        Me.txtMaxMonOut10.Location = New System.Drawing.Point(134, 283)
        Me.txtMaxMonOut10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMaxMonOut10.MaxLength = 15
        Me.txtMaxMonOut10.Name = "txtMaxMonOut10"
        Me.txtMaxMonOut10.Size = New System.Drawing.Size(107, 20)
        Me.txtMaxMonOut10.TabIndex = 43
        Me.txtMaxMonOut10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxMonOut10.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec2
        '
        Me.txtAmoRec2.BackColor = System.Drawing.Color.White
        Me.txtAmoRec2.Location = New System.Drawing.Point(432, 76)
        Me.txtAmoRec2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec2.MaxLength = 15
        Me.txtAmoRec2.Name = "txtAmoRec2"
        Me.txtAmoRec2.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec2.TabIndex = 13
        Me.txtAmoRec2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec2.ThemeName = "ValrelixETDS"
        '
        'txtMaxMonOut11
        '
        Me.txtMaxMonOut11.Location = New System.Drawing.Point(134, 308)
        Me.txtMaxMonOut11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMaxMonOut11.MaxLength = 15
        Me.txtMaxMonOut11.Name = "txtMaxMonOut11"
        Me.txtMaxMonOut11.Size = New System.Drawing.Size(107, 20)
        Me.txtMaxMonOut11.TabIndex = 47
        Me.txtMaxMonOut11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMaxMonOut11.ThemeName = "ValrelixETDS"
        '
        'txtMonInt8
        '
        Me.txtMonInt8.Location = New System.Drawing.Point(285, 229)
        Me.txtMonInt8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMonInt8.MaxLength = 15
        Me.txtMonInt8.Name = "txtMonInt8"
        Me.txtMonInt8.Size = New System.Drawing.Size(107, 20)
        Me.txtMonInt8.TabIndex = 36
        Me.txtMonInt8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonInt8.ThemeName = "ValrelixETDS"
        '
        'txtMonInt7
        '
        Me.txtMonInt7.Location = New System.Drawing.Point(285, 203)
        Me.txtMonInt7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMonInt7.MaxLength = 15
        Me.txtMonInt7.Name = "txtMonInt7"
        Me.txtMonInt7.Size = New System.Drawing.Size(107, 20)
        Me.txtMonInt7.TabIndex = 32
        Me.txtMonInt7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonInt7.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec4
        '
        Me.txtAmoRec4.BackColor = System.Drawing.Color.White
        Me.txtAmoRec4.Location = New System.Drawing.Point(432, 126)
        Me.txtAmoRec4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec4.MaxLength = 15
        Me.txtAmoRec4.Name = "txtAmoRec4"
        Me.txtAmoRec4.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec4.TabIndex = 21
        Me.txtAmoRec4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec4.ThemeName = "ValrelixETDS"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(130, 14)
        Me.Label3.MaximumSize = New System.Drawing.Size(112, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 30)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "Maximum monthly outstanding"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtMonInt3
        '
        Me.txtMonInt3.Location = New System.Drawing.Point(285, 101)
        Me.txtMonInt3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMonInt3.MaxLength = 15
        Me.txtMonInt3.Name = "txtMonInt3"
        Me.txtMonInt3.Size = New System.Drawing.Size(107, 20)
        Me.txtMonInt3.TabIndex = 16
        Me.txtMonInt3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonInt3.ThemeName = "ValrelixETDS"
        '
        'txtTaxablePerquisiteTotal
        '
        Me.txtTaxablePerquisiteTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxablePerquisiteTotal.Enabled = False
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(595, 365)
        Me.txtTaxablePerquisiteTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxablePerquisiteTotal.MaxLength = 15
        Me.txtTaxablePerquisiteTotal.Name = "txtTaxablePerquisiteTotal"
        Me.txtTaxablePerquisiteTotal.Size = New System.Drawing.Size(102, 20)
        Me.txtTaxablePerquisiteTotal.TabIndex = 58
        Me.txtTaxablePerquisiteTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxablePerquisiteTotal.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec8
        '
        Me.txtAmoRec8.BackColor = System.Drawing.Color.White
        Me.txtAmoRec8.Location = New System.Drawing.Point(432, 229)
        Me.txtAmoRec8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec8.MaxLength = 15
        Me.txtAmoRec8.Name = "txtAmoRec8"
        Me.txtAmoRec8.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec8.TabIndex = 37
        Me.txtAmoRec8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec8.ThemeName = "ValrelixETDS"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(93, 367)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(34, 15)
        Me.Label20.TabIndex = 75
        Me.Label20.Text = "Total"
        '
        'txtMonInt6
        '
        Me.txtMonInt6.Location = New System.Drawing.Point(285, 176)
        Me.txtMonInt6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMonInt6.MaxLength = 15
        Me.txtMonInt6.Name = "txtMonInt6"
        Me.txtMonInt6.Size = New System.Drawing.Size(107, 20)
        Me.txtMonInt6.TabIndex = 28
        Me.txtMonInt6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonInt6.ThemeName = "ValrelixETDS"
        '
        'txtTP4
        '
        Me.txtTP4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP4.Enabled = False
        Me.txtTP4.Location = New System.Drawing.Point(595, 126)
        Me.txtTP4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP4.MaxLength = 15
        Me.txtTP4.Name = "txtTP4"
        Me.txtTP4.Size = New System.Drawing.Size(102, 20)
        Me.txtTP4.TabIndex = 22
        Me.txtTP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP4.ThemeName = "ValrelixETDS"
        '
        'txtAmoRecTotal
        '
        Me.txtAmoRecTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRecTotal.Enabled = False
        Me.txtAmoRecTotal.Location = New System.Drawing.Point(432, 365)
        Me.txtAmoRecTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRecTotal.MaxLength = 15
        Me.txtAmoRecTotal.Name = "txtAmoRecTotal"
        Me.txtAmoRecTotal.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRecTotal.TabIndex = 57
        Me.txtAmoRecTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRecTotal.ThemeName = "ValrelixETDS"
        '
        'txtMonInt2
        '
        Me.txtMonInt2.Location = New System.Drawing.Point(285, 76)
        Me.txtMonInt2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMonInt2.MaxLength = 15
        Me.txtMonInt2.Name = "txtMonInt2"
        Me.txtMonInt2.Size = New System.Drawing.Size(107, 20)
        Me.txtMonInt2.TabIndex = 12
        Me.txtMonInt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonInt2.ThemeName = "ValrelixETDS"
        '
        'txtMonthlyInterestTotal
        '
        Me.txtMonthlyInterestTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtMonthlyInterestTotal.Enabled = False
        Me.txtMonthlyInterestTotal.Location = New System.Drawing.Point(285, 365)
        Me.txtMonthlyInterestTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMonthlyInterestTotal.MaxLength = 15
        Me.txtMonthlyInterestTotal.Name = "txtMonthlyInterestTotal"
        Me.txtMonthlyInterestTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtMonthlyInterestTotal.TabIndex = 56
        Me.txtMonthlyInterestTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonthlyInterestTotal.ThemeName = "ValrelixETDS"
        '
        'txtTP8
        '
        Me.txtTP8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP8.Enabled = False
        Me.txtTP8.Location = New System.Drawing.Point(595, 229)
        Me.txtTP8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP8.MaxLength = 15
        Me.txtTP8.Name = "txtTP8"
        Me.txtTP8.Size = New System.Drawing.Size(102, 20)
        Me.txtTP8.TabIndex = 38
        Me.txtTP8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP8.ThemeName = "ValrelixETDS"
        '
        'txtTP12
        '
        Me.txtTP12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP12.Enabled = False
        Me.txtTP12.Location = New System.Drawing.Point(595, 332)
        Me.txtTP12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP12.MaxLength = 15
        Me.txtTP12.Name = "txtTP12"
        Me.txtTP12.Size = New System.Drawing.Size(102, 20)
        Me.txtTP12.TabIndex = 54
        Me.txtTP12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP12.ThemeName = "ValrelixETDS"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(4, 315)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(52, 13)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "February"
        '
        'txtTP1
        '
        Me.txtTP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP1.Enabled = False
        Me.txtTP1.Location = New System.Drawing.Point(595, 51)
        Me.txtTP1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP1.MaxLength = 15
        Me.txtTP1.Name = "txtTP1"
        Me.txtTP1.Size = New System.Drawing.Size(102, 20)
        Me.txtTP1.TabIndex = 10
        Me.txtTP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP1.ThemeName = "ValrelixETDS"
        '
        'txtMonInt5
        '
        Me.txtMonInt5.Location = New System.Drawing.Point(285, 151)
        Me.txtMonInt5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMonInt5.MaxLength = 15
        Me.txtMonInt5.Name = "txtMonInt5"
        Me.txtMonInt5.Size = New System.Drawing.Size(107, 20)
        Me.txtMonInt5.TabIndex = 24
        Me.txtMonInt5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonInt5.ThemeName = "ValrelixETDS"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(4, 288)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(46, 13)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "January"
        '
        'txtAmoRec1
        '
        Me.txtAmoRec1.BackColor = System.Drawing.Color.White
        Me.txtAmoRec1.Location = New System.Drawing.Point(432, 51)
        Me.txtAmoRec1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec1.MaxLength = 15
        Me.txtAmoRec1.Name = "txtAmoRec1"
        Me.txtAmoRec1.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec1.TabIndex = 9
        Me.txtAmoRec1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec1.ThemeName = "ValrelixETDS"
        '
        'txtMonInt9
        '
        Me.txtMonInt9.Location = New System.Drawing.Point(285, 254)
        Me.txtMonInt9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMonInt9.MaxLength = 15
        Me.txtMonInt9.Name = "txtMonInt9"
        Me.txtMonInt9.Size = New System.Drawing.Size(107, 20)
        Me.txtMonInt9.TabIndex = 40
        Me.txtMonInt9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonInt9.ThemeName = "ValrelixETDS"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(4, 340)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "March"
        '
        'txtAmoRec12
        '
        Me.txtAmoRec12.BackColor = System.Drawing.Color.White
        Me.txtAmoRec12.Location = New System.Drawing.Point(432, 332)
        Me.txtAmoRec12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec12.MaxLength = 15
        Me.txtAmoRec12.Name = "txtAmoRec12"
        Me.txtAmoRec12.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec12.TabIndex = 53
        Me.txtAmoRec12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec12.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec5
        '
        Me.txtAmoRec5.BackColor = System.Drawing.Color.White
        Me.txtAmoRec5.Location = New System.Drawing.Point(432, 151)
        Me.txtAmoRec5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec5.MaxLength = 15
        Me.txtAmoRec5.Name = "txtAmoRec5"
        Me.txtAmoRec5.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec5.TabIndex = 25
        Me.txtAmoRec5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec5.ThemeName = "ValrelixETDS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(288, 12)
        Me.Label4.MaximumSize = New System.Drawing.Size(112, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Monthly interest"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(4, 262)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "December"
        '
        'txtMonInt12
        '
        Me.txtMonInt12.Location = New System.Drawing.Point(285, 332)
        Me.txtMonInt12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMonInt12.MaxLength = 15
        Me.txtMonInt12.Name = "txtMonInt12"
        Me.txtMonInt12.Size = New System.Drawing.Size(107, 20)
        Me.txtMonInt12.TabIndex = 52
        Me.txtMonInt12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonInt12.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec9
        '
        Me.txtAmoRec9.BackColor = System.Drawing.Color.White
        Me.txtAmoRec9.Location = New System.Drawing.Point(432, 254)
        Me.txtAmoRec9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec9.MaxLength = 15
        Me.txtAmoRec9.Name = "txtAmoRec9"
        Me.txtAmoRec9.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec9.TabIndex = 41
        Me.txtAmoRec9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec9.ThemeName = "ValrelixETDS"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(460, 12)
        Me.Label5.MaximumSize = New System.Drawing.Size(112, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 30)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Interest recovered"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(4, 237)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 13)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "November"
        '
        'txtMonInt1
        '
        Me.txtMonInt1.Location = New System.Drawing.Point(285, 51)
        Me.txtMonInt1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMonInt1.MaxLength = 15
        Me.txtMonInt1.Name = "txtMonInt1"
        Me.txtMonInt1.Size = New System.Drawing.Size(107, 20)
        Me.txtMonInt1.TabIndex = 8
        Me.txtMonInt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonInt1.ThemeName = "ValrelixETDS"
        '
        'txtTP5
        '
        Me.txtTP5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP5.Enabled = False
        Me.txtTP5.Location = New System.Drawing.Point(595, 151)
        Me.txtTP5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP5.MaxLength = 15
        Me.txtTP5.Name = "txtTP5"
        Me.txtTP5.Size = New System.Drawing.Size(102, 20)
        Me.txtTP5.TabIndex = 26
        Me.txtTP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP5.ThemeName = "ValrelixETDS"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(591, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 30)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Taxable value of " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "perquisite"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(4, 211)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 13)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "October"
        '
        'txtTP11
        '
        Me.txtTP11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP11.Enabled = False
        Me.txtTP11.Location = New System.Drawing.Point(595, 307)
        Me.txtTP11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP11.MaxLength = 15
        Me.txtTP11.Name = "txtTP11"
        Me.txtTP11.Size = New System.Drawing.Size(102, 20)
        Me.txtTP11.TabIndex = 50
        Me.txtTP11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP11.ThemeName = "ValrelixETDS"
        '
        'txtTP9
        '
        Me.txtTP9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP9.Enabled = False
        Me.txtTP9.Location = New System.Drawing.Point(595, 254)
        Me.txtTP9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP9.MaxLength = 15
        Me.txtTP9.Name = "txtTP9"
        Me.txtTP9.Size = New System.Drawing.Size(102, 20)
        Me.txtTP9.TabIndex = 42
        Me.txtTP9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP9.ThemeName = "ValrelixETDS"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "April"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 182)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "September"
        '
        'txtTP10
        '
        Me.txtTP10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP10.Enabled = False
        Me.txtTP10.Location = New System.Drawing.Point(595, 282)
        Me.txtTP10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP10.MaxLength = 15
        Me.txtTP10.Name = "txtTP10"
        Me.txtTP10.Size = New System.Drawing.Size(102, 20)
        Me.txtTP10.TabIndex = 46
        Me.txtTP10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP10.ThemeName = "ValrelixETDS"
        '
        'txtMonInt10
        '
        Me.txtMonInt10.Location = New System.Drawing.Point(285, 282)
        Me.txtMonInt10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMonInt10.MaxLength = 15
        Me.txtMonInt10.Name = "txtMonInt10"
        Me.txtMonInt10.Size = New System.Drawing.Size(107, 20)
        Me.txtMonInt10.TabIndex = 44
        Me.txtMonInt10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonInt10.ThemeName = "ValrelixETDS"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "May"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 157)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "August"
        '
        'txtAmoRec11
        '
        Me.txtAmoRec11.BackColor = System.Drawing.Color.White
        Me.txtAmoRec11.Location = New System.Drawing.Point(432, 307)
        Me.txtAmoRec11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec11.MaxLength = 15
        Me.txtAmoRec11.Name = "txtAmoRec11"
        Me.txtAmoRec11.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec11.TabIndex = 49
        Me.txtAmoRec11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec11.ThemeName = "ValrelixETDS"
        '
        'txtMonInt11
        '
        Me.txtMonInt11.Location = New System.Drawing.Point(285, 307)
        Me.txtMonInt11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMonInt11.MaxLength = 15
        Me.txtMonInt11.Name = "txtMonInt11"
        Me.txtMonInt11.Size = New System.Drawing.Size(107, 20)
        Me.txtMonInt11.TabIndex = 48
        Me.txtMonInt11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMonInt11.ThemeName = "ValrelixETDS"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 102)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "June"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 130)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "July"
        '
        'txtAmoRec10
        '
        Me.txtAmoRec10.BackColor = System.Drawing.Color.White
        Me.txtAmoRec10.Location = New System.Drawing.Point(432, 282)
        Me.txtAmoRec10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec10.MaxLength = 15
        Me.txtAmoRec10.Name = "txtAmoRec10"
        Me.txtAmoRec10.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec10.TabIndex = 45
        Me.txtAmoRec10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec10.ThemeName = "ValrelixETDS"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.NameOfPerquisitetxt)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(737, 29)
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
        Me.NameOfPerquisitetxt.Tag = "Mandatory"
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
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(326, 562)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 59
        Me.btnSave.Text = "Save"
        '
        'frmInterestFreeConcessionInfoPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(737, 596)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmInterestFreeConcessionInfoPerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Interest free/concessional loan"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.txtInterestRecovered, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSBIInterestRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.txtMaxMonOutTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMonOut4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMonOut8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMonOut7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMonOut3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMonOut6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMonOut2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMonOut5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMonOut9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMonOut12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMonInt4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMonOut1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMonOut10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMonOut11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMonInt8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMonInt7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMonInt3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMonInt6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRecTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMonInt2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMonthlyInterestTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMonInt5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMonInt9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMonInt12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMonInt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMonInt10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMonInt11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NameOfPerquisitetxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
