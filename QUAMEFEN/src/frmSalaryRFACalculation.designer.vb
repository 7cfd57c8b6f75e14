Partial Class frmSalaryRFACalculation
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTaxableEntAllowanceSum = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableEntAllowance12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableEntAllowance11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableEntAllowance10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableEntAllowance9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableEntAllowance8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableEntAllowance7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableEntAllowance6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableEntAllowance5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableEntAllowance4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableEntAllowance3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableEntAllowance2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableEntAllowance1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableAllowanceSum = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableAllowance12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableAllowance11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableAllowance10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableAllowance9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableAllowance8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableAllowance7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableAllowance6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableAllowance5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableAllowance4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableAllowance3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableAllowance2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxableAllowance1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.txtTotalSum = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnyOtherSalarySum = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLeaveSalaryBeforeRetirementSum = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBonusSum = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionFixedSum = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionTurnoverPercentageSum = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowanceSum = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalarySum = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotal12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnyOtherSalary12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLeaveSalaryBeforeRetirement12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBonus12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionFixed12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionTurnoverPercentage12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotal11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnyOtherSalary11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLeaveSalaryBeforeRetirement11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBonus11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionFixed11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionTurnoverPercentage11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotal10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnyOtherSalary10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLeaveSalaryBeforeRetirement10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBonus10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionFixed10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionTurnoverPercentage10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotal9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnyOtherSalary9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLeaveSalaryBeforeRetirement9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBonus9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionFixed9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionTurnoverPercentage9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotal8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnyOtherSalary8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLeaveSalaryBeforeRetirement8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBonus8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionFixed8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionTurnoverPercentage8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotal7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnyOtherSalary7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLeaveSalaryBeforeRetirement7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBonus7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionFixed7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionTurnoverPercentage7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotal6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnyOtherSalary6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLeaveSalaryBeforeRetirement6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBonus6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionFixed6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionTurnoverPercentage6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotal5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnyOtherSalary5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLeaveSalaryBeforeRetirement5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBonus5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionFixed5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionTurnoverPercentage5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotal4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnyOtherSalary4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLeaveSalaryBeforeRetirement4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBonus4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionFixed4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionTurnoverPercentage4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotal3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnyOtherSalary3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLeaveSalaryBeforeRetirement3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBonus3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionFixed3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionTurnoverPercentage3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotal2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnyOtherSalary2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLeaveSalaryBeforeRetirement2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBonus2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionFixed2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionTurnoverPercentage2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotal1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAnyOtherSalary1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLeaveSalaryBeforeRetirement1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBonus1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCommissionFixed1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionTurnoverPercentage1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.txtTaxableEntAllowanceSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableEntAllowance12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableEntAllowance11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableEntAllowance10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableEntAllowance9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableEntAllowance8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableEntAllowance7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableEntAllowance6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableEntAllowance5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableEntAllowance4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableEntAllowance3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableEntAllowance2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableEntAllowance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAllowanceSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAllowance12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAllowance11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAllowance10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAllowance9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAllowance8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAllowance7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAllowance6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAllowance5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAllowance4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAllowance3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAllowance2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAllowance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnyOtherSalarySum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeaveSalaryBeforeRetirementSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBonusSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionFixedSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionTurnoverPercentageSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowanceSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalarySum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnyOtherSalary12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeaveSalaryBeforeRetirement12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBonus12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionFixed12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionTurnoverPercentage12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnyOtherSalary11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeaveSalaryBeforeRetirement11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBonus11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionFixed11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionTurnoverPercentage11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnyOtherSalary10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeaveSalaryBeforeRetirement10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBonus10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionFixed10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionTurnoverPercentage10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnyOtherSalary9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeaveSalaryBeforeRetirement9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBonus9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionFixed9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionTurnoverPercentage9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnyOtherSalary8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeaveSalaryBeforeRetirement8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBonus8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionFixed8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionTurnoverPercentage8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnyOtherSalary7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeaveSalaryBeforeRetirement7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBonus7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionFixed7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionTurnoverPercentage7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnyOtherSalary6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeaveSalaryBeforeRetirement6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBonus6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionFixed6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionTurnoverPercentage6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnyOtherSalary5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeaveSalaryBeforeRetirement5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBonus5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionFixed5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionTurnoverPercentage5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnyOtherSalary4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeaveSalaryBeforeRetirement4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBonus4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionFixed4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionTurnoverPercentage4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnyOtherSalary3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeaveSalaryBeforeRetirement3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBonus3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionFixed3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionTurnoverPercentage3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnyOtherSalary2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeaveSalaryBeforeRetirement2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBonus2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionFixed2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionTurnoverPercentage2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnyOtherSalary1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeaveSalaryBeforeRetirement1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBonus1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionFixed1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionTurnoverPercentage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cancelButton)
        Me.Panel1.Controls.Add(Me.resetButton)
        Me.Panel1.Controls.Add(Me.save_grid_changes_and_exit)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1242, 447)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.txtTaxableEntAllowanceSum)
        Me.Panel2.Controls.Add(Me.txtTaxableEntAllowance12)
        Me.Panel2.Controls.Add(Me.txtTaxableEntAllowance11)
        Me.Panel2.Controls.Add(Me.txtTaxableEntAllowance10)
        Me.Panel2.Controls.Add(Me.txtTaxableEntAllowance9)
        Me.Panel2.Controls.Add(Me.txtTaxableEntAllowance8)
        Me.Panel2.Controls.Add(Me.txtTaxableEntAllowance7)
        Me.Panel2.Controls.Add(Me.txtTaxableEntAllowance6)
        Me.Panel2.Controls.Add(Me.txtTaxableEntAllowance5)
        Me.Panel2.Controls.Add(Me.txtTaxableEntAllowance4)
        Me.Panel2.Controls.Add(Me.txtTaxableEntAllowance3)
        Me.Panel2.Controls.Add(Me.txtTaxableEntAllowance2)
        Me.Panel2.Controls.Add(Me.txtTaxableEntAllowance1)
        Me.Panel2.Controls.Add(Me.txtTaxableAllowanceSum)
        Me.Panel2.Controls.Add(Me.txtTaxableAllowance12)
        Me.Panel2.Controls.Add(Me.txtTaxableAllowance11)
        Me.Panel2.Controls.Add(Me.txtTaxableAllowance10)
        Me.Panel2.Controls.Add(Me.txtTaxableAllowance9)
        Me.Panel2.Controls.Add(Me.txtTaxableAllowance8)
        Me.Panel2.Controls.Add(Me.txtTaxableAllowance7)
        Me.Panel2.Controls.Add(Me.txtTaxableAllowance6)
        Me.Panel2.Controls.Add(Me.txtTaxableAllowance5)
        Me.Panel2.Controls.Add(Me.txtTaxableAllowance4)
        Me.Panel2.Controls.Add(Me.txtTaxableAllowance3)
        Me.Panel2.Controls.Add(Me.txtTaxableAllowance2)
        Me.Panel2.Controls.Add(Me.txtTaxableAllowance1)
        Me.Panel2.Controls.Add(Me.Label62)
        Me.Panel2.Controls.Add(Me.txtTotalSum)
        Me.Panel2.Controls.Add(Me.txtAnyOtherSalarySum)
        Me.Panel2.Controls.Add(Me.txtLeaveSalaryBeforeRetirementSum)
        Me.Panel2.Controls.Add(Me.txtBonusSum)
        Me.Panel2.Controls.Add(Me.txtCommissionFixedSum)
        Me.Panel2.Controls.Add(Me.txtCommissionTurnoverPercentageSum)
        Me.Panel2.Controls.Add(Me.txtDearnessAllowanceSum)
        Me.Panel2.Controls.Add(Me.txtBasicSalarySum)
        Me.Panel2.Controls.Add(Me.txtTotal12)
        Me.Panel2.Controls.Add(Me.txtAnyOtherSalary12)
        Me.Panel2.Controls.Add(Me.txtLeaveSalaryBeforeRetirement12)
        Me.Panel2.Controls.Add(Me.txtBonus12)
        Me.Panel2.Controls.Add(Me.txtCommissionFixed12)
        Me.Panel2.Controls.Add(Me.txtCommissionTurnoverPercentage12)
        Me.Panel2.Controls.Add(Me.txtDearnessAllowance12)
        Me.Panel2.Controls.Add(Me.txtBasicSalary12)
        Me.Panel2.Controls.Add(Me.txtTotal11)
        Me.Panel2.Controls.Add(Me.txtAnyOtherSalary11)
        Me.Panel2.Controls.Add(Me.txtLeaveSalaryBeforeRetirement11)
        Me.Panel2.Controls.Add(Me.txtBonus11)
        Me.Panel2.Controls.Add(Me.txtCommissionFixed11)
        Me.Panel2.Controls.Add(Me.txtCommissionTurnoverPercentage11)
        Me.Panel2.Controls.Add(Me.txtDearnessAllowance11)
        Me.Panel2.Controls.Add(Me.txtBasicSalary11)
        Me.Panel2.Controls.Add(Me.txtTotal10)
        Me.Panel2.Controls.Add(Me.txtAnyOtherSalary10)
        Me.Panel2.Controls.Add(Me.txtLeaveSalaryBeforeRetirement10)
        Me.Panel2.Controls.Add(Me.txtBonus10)
        Me.Panel2.Controls.Add(Me.txtCommissionFixed10)
        Me.Panel2.Controls.Add(Me.txtCommissionTurnoverPercentage10)
        Me.Panel2.Controls.Add(Me.txtDearnessAllowance10)
        Me.Panel2.Controls.Add(Me.txtBasicSalary10)
        Me.Panel2.Controls.Add(Me.txtTotal9)
        Me.Panel2.Controls.Add(Me.txtAnyOtherSalary9)
        Me.Panel2.Controls.Add(Me.txtLeaveSalaryBeforeRetirement9)
        Me.Panel2.Controls.Add(Me.txtBonus9)
        Me.Panel2.Controls.Add(Me.txtCommissionFixed9)
        Me.Panel2.Controls.Add(Me.txtCommissionTurnoverPercentage9)
        Me.Panel2.Controls.Add(Me.txtDearnessAllowance9)
        Me.Panel2.Controls.Add(Me.txtBasicSalary9)
        Me.Panel2.Controls.Add(Me.txtTotal8)
        Me.Panel2.Controls.Add(Me.txtAnyOtherSalary8)
        Me.Panel2.Controls.Add(Me.txtLeaveSalaryBeforeRetirement8)
        Me.Panel2.Controls.Add(Me.txtBonus8)
        Me.Panel2.Controls.Add(Me.txtCommissionFixed8)
        Me.Panel2.Controls.Add(Me.txtCommissionTurnoverPercentage8)
        Me.Panel2.Controls.Add(Me.txtDearnessAllowance8)
        Me.Panel2.Controls.Add(Me.txtBasicSalary8)
        Me.Panel2.Controls.Add(Me.txtTotal7)
        Me.Panel2.Controls.Add(Me.txtAnyOtherSalary7)
        Me.Panel2.Controls.Add(Me.txtLeaveSalaryBeforeRetirement7)
        Me.Panel2.Controls.Add(Me.txtBonus7)
        Me.Panel2.Controls.Add(Me.txtCommissionFixed7)
        Me.Panel2.Controls.Add(Me.txtCommissionTurnoverPercentage7)
        Me.Panel2.Controls.Add(Me.txtDearnessAllowance7)
        Me.Panel2.Controls.Add(Me.txtBasicSalary7)
        Me.Panel2.Controls.Add(Me.txtTotal6)
        Me.Panel2.Controls.Add(Me.txtAnyOtherSalary6)
        Me.Panel2.Controls.Add(Me.txtLeaveSalaryBeforeRetirement6)
        Me.Panel2.Controls.Add(Me.txtBonus6)
        Me.Panel2.Controls.Add(Me.txtCommissionFixed6)
        Me.Panel2.Controls.Add(Me.txtCommissionTurnoverPercentage6)
        Me.Panel2.Controls.Add(Me.txtDearnessAllowance6)
        Me.Panel2.Controls.Add(Me.txtBasicSalary6)
        Me.Panel2.Controls.Add(Me.txtTotal5)
        Me.Panel2.Controls.Add(Me.txtAnyOtherSalary5)
        Me.Panel2.Controls.Add(Me.txtLeaveSalaryBeforeRetirement5)
        Me.Panel2.Controls.Add(Me.txtBonus5)
        Me.Panel2.Controls.Add(Me.txtCommissionFixed5)
        Me.Panel2.Controls.Add(Me.txtCommissionTurnoverPercentage5)
        Me.Panel2.Controls.Add(Me.txtDearnessAllowance5)
        Me.Panel2.Controls.Add(Me.txtBasicSalary5)
        Me.Panel2.Controls.Add(Me.txtTotal4)
        Me.Panel2.Controls.Add(Me.txtAnyOtherSalary4)
        Me.Panel2.Controls.Add(Me.txtLeaveSalaryBeforeRetirement4)
        Me.Panel2.Controls.Add(Me.txtBonus4)
        Me.Panel2.Controls.Add(Me.txtCommissionFixed4)
        Me.Panel2.Controls.Add(Me.txtCommissionTurnoverPercentage4)
        Me.Panel2.Controls.Add(Me.txtDearnessAllowance4)
        Me.Panel2.Controls.Add(Me.txtBasicSalary4)
        Me.Panel2.Controls.Add(Me.txtTotal3)
        Me.Panel2.Controls.Add(Me.txtAnyOtherSalary3)
        Me.Panel2.Controls.Add(Me.txtLeaveSalaryBeforeRetirement3)
        Me.Panel2.Controls.Add(Me.txtBonus3)
        Me.Panel2.Controls.Add(Me.txtCommissionFixed3)
        Me.Panel2.Controls.Add(Me.txtCommissionTurnoverPercentage3)
        Me.Panel2.Controls.Add(Me.txtDearnessAllowance3)
        Me.Panel2.Controls.Add(Me.txtBasicSalary3)
        Me.Panel2.Controls.Add(Me.txtTotal2)
        Me.Panel2.Controls.Add(Me.txtAnyOtherSalary2)
        Me.Panel2.Controls.Add(Me.txtLeaveSalaryBeforeRetirement2)
        Me.Panel2.Controls.Add(Me.txtBonus2)
        Me.Panel2.Controls.Add(Me.txtCommissionFixed2)
        Me.Panel2.Controls.Add(Me.txtCommissionTurnoverPercentage2)
        Me.Panel2.Controls.Add(Me.txtDearnessAllowance2)
        Me.Panel2.Controls.Add(Me.txtBasicSalary2)
        Me.Panel2.Controls.Add(Me.txtTotal1)
        Me.Panel2.Controls.Add(Me.txtAnyOtherSalary1)
        Me.Panel2.Controls.Add(Me.txtLeaveSalaryBeforeRetirement1)
        Me.Panel2.Controls.Add(Me.txtBonus1)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.txtCommissionFixed1)
        Me.Panel2.Controls.Add(Me.txtCommissionTurnoverPercentage1)
        Me.Panel2.Controls.Add(Me.txtDearnessAllowance1)
        Me.Panel2.Controls.Add(Me.txtBasicSalary1)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1242, 400)
        Me.Panel2.TabIndex = 66
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(877, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(124, 29)
        Me.Label10.TabIndex = 363
        Me.Label10.Text = "Taxable entertainment allowance"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(771, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 16)
        Me.Label6.TabIndex = 362
        Me.Label6.Text = "Taxable allowance"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtTaxableEntAllowanceSum
        '
        Me.txtTaxableEntAllowanceSum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableEntAllowanceSum.Enabled = False
        Me.txtTaxableEntAllowanceSum.Location = New System.Drawing.Point(887, 366)
        Me.txtTaxableEntAllowanceSum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableEntAllowanceSum.MaxLength = 15
        Me.txtTaxableEntAllowanceSum.Name = "txtTaxableEntAllowanceSum"
        Me.txtTaxableEntAllowanceSum.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableEntAllowanceSum.TabIndex = 361
        Me.txtTaxableEntAllowanceSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableEntAllowanceSum.ThemeName = "ValrelixETDS"
        '
        'txtTaxableEntAllowance12
        '
        Me.txtTaxableEntAllowance12.Location = New System.Drawing.Point(887, 339)
        Me.txtTaxableEntAllowance12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableEntAllowance12.MaxLength = 15
        Me.txtTaxableEntAllowance12.Name = "txtTaxableEntAllowance12"
        Me.txtTaxableEntAllowance12.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableEntAllowance12.TabIndex = 360
        Me.txtTaxableEntAllowance12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableEntAllowance12.ThemeName = "ValrelixETDS"
        '
        'txtTaxableEntAllowance11
        '
        Me.txtTaxableEntAllowance11.Location = New System.Drawing.Point(887, 313)
        Me.txtTaxableEntAllowance11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableEntAllowance11.MaxLength = 15
        Me.txtTaxableEntAllowance11.Name = "txtTaxableEntAllowance11"
        Me.txtTaxableEntAllowance11.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableEntAllowance11.TabIndex = 359
        Me.txtTaxableEntAllowance11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableEntAllowance11.ThemeName = "ValrelixETDS"
        '
        'txtTaxableEntAllowance10
        '
        Me.txtTaxableEntAllowance10.Location = New System.Drawing.Point(887, 286)
        Me.txtTaxableEntAllowance10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableEntAllowance10.MaxLength = 15
        Me.txtTaxableEntAllowance10.Name = "txtTaxableEntAllowance10"
        Me.txtTaxableEntAllowance10.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableEntAllowance10.TabIndex = 358
        Me.txtTaxableEntAllowance10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableEntAllowance10.ThemeName = "ValrelixETDS"
        '
        'txtTaxableEntAllowance9
        '
        Me.txtTaxableEntAllowance9.Location = New System.Drawing.Point(887, 259)
        Me.txtTaxableEntAllowance9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableEntAllowance9.MaxLength = 15
        Me.txtTaxableEntAllowance9.Name = "txtTaxableEntAllowance9"
        Me.txtTaxableEntAllowance9.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableEntAllowance9.TabIndex = 357
        Me.txtTaxableEntAllowance9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableEntAllowance9.ThemeName = "ValrelixETDS"
        '
        'txtTaxableEntAllowance8
        '
        Me.txtTaxableEntAllowance8.Location = New System.Drawing.Point(887, 232)
        Me.txtTaxableEntAllowance8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableEntAllowance8.MaxLength = 15
        Me.txtTaxableEntAllowance8.Name = "txtTaxableEntAllowance8"
        Me.txtTaxableEntAllowance8.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableEntAllowance8.TabIndex = 356
        Me.txtTaxableEntAllowance8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableEntAllowance8.ThemeName = "ValrelixETDS"
        '
        'txtTaxableEntAllowance7
        '
        Me.txtTaxableEntAllowance7.Location = New System.Drawing.Point(887, 205)
        Me.txtTaxableEntAllowance7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableEntAllowance7.MaxLength = 15
        Me.txtTaxableEntAllowance7.Name = "txtTaxableEntAllowance7"
        Me.txtTaxableEntAllowance7.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableEntAllowance7.TabIndex = 355
        Me.txtTaxableEntAllowance7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableEntAllowance7.ThemeName = "ValrelixETDS"
        '
        'txtTaxableEntAllowance6
        '
        Me.txtTaxableEntAllowance6.Location = New System.Drawing.Point(887, 178)
        Me.txtTaxableEntAllowance6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableEntAllowance6.MaxLength = 15
        Me.txtTaxableEntAllowance6.Name = "txtTaxableEntAllowance6"
        Me.txtTaxableEntAllowance6.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableEntAllowance6.TabIndex = 354
        Me.txtTaxableEntAllowance6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableEntAllowance6.ThemeName = "ValrelixETDS"
        '
        'txtTaxableEntAllowance5
        '
        Me.txtTaxableEntAllowance5.Location = New System.Drawing.Point(887, 151)
        Me.txtTaxableEntAllowance5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableEntAllowance5.MaxLength = 15
        Me.txtTaxableEntAllowance5.Name = "txtTaxableEntAllowance5"
        Me.txtTaxableEntAllowance5.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableEntAllowance5.TabIndex = 353
        Me.txtTaxableEntAllowance5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableEntAllowance5.ThemeName = "ValrelixETDS"
        '
        'txtTaxableEntAllowance4
        '
        Me.txtTaxableEntAllowance4.Location = New System.Drawing.Point(887, 124)
        Me.txtTaxableEntAllowance4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableEntAllowance4.MaxLength = 15
        Me.txtTaxableEntAllowance4.Name = "txtTaxableEntAllowance4"
        Me.txtTaxableEntAllowance4.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableEntAllowance4.TabIndex = 352
        Me.txtTaxableEntAllowance4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableEntAllowance4.ThemeName = "ValrelixETDS"
        '
        'txtTaxableEntAllowance3
        '
        Me.txtTaxableEntAllowance3.Location = New System.Drawing.Point(887, 96)
        Me.txtTaxableEntAllowance3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableEntAllowance3.MaxLength = 15
        Me.txtTaxableEntAllowance3.Name = "txtTaxableEntAllowance3"
        Me.txtTaxableEntAllowance3.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableEntAllowance3.TabIndex = 351
        Me.txtTaxableEntAllowance3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableEntAllowance3.ThemeName = "ValrelixETDS"
        '
        'txtTaxableEntAllowance2
        '
        Me.txtTaxableEntAllowance2.Location = New System.Drawing.Point(887, 68)
        Me.txtTaxableEntAllowance2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableEntAllowance2.MaxLength = 15
        Me.txtTaxableEntAllowance2.Name = "txtTaxableEntAllowance2"
        Me.txtTaxableEntAllowance2.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableEntAllowance2.TabIndex = 350
        Me.txtTaxableEntAllowance2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableEntAllowance2.ThemeName = "ValrelixETDS"
        '
        'txtTaxableEntAllowance1
        '
        Me.txtTaxableEntAllowance1.Location = New System.Drawing.Point(887, 40)
        Me.txtTaxableEntAllowance1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableEntAllowance1.MaxLength = 15
        Me.txtTaxableEntAllowance1.Name = "txtTaxableEntAllowance1"
        Me.txtTaxableEntAllowance1.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableEntAllowance1.TabIndex = 349
        Me.txtTaxableEntAllowance1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableEntAllowance1.ThemeName = "ValrelixETDS"
        '
        'txtTaxableAllowanceSum
        '
        Me.txtTaxableAllowanceSum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAllowanceSum.Enabled = False
        Me.txtTaxableAllowanceSum.Location = New System.Drawing.Point(771, 367)
        Me.txtTaxableAllowanceSum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAllowanceSum.MaxLength = 15
        Me.txtTaxableAllowanceSum.Name = "txtTaxableAllowanceSum"
        Me.txtTaxableAllowanceSum.ReadOnly = True
        Me.txtTaxableAllowanceSum.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableAllowanceSum.TabIndex = 348
        Me.txtTaxableAllowanceSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAllowanceSum.ThemeName = "ValrelixETDS"
        '
        'txtTaxableAllowance12
        '
        Me.txtTaxableAllowance12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAllowance12.Location = New System.Drawing.Point(771, 340)
        Me.txtTaxableAllowance12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAllowance12.MaxLength = 15
        Me.txtTaxableAllowance12.Name = "txtTaxableAllowance12"
        Me.txtTaxableAllowance12.ReadOnly = True
        Me.txtTaxableAllowance12.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableAllowance12.TabIndex = 347
        Me.txtTaxableAllowance12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAllowance12.ThemeName = "ValrelixETDS"
        '
        'txtTaxableAllowance11
        '
        Me.txtTaxableAllowance11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAllowance11.Location = New System.Drawing.Point(771, 314)
        Me.txtTaxableAllowance11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAllowance11.MaxLength = 15
        Me.txtTaxableAllowance11.Name = "txtTaxableAllowance11"
        Me.txtTaxableAllowance11.ReadOnly = True
        Me.txtTaxableAllowance11.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableAllowance11.TabIndex = 346
        Me.txtTaxableAllowance11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAllowance11.ThemeName = "ValrelixETDS"
        '
        'txtTaxableAllowance10
        '
        Me.txtTaxableAllowance10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAllowance10.Location = New System.Drawing.Point(771, 287)
        Me.txtTaxableAllowance10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAllowance10.MaxLength = 15
        Me.txtTaxableAllowance10.Name = "txtTaxableAllowance10"
        Me.txtTaxableAllowance10.ReadOnly = True
        Me.txtTaxableAllowance10.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableAllowance10.TabIndex = 345
        Me.txtTaxableAllowance10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAllowance10.ThemeName = "ValrelixETDS"
        '
        'txtTaxableAllowance9
        '
        Me.txtTaxableAllowance9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAllowance9.Location = New System.Drawing.Point(771, 260)
        Me.txtTaxableAllowance9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAllowance9.MaxLength = 15
        Me.txtTaxableAllowance9.Name = "txtTaxableAllowance9"
        Me.txtTaxableAllowance9.ReadOnly = True
        Me.txtTaxableAllowance9.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableAllowance9.TabIndex = 344
        Me.txtTaxableAllowance9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAllowance9.ThemeName = "ValrelixETDS"
        '
        'txtTaxableAllowance8
        '
        Me.txtTaxableAllowance8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAllowance8.Location = New System.Drawing.Point(771, 233)
        Me.txtTaxableAllowance8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAllowance8.MaxLength = 15
        Me.txtTaxableAllowance8.Name = "txtTaxableAllowance8"
        Me.txtTaxableAllowance8.ReadOnly = True
        Me.txtTaxableAllowance8.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableAllowance8.TabIndex = 343
        Me.txtTaxableAllowance8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAllowance8.ThemeName = "ValrelixETDS"
        '
        'txtTaxableAllowance7
        '
        Me.txtTaxableAllowance7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAllowance7.Location = New System.Drawing.Point(771, 206)
        Me.txtTaxableAllowance7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAllowance7.MaxLength = 15
        Me.txtTaxableAllowance7.Name = "txtTaxableAllowance7"
        Me.txtTaxableAllowance7.ReadOnly = True
        Me.txtTaxableAllowance7.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableAllowance7.TabIndex = 342
        Me.txtTaxableAllowance7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAllowance7.ThemeName = "ValrelixETDS"
        '
        'txtTaxableAllowance6
        '
        Me.txtTaxableAllowance6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAllowance6.Location = New System.Drawing.Point(771, 179)
        Me.txtTaxableAllowance6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAllowance6.MaxLength = 15
        Me.txtTaxableAllowance6.Name = "txtTaxableAllowance6"
        Me.txtTaxableAllowance6.ReadOnly = True
        Me.txtTaxableAllowance6.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableAllowance6.TabIndex = 341
        Me.txtTaxableAllowance6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAllowance6.ThemeName = "ValrelixETDS"
        '
        'txtTaxableAllowance5
        '
        Me.txtTaxableAllowance5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAllowance5.Location = New System.Drawing.Point(771, 152)
        Me.txtTaxableAllowance5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAllowance5.MaxLength = 15
        Me.txtTaxableAllowance5.Name = "txtTaxableAllowance5"
        Me.txtTaxableAllowance5.ReadOnly = True
        Me.txtTaxableAllowance5.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableAllowance5.TabIndex = 340
        Me.txtTaxableAllowance5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAllowance5.ThemeName = "ValrelixETDS"
        '
        'txtTaxableAllowance4
        '
        Me.txtTaxableAllowance4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAllowance4.Location = New System.Drawing.Point(771, 125)
        Me.txtTaxableAllowance4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAllowance4.MaxLength = 15
        Me.txtTaxableAllowance4.Name = "txtTaxableAllowance4"
        Me.txtTaxableAllowance4.ReadOnly = True
        Me.txtTaxableAllowance4.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableAllowance4.TabIndex = 339
        Me.txtTaxableAllowance4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAllowance4.ThemeName = "ValrelixETDS"
        '
        'txtTaxableAllowance3
        '
        Me.txtTaxableAllowance3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAllowance3.Location = New System.Drawing.Point(771, 97)
        Me.txtTaxableAllowance3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAllowance3.MaxLength = 15
        Me.txtTaxableAllowance3.Name = "txtTaxableAllowance3"
        Me.txtTaxableAllowance3.ReadOnly = True
        Me.txtTaxableAllowance3.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableAllowance3.TabIndex = 338
        Me.txtTaxableAllowance3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAllowance3.ThemeName = "ValrelixETDS"
        '
        'txtTaxableAllowance2
        '
        Me.txtTaxableAllowance2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAllowance2.Location = New System.Drawing.Point(771, 69)
        Me.txtTaxableAllowance2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAllowance2.MaxLength = 15
        Me.txtTaxableAllowance2.Name = "txtTaxableAllowance2"
        Me.txtTaxableAllowance2.ReadOnly = True
        Me.txtTaxableAllowance2.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableAllowance2.TabIndex = 337
        Me.txtTaxableAllowance2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAllowance2.ThemeName = "ValrelixETDS"
        '
        'txtTaxableAllowance1
        '
        Me.txtTaxableAllowance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAllowance1.Location = New System.Drawing.Point(771, 41)
        Me.txtTaxableAllowance1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAllowance1.MaxLength = 15
        Me.txtTaxableAllowance1.Name = "txtTaxableAllowance1"
        Me.txtTaxableAllowance1.ReadOnly = True
        Me.txtTaxableAllowance1.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxableAllowance1.TabIndex = 336
        Me.txtTaxableAllowance1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAllowance1.ThemeName = "ValrelixETDS"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label62.Location = New System.Drawing.Point(14, 371)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(32, 13)
        Me.Label62.TabIndex = 335
        Me.Label62.Text = "Total"
        '
        'txtTotalSum
        '
        Me.txtTotalSum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotalSum.Enabled = False
        Me.txtTotalSum.Location = New System.Drawing.Point(1118, 366)
        Me.txtTotalSum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotalSum.MaxLength = 15
        Me.txtTotalSum.Name = "txtTotalSum"
        Me.txtTotalSum.ReadOnly = True
        Me.txtTotalSum.Size = New System.Drawing.Size(110, 20)
        Me.txtTotalSum.TabIndex = 334
        Me.txtTotalSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalSum.ThemeName = "ValrelixETDS"
        '
        'txtAnyOtherSalarySum
        '
        Me.txtAnyOtherSalarySum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnyOtherSalarySum.Enabled = False
        Me.txtAnyOtherSalarySum.Location = New System.Drawing.Point(1004, 366)
        Me.txtAnyOtherSalarySum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnyOtherSalarySum.MaxLength = 15
        Me.txtAnyOtherSalarySum.Name = "txtAnyOtherSalarySum"
        Me.txtAnyOtherSalarySum.ReadOnly = True
        Me.txtAnyOtherSalarySum.Size = New System.Drawing.Size(110, 20)
        Me.txtAnyOtherSalarySum.TabIndex = 333
        Me.txtAnyOtherSalarySum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnyOtherSalarySum.ThemeName = "ValrelixETDS"
        '
        'txtLeaveSalaryBeforeRetirementSum
        '
        Me.txtLeaveSalaryBeforeRetirementSum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLeaveSalaryBeforeRetirementSum.Enabled = False
        Me.txtLeaveSalaryBeforeRetirementSum.Location = New System.Drawing.Point(654, 366)
        Me.txtLeaveSalaryBeforeRetirementSum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLeaveSalaryBeforeRetirementSum.MaxLength = 15
        Me.txtLeaveSalaryBeforeRetirementSum.Name = "txtLeaveSalaryBeforeRetirementSum"
        Me.txtLeaveSalaryBeforeRetirementSum.ReadOnly = True
        Me.txtLeaveSalaryBeforeRetirementSum.Size = New System.Drawing.Size(110, 20)
        Me.txtLeaveSalaryBeforeRetirementSum.TabIndex = 332
        Me.txtLeaveSalaryBeforeRetirementSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLeaveSalaryBeforeRetirementSum.ThemeName = "ValrelixETDS"
        '
        'txtBonusSum
        '
        Me.txtBonusSum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBonusSum.Enabled = False
        Me.txtBonusSum.Location = New System.Drawing.Point(539, 367)
        Me.txtBonusSum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBonusSum.MaxLength = 15
        Me.txtBonusSum.Name = "txtBonusSum"
        Me.txtBonusSum.ReadOnly = True
        Me.txtBonusSum.Size = New System.Drawing.Size(110, 20)
        Me.txtBonusSum.TabIndex = 329
        Me.txtBonusSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBonusSum.ThemeName = "ValrelixETDS"
        '
        'txtCommissionFixedSum
        '
        Me.txtCommissionFixedSum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionFixedSum.Enabled = False
        Me.txtCommissionFixedSum.Location = New System.Drawing.Point(425, 367)
        Me.txtCommissionFixedSum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionFixedSum.MaxLength = 15
        Me.txtCommissionFixedSum.Name = "txtCommissionFixedSum"
        Me.txtCommissionFixedSum.ReadOnly = True
        Me.txtCommissionFixedSum.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionFixedSum.TabIndex = 328
        Me.txtCommissionFixedSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionFixedSum.ThemeName = "ValrelixETDS"
        '
        'txtCommissionTurnoverPercentageSum
        '
        Me.txtCommissionTurnoverPercentageSum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionTurnoverPercentageSum.Enabled = False
        Me.txtCommissionTurnoverPercentageSum.Location = New System.Drawing.Point(311, 367)
        Me.txtCommissionTurnoverPercentageSum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionTurnoverPercentageSum.MaxLength = 15
        Me.txtCommissionTurnoverPercentageSum.Name = "txtCommissionTurnoverPercentageSum"
        Me.txtCommissionTurnoverPercentageSum.ReadOnly = True
        Me.txtCommissionTurnoverPercentageSum.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionTurnoverPercentageSum.TabIndex = 327
        Me.txtCommissionTurnoverPercentageSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionTurnoverPercentageSum.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowanceSum
        '
        Me.txtDearnessAllowanceSum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowanceSum.Enabled = False
        Me.txtDearnessAllowanceSum.Location = New System.Drawing.Point(195, 367)
        Me.txtDearnessAllowanceSum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowanceSum.MaxLength = 15
        Me.txtDearnessAllowanceSum.Name = "txtDearnessAllowanceSum"
        Me.txtDearnessAllowanceSum.ReadOnly = True
        Me.txtDearnessAllowanceSum.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowanceSum.TabIndex = 325
        Me.txtDearnessAllowanceSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowanceSum.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalarySum
        '
        Me.txtBasicSalarySum.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalarySum.Enabled = False
        Me.txtBasicSalarySum.Location = New System.Drawing.Point(81, 367)
        Me.txtBasicSalarySum.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalarySum.MaxLength = 15
        Me.txtBasicSalarySum.Name = "txtBasicSalarySum"
        Me.txtBasicSalarySum.ReadOnly = True
        Me.txtBasicSalarySum.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalarySum.TabIndex = 324
        Me.txtBasicSalarySum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalarySum.ThemeName = "ValrelixETDS"
        '
        'txtTotal12
        '
        Me.txtTotal12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotal12.Enabled = False
        Me.txtTotal12.Location = New System.Drawing.Point(1118, 339)
        Me.txtTotal12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotal12.MaxLength = 15
        Me.txtTotal12.Name = "txtTotal12"
        Me.txtTotal12.ReadOnly = True
        Me.txtTotal12.Size = New System.Drawing.Size(110, 20)
        Me.txtTotal12.TabIndex = 323
        Me.txtTotal12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal12.ThemeName = "ValrelixETDS"
        '
        'txtAnyOtherSalary12
        '
        Me.txtAnyOtherSalary12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnyOtherSalary12.Location = New System.Drawing.Point(1004, 339)
        Me.txtAnyOtherSalary12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnyOtherSalary12.MaxLength = 15
        Me.txtAnyOtherSalary12.Name = "txtAnyOtherSalary12"
        Me.txtAnyOtherSalary12.ReadOnly = True
        Me.txtAnyOtherSalary12.Size = New System.Drawing.Size(110, 20)
        Me.txtAnyOtherSalary12.TabIndex = 322
        Me.txtAnyOtherSalary12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnyOtherSalary12.ThemeName = "ValrelixETDS"
        '
        'txtLeaveSalaryBeforeRetirement12
        '
        Me.txtLeaveSalaryBeforeRetirement12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLeaveSalaryBeforeRetirement12.Location = New System.Drawing.Point(654, 339)
        Me.txtLeaveSalaryBeforeRetirement12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLeaveSalaryBeforeRetirement12.MaxLength = 15
        Me.txtLeaveSalaryBeforeRetirement12.Name = "txtLeaveSalaryBeforeRetirement12"
        Me.txtLeaveSalaryBeforeRetirement12.ReadOnly = True
        Me.txtLeaveSalaryBeforeRetirement12.Size = New System.Drawing.Size(110, 20)
        Me.txtLeaveSalaryBeforeRetirement12.TabIndex = 321
        Me.txtLeaveSalaryBeforeRetirement12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLeaveSalaryBeforeRetirement12.ThemeName = "ValrelixETDS"
        '
        'txtBonus12
        '
        Me.txtBonus12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBonus12.Location = New System.Drawing.Point(539, 340)
        Me.txtBonus12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBonus12.MaxLength = 15
        Me.txtBonus12.Name = "txtBonus12"
        Me.txtBonus12.ReadOnly = True
        Me.txtBonus12.Size = New System.Drawing.Size(110, 20)
        Me.txtBonus12.TabIndex = 318
        Me.txtBonus12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBonus12.ThemeName = "ValrelixETDS"
        '
        'txtCommissionFixed12
        '
        Me.txtCommissionFixed12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionFixed12.Location = New System.Drawing.Point(425, 340)
        Me.txtCommissionFixed12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionFixed12.MaxLength = 15
        Me.txtCommissionFixed12.Name = "txtCommissionFixed12"
        Me.txtCommissionFixed12.ReadOnly = True
        Me.txtCommissionFixed12.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionFixed12.TabIndex = 317
        Me.txtCommissionFixed12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionFixed12.ThemeName = "ValrelixETDS"
        '
        'txtCommissionTurnoverPercentage12
        '
        Me.txtCommissionTurnoverPercentage12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionTurnoverPercentage12.Location = New System.Drawing.Point(311, 340)
        Me.txtCommissionTurnoverPercentage12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionTurnoverPercentage12.MaxLength = 15
        Me.txtCommissionTurnoverPercentage12.Name = "txtCommissionTurnoverPercentage12"
        Me.txtCommissionTurnoverPercentage12.ReadOnly = True
        Me.txtCommissionTurnoverPercentage12.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionTurnoverPercentage12.TabIndex = 316
        Me.txtCommissionTurnoverPercentage12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionTurnoverPercentage12.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance12
        '
        Me.txtDearnessAllowance12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance12.Location = New System.Drawing.Point(195, 340)
        Me.txtDearnessAllowance12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance12.MaxLength = 15
        Me.txtDearnessAllowance12.Name = "txtDearnessAllowance12"
        Me.txtDearnessAllowance12.ReadOnly = True
        Me.txtDearnessAllowance12.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance12.TabIndex = 314
        Me.txtDearnessAllowance12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance12.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary12
        '
        Me.txtBasicSalary12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary12.Location = New System.Drawing.Point(81, 340)
        Me.txtBasicSalary12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary12.MaxLength = 15
        Me.txtBasicSalary12.Name = "txtBasicSalary12"
        Me.txtBasicSalary12.ReadOnly = True
        Me.txtBasicSalary12.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary12.TabIndex = 313
        Me.txtBasicSalary12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary12.ThemeName = "ValrelixETDS"
        '
        'txtTotal11
        '
        Me.txtTotal11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotal11.Enabled = False
        Me.txtTotal11.Location = New System.Drawing.Point(1118, 313)
        Me.txtTotal11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotal11.MaxLength = 15
        Me.txtTotal11.Name = "txtTotal11"
        Me.txtTotal11.ReadOnly = True
        Me.txtTotal11.Size = New System.Drawing.Size(110, 20)
        Me.txtTotal11.TabIndex = 312
        Me.txtTotal11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal11.ThemeName = "ValrelixETDS"
        '
        'txtAnyOtherSalary11
        '
        Me.txtAnyOtherSalary11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnyOtherSalary11.Location = New System.Drawing.Point(1004, 313)
        Me.txtAnyOtherSalary11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnyOtherSalary11.MaxLength = 15
        Me.txtAnyOtherSalary11.Name = "txtAnyOtherSalary11"
        Me.txtAnyOtherSalary11.ReadOnly = True
        Me.txtAnyOtherSalary11.Size = New System.Drawing.Size(110, 20)
        Me.txtAnyOtherSalary11.TabIndex = 311
        Me.txtAnyOtherSalary11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnyOtherSalary11.ThemeName = "ValrelixETDS"
        '
        'txtLeaveSalaryBeforeRetirement11
        '
        Me.txtLeaveSalaryBeforeRetirement11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLeaveSalaryBeforeRetirement11.Location = New System.Drawing.Point(654, 313)
        Me.txtLeaveSalaryBeforeRetirement11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLeaveSalaryBeforeRetirement11.MaxLength = 15
        Me.txtLeaveSalaryBeforeRetirement11.Name = "txtLeaveSalaryBeforeRetirement11"
        Me.txtLeaveSalaryBeforeRetirement11.ReadOnly = True
        Me.txtLeaveSalaryBeforeRetirement11.Size = New System.Drawing.Size(110, 20)
        Me.txtLeaveSalaryBeforeRetirement11.TabIndex = 310
        Me.txtLeaveSalaryBeforeRetirement11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLeaveSalaryBeforeRetirement11.ThemeName = "ValrelixETDS"
        '
        'txtBonus11
        '
        Me.txtBonus11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBonus11.Location = New System.Drawing.Point(539, 314)
        Me.txtBonus11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBonus11.MaxLength = 15
        Me.txtBonus11.Name = "txtBonus11"
        Me.txtBonus11.ReadOnly = True
        Me.txtBonus11.Size = New System.Drawing.Size(110, 20)
        Me.txtBonus11.TabIndex = 307
        Me.txtBonus11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBonus11.ThemeName = "ValrelixETDS"
        '
        'txtCommissionFixed11
        '
        Me.txtCommissionFixed11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionFixed11.Location = New System.Drawing.Point(425, 314)
        Me.txtCommissionFixed11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionFixed11.MaxLength = 15
        Me.txtCommissionFixed11.Name = "txtCommissionFixed11"
        Me.txtCommissionFixed11.ReadOnly = True
        Me.txtCommissionFixed11.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionFixed11.TabIndex = 306
        Me.txtCommissionFixed11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionFixed11.ThemeName = "ValrelixETDS"
        '
        'txtCommissionTurnoverPercentage11
        '
        Me.txtCommissionTurnoverPercentage11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionTurnoverPercentage11.Location = New System.Drawing.Point(311, 314)
        Me.txtCommissionTurnoverPercentage11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionTurnoverPercentage11.MaxLength = 15
        Me.txtCommissionTurnoverPercentage11.Name = "txtCommissionTurnoverPercentage11"
        Me.txtCommissionTurnoverPercentage11.ReadOnly = True
        Me.txtCommissionTurnoverPercentage11.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionTurnoverPercentage11.TabIndex = 305
        Me.txtCommissionTurnoverPercentage11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionTurnoverPercentage11.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance11
        '
        Me.txtDearnessAllowance11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance11.Location = New System.Drawing.Point(195, 314)
        Me.txtDearnessAllowance11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance11.MaxLength = 15
        Me.txtDearnessAllowance11.Name = "txtDearnessAllowance11"
        Me.txtDearnessAllowance11.ReadOnly = True
        Me.txtDearnessAllowance11.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance11.TabIndex = 303
        Me.txtDearnessAllowance11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance11.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary11
        '
        Me.txtBasicSalary11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary11.Location = New System.Drawing.Point(81, 314)
        Me.txtBasicSalary11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary11.MaxLength = 15
        Me.txtBasicSalary11.Name = "txtBasicSalary11"
        Me.txtBasicSalary11.ReadOnly = True
        Me.txtBasicSalary11.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary11.TabIndex = 302
        Me.txtBasicSalary11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary11.ThemeName = "ValrelixETDS"
        '
        'txtTotal10
        '
        Me.txtTotal10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotal10.Enabled = False
        Me.txtTotal10.Location = New System.Drawing.Point(1118, 286)
        Me.txtTotal10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotal10.MaxLength = 15
        Me.txtTotal10.Name = "txtTotal10"
        Me.txtTotal10.ReadOnly = True
        Me.txtTotal10.Size = New System.Drawing.Size(110, 20)
        Me.txtTotal10.TabIndex = 301
        Me.txtTotal10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal10.ThemeName = "ValrelixETDS"
        '
        'txtAnyOtherSalary10
        '
        Me.txtAnyOtherSalary10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnyOtherSalary10.Location = New System.Drawing.Point(1004, 286)
        Me.txtAnyOtherSalary10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnyOtherSalary10.MaxLength = 15
        Me.txtAnyOtherSalary10.Name = "txtAnyOtherSalary10"
        Me.txtAnyOtherSalary10.ReadOnly = True
        Me.txtAnyOtherSalary10.Size = New System.Drawing.Size(110, 20)
        Me.txtAnyOtherSalary10.TabIndex = 300
        Me.txtAnyOtherSalary10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnyOtherSalary10.ThemeName = "ValrelixETDS"
        '
        'txtLeaveSalaryBeforeRetirement10
        '
        Me.txtLeaveSalaryBeforeRetirement10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLeaveSalaryBeforeRetirement10.Location = New System.Drawing.Point(654, 286)
        Me.txtLeaveSalaryBeforeRetirement10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLeaveSalaryBeforeRetirement10.MaxLength = 15
        Me.txtLeaveSalaryBeforeRetirement10.Name = "txtLeaveSalaryBeforeRetirement10"
        Me.txtLeaveSalaryBeforeRetirement10.ReadOnly = True
        Me.txtLeaveSalaryBeforeRetirement10.Size = New System.Drawing.Size(110, 20)
        Me.txtLeaveSalaryBeforeRetirement10.TabIndex = 299
        Me.txtLeaveSalaryBeforeRetirement10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLeaveSalaryBeforeRetirement10.ThemeName = "ValrelixETDS"
        '
        'txtBonus10
        '
        Me.txtBonus10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBonus10.Location = New System.Drawing.Point(539, 287)
        Me.txtBonus10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBonus10.MaxLength = 15
        Me.txtBonus10.Name = "txtBonus10"
        Me.txtBonus10.ReadOnly = True
        Me.txtBonus10.Size = New System.Drawing.Size(110, 20)
        Me.txtBonus10.TabIndex = 296
        Me.txtBonus10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBonus10.ThemeName = "ValrelixETDS"
        '
        'txtCommissionFixed10
        '
        Me.txtCommissionFixed10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionFixed10.Location = New System.Drawing.Point(425, 287)
        Me.txtCommissionFixed10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionFixed10.MaxLength = 15
        Me.txtCommissionFixed10.Name = "txtCommissionFixed10"
        Me.txtCommissionFixed10.ReadOnly = True
        Me.txtCommissionFixed10.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionFixed10.TabIndex = 295
        Me.txtCommissionFixed10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionFixed10.ThemeName = "ValrelixETDS"
        '
        'txtCommissionTurnoverPercentage10
        '
        Me.txtCommissionTurnoverPercentage10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionTurnoverPercentage10.Location = New System.Drawing.Point(311, 287)
        Me.txtCommissionTurnoverPercentage10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionTurnoverPercentage10.MaxLength = 15
        Me.txtCommissionTurnoverPercentage10.Name = "txtCommissionTurnoverPercentage10"
        Me.txtCommissionTurnoverPercentage10.ReadOnly = True
        Me.txtCommissionTurnoverPercentage10.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionTurnoverPercentage10.TabIndex = 294
        Me.txtCommissionTurnoverPercentage10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionTurnoverPercentage10.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance10
        '
        Me.txtDearnessAllowance10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance10.Location = New System.Drawing.Point(195, 287)
        Me.txtDearnessAllowance10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance10.MaxLength = 15
        Me.txtDearnessAllowance10.Name = "txtDearnessAllowance10"
        Me.txtDearnessAllowance10.ReadOnly = True
        Me.txtDearnessAllowance10.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance10.TabIndex = 292
        Me.txtDearnessAllowance10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance10.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary10
        '
        Me.txtBasicSalary10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary10.Location = New System.Drawing.Point(81, 287)
        Me.txtBasicSalary10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary10.MaxLength = 15
        Me.txtBasicSalary10.Name = "txtBasicSalary10"
        Me.txtBasicSalary10.ReadOnly = True
        Me.txtBasicSalary10.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary10.TabIndex = 291
        Me.txtBasicSalary10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary10.ThemeName = "ValrelixETDS"
        '
        'txtTotal9
        '
        Me.txtTotal9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotal9.Enabled = False
        Me.txtTotal9.Location = New System.Drawing.Point(1118, 259)
        Me.txtTotal9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotal9.MaxLength = 15
        Me.txtTotal9.Name = "txtTotal9"
        Me.txtTotal9.ReadOnly = True
        Me.txtTotal9.Size = New System.Drawing.Size(110, 20)
        Me.txtTotal9.TabIndex = 290
        Me.txtTotal9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal9.ThemeName = "ValrelixETDS"
        '
        'txtAnyOtherSalary9
        '
        Me.txtAnyOtherSalary9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnyOtherSalary9.Location = New System.Drawing.Point(1004, 259)
        Me.txtAnyOtherSalary9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnyOtherSalary9.MaxLength = 15
        Me.txtAnyOtherSalary9.Name = "txtAnyOtherSalary9"
        Me.txtAnyOtherSalary9.ReadOnly = True
        Me.txtAnyOtherSalary9.Size = New System.Drawing.Size(110, 20)
        Me.txtAnyOtherSalary9.TabIndex = 289
        Me.txtAnyOtherSalary9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnyOtherSalary9.ThemeName = "ValrelixETDS"
        '
        'txtLeaveSalaryBeforeRetirement9
        '
        Me.txtLeaveSalaryBeforeRetirement9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLeaveSalaryBeforeRetirement9.Location = New System.Drawing.Point(654, 259)
        Me.txtLeaveSalaryBeforeRetirement9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLeaveSalaryBeforeRetirement9.MaxLength = 15
        Me.txtLeaveSalaryBeforeRetirement9.Name = "txtLeaveSalaryBeforeRetirement9"
        Me.txtLeaveSalaryBeforeRetirement9.ReadOnly = True
        Me.txtLeaveSalaryBeforeRetirement9.Size = New System.Drawing.Size(110, 20)
        Me.txtLeaveSalaryBeforeRetirement9.TabIndex = 288
        Me.txtLeaveSalaryBeforeRetirement9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLeaveSalaryBeforeRetirement9.ThemeName = "ValrelixETDS"
        '
        'txtBonus9
        '
        Me.txtBonus9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBonus9.Location = New System.Drawing.Point(539, 260)
        Me.txtBonus9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBonus9.MaxLength = 15
        Me.txtBonus9.Name = "txtBonus9"
        Me.txtBonus9.ReadOnly = True
        Me.txtBonus9.Size = New System.Drawing.Size(110, 20)
        Me.txtBonus9.TabIndex = 285
        Me.txtBonus9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBonus9.ThemeName = "ValrelixETDS"
        '
        'txtCommissionFixed9
        '
        Me.txtCommissionFixed9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionFixed9.Location = New System.Drawing.Point(425, 260)
        Me.txtCommissionFixed9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionFixed9.MaxLength = 15
        Me.txtCommissionFixed9.Name = "txtCommissionFixed9"
        Me.txtCommissionFixed9.ReadOnly = True
        Me.txtCommissionFixed9.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionFixed9.TabIndex = 284
        Me.txtCommissionFixed9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionFixed9.ThemeName = "ValrelixETDS"
        '
        'txtCommissionTurnoverPercentage9
        '
        Me.txtCommissionTurnoverPercentage9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionTurnoverPercentage9.Location = New System.Drawing.Point(311, 260)
        Me.txtCommissionTurnoverPercentage9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionTurnoverPercentage9.MaxLength = 15
        Me.txtCommissionTurnoverPercentage9.Name = "txtCommissionTurnoverPercentage9"
        Me.txtCommissionTurnoverPercentage9.ReadOnly = True
        Me.txtCommissionTurnoverPercentage9.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionTurnoverPercentage9.TabIndex = 283
        Me.txtCommissionTurnoverPercentage9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionTurnoverPercentage9.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance9
        '
        Me.txtDearnessAllowance9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance9.Location = New System.Drawing.Point(195, 260)
        Me.txtDearnessAllowance9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance9.MaxLength = 15
        Me.txtDearnessAllowance9.Name = "txtDearnessAllowance9"
        Me.txtDearnessAllowance9.ReadOnly = True
        Me.txtDearnessAllowance9.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance9.TabIndex = 281
        Me.txtDearnessAllowance9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance9.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary9
        '
        Me.txtBasicSalary9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary9.Location = New System.Drawing.Point(81, 260)
        Me.txtBasicSalary9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary9.MaxLength = 15
        Me.txtBasicSalary9.Name = "txtBasicSalary9"
        Me.txtBasicSalary9.ReadOnly = True
        Me.txtBasicSalary9.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary9.TabIndex = 280
        Me.txtBasicSalary9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary9.ThemeName = "ValrelixETDS"
        '
        'txtTotal8
        '
        Me.txtTotal8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotal8.Enabled = False
        Me.txtTotal8.Location = New System.Drawing.Point(1118, 232)
        Me.txtTotal8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotal8.MaxLength = 15
        Me.txtTotal8.Name = "txtTotal8"
        Me.txtTotal8.ReadOnly = True
        Me.txtTotal8.Size = New System.Drawing.Size(110, 20)
        Me.txtTotal8.TabIndex = 279
        Me.txtTotal8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal8.ThemeName = "ValrelixETDS"
        '
        'txtAnyOtherSalary8
        '
        Me.txtAnyOtherSalary8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnyOtherSalary8.Location = New System.Drawing.Point(1004, 232)
        Me.txtAnyOtherSalary8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnyOtherSalary8.MaxLength = 15
        Me.txtAnyOtherSalary8.Name = "txtAnyOtherSalary8"
        Me.txtAnyOtherSalary8.ReadOnly = True
        Me.txtAnyOtherSalary8.Size = New System.Drawing.Size(110, 20)
        Me.txtAnyOtherSalary8.TabIndex = 278
        Me.txtAnyOtherSalary8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnyOtherSalary8.ThemeName = "ValrelixETDS"
        '
        'txtLeaveSalaryBeforeRetirement8
        '
        Me.txtLeaveSalaryBeforeRetirement8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLeaveSalaryBeforeRetirement8.Location = New System.Drawing.Point(654, 232)
        Me.txtLeaveSalaryBeforeRetirement8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLeaveSalaryBeforeRetirement8.MaxLength = 15
        Me.txtLeaveSalaryBeforeRetirement8.Name = "txtLeaveSalaryBeforeRetirement8"
        Me.txtLeaveSalaryBeforeRetirement8.ReadOnly = True
        Me.txtLeaveSalaryBeforeRetirement8.Size = New System.Drawing.Size(110, 20)
        Me.txtLeaveSalaryBeforeRetirement8.TabIndex = 277
        Me.txtLeaveSalaryBeforeRetirement8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLeaveSalaryBeforeRetirement8.ThemeName = "ValrelixETDS"
        '
        'txtBonus8
        '
        Me.txtBonus8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBonus8.Location = New System.Drawing.Point(539, 233)
        Me.txtBonus8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBonus8.MaxLength = 15
        Me.txtBonus8.Name = "txtBonus8"
        Me.txtBonus8.ReadOnly = True
        Me.txtBonus8.Size = New System.Drawing.Size(110, 20)
        Me.txtBonus8.TabIndex = 274
        Me.txtBonus8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBonus8.ThemeName = "ValrelixETDS"
        '
        'txtCommissionFixed8
        '
        Me.txtCommissionFixed8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionFixed8.Location = New System.Drawing.Point(425, 233)
        Me.txtCommissionFixed8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionFixed8.MaxLength = 15
        Me.txtCommissionFixed8.Name = "txtCommissionFixed8"
        Me.txtCommissionFixed8.ReadOnly = True
        Me.txtCommissionFixed8.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionFixed8.TabIndex = 273
        Me.txtCommissionFixed8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionFixed8.ThemeName = "ValrelixETDS"
        '
        'txtCommissionTurnoverPercentage8
        '
        Me.txtCommissionTurnoverPercentage8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionTurnoverPercentage8.Location = New System.Drawing.Point(311, 233)
        Me.txtCommissionTurnoverPercentage8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionTurnoverPercentage8.MaxLength = 15
        Me.txtCommissionTurnoverPercentage8.Name = "txtCommissionTurnoverPercentage8"
        Me.txtCommissionTurnoverPercentage8.ReadOnly = True
        Me.txtCommissionTurnoverPercentage8.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionTurnoverPercentage8.TabIndex = 272
        Me.txtCommissionTurnoverPercentage8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionTurnoverPercentage8.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance8
        '
        Me.txtDearnessAllowance8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance8.Location = New System.Drawing.Point(195, 233)
        Me.txtDearnessAllowance8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance8.MaxLength = 15
        Me.txtDearnessAllowance8.Name = "txtDearnessAllowance8"
        Me.txtDearnessAllowance8.ReadOnly = True
        Me.txtDearnessAllowance8.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance8.TabIndex = 270
        Me.txtDearnessAllowance8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance8.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary8
        '
        Me.txtBasicSalary8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary8.Location = New System.Drawing.Point(81, 233)
        Me.txtBasicSalary8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary8.MaxLength = 15
        Me.txtBasicSalary8.Name = "txtBasicSalary8"
        Me.txtBasicSalary8.ReadOnly = True
        Me.txtBasicSalary8.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary8.TabIndex = 269
        Me.txtBasicSalary8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary8.ThemeName = "ValrelixETDS"
        '
        'txtTotal7
        '
        Me.txtTotal7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotal7.Enabled = False
        Me.txtTotal7.Location = New System.Drawing.Point(1118, 205)
        Me.txtTotal7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotal7.MaxLength = 15
        Me.txtTotal7.Name = "txtTotal7"
        Me.txtTotal7.ReadOnly = True
        Me.txtTotal7.Size = New System.Drawing.Size(110, 20)
        Me.txtTotal7.TabIndex = 268
        Me.txtTotal7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal7.ThemeName = "ValrelixETDS"
        '
        'txtAnyOtherSalary7
        '
        Me.txtAnyOtherSalary7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnyOtherSalary7.Location = New System.Drawing.Point(1004, 205)
        Me.txtAnyOtherSalary7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnyOtherSalary7.MaxLength = 15
        Me.txtAnyOtherSalary7.Name = "txtAnyOtherSalary7"
        Me.txtAnyOtherSalary7.ReadOnly = True
        Me.txtAnyOtherSalary7.Size = New System.Drawing.Size(110, 20)
        Me.txtAnyOtherSalary7.TabIndex = 267
        Me.txtAnyOtherSalary7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnyOtherSalary7.ThemeName = "ValrelixETDS"
        '
        'txtLeaveSalaryBeforeRetirement7
        '
        Me.txtLeaveSalaryBeforeRetirement7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLeaveSalaryBeforeRetirement7.Location = New System.Drawing.Point(654, 205)
        Me.txtLeaveSalaryBeforeRetirement7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLeaveSalaryBeforeRetirement7.MaxLength = 15
        Me.txtLeaveSalaryBeforeRetirement7.Name = "txtLeaveSalaryBeforeRetirement7"
        Me.txtLeaveSalaryBeforeRetirement7.ReadOnly = True
        Me.txtLeaveSalaryBeforeRetirement7.Size = New System.Drawing.Size(110, 20)
        Me.txtLeaveSalaryBeforeRetirement7.TabIndex = 266
        Me.txtLeaveSalaryBeforeRetirement7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLeaveSalaryBeforeRetirement7.ThemeName = "ValrelixETDS"
        '
        'txtBonus7
        '
        Me.txtBonus7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBonus7.Location = New System.Drawing.Point(539, 206)
        Me.txtBonus7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBonus7.MaxLength = 15
        Me.txtBonus7.Name = "txtBonus7"
        Me.txtBonus7.ReadOnly = True
        Me.txtBonus7.Size = New System.Drawing.Size(110, 20)
        Me.txtBonus7.TabIndex = 263
        Me.txtBonus7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBonus7.ThemeName = "ValrelixETDS"
        '
        'txtCommissionFixed7
        '
        Me.txtCommissionFixed7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionFixed7.Location = New System.Drawing.Point(425, 206)
        Me.txtCommissionFixed7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionFixed7.MaxLength = 15
        Me.txtCommissionFixed7.Name = "txtCommissionFixed7"
        Me.txtCommissionFixed7.ReadOnly = True
        Me.txtCommissionFixed7.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionFixed7.TabIndex = 262
        Me.txtCommissionFixed7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionFixed7.ThemeName = "ValrelixETDS"
        '
        'txtCommissionTurnoverPercentage7
        '
        Me.txtCommissionTurnoverPercentage7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionTurnoverPercentage7.Location = New System.Drawing.Point(311, 206)
        Me.txtCommissionTurnoverPercentage7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionTurnoverPercentage7.MaxLength = 15
        Me.txtCommissionTurnoverPercentage7.Name = "txtCommissionTurnoverPercentage7"
        Me.txtCommissionTurnoverPercentage7.ReadOnly = True
        Me.txtCommissionTurnoverPercentage7.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionTurnoverPercentage7.TabIndex = 261
        Me.txtCommissionTurnoverPercentage7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionTurnoverPercentage7.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance7
        '
        Me.txtDearnessAllowance7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance7.Location = New System.Drawing.Point(195, 206)
        Me.txtDearnessAllowance7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance7.MaxLength = 15
        Me.txtDearnessAllowance7.Name = "txtDearnessAllowance7"
        Me.txtDearnessAllowance7.ReadOnly = True
        Me.txtDearnessAllowance7.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance7.TabIndex = 259
        Me.txtDearnessAllowance7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance7.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary7
        '
        Me.txtBasicSalary7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary7.Location = New System.Drawing.Point(81, 206)
        Me.txtBasicSalary7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary7.MaxLength = 15
        Me.txtBasicSalary7.Name = "txtBasicSalary7"
        Me.txtBasicSalary7.ReadOnly = True
        Me.txtBasicSalary7.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary7.TabIndex = 258
        Me.txtBasicSalary7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary7.ThemeName = "ValrelixETDS"
        '
        'txtTotal6
        '
        Me.txtTotal6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotal6.Enabled = False
        Me.txtTotal6.Location = New System.Drawing.Point(1118, 178)
        Me.txtTotal6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotal6.MaxLength = 15
        Me.txtTotal6.Name = "txtTotal6"
        Me.txtTotal6.ReadOnly = True
        Me.txtTotal6.Size = New System.Drawing.Size(110, 20)
        Me.txtTotal6.TabIndex = 257
        Me.txtTotal6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal6.ThemeName = "ValrelixETDS"
        '
        'txtAnyOtherSalary6
        '
        Me.txtAnyOtherSalary6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnyOtherSalary6.Location = New System.Drawing.Point(1004, 178)
        Me.txtAnyOtherSalary6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnyOtherSalary6.MaxLength = 15
        Me.txtAnyOtherSalary6.Name = "txtAnyOtherSalary6"
        Me.txtAnyOtherSalary6.ReadOnly = True
        Me.txtAnyOtherSalary6.Size = New System.Drawing.Size(110, 20)
        Me.txtAnyOtherSalary6.TabIndex = 256
        Me.txtAnyOtherSalary6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnyOtherSalary6.ThemeName = "ValrelixETDS"
        '
        'txtLeaveSalaryBeforeRetirement6
        '
        Me.txtLeaveSalaryBeforeRetirement6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLeaveSalaryBeforeRetirement6.Location = New System.Drawing.Point(654, 178)
        Me.txtLeaveSalaryBeforeRetirement6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLeaveSalaryBeforeRetirement6.MaxLength = 15
        Me.txtLeaveSalaryBeforeRetirement6.Name = "txtLeaveSalaryBeforeRetirement6"
        Me.txtLeaveSalaryBeforeRetirement6.ReadOnly = True
        Me.txtLeaveSalaryBeforeRetirement6.Size = New System.Drawing.Size(110, 20)
        Me.txtLeaveSalaryBeforeRetirement6.TabIndex = 255
        Me.txtLeaveSalaryBeforeRetirement6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLeaveSalaryBeforeRetirement6.ThemeName = "ValrelixETDS"
        '
        'txtBonus6
        '
        Me.txtBonus6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBonus6.Location = New System.Drawing.Point(539, 179)
        Me.txtBonus6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBonus6.MaxLength = 15
        Me.txtBonus6.Name = "txtBonus6"
        Me.txtBonus6.ReadOnly = True
        Me.txtBonus6.Size = New System.Drawing.Size(110, 20)
        Me.txtBonus6.TabIndex = 252
        Me.txtBonus6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBonus6.ThemeName = "ValrelixETDS"
        '
        'txtCommissionFixed6
        '
        Me.txtCommissionFixed6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionFixed6.Location = New System.Drawing.Point(425, 179)
        Me.txtCommissionFixed6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionFixed6.MaxLength = 15
        Me.txtCommissionFixed6.Name = "txtCommissionFixed6"
        Me.txtCommissionFixed6.ReadOnly = True
        Me.txtCommissionFixed6.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionFixed6.TabIndex = 251
        Me.txtCommissionFixed6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionFixed6.ThemeName = "ValrelixETDS"
        '
        'txtCommissionTurnoverPercentage6
        '
        Me.txtCommissionTurnoverPercentage6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionTurnoverPercentage6.Location = New System.Drawing.Point(311, 179)
        Me.txtCommissionTurnoverPercentage6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionTurnoverPercentage6.MaxLength = 15
        Me.txtCommissionTurnoverPercentage6.Name = "txtCommissionTurnoverPercentage6"
        Me.txtCommissionTurnoverPercentage6.ReadOnly = True
        Me.txtCommissionTurnoverPercentage6.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionTurnoverPercentage6.TabIndex = 250
        Me.txtCommissionTurnoverPercentage6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionTurnoverPercentage6.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance6
        '
        Me.txtDearnessAllowance6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance6.Location = New System.Drawing.Point(195, 179)
        Me.txtDearnessAllowance6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance6.MaxLength = 15
        Me.txtDearnessAllowance6.Name = "txtDearnessAllowance6"
        Me.txtDearnessAllowance6.ReadOnly = True
        Me.txtDearnessAllowance6.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance6.TabIndex = 248
        Me.txtDearnessAllowance6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance6.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary6
        '
        Me.txtBasicSalary6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary6.Location = New System.Drawing.Point(81, 179)
        Me.txtBasicSalary6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary6.MaxLength = 15
        Me.txtBasicSalary6.Name = "txtBasicSalary6"
        Me.txtBasicSalary6.ReadOnly = True
        Me.txtBasicSalary6.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary6.TabIndex = 247
        Me.txtBasicSalary6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary6.ThemeName = "ValrelixETDS"
        '
        'txtTotal5
        '
        Me.txtTotal5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotal5.Enabled = False
        Me.txtTotal5.Location = New System.Drawing.Point(1118, 151)
        Me.txtTotal5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotal5.MaxLength = 15
        Me.txtTotal5.Name = "txtTotal5"
        Me.txtTotal5.ReadOnly = True
        Me.txtTotal5.Size = New System.Drawing.Size(110, 20)
        Me.txtTotal5.TabIndex = 246
        Me.txtTotal5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal5.ThemeName = "ValrelixETDS"
        '
        'txtAnyOtherSalary5
        '
        Me.txtAnyOtherSalary5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnyOtherSalary5.Location = New System.Drawing.Point(1004, 151)
        Me.txtAnyOtherSalary5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnyOtherSalary5.MaxLength = 15
        Me.txtAnyOtherSalary5.Name = "txtAnyOtherSalary5"
        Me.txtAnyOtherSalary5.ReadOnly = True
        Me.txtAnyOtherSalary5.Size = New System.Drawing.Size(110, 20)
        Me.txtAnyOtherSalary5.TabIndex = 245
        Me.txtAnyOtherSalary5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnyOtherSalary5.ThemeName = "ValrelixETDS"
        '
        'txtLeaveSalaryBeforeRetirement5
        '
        Me.txtLeaveSalaryBeforeRetirement5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLeaveSalaryBeforeRetirement5.Location = New System.Drawing.Point(654, 151)
        Me.txtLeaveSalaryBeforeRetirement5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLeaveSalaryBeforeRetirement5.MaxLength = 15
        Me.txtLeaveSalaryBeforeRetirement5.Name = "txtLeaveSalaryBeforeRetirement5"
        Me.txtLeaveSalaryBeforeRetirement5.ReadOnly = True
        Me.txtLeaveSalaryBeforeRetirement5.Size = New System.Drawing.Size(110, 20)
        Me.txtLeaveSalaryBeforeRetirement5.TabIndex = 244
        Me.txtLeaveSalaryBeforeRetirement5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLeaveSalaryBeforeRetirement5.ThemeName = "ValrelixETDS"
        '
        'txtBonus5
        '
        Me.txtBonus5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBonus5.Location = New System.Drawing.Point(539, 152)
        Me.txtBonus5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBonus5.MaxLength = 15
        Me.txtBonus5.Name = "txtBonus5"
        Me.txtBonus5.ReadOnly = True
        Me.txtBonus5.Size = New System.Drawing.Size(110, 20)
        Me.txtBonus5.TabIndex = 241
        Me.txtBonus5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBonus5.ThemeName = "ValrelixETDS"
        '
        'txtCommissionFixed5
        '
        Me.txtCommissionFixed5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionFixed5.Location = New System.Drawing.Point(425, 152)
        Me.txtCommissionFixed5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionFixed5.MaxLength = 15
        Me.txtCommissionFixed5.Name = "txtCommissionFixed5"
        Me.txtCommissionFixed5.ReadOnly = True
        Me.txtCommissionFixed5.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionFixed5.TabIndex = 240
        Me.txtCommissionFixed5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionFixed5.ThemeName = "ValrelixETDS"
        '
        'txtCommissionTurnoverPercentage5
        '
        Me.txtCommissionTurnoverPercentage5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionTurnoverPercentage5.Location = New System.Drawing.Point(311, 152)
        Me.txtCommissionTurnoverPercentage5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionTurnoverPercentage5.MaxLength = 15
        Me.txtCommissionTurnoverPercentage5.Name = "txtCommissionTurnoverPercentage5"
        Me.txtCommissionTurnoverPercentage5.ReadOnly = True
        Me.txtCommissionTurnoverPercentage5.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionTurnoverPercentage5.TabIndex = 239
        Me.txtCommissionTurnoverPercentage5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionTurnoverPercentage5.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance5
        '
        Me.txtDearnessAllowance5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance5.Location = New System.Drawing.Point(195, 152)
        Me.txtDearnessAllowance5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance5.MaxLength = 15
        Me.txtDearnessAllowance5.Name = "txtDearnessAllowance5"
        Me.txtDearnessAllowance5.ReadOnly = True
        Me.txtDearnessAllowance5.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance5.TabIndex = 237
        Me.txtDearnessAllowance5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance5.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary5
        '
        Me.txtBasicSalary5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary5.Location = New System.Drawing.Point(81, 152)
        Me.txtBasicSalary5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary5.MaxLength = 15
        Me.txtBasicSalary5.Name = "txtBasicSalary5"
        Me.txtBasicSalary5.ReadOnly = True
        Me.txtBasicSalary5.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary5.TabIndex = 236
        Me.txtBasicSalary5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary5.ThemeName = "ValrelixETDS"
        '
        'txtTotal4
        '
        Me.txtTotal4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotal4.Enabled = False
        Me.txtTotal4.Location = New System.Drawing.Point(1118, 124)
        Me.txtTotal4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotal4.MaxLength = 15
        Me.txtTotal4.Name = "txtTotal4"
        Me.txtTotal4.ReadOnly = True
        Me.txtTotal4.Size = New System.Drawing.Size(110, 20)
        Me.txtTotal4.TabIndex = 235
        Me.txtTotal4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal4.ThemeName = "ValrelixETDS"
        '
        'txtAnyOtherSalary4
        '
        Me.txtAnyOtherSalary4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnyOtherSalary4.Location = New System.Drawing.Point(1004, 124)
        Me.txtAnyOtherSalary4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnyOtherSalary4.MaxLength = 15
        Me.txtAnyOtherSalary4.Name = "txtAnyOtherSalary4"
        Me.txtAnyOtherSalary4.ReadOnly = True
        Me.txtAnyOtherSalary4.Size = New System.Drawing.Size(110, 20)
        Me.txtAnyOtherSalary4.TabIndex = 234
        Me.txtAnyOtherSalary4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnyOtherSalary4.ThemeName = "ValrelixETDS"
        '
        'txtLeaveSalaryBeforeRetirement4
        '
        Me.txtLeaveSalaryBeforeRetirement4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLeaveSalaryBeforeRetirement4.Location = New System.Drawing.Point(654, 124)
        Me.txtLeaveSalaryBeforeRetirement4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLeaveSalaryBeforeRetirement4.MaxLength = 15
        Me.txtLeaveSalaryBeforeRetirement4.Name = "txtLeaveSalaryBeforeRetirement4"
        Me.txtLeaveSalaryBeforeRetirement4.ReadOnly = True
        Me.txtLeaveSalaryBeforeRetirement4.Size = New System.Drawing.Size(110, 20)
        Me.txtLeaveSalaryBeforeRetirement4.TabIndex = 233
        Me.txtLeaveSalaryBeforeRetirement4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLeaveSalaryBeforeRetirement4.ThemeName = "ValrelixETDS"
        '
        'txtBonus4
        '
        Me.txtBonus4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBonus4.Location = New System.Drawing.Point(539, 125)
        Me.txtBonus4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBonus4.MaxLength = 15
        Me.txtBonus4.Name = "txtBonus4"
        Me.txtBonus4.ReadOnly = True
        Me.txtBonus4.Size = New System.Drawing.Size(110, 20)
        Me.txtBonus4.TabIndex = 230
        Me.txtBonus4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBonus4.ThemeName = "ValrelixETDS"
        '
        'txtCommissionFixed4
        '
        Me.txtCommissionFixed4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionFixed4.Location = New System.Drawing.Point(425, 125)
        Me.txtCommissionFixed4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionFixed4.MaxLength = 15
        Me.txtCommissionFixed4.Name = "txtCommissionFixed4"
        Me.txtCommissionFixed4.ReadOnly = True
        Me.txtCommissionFixed4.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionFixed4.TabIndex = 229
        Me.txtCommissionFixed4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionFixed4.ThemeName = "ValrelixETDS"
        '
        'txtCommissionTurnoverPercentage4
        '
        Me.txtCommissionTurnoverPercentage4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionTurnoverPercentage4.Location = New System.Drawing.Point(311, 125)
        Me.txtCommissionTurnoverPercentage4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionTurnoverPercentage4.MaxLength = 15
        Me.txtCommissionTurnoverPercentage4.Name = "txtCommissionTurnoverPercentage4"
        Me.txtCommissionTurnoverPercentage4.ReadOnly = True
        Me.txtCommissionTurnoverPercentage4.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionTurnoverPercentage4.TabIndex = 228
        Me.txtCommissionTurnoverPercentage4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionTurnoverPercentage4.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance4
        '
        Me.txtDearnessAllowance4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance4.Location = New System.Drawing.Point(195, 125)
        Me.txtDearnessAllowance4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance4.MaxLength = 15
        Me.txtDearnessAllowance4.Name = "txtDearnessAllowance4"
        Me.txtDearnessAllowance4.ReadOnly = True
        Me.txtDearnessAllowance4.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance4.TabIndex = 226
        Me.txtDearnessAllowance4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance4.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary4
        '
        Me.txtBasicSalary4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary4.Location = New System.Drawing.Point(81, 125)
        Me.txtBasicSalary4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary4.MaxLength = 15
        Me.txtBasicSalary4.Name = "txtBasicSalary4"
        Me.txtBasicSalary4.ReadOnly = True
        Me.txtBasicSalary4.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary4.TabIndex = 225
        Me.txtBasicSalary4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary4.ThemeName = "ValrelixETDS"
        '
        'txtTotal3
        '
        Me.txtTotal3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotal3.Enabled = False
        Me.txtTotal3.Location = New System.Drawing.Point(1118, 96)
        Me.txtTotal3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotal3.MaxLength = 15
        Me.txtTotal3.Name = "txtTotal3"
        Me.txtTotal3.ReadOnly = True
        Me.txtTotal3.Size = New System.Drawing.Size(110, 20)
        Me.txtTotal3.TabIndex = 224
        Me.txtTotal3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal3.ThemeName = "ValrelixETDS"
        '
        'txtAnyOtherSalary3
        '
        Me.txtAnyOtherSalary3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnyOtherSalary3.Location = New System.Drawing.Point(1004, 96)
        Me.txtAnyOtherSalary3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnyOtherSalary3.MaxLength = 15
        Me.txtAnyOtherSalary3.Name = "txtAnyOtherSalary3"
        Me.txtAnyOtherSalary3.ReadOnly = True
        Me.txtAnyOtherSalary3.Size = New System.Drawing.Size(110, 20)
        Me.txtAnyOtherSalary3.TabIndex = 223
        Me.txtAnyOtherSalary3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnyOtherSalary3.ThemeName = "ValrelixETDS"
        '
        'txtLeaveSalaryBeforeRetirement3
        '
        Me.txtLeaveSalaryBeforeRetirement3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLeaveSalaryBeforeRetirement3.Location = New System.Drawing.Point(654, 96)
        Me.txtLeaveSalaryBeforeRetirement3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLeaveSalaryBeforeRetirement3.MaxLength = 15
        Me.txtLeaveSalaryBeforeRetirement3.Name = "txtLeaveSalaryBeforeRetirement3"
        Me.txtLeaveSalaryBeforeRetirement3.ReadOnly = True
        Me.txtLeaveSalaryBeforeRetirement3.Size = New System.Drawing.Size(110, 20)
        Me.txtLeaveSalaryBeforeRetirement3.TabIndex = 222
        Me.txtLeaveSalaryBeforeRetirement3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLeaveSalaryBeforeRetirement3.ThemeName = "ValrelixETDS"
        '
        'txtBonus3
        '
        Me.txtBonus3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBonus3.Location = New System.Drawing.Point(539, 97)
        Me.txtBonus3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBonus3.MaxLength = 15
        Me.txtBonus3.Name = "txtBonus3"
        Me.txtBonus3.ReadOnly = True
        Me.txtBonus3.Size = New System.Drawing.Size(110, 20)
        Me.txtBonus3.TabIndex = 219
        Me.txtBonus3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBonus3.ThemeName = "ValrelixETDS"
        '
        'txtCommissionFixed3
        '
        Me.txtCommissionFixed3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionFixed3.Location = New System.Drawing.Point(425, 97)
        Me.txtCommissionFixed3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionFixed3.MaxLength = 15
        Me.txtCommissionFixed3.Name = "txtCommissionFixed3"
        Me.txtCommissionFixed3.ReadOnly = True
        Me.txtCommissionFixed3.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionFixed3.TabIndex = 218
        Me.txtCommissionFixed3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionFixed3.ThemeName = "ValrelixETDS"
        '
        'txtCommissionTurnoverPercentage3
        '
        Me.txtCommissionTurnoverPercentage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionTurnoverPercentage3.Location = New System.Drawing.Point(311, 97)
        Me.txtCommissionTurnoverPercentage3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionTurnoverPercentage3.MaxLength = 15
        Me.txtCommissionTurnoverPercentage3.Name = "txtCommissionTurnoverPercentage3"
        Me.txtCommissionTurnoverPercentage3.ReadOnly = True
        Me.txtCommissionTurnoverPercentage3.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionTurnoverPercentage3.TabIndex = 217
        Me.txtCommissionTurnoverPercentage3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionTurnoverPercentage3.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance3
        '
        Me.txtDearnessAllowance3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance3.Location = New System.Drawing.Point(195, 97)
        Me.txtDearnessAllowance3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance3.MaxLength = 15
        Me.txtDearnessAllowance3.Name = "txtDearnessAllowance3"
        Me.txtDearnessAllowance3.ReadOnly = True
        Me.txtDearnessAllowance3.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance3.TabIndex = 215
        Me.txtDearnessAllowance3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance3.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary3
        '
        Me.txtBasicSalary3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary3.Location = New System.Drawing.Point(81, 97)
        Me.txtBasicSalary3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary3.MaxLength = 15
        Me.txtBasicSalary3.Name = "txtBasicSalary3"
        Me.txtBasicSalary3.ReadOnly = True
        Me.txtBasicSalary3.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary3.TabIndex = 214
        Me.txtBasicSalary3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary3.ThemeName = "ValrelixETDS"
        '
        'txtTotal2
        '
        Me.txtTotal2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotal2.Enabled = False
        Me.txtTotal2.Location = New System.Drawing.Point(1118, 68)
        Me.txtTotal2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotal2.MaxLength = 15
        Me.txtTotal2.Name = "txtTotal2"
        Me.txtTotal2.ReadOnly = True
        Me.txtTotal2.Size = New System.Drawing.Size(110, 20)
        Me.txtTotal2.TabIndex = 213
        Me.txtTotal2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal2.ThemeName = "ValrelixETDS"
        '
        'txtAnyOtherSalary2
        '
        Me.txtAnyOtherSalary2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnyOtherSalary2.Location = New System.Drawing.Point(1004, 68)
        Me.txtAnyOtherSalary2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnyOtherSalary2.MaxLength = 15
        Me.txtAnyOtherSalary2.Name = "txtAnyOtherSalary2"
        Me.txtAnyOtherSalary2.ReadOnly = True
        Me.txtAnyOtherSalary2.Size = New System.Drawing.Size(110, 20)
        Me.txtAnyOtherSalary2.TabIndex = 212
        Me.txtAnyOtherSalary2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnyOtherSalary2.ThemeName = "ValrelixETDS"
        '
        'txtLeaveSalaryBeforeRetirement2
        '
        Me.txtLeaveSalaryBeforeRetirement2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLeaveSalaryBeforeRetirement2.Location = New System.Drawing.Point(654, 68)
        Me.txtLeaveSalaryBeforeRetirement2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLeaveSalaryBeforeRetirement2.MaxLength = 15
        Me.txtLeaveSalaryBeforeRetirement2.Name = "txtLeaveSalaryBeforeRetirement2"
        Me.txtLeaveSalaryBeforeRetirement2.ReadOnly = True
        Me.txtLeaveSalaryBeforeRetirement2.Size = New System.Drawing.Size(110, 20)
        Me.txtLeaveSalaryBeforeRetirement2.TabIndex = 211
        Me.txtLeaveSalaryBeforeRetirement2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLeaveSalaryBeforeRetirement2.ThemeName = "ValrelixETDS"
        '
        'txtBonus2
        '
        Me.txtBonus2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBonus2.Location = New System.Drawing.Point(539, 69)
        Me.txtBonus2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBonus2.MaxLength = 15
        Me.txtBonus2.Name = "txtBonus2"
        Me.txtBonus2.ReadOnly = True
        Me.txtBonus2.Size = New System.Drawing.Size(110, 20)
        Me.txtBonus2.TabIndex = 208
        Me.txtBonus2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBonus2.ThemeName = "ValrelixETDS"
        '
        'txtCommissionFixed2
        '
        Me.txtCommissionFixed2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionFixed2.Location = New System.Drawing.Point(425, 69)
        Me.txtCommissionFixed2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionFixed2.MaxLength = 15
        Me.txtCommissionFixed2.Name = "txtCommissionFixed2"
        Me.txtCommissionFixed2.ReadOnly = True
        Me.txtCommissionFixed2.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionFixed2.TabIndex = 207
        Me.txtCommissionFixed2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionFixed2.ThemeName = "ValrelixETDS"
        '
        'txtCommissionTurnoverPercentage2
        '
        Me.txtCommissionTurnoverPercentage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionTurnoverPercentage2.Location = New System.Drawing.Point(311, 69)
        Me.txtCommissionTurnoverPercentage2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionTurnoverPercentage2.MaxLength = 15
        Me.txtCommissionTurnoverPercentage2.Name = "txtCommissionTurnoverPercentage2"
        Me.txtCommissionTurnoverPercentage2.ReadOnly = True
        Me.txtCommissionTurnoverPercentage2.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionTurnoverPercentage2.TabIndex = 206
        Me.txtCommissionTurnoverPercentage2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionTurnoverPercentage2.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance2
        '
        Me.txtDearnessAllowance2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance2.Location = New System.Drawing.Point(195, 69)
        Me.txtDearnessAllowance2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance2.MaxLength = 15
        Me.txtDearnessAllowance2.Name = "txtDearnessAllowance2"
        Me.txtDearnessAllowance2.ReadOnly = True
        Me.txtDearnessAllowance2.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance2.TabIndex = 204
        Me.txtDearnessAllowance2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance2.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary2
        '
        Me.txtBasicSalary2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary2.Location = New System.Drawing.Point(81, 69)
        Me.txtBasicSalary2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary2.MaxLength = 15
        Me.txtBasicSalary2.Name = "txtBasicSalary2"
        Me.txtBasicSalary2.ReadOnly = True
        Me.txtBasicSalary2.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary2.TabIndex = 203
        Me.txtBasicSalary2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary2.ThemeName = "ValrelixETDS"
        '
        'txtTotal1
        '
        Me.txtTotal1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTotal1.Enabled = False
        Me.txtTotal1.Location = New System.Drawing.Point(1118, 40)
        Me.txtTotal1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotal1.MaxLength = 15
        Me.txtTotal1.Name = "txtTotal1"
        Me.txtTotal1.ReadOnly = True
        Me.txtTotal1.Size = New System.Drawing.Size(110, 20)
        Me.txtTotal1.TabIndex = 202
        Me.txtTotal1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal1.ThemeName = "ValrelixETDS"
        '
        'txtAnyOtherSalary1
        '
        Me.txtAnyOtherSalary1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAnyOtherSalary1.Location = New System.Drawing.Point(1004, 40)
        Me.txtAnyOtherSalary1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAnyOtherSalary1.MaxLength = 15
        Me.txtAnyOtherSalary1.Name = "txtAnyOtherSalary1"
        Me.txtAnyOtherSalary1.ReadOnly = True
        Me.txtAnyOtherSalary1.Size = New System.Drawing.Size(110, 20)
        Me.txtAnyOtherSalary1.TabIndex = 201
        Me.txtAnyOtherSalary1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAnyOtherSalary1.ThemeName = "ValrelixETDS"
        '
        'txtLeaveSalaryBeforeRetirement1
        '
        Me.txtLeaveSalaryBeforeRetirement1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtLeaveSalaryBeforeRetirement1.Location = New System.Drawing.Point(654, 40)
        Me.txtLeaveSalaryBeforeRetirement1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLeaveSalaryBeforeRetirement1.MaxLength = 15
        Me.txtLeaveSalaryBeforeRetirement1.Name = "txtLeaveSalaryBeforeRetirement1"
        Me.txtLeaveSalaryBeforeRetirement1.ReadOnly = True
        Me.txtLeaveSalaryBeforeRetirement1.Size = New System.Drawing.Size(110, 20)
        Me.txtLeaveSalaryBeforeRetirement1.TabIndex = 200
        Me.txtLeaveSalaryBeforeRetirement1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLeaveSalaryBeforeRetirement1.ThemeName = "ValrelixETDS"
        '
        'txtBonus1
        '
        Me.txtBonus1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBonus1.Location = New System.Drawing.Point(539, 41)
        Me.txtBonus1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBonus1.MaxLength = 15
        Me.txtBonus1.Name = "txtBonus1"
        Me.txtBonus1.ReadOnly = True
        Me.txtBonus1.Size = New System.Drawing.Size(110, 20)
        Me.txtBonus1.TabIndex = 197
        Me.txtBonus1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBonus1.ThemeName = "ValrelixETDS"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(14, 344)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(39, 13)
        Me.Label25.TabIndex = 196
        Me.Label25.Text = "March"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(14, 318)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(52, 13)
        Me.Label24.TabIndex = 195
        Me.Label24.Text = "February"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(14, 291)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(46, 13)
        Me.Label23.TabIndex = 194
        Me.Label23.Text = "January"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(14, 264)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 13)
        Me.Label22.TabIndex = 193
        Me.Label22.Text = "December"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(14, 237)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(59, 13)
        Me.Label21.TabIndex = 192
        Me.Label21.Text = "November"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(14, 212)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(49, 13)
        Me.Label20.TabIndex = 191
        Me.Label20.Text = "October"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 183)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 190
        Me.Label1.Text = "September"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 154)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 189
        Me.Label2.Text = "August"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 126)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(26, 13)
        Me.Label17.TabIndex = 188
        Me.Label17.Text = "July"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 98)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(31, 13)
        Me.Label16.TabIndex = 187
        Me.Label16.Text = "June"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 73)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(28, 13)
        Me.Label15.TabIndex = 186
        Me.Label15.Text = "May"
        '
        'txtCommissionFixed1
        '
        Me.txtCommissionFixed1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionFixed1.Location = New System.Drawing.Point(425, 41)
        Me.txtCommissionFixed1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionFixed1.MaxLength = 15
        Me.txtCommissionFixed1.Name = "txtCommissionFixed1"
        Me.txtCommissionFixed1.ReadOnly = True
        Me.txtCommissionFixed1.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionFixed1.TabIndex = 185
        Me.txtCommissionFixed1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionFixed1.ThemeName = "ValrelixETDS"
        '
        'txtCommissionTurnoverPercentage1
        '
        Me.txtCommissionTurnoverPercentage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionTurnoverPercentage1.Location = New System.Drawing.Point(311, 41)
        Me.txtCommissionTurnoverPercentage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionTurnoverPercentage1.MaxLength = 15
        Me.txtCommissionTurnoverPercentage1.Name = "txtCommissionTurnoverPercentage1"
        Me.txtCommissionTurnoverPercentage1.ReadOnly = True
        Me.txtCommissionTurnoverPercentage1.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionTurnoverPercentage1.TabIndex = 184
        Me.txtCommissionTurnoverPercentage1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionTurnoverPercentage1.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance1
        '
        Me.txtDearnessAllowance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance1.Location = New System.Drawing.Point(195, 41)
        Me.txtDearnessAllowance1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance1.MaxLength = 15
        Me.txtDearnessAllowance1.Name = "txtDearnessAllowance1"
        Me.txtDearnessAllowance1.ReadOnly = True
        Me.txtDearnessAllowance1.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance1.TabIndex = 182
        Me.txtDearnessAllowance1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance1.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary1
        '
        Me.txtBasicSalary1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary1.Location = New System.Drawing.Point(81, 41)
        Me.txtBasicSalary1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary1.MaxLength = 15
        Me.txtBasicSalary1.Name = "txtBasicSalary1"
        Me.txtBasicSalary1.ReadOnly = True
        Me.txtBasicSalary1.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary1.TabIndex = 181
        Me.txtBasicSalary1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary1.ThemeName = "ValrelixETDS"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label14.Location = New System.Drawing.Point(1118, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 13)
        Me.Label14.TabIndex = 180
        Me.Label14.Text = "Total"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(1004, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(110, 13)
        Me.Label13.TabIndex = 179
        Me.Label13.Text = "Any other"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label12.Location = New System.Drawing.Point(654, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(110, 27)
        Me.Label12.TabIndex = 178
        Me.Label12.Text = "Leave salary before retirement"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(539, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 13)
        Me.Label9.TabIndex = 175
        Me.Label9.Text = "Bonus"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(425, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(110, 13)
        Me.Label8.TabIndex = 174
        Me.Label8.Text = "Commission (Fixed)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(311, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 27)
        Me.Label7.TabIndex = 173
        Me.Label7.Text = "Commission as % of turnover"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(195, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 28)
        Me.Label5.TabIndex = 171
        Me.Label5.Text = "Dearness allowance in terms"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(81, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 13)
        Me.Label4.TabIndex = 170
        Me.Label4.Text = "Basic salary"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 169
        Me.Label3.Text = "Month"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(12, 45)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(31, 13)
        Me.Label26.TabIndex = 168
        Me.Label26.Text = "April"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cancelButton.Location = New System.Drawing.Point(723, 416)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 56
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Location = New System.Drawing.Point(639, 416)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 55
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(555, 416)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 54
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(473, 416)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 53
        Me.btnSave.Text = "Save"
        '
        'frmSalaryRFACalculation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(1242, 447)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmSalaryRFACalculation"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rent Free Accommodation other than hotel"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.txtTaxableEntAllowanceSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableEntAllowance12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableEntAllowance11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableEntAllowance10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableEntAllowance9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableEntAllowance8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableEntAllowance7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableEntAllowance6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableEntAllowance5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableEntAllowance4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableEntAllowance3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableEntAllowance2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableEntAllowance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAllowanceSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAllowance12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAllowance11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAllowance10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAllowance9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAllowance8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAllowance7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAllowance6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAllowance5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAllowance4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAllowance3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAllowance2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAllowance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnyOtherSalarySum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeaveSalaryBeforeRetirementSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBonusSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionFixedSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionTurnoverPercentageSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowanceSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalarySum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnyOtherSalary12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeaveSalaryBeforeRetirement12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBonus12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionFixed12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionTurnoverPercentage12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnyOtherSalary11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeaveSalaryBeforeRetirement11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBonus11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionFixed11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionTurnoverPercentage11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnyOtherSalary10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeaveSalaryBeforeRetirement10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBonus10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionFixed10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionTurnoverPercentage10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnyOtherSalary9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeaveSalaryBeforeRetirement9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBonus9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionFixed9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionTurnoverPercentage9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnyOtherSalary8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeaveSalaryBeforeRetirement8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBonus8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionFixed8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionTurnoverPercentage8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnyOtherSalary7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeaveSalaryBeforeRetirement7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBonus7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionFixed7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionTurnoverPercentage7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnyOtherSalary6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeaveSalaryBeforeRetirement6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBonus6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionFixed6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionTurnoverPercentage6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnyOtherSalary5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeaveSalaryBeforeRetirement5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBonus5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionFixed5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionTurnoverPercentage5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnyOtherSalary4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeaveSalaryBeforeRetirement4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBonus4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionFixed4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionTurnoverPercentage4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnyOtherSalary3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeaveSalaryBeforeRetirement3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBonus3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionFixed3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionTurnoverPercentage3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnyOtherSalary2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeaveSalaryBeforeRetirement2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBonus2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionFixed2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionTurnoverPercentage2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnyOtherSalary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeaveSalaryBeforeRetirement1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBonus1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionFixed1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionTurnoverPercentage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
