Partial Class frmAccomodationOtherThanHotelPerquisite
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlAccomOld = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.chkIsRFAAuto = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnComp12 = New Telerik.WinControls.UI.RadButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnComp11 = New Telerik.WinControls.UI.RadButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnComp10 = New Telerik.WinControls.UI.RadButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnComp9 = New Telerik.WinControls.UI.RadButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnComp8 = New Telerik.WinControls.UI.RadButton()
        Me.chkIsEmployer12 = New System.Windows.Forms.CheckBox()
        Me.btnComp7 = New Telerik.WinControls.UI.RadButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnComp6 = New Telerik.WinControls.UI.RadButton()
        Me.chkIsEmployer11 = New System.Windows.Forms.CheckBox()
        Me.btnComp5 = New Telerik.WinControls.UI.RadButton()
        Me.chkIsEmployer10 = New System.Windows.Forms.CheckBox()
        Me.btnComp4 = New Telerik.WinControls.UI.RadButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnComp3 = New Telerik.WinControls.UI.RadButton()
        Me.chkIsEmployer9 = New System.Windows.Forms.CheckBox()
        Me.btnComp2 = New Telerik.WinControls.UI.RadButton()
        Me.chkIsEmployer8 = New System.Windows.Forms.CheckBox()
        Me.btnComp1 = New Telerik.WinControls.UI.RadButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.chkIsEmployer7 = New System.Windows.Forms.CheckBox()
        Me.txtTotalPerquisiteValue = New Telerik.WinControls.UI.RadTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.chkIsEmployer6 = New System.Windows.Forms.CheckBox()
        Me.txtPerquisiteValue2 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIfFunished12 = New System.Windows.Forms.CheckBox()
        Me.txtAmoRec2 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIfFunished11 = New System.Windows.Forms.CheckBox()
        Me.txtPerquisiteValue11 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIsEmployer5 = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.chkIfFunished10 = New System.Windows.Forms.CheckBox()
        Me.txtPerquisiteValue3 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTotalAmountRecovered = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIfFunished9 = New System.Windows.Forms.CheckBox()
        Me.txtPerquisiteValue12 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIsEmployer4 = New System.Windows.Forms.CheckBox()
        Me.txtHireCharge2 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIfFunished8 = New System.Windows.Forms.CheckBox()
        Me.txtPerquisiteValue4 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAmoRec11 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIfFunished7 = New System.Windows.Forms.CheckBox()
        Me.txtPerquisiteValue5 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIsEmployer3 = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ddCityPopulation12 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtPerquisiteValue6 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIfFunished6 = New System.Windows.Forms.CheckBox()
        Me.txtAmoRec3 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddCityPopulation11 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtPerquisiteValue7 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddCityPopulation10 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtTotalHireCharges = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIfFunished5 = New System.Windows.Forms.CheckBox()
        Me.txtPerquisiteValue1 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddCityPopulation9 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtAmoRec12 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIsEmployer2 = New System.Windows.Forms.CheckBox()
        Me.txtPerquisiteValue8 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddCityPopulation8 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtFurniture2 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIfFunished4 = New System.Windows.Forms.CheckBox()
        Me.txtPerquisiteValue9 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddCityPopulation7 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtAmoRec4 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddCityPopulation6 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtPerquisiteValue10 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIfFunished3 = New System.Windows.Forms.CheckBox()
        Me.txtHireCharge11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec5 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddCityPopulation5 = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtSalary6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec6 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIsEmployer1 = New System.Windows.Forms.CheckBox()
        Me.txtHireCharge3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec7 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddCityPopulation4 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtTotalCost = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec8 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIfFunished2 = New System.Windows.Forms.CheckBox()
        Me.txtHireCharge4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec1 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddCityPopulation3 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtRent2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtHireCharge5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec10 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddCityPopulation2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtFurniture11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRent8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHireCharge12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary3 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtRent9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHireCharge6 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkIfFunished1 = New System.Windows.Forms.CheckBox()
        Me.txtFurniture3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRent7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHireCharge7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotalRent = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRent6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHireCharge1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtFurniture4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRent10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHireCharge8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRent5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHireCharge10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFurniture12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRent1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHireCharge9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotalSalary = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRent11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFurniture9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFurniture5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRent4 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFurniture8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFurniture1 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddCityPopulation1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtRent3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFurniture7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFurniture6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRent12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSalary2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFurniture10 = New Telerik.WinControls.UI.RadTextBox()
        Me.pnlAccom = New System.Windows.Forms.Panel()
        Me.pnlAccomNew = New System.Windows.Forms.Panel()
        Me.txtCostOfInflation = New Telerik.WinControls.UI.RadTextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtValOfPerquiste = New Telerik.WinControls.UI.RadTextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtIndValOfPerFirstFY = New Telerik.WinControls.UI.RadTextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtValOfPerFirstFY = New Telerik.WinControls.UI.RadTextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ddlFirstFinYear = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.RdNo = New System.Windows.Forms.RadioButton()
        Me.RdYes = New System.Windows.Forms.RadioButton()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlAccomOld.SuspendLayout()
        CType(Me.btnComp12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnComp11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnComp10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnComp9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnComp8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnComp7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnComp6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnComp5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnComp4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnComp3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnComp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnComp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalPerquisiteValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisiteValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisiteValue11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisiteValue3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalAmountRecovered, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisiteValue12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHireCharge2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisiteValue4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisiteValue5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddCityPopulation12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisiteValue6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddCityPopulation11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisiteValue7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddCityPopulation10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalHireCharges, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisiteValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddCityPopulation9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisiteValue8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddCityPopulation8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFurniture2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisiteValue9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddCityPopulation7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddCityPopulation6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerquisiteValue10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHireCharge11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddCityPopulation5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHireCharge3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddCityPopulation4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHireCharge4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddCityPopulation3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRent2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHireCharge5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddCityPopulation2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFurniture11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRent8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHireCharge12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRent9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHireCharge6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFurniture3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRent7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHireCharge7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalRent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRent6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHireCharge1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFurniture4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRent10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHireCharge8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRent5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHireCharge10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFurniture12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHireCharge9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRent11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFurniture9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFurniture5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRent4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFurniture8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFurniture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddCityPopulation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRent3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFurniture7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFurniture6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRent12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalary2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFurniture10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAccom.SuspendLayout()
        Me.pnlAccomNew.SuspendLayout()
        CType(Me.txtCostOfInflation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValOfPerquiste, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIndValOfPerFirstFY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValOfPerFirstFY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlFirstFinYear, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cancelButton)
        Me.Panel1.Controls.Add(Me.resetButton)
        Me.Panel1.Controls.Add(Me.save_grid_changes_and_exit)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1202, 559)
        Me.Panel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Label24)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Location = New System.Drawing.Point(14, 519)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1171, 33)
        Me.Panel3.TabIndex = 107
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(2, 1)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(43, 15)
        Me.Label24.TabIndex = 146
        Me.Label24.Text = "Note:-"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(2, 17)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(1164, 14)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "               Please be ensure that details of all allowances has entered on monthl" & _
            "y basis, otherwise computation of perquisite from furnished/unfurnished house ac" & _
            "commodation, may incorrect."
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(3, 2)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(733, 14)
        Me.Label26.TabIndex = 147
        Me.Label26.Text = "               Nothing is charged to tax in respect of accommodation provided i" & _
            "n a remote area"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.pnlAccomOld)
        Me.Panel2.Controls.Add(Me.pnlAccom)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1202, 480)
        Me.Panel2.TabIndex = 66
        '
        'pnlAccomOld
        '
        Me.pnlAccomOld.Controls.Add(Me.Label2)
        Me.pnlAccomOld.Controls.Add(Me.Label17)
        Me.pnlAccomOld.Controls.Add(Me.chkIsRFAAuto)
        Me.pnlAccomOld.Controls.Add(Me.Label16)
        Me.pnlAccomOld.Controls.Add(Me.btnComp12)
        Me.pnlAccomOld.Controls.Add(Me.Label15)
        Me.pnlAccomOld.Controls.Add(Me.btnComp11)
        Me.pnlAccomOld.Controls.Add(Me.Label14)
        Me.pnlAccomOld.Controls.Add(Me.btnComp10)
        Me.pnlAccomOld.Controls.Add(Me.Label13)
        Me.pnlAccomOld.Controls.Add(Me.btnComp9)
        Me.pnlAccomOld.Controls.Add(Me.Label12)
        Me.pnlAccomOld.Controls.Add(Me.btnComp8)
        Me.pnlAccomOld.Controls.Add(Me.chkIsEmployer12)
        Me.pnlAccomOld.Controls.Add(Me.btnComp7)
        Me.pnlAccomOld.Controls.Add(Me.Label11)
        Me.pnlAccomOld.Controls.Add(Me.btnComp6)
        Me.pnlAccomOld.Controls.Add(Me.chkIsEmployer11)
        Me.pnlAccomOld.Controls.Add(Me.btnComp5)
        Me.pnlAccomOld.Controls.Add(Me.chkIsEmployer10)
        Me.pnlAccomOld.Controls.Add(Me.btnComp4)
        Me.pnlAccomOld.Controls.Add(Me.Label10)
        Me.pnlAccomOld.Controls.Add(Me.btnComp3)
        Me.pnlAccomOld.Controls.Add(Me.chkIsEmployer9)
        Me.pnlAccomOld.Controls.Add(Me.btnComp2)
        Me.pnlAccomOld.Controls.Add(Me.chkIsEmployer8)
        Me.pnlAccomOld.Controls.Add(Me.btnComp1)
        Me.pnlAccomOld.Controls.Add(Me.Label9)
        Me.pnlAccomOld.Controls.Add(Me.Label22)
        Me.pnlAccomOld.Controls.Add(Me.chkIsEmployer7)
        Me.pnlAccomOld.Controls.Add(Me.txtTotalPerquisiteValue)
        Me.pnlAccomOld.Controls.Add(Me.Label8)
        Me.pnlAccomOld.Controls.Add(Me.Label21)
        Me.pnlAccomOld.Controls.Add(Me.chkIsEmployer6)
        Me.pnlAccomOld.Controls.Add(Me.txtPerquisiteValue2)
        Me.pnlAccomOld.Controls.Add(Me.chkIfFunished12)
        Me.pnlAccomOld.Controls.Add(Me.txtAmoRec2)
        Me.pnlAccomOld.Controls.Add(Me.chkIfFunished11)
        Me.pnlAccomOld.Controls.Add(Me.txtPerquisiteValue11)
        Me.pnlAccomOld.Controls.Add(Me.chkIsEmployer5)
        Me.pnlAccomOld.Controls.Add(Me.Label20)
        Me.pnlAccomOld.Controls.Add(Me.chkIfFunished10)
        Me.pnlAccomOld.Controls.Add(Me.txtPerquisiteValue3)
        Me.pnlAccomOld.Controls.Add(Me.Label7)
        Me.pnlAccomOld.Controls.Add(Me.txtTotalAmountRecovered)
        Me.pnlAccomOld.Controls.Add(Me.chkIfFunished9)
        Me.pnlAccomOld.Controls.Add(Me.txtPerquisiteValue12)
        Me.pnlAccomOld.Controls.Add(Me.chkIsEmployer4)
        Me.pnlAccomOld.Controls.Add(Me.txtHireCharge2)
        Me.pnlAccomOld.Controls.Add(Me.chkIfFunished8)
        Me.pnlAccomOld.Controls.Add(Me.txtPerquisiteValue4)
        Me.pnlAccomOld.Controls.Add(Me.Label1)
        Me.pnlAccomOld.Controls.Add(Me.txtAmoRec11)
        Me.pnlAccomOld.Controls.Add(Me.chkIfFunished7)
        Me.pnlAccomOld.Controls.Add(Me.txtPerquisiteValue5)
        Me.pnlAccomOld.Controls.Add(Me.chkIsEmployer3)
        Me.pnlAccomOld.Controls.Add(Me.Label19)
        Me.pnlAccomOld.Controls.Add(Me.ddCityPopulation12)
        Me.pnlAccomOld.Controls.Add(Me.txtPerquisiteValue6)
        Me.pnlAccomOld.Controls.Add(Me.chkIfFunished6)
        Me.pnlAccomOld.Controls.Add(Me.txtAmoRec3)
        Me.pnlAccomOld.Controls.Add(Me.ddCityPopulation11)
        Me.pnlAccomOld.Controls.Add(Me.txtPerquisiteValue7)
        Me.pnlAccomOld.Controls.Add(Me.ddCityPopulation10)
        Me.pnlAccomOld.Controls.Add(Me.txtTotalHireCharges)
        Me.pnlAccomOld.Controls.Add(Me.chkIfFunished5)
        Me.pnlAccomOld.Controls.Add(Me.txtPerquisiteValue1)
        Me.pnlAccomOld.Controls.Add(Me.ddCityPopulation9)
        Me.pnlAccomOld.Controls.Add(Me.txtAmoRec12)
        Me.pnlAccomOld.Controls.Add(Me.chkIsEmployer2)
        Me.pnlAccomOld.Controls.Add(Me.txtPerquisiteValue8)
        Me.pnlAccomOld.Controls.Add(Me.ddCityPopulation8)
        Me.pnlAccomOld.Controls.Add(Me.txtFurniture2)
        Me.pnlAccomOld.Controls.Add(Me.chkIfFunished4)
        Me.pnlAccomOld.Controls.Add(Me.txtPerquisiteValue9)
        Me.pnlAccomOld.Controls.Add(Me.ddCityPopulation7)
        Me.pnlAccomOld.Controls.Add(Me.txtAmoRec4)
        Me.pnlAccomOld.Controls.Add(Me.ddCityPopulation6)
        Me.pnlAccomOld.Controls.Add(Me.txtPerquisiteValue10)
        Me.pnlAccomOld.Controls.Add(Me.chkIfFunished3)
        Me.pnlAccomOld.Controls.Add(Me.txtHireCharge11)
        Me.pnlAccomOld.Controls.Add(Me.txtSalary7)
        Me.pnlAccomOld.Controls.Add(Me.txtAmoRec5)
        Me.pnlAccomOld.Controls.Add(Me.ddCityPopulation5)
        Me.pnlAccomOld.Controls.Add(Me.Label18)
        Me.pnlAccomOld.Controls.Add(Me.txtSalary6)
        Me.pnlAccomOld.Controls.Add(Me.txtAmoRec6)
        Me.pnlAccomOld.Controls.Add(Me.chkIsEmployer1)
        Me.pnlAccomOld.Controls.Add(Me.txtHireCharge3)
        Me.pnlAccomOld.Controls.Add(Me.txtSalary8)
        Me.pnlAccomOld.Controls.Add(Me.txtAmoRec7)
        Me.pnlAccomOld.Controls.Add(Me.ddCityPopulation4)
        Me.pnlAccomOld.Controls.Add(Me.txtTotalCost)
        Me.pnlAccomOld.Controls.Add(Me.txtSalary5)
        Me.pnlAccomOld.Controls.Add(Me.txtAmoRec8)
        Me.pnlAccomOld.Controls.Add(Me.chkIfFunished2)
        Me.pnlAccomOld.Controls.Add(Me.txtHireCharge4)
        Me.pnlAccomOld.Controls.Add(Me.txtSalary9)
        Me.pnlAccomOld.Controls.Add(Me.txtAmoRec1)
        Me.pnlAccomOld.Controls.Add(Me.ddCityPopulation3)
        Me.pnlAccomOld.Controls.Add(Me.txtRent2)
        Me.pnlAccomOld.Controls.Add(Me.txtSalary4)
        Me.pnlAccomOld.Controls.Add(Me.txtAmoRec9)
        Me.pnlAccomOld.Controls.Add(Me.Label3)
        Me.pnlAccomOld.Controls.Add(Me.txtHireCharge5)
        Me.pnlAccomOld.Controls.Add(Me.txtSalary10)
        Me.pnlAccomOld.Controls.Add(Me.txtAmoRec10)
        Me.pnlAccomOld.Controls.Add(Me.ddCityPopulation2)
        Me.pnlAccomOld.Controls.Add(Me.txtFurniture11)
        Me.pnlAccomOld.Controls.Add(Me.txtRent8)
        Me.pnlAccomOld.Controls.Add(Me.txtHireCharge12)
        Me.pnlAccomOld.Controls.Add(Me.txtSalary3)
        Me.pnlAccomOld.Controls.Add(Me.Label6)
        Me.pnlAccomOld.Controls.Add(Me.txtRent9)
        Me.pnlAccomOld.Controls.Add(Me.txtHireCharge6)
        Me.pnlAccomOld.Controls.Add(Me.chkIfFunished1)
        Me.pnlAccomOld.Controls.Add(Me.txtFurniture3)
        Me.pnlAccomOld.Controls.Add(Me.txtRent7)
        Me.pnlAccomOld.Controls.Add(Me.txtHireCharge7)
        Me.pnlAccomOld.Controls.Add(Me.txtSalary12)
        Me.pnlAccomOld.Controls.Add(Me.txtTotalRent)
        Me.pnlAccomOld.Controls.Add(Me.txtRent6)
        Me.pnlAccomOld.Controls.Add(Me.txtHireCharge1)
        Me.pnlAccomOld.Controls.Add(Me.Label23)
        Me.pnlAccomOld.Controls.Add(Me.txtFurniture4)
        Me.pnlAccomOld.Controls.Add(Me.txtRent10)
        Me.pnlAccomOld.Controls.Add(Me.txtHireCharge8)
        Me.pnlAccomOld.Controls.Add(Me.txtSalary11)
        Me.pnlAccomOld.Controls.Add(Me.txtSalary1)
        Me.pnlAccomOld.Controls.Add(Me.txtRent5)
        Me.pnlAccomOld.Controls.Add(Me.txtHireCharge10)
        Me.pnlAccomOld.Controls.Add(Me.Label4)
        Me.pnlAccomOld.Controls.Add(Me.txtFurniture12)
        Me.pnlAccomOld.Controls.Add(Me.txtRent1)
        Me.pnlAccomOld.Controls.Add(Me.txtHireCharge9)
        Me.pnlAccomOld.Controls.Add(Me.txtTotalSalary)
        Me.pnlAccomOld.Controls.Add(Me.txtRent11)
        Me.pnlAccomOld.Controls.Add(Me.txtFurniture9)
        Me.pnlAccomOld.Controls.Add(Me.txtFurniture5)
        Me.pnlAccomOld.Controls.Add(Me.txtRent4)
        Me.pnlAccomOld.Controls.Add(Me.Label5)
        Me.pnlAccomOld.Controls.Add(Me.txtFurniture8)
        Me.pnlAccomOld.Controls.Add(Me.txtFurniture1)
        Me.pnlAccomOld.Controls.Add(Me.ddCityPopulation1)
        Me.pnlAccomOld.Controls.Add(Me.txtRent3)
        Me.pnlAccomOld.Controls.Add(Me.txtFurniture7)
        Me.pnlAccomOld.Controls.Add(Me.txtFurniture6)
        Me.pnlAccomOld.Controls.Add(Me.txtRent12)
        Me.pnlAccomOld.Controls.Add(Me.txtSalary2)
        Me.pnlAccomOld.Controls.Add(Me.txtFurniture10)
        Me.pnlAccomOld.Location = New System.Drawing.Point(0, 68)
        Me.pnlAccomOld.Name = "pnlAccomOld"
        Me.pnlAccomOld.Size = New System.Drawing.Size(1202, 409)
        Me.pnlAccomOld.TabIndex = 224
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 15)
        Me.Label2.TabIndex = 76
        Me.Label2.Text = "Month"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(9, 359)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(39, 13)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "March"
        '
        'chkIsRFAAuto
        '
        Me.chkIsRFAAuto.AutoSize = True
        Me.chkIsRFAAuto.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkIsRFAAuto.Location = New System.Drawing.Point(461, 31)
        Me.chkIsRFAAuto.Name = "chkIsRFAAuto"
        Me.chkIsRFAAuto.Size = New System.Drawing.Size(103, 17)
        Me.chkIsRFAAuto.TabIndex = 221
        Me.chkIsRFAAuto.Text = "Auto Compute"
        Me.chkIsRFAAuto.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(9, 333)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 13)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "February"
        '
        'btnComp12
        '
        Me.btnComp12.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnComp12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnComp12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComp12.ForeColor = System.Drawing.Color.Black
        Me.btnComp12.Location = New System.Drawing.Point(569, 357)
        Me.btnComp12.MinimumSize = New System.Drawing.Size(20, 20)
        Me.btnComp12.Name = "btnComp12"
        Me.btnComp12.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.btnComp12.Size = New System.Drawing.Size(28, 21)
        Me.btnComp12.TabIndex = 220
        Me.btnComp12.Text = "+="
        Me.btnComp12.ThemeName = "ValrelixETDS"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 305)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(46, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "January"
        '
        'btnComp11
        '
        Me.btnComp11.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnComp11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnComp11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComp11.ForeColor = System.Drawing.Color.Black
        Me.btnComp11.Location = New System.Drawing.Point(569, 328)
        Me.btnComp11.MinimumSize = New System.Drawing.Size(20, 20)
        Me.btnComp11.Name = "btnComp11"
        Me.btnComp11.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.btnComp11.Size = New System.Drawing.Size(28, 21)
        Me.btnComp11.TabIndex = 219
        Me.btnComp11.Text = "+="
        Me.btnComp11.ThemeName = "ValrelixETDS"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 278)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(58, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "December"
        '
        'btnComp10
        '
        Me.btnComp10.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnComp10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnComp10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComp10.ForeColor = System.Drawing.Color.Black
        Me.btnComp10.Location = New System.Drawing.Point(569, 300)
        Me.btnComp10.MinimumSize = New System.Drawing.Size(20, 20)
        Me.btnComp10.Name = "btnComp10"
        Me.btnComp10.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.btnComp10.Size = New System.Drawing.Size(28, 21)
        Me.btnComp10.TabIndex = 218
        Me.btnComp10.Text = "+="
        Me.btnComp10.ThemeName = "ValrelixETDS"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 251)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(59, 13)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "November"
        '
        'btnComp9
        '
        Me.btnComp9.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnComp9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnComp9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComp9.ForeColor = System.Drawing.Color.Black
        Me.btnComp9.Location = New System.Drawing.Point(569, 273)
        Me.btnComp9.MinimumSize = New System.Drawing.Size(20, 20)
        Me.btnComp9.Name = "btnComp9"
        Me.btnComp9.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.btnComp9.Size = New System.Drawing.Size(28, 21)
        Me.btnComp9.TabIndex = 217
        Me.btnComp9.Text = "+="
        Me.btnComp9.ThemeName = "ValrelixETDS"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 225)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(49, 13)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "October"
        '
        'btnComp8
        '
        Me.btnComp8.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnComp8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnComp8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComp8.ForeColor = System.Drawing.Color.Black
        Me.btnComp8.Location = New System.Drawing.Point(569, 246)
        Me.btnComp8.MinimumSize = New System.Drawing.Size(20, 20)
        Me.btnComp8.Name = "btnComp8"
        Me.btnComp8.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.btnComp8.Size = New System.Drawing.Size(28, 21)
        Me.btnComp8.TabIndex = 216
        Me.btnComp8.Text = "+="
        Me.btnComp8.ThemeName = "ValrelixETDS"
        '
        'chkIsEmployer12
        '
        Me.chkIsEmployer12.AutoSize = True
        Me.chkIsEmployer12.Location = New System.Drawing.Point(124, 360)
        Me.chkIsEmployer12.Name = "chkIsEmployer12"
        Me.chkIsEmployer12.Size = New System.Drawing.Size(15, 14)
        Me.chkIsEmployer12.TabIndex = 90
        Me.chkIsEmployer12.UseVisualStyleBackColor = True
        '
        'btnComp7
        '
        Me.btnComp7.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnComp7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnComp7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComp7.ForeColor = System.Drawing.Color.Black
        Me.btnComp7.Location = New System.Drawing.Point(569, 220)
        Me.btnComp7.MinimumSize = New System.Drawing.Size(20, 20)
        Me.btnComp7.Name = "btnComp7"
        Me.btnComp7.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.btnComp7.Size = New System.Drawing.Size(28, 21)
        Me.btnComp7.TabIndex = 215
        Me.btnComp7.Text = "+="
        Me.btnComp7.ThemeName = "ValrelixETDS"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 198)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "September"
        '
        'btnComp6
        '
        Me.btnComp6.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnComp6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnComp6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComp6.ForeColor = System.Drawing.Color.Black
        Me.btnComp6.Location = New System.Drawing.Point(569, 193)
        Me.btnComp6.MinimumSize = New System.Drawing.Size(20, 20)
        Me.btnComp6.Name = "btnComp6"
        Me.btnComp6.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.btnComp6.Size = New System.Drawing.Size(28, 21)
        Me.btnComp6.TabIndex = 214
        Me.btnComp6.Text = "+="
        Me.btnComp6.ThemeName = "ValrelixETDS"
        '
        'chkIsEmployer11
        '
        Me.chkIsEmployer11.AutoSize = True
        Me.chkIsEmployer11.Location = New System.Drawing.Point(124, 333)
        Me.chkIsEmployer11.Name = "chkIsEmployer11"
        Me.chkIsEmployer11.Size = New System.Drawing.Size(15, 14)
        Me.chkIsEmployer11.TabIndex = 82
        Me.chkIsEmployer11.UseVisualStyleBackColor = True
        '
        'btnComp5
        '
        Me.btnComp5.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnComp5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnComp5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComp5.ForeColor = System.Drawing.Color.Black
        Me.btnComp5.Location = New System.Drawing.Point(569, 166)
        Me.btnComp5.MinimumSize = New System.Drawing.Size(20, 20)
        Me.btnComp5.Name = "btnComp5"
        Me.btnComp5.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.btnComp5.Size = New System.Drawing.Size(28, 21)
        Me.btnComp5.TabIndex = 213
        Me.btnComp5.Text = "+="
        Me.btnComp5.ThemeName = "ValrelixETDS"
        '
        'chkIsEmployer10
        '
        Me.chkIsEmployer10.AutoSize = True
        Me.chkIsEmployer10.Location = New System.Drawing.Point(124, 305)
        Me.chkIsEmployer10.Name = "chkIsEmployer10"
        Me.chkIsEmployer10.Size = New System.Drawing.Size(15, 14)
        Me.chkIsEmployer10.TabIndex = 74
        Me.chkIsEmployer10.UseVisualStyleBackColor = True
        '
        'btnComp4
        '
        Me.btnComp4.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnComp4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnComp4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComp4.ForeColor = System.Drawing.Color.Black
        Me.btnComp4.Location = New System.Drawing.Point(569, 139)
        Me.btnComp4.MinimumSize = New System.Drawing.Size(20, 20)
        Me.btnComp4.Name = "btnComp4"
        Me.btnComp4.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.btnComp4.Size = New System.Drawing.Size(28, 21)
        Me.btnComp4.TabIndex = 212
        Me.btnComp4.Text = "+="
        Me.btnComp4.ThemeName = "ValrelixETDS"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 171)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "August"
        '
        'btnComp3
        '
        Me.btnComp3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnComp3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnComp3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComp3.ForeColor = System.Drawing.Color.Black
        Me.btnComp3.Location = New System.Drawing.Point(569, 112)
        Me.btnComp3.MinimumSize = New System.Drawing.Size(20, 20)
        Me.btnComp3.Name = "btnComp3"
        Me.btnComp3.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.btnComp3.Size = New System.Drawing.Size(28, 21)
        Me.btnComp3.TabIndex = 211
        Me.btnComp3.Text = "+="
        Me.btnComp3.ThemeName = "ValrelixETDS"
        '
        'chkIsEmployer9
        '
        Me.chkIsEmployer9.AutoSize = True
        Me.chkIsEmployer9.Location = New System.Drawing.Point(124, 278)
        Me.chkIsEmployer9.Name = "chkIsEmployer9"
        Me.chkIsEmployer9.Size = New System.Drawing.Size(15, 14)
        Me.chkIsEmployer9.TabIndex = 66
        Me.chkIsEmployer9.UseVisualStyleBackColor = True
        '
        'btnComp2
        '
        Me.btnComp2.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnComp2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnComp2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComp2.ForeColor = System.Drawing.Color.Black
        Me.btnComp2.Location = New System.Drawing.Point(569, 84)
        Me.btnComp2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.btnComp2.Name = "btnComp2"
        Me.btnComp2.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.btnComp2.Size = New System.Drawing.Size(28, 21)
        Me.btnComp2.TabIndex = 210
        Me.btnComp2.Text = "+="
        Me.btnComp2.ThemeName = "ValrelixETDS"
        '
        'chkIsEmployer8
        '
        Me.chkIsEmployer8.AutoSize = True
        Me.chkIsEmployer8.Location = New System.Drawing.Point(124, 251)
        Me.chkIsEmployer8.Name = "chkIsEmployer8"
        Me.chkIsEmployer8.Size = New System.Drawing.Size(15, 14)
        Me.chkIsEmployer8.TabIndex = 58
        Me.chkIsEmployer8.UseVisualStyleBackColor = True
        '
        'btnComp1
        '
        Me.btnComp1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnComp1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnComp1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComp1.ForeColor = System.Drawing.Color.Black
        Me.btnComp1.Location = New System.Drawing.Point(569, 56)
        Me.btnComp1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.btnComp1.Name = "btnComp1"
        Me.btnComp1.RootElement.MinSize = New System.Drawing.Size(20, 20)
        Me.btnComp1.Size = New System.Drawing.Size(28, 21)
        Me.btnComp1.TabIndex = 209
        Me.btnComp1.Text = "+="
        Me.btnComp1.ThemeName = "ValrelixETDS"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 143)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "July"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(1065, 4)
        Me.Label22.MaximumSize = New System.Drawing.Size(120, 50)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(111, 15)
        Me.Label22.TabIndex = 103
        Me.Label22.Text = "Value of perquisite"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkIsEmployer7
        '
        Me.chkIsEmployer7.AutoSize = True
        Me.chkIsEmployer7.Location = New System.Drawing.Point(124, 225)
        Me.chkIsEmployer7.Name = "chkIsEmployer7"
        Me.chkIsEmployer7.Size = New System.Drawing.Size(15, 14)
        Me.chkIsEmployer7.TabIndex = 50
        Me.chkIsEmployer7.UseVisualStyleBackColor = True
        '
        'txtTotalPerquisiteValue
        '
        Me.txtTotalPerquisiteValue.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotalPerquisiteValue.Enabled = False
        Me.txtTotalPerquisiteValue.Location = New System.Drawing.Point(1068, 383)
        Me.txtTotalPerquisiteValue.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotalPerquisiteValue.MaxLength = 15
        Me.txtTotalPerquisiteValue.Name = "txtTotalPerquisiteValue"
        Me.txtTotalPerquisiteValue.Size = New System.Drawing.Size(107, 20)
        Me.txtTotalPerquisiteValue.TabIndex = 12
        Me.txtTotalPerquisiteValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalPerquisiteValue.ThemeName = "ValrelixETDS"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 117)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "June"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(950, 4)
        Me.Label21.MaximumSize = New System.Drawing.Size(120, 50)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(113, 15)
        Me.Label21.TabIndex = 102
        Me.Label21.Text = "Amount recovered"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkIsEmployer6
        '
        Me.chkIsEmployer6.AutoSize = True
        Me.chkIsEmployer6.Location = New System.Drawing.Point(124, 198)
        Me.chkIsEmployer6.Name = "chkIsEmployer6"
        Me.chkIsEmployer6.Size = New System.Drawing.Size(15, 14)
        Me.chkIsEmployer6.TabIndex = 42
        Me.chkIsEmployer6.UseVisualStyleBackColor = True
        '
        'txtPerquisiteValue2
        '
        Me.txtPerquisiteValue2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisiteValue2.Enabled = False
        Me.txtPerquisiteValue2.Location = New System.Drawing.Point(1068, 85)
        Me.txtPerquisiteValue2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisiteValue2.MaxLength = 15
        Me.txtPerquisiteValue2.Name = "txtPerquisiteValue2"
        Me.txtPerquisiteValue2.Size = New System.Drawing.Size(107, 20)
        Me.txtPerquisiteValue2.TabIndex = 1
        Me.txtPerquisiteValue2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisiteValue2.ThemeName = "ValrelixETDS"
        '
        'chkIfFunished12
        '
        Me.chkIfFunished12.AutoSize = True
        Me.chkIfFunished12.Location = New System.Drawing.Point(239, 360)
        Me.chkIfFunished12.Name = "chkIfFunished12"
        Me.chkIfFunished12.Size = New System.Drawing.Size(15, 14)
        Me.chkIfFunished12.TabIndex = 91
        Me.chkIfFunished12.UseVisualStyleBackColor = True
        '
        'txtAmoRec2
        '
        Me.txtAmoRec2.Location = New System.Drawing.Point(953, 85)
        Me.txtAmoRec2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec2.MaxLength = 15
        Me.txtAmoRec2.Name = "txtAmoRec2"
        Me.txtAmoRec2.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec2.TabIndex = 17
        Me.txtAmoRec2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec2.ThemeName = "ValrelixETDS"
        '
        'chkIfFunished11
        '
        Me.chkIfFunished11.AutoSize = True
        Me.chkIfFunished11.Location = New System.Drawing.Point(239, 333)
        Me.chkIfFunished11.Name = "chkIfFunished11"
        Me.chkIfFunished11.Size = New System.Drawing.Size(15, 14)
        Me.chkIfFunished11.TabIndex = 83
        Me.chkIfFunished11.UseVisualStyleBackColor = True
        '
        'txtPerquisiteValue11
        '
        Me.txtPerquisiteValue11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisiteValue11.Enabled = False
        Me.txtPerquisiteValue11.Location = New System.Drawing.Point(1068, 329)
        Me.txtPerquisiteValue11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisiteValue11.MaxLength = 15
        Me.txtPerquisiteValue11.Name = "txtPerquisiteValue11"
        Me.txtPerquisiteValue11.Size = New System.Drawing.Size(107, 20)
        Me.txtPerquisiteValue11.TabIndex = 10
        Me.txtPerquisiteValue11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisiteValue11.ThemeName = "ValrelixETDS"
        '
        'chkIsEmployer5
        '
        Me.chkIsEmployer5.AutoSize = True
        Me.chkIsEmployer5.Location = New System.Drawing.Point(124, 171)
        Me.chkIsEmployer5.Name = "chkIsEmployer5"
        Me.chkIsEmployer5.Size = New System.Drawing.Size(15, 14)
        Me.chkIsEmployer5.TabIndex = 34
        Me.chkIsEmployer5.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(845, 4)
        Me.Label20.MaximumSize = New System.Drawing.Size(120, 50)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(92, 30)
        Me.Label20.TabIndex = 101
        Me.Label20.Text = "Hire charges of furniture"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkIfFunished10
        '
        Me.chkIfFunished10.AutoSize = True
        Me.chkIfFunished10.Location = New System.Drawing.Point(239, 305)
        Me.chkIfFunished10.Name = "chkIfFunished10"
        Me.chkIfFunished10.Size = New System.Drawing.Size(15, 14)
        Me.chkIfFunished10.TabIndex = 75
        Me.chkIfFunished10.UseVisualStyleBackColor = True
        '
        'txtPerquisiteValue3
        '
        Me.txtPerquisiteValue3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisiteValue3.Enabled = False
        Me.txtPerquisiteValue3.Location = New System.Drawing.Point(1068, 113)
        Me.txtPerquisiteValue3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisiteValue3.MaxLength = 15
        Me.txtPerquisiteValue3.Name = "txtPerquisiteValue3"
        Me.txtPerquisiteValue3.Size = New System.Drawing.Size(107, 20)
        Me.txtPerquisiteValue3.TabIndex = 2
        Me.txtPerquisiteValue3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisiteValue3.ThemeName = "ValrelixETDS"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 89)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "May"
        '
        'txtTotalAmountRecovered
        '
        Me.txtTotalAmountRecovered.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotalAmountRecovered.Enabled = False
        Me.txtTotalAmountRecovered.Location = New System.Drawing.Point(953, 383)
        Me.txtTotalAmountRecovered.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotalAmountRecovered.MaxLength = 15
        Me.txtTotalAmountRecovered.Name = "txtTotalAmountRecovered"
        Me.txtTotalAmountRecovered.Size = New System.Drawing.Size(107, 20)
        Me.txtTotalAmountRecovered.TabIndex = 102
        Me.txtTotalAmountRecovered.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalAmountRecovered.ThemeName = "ValrelixETDS"
        '
        'chkIfFunished9
        '
        Me.chkIfFunished9.AutoSize = True
        Me.chkIfFunished9.Location = New System.Drawing.Point(239, 278)
        Me.chkIfFunished9.Name = "chkIfFunished9"
        Me.chkIfFunished9.Size = New System.Drawing.Size(15, 14)
        Me.chkIfFunished9.TabIndex = 67
        Me.chkIfFunished9.UseVisualStyleBackColor = True
        '
        'txtPerquisiteValue12
        '
        Me.txtPerquisiteValue12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisiteValue12.Enabled = False
        Me.txtPerquisiteValue12.Location = New System.Drawing.Point(1068, 356)
        Me.txtPerquisiteValue12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisiteValue12.MaxLength = 15
        Me.txtPerquisiteValue12.Name = "txtPerquisiteValue12"
        Me.txtPerquisiteValue12.Size = New System.Drawing.Size(107, 20)
        Me.txtPerquisiteValue12.TabIndex = 11
        Me.txtPerquisiteValue12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisiteValue12.ThemeName = "ValrelixETDS"
        '
        'chkIsEmployer4
        '
        Me.chkIsEmployer4.AutoSize = True
        Me.chkIsEmployer4.Location = New System.Drawing.Point(124, 144)
        Me.chkIsEmployer4.Name = "chkIsEmployer4"
        Me.chkIsEmployer4.Size = New System.Drawing.Size(15, 14)
        Me.chkIsEmployer4.TabIndex = 26
        Me.chkIsEmployer4.UseVisualStyleBackColor = True
        '
        'txtHireCharge2
        '
        Me.txtHireCharge2.Location = New System.Drawing.Point(838, 86)
        Me.txtHireCharge2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHireCharge2.MaxLength = 15
        Me.txtHireCharge2.Name = "txtHireCharge2"
        Me.txtHireCharge2.Size = New System.Drawing.Size(107, 20)
        Me.txtHireCharge2.TabIndex = 16
        Me.txtHireCharge2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHireCharge2.ThemeName = "ValrelixETDS"
        '
        'chkIfFunished8
        '
        Me.chkIfFunished8.AutoSize = True
        Me.chkIfFunished8.Location = New System.Drawing.Point(239, 251)
        Me.chkIfFunished8.Name = "chkIfFunished8"
        Me.chkIfFunished8.Size = New System.Drawing.Size(15, 14)
        Me.chkIfFunished8.TabIndex = 59
        Me.chkIfFunished8.UseVisualStyleBackColor = True
        '
        'txtPerquisiteValue4
        '
        Me.txtPerquisiteValue4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisiteValue4.Enabled = False
        Me.txtPerquisiteValue4.Location = New System.Drawing.Point(1068, 140)
        Me.txtPerquisiteValue4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisiteValue4.MaxLength = 15
        Me.txtPerquisiteValue4.Name = "txtPerquisiteValue4"
        Me.txtPerquisiteValue4.Size = New System.Drawing.Size(107, 20)
        Me.txtPerquisiteValue4.TabIndex = 3
        Me.txtPerquisiteValue4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisiteValue4.ThemeName = "ValrelixETDS"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "April"
        '
        'txtAmoRec11
        '
        Me.txtAmoRec11.Location = New System.Drawing.Point(953, 329)
        Me.txtAmoRec11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec11.MaxLength = 15
        Me.txtAmoRec11.Name = "txtAmoRec11"
        Me.txtAmoRec11.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec11.TabIndex = 89
        Me.txtAmoRec11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec11.ThemeName = "ValrelixETDS"
        '
        'chkIfFunished7
        '
        Me.chkIfFunished7.AutoSize = True
        Me.chkIfFunished7.Location = New System.Drawing.Point(239, 225)
        Me.chkIfFunished7.Name = "chkIfFunished7"
        Me.chkIfFunished7.Size = New System.Drawing.Size(15, 14)
        Me.chkIfFunished7.TabIndex = 51
        Me.chkIfFunished7.UseVisualStyleBackColor = True
        '
        'txtPerquisiteValue5
        '
        Me.txtPerquisiteValue5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisiteValue5.Enabled = False
        Me.txtPerquisiteValue5.Location = New System.Drawing.Point(1068, 167)
        Me.txtPerquisiteValue5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisiteValue5.MaxLength = 15
        Me.txtPerquisiteValue5.Name = "txtPerquisiteValue5"
        Me.txtPerquisiteValue5.Size = New System.Drawing.Size(107, 20)
        Me.txtPerquisiteValue5.TabIndex = 4
        Me.txtPerquisiteValue5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisiteValue5.ThemeName = "ValrelixETDS"
        '
        'chkIsEmployer3
        '
        Me.chkIsEmployer3.AutoSize = True
        Me.chkIsEmployer3.Location = New System.Drawing.Point(124, 117)
        Me.chkIsEmployer3.Name = "chkIsEmployer3"
        Me.chkIsEmployer3.Size = New System.Drawing.Size(15, 14)
        Me.chkIsEmployer3.TabIndex = 18
        Me.chkIsEmployer3.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(728, 4)
        Me.Label19.MaximumSize = New System.Drawing.Size(120, 50)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(100, 15)
        Me.Label19.TabIndex = 100
        Me.Label19.Text = "Cost of furniture"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ddCityPopulation12
        '
        Me.ddCityPopulation12.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.Text = "Select"
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "Metro"
        RadListDataItem2.TextWrap = True
        RadListDataItem3.Text = "Others"
        RadListDataItem3.TextWrap = True
        Me.ddCityPopulation12.Items.Add(RadListDataItem1)
        Me.ddCityPopulation12.Items.Add(RadListDataItem2)
        Me.ddCityPopulation12.Items.Add(RadListDataItem3)
        Me.ddCityPopulation12.Location = New System.Drawing.Point(321, 359)
        Me.ddCityPopulation12.Name = "ddCityPopulation12"
        Me.ddCityPopulation12.Size = New System.Drawing.Size(117, 20)
        Me.ddCityPopulation12.TabIndex = 92
        Me.ddCityPopulation12.ThemeName = "ValrelixETDS"
        '
        'txtPerquisiteValue6
        '
        Me.txtPerquisiteValue6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisiteValue6.Enabled = False
        Me.txtPerquisiteValue6.Location = New System.Drawing.Point(1068, 194)
        Me.txtPerquisiteValue6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisiteValue6.MaxLength = 15
        Me.txtPerquisiteValue6.Name = "txtPerquisiteValue6"
        Me.txtPerquisiteValue6.Size = New System.Drawing.Size(107, 20)
        Me.txtPerquisiteValue6.TabIndex = 5
        Me.txtPerquisiteValue6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisiteValue6.ThemeName = "ValrelixETDS"
        '
        'chkIfFunished6
        '
        Me.chkIfFunished6.AutoSize = True
        Me.chkIfFunished6.Location = New System.Drawing.Point(239, 198)
        Me.chkIfFunished6.Name = "chkIfFunished6"
        Me.chkIfFunished6.Size = New System.Drawing.Size(15, 14)
        Me.chkIfFunished6.TabIndex = 43
        Me.chkIfFunished6.UseVisualStyleBackColor = True
        '
        'txtAmoRec3
        '
        Me.txtAmoRec3.Location = New System.Drawing.Point(953, 113)
        Me.txtAmoRec3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec3.MaxLength = 15
        Me.txtAmoRec3.Name = "txtAmoRec3"
        Me.txtAmoRec3.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec3.TabIndex = 25
        Me.txtAmoRec3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec3.ThemeName = "ValrelixETDS"
        '
        'ddCityPopulation11
        '
        Me.ddCityPopulation11.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem4.Text = "Select"
        RadListDataItem4.TextWrap = True
        RadListDataItem5.Text = "Metro"
        RadListDataItem5.TextWrap = True
        RadListDataItem6.Text = "Others"
        RadListDataItem6.TextWrap = True
        Me.ddCityPopulation11.Items.Add(RadListDataItem4)
        Me.ddCityPopulation11.Items.Add(RadListDataItem5)
        Me.ddCityPopulation11.Items.Add(RadListDataItem6)
        Me.ddCityPopulation11.Location = New System.Drawing.Point(321, 330)
        Me.ddCityPopulation11.Name = "ddCityPopulation11"
        Me.ddCityPopulation11.Size = New System.Drawing.Size(117, 20)
        Me.ddCityPopulation11.TabIndex = 84
        Me.ddCityPopulation11.ThemeName = "ValrelixETDS"
        '
        'txtPerquisiteValue7
        '
        Me.txtPerquisiteValue7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisiteValue7.Enabled = False
        Me.txtPerquisiteValue7.Location = New System.Drawing.Point(1068, 221)
        Me.txtPerquisiteValue7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisiteValue7.MaxLength = 15
        Me.txtPerquisiteValue7.Name = "txtPerquisiteValue7"
        Me.txtPerquisiteValue7.Size = New System.Drawing.Size(107, 20)
        Me.txtPerquisiteValue7.TabIndex = 6
        Me.txtPerquisiteValue7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisiteValue7.ThemeName = "ValrelixETDS"
        '
        'ddCityPopulation10
        '
        Me.ddCityPopulation10.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem7.Text = "Select"
        RadListDataItem7.TextWrap = True
        RadListDataItem8.Text = "Metro"
        RadListDataItem8.TextWrap = True
        RadListDataItem9.Text = "Others"
        RadListDataItem9.TextWrap = True
        Me.ddCityPopulation10.Items.Add(RadListDataItem7)
        Me.ddCityPopulation10.Items.Add(RadListDataItem8)
        Me.ddCityPopulation10.Items.Add(RadListDataItem9)
        Me.ddCityPopulation10.Location = New System.Drawing.Point(321, 302)
        Me.ddCityPopulation10.Name = "ddCityPopulation10"
        Me.ddCityPopulation10.Size = New System.Drawing.Size(117, 20)
        Me.ddCityPopulation10.TabIndex = 76
        Me.ddCityPopulation10.ThemeName = "ValrelixETDS"
        '
        'txtTotalHireCharges
        '
        Me.txtTotalHireCharges.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotalHireCharges.Enabled = False
        Me.txtTotalHireCharges.Location = New System.Drawing.Point(838, 384)
        Me.txtTotalHireCharges.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotalHireCharges.MaxLength = 15
        Me.txtTotalHireCharges.Name = "txtTotalHireCharges"
        Me.txtTotalHireCharges.Size = New System.Drawing.Size(107, 20)
        Me.txtTotalHireCharges.TabIndex = 101
        Me.txtTotalHireCharges.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalHireCharges.ThemeName = "ValrelixETDS"
        '
        'chkIfFunished5
        '
        Me.chkIfFunished5.AutoSize = True
        Me.chkIfFunished5.Location = New System.Drawing.Point(239, 171)
        Me.chkIfFunished5.Name = "chkIfFunished5"
        Me.chkIfFunished5.Size = New System.Drawing.Size(15, 14)
        Me.chkIfFunished5.TabIndex = 35
        Me.chkIfFunished5.UseVisualStyleBackColor = True
        '
        'txtPerquisiteValue1
        '
        Me.txtPerquisiteValue1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisiteValue1.Enabled = False
        Me.txtPerquisiteValue1.Location = New System.Drawing.Point(1068, 57)
        Me.txtPerquisiteValue1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisiteValue1.MaxLength = 15
        Me.txtPerquisiteValue1.Name = "txtPerquisiteValue1"
        Me.txtPerquisiteValue1.Size = New System.Drawing.Size(107, 20)
        Me.txtPerquisiteValue1.TabIndex = 9
        Me.txtPerquisiteValue1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisiteValue1.ThemeName = "ValrelixETDS"
        '
        'ddCityPopulation9
        '
        Me.ddCityPopulation9.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem10.Text = "Select"
        RadListDataItem10.TextWrap = True
        RadListDataItem11.Text = "Metro"
        RadListDataItem11.TextWrap = True
        RadListDataItem12.Text = "Others"
        RadListDataItem12.TextWrap = True
        Me.ddCityPopulation9.Items.Add(RadListDataItem10)
        Me.ddCityPopulation9.Items.Add(RadListDataItem11)
        Me.ddCityPopulation9.Items.Add(RadListDataItem12)
        Me.ddCityPopulation9.Location = New System.Drawing.Point(321, 275)
        Me.ddCityPopulation9.Name = "ddCityPopulation9"
        Me.ddCityPopulation9.Size = New System.Drawing.Size(117, 20)
        Me.ddCityPopulation9.TabIndex = 68
        Me.ddCityPopulation9.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec12
        '
        Me.txtAmoRec12.Location = New System.Drawing.Point(953, 356)
        Me.txtAmoRec12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec12.MaxLength = 15
        Me.txtAmoRec12.Name = "txtAmoRec12"
        Me.txtAmoRec12.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec12.TabIndex = 97
        Me.txtAmoRec12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec12.ThemeName = "ValrelixETDS"
        '
        'chkIsEmployer2
        '
        Me.chkIsEmployer2.AutoSize = True
        Me.chkIsEmployer2.Location = New System.Drawing.Point(124, 89)
        Me.chkIsEmployer2.Name = "chkIsEmployer2"
        Me.chkIsEmployer2.Size = New System.Drawing.Size(15, 14)
        Me.chkIsEmployer2.TabIndex = 10
        Me.chkIsEmployer2.UseVisualStyleBackColor = True
        '
        'txtPerquisiteValue8
        '
        Me.txtPerquisiteValue8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisiteValue8.Enabled = False
        Me.txtPerquisiteValue8.Location = New System.Drawing.Point(1068, 247)
        Me.txtPerquisiteValue8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisiteValue8.MaxLength = 15
        Me.txtPerquisiteValue8.Name = "txtPerquisiteValue8"
        Me.txtPerquisiteValue8.Size = New System.Drawing.Size(107, 20)
        Me.txtPerquisiteValue8.TabIndex = 7
        Me.txtPerquisiteValue8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisiteValue8.ThemeName = "ValrelixETDS"
        '
        'ddCityPopulation8
        '
        Me.ddCityPopulation8.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem13.Text = "Select"
        RadListDataItem13.TextWrap = True
        RadListDataItem14.Text = "Metro"
        RadListDataItem14.TextWrap = True
        RadListDataItem15.Text = "Others"
        RadListDataItem15.TextWrap = True
        Me.ddCityPopulation8.Items.Add(RadListDataItem13)
        Me.ddCityPopulation8.Items.Add(RadListDataItem14)
        Me.ddCityPopulation8.Items.Add(RadListDataItem15)
        Me.ddCityPopulation8.Location = New System.Drawing.Point(321, 248)
        Me.ddCityPopulation8.Name = "ddCityPopulation8"
        Me.ddCityPopulation8.Size = New System.Drawing.Size(117, 20)
        Me.ddCityPopulation8.TabIndex = 60
        Me.ddCityPopulation8.ThemeName = "ValrelixETDS"
        '
        'txtFurniture2
        '
        Me.txtFurniture2.Location = New System.Drawing.Point(724, 85)
        Me.txtFurniture2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFurniture2.MaxLength = 15
        Me.txtFurniture2.Name = "txtFurniture2"
        Me.txtFurniture2.Size = New System.Drawing.Size(107, 20)
        Me.txtFurniture2.TabIndex = 15
        Me.txtFurniture2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFurniture2.ThemeName = "ValrelixETDS"
        '
        'chkIfFunished4
        '
        Me.chkIfFunished4.AutoSize = True
        Me.chkIfFunished4.Location = New System.Drawing.Point(239, 144)
        Me.chkIfFunished4.Name = "chkIfFunished4"
        Me.chkIfFunished4.Size = New System.Drawing.Size(15, 14)
        Me.chkIfFunished4.TabIndex = 27
        Me.chkIfFunished4.UseVisualStyleBackColor = True
        '
        'txtPerquisiteValue9
        '
        Me.txtPerquisiteValue9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisiteValue9.Enabled = False
        Me.txtPerquisiteValue9.Location = New System.Drawing.Point(1068, 274)
        Me.txtPerquisiteValue9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisiteValue9.MaxLength = 15
        Me.txtPerquisiteValue9.Name = "txtPerquisiteValue9"
        Me.txtPerquisiteValue9.Size = New System.Drawing.Size(107, 20)
        Me.txtPerquisiteValue9.TabIndex = 8
        Me.txtPerquisiteValue9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisiteValue9.ThemeName = "ValrelixETDS"
        '
        'ddCityPopulation7
        '
        Me.ddCityPopulation7.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem16.Text = "Select"
        RadListDataItem16.TextWrap = True
        RadListDataItem17.Text = "Metro"
        RadListDataItem17.TextWrap = True
        RadListDataItem18.Text = "Others"
        RadListDataItem18.TextWrap = True
        Me.ddCityPopulation7.Items.Add(RadListDataItem16)
        Me.ddCityPopulation7.Items.Add(RadListDataItem17)
        Me.ddCityPopulation7.Items.Add(RadListDataItem18)
        Me.ddCityPopulation7.Location = New System.Drawing.Point(321, 222)
        Me.ddCityPopulation7.Name = "ddCityPopulation7"
        Me.ddCityPopulation7.Size = New System.Drawing.Size(117, 20)
        Me.ddCityPopulation7.TabIndex = 52
        Me.ddCityPopulation7.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec4
        '
        Me.txtAmoRec4.Location = New System.Drawing.Point(953, 140)
        Me.txtAmoRec4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec4.MaxLength = 15
        Me.txtAmoRec4.Name = "txtAmoRec4"
        Me.txtAmoRec4.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec4.TabIndex = 33
        Me.txtAmoRec4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec4.ThemeName = "ValrelixETDS"
        '
        'ddCityPopulation6
        '
        Me.ddCityPopulation6.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem19.Text = "Select"
        RadListDataItem19.TextWrap = True
        RadListDataItem20.Text = "Metro"
        RadListDataItem20.TextWrap = True
        RadListDataItem21.Text = "Others"
        RadListDataItem21.TextWrap = True
        Me.ddCityPopulation6.Items.Add(RadListDataItem19)
        Me.ddCityPopulation6.Items.Add(RadListDataItem20)
        Me.ddCityPopulation6.Items.Add(RadListDataItem21)
        Me.ddCityPopulation6.Location = New System.Drawing.Point(321, 195)
        Me.ddCityPopulation6.Name = "ddCityPopulation6"
        Me.ddCityPopulation6.Size = New System.Drawing.Size(117, 20)
        Me.ddCityPopulation6.TabIndex = 44
        Me.ddCityPopulation6.ThemeName = "ValrelixETDS"
        '
        'txtPerquisiteValue10
        '
        Me.txtPerquisiteValue10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPerquisiteValue10.Enabled = False
        Me.txtPerquisiteValue10.Location = New System.Drawing.Point(1068, 301)
        Me.txtPerquisiteValue10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPerquisiteValue10.MaxLength = 15
        Me.txtPerquisiteValue10.Name = "txtPerquisiteValue10"
        Me.txtPerquisiteValue10.Size = New System.Drawing.Size(107, 20)
        Me.txtPerquisiteValue10.TabIndex = 9
        Me.txtPerquisiteValue10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerquisiteValue10.ThemeName = "ValrelixETDS"
        '
        'chkIfFunished3
        '
        Me.chkIfFunished3.AutoSize = True
        Me.chkIfFunished3.Location = New System.Drawing.Point(239, 117)
        Me.chkIfFunished3.Name = "chkIfFunished3"
        Me.chkIfFunished3.Size = New System.Drawing.Size(15, 14)
        Me.chkIfFunished3.TabIndex = 19
        Me.chkIfFunished3.UseVisualStyleBackColor = True
        '
        'txtHireCharge11
        '
        Me.txtHireCharge11.Location = New System.Drawing.Point(838, 330)
        Me.txtHireCharge11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHireCharge11.MaxLength = 15
        Me.txtHireCharge11.Name = "txtHireCharge11"
        Me.txtHireCharge11.Size = New System.Drawing.Size(107, 20)
        Me.txtHireCharge11.TabIndex = 88
        Me.txtHireCharge11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHireCharge11.ThemeName = "ValrelixETDS"
        '
        'txtSalary7
        '
        Me.txtSalary7.Location = New System.Drawing.Point(457, 221)
        Me.txtSalary7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary7.MaxLength = 15
        Me.txtSalary7.Name = "txtSalary7"
        Me.txtSalary7.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary7.TabIndex = 53
        Me.txtSalary7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary7.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec5
        '
        Me.txtAmoRec5.Location = New System.Drawing.Point(953, 167)
        Me.txtAmoRec5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec5.MaxLength = 15
        Me.txtAmoRec5.Name = "txtAmoRec5"
        Me.txtAmoRec5.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec5.TabIndex = 41
        Me.txtAmoRec5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec5.ThemeName = "ValrelixETDS"
        '
        'ddCityPopulation5
        '
        Me.ddCityPopulation5.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem22.Text = "Select"
        RadListDataItem22.TextWrap = True
        RadListDataItem23.Text = "Metro"
        RadListDataItem23.TextWrap = True
        RadListDataItem24.Text = "Others"
        RadListDataItem24.TextWrap = True
        Me.ddCityPopulation5.Items.Add(RadListDataItem22)
        Me.ddCityPopulation5.Items.Add(RadListDataItem23)
        Me.ddCityPopulation5.Items.Add(RadListDataItem24)
        Me.ddCityPopulation5.Location = New System.Drawing.Point(321, 168)
        Me.ddCityPopulation5.Name = "ddCityPopulation5"
        Me.ddCityPopulation5.Size = New System.Drawing.Size(117, 20)
        Me.ddCityPopulation5.TabIndex = 36
        Me.ddCityPopulation5.ThemeName = "ValrelixETDS"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(615, 4)
        Me.Label18.MaximumSize = New System.Drawing.Size(120, 50)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 30)
        Me.Label18.TabIndex = 99
        Me.Label18.Text = "Rent of accommodation"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtSalary6
        '
        Me.txtSalary6.Location = New System.Drawing.Point(457, 194)
        Me.txtSalary6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary6.MaxLength = 15
        Me.txtSalary6.Name = "txtSalary6"
        Me.txtSalary6.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary6.TabIndex = 45
        Me.txtSalary6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary6.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec6
        '
        Me.txtAmoRec6.Location = New System.Drawing.Point(953, 194)
        Me.txtAmoRec6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec6.MaxLength = 15
        Me.txtAmoRec6.Name = "txtAmoRec6"
        Me.txtAmoRec6.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec6.TabIndex = 49
        Me.txtAmoRec6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec6.ThemeName = "ValrelixETDS"
        '
        'chkIsEmployer1
        '
        Me.chkIsEmployer1.AutoSize = True
        Me.chkIsEmployer1.Location = New System.Drawing.Point(124, 61)
        Me.chkIsEmployer1.Name = "chkIsEmployer1"
        Me.chkIsEmployer1.Size = New System.Drawing.Size(15, 14)
        Me.chkIsEmployer1.TabIndex = 1
        Me.chkIsEmployer1.UseVisualStyleBackColor = True
        '
        'txtHireCharge3
        '
        Me.txtHireCharge3.Location = New System.Drawing.Point(838, 114)
        Me.txtHireCharge3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHireCharge3.MaxLength = 15
        Me.txtHireCharge3.Name = "txtHireCharge3"
        Me.txtHireCharge3.Size = New System.Drawing.Size(107, 20)
        Me.txtHireCharge3.TabIndex = 24
        Me.txtHireCharge3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHireCharge3.ThemeName = "ValrelixETDS"
        '
        'txtSalary8
        '
        Me.txtSalary8.Location = New System.Drawing.Point(457, 247)
        Me.txtSalary8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary8.MaxLength = 15
        Me.txtSalary8.Name = "txtSalary8"
        Me.txtSalary8.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary8.TabIndex = 61
        Me.txtSalary8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary8.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec7
        '
        Me.txtAmoRec7.Location = New System.Drawing.Point(953, 221)
        Me.txtAmoRec7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec7.MaxLength = 15
        Me.txtAmoRec7.Name = "txtAmoRec7"
        Me.txtAmoRec7.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec7.TabIndex = 57
        Me.txtAmoRec7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec7.ThemeName = "ValrelixETDS"
        '
        'ddCityPopulation4
        '
        Me.ddCityPopulation4.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem25.Text = "Select"
        RadListDataItem25.TextWrap = True
        RadListDataItem26.Text = "Metro"
        RadListDataItem26.TextWrap = True
        RadListDataItem27.Text = "Others"
        RadListDataItem27.TextWrap = True
        Me.ddCityPopulation4.Items.Add(RadListDataItem25)
        Me.ddCityPopulation4.Items.Add(RadListDataItem26)
        Me.ddCityPopulation4.Items.Add(RadListDataItem27)
        Me.ddCityPopulation4.Location = New System.Drawing.Point(321, 141)
        Me.ddCityPopulation4.Name = "ddCityPopulation4"
        Me.ddCityPopulation4.Size = New System.Drawing.Size(117, 20)
        Me.ddCityPopulation4.TabIndex = 28
        Me.ddCityPopulation4.ThemeName = "ValrelixETDS"
        '
        'txtTotalCost
        '
        Me.txtTotalCost.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotalCost.Enabled = False
        Me.txtTotalCost.Location = New System.Drawing.Point(724, 383)
        Me.txtTotalCost.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotalCost.MaxLength = 15
        Me.txtTotalCost.Name = "txtTotalCost"
        Me.txtTotalCost.Size = New System.Drawing.Size(107, 20)
        Me.txtTotalCost.TabIndex = 100
        Me.txtTotalCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalCost.ThemeName = "ValrelixETDS"
        '
        'txtSalary5
        '
        Me.txtSalary5.Location = New System.Drawing.Point(457, 167)
        Me.txtSalary5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary5.MaxLength = 15
        Me.txtSalary5.Name = "txtSalary5"
        Me.txtSalary5.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary5.TabIndex = 37
        Me.txtSalary5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary5.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec8
        '
        Me.txtAmoRec8.Location = New System.Drawing.Point(953, 247)
        Me.txtAmoRec8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec8.MaxLength = 15
        Me.txtAmoRec8.Name = "txtAmoRec8"
        Me.txtAmoRec8.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec8.TabIndex = 65
        Me.txtAmoRec8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec8.ThemeName = "ValrelixETDS"
        '
        'chkIfFunished2
        '
        Me.chkIfFunished2.AutoSize = True
        Me.chkIfFunished2.Location = New System.Drawing.Point(239, 89)
        Me.chkIfFunished2.Name = "chkIfFunished2"
        Me.chkIfFunished2.Size = New System.Drawing.Size(15, 14)
        Me.chkIfFunished2.TabIndex = 11
        Me.chkIfFunished2.UseVisualStyleBackColor = True
        '
        'txtHireCharge4
        '
        Me.txtHireCharge4.Location = New System.Drawing.Point(838, 141)
        Me.txtHireCharge4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHireCharge4.MaxLength = 15
        Me.txtHireCharge4.Name = "txtHireCharge4"
        Me.txtHireCharge4.Size = New System.Drawing.Size(107, 20)
        Me.txtHireCharge4.TabIndex = 32
        Me.txtHireCharge4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHireCharge4.ThemeName = "ValrelixETDS"
        '
        'txtSalary9
        '
        Me.txtSalary9.Location = New System.Drawing.Point(457, 274)
        Me.txtSalary9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary9.MaxLength = 15
        Me.txtSalary9.Name = "txtSalary9"
        Me.txtSalary9.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary9.TabIndex = 69
        Me.txtSalary9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary9.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec1
        '
        Me.txtAmoRec1.Location = New System.Drawing.Point(953, 57)
        Me.txtAmoRec1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec1.MaxLength = 15
        Me.txtAmoRec1.Name = "txtAmoRec1"
        Me.txtAmoRec1.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec1.TabIndex = 8
        Me.txtAmoRec1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec1.ThemeName = "ValrelixETDS"
        '
        'ddCityPopulation3
        '
        Me.ddCityPopulation3.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem28.Text = "Select"
        RadListDataItem28.TextWrap = True
        RadListDataItem29.Text = "Metro"
        RadListDataItem29.TextWrap = True
        RadListDataItem30.Text = "Others"
        RadListDataItem30.TextWrap = True
        Me.ddCityPopulation3.Items.Add(RadListDataItem28)
        Me.ddCityPopulation3.Items.Add(RadListDataItem29)
        Me.ddCityPopulation3.Items.Add(RadListDataItem30)
        Me.ddCityPopulation3.Location = New System.Drawing.Point(321, 114)
        Me.ddCityPopulation3.Name = "ddCityPopulation3"
        Me.ddCityPopulation3.Size = New System.Drawing.Size(117, 20)
        Me.ddCityPopulation3.TabIndex = 20
        Me.ddCityPopulation3.ThemeName = "ValrelixETDS"
        '
        'txtRent2
        '
        Me.txtRent2.Location = New System.Drawing.Point(609, 86)
        Me.txtRent2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRent2.MaxLength = 15
        Me.txtRent2.Name = "txtRent2"
        Me.txtRent2.Size = New System.Drawing.Size(107, 20)
        Me.txtRent2.TabIndex = 14
        Me.txtRent2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRent2.ThemeName = "ValrelixETDS"
        '
        'txtSalary4
        '
        Me.txtSalary4.Location = New System.Drawing.Point(457, 140)
        Me.txtSalary4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary4.MaxLength = 15
        Me.txtSalary4.Name = "txtSalary4"
        Me.txtSalary4.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary4.TabIndex = 29
        Me.txtSalary4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary4.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec9
        '
        Me.txtAmoRec9.Location = New System.Drawing.Point(953, 274)
        Me.txtAmoRec9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec9.MaxLength = 15
        Me.txtAmoRec9.Name = "txtAmoRec9"
        Me.txtAmoRec9.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec9.TabIndex = 73
        Me.txtAmoRec9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec9.ThemeName = "ValrelixETDS"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(75, 4)
        Me.Label3.MaximumSize = New System.Drawing.Size(120, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 45)
        Me.Label3.TabIndex = 95
        Me.Label3.Text = "Select if accommodation owned by employer"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtHireCharge5
        '
        Me.txtHireCharge5.Location = New System.Drawing.Point(838, 168)
        Me.txtHireCharge5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHireCharge5.MaxLength = 15
        Me.txtHireCharge5.Name = "txtHireCharge5"
        Me.txtHireCharge5.Size = New System.Drawing.Size(107, 20)
        Me.txtHireCharge5.TabIndex = 40
        Me.txtHireCharge5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHireCharge5.ThemeName = "ValrelixETDS"
        '
        'txtSalary10
        '
        Me.txtSalary10.Location = New System.Drawing.Point(457, 301)
        Me.txtSalary10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary10.MaxLength = 15
        Me.txtSalary10.Name = "txtSalary10"
        Me.txtSalary10.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary10.TabIndex = 77
        Me.txtSalary10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary10.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec10
        '
        Me.txtAmoRec10.Location = New System.Drawing.Point(953, 301)
        Me.txtAmoRec10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec10.MaxLength = 15
        Me.txtAmoRec10.Name = "txtAmoRec10"
        Me.txtAmoRec10.Size = New System.Drawing.Size(107, 20)
        Me.txtAmoRec10.TabIndex = 81
        Me.txtAmoRec10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec10.ThemeName = "ValrelixETDS"
        '
        'ddCityPopulation2
        '
        Me.ddCityPopulation2.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem31.Text = "Select"
        RadListDataItem31.TextWrap = True
        RadListDataItem32.Text = "Metro"
        RadListDataItem32.TextWrap = True
        RadListDataItem33.Text = "Others"
        RadListDataItem33.TextWrap = True
        Me.ddCityPopulation2.Items.Add(RadListDataItem31)
        Me.ddCityPopulation2.Items.Add(RadListDataItem32)
        Me.ddCityPopulation2.Items.Add(RadListDataItem33)
        Me.ddCityPopulation2.Location = New System.Drawing.Point(321, 86)
        Me.ddCityPopulation2.Name = "ddCityPopulation2"
        Me.ddCityPopulation2.Size = New System.Drawing.Size(117, 20)
        Me.ddCityPopulation2.TabIndex = 12
        Me.ddCityPopulation2.ThemeName = "ValrelixETDS"
        '
        'txtFurniture11
        '
        Me.txtFurniture11.Location = New System.Drawing.Point(724, 329)
        Me.txtFurniture11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFurniture11.MaxLength = 15
        Me.txtFurniture11.Name = "txtFurniture11"
        Me.txtFurniture11.Size = New System.Drawing.Size(107, 20)
        Me.txtFurniture11.TabIndex = 87
        Me.txtFurniture11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFurniture11.ThemeName = "ValrelixETDS"
        '
        'txtRent8
        '
        Me.txtRent8.Location = New System.Drawing.Point(609, 248)
        Me.txtRent8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRent8.MaxLength = 15
        Me.txtRent8.Name = "txtRent8"
        Me.txtRent8.Size = New System.Drawing.Size(107, 20)
        Me.txtRent8.TabIndex = 62
        Me.txtRent8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRent8.ThemeName = "ValrelixETDS"
        '
        'txtHireCharge12
        '
        Me.txtHireCharge12.Location = New System.Drawing.Point(838, 357)
        Me.txtHireCharge12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHireCharge12.MaxLength = 15
        Me.txtHireCharge12.Name = "txtHireCharge12"
        Me.txtHireCharge12.Size = New System.Drawing.Size(107, 20)
        Me.txtHireCharge12.TabIndex = 96
        Me.txtHireCharge12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHireCharge12.ThemeName = "ValrelixETDS"
        '
        'txtSalary3
        '
        Me.txtSalary3.Location = New System.Drawing.Point(457, 113)
        Me.txtSalary3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary3.MaxLength = 15
        Me.txtSalary3.Name = "txtSalary3"
        Me.txtSalary3.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary3.TabIndex = 21
        Me.txtSalary3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary3.ThemeName = "ValrelixETDS"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(492, 4)
        Me.Label6.MaximumSize = New System.Drawing.Size(70, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 15)
        Me.Label6.TabIndex = 98
        Me.Label6.Text = "Salary"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtRent9
        '
        Me.txtRent9.Location = New System.Drawing.Point(609, 275)
        Me.txtRent9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRent9.MaxLength = 15
        Me.txtRent9.Name = "txtRent9"
        Me.txtRent9.Size = New System.Drawing.Size(107, 20)
        Me.txtRent9.TabIndex = 70
        Me.txtRent9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRent9.ThemeName = "ValrelixETDS"
        '
        'txtHireCharge6
        '
        Me.txtHireCharge6.Location = New System.Drawing.Point(838, 195)
        Me.txtHireCharge6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHireCharge6.MaxLength = 15
        Me.txtHireCharge6.Name = "txtHireCharge6"
        Me.txtHireCharge6.Size = New System.Drawing.Size(107, 20)
        Me.txtHireCharge6.TabIndex = 48
        Me.txtHireCharge6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHireCharge6.ThemeName = "ValrelixETDS"
        '
        'chkIfFunished1
        '
        Me.chkIfFunished1.AutoSize = True
        Me.chkIfFunished1.Location = New System.Drawing.Point(239, 61)
        Me.chkIfFunished1.Name = "chkIfFunished1"
        Me.chkIfFunished1.Size = New System.Drawing.Size(15, 14)
        Me.chkIfFunished1.TabIndex = 2
        Me.chkIfFunished1.UseVisualStyleBackColor = True
        '
        'txtFurniture3
        '
        Me.txtFurniture3.Location = New System.Drawing.Point(724, 113)
        Me.txtFurniture3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFurniture3.MaxLength = 15
        Me.txtFurniture3.Name = "txtFurniture3"
        Me.txtFurniture3.Size = New System.Drawing.Size(107, 20)
        Me.txtFurniture3.TabIndex = 23
        Me.txtFurniture3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFurniture3.ThemeName = "ValrelixETDS"
        '
        'txtRent7
        '
        Me.txtRent7.Location = New System.Drawing.Point(609, 222)
        Me.txtRent7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRent7.MaxLength = 15
        Me.txtRent7.Name = "txtRent7"
        Me.txtRent7.Size = New System.Drawing.Size(107, 20)
        Me.txtRent7.TabIndex = 54
        Me.txtRent7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRent7.ThemeName = "ValrelixETDS"
        '
        'txtHireCharge7
        '
        Me.txtHireCharge7.Location = New System.Drawing.Point(838, 222)
        Me.txtHireCharge7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHireCharge7.MaxLength = 15
        Me.txtHireCharge7.Name = "txtHireCharge7"
        Me.txtHireCharge7.Size = New System.Drawing.Size(107, 20)
        Me.txtHireCharge7.TabIndex = 56
        Me.txtHireCharge7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHireCharge7.ThemeName = "ValrelixETDS"
        '
        'txtSalary12
        '
        Me.txtSalary12.Location = New System.Drawing.Point(457, 356)
        Me.txtSalary12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary12.MaxLength = 15
        Me.txtSalary12.Name = "txtSalary12"
        Me.txtSalary12.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary12.TabIndex = 93
        Me.txtSalary12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary12.ThemeName = "ValrelixETDS"
        '
        'txtTotalRent
        '
        Me.txtTotalRent.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotalRent.Enabled = False
        Me.txtTotalRent.Location = New System.Drawing.Point(609, 384)
        Me.txtTotalRent.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotalRent.MaxLength = 15
        Me.txtTotalRent.Name = "txtTotalRent"
        Me.txtTotalRent.Size = New System.Drawing.Size(107, 20)
        Me.txtTotalRent.TabIndex = 99
        Me.txtTotalRent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalRent.ThemeName = "ValrelixETDS"
        '
        'txtRent6
        '
        Me.txtRent6.Location = New System.Drawing.Point(609, 195)
        Me.txtRent6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRent6.MaxLength = 15
        Me.txtRent6.Name = "txtRent6"
        Me.txtRent6.Size = New System.Drawing.Size(107, 20)
        Me.txtRent6.TabIndex = 46
        Me.txtRent6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRent6.ThemeName = "ValrelixETDS"
        '
        'txtHireCharge1
        '
        Me.txtHireCharge1.Location = New System.Drawing.Point(838, 58)
        Me.txtHireCharge1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHireCharge1.MaxLength = 15
        Me.txtHireCharge1.Name = "txtHireCharge1"
        Me.txtHireCharge1.Size = New System.Drawing.Size(107, 20)
        Me.txtHireCharge1.TabIndex = 7
        Me.txtHireCharge1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHireCharge1.ThemeName = "ValrelixETDS"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(368, 390)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(32, 13)
        Me.Label23.TabIndex = 208
        Me.Label23.Text = "Total"
        '
        'txtFurniture4
        '
        Me.txtFurniture4.Location = New System.Drawing.Point(724, 140)
        Me.txtFurniture4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFurniture4.MaxLength = 15
        Me.txtFurniture4.Name = "txtFurniture4"
        Me.txtFurniture4.Size = New System.Drawing.Size(107, 20)
        Me.txtFurniture4.TabIndex = 31
        Me.txtFurniture4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFurniture4.ThemeName = "ValrelixETDS"
        '
        'txtRent10
        '
        Me.txtRent10.Location = New System.Drawing.Point(609, 302)
        Me.txtRent10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRent10.MaxLength = 15
        Me.txtRent10.Name = "txtRent10"
        Me.txtRent10.Size = New System.Drawing.Size(107, 20)
        Me.txtRent10.TabIndex = 78
        Me.txtRent10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRent10.ThemeName = "ValrelixETDS"
        '
        'txtHireCharge8
        '
        Me.txtHireCharge8.Location = New System.Drawing.Point(838, 248)
        Me.txtHireCharge8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHireCharge8.MaxLength = 15
        Me.txtHireCharge8.Name = "txtHireCharge8"
        Me.txtHireCharge8.Size = New System.Drawing.Size(107, 20)
        Me.txtHireCharge8.TabIndex = 64
        Me.txtHireCharge8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHireCharge8.ThemeName = "ValrelixETDS"
        '
        'txtSalary11
        '
        Me.txtSalary11.Location = New System.Drawing.Point(457, 329)
        Me.txtSalary11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary11.MaxLength = 15
        Me.txtSalary11.Name = "txtSalary11"
        Me.txtSalary11.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary11.TabIndex = 85
        Me.txtSalary11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary11.ThemeName = "ValrelixETDS"
        '
        'txtSalary1
        '
        Me.txtSalary1.Location = New System.Drawing.Point(457, 57)
        Me.txtSalary1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary1.MaxLength = 15
        Me.txtSalary1.Name = "txtSalary1"
        Me.txtSalary1.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary1.TabIndex = 4
        Me.txtSalary1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary1.ThemeName = "ValrelixETDS"
        '
        'txtRent5
        '
        Me.txtRent5.Location = New System.Drawing.Point(609, 168)
        Me.txtRent5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRent5.MaxLength = 15
        Me.txtRent5.Name = "txtRent5"
        Me.txtRent5.Size = New System.Drawing.Size(107, 20)
        Me.txtRent5.TabIndex = 28
        Me.txtRent5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRent5.ThemeName = "ValrelixETDS"
        '
        'txtHireCharge10
        '
        Me.txtHireCharge10.Location = New System.Drawing.Point(838, 302)
        Me.txtHireCharge10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHireCharge10.MaxLength = 15
        Me.txtHireCharge10.Name = "txtHireCharge10"
        Me.txtHireCharge10.Size = New System.Drawing.Size(107, 20)
        Me.txtHireCharge10.TabIndex = 80
        Me.txtHireCharge10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHireCharge10.ThemeName = "ValrelixETDS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(203, 4)
        Me.Label4.MaximumSize = New System.Drawing.Size(120, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 30)
        Me.Label4.TabIndex = 96
        Me.Label4.Text = "Tick if furnished accommodation"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtFurniture12
        '
        Me.txtFurniture12.Location = New System.Drawing.Point(724, 356)
        Me.txtFurniture12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFurniture12.MaxLength = 15
        Me.txtFurniture12.Name = "txtFurniture12"
        Me.txtFurniture12.Size = New System.Drawing.Size(107, 20)
        Me.txtFurniture12.TabIndex = 95
        Me.txtFurniture12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFurniture12.ThemeName = "ValrelixETDS"
        '
        'txtRent1
        '
        Me.txtRent1.Location = New System.Drawing.Point(609, 58)
        Me.txtRent1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRent1.MaxLength = 15
        Me.txtRent1.Name = "txtRent1"
        Me.txtRent1.Size = New System.Drawing.Size(107, 20)
        Me.txtRent1.TabIndex = 5
        Me.txtRent1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRent1.ThemeName = "ValrelixETDS"
        '
        'txtHireCharge9
        '
        Me.txtHireCharge9.Location = New System.Drawing.Point(838, 275)
        Me.txtHireCharge9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHireCharge9.MaxLength = 15
        Me.txtHireCharge9.Name = "txtHireCharge9"
        Me.txtHireCharge9.Size = New System.Drawing.Size(107, 20)
        Me.txtHireCharge9.TabIndex = 72
        Me.txtHireCharge9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHireCharge9.ThemeName = "ValrelixETDS"
        '
        'txtTotalSalary
        '
        Me.txtTotalSalary.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotalSalary.Enabled = False
        Me.txtTotalSalary.Location = New System.Drawing.Point(457, 383)
        Me.txtTotalSalary.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotalSalary.MaxLength = 15
        Me.txtTotalSalary.Name = "txtTotalSalary"
        Me.txtTotalSalary.Size = New System.Drawing.Size(107, 20)
        Me.txtTotalSalary.TabIndex = 98
        Me.txtTotalSalary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalSalary.ThemeName = "ValrelixETDS"
        '
        'txtRent11
        '
        Me.txtRent11.Location = New System.Drawing.Point(609, 330)
        Me.txtRent11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRent11.MaxLength = 15
        Me.txtRent11.Name = "txtRent11"
        Me.txtRent11.Size = New System.Drawing.Size(107, 20)
        Me.txtRent11.TabIndex = 86
        Me.txtRent11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRent11.ThemeName = "ValrelixETDS"
        '
        'txtFurniture9
        '
        Me.txtFurniture9.Location = New System.Drawing.Point(724, 274)
        Me.txtFurniture9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFurniture9.MaxLength = 15
        Me.txtFurniture9.Name = "txtFurniture9"
        Me.txtFurniture9.Size = New System.Drawing.Size(107, 20)
        Me.txtFurniture9.TabIndex = 71
        Me.txtFurniture9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFurniture9.ThemeName = "ValrelixETDS"
        '
        'txtFurniture5
        '
        Me.txtFurniture5.Location = New System.Drawing.Point(724, 167)
        Me.txtFurniture5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFurniture5.MaxLength = 15
        Me.txtFurniture5.Name = "txtFurniture5"
        Me.txtFurniture5.Size = New System.Drawing.Size(107, 20)
        Me.txtFurniture5.TabIndex = 39
        Me.txtFurniture5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFurniture5.ThemeName = "ValrelixETDS"
        '
        'txtRent4
        '
        Me.txtRent4.Location = New System.Drawing.Point(609, 141)
        Me.txtRent4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRent4.MaxLength = 15
        Me.txtRent4.Name = "txtRent4"
        Me.txtRent4.Size = New System.Drawing.Size(107, 20)
        Me.txtRent4.TabIndex = 30
        Me.txtRent4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRent4.ThemeName = "ValrelixETDS"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(343, 4)
        Me.Label5.MaximumSize = New System.Drawing.Size(70, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 30)
        Me.Label5.TabIndex = 97
        Me.Label5.Text = "Population of the city"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtFurniture8
        '
        Me.txtFurniture8.Location = New System.Drawing.Point(724, 247)
        Me.txtFurniture8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFurniture8.MaxLength = 15
        Me.txtFurniture8.Name = "txtFurniture8"
        Me.txtFurniture8.Size = New System.Drawing.Size(107, 20)
        Me.txtFurniture8.TabIndex = 63
        Me.txtFurniture8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFurniture8.ThemeName = "ValrelixETDS"
        '
        'txtFurniture1
        '
        Me.txtFurniture1.Location = New System.Drawing.Point(724, 57)
        Me.txtFurniture1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFurniture1.MaxLength = 15
        Me.txtFurniture1.Name = "txtFurniture1"
        Me.txtFurniture1.Size = New System.Drawing.Size(107, 20)
        Me.txtFurniture1.TabIndex = 6
        Me.txtFurniture1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFurniture1.ThemeName = "ValrelixETDS"
        '
        'ddCityPopulation1
        '
        Me.ddCityPopulation1.DropDownMinSize = New System.Drawing.Size(200, 0)
        Me.ddCityPopulation1.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem34.Text = "Select"
        RadListDataItem34.TextWrap = True
        RadListDataItem35.Text = "Metro"
        RadListDataItem35.TextWrap = True
        RadListDataItem36.Text = "Others"
        RadListDataItem36.TextWrap = True
        Me.ddCityPopulation1.Items.Add(RadListDataItem34)
        Me.ddCityPopulation1.Items.Add(RadListDataItem35)
        Me.ddCityPopulation1.Items.Add(RadListDataItem36)
        Me.ddCityPopulation1.Location = New System.Drawing.Point(321, 58)
        Me.ddCityPopulation1.Name = "ddCityPopulation1"
        Me.ddCityPopulation1.Size = New System.Drawing.Size(117, 20)
        Me.ddCityPopulation1.TabIndex = 3
        Me.ddCityPopulation1.ThemeName = "ValrelixETDS"
        '
        'txtRent3
        '
        Me.txtRent3.Location = New System.Drawing.Point(609, 114)
        Me.txtRent3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRent3.MaxLength = 15
        Me.txtRent3.Name = "txtRent3"
        Me.txtRent3.Size = New System.Drawing.Size(107, 20)
        Me.txtRent3.TabIndex = 22
        Me.txtRent3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRent3.ThemeName = "ValrelixETDS"
        '
        'txtFurniture7
        '
        Me.txtFurniture7.Location = New System.Drawing.Point(724, 221)
        Me.txtFurniture7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFurniture7.MaxLength = 15
        Me.txtFurniture7.Name = "txtFurniture7"
        Me.txtFurniture7.Size = New System.Drawing.Size(107, 20)
        Me.txtFurniture7.TabIndex = 55
        Me.txtFurniture7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFurniture7.ThemeName = "ValrelixETDS"
        '
        'txtFurniture6
        '
        Me.txtFurniture6.Location = New System.Drawing.Point(724, 194)
        Me.txtFurniture6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFurniture6.MaxLength = 15
        Me.txtFurniture6.Name = "txtFurniture6"
        Me.txtFurniture6.Size = New System.Drawing.Size(107, 20)
        Me.txtFurniture6.TabIndex = 47
        Me.txtFurniture6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFurniture6.ThemeName = "ValrelixETDS"
        '
        'txtRent12
        '
        Me.txtRent12.Location = New System.Drawing.Point(609, 357)
        Me.txtRent12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRent12.MaxLength = 15
        Me.txtRent12.Name = "txtRent12"
        Me.txtRent12.Size = New System.Drawing.Size(107, 20)
        Me.txtRent12.TabIndex = 94
        Me.txtRent12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRent12.ThemeName = "ValrelixETDS"
        '
        'txtSalary2
        '
        Me.txtSalary2.Location = New System.Drawing.Point(457, 85)
        Me.txtSalary2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSalary2.MaxLength = 15
        Me.txtSalary2.Name = "txtSalary2"
        Me.txtSalary2.Size = New System.Drawing.Size(107, 20)
        Me.txtSalary2.TabIndex = 13
        Me.txtSalary2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalary2.ThemeName = "ValrelixETDS"
        '
        'txtFurniture10
        '
        Me.txtFurniture10.Location = New System.Drawing.Point(724, 301)
        Me.txtFurniture10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFurniture10.MaxLength = 15
        Me.txtFurniture10.Name = "txtFurniture10"
        Me.txtFurniture10.Size = New System.Drawing.Size(107, 20)
        Me.txtFurniture10.TabIndex = 79
        Me.txtFurniture10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFurniture10.ThemeName = "ValrelixETDS"
        '
        'pnlAccom
        '
        Me.pnlAccom.Controls.Add(Me.pnlAccomNew)
        Me.pnlAccom.Controls.Add(Me.RdNo)
        Me.pnlAccom.Controls.Add(Me.RdYes)
        Me.pnlAccom.Controls.Add(Me.Label27)
        Me.pnlAccom.Location = New System.Drawing.Point(0, 0)
        Me.pnlAccom.Name = "pnlAccom"
        Me.pnlAccom.Size = New System.Drawing.Size(1202, 67)
        Me.pnlAccom.TabIndex = 223
        '
        'pnlAccomNew
        '
        Me.pnlAccomNew.Controls.Add(Me.txtCostOfInflation)
        Me.pnlAccomNew.Controls.Add(Me.Label32)
        Me.pnlAccomNew.Controls.Add(Me.txtValOfPerquiste)
        Me.pnlAccomNew.Controls.Add(Me.Label31)
        Me.pnlAccomNew.Controls.Add(Me.txtIndValOfPerFirstFY)
        Me.pnlAccomNew.Controls.Add(Me.Label30)
        Me.pnlAccomNew.Controls.Add(Me.txtValOfPerFirstFY)
        Me.pnlAccomNew.Controls.Add(Me.Label29)
        Me.pnlAccomNew.Controls.Add(Me.ddlFirstFinYear)
        Me.pnlAccomNew.Controls.Add(Me.Label28)
        Me.pnlAccomNew.Location = New System.Drawing.Point(9, 20)
        Me.pnlAccomNew.Name = "pnlAccomNew"
        Me.pnlAccomNew.Size = New System.Drawing.Size(1188, 48)
        Me.pnlAccomNew.TabIndex = 108
        '
        'txtCostOfInflation
        '
        Me.txtCostOfInflation.Location = New System.Drawing.Point(419, 27)
        Me.txtCostOfInflation.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCostOfInflation.MaxLength = 15
        Me.txtCostOfInflation.Name = "txtCostOfInflation"
        Me.txtCostOfInflation.Size = New System.Drawing.Size(100, 20)
        Me.txtCostOfInflation.TabIndex = 95
        Me.txtCostOfInflation.Text = "374"
        Me.txtCostOfInflation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCostOfInflation.ThemeName = "ValrelixETDS"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label32.Location = New System.Drawing.Point(164, 30)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(247, 13)
        Me.Label32.TabIndex = 100
        Me.Label32.Text = "Cost of inflation index of current financial year"
        '
        'txtValOfPerquiste
        '
        Me.txtValOfPerquiste.Enabled = False
        Me.txtValOfPerquiste.Location = New System.Drawing.Point(887, 27)
        Me.txtValOfPerquiste.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValOfPerquiste.MaxLength = 15
        Me.txtValOfPerquiste.Name = "txtValOfPerquiste"
        Me.txtValOfPerquiste.Size = New System.Drawing.Size(113, 20)
        Me.txtValOfPerquiste.TabIndex = 99
        Me.txtValOfPerquiste.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValOfPerquiste.ThemeName = "ValrelixETDS"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label31.Location = New System.Drawing.Point(778, 31)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(104, 13)
        Me.Label31.TabIndex = 98
        Me.Label31.Text = "Value of perquisite"
        '
        'txtIndValOfPerFirstFY
        '
        Me.txtIndValOfPerFirstFY.Enabled = False
        Me.txtIndValOfPerFirstFY.Location = New System.Drawing.Point(887, 2)
        Me.txtIndValOfPerFirstFY.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtIndValOfPerFirstFY.MaxLength = 15
        Me.txtIndValOfPerFirstFY.Name = "txtIndValOfPerFirstFY"
        Me.txtIndValOfPerFirstFY.Size = New System.Drawing.Size(113, 20)
        Me.txtIndValOfPerFirstFY.TabIndex = 97
        Me.txtIndValOfPerFirstFY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIndValOfPerFirstFY.ThemeName = "ValrelixETDS"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label30.Location = New System.Drawing.Point(629, 6)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(255, 13)
        Me.Label30.TabIndex = 96
        Me.Label30.Text = "Indexed value of perquisite of first financial year"
        '
        'txtValOfPerFirstFY
        '
        Me.txtValOfPerFirstFY.Location = New System.Drawing.Point(418, 2)
        Me.txtValOfPerFirstFY.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtValOfPerFirstFY.MaxLength = 15
        Me.txtValOfPerFirstFY.Name = "txtValOfPerFirstFY"
        Me.txtValOfPerFirstFY.Size = New System.Drawing.Size(101, 20)
        Me.txtValOfPerFirstFY.TabIndex = 94
        Me.txtValOfPerFirstFY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValOfPerFirstFY.ThemeName = "ValrelixETDS"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label29.Location = New System.Drawing.Point(200, 6)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(212, 13)
        Me.Label29.TabIndex = 94
        Me.Label29.Text = "Value of perquisite of first financial year"
        '
        'ddlFirstFinYear
        '
        Me.ddlFirstFinYear.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem37.Text = "Select"
        RadListDataItem37.TextWrap = True
        RadListDataItem38.Text = "Metro"
        RadListDataItem38.TextWrap = True
        RadListDataItem39.Text = "Others"
        RadListDataItem39.TextWrap = True
        Me.ddlFirstFinYear.Items.Add(RadListDataItem37)
        Me.ddlFirstFinYear.Items.Add(RadListDataItem38)
        Me.ddlFirstFinYear.Items.Add(RadListDataItem39)
        Me.ddlFirstFinYear.Location = New System.Drawing.Point(9, 22)
        Me.ddlFirstFinYear.Name = "ddlFirstFinYear"
        Me.ddlFirstFinYear.Size = New System.Drawing.Size(86, 20)
        Me.ddlFirstFinYear.TabIndex = 93
        Me.ddlFirstFinYear.ThemeName = "ValrelixETDS"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label28.Location = New System.Drawing.Point(5, 4)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(100, 13)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "First financial year"
        '
        'RdNo
        '
        Me.RdNo.AutoSize = True
        Me.RdNo.Checked = True
        Me.RdNo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.RdNo.Location = New System.Drawing.Point(559, 2)
        Me.RdNo.Name = "RdNo"
        Me.RdNo.Size = New System.Drawing.Size(41, 17)
        Me.RdNo.TabIndex = 224
        Me.RdNo.TabStop = True
        Me.RdNo.Text = "No"
        Me.RdNo.UseVisualStyleBackColor = True
        '
        'RdYes
        '
        Me.RdYes.AutoSize = True
        Me.RdYes.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.RdYes.Location = New System.Drawing.Point(511, 2)
        Me.RdYes.Name = "RdYes"
        Me.RdYes.Size = New System.Drawing.Size(42, 17)
        Me.RdYes.TabIndex = 223
        Me.RdYes.Text = "Yes"
        Me.RdYes.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(6, 2)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(486, 15)
        Me.Label27.TabIndex = 222
        Me.Label27.Text = "Whether same accommodation is provided to employee more than one previous year?"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cancelButton.Location = New System.Drawing.Point(686, 489)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 106
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Location = New System.Drawing.Point(602, 489)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 105
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(518, 489)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 104
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(436, 489)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 103
        Me.btnSave.Text = "Save"
        '
        'frmAccomodationOtherThanHotelPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(1202, 559)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "frmAccomodationOtherThanHotelPerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Accommodation (other than hotel)"
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.pnlAccomOld.ResumeLayout(False)
        Me.pnlAccomOld.PerformLayout()
        CType(Me.btnComp12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnComp11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnComp10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnComp9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnComp8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnComp7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnComp6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnComp5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnComp4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnComp3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnComp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnComp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalPerquisiteValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisiteValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisiteValue11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisiteValue3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalAmountRecovered, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisiteValue12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHireCharge2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisiteValue4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisiteValue5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddCityPopulation12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisiteValue6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddCityPopulation11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisiteValue7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddCityPopulation10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalHireCharges, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisiteValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddCityPopulation9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisiteValue8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddCityPopulation8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFurniture2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisiteValue9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddCityPopulation7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddCityPopulation6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerquisiteValue10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHireCharge11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddCityPopulation5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHireCharge3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddCityPopulation4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHireCharge4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddCityPopulation3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRent2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHireCharge5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddCityPopulation2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFurniture11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRent8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHireCharge12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRent9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHireCharge6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFurniture3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRent7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHireCharge7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalRent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRent6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHireCharge1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFurniture4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRent10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHireCharge8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRent5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHireCharge10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFurniture12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHireCharge9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalSalary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRent11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFurniture9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFurniture5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRent4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFurniture8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFurniture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddCityPopulation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRent3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFurniture7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFurniture6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRent12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalary2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFurniture10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAccom.ResumeLayout(False)
        Me.pnlAccom.PerformLayout()
        Me.pnlAccomNew.ResumeLayout(False)
        Me.pnlAccomNew.PerformLayout()
        CType(Me.txtCostOfInflation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValOfPerquiste, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIndValOfPerFirstFY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValOfPerFirstFY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlFirstFinYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
