Partial Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem3 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem4 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem5 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem6 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem7 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem8 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTransactionCal))
        Me.grpOtherSectionCalc = New Telerik.WinControls.UI.RadGroupBox()
        Me.Chkbookentry2 = New Telerik.WinControls.UI.RadCheckBox()
        Me.DateTimePicker1 = New WinFormsStandIn.DateTimePicker()
        Me.Lbl3 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl25 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtTotalValueofPurchase = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkSurchargeCheck = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblAmtPayment = New Telerik.WinControls.UI.RadLabel()
        Me.txtSectionHeading = New Telerik.WinControls.UI.RadTextBox()
        Me.grpOtherSectionSelection = New Telerik.WinControls.UI.RadGroupBox()
        Me.TxtPaymentAmt = New Telerik.WinControls.UI.RadTextBox()
        Me.LblPresRate = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox7 = New Telerik.WinControls.UI.RadTextBox()
        Me.LblDesc = New Telerik.WinControls.UI.RadLabel()
        Me.txtOtherDescPayment = New Telerik.WinControls.UI.RadTextBox()
        Me.DateTimePicker2 = New WinFormsStandIn.DateTimePicker()
        Me.Lbl24 = New Telerik.WinControls.UI.RadLabel()
        Me.LblReason = New Telerik.WinControls.UI.RadLabel()
        Me.CmbRemarks = New Telerik.WinControls.UI.RadDropDownList()
        Me.TextBox6 = New Telerik.WinControls.UI.RadTextBox()
        Me.LblTaxDeducted = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox5 = New Telerik.WinControls.UI.RadTextBox()
        Me.LblTaxDeductedandPayable = New Telerik.WinControls.UI.RadLabel()
        Me.grpOtherRateTaxDeduction = New Telerik.WinControls.UI.RadGroupBox()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox1 = New Telerik.WinControls.UI.RadTextBox()
        Me.chkNonDomesticCheck = New Telerik.WinControls.UI.RadCheckBox()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.grpOtherAmtTaxDeducted = New Telerik.WinControls.UI.RadGroupBox()
        Me.Lbl8 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox14 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox15 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox16 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox17 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox18 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox19 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox20 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox21 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox22 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox23 = New Telerik.WinControls.UI.RadTextBox()
        Me.Lbl9 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl10 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl11 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl12 = New Telerik.WinControls.UI.RadLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Lbl27 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl28 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl30 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox3 = New Telerik.WinControls.UI.RadTextBox()
        Me.LabelLessPresRate = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl31 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl16 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateTotalOth = New Telerik.WinControls.UI.RadTextBox()
        Me.lblNonDomesticCheck = New Telerik.WinControls.UI.RadLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Lbl26 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl23 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl20 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl17 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtSHECPres = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtTDSPres = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtSurPres = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtECessPres = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateSHECOth = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateTDSOth = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateSurchargeOth = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateECOth = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateSHECAct = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateTDSAct = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateSurchargeAct = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateECAct = New Telerik.WinControls.UI.RadTextBox()
        Me.lblReliefUnderSec89 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl7 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl6 = New Telerik.WinControls.UI.RadLabel()
        Me.txtReliefUnderSec89 = New Telerik.WinControls.UI.RadTextBox()
        Me.Lbl5 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl4 = New Telerik.WinControls.UI.RadLabel()
        Me.pnl193OptionSelect = New System.Windows.Forms.Panel()
        Me.RadioButton21 = New System.Windows.Forms.RadioButton()
        Me.RadioButton22 = New System.Windows.Forms.RadioButton()
        Me.RadioButton23 = New System.Windows.Forms.RadioButton()
        Me.RadioButton24 = New System.Windows.Forms.RadioButton()
        Me.RadioButton25 = New System.Windows.Forms.RadioButton()
        Me.RadioButton26 = New System.Windows.Forms.RadioButton()
        Me.RadioButton27 = New System.Windows.Forms.RadioButton()
        Me.RadioButton28 = New System.Windows.Forms.RadioButton()
        Me.RadioButton29 = New System.Windows.Forms.RadioButton()
        Me.RadioButton30 = New System.Windows.Forms.RadioButton()
        Me.btnDecrease = New Telerik.WinControls.UI.RadButton()
        Me.btnIncrease = New Telerik.WinControls.UI.RadButton()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.Label31 = New Telerik.WinControls.UI.RadLabel()
        Me.Label30 = New Telerik.WinControls.UI.RadLabel()
        Me.Label29 = New Telerik.WinControls.UI.RadLabel()
        Me.Label28 = New Telerik.WinControls.UI.RadLabel()
        Me.Label27 = New Telerik.WinControls.UI.RadLabel()
        Me.Label26 = New Telerik.WinControls.UI.RadLabel()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Label25 = New Telerik.WinControls.UI.RadLabel()
        Me.Label24 = New Telerik.WinControls.UI.RadLabel()
        Me.Label23 = New Telerik.WinControls.UI.RadLabel()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tlsBtnPanelOk = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsBtnPanelClose = New System.Windows.Forms.ToolStripButton()
        Me.tlslblSectionNo = New System.Windows.Forms.ToolStripLabel()
        Me.tlslblSectionName = New System.Windows.Forms.ToolStripLabel()
        Me.Label21 = New Telerik.WinControls.UI.RadLabel()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.Label19 = New Telerik.WinControls.UI.RadLabel()
        Me.Label18 = New Telerik.WinControls.UI.RadLabel()
        Me.pnl193OptionSelect1 = New System.Windows.Forms.Panel()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.Label22 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.RadioButton18 = New System.Windows.Forms.RadioButton()
        Me.RadioButton19 = New System.Windows.Forms.RadioButton()
        Me.RadioButton20 = New System.Windows.Forms.RadioButton()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.tlsBtnPanelOk1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsBtnPanelClose1 = New System.Windows.Forms.ToolStripButton()
        Me.tlslblSectionNo1 = New System.Windows.Forms.ToolStripLabel()
        Me.tlslblSectionName1 = New System.Windows.Forms.ToolStripLabel()
        Me.Label40 = New Telerik.WinControls.UI.RadLabel()
        Me.Label41 = New Telerik.WinControls.UI.RadLabel()
        Me.Label42 = New Telerik.WinControls.UI.RadLabel()
        Me.Label43 = New Telerik.WinControls.UI.RadLabel()
        Me.pnlOtherEdit = New System.Windows.Forms.Panel()
        Me.Label47 = New Telerik.WinControls.UI.RadLabel()
        Me.Label46 = New Telerik.WinControls.UI.RadLabel()
        Me.Label45 = New Telerik.WinControls.UI.RadLabel()
        Me.Label44 = New Telerik.WinControls.UI.RadLabel()
        Me.dgridviewOtherEdit1 = New System.Windows.Forms.DataGridView()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.tlsBtnPanelOk2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsBtnPanelClose2 = New System.Windows.Forms.ToolStripButton()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.btnOtherSelOption = New Telerik.WinControls.UI.RadButton()
        Me.cmbOtherSectionCode = New Telerik.WinControls.UI.RadDropDownList()
        Me.Lbl1 = New Telerik.WinControls.UI.RadLabel()
        Me.CheckBox1 = New Telerik.WinControls.UI.RadCheckBox()
        Me.GroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.txtChallan = New Telerik.WinControls.UI.RadTextBox()
        Me.Label36 = New Telerik.WinControls.UI.RadLabel()
        Me.txtChequeNumber = New Telerik.WinControls.UI.RadTextBox()
        Me.BtnClose = New Telerik.WinControls.UI.RadButton()
        Me.Label35 = New Telerik.WinControls.UI.RadLabel()
        Me.txtRecptType = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDateDeposit = New Telerik.WinControls.UI.RadTextBox()
        Me.Label34 = New Telerik.WinControls.UI.RadLabel()
        Me.txtBSR = New Telerik.WinControls.UI.RadTextBox()
        Me.Label17 = New Telerik.WinControls.UI.RadLabel()
        Me.txtTDSDetails = New Telerik.WinControls.UI.RadTextBox()
        Me.Label16 = New Telerik.WinControls.UI.RadLabel()
        Me.txtOthers = New Telerik.WinControls.UI.RadTextBox()
        Me.txtInerest = New Telerik.WinControls.UI.RadTextBox()
        Me.Label15 = New Telerik.WinControls.UI.RadLabel()
        Me.Label14 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtChallanAmount = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotChlnAmount = New Telerik.WinControls.UI.RadTextBox()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.cmbChlnSerial = New Telerik.WinControls.UI.RadDropDownList()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.BtnCreateEmp = New Telerik.WinControls.UI.RadButton()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.CboDeDeducteeName = New Telerik.WinControls.UI.RadDropDownList()
        Me.CboDeducteePAN = New Telerik.WinControls.UI.RadDropDownList()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.CboDeducteeCode = New Telerik.WinControls.UI.RadDropDownList()
        Me.Lbl14 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl13 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl15 = New Telerik.WinControls.UI.RadLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tlsBtnSaveNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TlsBtnSaveNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsBtnSaveClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsBtnOtherCalcCancel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.tlsBtnOtherCalcNew = New System.Windows.Forms.ToolStripButton()
        Me.tlsBtnOtherCalcEdit = New System.Windows.Forms.ToolStripButton()
        Me.tlsBtnOtherCalcDelete = New System.Windows.Forms.ToolStripButton()
        Me.tlsBtnOtherCalcOk = New System.Windows.Forms.ToolStripButton()
        Me.tlsBtnOtherCalcPrint = New System.Windows.Forms.ToolStripButton()
        Me.tlsBtnOtherCalcClose = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox4 = New Telerik.WinControls.UI.RadGroupBox()
        Me.HLP1 = New Telerik.WinControls.UI.RadButton()
        CType(Me.grpOtherSectionCalc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOtherSectionCalc.SuspendLayout()
        CType(Me.Chkbookentry2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtTotalValueofPurchase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.chkSurchargeCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAmtPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSectionHeading, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpOtherSectionSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtPaymentAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPresRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDesc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherDescPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblReason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbRemarks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblTaxDeducted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblTaxDeductedandPayable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpOtherRateTaxDeduction, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOtherRateTaxDeduction.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNonDomesticCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpOtherAmtTaxDeducted, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOtherAmtTaxDeducted.SuspendLayout()
        CType(Me.Lbl8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.Lbl27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelLessPresRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherRateTotalOth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNonDomesticCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.Lbl26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtSHECPres, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtTDSPres, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtSurPres, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtECessPres, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherRateSHECOth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherRateTDSOth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherRateSurchargeOth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherRateECOth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherRateSHECAct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherRateTDSAct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherRateSurchargeAct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherRateECAct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReliefUnderSec89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReliefUnderSec89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl193OptionSelect.SuspendLayout()
        CType(Me.btnDecrease, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnIncrease, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl193OptionSelect1.SuspendLayout()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip3.SuspendLayout()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOtherEdit.SuspendLayout()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgridviewOtherEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip4.SuspendLayout()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOtherSelOption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOtherSectionCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtChallan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChequeNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRecptType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBSR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTDSDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOthers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInerest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtChallanAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotChlnAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbChlnSerial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.BtnCreateEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CboDeDeducteeName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CboDeducteePAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CboDeducteeCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.GroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.HLP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpOtherSectionCalc
        '
        Me.grpOtherSectionCalc.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.grpOtherSectionCalc.BackColor = System.Drawing.Color.Transparent
        Me.grpOtherSectionCalc.Controls.Add(Me.Chkbookentry2)
        Me.grpOtherSectionCalc.Controls.Add(Me.DateTimePicker1)
        Me.grpOtherSectionCalc.Controls.Add(Me.Lbl3)
        Me.grpOtherSectionCalc.Controls.Add(Me.Lbl25)
        Me.grpOtherSectionCalc.Controls.Add(Me.TxtTotalValueofPurchase)
        Me.grpOtherSectionCalc.HeaderText = ""
        Me.grpOtherSectionCalc.Location = New System.Drawing.Point(4, 308)
        Me.grpOtherSectionCalc.Name = "grpOtherSectionCalc"
        Me.grpOtherSectionCalc.Size = New System.Drawing.Size(862, 56)
        Me.grpOtherSectionCalc.TabIndex = 2
        Me.grpOtherSectionCalc.TabStop = False
        '
        'Chkbookentry2
        '
        Me.Chkbookentry2.Location = New System.Drawing.Point(441, 30)
        Me.Chkbookentry2.Name = "Chkbookentry2"
        Me.Chkbookentry2.Size = New System.Drawing.Size(136, 18)
        Me.Chkbookentry2.TabIndex = 105
        Me.Chkbookentry2.Text = "Payment by Book Entry"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(728, 10)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(94, 20)
        Me.DateTimePicker1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.DateTimePicker1, "Select the Date of Payment/Credit")
        Me.DateTimePicker1.Value = New Date(2005, 12, 12, 0, 0, 0, 0)
        '
        'Lbl3
        '
        Me.Lbl3.Location = New System.Drawing.Point(433, 12)
        Me.Lbl3.Name = "Lbl3"
        Me.Lbl3.Size = New System.Drawing.Size(147, 18)
        Me.Lbl3.TabIndex = 4
        Me.Lbl3.Text = "317-Date of Payment/Credit"
        Me.Lbl3.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl25
        '
        Me.Lbl25.Location = New System.Drawing.Point(13, 12)
        Me.Lbl25.Name = "Lbl25"
        Me.Lbl25.Size = New System.Drawing.Size(123, 18)
        Me.Lbl25.TabIndex = 106
        Me.Lbl25.Text = "Total Value of Purchase"
        Me.Lbl25.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.Lbl25.Visible = False
        '
        'TxtTotalValueofPurchase
        '
        Me.TxtTotalValueofPurchase.Location = New System.Drawing.Point(237, 11)
        Me.TxtTotalValueofPurchase.MaxLength = 15
        Me.TxtTotalValueofPurchase.Name = "TxtTotalValueofPurchase"
        Me.TxtTotalValueofPurchase.Size = New System.Drawing.Size(99, 20)
        Me.TxtTotalValueofPurchase.TabIndex = 4
        Me.TxtTotalValueofPurchase.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TxtTotalValueofPurchase, "Please Enter the Payment Amount")
        Me.TxtTotalValueofPurchase.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.chkSurchargeCheck)
        Me.Panel3.Controls.Add(Me.LblAmtPayment)
        Me.Panel3.Controls.Add(Me.txtSectionHeading)
        Me.Panel3.Controls.Add(Me.grpOtherSectionSelection)
        Me.Panel3.Controls.Add(Me.TxtPaymentAmt)
        Me.Panel3.Controls.Add(Me.LblPresRate)
        Me.Panel3.Controls.Add(Me.TextBox7)
        Me.Panel3.Controls.Add(Me.LblDesc)
        Me.Panel3.Controls.Add(Me.txtOtherDescPayment)
        Me.Panel3.Location = New System.Drawing.Point(4, 363)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(839, 58)
        Me.Panel3.TabIndex = 3
        '
        'chkSurchargeCheck
        '
        Me.chkSurchargeCheck.Location = New System.Drawing.Point(320, 7)
        Me.chkSurchargeCheck.Name = "chkSurchargeCheck"
        Me.chkSurchargeCheck.Size = New System.Drawing.Size(70, 18)
        Me.chkSurchargeCheck.TabIndex = 120
        Me.chkSurchargeCheck.Text = "Surcharge"
        '
        'LblAmtPayment
        '
        Me.LblAmtPayment.Location = New System.Drawing.Point(7, 8)
        Me.LblAmtPayment.Name = "LblAmtPayment"
        Me.LblAmtPayment.Size = New System.Drawing.Size(106, 18)
        Me.LblAmtPayment.TabIndex = 103
        Me.LblAmtPayment.Text = "Amount of Payment"
        '
        'txtSectionHeading
        '
        Me.txtSectionHeading.AutoSize = False
        Me.txtSectionHeading.BackColor = System.Drawing.SystemColors.Control
        Me.txtSectionHeading.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSectionHeading.Location = New System.Drawing.Point(411, 33)
        Me.txtSectionHeading.Multiline = True
        Me.txtSectionHeading.Name = "txtSectionHeading"
        Me.txtSectionHeading.ReadOnly = True
        Me.txtSectionHeading.Size = New System.Drawing.Size(35, 16)
        Me.txtSectionHeading.TabIndex = 101
        Me.txtSectionHeading.Visible = False
        '
        'grpOtherSectionSelection
        '
        Me.grpOtherSectionSelection.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.grpOtherSectionSelection.BackColor = System.Drawing.SystemColors.Control
        Me.grpOtherSectionSelection.HeaderText = "Payment Information"
        Me.grpOtherSectionSelection.Location = New System.Drawing.Point(538, 34)
        Me.grpOtherSectionSelection.Name = "grpOtherSectionSelection"
        Me.grpOtherSectionSelection.Size = New System.Drawing.Size(57, 14)
        Me.grpOtherSectionSelection.TabIndex = 0
        Me.grpOtherSectionSelection.TabStop = False
        Me.grpOtherSectionSelection.Text = "Payment Information"
        Me.grpOtherSectionSelection.Visible = False
        '
        'TxtPaymentAmt
        '
        Me.TxtPaymentAmt.Location = New System.Drawing.Point(216, 5)
        Me.TxtPaymentAmt.MaxLength = 15
        Me.TxtPaymentAmt.Name = "TxtPaymentAmt"
        Me.TxtPaymentAmt.Size = New System.Drawing.Size(98, 20)
        Me.TxtPaymentAmt.TabIndex = 0
        Me.TxtPaymentAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TxtPaymentAmt, "Please Enter the Payment Amount")
        '
        'LblPresRate
        '
        Me.LblPresRate.Location = New System.Drawing.Point(452, 32)
        Me.LblPresRate.Name = "LblPresRate"
        Me.LblPresRate.Size = New System.Drawing.Size(414, 18)
        Me.LblPresRate.TabIndex = 105
        Me.LblPresRate.Text = "Total Amount out of (a) on which tax was deducted or collected at Prescribed rate"
        Me.LblPresRate.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(498, 27)
        Me.TextBox7.MaxLength = 15
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(24, 20)
        Me.TextBox7.TabIndex = 110
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox7, "Please Enter the Payment Amount")
        '
        'LblDesc
        '
        Me.LblDesc.Location = New System.Drawing.Point(405, 11)
        Me.LblDesc.Name = "LblDesc"
        Me.LblDesc.Size = New System.Drawing.Size(173, 18)
        Me.LblDesc.TabIndex = 92
        Me.LblDesc.Text = "Description of Payment(Optional)"
        '
        'txtOtherDescPayment
        '
        Me.txtOtherDescPayment.Location = New System.Drawing.Point(609, 8)
        Me.txtOtherDescPayment.MaxLength = 149
        Me.txtOtherDescPayment.Name = "txtOtherDescPayment"
        Me.txtOtherDescPayment.Size = New System.Drawing.Size(226, 20)
        Me.txtOtherDescPayment.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtOtherDescPayment, "Please Enter the Payment Amount")
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2.Location = New System.Drawing.Point(725, 17)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(93, 20)
        Me.DateTimePicker2.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.DateTimePicker2, "Select the Date of Deduction")
        Me.DateTimePicker2.Value = New Date(2005, 12, 12, 0, 0, 0, 0)
        '
        'Lbl24
        '
        Me.Lbl24.Location = New System.Drawing.Point(478, 19)
        Me.Lbl24.Name = "Lbl24"
        Me.Lbl24.Size = New System.Drawing.Size(121, 18)
        Me.Lbl24.TabIndex = 103
        Me.Lbl24.Text = "324-Date of Deduction"
        Me.Lbl24.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblReason
        '
        Me.LblReason.Location = New System.Drawing.Point(477, 41)
        Me.LblReason.Name = "LblReason"
        Me.LblReason.Size = New System.Drawing.Size(135, 33)
        Me.LblReason.TabIndex = 100
        Me.LblReason.Text = "428 Reasons (A/B/C/T/Y)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Details in help file" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'CmbRemarks
        '
        Me.CmbRemarks.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "A"
        RadListDataItem2.TextWrap = True
        RadListDataItem3.Text = "B"
        RadListDataItem3.TextWrap = True
        RadListDataItem4.Text = "C"
        RadListDataItem4.TextWrap = True
        RadListDataItem5.Text = "T"
        RadListDataItem5.TextWrap = True
        RadListDataItem6.Text = "Y"
        RadListDataItem6.TextWrap = True
        Me.CmbRemarks.Items.Add(RadListDataItem1)
        Me.CmbRemarks.Items.Add(RadListDataItem2)
        Me.CmbRemarks.Items.Add(RadListDataItem3)
        Me.CmbRemarks.Items.Add(RadListDataItem4)
        Me.CmbRemarks.Items.Add(RadListDataItem5)
        Me.CmbRemarks.Items.Add(RadListDataItem6)
        Me.CmbRemarks.Location = New System.Drawing.Point(725, 41)
        Me.CmbRemarks.Name = "CmbRemarks"
        Me.CmbRemarks.Size = New System.Drawing.Size(93, 20)
        Me.CmbRemarks.TabIndex = 1
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(359, 42)
        Me.TextBox6.MaxLength = 15
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.Size = New System.Drawing.Size(112, 20)
        Me.TextBox6.TabIndex = 19
        Me.TextBox6.TabStop = False
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox6, "Please Enter the Payment Amount")
        '
        'LblTaxDeducted
        '
        Me.LblTaxDeducted.Location = New System.Drawing.Point(12, 45)
        Me.LblTaxDeducted.Name = "LblTaxDeducted"
        Me.LblTaxDeducted.Size = New System.Drawing.Size(126, 18)
        Me.LblTaxDeducted.TabIndex = 18
        Me.LblTaxDeducted.Text = "322-Total Tax Deducted"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(359, 14)
        Me.TextBox5.MaxLength = 15
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(112, 20)
        Me.TextBox5.TabIndex = 17
        Me.TextBox5.TabStop = False
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox5, "Total Tax Deducted or Collected at source")
        '
        'LblTaxDeductedandPayable
        '
        Me.LblTaxDeductedandPayable.Location = New System.Drawing.Point(12, 16)
        Me.LblTaxDeductedandPayable.Name = "LblTaxDeductedandPayable"
        Me.LblTaxDeductedandPayable.Size = New System.Drawing.Size(244, 18)
        Me.LblTaxDeductedandPayable.TabIndex = 16
        Me.LblTaxDeductedandPayable.Text = "Total tax (deducted or collected )  and  Payable "
        '
        'grpOtherRateTaxDeduction
        '
        Me.grpOtherRateTaxDeduction.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.grpOtherRateTaxDeduction.BackColor = System.Drawing.Color.Transparent
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Label1)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.TextBox1)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.chkNonDomesticCheck)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Label9)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.grpOtherAmtTaxDeducted)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl31)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl16)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.TextBox12)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.txtOtherRateTotalOth)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.lblNonDomesticCheck)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Panel1)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.TxtSHECPres)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.TxtTDSPres)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.TxtSurPres)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.TxtECessPres)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.txtOtherRateSHECOth)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.txtOtherRateTDSOth)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.txtOtherRateSurchargeOth)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.txtOtherRateECOth)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.txtOtherRateSHECAct)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.txtOtherRateTDSAct)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.txtOtherRateSurchargeAct)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.txtOtherRateECAct)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.lblReliefUnderSec89)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl7)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl6)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.txtReliefUnderSec89)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl5)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl4)
        Me.grpOtherRateTaxDeduction.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpOtherRateTaxDeduction.HeaderText = ""
        Me.grpOtherRateTaxDeduction.Location = New System.Drawing.Point(4, 421)
        Me.grpOtherRateTaxDeduction.Name = "grpOtherRateTaxDeduction"
        Me.grpOtherRateTaxDeduction.Size = New System.Drawing.Size(844, 232)
        Me.grpOtherRateTaxDeduction.TabIndex = 4
        Me.grpOtherRateTaxDeduction.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(792, 193)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 18)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(786, 88)
        Me.TextBox1.MaxLength = 15
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(17, 20)
        Me.TextBox1.TabIndex = 102
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox1, "Please Enter the Payment Amount")
        '
        'chkNonDomesticCheck
        '
        Me.chkNonDomesticCheck.Location = New System.Drawing.Point(805, 178)
        Me.chkNonDomesticCheck.Name = "chkNonDomesticCheck"
        Me.chkNonDomesticCheck.Size = New System.Drawing.Size(15, 15)
        Me.chkNonDomesticCheck.TabIndex = 117
        Me.chkNonDomesticCheck.Visible = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(356, 18)
        Me.Label9.TabIndex = 123
        Me.Label9.Text = "Tax deducted at Source (Prescribed/Normal Rate)"
        '
        'grpOtherAmtTaxDeducted
        '
        Me.grpOtherAmtTaxDeducted.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.grpOtherAmtTaxDeducted.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.Lbl8)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.TextBox14)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.TextBox15)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.TextBox16)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.TextBox17)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.TextBox18)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.TextBox19)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.TextBox20)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.TextBox21)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.TextBox22)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.TextBox23)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.Lbl9)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.Lbl10)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.Lbl11)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.Lbl12)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.Panel2)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.TextBox3)
        Me.grpOtherAmtTaxDeducted.Controls.Add(Me.LabelLessPresRate)
        Me.grpOtherAmtTaxDeducted.HeaderText = ""
        Me.grpOtherAmtTaxDeducted.Location = New System.Drawing.Point(804, 77)
        Me.grpOtherAmtTaxDeducted.Name = "grpOtherAmtTaxDeducted"
        Me.grpOtherAmtTaxDeducted.Size = New System.Drawing.Size(31, 43)
        Me.grpOtherAmtTaxDeducted.TabIndex = 15
        Me.grpOtherAmtTaxDeducted.TabStop = False
        '
        'Lbl8
        '
        Me.Lbl8.Location = New System.Drawing.Point(15, 260)
        Me.Lbl8.Name = "Lbl8"
        Me.Lbl8.Size = New System.Drawing.Size(31, 18)
        Me.Lbl8.TabIndex = 137
        Me.Lbl8.Text = "Total"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(371, 256)
        Me.TextBox14.MaxLength = 15
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(112, 20)
        Me.TextBox14.TabIndex = 136
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox14, "Please Enter the Payment Amount")
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(147, 257)
        Me.TextBox15.MaxLength = 6
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(112, 20)
        Me.TextBox15.TabIndex = 135
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox15, "Total rate at Less then Prescribed Rate")
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(370, 215)
        Me.TextBox16.MaxLength = 15
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(112, 20)
        Me.TextBox16.TabIndex = 134
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox16, "Please Enter the Payment Amount")
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(370, 101)
        Me.TextBox17.MaxLength = 15
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(112, 20)
        Me.TextBox17.TabIndex = 131
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox17, "Please Enter the Payment Amount")
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(370, 139)
        Me.TextBox18.MaxLength = 15
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(112, 20)
        Me.TextBox18.TabIndex = 132
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox18, "Please Enter the Payment Amount")
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(370, 177)
        Me.TextBox19.MaxLength = 15
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(112, 20)
        Me.TextBox19.TabIndex = 133
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox19, "Please Enter the Payment Amount")
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(147, 216)
        Me.TextBox20.MaxLength = 8
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(112, 20)
        Me.TextBox20.TabIndex = 125
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox20, "SHEC Rate deducted at less then Prescribed Rate")
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(147, 105)
        Me.TextBox21.MaxLength = 8
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(112, 20)
        Me.TextBox21.TabIndex = 119
        Me.TextBox21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox21, "TDS Rate deducted at less then Prescribed Rate")
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(147, 140)
        Me.TextBox22.MaxLength = 8
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(112, 20)
        Me.TextBox22.TabIndex = 122
        Me.TextBox22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox22, "Surcharge Rate deducted at less then Prescribed Rate")
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(147, 178)
        Me.TextBox23.MaxLength = 8
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(112, 20)
        Me.TextBox23.TabIndex = 123
        Me.TextBox23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox23, "TDS Rate deducted at less then Prescribed Rate")
        '
        'Lbl9
        '
        Me.Lbl9.Location = New System.Drawing.Point(15, 219)
        Me.Lbl9.Name = "Lbl9"
        Me.Lbl9.Size = New System.Drawing.Size(33, 18)
        Me.Lbl9.TabIndex = 126
        Me.Lbl9.Text = "SHEC"
        '
        'Lbl10
        '
        Me.Lbl10.Location = New System.Drawing.Point(15, 181)
        Me.Lbl10.Name = "Lbl10"
        Me.Lbl10.Size = New System.Drawing.Size(81, 18)
        Me.Lbl10.TabIndex = 124
        Me.Lbl10.Text = "Education Cess"
        '
        'Lbl11
        '
        Me.Lbl11.Location = New System.Drawing.Point(15, 143)
        Me.Lbl11.Name = "Lbl11"
        Me.Lbl11.Size = New System.Drawing.Size(56, 18)
        Me.Lbl11.TabIndex = 121
        Me.Lbl11.Text = "Surcharge"
        '
        'Lbl12
        '
        Me.Lbl12.Location = New System.Drawing.Point(15, 105)
        Me.Lbl12.Name = "Lbl12"
        Me.Lbl12.Size = New System.Drawing.Size(26, 18)
        Me.Lbl12.TabIndex = 120
        Me.Lbl12.Text = "TDS"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Moccasin
        Me.Panel2.Controls.Add(Me.Lbl27)
        Me.Panel2.Controls.Add(Me.Lbl28)
        Me.Panel2.Controls.Add(Me.Lbl30)
        Me.Panel2.Location = New System.Drawing.Point(2, 63)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(29, 33)
        Me.Panel2.TabIndex = 116
        '
        'Lbl27
        '
        Me.Lbl27.Location = New System.Drawing.Point(377, 10)
        Me.Lbl27.Name = "Lbl27"
        Me.Lbl27.Size = New System.Drawing.Size(71, 18)
        Me.Lbl27.TabIndex = 110
        Me.Lbl27.Text = "Amount (Rs.)"
        '
        'Lbl28
        '
        Me.Lbl28.Location = New System.Drawing.Point(142, 10)
        Me.Lbl28.Name = "Lbl28"
        Me.Lbl28.Size = New System.Drawing.Size(122, 18)
        Me.Lbl28.TabIndex = 109
        Me.Lbl28.Text = "TDS Rate (Please Enter)"
        Me.Lbl28.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl30
        '
        Me.Lbl30.Location = New System.Drawing.Point(13, 10)
        Me.Lbl30.Name = "Lbl30"
        Me.Lbl30.Size = New System.Drawing.Size(58, 18)
        Me.Lbl30.TabIndex = 107
        Me.Lbl30.Text = "Particulars"
        Me.Lbl30.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(298, 17)
        Me.TextBox3.MaxLength = 15
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(206, 20)
        Me.TextBox3.TabIndex = 112
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelLessPresRate
        '
        Me.LabelLessPresRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.LabelLessPresRate.Location = New System.Drawing.Point(5, 6)
        Me.LabelLessPresRate.Name = "LabelLessPresRate"
        Me.LabelLessPresRate.Size = New System.Drawing.Size(464, 18)
        Me.LabelLessPresRate.TabIndex = 111
        Me.LabelLessPresRate.Text = "Total Amount out of (a) on which tax was deducted or collected at Less then Presc" & _
            "ribed rate"
        Me.LabelLessPresRate.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl31
        '
        Me.Lbl31.Location = New System.Drawing.Point(11, 208)
        Me.Lbl31.Name = "Lbl31"
        Me.Lbl31.Size = New System.Drawing.Size(31, 18)
        Me.Lbl31.TabIndex = 118
        Me.Lbl31.Text = "Total"
        '
        'Lbl16
        '
        Me.Lbl16.Location = New System.Drawing.Point(793, 165)
        Me.Lbl16.Name = "Lbl16"
        Me.Lbl16.Size = New System.Drawing.Size(250, 18)
        Me.Lbl16.TabIndex = 101
        Me.Lbl16.Text = "Total Expense or Capital outgo under the section"
        Me.Lbl16.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox12
        '
        Me.TextBox12.Enabled = False
        Me.TextBox12.Location = New System.Drawing.Point(586, 204)
        Me.TextBox12.MaxLength = 15
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(170, 20)
        Me.TextBox12.TabIndex = 8
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox12, "Please Enter the Payment Amount")
        '
        'txtOtherRateTotalOth
        '
        Me.txtOtherRateTotalOth.Enabled = False
        Me.txtOtherRateTotalOth.Location = New System.Drawing.Point(366, 204)
        Me.txtOtherRateTotalOth.MaxLength = 6
        Me.txtOtherRateTotalOth.Name = "txtOtherRateTotalOth"
        Me.txtOtherRateTotalOth.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateTotalOth.TabIndex = 116
        Me.txtOtherRateTotalOth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNonDomesticCheck
        '
        Me.lblNonDomesticCheck.BackColor = System.Drawing.Color.Transparent
        Me.lblNonDomesticCheck.Location = New System.Drawing.Point(793, 147)
        Me.lblNonDomesticCheck.Name = "lblNonDomesticCheck"
        Me.lblNonDomesticCheck.Size = New System.Drawing.Size(130, 18)
        Me.lblNonDomesticCheck.TabIndex = 116
        Me.lblNonDomesticCheck.Text = "Non-Domestic Company"
        Me.lblNonDomesticCheck.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Lbl26)
        Me.Panel1.Controls.Add(Me.Lbl23)
        Me.Panel1.Controls.Add(Me.Lbl20)
        Me.Panel1.Controls.Add(Me.Lbl17)
        Me.Panel1.Location = New System.Drawing.Point(4, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(834, 33)
        Me.Panel1.TabIndex = 115
        '
        'Lbl26
        '
        Me.Lbl26.ForeColor = System.Drawing.Color.Black
        Me.Lbl26.Location = New System.Drawing.Point(625, 12)
        Me.Lbl26.Name = "Lbl26"
        Me.Lbl26.Size = New System.Drawing.Size(71, 18)
        Me.Lbl26.TabIndex = 110
        Me.Lbl26.Text = "Amount (Rs.)"
        '
        'Lbl23
        '
        Me.Lbl23.ForeColor = System.Drawing.Color.Black
        Me.Lbl23.Location = New System.Drawing.Point(389, 12)
        Me.Lbl23.Name = "Lbl23"
        Me.Lbl23.Size = New System.Drawing.Size(90, 18)
        Me.Lbl23.TabIndex = 109
        Me.Lbl23.Text = "TDS Rate (if Edit)"
        Me.Lbl23.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl20
        '
        Me.Lbl20.ForeColor = System.Drawing.Color.Black
        Me.Lbl20.Location = New System.Drawing.Point(197, 12)
        Me.Lbl20.Name = "Lbl20"
        Me.Lbl20.Size = New System.Drawing.Size(51, 18)
        Me.Lbl20.TabIndex = 108
        Me.Lbl20.Text = "TDS Rate"
        Me.Lbl20.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl17
        '
        Me.Lbl17.ForeColor = System.Drawing.Color.Black
        Me.Lbl17.Location = New System.Drawing.Point(7, 12)
        Me.Lbl17.Name = "Lbl17"
        Me.Lbl17.Size = New System.Drawing.Size(58, 18)
        Me.Lbl17.TabIndex = 107
        Me.Lbl17.Text = "Particulars"
        Me.Lbl17.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtSHECPres
        '
        Me.TxtSHECPres.Location = New System.Drawing.Point(586, 169)
        Me.TxtSHECPres.MaxLength = 15
        Me.TxtSHECPres.Name = "TxtSHECPres"
        Me.TxtSHECPres.Size = New System.Drawing.Size(170, 20)
        Me.TxtSHECPres.TabIndex = 7
        Me.TxtSHECPres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtTDSPres
        '
        Me.TxtTDSPres.Location = New System.Drawing.Point(586, 73)
        Me.TxtTDSPres.MaxLength = 15
        Me.TxtTDSPres.Name = "TxtTDSPres"
        Me.TxtTDSPres.Size = New System.Drawing.Size(170, 20)
        Me.TxtTDSPres.TabIndex = 4
        Me.TxtTDSPres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TxtTDSPres, "Please Enter the Payment Amount")
        '
        'TxtSurPres
        '
        Me.TxtSurPres.Location = New System.Drawing.Point(586, 105)
        Me.TxtSurPres.MaxLength = 15
        Me.TxtSurPres.Name = "TxtSurPres"
        Me.TxtSurPres.Size = New System.Drawing.Size(170, 20)
        Me.TxtSurPres.TabIndex = 5
        Me.TxtSurPres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TxtSurPres, "Please Enter the Payment Amount")
        '
        'TxtECessPres
        '
        Me.TxtECessPres.Location = New System.Drawing.Point(586, 137)
        Me.TxtECessPres.MaxLength = 15
        Me.TxtECessPres.Name = "TxtECessPres"
        Me.TxtECessPres.Size = New System.Drawing.Size(170, 20)
        Me.TxtECessPres.TabIndex = 6
        Me.TxtECessPres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TxtECessPres, "Please Enter the Payment Amount")
        '
        'txtOtherRateSHECOth
        '
        Me.txtOtherRateSHECOth.Location = New System.Drawing.Point(366, 169)
        Me.txtOtherRateSHECOth.MaxLength = 8
        Me.txtOtherRateSHECOth.Name = "txtOtherRateSHECOth"
        Me.txtOtherRateSHECOth.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateSHECOth.TabIndex = 3
        Me.txtOtherRateSHECOth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOtherRateTDSOth
        '
        Me.txtOtherRateTDSOth.Location = New System.Drawing.Point(367, 73)
        Me.txtOtherRateTDSOth.MaxLength = 8
        Me.txtOtherRateTDSOth.Name = "txtOtherRateTDSOth"
        Me.txtOtherRateTDSOth.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateTDSOth.TabIndex = 0
        Me.txtOtherRateTDSOth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOtherRateSurchargeOth
        '
        Me.txtOtherRateSurchargeOth.Location = New System.Drawing.Point(366, 105)
        Me.txtOtherRateSurchargeOth.MaxLength = 8
        Me.txtOtherRateSurchargeOth.Name = "txtOtherRateSurchargeOth"
        Me.txtOtherRateSurchargeOth.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateSurchargeOth.TabIndex = 1
        Me.txtOtherRateSurchargeOth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOtherRateECOth
        '
        Me.txtOtherRateECOth.Location = New System.Drawing.Point(366, 137)
        Me.txtOtherRateECOth.MaxLength = 8
        Me.txtOtherRateECOth.Name = "txtOtherRateECOth"
        Me.txtOtherRateECOth.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateECOth.TabIndex = 2
        Me.txtOtherRateECOth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOtherRateSHECAct
        '
        Me.txtOtherRateSHECAct.BackColor = System.Drawing.SystemColors.Control
        Me.txtOtherRateSHECAct.Location = New System.Drawing.Point(148, 169)
        Me.txtOtherRateSHECAct.Name = "txtOtherRateSHECAct"
        Me.txtOtherRateSHECAct.ReadOnly = True
        Me.txtOtherRateSHECAct.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateSHECAct.TabIndex = 53
        Me.txtOtherRateSHECAct.TabStop = False
        '
        'txtOtherRateTDSAct
        '
        Me.txtOtherRateTDSAct.BackColor = System.Drawing.SystemColors.Control
        Me.txtOtherRateTDSAct.Location = New System.Drawing.Point(148, 73)
        Me.txtOtherRateTDSAct.Name = "txtOtherRateTDSAct"
        Me.txtOtherRateTDSAct.ReadOnly = True
        Me.txtOtherRateTDSAct.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateTDSAct.TabIndex = 50
        Me.txtOtherRateTDSAct.TabStop = False
        '
        'txtOtherRateSurchargeAct
        '
        Me.txtOtherRateSurchargeAct.BackColor = System.Drawing.SystemColors.Control
        Me.txtOtherRateSurchargeAct.Location = New System.Drawing.Point(148, 105)
        Me.txtOtherRateSurchargeAct.Name = "txtOtherRateSurchargeAct"
        Me.txtOtherRateSurchargeAct.ReadOnly = True
        Me.txtOtherRateSurchargeAct.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateSurchargeAct.TabIndex = 51
        Me.txtOtherRateSurchargeAct.TabStop = False
        '
        'txtOtherRateECAct
        '
        Me.txtOtherRateECAct.BackColor = System.Drawing.SystemColors.Control
        Me.txtOtherRateECAct.Location = New System.Drawing.Point(148, 132)
        Me.txtOtherRateECAct.Name = "txtOtherRateECAct"
        Me.txtOtherRateECAct.ReadOnly = True
        Me.txtOtherRateECAct.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateECAct.TabIndex = 52
        Me.txtOtherRateECAct.TabStop = False
        '
        'lblReliefUnderSec89
        '
        Me.lblReliefUnderSec89.Location = New System.Drawing.Point(801, 123)
        Me.lblReliefUnderSec89.Name = "lblReliefUnderSec89"
        Me.lblReliefUnderSec89.Size = New System.Drawing.Size(123, 18)
        Me.lblReliefUnderSec89.TabIndex = 122
        Me.lblReliefUnderSec89.Text = "Relief Under Section 89"
        Me.lblReliefUnderSec89.Visible = False
        '
        'Lbl7
        '
        Me.Lbl7.Location = New System.Drawing.Point(11, 173)
        Me.Lbl7.Name = "Lbl7"
        Me.Lbl7.Size = New System.Drawing.Size(56, 18)
        Me.Lbl7.TabIndex = 6
        Me.Lbl7.Text = "321-SHEC"
        '
        'Lbl6
        '
        Me.Lbl6.Location = New System.Drawing.Point(11, 141)
        Me.Lbl6.Name = "Lbl6"
        Me.Lbl6.Size = New System.Drawing.Size(104, 18)
        Me.Lbl6.TabIndex = 5
        Me.Lbl6.Text = "321-Education Cess"
        '
        'txtReliefUnderSec89
        '
        Me.txtReliefUnderSec89.BackColor = System.Drawing.SystemColors.Window
        Me.txtReliefUnderSec89.Location = New System.Drawing.Point(800, 205)
        Me.txtReliefUnderSec89.Name = "txtReliefUnderSec89"
        Me.txtReliefUnderSec89.Size = New System.Drawing.Size(14, 20)
        Me.txtReliefUnderSec89.TabIndex = 121
        Me.txtReliefUnderSec89.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtReliefUnderSec89.Visible = False
        '
        'Lbl5
        '
        Me.Lbl5.Location = New System.Drawing.Point(11, 109)
        Me.Lbl5.Name = "Lbl5"
        Me.Lbl5.Size = New System.Drawing.Size(79, 18)
        Me.Lbl5.TabIndex = 4
        Me.Lbl5.Text = "320-Surcharge"
        '
        'Lbl4
        '
        Me.Lbl4.Location = New System.Drawing.Point(11, 77)
        Me.Lbl4.Name = "Lbl4"
        Me.Lbl4.Size = New System.Drawing.Size(49, 18)
        Me.Lbl4.TabIndex = 3
        Me.Lbl4.Text = "319-TDS"
        '
        'pnl193OptionSelect
        '
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton21)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton22)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton23)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton24)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton25)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton26)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton27)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton28)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton29)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton30)
        Me.pnl193OptionSelect.Controls.Add(Me.btnDecrease)
        Me.pnl193OptionSelect.Controls.Add(Me.btnIncrease)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton10)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton9)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton8)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton7)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton6)
        Me.pnl193OptionSelect.Controls.Add(Me.Label31)
        Me.pnl193OptionSelect.Controls.Add(Me.Label30)
        Me.pnl193OptionSelect.Controls.Add(Me.Label29)
        Me.pnl193OptionSelect.Controls.Add(Me.Label28)
        Me.pnl193OptionSelect.Controls.Add(Me.Label27)
        Me.pnl193OptionSelect.Controls.Add(Me.Label26)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton5)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton4)
        Me.pnl193OptionSelect.Controls.Add(Me.Label25)
        Me.pnl193OptionSelect.Controls.Add(Me.Label24)
        Me.pnl193OptionSelect.Controls.Add(Me.Label23)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton3)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton2)
        Me.pnl193OptionSelect.Controls.Add(Me.RadioButton1)
        Me.pnl193OptionSelect.Controls.Add(Me.ToolStrip2)
        Me.pnl193OptionSelect.Controls.Add(Me.Label21)
        Me.pnl193OptionSelect.Controls.Add(Me.Label20)
        Me.pnl193OptionSelect.Controls.Add(Me.Label19)
        Me.pnl193OptionSelect.Controls.Add(Me.Label18)
        Me.pnl193OptionSelect.Location = New System.Drawing.Point(389, 153)
        Me.pnl193OptionSelect.Name = "pnl193OptionSelect"
        Me.pnl193OptionSelect.Size = New System.Drawing.Size(37, 31)
        Me.pnl193OptionSelect.TabIndex = 118
        Me.pnl193OptionSelect.Visible = False
        '
        'RadioButton21
        '
        Me.RadioButton21.AutoSize = True
        Me.RadioButton21.Location = New System.Drawing.Point(131, 197)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton21.TabIndex = 96
        Me.RadioButton21.TabStop = True
        Me.RadioButton21.Text = "RadioButton21"
        Me.RadioButton21.UseVisualStyleBackColor = True
        '
        'RadioButton22
        '
        Me.RadioButton22.AutoSize = True
        Me.RadioButton22.Location = New System.Drawing.Point(239, 230)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton22.TabIndex = 95
        Me.RadioButton22.TabStop = True
        Me.RadioButton22.Text = "RadioButton22"
        Me.RadioButton22.UseVisualStyleBackColor = True
        '
        'RadioButton23
        '
        Me.RadioButton23.AutoSize = True
        Me.RadioButton23.Location = New System.Drawing.Point(131, 230)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton23.TabIndex = 94
        Me.RadioButton23.TabStop = True
        Me.RadioButton23.Text = "RadioButton23"
        Me.RadioButton23.UseVisualStyleBackColor = True
        '
        'RadioButton24
        '
        Me.RadioButton24.AutoSize = True
        Me.RadioButton24.Location = New System.Drawing.Point(12, 230)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton24.TabIndex = 93
        Me.RadioButton24.TabStop = True
        Me.RadioButton24.Text = "RadioButton24"
        Me.RadioButton24.UseVisualStyleBackColor = True
        '
        'RadioButton25
        '
        Me.RadioButton25.AutoSize = True
        Me.RadioButton25.Location = New System.Drawing.Point(245, 187)
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton25.TabIndex = 92
        Me.RadioButton25.TabStop = True
        Me.RadioButton25.Text = "RadioButton25"
        Me.RadioButton25.UseVisualStyleBackColor = True
        '
        'RadioButton26
        '
        Me.RadioButton26.AutoSize = True
        Me.RadioButton26.Location = New System.Drawing.Point(17, 182)
        Me.RadioButton26.Name = "RadioButton26"
        Me.RadioButton26.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton26.TabIndex = 91
        Me.RadioButton26.TabStop = True
        Me.RadioButton26.Text = "RadioButton26"
        Me.RadioButton26.UseVisualStyleBackColor = True
        '
        'RadioButton27
        '
        Me.RadioButton27.AutoSize = True
        Me.RadioButton27.Location = New System.Drawing.Point(16, 197)
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton27.TabIndex = 90
        Me.RadioButton27.TabStop = True
        Me.RadioButton27.Text = "RadioButton27"
        Me.RadioButton27.UseVisualStyleBackColor = True
        '
        'RadioButton28
        '
        Me.RadioButton28.AutoSize = True
        Me.RadioButton28.Location = New System.Drawing.Point(245, 207)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton28.TabIndex = 89
        Me.RadioButton28.TabStop = True
        Me.RadioButton28.Text = "RadioButton28"
        Me.RadioButton28.UseVisualStyleBackColor = True
        '
        'RadioButton29
        '
        Me.RadioButton29.AutoSize = True
        Me.RadioButton29.Location = New System.Drawing.Point(131, 174)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton29.TabIndex = 88
        Me.RadioButton29.TabStop = True
        Me.RadioButton29.Text = "RadioButton29"
        Me.RadioButton29.UseVisualStyleBackColor = True
        '
        'RadioButton30
        '
        Me.RadioButton30.AutoSize = True
        Me.RadioButton30.Location = New System.Drawing.Point(245, 164)
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton30.TabIndex = 87
        Me.RadioButton30.TabStop = True
        Me.RadioButton30.Text = "RadioButton30"
        Me.RadioButton30.UseVisualStyleBackColor = True
        '
        'btnDecrease
        '
        Me.btnDecrease.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDecrease.Location = New System.Drawing.Point(39, 153)
        Me.btnDecrease.Name = "btnDecrease"
        Me.btnDecrease.Size = New System.Drawing.Size(30, 23)
        Me.btnDecrease.TabIndex = 86
        Me.btnDecrease.Text = "<"
        '
        'btnIncrease
        '
        Me.btnIncrease.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIncrease.Location = New System.Drawing.Point(80, 153)
        Me.btnIncrease.Name = "btnIncrease"
        Me.btnIncrease.Size = New System.Drawing.Size(30, 23)
        Me.btnIncrease.TabIndex = 85
        Me.btnIncrease.Text = ">"
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(291, 92)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton10.TabIndex = 84
        Me.RadioButton10.TabStop = True
        Me.RadioButton10.Text = "RadioButton10"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(291, 118)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton9.TabIndex = 83
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.Text = "RadioButton9"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(291, 141)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton8.TabIndex = 82
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.Text = "RadioButton8"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(175, 141)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton7.TabIndex = 81
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Text = "RadioButton7"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(175, 110)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton6.TabIndex = 80
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "RadioButton6"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(95, 106)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(45, 18)
        Me.Label31.TabIndex = 79
        Me.Label31.Text = "Label31"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(95, 122)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(45, 18)
        Me.Label30.TabIndex = 78
        Me.Label30.Text = "Label30"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(95, 135)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(45, 18)
        Me.Label29.TabIndex = 77
        Me.Label29.Text = "Label29"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(39, 60)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(45, 18)
        Me.Label28.TabIndex = 76
        Me.Label28.Text = "Label28"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(32, 122)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(45, 18)
        Me.Label27.TabIndex = 75
        Me.Label27.Text = "Label27"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(32, 137)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(45, 18)
        Me.Label26.TabIndex = 74
        Me.Label26.Text = "Label26"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(298, 65)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton5.TabIndex = 73
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "RadioButton5"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(183, 66)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton4.TabIndex = 72
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "RadioButton4"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(32, 106)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(45, 18)
        Me.Label25.TabIndex = 71
        Me.Label25.Text = "Label25"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(69, 73)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 18)
        Me.Label24.TabIndex = 70
        Me.Label24.Text = "Label24"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(12, 73)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(45, 18)
        Me.Label23.TabIndex = 69
        Me.Label23.Text = "Label23"
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(298, 36)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton3.TabIndex = 68
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "RadioButton3"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(191, 42)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton2.TabIndex = 67
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "RadioButton2"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(175, 27)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton1.TabIndex = 66
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "RadioButton1"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ToolStrip2.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsBtnPanelOk, Me.ToolStripSeparator12, Me.tlsBtnPanelClose, Me.tlslblSectionNo, Me.tlslblSectionName})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(37, 25)
        Me.ToolStrip2.TabIndex = 65
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'tlsBtnPanelOk
        '
        Me.tlsBtnPanelOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tlsBtnPanelOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnPanelOk.Name = "tlsBtnPanelOk"
        Me.tlsBtnPanelOk.Size = New System.Drawing.Size(27, 17)
        Me.tlsBtnPanelOk.Text = "OK"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'tlsBtnPanelClose
        '
        Me.tlsBtnPanelClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tlsBtnPanelClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnPanelClose.Name = "tlsBtnPanelClose"
        Me.tlsBtnPanelClose.Size = New System.Drawing.Size(43, 17)
        Me.tlsBtnPanelClose.Text = "Close"
        '
        'tlslblSectionNo
        '
        Me.tlslblSectionNo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlslblSectionNo.Name = "tlslblSectionNo"
        Me.tlslblSectionNo.Size = New System.Drawing.Size(109, 13)
        Me.tlslblSectionNo.Text = "ToolStripLabel1"
        '
        'tlslblSectionName
        '
        Me.tlslblSectionName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlslblSectionName.Name = "tlslblSectionName"
        Me.tlslblSectionName.Size = New System.Drawing.Size(109, 13)
        Me.tlslblSectionName.Text = "ToolStripLabel2"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(116, 29)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(45, 18)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Label21"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(86, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(45, 18)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Label20"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(18, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(45, 18)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Label19"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(18, 32)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(45, 18)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Label18"
        '
        'pnl193OptionSelect1
        '
        Me.pnl193OptionSelect1.Controls.Add(Me.RadioButton11)
        Me.pnl193OptionSelect1.Controls.Add(Me.RadioButton12)
        Me.pnl193OptionSelect1.Controls.Add(Me.RadioButton13)
        Me.pnl193OptionSelect1.Controls.Add(Me.RadioButton14)
        Me.pnl193OptionSelect1.Controls.Add(Me.RadioButton15)
        Me.pnl193OptionSelect1.Controls.Add(Me.Label22)
        Me.pnl193OptionSelect1.Controls.Add(Me.Label2)
        Me.pnl193OptionSelect1.Controls.Add(Me.Label3)
        Me.pnl193OptionSelect1.Controls.Add(Me.Label4)
        Me.pnl193OptionSelect1.Controls.Add(Me.Label5)
        Me.pnl193OptionSelect1.Controls.Add(Me.RadioButton16)
        Me.pnl193OptionSelect1.Controls.Add(Me.RadioButton17)
        Me.pnl193OptionSelect1.Controls.Add(Me.Label6)
        Me.pnl193OptionSelect1.Controls.Add(Me.Label7)
        Me.pnl193OptionSelect1.Controls.Add(Me.Label8)
        Me.pnl193OptionSelect1.Controls.Add(Me.RadioButton18)
        Me.pnl193OptionSelect1.Controls.Add(Me.RadioButton19)
        Me.pnl193OptionSelect1.Controls.Add(Me.RadioButton20)
        Me.pnl193OptionSelect1.Controls.Add(Me.ToolStrip3)
        Me.pnl193OptionSelect1.Controls.Add(Me.Label40)
        Me.pnl193OptionSelect1.Controls.Add(Me.Label41)
        Me.pnl193OptionSelect1.Controls.Add(Me.Label42)
        Me.pnl193OptionSelect1.Controls.Add(Me.Label43)
        Me.pnl193OptionSelect1.Location = New System.Drawing.Point(742, 71)
        Me.pnl193OptionSelect1.Name = "pnl193OptionSelect1"
        Me.pnl193OptionSelect1.Size = New System.Drawing.Size(36, 30)
        Me.pnl193OptionSelect1.TabIndex = 119
        Me.pnl193OptionSelect1.Visible = False
        '
        'RadioButton11
        '
        Me.RadioButton11.AutoSize = True
        Me.RadioButton11.Location = New System.Drawing.Point(291, 92)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton11.TabIndex = 84
        Me.RadioButton11.TabStop = True
        Me.RadioButton11.Text = "RadioButton11"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Location = New System.Drawing.Point(291, 118)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton12.TabIndex = 83
        Me.RadioButton12.TabStop = True
        Me.RadioButton12.Text = "RadioButton12"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'RadioButton13
        '
        Me.RadioButton13.AutoSize = True
        Me.RadioButton13.Location = New System.Drawing.Point(291, 141)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton13.TabIndex = 82
        Me.RadioButton13.TabStop = True
        Me.RadioButton13.Text = "RadioButton13"
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'RadioButton14
        '
        Me.RadioButton14.AutoSize = True
        Me.RadioButton14.Location = New System.Drawing.Point(175, 141)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton14.TabIndex = 81
        Me.RadioButton14.TabStop = True
        Me.RadioButton14.Text = "RadioButton14"
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'RadioButton15
        '
        Me.RadioButton15.AutoSize = True
        Me.RadioButton15.Location = New System.Drawing.Point(175, 110)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton15.TabIndex = 80
        Me.RadioButton15.TabStop = True
        Me.RadioButton15.Text = "RadioButton15"
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(95, 106)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(45, 18)
        Me.Label22.TabIndex = 79
        Me.Label22.Text = "Label22"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(95, 135)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 18)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "Label2"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(39, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 18)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "Label3"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(32, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 18)
        Me.Label4.TabIndex = 75
        Me.Label4.Text = "Label4"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(32, 137)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 18)
        Me.Label5.TabIndex = 74
        Me.Label5.Text = "Label5"
        '
        'RadioButton16
        '
        Me.RadioButton16.AutoSize = True
        Me.RadioButton16.Location = New System.Drawing.Point(298, 65)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton16.TabIndex = 73
        Me.RadioButton16.TabStop = True
        Me.RadioButton16.Text = "RadioButton16"
        Me.RadioButton16.UseVisualStyleBackColor = True
        '
        'RadioButton17
        '
        Me.RadioButton17.AutoSize = True
        Me.RadioButton17.Location = New System.Drawing.Point(183, 66)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton17.TabIndex = 72
        Me.RadioButton17.TabStop = True
        Me.RadioButton17.Text = "RadioButton17"
        Me.RadioButton17.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(32, 106)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 18)
        Me.Label6.TabIndex = 71
        Me.Label6.Text = "Label6"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(69, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 18)
        Me.Label7.TabIndex = 70
        Me.Label7.Text = "Label7"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 73)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 18)
        Me.Label8.TabIndex = 69
        Me.Label8.Text = "Label8"
        '
        'RadioButton18
        '
        Me.RadioButton18.AutoSize = True
        Me.RadioButton18.Location = New System.Drawing.Point(298, 36)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton18.TabIndex = 68
        Me.RadioButton18.TabStop = True
        Me.RadioButton18.Text = "RadioButton18"
        Me.RadioButton18.UseVisualStyleBackColor = True
        '
        'RadioButton19
        '
        Me.RadioButton19.AutoSize = True
        Me.RadioButton19.Location = New System.Drawing.Point(191, 42)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton19.TabIndex = 67
        Me.RadioButton19.TabStop = True
        Me.RadioButton19.Text = "RadioButton19"
        Me.RadioButton19.UseVisualStyleBackColor = True
        '
        'RadioButton20
        '
        Me.RadioButton20.AutoSize = True
        Me.RadioButton20.Location = New System.Drawing.Point(175, 27)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton20.TabIndex = 66
        Me.RadioButton20.TabStop = True
        Me.RadioButton20.Text = "RadioButton20"
        Me.RadioButton20.UseVisualStyleBackColor = True
        '
        'ToolStrip3
        '
        Me.ToolStrip3.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ToolStrip3.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsBtnPanelOk1, Me.ToolStripSeparator7, Me.tlsBtnPanelClose1, Me.tlslblSectionNo1, Me.tlslblSectionName1})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(36, 25)
        Me.ToolStrip3.TabIndex = 65
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'tlsBtnPanelOk1
        '
        Me.tlsBtnPanelOk1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tlsBtnPanelOk1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnPanelOk1.Name = "tlsBtnPanelOk1"
        Me.tlsBtnPanelOk1.Size = New System.Drawing.Size(27, 17)
        Me.tlsBtnPanelOk1.Text = "OK"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'tlsBtnPanelClose1
        '
        Me.tlsBtnPanelClose1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tlsBtnPanelClose1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnPanelClose1.Name = "tlsBtnPanelClose1"
        Me.tlsBtnPanelClose1.Size = New System.Drawing.Size(43, 17)
        Me.tlsBtnPanelClose1.Text = "Close"
        '
        'tlslblSectionNo1
        '
        Me.tlslblSectionNo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlslblSectionNo1.Name = "tlslblSectionNo1"
        Me.tlslblSectionNo1.Size = New System.Drawing.Size(109, 13)
        Me.tlslblSectionNo1.Text = "ToolStripLabel1"
        '
        'tlslblSectionName1
        '
        Me.tlslblSectionName1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlslblSectionName1.Name = "tlslblSectionName1"
        Me.tlslblSectionName1.Size = New System.Drawing.Size(109, 13)
        Me.tlslblSectionName1.Text = "ToolStripLabel2"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(116, 29)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(45, 18)
        Me.Label40.TabIndex = 3
        Me.Label40.Text = "Label40"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(86, 48)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(45, 18)
        Me.Label41.TabIndex = 2
        Me.Label41.Text = "Label41"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(18, 48)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(45, 18)
        Me.Label42.TabIndex = 1
        Me.Label42.Text = "Label42"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(18, 32)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(45, 18)
        Me.Label43.TabIndex = 0
        Me.Label43.Text = "Label43"
        '
        'pnlOtherEdit
        '
        Me.pnlOtherEdit.Controls.Add(Me.Label47)
        Me.pnlOtherEdit.Controls.Add(Me.Label46)
        Me.pnlOtherEdit.Controls.Add(Me.Label45)
        Me.pnlOtherEdit.Controls.Add(Me.Label44)
        Me.pnlOtherEdit.Controls.Add(Me.dgridviewOtherEdit1)
        Me.pnlOtherEdit.Controls.Add(Me.ToolStrip4)
        Me.pnlOtherEdit.Location = New System.Drawing.Point(638, 71)
        Me.pnlOtherEdit.Name = "pnlOtherEdit"
        Me.pnlOtherEdit.Size = New System.Drawing.Size(39, 28)
        Me.pnlOtherEdit.TabIndex = 120
        Me.pnlOtherEdit.Visible = False
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(176, 162)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(45, 18)
        Me.Label47.TabIndex = 70
        Me.Label47.Text = "Label47"
        Me.Label47.Visible = False
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(122, 162)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(45, 18)
        Me.Label46.TabIndex = 69
        Me.Label46.Text = "Label46"
        Me.Label46.Visible = False
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(64, 162)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(45, 18)
        Me.Label45.TabIndex = 68
        Me.Label45.Text = "Label45"
        Me.Label45.Visible = False
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(7, 162)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(45, 18)
        Me.Label44.TabIndex = 67
        Me.Label44.Text = "Label44"
        '
        'dgridviewOtherEdit1
        '
        Me.dgridviewOtherEdit1.AllowUserToAddRows = False
        Me.dgridviewOtherEdit1.AllowUserToDeleteRows = False
        Me.dgridviewOtherEdit1.AllowUserToResizeColumns = False
        Me.dgridviewOtherEdit1.AllowUserToResizeRows = False
        Me.dgridviewOtherEdit1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgridviewOtherEdit1.Location = New System.Drawing.Point(18, 47)
        Me.dgridviewOtherEdit1.Name = "dgridviewOtherEdit1"
        Me.dgridviewOtherEdit1.Size = New System.Drawing.Size(194, 99)
        Me.dgridviewOtherEdit1.TabIndex = 66
        '
        'ToolStrip4
        '
        Me.ToolStrip4.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ToolStrip4.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsBtnPanelOk2, Me.ToolStripSeparator8, Me.tlsBtnPanelClose2})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(39, 25)
        Me.ToolStrip4.TabIndex = 65
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'tlsBtnPanelOk2
        '
        Me.tlsBtnPanelOk2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tlsBtnPanelOk2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnPanelOk2.Name = "tlsBtnPanelOk2"
        Me.tlsBtnPanelOk2.Size = New System.Drawing.Size(27, 17)
        Me.tlsBtnPanelOk2.Text = "OK"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'tlsBtnPanelClose2
        '
        Me.tlsBtnPanelClose2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tlsBtnPanelClose2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnPanelClose2.Name = "tlsBtnPanelClose2"
        Me.tlsBtnPanelClose2.Size = New System.Drawing.Size(43, 17)
        Me.tlsBtnPanelClose2.Text = "Close"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(786, 78)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(384, 18)
        Me.Label10.TabIndex = 138
        Me.Label10.Text = "Tax deducted at Source (If Less than Prescribed Rate)"
        Me.Label10.Visible = False
        '
        'btnOtherSelOption
        '
        Me.btnOtherSelOption.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnOtherSelOption.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOtherSelOption.ForeColor = System.Drawing.Color.Black
        Me.btnOtherSelOption.Location = New System.Drawing.Point(248, 153)
        Me.btnOtherSelOption.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.btnOtherSelOption.Name = "btnOtherSelOption"
        Me.btnOtherSelOption.Size = New System.Drawing.Size(107, 22)
        Me.btnOtherSelOption.TabIndex = 102
        Me.btnOtherSelOption.Text = "Select Option"
        Me.btnOtherSelOption.Visible = False
        '
        'cmbOtherSectionCode
        '
        Me.cmbOtherSectionCode.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem7.Text = "193"
        RadListDataItem7.TextWrap = True
        Me.cmbOtherSectionCode.Items.Add(RadListDataItem7)
        Me.cmbOtherSectionCode.Location = New System.Drawing.Point(151, 155)
        Me.cmbOtherSectionCode.Name = "cmbOtherSectionCode"
        Me.cmbOtherSectionCode.Size = New System.Drawing.Size(86, 20)
        Me.cmbOtherSectionCode.TabIndex = 100
        Me.ToolTip1.SetToolTip(Me.cmbOtherSectionCode, "Select the Section of Payment")
        '
        'Lbl1
        '
        Me.Lbl1.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1.Location = New System.Drawing.Point(17, 158)
        Me.Lbl1.Name = "Lbl1"
        Me.Lbl1.Size = New System.Drawing.Size(103, 18)
        Me.Lbl1.TabIndex = 99
        Me.Lbl1.Text = "Section of Payment"
        '
        'CheckBox1
        '
        Me.CheckBox1.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox1.Location = New System.Drawing.Point(597, 74)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(223, 20)
        Me.CheckBox1.TabIndex = 20
        Me.CheckBox1.Text = "Save it for Revised Return"
        Me.CheckBox1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.txtChallan)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.txtChequeNumber)
        Me.GroupBox2.Controls.Add(Me.BtnClose)
        Me.GroupBox2.Controls.Add(Me.pnl193OptionSelect1)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtRecptType)
        Me.GroupBox2.Controls.Add(Me.txtDateDeposit)
        Me.GroupBox2.Controls.Add(Me.pnlOtherEdit)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.txtBSR)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txtTDSDetails)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtOthers)
        Me.GroupBox2.Controls.Add(Me.txtInerest)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.TxtChallanAmount)
        Me.GroupBox2.Controls.Add(Me.txtTotChlnAmount)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.HeaderText = "Challan Information"
        Me.GroupBox2.Location = New System.Drawing.Point(4, 44)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(872, 105)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Challan Information"
        '
        'txtChallan
        '
        Me.txtChallan.Location = New System.Drawing.Point(776, 14)
        Me.txtChallan.MaxLength = 15
        Me.txtChallan.Name = "txtChallan"
        Me.txtChallan.ReadOnly = True
        Me.txtChallan.Size = New System.Drawing.Size(90, 20)
        Me.txtChallan.TabIndex = 133
        Me.txtChallan.TabStop = False
        Me.txtChallan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(639, 17)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(64, 18)
        Me.Label36.TabIndex = 132
        Me.Label36.Text = "Challan No."
        '
        'txtChequeNumber
        '
        Me.txtChequeNumber.Location = New System.Drawing.Point(540, 14)
        Me.txtChequeNumber.MaxLength = 15
        Me.txtChequeNumber.Name = "txtChequeNumber"
        Me.txtChequeNumber.ReadOnly = True
        Me.txtChequeNumber.Size = New System.Drawing.Size(86, 20)
        Me.txtChequeNumber.TabIndex = 131
        Me.txtChequeNumber.TabStop = False
        Me.txtChequeNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnClose
        '
        Me.BtnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClose.Location = New System.Drawing.Point(841, 75)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(15, 22)
        Me.BtnClose.TabIndex = 121
        Me.BtnClose.Visible = False
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(460, 17)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(65, 18)
        Me.Label35.TabIndex = 130
        Me.Label35.Text = "Cheque No."
        '
        'txtRecptType
        '
        Me.txtRecptType.Location = New System.Drawing.Point(821, 76)
        Me.txtRecptType.Name = "txtRecptType"
        Me.txtRecptType.ReadOnly = True
        Me.txtRecptType.Size = New System.Drawing.Size(10, 20)
        Me.txtRecptType.TabIndex = 5
        Me.txtRecptType.Visible = False
        '
        'txtDateDeposit
        '
        Me.txtDateDeposit.Location = New System.Drawing.Point(363, 14)
        Me.txtDateDeposit.MaxLength = 15
        Me.txtDateDeposit.Name = "txtDateDeposit"
        Me.txtDateDeposit.ReadOnly = True
        Me.txtDateDeposit.Size = New System.Drawing.Size(86, 20)
        Me.txtDateDeposit.TabIndex = 129
        Me.txtDateDeposit.TabStop = False
        Me.txtDateDeposit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(241, 17)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(137, 18)
        Me.Label34.TabIndex = 128
        Me.Label34.Text = "Date on which tax Deposit"
        '
        'txtBSR
        '
        Me.txtBSR.Location = New System.Drawing.Point(147, 14)
        Me.txtBSR.MaxLength = 15
        Me.txtBSR.Name = "txtBSR"
        Me.txtBSR.ReadOnly = True
        Me.txtBSR.Size = New System.Drawing.Size(85, 20)
        Me.txtBSR.TabIndex = 127
        Me.txtBSR.TabStop = False
        Me.txtBSR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(7, 17)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(55, 18)
        Me.Label17.TabIndex = 126
        Me.Label17.Text = "BSR Code"
        '
        'txtTDSDetails
        '
        Me.txtTDSDetails.Location = New System.Drawing.Point(147, 46)
        Me.txtTDSDetails.MaxLength = 15
        Me.txtTDSDetails.Name = "txtTDSDetails"
        Me.txtTDSDetails.ReadOnly = True
        Me.txtTDSDetails.Size = New System.Drawing.Size(86, 20)
        Me.txtTDSDetails.TabIndex = 125
        Me.txtTDSDetails.TabStop = False
        Me.txtTDSDetails.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(7, 49)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(155, 18)
        Me.Label16.TabIndex = 124
        Me.Label16.Text = "TDS +Surcharge + EC + SHEC"
        '
        'txtOthers
        '
        Me.txtOthers.Location = New System.Drawing.Point(363, 46)
        Me.txtOthers.MaxLength = 15
        Me.txtOthers.Name = "txtOthers"
        Me.txtOthers.ReadOnly = True
        Me.txtOthers.Size = New System.Drawing.Size(86, 20)
        Me.txtOthers.TabIndex = 123
        Me.txtOthers.TabStop = False
        Me.txtOthers.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInerest
        '
        Me.txtInerest.Location = New System.Drawing.Point(540, 46)
        Me.txtInerest.MaxLength = 15
        Me.txtInerest.Name = "txtInerest"
        Me.txtInerest.ReadOnly = True
        Me.txtInerest.Size = New System.Drawing.Size(86, 20)
        Me.txtInerest.TabIndex = 122
        Me.txtInerest.TabStop = False
        Me.txtInerest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(460, 49)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 18)
        Me.Label15.TabIndex = 121
        Me.Label15.Text = "Interest"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(241, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 18)
        Me.Label14.TabIndex = 120
        Me.Label14.Text = "Others"
        '
        'TxtChallanAmount
        '
        Me.TxtChallanAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.TxtChallanAmount.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtChallanAmount.ForeColor = System.Drawing.Color.DarkRed
        Me.TxtChallanAmount.Location = New System.Drawing.Point(253, 80)
        Me.TxtChallanAmount.MaxLength = 15
        Me.TxtChallanAmount.Name = "TxtChallanAmount"
        Me.TxtChallanAmount.ReadOnly = True
        Me.TxtChallanAmount.Size = New System.Drawing.Size(115, 21)
        Me.TxtChallanAmount.TabIndex = 118
        Me.TxtChallanAmount.TabStop = False
        Me.ToolTip1.SetToolTip(Me.TxtChallanAmount, "Please Enter the Payment Amount")
        '
        'txtTotChlnAmount
        '
        Me.txtTotChlnAmount.Location = New System.Drawing.Point(776, 46)
        Me.txtTotChlnAmount.MaxLength = 15
        Me.txtTotChlnAmount.Name = "txtTotChlnAmount"
        Me.txtTotChlnAmount.ReadOnly = True
        Me.txtTotChlnAmount.Size = New System.Drawing.Size(90, 20)
        Me.txtTotChlnAmount.TabIndex = 118
        Me.txtTotChlnAmount.TabStop = False
        Me.txtTotChlnAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 81)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(249, 18)
        Me.Label12.TabIndex = 119
        Me.Label12.Text = "Balance available for allocation Rs."
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(639, 49)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(115, 18)
        Me.Label13.TabIndex = 119
        Me.Label13.Text = "Total Challan Amount"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(13, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(106, 18)
        Me.Label11.TabIndex = 103
        Me.Label11.Text = "Select Challan Serial"
        '
        'cmbChlnSerial
        '
        Me.cmbChlnSerial.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbChlnSerial.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem8.TextWrap = True
        Me.cmbChlnSerial.Items.Add(RadListDataItem8)
        Me.cmbChlnSerial.Location = New System.Drawing.Point(237, 11)
        Me.cmbChlnSerial.Name = "cmbChlnSerial"
        Me.cmbChlnSerial.Size = New System.Drawing.Size(108, 20)
        Me.cmbChlnSerial.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbChlnSerial, "Please Select the Deductee Name")
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.BtnCreateEmp)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.CboDeDeducteeName)
        Me.GroupBox1.Controls.Add(Me.CboDeducteePAN)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.CboDeducteeCode)
        Me.GroupBox1.Controls.Add(Me.Lbl14)
        Me.GroupBox1.Controls.Add(Me.Lbl13)
        Me.GroupBox1.Controls.Add(Me.Lbl15)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cmbChlnSerial)
        Me.GroupBox1.HeaderText = ""
        Me.GroupBox1.Location = New System.Drawing.Point(4, 182)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(862, 127)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'BtnCreateEmp
        '
        Me.BtnCreateEmp.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnCreateEmp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnCreateEmp.ForeColor = System.Drawing.Color.Black
        Me.BtnCreateEmp.Location = New System.Drawing.Point(454, 18)
        Me.BtnCreateEmp.Name = "BtnCreateEmp"
        Me.BtnCreateEmp.Size = New System.Drawing.Size(147, 23)
        Me.BtnCreateEmp.TabIndex = 103
        Me.BtnCreateEmp.TabStop = False
        Me.BtnCreateEmp.Text = "&Create New Deductee"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(454, 49)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(147, 22)
        Me.Button2.TabIndex = 102
        Me.Button2.TabStop = False
        Me.Button2.Text = "S&earch"
        '
        'CboDeDeducteeName
        '
        Me.CboDeDeducteeName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboDeDeducteeName.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CboDeDeducteeName.Location = New System.Drawing.Point(237, 94)
        Me.CboDeDeducteeName.Name = "CboDeDeducteeName"
        Me.CboDeDeducteeName.Size = New System.Drawing.Size(108, 20)
        Me.CboDeDeducteeName.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.CboDeDeducteeName, "Please Select the Deductee Name")
        '
        'CboDeducteePAN
        '
        Me.CboDeducteePAN.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CboDeducteePAN.Location = New System.Drawing.Point(237, 69)
        Me.CboDeducteePAN.Name = "CboDeducteePAN"
        Me.CboDeducteePAN.Size = New System.Drawing.Size(108, 20)
        Me.CboDeducteePAN.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(454, 77)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(147, 23)
        Me.Button1.TabIndex = 101
        Me.Button1.TabStop = False
        Me.Button1.Text = "En&ter Salary Details"
        Me.ToolTip1.SetToolTip(Me.Button1, "Click to Enter Salary Details")
        '
        'CboDeducteeCode
        '
        Me.CboDeducteeCode.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CboDeducteeCode.Location = New System.Drawing.Point(237, 37)
        Me.CboDeducteeCode.Name = "CboDeducteeCode"
        Me.CboDeducteeCode.Size = New System.Drawing.Size(108, 20)
        Me.CboDeducteeCode.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.CboDeducteeCode, "Please Select the Deductee Code")
        '
        'Lbl14
        '
        Me.Lbl14.Location = New System.Drawing.Point(13, 99)
        Me.Lbl14.Name = "Lbl14"
        Me.Lbl14.Size = New System.Drawing.Size(59, 18)
        Me.Lbl14.TabIndex = 2
        Me.Lbl14.Text = "316-Name"
        '
        'Lbl13
        '
        Me.Lbl13.Location = New System.Drawing.Point(13, 40)
        Me.Lbl13.Name = "Lbl13"
        Me.Lbl13.Size = New System.Drawing.Size(111, 18)
        Me.Lbl13.TabIndex = 0
        Me.Lbl13.Text = "314-Deductee Sr. No"
        '
        'Lbl15
        '
        Me.Lbl15.Location = New System.Drawing.Point(12, 72)
        Me.Lbl15.Name = "Lbl15"
        Me.Lbl15.Size = New System.Drawing.Size(51, 18)
        Me.Lbl15.TabIndex = 4
        Me.Lbl15.Text = "315-PAN"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.Tan
        Me.ToolStrip1.BackgroundImage = CType(resources.GetObject("ToolStrip1.BackgroundImage"), System.Drawing.Image)
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsBtnSaveNext, Me.ToolStripSeparator1, Me.TlsBtnSaveNew, Me.ToolStripSeparator3, Me.tlsBtnSaveClose, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton3, Me.ToolStripButton5, Me.ToolStripSeparator5, Me.tlsBtnOtherCalcCancel, Me.ToolStripButton6})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(883, 38)
        Me.ToolStrip1.TabIndex = 122
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tlsBtnSaveNext
        '
        Me.tlsBtnSaveNext.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlsBtnSaveNext.ForeColor = System.Drawing.Color.Black
        Me.tlsBtnSaveNext.Image = My.Resources.Resources.compstui_1_64004
        Me.tlsBtnSaveNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnSaveNext.Name = "tlsBtnSaveNext"
        Me.tlsBtnSaveNext.Size = New System.Drawing.Size(125, 35)
        Me.tlsBtnSaveNext.Text = "Save and &Next"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        '
        'TlsBtnSaveNew
        '
        Me.TlsBtnSaveNew.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TlsBtnSaveNew.ForeColor = System.Drawing.Color.Black
        Me.TlsBtnSaveNew.Image = My.Resources.Resources.compstui_1_64004
        Me.TlsBtnSaveNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsBtnSaveNew.Name = "TlsBtnSaveNew"
        Me.TlsBtnSaveNew.Size = New System.Drawing.Size(122, 35)
        Me.TlsBtnSaveNew.Text = "&Save and New"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 38)
        '
        'tlsBtnSaveClose
        '
        Me.tlsBtnSaveClose.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlsBtnSaveClose.ForeColor = System.Drawing.Color.Black
        Me.tlsBtnSaveClose.Image = My.Resources.Resources.compstui_1_64004
        Me.tlsBtnSaveClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnSaveClose.Name = "tlsBtnSaveClose"
        Me.tlsBtnSaveClose.Size = New System.Drawing.Size(128, 35)
        Me.tlsBtnSaveClose.Text = "Sa&ve and Close"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton1.Image = My.Resources.Resources.compstui_1_64006
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(56, 35)
        Me.ToolStripButton1.Text = "New"
        Me.ToolStripButton1.Visible = False
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton2.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton2.Image = My.Resources.Resources.eudcedit_1_2
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(51, 35)
        Me.ToolStripButton2.Text = "&Edit"
        Me.ToolStripButton2.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 38)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton3.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton3.Image = My.Resources.Resources.trash_b_32x32
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(69, 35)
        Me.ToolStripButton3.Text = "&Delete"
        Me.ToolStripButton3.Visible = False
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton5.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton5.Image = My.Resources.Resources.black_icons_085
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(56, 35)
        Me.ToolStripButton5.Text = "&Print"
        Me.ToolStripButton5.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 38)
        '
        'tlsBtnOtherCalcCancel
        '
        Me.tlsBtnOtherCalcCancel.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlsBtnOtherCalcCancel.ForeColor = System.Drawing.Color.Black
        Me.tlsBtnOtherCalcCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnOtherCalcCancel.Name = "tlsBtnOtherCalcCancel"
        Me.tlsBtnOtherCalcCancel.Size = New System.Drawing.Size(54, 35)
        Me.tlsBtnOtherCalcCancel.Text = "C&ancel"
        Me.tlsBtnOtherCalcCancel.Visible = False
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton6.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton6.Image = My.Resources.Resources.delete_32x32
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(62, 35)
        Me.ToolStripButton6.Text = "&Close"
        '
        'tlsBtnOtherCalcNew
        '
        Me.tlsBtnOtherCalcNew.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlsBtnOtherCalcNew.ForeColor = System.Drawing.Color.White
        Me.tlsBtnOtherCalcNew.Image = My.Resources.Resources.compstui_1_64006
        Me.tlsBtnOtherCalcNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnOtherCalcNew.Name = "tlsBtnOtherCalcNew"
        Me.tlsBtnOtherCalcNew.Size = New System.Drawing.Size(56, 22)
        Me.tlsBtnOtherCalcNew.Text = "&New"
        '
        'tlsBtnOtherCalcEdit
        '
        Me.tlsBtnOtherCalcEdit.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlsBtnOtherCalcEdit.ForeColor = System.Drawing.Color.White
        Me.tlsBtnOtherCalcEdit.Image = My.Resources.Resources.eudcedit_1_2
        Me.tlsBtnOtherCalcEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnOtherCalcEdit.Name = "tlsBtnOtherCalcEdit"
        Me.tlsBtnOtherCalcEdit.Size = New System.Drawing.Size(51, 22)
        Me.tlsBtnOtherCalcEdit.Text = "&Edit"
        Me.tlsBtnOtherCalcEdit.Visible = False
        '
        'tlsBtnOtherCalcDelete
        '
        Me.tlsBtnOtherCalcDelete.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlsBtnOtherCalcDelete.ForeColor = System.Drawing.Color.White
        Me.tlsBtnOtherCalcDelete.Image = My.Resources.Resources.trash_b_32x32
        Me.tlsBtnOtherCalcDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnOtherCalcDelete.Name = "tlsBtnOtherCalcDelete"
        Me.tlsBtnOtherCalcDelete.Size = New System.Drawing.Size(69, 22)
        Me.tlsBtnOtherCalcDelete.Text = "&Delete"
        Me.tlsBtnOtherCalcDelete.Visible = False
        '
        'tlsBtnOtherCalcOk
        '
        Me.tlsBtnOtherCalcOk.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlsBtnOtherCalcOk.ForeColor = System.Drawing.Color.White
        Me.tlsBtnOtherCalcOk.Image = My.Resources.Resources.compstui_1_64004
        Me.tlsBtnOtherCalcOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnOtherCalcOk.Name = "tlsBtnOtherCalcOk"
        Me.tlsBtnOtherCalcOk.Size = New System.Drawing.Size(60, 22)
        Me.tlsBtnOtherCalcOk.Text = "&Save"
        '
        'tlsBtnOtherCalcPrint
        '
        Me.tlsBtnOtherCalcPrint.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlsBtnOtherCalcPrint.ForeColor = System.Drawing.Color.White
        Me.tlsBtnOtherCalcPrint.Image = My.Resources.Resources.black_icons_085
        Me.tlsBtnOtherCalcPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnOtherCalcPrint.Name = "tlsBtnOtherCalcPrint"
        Me.tlsBtnOtherCalcPrint.Size = New System.Drawing.Size(56, 22)
        Me.tlsBtnOtherCalcPrint.Text = "&Print"
        '
        'tlsBtnOtherCalcClose
        '
        Me.tlsBtnOtherCalcClose.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlsBtnOtherCalcClose.ForeColor = System.Drawing.Color.White
        Me.tlsBtnOtherCalcClose.Image = My.Resources.Resources.delete_32x32
        Me.tlsBtnOtherCalcClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnOtherCalcClose.Name = "tlsBtnOtherCalcClose"
        Me.tlsBtnOtherCalcClose.Size = New System.Drawing.Size(62, 22)
        Me.tlsBtnOtherCalcClose.Text = "&Close"
        '
        'GroupBox4
        '
        Me.GroupBox4.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.HLP1)
        Me.GroupBox4.Controls.Add(Me.LblTaxDeductedandPayable)
        Me.GroupBox4.Controls.Add(Me.LblTaxDeducted)
        Me.GroupBox4.Controls.Add(Me.TextBox5)
        Me.GroupBox4.Controls.Add(Me.TextBox6)
        Me.GroupBox4.Controls.Add(Me.CmbRemarks)
        Me.GroupBox4.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox4.Controls.Add(Me.LblReason)
        Me.GroupBox4.Controls.Add(Me.Lbl24)
        Me.GroupBox4.HeaderText = ""
        Me.GroupBox4.Location = New System.Drawing.Point(4, 659)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(847, 79)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        '
        'HLP1
        '
        Me.HLP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.HLP1.ForeColor = System.Drawing.Color.Black
        Me.HLP1.Location = New System.Drawing.Point(823, 40)
        Me.HLP1.Name = "HLP1"
        Me.HLP1.Size = New System.Drawing.Size(18, 22)
        Me.HLP1.TabIndex = 104
        Me.HLP1.Text = "!"
        '
        'frmTransactionCal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.CancelButton = Me.BtnClose
        Me.ClientSize = New System.Drawing.Size(899, 710)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grpOtherRateTaxDeduction)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpOtherSectionCalc)
        Me.Controls.Add(Me.Lbl1)
        Me.Controls.Add(Me.cmbOtherSectionCode)
        Me.Controls.Add(Me.btnOtherSelOption)
        Me.Controls.Add(Me.pnl193OptionSelect)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTransactionCal"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Annexure"
        CType(Me.grpOtherSectionCalc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOtherSectionCalc.ResumeLayout(False)
        Me.grpOtherSectionCalc.PerformLayout()
        CType(Me.Chkbookentry2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtTotalValueofPurchase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.chkSurchargeCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAmtPayment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSectionHeading, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpOtherSectionSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtPaymentAmt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPresRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDesc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherDescPayment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblReason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbRemarks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblTaxDeducted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblTaxDeductedandPayable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpOtherRateTaxDeduction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOtherRateTaxDeduction.ResumeLayout(False)
        Me.grpOtherRateTaxDeduction.PerformLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNonDomesticCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpOtherAmtTaxDeducted, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOtherAmtTaxDeducted.ResumeLayout(False)
        Me.grpOtherAmtTaxDeducted.PerformLayout()
        CType(Me.Lbl8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.Lbl27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelLessPresRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherRateTotalOth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNonDomesticCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Lbl26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtSHECPres, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtTDSPres, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtSurPres, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtECessPres, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherRateSHECOth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherRateTDSOth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherRateSurchargeOth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherRateECOth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherRateSHECAct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherRateTDSAct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherRateSurchargeAct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherRateECAct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReliefUnderSec89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReliefUnderSec89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl193OptionSelect.ResumeLayout(False)
        Me.pnl193OptionSelect.PerformLayout()
        CType(Me.btnDecrease, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnIncrease, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl193OptionSelect1.ResumeLayout(False)
        Me.pnl193OptionSelect1.PerformLayout()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOtherEdit.ResumeLayout(False)
        Me.pnlOtherEdit.PerformLayout()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgridviewOtherEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOtherSelOption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbOtherSectionCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.txtChallan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtChequeNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRecptType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBSR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTDSDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOthers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInerest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtChallanAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotChlnAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbChlnSerial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.BtnCreateEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CboDeDeducteeName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CboDeducteePAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CboDeducteeCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.GroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.HLP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
