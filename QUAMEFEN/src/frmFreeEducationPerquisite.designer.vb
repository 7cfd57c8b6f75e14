Partial Class frmFreeEducationPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem3 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem4 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem5 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem6 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem7 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem8 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem9 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem10 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem11 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem12 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem13 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem14 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem15 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem16 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem17 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem18 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem19 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem20 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem21 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem22 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem23 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem24 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem25 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem26 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem27 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem28 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem29 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem30 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem31 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem32 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem33 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem34 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem35 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem36 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem37 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem38 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem39 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem40 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem41 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem42 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ddFacilityProvided24 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided23 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided22 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided21 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided20 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided19 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided18 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided17 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided16 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided15 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided14 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided13 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided12 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided11 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided10 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided9 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided8 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided7 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided6 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided5 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided4 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided3 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.MI24 = New Telerik.WinControls.UI.RadButton()
        Me.MI12 = New Telerik.WinControls.UI.RadButton()
        Me.SNO12 = New System.Windows.Forms.Label()
        Me.SNO24 = New System.Windows.Forms.Label()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.txtSalary13 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP12 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.txtAmoRec12 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP13 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP24 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP12 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP16 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI11 = New Telerik.WinControls.UI.RadButton()
        Me.txtAmoRec24 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI10 = New Telerik.WinControls.UI.RadButton()
        Me.txtSalary16 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO11 = New System.Windows.Forms.Label()
        Me.txtSalary24 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO10 = New System.Windows.Forms.Label()
        Me.NOP14 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.NOP24 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.NOP17 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP11 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI23 = New Telerik.WinControls.UI.RadButton()
        Me.txtTP10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary14 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec11 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI22 = New Telerik.WinControls.UI.RadButton()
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
        Me.MI9 = New Telerik.WinControls.UI.RadButton()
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
        Me.MI8 = New Telerik.WinControls.UI.RadButton()
        Me.txtAmoRec23 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI7 = New Telerik.WinControls.UI.RadButton()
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
        Me.txtAmoRec21 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP3 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI13 = New Telerik.WinControls.UI.RadButton()
        Me.txtAmoRec6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary21 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec3 = New Telerik.WinControls.UI.RadTextBox()
        Me.MI16 = New Telerik.WinControls.UI.RadButton()
        Me.txtSalary6 = New Telerik.WinControls.UI.RadTextBox()
        Me.NOP21 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary3 = New Telerik.WinControls.UI.RadTextBox()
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTaxablePerquisiteTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.totalLabel = New System.Windows.Forms.Label()
        Me.txtAmoRecTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalaryTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.ddFacilityProvided24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI9, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.MI8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI7, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.MI21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary3, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.MI15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NOP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRecTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalaryTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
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
        Me.Panel1.Controls.Add(Me.txtAmoRecTotal)
        Me.Panel1.Controls.Add(Me.txtSalaryTotal)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(870, 483)
        Me.Panel1.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(239, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 33)
        Me.Label3.TabIndex = 327
        Me.Label3.Text = "Type of education facility"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.ddFacilityProvided24)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided23)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided22)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided21)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided20)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided19)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided18)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided17)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided16)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided15)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided14)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided13)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided12)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided11)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided10)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided9)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided8)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided7)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided6)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided5)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided4)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided3)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided2)
        Me.Panel2.Controls.Add(Me.ddFacilityProvided1)
        Me.Panel2.Controls.Add(Me.MI24)
        Me.Panel2.Controls.Add(Me.MI12)
        Me.Panel2.Controls.Add(Me.SNO12)
        Me.Panel2.Controls.Add(Me.SNO24)
        Me.Panel2.Controls.Add(Me.CheckBox10)
        Me.Panel2.Controls.Add(Me.txtSalary13)
        Me.Panel2.Controls.Add(Me.txtTP12)
        Me.Panel2.Controls.Add(Me.CheckBox24)
        Me.Panel2.Controls.Add(Me.txtAmoRec12)
        Me.Panel2.Controls.Add(Me.NOP13)
        Me.Panel2.Controls.Add(Me.txtSalary12)
        Me.Panel2.Controls.Add(Me.txtTP24)
        Me.Panel2.Controls.Add(Me.NOP12)
        Me.Panel2.Controls.Add(Me.NOP16)
        Me.Panel2.Controls.Add(Me.MI11)
        Me.Panel2.Controls.Add(Me.txtAmoRec24)
        Me.Panel2.Controls.Add(Me.MI10)
        Me.Panel2.Controls.Add(Me.txtSalary16)
        Me.Panel2.Controls.Add(Me.SNO11)
        Me.Panel2.Controls.Add(Me.txtSalary24)
        Me.Panel2.Controls.Add(Me.SNO10)
        Me.Panel2.Controls.Add(Me.NOP14)
        Me.Panel2.Controls.Add(Me.CheckBox11)
        Me.Panel2.Controls.Add(Me.NOP24)
        Me.Panel2.Controls.Add(Me.CheckBox12)
        Me.Panel2.Controls.Add(Me.NOP17)
        Me.Panel2.Controls.Add(Me.txtTP11)
        Me.Panel2.Controls.Add(Me.MI23)
        Me.Panel2.Controls.Add(Me.txtTP10)
        Me.Panel2.Controls.Add(Me.txtSalary14)
        Me.Panel2.Controls.Add(Me.txtAmoRec11)
        Me.Panel2.Controls.Add(Me.MI22)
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
        Me.Panel2.Controls.Add(Me.MI9)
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
        Me.Panel2.Controls.Add(Me.MI8)
        Me.Panel2.Controls.Add(Me.txtAmoRec23)
        Me.Panel2.Controls.Add(Me.MI7)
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
        Me.Panel2.Controls.Add(Me.txtAmoRec21)
        Me.Panel2.Controls.Add(Me.txtTP3)
        Me.Panel2.Controls.Add(Me.MI13)
        Me.Panel2.Controls.Add(Me.txtAmoRec6)
        Me.Panel2.Controls.Add(Me.txtSalary21)
        Me.Panel2.Controls.Add(Me.txtAmoRec3)
        Me.Panel2.Controls.Add(Me.MI16)
        Me.Panel2.Controls.Add(Me.txtSalary6)
        Me.Panel2.Controls.Add(Me.NOP21)
        Me.Panel2.Controls.Add(Me.txtSalary3)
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
        Me.Panel2.Controls.Add(Me.MI15)
        Me.Panel2.Controls.Add(Me.NOP4)
        Me.Panel2.Controls.Add(Me.MI18)
        Me.Panel2.Controls.Add(Me.NOP1)
        Me.Panel2.Location = New System.Drawing.Point(3, 74)
        Me.Panel2.MaximumSize = New System.Drawing.Size(852, 330)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(852, 27)
        Me.Panel2.TabIndex = 51
        '
        'ddFacilityProvided24
        '
        Me.ddFacilityProvided24.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.Text = "Select"
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "Metro"
        RadListDataItem2.TextWrap = True
        RadListDataItem3.Text = "Others"
        RadListDataItem3.TextWrap = True
        Me.ddFacilityProvided24.Items.Add(RadListDataItem1)
        Me.ddFacilityProvided24.Items.Add(RadListDataItem2)
        Me.ddFacilityProvided24.Items.Add(RadListDataItem3)
        Me.ddFacilityProvided24.Location = New System.Drawing.Point(232, 621)
        Me.ddFacilityProvided24.Name = "ddFacilityProvided24"
        Me.ddFacilityProvided24.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided24.TabIndex = 164
        Me.ddFacilityProvided24.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided24.Visible = False
        '
        'ddFacilityProvided23
        '
        Me.ddFacilityProvided23.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem4.Text = "Select"
        RadListDataItem4.TextWrap = True
        RadListDataItem5.Text = "Metro"
        RadListDataItem5.TextWrap = True
        RadListDataItem6.Text = "Others"
        RadListDataItem6.TextWrap = True
        Me.ddFacilityProvided23.Items.Add(RadListDataItem4)
        Me.ddFacilityProvided23.Items.Add(RadListDataItem5)
        Me.ddFacilityProvided23.Items.Add(RadListDataItem6)
        Me.ddFacilityProvided23.Location = New System.Drawing.Point(232, 594)
        Me.ddFacilityProvided23.Name = "ddFacilityProvided23"
        Me.ddFacilityProvided23.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided23.TabIndex = 157
        Me.ddFacilityProvided23.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided23.Visible = False
        '
        'ddFacilityProvided22
        '
        Me.ddFacilityProvided22.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem7.Text = "Select"
        RadListDataItem7.TextWrap = True
        RadListDataItem8.Text = "Metro"
        RadListDataItem8.TextWrap = True
        RadListDataItem9.Text = "Others"
        RadListDataItem9.TextWrap = True
        Me.ddFacilityProvided22.Items.Add(RadListDataItem7)
        Me.ddFacilityProvided22.Items.Add(RadListDataItem8)
        Me.ddFacilityProvided22.Items.Add(RadListDataItem9)
        Me.ddFacilityProvided22.Location = New System.Drawing.Point(232, 568)
        Me.ddFacilityProvided22.Name = "ddFacilityProvided22"
        Me.ddFacilityProvided22.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided22.TabIndex = 150
        Me.ddFacilityProvided22.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided22.Visible = False
        '
        'ddFacilityProvided21
        '
        Me.ddFacilityProvided21.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem10.Text = "Select"
        RadListDataItem10.TextWrap = True
        RadListDataItem11.Text = "Metro"
        RadListDataItem11.TextWrap = True
        RadListDataItem12.Text = "Others"
        RadListDataItem12.TextWrap = True
        Me.ddFacilityProvided21.Items.Add(RadListDataItem10)
        Me.ddFacilityProvided21.Items.Add(RadListDataItem11)
        Me.ddFacilityProvided21.Items.Add(RadListDataItem12)
        Me.ddFacilityProvided21.Location = New System.Drawing.Point(232, 541)
        Me.ddFacilityProvided21.Name = "ddFacilityProvided21"
        Me.ddFacilityProvided21.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided21.TabIndex = 143
        Me.ddFacilityProvided21.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided21.Visible = False
        '
        'ddFacilityProvided20
        '
        Me.ddFacilityProvided20.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem13.Text = "Select"
        RadListDataItem13.TextWrap = True
        RadListDataItem14.Text = "Metro"
        RadListDataItem14.TextWrap = True
        RadListDataItem15.Text = "Others"
        RadListDataItem15.TextWrap = True
        Me.ddFacilityProvided20.Items.Add(RadListDataItem13)
        Me.ddFacilityProvided20.Items.Add(RadListDataItem14)
        Me.ddFacilityProvided20.Items.Add(RadListDataItem15)
        Me.ddFacilityProvided20.Location = New System.Drawing.Point(232, 514)
        Me.ddFacilityProvided20.Name = "ddFacilityProvided20"
        Me.ddFacilityProvided20.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided20.TabIndex = 136
        Me.ddFacilityProvided20.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided20.Visible = False
        '
        'ddFacilityProvided19
        '
        Me.ddFacilityProvided19.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem16.Text = "Select"
        RadListDataItem16.TextWrap = True
        RadListDataItem17.Text = "Metro"
        RadListDataItem17.TextWrap = True
        RadListDataItem18.Text = "Others"
        RadListDataItem18.TextWrap = True
        Me.ddFacilityProvided19.Items.Add(RadListDataItem16)
        Me.ddFacilityProvided19.Items.Add(RadListDataItem17)
        Me.ddFacilityProvided19.Items.Add(RadListDataItem18)
        Me.ddFacilityProvided19.Location = New System.Drawing.Point(232, 487)
        Me.ddFacilityProvided19.Name = "ddFacilityProvided19"
        Me.ddFacilityProvided19.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided19.TabIndex = 129
        Me.ddFacilityProvided19.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided19.Visible = False
        '
        'ddFacilityProvided18
        '
        Me.ddFacilityProvided18.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem19.Text = "Select"
        RadListDataItem19.TextWrap = True
        RadListDataItem20.Text = "Metro"
        RadListDataItem20.TextWrap = True
        RadListDataItem21.Text = "Others"
        RadListDataItem21.TextWrap = True
        Me.ddFacilityProvided18.Items.Add(RadListDataItem19)
        Me.ddFacilityProvided18.Items.Add(RadListDataItem20)
        Me.ddFacilityProvided18.Items.Add(RadListDataItem21)
        Me.ddFacilityProvided18.Location = New System.Drawing.Point(232, 460)
        Me.ddFacilityProvided18.Name = "ddFacilityProvided18"
        Me.ddFacilityProvided18.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided18.TabIndex = 122
        Me.ddFacilityProvided18.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided18.Visible = False
        '
        'ddFacilityProvided17
        '
        Me.ddFacilityProvided17.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem22.Text = "Select"
        RadListDataItem22.TextWrap = True
        RadListDataItem23.Text = "Metro"
        RadListDataItem23.TextWrap = True
        RadListDataItem24.Text = "Others"
        RadListDataItem24.TextWrap = True
        Me.ddFacilityProvided17.Items.Add(RadListDataItem22)
        Me.ddFacilityProvided17.Items.Add(RadListDataItem23)
        Me.ddFacilityProvided17.Items.Add(RadListDataItem24)
        Me.ddFacilityProvided17.Location = New System.Drawing.Point(232, 433)
        Me.ddFacilityProvided17.Name = "ddFacilityProvided17"
        Me.ddFacilityProvided17.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided17.TabIndex = 115
        Me.ddFacilityProvided17.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided17.Visible = False
        '
        'ddFacilityProvided16
        '
        Me.ddFacilityProvided16.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem25.Text = "Select"
        RadListDataItem25.TextWrap = True
        RadListDataItem26.Text = "Metro"
        RadListDataItem26.TextWrap = True
        RadListDataItem27.Text = "Others"
        RadListDataItem27.TextWrap = True
        Me.ddFacilityProvided16.Items.Add(RadListDataItem25)
        Me.ddFacilityProvided16.Items.Add(RadListDataItem26)
        Me.ddFacilityProvided16.Items.Add(RadListDataItem27)
        Me.ddFacilityProvided16.Location = New System.Drawing.Point(232, 406)
        Me.ddFacilityProvided16.Name = "ddFacilityProvided16"
        Me.ddFacilityProvided16.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided16.TabIndex = 108
        Me.ddFacilityProvided16.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided16.Visible = False
        '
        'ddFacilityProvided15
        '
        Me.ddFacilityProvided15.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem28.Text = "Select"
        RadListDataItem28.TextWrap = True
        RadListDataItem29.Text = "Metro"
        RadListDataItem29.TextWrap = True
        RadListDataItem30.Text = "Others"
        RadListDataItem30.TextWrap = True
        Me.ddFacilityProvided15.Items.Add(RadListDataItem28)
        Me.ddFacilityProvided15.Items.Add(RadListDataItem29)
        Me.ddFacilityProvided15.Items.Add(RadListDataItem30)
        Me.ddFacilityProvided15.Location = New System.Drawing.Point(232, 379)
        Me.ddFacilityProvided15.Name = "ddFacilityProvided15"
        Me.ddFacilityProvided15.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided15.TabIndex = 101
        Me.ddFacilityProvided15.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided15.Visible = False
        '
        'ddFacilityProvided14
        '
        Me.ddFacilityProvided14.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem31.Text = "Select"
        RadListDataItem31.TextWrap = True
        RadListDataItem32.Text = "Metro"
        RadListDataItem32.TextWrap = True
        RadListDataItem33.Text = "Others"
        RadListDataItem33.TextWrap = True
        Me.ddFacilityProvided14.Items.Add(RadListDataItem31)
        Me.ddFacilityProvided14.Items.Add(RadListDataItem32)
        Me.ddFacilityProvided14.Items.Add(RadListDataItem33)
        Me.ddFacilityProvided14.Location = New System.Drawing.Point(232, 352)
        Me.ddFacilityProvided14.Name = "ddFacilityProvided14"
        Me.ddFacilityProvided14.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided14.TabIndex = 94
        Me.ddFacilityProvided14.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided14.Visible = False
        '
        'ddFacilityProvided13
        '
        Me.ddFacilityProvided13.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem34.Text = "Select"
        RadListDataItem34.TextWrap = True
        RadListDataItem35.Text = "Metro"
        RadListDataItem35.TextWrap = True
        RadListDataItem36.Text = "Others"
        RadListDataItem36.TextWrap = True
        Me.ddFacilityProvided13.Items.Add(RadListDataItem34)
        Me.ddFacilityProvided13.Items.Add(RadListDataItem35)
        Me.ddFacilityProvided13.Items.Add(RadListDataItem36)
        Me.ddFacilityProvided13.Location = New System.Drawing.Point(232, 325)
        Me.ddFacilityProvided13.Name = "ddFacilityProvided13"
        Me.ddFacilityProvided13.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided13.TabIndex = 87
        Me.ddFacilityProvided13.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided13.Visible = False
        '
        'ddFacilityProvided12
        '
        Me.ddFacilityProvided12.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem37.Text = "Select"
        RadListDataItem37.TextWrap = True
        RadListDataItem38.Text = "Metro"
        RadListDataItem38.TextWrap = True
        RadListDataItem39.Text = "Others"
        RadListDataItem39.TextWrap = True
        Me.ddFacilityProvided12.Items.Add(RadListDataItem37)
        Me.ddFacilityProvided12.Items.Add(RadListDataItem38)
        Me.ddFacilityProvided12.Items.Add(RadListDataItem39)
        Me.ddFacilityProvided12.Location = New System.Drawing.Point(232, 298)
        Me.ddFacilityProvided12.Name = "ddFacilityProvided12"
        Me.ddFacilityProvided12.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided12.TabIndex = 80
        Me.ddFacilityProvided12.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided12.Visible = False
        '
        'ddFacilityProvided11
        '
        Me.ddFacilityProvided11.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem40.Text = "Select"
        RadListDataItem40.TextWrap = True
        RadListDataItem41.Text = "Metro"
        RadListDataItem41.TextWrap = True
        RadListDataItem42.Text = "Others"
        RadListDataItem42.TextWrap = True
        Me.ddFacilityProvided11.Items.Add(RadListDataItem40)
        Me.ddFacilityProvided11.Items.Add(RadListDataItem41)
        Me.ddFacilityProvided11.Items.Add(RadListDataItem42)
        Me.ddFacilityProvided11.Location = New System.Drawing.Point(232, 271)
        Me.ddFacilityProvided11.Name = "ddFacilityProvided11"
        Me.ddFacilityProvided11.Size = New System.Drawing.Size(119, 20)
        Me.ddFacilityProvided11.TabIndex = 73
        Me.ddFacilityProvided11.ThemeName = "ValrelixETDS"
        Me.ddFacilityProvided11.Visible = False
        '
        'ddFacilityProvided10
        '
        Me.ddFacilityProvided10.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
