Partial Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents TextBox6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblTaxDeducted As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblTaxDeductedandPayable As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox1 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents btnOtherSelOption As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtSectionHeading As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmbOtherSectionCode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Lbl1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtTotalValueofPurchase As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Lbl25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Lbl24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LabelLessPresRate As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TxtSHECPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtTDSPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtSurPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtECessPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Lbl27 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl28 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl30 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl31 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateTotalOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Lbl26 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox19 As Telerik.WinControls.UI.RadTextBox

    'The form's designer layout is not in the repository: every declared control is created here, named,
    'labelled from its name and placed in the plainest way (tool bars docked, the rest in rows, scrolling).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TextBox6 = New Telerik.WinControls.UI.RadTextBox()
        Me.LblTaxDeducted = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox5 = New Telerik.WinControls.UI.RadTextBox()
        Me.LblTaxDeductedandPayable = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox7 = New Telerik.WinControls.UI.RadTextBox()
        Me.CheckBox1 = New Telerik.WinControls.UI.RadCheckBox()
        Me.btnOtherSelOption = New Telerik.WinControls.UI.RadButton()
        Me.txtSectionHeading = New Telerik.WinControls.UI.RadTextBox()
        Me.cmbOtherSectionCode = New Telerik.WinControls.UI.RadDropDownList()
        Me.Lbl1 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtTotalValueofPurchase = New Telerik.WinControls.UI.RadTextBox()
        Me.Lbl25 = New Telerik.WinControls.UI.RadLabel()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Lbl24 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox3 = New Telerik.WinControls.UI.RadTextBox()
        Me.LabelLessPresRate = New Telerik.WinControls.UI.RadLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TxtSHECPres = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtTDSPres = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtSurPres = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtECessPres = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Lbl27 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl28 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl30 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl31 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateTotalOth = New Telerik.WinControls.UI.RadTextBox()
        Me.Lbl26 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl23 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl20 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl17 = New Telerik.WinControls.UI.RadLabel()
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
        Me.chkNonDomesticCheck = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblNonDomesticCheck = New Telerik.WinControls.UI.RadLabel()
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
        Me.btnDecrease1 = New Telerik.WinControls.UI.RadButton()
        Me.btnIncrease1 = New Telerik.WinControls.UI.RadButton()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.Label22 = New Telerik.WinControls.UI.RadLabel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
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
        Me.chkSurchargeCheck = New Telerik.WinControls.UI.RadCheckBox()
        Me.CboDeducteePAN = New Telerik.WinControls.UI.RadDropDownList()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnClose = New Telerik.WinControls.UI.RadButton()
        Me.lblReliefUnderSec89 = New Telerik.WinControls.UI.RadLabel()
        Me.txtReliefUnderSec89 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.cmbChlnSerial = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtChallanAmount = New Telerik.WinControls.UI.RadTextBox()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        Me.txtTotChlnAmount = New Telerik.WinControls.UI.RadTextBox()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.txtInerest = New Telerik.WinControls.UI.RadTextBox()
        Me.Label15 = New Telerik.WinControls.UI.RadLabel()
        Me.Label14 = New Telerik.WinControls.UI.RadLabel()
        Me.txtChequeNumber = New Telerik.WinControls.UI.RadTextBox()
        Me.Label35 = New Telerik.WinControls.UI.RadLabel()
        Me.txtDateDeposit = New Telerik.WinControls.UI.RadTextBox()
        Me.Label34 = New Telerik.WinControls.UI.RadLabel()
        Me.txtBSR = New Telerik.WinControls.UI.RadTextBox()
        Me.Label17 = New Telerik.WinControls.UI.RadLabel()
        Me.txtTDSDetails = New Telerik.WinControls.UI.RadTextBox()
        Me.Label16 = New Telerik.WinControls.UI.RadLabel()
        Me.txtOthers = New Telerik.WinControls.UI.RadTextBox()
        Me.txtChallan = New Telerik.WinControls.UI.RadTextBox()
        Me.Label36 = New Telerik.WinControls.UI.RadLabel()
        Me.BtnCreateEmp = New Telerik.WinControls.UI.RadButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Lbl3 = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox4 = New Telerik.WinControls.UI.RadGroupBox()
        Me.HLP1 = New Telerik.WinControls.UI.RadButton()
        Me.Chkbookentry2 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.tlsBtnSaveNext = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsBtnSaveNew = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsBtnSaveClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton3 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton5 = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsBtnOtherCalcCancel = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton6 = New Telerik.WinControls.UI.CommandBarButton()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadScrollablePanel1 = New Telerik.WinControls.UI.RadScrollablePanel()
        Me.grpOtherSectionCalc = New Telerik.WinControls.UI.RadGroupBox()
        Me.grpOtherSectionSelection = New Telerik.WinControls.UI.RadGroupBox()
        Me.grpOtherRateTaxDeduction = New Telerik.WinControls.UI.RadGroupBox()
        Me.grpOtherAmtTaxDeducted = New Telerik.WinControls.UI.RadGroupBox()
        Me.txtOtherRateSHECOth = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateTDSOth = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateSurchargeOth = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateECOth = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateSHECAct = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateTDSAct = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateSurchargeAct = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateECAct = New Telerik.WinControls.UI.RadTextBox()
        Me.Lbl7 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl6 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl5 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl4 = New Telerik.WinControls.UI.RadLabel()
        Me.tlsBtnOtherCalcOk = New System.Windows.Forms.ToolStripButton()
        Me.tlsBtnOtherCalcClose = New System.Windows.Forms.ToolStripButton()
        Me.tlsBtnOtherCalcNew = New System.Windows.Forms.ToolStripButton()
        Me.tlsBtnOtherCalcEdit = New System.Windows.Forms.ToolStripButton()
        Me.tlsBtnOtherCalcDelete = New System.Windows.Forms.ToolStripButton()
        Me.tlsBtnOtherCalcPrint = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.txtRecptType = New Telerik.WinControls.UI.RadTextBox()
        Me.Lbl15 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl14 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl13 = New Telerik.WinControls.UI.RadLabel()
        Me.txtOtherDescPayment = New Telerik.WinControls.UI.RadTextBox()
        Me.LblDesc = New Telerik.WinControls.UI.RadLabel()
        Me.LblReason = New Telerik.WinControls.UI.RadLabel()
        Me.CmbRemarks = New Telerik.WinControls.UI.RadDropDownList()
        Me.ChkBookEntry = New Telerik.WinControls.UI.RadCheckBox()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.CboDeDeducteeName = New Telerik.WinControls.UI.RadDropDownList()
        Me.CboDeducteeCode = New Telerik.WinControls.UI.RadDropDownList()
        Me.TextBox1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Lbl16 = New Telerik.WinControls.UI.RadLabel()
        Me.LblPresRate = New Telerik.WinControls.UI.RadLabel()
        Me.TxtPaymentAmt = New Telerik.WinControls.UI.RadTextBox()
        Me.LblAmtPayment = New Telerik.WinControls.UI.RadLabel()
        Me.SuspendLayout()
        Me.TextBox6.Name = "TextBox6"
        Me.LblTaxDeducted.Name = "LblTaxDeducted" : Me.LblTaxDeducted.Text = "Tax Deducted"
        Me.TextBox5.Name = "TextBox5"
        Me.LblTaxDeductedandPayable.Name = "LblTaxDeductedandPayable" : Me.LblTaxDeductedandPayable.Text = "Tax Deductedand Payable"
        Me.TextBox7.Name = "TextBox7"
        Me.CheckBox1.Name = "CheckBox1" : Me.CheckBox1.Text = "Check Box 1"
        Me.btnOtherSelOption.Name = "btnOtherSelOption" : Me.btnOtherSelOption.Text = "Other Sel Option"
        Me.txtSectionHeading.Name = "txtSectionHeading"
        Me.cmbOtherSectionCode.Name = "cmbOtherSectionCode"
        Me.Lbl1.Name = "Lbl1" : Me.Lbl1.Text = "Lbl 1"
        Me.TxtTotalValueofPurchase.Name = "TxtTotalValueofPurchase"
        Me.Lbl25.Name = "Lbl25" : Me.Lbl25.Text = "Lbl 25"
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.Lbl24.Name = "Lbl24" : Me.Lbl24.Text = "Lbl 24"
        Me.TextBox3.Name = "TextBox3"
        Me.LabelLessPresRate.Name = "LabelLessPresRate" : Me.LabelLessPresRate.Text = "Label Less Pres Rate"
        Me.Panel1.Name = "Panel1"
        Me.TxtSHECPres.Name = "TxtSHECPres"
        Me.TxtTDSPres.Name = "TxtTDSPres"
        Me.TxtSurPres.Name = "TxtSurPres"
        Me.TxtECessPres.Name = "TxtECessPres"
        Me.Panel2.Name = "Panel2"
        Me.Lbl27.Name = "Lbl27" : Me.Lbl27.Text = "Lbl 27"
        Me.Lbl28.Name = "Lbl28" : Me.Lbl28.Text = "Lbl 28"
        Me.Lbl30.Name = "Lbl30" : Me.Lbl30.Text = "Lbl 30"
        Me.Lbl31.Name = "Lbl31" : Me.Lbl31.Text = "Lbl 31"
        Me.TextBox12.Name = "TextBox12"
        Me.txtOtherRateTotalOth.Name = "txtOtherRateTotalOth"
        Me.Lbl26.Name = "Lbl26" : Me.Lbl26.Text = "Lbl 26"
        Me.Lbl23.Name = "Lbl23" : Me.Lbl23.Text = "Lbl 23"
        Me.Lbl20.Name = "Lbl20" : Me.Lbl20.Text = "Lbl 20"
        Me.Lbl17.Name = "Lbl17" : Me.Lbl17.Text = "Lbl 17"
        Me.Lbl8.Name = "Lbl8" : Me.Lbl8.Text = "Lbl 8"
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox23.Name = "TextBox23"
        Me.Lbl9.Name = "Lbl9" : Me.Lbl9.Text = "Lbl 9"
        Me.Lbl10.Name = "Lbl10" : Me.Lbl10.Text = "Lbl 10"
        Me.Lbl11.Name = "Lbl11" : Me.Lbl11.Text = "Lbl 11"
        Me.Lbl12.Name = "Lbl12" : Me.Lbl12.Text = "Lbl 12"
        Me.chkNonDomesticCheck.Name = "chkNonDomesticCheck" : Me.chkNonDomesticCheck.Text = "Non Domestic Check"
        Me.lblNonDomesticCheck.Name = "lblNonDomesticCheck" : Me.lblNonDomesticCheck.Text = "Non Domestic Check"
        Me.pnl193OptionSelect.Name = "pnl193OptionSelect"
        Me.RadioButton21.Name = "RadioButton21" : Me.RadioButton21.Text = "Io Button 21"
        Me.RadioButton22.Name = "RadioButton22" : Me.RadioButton22.Text = "Io Button 22"
        Me.RadioButton23.Name = "RadioButton23" : Me.RadioButton23.Text = "Io Button 23"
        Me.RadioButton24.Name = "RadioButton24" : Me.RadioButton24.Text = "Io Button 24"
        Me.RadioButton25.Name = "RadioButton25" : Me.RadioButton25.Text = "Io Button 25"
        Me.RadioButton26.Name = "RadioButton26" : Me.RadioButton26.Text = "Io Button 26"
        Me.RadioButton27.Name = "RadioButton27" : Me.RadioButton27.Text = "Io Button 27"
        Me.RadioButton28.Name = "RadioButton28" : Me.RadioButton28.Text = "Io Button 28"
        Me.RadioButton29.Name = "RadioButton29" : Me.RadioButton29.Text = "Io Button 29"
        Me.RadioButton30.Name = "RadioButton30" : Me.RadioButton30.Text = "Io Button 30"
        Me.btnDecrease.Name = "btnDecrease" : Me.btnDecrease.Text = "Decrease"
        Me.btnIncrease.Name = "btnIncrease" : Me.btnIncrease.Text = "Increase"
        Me.RadioButton10.Name = "RadioButton10" : Me.RadioButton10.Text = "Io Button 10"
        Me.RadioButton9.Name = "RadioButton9" : Me.RadioButton9.Text = "Io Button 9"
        Me.RadioButton8.Name = "RadioButton8" : Me.RadioButton8.Text = "Io Button 8"
        Me.RadioButton7.Name = "RadioButton7" : Me.RadioButton7.Text = "Io Button 7"
        Me.RadioButton6.Name = "RadioButton6" : Me.RadioButton6.Text = "Io Button 6"
        Me.Label31.Name = "Label31" : Me.Label31.Text = "Label 31"
        Me.Label30.Name = "Label30" : Me.Label30.Text = "Label 30"
        Me.Label29.Name = "Label29" : Me.Label29.Text = "Label 29"
        Me.Label28.Name = "Label28" : Me.Label28.Text = "Label 28"
        Me.Label27.Name = "Label27" : Me.Label27.Text = "Label 27"
        Me.Label26.Name = "Label26" : Me.Label26.Text = "Label 26"
        Me.RadioButton5.Name = "RadioButton5" : Me.RadioButton5.Text = "Io Button 5"
        Me.RadioButton4.Name = "RadioButton4" : Me.RadioButton4.Text = "Io Button 4"
        Me.Label25.Name = "Label25" : Me.Label25.Text = "Label 25"
        Me.Label24.Name = "Label24" : Me.Label24.Text = "Label 24"
        Me.Label23.Name = "Label23" : Me.Label23.Text = "Label 23"
        Me.RadioButton3.Name = "RadioButton3" : Me.RadioButton3.Text = "Io Button 3"
        Me.RadioButton2.Name = "RadioButton2" : Me.RadioButton2.Text = "Io Button 2"
        Me.RadioButton1.Name = "RadioButton1" : Me.RadioButton1.Text = "Io Button 1"
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.tlsBtnPanelOk.Name = "tlsBtnPanelOk" : Me.tlsBtnPanelOk.Text = "Btn Panel Ok"
        Me.ToolStrip2.Items.Add(Me.tlsBtnPanelOk)
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12" : Me.ToolStripSeparator12.Text = "Tool Strip Separator 12"
        Me.ToolStrip2.Items.Add(Me.ToolStripSeparator12)
        Me.tlsBtnPanelClose.Name = "tlsBtnPanelClose" : Me.tlsBtnPanelClose.Text = "Btn Panel Close"
        Me.ToolStrip2.Items.Add(Me.tlsBtnPanelClose)
        Me.tlslblSectionNo.Name = "tlslblSectionNo" : Me.tlslblSectionNo.Text = "Lbl Section No"
        Me.ToolStrip2.Items.Add(Me.tlslblSectionNo)
        Me.tlslblSectionName.Name = "tlslblSectionName" : Me.tlslblSectionName.Text = "Lbl Section Name"
        Me.ToolStrip2.Items.Add(Me.tlslblSectionName)
        Me.Label21.Name = "Label21" : Me.Label21.Text = "Label 21"
        Me.Label20.Name = "Label20" : Me.Label20.Text = "Label 20"
        Me.Label19.Name = "Label19" : Me.Label19.Text = "Label 19"
        Me.Label18.Name = "Label18" : Me.Label18.Text = "Label 18"
        Me.pnl193OptionSelect1.Name = "pnl193OptionSelect1"
        Me.btnDecrease1.Name = "btnDecrease1" : Me.btnDecrease1.Text = "Decrease 1"
        Me.btnIncrease1.Name = "btnIncrease1" : Me.btnIncrease1.Text = "Increase 1"
        Me.RadioButton11.Name = "RadioButton11" : Me.RadioButton11.Text = "Io Button 11"
        Me.RadioButton12.Name = "RadioButton12" : Me.RadioButton12.Text = "Io Button 12"
        Me.RadioButton13.Name = "RadioButton13" : Me.RadioButton13.Text = "Io Button 13"
        Me.RadioButton14.Name = "RadioButton14" : Me.RadioButton14.Text = "Io Button 14"
        Me.RadioButton15.Name = "RadioButton15" : Me.RadioButton15.Text = "Io Button 15"
        Me.Label22.Name = "Label22" : Me.Label22.Text = "Label 22"
        Me.Label1.Name = "Label1" : Me.Label1.Text = "Label 1"
        Me.Label2.Name = "Label2" : Me.Label2.Text = "Label 2"
        Me.Label3.Name = "Label3" : Me.Label3.Text = "Label 3"
        Me.Label4.Name = "Label4" : Me.Label4.Text = "Label 4"
        Me.Label5.Name = "Label5" : Me.Label5.Text = "Label 5"
        Me.RadioButton16.Name = "RadioButton16" : Me.RadioButton16.Text = "Io Button 16"
        Me.RadioButton17.Name = "RadioButton17" : Me.RadioButton17.Text = "Io Button 17"
        Me.Label6.Name = "Label6" : Me.Label6.Text = "Label 6"
        Me.Label7.Name = "Label7" : Me.Label7.Text = "Label 7"
        Me.Label8.Name = "Label8" : Me.Label8.Text = "Label 8"
        Me.RadioButton18.Name = "RadioButton18" : Me.RadioButton18.Text = "Io Button 18"
        Me.RadioButton19.Name = "RadioButton19" : Me.RadioButton19.Text = "Io Button 19"
        Me.RadioButton20.Name = "RadioButton20" : Me.RadioButton20.Text = "Io Button 20"
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.tlsBtnPanelOk1.Name = "tlsBtnPanelOk1" : Me.tlsBtnPanelOk1.Text = "Btn Panel Ok 1"
        Me.ToolStrip3.Items.Add(Me.tlsBtnPanelOk1)
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7" : Me.ToolStripSeparator7.Text = "Tool Strip Separator 7"
        Me.ToolStrip3.Items.Add(Me.ToolStripSeparator7)
        Me.tlsBtnPanelClose1.Name = "tlsBtnPanelClose1" : Me.tlsBtnPanelClose1.Text = "Btn Panel Close 1"
        Me.ToolStrip3.Items.Add(Me.tlsBtnPanelClose1)
        Me.tlslblSectionNo1.Name = "tlslblSectionNo1" : Me.tlslblSectionNo1.Text = "Lbl Section No 1"
        Me.ToolStrip3.Items.Add(Me.tlslblSectionNo1)
        Me.tlslblSectionName1.Name = "tlslblSectionName1" : Me.tlslblSectionName1.Text = "Lbl Section Name 1"
        Me.ToolStrip3.Items.Add(Me.tlslblSectionName1)
        Me.Label40.Name = "Label40" : Me.Label40.Text = "Label 40"
        Me.Label41.Name = "Label41" : Me.Label41.Text = "Label 41"
        Me.Label42.Name = "Label42" : Me.Label42.Text = "Label 42"
        Me.Label43.Name = "Label43" : Me.Label43.Text = "Label 43"
        Me.pnlOtherEdit.Name = "pnlOtherEdit"
        Me.Label47.Name = "Label47" : Me.Label47.Text = "Label 47"
        Me.Label46.Name = "Label46" : Me.Label46.Text = "Label 46"
        Me.Label45.Name = "Label45" : Me.Label45.Text = "Label 45"
        Me.Label44.Name = "Label44" : Me.Label44.Text = "Label 44"
        Me.dgridviewOtherEdit1.Name = "dgridviewOtherEdit1"
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.tlsBtnPanelOk2.Name = "tlsBtnPanelOk2" : Me.tlsBtnPanelOk2.Text = "Btn Panel Ok 2"
        Me.ToolStrip4.Items.Add(Me.tlsBtnPanelOk2)
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8" : Me.ToolStripSeparator8.Text = "Tool Strip Separator 8"
        Me.ToolStrip4.Items.Add(Me.ToolStripSeparator8)
        Me.tlsBtnPanelClose2.Name = "tlsBtnPanelClose2" : Me.tlsBtnPanelClose2.Text = "Btn Panel Close 2"
        Me.ToolStrip4.Items.Add(Me.tlsBtnPanelClose2)
        Me.chkSurchargeCheck.Name = "chkSurchargeCheck" : Me.chkSurchargeCheck.Text = "Surcharge Check"
        Me.CboDeducteePAN.Name = "CboDeducteePAN"
        Me.Button2.Name = "Button2" : Me.Button2.Text = "Button 2"
        ' ToolTip1
        Me.BtnClose.Name = "BtnClose" : Me.BtnClose.Text = "Close"
        Me.lblReliefUnderSec89.Name = "lblReliefUnderSec89" : Me.lblReliefUnderSec89.Text = "Relief Under Sec 89"
        Me.txtReliefUnderSec89.Name = "txtReliefUnderSec89"
        Me.Label10.Name = "Label10" : Me.Label10.Text = "Label 10"
        Me.Label9.Name = "Label9" : Me.Label9.Text = "Label 9"
        Me.cmbChlnSerial.Name = "cmbChlnSerial"
        Me.Label11.Name = "Label11" : Me.Label11.Text = "Label 11"
        Me.TxtChallanAmount.Name = "TxtChallanAmount"
        Me.Label12.Name = "Label12" : Me.Label12.Text = "Label 12"
        Me.txtTotChlnAmount.Name = "txtTotChlnAmount"
        Me.Label13.Name = "Label13" : Me.Label13.Text = "Label 13"
        Me.GroupBox2.Name = "GroupBox2" : Me.GroupBox2.Text = "Group Box 2"
        Me.txtInerest.Name = "txtInerest"
        Me.Label15.Name = "Label15" : Me.Label15.Text = "Label 15"
        Me.Label14.Name = "Label14" : Me.Label14.Text = "Label 14"
        Me.txtChequeNumber.Name = "txtChequeNumber"
        Me.Label35.Name = "Label35" : Me.Label35.Text = "Label 35"
        Me.txtDateDeposit.Name = "txtDateDeposit"
        Me.Label34.Name = "Label34" : Me.Label34.Text = "Label 34"
        Me.txtBSR.Name = "txtBSR"
        Me.Label17.Name = "Label17" : Me.Label17.Text = "Label 17"
        Me.txtTDSDetails.Name = "txtTDSDetails"
        Me.Label16.Name = "Label16" : Me.Label16.Text = "Label 16"
        Me.txtOthers.Name = "txtOthers"
        Me.txtChallan.Name = "txtChallan"
        Me.Label36.Name = "Label36" : Me.Label36.Text = "Label 36"
        Me.BtnCreateEmp.Name = "BtnCreateEmp" : Me.BtnCreateEmp.Text = "Create Emp"
        Me.Panel3.Name = "Panel3"
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.Lbl3.Name = "Lbl3" : Me.Lbl3.Text = "Lbl 3"
        Me.GroupBox4.Name = "GroupBox4" : Me.GroupBox4.Text = "Group Box 4"
        Me.HLP1.Name = "HLP1" : Me.HLP1.Text = "HLP 1"
        Me.Chkbookentry2.Name = "Chkbookentry2" : Me.Chkbookentry2.Text = "Bookentry 2"
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.tlsBtnSaveNext.Name = "tlsBtnSaveNext" : Me.tlsBtnSaveNext.Text = "Btn Save Next"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnSaveNext)
        Me.TlsBtnSaveNew.Name = "TlsBtnSaveNew" : Me.TlsBtnSaveNew.Text = "Btn Save New"
        Me.CommandBarStripElement1.Items.Add(Me.TlsBtnSaveNew)
        Me.tlsBtnSaveClose.Name = "tlsBtnSaveClose" : Me.tlsBtnSaveClose.Text = "Btn Save Close"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnSaveClose)
        Me.ToolStripButton1.Name = "ToolStripButton1" : Me.ToolStripButton1.Text = "Tool Strip Button 1"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton1)
        Me.ToolStripButton2.Name = "ToolStripButton2" : Me.ToolStripButton2.Text = "Tool Strip Button 2"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.ToolStripButton3.Name = "ToolStripButton3" : Me.ToolStripButton3.Text = "Tool Strip Button 3"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton3)
        Me.ToolStripButton5.Name = "ToolStripButton5" : Me.ToolStripButton5.Text = "Tool Strip Button 5"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton5)
        Me.tlsBtnOtherCalcCancel.Name = "tlsBtnOtherCalcCancel" : Me.tlsBtnOtherCalcCancel.Text = "Btn Other Calc Cancel"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnOtherCalcCancel)
        Me.ToolStripButton6.Name = "ToolStripButton6" : Me.ToolStripButton6.Text = "Tool Strip Button 6"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton6)
        Me.RadTitleBar1.Name = "RadTitleBar1" : Me.RadTitleBar1.Text = "Title Bar 1"
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadScrollablePanel1.Name = "RadScrollablePanel1"
        Me.grpOtherSectionCalc.Name = "grpOtherSectionCalc" : Me.grpOtherSectionCalc.Text = "Grp Other Section Calc"
        Me.grpOtherSectionSelection.Name = "grpOtherSectionSelection" : Me.grpOtherSectionSelection.Text = "Grp Other Section Selection"
        Me.grpOtherRateTaxDeduction.Name = "grpOtherRateTaxDeduction" : Me.grpOtherRateTaxDeduction.Text = "Grp Other Rate Tax Deduction"
        Me.grpOtherAmtTaxDeducted.Name = "grpOtherAmtTaxDeducted" : Me.grpOtherAmtTaxDeducted.Text = "Grp Other Amt Tax Deducted"
        Me.txtOtherRateSHECOth.Name = "txtOtherRateSHECOth"
        Me.txtOtherRateTDSOth.Name = "txtOtherRateTDSOth"
        Me.txtOtherRateSurchargeOth.Name = "txtOtherRateSurchargeOth"
        Me.txtOtherRateECOth.Name = "txtOtherRateECOth"
        Me.txtOtherRateSHECAct.Name = "txtOtherRateSHECAct"
        Me.txtOtherRateTDSAct.Name = "txtOtherRateTDSAct"
        Me.txtOtherRateSurchargeAct.Name = "txtOtherRateSurchargeAct"
        Me.txtOtherRateECAct.Name = "txtOtherRateECAct"
        Me.Lbl7.Name = "Lbl7" : Me.Lbl7.Text = "Lbl 7"
        Me.Lbl6.Name = "Lbl6" : Me.Lbl6.Text = "Lbl 6"
        Me.Lbl5.Name = "Lbl5" : Me.Lbl5.Text = "Lbl 5"
        Me.Lbl4.Name = "Lbl4" : Me.Lbl4.Text = "Lbl 4"
        Me.tlsBtnOtherCalcOk.Name = "tlsBtnOtherCalcOk" : Me.tlsBtnOtherCalcOk.Text = "Btn Other Calc Ok"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnOtherCalcOk)
        Me.tlsBtnOtherCalcClose.Name = "tlsBtnOtherCalcClose" : Me.tlsBtnOtherCalcClose.Text = "Btn Other Calc Close"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnOtherCalcClose)
        Me.tlsBtnOtherCalcNew.Name = "tlsBtnOtherCalcNew" : Me.tlsBtnOtherCalcNew.Text = "Btn Other Calc New"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnOtherCalcNew)
        Me.tlsBtnOtherCalcEdit.Name = "tlsBtnOtherCalcEdit" : Me.tlsBtnOtherCalcEdit.Text = "Btn Other Calc Edit"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnOtherCalcEdit)
        Me.tlsBtnOtherCalcDelete.Name = "tlsBtnOtherCalcDelete" : Me.tlsBtnOtherCalcDelete.Text = "Btn Other Calc Delete"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnOtherCalcDelete)
        Me.tlsBtnOtherCalcPrint.Name = "tlsBtnOtherCalcPrint" : Me.tlsBtnOtherCalcPrint.Text = "Btn Other Calc Print"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnOtherCalcPrint)
        Me.GroupBox1.Name = "GroupBox1" : Me.GroupBox1.Text = "Group Box 1"
        Me.txtRecptType.Name = "txtRecptType"
        Me.Lbl15.Name = "Lbl15" : Me.Lbl15.Text = "Lbl 15"
        Me.Lbl14.Name = "Lbl14" : Me.Lbl14.Text = "Lbl 14"
        Me.Lbl13.Name = "Lbl13" : Me.Lbl13.Text = "Lbl 13"
        Me.txtOtherDescPayment.Name = "txtOtherDescPayment"
        Me.LblDesc.Name = "LblDesc" : Me.LblDesc.Text = "Desc"
        Me.LblReason.Name = "LblReason" : Me.LblReason.Text = "Reason"
        Me.CmbRemarks.Name = "CmbRemarks"
        Me.ChkBookEntry.Name = "ChkBookEntry" : Me.ChkBookEntry.Text = "Book Entry"
        Me.Button1.Name = "Button1" : Me.Button1.Text = "Button 1"
        Me.CboDeDeducteeName.Name = "CboDeDeducteeName"
        Me.CboDeducteeCode.Name = "CboDeducteeCode"
        Me.TextBox1.Name = "TextBox1"
        Me.Lbl16.Name = "Lbl16" : Me.Lbl16.Text = "Lbl 16"
        Me.LblPresRate.Name = "LblPresRate" : Me.LblPresRate.Text = "Pres Rate"
        Me.TxtPaymentAmt.Name = "TxtPaymentAmt"
        Me.LblAmtPayment.Name = "LblAmtPayment" : Me.LblAmtPayment.Text = "Amt Payment"
        Dim y0 As Integer = 5 + 128
        Me.TextBox6.Location = New System.Drawing.Point(5, y0 + 0) : Me.TextBox6.Size = New System.Drawing.Size(130, 21)
        Me.LblTaxDeducted.Location = New System.Drawing.Point(141, y0 + 0) : Me.LblTaxDeducted.Size = New System.Drawing.Size(130, 21)
        Me.TextBox5.Location = New System.Drawing.Point(277, y0 + 0) : Me.TextBox5.Size = New System.Drawing.Size(130, 21)
        Me.LblTaxDeductedandPayable.Location = New System.Drawing.Point(413, y0 + 0) : Me.LblTaxDeductedandPayable.Size = New System.Drawing.Size(130, 21)
        Me.TextBox7.Location = New System.Drawing.Point(549, y0 + 0) : Me.TextBox7.Size = New System.Drawing.Size(130, 21)
        Me.CheckBox1.Location = New System.Drawing.Point(685, y0 + 0) : Me.CheckBox1.Size = New System.Drawing.Size(130, 21)
        Me.btnOtherSelOption.Location = New System.Drawing.Point(821, y0 + 0) : Me.btnOtherSelOption.Size = New System.Drawing.Size(110, 24)
        Me.txtSectionHeading.Location = New System.Drawing.Point(5, y0 + 28) : Me.txtSectionHeading.Size = New System.Drawing.Size(130, 21)
        Me.cmbOtherSectionCode.Location = New System.Drawing.Point(141, y0 + 28) : Me.cmbOtherSectionCode.Size = New System.Drawing.Size(130, 21)
        Me.Lbl1.Location = New System.Drawing.Point(277, y0 + 28) : Me.Lbl1.Size = New System.Drawing.Size(130, 21)
        Me.TxtTotalValueofPurchase.Location = New System.Drawing.Point(413, y0 + 28) : Me.TxtTotalValueofPurchase.Size = New System.Drawing.Size(130, 21)
        Me.Lbl25.Location = New System.Drawing.Point(549, y0 + 28) : Me.Lbl25.Size = New System.Drawing.Size(130, 21)
        Me.DateTimePicker2.Location = New System.Drawing.Point(685, y0 + 28) : Me.DateTimePicker2.Size = New System.Drawing.Size(130, 21)
        Me.Lbl24.Location = New System.Drawing.Point(821, y0 + 28) : Me.Lbl24.Size = New System.Drawing.Size(130, 21)
        Me.TextBox3.Location = New System.Drawing.Point(5, y0 + 53) : Me.TextBox3.Size = New System.Drawing.Size(130, 21)
        Me.LabelLessPresRate.Location = New System.Drawing.Point(141, y0 + 53) : Me.LabelLessPresRate.Size = New System.Drawing.Size(130, 21)
        Me.Panel1.Location = New System.Drawing.Point(277, y0 + 53) : Me.Panel1.Size = New System.Drawing.Size(130, 24)
        Me.TxtSHECPres.Location = New System.Drawing.Point(413, y0 + 53) : Me.TxtSHECPres.Size = New System.Drawing.Size(130, 21)
        Me.TxtTDSPres.Location = New System.Drawing.Point(549, y0 + 53) : Me.TxtTDSPres.Size = New System.Drawing.Size(130, 21)
        Me.TxtSurPres.Location = New System.Drawing.Point(685, y0 + 53) : Me.TxtSurPres.Size = New System.Drawing.Size(130, 21)
        Me.TxtECessPres.Location = New System.Drawing.Point(821, y0 + 53) : Me.TxtECessPres.Size = New System.Drawing.Size(130, 21)
        Me.Panel2.Location = New System.Drawing.Point(5, y0 + 81) : Me.Panel2.Size = New System.Drawing.Size(130, 24)
        Me.Lbl27.Location = New System.Drawing.Point(141, y0 + 81) : Me.Lbl27.Size = New System.Drawing.Size(130, 21)
        Me.Lbl28.Location = New System.Drawing.Point(277, y0 + 81) : Me.Lbl28.Size = New System.Drawing.Size(130, 21)
        Me.Lbl30.Location = New System.Drawing.Point(413, y0 + 81) : Me.Lbl30.Size = New System.Drawing.Size(130, 21)
        Me.Lbl31.Location = New System.Drawing.Point(549, y0 + 81) : Me.Lbl31.Size = New System.Drawing.Size(130, 21)
        Me.TextBox12.Location = New System.Drawing.Point(685, y0 + 81) : Me.TextBox12.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateTotalOth.Location = New System.Drawing.Point(821, y0 + 81) : Me.txtOtherRateTotalOth.Size = New System.Drawing.Size(130, 21)
        Me.Lbl26.Location = New System.Drawing.Point(5, y0 + 109) : Me.Lbl26.Size = New System.Drawing.Size(130, 21)
        Me.Lbl23.Location = New System.Drawing.Point(141, y0 + 109) : Me.Lbl23.Size = New System.Drawing.Size(130, 21)
        Me.Lbl20.Location = New System.Drawing.Point(277, y0 + 109) : Me.Lbl20.Size = New System.Drawing.Size(130, 21)
        Me.Lbl17.Location = New System.Drawing.Point(413, y0 + 109) : Me.Lbl17.Size = New System.Drawing.Size(130, 21)
        Me.Lbl8.Location = New System.Drawing.Point(549, y0 + 109) : Me.Lbl8.Size = New System.Drawing.Size(130, 21)
        Me.TextBox14.Location = New System.Drawing.Point(685, y0 + 109) : Me.TextBox14.Size = New System.Drawing.Size(130, 21)
        Me.TextBox15.Location = New System.Drawing.Point(821, y0 + 109) : Me.TextBox15.Size = New System.Drawing.Size(130, 21)
        Me.TextBox16.Location = New System.Drawing.Point(5, y0 + 134) : Me.TextBox16.Size = New System.Drawing.Size(130, 21)
        Me.TextBox17.Location = New System.Drawing.Point(141, y0 + 134) : Me.TextBox17.Size = New System.Drawing.Size(130, 21)
        Me.TextBox18.Location = New System.Drawing.Point(277, y0 + 134) : Me.TextBox18.Size = New System.Drawing.Size(130, 21)
        Me.TextBox19.Location = New System.Drawing.Point(413, y0 + 134) : Me.TextBox19.Size = New System.Drawing.Size(130, 21)
        Me.TextBox20.Location = New System.Drawing.Point(549, y0 + 134) : Me.TextBox20.Size = New System.Drawing.Size(130, 21)
        Me.TextBox21.Location = New System.Drawing.Point(685, y0 + 134) : Me.TextBox21.Size = New System.Drawing.Size(130, 21)
        Me.TextBox22.Location = New System.Drawing.Point(821, y0 + 134) : Me.TextBox22.Size = New System.Drawing.Size(130, 21)
        Me.TextBox23.Location = New System.Drawing.Point(5, y0 + 159) : Me.TextBox23.Size = New System.Drawing.Size(130, 21)
        Me.Lbl9.Location = New System.Drawing.Point(141, y0 + 159) : Me.Lbl9.Size = New System.Drawing.Size(130, 21)
        Me.Lbl10.Location = New System.Drawing.Point(277, y0 + 159) : Me.Lbl10.Size = New System.Drawing.Size(130, 21)
        Me.Lbl11.Location = New System.Drawing.Point(413, y0 + 159) : Me.Lbl11.Size = New System.Drawing.Size(130, 21)
        Me.Lbl12.Location = New System.Drawing.Point(549, y0 + 159) : Me.Lbl12.Size = New System.Drawing.Size(130, 21)
        Me.chkNonDomesticCheck.Location = New System.Drawing.Point(685, y0 + 159) : Me.chkNonDomesticCheck.Size = New System.Drawing.Size(130, 21)
        Me.lblNonDomesticCheck.Location = New System.Drawing.Point(821, y0 + 159) : Me.lblNonDomesticCheck.Size = New System.Drawing.Size(130, 21)
        Me.pnl193OptionSelect.Location = New System.Drawing.Point(5, y0 + 184) : Me.pnl193OptionSelect.Size = New System.Drawing.Size(130, 24)
        Me.RadioButton21.Location = New System.Drawing.Point(141, y0 + 184) : Me.RadioButton21.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton22.Location = New System.Drawing.Point(277, y0 + 184) : Me.RadioButton22.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton23.Location = New System.Drawing.Point(413, y0 + 184) : Me.RadioButton23.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton24.Location = New System.Drawing.Point(549, y0 + 184) : Me.RadioButton24.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton25.Location = New System.Drawing.Point(685, y0 + 184) : Me.RadioButton25.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton26.Location = New System.Drawing.Point(821, y0 + 184) : Me.RadioButton26.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton27.Location = New System.Drawing.Point(5, y0 + 212) : Me.RadioButton27.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton28.Location = New System.Drawing.Point(141, y0 + 212) : Me.RadioButton28.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton29.Location = New System.Drawing.Point(277, y0 + 212) : Me.RadioButton29.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton30.Location = New System.Drawing.Point(413, y0 + 212) : Me.RadioButton30.Size = New System.Drawing.Size(130, 21)
        Me.btnDecrease.Location = New System.Drawing.Point(549, y0 + 212) : Me.btnDecrease.Size = New System.Drawing.Size(110, 24)
        Me.btnIncrease.Location = New System.Drawing.Point(665, y0 + 212) : Me.btnIncrease.Size = New System.Drawing.Size(110, 24)
        Me.RadioButton10.Location = New System.Drawing.Point(781, y0 + 212) : Me.RadioButton10.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton9.Location = New System.Drawing.Point(5, y0 + 240) : Me.RadioButton9.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton8.Location = New System.Drawing.Point(141, y0 + 240) : Me.RadioButton8.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton7.Location = New System.Drawing.Point(277, y0 + 240) : Me.RadioButton7.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton6.Location = New System.Drawing.Point(413, y0 + 240) : Me.RadioButton6.Size = New System.Drawing.Size(130, 21)
        Me.Label31.Location = New System.Drawing.Point(549, y0 + 240) : Me.Label31.Size = New System.Drawing.Size(130, 21)
        Me.Label30.Location = New System.Drawing.Point(685, y0 + 240) : Me.Label30.Size = New System.Drawing.Size(130, 21)
        Me.Label29.Location = New System.Drawing.Point(821, y0 + 240) : Me.Label29.Size = New System.Drawing.Size(130, 21)
        Me.Label28.Location = New System.Drawing.Point(5, y0 + 265) : Me.Label28.Size = New System.Drawing.Size(130, 21)
        Me.Label27.Location = New System.Drawing.Point(141, y0 + 265) : Me.Label27.Size = New System.Drawing.Size(130, 21)
        Me.Label26.Location = New System.Drawing.Point(277, y0 + 265) : Me.Label26.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton5.Location = New System.Drawing.Point(413, y0 + 265) : Me.RadioButton5.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton4.Location = New System.Drawing.Point(549, y0 + 265) : Me.RadioButton4.Size = New System.Drawing.Size(130, 21)
        Me.Label25.Location = New System.Drawing.Point(685, y0 + 265) : Me.Label25.Size = New System.Drawing.Size(130, 21)
        Me.Label24.Location = New System.Drawing.Point(821, y0 + 265) : Me.Label24.Size = New System.Drawing.Size(130, 21)
        Me.Label23.Location = New System.Drawing.Point(5, y0 + 290) : Me.Label23.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton3.Location = New System.Drawing.Point(141, y0 + 290) : Me.RadioButton3.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton2.Location = New System.Drawing.Point(277, y0 + 290) : Me.RadioButton2.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton1.Location = New System.Drawing.Point(413, y0 + 290) : Me.RadioButton1.Size = New System.Drawing.Size(130, 21)
        Me.Label21.Location = New System.Drawing.Point(549, y0 + 290) : Me.Label21.Size = New System.Drawing.Size(130, 21)
        Me.Label20.Location = New System.Drawing.Point(685, y0 + 290) : Me.Label20.Size = New System.Drawing.Size(130, 21)
        Me.Label19.Location = New System.Drawing.Point(821, y0 + 290) : Me.Label19.Size = New System.Drawing.Size(130, 21)
        Me.Label18.Location = New System.Drawing.Point(5, y0 + 315) : Me.Label18.Size = New System.Drawing.Size(130, 21)
        Me.pnl193OptionSelect1.Location = New System.Drawing.Point(141, y0 + 315) : Me.pnl193OptionSelect1.Size = New System.Drawing.Size(130, 24)
        Me.btnDecrease1.Location = New System.Drawing.Point(277, y0 + 315) : Me.btnDecrease1.Size = New System.Drawing.Size(110, 24)
        Me.btnIncrease1.Location = New System.Drawing.Point(393, y0 + 315) : Me.btnIncrease1.Size = New System.Drawing.Size(110, 24)
        Me.RadioButton11.Location = New System.Drawing.Point(509, y0 + 315) : Me.RadioButton11.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton12.Location = New System.Drawing.Point(645, y0 + 315) : Me.RadioButton12.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton13.Location = New System.Drawing.Point(781, y0 + 315) : Me.RadioButton13.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton14.Location = New System.Drawing.Point(5, y0 + 343) : Me.RadioButton14.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton15.Location = New System.Drawing.Point(141, y0 + 343) : Me.RadioButton15.Size = New System.Drawing.Size(130, 21)
        Me.Label22.Location = New System.Drawing.Point(277, y0 + 343) : Me.Label22.Size = New System.Drawing.Size(130, 21)
        Me.Label1.Location = New System.Drawing.Point(413, y0 + 343) : Me.Label1.Size = New System.Drawing.Size(130, 21)
        Me.Label2.Location = New System.Drawing.Point(549, y0 + 343) : Me.Label2.Size = New System.Drawing.Size(130, 21)
        Me.Label3.Location = New System.Drawing.Point(685, y0 + 343) : Me.Label3.Size = New System.Drawing.Size(130, 21)
        Me.Label4.Location = New System.Drawing.Point(821, y0 + 343) : Me.Label4.Size = New System.Drawing.Size(130, 21)
        Me.Label5.Location = New System.Drawing.Point(5, y0 + 368) : Me.Label5.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton16.Location = New System.Drawing.Point(141, y0 + 368) : Me.RadioButton16.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton17.Location = New System.Drawing.Point(277, y0 + 368) : Me.RadioButton17.Size = New System.Drawing.Size(130, 21)
        Me.Label6.Location = New System.Drawing.Point(413, y0 + 368) : Me.Label6.Size = New System.Drawing.Size(130, 21)
        Me.Label7.Location = New System.Drawing.Point(549, y0 + 368) : Me.Label7.Size = New System.Drawing.Size(130, 21)
        Me.Label8.Location = New System.Drawing.Point(685, y0 + 368) : Me.Label8.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton18.Location = New System.Drawing.Point(821, y0 + 368) : Me.RadioButton18.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton19.Location = New System.Drawing.Point(5, y0 + 393) : Me.RadioButton19.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton20.Location = New System.Drawing.Point(141, y0 + 393) : Me.RadioButton20.Size = New System.Drawing.Size(130, 21)
        Me.Label40.Location = New System.Drawing.Point(277, y0 + 393) : Me.Label40.Size = New System.Drawing.Size(130, 21)
        Me.Label41.Location = New System.Drawing.Point(413, y0 + 393) : Me.Label41.Size = New System.Drawing.Size(130, 21)
        Me.Label42.Location = New System.Drawing.Point(549, y0 + 393) : Me.Label42.Size = New System.Drawing.Size(130, 21)
        Me.Label43.Location = New System.Drawing.Point(685, y0 + 393) : Me.Label43.Size = New System.Drawing.Size(130, 21)
        Me.pnlOtherEdit.Location = New System.Drawing.Point(821, y0 + 393) : Me.pnlOtherEdit.Size = New System.Drawing.Size(130, 24)
        Me.Label47.Location = New System.Drawing.Point(5, y0 + 421) : Me.Label47.Size = New System.Drawing.Size(130, 21)
        Me.Label46.Location = New System.Drawing.Point(141, y0 + 421) : Me.Label46.Size = New System.Drawing.Size(130, 21)
        Me.Label45.Location = New System.Drawing.Point(277, y0 + 421) : Me.Label45.Size = New System.Drawing.Size(130, 21)
        Me.Label44.Location = New System.Drawing.Point(413, y0 + 421) : Me.Label44.Size = New System.Drawing.Size(130, 21)
        Me.dgridviewOtherEdit1.Location = New System.Drawing.Point(5, y0 + 446) : Me.dgridviewOtherEdit1.Size = New System.Drawing.Size(960, 180)
        Me.chkSurchargeCheck.Location = New System.Drawing.Point(5, y0 + 630) : Me.chkSurchargeCheck.Size = New System.Drawing.Size(130, 21)
        Me.CboDeducteePAN.Location = New System.Drawing.Point(141, y0 + 630) : Me.CboDeducteePAN.Size = New System.Drawing.Size(130, 21)
        Me.Button2.Location = New System.Drawing.Point(277, y0 + 630) : Me.Button2.Size = New System.Drawing.Size(110, 24)
        Me.BtnClose.Location = New System.Drawing.Point(393, y0 + 630) : Me.BtnClose.Size = New System.Drawing.Size(110, 24)
        Me.lblReliefUnderSec89.Location = New System.Drawing.Point(509, y0 + 630) : Me.lblReliefUnderSec89.Size = New System.Drawing.Size(130, 21)
        Me.txtReliefUnderSec89.Location = New System.Drawing.Point(645, y0 + 630) : Me.txtReliefUnderSec89.Size = New System.Drawing.Size(130, 21)
        Me.Label10.Location = New System.Drawing.Point(781, y0 + 630) : Me.Label10.Size = New System.Drawing.Size(130, 21)
        Me.Label9.Location = New System.Drawing.Point(5, y0 + 658) : Me.Label9.Size = New System.Drawing.Size(130, 21)
        Me.cmbChlnSerial.Location = New System.Drawing.Point(141, y0 + 658) : Me.cmbChlnSerial.Size = New System.Drawing.Size(130, 21)
        Me.Label11.Location = New System.Drawing.Point(277, y0 + 658) : Me.Label11.Size = New System.Drawing.Size(130, 21)
        Me.TxtChallanAmount.Location = New System.Drawing.Point(413, y0 + 658) : Me.TxtChallanAmount.Size = New System.Drawing.Size(130, 21)
        Me.Label12.Location = New System.Drawing.Point(549, y0 + 658) : Me.Label12.Size = New System.Drawing.Size(130, 21)
        Me.txtTotChlnAmount.Location = New System.Drawing.Point(685, y0 + 658) : Me.txtTotChlnAmount.Size = New System.Drawing.Size(130, 21)
        Me.Label13.Location = New System.Drawing.Point(821, y0 + 658) : Me.Label13.Size = New System.Drawing.Size(130, 21)
        Me.GroupBox2.Location = New System.Drawing.Point(5, y0 + 683) : Me.GroupBox2.Size = New System.Drawing.Size(130, 24)
        Me.txtInerest.Location = New System.Drawing.Point(141, y0 + 683) : Me.txtInerest.Size = New System.Drawing.Size(130, 21)
        Me.Label15.Location = New System.Drawing.Point(277, y0 + 683) : Me.Label15.Size = New System.Drawing.Size(130, 21)
        Me.Label14.Location = New System.Drawing.Point(413, y0 + 683) : Me.Label14.Size = New System.Drawing.Size(130, 21)
        Me.txtChequeNumber.Location = New System.Drawing.Point(549, y0 + 683) : Me.txtChequeNumber.Size = New System.Drawing.Size(130, 21)
        Me.Label35.Location = New System.Drawing.Point(685, y0 + 683) : Me.Label35.Size = New System.Drawing.Size(130, 21)
        Me.txtDateDeposit.Location = New System.Drawing.Point(821, y0 + 683) : Me.txtDateDeposit.Size = New System.Drawing.Size(130, 21)
        Me.Label34.Location = New System.Drawing.Point(5, y0 + 711) : Me.Label34.Size = New System.Drawing.Size(130, 21)
        Me.txtBSR.Location = New System.Drawing.Point(141, y0 + 711) : Me.txtBSR.Size = New System.Drawing.Size(130, 21)
        Me.Label17.Location = New System.Drawing.Point(277, y0 + 711) : Me.Label17.Size = New System.Drawing.Size(130, 21)
        Me.txtTDSDetails.Location = New System.Drawing.Point(413, y0 + 711) : Me.txtTDSDetails.Size = New System.Drawing.Size(130, 21)
        Me.Label16.Location = New System.Drawing.Point(549, y0 + 711) : Me.Label16.Size = New System.Drawing.Size(130, 21)
        Me.txtOthers.Location = New System.Drawing.Point(685, y0 + 711) : Me.txtOthers.Size = New System.Drawing.Size(130, 21)
        Me.txtChallan.Location = New System.Drawing.Point(821, y0 + 711) : Me.txtChallan.Size = New System.Drawing.Size(130, 21)
        Me.Label36.Location = New System.Drawing.Point(5, y0 + 736) : Me.Label36.Size = New System.Drawing.Size(130, 21)
        Me.BtnCreateEmp.Location = New System.Drawing.Point(141, y0 + 736) : Me.BtnCreateEmp.Size = New System.Drawing.Size(110, 24)
        Me.Panel3.Location = New System.Drawing.Point(257, y0 + 736) : Me.Panel3.Size = New System.Drawing.Size(130, 24)
        Me.DateTimePicker1.Location = New System.Drawing.Point(393, y0 + 736) : Me.DateTimePicker1.Size = New System.Drawing.Size(130, 21)
        Me.Lbl3.Location = New System.Drawing.Point(529, y0 + 736) : Me.Lbl3.Size = New System.Drawing.Size(130, 21)
        Me.GroupBox4.Location = New System.Drawing.Point(665, y0 + 736) : Me.GroupBox4.Size = New System.Drawing.Size(130, 24)
        Me.HLP1.Location = New System.Drawing.Point(801, y0 + 736) : Me.HLP1.Size = New System.Drawing.Size(110, 24)
        Me.Chkbookentry2.Location = New System.Drawing.Point(5, y0 + 764) : Me.Chkbookentry2.Size = New System.Drawing.Size(130, 21)
        Me.RadTitleBar1.Location = New System.Drawing.Point(5, y0 + 789) : Me.RadTitleBar1.Size = New System.Drawing.Size(960, 24)
        Me.RadPanel1.Location = New System.Drawing.Point(5, y0 + 817) : Me.RadPanel1.Size = New System.Drawing.Size(130, 24)
        Me.RadScrollablePanel1.Location = New System.Drawing.Point(141, y0 + 817) : Me.RadScrollablePanel1.Size = New System.Drawing.Size(130, 24)
        Me.grpOtherSectionCalc.Location = New System.Drawing.Point(277, y0 + 817) : Me.grpOtherSectionCalc.Size = New System.Drawing.Size(130, 24)
        Me.grpOtherSectionSelection.Location = New System.Drawing.Point(413, y0 + 817) : Me.grpOtherSectionSelection.Size = New System.Drawing.Size(130, 24)
        Me.grpOtherRateTaxDeduction.Location = New System.Drawing.Point(549, y0 + 817) : Me.grpOtherRateTaxDeduction.Size = New System.Drawing.Size(130, 24)
        Me.grpOtherAmtTaxDeducted.Location = New System.Drawing.Point(685, y0 + 817) : Me.grpOtherAmtTaxDeducted.Size = New System.Drawing.Size(130, 24)
        Me.txtOtherRateSHECOth.Location = New System.Drawing.Point(821, y0 + 817) : Me.txtOtherRateSHECOth.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateTDSOth.Location = New System.Drawing.Point(5, y0 + 845) : Me.txtOtherRateTDSOth.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateSurchargeOth.Location = New System.Drawing.Point(141, y0 + 845) : Me.txtOtherRateSurchargeOth.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateECOth.Location = New System.Drawing.Point(277, y0 + 845) : Me.txtOtherRateECOth.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateSHECAct.Location = New System.Drawing.Point(413, y0 + 845) : Me.txtOtherRateSHECAct.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateTDSAct.Location = New System.Drawing.Point(549, y0 + 845) : Me.txtOtherRateTDSAct.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateSurchargeAct.Location = New System.Drawing.Point(685, y0 + 845) : Me.txtOtherRateSurchargeAct.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateECAct.Location = New System.Drawing.Point(821, y0 + 845) : Me.txtOtherRateECAct.Size = New System.Drawing.Size(130, 21)
        Me.Lbl7.Location = New System.Drawing.Point(5, y0 + 870) : Me.Lbl7.Size = New System.Drawing.Size(130, 21)
        Me.Lbl6.Location = New System.Drawing.Point(141, y0 + 870) : Me.Lbl6.Size = New System.Drawing.Size(130, 21)
        Me.Lbl5.Location = New System.Drawing.Point(277, y0 + 870) : Me.Lbl5.Size = New System.Drawing.Size(130, 21)
        Me.Lbl4.Location = New System.Drawing.Point(413, y0 + 870) : Me.Lbl4.Size = New System.Drawing.Size(130, 21)
        Me.GroupBox1.Location = New System.Drawing.Point(549, y0 + 870) : Me.GroupBox1.Size = New System.Drawing.Size(130, 24)
        Me.txtRecptType.Location = New System.Drawing.Point(685, y0 + 870) : Me.txtRecptType.Size = New System.Drawing.Size(130, 21)
        Me.Lbl15.Location = New System.Drawing.Point(821, y0 + 870) : Me.Lbl15.Size = New System.Drawing.Size(130, 21)
        Me.Lbl14.Location = New System.Drawing.Point(5, y0 + 898) : Me.Lbl14.Size = New System.Drawing.Size(130, 21)
        Me.Lbl13.Location = New System.Drawing.Point(141, y0 + 898) : Me.Lbl13.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherDescPayment.Location = New System.Drawing.Point(277, y0 + 898) : Me.txtOtherDescPayment.Size = New System.Drawing.Size(130, 21)
        Me.LblDesc.Location = New System.Drawing.Point(413, y0 + 898) : Me.LblDesc.Size = New System.Drawing.Size(130, 21)
        Me.LblReason.Location = New System.Drawing.Point(549, y0 + 898) : Me.LblReason.Size = New System.Drawing.Size(130, 21)
        Me.CmbRemarks.Location = New System.Drawing.Point(685, y0 + 898) : Me.CmbRemarks.Size = New System.Drawing.Size(130, 21)
        Me.ChkBookEntry.Location = New System.Drawing.Point(821, y0 + 898) : Me.ChkBookEntry.Size = New System.Drawing.Size(130, 21)
        Me.Button1.Location = New System.Drawing.Point(5, y0 + 923) : Me.Button1.Size = New System.Drawing.Size(110, 24)
        Me.CboDeDeducteeName.Location = New System.Drawing.Point(121, y0 + 923) : Me.CboDeDeducteeName.Size = New System.Drawing.Size(130, 21)
        Me.CboDeducteeCode.Location = New System.Drawing.Point(257, y0 + 923) : Me.CboDeducteeCode.Size = New System.Drawing.Size(130, 21)
        Me.TextBox1.Location = New System.Drawing.Point(393, y0 + 923) : Me.TextBox1.Size = New System.Drawing.Size(130, 21)
        Me.Lbl16.Location = New System.Drawing.Point(529, y0 + 923) : Me.Lbl16.Size = New System.Drawing.Size(130, 21)
        Me.LblPresRate.Location = New System.Drawing.Point(665, y0 + 923) : Me.LblPresRate.Size = New System.Drawing.Size(130, 21)
        Me.TxtPaymentAmt.Location = New System.Drawing.Point(801, y0 + 923) : Me.TxtPaymentAmt.Size = New System.Drawing.Size(130, 21)
        Me.LblAmtPayment.Location = New System.Drawing.Point(5, y0 + 951) : Me.LblAmtPayment.Size = New System.Drawing.Size(130, 21)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.LblTaxDeducted)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.LblTaxDeductedandPayable)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.btnOtherSelOption)
        Me.Controls.Add(Me.txtSectionHeading)
        Me.Controls.Add(Me.cmbOtherSectionCode)
        Me.Controls.Add(Me.Lbl1)
        Me.Controls.Add(Me.TxtTotalValueofPurchase)
        Me.Controls.Add(Me.Lbl25)
        Me.Controls.Add(Me.DateTimePicker2)
        Me.Controls.Add(Me.Lbl24)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.LabelLessPresRate)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TxtSHECPres)
        Me.Controls.Add(Me.TxtTDSPres)
        Me.Controls.Add(Me.TxtSurPres)
        Me.Controls.Add(Me.TxtECessPres)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Lbl27)
        Me.Controls.Add(Me.Lbl28)
        Me.Controls.Add(Me.Lbl30)
        Me.Controls.Add(Me.Lbl31)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.txtOtherRateTotalOth)
        Me.Controls.Add(Me.Lbl26)
        Me.Controls.Add(Me.Lbl23)
        Me.Controls.Add(Me.Lbl20)
        Me.Controls.Add(Me.Lbl17)
        Me.Controls.Add(Me.Lbl8)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.TextBox16)
        Me.Controls.Add(Me.TextBox17)
        Me.Controls.Add(Me.TextBox18)
        Me.Controls.Add(Me.TextBox19)
        Me.Controls.Add(Me.TextBox20)
        Me.Controls.Add(Me.TextBox21)
        Me.Controls.Add(Me.TextBox22)
        Me.Controls.Add(Me.TextBox23)
        Me.Controls.Add(Me.Lbl9)
        Me.Controls.Add(Me.Lbl10)
        Me.Controls.Add(Me.Lbl11)
        Me.Controls.Add(Me.Lbl12)
        Me.Controls.Add(Me.chkNonDomesticCheck)
        Me.Controls.Add(Me.lblNonDomesticCheck)
        Me.Controls.Add(Me.pnl193OptionSelect)
        Me.Controls.Add(Me.RadioButton21)
        Me.Controls.Add(Me.RadioButton22)
        Me.Controls.Add(Me.RadioButton23)
        Me.Controls.Add(Me.RadioButton24)
        Me.Controls.Add(Me.RadioButton25)
        Me.Controls.Add(Me.RadioButton26)
        Me.Controls.Add(Me.RadioButton27)
        Me.Controls.Add(Me.RadioButton28)
        Me.Controls.Add(Me.RadioButton29)
        Me.Controls.Add(Me.RadioButton30)
        Me.Controls.Add(Me.btnDecrease)
        Me.Controls.Add(Me.btnIncrease)
        Me.Controls.Add(Me.RadioButton10)
        Me.Controls.Add(Me.RadioButton9)
        Me.Controls.Add(Me.RadioButton8)
        Me.Controls.Add(Me.RadioButton7)
        Me.Controls.Add(Me.RadioButton6)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.RadioButton5)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.pnl193OptionSelect1)
        Me.Controls.Add(Me.btnDecrease1)
        Me.Controls.Add(Me.btnIncrease1)
        Me.Controls.Add(Me.RadioButton11)
        Me.Controls.Add(Me.RadioButton12)
        Me.Controls.Add(Me.RadioButton13)
        Me.Controls.Add(Me.RadioButton14)
        Me.Controls.Add(Me.RadioButton15)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.RadioButton16)
        Me.Controls.Add(Me.RadioButton17)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.RadioButton18)
        Me.Controls.Add(Me.RadioButton19)
        Me.Controls.Add(Me.RadioButton20)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.pnlOtherEdit)
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.Label45)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.dgridviewOtherEdit1)
        Me.Controls.Add(Me.chkSurchargeCheck)
        Me.Controls.Add(Me.CboDeducteePAN)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.lblReliefUnderSec89)
        Me.Controls.Add(Me.txtReliefUnderSec89)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmbChlnSerial)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TxtChallanAmount)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtTotChlnAmount)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.txtInerest)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtChequeNumber)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.txtDateDeposit)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.txtBSR)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtTDSDetails)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtOthers)
        Me.Controls.Add(Me.txtChallan)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.BtnCreateEmp)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Lbl3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.HLP1)
        Me.Controls.Add(Me.Chkbookentry2)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadScrollablePanel1)
        Me.Controls.Add(Me.grpOtherSectionCalc)
        Me.Controls.Add(Me.grpOtherSectionSelection)
        Me.Controls.Add(Me.grpOtherRateTaxDeduction)
        Me.Controls.Add(Me.grpOtherAmtTaxDeducted)
        Me.Controls.Add(Me.txtOtherRateSHECOth)
        Me.Controls.Add(Me.txtOtherRateTDSOth)
        Me.Controls.Add(Me.txtOtherRateSurchargeOth)
        Me.Controls.Add(Me.txtOtherRateECOth)
        Me.Controls.Add(Me.txtOtherRateSHECAct)
        Me.Controls.Add(Me.txtOtherRateTDSAct)
        Me.Controls.Add(Me.txtOtherRateSurchargeAct)
        Me.Controls.Add(Me.txtOtherRateECAct)
        Me.Controls.Add(Me.Lbl7)
        Me.Controls.Add(Me.Lbl6)
        Me.Controls.Add(Me.Lbl5)
        Me.Controls.Add(Me.Lbl4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtRecptType)
        Me.Controls.Add(Me.Lbl15)
        Me.Controls.Add(Me.Lbl14)
        Me.Controls.Add(Me.Lbl13)
        Me.Controls.Add(Me.txtOtherDescPayment)
        Me.Controls.Add(Me.LblDesc)
        Me.Controls.Add(Me.LblReason)
        Me.Controls.Add(Me.CmbRemarks)
        Me.Controls.Add(Me.ChkBookEntry)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CboDeDeducteeName)
        Me.Controls.Add(Me.CboDeducteeCode)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Lbl16)
        Me.Controls.Add(Me.LblPresRate)
        Me.Controls.Add(Me.TxtPaymentAmt)
        Me.Controls.Add(Me.LblAmtPayment)
        Me.Controls.Add(Me.ToolStrip2) : Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.ToolStrip3) : Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.ToolStrip4) : Me.ToolStrip4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1) : Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 650)
        Me.Name = "frmOtherSectionCalculationRevised"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
