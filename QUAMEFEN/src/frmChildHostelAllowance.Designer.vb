Partial Class frmChildHostelAllowance
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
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
        Dim RadListDataItem43 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem44 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem45 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem46 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem47 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem48 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem49 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem50 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem51 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem52 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem53 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem54 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem55 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem56 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem57 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem58 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem59 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem60 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem61 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem62 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem63 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem64 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem65 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem66 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem67 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem68 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem69 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem70 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem71 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem72 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.MI24 = New Telerik.WinControls.UI.RadButton()
        Me.MI12 = New Telerik.WinControls.UI.RadButton()
        Me.MI11 = New Telerik.WinControls.UI.RadButton()
        Me.MI10 = New Telerik.WinControls.UI.RadButton()
        Me.MI23 = New Telerik.WinControls.UI.RadButton()
        Me.MI22 = New Telerik.WinControls.UI.RadButton()
        Me.MI9 = New Telerik.WinControls.UI.RadButton()
        Me.MI8 = New Telerik.WinControls.UI.RadButton()
        Me.MI7 = New Telerik.WinControls.UI.RadButton()
        Me.MI21 = New Telerik.WinControls.UI.RadButton()
        Me.MI6 = New Telerik.WinControls.UI.RadButton()
        Me.MI3 = New Telerik.WinControls.UI.RadButton()
        Me.MI13 = New Telerik.WinControls.UI.RadButton()
        Me.MI16 = New Telerik.WinControls.UI.RadButton()
        Me.MI14 = New Telerik.WinControls.UI.RadButton()
        Me.MI20 = New Telerik.WinControls.UI.RadButton()
        Me.MI17 = New Telerik.WinControls.UI.RadButton()
        Me.MI5 = New Telerik.WinControls.UI.RadButton()
        Me.MI19 = New Telerik.WinControls.UI.RadButton()
        Me.MI2 = New Telerik.WinControls.UI.RadButton()
        Me.MI4 = New Telerik.WinControls.UI.RadButton()
        Me.MI1 = New Telerik.WinControls.UI.RadButton()
        Me.MI15 = New Telerik.WinControls.UI.RadButton()
        Me.MI18 = New Telerik.WinControls.UI.RadButton()
        Me.ddlNoOfChildren24 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlNoOfChildren23 = New Telerik.WinControls.UI.RadDropDownList()
        Me.SNO12 = New System.Windows.Forms.Label()
        Me.SNO24 = New System.Windows.Forms.Label()
        Me.ddlNoOfChildren22 = New Telerik.WinControls.UI.RadDropDownList()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.txtAllowanceReceived13 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddlNoOfChildren21 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtTA12 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.ddlNoOfChildren20 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtEA12 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddlNoOfChildren19 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtAllowanceReceived12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA24 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddlNoOfChildren18 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlNoOfChildren17 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtEA24 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddlNoOfChildren16 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtAllowanceReceived16 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddlNoOfChildren15 = New Telerik.WinControls.UI.RadDropDownList()
        Me.SNO11 = New System.Windows.Forms.Label()
        Me.txtAllowanceReceived24 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddlNoOfChildren14 = New Telerik.WinControls.UI.RadDropDownList()
        Me.SNO10 = New System.Windows.Forms.Label()
        Me.ddlNoOfChildren13 = New Telerik.WinControls.UI.RadDropDownList()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.ddlNoOfChildren12 = New Telerik.WinControls.UI.RadDropDownList()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.ddlNoOfChildren11 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtTA11 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddlNoOfChildren10 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtTA10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived14 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddlNoOfChildren9 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtEA11 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddlNoOfChildren8 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtEA10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived17 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddlNoOfChildren7 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtAllowanceReceived11 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddlNoOfChildren1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlNoOfChildren6 = New Telerik.WinControls.UI.RadDropDownList()
        Me.SNO23 = New System.Windows.Forms.Label()
        Me.ddlNoOfChildren2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlNoOfChildren5 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtEA13 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddlNoOfChildren3 = New Telerik.WinControls.UI.RadDropDownList()
        Me.SNO22 = New System.Windows.Forms.Label()
        Me.ddlNoOfChildren4 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtAllowanceReceived10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA16 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.txtEA14 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO9 = New System.Windows.Forms.Label()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.txtEA17 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA23 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA13 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA22 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA16 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA23 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA14 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO8 = New System.Windows.Forms.Label()
        Me.txtEA22 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO7 = New System.Windows.Forms.Label()
        Me.txtTA17 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.txtAllowanceReceived23 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.txtTA8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA7 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.txtEA8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived22 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA7 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.txtAllowanceReceived8 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.txtAllowanceReceived7 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO13 = New System.Windows.Forms.Label()
        Me.SNO21 = New System.Windows.Forms.Label()
        Me.SNO16 = New System.Windows.Forms.Label()
        Me.SNO6 = New System.Windows.Forms.Label()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.SNO3 = New System.Windows.Forms.Label()
        Me.SNO14 = New System.Windows.Forms.Label()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.txtTA21 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.SNO17 = New System.Windows.Forms.Label()
        Me.txtTA6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA21 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived21 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived3 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO20 = New System.Windows.Forms.Label()
        Me.SNO5 = New System.Windows.Forms.Label()
        Me.SNO19 = New System.Windows.Forms.Label()
        Me.SNO2 = New System.Windows.Forms.Label()
        Me.txtAllowanceReceived15 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO4 = New System.Windows.Forms.Label()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.SNO1 = New System.Windows.Forms.Label()
        Me.txtAllowanceReceived18 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.txtEA15 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.txtTA20 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.txtEA18 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA19 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA15 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA20 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTA18 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA19 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA2 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.txtEA4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived20 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEA1 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.txtAllowanceReceived5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived2 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO15 = New System.Windows.Forms.Label()
        Me.txtAllowanceReceived19 = New Telerik.WinControls.UI.RadTextBox()
        Me.SNO18 = New System.Windows.Forms.Label()
        Me.txtAllowanceReceived4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceived1 = New Telerik.WinControls.UI.RadTextBox()
        Me.AddNewRowLabel = New System.Windows.Forms.LinkLabel()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.CheckBoxMain = New System.Windows.Forms.CheckBox()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTaxablePerquisiteTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.totalLabel = New System.Windows.Forms.Label()
        Me.txtEATotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAllowanceReceivedTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.MI24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MI18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlNoOfChildren4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTA18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEA1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceived1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEATotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllowanceReceivedTotal, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtTaxablePerquisiteTotal)
        Me.Panel1.Controls.Add(Me.totalLabel)
        Me.Panel1.Controls.Add(Me.txtEATotal)
        Me.Panel1.Controls.Add(Me.txtAllowanceReceivedTotal)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(765, 429)
        Me.Panel1.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(103, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 31)
        Me.Label3.TabIndex = 327
        Me.Label3.Text = "Type of children"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.MI24)
        Me.Panel2.Controls.Add(Me.MI12)
        Me.Panel2.Controls.Add(Me.MI11)
        Me.Panel2.Controls.Add(Me.MI10)
        Me.Panel2.Controls.Add(Me.MI23)
        Me.Panel2.Controls.Add(Me.MI22)
        Me.Panel2.Controls.Add(Me.MI9)
        Me.Panel2.Controls.Add(Me.MI8)
        Me.Panel2.Controls.Add(Me.MI7)
        Me.Panel2.Controls.Add(Me.MI21)
        Me.Panel2.Controls.Add(Me.MI6)
        Me.Panel2.Controls.Add(Me.MI3)
        Me.Panel2.Controls.Add(Me.MI13)
        Me.Panel2.Controls.Add(Me.MI16)
        Me.Panel2.Controls.Add(Me.MI14)
        Me.Panel2.Controls.Add(Me.MI20)
        Me.Panel2.Controls.Add(Me.MI17)
        Me.Panel2.Controls.Add(Me.MI5)
        Me.Panel2.Controls.Add(Me.MI19)
        Me.Panel2.Controls.Add(Me.MI2)
        Me.Panel2.Controls.Add(Me.MI4)
        Me.Panel2.Controls.Add(Me.MI1)
        Me.Panel2.Controls.Add(Me.MI15)
        Me.Panel2.Controls.Add(Me.MI18)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren24)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren23)
        Me.Panel2.Controls.Add(Me.SNO12)
        Me.Panel2.Controls.Add(Me.SNO24)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren22)
        Me.Panel2.Controls.Add(Me.CheckBox10)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived13)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren21)
        Me.Panel2.Controls.Add(Me.txtTA12)
        Me.Panel2.Controls.Add(Me.CheckBox24)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren20)
        Me.Panel2.Controls.Add(Me.txtEA12)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren19)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived12)
        Me.Panel2.Controls.Add(Me.txtTA24)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren18)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren17)
        Me.Panel2.Controls.Add(Me.txtEA24)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren16)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived16)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren15)
        Me.Panel2.Controls.Add(Me.SNO11)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived24)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren14)
        Me.Panel2.Controls.Add(Me.SNO10)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren13)
        Me.Panel2.Controls.Add(Me.CheckBox11)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren12)
        Me.Panel2.Controls.Add(Me.CheckBox12)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren11)
        Me.Panel2.Controls.Add(Me.txtTA11)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren10)
        Me.Panel2.Controls.Add(Me.txtTA10)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived14)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren9)
        Me.Panel2.Controls.Add(Me.txtEA11)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren8)
        Me.Panel2.Controls.Add(Me.txtEA10)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived17)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren7)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived11)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren1)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren6)
        Me.Panel2.Controls.Add(Me.SNO23)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren2)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren5)
        Me.Panel2.Controls.Add(Me.txtEA13)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren3)
        Me.Panel2.Controls.Add(Me.SNO22)
        Me.Panel2.Controls.Add(Me.ddlNoOfChildren4)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived10)
        Me.Panel2.Controls.Add(Me.txtEA16)
        Me.Panel2.Controls.Add(Me.CheckBox23)
        Me.Panel2.Controls.Add(Me.txtEA14)
        Me.Panel2.Controls.Add(Me.SNO9)
        Me.Panel2.Controls.Add(Me.CheckBox22)
        Me.Panel2.Controls.Add(Me.CheckBox7)
        Me.Panel2.Controls.Add(Me.txtEA17)
        Me.Panel2.Controls.Add(Me.txtTA9)
        Me.Panel2.Controls.Add(Me.txtTA23)
        Me.Panel2.Controls.Add(Me.txtEA9)
        Me.Panel2.Controls.Add(Me.txtTA13)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived9)
        Me.Panel2.Controls.Add(Me.txtTA22)
        Me.Panel2.Controls.Add(Me.txtTA16)
        Me.Panel2.Controls.Add(Me.txtEA23)
        Me.Panel2.Controls.Add(Me.txtTA14)
        Me.Panel2.Controls.Add(Me.SNO8)
        Me.Panel2.Controls.Add(Me.txtEA22)
        Me.Panel2.Controls.Add(Me.SNO7)
        Me.Panel2.Controls.Add(Me.txtTA17)
        Me.Panel2.Controls.Add(Me.CheckBox8)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived23)
        Me.Panel2.Controls.Add(Me.CheckBox9)
        Me.Panel2.Controls.Add(Me.CheckBox13)
        Me.Panel2.Controls.Add(Me.txtTA8)
        Me.Panel2.Controls.Add(Me.txtTA7)
        Me.Panel2.Controls.Add(Me.CheckBox16)
        Me.Panel2.Controls.Add(Me.txtEA8)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived22)
        Me.Panel2.Controls.Add(Me.txtEA7)
        Me.Panel2.Controls.Add(Me.CheckBox14)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived8)
        Me.Panel2.Controls.Add(Me.CheckBox17)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived7)
        Me.Panel2.Controls.Add(Me.SNO13)
        Me.Panel2.Controls.Add(Me.SNO21)
        Me.Panel2.Controls.Add(Me.SNO16)
        Me.Panel2.Controls.Add(Me.SNO6)
        Me.Panel2.Controls.Add(Me.CheckBox21)
        Me.Panel2.Controls.Add(Me.SNO3)
        Me.Panel2.Controls.Add(Me.SNO14)
        Me.Panel2.Controls.Add(Me.CheckBox4)
        Me.Panel2.Controls.Add(Me.txtTA21)
        Me.Panel2.Controls.Add(Me.CheckBox3)
        Me.Panel2.Controls.Add(Me.SNO17)
        Me.Panel2.Controls.Add(Me.txtTA6)
        Me.Panel2.Controls.Add(Me.txtEA21)
        Me.Panel2.Controls.Add(Me.txtTA3)
        Me.Panel2.Controls.Add(Me.txtEA6)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived21)
        Me.Panel2.Controls.Add(Me.txtEA3)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived6)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived3)
        Me.Panel2.Controls.Add(Me.SNO20)
        Me.Panel2.Controls.Add(Me.SNO5)
        Me.Panel2.Controls.Add(Me.SNO19)
        Me.Panel2.Controls.Add(Me.SNO2)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived15)
        Me.Panel2.Controls.Add(Me.SNO4)
        Me.Panel2.Controls.Add(Me.CheckBox20)
        Me.Panel2.Controls.Add(Me.SNO1)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived18)
        Me.Panel2.Controls.Add(Me.CheckBox5)
        Me.Panel2.Controls.Add(Me.CheckBox19)
        Me.Panel2.Controls.Add(Me.CheckBox2)
        Me.Panel2.Controls.Add(Me.txtEA15)
        Me.Panel2.Controls.Add(Me.CheckBox6)
        Me.Panel2.Controls.Add(Me.txtTA20)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.txtEA18)
        Me.Panel2.Controls.Add(Me.txtTA5)
        Me.Panel2.Controls.Add(Me.txtTA19)
        Me.Panel2.Controls.Add(Me.txtTA2)
        Me.Panel2.Controls.Add(Me.txtTA15)
        Me.Panel2.Controls.Add(Me.txtTA4)
        Me.Panel2.Controls.Add(Me.txtEA20)
        Me.Panel2.Controls.Add(Me.txtTA1)
        Me.Panel2.Controls.Add(Me.txtTA18)
        Me.Panel2.Controls.Add(Me.txtEA5)
        Me.Panel2.Controls.Add(Me.txtEA19)
        Me.Panel2.Controls.Add(Me.txtEA2)
        Me.Panel2.Controls.Add(Me.CheckBox15)
        Me.Panel2.Controls.Add(Me.txtEA4)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived20)
        Me.Panel2.Controls.Add(Me.txtEA1)
        Me.Panel2.Controls.Add(Me.CheckBox18)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived5)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived2)
        Me.Panel2.Controls.Add(Me.SNO15)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived19)
        Me.Panel2.Controls.Add(Me.SNO18)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived4)
        Me.Panel2.Controls.Add(Me.txtAllowanceReceived1)
        Me.Panel2.Location = New System.Drawing.Point(3, 34)
        Me.Panel2.MaximumSize = New System.Drawing.Size(750, 330)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(750, 27)
        Me.Panel2.TabIndex = 51
        '
        'MI24
        '
        Me.MI24.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI24.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI24.ForeColor = System.Drawing.Color.Black
        Me.MI24.Location = New System.Drawing.Point(632, 620)
        Me.MI24.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI24.Name = "MI24"
        Me.MI24.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI24.Size = New System.Drawing.Size(93, 21)
        Me.MI24.TabIndex = 348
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
        Me.MI12.Location = New System.Drawing.Point(632, 297)
        Me.MI12.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI12.Name = "MI12"
        Me.MI12.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI12.Size = New System.Drawing.Size(93, 21)
        Me.MI12.TabIndex = 336
        Me.MI12.Text = "Monthly Input"
        Me.MI12.ThemeName = "ValrelixETDS"
        Me.MI12.Visible = False
        '
        'MI11
        '
        Me.MI11.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI11.ForeColor = System.Drawing.Color.Black
        Me.MI11.Location = New System.Drawing.Point(632, 270)
        Me.MI11.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI11.Name = "MI11"
        Me.MI11.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI11.Size = New System.Drawing.Size(93, 21)
        Me.MI11.TabIndex = 335
        Me.MI11.Text = "Monthly Input"
        Me.MI11.ThemeName = "ValrelixETDS"
        Me.MI11.Visible = False
        '
        'MI10
        '
        Me.MI10.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI10.ForeColor = System.Drawing.Color.Black
        Me.MI10.Location = New System.Drawing.Point(632, 243)
        Me.MI10.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI10.Name = "MI10"
        Me.MI10.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI10.Size = New System.Drawing.Size(93, 21)
        Me.MI10.TabIndex = 334
        Me.MI10.Text = "Monthly Input"
        Me.MI10.ThemeName = "ValrelixETDS"
        Me.MI10.Visible = False
        '
        'MI23
        '
        Me.MI23.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI23.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI23.ForeColor = System.Drawing.Color.Black
        Me.MI23.Location = New System.Drawing.Point(632, 593)
        Me.MI23.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI23.Name = "MI23"
        Me.MI23.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI23.Size = New System.Drawing.Size(93, 21)
        Me.MI23.TabIndex = 347
        Me.MI23.Text = "Monthly Input"
        Me.MI23.ThemeName = "ValrelixETDS"
        Me.MI23.Visible = False
        '
        'MI22
        '
        Me.MI22.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI22.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI22.ForeColor = System.Drawing.Color.Black
        Me.MI22.Location = New System.Drawing.Point(632, 567)
        Me.MI22.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI22.Name = "MI22"
        Me.MI22.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI22.Size = New System.Drawing.Size(93, 21)
        Me.MI22.TabIndex = 346
        Me.MI22.Text = "Monthly Input"
        Me.MI22.ThemeName = "ValrelixETDS"
        Me.MI22.Visible = False
        '
        'MI9
        '
        Me.MI9.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI9.ForeColor = System.Drawing.Color.Black
        Me.MI9.Location = New System.Drawing.Point(632, 215)
        Me.MI9.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI9.Name = "MI9"
        Me.MI9.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI9.Size = New System.Drawing.Size(93, 21)
        Me.MI9.TabIndex = 333
        Me.MI9.Text = "Monthly Input"
        Me.MI9.ThemeName = "ValrelixETDS"
        Me.MI9.Visible = False
        '
        'MI8
        '
        Me.MI8.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI8.ForeColor = System.Drawing.Color.Black
        Me.MI8.Location = New System.Drawing.Point(632, 188)
        Me.MI8.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI8.Name = "MI8"
        Me.MI8.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI8.Size = New System.Drawing.Size(93, 21)
        Me.MI8.TabIndex = 332
        Me.MI8.Text = "Monthly Input"
        Me.MI8.ThemeName = "ValrelixETDS"
        Me.MI8.Visible = False
        '
        'MI7
        '
        Me.MI7.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI7.ForeColor = System.Drawing.Color.Black
        Me.MI7.Location = New System.Drawing.Point(632, 161)
        Me.MI7.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI7.Name = "MI7"
        Me.MI7.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI7.Size = New System.Drawing.Size(93, 21)
        Me.MI7.TabIndex = 331
        Me.MI7.Text = "Monthly Input"
        Me.MI7.ThemeName = "ValrelixETDS"
        Me.MI7.Visible = False
        '
        'MI21
        '
        Me.MI21.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI21.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI21.ForeColor = System.Drawing.Color.Black
        Me.MI21.Location = New System.Drawing.Point(632, 540)
        Me.MI21.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI21.Name = "MI21"
        Me.MI21.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI21.Size = New System.Drawing.Size(93, 21)
        Me.MI21.TabIndex = 345
        Me.MI21.Text = "Monthly Input"
        Me.MI21.ThemeName = "ValrelixETDS"
        Me.MI21.Visible = False
        '
        'MI6
        '
        Me.MI6.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI6.ForeColor = System.Drawing.Color.Black
        Me.MI6.Location = New System.Drawing.Point(632, 134)
        Me.MI6.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI6.Name = "MI6"
        Me.MI6.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI6.Size = New System.Drawing.Size(93, 21)
        Me.MI6.TabIndex = 330
        Me.MI6.Text = "Monthly Input"
        Me.MI6.ThemeName = "ValrelixETDS"
        Me.MI6.Visible = False
        '
        'MI3
        '
        Me.MI3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI3.ForeColor = System.Drawing.Color.Black
        Me.MI3.Location = New System.Drawing.Point(631, 53)
        Me.MI3.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI3.Name = "MI3"
        Me.MI3.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI3.Size = New System.Drawing.Size(93, 21)
        Me.MI3.TabIndex = 327
        Me.MI3.Text = "Monthly Input"
        Me.MI3.ThemeName = "ValrelixETDS"
        Me.MI3.Visible = False
        '
        'MI13
        '
        Me.MI13.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI13.ForeColor = System.Drawing.Color.Black
        Me.MI13.Location = New System.Drawing.Point(631, 324)
        Me.MI13.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI13.Name = "MI13"
        Me.MI13.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI13.Size = New System.Drawing.Size(93, 21)
        Me.MI13.TabIndex = 337
        Me.MI13.Text = "Monthly Input"
        Me.MI13.ThemeName = "ValrelixETDS"
        Me.MI13.Visible = False
        '
        'MI16
        '
        Me.MI16.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI16.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI16.ForeColor = System.Drawing.Color.Black
        Me.MI16.Location = New System.Drawing.Point(632, 405)
        Me.MI16.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI16.Name = "MI16"
        Me.MI16.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI16.Size = New System.Drawing.Size(93, 21)
        Me.MI16.TabIndex = 340
        Me.MI16.Text = "Monthly Input"
        Me.MI16.ThemeName = "ValrelixETDS"
        Me.MI16.Visible = False
        '
        'MI14
        '
        Me.MI14.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI14.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI14.ForeColor = System.Drawing.Color.Black
        Me.MI14.Location = New System.Drawing.Point(631, 351)
        Me.MI14.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI14.Name = "MI14"
        Me.MI14.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI14.Size = New System.Drawing.Size(93, 21)
        Me.MI14.TabIndex = 338
        Me.MI14.Text = "Monthly Input"
        Me.MI14.ThemeName = "ValrelixETDS"
        Me.MI14.Visible = False
        '
        'MI20
        '
        Me.MI20.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI20.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI20.ForeColor = System.Drawing.Color.Black
        Me.MI20.Location = New System.Drawing.Point(632, 513)
        Me.MI20.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI20.Name = "MI20"
        Me.MI20.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI20.Size = New System.Drawing.Size(93, 21)
        Me.MI20.TabIndex = 344
        Me.MI20.Text = "Monthly Input"
        Me.MI20.ThemeName = "ValrelixETDS"
        Me.MI20.Visible = False
        '
        'MI17
        '
        Me.MI17.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI17.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI17.ForeColor = System.Drawing.Color.Black
        Me.MI17.Location = New System.Drawing.Point(632, 432)
        Me.MI17.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI17.Name = "MI17"
        Me.MI17.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI17.Size = New System.Drawing.Size(93, 21)
        Me.MI17.TabIndex = 341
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
        Me.MI5.Location = New System.Drawing.Point(632, 106)
        Me.MI5.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI5.Name = "MI5"
        Me.MI5.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI5.Size = New System.Drawing.Size(93, 21)
        Me.MI5.TabIndex = 329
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
        Me.MI19.Location = New System.Drawing.Point(632, 486)
        Me.MI19.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI19.Name = "MI19"
        Me.MI19.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI19.Size = New System.Drawing.Size(93, 21)
        Me.MI19.TabIndex = 343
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
        Me.MI2.Location = New System.Drawing.Point(631, 27)
        Me.MI2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI2.Name = "MI2"
        Me.MI2.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI2.Size = New System.Drawing.Size(93, 21)
        Me.MI2.TabIndex = 326
        Me.MI2.Text = "Monthly Input"
        Me.MI2.ThemeName = "ValrelixETDS"
        Me.MI2.Visible = False
        '
        'MI4
        '
        Me.MI4.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI4.ForeColor = System.Drawing.Color.Black
        Me.MI4.Location = New System.Drawing.Point(632, 78)
        Me.MI4.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI4.Name = "MI4"
        Me.MI4.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI4.Size = New System.Drawing.Size(93, 21)
        Me.MI4.TabIndex = 328
        Me.MI4.Text = "Monthly Input"
        Me.MI4.ThemeName = "ValrelixETDS"
        Me.MI4.Visible = False
        '
        'MI1
        '
        Me.MI1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI1.ForeColor = System.Drawing.Color.Black
        Me.MI1.Location = New System.Drawing.Point(631, 2)
        Me.MI1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI1.Name = "MI1"
        Me.MI1.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI1.Size = New System.Drawing.Size(93, 21)
        Me.MI1.TabIndex = 325
        Me.MI1.Text = "Monthly Input"
        Me.MI1.ThemeName = "ValrelixETDS"
        '
        'MI15
        '
        Me.MI15.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI15.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI15.ForeColor = System.Drawing.Color.Black
        Me.MI15.Location = New System.Drawing.Point(631, 378)
        Me.MI15.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI15.Name = "MI15"
        Me.MI15.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI15.Size = New System.Drawing.Size(93, 21)
        Me.MI15.TabIndex = 339
        Me.MI15.Text = "Monthly Input"
        Me.MI15.ThemeName = "ValrelixETDS"
        Me.MI15.Visible = False
        '
        'MI18
        '
        Me.MI18.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.MI18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MI18.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MI18.ForeColor = System.Drawing.Color.Black
        Me.MI18.Location = New System.Drawing.Point(632, 459)
        Me.MI18.MinimumSize = New System.Drawing.Size(20, 20)
        Me.MI18.Name = "MI18"
        Me.MI18.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.MI18.Size = New System.Drawing.Size(93, 21)
        Me.MI18.TabIndex = 342
        Me.MI18.Text = "Monthly Input"
        Me.MI18.ThemeName = "ValrelixETDS"
        Me.MI18.Visible = False
        '
        'ddlNoOfChildren24
        '
        Me.ddlNoOfChildren24.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.Text = "Select"
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "Metro"
        RadListDataItem2.TextWrap = True
        RadListDataItem3.Text = "Others"
        RadListDataItem3.TextWrap = True
        Me.ddlNoOfChildren24.Items.Add(RadListDataItem1)
        Me.ddlNoOfChildren24.Items.Add(RadListDataItem2)
        Me.ddlNoOfChildren24.Items.Add(RadListDataItem3)
        Me.ddlNoOfChildren24.Location = New System.Drawing.Point(114, 621)
        Me.ddlNoOfChildren24.Name = "ddlNoOfChildren24"
        Me.ddlNoOfChildren24.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren24.TabIndex = 163
        Me.ddlNoOfChildren24.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren24.Visible = False
        '
        'ddlNoOfChildren23
        '
        Me.ddlNoOfChildren23.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem4.Text = "Select"
        RadListDataItem4.TextWrap = True
        RadListDataItem5.Text = "Metro"
        RadListDataItem5.TextWrap = True
        RadListDataItem6.Text = "Others"
        RadListDataItem6.TextWrap = True
        Me.ddlNoOfChildren23.Items.Add(RadListDataItem4)
        Me.ddlNoOfChildren23.Items.Add(RadListDataItem5)
        Me.ddlNoOfChildren23.Items.Add(RadListDataItem6)
        Me.ddlNoOfChildren23.Location = New System.Drawing.Point(114, 594)
        Me.ddlNoOfChildren23.Name = "ddlNoOfChildren23"
        Me.ddlNoOfChildren23.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren23.TabIndex = 156
        Me.ddlNoOfChildren23.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren23.Visible = False
        '
        'SNO12
        '
        Me.SNO12.AutoSize = True
        Me.SNO12.Location = New System.Drawing.Point(60, 302)
        Me.SNO12.Name = "SNO12"
        Me.SNO12.Size = New System.Drawing.Size(19, 13)
        Me.SNO12.TabIndex = 312
        Me.SNO12.Text = "12"
        Me.SNO12.Visible = False
        '
        'SNO24
        '
        Me.SNO24.AutoSize = True
        Me.SNO24.Location = New System.Drawing.Point(60, 625)
        Me.SNO24.Name = "SNO24"
        Me.SNO24.Size = New System.Drawing.Size(19, 13)
        Me.SNO24.TabIndex = 324
        Me.SNO24.Text = "24"
        Me.SNO24.Visible = False
        '
        'ddlNoOfChildren22
        '
        Me.ddlNoOfChildren22.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem7.Text = "Select"
        RadListDataItem7.TextWrap = True
        RadListDataItem8.Text = "Metro"
        RadListDataItem8.TextWrap = True
        RadListDataItem9.Text = "Others"
        RadListDataItem9.TextWrap = True
        Me.ddlNoOfChildren22.Items.Add(RadListDataItem7)
        Me.ddlNoOfChildren22.Items.Add(RadListDataItem8)
        Me.ddlNoOfChildren22.Items.Add(RadListDataItem9)
        Me.ddlNoOfChildren22.Location = New System.Drawing.Point(114, 568)
        Me.ddlNoOfChildren22.Name = "ddlNoOfChildren22"
        Me.ddlNoOfChildren22.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren22.TabIndex = 149
        Me.ddlNoOfChildren22.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren22.Visible = False
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(9, 247)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox10.TabIndex = 64
        Me.CheckBox10.UseVisualStyleBackColor = True
        Me.CheckBox10.Visible = False
        '
        'txtAllowanceReceived13
        '
        Me.txtAllowanceReceived13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived13.Enabled = False
        Me.txtAllowanceReceived13.Location = New System.Drawing.Point(257, 325)
        Me.txtAllowanceReceived13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived13.MaxLength = 15
        Me.txtAllowanceReceived13.Name = "txtAllowanceReceived13"
        Me.txtAllowanceReceived13.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived13.TabIndex = 88
        Me.txtAllowanceReceived13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived13.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived13.Visible = False
        '
        'ddlNoOfChildren21
        '
        Me.ddlNoOfChildren21.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem10.Text = "Select"
        RadListDataItem10.TextWrap = True
        RadListDataItem11.Text = "Metro"
        RadListDataItem11.TextWrap = True
        RadListDataItem12.Text = "Others"
        RadListDataItem12.TextWrap = True
        Me.ddlNoOfChildren21.Items.Add(RadListDataItem10)
        Me.ddlNoOfChildren21.Items.Add(RadListDataItem11)
        Me.ddlNoOfChildren21.Items.Add(RadListDataItem12)
        Me.ddlNoOfChildren21.Location = New System.Drawing.Point(114, 541)
        Me.ddlNoOfChildren21.Name = "ddlNoOfChildren21"
        Me.ddlNoOfChildren21.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren21.TabIndex = 142
        Me.ddlNoOfChildren21.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren21.Visible = False
        '
        'txtTA12
        '
        Me.txtTA12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA12.Enabled = False
        Me.txtTA12.Location = New System.Drawing.Point(510, 298)
        Me.txtTA12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA12.MaxLength = 15
        Me.txtTA12.Name = "txtTA12"
        Me.txtTA12.Size = New System.Drawing.Size(107, 20)
        Me.txtTA12.TabIndex = 83
        Me.txtTA12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA12.ThemeName = "ValrelixETDS"
        Me.txtTA12.Visible = False
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Location = New System.Drawing.Point(9, 624)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox24.TabIndex = 162
        Me.CheckBox24.UseVisualStyleBackColor = True
        Me.CheckBox24.Visible = False
        '
        'ddlNoOfChildren20
        '
        Me.ddlNoOfChildren20.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem13.Text = "Select"
        RadListDataItem13.TextWrap = True
        RadListDataItem14.Text = "Metro"
        RadListDataItem14.TextWrap = True
        RadListDataItem15.Text = "Others"
        RadListDataItem15.TextWrap = True
        Me.ddlNoOfChildren20.Items.Add(RadListDataItem13)
        Me.ddlNoOfChildren20.Items.Add(RadListDataItem14)
        Me.ddlNoOfChildren20.Items.Add(RadListDataItem15)
        Me.ddlNoOfChildren20.Location = New System.Drawing.Point(114, 514)
        Me.ddlNoOfChildren20.Name = "ddlNoOfChildren20"
        Me.ddlNoOfChildren20.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren20.TabIndex = 135
        Me.ddlNoOfChildren20.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren20.Visible = False
        '
        'txtEA12
        '
        Me.txtEA12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA12.Enabled = False
        Me.txtEA12.Location = New System.Drawing.Point(383, 298)
        Me.txtEA12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA12.MaxLength = 15
        Me.txtEA12.Name = "txtEA12"
        Me.txtEA12.Size = New System.Drawing.Size(107, 20)
        Me.txtEA12.TabIndex = 82
        Me.txtEA12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA12.ThemeName = "ValrelixETDS"
        Me.txtEA12.Visible = False
        '
        'ddlNoOfChildren19
        '
        Me.ddlNoOfChildren19.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem16.Text = "Select"
        RadListDataItem16.TextWrap = True
        RadListDataItem17.Text = "Metro"
        RadListDataItem17.TextWrap = True
        RadListDataItem18.Text = "Others"
        RadListDataItem18.TextWrap = True
        Me.ddlNoOfChildren19.Items.Add(RadListDataItem16)
        Me.ddlNoOfChildren19.Items.Add(RadListDataItem17)
        Me.ddlNoOfChildren19.Items.Add(RadListDataItem18)
        Me.ddlNoOfChildren19.Location = New System.Drawing.Point(114, 487)
        Me.ddlNoOfChildren19.Name = "ddlNoOfChildren19"
        Me.ddlNoOfChildren19.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren19.TabIndex = 128
        Me.ddlNoOfChildren19.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren19.Visible = False
        '
        'txtAllowanceReceived12
        '
        Me.txtAllowanceReceived12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived12.Enabled = False
        Me.txtAllowanceReceived12.Location = New System.Drawing.Point(257, 298)
        Me.txtAllowanceReceived12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived12.MaxLength = 15
        Me.txtAllowanceReceived12.Name = "txtAllowanceReceived12"
        Me.txtAllowanceReceived12.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived12.TabIndex = 81
        Me.txtAllowanceReceived12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived12.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived12.Visible = False
        '
        'txtTA24
        '
        Me.txtTA24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA24.Enabled = False
        Me.txtTA24.Location = New System.Drawing.Point(510, 621)
        Me.txtTA24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA24.MaxLength = 15
        Me.txtTA24.Name = "txtTA24"
        Me.txtTA24.Size = New System.Drawing.Size(107, 20)
        Me.txtTA24.TabIndex = 167
        Me.txtTA24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA24.ThemeName = "ValrelixETDS"
        Me.txtTA24.Visible = False
        '
        'ddlNoOfChildren18
        '
        Me.ddlNoOfChildren18.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem19.Text = "Select"
        RadListDataItem19.TextWrap = True
        RadListDataItem20.Text = "Metro"
        RadListDataItem20.TextWrap = True
        RadListDataItem21.Text = "Others"
        RadListDataItem21.TextWrap = True
        Me.ddlNoOfChildren18.Items.Add(RadListDataItem19)
        Me.ddlNoOfChildren18.Items.Add(RadListDataItem20)
        Me.ddlNoOfChildren18.Items.Add(RadListDataItem21)
        Me.ddlNoOfChildren18.Location = New System.Drawing.Point(114, 460)
        Me.ddlNoOfChildren18.Name = "ddlNoOfChildren18"
        Me.ddlNoOfChildren18.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren18.TabIndex = 121
        Me.ddlNoOfChildren18.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren18.Visible = False
        '
        'ddlNoOfChildren17
        '
        Me.ddlNoOfChildren17.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem22.Text = "Select"
        RadListDataItem22.TextWrap = True
        RadListDataItem23.Text = "Metro"
        RadListDataItem23.TextWrap = True
        RadListDataItem24.Text = "Others"
        RadListDataItem24.TextWrap = True
        Me.ddlNoOfChildren17.Items.Add(RadListDataItem22)
        Me.ddlNoOfChildren17.Items.Add(RadListDataItem23)
        Me.ddlNoOfChildren17.Items.Add(RadListDataItem24)
        Me.ddlNoOfChildren17.Location = New System.Drawing.Point(114, 433)
        Me.ddlNoOfChildren17.Name = "ddlNoOfChildren17"
        Me.ddlNoOfChildren17.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren17.TabIndex = 114
        Me.ddlNoOfChildren17.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren17.Visible = False
        '
        'txtEA24
        '
        Me.txtEA24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA24.Enabled = False
        Me.txtEA24.Location = New System.Drawing.Point(383, 621)
        Me.txtEA24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA24.MaxLength = 15
        Me.txtEA24.Name = "txtEA24"
        Me.txtEA24.Size = New System.Drawing.Size(107, 20)
        Me.txtEA24.TabIndex = 166
        Me.txtEA24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA24.ThemeName = "ValrelixETDS"
        Me.txtEA24.Visible = False
        '
        'ddlNoOfChildren16
        '
        Me.ddlNoOfChildren16.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem25.Text = "Select"
        RadListDataItem25.TextWrap = True
        RadListDataItem26.Text = "Metro"
        RadListDataItem26.TextWrap = True
        RadListDataItem27.Text = "Others"
        RadListDataItem27.TextWrap = True
        Me.ddlNoOfChildren16.Items.Add(RadListDataItem25)
        Me.ddlNoOfChildren16.Items.Add(RadListDataItem26)
        Me.ddlNoOfChildren16.Items.Add(RadListDataItem27)
        Me.ddlNoOfChildren16.Location = New System.Drawing.Point(114, 406)
        Me.ddlNoOfChildren16.Name = "ddlNoOfChildren16"
        Me.ddlNoOfChildren16.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren16.TabIndex = 107
        Me.ddlNoOfChildren16.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren16.Visible = False
        '
        'txtAllowanceReceived16
        '
        Me.txtAllowanceReceived16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived16.Enabled = False
        Me.txtAllowanceReceived16.Location = New System.Drawing.Point(257, 406)
        Me.txtAllowanceReceived16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived16.MaxLength = 15
        Me.txtAllowanceReceived16.Name = "txtAllowanceReceived16"
        Me.txtAllowanceReceived16.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived16.TabIndex = 109
        Me.txtAllowanceReceived16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived16.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived16.Visible = False
        '
        'ddlNoOfChildren15
        '
        Me.ddlNoOfChildren15.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem28.Text = "Select"
        RadListDataItem28.TextWrap = True
        RadListDataItem29.Text = "Metro"
        RadListDataItem29.TextWrap = True
        RadListDataItem30.Text = "Others"
        RadListDataItem30.TextWrap = True
        Me.ddlNoOfChildren15.Items.Add(RadListDataItem28)
        Me.ddlNoOfChildren15.Items.Add(RadListDataItem29)
        Me.ddlNoOfChildren15.Items.Add(RadListDataItem30)
        Me.ddlNoOfChildren15.Location = New System.Drawing.Point(114, 379)
        Me.ddlNoOfChildren15.Name = "ddlNoOfChildren15"
        Me.ddlNoOfChildren15.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren15.TabIndex = 100
        Me.ddlNoOfChildren15.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren15.Visible = False
        '
        'SNO11
        '
        Me.SNO11.AutoSize = True
        Me.SNO11.Location = New System.Drawing.Point(60, 275)
        Me.SNO11.Name = "SNO11"
        Me.SNO11.Size = New System.Drawing.Size(19, 13)
        Me.SNO11.TabIndex = 311
        Me.SNO11.Text = "11"
        Me.SNO11.Visible = False
        '
        'txtAllowanceReceived24
        '
        Me.txtAllowanceReceived24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived24.Enabled = False
        Me.txtAllowanceReceived24.Location = New System.Drawing.Point(257, 621)
        Me.txtAllowanceReceived24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived24.MaxLength = 15
        Me.txtAllowanceReceived24.Name = "txtAllowanceReceived24"
        Me.txtAllowanceReceived24.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived24.TabIndex = 165
        Me.txtAllowanceReceived24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived24.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived24.Visible = False
        '
        'ddlNoOfChildren14
        '
        Me.ddlNoOfChildren14.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem31.Text = "Select"
        RadListDataItem31.TextWrap = True
        RadListDataItem32.Text = "Metro"
        RadListDataItem32.TextWrap = True
        RadListDataItem33.Text = "Others"
        RadListDataItem33.TextWrap = True
        Me.ddlNoOfChildren14.Items.Add(RadListDataItem31)
        Me.ddlNoOfChildren14.Items.Add(RadListDataItem32)
        Me.ddlNoOfChildren14.Items.Add(RadListDataItem33)
        Me.ddlNoOfChildren14.Location = New System.Drawing.Point(114, 352)
        Me.ddlNoOfChildren14.Name = "ddlNoOfChildren14"
        Me.ddlNoOfChildren14.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren14.TabIndex = 93
        Me.ddlNoOfChildren14.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren14.Visible = False
        '
        'SNO10
        '
        Me.SNO10.AutoSize = True
        Me.SNO10.Location = New System.Drawing.Point(60, 248)
        Me.SNO10.Name = "SNO10"
        Me.SNO10.Size = New System.Drawing.Size(19, 13)
        Me.SNO10.TabIndex = 310
        Me.SNO10.Text = "10"
        Me.SNO10.Visible = False
        '
        'ddlNoOfChildren13
        '
        Me.ddlNoOfChildren13.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem34.Text = "Select"
        RadListDataItem34.TextWrap = True
        RadListDataItem35.Text = "Metro"
        RadListDataItem35.TextWrap = True
        RadListDataItem36.Text = "Others"
        RadListDataItem36.TextWrap = True
        Me.ddlNoOfChildren13.Items.Add(RadListDataItem34)
        Me.ddlNoOfChildren13.Items.Add(RadListDataItem35)
        Me.ddlNoOfChildren13.Items.Add(RadListDataItem36)
        Me.ddlNoOfChildren13.Location = New System.Drawing.Point(114, 325)
        Me.ddlNoOfChildren13.Name = "ddlNoOfChildren13"
        Me.ddlNoOfChildren13.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren13.TabIndex = 86
        Me.ddlNoOfChildren13.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren13.Visible = False
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(9, 274)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox11.TabIndex = 71
        Me.CheckBox11.UseVisualStyleBackColor = True
        Me.CheckBox11.Visible = False
        '
        'ddlNoOfChildren12
        '
        Me.ddlNoOfChildren12.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem37.Text = "Select"
        RadListDataItem37.TextWrap = True
        RadListDataItem38.Text = "Metro"
        RadListDataItem38.TextWrap = True
        RadListDataItem39.Text = "Others"
        RadListDataItem39.TextWrap = True
        Me.ddlNoOfChildren12.Items.Add(RadListDataItem37)
        Me.ddlNoOfChildren12.Items.Add(RadListDataItem38)
        Me.ddlNoOfChildren12.Items.Add(RadListDataItem39)
        Me.ddlNoOfChildren12.Location = New System.Drawing.Point(114, 298)
        Me.ddlNoOfChildren12.Name = "ddlNoOfChildren12"
        Me.ddlNoOfChildren12.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren12.TabIndex = 79
        Me.ddlNoOfChildren12.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren12.Visible = False
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(9, 301)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox12.TabIndex = 78
        Me.CheckBox12.UseVisualStyleBackColor = True
        Me.CheckBox12.Visible = False
        '
        'ddlNoOfChildren11
        '
        Me.ddlNoOfChildren11.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem40.Text = "Select"
        RadListDataItem40.TextWrap = True
        RadListDataItem41.Text = "Metro"
        RadListDataItem41.TextWrap = True
        RadListDataItem42.Text = "Others"
        RadListDataItem42.TextWrap = True
        Me.ddlNoOfChildren11.Items.Add(RadListDataItem40)
        Me.ddlNoOfChildren11.Items.Add(RadListDataItem41)
        Me.ddlNoOfChildren11.Items.Add(RadListDataItem42)
        Me.ddlNoOfChildren11.Location = New System.Drawing.Point(114, 271)
        Me.ddlNoOfChildren11.Name = "ddlNoOfChildren11"
        Me.ddlNoOfChildren11.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren11.TabIndex = 72
        Me.ddlNoOfChildren11.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren11.Visible = False
        '
        'txtTA11
        '
        Me.txtTA11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA11.Enabled = False
        Me.txtTA11.Location = New System.Drawing.Point(510, 271)
        Me.txtTA11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA11.MaxLength = 15
        Me.txtTA11.Name = "txtTA11"
        Me.txtTA11.Size = New System.Drawing.Size(107, 20)
        Me.txtTA11.TabIndex = 76
        Me.txtTA11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA11.ThemeName = "ValrelixETDS"
        Me.txtTA11.Visible = False
        '
        'ddlNoOfChildren10
        '
        Me.ddlNoOfChildren10.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem43.Text = "Select"
        RadListDataItem43.TextWrap = True
        RadListDataItem44.Text = "Metro"
        RadListDataItem44.TextWrap = True
        RadListDataItem45.Text = "Others"
        RadListDataItem45.TextWrap = True
        Me.ddlNoOfChildren10.Items.Add(RadListDataItem43)
        Me.ddlNoOfChildren10.Items.Add(RadListDataItem44)
        Me.ddlNoOfChildren10.Items.Add(RadListDataItem45)
        Me.ddlNoOfChildren10.Location = New System.Drawing.Point(114, 244)
        Me.ddlNoOfChildren10.Name = "ddlNoOfChildren10"
        Me.ddlNoOfChildren10.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren10.TabIndex = 65
        Me.ddlNoOfChildren10.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren10.Visible = False
        '
        'txtTA10
        '
        Me.txtTA10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA10.Enabled = False
        Me.txtTA10.Location = New System.Drawing.Point(510, 244)
        Me.txtTA10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA10.MaxLength = 15
        Me.txtTA10.Name = "txtTA10"
        Me.txtTA10.Size = New System.Drawing.Size(107, 20)
        Me.txtTA10.TabIndex = 69
        Me.txtTA10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA10.ThemeName = "ValrelixETDS"
        Me.txtTA10.Visible = False
        '
        'txtAllowanceReceived14
        '
        Me.txtAllowanceReceived14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived14.Enabled = False
        Me.txtAllowanceReceived14.Location = New System.Drawing.Point(257, 352)
        Me.txtAllowanceReceived14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived14.MaxLength = 15
        Me.txtAllowanceReceived14.Name = "txtAllowanceReceived14"
        Me.txtAllowanceReceived14.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived14.TabIndex = 95
        Me.txtAllowanceReceived14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived14.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived14.Visible = False
        '
        'ddlNoOfChildren9
        '
        Me.ddlNoOfChildren9.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem46.Text = "Select"
        RadListDataItem46.TextWrap = True
        RadListDataItem47.Text = "Metro"
        RadListDataItem47.TextWrap = True
        RadListDataItem48.Text = "Others"
        RadListDataItem48.TextWrap = True
        Me.ddlNoOfChildren9.Items.Add(RadListDataItem46)
        Me.ddlNoOfChildren9.Items.Add(RadListDataItem47)
        Me.ddlNoOfChildren9.Items.Add(RadListDataItem48)
        Me.ddlNoOfChildren9.Location = New System.Drawing.Point(114, 220)
        Me.ddlNoOfChildren9.Name = "ddlNoOfChildren9"
        Me.ddlNoOfChildren9.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren9.TabIndex = 58
        Me.ddlNoOfChildren9.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren9.Visible = False
        '
        'txtEA11
        '
        Me.txtEA11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA11.Enabled = False
        Me.txtEA11.Location = New System.Drawing.Point(383, 271)
        Me.txtEA11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA11.MaxLength = 15
        Me.txtEA11.Name = "txtEA11"
        Me.txtEA11.Size = New System.Drawing.Size(107, 20)
        Me.txtEA11.TabIndex = 75
        Me.txtEA11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA11.ThemeName = "ValrelixETDS"
        Me.txtEA11.Visible = False
        '
        'ddlNoOfChildren8
        '
        Me.ddlNoOfChildren8.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem49.Text = "Select"
        RadListDataItem49.TextWrap = True
        RadListDataItem50.Text = "Metro"
        RadListDataItem50.TextWrap = True
        RadListDataItem51.Text = "Others"
        RadListDataItem51.TextWrap = True
        Me.ddlNoOfChildren8.Items.Add(RadListDataItem49)
        Me.ddlNoOfChildren8.Items.Add(RadListDataItem50)
        Me.ddlNoOfChildren8.Items.Add(RadListDataItem51)
        Me.ddlNoOfChildren8.Location = New System.Drawing.Point(114, 193)
        Me.ddlNoOfChildren8.Name = "ddlNoOfChildren8"
        Me.ddlNoOfChildren8.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren8.TabIndex = 51
        Me.ddlNoOfChildren8.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren8.Visible = False
        '
        'txtEA10
        '
        Me.txtEA10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA10.Enabled = False
        Me.txtEA10.Location = New System.Drawing.Point(383, 244)
        Me.txtEA10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA10.MaxLength = 15
        Me.txtEA10.Name = "txtEA10"
        Me.txtEA10.Size = New System.Drawing.Size(107, 20)
        Me.txtEA10.TabIndex = 68
        Me.txtEA10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA10.ThemeName = "ValrelixETDS"
        Me.txtEA10.Visible = False
        '
        'txtAllowanceReceived17
        '
        Me.txtAllowanceReceived17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived17.Enabled = False
        Me.txtAllowanceReceived17.Location = New System.Drawing.Point(257, 433)
        Me.txtAllowanceReceived17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived17.MaxLength = 15
        Me.txtAllowanceReceived17.Name = "txtAllowanceReceived17"
        Me.txtAllowanceReceived17.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived17.TabIndex = 116
        Me.txtAllowanceReceived17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived17.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived17.Visible = False
        '
        'ddlNoOfChildren7
        '
        Me.ddlNoOfChildren7.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem52.Text = "Select"
        RadListDataItem52.TextWrap = True
        RadListDataItem53.Text = "Metro"
        RadListDataItem53.TextWrap = True
        RadListDataItem54.Text = "Others"
        RadListDataItem54.TextWrap = True
        Me.ddlNoOfChildren7.Items.Add(RadListDataItem52)
        Me.ddlNoOfChildren7.Items.Add(RadListDataItem53)
        Me.ddlNoOfChildren7.Items.Add(RadListDataItem54)
        Me.ddlNoOfChildren7.Location = New System.Drawing.Point(114, 166)
        Me.ddlNoOfChildren7.Name = "ddlNoOfChildren7"
        Me.ddlNoOfChildren7.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren7.TabIndex = 44
        Me.ddlNoOfChildren7.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren7.Visible = False
        '
        'txtAllowanceReceived11
        '
        Me.txtAllowanceReceived11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived11.Enabled = False
        Me.txtAllowanceReceived11.Location = New System.Drawing.Point(257, 271)
        Me.txtAllowanceReceived11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived11.MaxLength = 15
        Me.txtAllowanceReceived11.Name = "txtAllowanceReceived11"
        Me.txtAllowanceReceived11.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived11.TabIndex = 74
        Me.txtAllowanceReceived11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived11.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived11.Visible = False
        '
        'ddlNoOfChildren1
        '
        Me.ddlNoOfChildren1.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem55.Text = "Select"
        RadListDataItem55.TextWrap = True
        RadListDataItem56.Text = "Metro"
        RadListDataItem56.TextWrap = True
        RadListDataItem57.Text = "Others"
        RadListDataItem57.TextWrap = True
        Me.ddlNoOfChildren1.Items.Add(RadListDataItem55)
        Me.ddlNoOfChildren1.Items.Add(RadListDataItem56)
        Me.ddlNoOfChildren1.Items.Add(RadListDataItem57)
        Me.ddlNoOfChildren1.Location = New System.Drawing.Point(114, 4)
        Me.ddlNoOfChildren1.Name = "ddlNoOfChildren1"
        Me.ddlNoOfChildren1.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren1.TabIndex = 2
        Me.ddlNoOfChildren1.ThemeName = "ValrelixETDS"
        '
        'ddlNoOfChildren6
        '
        Me.ddlNoOfChildren6.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem58.Text = "Select"
        RadListDataItem58.TextWrap = True
        RadListDataItem59.Text = "Metro"
        RadListDataItem59.TextWrap = True
        RadListDataItem60.Text = "Others"
        RadListDataItem60.TextWrap = True
        Me.ddlNoOfChildren6.Items.Add(RadListDataItem58)
        Me.ddlNoOfChildren6.Items.Add(RadListDataItem59)
        Me.ddlNoOfChildren6.Items.Add(RadListDataItem60)
        Me.ddlNoOfChildren6.Location = New System.Drawing.Point(114, 139)
        Me.ddlNoOfChildren6.Name = "ddlNoOfChildren6"
        Me.ddlNoOfChildren6.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren6.TabIndex = 37
        Me.ddlNoOfChildren6.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren6.Visible = False
        '
        'SNO23
        '
        Me.SNO23.AutoSize = True
        Me.SNO23.Location = New System.Drawing.Point(60, 598)
        Me.SNO23.Name = "SNO23"
        Me.SNO23.Size = New System.Drawing.Size(19, 13)
        Me.SNO23.TabIndex = 323
        Me.SNO23.Text = "23"
        Me.SNO23.Visible = False
        '
        'ddlNoOfChildren2
        '
        Me.ddlNoOfChildren2.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem61.Text = "Select"
        RadListDataItem61.TextWrap = True
        RadListDataItem62.Text = "Metro"
        RadListDataItem62.TextWrap = True
        RadListDataItem63.Text = "Others"
        RadListDataItem63.TextWrap = True
        Me.ddlNoOfChildren2.Items.Add(RadListDataItem61)
        Me.ddlNoOfChildren2.Items.Add(RadListDataItem62)
        Me.ddlNoOfChildren2.Items.Add(RadListDataItem63)
        Me.ddlNoOfChildren2.Location = New System.Drawing.Point(114, 31)
        Me.ddlNoOfChildren2.Name = "ddlNoOfChildren2"
        Me.ddlNoOfChildren2.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren2.TabIndex = 9
        Me.ddlNoOfChildren2.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren2.Visible = False
        '
        'ddlNoOfChildren5
        '
        Me.ddlNoOfChildren5.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem64.Text = "Select"
        RadListDataItem64.TextWrap = True
        RadListDataItem65.Text = "Metro"
        RadListDataItem65.TextWrap = True
        RadListDataItem66.Text = "Others"
        RadListDataItem66.TextWrap = True
        Me.ddlNoOfChildren5.Items.Add(RadListDataItem64)
        Me.ddlNoOfChildren5.Items.Add(RadListDataItem65)
        Me.ddlNoOfChildren5.Items.Add(RadListDataItem66)
        Me.ddlNoOfChildren5.Location = New System.Drawing.Point(114, 111)
        Me.ddlNoOfChildren5.Name = "ddlNoOfChildren5"
        Me.ddlNoOfChildren5.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren5.TabIndex = 30
        Me.ddlNoOfChildren5.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren5.Visible = False
        '
        'txtEA13
        '
        Me.txtEA13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA13.Enabled = False
        Me.txtEA13.Location = New System.Drawing.Point(383, 325)
        Me.txtEA13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA13.MaxLength = 15
        Me.txtEA13.Name = "txtEA13"
        Me.txtEA13.Size = New System.Drawing.Size(107, 20)
        Me.txtEA13.TabIndex = 89
        Me.txtEA13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA13.ThemeName = "ValrelixETDS"
        Me.txtEA13.Visible = False
        '
        'ddlNoOfChildren3
        '
        Me.ddlNoOfChildren3.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem67.Text = "Select"
        RadListDataItem67.TextWrap = True
        RadListDataItem68.Text = "Metro"
        RadListDataItem68.TextWrap = True
        RadListDataItem69.Text = "Others"
        RadListDataItem69.TextWrap = True
        Me.ddlNoOfChildren3.Items.Add(RadListDataItem67)
        Me.ddlNoOfChildren3.Items.Add(RadListDataItem68)
        Me.ddlNoOfChildren3.Items.Add(RadListDataItem69)
        Me.ddlNoOfChildren3.Location = New System.Drawing.Point(114, 57)
        Me.ddlNoOfChildren3.Name = "ddlNoOfChildren3"
        Me.ddlNoOfChildren3.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren3.TabIndex = 16
        Me.ddlNoOfChildren3.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren3.Visible = False
        '
        'SNO22
        '
        Me.SNO22.AutoSize = True
        Me.SNO22.Location = New System.Drawing.Point(60, 572)
        Me.SNO22.Name = "SNO22"
        Me.SNO22.Size = New System.Drawing.Size(19, 13)
        Me.SNO22.TabIndex = 322
        Me.SNO22.Text = "22"
        Me.SNO22.Visible = False
        '
        'ddlNoOfChildren4
        '
        Me.ddlNoOfChildren4.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem70.Text = "Select"
        RadListDataItem70.TextWrap = True
        RadListDataItem71.Text = "Metro"
        RadListDataItem71.TextWrap = True
        RadListDataItem72.Text = "Others"
        RadListDataItem72.TextWrap = True
        Me.ddlNoOfChildren4.Items.Add(RadListDataItem70)
        Me.ddlNoOfChildren4.Items.Add(RadListDataItem71)
        Me.ddlNoOfChildren4.Items.Add(RadListDataItem72)
        Me.ddlNoOfChildren4.Location = New System.Drawing.Point(114, 83)
        Me.ddlNoOfChildren4.Name = "ddlNoOfChildren4"
        Me.ddlNoOfChildren4.Size = New System.Drawing.Size(119, 20)
        Me.ddlNoOfChildren4.TabIndex = 23
        Me.ddlNoOfChildren4.ThemeName = "ValrelixETDS"
        Me.ddlNoOfChildren4.Visible = False
        '
        'txtAllowanceReceived10
        '
        Me.txtAllowanceReceived10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived10.Enabled = False
        Me.txtAllowanceReceived10.Location = New System.Drawing.Point(257, 244)
        Me.txtAllowanceReceived10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived10.MaxLength = 15
        Me.txtAllowanceReceived10.Name = "txtAllowanceReceived10"
        Me.txtAllowanceReceived10.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived10.TabIndex = 67
        Me.txtAllowanceReceived10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived10.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived10.Visible = False
        '
        'txtEA16
        '
        Me.txtEA16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA16.Enabled = False
        Me.txtEA16.Location = New System.Drawing.Point(383, 406)
        Me.txtEA16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA16.MaxLength = 15
        Me.txtEA16.Name = "txtEA16"
        Me.txtEA16.Size = New System.Drawing.Size(107, 20)
        Me.txtEA16.TabIndex = 110
        Me.txtEA16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA16.ThemeName = "ValrelixETDS"
        Me.txtEA16.Visible = False
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Location = New System.Drawing.Point(9, 597)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox23.TabIndex = 155
        Me.CheckBox23.UseVisualStyleBackColor = True
        Me.CheckBox23.Visible = False
        '
        'txtEA14
        '
        Me.txtEA14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA14.Enabled = False
        Me.txtEA14.Location = New System.Drawing.Point(383, 352)
        Me.txtEA14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA14.MaxLength = 15
        Me.txtEA14.Name = "txtEA14"
        Me.txtEA14.Size = New System.Drawing.Size(107, 20)
        Me.txtEA14.TabIndex = 96
        Me.txtEA14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA14.ThemeName = "ValrelixETDS"
        Me.txtEA14.Visible = False
        '
        'SNO9
        '
        Me.SNO9.AutoSize = True
        Me.SNO9.Location = New System.Drawing.Point(60, 221)
        Me.SNO9.Name = "SNO9"
        Me.SNO9.Size = New System.Drawing.Size(13, 13)
        Me.SNO9.TabIndex = 309
        Me.SNO9.Text = "9"
        Me.SNO9.Visible = False
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.Location = New System.Drawing.Point(9, 571)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox22.TabIndex = 148
        Me.CheckBox22.UseVisualStyleBackColor = True
        Me.CheckBox22.Visible = False
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(9, 166)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox7.TabIndex = 43
        Me.CheckBox7.UseVisualStyleBackColor = True
        Me.CheckBox7.Visible = False
        '
        'txtEA17
        '
        Me.txtEA17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA17.Enabled = False
        Me.txtEA17.Location = New System.Drawing.Point(383, 433)
        Me.txtEA17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA17.MaxLength = 15
        Me.txtEA17.Name = "txtEA17"
        Me.txtEA17.Size = New System.Drawing.Size(107, 20)
        Me.txtEA17.TabIndex = 117
        Me.txtEA17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA17.ThemeName = "ValrelixETDS"
        Me.txtEA17.Visible = False
        '
        'txtTA9
        '
        Me.txtTA9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA9.Enabled = False
        Me.txtTA9.Location = New System.Drawing.Point(510, 217)
        Me.txtTA9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA9.MaxLength = 15
        Me.txtTA9.Name = "txtTA9"
        Me.txtTA9.Size = New System.Drawing.Size(107, 20)
        Me.txtTA9.TabIndex = 62
        Me.txtTA9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA9.ThemeName = "ValrelixETDS"
        Me.txtTA9.Visible = False
        '
        'txtTA23
        '
        Me.txtTA23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA23.Enabled = False
        Me.txtTA23.Location = New System.Drawing.Point(510, 594)
        Me.txtTA23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA23.MaxLength = 15
        Me.txtTA23.Name = "txtTA23"
        Me.txtTA23.Size = New System.Drawing.Size(107, 20)
        Me.txtTA23.TabIndex = 160
        Me.txtTA23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA23.ThemeName = "ValrelixETDS"
        Me.txtTA23.Visible = False
        '
        'txtEA9
        '
        Me.txtEA9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA9.Enabled = False
        Me.txtEA9.Location = New System.Drawing.Point(383, 217)
        Me.txtEA9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA9.MaxLength = 15
        Me.txtEA9.Name = "txtEA9"
        Me.txtEA9.Size = New System.Drawing.Size(107, 20)
        Me.txtEA9.TabIndex = 61
        Me.txtEA9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA9.ThemeName = "ValrelixETDS"
        Me.txtEA9.Visible = False
        '
        'txtTA13
        '
        Me.txtTA13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA13.Enabled = False
        Me.txtTA13.Location = New System.Drawing.Point(510, 325)
        Me.txtTA13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA13.MaxLength = 15
        Me.txtTA13.Name = "txtTA13"
        Me.txtTA13.Size = New System.Drawing.Size(107, 20)
        Me.txtTA13.TabIndex = 90
        Me.txtTA13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA13.ThemeName = "ValrelixETDS"
        Me.txtTA13.Visible = False
        '
        'txtAllowanceReceived9
        '
        Me.txtAllowanceReceived9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived9.Enabled = False
        Me.txtAllowanceReceived9.Location = New System.Drawing.Point(257, 217)
        Me.txtAllowanceReceived9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived9.MaxLength = 15
        Me.txtAllowanceReceived9.Name = "txtAllowanceReceived9"
        Me.txtAllowanceReceived9.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived9.TabIndex = 60
        Me.txtAllowanceReceived9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived9.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived9.Visible = False
        '
        'txtTA22
        '
        Me.txtTA22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA22.Enabled = False
        Me.txtTA22.Location = New System.Drawing.Point(510, 568)
        Me.txtTA22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA22.MaxLength = 15
        Me.txtTA22.Name = "txtTA22"
        Me.txtTA22.Size = New System.Drawing.Size(107, 20)
        Me.txtTA22.TabIndex = 153
        Me.txtTA22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA22.ThemeName = "ValrelixETDS"
        Me.txtTA22.Visible = False
        '
        'txtTA16
        '
        Me.txtTA16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA16.Enabled = False
        Me.txtTA16.Location = New System.Drawing.Point(510, 406)
        Me.txtTA16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA16.MaxLength = 15
        Me.txtTA16.Name = "txtTA16"
        Me.txtTA16.Size = New System.Drawing.Size(107, 20)
        Me.txtTA16.TabIndex = 111
        Me.txtTA16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA16.ThemeName = "ValrelixETDS"
        Me.txtTA16.Visible = False
        '
        'txtEA23
        '
        Me.txtEA23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA23.Enabled = False
        Me.txtEA23.Location = New System.Drawing.Point(383, 594)
        Me.txtEA23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA23.MaxLength = 15
        Me.txtEA23.Name = "txtEA23"
        Me.txtEA23.Size = New System.Drawing.Size(107, 20)
        Me.txtEA23.TabIndex = 159
        Me.txtEA23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA23.ThemeName = "ValrelixETDS"
        Me.txtEA23.Visible = False
        '
        'txtTA14
        '
        Me.txtTA14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA14.Enabled = False
        Me.txtTA14.Location = New System.Drawing.Point(510, 352)
        Me.txtTA14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA14.MaxLength = 15
        Me.txtTA14.Name = "txtTA14"
        Me.txtTA14.Size = New System.Drawing.Size(107, 20)
        Me.txtTA14.TabIndex = 97
        Me.txtTA14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA14.ThemeName = "ValrelixETDS"
        Me.txtTA14.Visible = False
        '
        'SNO8
        '
        Me.SNO8.AutoSize = True
        Me.SNO8.Location = New System.Drawing.Point(60, 194)
        Me.SNO8.Name = "SNO8"
        Me.SNO8.Size = New System.Drawing.Size(13, 13)
        Me.SNO8.TabIndex = 308
        Me.SNO8.Text = "8"
        Me.SNO8.Visible = False
        '
        'txtEA22
        '
        Me.txtEA22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA22.Enabled = False
        Me.txtEA22.Location = New System.Drawing.Point(383, 568)
        Me.txtEA22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA22.MaxLength = 15
        Me.txtEA22.Name = "txtEA22"
        Me.txtEA22.Size = New System.Drawing.Size(107, 20)
        Me.txtEA22.TabIndex = 152
        Me.txtEA22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA22.ThemeName = "ValrelixETDS"
        Me.txtEA22.Visible = False
        '
        'SNO7
        '
        Me.SNO7.AutoSize = True
        Me.SNO7.Location = New System.Drawing.Point(60, 167)
        Me.SNO7.Name = "SNO7"
        Me.SNO7.Size = New System.Drawing.Size(13, 13)
        Me.SNO7.TabIndex = 307
        Me.SNO7.Text = "7"
        Me.SNO7.Visible = False
        '
        'txtTA17
        '
        Me.txtTA17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA17.Enabled = False
        Me.txtTA17.Location = New System.Drawing.Point(510, 433)
        Me.txtTA17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA17.MaxLength = 15
        Me.txtTA17.Name = "txtTA17"
        Me.txtTA17.Size = New System.Drawing.Size(107, 20)
        Me.txtTA17.TabIndex = 118
        Me.txtTA17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA17.ThemeName = "ValrelixETDS"
        Me.txtTA17.Visible = False
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(9, 193)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox8.TabIndex = 50
        Me.CheckBox8.UseVisualStyleBackColor = True
        Me.CheckBox8.Visible = False
        '
        'txtAllowanceReceived23
        '
        Me.txtAllowanceReceived23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived23.Enabled = False
        Me.txtAllowanceReceived23.Location = New System.Drawing.Point(257, 594)
        Me.txtAllowanceReceived23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived23.MaxLength = 15
        Me.txtAllowanceReceived23.Name = "txtAllowanceReceived23"
        Me.txtAllowanceReceived23.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived23.TabIndex = 158
        Me.txtAllowanceReceived23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived23.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived23.Visible = False
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(9, 220)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox9.TabIndex = 57
        Me.CheckBox9.UseVisualStyleBackColor = True
        Me.CheckBox9.Visible = False
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(9, 328)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox13.TabIndex = 85
        Me.CheckBox13.UseVisualStyleBackColor = True
        Me.CheckBox13.Visible = False
        '
        'txtTA8
        '
        Me.txtTA8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA8.Enabled = False
        Me.txtTA8.Location = New System.Drawing.Point(510, 190)
        Me.txtTA8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA8.MaxLength = 15
        Me.txtTA8.Name = "txtTA8"
        Me.txtTA8.Size = New System.Drawing.Size(107, 20)
        Me.txtTA8.TabIndex = 55
        Me.txtTA8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA8.ThemeName = "ValrelixETDS"
        Me.txtTA8.Visible = False
        '
        'txtTA7
        '
        Me.txtTA7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA7.Enabled = False
        Me.txtTA7.Location = New System.Drawing.Point(510, 163)
        Me.txtTA7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA7.MaxLength = 15
        Me.txtTA7.Name = "txtTA7"
        Me.txtTA7.Size = New System.Drawing.Size(107, 20)
        Me.txtTA7.TabIndex = 48
        Me.txtTA7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA7.ThemeName = "ValrelixETDS"
        Me.txtTA7.Visible = False
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Location = New System.Drawing.Point(9, 409)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox16.TabIndex = 106
        Me.CheckBox16.UseVisualStyleBackColor = True
        Me.CheckBox16.Visible = False
        '
        'txtEA8
        '
        Me.txtEA8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA8.Enabled = False
        Me.txtEA8.Location = New System.Drawing.Point(383, 190)
        Me.txtEA8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA8.MaxLength = 15
        Me.txtEA8.Name = "txtEA8"
        Me.txtEA8.Size = New System.Drawing.Size(107, 20)
        Me.txtEA8.TabIndex = 54
        Me.txtEA8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA8.ThemeName = "ValrelixETDS"
        Me.txtEA8.Visible = False
        '
        'txtAllowanceReceived22
        '
        Me.txtAllowanceReceived22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived22.Enabled = False
        Me.txtAllowanceReceived22.Location = New System.Drawing.Point(257, 568)
        Me.txtAllowanceReceived22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived22.MaxLength = 15
        Me.txtAllowanceReceived22.Name = "txtAllowanceReceived22"
        Me.txtAllowanceReceived22.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived22.TabIndex = 151
        Me.txtAllowanceReceived22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived22.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived22.Visible = False
        '
        'txtEA7
        '
        Me.txtEA7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA7.Enabled = False
        Me.txtEA7.Location = New System.Drawing.Point(383, 163)
        Me.txtEA7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA7.MaxLength = 15
        Me.txtEA7.Name = "txtEA7"
        Me.txtEA7.Size = New System.Drawing.Size(107, 20)
        Me.txtEA7.TabIndex = 47
        Me.txtEA7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA7.ThemeName = "ValrelixETDS"
        Me.txtEA7.Visible = False
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New System.Drawing.Point(9, 355)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox14.TabIndex = 92
        Me.CheckBox14.UseVisualStyleBackColor = True
        Me.CheckBox14.Visible = False
        '
        'txtAllowanceReceived8
        '
        Me.txtAllowanceReceived8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived8.Enabled = False
        Me.txtAllowanceReceived8.Location = New System.Drawing.Point(257, 190)
        Me.txtAllowanceReceived8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived8.MaxLength = 15
        Me.txtAllowanceReceived8.Name = "txtAllowanceReceived8"
        Me.txtAllowanceReceived8.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived8.TabIndex = 53
        Me.txtAllowanceReceived8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived8.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived8.Visible = False
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Location = New System.Drawing.Point(9, 436)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox17.TabIndex = 113
        Me.CheckBox17.UseVisualStyleBackColor = True
        Me.CheckBox17.Visible = False
        '
        'txtAllowanceReceived7
        '
        Me.txtAllowanceReceived7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived7.Enabled = False
        Me.txtAllowanceReceived7.Location = New System.Drawing.Point(257, 163)
        Me.txtAllowanceReceived7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived7.MaxLength = 15
        Me.txtAllowanceReceived7.Name = "txtAllowanceReceived7"
        Me.txtAllowanceReceived7.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived7.TabIndex = 46
        Me.txtAllowanceReceived7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived7.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived7.Visible = False
        '
        'SNO13
        '
        Me.SNO13.AutoSize = True
        Me.SNO13.Location = New System.Drawing.Point(60, 329)
        Me.SNO13.Name = "SNO13"
        Me.SNO13.Size = New System.Drawing.Size(19, 13)
        Me.SNO13.TabIndex = 313
        Me.SNO13.Text = "13"
        Me.SNO13.Visible = False
        '
        'SNO21
        '
        Me.SNO21.AutoSize = True
        Me.SNO21.Location = New System.Drawing.Point(60, 545)
        Me.SNO21.Name = "SNO21"
        Me.SNO21.Size = New System.Drawing.Size(19, 13)
        Me.SNO21.TabIndex = 321
        Me.SNO21.Text = "21"
        Me.SNO21.Visible = False
        '
        'SNO16
        '
        Me.SNO16.AutoSize = True
        Me.SNO16.Location = New System.Drawing.Point(60, 410)
        Me.SNO16.Name = "SNO16"
        Me.SNO16.Size = New System.Drawing.Size(19, 13)
        Me.SNO16.TabIndex = 316
        Me.SNO16.Text = "16"
        Me.SNO16.Visible = False
        '
        'SNO6
        '
        Me.SNO6.AutoSize = True
        Me.SNO6.Location = New System.Drawing.Point(60, 140)
        Me.SNO6.Name = "SNO6"
        Me.SNO6.Size = New System.Drawing.Size(13, 13)
        Me.SNO6.TabIndex = 306
        Me.SNO6.Text = "6"
        Me.SNO6.Visible = False
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.Location = New System.Drawing.Point(9, 544)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox21.TabIndex = 141
        Me.CheckBox21.UseVisualStyleBackColor = True
        Me.CheckBox21.Visible = False
        '
        'SNO3
        '
        Me.SNO3.AutoSize = True
        Me.SNO3.Location = New System.Drawing.Point(60, 58)
        Me.SNO3.Name = "SNO3"
        Me.SNO3.Size = New System.Drawing.Size(13, 13)
        Me.SNO3.TabIndex = 303
        Me.SNO3.Text = "3"
        Me.SNO3.Visible = False
        '
        'SNO14
        '
        Me.SNO14.AutoSize = True
        Me.SNO14.Location = New System.Drawing.Point(60, 356)
        Me.SNO14.Name = "SNO14"
        Me.SNO14.Size = New System.Drawing.Size(19, 13)
        Me.SNO14.TabIndex = 314
        Me.SNO14.Text = "14"
        Me.SNO14.Visible = False
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(9, 83)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox4.TabIndex = 22
        Me.CheckBox4.UseVisualStyleBackColor = True
        Me.CheckBox4.Visible = False
        '
        'txtTA21
        '
        Me.txtTA21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA21.Enabled = False
        Me.txtTA21.Location = New System.Drawing.Point(510, 541)
        Me.txtTA21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA21.MaxLength = 15
        Me.txtTA21.Name = "txtTA21"
        Me.txtTA21.Size = New System.Drawing.Size(107, 20)
        Me.txtTA21.TabIndex = 146
        Me.txtTA21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA21.ThemeName = "ValrelixETDS"
        Me.txtTA21.Visible = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(9, 57)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3.TabIndex = 15
        Me.CheckBox3.UseVisualStyleBackColor = True
        Me.CheckBox3.Visible = False
        '
        'SNO17
        '
        Me.SNO17.AutoSize = True
        Me.SNO17.Location = New System.Drawing.Point(60, 437)
        Me.SNO17.Name = "SNO17"
        Me.SNO17.Size = New System.Drawing.Size(19, 13)
        Me.SNO17.TabIndex = 317
        Me.SNO17.Text = "17"
        Me.SNO17.Visible = False
        '
        'txtTA6
        '
        Me.txtTA6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA6.Enabled = False
        Me.txtTA6.Location = New System.Drawing.Point(510, 136)
        Me.txtTA6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA6.MaxLength = 15
        Me.txtTA6.Name = "txtTA6"
        Me.txtTA6.Size = New System.Drawing.Size(107, 20)
        Me.txtTA6.TabIndex = 41
        Me.txtTA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA6.ThemeName = "ValrelixETDS"
        Me.txtTA6.Visible = False
        '
        'txtEA21
        '
        Me.txtEA21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA21.Enabled = False
        Me.txtEA21.Location = New System.Drawing.Point(383, 541)
        Me.txtEA21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA21.MaxLength = 15
        Me.txtEA21.Name = "txtEA21"
        Me.txtEA21.Size = New System.Drawing.Size(107, 20)
        Me.txtEA21.TabIndex = 145
        Me.txtEA21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA21.ThemeName = "ValrelixETDS"
        Me.txtEA21.Visible = False
        '
        'txtTA3
        '
        Me.txtTA3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA3.Enabled = False
        Me.txtTA3.Location = New System.Drawing.Point(510, 54)
        Me.txtTA3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA3.MaxLength = 15
        Me.txtTA3.Name = "txtTA3"
        Me.txtTA3.Size = New System.Drawing.Size(107, 20)
        Me.txtTA3.TabIndex = 20
        Me.txtTA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA3.ThemeName = "ValrelixETDS"
        Me.txtTA3.Visible = False
        '
        'txtEA6
        '
        Me.txtEA6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA6.Enabled = False
        Me.txtEA6.Location = New System.Drawing.Point(383, 136)
        Me.txtEA6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA6.MaxLength = 15
        Me.txtEA6.Name = "txtEA6"
        Me.txtEA6.Size = New System.Drawing.Size(107, 20)
        Me.txtEA6.TabIndex = 40
        Me.txtEA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA6.ThemeName = "ValrelixETDS"
        Me.txtEA6.Visible = False
        '
        'txtAllowanceReceived21
        '
        Me.txtAllowanceReceived21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived21.Enabled = False
        Me.txtAllowanceReceived21.Location = New System.Drawing.Point(257, 541)
        Me.txtAllowanceReceived21.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived21.MaxLength = 15
        Me.txtAllowanceReceived21.Name = "txtAllowanceReceived21"
        Me.txtAllowanceReceived21.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived21.TabIndex = 144
        Me.txtAllowanceReceived21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived21.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived21.Visible = False
        '
        'txtEA3
        '
        Me.txtEA3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA3.Enabled = False
        Me.txtEA3.Location = New System.Drawing.Point(383, 54)
        Me.txtEA3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA3.MaxLength = 15
        Me.txtEA3.Name = "txtEA3"
        Me.txtEA3.Size = New System.Drawing.Size(107, 20)
        Me.txtEA3.TabIndex = 19
        Me.txtEA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA3.ThemeName = "ValrelixETDS"
        Me.txtEA3.Visible = False
        '
        'txtAllowanceReceived6
        '
        Me.txtAllowanceReceived6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived6.Enabled = False
        Me.txtAllowanceReceived6.Location = New System.Drawing.Point(257, 136)
        Me.txtAllowanceReceived6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived6.MaxLength = 15
        Me.txtAllowanceReceived6.Name = "txtAllowanceReceived6"
        Me.txtAllowanceReceived6.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived6.TabIndex = 39
        Me.txtAllowanceReceived6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived6.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived6.Visible = False
        '
        'txtAllowanceReceived3
        '
        Me.txtAllowanceReceived3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived3.Enabled = False
        Me.txtAllowanceReceived3.Location = New System.Drawing.Point(257, 54)
        Me.txtAllowanceReceived3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived3.MaxLength = 15
        Me.txtAllowanceReceived3.Name = "txtAllowanceReceived3"
        Me.txtAllowanceReceived3.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived3.TabIndex = 18
        Me.txtAllowanceReceived3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived3.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived3.Visible = False
        '
        'SNO20
        '
        Me.SNO20.AutoSize = True
        Me.SNO20.Location = New System.Drawing.Point(60, 518)
        Me.SNO20.Name = "SNO20"
        Me.SNO20.Size = New System.Drawing.Size(19, 13)
        Me.SNO20.TabIndex = 320
        Me.SNO20.Text = "20"
        Me.SNO20.Visible = False
        '
        'SNO5
        '
        Me.SNO5.AutoSize = True
        Me.SNO5.Location = New System.Drawing.Point(60, 112)
        Me.SNO5.Name = "SNO5"
        Me.SNO5.Size = New System.Drawing.Size(13, 13)
        Me.SNO5.TabIndex = 305
        Me.SNO5.Text = "5"
        Me.SNO5.Visible = False
        '
        'SNO19
        '
        Me.SNO19.AutoSize = True
        Me.SNO19.Location = New System.Drawing.Point(60, 491)
        Me.SNO19.Name = "SNO19"
        Me.SNO19.Size = New System.Drawing.Size(19, 13)
        Me.SNO19.TabIndex = 319
        Me.SNO19.Text = "19"
        Me.SNO19.Visible = False
        '
        'SNO2
        '
        Me.SNO2.AutoSize = True
        Me.SNO2.Location = New System.Drawing.Point(60, 32)
        Me.SNO2.Name = "SNO2"
        Me.SNO2.Size = New System.Drawing.Size(13, 13)
        Me.SNO2.TabIndex = 302
        Me.SNO2.Text = "2"
        Me.SNO2.Visible = False
        '
        'txtAllowanceReceived15
        '
        Me.txtAllowanceReceived15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived15.Enabled = False
        Me.txtAllowanceReceived15.Location = New System.Drawing.Point(257, 379)
        Me.txtAllowanceReceived15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived15.MaxLength = 15
        Me.txtAllowanceReceived15.Name = "txtAllowanceReceived15"
        Me.txtAllowanceReceived15.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived15.TabIndex = 102
        Me.txtAllowanceReceived15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived15.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived15.Visible = False
        '
        'SNO4
        '
        Me.SNO4.AutoSize = True
        Me.SNO4.Location = New System.Drawing.Point(60, 84)
        Me.SNO4.Name = "SNO4"
        Me.SNO4.Size = New System.Drawing.Size(13, 13)
        Me.SNO4.TabIndex = 304
        Me.SNO4.Text = "4"
        Me.SNO4.Visible = False
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.Location = New System.Drawing.Point(9, 517)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox20.TabIndex = 134
        Me.CheckBox20.UseVisualStyleBackColor = True
        Me.CheckBox20.Visible = False
        '
        'SNO1
        '
        Me.SNO1.AutoSize = True
        Me.SNO1.Location = New System.Drawing.Point(60, 6)
        Me.SNO1.Name = "SNO1"
        Me.SNO1.Size = New System.Drawing.Size(13, 13)
        Me.SNO1.TabIndex = 301
        Me.SNO1.Text = "1"
        '
        'txtAllowanceReceived18
        '
        Me.txtAllowanceReceived18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived18.Enabled = False
        Me.txtAllowanceReceived18.Location = New System.Drawing.Point(257, 460)
        Me.txtAllowanceReceived18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived18.MaxLength = 15
        Me.txtAllowanceReceived18.Name = "txtAllowanceReceived18"
        Me.txtAllowanceReceived18.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived18.TabIndex = 123
        Me.txtAllowanceReceived18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived18.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived18.Visible = False
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(9, 111)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox5.TabIndex = 29
        Me.CheckBox5.UseVisualStyleBackColor = True
        Me.CheckBox5.Visible = False
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Location = New System.Drawing.Point(9, 490)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox19.TabIndex = 127
        Me.CheckBox19.UseVisualStyleBackColor = True
        Me.CheckBox19.Visible = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(9, 31)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 8
        Me.CheckBox2.UseVisualStyleBackColor = True
        Me.CheckBox2.Visible = False
        '
        'txtEA15
        '
        Me.txtEA15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA15.Enabled = False
        Me.txtEA15.Location = New System.Drawing.Point(383, 379)
        Me.txtEA15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA15.MaxLength = 15
        Me.txtEA15.Name = "txtEA15"
        Me.txtEA15.Size = New System.Drawing.Size(107, 20)
        Me.txtEA15.TabIndex = 103
        Me.txtEA15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA15.ThemeName = "ValrelixETDS"
        Me.txtEA15.Visible = False
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(8, 139)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox6.TabIndex = 36
        Me.CheckBox6.UseVisualStyleBackColor = True
        Me.CheckBox6.Visible = False
        '
        'txtTA20
        '
        Me.txtTA20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA20.Enabled = False
        Me.txtTA20.Location = New System.Drawing.Point(510, 514)
        Me.txtTA20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA20.MaxLength = 15
        Me.txtTA20.Name = "txtTA20"
        Me.txtTA20.Size = New System.Drawing.Size(107, 20)
        Me.txtTA20.TabIndex = 139
        Me.txtTA20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA20.ThemeName = "ValrelixETDS"
        Me.txtTA20.Visible = False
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
        'txtEA18
        '
        Me.txtEA18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA18.Enabled = False
        Me.txtEA18.Location = New System.Drawing.Point(383, 460)
        Me.txtEA18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA18.MaxLength = 15
        Me.txtEA18.Name = "txtEA18"
        Me.txtEA18.Size = New System.Drawing.Size(107, 20)
        Me.txtEA18.TabIndex = 124
        Me.txtEA18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA18.ThemeName = "ValrelixETDS"
        Me.txtEA18.Visible = False
        '
        'txtTA5
        '
        Me.txtTA5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA5.Enabled = False
        Me.txtTA5.Location = New System.Drawing.Point(510, 108)
        Me.txtTA5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA5.MaxLength = 15
        Me.txtTA5.Name = "txtTA5"
        Me.txtTA5.Size = New System.Drawing.Size(107, 20)
        Me.txtTA5.TabIndex = 34
        Me.txtTA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA5.ThemeName = "ValrelixETDS"
        Me.txtTA5.Visible = False
        '
        'txtTA19
        '
        Me.txtTA19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA19.Enabled = False
        Me.txtTA19.Location = New System.Drawing.Point(510, 487)
        Me.txtTA19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA19.MaxLength = 15
        Me.txtTA19.Name = "txtTA19"
        Me.txtTA19.Size = New System.Drawing.Size(107, 20)
        Me.txtTA19.TabIndex = 132
        Me.txtTA19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA19.ThemeName = "ValrelixETDS"
        Me.txtTA19.Visible = False
        '
        'txtTA2
        '
        Me.txtTA2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA2.Enabled = False
        Me.txtTA2.Location = New System.Drawing.Point(510, 28)
        Me.txtTA2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA2.MaxLength = 15
        Me.txtTA2.Name = "txtTA2"
        Me.txtTA2.Size = New System.Drawing.Size(107, 20)
        Me.txtTA2.TabIndex = 13
        Me.txtTA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA2.ThemeName = "ValrelixETDS"
        Me.txtTA2.Visible = False
        '
        'txtTA15
        '
        Me.txtTA15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA15.Enabled = False
        Me.txtTA15.Location = New System.Drawing.Point(510, 379)
        Me.txtTA15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA15.MaxLength = 15
        Me.txtTA15.Name = "txtTA15"
        Me.txtTA15.Size = New System.Drawing.Size(107, 20)
        Me.txtTA15.TabIndex = 104
        Me.txtTA15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA15.ThemeName = "ValrelixETDS"
        Me.txtTA15.Visible = False
        '
        'txtTA4
        '
        Me.txtTA4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA4.Enabled = False
        Me.txtTA4.Location = New System.Drawing.Point(510, 80)
        Me.txtTA4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA4.MaxLength = 15
        Me.txtTA4.Name = "txtTA4"
        Me.txtTA4.Size = New System.Drawing.Size(107, 20)
        Me.txtTA4.TabIndex = 27
        Me.txtTA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA4.ThemeName = "ValrelixETDS"
        Me.txtTA4.Visible = False
        '
        'txtEA20
        '
        Me.txtEA20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA20.Enabled = False
        Me.txtEA20.Location = New System.Drawing.Point(383, 514)
        Me.txtEA20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA20.MaxLength = 15
        Me.txtEA20.Name = "txtEA20"
        Me.txtEA20.Size = New System.Drawing.Size(107, 20)
        Me.txtEA20.TabIndex = 138
        Me.txtEA20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA20.ThemeName = "ValrelixETDS"
        Me.txtEA20.Visible = False
        '
        'txtTA1
        '
        Me.txtTA1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA1.Enabled = False
        Me.txtTA1.Location = New System.Drawing.Point(510, 3)
        Me.txtTA1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA1.MaxLength = 15
        Me.txtTA1.Name = "txtTA1"
        Me.txtTA1.Size = New System.Drawing.Size(107, 20)
        Me.txtTA1.TabIndex = 6
        Me.txtTA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA1.ThemeName = "ValrelixETDS"
        '
        'txtTA18
        '
        Me.txtTA18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTA18.Enabled = False
        Me.txtTA18.Location = New System.Drawing.Point(510, 460)
        Me.txtTA18.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTA18.MaxLength = 15
        Me.txtTA18.Name = "txtTA18"
        Me.txtTA18.Size = New System.Drawing.Size(107, 20)
        Me.txtTA18.TabIndex = 125
        Me.txtTA18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTA18.ThemeName = "ValrelixETDS"
        Me.txtTA18.Visible = False
        '
        'txtEA5
        '
        Me.txtEA5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA5.Enabled = False
        Me.txtEA5.Location = New System.Drawing.Point(383, 108)
        Me.txtEA5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA5.MaxLength = 15
        Me.txtEA5.Name = "txtEA5"
        Me.txtEA5.Size = New System.Drawing.Size(107, 20)
        Me.txtEA5.TabIndex = 33
        Me.txtEA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA5.ThemeName = "ValrelixETDS"
        Me.txtEA5.Visible = False
        '
        'txtEA19
        '
        Me.txtEA19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA19.Enabled = False
        Me.txtEA19.Location = New System.Drawing.Point(383, 487)
        Me.txtEA19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA19.MaxLength = 15
        Me.txtEA19.Name = "txtEA19"
        Me.txtEA19.Size = New System.Drawing.Size(107, 20)
        Me.txtEA19.TabIndex = 131
        Me.txtEA19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA19.ThemeName = "ValrelixETDS"
        Me.txtEA19.Visible = False
        '
        'txtEA2
        '
        Me.txtEA2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA2.Enabled = False
        Me.txtEA2.Location = New System.Drawing.Point(383, 28)
        Me.txtEA2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA2.MaxLength = 15
        Me.txtEA2.Name = "txtEA2"
        Me.txtEA2.Size = New System.Drawing.Size(107, 20)
        Me.txtEA2.TabIndex = 12
        Me.txtEA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA2.ThemeName = "ValrelixETDS"
        Me.txtEA2.Visible = False
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Location = New System.Drawing.Point(9, 382)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox15.TabIndex = 99
        Me.CheckBox15.UseVisualStyleBackColor = True
        Me.CheckBox15.Visible = False
        '
        'txtEA4
        '
        Me.txtEA4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA4.Enabled = False
        Me.txtEA4.Location = New System.Drawing.Point(383, 80)
        Me.txtEA4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA4.MaxLength = 15
        Me.txtEA4.Name = "txtEA4"
        Me.txtEA4.Size = New System.Drawing.Size(107, 20)
        Me.txtEA4.TabIndex = 26
        Me.txtEA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA4.ThemeName = "ValrelixETDS"
        Me.txtEA4.Visible = False
        '
        'txtAllowanceReceived20
        '
        Me.txtAllowanceReceived20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived20.Enabled = False
        Me.txtAllowanceReceived20.Location = New System.Drawing.Point(257, 514)
        Me.txtAllowanceReceived20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived20.MaxLength = 15
        Me.txtAllowanceReceived20.Name = "txtAllowanceReceived20"
        Me.txtAllowanceReceived20.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived20.TabIndex = 137
        Me.txtAllowanceReceived20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived20.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived20.Visible = False
        '
        'txtEA1
        '
        Me.txtEA1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEA1.Enabled = False
        Me.txtEA1.Location = New System.Drawing.Point(383, 3)
        Me.txtEA1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEA1.MaxLength = 15
        Me.txtEA1.Name = "txtEA1"
        Me.txtEA1.Size = New System.Drawing.Size(107, 20)
        Me.txtEA1.TabIndex = 5
        Me.txtEA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEA1.ThemeName = "ValrelixETDS"
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Location = New System.Drawing.Point(9, 463)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox18.TabIndex = 120
        Me.CheckBox18.UseVisualStyleBackColor = True
        Me.CheckBox18.Visible = False
        '
        'txtAllowanceReceived5
        '
        Me.txtAllowanceReceived5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived5.Enabled = False
        Me.txtAllowanceReceived5.Location = New System.Drawing.Point(257, 108)
        Me.txtAllowanceReceived5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived5.MaxLength = 15
        Me.txtAllowanceReceived5.Name = "txtAllowanceReceived5"
        Me.txtAllowanceReceived5.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived5.TabIndex = 32
        Me.txtAllowanceReceived5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived5.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived5.Visible = False
        '
        'txtAllowanceReceived2
        '
        Me.txtAllowanceReceived2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived2.Enabled = False
        Me.txtAllowanceReceived2.Location = New System.Drawing.Point(257, 28)
        Me.txtAllowanceReceived2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived2.MaxLength = 15
        Me.txtAllowanceReceived2.Name = "txtAllowanceReceived2"
        Me.txtAllowanceReceived2.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived2.TabIndex = 11
        Me.txtAllowanceReceived2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived2.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived2.Visible = False
        '
        'SNO15
        '
        Me.SNO15.AutoSize = True
        Me.SNO15.Location = New System.Drawing.Point(60, 383)
        Me.SNO15.Name = "SNO15"
        Me.SNO15.Size = New System.Drawing.Size(19, 13)
        Me.SNO15.TabIndex = 315
        Me.SNO15.Text = "15"
        Me.SNO15.Visible = False
        '
        'txtAllowanceReceived19
        '
        Me.txtAllowanceReceived19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived19.Enabled = False
        Me.txtAllowanceReceived19.Location = New System.Drawing.Point(257, 487)
        Me.txtAllowanceReceived19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived19.MaxLength = 15
        Me.txtAllowanceReceived19.Name = "txtAllowanceReceived19"
        Me.txtAllowanceReceived19.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived19.TabIndex = 130
        Me.txtAllowanceReceived19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived19.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived19.Visible = False
        '
        'SNO18
        '
        Me.SNO18.AutoSize = True
        Me.SNO18.Location = New System.Drawing.Point(60, 464)
        Me.SNO18.Name = "SNO18"
        Me.SNO18.Size = New System.Drawing.Size(19, 13)
        Me.SNO18.TabIndex = 318
        Me.SNO18.Text = "18"
        Me.SNO18.Visible = False
        '
        'txtAllowanceReceived4
        '
        Me.txtAllowanceReceived4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived4.Enabled = False
        Me.txtAllowanceReceived4.Location = New System.Drawing.Point(257, 80)
        Me.txtAllowanceReceived4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived4.MaxLength = 15
        Me.txtAllowanceReceived4.Name = "txtAllowanceReceived4"
        Me.txtAllowanceReceived4.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived4.TabIndex = 25
        Me.txtAllowanceReceived4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived4.ThemeName = "ValrelixETDS"
        Me.txtAllowanceReceived4.Visible = False
        '
        'txtAllowanceReceived1
        '
        Me.txtAllowanceReceived1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceived1.Enabled = False
        Me.txtAllowanceReceived1.Location = New System.Drawing.Point(257, 3)
        Me.txtAllowanceReceived1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceived1.MaxLength = 15
        Me.txtAllowanceReceived1.Name = "txtAllowanceReceived1"
        Me.txtAllowanceReceived1.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceived1.TabIndex = 4
        Me.txtAllowanceReceived1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceived1.ThemeName = "ValrelixETDS"
        '
        'AddNewRowLabel
        '
        Me.AddNewRowLabel.AutoSize = True
        Me.AddNewRowLabel.Location = New System.Drawing.Point(9, 68)
        Me.AddNewRowLabel.Name = "AddNewRowLabel"
        Me.AddNewRowLabel.Size = New System.Drawing.Size(65, 13)
        Me.AddNewRowLabel.TabIndex = 169
        Me.AddNewRowLabel.TabStop = True
        Me.AddNewRowLabel.Text = "+ Add New"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.Location = New System.Drawing.Point(471, 396)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 176
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Enabled = False
        Me.resetButton.Location = New System.Drawing.Point(385, 396)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 175
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(301, 396)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 174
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
        Me.btnSave.Location = New System.Drawing.Point(219, 396)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 173
        Me.btnSave.Text = "Save"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(51, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 15)
        Me.Label2.TabIndex = 325
        Me.Label2.Text = "S.No"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(261, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 16)
        Me.Label4.TabIndex = 328
        Me.Label4.Text = "Amount received"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(513, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 17)
        Me.Label6.TabIndex = 330
        Me.Label6.Text = "Taxable allowance"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(379, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(123, 17)
        Me.Label5.TabIndex = 329
        Me.Label5.Text = "Exempted allowance"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtTaxablePerquisiteTotal
        '
        Me.txtTaxablePerquisiteTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxablePerquisiteTotal.Enabled = False
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(513, 70)
        Me.txtTaxablePerquisiteTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxablePerquisiteTotal.MaxLength = 15
        Me.txtTaxablePerquisiteTotal.Name = "txtTaxablePerquisiteTotal"
        Me.txtTaxablePerquisiteTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtTaxablePerquisiteTotal.TabIndex = 172
        Me.txtTaxablePerquisiteTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxablePerquisiteTotal.ThemeName = "ValrelixETDS"
        '
        'totalLabel
        '
        Me.totalLabel.AutoSize = True
        Me.totalLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totalLabel.Location = New System.Drawing.Point(204, 73)
        Me.totalLabel.Name = "totalLabel"
        Me.totalLabel.Size = New System.Drawing.Size(34, 15)
        Me.totalLabel.TabIndex = 331
        Me.totalLabel.Text = "Total"
        '
        'txtEATotal
        '
        Me.txtEATotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtEATotal.Enabled = False
        Me.txtEATotal.Location = New System.Drawing.Point(386, 70)
        Me.txtEATotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEATotal.MaxLength = 15
        Me.txtEATotal.Name = "txtEATotal"
        Me.txtEATotal.Size = New System.Drawing.Size(107, 20)
        Me.txtEATotal.TabIndex = 171
        Me.txtEATotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtEATotal.ThemeName = "ValrelixETDS"
        '
        'txtAllowanceReceivedTotal
        '
        Me.txtAllowanceReceivedTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAllowanceReceivedTotal.Enabled = False
        Me.txtAllowanceReceivedTotal.Location = New System.Drawing.Point(260, 70)
        Me.txtAllowanceReceivedTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAllowanceReceivedTotal.MaxLength = 15
        Me.txtAllowanceReceivedTotal.Name = "txtAllowanceReceivedTotal"
        Me.txtAllowanceReceivedTotal.Size = New System.Drawing.Size(107, 20)
        Me.txtAllowanceReceivedTotal.TabIndex = 170
        Me.txtAllowanceReceivedTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAllowanceReceivedTotal.ThemeName = "ValrelixETDS"
        '
        'frmChildHostelAllowance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(765, 429)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "frmChildHostelAllowance"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Children hotel allowance"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.MI24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MI18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlNoOfChildren4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTA18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEA1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceived1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEATotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllowanceReceivedTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
