Partial Class frmInterestFreeConcessionPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.MI24 = New Telerik.WinControls.UI.RadButton()
        Me.MI12 = New Telerik.WinControls.UI.RadButton()
        Me.SNO12 = New System.Windows.Forms.Label()
        Me.SNO24 = New System.Windows.Forms.Label()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.txtTP12 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.txtType12 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP13 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP24 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP12 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP16 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI11 = New Telerik.WinControls.UI.RadButton()
        Me.txtType24 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI10 = New Telerik.WinControls.UI.RadButton()
        Me.SNO11 = New System.Windows.Forms.Label()
        Me.SNO10 = New System.Windows.Forms.Label()
        Me.NOP14 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.NOP24 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.NOP17 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP11 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI23 = New Telerik.WinControls.UI.RadButton()
        Me.txtTP10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtType11 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI22 = New Telerik.WinControls.UI.RadButton()
        Me.txtType10 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO23 = New System.Windows.Forms.Label()
        Me.NOP11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtType13 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO22 = New System.Windows.Forms.Label()
        Me.txtType16 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP10 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.MI9 = New Telerik.WinControls.UI.RadButton()
        Me.txtType14 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO9 = New System.Windows.Forms.Label()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.txtType17 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP23 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtType9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP13 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP22 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP16 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI8 = New Telerik.WinControls.UI.RadButton()
        Me.txtType23 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI7 = New Telerik.WinControls.UI.RadButton()
        Me.txtTP14 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO8 = New System.Windows.Forms.Label()
        Me.txtType22 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO7 = New System.Windows.Forms.Label()
        Me.txtTP17 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.txtTP8 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP23 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP7 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.txtType8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtType7 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.NOP22 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP8 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.MI21 = New Telerik.WinControls.UI.RadButton()
        Me.NOP7 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO13 = New System.Windows.Forms.Label()
        Me.MI6 = New Telerik.WinControls.UI.RadButton()
        Me.SNO21 = New System.Windows.Forms.Label()
        Me.MI3 = New Telerik.WinControls.UI.RadButton()
        Me.SNO16 = New System.Windows.Forms.Label()
        Me.SNO6 = New System.Windows.Forms.Label()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.SNO3 = New System.Windows.Forms.Label()
        Me.SNO14 = New System.Windows.Forms.Label()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.txtTP21 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.SNO17 = New System.Windows.Forms.Label()
        Me.txtTP6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtType21 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP3 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI13 = New Telerik.WinControls.UI.RadButton()
        Me.txtType6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtType3 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI16 = New Telerik.WinControls.UI.RadButton()
        Me.NOP21 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI14 = New Telerik.WinControls.UI.RadButton()
        Me.NOP6 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI20 = New Telerik.WinControls.UI.RadButton()
        Me.NOP3 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI17 = New Telerik.WinControls.UI.RadButton()
        Me.MI5 = New Telerik.WinControls.UI.RadButton()
        Me.MI19 = New Telerik.WinControls.UI.RadButton()
        Me.MI2 = New Telerik.WinControls.UI.RadButton()
        Me.NOP15 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI4 = New Telerik.WinControls.UI.RadButton()
        Me.SNO20 = New System.Windows.Forms.Label()
        Me.MI1 = New Telerik.WinControls.UI.RadButton()
        Me.NOP18 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO5 = New System.Windows.Forms.Label()
        Me.SNO19 = New System.Windows.Forms.Label()
        Me.SNO2 = New System.Windows.Forms.Label()
        Me.SNO4 = New System.Windows.Forms.Label()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.SNO1 = New System.Windows.Forms.Label()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.txtType15 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.txtTP20 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.txtType18 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP19 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP15 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtType20 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP18 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtType5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtType19 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtType2 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.txtType4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtType1 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.NOP20 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO15 = New System.Windows.Forms.Label()
        Me.NOP5 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP2 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO18 = New System.Windows.Forms.Label()
        Me.NOP19 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI15 = New Telerik.WinControls.UI.RadButton()
        Me.NOP4 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI18 = New Telerik.WinControls.UI.RadButton()
        Me.NOP1 = New Telerik.WinControls.UI.RadTextBox()
        Me.AddNewRowLabel = New System.Windows.Forms.LinkLabel()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.CheckBoxMain = New System.Windows.Forms.CheckBox()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTaxablePerquisiteTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.totalLabel = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.MI24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.AddNewRowLabel)
        Me.Panel1.Controls.Add(Me.cancelButton)
        Me.Panel1.Controls.Add(Me.resetButton)
        Me.Panel1.Controls.Add(Me.save_grid_changes_and_exit)
        Me.Panel1.Controls.Add(Me.CheckBoxMain)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtTaxablePerquisiteTotal)
        Me.Panel1.Controls.Add(Me.totalLabel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(633, 487)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.MI24)
        Me.Panel2.Controls.Add(Me.MI12)
        Me.Panel2.Controls.Add(Me.SNO12)
        Me.Panel2.Controls.Add(Me.SNO24)
        Me.Panel2.Controls.Add(Me.CheckBox10)
        Me.Panel2.Controls.Add(Me.txtTP12)
        Me.Panel2.Controls.Add(Me.CheckBox24)
        Me.Panel2.Controls.Add(Me.txtType12)
        Me.Panel2.Controls.Add(Me.NOP13)
        Me.Panel2.Controls.Add(Me.txtTP24)
        Me.Panel2.Controls.Add(Me.NOP12)
        Me.Panel2.Controls.Add(Me.NOP16)
        Me.Panel2.Controls.Add(Me.MI11)
        Me.Panel2.Controls.Add(Me.txtType24)
        Me.Panel2.Controls.Add(Me.MI10)
        Me.Panel2.Controls.Add(Me.SNO11)
        Me.Panel2.Controls.Add(Me.SNO10)
        Me.Panel2.Controls.Add(Me.NOP14)
        Me.Panel2.Controls.Add(Me.CheckBox11)
        Me.Panel2.Controls.Add(Me.NOP24)
        Me.Panel2.Controls.Add(Me.CheckBox12)
        Me.Panel2.Controls.Add(Me.NOP17)
        Me.Panel2.Controls.Add(Me.txtTP11)
        Me.Panel2.Controls.Add(Me.MI23)
        Me.Panel2.Controls.Add(Me.txtTP10)
        Me.Panel2.Controls.Add(Me.txtType11)
        Me.Panel2.Controls.Add(Me.MI22)
        Me.Panel2.Controls.Add(Me.txtType10)
        Me.Panel2.Controls.Add(Me.SNO23)
        Me.Panel2.Controls.Add(Me.NOP11)
        Me.Panel2.Controls.Add(Me.txtType13)
        Me.Panel2.Controls.Add(Me.SNO22)
        Me.Panel2.Controls.Add(Me.txtType16)
        Me.Panel2.Controls.Add(Me.NOP10)
        Me.Panel2.Controls.Add(Me.CheckBox23)
        Me.Panel2.Controls.Add(Me.MI9)
        Me.Panel2.Controls.Add(Me.txtType14)
        Me.Panel2.Controls.Add(Me.SNO9)
        Me.Panel2.Controls.Add(Me.CheckBox22)
        Me.Panel2.Controls.Add(Me.CheckBox7)
        Me.Panel2.Controls.Add(Me.txtType17)
        Me.Panel2.Controls.Add(Me.txtTP9)
        Me.Panel2.Controls.Add(Me.txtTP23)
        Me.Panel2.Controls.Add(Me.txtType9)
        Me.Panel2.Controls.Add(Me.txtTP13)
        Me.Panel2.Controls.Add(Me.txtTP22)
        Me.Panel2.Controls.Add(Me.NOP9)
        Me.Panel2.Controls.Add(Me.txtTP16)
        Me.Panel2.Controls.Add(Me.MI8)
        Me.Panel2.Controls.Add(Me.txtType23)
        Me.Panel2.Controls.Add(Me.MI7)
        Me.Panel2.Controls.Add(Me.txtTP14)
        Me.Panel2.Controls.Add(Me.SNO8)
        Me.Panel2.Controls.Add(Me.txtType22)
        Me.Panel2.Controls.Add(Me.SNO7)
        Me.Panel2.Controls.Add(Me.txtTP17)
        Me.Panel2.Controls.Add(Me.CheckBox8)
        Me.Panel2.Controls.Add(Me.CheckBox9)
        Me.Panel2.Controls.Add(Me.CheckBox13)
        Me.Panel2.Controls.Add(Me.txtTP8)
        Me.Panel2.Controls.Add(Me.NOP23)
        Me.Panel2.Controls.Add(Me.txtTP7)
        Me.Panel2.Controls.Add(Me.CheckBox16)
        Me.Panel2.Controls.Add(Me.txtType8)
        Me.Panel2.Controls.Add(Me.txtType7)
        Me.Panel2.Controls.Add(Me.CheckBox14)
        Me.Panel2.Controls.Add(Me.NOP22)
        Me.Panel2.Controls.Add(Me.NOP8)
        Me.Panel2.Controls.Add(Me.CheckBox17)
        Me.Panel2.Controls.Add(Me.MI21)
        Me.Panel2.Controls.Add(Me.NOP7)
        Me.Panel2.Controls.Add(Me.SNO13)
        Me.Panel2.Controls.Add(Me.MI6)
        Me.Panel2.Controls.Add(Me.SNO21)
        Me.Panel2.Controls.Add(Me.MI3)
        Me.Panel2.Controls.Add(Me.SNO16)
        Me.Panel2.Controls.Add(Me.SNO6)
        Me.Panel2.Controls.Add(Me.CheckBox21)
        Me.Panel2.Controls.Add(Me.SNO3)
        Me.Panel2.Controls.Add(Me.SNO14)
        Me.Panel2.Controls.Add(Me.CheckBox4)
        Me.Panel2.Controls.Add(Me.txtTP21)
        Me.Panel2.Controls.Add(Me.CheckBox3)
        Me.Panel2.Controls.Add(Me.SNO17)
        Me.Panel2.Controls.Add(Me.txtTP6)
        Me.Panel2.Controls.Add(Me.txtType21)
        Me.Panel2.Controls.Add(Me.txtTP3)
        Me.Panel2.Controls.Add(Me.MI13)
        Me.Panel2.Controls.Add(Me.txtType6)
        Me.Panel2.Controls.Add(Me.txtType3)
        Me.Panel2.Controls.Add(Me.MI16)
        Me.Panel2.Controls.Add(Me.NOP21)
        Me.Panel2.Controls.Add(Me.MI14)
        Me.Panel2.Controls.Add(Me.NOP6)
        Me.Panel2.Controls.Add(Me.MI20)
        Me.Panel2.Controls.Add(Me.NOP3)
        Me.Panel2.Controls.Add(Me.MI17)
        Me.Panel2.Controls.Add(Me.MI5)
        Me.Panel2.Controls.Add(Me.MI19)
        Me.Panel2.Controls.Add(Me.MI2)
        Me.Panel2.Controls.Add(Me.NOP15)
        Me.Panel2.Controls.Add(Me.MI4)
        Me.Panel2.Controls.Add(Me.SNO20)
        Me.Panel2.Controls.Add(Me.MI1)
        Me.Panel2.Controls.Add(Me.NOP18)
        Me.Panel2.Controls.Add(Me.SNO5)
        Me.Panel2.Controls.Add(Me.SNO19)
        Me.Panel2.Controls.Add(Me.SNO2)
        Me.Panel2.Controls.Add(Me.SNO4)
        Me.Panel2.Controls.Add(Me.CheckBox20)
        Me.Panel2.Controls.Add(Me.SNO1)
        Me.Panel2.Controls.Add(Me.CheckBox5)
        Me.Panel2.Controls.Add(Me.CheckBox19)
        Me.Panel2.Controls.Add(Me.CheckBox2)
        Me.Panel2.Controls.Add(Me.txtType15)
        Me.Panel2.Controls.Add(Me.CheckBox6)
        Me.Panel2.Controls.Add(Me.txtTP20)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.txtType18)
        Me.Panel2.Controls.Add(Me.txtTP5)
        Me.Panel2.Controls.Add(Me.txtTP19)
        Me.Panel2.Controls.Add(Me.txtTP2)
        Me.Panel2.Controls.Add(Me.txtTP15)
        Me.Panel2.Controls.Add(Me.txtTP4)
        Me.Panel2.Controls.Add(Me.txtType20)
        Me.Panel2.Controls.Add(Me.txtTP1)
        Me.Panel2.Controls.Add(Me.txtTP18)
        Me.Panel2.Controls.Add(Me.txtType5)
        Me.Panel2.Controls.Add(Me.txtType19)
        Me.Panel2.Controls.Add(Me.txtType2)
        Me.Panel2.Controls.Add(Me.CheckBox15)
        Me.Panel2.Controls.Add(Me.txtType4)
        Me.Panel2.Controls.Add(Me.txtType1)
        Me.Panel2.Controls.Add(Me.CheckBox18)
        Me.Panel2.Controls.Add(Me.NOP20)
        Me.Panel2.Controls.Add(Me.SNO15)
        Me.Panel2.Controls.Add(Me.NOP5)
        Me.Panel2.Controls.Add(Me.NOP2)
        Me.Panel2.Controls.Add(Me.SNO18)
        Me.Panel2.Controls.Add(Me.NOP19)
        Me.Panel2.Controls.Add(Me.MI15)
        Me.Panel2.Controls.Add(Me.NOP4)
        Me.Panel2.Controls.Add(Me.MI18)
        Me.Panel2.Controls.Add(Me.NOP1)
        Me.Panel2.Location = New System.Drawing.Point(3, 26)
        Me.Panel2.MaximumSize = New System.Drawing.Size(621, 330)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(621, 26)
        Me.Panel2.TabIndex = 51
        '
        'MI24
        '
        Me.MI24.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI24.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI24.ForeColor = System.Drawing.Color.Black
        Me.MI24.Location = New System.Drawing.Point(501, 620)
        Me.MI24.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI24.Name = "MI24"
        Me.MI24.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI24.Size = New System.Drawing.Size(93, 21)
        Me.MI24.TabIndex = 144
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
        Me.MI12.Location = New System.Drawing.Point(500, 297)
        Me.MI12.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI12.Name = "MI12"
        Me.MI12.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI12.Size = New System.Drawing.Size(93, 21)
        Me.MI12.TabIndex = 72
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
        Me.SNO12.TabIndex = 215
        Me.SNO12.Text = "12"
        Me.SNO12.Visible = False
        '
        'SNO24
        '
        Me.SNO24.AutoSize = True
        Me.SNO24.Location = New System.Drawing.Point(60, 625)
        Me.SNO24.Name = "SNO24"
        Me.SNO24.Size = New System.Drawing.Size(19, 13)
        Me.SNO24.TabIndex = 299
        Me.SNO24.Text = "24"
        Me.SNO24.Visible = False
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(9, 247)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox10.TabIndex = 55
        Me.CheckBox10.UseVisualStyleBackColor = True
        Me.CheckBox10.Visible = False
        '
        'txtTP12
        '
        Me.txtTP12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP12.Enabled = False
        Me.txtTP12.Location = New System.Drawing.Point(383, 298)
        Me.txtTP12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP12.MaxLength = 15
        Me.txtTP12.Name = "txtTP12"
        Me.txtTP12.Size = New System.Drawing.Size(107, 20)
        Me.txtTP12.TabIndex = 71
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
        Me.CheckBox24.TabIndex = 139
        Me.CheckBox24.UseVisualStyleBackColor = True
        Me.CheckBox24.Visible = False
        '
        'txtType12
        '
        Me.txtType12.Enabled = False
        Me.txtType12.Location = New System.Drawing.Point(242, 298)
        Me.txtType12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType12.MaxLength = 15
        Me.txtType12.Name = "txtType12"
        Me.txtType12.Size = New System.Drawing.Size(107, 20)
        Me.txtType12.TabIndex = 70
        Me.txtType12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType12.ThemeName = "ValrelixETDS"
        Me.txtType12.Visible = False
        '
        'NOP13
        '
        Me.NOP13.Location = New System.Drawing.Point(100, 325)
        Me.NOP13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP13.MaxLength = 15
        Me.NOP13.Name = "NOP13"
        Me.NOP13.Size = New System.Drawing.Size(107, 20)
        Me.NOP13.TabIndex = 74
        Me.NOP13.ThemeName = "ValrelixETDS"
        Me.NOP13.Visible = False
        '
        'txtTP24
        '
        Me.txtTP24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP24.Enabled = False
        Me.txtTP24.Location = New System.Drawing.Point(383, 621)
        Me.txtTP24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP24.MaxLength = 15
        Me.txtTP24.Name = "txtTP24"
        Me.txtTP24.Size = New System.Drawing.Size(107, 20)
        Me.txtTP24.TabIndex = 143
        Me.txtTP24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP24.ThemeName = "ValrelixETDS"
        Me.txtTP24.Visible = False
        '
        'NOP12
        '
        Me.NOP12.Location = New System.Drawing.Point(100, 298)
        Me.NOP12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP12.MaxLength = 15
        Me.NOP12.Name = "NOP12"
        Me.NOP12.Size = New System.Drawing.Size(107, 20)
        Me.NOP12.TabIndex = 68
        Me.NOP12.ThemeName = "ValrelixETDS"
        Me.NOP12.Visible = False
        '
        'NOP16
        '
        Me.NOP16.Location = New System.Drawing.Point(100, 406)
        Me.NOP16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP16.MaxLength = 15
        Me.NOP16.Name = "NOP16"
        Me.NOP16.Size = New System.Drawing.Size(107, 20)
        Me.NOP16.TabIndex = 92
        Me.NOP16.ThemeName = "ValrelixETDS"
        Me.NOP16.Visible = False
        '
        'MI11
        '
        Me.MI11.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI11.ForeColor = System.Drawing.Color.Black
        Me.MI11.Location = New System.Drawing.Point(500, 270)
        Me.MI11.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI11.Name = "MI11"
        Me.MI11.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI11.Size = New System.Drawing.Size(93, 21)
        Me.MI11.TabIndex = 66
        Me.MI11.Text = "Monthly Input"
        Me.MI11.ThemeName = "ValrelixETDS"
        Me.MI11.Visible = False
        '
        'txtType24
        '
        Me.txtType24.Enabled = False
        Me.txtType24.Location = New System.Drawing.Point(242, 621)
        Me.txtType24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType24.MaxLength = 15
        Me.txtType24.Name = "txtType24"
        Me.txtType24.Size = New System.Drawing.Size(107, 20)
        Me.txtType24.TabIndex = 142
        Me.txtType24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType24.ThemeName = "ValrelixETDS"
        Me.txtType24.Visible = False
        '
        'MI10
        '
        Me.MI10.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI10.ForeColor = System.Drawing.Color.Black
        Me.MI10.Location = New System.Drawing.Point(500, 243)
        Me.MI10.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI10.Name = "MI10"
        Me.MI10.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI10.Size = New System.Drawing.Size(93, 21)
        Me.MI10.TabIndex = 60
        Me.MI10.Text = "Monthly Input"
        Me.MI10.ThemeName = "ValrelixETDS"
        Me.MI10.Visible = False
        '
        'SNO11
        '
        Me.SNO11.AutoSize = True
        Me.SNO11.Location = New System.Drawing.Point(60, 275)
        Me.SNO11.Name = "SNO11"
        Me.SNO11.Size = New System.Drawing.Size(19, 13)
        Me.SNO11.TabIndex = 208
        Me.SNO11.Text = "11"
        Me.SNO11.Visible = False
        '
        'SNO10
        '
        Me.SNO10.AutoSize = True
        Me.SNO10.Location = New System.Drawing.Point(60, 248)
        Me.SNO10.Name = "SNO10"
        Me.SNO10.Size = New System.Drawing.Size(19, 13)
        Me.SNO10.TabIndex = 201
        Me.SNO10.Text = "10"
        Me.SNO10.Visible = False
        '
        'NOP14
        '
        Me.NOP14.Location = New System.Drawing.Point(100, 352)
        Me.NOP14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP14.MaxLength = 15
        Me.NOP14.Name = "NOP14"
        Me.NOP14.Size = New System.Drawing.Size(107, 20)
        Me.NOP14.TabIndex = 80
        Me.NOP14.ThemeName = "ValrelixETDS"
        Me.NOP14.Visible = False
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(9, 274)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox11.TabIndex = 61
        Me.CheckBox11.UseVisualStyleBackColor = True
        Me.CheckBox11.Visible = False
        '
        'NOP24
        '
        Me.NOP24.Location = New System.Drawing.Point(100, 621)
        Me.NOP24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP24.MaxLength = 15
        Me.NOP24.Name = "NOP24"
        Me.NOP24.Size = New System.Drawing.Size(107, 20)
        Me.NOP24.TabIndex = 140
        Me.NOP24.ThemeName = "ValrelixETDS"
        Me.NOP24.Visible = False
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(9, 301)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox12.TabIndex = 67
        Me.CheckBox12.UseVisualStyleBackColor = True
        Me.CheckBox12.Visible = False
        '
        'NOP17
        '
        Me.NOP17.Location = New System.Drawing.Point(100, 433)
        Me.NOP17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP17.MaxLength = 15
        Me.NOP17.Name = "NOP17"
        Me.NOP17.Size = New System.Drawing.Size(107, 20)
        Me.NOP17.TabIndex = 98
        Me.NOP17.ThemeName = "ValrelixETDS"
        Me.NOP17.Visible = False
        '
        'txtTP11
        '
        Me.txtTP11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP11.Enabled = False
        Me.txtTP11.Location = New System.Drawing.Point(383, 271)
        Me.txtTP11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP11.MaxLength = 15
        Me.txtTP11.Name = "txtTP11"
        Me.txtTP11.Size = New System.Drawing.Size(107, 20)
        Me.txtTP11.TabIndex = 65
        Me.txtTP11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP11.ThemeName = "ValrelixETDS"
        Me.txtTP11.Visible = False
        '
        'MI23
        '
        Me.MI23.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI23.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI23.ForeColor = System.Drawing.Color.Black
        Me.MI23.Location = New System.Drawing.Point(501, 593)
        Me.MI23.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI23.Name = "MI23"
        Me.MI23.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI23.Size = New System.Drawing.Size(93, 21)
        Me.MI23.TabIndex = 138
        Me.MI23.Text = "Monthly Input"
        Me.MI23.ThemeName = "ValrelixETDS"
        Me.MI23.Visible = False
        '
        'txtTP10
        '
        Me.txtTP10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP10.Enabled = False
        Me.txtTP10.Location = New System.Drawing.Point(383, 244)
        Me.txtTP10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP10.MaxLength = 15
        Me.txtTP10.Name = "txtTP10"
        Me.txtTP10.Size = New System.Drawing.Size(107, 20)
        Me.txtTP10.TabIndex = 59
        Me.txtTP10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP10.ThemeName = "ValrelixETDS"
        Me.txtTP10.Visible = False
        '
        'txtType11
        '
        Me.txtType11.Enabled = False
        Me.txtType11.Location = New System.Drawing.Point(242, 271)
        Me.txtType11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType11.MaxLength = 15
        Me.txtType11.Name = "txtType11"
        Me.txtType11.Size = New System.Drawing.Size(107, 20)
        Me.txtType11.TabIndex = 64
        Me.txtType11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType11.ThemeName = "ValrelixETDS"
        Me.txtType11.Visible = False
        '
        'MI22
        '
        Me.MI22.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI22.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI22.ForeColor = System.Drawing.Color.Black
        Me.MI22.Location = New System.Drawing.Point(501, 567)
        Me.MI22.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI22.Name = "MI22"
        Me.MI22.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI22.Size = New System.Drawing.Size(93, 21)
        Me.MI22.TabIndex = 132
        Me.MI22.Text = "Monthly Input"
        Me.MI22.ThemeName = "ValrelixETDS"
        Me.MI22.Visible = False
        '
        'txtType10
        '
        Me.txtType10.Enabled = False
        Me.txtType10.Location = New System.Drawing.Point(242, 244)
        Me.txtType10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType10.MaxLength = 15
        Me.txtType10.Name = "txtType10"
        Me.txtType10.Size = New System.Drawing.Size(107, 20)
        Me.txtType10.TabIndex = 58
        Me.txtType10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType10.ThemeName = "ValrelixETDS"
        Me.txtType10.Visible = False
        '
        'SNO23
        '
        Me.SNO23.AutoSize = True
        Me.SNO23.Location = New System.Drawing.Point(60, 598)
        Me.SNO23.Name = "SNO23"
        Me.SNO23.Size = New System.Drawing.Size(19, 13)
        Me.SNO23.TabIndex = 292
        Me.SNO23.Text = "23"
        Me.SNO23.Visible = False
        '
        'NOP11
        '
        Me.NOP11.Location = New System.Drawing.Point(100, 271)
        Me.NOP11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP11.MaxLength = 15
        Me.NOP11.Name = "NOP11"
        Me.NOP11.Size = New System.Drawing.Size(107, 20)
        Me.NOP11.TabIndex = 62
        Me.NOP11.ThemeName = "ValrelixETDS"
        Me.NOP11.Visible = False
        '
        'txtType13
        '
        Me.txtType13.Enabled = False
        Me.txtType13.Location = New System.Drawing.Point(242, 325)
        Me.txtType13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType13.MaxLength = 15
        Me.txtType13.Name = "txtType13"
        Me.txtType13.Size = New System.Drawing.Size(107, 20)
        Me.txtType13.TabIndex = 76
        Me.txtType13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType13.ThemeName = "ValrelixETDS"
        Me.txtType13.Visible = False
        '
        'SNO22
        '
        Me.SNO22.AutoSize = True
        Me.SNO22.Location = New System.Drawing.Point(60, 572)
        Me.SNO22.Name = "SNO22"
        Me.SNO22.Size = New System.Drawing.Size(19, 13)
        Me.SNO22.TabIndex = 285
        Me.SNO22.Text = "22"
        Me.SNO22.Visible = False
        '
        'txtType16
        '
        Me.txtType16.Enabled = False
        Me.txtType16.Location = New System.Drawing.Point(242, 406)
        Me.txtType16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType16.MaxLength = 15
        Me.txtType16.Name = "txtType16"
        Me.txtType16.Size = New System.Drawing.Size(107, 20)
        Me.txtType16.TabIndex = 94
        Me.txtType16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType16.ThemeName = "ValrelixETDS"
        Me.txtType16.Visible = False
        '
        'NOP10
        '
        Me.NOP10.Location = New System.Drawing.Point(100, 244)
        Me.NOP10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP10.MaxLength = 15
        Me.NOP10.Name = "NOP10"
        Me.NOP10.Size = New System.Drawing.Size(107, 20)
        Me.NOP10.TabIndex = 56
        Me.NOP10.ThemeName = "ValrelixETDS"
        Me.NOP10.Visible = False
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Location = New System.Drawing.Point(9, 597)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox23.TabIndex = 133
        Me.CheckBox23.UseVisualStyleBackColor = True
        Me.CheckBox23.Visible = False
        '
        'MI9
        '
        Me.MI9.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI9.ForeColor = System.Drawing.Color.Black
        Me.MI9.Location = New System.Drawing.Point(500, 215)
        Me.MI9.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI9.Name = "MI9"
        Me.MI9.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI9.Size = New System.Drawing.Size(93, 21)
        Me.MI9.TabIndex = 54
        Me.MI9.Text = "Monthly Input"
        Me.MI9.ThemeName = "ValrelixETDS"
        Me.MI9.Visible = False
        '
        'txtType14
        '
        Me.txtType14.Enabled = False
        Me.txtType14.Location = New System.Drawing.Point(242, 352)
        Me.txtType14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType14.MaxLength = 15
        Me.txtType14.Name = "txtType14"
        Me.txtType14.Size = New System.Drawing.Size(107, 20)
        Me.txtType14.TabIndex = 82
        Me.txtType14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType14.ThemeName = "ValrelixETDS"
        Me.txtType14.Visible = False
        '
        'SNO9
        '
        Me.SNO9.AutoSize = True
        Me.SNO9.Location = New System.Drawing.Point(60, 221)
        Me.SNO9.Name = "SNO9"
        Me.SNO9.Size = New System.Drawing.Size(13, 13)
        Me.SNO9.TabIndex = 194
        Me.SNO9.Text = "9"
        Me.SNO9.Visible = False
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.Location = New System.Drawing.Point(9, 571)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox22.TabIndex = 127
        Me.CheckBox22.UseVisualStyleBackColor = True
        Me.CheckBox22.Visible = False
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(9, 166)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox7.TabIndex = 37
        Me.CheckBox7.UseVisualStyleBackColor = True
        Me.CheckBox7.Visible = False
        '
        'txtType17
        '
        Me.txtType17.Enabled = False
        Me.txtType17.Location = New System.Drawing.Point(242, 433)
        Me.txtType17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType17.MaxLength = 15
        Me.txtType17.Name = "txtType17"
        Me.txtType17.Size = New System.Drawing.Size(107, 20)
        Me.txtType17.TabIndex = 100
        Me.txtType17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType17.ThemeName = "ValrelixETDS"
        Me.txtType17.Visible = False
        '
        'txtTP9
        '
        Me.txtTP9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP9.Enabled = False
        Me.txtTP9.Location = New System.Drawing.Point(383, 217)
        Me.txtTP9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP9.MaxLength = 15
        Me.txtTP9.Name = "txtTP9"
        Me.txtTP9.Size = New System.Drawing.Size(107, 20)
        Me.txtTP9.TabIndex = 53
        Me.txtTP9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP9.ThemeName = "ValrelixETDS"
        Me.txtTP9.Visible = False
        '
        'txtTP23
        '
        Me.txtTP23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP23.Enabled = False
        Me.txtTP23.Location = New System.Drawing.Point(383, 594)
        Me.txtTP23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP23.MaxLength = 15
        Me.txtTP23.Name = "txtTP23"
        Me.txtTP23.Size = New System.Drawing.Size(107, 20)
        Me.txtTP23.TabIndex = 137
        Me.txtTP23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP23.ThemeName = "ValrelixETDS"
        Me.txtTP23.Visible = False
        '
        'txtType9
        '
        Me.txtType9.Enabled = False
        Me.txtType9.Location = New System.Drawing.Point(242, 217)
        Me.txtType9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType9.MaxLength = 15
        Me.txtType9.Name = "txtType9"
        Me.txtType9.Size = New System.Drawing.Size(107, 20)
        Me.txtType9.TabIndex = 52
        Me.txtType9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType9.ThemeName = "ValrelixETDS"
        Me.txtType9.Visible = False
        '
        'txtTP13
        '
        Me.txtTP13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP13.Enabled = False
        Me.txtTP13.Location = New System.Drawing.Point(383, 325)
        Me.txtTP13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP13.MaxLength = 15
        Me.txtTP13.Name = "txtTP13"
        Me.txtTP13.Size = New System.Drawing.Size(107, 20)
        Me.txtTP13.TabIndex = 77
        Me.txtTP13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP13.ThemeName = "ValrelixETDS"
        Me.txtTP13.Visible = False
        '
        'txtTP22
        '
        Me.txtTP22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP22.Enabled = False
        Me.txtTP22.Location = New System.Drawing.Point(383, 568)
        Me.txtTP22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP22.MaxLength = 15
        Me.txtTP22.Name = "txtTP22"
        Me.txtTP22.Size = New System.Drawing.Size(107, 20)
        Me.txtTP22.TabIndex = 131
        Me.txtTP22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP22.ThemeName = "ValrelixETDS"
        Me.txtTP22.Visible = False
        '
        'NOP9
        '
        Me.NOP9.Location = New System.Drawing.Point(100, 217)
        Me.NOP9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP9.MaxLength = 15
        Me.NOP9.Name = "NOP9"
        Me.NOP9.Size = New System.Drawing.Size(107, 20)
        Me.NOP9.TabIndex = 50
        Me.NOP9.ThemeName = "ValrelixETDS"
        Me.NOP9.Visible = False
        '
        'txtTP16
        '
        Me.txtTP16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP16.Enabled = False
        Me.txtTP16.Location = New System.Drawing.Point(383, 406)
        Me.txtTP16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP16.MaxLength = 15
        Me.txtTP16.Name = "txtTP16"
        Me.txtTP16.Size = New System.Drawing.Size(107, 20)
        Me.txtTP16.TabIndex = 95
        Me.txtTP16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP16.ThemeName = "ValrelixETDS"
        Me.txtTP16.Visible = False
        '
        'MI8
        '
        Me.MI8.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI8.ForeColor = System.Drawing.Color.Black
        Me.MI8.Location = New System.Drawing.Point(500, 188)
        Me.MI8.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI8.Name = "MI8"
        Me.MI8.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI8.Size = New System.Drawing.Size(93, 21)
        Me.MI8.TabIndex = 48
        Me.MI8.Text = "Monthly Input"
        Me.MI8.ThemeName = "ValrelixETDS"
        Me.MI8.Visible = False
        '
        'txtType23
        '
        Me.txtType23.Enabled = False
        Me.txtType23.Location = New System.Drawing.Point(242, 594)
        Me.txtType23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType23.MaxLength = 15
        Me.txtType23.Name = "txtType23"
        Me.txtType23.Size = New System.Drawing.Size(107, 20)
        Me.txtType23.TabIndex = 136
        Me.txtType23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType23.ThemeName = "ValrelixETDS"
        Me.txtType23.Visible = False
        '
        'MI7
        '
        Me.MI7.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI7.ForeColor = System.Drawing.Color.Black
        Me.MI7.Location = New System.Drawing.Point(500, 161)
        Me.MI7.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI7.Name = "MI7"
        Me.MI7.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI7.Size = New System.Drawing.Size(93, 21)
        Me.MI7.TabIndex = 42
        Me.MI7.Text = "Monthly Input"
        Me.MI7.ThemeName = "ValrelixETDS"
        Me.MI7.Visible = False
        '
        'txtTP14
        '
        Me.txtTP14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP14.Enabled = False
        Me.txtTP14.Location = New System.Drawing.Point(383, 352)
        Me.txtTP14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP14.MaxLength = 15
        Me.txtTP14.Name = "txtTP14"
        Me.txtTP14.Size = New System.Drawing.Size(107, 20)
        Me.txtTP14.TabIndex = 83
        Me.txtTP14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP14.ThemeName = "ValrelixETDS"
        Me.txtTP14.Visible = False
        '
        'SNO8
        '
        Me.SNO8.AutoSize = True
        Me.SNO8.Location = New System.Drawing.Point(60, 194)
        Me.SNO8.Name = "SNO8"
        Me.SNO8.Size = New System.Drawing.Size(13, 13)
        Me.SNO8.TabIndex = 187
        Me.SNO8.Text = "8"
        Me.SNO8.Visible = False
        '
        'txtType22
        '
        Me.txtType22.Enabled = False
        Me.txtType22.Location = New System.Drawing.Point(242, 568)
        Me.txtType22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType22.MaxLength = 15
        Me.txtType22.Name = "txtType22"
        Me.txtType22.Size = New System.Drawing.Size(107, 20)
        Me.txtType22.TabIndex = 130
        Me.txtType22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType22.ThemeName = "ValrelixETDS"
        Me.txtType22.Visible = False
        '
        'SNO7
        '
        Me.SNO7.AutoSize = True
        Me.SNO7.Location = New System.Drawing.Point(60, 167)
        Me.SNO7.Name = "SNO7"
        Me.SNO7.Size = New System.Drawing.Size(13, 13)
        Me.SNO7.TabIndex = 180
        Me.SNO7.Text = "7"
        Me.SNO7.Visible = False
        '
        'txtTP17
        '
        Me.txtTP17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP17.Enabled = False
        Me.txtTP17.Location = New System.Drawing.Point(383, 433)
        Me.txtTP17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP17.MaxLength = 15
        Me.txtTP17.Name = "txtTP17"
        Me.txtTP17.Size = New System.Drawing.Size(107, 20)
        Me.txtTP17.TabIndex = 101
        Me.txtTP17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP17.ThemeName = "ValrelixETDS"
        Me.txtTP17.Visible = False
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(9, 193)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox8.TabIndex = 43
        Me.CheckBox8.UseVisualStyleBackColor = True
        Me.CheckBox8.Visible = False
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(9, 220)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox9.TabIndex = 49
        Me.CheckBox9.UseVisualStyleBackColor = True
        Me.CheckBox9.Visible = False
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(9, 328)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox13.TabIndex = 73
        Me.CheckBox13.UseVisualStyleBackColor = True
        Me.CheckBox13.Visible = False
        '
        'txtTP8
        '
        Me.txtTP8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP8.Enabled = False
        Me.txtTP8.Location = New System.Drawing.Point(383, 190)
        Me.txtTP8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP8.MaxLength = 15
        Me.txtTP8.Name = "txtTP8"
        Me.txtTP8.Size = New System.Drawing.Size(107, 20)
        Me.txtTP8.TabIndex = 47
        Me.txtTP8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP8.ThemeName = "ValrelixETDS"
        Me.txtTP8.Visible = False
        '
        'NOP23
        '
        Me.NOP23.Location = New System.Drawing.Point(100, 594)
        Me.NOP23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP23.MaxLength = 15
        Me.NOP23.Name = "NOP23"
        Me.NOP23.Size = New System.Drawing.Size(107, 20)
        Me.NOP23.TabIndex = 134
        Me.NOP23.ThemeName = "ValrelixETDS"
        Me.NOP23.Visible = False
        '
        'txtTP7
        '
        Me.txtTP7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP7.Enabled = False
        Me.txtTP7.Location = New System.Drawing.Point(383, 163)
        Me.txtTP7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP7.MaxLength = 15
        Me.txtTP7.Name = "txtTP7"
        Me.txtTP7.Size = New System.Drawing.Size(107, 20)
        Me.txtTP7.TabIndex = 41
        Me.txtTP7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP7.ThemeName = "ValrelixETDS"
        Me.txtTP7.Visible = False
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Location = New System.Drawing.Point(9, 409)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox16.TabIndex = 91
        Me.CheckBox16.UseVisualStyleBackColor = True
        Me.CheckBox16.Visible = False
        '
        'txtType8
        '
        Me.txtType8.Enabled = False
        Me.txtType8.Location = New System.Drawing.Point(242, 190)
        Me.txtType8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType8.MaxLength = 15
        Me.txtType8.Name = "txtType8"
        Me.txtType8.Size = New System.Drawing.Size(107, 20)
        Me.txtType8.TabIndex = 46
        Me.txtType8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType8.ThemeName = "ValrelixETDS"
        Me.txtType8.Visible = False
        '
        'txtType7
        '
        Me.txtType7.Enabled = False
        Me.txtType7.Location = New System.Drawing.Point(242, 163)
        Me.txtType7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType7.MaxLength = 15
        Me.txtType7.Name = "txtType7"
        Me.txtType7.Size = New System.Drawing.Size(107, 20)
        Me.txtType7.TabIndex = 40
        Me.txtType7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType7.ThemeName = "ValrelixETDS"
        Me.txtType7.Visible = False
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New System.Drawing.Point(9, 355)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox14.TabIndex = 79
        Me.CheckBox14.UseVisualStyleBackColor = True
        Me.CheckBox14.Visible = False
        '
        'NOP22
        '
        Me.NOP22.Location = New System.Drawing.Point(100, 568)
        Me.NOP22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP22.MaxLength = 15
        Me.NOP22.Name = "NOP22"
        Me.NOP22.Size = New System.Drawing.Size(107, 20)
        Me.NOP22.TabIndex = 128
        Me.NOP22.ThemeName = "ValrelixETDS"
        Me.NOP22.Visible = False
        '
        'NOP8
        '
        Me.NOP8.Location = New System.Drawing.Point(100, 190)
        Me.NOP8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP8.MaxLength = 15
        Me.NOP8.Name = "NOP8"
        Me.NOP8.Size = New System.Drawing.Size(107, 20)
        Me.NOP8.TabIndex = 44
        Me.NOP8.ThemeName = "ValrelixETDS"
        Me.NOP8.Visible = False
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Location = New System.Drawing.Point(9, 436)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox17.TabIndex = 97
        Me.CheckBox17.UseVisualStyleBackColor = True
        Me.CheckBox17.Visible = False
        '
        'MI21
        '
        Me.MI21.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI21.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI21.ForeColor = System.Drawing.Color.Black
        Me.MI21.Location = New System.Drawing.Point(501, 540)
        Me.MI21.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI21.Name = "MI21"
        Me.MI21.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI21.Size = New System.Drawing.Size(93, 21)
        Me.MI21.TabIndex = 126
        Me.MI21.Text = "Monthly Input"
        Me.MI21.ThemeName = "ValrelixETDS"
        Me.MI21.Visible = False
        '
        'NOP7
        '
        Me.NOP7.Location = New System.Drawing.Point(100, 163)
        Me.NOP7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP7.MaxLength = 15
        Me.NOP7.Name = "NOP7"
        Me.NOP7.Size = New System.Drawing.Size(107, 20)
        Me.NOP7.TabIndex = 38
        Me.NOP7.ThemeName = "ValrelixETDS"
        Me.NOP7.Visible = False
        '
        'SNO13
        '
        Me.SNO13.AutoSize = True
        Me.SNO13.Location = New System.Drawing.Point(60, 329)
        Me.SNO13.Name = "SNO13"
        Me.SNO13.Size = New System.Drawing.Size(19, 13)
        Me.SNO13.TabIndex = 222
        Me.SNO13.Text = "13"
        Me.SNO13.Visible = False
        '
        'MI6
        '
        Me.MI6.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI6.ForeColor = System.Drawing.Color.Black
        Me.MI6.Location = New System.Drawing.Point(500, 134)
        Me.MI6.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI6.Name = "MI6"
        Me.MI6.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI6.Size = New System.Drawing.Size(93, 21)
        Me.MI6.TabIndex = 36
        Me.MI6.Text = "Monthly Input"
        Me.MI6.ThemeName = "ValrelixETDS"
        Me.MI6.Visible = False
        '
        'SNO21
        '
        Me.SNO21.AutoSize = True
        Me.SNO21.Location = New System.Drawing.Point(60, 545)
        Me.SNO21.Name = "SNO21"
        Me.SNO21.Size = New System.Drawing.Size(19, 13)
        Me.SNO21.TabIndex = 278
        Me.SNO21.Text = "21"
        Me.SNO21.Visible = False
        '
        'MI3
        '
        Me.MI3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI3.ForeColor = System.Drawing.Color.Black
        Me.MI3.Location = New System.Drawing.Point(499, 53)
        Me.MI3.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI3.Name = "MI3"
        Me.MI3.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI3.Size = New System.Drawing.Size(93, 21)
        Me.MI3.TabIndex = 18
        Me.MI3.Text = "Monthly Input"
        Me.MI3.ThemeName = "ValrelixETDS"
        Me.MI3.Visible = False
        '
        'SNO16
        '
        Me.SNO16.AutoSize = True
        Me.SNO16.Location = New System.Drawing.Point(60, 410)
        Me.SNO16.Name = "SNO16"
        Me.SNO16.Size = New System.Drawing.Size(19, 13)
        Me.SNO16.TabIndex = 243
        Me.SNO16.Text = "16"
        Me.SNO16.Visible = False
        '
        'SNO6
        '
        Me.SNO6.AutoSize = True
        Me.SNO6.Location = New System.Drawing.Point(60, 140)
        Me.SNO6.Name = "SNO6"
        Me.SNO6.Size = New System.Drawing.Size(13, 13)
        Me.SNO6.TabIndex = 173
        Me.SNO6.Text = "6"
        Me.SNO6.Visible = False
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.Location = New System.Drawing.Point(9, 544)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox21.TabIndex = 121
        Me.CheckBox21.UseVisualStyleBackColor = True
        Me.CheckBox21.Visible = False
        '
        'SNO3
        '
        Me.SNO3.AutoSize = True
        Me.SNO3.Location = New System.Drawing.Point(60, 58)
        Me.SNO3.Name = "SNO3"
        Me.SNO3.Size = New System.Drawing.Size(13, 13)
        Me.SNO3.TabIndex = 152
        Me.SNO3.Text = "3"
        Me.SNO3.Visible = False
        '
        'SNO14
        '
        Me.SNO14.AutoSize = True
        Me.SNO14.Location = New System.Drawing.Point(60, 356)
        Me.SNO14.Name = "SNO14"
        Me.SNO14.Size = New System.Drawing.Size(19, 13)
        Me.SNO14.TabIndex = 229
        Me.SNO14.Text = "14"
        Me.SNO14.Visible = False
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(9, 83)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox4.TabIndex = 19
        Me.CheckBox4.UseVisualStyleBackColor = True
        Me.CheckBox4.Visible = False
        '
        'txtTP21
        '
        Me.txtTP21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP21.Enabled = False
        Me.txtTP21.Location = New System.Drawing.Point(383, 541)
        Me.txtTP21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP21.MaxLength = 15
        Me.txtTP21.Name = "txtTP21"
        Me.txtTP21.Size = New System.Drawing.Size(107, 20)
        Me.txtTP21.TabIndex = 125
        Me.txtTP21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP21.ThemeName = "ValrelixETDS"
        Me.txtTP21.Visible = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(9, 57)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3.TabIndex = 13
        Me.CheckBox3.UseVisualStyleBackColor = True
        Me.CheckBox3.Visible = False
        '
        'SNO17
        '
        Me.SNO17.AutoSize = True
        Me.SNO17.Location = New System.Drawing.Point(60, 437)
        Me.SNO17.Name = "SNO17"
        Me.SNO17.Size = New System.Drawing.Size(19, 13)
        Me.SNO17.TabIndex = 250
        Me.SNO17.Text = "17"
        Me.SNO17.Visible = False
        '
        'txtTP6
        '
        Me.txtTP6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP6.Enabled = False
        Me.txtTP6.Location = New System.Drawing.Point(383, 136)
        Me.txtTP6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP6.MaxLength = 15
        Me.txtTP6.Name = "txtTP6"
        Me.txtTP6.Size = New System.Drawing.Size(107, 20)
        Me.txtTP6.TabIndex = 35
        Me.txtTP6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP6.ThemeName = "ValrelixETDS"
        Me.txtTP6.Visible = False
        '
        'txtType21
        '
        Me.txtType21.Enabled = False
        Me.txtType21.Location = New System.Drawing.Point(242, 541)
        Me.txtType21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType21.MaxLength = 15
        Me.txtType21.Name = "txtType21"
        Me.txtType21.Size = New System.Drawing.Size(107, 20)
        Me.txtType21.TabIndex = 124
        Me.txtType21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType21.ThemeName = "ValrelixETDS"
        Me.txtType21.Visible = False
        '
        'txtTP3
        '
        Me.txtTP3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP3.Enabled = False
        Me.txtTP3.Location = New System.Drawing.Point(383, 54)
        Me.txtTP3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP3.MaxLength = 15
        Me.txtTP3.Name = "txtTP3"
        Me.txtTP3.Size = New System.Drawing.Size(107, 20)
        Me.txtTP3.TabIndex = 17
        Me.txtTP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP3.ThemeName = "ValrelixETDS"
        Me.txtTP3.Visible = False
        '
        'MI13
        '
        Me.MI13.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI13.ForeColor = System.Drawing.Color.Black
        Me.MI13.Location = New System.Drawing.Point(500, 324)
        Me.MI13.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI13.Name = "MI13"
        Me.MI13.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI13.Size = New System.Drawing.Size(93, 21)
        Me.MI13.TabIndex = 78
        Me.MI13.Text = "Monthly Input"
        Me.MI13.ThemeName = "ValrelixETDS"
        Me.MI13.Visible = False
        '
        'txtType6
        '
        Me.txtType6.Enabled = False
        Me.txtType6.Location = New System.Drawing.Point(242, 136)
        Me.txtType6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType6.MaxLength = 15
        Me.txtType6.Name = "txtType6"
        Me.txtType6.Size = New System.Drawing.Size(107, 20)
        Me.txtType6.TabIndex = 34
        Me.txtType6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType6.ThemeName = "ValrelixETDS"
        Me.txtType6.Visible = False
        '
        'txtType3
        '
        Me.txtType3.Enabled = False
        Me.txtType3.Location = New System.Drawing.Point(242, 54)
        Me.txtType3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType3.MaxLength = 15
        Me.txtType3.Name = "txtType3"
        Me.txtType3.Size = New System.Drawing.Size(107, 20)
        Me.txtType3.TabIndex = 16
        Me.txtType3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType3.ThemeName = "ValrelixETDS"
        Me.txtType3.Visible = False
        '
        'MI16
        '
        Me.MI16.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI16.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI16.ForeColor = System.Drawing.Color.Black
        Me.MI16.Location = New System.Drawing.Point(501, 405)
        Me.MI16.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI16.Name = "MI16"
        Me.MI16.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI16.Size = New System.Drawing.Size(93, 21)
        Me.MI16.TabIndex = 96
        Me.MI16.Text = "Monthly Input"
        Me.MI16.ThemeName = "ValrelixETDS"
        Me.MI16.Visible = False
        '
        'NOP21
        '
        Me.NOP21.Location = New System.Drawing.Point(100, 541)
        Me.NOP21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP21.MaxLength = 15
        Me.NOP21.Name = "NOP21"
        Me.NOP21.Size = New System.Drawing.Size(107, 20)
        Me.NOP21.TabIndex = 122
        Me.NOP21.ThemeName = "ValrelixETDS"
        Me.NOP21.Visible = False
        '
        'MI14
        '
        Me.MI14.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI14.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI14.ForeColor = System.Drawing.Color.Black
        Me.MI14.Location = New System.Drawing.Point(500, 351)
        Me.MI14.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI14.Name = "MI14"
        Me.MI14.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI14.Size = New System.Drawing.Size(93, 21)
        Me.MI14.TabIndex = 84
        Me.MI14.Text = "Monthly Input"
        Me.MI14.ThemeName = "ValrelixETDS"
        Me.MI14.Visible = False
        '
        'NOP6
        '
        Me.NOP6.Location = New System.Drawing.Point(100, 136)
        Me.NOP6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP6.MaxLength = 15
        Me.NOP6.Name = "NOP6"
        Me.NOP6.Size = New System.Drawing.Size(107, 20)
        Me.NOP6.TabIndex = 32
        Me.NOP6.ThemeName = "ValrelixETDS"
        Me.NOP6.Visible = False
        '
        'MI20
        '
        Me.MI20.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI20.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI20.ForeColor = System.Drawing.Color.Black
        Me.MI20.Location = New System.Drawing.Point(501, 513)
        Me.MI20.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI20.Name = "MI20"
        Me.MI20.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI20.Size = New System.Drawing.Size(93, 21)
        Me.MI20.TabIndex = 120
        Me.MI20.Text = "Monthly Input"
        Me.MI20.ThemeName = "ValrelixETDS"
        Me.MI20.Visible = False
        '
        'NOP3
        '
        Me.NOP3.Location = New System.Drawing.Point(100, 54)
        Me.NOP3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP3.MaxLength = 15
        Me.NOP3.Name = "NOP3"
        Me.NOP3.Size = New System.Drawing.Size(107, 20)
        Me.NOP3.TabIndex = 14
        Me.NOP3.ThemeName = "ValrelixETDS"
        Me.NOP3.Visible = False
        '
        'MI17
        '
        Me.MI17.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI17.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI17.ForeColor = System.Drawing.Color.Black
        Me.MI17.Location = New System.Drawing.Point(501, 432)
        Me.MI17.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI17.Name = "MI17"
        Me.MI17.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI17.Size = New System.Drawing.Size(93, 21)
        Me.MI17.TabIndex = 102
        Me.MI17.Text = "Monthly Input"
        Me.MI17.ThemeName = "ValrelixETDS"
        Me.MI17.Visible = False
        '
        'MI5
        '
        Me.MI5.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI5.ForeColor = System.Drawing.Color.Black
        Me.MI5.Location = New System.Drawing.Point(500, 106)
        Me.MI5.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI5.Name = "MI5"
        Me.MI5.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI5.Size = New System.Drawing.Size(93, 21)
        Me.MI5.TabIndex = 30
        Me.MI5.Text = "Monthly Input"
        Me.MI5.ThemeName = "ValrelixETDS"
        Me.MI5.Visible = False
        '
        'MI19
        '
        Me.MI19.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI19.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI19.ForeColor = System.Drawing.Color.Black
        Me.MI19.Location = New System.Drawing.Point(501, 486)
        Me.MI19.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI19.Name = "MI19"
        Me.MI19.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI19.Size = New System.Drawing.Size(93, 21)
        Me.MI19.TabIndex = 114
        Me.MI19.Text = "Monthly Input"
        Me.MI19.ThemeName = "ValrelixETDS"
        Me.MI19.Visible = False
        '
        'MI2
        '
        Me.MI2.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI2.ForeColor = System.Drawing.Color.Black
        Me.MI2.Location = New System.Drawing.Point(499, 27)
        Me.MI2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI2.Name = "MI2"
        Me.MI2.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI2.Size = New System.Drawing.Size(93, 21)
        Me.MI2.TabIndex = 12
        Me.MI2.Text = "Monthly Input"
        Me.MI2.ThemeName = "ValrelixETDS"
        Me.MI2.Visible = False
        '
        'NOP15
        '
        Me.NOP15.Location = New System.Drawing.Point(100, 379)
        Me.NOP15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP15.MaxLength = 15
        Me.NOP15.Name = "NOP15"
        Me.NOP15.Size = New System.Drawing.Size(107, 20)
        Me.NOP15.TabIndex = 86
        Me.NOP15.ThemeName = "ValrelixETDS"
        Me.NOP15.Visible = False
        '
        'MI4
        '
        Me.MI4.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI4.ForeColor = System.Drawing.Color.Black
        Me.MI4.Location = New System.Drawing.Point(500, 78)
        Me.MI4.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI4.Name = "MI4"
        Me.MI4.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI4.Size = New System.Drawing.Size(93, 21)
        Me.MI4.TabIndex = 24
        Me.MI4.Text = "Monthly Input"
        Me.MI4.ThemeName = "ValrelixETDS"
        Me.MI4.Visible = False
        '
        'SNO20
        '
        Me.SNO20.AutoSize = True
        Me.SNO20.Location = New System.Drawing.Point(60, 518)
        Me.SNO20.Name = "SNO20"
        Me.SNO20.Size = New System.Drawing.Size(19, 13)
        Me.SNO20.TabIndex = 271
        Me.SNO20.Text = "20"
        Me.SNO20.Visible = False
        '
        'MI1
        '
        Me.MI1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI1.ForeColor = System.Drawing.Color.Black
        Me.MI1.Location = New System.Drawing.Point(499, 2)
        Me.MI1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI1.Name = "MI1"
        Me.MI1.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI1.Size = New System.Drawing.Size(93, 21)
        Me.MI1.TabIndex = 6
        Me.MI1.Text = "Monthly Input"
        Me.MI1.ThemeName = "ValrelixETDS"
        '
        'NOP18
        '
        Me.NOP18.Location = New System.Drawing.Point(100, 460)
        Me.NOP18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP18.MaxLength = 15
        Me.NOP18.Name = "NOP18"
        Me.NOP18.Size = New System.Drawing.Size(107, 20)
        Me.NOP18.TabIndex = 104
        Me.NOP18.ThemeName = "ValrelixETDS"
        Me.NOP18.Visible = False
        '
        'SNO5
        '
        Me.SNO5.AutoSize = True
        Me.SNO5.Location = New System.Drawing.Point(60, 112)
        Me.SNO5.Name = "SNO5"
        Me.SNO5.Size = New System.Drawing.Size(13, 13)
        Me.SNO5.TabIndex = 166
        Me.SNO5.Text = "5"
        Me.SNO5.Visible = False
        '
        'SNO19
        '
        Me.SNO19.AutoSize = True
        Me.SNO19.Location = New System.Drawing.Point(60, 491)
        Me.SNO19.Name = "SNO19"
        Me.SNO19.Size = New System.Drawing.Size(19, 13)
        Me.SNO19.TabIndex = 264
        Me.SNO19.Text = "19"
        Me.SNO19.Visible = False
        '
        'SNO2
        '
        Me.SNO2.AutoSize = True
        Me.SNO2.Location = New System.Drawing.Point(60, 32)
        Me.SNO2.Name = "SNO2"
        Me.SNO2.Size = New System.Drawing.Size(13, 13)
        Me.SNO2.TabIndex = 145
        Me.SNO2.Text = "2"
        Me.SNO2.Visible = False
        '
        'SNO4
        '
        Me.SNO4.AutoSize = True
        Me.SNO4.Location = New System.Drawing.Point(60, 84)
        Me.SNO4.Name = "SNO4"
        Me.SNO4.Size = New System.Drawing.Size(13, 13)
        Me.SNO4.TabIndex = 159
        Me.SNO4.Text = "4"
        Me.SNO4.Visible = False
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.Location = New System.Drawing.Point(9, 517)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox20.TabIndex = 115
        Me.CheckBox20.UseVisualStyleBackColor = True
        Me.CheckBox20.Visible = False
        '
        'SNO1
        '
        Me.SNO1.AutoSize = True
        Me.SNO1.Location = New System.Drawing.Point(60, 6)
        Me.SNO1.Name = "SNO1"
        Me.SNO1.Size = New System.Drawing.Size(13, 13)
        Me.SNO1.TabIndex = 53
        Me.SNO1.Text = "1"
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(9, 111)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox5.TabIndex = 25
        Me.CheckBox5.UseVisualStyleBackColor = True
        Me.CheckBox5.Visible = False
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Location = New System.Drawing.Point(9, 490)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox19.TabIndex = 109
        Me.CheckBox19.UseVisualStyleBackColor = True
        Me.CheckBox19.Visible = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(9, 31)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 7
        Me.CheckBox2.UseVisualStyleBackColor = True
        Me.CheckBox2.Visible = False
        '
        'txtType15
        '
        Me.txtType15.Enabled = False
        Me.txtType15.Location = New System.Drawing.Point(242, 379)
        Me.txtType15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType15.MaxLength = 15
        Me.txtType15.Name = "txtType15"
        Me.txtType15.Size = New System.Drawing.Size(107, 20)
        Me.txtType15.TabIndex = 88
        Me.txtType15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType15.ThemeName = "ValrelixETDS"
        Me.txtType15.Visible = False
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(8, 139)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox6.TabIndex = 31
        Me.CheckBox6.UseVisualStyleBackColor = True
        Me.CheckBox6.Visible = False
        '
        'txtTP20
        '
        Me.txtTP20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP20.Enabled = False
        Me.txtTP20.Location = New System.Drawing.Point(383, 514)
        Me.txtTP20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP20.MaxLength = 15
        Me.txtTP20.Name = "txtTP20"
        Me.txtTP20.Size = New System.Drawing.Size(107, 20)
        Me.txtTP20.TabIndex = 119
        Me.txtTP20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP20.ThemeName = "ValrelixETDS"
        Me.txtTP20.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(8, 6)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'txtType18
        '
        Me.txtType18.Enabled = False
        Me.txtType18.Location = New System.Drawing.Point(242, 460)
        Me.txtType18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType18.MaxLength = 15
        Me.txtType18.Name = "txtType18"
        Me.txtType18.Size = New System.Drawing.Size(107, 20)
        Me.txtType18.TabIndex = 106
        Me.txtType18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType18.ThemeName = "ValrelixETDS"
        Me.txtType18.Visible = False
        '
        'txtTP5
        '
        Me.txtTP5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP5.Enabled = False
        Me.txtTP5.Location = New System.Drawing.Point(383, 108)
        Me.txtTP5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP5.MaxLength = 15
        Me.txtTP5.Name = "txtTP5"
        Me.txtTP5.Size = New System.Drawing.Size(107, 20)
        Me.txtTP5.TabIndex = 29
        Me.txtTP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP5.ThemeName = "ValrelixETDS"
        Me.txtTP5.Visible = False
        '
        'txtTP19
        '
        Me.txtTP19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP19.Enabled = False
        Me.txtTP19.Location = New System.Drawing.Point(383, 487)
        Me.txtTP19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP19.MaxLength = 15
        Me.txtTP19.Name = "txtTP19"
        Me.txtTP19.Size = New System.Drawing.Size(107, 20)
        Me.txtTP19.TabIndex = 113
        Me.txtTP19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP19.ThemeName = "ValrelixETDS"
        Me.txtTP19.Visible = False
        '
        'txtTP2
        '
        Me.txtTP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP2.Enabled = False
        Me.txtTP2.Location = New System.Drawing.Point(383, 28)
        Me.txtTP2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP2.MaxLength = 15
        Me.txtTP2.Name = "txtTP2"
        Me.txtTP2.Size = New System.Drawing.Size(107, 20)
        Me.txtTP2.TabIndex = 11
        Me.txtTP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP2.ThemeName = "ValrelixETDS"
        Me.txtTP2.Visible = False
        '
        'txtTP15
        '
        Me.txtTP15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP15.Enabled = False
        Me.txtTP15.Location = New System.Drawing.Point(383, 379)
        Me.txtTP15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP15.MaxLength = 15
        Me.txtTP15.Name = "txtTP15"
        Me.txtTP15.Size = New System.Drawing.Size(107, 20)
        Me.txtTP15.TabIndex = 89
        Me.txtTP15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP15.ThemeName = "ValrelixETDS"
        Me.txtTP15.Visible = False
        '
        'txtTP4
        '
        Me.txtTP4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP4.Enabled = False
        Me.txtTP4.Location = New System.Drawing.Point(383, 80)
        Me.txtTP4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP4.MaxLength = 15
        Me.txtTP4.Name = "txtTP4"
        Me.txtTP4.Size = New System.Drawing.Size(107, 20)
        Me.txtTP4.TabIndex = 23
        Me.txtTP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP4.ThemeName = "ValrelixETDS"
        Me.txtTP4.Visible = False
        '
        'txtType20
        '
        Me.txtType20.Enabled = False
        Me.txtType20.Location = New System.Drawing.Point(242, 514)
        Me.txtType20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType20.MaxLength = 15
        Me.txtType20.Name = "txtType20"
        Me.txtType20.Size = New System.Drawing.Size(107, 20)
        Me.txtType20.TabIndex = 118
        Me.txtType20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType20.ThemeName = "ValrelixETDS"
        Me.txtType20.Visible = False
        '
        'txtTP1
        '
        Me.txtTP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP1.Enabled = False
        Me.txtTP1.Location = New System.Drawing.Point(383, 3)
        Me.txtTP1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP1.MaxLength = 15
        Me.txtTP1.Name = "txtTP1"
        Me.txtTP1.Size = New System.Drawing.Size(107, 20)
        Me.txtTP1.TabIndex = 5
        Me.txtTP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP1.ThemeName = "ValrelixETDS"
        '
        'txtTP18
        '
        Me.txtTP18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP18.Enabled = False
        Me.txtTP18.Location = New System.Drawing.Point(383, 460)
        Me.txtTP18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP18.MaxLength = 15
        Me.txtTP18.Name = "txtTP18"
        Me.txtTP18.Size = New System.Drawing.Size(107, 20)
        Me.txtTP18.TabIndex = 107
        Me.txtTP18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP18.ThemeName = "ValrelixETDS"
        Me.txtTP18.Visible = False
        '
        'txtType5
        '
        Me.txtType5.Enabled = False
        Me.txtType5.Location = New System.Drawing.Point(242, 108)
        Me.txtType5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType5.MaxLength = 15
        Me.txtType5.Name = "txtType5"
        Me.txtType5.Size = New System.Drawing.Size(107, 20)
        Me.txtType5.TabIndex = 28
        Me.txtType5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType5.ThemeName = "ValrelixETDS"
        Me.txtType5.Visible = False
        '
        'txtType19
        '
        Me.txtType19.Enabled = False
        Me.txtType19.Location = New System.Drawing.Point(242, 487)
        Me.txtType19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType19.MaxLength = 15
        Me.txtType19.Name = "txtType19"
        Me.txtType19.Size = New System.Drawing.Size(107, 20)
        Me.txtType19.TabIndex = 112
        Me.txtType19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType19.ThemeName = "ValrelixETDS"
        Me.txtType19.Visible = False
        '
        'txtType2
        '
        Me.txtType2.Enabled = False
        Me.txtType2.Location = New System.Drawing.Point(242, 28)
        Me.txtType2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType2.MaxLength = 15
        Me.txtType2.Name = "txtType2"
        Me.txtType2.Size = New System.Drawing.Size(107, 20)
        Me.txtType2.TabIndex = 10
        Me.txtType2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType2.ThemeName = "ValrelixETDS"
        Me.txtType2.Visible = False
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Location = New System.Drawing.Point(9, 382)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox15.TabIndex = 85
        Me.CheckBox15.UseVisualStyleBackColor = True
        Me.CheckBox15.Visible = False
        '
        'txtType4
        '
        Me.txtType4.Enabled = False
        Me.txtType4.Location = New System.Drawing.Point(242, 80)
        Me.txtType4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType4.MaxLength = 15
        Me.txtType4.Name = "txtType4"
        Me.txtType4.Size = New System.Drawing.Size(107, 20)
        Me.txtType4.TabIndex = 22
        Me.txtType4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType4.ThemeName = "ValrelixETDS"
        Me.txtType4.Visible = False
        '
        'txtType1
        '
        Me.txtType1.Enabled = False
        Me.txtType1.Location = New System.Drawing.Point(242, 3)
        Me.txtType1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtType1.MaxLength = 15
        Me.txtType1.Name = "txtType1"
        Me.txtType1.Size = New System.Drawing.Size(107, 20)
        Me.txtType1.TabIndex = 4
        Me.txtType1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtType1.ThemeName = "ValrelixETDS"
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Location = New System.Drawing.Point(9, 463)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox18.TabIndex = 103
        Me.CheckBox18.UseVisualStyleBackColor = True
        Me.CheckBox18.Visible = False
        '
        'NOP20
        '
        Me.NOP20.Location = New System.Drawing.Point(100, 514)
        Me.NOP20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP20.MaxLength = 15
        Me.NOP20.Name = "NOP20"
        Me.NOP20.Size = New System.Drawing.Size(107, 20)
        Me.NOP20.TabIndex = 116
        Me.NOP20.ThemeName = "ValrelixETDS"
        Me.NOP20.Visible = False
        '
        'SNO15
        '
        Me.SNO15.AutoSize = True
        Me.SNO15.Location = New System.Drawing.Point(60, 383)
        Me.SNO15.Name = "SNO15"
        Me.SNO15.Size = New System.Drawing.Size(19, 13)
        Me.SNO15.TabIndex = 236
        Me.SNO15.Text = "15"
        Me.SNO15.Visible = False
        '
        'NOP5
        '
        Me.NOP5.Location = New System.Drawing.Point(100, 108)
        Me.NOP5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP5.MaxLength = 15
        Me.NOP5.Name = "NOP5"
        Me.NOP5.Size = New System.Drawing.Size(107, 20)
        Me.NOP5.TabIndex = 26
        Me.NOP5.ThemeName = "ValrelixETDS"
        Me.NOP5.Visible = False
        '
        'NOP2
        '
        Me.NOP2.Location = New System.Drawing.Point(100, 28)
        Me.NOP2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP2.MaxLength = 15
        Me.NOP2.Name = "NOP2"
        Me.NOP2.Size = New System.Drawing.Size(107, 20)
        Me.NOP2.TabIndex = 8
        Me.NOP2.ThemeName = "ValrelixETDS"
        Me.NOP2.Visible = False
        '
        'SNO18
        '
        Me.SNO18.AutoSize = True
        Me.SNO18.Location = New System.Drawing.Point(60, 464)
        Me.SNO18.Name = "SNO18"
        Me.SNO18.Size = New System.Drawing.Size(19, 13)
        Me.SNO18.TabIndex = 257
        Me.SNO18.Text = "18"
        Me.SNO18.Visible = False
        '
        'NOP19
        '
        Me.NOP19.Location = New System.Drawing.Point(100, 487)
        Me.NOP19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP19.MaxLength = 15
        Me.NOP19.Name = "NOP19"
        Me.NOP19.Size = New System.Drawing.Size(107, 20)
        Me.NOP19.TabIndex = 110
        Me.NOP19.ThemeName = "ValrelixETDS"
        Me.NOP19.Visible = False
        '
        'MI15
        '
        Me.MI15.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI15.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI15.ForeColor = System.Drawing.Color.Black
        Me.MI15.Location = New System.Drawing.Point(500, 378)
        Me.MI15.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI15.Name = "MI15"
        Me.MI15.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI15.Size = New System.Drawing.Size(93, 21)
        Me.MI15.TabIndex = 90
        Me.MI15.Text = "Monthly Input"
        Me.MI15.ThemeName = "ValrelixETDS"
        Me.MI15.Visible = False
        '
        'NOP4
        '
        Me.NOP4.Location = New System.Drawing.Point(100, 80)
        Me.NOP4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP4.MaxLength = 15
        Me.NOP4.Name = "NOP4"
        Me.NOP4.Size = New System.Drawing.Size(107, 20)
        Me.NOP4.TabIndex = 20
        Me.NOP4.ThemeName = "ValrelixETDS"
        Me.NOP4.Visible = False
        '
        'MI18
        '
        Me.MI18.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI18.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI18.ForeColor = System.Drawing.Color.Black
        Me.MI18.Location = New System.Drawing.Point(501, 459)
        Me.MI18.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI18.Name = "MI18"
        Me.MI18.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI18.Size = New System.Drawing.Size(93, 21)
        Me.MI18.TabIndex = 108
        Me.MI18.Text = "Monthly Input"
        Me.MI18.ThemeName = "ValrelixETDS"
        Me.MI18.Visible = False
        '
        'NOP1
        '
        Me.NOP1.Location = New System.Drawing.Point(100, 3)
        Me.NOP1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NOP1.MaxLength = 15
        Me.NOP1.Name = "NOP1"
        Me.NOP1.Size = New System.Drawing.Size(107, 20)
        Me.NOP1.TabIndex = 2
        Me.NOP1.ThemeName = "ValrelixETDS"
        '
        'AddNewRowLabel
        '
        Me.AddNewRowLabel.AutoSize = True
        Me.AddNewRowLabel.Location = New System.Drawing.Point(9, 64)
        Me.AddNewRowLabel.Name = "AddNewRowLabel"
        Me.AddNewRowLabel.Size = New System.Drawing.Size(65, 13)
        Me.AddNewRowLabel.TabIndex = 153
        Me.AddNewRowLabel.TabStop = True
        Me.AddNewRowLabel.Text = "+ Add New"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.Location = New System.Drawing.Point(403, 438)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 152
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Enabled = False
        Me.resetButton.Location = New System.Drawing.Point(316, 438)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 151
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(232, 438)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 150
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'CheckBoxMain
        '
        Me.CheckBoxMain.AutoSize = True
        Me.CheckBoxMain.Location = New System.Drawing.Point(12, 7)
        Me.CheckBoxMain.Name = "CheckBoxMain"
        Me.CheckBoxMain.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxMain.TabIndex = 0
        Me.CheckBoxMain.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(151, 438)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 149
        Me.btnSave.Text = "Save"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(51, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 15)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "S.No"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(101, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 15)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Name of Perquisite"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(385, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 15)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Taxable Perquisite"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(279, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 15)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Type"
        '
        'txtTaxablePerquisiteTotal
        '
        Me.txtTaxablePerquisiteTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxablePerquisiteTotal.Enabled = False
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(386, 64)
        Me.txtTaxablePerquisiteTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxablePerquisiteTotal.MaxLength = 15
        Me.txtTaxablePerquisiteTotal.Name = "txtTaxablePerquisiteTotal"
        Me.txtTaxablePerquisiteTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxablePerquisiteTotal.TabIndex = 148
        Me.txtTaxablePerquisiteTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxablePerquisiteTotal.ThemeName = "ValrelixETDS"
        '
        'totalLabel
        '
        Me.totalLabel.AutoSize = True
        Me.totalLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totalLabel.Location = New System.Drawing.Point(101, 64)
        Me.totalLabel.Name = "totalLabel"
        Me.totalLabel.Size = New System.Drawing.Size(45, 15)
        Me.totalLabel.TabIndex = 79
        Me.totalLabel.Text = "Total :-"
        '
        'frmInterestFreeConcessionPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(633, 487)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "frmInterestFreeConcessionPerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Interest free/concessional loan"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.MI24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
