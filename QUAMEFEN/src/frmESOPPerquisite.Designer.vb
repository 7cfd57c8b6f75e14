Partial Class frmESOPPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Telerik Form Designer
    'It can be modified using the Telerik Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtAmountSpentTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtAmountSpent13 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent16 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO12 = New System.Windows.Forms.Label()
        Me.txtAmountSpent24 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO24 = New System.Windows.Forms.Label()
        Me.txtAmountSpent14 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.txtAmountSpent17 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary13 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent9 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.txtAmountSpent23 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent22 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP13 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP24 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent21 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent6 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP16 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent15 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec24 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent18 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent20 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary16 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent5 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO11 = New System.Windows.Forms.Label()
        Me.txtAmountSpent2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary24 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent19 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO10 = New System.Windows.Forms.Label()
        Me.txtAmountSpent4 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP14 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent1 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.NOP24 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.NOP17 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary14 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary17 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary11 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO23 = New System.Windows.Forms.Label()
        Me.NOP11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec13 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO22 = New System.Windows.Forms.Label()
        Me.txtSalary10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec16 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP10 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.txtAmoRec14 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO9 = New System.Windows.Forms.Label()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.txtAmoRec17 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP23 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP13 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP22 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP16 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec23 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP14 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO8 = New System.Windows.Forms.Label()
        Me.txtAmoRec22 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO7 = New System.Windows.Forms.Label()
        Me.txtTP17 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.txtSalary23 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.txtTP8 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP23 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP7 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.txtAmoRec8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary22 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec7 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.txtSalary8 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP22 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP8 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.txtSalary7 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP7 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO13 = New System.Windows.Forms.Label()
        Me.SNO21 = New System.Windows.Forms.Label()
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
        Me.txtAmoRec21 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary21 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary6 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP21 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary3 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP6 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP3 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP15 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO20 = New System.Windows.Forms.Label()
        Me.NOP18 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO5 = New System.Windows.Forms.Label()
        Me.SNO19 = New System.Windows.Forms.Label()
        Me.SNO2 = New System.Windows.Forms.Label()
        Me.txtSalary15 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO4 = New System.Windows.Forms.Label()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.SNO1 = New System.Windows.Forms.Label()
        Me.txtSalary18 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.txtAmoRec15 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.txtTP20 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.txtAmoRec18 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP19 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP15 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec20 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP18 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec19 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec2 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.txtAmoRec4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary20 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec1 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.txtSalary5 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP20 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary2 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO15 = New System.Windows.Forms.Label()
        Me.NOP5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary19 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP2 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO18 = New System.Windows.Forms.Label()
        Me.txtSalary4 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP19 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary1 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP4 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP1 = New Telerik.WinControls.UI.RadTextBox()
        Me.AddNewRowLabel = New System.Windows.Forms.LinkLabel()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.CheckBoxMain = New System.Windows.Forms.CheckBox()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTaxablePerquisiteTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.totalLabel = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.txtAmountSpentTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.txtAmountSpent13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP4, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel1.Controls.Add(Me.txtAmountSpentTotal)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.AddNewRowLabel)
        Me.Panel1.Controls.Add(Me.cancelButton)
        Me.Panel1.Controls.Add(Me.resetButton)
        Me.Panel1.Controls.Add(Me.save_grid_changes_and_exit)
        Me.Panel1.Controls.Add(Me.CheckBoxMain)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtTaxablePerquisiteTotal)
        Me.Panel1.Controls.Add(Me.totalLabel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(793, 480)
        Me.Panel1.TabIndex = 0
        '
        'txtAmountSpentTotal
        '
        Me.txtAmountSpentTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmountSpentTotal.Enabled = False
        Me.txtAmountSpentTotal.Location = New System.Drawing.Point(246, 80)
        Me.txtAmountSpentTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpentTotal.MaxLength = 15
        Me.txtAmountSpentTotal.Name = "txtAmountSpentTotal"
        Me.txtAmountSpentTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpentTotal.TabIndex = 144
        Me.txtAmountSpentTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpentTotal.ThemeName = "ValrelixETDS"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(243, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 32)
        Me.Label3.TabIndex = 154
        Me.Label3.Text = "Number of shares issued by employer"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.txtAmountSpent13)
        Me.Panel2.Controls.Add(Me.txtAmountSpent12)
        Me.Panel2.Controls.Add(Me.txtAmountSpent16)
        Me.Panel2.Controls.Add(Me.SNO12)
        Me.Panel2.Controls.Add(Me.txtAmountSpent24)
        Me.Panel2.Controls.Add(Me.SNO24)
        Me.Panel2.Controls.Add(Me.txtAmountSpent14)
        Me.Panel2.Controls.Add(Me.CheckBox10)
        Me.Panel2.Controls.Add(Me.txtAmountSpent17)
        Me.Panel2.Controls.Add(Me.txtSalary13)
        Me.Panel2.Controls.Add(Me.txtAmountSpent11)
        Me.Panel2.Controls.Add(Me.txtAmountSpent10)
        Me.Panel2.Controls.Add(Me.txtTP12)
        Me.Panel2.Controls.Add(Me.txtAmountSpent9)
        Me.Panel2.Controls.Add(Me.CheckBox24)
        Me.Panel2.Controls.Add(Me.txtAmountSpent23)
        Me.Panel2.Controls.Add(Me.txtAmoRec12)
        Me.Panel2.Controls.Add(Me.txtAmountSpent22)
        Me.Panel2.Controls.Add(Me.NOP13)
        Me.Panel2.Controls.Add(Me.txtAmountSpent8)
        Me.Panel2.Controls.Add(Me.txtSalary12)
        Me.Panel2.Controls.Add(Me.txtAmountSpent7)
        Me.Panel2.Controls.Add(Me.txtTP24)
        Me.Panel2.Controls.Add(Me.txtAmountSpent21)
        Me.Panel2.Controls.Add(Me.NOP12)
        Me.Panel2.Controls.Add(Me.txtAmountSpent6)
        Me.Panel2.Controls.Add(Me.NOP16)
        Me.Panel2.Controls.Add(Me.txtAmountSpent3)
        Me.Panel2.Controls.Add(Me.txtAmountSpent15)
        Me.Panel2.Controls.Add(Me.txtAmoRec24)
        Me.Panel2.Controls.Add(Me.txtAmountSpent18)
        Me.Panel2.Controls.Add(Me.txtAmountSpent20)
        Me.Panel2.Controls.Add(Me.txtSalary16)
        Me.Panel2.Controls.Add(Me.txtAmountSpent5)
        Me.Panel2.Controls.Add(Me.SNO11)
        Me.Panel2.Controls.Add(Me.txtAmountSpent2)
        Me.Panel2.Controls.Add(Me.txtSalary24)
        Me.Panel2.Controls.Add(Me.txtAmountSpent19)
        Me.Panel2.Controls.Add(Me.SNO10)
        Me.Panel2.Controls.Add(Me.txtAmountSpent4)
        Me.Panel2.Controls.Add(Me.NOP14)
        Me.Panel2.Controls.Add(Me.txtAmountSpent1)
        Me.Panel2.Controls.Add(Me.CheckBox11)
        Me.Panel2.Controls.Add(Me.NOP24)
        Me.Panel2.Controls.Add(Me.CheckBox12)
        Me.Panel2.Controls.Add(Me.NOP17)
        Me.Panel2.Controls.Add(Me.txtTP11)
        Me.Panel2.Controls.Add(Me.txtTP10)
        Me.Panel2.Controls.Add(Me.txtSalary14)
        Me.Panel2.Controls.Add(Me.txtAmoRec11)
        Me.Panel2.Controls.Add(Me.txtAmoRec10)
        Me.Panel2.Controls.Add(Me.txtSalary17)
        Me.Panel2.Controls.Add(Me.txtSalary11)
        Me.Panel2.Controls.Add(Me.SNO23)
        Me.Panel2.Controls.Add(Me.NOP11)
        Me.Panel2.Controls.Add(Me.txtAmoRec13)
        Me.Panel2.Controls.Add(Me.SNO22)
        Me.Panel2.Controls.Add(Me.txtSalary10)
        Me.Panel2.Controls.Add(Me.txtAmoRec16)
        Me.Panel2.Controls.Add(Me.NOP10)
        Me.Panel2.Controls.Add(Me.CheckBox23)
        Me.Panel2.Controls.Add(Me.txtAmoRec14)
        Me.Panel2.Controls.Add(Me.SNO9)
        Me.Panel2.Controls.Add(Me.CheckBox22)
        Me.Panel2.Controls.Add(Me.CheckBox7)
        Me.Panel2.Controls.Add(Me.txtAmoRec17)
        Me.Panel2.Controls.Add(Me.txtTP9)
        Me.Panel2.Controls.Add(Me.txtTP23)
        Me.Panel2.Controls.Add(Me.txtAmoRec9)
        Me.Panel2.Controls.Add(Me.txtTP13)
        Me.Panel2.Controls.Add(Me.txtSalary9)
        Me.Panel2.Controls.Add(Me.txtTP22)
        Me.Panel2.Controls.Add(Me.NOP9)
        Me.Panel2.Controls.Add(Me.txtTP16)
        Me.Panel2.Controls.Add(Me.txtAmoRec23)
        Me.Panel2.Controls.Add(Me.txtTP14)
        Me.Panel2.Controls.Add(Me.SNO8)
        Me.Panel2.Controls.Add(Me.txtAmoRec22)
        Me.Panel2.Controls.Add(Me.SNO7)
        Me.Panel2.Controls.Add(Me.txtTP17)
        Me.Panel2.Controls.Add(Me.CheckBox8)
        Me.Panel2.Controls.Add(Me.txtSalary23)
        Me.Panel2.Controls.Add(Me.CheckBox9)
        Me.Panel2.Controls.Add(Me.CheckBox13)
        Me.Panel2.Controls.Add(Me.txtTP8)
        Me.Panel2.Controls.Add(Me.NOP23)
        Me.Panel2.Controls.Add(Me.txtTP7)
        Me.Panel2.Controls.Add(Me.CheckBox16)
        Me.Panel2.Controls.Add(Me.txtAmoRec8)
        Me.Panel2.Controls.Add(Me.txtSalary22)
        Me.Panel2.Controls.Add(Me.txtAmoRec7)
        Me.Panel2.Controls.Add(Me.CheckBox14)
        Me.Panel2.Controls.Add(Me.txtSalary8)
        Me.Panel2.Controls.Add(Me.NOP22)
        Me.Panel2.Controls.Add(Me.NOP8)
        Me.Panel2.Controls.Add(Me.CheckBox17)
        Me.Panel2.Controls.Add(Me.txtSalary7)
        Me.Panel2.Controls.Add(Me.NOP7)
        Me.Panel2.Controls.Add(Me.SNO13)
        Me.Panel2.Controls.Add(Me.SNO21)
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
        Me.Panel2.Controls.Add(Me.txtAmoRec21)
        Me.Panel2.Controls.Add(Me.txtTP3)
        Me.Panel2.Controls.Add(Me.txtAmoRec6)
        Me.Panel2.Controls.Add(Me.txtSalary21)
        Me.Panel2.Controls.Add(Me.txtAmoRec3)
        Me.Panel2.Controls.Add(Me.txtSalary6)
        Me.Panel2.Controls.Add(Me.NOP21)
        Me.Panel2.Controls.Add(Me.txtSalary3)
        Me.Panel2.Controls.Add(Me.NOP6)
        Me.Panel2.Controls.Add(Me.NOP3)
        Me.Panel2.Controls.Add(Me.NOP15)
        Me.Panel2.Controls.Add(Me.SNO20)
        Me.Panel2.Controls.Add(Me.NOP18)
        Me.Panel2.Controls.Add(Me.SNO5)
        Me.Panel2.Controls.Add(Me.SNO19)
        Me.Panel2.Controls.Add(Me.SNO2)
        Me.Panel2.Controls.Add(Me.txtSalary15)
        Me.Panel2.Controls.Add(Me.SNO4)
        Me.Panel2.Controls.Add(Me.CheckBox20)
        Me.Panel2.Controls.Add(Me.SNO1)
        Me.Panel2.Controls.Add(Me.txtSalary18)
        Me.Panel2.Controls.Add(Me.CheckBox5)
        Me.Panel2.Controls.Add(Me.CheckBox19)
        Me.Panel2.Controls.Add(Me.CheckBox2)
        Me.Panel2.Controls.Add(Me.txtAmoRec15)
        Me.Panel2.Controls.Add(Me.CheckBox6)
        Me.Panel2.Controls.Add(Me.txtTP20)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.txtAmoRec18)
        Me.Panel2.Controls.Add(Me.txtTP5)
        Me.Panel2.Controls.Add(Me.txtTP19)
        Me.Panel2.Controls.Add(Me.txtTP2)
        Me.Panel2.Controls.Add(Me.txtTP15)
        Me.Panel2.Controls.Add(Me.txtTP4)
        Me.Panel2.Controls.Add(Me.txtAmoRec20)
        Me.Panel2.Controls.Add(Me.txtTP1)
        Me.Panel2.Controls.Add(Me.txtTP18)
        Me.Panel2.Controls.Add(Me.txtAmoRec5)
        Me.Panel2.Controls.Add(Me.txtAmoRec19)
        Me.Panel2.Controls.Add(Me.txtAmoRec2)
        Me.Panel2.Controls.Add(Me.CheckBox15)
        Me.Panel2.Controls.Add(Me.txtAmoRec4)
        Me.Panel2.Controls.Add(Me.txtSalary20)
        Me.Panel2.Controls.Add(Me.txtAmoRec1)
        Me.Panel2.Controls.Add(Me.CheckBox18)
        Me.Panel2.Controls.Add(Me.txtSalary5)
        Me.Panel2.Controls.Add(Me.NOP20)
        Me.Panel2.Controls.Add(Me.txtSalary2)
        Me.Panel2.Controls.Add(Me.SNO15)
        Me.Panel2.Controls.Add(Me.NOP5)
        Me.Panel2.Controls.Add(Me.txtSalary19)
        Me.Panel2.Controls.Add(Me.NOP2)
        Me.Panel2.Controls.Add(Me.SNO18)
        Me.Panel2.Controls.Add(Me.txtSalary4)
        Me.Panel2.Controls.Add(Me.NOP19)
        Me.Panel2.Controls.Add(Me.txtSalary1)
        Me.Panel2.Controls.Add(Me.NOP4)
        Me.Panel2.Controls.Add(Me.NOP1)
        Me.Panel2.Location = New System.Drawing.Point(3, 47)
        Me.Panel2.MaximumSize = New System.Drawing.Size(778, 330)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(778, 27)
        Me.Panel2.TabIndex = 51
        '
        'txtAmountSpent13
        '
        Me.txtAmountSpent13.Location = New System.Drawing.Point(243, 325)
        Me.txtAmountSpent13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent13.MaxLength = 15
        Me.txtAmountSpent13.Name = "txtAmountSpent13"
        Me.txtAmountSpent13.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent13.TabIndex = 75
        Me.txtAmountSpent13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent13.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent13.Visible = False
        '
        'txtAmountSpent12
        '
        Me.txtAmountSpent12.Location = New System.Drawing.Point(243, 298)
        Me.txtAmountSpent12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent12.MaxLength = 15
        Me.txtAmountSpent12.Name = "txtAmountSpent12"
        Me.txtAmountSpent12.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent12.TabIndex = 69
        Me.txtAmountSpent12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent12.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent12.Visible = False
        '
        'txtAmountSpent16
        '
        Me.txtAmountSpent16.Location = New System.Drawing.Point(243, 406)
        Me.txtAmountSpent16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent16.MaxLength = 15
        Me.txtAmountSpent16.Name = "txtAmountSpent16"
        Me.txtAmountSpent16.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent16.TabIndex = 93
        Me.txtAmountSpent16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent16.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent16.Visible = False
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
        'txtAmountSpent24
        '
        Me.txtAmountSpent24.Location = New System.Drawing.Point(243, 621)
        Me.txtAmountSpent24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent24.MaxLength = 15
        Me.txtAmountSpent24.Name = "txtAmountSpent24"
        Me.txtAmountSpent24.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent24.TabIndex = 141
        Me.txtAmountSpent24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent24.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent24.Visible = False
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
        'txtAmountSpent14
        '
        Me.txtAmountSpent14.Location = New System.Drawing.Point(243, 352)
        Me.txtAmountSpent14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent14.MaxLength = 15
        Me.txtAmountSpent14.Name = "txtAmountSpent14"
        Me.txtAmountSpent14.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent14.TabIndex = 81
        Me.txtAmountSpent14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent14.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent14.Visible = False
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
        'txtAmountSpent17
        '
        Me.txtAmountSpent17.Location = New System.Drawing.Point(243, 433)
        Me.txtAmountSpent17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent17.MaxLength = 15
        Me.txtAmountSpent17.Name = "txtAmountSpent17"
        Me.txtAmountSpent17.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent17.TabIndex = 99
        Me.txtAmountSpent17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent17.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent17.Visible = False
        '
        'txtSalary13
        '
        Me.txtSalary13.Location = New System.Drawing.Point(381, 325)
        Me.txtSalary13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary13.MaxLength = 15
        Me.txtSalary13.Name = "txtSalary13"
        Me.txtSalary13.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary13.TabIndex = 75
        Me.txtSalary13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary13.ThemeName = "ValrelixETDS"
        Me.txtSalary13.Visible = False
        '
        'txtAmountSpent11
        '
        Me.txtAmountSpent11.Location = New System.Drawing.Point(243, 271)
        Me.txtAmountSpent11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent11.MaxLength = 15
        Me.txtAmountSpent11.Name = "txtAmountSpent11"
        Me.txtAmountSpent11.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent11.TabIndex = 63
        Me.txtAmountSpent11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent11.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent11.Visible = False
        '
        'txtAmountSpent10
        '
        Me.txtAmountSpent10.Location = New System.Drawing.Point(243, 244)
        Me.txtAmountSpent10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent10.MaxLength = 15
        Me.txtAmountSpent10.Name = "txtAmountSpent10"
        Me.txtAmountSpent10.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent10.TabIndex = 57
        Me.txtAmountSpent10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent10.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent10.Visible = False
        '
        'txtTP12
        '
        Me.txtTP12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP12.Enabled = False
        Me.txtTP12.Location = New System.Drawing.Point(645, 298)
        Me.txtTP12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP12.MaxLength = 15
        Me.txtTP12.Name = "txtTP12"
        Me.txtTP12.Size = New System.Drawing.Size(107, 20)
        Me.txtTP12.TabIndex = 71
        Me.txtTP12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP12.ThemeName = "ValrelixETDS"
        Me.txtTP12.Visible = False
        '
        'txtAmountSpent9
        '
        Me.txtAmountSpent9.Location = New System.Drawing.Point(243, 217)
        Me.txtAmountSpent9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent9.MaxLength = 15
        Me.txtAmountSpent9.Name = "txtAmountSpent9"
        Me.txtAmountSpent9.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent9.TabIndex = 51
        Me.txtAmountSpent9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent9.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent9.Visible = False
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
        'txtAmountSpent23
        '
        Me.txtAmountSpent23.Location = New System.Drawing.Point(243, 594)
        Me.txtAmountSpent23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent23.MaxLength = 15
        Me.txtAmountSpent23.Name = "txtAmountSpent23"
        Me.txtAmountSpent23.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent23.TabIndex = 135
        Me.txtAmountSpent23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent23.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent23.Visible = False
        '
        'txtAmoRec12
        '
        Me.txtAmoRec12.Location = New System.Drawing.Point(514, 298)
        Me.txtAmoRec12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec12.MaxLength = 15
        Me.txtAmoRec12.Name = "txtAmoRec12"
        Me.txtAmoRec12.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec12.TabIndex = 70
        Me.txtAmoRec12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec12.ThemeName = "ValrelixETDS"
        Me.txtAmoRec12.Visible = False
        '
        'txtAmountSpent22
        '
        Me.txtAmountSpent22.Location = New System.Drawing.Point(243, 568)
        Me.txtAmountSpent22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent22.MaxLength = 15
        Me.txtAmountSpent22.Name = "txtAmountSpent22"
        Me.txtAmountSpent22.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent22.TabIndex = 129
        Me.txtAmountSpent22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent22.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent22.Visible = False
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
        'txtAmountSpent8
        '
        Me.txtAmountSpent8.Location = New System.Drawing.Point(243, 190)
        Me.txtAmountSpent8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent8.MaxLength = 15
        Me.txtAmountSpent8.Name = "txtAmountSpent8"
        Me.txtAmountSpent8.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent8.TabIndex = 45
        Me.txtAmountSpent8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent8.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent8.Visible = False
        '
        'txtSalary12
        '
        Me.txtSalary12.Location = New System.Drawing.Point(381, 298)
        Me.txtSalary12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary12.MaxLength = 15
        Me.txtSalary12.Name = "txtSalary12"
        Me.txtSalary12.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary12.TabIndex = 69
        Me.txtSalary12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary12.ThemeName = "ValrelixETDS"
        Me.txtSalary12.Visible = False
        '
        'txtAmountSpent7
        '
        Me.txtAmountSpent7.Location = New System.Drawing.Point(243, 163)
        Me.txtAmountSpent7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent7.MaxLength = 15
        Me.txtAmountSpent7.Name = "txtAmountSpent7"
        Me.txtAmountSpent7.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent7.TabIndex = 39
        Me.txtAmountSpent7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent7.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent7.Visible = False
        '
        'txtTP24
        '
        Me.txtTP24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP24.Enabled = False
        Me.txtTP24.Location = New System.Drawing.Point(645, 621)
        Me.txtTP24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP24.MaxLength = 15
        Me.txtTP24.Name = "txtTP24"
        Me.txtTP24.Size = New System.Drawing.Size(107, 20)
        Me.txtTP24.TabIndex = 143
        Me.txtTP24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP24.ThemeName = "ValrelixETDS"
        Me.txtTP24.Visible = False
        '
        'txtAmountSpent21
        '
        Me.txtAmountSpent21.Location = New System.Drawing.Point(243, 541)
        Me.txtAmountSpent21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent21.MaxLength = 15
        Me.txtAmountSpent21.Name = "txtAmountSpent21"
        Me.txtAmountSpent21.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent21.TabIndex = 123
        Me.txtAmountSpent21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent21.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent21.Visible = False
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
        'txtAmountSpent6
        '
        Me.txtAmountSpent6.Location = New System.Drawing.Point(243, 136)
        Me.txtAmountSpent6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent6.MaxLength = 15
        Me.txtAmountSpent6.Name = "txtAmountSpent6"
        Me.txtAmountSpent6.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent6.TabIndex = 33
        Me.txtAmountSpent6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent6.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent6.Visible = False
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
        'txtAmountSpent3
        '
        Me.txtAmountSpent3.Location = New System.Drawing.Point(243, 54)
        Me.txtAmountSpent3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent3.MaxLength = 15
        Me.txtAmountSpent3.Name = "txtAmountSpent3"
        Me.txtAmountSpent3.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent3.TabIndex = 144
        Me.txtAmountSpent3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent3.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent3.Visible = False
        '
        'txtAmountSpent15
        '
        Me.txtAmountSpent15.Location = New System.Drawing.Point(243, 379)
        Me.txtAmountSpent15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent15.MaxLength = 15
        Me.txtAmountSpent15.Name = "txtAmountSpent15"
        Me.txtAmountSpent15.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent15.TabIndex = 87
        Me.txtAmountSpent15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent15.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent15.Visible = False
        '
        'txtAmoRec24
        '
        Me.txtAmoRec24.Location = New System.Drawing.Point(514, 621)
        Me.txtAmoRec24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec24.MaxLength = 15
        Me.txtAmoRec24.Name = "txtAmoRec24"
        Me.txtAmoRec24.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec24.TabIndex = 142
        Me.txtAmoRec24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec24.ThemeName = "ValrelixETDS"
        Me.txtAmoRec24.Visible = False
        '
        'txtAmountSpent18
        '
        Me.txtAmountSpent18.Location = New System.Drawing.Point(243, 460)
        Me.txtAmountSpent18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent18.MaxLength = 15
        Me.txtAmountSpent18.Name = "txtAmountSpent18"
        Me.txtAmountSpent18.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent18.TabIndex = 105
        Me.txtAmountSpent18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent18.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent18.Visible = False
        '
        'txtAmountSpent20
        '
        Me.txtAmountSpent20.Location = New System.Drawing.Point(243, 514)
        Me.txtAmountSpent20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent20.MaxLength = 15
        Me.txtAmountSpent20.Name = "txtAmountSpent20"
        Me.txtAmountSpent20.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent20.TabIndex = 117
        Me.txtAmountSpent20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent20.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent20.Visible = False
        '
        'txtSalary16
        '
        Me.txtSalary16.Location = New System.Drawing.Point(381, 406)
        Me.txtSalary16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary16.MaxLength = 15
        Me.txtSalary16.Name = "txtSalary16"
        Me.txtSalary16.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary16.TabIndex = 93
        Me.txtSalary16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary16.ThemeName = "ValrelixETDS"
        Me.txtSalary16.Visible = False
        '
        'txtAmountSpent5
        '
        Me.txtAmountSpent5.Location = New System.Drawing.Point(243, 108)
        Me.txtAmountSpent5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent5.MaxLength = 15
        Me.txtAmountSpent5.Name = "txtAmountSpent5"
        Me.txtAmountSpent5.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent5.TabIndex = 27
        Me.txtAmountSpent5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent5.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent5.Visible = False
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
        'txtAmountSpent2
        '
        Me.txtAmountSpent2.Location = New System.Drawing.Point(243, 28)
        Me.txtAmountSpent2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent2.MaxLength = 15
        Me.txtAmountSpent2.Name = "txtAmountSpent2"
        Me.txtAmountSpent2.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent2.TabIndex = 9
        Me.txtAmountSpent2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent2.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent2.Visible = False
        '
        'txtSalary24
        '
        Me.txtSalary24.Location = New System.Drawing.Point(381, 621)
        Me.txtSalary24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary24.MaxLength = 15
        Me.txtSalary24.Name = "txtSalary24"
        Me.txtSalary24.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary24.TabIndex = 141
        Me.txtSalary24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary24.ThemeName = "ValrelixETDS"
        Me.txtSalary24.Visible = False
        '
        'txtAmountSpent19
        '
        Me.txtAmountSpent19.Location = New System.Drawing.Point(243, 487)
        Me.txtAmountSpent19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent19.MaxLength = 15
        Me.txtAmountSpent19.Name = "txtAmountSpent19"
        Me.txtAmountSpent19.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent19.TabIndex = 111
        Me.txtAmountSpent19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent19.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent19.Visible = False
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
        'txtAmountSpent4
        '
        Me.txtAmountSpent4.Location = New System.Drawing.Point(243, 80)
        Me.txtAmountSpent4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent4.MaxLength = 15
        Me.txtAmountSpent4.Name = "txtAmountSpent4"
        Me.txtAmountSpent4.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent4.TabIndex = 21
        Me.txtAmountSpent4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent4.ThemeName = "ValrelixETDS"
        Me.txtAmountSpent4.Visible = False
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
        'txtAmountSpent1
        '
        Me.txtAmountSpent1.Location = New System.Drawing.Point(243, 3)
        Me.txtAmountSpent1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent1.MaxLength = 15
        Me.txtAmountSpent1.Name = "txtAmountSpent1"
        Me.txtAmountSpent1.Size = New System.Drawing.Size(107, 20)
        Me.txtAmountSpent1.TabIndex = 3
        Me.txtAmountSpent1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent1.ThemeName = "ValrelixETDS"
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
        Me.txtTP11.Location = New System.Drawing.Point(645, 271)
        Me.txtTP11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP11.MaxLength = 15
        Me.txtTP11.Name = "txtTP11"
        Me.txtTP11.Size = New System.Drawing.Size(107, 20)
        Me.txtTP11.TabIndex = 65
        Me.txtTP11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP11.ThemeName = "ValrelixETDS"
        Me.txtTP11.Visible = False
        '
        'txtTP10
        '
        Me.txtTP10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP10.Enabled = False
        Me.txtTP10.Location = New System.Drawing.Point(645, 244)
        Me.txtTP10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP10.MaxLength = 15
        Me.txtTP10.Name = "txtTP10"
        Me.txtTP10.Size = New System.Drawing.Size(107, 20)
        Me.txtTP10.TabIndex = 59
        Me.txtTP10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP10.ThemeName = "ValrelixETDS"
        Me.txtTP10.Visible = False
        '
        'txtSalary14
        '
        Me.txtSalary14.Location = New System.Drawing.Point(381, 352)
        Me.txtSalary14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary14.MaxLength = 15
        Me.txtSalary14.Name = "txtSalary14"
        Me.txtSalary14.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary14.TabIndex = 81
        Me.txtSalary14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary14.ThemeName = "ValrelixETDS"
        Me.txtSalary14.Visible = False
        '
        'txtAmoRec11
        '
        Me.txtAmoRec11.Location = New System.Drawing.Point(514, 271)
        Me.txtAmoRec11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec11.MaxLength = 15
        Me.txtAmoRec11.Name = "txtAmoRec11"
        Me.txtAmoRec11.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec11.TabIndex = 64
        Me.txtAmoRec11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec11.ThemeName = "ValrelixETDS"
        Me.txtAmoRec11.Visible = False
        '
        'txtAmoRec10
        '
        Me.txtAmoRec10.Location = New System.Drawing.Point(514, 244)
        Me.txtAmoRec10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec10.MaxLength = 15
        Me.txtAmoRec10.Name = "txtAmoRec10"
        Me.txtAmoRec10.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec10.TabIndex = 58
        Me.txtAmoRec10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec10.ThemeName = "ValrelixETDS"
        Me.txtAmoRec10.Visible = False
        '
        'txtSalary17
        '
        Me.txtSalary17.Location = New System.Drawing.Point(381, 433)
        Me.txtSalary17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary17.MaxLength = 15
        Me.txtSalary17.Name = "txtSalary17"
        Me.txtSalary17.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary17.TabIndex = 99
        Me.txtSalary17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary17.ThemeName = "ValrelixETDS"
        Me.txtSalary17.Visible = False
        '
        'txtSalary11
        '
        Me.txtSalary11.Location = New System.Drawing.Point(381, 271)
        Me.txtSalary11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary11.MaxLength = 15
        Me.txtSalary11.Name = "txtSalary11"
        Me.txtSalary11.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary11.TabIndex = 63
        Me.txtSalary11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary11.ThemeName = "ValrelixETDS"
        Me.txtSalary11.Visible = False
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
        'txtAmoRec13
        '
        Me.txtAmoRec13.Location = New System.Drawing.Point(514, 325)
        Me.txtAmoRec13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec13.MaxLength = 15
        Me.txtAmoRec13.Name = "txtAmoRec13"
        Me.txtAmoRec13.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec13.TabIndex = 76
        Me.txtAmoRec13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec13.ThemeName = "ValrelixETDS"
        Me.txtAmoRec13.Visible = False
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
        'txtSalary10
        '
        Me.txtSalary10.Location = New System.Drawing.Point(381, 244)
        Me.txtSalary10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary10.MaxLength = 15
        Me.txtSalary10.Name = "txtSalary10"
        Me.txtSalary10.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary10.TabIndex = 57
        Me.txtSalary10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary10.ThemeName = "ValrelixETDS"
        Me.txtSalary10.Visible = False
        '
        'txtAmoRec16
        '
        Me.txtAmoRec16.Location = New System.Drawing.Point(514, 406)
        Me.txtAmoRec16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec16.MaxLength = 15
        Me.txtAmoRec16.Name = "txtAmoRec16"
        Me.txtAmoRec16.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec16.TabIndex = 94
        Me.txtAmoRec16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec16.ThemeName = "ValrelixETDS"
        Me.txtAmoRec16.Visible = False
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
        'txtAmoRec14
        '
        Me.txtAmoRec14.Location = New System.Drawing.Point(514, 352)
        Me.txtAmoRec14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec14.MaxLength = 15
        Me.txtAmoRec14.Name = "txtAmoRec14"
        Me.txtAmoRec14.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec14.TabIndex = 82
        Me.txtAmoRec14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec14.ThemeName = "ValrelixETDS"
        Me.txtAmoRec14.Visible = False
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
        'txtAmoRec17
        '
        Me.txtAmoRec17.Location = New System.Drawing.Point(514, 433)
        Me.txtAmoRec17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec17.MaxLength = 15
        Me.txtAmoRec17.Name = "txtAmoRec17"
        Me.txtAmoRec17.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec17.TabIndex = 100
        Me.txtAmoRec17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec17.ThemeName = "ValrelixETDS"
        Me.txtAmoRec17.Visible = False
        '
        'txtTP9
        '
        Me.txtTP9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP9.Enabled = False
        Me.txtTP9.Location = New System.Drawing.Point(645, 217)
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
        Me.txtTP23.Location = New System.Drawing.Point(645, 594)
        Me.txtTP23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP23.MaxLength = 15
        Me.txtTP23.Name = "txtTP23"
        Me.txtTP23.Size = New System.Drawing.Size(107, 20)
        Me.txtTP23.TabIndex = 137
        Me.txtTP23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP23.ThemeName = "ValrelixETDS"
        Me.txtTP23.Visible = False
        '
        'txtAmoRec9
        '
        Me.txtAmoRec9.Location = New System.Drawing.Point(514, 217)
        Me.txtAmoRec9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec9.MaxLength = 15
        Me.txtAmoRec9.Name = "txtAmoRec9"
        Me.txtAmoRec9.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec9.TabIndex = 52
        Me.txtAmoRec9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec9.ThemeName = "ValrelixETDS"
        Me.txtAmoRec9.Visible = False
        '
        'txtTP13
        '
        Me.txtTP13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP13.Enabled = False
        Me.txtTP13.Location = New System.Drawing.Point(645, 325)
        Me.txtTP13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP13.MaxLength = 15
        Me.txtTP13.Name = "txtTP13"
        Me.txtTP13.Size = New System.Drawing.Size(107, 20)
        Me.txtTP13.TabIndex = 77
        Me.txtTP13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP13.ThemeName = "ValrelixETDS"
        Me.txtTP13.Visible = False
        '
        'txtSalary9
        '
        Me.txtSalary9.Location = New System.Drawing.Point(381, 217)
        Me.txtSalary9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary9.MaxLength = 15
        Me.txtSalary9.Name = "txtSalary9"
        Me.txtSalary9.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary9.TabIndex = 51
        Me.txtSalary9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary9.ThemeName = "ValrelixETDS"
        Me.txtSalary9.Visible = False
        '
        'txtTP22
        '
        Me.txtTP22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP22.Enabled = False
        Me.txtTP22.Location = New System.Drawing.Point(645, 568)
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
        Me.txtTP16.Location = New System.Drawing.Point(645, 406)
        Me.txtTP16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP16.MaxLength = 15
        Me.txtTP16.Name = "txtTP16"
        Me.txtTP16.Size = New System.Drawing.Size(107, 20)
        Me.txtTP16.TabIndex = 95
        Me.txtTP16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP16.ThemeName = "ValrelixETDS"
        Me.txtTP16.Visible = False
        '
        'txtAmoRec23
        '
        Me.txtAmoRec23.Location = New System.Drawing.Point(514, 594)
        Me.txtAmoRec23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec23.MaxLength = 15
        Me.txtAmoRec23.Name = "txtAmoRec23"
        Me.txtAmoRec23.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec23.TabIndex = 136
        Me.txtAmoRec23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec23.ThemeName = "ValrelixETDS"
        Me.txtAmoRec23.Visible = False
        '
        'txtTP14
        '
        Me.txtTP14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP14.Enabled = False
        Me.txtTP14.Location = New System.Drawing.Point(645, 352)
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
        'txtAmoRec22
        '
        Me.txtAmoRec22.Location = New System.Drawing.Point(514, 568)
        Me.txtAmoRec22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec22.MaxLength = 15
        Me.txtAmoRec22.Name = "txtAmoRec22"
        Me.txtAmoRec22.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec22.TabIndex = 130
        Me.txtAmoRec22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec22.ThemeName = "ValrelixETDS"
        Me.txtAmoRec22.Visible = False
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
        Me.txtTP17.Location = New System.Drawing.Point(645, 433)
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
        'txtSalary23
        '
        Me.txtSalary23.Location = New System.Drawing.Point(381, 594)
        Me.txtSalary23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary23.MaxLength = 15
        Me.txtSalary23.Name = "txtSalary23"
        Me.txtSalary23.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary23.TabIndex = 135
        Me.txtSalary23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary23.ThemeName = "ValrelixETDS"
        Me.txtSalary23.Visible = False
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
        Me.txtTP8.Location = New System.Drawing.Point(645, 190)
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
        Me.txtTP7.Location = New System.Drawing.Point(645, 163)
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
        'txtAmoRec8
        '
        Me.txtAmoRec8.Location = New System.Drawing.Point(514, 190)
        Me.txtAmoRec8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec8.MaxLength = 15
        Me.txtAmoRec8.Name = "txtAmoRec8"
        Me.txtAmoRec8.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec8.TabIndex = 46
        Me.txtAmoRec8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec8.ThemeName = "ValrelixETDS"
        Me.txtAmoRec8.Visible = False
        '
        'txtSalary22
        '
        Me.txtSalary22.Location = New System.Drawing.Point(381, 568)
        Me.txtSalary22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary22.MaxLength = 15
        Me.txtSalary22.Name = "txtSalary22"
        Me.txtSalary22.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary22.TabIndex = 129
        Me.txtSalary22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary22.ThemeName = "ValrelixETDS"
        Me.txtSalary22.Visible = False
        '
        'txtAmoRec7
        '
        Me.txtAmoRec7.Location = New System.Drawing.Point(514, 163)
        Me.txtAmoRec7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec7.MaxLength = 15
        Me.txtAmoRec7.Name = "txtAmoRec7"
        Me.txtAmoRec7.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec7.TabIndex = 40
        Me.txtAmoRec7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec7.ThemeName = "ValrelixETDS"
        Me.txtAmoRec7.Visible = False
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
        'txtSalary8
        '
        Me.txtSalary8.Location = New System.Drawing.Point(381, 190)
        Me.txtSalary8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary8.MaxLength = 15
        Me.txtSalary8.Name = "txtSalary8"
        Me.txtSalary8.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary8.TabIndex = 45
        Me.txtSalary8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary8.ThemeName = "ValrelixETDS"
        Me.txtSalary8.Visible = False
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
        'txtSalary7
        '
        Me.txtSalary7.Location = New System.Drawing.Point(381, 163)
        Me.txtSalary7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary7.MaxLength = 15
        Me.txtSalary7.Name = "txtSalary7"
        Me.txtSalary7.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary7.TabIndex = 39
        Me.txtSalary7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary7.ThemeName = "ValrelixETDS"
        Me.txtSalary7.Visible = False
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
        Me.txtTP21.Location = New System.Drawing.Point(645, 541)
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
        Me.txtTP6.Location = New System.Drawing.Point(645, 136)
        Me.txtTP6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP6.MaxLength = 15
        Me.txtTP6.Name = "txtTP6"
        Me.txtTP6.Size = New System.Drawing.Size(107, 20)
        Me.txtTP6.TabIndex = 35
        Me.txtTP6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP6.ThemeName = "ValrelixETDS"
        Me.txtTP6.Visible = False
        '
        'txtAmoRec21
        '
        Me.txtAmoRec21.Location = New System.Drawing.Point(514, 541)
        Me.txtAmoRec21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec21.MaxLength = 15
        Me.txtAmoRec21.Name = "txtAmoRec21"
        Me.txtAmoRec21.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec21.TabIndex = 124
        Me.txtAmoRec21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec21.ThemeName = "ValrelixETDS"
        Me.txtAmoRec21.Visible = False
        '
        'txtTP3
        '
        Me.txtTP3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP3.Enabled = False
        Me.txtTP3.Location = New System.Drawing.Point(645, 54)
        Me.txtTP3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP3.MaxLength = 15
        Me.txtTP3.Name = "txtTP3"
        Me.txtTP3.Size = New System.Drawing.Size(107, 20)
        Me.txtTP3.TabIndex = 17
        Me.txtTP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP3.ThemeName = "ValrelixETDS"
        Me.txtTP3.Visible = False
        '
        'txtAmoRec6
        '
        Me.txtAmoRec6.Location = New System.Drawing.Point(514, 136)
        Me.txtAmoRec6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec6.MaxLength = 15
        Me.txtAmoRec6.Name = "txtAmoRec6"
        Me.txtAmoRec6.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec6.TabIndex = 34
        Me.txtAmoRec6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec6.ThemeName = "ValrelixETDS"
        Me.txtAmoRec6.Visible = False
        '
        'txtSalary21
        '
        Me.txtSalary21.Location = New System.Drawing.Point(381, 541)
        Me.txtSalary21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary21.MaxLength = 15
        Me.txtSalary21.Name = "txtSalary21"
        Me.txtSalary21.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary21.TabIndex = 123
        Me.txtSalary21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary21.ThemeName = "ValrelixETDS"
        Me.txtSalary21.Visible = False
        '
        'txtAmoRec3
        '
        Me.txtAmoRec3.Location = New System.Drawing.Point(514, 54)
        Me.txtAmoRec3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec3.MaxLength = 15
        Me.txtAmoRec3.Name = "txtAmoRec3"
        Me.txtAmoRec3.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec3.TabIndex = 16
        Me.txtAmoRec3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec3.ThemeName = "ValrelixETDS"
        Me.txtAmoRec3.Visible = False
        '
        'txtSalary6
        '
        Me.txtSalary6.Location = New System.Drawing.Point(381, 136)
        Me.txtSalary6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary6.MaxLength = 15
        Me.txtSalary6.Name = "txtSalary6"
        Me.txtSalary6.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary6.TabIndex = 33
        Me.txtSalary6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary6.ThemeName = "ValrelixETDS"
        Me.txtSalary6.Visible = False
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
        'txtSalary3
        '
        Me.txtSalary3.Location = New System.Drawing.Point(381, 54)
        Me.txtSalary3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary3.MaxLength = 15
        Me.txtSalary3.Name = "txtSalary3"
        Me.txtSalary3.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary3.TabIndex = 15
        Me.txtSalary3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary3.ThemeName = "ValrelixETDS"
        Me.txtSalary3.Visible = False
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
        'txtSalary15
        '
        Me.txtSalary15.Location = New System.Drawing.Point(381, 379)
        Me.txtSalary15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary15.MaxLength = 15
        Me.txtSalary15.Name = "txtSalary15"
        Me.txtSalary15.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary15.TabIndex = 87
        Me.txtSalary15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary15.ThemeName = "ValrelixETDS"
        Me.txtSalary15.Visible = False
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
        'txtSalary18
        '
        Me.txtSalary18.Location = New System.Drawing.Point(381, 460)
        Me.txtSalary18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary18.MaxLength = 15
        Me.txtSalary18.Name = "txtSalary18"
        Me.txtSalary18.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary18.TabIndex = 105
        Me.txtSalary18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary18.ThemeName = "ValrelixETDS"
        Me.txtSalary18.Visible = False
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
        'txtAmoRec15
        '
        Me.txtAmoRec15.Location = New System.Drawing.Point(514, 379)
        Me.txtAmoRec15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec15.MaxLength = 15
        Me.txtAmoRec15.Name = "txtAmoRec15"
        Me.txtAmoRec15.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec15.TabIndex = 88
        Me.txtAmoRec15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec15.ThemeName = "ValrelixETDS"
        Me.txtAmoRec15.Visible = False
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
        Me.txtTP20.Location = New System.Drawing.Point(645, 514)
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
        Me.CheckBox1.Location = New System.Drawing.Point(9, 5)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'txtAmoRec18
        '
        Me.txtAmoRec18.Location = New System.Drawing.Point(514, 460)
        Me.txtAmoRec18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec18.MaxLength = 15
        Me.txtAmoRec18.Name = "txtAmoRec18"
        Me.txtAmoRec18.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec18.TabIndex = 106
        Me.txtAmoRec18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec18.ThemeName = "ValrelixETDS"
        Me.txtAmoRec18.Visible = False
        '
        'txtTP5
        '
        Me.txtTP5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP5.Enabled = False
        Me.txtTP5.Location = New System.Drawing.Point(645, 108)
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
        Me.txtTP19.Location = New System.Drawing.Point(645, 487)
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
        Me.txtTP2.Location = New System.Drawing.Point(645, 28)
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
        Me.txtTP15.Location = New System.Drawing.Point(645, 379)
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
        Me.txtTP4.Location = New System.Drawing.Point(645, 80)
        Me.txtTP4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP4.MaxLength = 15
        Me.txtTP4.Name = "txtTP4"
        Me.txtTP4.Size = New System.Drawing.Size(107, 20)
        Me.txtTP4.TabIndex = 23
        Me.txtTP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP4.ThemeName = "ValrelixETDS"
        Me.txtTP4.Visible = False
        '
        'txtAmoRec20
        '
        Me.txtAmoRec20.Location = New System.Drawing.Point(514, 514)
        Me.txtAmoRec20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec20.MaxLength = 15
        Me.txtAmoRec20.Name = "txtAmoRec20"
        Me.txtAmoRec20.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec20.TabIndex = 118
        Me.txtAmoRec20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec20.ThemeName = "ValrelixETDS"
        Me.txtAmoRec20.Visible = False
        '
        'txtTP1
        '
        Me.txtTP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP1.Enabled = False
        Me.txtTP1.Location = New System.Drawing.Point(645, 3)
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
        Me.txtTP18.Location = New System.Drawing.Point(645, 460)
        Me.txtTP18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP18.MaxLength = 15
        Me.txtTP18.Name = "txtTP18"
        Me.txtTP18.Size = New System.Drawing.Size(107, 20)
        Me.txtTP18.TabIndex = 107
        Me.txtTP18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP18.ThemeName = "ValrelixETDS"
        Me.txtTP18.Visible = False
        '
        'txtAmoRec5
        '
        Me.txtAmoRec5.Location = New System.Drawing.Point(514, 108)
        Me.txtAmoRec5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec5.MaxLength = 15
        Me.txtAmoRec5.Name = "txtAmoRec5"
        Me.txtAmoRec5.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec5.TabIndex = 28
        Me.txtAmoRec5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec5.ThemeName = "ValrelixETDS"
        Me.txtAmoRec5.Visible = False
        '
        'txtAmoRec19
        '
        Me.txtAmoRec19.Location = New System.Drawing.Point(514, 487)
        Me.txtAmoRec19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec19.MaxLength = 15
        Me.txtAmoRec19.Name = "txtAmoRec19"
        Me.txtAmoRec19.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec19.TabIndex = 112
        Me.txtAmoRec19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec19.ThemeName = "ValrelixETDS"
        Me.txtAmoRec19.Visible = False
        '
        'txtAmoRec2
        '
        Me.txtAmoRec2.Location = New System.Drawing.Point(514, 28)
        Me.txtAmoRec2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec2.MaxLength = 15
        Me.txtAmoRec2.Name = "txtAmoRec2"
        Me.txtAmoRec2.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec2.TabIndex = 10
        Me.txtAmoRec2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec2.ThemeName = "ValrelixETDS"
        Me.txtAmoRec2.Visible = False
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
        'txtAmoRec4
        '
        Me.txtAmoRec4.Location = New System.Drawing.Point(514, 80)
        Me.txtAmoRec4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec4.MaxLength = 15
        Me.txtAmoRec4.Name = "txtAmoRec4"
        Me.txtAmoRec4.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec4.TabIndex = 22
        Me.txtAmoRec4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec4.ThemeName = "ValrelixETDS"
        Me.txtAmoRec4.Visible = False
        '
        'txtSalary20
        '
        Me.txtSalary20.Location = New System.Drawing.Point(381, 514)
        Me.txtSalary20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary20.MaxLength = 15
        Me.txtSalary20.Name = "txtSalary20"
        Me.txtSalary20.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary20.TabIndex = 117
        Me.txtSalary20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary20.ThemeName = "ValrelixETDS"
        Me.txtSalary20.Visible = False
        '
        'txtAmoRec1
        '
        Me.txtAmoRec1.Location = New System.Drawing.Point(514, 3)
        Me.txtAmoRec1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec1.MaxLength = 15
        Me.txtAmoRec1.Name = "txtAmoRec1"
        Me.txtAmoRec1.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec1.TabIndex = 4
        Me.txtAmoRec1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec1.ThemeName = "ValrelixETDS"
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
        'txtSalary5
        '
        Me.txtSalary5.Location = New System.Drawing.Point(381, 108)
        Me.txtSalary5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary5.MaxLength = 15
        Me.txtSalary5.Name = "txtSalary5"
        Me.txtSalary5.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary5.TabIndex = 27
        Me.txtSalary5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary5.ThemeName = "ValrelixETDS"
        Me.txtSalary5.Visible = False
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
        'txtSalary2
        '
        Me.txtSalary2.Location = New System.Drawing.Point(381, 28)
        Me.txtSalary2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary2.MaxLength = 15
        Me.txtSalary2.Name = "txtSalary2"
        Me.txtSalary2.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary2.TabIndex = 9
        Me.txtSalary2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary2.ThemeName = "ValrelixETDS"
        Me.txtSalary2.Visible = False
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
        'txtSalary19
        '
        Me.txtSalary19.Location = New System.Drawing.Point(381, 487)
        Me.txtSalary19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary19.MaxLength = 15
        Me.txtSalary19.Name = "txtSalary19"
        Me.txtSalary19.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary19.TabIndex = 111
        Me.txtSalary19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary19.ThemeName = "ValrelixETDS"
        Me.txtSalary19.Visible = False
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
        'txtSalary4
        '
        Me.txtSalary4.Location = New System.Drawing.Point(381, 80)
        Me.txtSalary4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary4.MaxLength = 15
        Me.txtSalary4.Name = "txtSalary4"
        Me.txtSalary4.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary4.TabIndex = 21
        Me.txtSalary4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary4.ThemeName = "ValrelixETDS"
        Me.txtSalary4.Visible = False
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
        'txtSalary1
        '
        Me.txtSalary1.Location = New System.Drawing.Point(381, 3)
        Me.txtSalary1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary1.MaxLength = 15
        Me.txtSalary1.Name = "txtSalary1"
        Me.txtSalary1.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary1.TabIndex = 3
        Me.txtSalary1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary1.ThemeName = "ValrelixETDS"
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
        Me.AddNewRowLabel.Location = New System.Drawing.Point(9, 72)
        Me.AddNewRowLabel.Name = "AddNewRowLabel"
        Me.AddNewRowLabel.Size = New System.Drawing.Size(65, 13)
        Me.AddNewRowLabel.TabIndex = 153
        Me.AddNewRowLabel.TabStop = True
        Me.AddNewRowLabel.Text = "+ Add New"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cancelButton.Location = New System.Drawing.Point(490, 446)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 149
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.resetButton.Enabled = False
        Me.resetButton.Location = New System.Drawing.Point(403, 446)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 148
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(319, 446)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 147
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
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSave.Location = New System.Drawing.Point(238, 446)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 146
        Me.btnSave.Text = "Save"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(51, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 15)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "S.No"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(103, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 15)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Name of Perquisite"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(377, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 46)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Issue price to employees (per share)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(650, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 35)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Taxable value of perquisite"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(509, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(126, 45)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "FMV per share (option exercising date)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtTaxablePerquisiteTotal
        '
        Me.txtTaxablePerquisiteTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxablePerquisiteTotal.Enabled = False
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(648, 80)
        Me.txtTaxablePerquisiteTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxablePerquisiteTotal.MaxLength = 15
        Me.txtTaxablePerquisiteTotal.Name = "txtTaxablePerquisiteTotal"
        Me.txtTaxablePerquisiteTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxablePerquisiteTotal.TabIndex = 145
        Me.txtTaxablePerquisiteTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxablePerquisiteTotal.ThemeName = "ValrelixETDS"
        '
        'totalLabel
        '
        Me.totalLabel.AutoSize = True
        Me.totalLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totalLabel.Location = New System.Drawing.Point(203, 81)
        Me.totalLabel.Name = "totalLabel"
        Me.totalLabel.Size = New System.Drawing.Size(34, 15)
        Me.totalLabel.TabIndex = 79
        Me.totalLabel.Text = "Total"
        '
        'frmESOPPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(793, 480)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "frmESOPPerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Club Facility"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.txtAmountSpentTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.txtAmountSpent13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NOP4, System.ComponentModel.ISupportInitialize).EndInit()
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
