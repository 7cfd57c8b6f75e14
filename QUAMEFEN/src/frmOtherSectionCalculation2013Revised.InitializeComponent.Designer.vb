Partial Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents pnl193OptionSelect As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents tlsBtnPanelOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsBtnPanelClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlslblSectionNo As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tlslblSectionName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton22 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton23 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton24 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton25 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton26 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton27 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton28 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton29 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton30 As System.Windows.Forms.RadioButton
    Friend WithEvents btnDecrease As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnIncrease As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents Label31 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label30 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label29 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label28 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label27 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label26 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Label25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BtnCreateEmp As Telerik.WinControls.UI.RadButton
    Friend WithEvents Lbl1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmbOtherSectionCode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CboDeDeducteeName As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents btnOtherSelOption As Telerik.WinControls.UI.RadButton
    Friend WithEvents CboDeducteePAN As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents CboDeducteeCode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Lbl14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbChlnSerial As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents txtChallan As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label36 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDateDeposit As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label34 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtBSR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtTDSDetails As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel

    'The form's designer layout is not in the repository: every declared control is created here, named,
    'then captioned and placed as the regular form of the same name has each control (below).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnl193OptionSelect = New System.Windows.Forms.Panel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tlsBtnPanelOk = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsBtnPanelClose = New System.Windows.Forms.ToolStripButton()
        Me.tlslblSectionNo = New System.Windows.Forms.ToolStripLabel()
        Me.tlslblSectionName = New System.Windows.Forms.ToolStripLabel()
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
        Me.Label21 = New Telerik.WinControls.UI.RadLabel()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.Label19 = New Telerik.WinControls.UI.RadLabel()
        Me.Label18 = New Telerik.WinControls.UI.RadLabel()
        Me.BtnCreateEmp = New Telerik.WinControls.UI.RadButton()
        Me.Lbl1 = New Telerik.WinControls.UI.RadLabel()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.cmbOtherSectionCode = New Telerik.WinControls.UI.RadDropDownList()
        Me.CboDeDeducteeName = New Telerik.WinControls.UI.RadDropDownList()
        Me.btnOtherSelOption = New Telerik.WinControls.UI.RadButton()
        Me.CboDeducteePAN = New Telerik.WinControls.UI.RadDropDownList()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.CboDeducteeCode = New Telerik.WinControls.UI.RadDropDownList()
        Me.Lbl14 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl13 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl15 = New Telerik.WinControls.UI.RadLabel()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.cmbChlnSerial = New Telerik.WinControls.UI.RadDropDownList()
        Me.GroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.txtChallan = New Telerik.WinControls.UI.RadTextBox()
        Me.Label36 = New Telerik.WinControls.UI.RadLabel()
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
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LblCertificateno = New Telerik.WinControls.UI.RadLabel()
        Me.txtCertificateno197 = New Telerik.WinControls.UI.RadTextBox()
        Me.LblTDSrateITACT = New Telerik.WinControls.UI.RadLabel()
        Me.LblUniqueAck15CA = New Telerik.WinControls.UI.RadLabel()
        Me.LblNatureRemittance = New Telerik.WinControls.UI.RadLabel()
        Me.LblCountryRemittance = New Telerik.WinControls.UI.RadLabel()
        Me.txtUniqAck15CA = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFees = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbtxtTdsDTaa = New Telerik.WinControls.UI.RadDropDownList()
        Me.CmbtxtNatureRemittance = New Telerik.WinControls.UI.RadDropDownList()
        Me.CmbtxtCountryremittance = New Telerik.WinControls.UI.RadDropDownList()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.HLP1 = New Telerik.WinControls.UI.RadButton()
        Me.CheckBox1 = New Telerik.WinControls.UI.RadCheckBox()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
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
        Me.RadScrollablePanel1 = New Telerik.WinControls.UI.RadScrollablePanel()
        Me.lblDedTIN = New Telerik.WinControls.UI.RadLabel()
        Me.txtDedTIN = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDedAddress = New Telerik.WinControls.UI.RadLabel()
        Me.txtDedAddress = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDedContactNo = New Telerik.WinControls.UI.RadLabel()
        Me.txtDedContactNo = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDedEmailId = New Telerik.WinControls.UI.RadLabel()
        Me.txtDedEmailId = New Telerik.WinControls.UI.RadTextBox()
        Me.CommandBarRowElement2 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.lblstarnature = New Telerik.WinControls.UI.RadLabel()
        Me.lblMsg26Q194I194ARevised = New Telerik.WinControls.UI.RadLabel()
        Me.TxtPaymentAmtA = New Telerik.WinControls.UI.RadTextBox()
        Me.LblAmtPaymentA = New Telerik.WinControls.UI.RadLabel()
        Me.chkLRSRemittance = New Telerik.WinControls.UI.RadCheckBox()
        Me.chkBox194N3Preceeding = New System.Windows.Forms.CheckBox()
        Me.LblAmtPaymentB = New Telerik.WinControls.UI.RadLabel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox4 = New Telerik.WinControls.UI.RadGroupBox()
        Me.LblTaxDeductedandPayable = New Telerik.WinControls.UI.RadLabel()
        Me.LblTaxDeducted = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox5 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox6 = New Telerik.WinControls.UI.RadTextBox()
        Me.CmbRemarks = New Telerik.WinControls.UI.RadDropDownList()
        Me.DateTimePicker2 = New WinFormsStandIn.DateTimePicker()
        Me.LblReason = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl24 = New Telerik.WinControls.UI.RadLabel()
        Me.grpOtherRateTaxDeduction = New Telerik.WinControls.UI.RadGroupBox()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl31 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateTotalOth = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel1 = New Panel()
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
        Me.Lbl7 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl6 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl5 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl4 = New Telerik.WinControls.UI.RadLabel()
        Me.Panel3 = New Panel()
        Me.PnlSurch201327Q = New Panel()
        Me.CheckBox3 = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBox2 = New Telerik.WinControls.UI.RadCheckBox()
        Me.chkSurchargeCheck = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblAmtPayment = New Telerik.WinControls.UI.RadLabel()
        Me.TxtPaymentAmt = New Telerik.WinControls.UI.RadTextBox()
        Me.LblDesc = New Telerik.WinControls.UI.RadLabel()
        Me.txtOtherDescPayment = New Telerik.WinControls.UI.RadTextBox()
        Me.Chkbookentry2 = New Telerik.WinControls.UI.RadCheckBox()
        Me.DateTimePicker1 = New WinFormsStandIn.DateTimePicker()
        Me.Lbl3 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl25 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtTotalValueofPurchase = New Telerik.WinControls.UI.RadTextBox()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.SuspendLayout()
        Me.pnl193OptionSelect.Name = "pnl193OptionSelect"
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.tlsBtnPanelOk.Name = "tlsBtnPanelOk" : Me.tlsBtnPanelOk.Text = "OK"
        Me.ToolStrip2.Items.Add(Me.tlsBtnPanelOk)
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12" : Me.ToolStripSeparator12.Text = ""
        Me.ToolStrip2.Items.Add(Me.ToolStripSeparator12)
        Me.tlsBtnPanelClose.Name = "tlsBtnPanelClose" : Me.tlsBtnPanelClose.Text = "Close"
        Me.ToolStrip2.Items.Add(Me.tlsBtnPanelClose)
        Me.tlslblSectionNo.Name = "tlslblSectionNo" : Me.tlslblSectionNo.Text = "Lbl Section No"
        Me.ToolStrip2.Items.Add(Me.tlslblSectionNo)
        Me.tlslblSectionName.Name = "tlslblSectionName" : Me.tlslblSectionName.Text = "Lbl Section Name"
        Me.ToolStrip2.Items.Add(Me.tlslblSectionName)
        Me.RadioButton21.Name = "RadioButton21" : Me.RadioButton21.Text = ""
        Me.RadioButton22.Name = "RadioButton22" : Me.RadioButton22.Text = ""
        Me.RadioButton23.Name = "RadioButton23" : Me.RadioButton23.Text = ""
        Me.RadioButton24.Name = "RadioButton24" : Me.RadioButton24.Text = ""
        Me.RadioButton25.Name = "RadioButton25" : Me.RadioButton25.Text = ""
        Me.RadioButton26.Name = "RadioButton26" : Me.RadioButton26.Text = ""
        Me.RadioButton27.Name = "RadioButton27" : Me.RadioButton27.Text = ""
        Me.RadioButton28.Name = "RadioButton28" : Me.RadioButton28.Text = ""
        Me.RadioButton29.Name = "RadioButton29" : Me.RadioButton29.Text = ""
        Me.RadioButton30.Name = "RadioButton30" : Me.RadioButton30.Text = ""
        Me.btnDecrease.Name = "btnDecrease" : Me.btnDecrease.Text = "<"
        Me.btnIncrease.Name = "btnIncrease" : Me.btnIncrease.Text = ">"
        Me.RadioButton10.Name = "RadioButton10" : Me.RadioButton10.Text = ""
        Me.RadioButton9.Name = "RadioButton9" : Me.RadioButton9.Text = ""
        Me.RadioButton8.Name = "RadioButton8" : Me.RadioButton8.Text = ""
        Me.RadioButton7.Name = "RadioButton7" : Me.RadioButton7.Text = ""
        Me.RadioButton6.Name = "RadioButton6" : Me.RadioButton6.Text = ""
        Me.Label31.Name = "Label31" : Me.Label31.Text = ""
        Me.Label30.Name = "Label30" : Me.Label30.Text = ""
        Me.Label29.Name = "Label29" : Me.Label29.Text = ""
        Me.Label28.Name = "Label28" : Me.Label28.Text = ""
        Me.Label27.Name = "Label27" : Me.Label27.Text = ""
        Me.Label26.Name = "Label26" : Me.Label26.Text = ""
        Me.RadioButton5.Name = "RadioButton5" : Me.RadioButton5.Text = ""
        Me.RadioButton4.Name = "RadioButton4" : Me.RadioButton4.Text = ""
        Me.Label25.Name = "Label25" : Me.Label25.Text = ""
        Me.Label24.Name = "Label24" : Me.Label24.Text = ""
        Me.Label23.Name = "Label23" : Me.Label23.Text = ""
        Me.RadioButton3.Name = "RadioButton3" : Me.RadioButton3.Text = ""
        Me.RadioButton2.Name = "RadioButton2" : Me.RadioButton2.Text = ""
        Me.RadioButton1.Name = "RadioButton1" : Me.RadioButton1.Text = ""
        Me.Label21.Name = "Label21" : Me.Label21.Text = ""
        Me.Label20.Name = "Label20" : Me.Label20.Text = ""
        Me.Label19.Name = "Label19" : Me.Label19.Text = ""
        Me.Label18.Name = "Label18" : Me.Label18.Text = ""
        Me.BtnCreateEmp.Name = "BtnCreateEmp" : Me.BtnCreateEmp.Text = "&Create New Deductee"
        Me.Lbl1.Name = "Lbl1" : Me.Lbl1.Text = "Section of Payment"
        Me.Button2.Name = "Button2" : Me.Button2.Text = "S&earch"
        Me.cmbOtherSectionCode.Name = "cmbOtherSectionCode"
        Me.CboDeDeducteeName.Name = "CboDeDeducteeName"
        Me.btnOtherSelOption.Name = "btnOtherSelOption" : Me.btnOtherSelOption.Text = "Select Option"
        Me.CboDeducteePAN.Name = "CboDeducteePAN"
        Me.Button1.Name = "Button1" : Me.Button1.Text = "En&ter Salary Details"
        Me.CboDeducteeCode.Name = "CboDeducteeCode"
        Me.Lbl14.Name = "Lbl14" : Me.Lbl14.Text = ""
        Me.Lbl13.Name = "Lbl13" : Me.Lbl13.Text = ""
        Me.Lbl15.Name = "Lbl15" : Me.Lbl15.Text = ""
        Me.Label11.Name = "Label11" : Me.Label11.Text = "Select Challan Serial"
        Me.cmbChlnSerial.Name = "cmbChlnSerial"
        Me.GroupBox2.Name = "GroupBox2" : Me.GroupBox2.Text = "Challan Information"
        Me.txtChallan.Name = "txtChallan"
        Me.Label36.Name = "Label36" : Me.Label36.Text = "Challan No."
        Me.txtDateDeposit.Name = "txtDateDeposit"
        Me.Label34.Name = "Label34" : Me.Label34.Text = "Date on which tax Deposit"
        Me.txtBSR.Name = "txtBSR"
        Me.Label17.Name = "Label17" : Me.Label17.Text = "BSR Code"
        Me.txtTDSDetails.Name = "txtTDSDetails"
        Me.Label16.Name = "Label16" : Me.Label16.Text = "TDS +Surcharge + EC + SHEC"
        Me.txtOthers.Name = "txtOthers"
        Me.txtInerest.Name = "txtInerest"
        Me.Label15.Name = "Label15" : Me.Label15.Text = "Interest"
        Me.Label14.Name = "Label14" : Me.Label14.Text = "Others"
        Me.TxtChallanAmount.Name = "TxtChallanAmount"
        Me.txtTotChlnAmount.Name = "txtTotChlnAmount"
        Me.Label12.Name = "Label12" : Me.Label12.Text = "Balance available for allocation Rs."
        Me.Label13.Name = "Label13" : Me.Label13.Text = "Total Challan Amount"
        ' ToolTip1
        Me.LblCertificateno.Name = "LblCertificateno" : Me.LblCertificateno.Text = "Certificateno"
        Me.txtCertificateno197.Name = "txtCertificateno197"
        Me.LblTDSrateITACT.Name = "LblTDSrateITACT" : Me.LblTDSrateITACT.Text = "TDSrate ITACT"
        Me.LblUniqueAck15CA.Name = "LblUniqueAck15CA" : Me.LblUniqueAck15CA.Text = ""
        Me.LblNatureRemittance.Name = "LblNatureRemittance" : Me.LblNatureRemittance.Text = "Nature Remittance"
        Me.LblCountryRemittance.Name = "LblCountryRemittance" : Me.LblCountryRemittance.Text = "Country Remittance"
        Me.txtUniqAck15CA.Name = "txtUniqAck15CA"
        Me.txtFees.Name = "txtFees"
        Me.Label1.Name = "Label1" : Me.Label1.Text = ""
        Me.CmbtxtTdsDTaa.Name = "CmbtxtTdsDTaa"
        Me.CmbtxtNatureRemittance.Name = "CmbtxtNatureRemittance"
        Me.CmbtxtCountryremittance.Name = "CmbtxtCountryremittance"
        Me.Panel2.Name = "Panel2"
        Me.Panel4.Name = "Panel4"
        Me.Panel5.Name = "Panel5"
        Me.Panel6.Name = "Panel6"
        Me.Panel8.Name = "Panel8"
        Me.Panel7.Name = "Panel7"
        Me.Panel9.Name = "Panel9"
        Me.Panel10.Name = "Panel10"
        Me.HLP1.Name = "HLP1" : Me.HLP1.Text = "!"
        Me.CheckBox1.Name = "CheckBox1" : Me.CheckBox1.Text = "Save it for Revised Return"
        Me.Label2.Name = "Label2" : Me.Label2.Text = ""
        Me.Label3.Name = "Label3" : Me.Label3.Text = ""
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.tlsBtnSaveNext.Name = "tlsBtnSaveNext" : Me.tlsBtnSaveNext.Text = "Save and &Next"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnSaveNext)
        Me.TlsBtnSaveNew.Name = "TlsBtnSaveNew" : Me.TlsBtnSaveNew.Text = "&Save and New"
        Me.CommandBarStripElement1.Items.Add(Me.TlsBtnSaveNew)
        Me.tlsBtnSaveClose.Name = "tlsBtnSaveClose" : Me.tlsBtnSaveClose.Text = "Sa&ve and Close"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnSaveClose)
        Me.ToolStripButton1.Name = "ToolStripButton1" : Me.ToolStripButton1.Text = "New"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton1)
        Me.ToolStripButton2.Name = "ToolStripButton2" : Me.ToolStripButton2.Text = "&Edit"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.ToolStripButton3.Name = "ToolStripButton3" : Me.ToolStripButton3.Text = "Save"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton3)
        Me.ToolStripButton5.Name = "ToolStripButton5" : Me.ToolStripButton5.Text = "&Print"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton5)
        Me.tlsBtnOtherCalcCancel.Name = "tlsBtnOtherCalcCancel" : Me.tlsBtnOtherCalcCancel.Text = "C&ancel"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnOtherCalcCancel)
        Me.ToolStripButton6.Name = "ToolStripButton6" : Me.ToolStripButton6.Text = "&Close"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton6)
        Me.RadScrollablePanel1.Name = "RadScrollablePanel1"
        Me.lblDedTIN.Name = "lblDedTIN" : Me.lblDedTIN.Text = "Ded TIN"
        Me.txtDedTIN.Name = "txtDedTIN"
        Me.lblDedAddress.Name = "lblDedAddress" : Me.lblDedAddress.Text = "Ded Address"
        Me.txtDedAddress.Name = "txtDedAddress"
        Me.lblDedContactNo.Name = "lblDedContactNo" : Me.lblDedContactNo.Text = "Ded Contact No"
        Me.txtDedContactNo.Name = "txtDedContactNo"
        Me.lblDedEmailId.Name = "lblDedEmailId" : Me.lblDedEmailId.Text = "Ded Email Id"
        Me.txtDedEmailId.Name = "txtDedEmailId"
        Me.CommandBarRowElement2.Name = "CommandBarRowElement2"
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement2)
        Me.lblstarnature.Name = "lblstarnature" : Me.lblstarnature.Text = "starnature"
        Me.lblMsg26Q194I194ARevised.Name = "lblMsg26Q194I194ARevised" : Me.lblMsg26Q194I194ARevised.Text = ""
        Me.TxtPaymentAmtA.Name = "TxtPaymentAmtA"
        Me.LblAmtPaymentA.Name = "LblAmtPaymentA" : Me.LblAmtPaymentA.Text = "Amt Payment A"
        Me.chkLRSRemittance.Name = "chkLRSRemittance" : Me.chkLRSRemittance.Text = "LRSRemittance"
        Me.chkBox194N3Preceeding.Name = "chkBox194N3Preceeding" : Me.chkBox194N3Preceeding.Text = ""
        Me.LblAmtPaymentB.Name = "LblAmtPaymentB" : Me.LblAmtPaymentB.Text = "Amt Payment B"
        Me.SplitContainer1.Name = "SplitContainer1" : Me.SplitContainer1.Text = ""
        Me.GroupBox4.Name = "GroupBox4" : Me.GroupBox4.Text = ""
        Me.LblTaxDeductedandPayable.Name = "LblTaxDeductedandPayable" : Me.LblTaxDeductedandPayable.Text = "Total tax (deducted or collected )  and  Payable "
        Me.LblTaxDeducted.Name = "LblTaxDeducted" : Me.LblTaxDeducted.Text = "Tax Deducted"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox6.Name = "TextBox6"
        Me.CmbRemarks.Name = "CmbRemarks"
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.LblReason.Name = "LblReason" : Me.LblReason.Text = "Reason"
        Me.Lbl24.Name = "Lbl24" : Me.Lbl24.Text = ""
        Me.grpOtherRateTaxDeduction.Name = "grpOtherRateTaxDeduction" : Me.grpOtherRateTaxDeduction.Text = "Grp Other Rate Tax Deduction"
        Me.Label9.Name = "Label9" : Me.Label9.Text = "Tax deducted at Source (Prescribed/Normal Rate)"
        Me.Lbl31.Name = "Lbl31" : Me.Lbl31.Text = "Total"
        Me.TextBox12.Name = "TextBox12"
        Me.txtOtherRateTotalOth.Name = "txtOtherRateTotalOth"
        Me.Panel1.Name = "Panel1"
        Me.Lbl26.Name = "Lbl26" : Me.Lbl26.Text = "Amount (Rs.)"
        Me.Lbl23.Name = "Lbl23" : Me.Lbl23.Text = "TDS Rate (if Edit)"
        Me.Lbl20.Name = "Lbl20" : Me.Lbl20.Text = "TDS Rate"
        Me.Lbl17.Name = "Lbl17" : Me.Lbl17.Text = "Particulars"
        Me.TxtSHECPres.Name = "TxtSHECPres"
        Me.TxtTDSPres.Name = "TxtTDSPres"
        Me.TxtSurPres.Name = "TxtSurPres"
        Me.TxtECessPres.Name = "TxtECessPres"
        Me.txtOtherRateSHECOth.Name = "txtOtherRateSHECOth"
        Me.txtOtherRateTDSOth.Name = "txtOtherRateTDSOth"
        Me.txtOtherRateSurchargeOth.Name = "txtOtherRateSurchargeOth"
        Me.txtOtherRateECOth.Name = "txtOtherRateECOth"
        Me.txtOtherRateSHECAct.Name = "txtOtherRateSHECAct"
        Me.txtOtherRateTDSAct.Name = "txtOtherRateTDSAct"
        Me.txtOtherRateSurchargeAct.Name = "txtOtherRateSurchargeAct"
        Me.txtOtherRateECAct.Name = "txtOtherRateECAct"
        Me.Lbl7.Name = "Lbl7" : Me.Lbl7.Text = ""
        Me.Lbl6.Name = "Lbl6" : Me.Lbl6.Text = ""
        Me.Lbl5.Name = "Lbl5" : Me.Lbl5.Text = ""
        Me.Lbl4.Name = "Lbl4" : Me.Lbl4.Text = ""
        Me.Panel3.Name = "Panel3"
        Me.PnlSurch201327Q.Name = "PnlSurch201327Q"
        Me.CheckBox3.Name = "CheckBox3" : Me.CheckBox3.Text = ""
        Me.CheckBox2.Name = "CheckBox2" : Me.CheckBox2.Text = ""
        Me.chkSurchargeCheck.Name = "chkSurchargeCheck" : Me.chkSurchargeCheck.Text = "Surcharge"
        Me.LblAmtPayment.Name = "LblAmtPayment" : Me.LblAmtPayment.Text = "Amount of Payment"
        Me.TxtPaymentAmt.Name = "TxtPaymentAmt"
        Me.LblDesc.Name = "LblDesc" : Me.LblDesc.Text = "Description of Payment(Optional)"
        Me.txtOtherDescPayment.Name = "txtOtherDescPayment"
        Me.Chkbookentry2.Name = "Chkbookentry2" : Me.Chkbookentry2.Text = "Payment by Book Entry"
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.Lbl3.Name = "Lbl3" : Me.Lbl3.Text = ""
        Me.Lbl25.Name = "Lbl25" : Me.Lbl25.Text = "Total Value of Purchase"
        Me.TxtTotalValueofPurchase.Name = "TxtTotalValueofPurchase"
        Me.GroupBox1.Name = "GroupBox1" : Me.GroupBox1.Text = ""
        Dim y0 As Integer = 5 + 64
        Me.pnl193OptionSelect.Location = New System.Drawing.Point(5, y0 + 0) : Me.pnl193OptionSelect.Size = New System.Drawing.Size(130, 24)
        Me.RadioButton21.Location = New System.Drawing.Point(141, y0 + 0) : Me.RadioButton21.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton22.Location = New System.Drawing.Point(277, y0 + 0) : Me.RadioButton22.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton23.Location = New System.Drawing.Point(413, y0 + 0) : Me.RadioButton23.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton24.Location = New System.Drawing.Point(549, y0 + 0) : Me.RadioButton24.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton25.Location = New System.Drawing.Point(685, y0 + 0) : Me.RadioButton25.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton26.Location = New System.Drawing.Point(821, y0 + 0) : Me.RadioButton26.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton27.Location = New System.Drawing.Point(5, y0 + 28) : Me.RadioButton27.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton28.Location = New System.Drawing.Point(141, y0 + 28) : Me.RadioButton28.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton29.Location = New System.Drawing.Point(277, y0 + 28) : Me.RadioButton29.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton30.Location = New System.Drawing.Point(413, y0 + 28) : Me.RadioButton30.Size = New System.Drawing.Size(130, 21)
        Me.btnDecrease.Location = New System.Drawing.Point(549, y0 + 28) : Me.btnDecrease.Size = New System.Drawing.Size(110, 24)
        Me.btnIncrease.Location = New System.Drawing.Point(665, y0 + 28) : Me.btnIncrease.Size = New System.Drawing.Size(110, 24)
        Me.RadioButton10.Location = New System.Drawing.Point(781, y0 + 28) : Me.RadioButton10.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton9.Location = New System.Drawing.Point(5, y0 + 56) : Me.RadioButton9.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton8.Location = New System.Drawing.Point(141, y0 + 56) : Me.RadioButton8.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton7.Location = New System.Drawing.Point(277, y0 + 56) : Me.RadioButton7.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton6.Location = New System.Drawing.Point(413, y0 + 56) : Me.RadioButton6.Size = New System.Drawing.Size(130, 21)
        Me.Label31.Location = New System.Drawing.Point(549, y0 + 56) : Me.Label31.Size = New System.Drawing.Size(130, 21)
        Me.Label30.Location = New System.Drawing.Point(685, y0 + 56) : Me.Label30.Size = New System.Drawing.Size(130, 21)
        Me.Label29.Location = New System.Drawing.Point(821, y0 + 56) : Me.Label29.Size = New System.Drawing.Size(130, 21)
        Me.Label28.Location = New System.Drawing.Point(5, y0 + 81) : Me.Label28.Size = New System.Drawing.Size(130, 21)
        Me.Label27.Location = New System.Drawing.Point(141, y0 + 81) : Me.Label27.Size = New System.Drawing.Size(130, 21)
        Me.Label26.Location = New System.Drawing.Point(277, y0 + 81) : Me.Label26.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton5.Location = New System.Drawing.Point(413, y0 + 81) : Me.RadioButton5.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton4.Location = New System.Drawing.Point(549, y0 + 81) : Me.RadioButton4.Size = New System.Drawing.Size(130, 21)
        Me.Label25.Location = New System.Drawing.Point(685, y0 + 81) : Me.Label25.Size = New System.Drawing.Size(130, 21)
        Me.Label24.Location = New System.Drawing.Point(821, y0 + 81) : Me.Label24.Size = New System.Drawing.Size(130, 21)
        Me.Label23.Location = New System.Drawing.Point(5, y0 + 106) : Me.Label23.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton3.Location = New System.Drawing.Point(141, y0 + 106) : Me.RadioButton3.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton2.Location = New System.Drawing.Point(277, y0 + 106) : Me.RadioButton2.Size = New System.Drawing.Size(130, 21)
        Me.RadioButton1.Location = New System.Drawing.Point(413, y0 + 106) : Me.RadioButton1.Size = New System.Drawing.Size(130, 21)
        Me.Label21.Location = New System.Drawing.Point(549, y0 + 106) : Me.Label21.Size = New System.Drawing.Size(130, 21)
        Me.Label20.Location = New System.Drawing.Point(685, y0 + 106) : Me.Label20.Size = New System.Drawing.Size(130, 21)
        Me.Label19.Location = New System.Drawing.Point(821, y0 + 106) : Me.Label19.Size = New System.Drawing.Size(130, 21)
        Me.Label18.Location = New System.Drawing.Point(5, y0 + 131) : Me.Label18.Size = New System.Drawing.Size(130, 21)
        Me.BtnCreateEmp.Location = New System.Drawing.Point(141, y0 + 131) : Me.BtnCreateEmp.Size = New System.Drawing.Size(110, 24)
        Me.Lbl1.Location = New System.Drawing.Point(257, y0 + 131) : Me.Lbl1.Size = New System.Drawing.Size(130, 21)
        Me.Button2.Location = New System.Drawing.Point(393, y0 + 131) : Me.Button2.Size = New System.Drawing.Size(110, 24)
        Me.cmbOtherSectionCode.Location = New System.Drawing.Point(509, y0 + 131) : Me.cmbOtherSectionCode.Size = New System.Drawing.Size(130, 21)
        Me.CboDeDeducteeName.Location = New System.Drawing.Point(645, y0 + 131) : Me.CboDeDeducteeName.Size = New System.Drawing.Size(130, 21)
        Me.btnOtherSelOption.Location = New System.Drawing.Point(781, y0 + 131) : Me.btnOtherSelOption.Size = New System.Drawing.Size(110, 24)
        Me.CboDeducteePAN.Location = New System.Drawing.Point(5, y0 + 159) : Me.CboDeducteePAN.Size = New System.Drawing.Size(130, 21)
        Me.Button1.Location = New System.Drawing.Point(141, y0 + 159) : Me.Button1.Size = New System.Drawing.Size(110, 24)
        Me.CboDeducteeCode.Location = New System.Drawing.Point(257, y0 + 159) : Me.CboDeducteeCode.Size = New System.Drawing.Size(130, 21)
        Me.Lbl14.Location = New System.Drawing.Point(393, y0 + 159) : Me.Lbl14.Size = New System.Drawing.Size(130, 21)
        Me.Lbl13.Location = New System.Drawing.Point(529, y0 + 159) : Me.Lbl13.Size = New System.Drawing.Size(130, 21)
        Me.Lbl15.Location = New System.Drawing.Point(665, y0 + 159) : Me.Lbl15.Size = New System.Drawing.Size(130, 21)
        Me.Label11.Location = New System.Drawing.Point(801, y0 + 159) : Me.Label11.Size = New System.Drawing.Size(130, 21)
        Me.cmbChlnSerial.Location = New System.Drawing.Point(5, y0 + 187) : Me.cmbChlnSerial.Size = New System.Drawing.Size(130, 21)
        Me.GroupBox2.Location = New System.Drawing.Point(141, y0 + 187) : Me.GroupBox2.Size = New System.Drawing.Size(130, 24)
        Me.txtChallan.Location = New System.Drawing.Point(277, y0 + 187) : Me.txtChallan.Size = New System.Drawing.Size(130, 21)
        Me.Label36.Location = New System.Drawing.Point(413, y0 + 187) : Me.Label36.Size = New System.Drawing.Size(130, 21)
        Me.txtDateDeposit.Location = New System.Drawing.Point(549, y0 + 187) : Me.txtDateDeposit.Size = New System.Drawing.Size(130, 21)
        Me.Label34.Location = New System.Drawing.Point(685, y0 + 187) : Me.Label34.Size = New System.Drawing.Size(130, 21)
        Me.txtBSR.Location = New System.Drawing.Point(821, y0 + 187) : Me.txtBSR.Size = New System.Drawing.Size(130, 21)
        Me.Label17.Location = New System.Drawing.Point(5, y0 + 215) : Me.Label17.Size = New System.Drawing.Size(130, 21)
        Me.txtTDSDetails.Location = New System.Drawing.Point(141, y0 + 215) : Me.txtTDSDetails.Size = New System.Drawing.Size(130, 21)
        Me.Label16.Location = New System.Drawing.Point(277, y0 + 215) : Me.Label16.Size = New System.Drawing.Size(130, 21)
        Me.txtOthers.Location = New System.Drawing.Point(413, y0 + 215) : Me.txtOthers.Size = New System.Drawing.Size(130, 21)
        Me.txtInerest.Location = New System.Drawing.Point(549, y0 + 215) : Me.txtInerest.Size = New System.Drawing.Size(130, 21)
        Me.Label15.Location = New System.Drawing.Point(685, y0 + 215) : Me.Label15.Size = New System.Drawing.Size(130, 21)
        Me.Label14.Location = New System.Drawing.Point(821, y0 + 215) : Me.Label14.Size = New System.Drawing.Size(130, 21)
        Me.TxtChallanAmount.Location = New System.Drawing.Point(5, y0 + 240) : Me.TxtChallanAmount.Size = New System.Drawing.Size(130, 21)
        Me.txtTotChlnAmount.Location = New System.Drawing.Point(141, y0 + 240) : Me.txtTotChlnAmount.Size = New System.Drawing.Size(130, 21)
        Me.Label12.Location = New System.Drawing.Point(277, y0 + 240) : Me.Label12.Size = New System.Drawing.Size(130, 21)
        Me.Label13.Location = New System.Drawing.Point(413, y0 + 240) : Me.Label13.Size = New System.Drawing.Size(130, 21)
        Me.LblCertificateno.Location = New System.Drawing.Point(549, y0 + 240) : Me.LblCertificateno.Size = New System.Drawing.Size(130, 21)
        Me.txtCertificateno197.Location = New System.Drawing.Point(685, y0 + 240) : Me.txtCertificateno197.Size = New System.Drawing.Size(130, 21)
        Me.LblTDSrateITACT.Location = New System.Drawing.Point(821, y0 + 240) : Me.LblTDSrateITACT.Size = New System.Drawing.Size(130, 21)
        Me.LblUniqueAck15CA.Location = New System.Drawing.Point(5, y0 + 265) : Me.LblUniqueAck15CA.Size = New System.Drawing.Size(130, 21)
        Me.LblNatureRemittance.Location = New System.Drawing.Point(141, y0 + 265) : Me.LblNatureRemittance.Size = New System.Drawing.Size(130, 21)
        Me.LblCountryRemittance.Location = New System.Drawing.Point(277, y0 + 265) : Me.LblCountryRemittance.Size = New System.Drawing.Size(130, 21)
        Me.txtUniqAck15CA.Location = New System.Drawing.Point(413, y0 + 265) : Me.txtUniqAck15CA.Size = New System.Drawing.Size(130, 21)
        Me.txtFees.Location = New System.Drawing.Point(549, y0 + 265) : Me.txtFees.Size = New System.Drawing.Size(130, 21)
        Me.Label1.Location = New System.Drawing.Point(685, y0 + 265) : Me.Label1.Size = New System.Drawing.Size(130, 21)
        Me.CmbtxtTdsDTaa.Location = New System.Drawing.Point(821, y0 + 265) : Me.CmbtxtTdsDTaa.Size = New System.Drawing.Size(130, 21)
        Me.CmbtxtNatureRemittance.Location = New System.Drawing.Point(5, y0 + 290) : Me.CmbtxtNatureRemittance.Size = New System.Drawing.Size(130, 21)
        Me.CmbtxtCountryremittance.Location = New System.Drawing.Point(141, y0 + 290) : Me.CmbtxtCountryremittance.Size = New System.Drawing.Size(130, 21)
        Me.Panel2.Location = New System.Drawing.Point(277, y0 + 290) : Me.Panel2.Size = New System.Drawing.Size(130, 24)
        Me.Panel4.Location = New System.Drawing.Point(413, y0 + 290) : Me.Panel4.Size = New System.Drawing.Size(130, 24)
        Me.Panel5.Location = New System.Drawing.Point(549, y0 + 290) : Me.Panel5.Size = New System.Drawing.Size(130, 24)
        Me.Panel6.Location = New System.Drawing.Point(685, y0 + 290) : Me.Panel6.Size = New System.Drawing.Size(130, 24)
        Me.Panel8.Location = New System.Drawing.Point(821, y0 + 290) : Me.Panel8.Size = New System.Drawing.Size(130, 24)
        Me.Panel7.Location = New System.Drawing.Point(5, y0 + 318) : Me.Panel7.Size = New System.Drawing.Size(130, 24)
        Me.Panel9.Location = New System.Drawing.Point(141, y0 + 318) : Me.Panel9.Size = New System.Drawing.Size(130, 24)
        Me.Panel10.Location = New System.Drawing.Point(277, y0 + 318) : Me.Panel10.Size = New System.Drawing.Size(130, 24)
        Me.HLP1.Location = New System.Drawing.Point(413, y0 + 318) : Me.HLP1.Size = New System.Drawing.Size(110, 24)
        Me.CheckBox1.Location = New System.Drawing.Point(529, y0 + 318) : Me.CheckBox1.Size = New System.Drawing.Size(130, 21)
        Me.Label2.Location = New System.Drawing.Point(665, y0 + 318) : Me.Label2.Size = New System.Drawing.Size(130, 21)
        Me.Label3.Location = New System.Drawing.Point(801, y0 + 318) : Me.Label3.Size = New System.Drawing.Size(130, 21)
        Me.RadScrollablePanel1.Location = New System.Drawing.Point(5, y0 + 346) : Me.RadScrollablePanel1.Size = New System.Drawing.Size(130, 24)
        Me.lblDedTIN.Location = New System.Drawing.Point(141, y0 + 346) : Me.lblDedTIN.Size = New System.Drawing.Size(130, 21)
        Me.txtDedTIN.Location = New System.Drawing.Point(277, y0 + 346) : Me.txtDedTIN.Size = New System.Drawing.Size(130, 21)
        Me.lblDedAddress.Location = New System.Drawing.Point(413, y0 + 346) : Me.lblDedAddress.Size = New System.Drawing.Size(130, 21)
        Me.txtDedAddress.Location = New System.Drawing.Point(549, y0 + 346) : Me.txtDedAddress.Size = New System.Drawing.Size(130, 21)
        Me.lblDedContactNo.Location = New System.Drawing.Point(685, y0 + 346) : Me.lblDedContactNo.Size = New System.Drawing.Size(130, 21)
        Me.txtDedContactNo.Location = New System.Drawing.Point(821, y0 + 346) : Me.txtDedContactNo.Size = New System.Drawing.Size(130, 21)
        Me.lblDedEmailId.Location = New System.Drawing.Point(5, y0 + 374) : Me.lblDedEmailId.Size = New System.Drawing.Size(130, 21)
        Me.txtDedEmailId.Location = New System.Drawing.Point(141, y0 + 374) : Me.txtDedEmailId.Size = New System.Drawing.Size(130, 21)
        Me.lblstarnature.Location = New System.Drawing.Point(277, y0 + 374) : Me.lblstarnature.Size = New System.Drawing.Size(130, 21)
        Me.lblMsg26Q194I194ARevised.Location = New System.Drawing.Point(413, y0 + 374) : Me.lblMsg26Q194I194ARevised.Size = New System.Drawing.Size(130, 21)
        Me.TxtPaymentAmtA.Location = New System.Drawing.Point(549, y0 + 374) : Me.TxtPaymentAmtA.Size = New System.Drawing.Size(130, 21)
        Me.LblAmtPaymentA.Location = New System.Drawing.Point(685, y0 + 374) : Me.LblAmtPaymentA.Size = New System.Drawing.Size(130, 21)
        Me.chkLRSRemittance.Location = New System.Drawing.Point(821, y0 + 374) : Me.chkLRSRemittance.Size = New System.Drawing.Size(130, 21)
        Me.chkBox194N3Preceeding.Location = New System.Drawing.Point(5, y0 + 399) : Me.chkBox194N3Preceeding.Size = New System.Drawing.Size(130, 21)
        Me.LblAmtPaymentB.Location = New System.Drawing.Point(141, y0 + 399) : Me.LblAmtPaymentB.Size = New System.Drawing.Size(130, 21)
        Me.SplitContainer1.Location = New System.Drawing.Point(277, y0 + 399) : Me.SplitContainer1.Size = New System.Drawing.Size(130, 24)
        Me.GroupBox4.Location = New System.Drawing.Point(413, y0 + 399) : Me.GroupBox4.Size = New System.Drawing.Size(130, 24)
        Me.LblTaxDeductedandPayable.Location = New System.Drawing.Point(549, y0 + 399) : Me.LblTaxDeductedandPayable.Size = New System.Drawing.Size(130, 21)
        Me.LblTaxDeducted.Location = New System.Drawing.Point(685, y0 + 399) : Me.LblTaxDeducted.Size = New System.Drawing.Size(130, 21)
        Me.TextBox5.Location = New System.Drawing.Point(821, y0 + 399) : Me.TextBox5.Size = New System.Drawing.Size(130, 21)
        Me.TextBox6.Location = New System.Drawing.Point(5, y0 + 427) : Me.TextBox6.Size = New System.Drawing.Size(130, 21)
        Me.CmbRemarks.Location = New System.Drawing.Point(141, y0 + 427) : Me.CmbRemarks.Size = New System.Drawing.Size(130, 21)
        Me.DateTimePicker2.Location = New System.Drawing.Point(277, y0 + 427) : Me.DateTimePicker2.Size = New System.Drawing.Size(130, 21)
        Me.LblReason.Location = New System.Drawing.Point(413, y0 + 427) : Me.LblReason.Size = New System.Drawing.Size(130, 21)
        Me.Lbl24.Location = New System.Drawing.Point(549, y0 + 427) : Me.Lbl24.Size = New System.Drawing.Size(130, 21)
        Me.grpOtherRateTaxDeduction.Location = New System.Drawing.Point(685, y0 + 427) : Me.grpOtherRateTaxDeduction.Size = New System.Drawing.Size(130, 24)
        Me.Label9.Location = New System.Drawing.Point(821, y0 + 427) : Me.Label9.Size = New System.Drawing.Size(130, 21)
        Me.Lbl31.Location = New System.Drawing.Point(5, y0 + 455) : Me.Lbl31.Size = New System.Drawing.Size(130, 21)
        Me.TextBox12.Location = New System.Drawing.Point(141, y0 + 455) : Me.TextBox12.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateTotalOth.Location = New System.Drawing.Point(277, y0 + 455) : Me.txtOtherRateTotalOth.Size = New System.Drawing.Size(130, 21)
        Me.Panel1.Location = New System.Drawing.Point(413, y0 + 455) : Me.Panel1.Size = New System.Drawing.Size(130, 24)
        Me.Lbl26.Location = New System.Drawing.Point(549, y0 + 455) : Me.Lbl26.Size = New System.Drawing.Size(130, 21)
        Me.Lbl23.Location = New System.Drawing.Point(685, y0 + 455) : Me.Lbl23.Size = New System.Drawing.Size(130, 21)
        Me.Lbl20.Location = New System.Drawing.Point(821, y0 + 455) : Me.Lbl20.Size = New System.Drawing.Size(130, 21)
        Me.Lbl17.Location = New System.Drawing.Point(5, y0 + 483) : Me.Lbl17.Size = New System.Drawing.Size(130, 21)
        Me.TxtSHECPres.Location = New System.Drawing.Point(141, y0 + 483) : Me.TxtSHECPres.Size = New System.Drawing.Size(130, 21)
        Me.TxtTDSPres.Location = New System.Drawing.Point(277, y0 + 483) : Me.TxtTDSPres.Size = New System.Drawing.Size(130, 21)
        Me.TxtSurPres.Location = New System.Drawing.Point(413, y0 + 483) : Me.TxtSurPres.Size = New System.Drawing.Size(130, 21)
        Me.TxtECessPres.Location = New System.Drawing.Point(549, y0 + 483) : Me.TxtECessPres.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateSHECOth.Location = New System.Drawing.Point(685, y0 + 483) : Me.txtOtherRateSHECOth.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateTDSOth.Location = New System.Drawing.Point(821, y0 + 483) : Me.txtOtherRateTDSOth.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateSurchargeOth.Location = New System.Drawing.Point(5, y0 + 508) : Me.txtOtherRateSurchargeOth.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateECOth.Location = New System.Drawing.Point(141, y0 + 508) : Me.txtOtherRateECOth.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateSHECAct.Location = New System.Drawing.Point(277, y0 + 508) : Me.txtOtherRateSHECAct.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateTDSAct.Location = New System.Drawing.Point(413, y0 + 508) : Me.txtOtherRateTDSAct.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateSurchargeAct.Location = New System.Drawing.Point(549, y0 + 508) : Me.txtOtherRateSurchargeAct.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherRateECAct.Location = New System.Drawing.Point(685, y0 + 508) : Me.txtOtherRateECAct.Size = New System.Drawing.Size(130, 21)
        Me.Lbl7.Location = New System.Drawing.Point(821, y0 + 508) : Me.Lbl7.Size = New System.Drawing.Size(130, 21)
        Me.Lbl6.Location = New System.Drawing.Point(5, y0 + 533) : Me.Lbl6.Size = New System.Drawing.Size(130, 21)
        Me.Lbl5.Location = New System.Drawing.Point(141, y0 + 533) : Me.Lbl5.Size = New System.Drawing.Size(130, 21)
        Me.Lbl4.Location = New System.Drawing.Point(277, y0 + 533) : Me.Lbl4.Size = New System.Drawing.Size(130, 21)
        Me.Panel3.Location = New System.Drawing.Point(413, y0 + 533) : Me.Panel3.Size = New System.Drawing.Size(130, 24)
        Me.PnlSurch201327Q.Location = New System.Drawing.Point(549, y0 + 533) : Me.PnlSurch201327Q.Size = New System.Drawing.Size(130, 24)
        Me.CheckBox3.Location = New System.Drawing.Point(685, y0 + 533) : Me.CheckBox3.Size = New System.Drawing.Size(130, 21)
        Me.CheckBox2.Location = New System.Drawing.Point(821, y0 + 533) : Me.CheckBox2.Size = New System.Drawing.Size(130, 21)
        Me.chkSurchargeCheck.Location = New System.Drawing.Point(5, y0 + 561) : Me.chkSurchargeCheck.Size = New System.Drawing.Size(130, 21)
        Me.LblAmtPayment.Location = New System.Drawing.Point(141, y0 + 561) : Me.LblAmtPayment.Size = New System.Drawing.Size(130, 21)
        Me.TxtPaymentAmt.Location = New System.Drawing.Point(277, y0 + 561) : Me.TxtPaymentAmt.Size = New System.Drawing.Size(130, 21)
        Me.LblDesc.Location = New System.Drawing.Point(413, y0 + 561) : Me.LblDesc.Size = New System.Drawing.Size(130, 21)
        Me.txtOtherDescPayment.Location = New System.Drawing.Point(549, y0 + 561) : Me.txtOtherDescPayment.Size = New System.Drawing.Size(130, 21)
        Me.Chkbookentry2.Location = New System.Drawing.Point(685, y0 + 561) : Me.Chkbookentry2.Size = New System.Drawing.Size(130, 21)
        Me.DateTimePicker1.Location = New System.Drawing.Point(821, y0 + 561) : Me.DateTimePicker1.Size = New System.Drawing.Size(130, 21)
        Me.Lbl3.Location = New System.Drawing.Point(5, y0 + 586) : Me.Lbl3.Size = New System.Drawing.Size(130, 21)
        Me.Lbl25.Location = New System.Drawing.Point(141, y0 + 586) : Me.Lbl25.Size = New System.Drawing.Size(130, 21)
        Me.TxtTotalValueofPurchase.Location = New System.Drawing.Point(277, y0 + 586) : Me.TxtTotalValueofPurchase.Size = New System.Drawing.Size(130, 21)
        Me.GroupBox1.Location = New System.Drawing.Point(413, y0 + 586) : Me.GroupBox1.Size = New System.Drawing.Size(130, 24)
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
        Me.Controls.Add(Me.BtnCreateEmp)
        Me.Controls.Add(Me.Lbl1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmbOtherSectionCode)
        Me.Controls.Add(Me.CboDeDeducteeName)
        Me.Controls.Add(Me.btnOtherSelOption)
        Me.Controls.Add(Me.CboDeducteePAN)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CboDeducteeCode)
        Me.Controls.Add(Me.Lbl14)
        Me.Controls.Add(Me.Lbl13)
        Me.Controls.Add(Me.Lbl15)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmbChlnSerial)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.txtChallan)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.txtDateDeposit)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.txtBSR)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtTDSDetails)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtOthers)
        Me.Controls.Add(Me.txtInerest)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TxtChallanAmount)
        Me.Controls.Add(Me.txtTotChlnAmount)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.LblCertificateno)
        Me.Controls.Add(Me.txtCertificateno197)
        Me.Controls.Add(Me.LblTDSrateITACT)
        Me.Controls.Add(Me.LblUniqueAck15CA)
        Me.Controls.Add(Me.LblNatureRemittance)
        Me.Controls.Add(Me.LblCountryRemittance)
        Me.Controls.Add(Me.txtUniqAck15CA)
        Me.Controls.Add(Me.txtFees)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmbtxtTdsDTaa)
        Me.Controls.Add(Me.CmbtxtNatureRemittance)
        Me.Controls.Add(Me.CmbtxtCountryremittance)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.HLP1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.RadScrollablePanel1)
        Me.Controls.Add(Me.lblDedTIN)
        Me.Controls.Add(Me.txtDedTIN)
        Me.Controls.Add(Me.lblDedAddress)
        Me.Controls.Add(Me.txtDedAddress)
        Me.Controls.Add(Me.lblDedContactNo)
        Me.Controls.Add(Me.txtDedContactNo)
        Me.Controls.Add(Me.lblDedEmailId)
        Me.Controls.Add(Me.txtDedEmailId)
        Me.Controls.Add(Me.lblstarnature)
        Me.Controls.Add(Me.lblMsg26Q194I194ARevised)
        Me.Controls.Add(Me.TxtPaymentAmtA)
        Me.Controls.Add(Me.LblAmtPaymentA)
        Me.Controls.Add(Me.chkLRSRemittance)
        Me.Controls.Add(Me.chkBox194N3Preceeding)
        Me.Controls.Add(Me.LblAmtPaymentB)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.LblTaxDeductedandPayable)
        Me.Controls.Add(Me.LblTaxDeducted)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.CmbRemarks)
        Me.Controls.Add(Me.DateTimePicker2)
        Me.Controls.Add(Me.LblReason)
        Me.Controls.Add(Me.Lbl24)
        Me.Controls.Add(Me.grpOtherRateTaxDeduction)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Lbl31)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.txtOtherRateTotalOth)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Lbl26)
        Me.Controls.Add(Me.Lbl23)
        Me.Controls.Add(Me.Lbl20)
        Me.Controls.Add(Me.Lbl17)
        Me.Controls.Add(Me.TxtSHECPres)
        Me.Controls.Add(Me.TxtTDSPres)
        Me.Controls.Add(Me.TxtSurPres)
        Me.Controls.Add(Me.TxtECessPres)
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
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.PnlSurch201327Q)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.chkSurchargeCheck)
        Me.Controls.Add(Me.LblAmtPayment)
        Me.Controls.Add(Me.TxtPaymentAmt)
        Me.Controls.Add(Me.LblDesc)
        Me.Controls.Add(Me.txtOtherDescPayment)
        Me.Controls.Add(Me.Chkbookentry2)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Lbl3)
        Me.Controls.Add(Me.Lbl25)
        Me.Controls.Add(Me.TxtTotalValueofPurchase)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip2) : Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1) : Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        'Each control as the regular form of the same name lays it out: its container, place, size and docking.
        Me.pnl193OptionSelect.Location = New System.Drawing.Point(389, 153)
        Me.pnl193OptionSelect.Size = New System.Drawing.Size(37, 31)
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Size = New System.Drawing.Size(37, 25)
        Me.tlsBtnPanelOk.Size = New System.Drawing.Size(27, 17)
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        Me.tlsBtnPanelClose.Size = New System.Drawing.Size(43, 17)
        Me.tlslblSectionNo.Size = New System.Drawing.Size(109, 13)
        Me.tlslblSectionName.Size = New System.Drawing.Size(109, 13)
        Me.RadioButton21.Location = New System.Drawing.Point(131, 197)
        Me.RadioButton21.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton22.Location = New System.Drawing.Point(239, 230)
        Me.RadioButton22.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton23.Location = New System.Drawing.Point(131, 230)
        Me.RadioButton23.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton24.Location = New System.Drawing.Point(12, 230)
        Me.RadioButton24.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton25.Location = New System.Drawing.Point(245, 187)
        Me.RadioButton25.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton26.Location = New System.Drawing.Point(17, 182)
        Me.RadioButton26.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton27.Location = New System.Drawing.Point(16, 197)
        Me.RadioButton27.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton28.Location = New System.Drawing.Point(245, 207)
        Me.RadioButton28.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton29.Location = New System.Drawing.Point(131, 174)
        Me.RadioButton29.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton30.Location = New System.Drawing.Point(245, 164)
        Me.RadioButton30.Size = New System.Drawing.Size(108, 17)
        Me.btnDecrease.Location = New System.Drawing.Point(39, 153)
        Me.btnDecrease.Size = New System.Drawing.Size(30, 23)
        Me.btnIncrease.Location = New System.Drawing.Point(80, 153)
        Me.btnIncrease.Size = New System.Drawing.Size(30, 23)
        Me.RadioButton10.Location = New System.Drawing.Point(291, 92)
        Me.RadioButton10.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton9.Location = New System.Drawing.Point(291, 118)
        Me.RadioButton9.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton8.Location = New System.Drawing.Point(291, 141)
        Me.RadioButton8.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton7.Location = New System.Drawing.Point(175, 141)
        Me.RadioButton7.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton6.Location = New System.Drawing.Point(175, 110)
        Me.RadioButton6.Size = New System.Drawing.Size(101, 17)
        Me.Label31.Location = New System.Drawing.Point(95, 106)
        Me.Label31.Size = New System.Drawing.Size(45, 18)
        Me.Label30.Location = New System.Drawing.Point(95, 122)
        Me.Label30.Size = New System.Drawing.Size(45, 18)
        Me.Label29.Location = New System.Drawing.Point(95, 135)
        Me.Label29.Size = New System.Drawing.Size(45, 18)
        Me.Label28.Location = New System.Drawing.Point(39, 60)
        Me.Label28.Size = New System.Drawing.Size(45, 18)
        Me.Label27.Location = New System.Drawing.Point(32, 122)
        Me.Label27.Size = New System.Drawing.Size(45, 18)
        Me.Label26.Location = New System.Drawing.Point(32, 137)
        Me.Label26.Size = New System.Drawing.Size(45, 18)
        Me.RadioButton5.Location = New System.Drawing.Point(298, 65)
        Me.RadioButton5.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton4.Location = New System.Drawing.Point(183, 66)
        Me.RadioButton4.Size = New System.Drawing.Size(101, 17)
        Me.Label25.Location = New System.Drawing.Point(32, 106)
        Me.Label25.Size = New System.Drawing.Size(45, 18)
        Me.Label24.Location = New System.Drawing.Point(69, 73)
        Me.Label24.Size = New System.Drawing.Size(45, 18)
        Me.Label23.Location = New System.Drawing.Point(12, 73)
        Me.Label23.Size = New System.Drawing.Size(45, 18)
        Me.RadioButton3.Location = New System.Drawing.Point(298, 36)
        Me.RadioButton3.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton2.Location = New System.Drawing.Point(191, 42)
        Me.RadioButton2.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton1.Location = New System.Drawing.Point(175, 27)
        Me.RadioButton1.Size = New System.Drawing.Size(101, 17)
        Me.Label21.Location = New System.Drawing.Point(116, 29)
        Me.Label21.Size = New System.Drawing.Size(45, 18)
        Me.Label20.Location = New System.Drawing.Point(86, 48)
        Me.Label20.Size = New System.Drawing.Size(45, 18)
        Me.Label19.Location = New System.Drawing.Point(18, 48)
        Me.Label19.Size = New System.Drawing.Size(45, 18)
        Me.Label18.Location = New System.Drawing.Point(18, 32)
        Me.Label18.Size = New System.Drawing.Size(45, 18)
        Me.BtnCreateEmp.Location = New System.Drawing.Point(454, 18)
        Me.BtnCreateEmp.Size = New System.Drawing.Size(147, 23)
        Me.Lbl1.Location = New System.Drawing.Point(17, 158)
        Me.Lbl1.Size = New System.Drawing.Size(103, 18)
        Me.Button2.Location = New System.Drawing.Point(454, 49)
        Me.Button2.Size = New System.Drawing.Size(147, 22)
        Me.cmbOtherSectionCode.Location = New System.Drawing.Point(151, 155)
        Me.cmbOtherSectionCode.Size = New System.Drawing.Size(86, 20)
        Me.CboDeDeducteeName.Location = New System.Drawing.Point(237, 94)
        Me.CboDeDeducteeName.Size = New System.Drawing.Size(108, 20)
        Me.btnOtherSelOption.Location = New System.Drawing.Point(248, 153)
        Me.btnOtherSelOption.Size = New System.Drawing.Size(107, 22)
        Me.CboDeducteePAN.Location = New System.Drawing.Point(237, 69)
        Me.CboDeducteePAN.Size = New System.Drawing.Size(108, 20)
        Me.Button1.Location = New System.Drawing.Point(454, 77)
        Me.Button1.Size = New System.Drawing.Size(147, 23)
        Me.CboDeducteeCode.Location = New System.Drawing.Point(237, 37)
        Me.CboDeducteeCode.Size = New System.Drawing.Size(108, 20)
        Me.Lbl14.Location = New System.Drawing.Point(13, 99)
        Me.Lbl14.Size = New System.Drawing.Size(59, 18)
        Me.Lbl13.Location = New System.Drawing.Point(13, 40)
        Me.Lbl13.Size = New System.Drawing.Size(111, 18)
        Me.Lbl15.Location = New System.Drawing.Point(12, 72)
        Me.Lbl15.Size = New System.Drawing.Size(51, 18)
        Me.Label11.Location = New System.Drawing.Point(13, 12)
        Me.Label11.Size = New System.Drawing.Size(106, 18)
        Me.cmbChlnSerial.Location = New System.Drawing.Point(237, 11)
        Me.cmbChlnSerial.Size = New System.Drawing.Size(108, 20)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 44)
        Me.GroupBox2.Size = New System.Drawing.Size(872, 105)
        Me.txtChallan.Location = New System.Drawing.Point(776, 14)
        Me.txtChallan.Size = New System.Drawing.Size(90, 20)
        Me.Label36.Location = New System.Drawing.Point(639, 17)
        Me.Label36.Size = New System.Drawing.Size(64, 18)
        Me.txtDateDeposit.Location = New System.Drawing.Point(363, 14)
        Me.txtDateDeposit.Size = New System.Drawing.Size(86, 20)
        Me.Label34.Location = New System.Drawing.Point(241, 17)
        Me.Label34.Size = New System.Drawing.Size(137, 18)
        Me.txtBSR.Location = New System.Drawing.Point(147, 14)
        Me.txtBSR.Size = New System.Drawing.Size(85, 20)
        Me.Label17.Location = New System.Drawing.Point(7, 17)
        Me.Label17.Size = New System.Drawing.Size(55, 18)
        Me.txtTDSDetails.Location = New System.Drawing.Point(147, 46)
        Me.txtTDSDetails.Size = New System.Drawing.Size(86, 20)
        Me.Label16.Location = New System.Drawing.Point(7, 49)
        Me.Label16.Size = New System.Drawing.Size(155, 18)
        Me.txtOthers.Location = New System.Drawing.Point(363, 46)
        Me.txtOthers.Size = New System.Drawing.Size(86, 20)
        Me.txtInerest.Location = New System.Drawing.Point(540, 46)
        Me.txtInerest.Size = New System.Drawing.Size(86, 20)
        Me.Label15.Location = New System.Drawing.Point(460, 49)
        Me.Label15.Size = New System.Drawing.Size(44, 18)
        Me.Label14.Location = New System.Drawing.Point(241, 49)
        Me.Label14.Size = New System.Drawing.Size(40, 18)
        Me.TxtChallanAmount.Location = New System.Drawing.Point(253, 80)
        Me.TxtChallanAmount.Size = New System.Drawing.Size(115, 21)
        Me.txtTotChlnAmount.Location = New System.Drawing.Point(776, 46)
        Me.txtTotChlnAmount.Size = New System.Drawing.Size(90, 20)
        Me.Label12.Location = New System.Drawing.Point(8, 81)
        Me.Label12.Size = New System.Drawing.Size(249, 18)
        Me.Label13.Location = New System.Drawing.Point(639, 49)
        Me.Label13.Size = New System.Drawing.Size(115, 18)
        Me.Label1.Location = New System.Drawing.Point(792, 193)
        Me.Label1.Size = New System.Drawing.Size(39, 18)
        Me.Panel2.Location = New System.Drawing.Point(2, 63)
        Me.Panel2.Size = New System.Drawing.Size(29, 33)
        Me.HLP1.Location = New System.Drawing.Point(823, 40)
        Me.HLP1.Size = New System.Drawing.Size(18, 22)
        Me.CheckBox1.Location = New System.Drawing.Point(597, 74)
        Me.CheckBox1.Size = New System.Drawing.Size(223, 20)
        Me.Label2.Location = New System.Drawing.Point(95, 135)
        Me.Label2.Size = New System.Drawing.Size(39, 18)
        Me.Label3.Location = New System.Drawing.Point(39, 60)
        Me.Label3.Size = New System.Drawing.Size(39, 18)
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.Location = New System.Drawing.Point(4, 659)
        Me.GroupBox4.Size = New System.Drawing.Size(847, 79)
        Me.LblTaxDeductedandPayable.Location = New System.Drawing.Point(12, 16)
        Me.LblTaxDeductedandPayable.Size = New System.Drawing.Size(244, 18)
        Me.LblTaxDeducted.Location = New System.Drawing.Point(12, 45)
        Me.LblTaxDeducted.Size = New System.Drawing.Size(126, 18)
        Me.TextBox5.Location = New System.Drawing.Point(359, 14)
        Me.TextBox5.Size = New System.Drawing.Size(112, 20)
        Me.TextBox6.Location = New System.Drawing.Point(359, 42)
        Me.TextBox6.Size = New System.Drawing.Size(112, 20)
        Me.CmbRemarks.Location = New System.Drawing.Point(725, 41)
        Me.CmbRemarks.Size = New System.Drawing.Size(93, 20)
        Me.DateTimePicker2.Location = New System.Drawing.Point(725, 17)
        Me.DateTimePicker2.Size = New System.Drawing.Size(93, 20)
        Me.LblReason.Location = New System.Drawing.Point(477, 41)
        Me.LblReason.Size = New System.Drawing.Size(135, 33)
        Me.Lbl24.Location = New System.Drawing.Point(478, 19)
        Me.Lbl24.Size = New System.Drawing.Size(121, 18)
        Me.grpOtherRateTaxDeduction.Location = New System.Drawing.Point(4, 421)
        Me.grpOtherRateTaxDeduction.Size = New System.Drawing.Size(844, 232)
        Me.Label9.Location = New System.Drawing.Point(6, 8)
        Me.Label9.Size = New System.Drawing.Size(356, 18)
        Me.Lbl31.Location = New System.Drawing.Point(11, 208)
        Me.Lbl31.Size = New System.Drawing.Size(31, 18)
        Me.TextBox12.Location = New System.Drawing.Point(586, 204)
        Me.TextBox12.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateTotalOth.Location = New System.Drawing.Point(366, 204)
        Me.txtOtherRateTotalOth.Size = New System.Drawing.Size(170, 20)
        Me.Panel1.Location = New System.Drawing.Point(4, 30)
        Me.Panel1.Size = New System.Drawing.Size(834, 33)
        Me.TxtSHECPres.Location = New System.Drawing.Point(586, 169)
        Me.TxtSHECPres.Size = New System.Drawing.Size(170, 20)
        Me.TxtTDSPres.Location = New System.Drawing.Point(586, 73)
        Me.TxtTDSPres.Size = New System.Drawing.Size(170, 20)
        Me.TxtSurPres.Location = New System.Drawing.Point(586, 105)
        Me.TxtSurPres.Size = New System.Drawing.Size(170, 20)
        Me.TxtECessPres.Location = New System.Drawing.Point(586, 137)
        Me.TxtECessPres.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateSHECOth.Location = New System.Drawing.Point(366, 169)
        Me.txtOtherRateSHECOth.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateTDSOth.Location = New System.Drawing.Point(367, 73)
        Me.txtOtherRateTDSOth.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateSurchargeOth.Location = New System.Drawing.Point(366, 105)
        Me.txtOtherRateSurchargeOth.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateECOth.Location = New System.Drawing.Point(366, 137)
        Me.txtOtherRateECOth.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateSHECAct.Location = New System.Drawing.Point(148, 169)
        Me.txtOtherRateSHECAct.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateTDSAct.Location = New System.Drawing.Point(148, 73)
        Me.txtOtherRateTDSAct.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateSurchargeAct.Location = New System.Drawing.Point(148, 105)
        Me.txtOtherRateSurchargeAct.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateECAct.Location = New System.Drawing.Point(148, 132)
        Me.txtOtherRateECAct.Size = New System.Drawing.Size(170, 20)
        Me.Lbl7.Location = New System.Drawing.Point(11, 173)
        Me.Lbl7.Size = New System.Drawing.Size(56, 18)
        Me.Lbl6.Location = New System.Drawing.Point(11, 141)
        Me.Lbl6.Size = New System.Drawing.Size(104, 18)
        Me.Lbl5.Location = New System.Drawing.Point(11, 109)
        Me.Lbl5.Size = New System.Drawing.Size(79, 18)
        Me.Lbl4.Location = New System.Drawing.Point(11, 77)
        Me.Lbl4.Size = New System.Drawing.Size(49, 18)
        Me.Panel3.Location = New System.Drawing.Point(4, 363)
        Me.Panel3.Size = New System.Drawing.Size(839, 58)
        Me.chkSurchargeCheck.Location = New System.Drawing.Point(320, 7)
        Me.chkSurchargeCheck.Size = New System.Drawing.Size(70, 18)
        Me.LblAmtPayment.Location = New System.Drawing.Point(7, 8)
        Me.LblAmtPayment.Size = New System.Drawing.Size(106, 18)
        Me.TxtPaymentAmt.Location = New System.Drawing.Point(216, 5)
        Me.TxtPaymentAmt.Size = New System.Drawing.Size(98, 20)
        Me.LblDesc.Location = New System.Drawing.Point(405, 11)
        Me.LblDesc.Size = New System.Drawing.Size(173, 18)
        Me.txtOtherDescPayment.Location = New System.Drawing.Point(609, 8)
        Me.txtOtherDescPayment.Size = New System.Drawing.Size(226, 20)
        Me.Chkbookentry2.Location = New System.Drawing.Point(441, 30)
        Me.Chkbookentry2.Size = New System.Drawing.Size(136, 18)
        Me.DateTimePicker1.Location = New System.Drawing.Point(728, 10)
        Me.DateTimePicker1.Size = New System.Drawing.Size(94, 20)
        Me.Lbl3.Location = New System.Drawing.Point(433, 12)
        Me.Lbl3.Size = New System.Drawing.Size(147, 18)
        Me.Lbl25.Location = New System.Drawing.Point(13, 12)
        Me.Lbl25.Size = New System.Drawing.Size(123, 18)
        Me.TxtTotalValueofPurchase.Location = New System.Drawing.Point(237, 11)
        Me.TxtTotalValueofPurchase.Size = New System.Drawing.Size(99, 20)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 182)
        Me.GroupBox1.Size = New System.Drawing.Size(862, 127)
        Me.Panel3.Controls.Add(Me.chkSurchargeCheck)
        Me.Panel3.Controls.Add(Me.LblAmtPayment)
        Me.Panel3.Controls.Add(Me.TxtPaymentAmt)
        Me.Panel3.Controls.Add(Me.LblDesc)
        Me.Panel3.Controls.Add(Me.txtOtherDescPayment)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Label1)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Label9)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl31)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.TextBox12)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.txtOtherRateTotalOth)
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
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl7)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl6)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl5)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl4)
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
        Me.GroupBox2.Controls.Add(Me.txtChallan)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.txtDateDeposit)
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
        Me.GroupBox4.Controls.Add(Me.HLP1)
        Me.GroupBox4.Controls.Add(Me.LblTaxDeductedandPayable)
        Me.GroupBox4.Controls.Add(Me.LblTaxDeducted)
        Me.GroupBox4.Controls.Add(Me.TextBox5)
        Me.GroupBox4.Controls.Add(Me.TextBox6)
        Me.GroupBox4.Controls.Add(Me.CmbRemarks)
        Me.GroupBox4.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox4.Controls.Add(Me.LblReason)
        Me.GroupBox4.Controls.Add(Me.Lbl24)
        Me.GroupBox2.Controls.Add(Me.txtFees)
        Me.Panel3.Controls.Add(Me.TxtPaymentAmtA)
        Me.GroupBox1.Controls.Add(Me.chkBox194N3Preceeding)
        Me.Panel3.Controls.Add(Me.Lbl3)
        Me.Panel3.Controls.Add(Me.chkSurchargeCheck)
        Me.Panel3.Controls.Add(Me.LblAmtPayment)
        Me.Panel3.Controls.Add(Me.TxtPaymentAmt)
        Me.Panel3.Controls.Add(Me.LblDesc)
        Me.Panel3.Controls.Add(Me.txtOtherDescPayment)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Label1)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Label9)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl31)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.TextBox12)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.txtOtherRateTotalOth)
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
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl7)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl6)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl5)
        Me.grpOtherRateTaxDeduction.Controls.Add(Me.Lbl4)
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
        Me.GroupBox2.Controls.Add(Me.txtChallan)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.txtDateDeposit)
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
        Me.GroupBox4.Controls.Add(Me.HLP1)
        Me.GroupBox4.Controls.Add(Me.LblTaxDeductedandPayable)
        Me.GroupBox4.Controls.Add(Me.LblTaxDeducted)
        Me.GroupBox4.Controls.Add(Me.TextBox5)
        Me.GroupBox4.Controls.Add(Me.TextBox6)
        Me.GroupBox4.Controls.Add(Me.CmbRemarks)
        Me.GroupBox4.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox4.Controls.Add(Me.LblReason)
        Me.GroupBox4.Controls.Add(Me.Lbl24)
        Me.GroupBox2.Controls.Add(Me.txtFees)
        Me.Panel3.Controls.Add(Me.TxtPaymentAmtA)
        Me.GroupBox1.Controls.Add(Me.chkBox194N3Preceeding)
        Me.Panel3.Controls.Add(Me.Lbl3)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(899, 710)
        Me.Name = "frmOtherSectionCalculation2013Revised"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
