Partial Class frmHouseRentAllowance
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.btnDelete = New Telerik.WinControls.UI.RadButton()
        Me.btnSaveClose = New Telerik.WinControls.UI.RadButton()
        Me.btnCancel = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkAuto = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.RadioMonthly = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioAnnually = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label
        Me.ddlistCitytypes0 = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.ddlistCitytypes1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlistCitytypes2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlistCitytypes3 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlistCitytypes4 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlistCitytypes5 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlistCitytypes6 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlistCitytypes7 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlistCitytypes8 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlistCitytypes9 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlistCitytypes10 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlistCitytypes11 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddlistCitytypes12 = New Telerik.WinControls.UI.RadDropDownList()
        Me.SplitPanelSalary = New System.Windows.Forms.SplitContainer
        Me.MonthlyTaxableHRATotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxHRA12 = New Telerik.WinControls.UI.RadTextBox()
        Me.MonthlyHRAExemptTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxHRA10 = New Telerik.WinControls.UI.RadTextBox()
        Me.MonthlyCommissionAsFixedPercentageOfTurnOverTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxHRA11 = New Telerik.WinControls.UI.RadTextBox()
        Me.MonthlyDearnessTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxHRA5 = New Telerik.WinControls.UI.RadTextBox()
        Me.MonthlySalaryTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxHRA9 = New Telerik.WinControls.UI.RadTextBox()
        Me.MonthlyRentPaidTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxHRA4 = New Telerik.WinControls.UI.RadTextBox()
        Me.MonthlyHRAReceivedTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtTaxHRA8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxHRA3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxHRA7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxHRA2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxHRA6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxHRA1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExmpHRA12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExmpHRA10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExmpHRA11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExmpHRA5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExmpHRA9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExmpHRA4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExmpHRA8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExmpHRA3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExmpHRA7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExmpHRA2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExmpHRA6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExmpHRA1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionAsFixedPercentageOfTurnOver12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionAsFixedPercentageOfTurnOver10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionAsFixedPercentageOfTurnOver11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionAsFixedPercentageOfTurnOver5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionAsFixedPercentageOfTurnOver9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionAsFixedPercentageOfTurnOver4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionAsFixedPercentageOfTurnOver8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionAsFixedPercentageOfTurnOver3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionAsFixedPercentageOfTurnOver7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionAsFixedPercentageOfTurnOver2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionAsFixedPercentageOfTurnOver6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionAsFixedPercentageOfTurnOver1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHraReceived12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHraReceived10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHraReceived11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHraReceived5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHraReceived9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHraReceived4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHraReceived8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHraReceived3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHraReceived7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHraReceived2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHraReceived6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHraReceived1 = New Telerik.WinControls.UI.RadTextBox()
        Me.YearlyTaxableHRATotal = New Telerik.WinControls.UI.RadTextBox()
        Me.YearlyHRAExemptTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.YearlyCommissionAsFixedPercentageOfTurnOverTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.YearlyDearnessTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.YearlySalaryTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.YearlyRentPaidTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.YearlyHRAReceivedTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxHRA0 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExmpHRA0 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCommissionAsFixedPercentageOfTurnOver0 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDearnessAllowance0 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBasicSalary0 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid0 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtHraReceived0 = New Telerik.WinControls.UI.RadTextBox()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSaveClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.ddlistCitytypes0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlistCitytypes1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlistCitytypes2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlistCitytypes3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlistCitytypes4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlistCitytypes5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlistCitytypes6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlistCitytypes7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlistCitytypes8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlistCitytypes9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlistCitytypes10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlistCitytypes11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlistCitytypes12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitPanelSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanelSalary.Panel1.SuspendLayout()
        Me.SplitPanelSalary.Panel2.SuspendLayout()
        Me.SplitPanelSalary.SuspendLayout()
        CType(Me.MonthlyTaxableHRATotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxHRA12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthlyHRAExemptTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxHRA10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthlyCommissionAsFixedPercentageOfTurnOverTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxHRA11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthlyDearnessTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxHRA5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthlySalaryTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxHRA9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthlyRentPaidTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxHRA4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MonthlyHRAReceivedTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxHRA8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxHRA3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxHRA7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxHRA2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxHRA6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxHRA1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExmpHRA12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExmpHRA10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExmpHRA11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExmpHRA5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExmpHRA9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExmpHRA4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExmpHRA8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExmpHRA3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExmpHRA7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExmpHRA2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExmpHRA6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExmpHRA1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHraReceived12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHraReceived10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHraReceived11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHraReceived5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHraReceived9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHraReceived4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHraReceived8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHraReceived3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHraReceived7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHraReceived2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHraReceived6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHraReceived1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearlyTaxableHRATotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearlyHRAExemptTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearlyCommissionAsFixedPercentageOfTurnOverTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearlyDearnessTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearlySalaryTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearlyRentPaidTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearlyHRAReceivedTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxHRA0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExmpHRA0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDearnessAllowance0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBasicSalary0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHraReceived0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(687, 490)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(81, 24)
        Me.btnDelete.TabIndex = 107
        Me.btnDelete.Text = "Delete"
        '
        'btnSaveClose
        '
        Me.btnSaveClose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveClose.Location = New System.Drawing.Point(511, 490)
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Size = New System.Drawing.Size(81, 24)
        Me.btnSaveClose.TabIndex = 105
        Me.btnSaveClose.Text = "Save && Close"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(600, 490)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 24)
        Me.btnCancel.TabIndex = 106
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(424, 490)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 24)
        Me.btnSave.TabIndex = 104
        Me.btnSave.Text = "Save"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.chkAuto)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 29)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1129, 79)
        Me.Panel2.TabIndex = 11
        '
        'chkAuto
        '
        Me.chkAuto.AutoSize = True
        Me.chkAuto.BackColor = System.Drawing.Color.WhiteSmoke
        Me.chkAuto.Checked = True
        Me.chkAuto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAuto.Location = New System.Drawing.Point(638, 52)
        Me.chkAuto.Name = "chkAuto"
        Me.chkAuto.Size = New System.Drawing.Size(54, 19)
        Me.chkAuto.TabIndex = 0
        Me.chkAuto.Text = "Auto"
        Me.chkAuto.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Month"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(964, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 15)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Taxable Income"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(870, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 30)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Exempted " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Allowance"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Location = New System.Drawing.Point(485, 6)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(353, 68)
        Me.Panel3.TabIndex = 3
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.Label26)
        Me.Panel4.Location = New System.Drawing.Point(-1, -1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(355, 41)
        Me.Panel4.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(251, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(89, 30)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Commission" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Turnover %)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(16, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(86, 15)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Basic Salary"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(139, 4)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(87, 15)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "DA(in terms)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(251, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 30)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Commission" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Turnover %)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 15)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Basic Salary"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(139, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 15)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "DA(in terms)"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(383, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Rent Paid"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(255, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 15)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "HRA Received"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(105, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(141, 15)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "City of Rented House"
        '
        'RadioMonthly
        '
        Me.RadioMonthly.AutoSize = True
        Me.RadioMonthly.Checked = True
        Me.RadioMonthly.Location = New System.Drawing.Point(133, 6)
        Me.RadioMonthly.Name = "RadioMonthly"
        Me.RadioMonthly.Size = New System.Drawing.Size(68, 17)
        Me.RadioMonthly.TabIndex = 0
        Me.RadioMonthly.TabStop = True
        Me.RadioMonthly.Text = "Monthly"
        Me.RadioMonthly.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(123, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Mode of computation:"
        '
        'RadioAnnually
        '
        Me.RadioAnnually.AutoSize = True
        Me.RadioAnnually.Location = New System.Drawing.Point(207, 6)
        Me.RadioAnnually.Name = "RadioAnnually"
        Me.RadioAnnually.Size = New System.Drawing.Size(70, 17)
        Me.RadioAnnually.TabIndex = 2
        Me.RadioAnnually.Text = "Annually"
        Me.RadioAnnually.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.RadioAnnually)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.RadioMonthly)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1129, 29)
        Me.Panel1.TabIndex = 2
        Me.Panel1.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(198, 53)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 13)
        Me.Label12.TabIndex = 136
        Me.Label12.Text = "Total"
        '
        'ddlistCitytypes0
        '
        Me.ddlistCitytypes0.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ddlistCitytypes0.Location = New System.Drawing.Point(112, 19)
        Me.ddlistCitytypes0.Name = "ddlistCitytypes0"
        Me.ddlistCitytypes0.RootElement.StretchVertically = True
        Me.ddlistCitytypes0.Size = New System.Drawing.Size(119, 20)
        Me.ddlistCitytypes0.TabIndex = 1
        Me.ddlistCitytypes0.ThemeName = "ValrelixETDS"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "April"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(11, 39)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(28, 13)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "May"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(11, 64)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(31, 13)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "June"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(11, 92)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(26, 13)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "July"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(13, 120)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 13)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "August"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(13, 149)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(62, 13)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "September"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(13, 178)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(49, 13)
        Me.Label20.TabIndex = 23
        Me.Label20.Text = "October"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(13, 203)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(59, 13)
        Me.Label21.TabIndex = 24
        Me.Label21.Text = "November"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(13, 230)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 13)
        Me.Label22.TabIndex = 25
        Me.Label22.Text = "December"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(13, 257)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(46, 13)
        Me.Label23.TabIndex = 26
        Me.Label23.Text = "January"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(13, 284)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(52, 13)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "February"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(13, 312)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(39, 13)
        Me.Label25.TabIndex = 28
        Me.Label25.Text = "March"
        '
        'ddlistCitytypes1
        '
        Me.ddlistCitytypes1.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ddlistCitytypes1.Location = New System.Drawing.Point(112, 13)
        Me.ddlistCitytypes1.Name = "ddlistCitytypes1"
        Me.ddlistCitytypes1.RootElement.StretchVertically = True
        Me.ddlistCitytypes1.Size = New System.Drawing.Size(119, 20)
        Me.ddlistCitytypes1.TabIndex = 1
        Me.ddlistCitytypes1.ThemeName = "ValrelixETDS"
        '
        'ddlistCitytypes2
        '
        Me.ddlistCitytypes2.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ddlistCitytypes2.Location = New System.Drawing.Point(112, 40)
        Me.ddlistCitytypes2.Name = "ddlistCitytypes2"
        Me.ddlistCitytypes2.RootElement.StretchVertically = True
        Me.ddlistCitytypes2.Size = New System.Drawing.Size(119, 20)
        Me.ddlistCitytypes2.TabIndex = 9
        Me.ddlistCitytypes2.ThemeName = "ValrelixETDS"
        '
        'ddlistCitytypes3
        '
        Me.ddlistCitytypes3.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ddlistCitytypes3.Location = New System.Drawing.Point(112, 67)
        Me.ddlistCitytypes3.Name = "ddlistCitytypes3"
        Me.ddlistCitytypes3.RootElement.StretchVertically = True
        Me.ddlistCitytypes3.Size = New System.Drawing.Size(119, 20)
        Me.ddlistCitytypes3.TabIndex = 17
        Me.ddlistCitytypes3.ThemeName = "ValrelixETDS"
        '
        'ddlistCitytypes4
        '
        Me.ddlistCitytypes4.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ddlistCitytypes4.Location = New System.Drawing.Point(112, 93)
        Me.ddlistCitytypes4.Name = "ddlistCitytypes4"
        Me.ddlistCitytypes4.RootElement.StretchVertically = True
        Me.ddlistCitytypes4.Size = New System.Drawing.Size(119, 20)
        Me.ddlistCitytypes4.TabIndex = 25
        Me.ddlistCitytypes4.ThemeName = "ValrelixETDS"
        '
        'ddlistCitytypes5
        '
        Me.ddlistCitytypes5.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ddlistCitytypes5.Location = New System.Drawing.Point(112, 121)
        Me.ddlistCitytypes5.Name = "ddlistCitytypes5"
        Me.ddlistCitytypes5.RootElement.StretchVertically = True
        Me.ddlistCitytypes5.Size = New System.Drawing.Size(119, 20)
        Me.ddlistCitytypes5.TabIndex = 33
        Me.ddlistCitytypes5.ThemeName = "ValrelixETDS"
        '
        'ddlistCitytypes6
        '
        Me.ddlistCitytypes6.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ddlistCitytypes6.Location = New System.Drawing.Point(112, 149)
        Me.ddlistCitytypes6.Name = "ddlistCitytypes6"
        Me.ddlistCitytypes6.RootElement.StretchVertically = True
        Me.ddlistCitytypes6.Size = New System.Drawing.Size(119, 20)
        Me.ddlistCitytypes6.TabIndex = 41
        Me.ddlistCitytypes6.ThemeName = "ValrelixETDS"
        '
        'ddlistCitytypes7
        '
        Me.ddlistCitytypes7.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ddlistCitytypes7.Location = New System.Drawing.Point(112, 177)
        Me.ddlistCitytypes7.Name = "ddlistCitytypes7"
        Me.ddlistCitytypes7.RootElement.StretchVertically = True
        Me.ddlistCitytypes7.Size = New System.Drawing.Size(119, 20)
        Me.ddlistCitytypes7.TabIndex = 49
        Me.ddlistCitytypes7.ThemeName = "ValrelixETDS"
        '
        'ddlistCitytypes8
        '
        Me.ddlistCitytypes8.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ddlistCitytypes8.Location = New System.Drawing.Point(112, 205)
        Me.ddlistCitytypes8.Name = "ddlistCitytypes8"
        Me.ddlistCitytypes8.RootElement.StretchVertically = True
        Me.ddlistCitytypes8.Size = New System.Drawing.Size(119, 20)
        Me.ddlistCitytypes8.TabIndex = 57
        Me.ddlistCitytypes8.ThemeName = "ValrelixETDS"
        '
        'ddlistCitytypes9
        '
        Me.ddlistCitytypes9.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ddlistCitytypes9.Location = New System.Drawing.Point(112, 231)
        Me.ddlistCitytypes9.Name = "ddlistCitytypes9"
        Me.ddlistCitytypes9.RootElement.StretchVertically = True
        Me.ddlistCitytypes9.Size = New System.Drawing.Size(119, 20)
        Me.ddlistCitytypes9.TabIndex = 65
        Me.ddlistCitytypes9.ThemeName = "ValrelixETDS"
        '
        'ddlistCitytypes10
        '
        Me.ddlistCitytypes10.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ddlistCitytypes10.Location = New System.Drawing.Point(112, 258)
        Me.ddlistCitytypes10.Name = "ddlistCitytypes10"
        Me.ddlistCitytypes10.RootElement.StretchVertically = True
        Me.ddlistCitytypes10.Size = New System.Drawing.Size(119, 20)
        Me.ddlistCitytypes10.TabIndex = 73
        Me.ddlistCitytypes10.ThemeName = "ValrelixETDS"
        '
        'ddlistCitytypes11
        '
        Me.ddlistCitytypes11.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ddlistCitytypes11.Location = New System.Drawing.Point(112, 283)
        Me.ddlistCitytypes11.Name = "ddlistCitytypes11"
        Me.ddlistCitytypes11.RootElement.StretchVertically = True
        Me.ddlistCitytypes11.Size = New System.Drawing.Size(119, 20)
        Me.ddlistCitytypes11.TabIndex = 81
        Me.ddlistCitytypes11.ThemeName = "ValrelixETDS"
        '
        'ddlistCitytypes12
        '
        Me.ddlistCitytypes12.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ddlistCitytypes12.Location = New System.Drawing.Point(112, 311)
        Me.ddlistCitytypes12.Name = "ddlistCitytypes12"
        Me.ddlistCitytypes12.RootElement.StretchVertically = True
        Me.ddlistCitytypes12.Size = New System.Drawing.Size(119, 20)
        Me.ddlistCitytypes12.TabIndex = 89
        Me.ddlistCitytypes12.ThemeName = "ValrelixETDS"
        '
        'SplitPanelSalary
        '
        Me.SplitPanelSalary.Location = New System.Drawing.Point(0, 108)
        Me.SplitPanelSalary.Name = "SplitPanelSalary"
        Me.SplitPanelSalary.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitPanelSalary.Panel1
        '
        Me.SplitPanelSalary.Panel1.AutoScroll = True
        Me.SplitPanelSalary.Panel1.BackColor = System.Drawing.Color.White
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.MonthlyTaxableHRATotal)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtTaxHRA12)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.MonthlyHRAExemptTotal)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtTaxHRA10)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.MonthlyCommissionAsFixedPercentageOfTurnOverTotal)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtTaxHRA11)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.MonthlyDearnessTotal)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtTaxHRA5)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.MonthlySalaryTotal)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtTaxHRA9)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.MonthlyRentPaidTotal)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtTaxHRA4)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.MonthlyHRAReceivedTotal)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.Label27)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtTaxHRA8)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtTaxHRA3)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtTaxHRA7)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtTaxHRA2)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtTaxHRA6)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtTaxHRA1)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtExmpHRA12)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtExmpHRA10)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtExmpHRA11)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtExmpHRA5)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtExmpHRA9)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtExmpHRA4)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtExmpHRA8)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtExmpHRA3)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtExmpHRA7)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtExmpHRA2)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtExmpHRA6)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtExmpHRA1)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtCommissionAsFixedPercentageOfTurnOver12)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtDearnessAllowance12)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtCommissionAsFixedPercentageOfTurnOver10)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtDearnessAllowance10)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtCommissionAsFixedPercentageOfTurnOver11)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtDearnessAllowance11)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtCommissionAsFixedPercentageOfTurnOver5)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtDearnessAllowance5)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtCommissionAsFixedPercentageOfTurnOver9)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtDearnessAllowance9)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtCommissionAsFixedPercentageOfTurnOver4)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtDearnessAllowance4)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtCommissionAsFixedPercentageOfTurnOver8)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtDearnessAllowance8)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtCommissionAsFixedPercentageOfTurnOver3)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtDearnessAllowance3)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtCommissionAsFixedPercentageOfTurnOver7)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtDearnessAllowance7)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtCommissionAsFixedPercentageOfTurnOver2)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtDearnessAllowance2)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtCommissionAsFixedPercentageOfTurnOver6)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtDearnessAllowance6)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtCommissionAsFixedPercentageOfTurnOver1)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtDearnessAllowance1)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtBasicSalary12)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtBasicSalary10)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtBasicSalary11)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtBasicSalary5)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtBasicSalary9)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtBasicSalary4)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtBasicSalary8)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtBasicSalary3)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtBasicSalary7)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtBasicSalary2)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtBasicSalary6)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtBasicSalary1)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtRentPaid12)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtRentPaid10)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtRentPaid11)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtRentPaid5)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtRentPaid9)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtRentPaid4)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtRentPaid8)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtRentPaid3)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtRentPaid7)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtRentPaid2)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtRentPaid6)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtRentPaid1)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtHraReceived12)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtHraReceived10)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtHraReceived11)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtHraReceived5)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtHraReceived9)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtHraReceived4)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtHraReceived8)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtHraReceived3)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtHraReceived7)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtHraReceived2)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtHraReceived6)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.txtHraReceived1)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.ddlistCitytypes12)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.ddlistCitytypes11)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.ddlistCitytypes10)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.ddlistCitytypes9)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.ddlistCitytypes8)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.ddlistCitytypes7)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.ddlistCitytypes6)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.ddlistCitytypes5)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.ddlistCitytypes4)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.ddlistCitytypes3)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.ddlistCitytypes2)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.ddlistCitytypes1)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.Label25)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.Label24)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.Label23)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.Label22)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.Label21)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.Label20)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.Label19)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.Label18)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.Label17)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.Label16)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.Label15)
        Me.SplitPanelSalary.Panel1.Controls.Add(Me.Label2)
        '
        'SplitPanelSalary.Panel2
        '
        Me.SplitPanelSalary.Panel2.AutoScroll = True
        Me.SplitPanelSalary.Panel2.BackColor = System.Drawing.Color.White
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.YearlyTaxableHRATotal)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.YearlyHRAExemptTotal)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.YearlyCommissionAsFixedPercentageOfTurnOverTotal)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.YearlyDearnessTotal)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.YearlySalaryTotal)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.YearlyRentPaidTotal)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.YearlyHRAReceivedTotal)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.txtTaxHRA0)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.txtExmpHRA0)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.txtCommissionAsFixedPercentageOfTurnOver0)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.txtDearnessAllowance0)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.txtBasicSalary0)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.txtRentPaid0)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.txtHraReceived0)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.ddlistCitytypes0)
        Me.SplitPanelSalary.Panel2.Controls.Add(Me.Label12)
        Me.SplitPanelSalary.Size = New System.Drawing.Size(1128, 347)
        Me.SplitPanelSalary.SplitterDistance = 238
        Me.SplitPanelSalary.TabIndex = 3
        '
        'MonthlyTaxableHRATotal
        '
        Me.MonthlyTaxableHRATotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MonthlyTaxableHRATotal.Enabled = False
        Me.MonthlyTaxableHRATotal.Location = New System.Drawing.Point(967, 339)
        Me.MonthlyTaxableHRATotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MonthlyTaxableHRATotal.MaxLength = 15
        Me.MonthlyTaxableHRATotal.Name = "MonthlyTaxableHRATotal"
        Me.MonthlyTaxableHRATotal.Size = New System.Drawing.Size(110, 20)
        Me.MonthlyTaxableHRATotal.TabIndex = 103
        Me.MonthlyTaxableHRATotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MonthlyTaxableHRATotal.ThemeName = "ValrelixETDS"
        '
        'txtTaxHRA12
        '
        Me.txtTaxHRA12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxHRA12.Enabled = False
        Me.txtTaxHRA12.Location = New System.Drawing.Point(968, 311)
        Me.txtTaxHRA12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxHRA12.MaxLength = 15
        Me.txtTaxHRA12.Name = "txtTaxHRA12"
        Me.txtTaxHRA12.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxHRA12.TabIndex = 96
        Me.txtTaxHRA12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxHRA12.ThemeName = "ValrelixETDS"
        '
        'MonthlyHRAExemptTotal
        '
        Me.MonthlyHRAExemptTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MonthlyHRAExemptTotal.Enabled = False
        Me.MonthlyHRAExemptTotal.Location = New System.Drawing.Point(850, 339)
        Me.MonthlyHRAExemptTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MonthlyHRAExemptTotal.MaxLength = 15
        Me.MonthlyHRAExemptTotal.Name = "MonthlyHRAExemptTotal"
        Me.MonthlyHRAExemptTotal.Size = New System.Drawing.Size(110, 20)
        Me.MonthlyHRAExemptTotal.TabIndex = 102
        Me.MonthlyHRAExemptTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MonthlyHRAExemptTotal.ThemeName = "ValrelixETDS"
        '
        'txtTaxHRA10
        '
        Me.txtTaxHRA10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxHRA10.Enabled = False
        Me.txtTaxHRA10.Location = New System.Drawing.Point(968, 258)
        Me.txtTaxHRA10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxHRA10.MaxLength = 15
        Me.txtTaxHRA10.Name = "txtTaxHRA10"
        Me.txtTaxHRA10.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxHRA10.TabIndex = 80
        Me.txtTaxHRA10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxHRA10.ThemeName = "ValrelixETDS"
        '
        'MonthlyCommissionAsFixedPercentageOfTurnOverTotal
        '
        Me.MonthlyCommissionAsFixedPercentageOfTurnOverTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MonthlyCommissionAsFixedPercentageOfTurnOverTotal.Enabled = False
        Me.MonthlyCommissionAsFixedPercentageOfTurnOverTotal.Location = New System.Drawing.Point(729, 339)
        Me.MonthlyCommissionAsFixedPercentageOfTurnOverTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MonthlyCommissionAsFixedPercentageOfTurnOverTotal.MaxLength = 15
        Me.MonthlyCommissionAsFixedPercentageOfTurnOverTotal.Name = "MonthlyCommissionAsFixedPercentageOfTurnOverTotal"
        Me.MonthlyCommissionAsFixedPercentageOfTurnOverTotal.Size = New System.Drawing.Size(110, 20)
        Me.MonthlyCommissionAsFixedPercentageOfTurnOverTotal.TabIndex = 101
        Me.MonthlyCommissionAsFixedPercentageOfTurnOverTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MonthlyCommissionAsFixedPercentageOfTurnOverTotal.ThemeName = "ValrelixETDS"
        '
        'txtTaxHRA11
        '
        Me.txtTaxHRA11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxHRA11.Enabled = False
        Me.txtTaxHRA11.Location = New System.Drawing.Point(968, 283)
        Me.txtTaxHRA11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxHRA11.MaxLength = 15
        Me.txtTaxHRA11.Name = "txtTaxHRA11"
        Me.txtTaxHRA11.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxHRA11.TabIndex = 88
        Me.txtTaxHRA11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxHRA11.ThemeName = "ValrelixETDS"
        '
        'MonthlyDearnessTotal
        '
        Me.MonthlyDearnessTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MonthlyDearnessTotal.Enabled = False
        Me.MonthlyDearnessTotal.Location = New System.Drawing.Point(610, 339)
        Me.MonthlyDearnessTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MonthlyDearnessTotal.MaxLength = 15
        Me.MonthlyDearnessTotal.Name = "MonthlyDearnessTotal"
        Me.MonthlyDearnessTotal.Size = New System.Drawing.Size(110, 20)
        Me.MonthlyDearnessTotal.TabIndex = 100
        Me.MonthlyDearnessTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MonthlyDearnessTotal.ThemeName = "ValrelixETDS"
        '
        'txtTaxHRA5
        '
        Me.txtTaxHRA5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxHRA5.Enabled = False
        Me.txtTaxHRA5.Location = New System.Drawing.Point(968, 121)
        Me.txtTaxHRA5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxHRA5.MaxLength = 15
        Me.txtTaxHRA5.Name = "txtTaxHRA5"
        Me.txtTaxHRA5.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxHRA5.TabIndex = 40
        Me.txtTaxHRA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxHRA5.ThemeName = "ValrelixETDS"
        '
        'MonthlySalaryTotal
        '
        Me.MonthlySalaryTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MonthlySalaryTotal.Enabled = False
        Me.MonthlySalaryTotal.Location = New System.Drawing.Point(489, 339)
        Me.MonthlySalaryTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MonthlySalaryTotal.MaxLength = 15
        Me.MonthlySalaryTotal.Name = "MonthlySalaryTotal"
        Me.MonthlySalaryTotal.Size = New System.Drawing.Size(110, 20)
        Me.MonthlySalaryTotal.TabIndex = 99
        Me.MonthlySalaryTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MonthlySalaryTotal.ThemeName = "ValrelixETDS"
        '
        'txtTaxHRA9
        '
        Me.txtTaxHRA9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxHRA9.Enabled = False
        Me.txtTaxHRA9.Location = New System.Drawing.Point(968, 231)
        Me.txtTaxHRA9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxHRA9.MaxLength = 15
        Me.txtTaxHRA9.Name = "txtTaxHRA9"
        Me.txtTaxHRA9.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxHRA9.TabIndex = 72
        Me.txtTaxHRA9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxHRA9.ThemeName = "ValrelixETDS"
        '
        'MonthlyRentPaidTotal
        '
        Me.MonthlyRentPaidTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MonthlyRentPaidTotal.Enabled = False
        Me.MonthlyRentPaidTotal.Location = New System.Drawing.Point(368, 339)
        Me.MonthlyRentPaidTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MonthlyRentPaidTotal.MaxLength = 15
        Me.MonthlyRentPaidTotal.Name = "MonthlyRentPaidTotal"
        Me.MonthlyRentPaidTotal.Size = New System.Drawing.Size(110, 20)
        Me.MonthlyRentPaidTotal.TabIndex = 98
        Me.MonthlyRentPaidTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MonthlyRentPaidTotal.ThemeName = "ValrelixETDS"
        '
        'txtTaxHRA4
        '
        Me.txtTaxHRA4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxHRA4.Enabled = False
        Me.txtTaxHRA4.Location = New System.Drawing.Point(968, 93)
        Me.txtTaxHRA4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxHRA4.MaxLength = 15
        Me.txtTaxHRA4.Name = "txtTaxHRA4"
        Me.txtTaxHRA4.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxHRA4.TabIndex = 32
        Me.txtTaxHRA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxHRA4.ThemeName = "ValrelixETDS"
        '
        'MonthlyHRAReceivedTotal
        '
        Me.MonthlyHRAReceivedTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MonthlyHRAReceivedTotal.Enabled = False
        Me.MonthlyHRAReceivedTotal.Location = New System.Drawing.Point(249, 339)
        Me.MonthlyHRAReceivedTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MonthlyHRAReceivedTotal.MaxLength = 15
        Me.MonthlyHRAReceivedTotal.Name = "MonthlyHRAReceivedTotal"
        Me.MonthlyHRAReceivedTotal.Size = New System.Drawing.Size(110, 20)
        Me.MonthlyHRAReceivedTotal.TabIndex = 97
        Me.MonthlyHRAReceivedTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MonthlyHRAReceivedTotal.ThemeName = "ValrelixETDS"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(198, 342)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(32, 13)
        Me.Label27.TabIndex = 218
        Me.Label27.Text = "Total"
        '
        'txtTaxHRA8
        '
        Me.txtTaxHRA8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxHRA8.Enabled = False
        Me.txtTaxHRA8.Location = New System.Drawing.Point(968, 205)
        Me.txtTaxHRA8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxHRA8.MaxLength = 15
        Me.txtTaxHRA8.Name = "txtTaxHRA8"
        Me.txtTaxHRA8.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxHRA8.TabIndex = 64
        Me.txtTaxHRA8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxHRA8.ThemeName = "ValrelixETDS"
        '
        'txtTaxHRA3
        '
        Me.txtTaxHRA3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxHRA3.Enabled = False
        Me.txtTaxHRA3.Location = New System.Drawing.Point(968, 67)
        Me.txtTaxHRA3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxHRA3.MaxLength = 15
        Me.txtTaxHRA3.Name = "txtTaxHRA3"
        Me.txtTaxHRA3.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxHRA3.TabIndex = 24
        Me.txtTaxHRA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxHRA3.ThemeName = "ValrelixETDS"
        '
        'txtTaxHRA7
        '
        Me.txtTaxHRA7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxHRA7.Enabled = False
        Me.txtTaxHRA7.Location = New System.Drawing.Point(968, 177)
        Me.txtTaxHRA7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxHRA7.MaxLength = 15
        Me.txtTaxHRA7.Name = "txtTaxHRA7"
        Me.txtTaxHRA7.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxHRA7.TabIndex = 56
        Me.txtTaxHRA7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxHRA7.ThemeName = "ValrelixETDS"
        '
        'txtTaxHRA2
        '
        Me.txtTaxHRA2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxHRA2.Enabled = False
        Me.txtTaxHRA2.Location = New System.Drawing.Point(968, 40)
        Me.txtTaxHRA2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxHRA2.MaxLength = 15
        Me.txtTaxHRA2.Name = "txtTaxHRA2"
        Me.txtTaxHRA2.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxHRA2.TabIndex = 16
        Me.txtTaxHRA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxHRA2.ThemeName = "ValrelixETDS"
        '
        'txtTaxHRA6
        '
        Me.txtTaxHRA6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxHRA6.Enabled = False
        Me.txtTaxHRA6.Location = New System.Drawing.Point(968, 149)
        Me.txtTaxHRA6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxHRA6.MaxLength = 15
        Me.txtTaxHRA6.Name = "txtTaxHRA6"
        Me.txtTaxHRA6.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxHRA6.TabIndex = 48
        Me.txtTaxHRA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxHRA6.ThemeName = "ValrelixETDS"
        '
        'txtTaxHRA1
        '
        Me.txtTaxHRA1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxHRA1.Enabled = False
        Me.txtTaxHRA1.Location = New System.Drawing.Point(968, 13)
        Me.txtTaxHRA1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxHRA1.MaxLength = 15
        Me.txtTaxHRA1.Name = "txtTaxHRA1"
        Me.txtTaxHRA1.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxHRA1.TabIndex = 8
        Me.txtTaxHRA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxHRA1.ThemeName = "ValrelixETDS"
        '
        'txtExmpHRA12
        '
        Me.txtExmpHRA12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExmpHRA12.Enabled = False
        Me.txtExmpHRA12.Location = New System.Drawing.Point(850, 311)
        Me.txtExmpHRA12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExmpHRA12.MaxLength = 15
        Me.txtExmpHRA12.Name = "txtExmpHRA12"
        Me.txtExmpHRA12.Size = New System.Drawing.Size(110, 20)
        Me.txtExmpHRA12.TabIndex = 95
        Me.txtExmpHRA12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExmpHRA12.ThemeName = "ValrelixETDS"
        '
        'txtExmpHRA10
        '
        Me.txtExmpHRA10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExmpHRA10.Enabled = False
        Me.txtExmpHRA10.Location = New System.Drawing.Point(850, 258)
        Me.txtExmpHRA10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExmpHRA10.MaxLength = 15
        Me.txtExmpHRA10.Name = "txtExmpHRA10"
        Me.txtExmpHRA10.Size = New System.Drawing.Size(110, 20)
        Me.txtExmpHRA10.TabIndex = 79
        Me.txtExmpHRA10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExmpHRA10.ThemeName = "ValrelixETDS"
        '
        'txtExmpHRA11
        '
        Me.txtExmpHRA11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExmpHRA11.Enabled = False
        Me.txtExmpHRA11.Location = New System.Drawing.Point(850, 283)
        Me.txtExmpHRA11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExmpHRA11.MaxLength = 15
        Me.txtExmpHRA11.Name = "txtExmpHRA11"
        Me.txtExmpHRA11.Size = New System.Drawing.Size(110, 20)
        Me.txtExmpHRA11.TabIndex = 87
        Me.txtExmpHRA11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExmpHRA11.ThemeName = "ValrelixETDS"
        '
        'txtExmpHRA5
        '
        Me.txtExmpHRA5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExmpHRA5.Enabled = False
        Me.txtExmpHRA5.Location = New System.Drawing.Point(850, 121)
        Me.txtExmpHRA5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExmpHRA5.MaxLength = 15
        Me.txtExmpHRA5.Name = "txtExmpHRA5"
        Me.txtExmpHRA5.Size = New System.Drawing.Size(110, 20)
        Me.txtExmpHRA5.TabIndex = 39
        Me.txtExmpHRA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExmpHRA5.ThemeName = "ValrelixETDS"
        '
        'txtExmpHRA9
        '
        Me.txtExmpHRA9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExmpHRA9.Enabled = False
        Me.txtExmpHRA9.Location = New System.Drawing.Point(850, 231)
        Me.txtExmpHRA9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExmpHRA9.MaxLength = 15
        Me.txtExmpHRA9.Name = "txtExmpHRA9"
        Me.txtExmpHRA9.Size = New System.Drawing.Size(110, 20)
        Me.txtExmpHRA9.TabIndex = 71
        Me.txtExmpHRA9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExmpHRA9.ThemeName = "ValrelixETDS"
        '
        'txtExmpHRA4
        '
        Me.txtExmpHRA4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExmpHRA4.Enabled = False
        Me.txtExmpHRA4.Location = New System.Drawing.Point(850, 93)
        Me.txtExmpHRA4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExmpHRA4.MaxLength = 15
        Me.txtExmpHRA4.Name = "txtExmpHRA4"
        Me.txtExmpHRA4.Size = New System.Drawing.Size(110, 20)
        Me.txtExmpHRA4.TabIndex = 31
        Me.txtExmpHRA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExmpHRA4.ThemeName = "ValrelixETDS"
        '
        'txtExmpHRA8
        '
        Me.txtExmpHRA8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExmpHRA8.Enabled = False
        Me.txtExmpHRA8.Location = New System.Drawing.Point(850, 205)
        Me.txtExmpHRA8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExmpHRA8.MaxLength = 15
        Me.txtExmpHRA8.Name = "txtExmpHRA8"
        Me.txtExmpHRA8.Size = New System.Drawing.Size(110, 20)
        Me.txtExmpHRA8.TabIndex = 63
        Me.txtExmpHRA8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExmpHRA8.ThemeName = "ValrelixETDS"
        '
        'txtExmpHRA3
        '
        Me.txtExmpHRA3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExmpHRA3.Enabled = False
        Me.txtExmpHRA3.Location = New System.Drawing.Point(850, 67)
        Me.txtExmpHRA3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExmpHRA3.MaxLength = 15
        Me.txtExmpHRA3.Name = "txtExmpHRA3"
        Me.txtExmpHRA3.Size = New System.Drawing.Size(110, 20)
        Me.txtExmpHRA3.TabIndex = 23
        Me.txtExmpHRA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExmpHRA3.ThemeName = "ValrelixETDS"
        '
        'txtExmpHRA7
        '
        Me.txtExmpHRA7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExmpHRA7.Enabled = False
        Me.txtExmpHRA7.Location = New System.Drawing.Point(850, 177)
        Me.txtExmpHRA7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExmpHRA7.MaxLength = 15
        Me.txtExmpHRA7.Name = "txtExmpHRA7"
        Me.txtExmpHRA7.Size = New System.Drawing.Size(110, 20)
        Me.txtExmpHRA7.TabIndex = 55
        Me.txtExmpHRA7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExmpHRA7.ThemeName = "ValrelixETDS"
        '
        'txtExmpHRA2
        '
        Me.txtExmpHRA2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExmpHRA2.Enabled = False
        Me.txtExmpHRA2.Location = New System.Drawing.Point(850, 40)
        Me.txtExmpHRA2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExmpHRA2.MaxLength = 15
        Me.txtExmpHRA2.Name = "txtExmpHRA2"
        Me.txtExmpHRA2.Size = New System.Drawing.Size(110, 20)
        Me.txtExmpHRA2.TabIndex = 15
        Me.txtExmpHRA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExmpHRA2.ThemeName = "ValrelixETDS"
        '
        'txtExmpHRA6
        '
        Me.txtExmpHRA6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExmpHRA6.Enabled = False
        Me.txtExmpHRA6.Location = New System.Drawing.Point(850, 149)
        Me.txtExmpHRA6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExmpHRA6.MaxLength = 15
        Me.txtExmpHRA6.Name = "txtExmpHRA6"
        Me.txtExmpHRA6.Size = New System.Drawing.Size(110, 20)
        Me.txtExmpHRA6.TabIndex = 47
        Me.txtExmpHRA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExmpHRA6.ThemeName = "ValrelixETDS"
        '
        'txtExmpHRA1
        '
        Me.txtExmpHRA1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExmpHRA1.Enabled = False
        Me.txtExmpHRA1.Location = New System.Drawing.Point(850, 13)
        Me.txtExmpHRA1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExmpHRA1.MaxLength = 15
        Me.txtExmpHRA1.Name = "txtExmpHRA1"
        Me.txtExmpHRA1.Size = New System.Drawing.Size(110, 20)
        Me.txtExmpHRA1.TabIndex = 7
        Me.txtExmpHRA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExmpHRA1.ThemeName = "ValrelixETDS"
        '
        'txtCommissionAsFixedPercentageOfTurnOver12
        '
        Me.txtCommissionAsFixedPercentageOfTurnOver12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionAsFixedPercentageOfTurnOver12.Enabled = False
        Me.txtCommissionAsFixedPercentageOfTurnOver12.Location = New System.Drawing.Point(730, 311)
        Me.txtCommissionAsFixedPercentageOfTurnOver12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionAsFixedPercentageOfTurnOver12.MaxLength = 15
        Me.txtCommissionAsFixedPercentageOfTurnOver12.Name = "txtCommissionAsFixedPercentageOfTurnOver12"
        Me.txtCommissionAsFixedPercentageOfTurnOver12.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionAsFixedPercentageOfTurnOver12.TabIndex = 94
        Me.txtCommissionAsFixedPercentageOfTurnOver12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionAsFixedPercentageOfTurnOver12.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance12
        '
        Me.txtDearnessAllowance12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance12.Enabled = False
        Me.txtDearnessAllowance12.Location = New System.Drawing.Point(610, 311)
        Me.txtDearnessAllowance12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance12.MaxLength = 15
        Me.txtDearnessAllowance12.Name = "txtDearnessAllowance12"
        Me.txtDearnessAllowance12.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance12.TabIndex = 93
        Me.txtDearnessAllowance12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance12.ThemeName = "ValrelixETDS"
        '
        'txtCommissionAsFixedPercentageOfTurnOver10
        '
        Me.txtCommissionAsFixedPercentageOfTurnOver10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionAsFixedPercentageOfTurnOver10.Enabled = False
        Me.txtCommissionAsFixedPercentageOfTurnOver10.Location = New System.Drawing.Point(730, 258)
        Me.txtCommissionAsFixedPercentageOfTurnOver10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionAsFixedPercentageOfTurnOver10.MaxLength = 15
        Me.txtCommissionAsFixedPercentageOfTurnOver10.Name = "txtCommissionAsFixedPercentageOfTurnOver10"
        Me.txtCommissionAsFixedPercentageOfTurnOver10.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionAsFixedPercentageOfTurnOver10.TabIndex = 78
        Me.txtCommissionAsFixedPercentageOfTurnOver10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionAsFixedPercentageOfTurnOver10.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance10
        '
        Me.txtDearnessAllowance10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance10.Enabled = False
        Me.txtDearnessAllowance10.Location = New System.Drawing.Point(610, 258)
        Me.txtDearnessAllowance10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance10.MaxLength = 15
        Me.txtDearnessAllowance10.Name = "txtDearnessAllowance10"
        Me.txtDearnessAllowance10.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance10.TabIndex = 77
        Me.txtDearnessAllowance10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance10.ThemeName = "ValrelixETDS"
        '
        'txtCommissionAsFixedPercentageOfTurnOver11
        '
        Me.txtCommissionAsFixedPercentageOfTurnOver11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionAsFixedPercentageOfTurnOver11.Enabled = False
        Me.txtCommissionAsFixedPercentageOfTurnOver11.Location = New System.Drawing.Point(730, 283)
        Me.txtCommissionAsFixedPercentageOfTurnOver11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionAsFixedPercentageOfTurnOver11.MaxLength = 15
        Me.txtCommissionAsFixedPercentageOfTurnOver11.Name = "txtCommissionAsFixedPercentageOfTurnOver11"
        Me.txtCommissionAsFixedPercentageOfTurnOver11.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionAsFixedPercentageOfTurnOver11.TabIndex = 86
        Me.txtCommissionAsFixedPercentageOfTurnOver11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionAsFixedPercentageOfTurnOver11.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance11
        '
        Me.txtDearnessAllowance11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance11.Enabled = False
        Me.txtDearnessAllowance11.Location = New System.Drawing.Point(610, 283)
        Me.txtDearnessAllowance11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance11.MaxLength = 15
        Me.txtDearnessAllowance11.Name = "txtDearnessAllowance11"
        Me.txtDearnessAllowance11.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance11.TabIndex = 85
        Me.txtDearnessAllowance11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance11.ThemeName = "ValrelixETDS"
        '
        'txtCommissionAsFixedPercentageOfTurnOver5
        '
        Me.txtCommissionAsFixedPercentageOfTurnOver5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionAsFixedPercentageOfTurnOver5.Enabled = False
        Me.txtCommissionAsFixedPercentageOfTurnOver5.Location = New System.Drawing.Point(730, 121)
        Me.txtCommissionAsFixedPercentageOfTurnOver5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionAsFixedPercentageOfTurnOver5.MaxLength = 15
        Me.txtCommissionAsFixedPercentageOfTurnOver5.Name = "txtCommissionAsFixedPercentageOfTurnOver5"
        Me.txtCommissionAsFixedPercentageOfTurnOver5.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionAsFixedPercentageOfTurnOver5.TabIndex = 38
        Me.txtCommissionAsFixedPercentageOfTurnOver5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionAsFixedPercentageOfTurnOver5.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance5
        '
        Me.txtDearnessAllowance5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance5.Enabled = False
        Me.txtDearnessAllowance5.Location = New System.Drawing.Point(610, 121)
        Me.txtDearnessAllowance5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance5.MaxLength = 15
        Me.txtDearnessAllowance5.Name = "txtDearnessAllowance5"
        Me.txtDearnessAllowance5.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance5.TabIndex = 37
        Me.txtDearnessAllowance5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance5.ThemeName = "ValrelixETDS"
        '
        'txtCommissionAsFixedPercentageOfTurnOver9
        '
        Me.txtCommissionAsFixedPercentageOfTurnOver9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionAsFixedPercentageOfTurnOver9.Enabled = False
        Me.txtCommissionAsFixedPercentageOfTurnOver9.Location = New System.Drawing.Point(730, 231)
        Me.txtCommissionAsFixedPercentageOfTurnOver9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionAsFixedPercentageOfTurnOver9.MaxLength = 15
        Me.txtCommissionAsFixedPercentageOfTurnOver9.Name = "txtCommissionAsFixedPercentageOfTurnOver9"
        Me.txtCommissionAsFixedPercentageOfTurnOver9.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionAsFixedPercentageOfTurnOver9.TabIndex = 70
        Me.txtCommissionAsFixedPercentageOfTurnOver9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionAsFixedPercentageOfTurnOver9.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance9
        '
        Me.txtDearnessAllowance9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance9.Enabled = False
        Me.txtDearnessAllowance9.Location = New System.Drawing.Point(610, 231)
        Me.txtDearnessAllowance9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance9.MaxLength = 15
        Me.txtDearnessAllowance9.Name = "txtDearnessAllowance9"
        Me.txtDearnessAllowance9.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance9.TabIndex = 69
        Me.txtDearnessAllowance9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance9.ThemeName = "ValrelixETDS"
        '
        'txtCommissionAsFixedPercentageOfTurnOver4
        '
        Me.txtCommissionAsFixedPercentageOfTurnOver4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionAsFixedPercentageOfTurnOver4.Enabled = False
        Me.txtCommissionAsFixedPercentageOfTurnOver4.Location = New System.Drawing.Point(730, 93)
        Me.txtCommissionAsFixedPercentageOfTurnOver4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionAsFixedPercentageOfTurnOver4.MaxLength = 15
        Me.txtCommissionAsFixedPercentageOfTurnOver4.Name = "txtCommissionAsFixedPercentageOfTurnOver4"
        Me.txtCommissionAsFixedPercentageOfTurnOver4.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionAsFixedPercentageOfTurnOver4.TabIndex = 30
        Me.txtCommissionAsFixedPercentageOfTurnOver4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionAsFixedPercentageOfTurnOver4.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance4
        '
        Me.txtDearnessAllowance4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance4.Enabled = False
        Me.txtDearnessAllowance4.Location = New System.Drawing.Point(610, 93)
        Me.txtDearnessAllowance4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance4.MaxLength = 15
        Me.txtDearnessAllowance4.Name = "txtDearnessAllowance4"
        Me.txtDearnessAllowance4.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance4.TabIndex = 29
        Me.txtDearnessAllowance4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance4.ThemeName = "ValrelixETDS"
        '
        'txtCommissionAsFixedPercentageOfTurnOver8
        '
        Me.txtCommissionAsFixedPercentageOfTurnOver8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionAsFixedPercentageOfTurnOver8.Enabled = False
        Me.txtCommissionAsFixedPercentageOfTurnOver8.Location = New System.Drawing.Point(730, 205)
        Me.txtCommissionAsFixedPercentageOfTurnOver8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionAsFixedPercentageOfTurnOver8.MaxLength = 15
        Me.txtCommissionAsFixedPercentageOfTurnOver8.Name = "txtCommissionAsFixedPercentageOfTurnOver8"
        Me.txtCommissionAsFixedPercentageOfTurnOver8.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionAsFixedPercentageOfTurnOver8.TabIndex = 62
        Me.txtCommissionAsFixedPercentageOfTurnOver8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionAsFixedPercentageOfTurnOver8.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance8
        '
        Me.txtDearnessAllowance8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance8.Enabled = False
        Me.txtDearnessAllowance8.Location = New System.Drawing.Point(610, 205)
        Me.txtDearnessAllowance8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance8.MaxLength = 15
        Me.txtDearnessAllowance8.Name = "txtDearnessAllowance8"
        Me.txtDearnessAllowance8.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance8.TabIndex = 61
        Me.txtDearnessAllowance8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance8.ThemeName = "ValrelixETDS"
        '
        'txtCommissionAsFixedPercentageOfTurnOver3
        '
        Me.txtCommissionAsFixedPercentageOfTurnOver3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionAsFixedPercentageOfTurnOver3.Enabled = False
        Me.txtCommissionAsFixedPercentageOfTurnOver3.Location = New System.Drawing.Point(730, 67)
        Me.txtCommissionAsFixedPercentageOfTurnOver3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionAsFixedPercentageOfTurnOver3.MaxLength = 15
        Me.txtCommissionAsFixedPercentageOfTurnOver3.Name = "txtCommissionAsFixedPercentageOfTurnOver3"
        Me.txtCommissionAsFixedPercentageOfTurnOver3.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionAsFixedPercentageOfTurnOver3.TabIndex = 22
        Me.txtCommissionAsFixedPercentageOfTurnOver3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionAsFixedPercentageOfTurnOver3.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance3
        '
        Me.txtDearnessAllowance3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance3.Enabled = False
        Me.txtDearnessAllowance3.Location = New System.Drawing.Point(610, 67)
        Me.txtDearnessAllowance3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance3.MaxLength = 15
        Me.txtDearnessAllowance3.Name = "txtDearnessAllowance3"
        Me.txtDearnessAllowance3.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance3.TabIndex = 21
        Me.txtDearnessAllowance3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance3.ThemeName = "ValrelixETDS"
        '
        'txtCommissionAsFixedPercentageOfTurnOver7
        '
        Me.txtCommissionAsFixedPercentageOfTurnOver7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionAsFixedPercentageOfTurnOver7.Enabled = False
        Me.txtCommissionAsFixedPercentageOfTurnOver7.Location = New System.Drawing.Point(730, 177)
        Me.txtCommissionAsFixedPercentageOfTurnOver7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionAsFixedPercentageOfTurnOver7.MaxLength = 15
        Me.txtCommissionAsFixedPercentageOfTurnOver7.Name = "txtCommissionAsFixedPercentageOfTurnOver7"
        Me.txtCommissionAsFixedPercentageOfTurnOver7.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionAsFixedPercentageOfTurnOver7.TabIndex = 54
        Me.txtCommissionAsFixedPercentageOfTurnOver7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionAsFixedPercentageOfTurnOver7.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance7
        '
        Me.txtDearnessAllowance7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance7.Enabled = False
        Me.txtDearnessAllowance7.Location = New System.Drawing.Point(610, 177)
        Me.txtDearnessAllowance7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance7.MaxLength = 15
        Me.txtDearnessAllowance7.Name = "txtDearnessAllowance7"
        Me.txtDearnessAllowance7.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance7.TabIndex = 53
        Me.txtDearnessAllowance7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance7.ThemeName = "ValrelixETDS"
        '
        'txtCommissionAsFixedPercentageOfTurnOver2
        '
        Me.txtCommissionAsFixedPercentageOfTurnOver2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionAsFixedPercentageOfTurnOver2.Enabled = False
        Me.txtCommissionAsFixedPercentageOfTurnOver2.Location = New System.Drawing.Point(730, 40)
        Me.txtCommissionAsFixedPercentageOfTurnOver2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionAsFixedPercentageOfTurnOver2.MaxLength = 15
        Me.txtCommissionAsFixedPercentageOfTurnOver2.Name = "txtCommissionAsFixedPercentageOfTurnOver2"
        Me.txtCommissionAsFixedPercentageOfTurnOver2.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionAsFixedPercentageOfTurnOver2.TabIndex = 14
        Me.txtCommissionAsFixedPercentageOfTurnOver2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionAsFixedPercentageOfTurnOver2.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance2
        '
        Me.txtDearnessAllowance2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance2.Enabled = False
        Me.txtDearnessAllowance2.Location = New System.Drawing.Point(610, 40)
        Me.txtDearnessAllowance2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance2.MaxLength = 15
        Me.txtDearnessAllowance2.Name = "txtDearnessAllowance2"
        Me.txtDearnessAllowance2.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance2.TabIndex = 13
        Me.txtDearnessAllowance2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance2.ThemeName = "ValrelixETDS"
        '
        'txtCommissionAsFixedPercentageOfTurnOver6
        '
        Me.txtCommissionAsFixedPercentageOfTurnOver6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionAsFixedPercentageOfTurnOver6.Enabled = False
        Me.txtCommissionAsFixedPercentageOfTurnOver6.Location = New System.Drawing.Point(730, 149)
        Me.txtCommissionAsFixedPercentageOfTurnOver6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionAsFixedPercentageOfTurnOver6.MaxLength = 15
        Me.txtCommissionAsFixedPercentageOfTurnOver6.Name = "txtCommissionAsFixedPercentageOfTurnOver6"
        Me.txtCommissionAsFixedPercentageOfTurnOver6.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionAsFixedPercentageOfTurnOver6.TabIndex = 46
        Me.txtCommissionAsFixedPercentageOfTurnOver6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionAsFixedPercentageOfTurnOver6.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance6
        '
        Me.txtDearnessAllowance6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance6.Enabled = False
        Me.txtDearnessAllowance6.Location = New System.Drawing.Point(610, 149)
        Me.txtDearnessAllowance6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance6.MaxLength = 15
        Me.txtDearnessAllowance6.Name = "txtDearnessAllowance6"
        Me.txtDearnessAllowance6.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance6.TabIndex = 45
        Me.txtDearnessAllowance6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance6.ThemeName = "ValrelixETDS"
        '
        'txtCommissionAsFixedPercentageOfTurnOver1
        '
        Me.txtCommissionAsFixedPercentageOfTurnOver1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionAsFixedPercentageOfTurnOver1.Enabled = False
        Me.txtCommissionAsFixedPercentageOfTurnOver1.Location = New System.Drawing.Point(730, 13)
        Me.txtCommissionAsFixedPercentageOfTurnOver1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionAsFixedPercentageOfTurnOver1.MaxLength = 15
        Me.txtCommissionAsFixedPercentageOfTurnOver1.Name = "txtCommissionAsFixedPercentageOfTurnOver1"
        Me.txtCommissionAsFixedPercentageOfTurnOver1.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionAsFixedPercentageOfTurnOver1.TabIndex = 6
        Me.txtCommissionAsFixedPercentageOfTurnOver1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionAsFixedPercentageOfTurnOver1.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance1
        '
        Me.txtDearnessAllowance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance1.Enabled = False
        Me.txtDearnessAllowance1.Location = New System.Drawing.Point(610, 13)
        Me.txtDearnessAllowance1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance1.MaxLength = 15
        Me.txtDearnessAllowance1.Name = "txtDearnessAllowance1"
        Me.txtDearnessAllowance1.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance1.TabIndex = 5
        Me.txtDearnessAllowance1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance1.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary12
        '
        Me.txtBasicSalary12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary12.Enabled = False
        Me.txtBasicSalary12.Location = New System.Drawing.Point(489, 311)
        Me.txtBasicSalary12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary12.MaxLength = 15
        Me.txtBasicSalary12.Name = "txtBasicSalary12"
        Me.txtBasicSalary12.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary12.TabIndex = 92
        Me.txtBasicSalary12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary12.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary10
        '
        Me.txtBasicSalary10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary10.Enabled = False
        Me.txtBasicSalary10.Location = New System.Drawing.Point(489, 258)
        Me.txtBasicSalary10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary10.MaxLength = 15
        Me.txtBasicSalary10.Name = "txtBasicSalary10"
        Me.txtBasicSalary10.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary10.TabIndex = 76
        Me.txtBasicSalary10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary10.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary11
        '
        Me.txtBasicSalary11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary11.Enabled = False
        Me.txtBasicSalary11.Location = New System.Drawing.Point(489, 283)
        Me.txtBasicSalary11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary11.MaxLength = 15
        Me.txtBasicSalary11.Name = "txtBasicSalary11"
        Me.txtBasicSalary11.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary11.TabIndex = 84
        Me.txtBasicSalary11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary11.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary5
        '
        Me.txtBasicSalary5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary5.Enabled = False
        Me.txtBasicSalary5.Location = New System.Drawing.Point(489, 121)
        Me.txtBasicSalary5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary5.MaxLength = 15
        Me.txtBasicSalary5.Name = "txtBasicSalary5"
        Me.txtBasicSalary5.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary5.TabIndex = 36
        Me.txtBasicSalary5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary5.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary9
        '
        Me.txtBasicSalary9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary9.Enabled = False
        Me.txtBasicSalary9.Location = New System.Drawing.Point(489, 231)
        Me.txtBasicSalary9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary9.MaxLength = 15
        Me.txtBasicSalary9.Name = "txtBasicSalary9"
        Me.txtBasicSalary9.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary9.TabIndex = 68
        Me.txtBasicSalary9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary9.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary4
        '
        Me.txtBasicSalary4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary4.Enabled = False
        Me.txtBasicSalary4.Location = New System.Drawing.Point(489, 93)
        Me.txtBasicSalary4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary4.MaxLength = 15
        Me.txtBasicSalary4.Name = "txtBasicSalary4"
        Me.txtBasicSalary4.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary4.TabIndex = 28
        Me.txtBasicSalary4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary4.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary8
        '
        Me.txtBasicSalary8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary8.Enabled = False
        Me.txtBasicSalary8.Location = New System.Drawing.Point(489, 205)
        Me.txtBasicSalary8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary8.MaxLength = 15
        Me.txtBasicSalary8.Name = "txtBasicSalary8"
        Me.txtBasicSalary8.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary8.TabIndex = 60
        Me.txtBasicSalary8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary8.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary3
        '
        Me.txtBasicSalary3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary3.Enabled = False
        Me.txtBasicSalary3.Location = New System.Drawing.Point(489, 67)
        Me.txtBasicSalary3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary3.MaxLength = 15
        Me.txtBasicSalary3.Name = "txtBasicSalary3"
        Me.txtBasicSalary3.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary3.TabIndex = 20
        Me.txtBasicSalary3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary3.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary7
        '
        Me.txtBasicSalary7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary7.Enabled = False
        Me.txtBasicSalary7.Location = New System.Drawing.Point(489, 177)
        Me.txtBasicSalary7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary7.MaxLength = 15
        Me.txtBasicSalary7.Name = "txtBasicSalary7"
        Me.txtBasicSalary7.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary7.TabIndex = 52
        Me.txtBasicSalary7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary7.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary2
        '
        Me.txtBasicSalary2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary2.Enabled = False
        Me.txtBasicSalary2.Location = New System.Drawing.Point(489, 40)
        Me.txtBasicSalary2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary2.MaxLength = 15
        Me.txtBasicSalary2.Name = "txtBasicSalary2"
        Me.txtBasicSalary2.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary2.TabIndex = 12
        Me.txtBasicSalary2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary2.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary6
        '
        Me.txtBasicSalary6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary6.Enabled = False
        Me.txtBasicSalary6.Location = New System.Drawing.Point(489, 149)
        Me.txtBasicSalary6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary6.MaxLength = 15
        Me.txtBasicSalary6.Name = "txtBasicSalary6"
        Me.txtBasicSalary6.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary6.TabIndex = 44
        Me.txtBasicSalary6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary6.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary1
        '
        Me.txtBasicSalary1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary1.Enabled = False
        Me.txtBasicSalary1.Location = New System.Drawing.Point(489, 13)
        Me.txtBasicSalary1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary1.MaxLength = 15
        Me.txtBasicSalary1.Name = "txtBasicSalary1"
        Me.txtBasicSalary1.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary1.TabIndex = 4
        Me.txtBasicSalary1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary1.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid12
        '
        Me.txtRentPaid12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid12.Enabled = False
        Me.txtRentPaid12.Location = New System.Drawing.Point(368, 311)
        Me.txtRentPaid12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid12.MaxLength = 15
        Me.txtRentPaid12.Name = "txtRentPaid12"
        Me.txtRentPaid12.Size = New System.Drawing.Size(110, 20)
        Me.txtRentPaid12.TabIndex = 91
        Me.txtRentPaid12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid12.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid10
        '
        Me.txtRentPaid10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid10.Enabled = False
        Me.txtRentPaid10.Location = New System.Drawing.Point(368, 258)
        Me.txtRentPaid10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid10.MaxLength = 15
        Me.txtRentPaid10.Name = "txtRentPaid10"
        Me.txtRentPaid10.Size = New System.Drawing.Size(110, 20)
        Me.txtRentPaid10.TabIndex = 75
        Me.txtRentPaid10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid10.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid11
        '
        Me.txtRentPaid11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid11.Enabled = False
        Me.txtRentPaid11.Location = New System.Drawing.Point(368, 283)
        Me.txtRentPaid11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid11.MaxLength = 15
        Me.txtRentPaid11.Name = "txtRentPaid11"
        Me.txtRentPaid11.Size = New System.Drawing.Size(110, 20)
        Me.txtRentPaid11.TabIndex = 83
        Me.txtRentPaid11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid11.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid5
        '
        Me.txtRentPaid5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid5.Enabled = False
        Me.txtRentPaid5.Location = New System.Drawing.Point(368, 121)
        Me.txtRentPaid5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid5.MaxLength = 15
        Me.txtRentPaid5.Name = "txtRentPaid5"
        Me.txtRentPaid5.Size = New System.Drawing.Size(110, 20)
        Me.txtRentPaid5.TabIndex = 35
        Me.txtRentPaid5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid5.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid9
        '
        Me.txtRentPaid9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid9.Enabled = False
        Me.txtRentPaid9.Location = New System.Drawing.Point(368, 231)
        Me.txtRentPaid9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid9.MaxLength = 15
        Me.txtRentPaid9.Name = "txtRentPaid9"
        Me.txtRentPaid9.Size = New System.Drawing.Size(110, 20)
        Me.txtRentPaid9.TabIndex = 67
        Me.txtRentPaid9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid9.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid4
        '
        Me.txtRentPaid4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid4.Enabled = False
        Me.txtRentPaid4.Location = New System.Drawing.Point(368, 93)
        Me.txtRentPaid4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid4.MaxLength = 15
        Me.txtRentPaid4.Name = "txtRentPaid4"
        Me.txtRentPaid4.Size = New System.Drawing.Size(110, 20)
        Me.txtRentPaid4.TabIndex = 27
        Me.txtRentPaid4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid4.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid8
        '
        Me.txtRentPaid8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid8.Enabled = False
        Me.txtRentPaid8.Location = New System.Drawing.Point(368, 205)
        Me.txtRentPaid8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid8.MaxLength = 15
        Me.txtRentPaid8.Name = "txtRentPaid8"
        Me.txtRentPaid8.Size = New System.Drawing.Size(110, 20)
        Me.txtRentPaid8.TabIndex = 59
        Me.txtRentPaid8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid8.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid3
        '
        Me.txtRentPaid3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid3.Enabled = False
        Me.txtRentPaid3.Location = New System.Drawing.Point(368, 67)
        Me.txtRentPaid3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid3.MaxLength = 15
        Me.txtRentPaid3.Name = "txtRentPaid3"
        Me.txtRentPaid3.Size = New System.Drawing.Size(110, 20)
        Me.txtRentPaid3.TabIndex = 19
        Me.txtRentPaid3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid3.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid7
        '
        Me.txtRentPaid7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid7.Enabled = False
        Me.txtRentPaid7.Location = New System.Drawing.Point(368, 177)
        Me.txtRentPaid7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid7.MaxLength = 15
        Me.txtRentPaid7.Name = "txtRentPaid7"
        Me.txtRentPaid7.Size = New System.Drawing.Size(110, 20)
        Me.txtRentPaid7.TabIndex = 51
        Me.txtRentPaid7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid7.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid2
        '
        Me.txtRentPaid2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid2.Enabled = False
        Me.txtRentPaid2.Location = New System.Drawing.Point(368, 40)
        Me.txtRentPaid2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid2.MaxLength = 15
        Me.txtRentPaid2.Name = "txtRentPaid2"
        Me.txtRentPaid2.Size = New System.Drawing.Size(110, 20)
        Me.txtRentPaid2.TabIndex = 11
        Me.txtRentPaid2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid2.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid6
        '
        Me.txtRentPaid6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid6.Enabled = False
        Me.txtRentPaid6.Location = New System.Drawing.Point(368, 149)
        Me.txtRentPaid6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid6.MaxLength = 15
        Me.txtRentPaid6.Name = "txtRentPaid6"
        Me.txtRentPaid6.Size = New System.Drawing.Size(110, 20)
        Me.txtRentPaid6.TabIndex = 43
        Me.txtRentPaid6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid6.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid1
        '
        Me.txtRentPaid1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid1.Enabled = False
        Me.txtRentPaid1.Location = New System.Drawing.Point(368, 13)
        Me.txtRentPaid1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid1.MaxLength = 15
        Me.txtRentPaid1.Name = "txtRentPaid1"
        Me.txtRentPaid1.Size = New System.Drawing.Size(110, 20)
        Me.txtRentPaid1.TabIndex = 3
        Me.txtRentPaid1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid1.ThemeName = "ValrelixETDS"
        '
        'txtHraReceived12
        '
        Me.txtHraReceived12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHraReceived12.Enabled = False
        Me.txtHraReceived12.Location = New System.Drawing.Point(249, 311)
        Me.txtHraReceived12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHraReceived12.MaxLength = 15
        Me.txtHraReceived12.Name = "txtHraReceived12"
        Me.txtHraReceived12.Size = New System.Drawing.Size(110, 20)
        Me.txtHraReceived12.TabIndex = 90
        Me.txtHraReceived12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHraReceived12.ThemeName = "ValrelixETDS"
        '
        'txtHraReceived10
        '
        Me.txtHraReceived10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHraReceived10.Enabled = False
        Me.txtHraReceived10.Location = New System.Drawing.Point(249, 258)
        Me.txtHraReceived10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHraReceived10.MaxLength = 15
        Me.txtHraReceived10.Name = "txtHraReceived10"
        Me.txtHraReceived10.Size = New System.Drawing.Size(110, 20)
        Me.txtHraReceived10.TabIndex = 74
        Me.txtHraReceived10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHraReceived10.ThemeName = "ValrelixETDS"
        '
        'txtHraReceived11
        '
        Me.txtHraReceived11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHraReceived11.Enabled = False
        Me.txtHraReceived11.Location = New System.Drawing.Point(249, 283)
        Me.txtHraReceived11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHraReceived11.MaxLength = 15
        Me.txtHraReceived11.Name = "txtHraReceived11"
        Me.txtHraReceived11.Size = New System.Drawing.Size(110, 20)
        Me.txtHraReceived11.TabIndex = 82
        Me.txtHraReceived11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHraReceived11.ThemeName = "ValrelixETDS"
        '
        'txtHraReceived5
        '
        Me.txtHraReceived5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHraReceived5.Enabled = False
        Me.txtHraReceived5.Location = New System.Drawing.Point(249, 121)
        Me.txtHraReceived5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHraReceived5.MaxLength = 15
        Me.txtHraReceived5.Name = "txtHraReceived5"
        Me.txtHraReceived5.Size = New System.Drawing.Size(110, 20)
        Me.txtHraReceived5.TabIndex = 34
        Me.txtHraReceived5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHraReceived5.ThemeName = "ValrelixETDS"
        '
        'txtHraReceived9
        '
        Me.txtHraReceived9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHraReceived9.Enabled = False
        Me.txtHraReceived9.Location = New System.Drawing.Point(249, 231)
        Me.txtHraReceived9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHraReceived9.MaxLength = 15
        Me.txtHraReceived9.Name = "txtHraReceived9"
        Me.txtHraReceived9.Size = New System.Drawing.Size(110, 20)
        Me.txtHraReceived9.TabIndex = 66
        Me.txtHraReceived9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHraReceived9.ThemeName = "ValrelixETDS"
        '
        'txtHraReceived4
        '
        Me.txtHraReceived4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHraReceived4.Enabled = False
        Me.txtHraReceived4.Location = New System.Drawing.Point(249, 93)
        Me.txtHraReceived4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHraReceived4.MaxLength = 15
        Me.txtHraReceived4.Name = "txtHraReceived4"
        Me.txtHraReceived4.Size = New System.Drawing.Size(110, 20)
        Me.txtHraReceived4.TabIndex = 26
        Me.txtHraReceived4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHraReceived4.ThemeName = "ValrelixETDS"
        '
        'txtHraReceived8
        '
        Me.txtHraReceived8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHraReceived8.Enabled = False
        Me.txtHraReceived8.Location = New System.Drawing.Point(249, 205)
        Me.txtHraReceived8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHraReceived8.MaxLength = 15
        Me.txtHraReceived8.Name = "txtHraReceived8"
        Me.txtHraReceived8.Size = New System.Drawing.Size(110, 20)
        Me.txtHraReceived8.TabIndex = 58
        Me.txtHraReceived8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHraReceived8.ThemeName = "ValrelixETDS"
        '
        'txtHraReceived3
        '
        Me.txtHraReceived3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHraReceived3.Enabled = False
        Me.txtHraReceived3.Location = New System.Drawing.Point(249, 67)
        Me.txtHraReceived3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHraReceived3.MaxLength = 15
        Me.txtHraReceived3.Name = "txtHraReceived3"
        Me.txtHraReceived3.Size = New System.Drawing.Size(110, 20)
        Me.txtHraReceived3.TabIndex = 18
        Me.txtHraReceived3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHraReceived3.ThemeName = "ValrelixETDS"
        '
        'txtHraReceived7
        '
        Me.txtHraReceived7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHraReceived7.Enabled = False
        Me.txtHraReceived7.Location = New System.Drawing.Point(249, 177)
        Me.txtHraReceived7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHraReceived7.MaxLength = 15
        Me.txtHraReceived7.Name = "txtHraReceived7"
        Me.txtHraReceived7.Size = New System.Drawing.Size(110, 20)
        Me.txtHraReceived7.TabIndex = 50
        Me.txtHraReceived7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHraReceived7.ThemeName = "ValrelixETDS"
        '
        'txtHraReceived2
        '
        Me.txtHraReceived2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHraReceived2.Enabled = False
        Me.txtHraReceived2.Location = New System.Drawing.Point(249, 40)
        Me.txtHraReceived2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHraReceived2.MaxLength = 15
        Me.txtHraReceived2.Name = "txtHraReceived2"
        Me.txtHraReceived2.Size = New System.Drawing.Size(110, 20)
        Me.txtHraReceived2.TabIndex = 10
        Me.txtHraReceived2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHraReceived2.ThemeName = "ValrelixETDS"
        '
        'txtHraReceived6
        '
        Me.txtHraReceived6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHraReceived6.Enabled = False
        Me.txtHraReceived6.Location = New System.Drawing.Point(249, 149)
        Me.txtHraReceived6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHraReceived6.MaxLength = 15
        Me.txtHraReceived6.Name = "txtHraReceived6"
        Me.txtHraReceived6.Size = New System.Drawing.Size(110, 20)
        Me.txtHraReceived6.TabIndex = 42
        Me.txtHraReceived6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHraReceived6.ThemeName = "ValrelixETDS"
        '
        'txtHraReceived1
        '
        Me.txtHraReceived1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHraReceived1.Enabled = False
        Me.txtHraReceived1.Location = New System.Drawing.Point(249, 13)
        Me.txtHraReceived1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHraReceived1.MaxLength = 15
        Me.txtHraReceived1.Name = "txtHraReceived1"
        Me.txtHraReceived1.Size = New System.Drawing.Size(110, 20)
        Me.txtHraReceived1.TabIndex = 2
        Me.txtHraReceived1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHraReceived1.ThemeName = "ValrelixETDS"
        '
        'YearlyTaxableHRATotal
        '
        Me.YearlyTaxableHRATotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.YearlyTaxableHRATotal.Enabled = False
        Me.YearlyTaxableHRATotal.Location = New System.Drawing.Point(967, 50)
        Me.YearlyTaxableHRATotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearlyTaxableHRATotal.MaxLength = 15
        Me.YearlyTaxableHRATotal.Name = "YearlyTaxableHRATotal"
        Me.YearlyTaxableHRATotal.Size = New System.Drawing.Size(110, 20)
        Me.YearlyTaxableHRATotal.TabIndex = 15
        Me.YearlyTaxableHRATotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearlyTaxableHRATotal.ThemeName = "ValrelixETDS"
        '
        'YearlyHRAExemptTotal
        '
        Me.YearlyHRAExemptTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.YearlyHRAExemptTotal.Enabled = False
        Me.YearlyHRAExemptTotal.Location = New System.Drawing.Point(850, 50)
        Me.YearlyHRAExemptTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearlyHRAExemptTotal.MaxLength = 15
        Me.YearlyHRAExemptTotal.Name = "YearlyHRAExemptTotal"
        Me.YearlyHRAExemptTotal.Size = New System.Drawing.Size(110, 20)
        Me.YearlyHRAExemptTotal.TabIndex = 14
        Me.YearlyHRAExemptTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearlyHRAExemptTotal.ThemeName = "ValrelixETDS"
        '
        'YearlyCommissionAsFixedPercentageOfTurnOverTotal
        '
        Me.YearlyCommissionAsFixedPercentageOfTurnOverTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.YearlyCommissionAsFixedPercentageOfTurnOverTotal.Enabled = False
        Me.YearlyCommissionAsFixedPercentageOfTurnOverTotal.Location = New System.Drawing.Point(729, 50)
        Me.YearlyCommissionAsFixedPercentageOfTurnOverTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearlyCommissionAsFixedPercentageOfTurnOverTotal.MaxLength = 15
        Me.YearlyCommissionAsFixedPercentageOfTurnOverTotal.Name = "YearlyCommissionAsFixedPercentageOfTurnOverTotal"
        Me.YearlyCommissionAsFixedPercentageOfTurnOverTotal.Size = New System.Drawing.Size(110, 20)
        Me.YearlyCommissionAsFixedPercentageOfTurnOverTotal.TabIndex = 13
        Me.YearlyCommissionAsFixedPercentageOfTurnOverTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearlyCommissionAsFixedPercentageOfTurnOverTotal.ThemeName = "ValrelixETDS"
        '
        'YearlyDearnessTotal
        '
        Me.YearlyDearnessTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.YearlyDearnessTotal.Enabled = False
        Me.YearlyDearnessTotal.Location = New System.Drawing.Point(610, 50)
        Me.YearlyDearnessTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearlyDearnessTotal.MaxLength = 15
        Me.YearlyDearnessTotal.Name = "YearlyDearnessTotal"
        Me.YearlyDearnessTotal.Size = New System.Drawing.Size(110, 20)
        Me.YearlyDearnessTotal.TabIndex = 12
        Me.YearlyDearnessTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearlyDearnessTotal.ThemeName = "ValrelixETDS"
        '
        'YearlySalaryTotal
        '
        Me.YearlySalaryTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.YearlySalaryTotal.Enabled = False
        Me.YearlySalaryTotal.Location = New System.Drawing.Point(489, 50)
        Me.YearlySalaryTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearlySalaryTotal.MaxLength = 15
        Me.YearlySalaryTotal.Name = "YearlySalaryTotal"
        Me.YearlySalaryTotal.Size = New System.Drawing.Size(110, 20)
        Me.YearlySalaryTotal.TabIndex = 11
        Me.YearlySalaryTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearlySalaryTotal.ThemeName = "ValrelixETDS"
        '
        'YearlyRentPaidTotal
        '
        Me.YearlyRentPaidTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.YearlyRentPaidTotal.Enabled = False
        Me.YearlyRentPaidTotal.Location = New System.Drawing.Point(368, 50)
        Me.YearlyRentPaidTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearlyRentPaidTotal.MaxLength = 15
        Me.YearlyRentPaidTotal.Name = "YearlyRentPaidTotal"
        Me.YearlyRentPaidTotal.Size = New System.Drawing.Size(110, 20)
        Me.YearlyRentPaidTotal.TabIndex = 10
        Me.YearlyRentPaidTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearlyRentPaidTotal.ThemeName = "ValrelixETDS"
        '
        'YearlyHRAReceivedTotal
        '
        Me.YearlyHRAReceivedTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.YearlyHRAReceivedTotal.Enabled = False
        Me.YearlyHRAReceivedTotal.Location = New System.Drawing.Point(249, 50)
        Me.YearlyHRAReceivedTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.YearlyHRAReceivedTotal.MaxLength = 15
        Me.YearlyHRAReceivedTotal.Name = "YearlyHRAReceivedTotal"
        Me.YearlyHRAReceivedTotal.Size = New System.Drawing.Size(110, 20)
        Me.YearlyHRAReceivedTotal.TabIndex = 9
        Me.YearlyHRAReceivedTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YearlyHRAReceivedTotal.ThemeName = "ValrelixETDS"
        '
        'txtTaxHRA0
        '
        Me.txtTaxHRA0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxHRA0.Enabled = False
        Me.txtTaxHRA0.Location = New System.Drawing.Point(967, 19)
        Me.txtTaxHRA0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxHRA0.MaxLength = 15
        Me.txtTaxHRA0.Name = "txtTaxHRA0"
        Me.txtTaxHRA0.Size = New System.Drawing.Size(110, 20)
        Me.txtTaxHRA0.TabIndex = 8
        Me.txtTaxHRA0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxHRA0.ThemeName = "ValrelixETDS"
        '
        'txtExmpHRA0
        '
        Me.txtExmpHRA0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExmpHRA0.Enabled = False
        Me.txtExmpHRA0.Location = New System.Drawing.Point(850, 19)
        Me.txtExmpHRA0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExmpHRA0.MaxLength = 15
        Me.txtExmpHRA0.Name = "txtExmpHRA0"
        Me.txtExmpHRA0.Size = New System.Drawing.Size(110, 20)
        Me.txtExmpHRA0.TabIndex = 7
        Me.txtExmpHRA0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExmpHRA0.ThemeName = "ValrelixETDS"
        '
        'txtCommissionAsFixedPercentageOfTurnOver0
        '
        Me.txtCommissionAsFixedPercentageOfTurnOver0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCommissionAsFixedPercentageOfTurnOver0.Enabled = False
        Me.txtCommissionAsFixedPercentageOfTurnOver0.Location = New System.Drawing.Point(729, 19)
        Me.txtCommissionAsFixedPercentageOfTurnOver0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCommissionAsFixedPercentageOfTurnOver0.MaxLength = 15
        Me.txtCommissionAsFixedPercentageOfTurnOver0.Name = "txtCommissionAsFixedPercentageOfTurnOver0"
        Me.txtCommissionAsFixedPercentageOfTurnOver0.Size = New System.Drawing.Size(110, 20)
        Me.txtCommissionAsFixedPercentageOfTurnOver0.TabIndex = 6
        Me.txtCommissionAsFixedPercentageOfTurnOver0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCommissionAsFixedPercentageOfTurnOver0.ThemeName = "ValrelixETDS"
        '
        'txtDearnessAllowance0
        '
        Me.txtDearnessAllowance0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDearnessAllowance0.Enabled = False
        Me.txtDearnessAllowance0.Location = New System.Drawing.Point(610, 19)
        Me.txtDearnessAllowance0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDearnessAllowance0.MaxLength = 15
        Me.txtDearnessAllowance0.Name = "txtDearnessAllowance0"
        Me.txtDearnessAllowance0.Size = New System.Drawing.Size(110, 20)
        Me.txtDearnessAllowance0.TabIndex = 5
        Me.txtDearnessAllowance0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDearnessAllowance0.ThemeName = "ValrelixETDS"
        '
        'txtBasicSalary0
        '
        Me.txtBasicSalary0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtBasicSalary0.Enabled = False
        Me.txtBasicSalary0.Location = New System.Drawing.Point(489, 19)
        Me.txtBasicSalary0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBasicSalary0.MaxLength = 15
        Me.txtBasicSalary0.Name = "txtBasicSalary0"
        Me.txtBasicSalary0.Size = New System.Drawing.Size(110, 20)
        Me.txtBasicSalary0.TabIndex = 4
        Me.txtBasicSalary0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBasicSalary0.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid0
        '
        Me.txtRentPaid0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaid0.Enabled = False
        Me.txtRentPaid0.Location = New System.Drawing.Point(368, 19)
        Me.txtRentPaid0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid0.MaxLength = 15
        Me.txtRentPaid0.Name = "txtRentPaid0"
        Me.txtRentPaid0.Size = New System.Drawing.Size(110, 20)
        Me.txtRentPaid0.TabIndex = 3
        Me.txtRentPaid0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid0.ThemeName = "ValrelixETDS"
        '
        'txtHraReceived0
        '
        Me.txtHraReceived0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtHraReceived0.Enabled = False
        Me.txtHraReceived0.Location = New System.Drawing.Point(249, 19)
        Me.txtHraReceived0.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHraReceived0.MaxLength = 15
        Me.txtHraReceived0.Name = "txtHraReceived0"
        Me.txtHraReceived0.Size = New System.Drawing.Size(110, 20)
        Me.txtHraReceived0.TabIndex = 2
        Me.txtHraReceived0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHraReceived0.ThemeName = "ValrelixETDS"
        '
        'frmHouseRentAllowance
        '
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1129, 518)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSaveClose)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.SplitPanelSalary)
        Me.Controls.Add(Me.Panel1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmHouseRentAllowance"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "House Rent Allowance"
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSaveClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.ddlistCitytypes0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlistCitytypes1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlistCitytypes2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlistCitytypes3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlistCitytypes4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlistCitytypes5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlistCitytypes6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlistCitytypes7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlistCitytypes8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlistCitytypes9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlistCitytypes10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlistCitytypes11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlistCitytypes12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanelSalary.Panel1.ResumeLayout(False)
        Me.SplitPanelSalary.Panel1.PerformLayout()
        Me.SplitPanelSalary.Panel2.ResumeLayout(False)
        Me.SplitPanelSalary.Panel2.PerformLayout()
        CType(Me.SplitPanelSalary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanelSalary.ResumeLayout(False)
        CType(Me.MonthlyTaxableHRATotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxHRA12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthlyHRAExemptTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxHRA10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthlyCommissionAsFixedPercentageOfTurnOverTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxHRA11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthlyDearnessTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxHRA5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthlySalaryTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxHRA9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthlyRentPaidTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxHRA4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MonthlyHRAReceivedTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxHRA8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxHRA3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxHRA7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxHRA2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxHRA6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxHRA1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExmpHRA12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExmpHRA10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExmpHRA11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExmpHRA5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExmpHRA9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExmpHRA4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExmpHRA8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExmpHRA3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExmpHRA7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExmpHRA2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExmpHRA6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExmpHRA1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHraReceived12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHraReceived10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHraReceived11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHraReceived5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHraReceived9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHraReceived4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHraReceived8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHraReceived3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHraReceived7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHraReceived2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHraReceived6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHraReceived1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearlyTaxableHRATotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearlyHRAExemptTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearlyCommissionAsFixedPercentageOfTurnOverTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearlyDearnessTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearlySalaryTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearlyRentPaidTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearlyHRAReceivedTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxHRA0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExmpHRA0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCommissionAsFixedPercentageOfTurnOver0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDearnessAllowance0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBasicSalary0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHraReceived0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
