Partial Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    Public Shared FromSearchDeductee As Boolean = False

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form Designer generated code

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grpOtherRateTaxDeduction As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl31 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateTotalOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Lbl261 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl231 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl201 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl171 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtSHECPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtTDSPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtSurPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtECessPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateSHECOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateTDSOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateSurchargeOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateECOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateSHECAct As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateTDSAct As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateSurchargeAct As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateECAct As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Lbl7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PnlSurch201327Q As System.Windows.Forms.Panel
    Friend WithEvents CheckBox3 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBox2 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents chkSurchargeCheck As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblAmtPayment As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtPaymentAmt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblDesc As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOtherDescPayment As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Chkbookentry2 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Lbl3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtTotalValueofPurchase As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents pnl193OptionSelect As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents tlsBtnPanelOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsBtnPanelClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlslblSectionNo As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tlslblSectionName As System.Windows.Forms.ToolStripLabel

    'The designer layout of this form is not in the repository. It is built here from the layout of frmTransactionCal,
    'which shows the same fields; the controls that form lacks are created and placed after it.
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtFees = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFees.Name = "txtFees"
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel4.Name = "Panel4"
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel5.Name = "Panel5"
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel6.Name = "Panel6"
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel8.Name = "Panel8"
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel7.Name = "Panel7"
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel9.Name = "Panel9"
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel10.Name = "Panel10"
        Me.VisualStudio2012LightTheme1 = New Telerik.WinControls.Themes.VisualStudio2012LightTheme()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.tlsBtnSaveNext = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsBtnSaveNext.Name = "tlsBtnSaveNext"
        Me.TlsBtnSaveNew = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsBtnSaveNew.Name = "TlsBtnSaveNew"
        Me.tlsBtnSaveClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsBtnSaveClose.Name = "tlsBtnSaveClose"
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton3 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton5 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.tlsBtnOtherCalcCancel = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsBtnOtherCalcCancel.Name = "tlsBtnOtherCalcCancel"
        Me.ToolStripButton6 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.Lbl26 = New System.Windows.Forms.Label()
        Me.Lbl26.Name = "Lbl26"
        Me.Lbl23 = New System.Windows.Forms.Label()
        Me.Lbl23.Name = "Lbl23"
        Me.Lbl20 = New System.Windows.Forms.Label()
        Me.Lbl20.Name = "Lbl20"
        Me.Lbl17 = New System.Windows.Forms.Label()
        Me.Lbl17.Name = "Lbl17"
        Me.CommandBarButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarButton1.Name = "CommandBarButton1"
        Me.CommandBarSeparator4 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.CommandBarSeparator4.Name = "CommandBarSeparator4"
        Me.CommandBarSeparator3 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.CommandBarSeparator3.Name = "CommandBarSeparator3"
        Me.CommandBarSeparator2 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.CommandBarSeparator2.Name = "CommandBarSeparator2"
        Me.PanelTAX = New System.Windows.Forms.Panel()
        Me.PanelTAX.Name = "PanelTAX"
        Me.lblDedTIN = New Telerik.WinControls.UI.RadLabel()
        Me.lblDedTIN.Name = "lblDedTIN"
        Me.txtDedTIN = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDedTIN.Name = "txtDedTIN"
        Me.lblDedAddress = New Telerik.WinControls.UI.RadLabel()
        Me.lblDedAddress.Name = "lblDedAddress"
        Me.txtDedAddress = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDedAddress.Name = "txtDedAddress"
        Me.lblDedContactNo = New Telerik.WinControls.UI.RadLabel()
        Me.lblDedContactNo.Name = "lblDedContactNo"
        Me.txtDedContactNo = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDedContactNo.Name = "txtDedContactNo"
        Me.lblDedEmailId = New Telerik.WinControls.UI.RadLabel()
        Me.lblDedEmailId.Name = "lblDedEmailId"
        Me.txtDedEmailId = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDedEmailId.Name = "txtDedEmailId"
        Me.LblCountryRemittance = New Telerik.WinControls.UI.RadLabel()
        Me.LblCountryRemittance.Name = "LblCountryRemittance"
        Me.CmbtxtCountryremittance = New Telerik.WinControls.UI.RadDropDownList()
        Me.CmbtxtCountryremittance.Name = "CmbtxtCountryremittance"
        Me.CmbtxtNatureRemittance = New Telerik.WinControls.UI.RadDropDownList()
        Me.CmbtxtNatureRemittance.Name = "CmbtxtNatureRemittance"
        Me.CmbtxtTdsDTaa = New Telerik.WinControls.UI.RadDropDownList()
        Me.CmbtxtTdsDTaa.Name = "CmbtxtTdsDTaa"
        Me.txtUniqAck15CA = New Telerik.WinControls.UI.RadTextBox()
        Me.txtUniqAck15CA.Name = "txtUniqAck15CA"
        Me.LblUniqueAck15CA = New Telerik.WinControls.UI.RadLabel()
        Me.LblUniqueAck15CA.Name = "LblUniqueAck15CA"
        Me.LblNatureRemittance = New Telerik.WinControls.UI.RadLabel()
        Me.LblNatureRemittance.Name = "LblNatureRemittance"
        Me.LblTDSrateITACT = New Telerik.WinControls.UI.RadLabel()
        Me.LblTDSrateITACT.Name = "LblTDSrateITACT"
        Me.txtCertificateno197 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCertificateno197.Name = "txtCertificateno197"
        Me.LblCertificateno = New Telerik.WinControls.UI.RadLabel()
        Me.LblCertificateno.Name = "LblCertificateno"
        Me.lblstarnature = New Telerik.WinControls.UI.RadLabel()
        Me.lblstarnature.Name = "lblstarnature"
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.Lbl261 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl261.Name = "Lbl261"
        Me.Lbl231 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl231.Name = "Lbl231"
        Me.Lbl201 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl201.Name = "Lbl201"
        Me.Lbl171 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl171.Name = "Lbl171"
        Me.PnlSurch201327Q = New System.Windows.Forms.Panel()
        Me.PnlSurch201327Q.Name = "PnlSurch201327Q"
        Me.CheckBox3 = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox2 = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBox2.Name = "CheckBox2"
        Me.lblMsg26Q194I194A = New Telerik.WinControls.UI.RadLabel()
        Me.lblMsg26Q194I194A.Name = "lblMsg26Q194I194A"
        Me.LblAmtPaymentA = New Telerik.WinControls.UI.RadLabel()
        Me.LblAmtPaymentA.Name = "LblAmtPaymentA"
        Me.chkLRSRemittance = New Telerik.WinControls.UI.RadCheckBox()
        Me.chkLRSRemittance.Name = "chkLRSRemittance"
        Me.TxtPaymentAmtA = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtPaymentAmtA.Name = "TxtPaymentAmtA"
        Me.CommandBarRowElement2 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement2.Name = "CommandBarRowElement2"
        Me.CommandBarRowElement3 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement3.Name = "CommandBarRowElement3"
        Me.CommandBarRowElement4 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement4.Name = "CommandBarRowElement4"
        Me.chkBox194N3Preceeding = New System.Windows.Forms.CheckBox()
        Me.chkBox194N3Preceeding.Name = "chkBox194N3Preceeding"
        Me.LblAmtPaymentB = New Telerik.WinControls.UI.RadLabel()
        Me.LblAmtPaymentB.Name = "LblAmtPaymentB"
        Me.TxtPaymentAmtB = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtPaymentAmtB.Name = "TxtPaymentAmtB"
        Me.CheckBox5 = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox4 = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBox4.Name = "CheckBox4"
        Me.Label37 = New Telerik.WinControls.UI.RadLabel()
        Me.Label37.Name = "Label37"
        Me.RadioButton37 = New System.Windows.Forms.RadioButton()
        Me.RadioButton37.Name = "RadioButton37"
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel1.Name = "RadLabel1"
        Me.lblTCSDropCap = New Telerik.WinControls.UI.RadLabel()
        Me.lblTCSDropCap.Name = "lblTCSDropCap"
        Me.lblDateOfChallan = New Telerik.WinControls.UI.RadLabel()
        Me.lblDateOfChallan.Name = "lblDateOfChallan"
        Me.lblChallanDeposited = New Telerik.WinControls.UI.RadLabel()
        Me.lblChallanDeposited.Name = "lblChallanDeposited"
        Me.txtDateOfChallan = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDateOfChallan.Name = "txtDateOfChallan"
        Me.txtChallanDeposited = New Telerik.WinControls.UI.RadTextBox()
        Me.txtChallanDeposited.Name = "txtChallanDeposited"
        Me.chkWhetherLibleTDS = New Telerik.WinControls.UI.RadCheckBox()
        Me.chkWhetherLibleTDS.Name = "chkWhetherLibleTDS"
        Me.lblWhetherLiableTDS = New Telerik.WinControls.UI.RadLabel()
        Me.lblWhetherLiableTDS.Name = "lblWhetherLiableTDS"
        Me.TaxCollectible206C = New Telerik.WinControls.UI.RadCheckBox()
        Me.TaxCollectible206C.Name = "TaxCollectible206C"
        Me.TaxDeductible206C = New Telerik.WinControls.UI.RadCheckBox()
        Me.TaxDeductible206C.Name = "TaxDeductible206C"
        Me.NonFiler206AB_CCA = New Telerik.WinControls.UI.RadCheckBox()
        Me.NonFiler206AB_CCA.Name = "NonFiler206AB_CCA"
        Me.CommandBarRowElement5 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement5.Name = "CommandBarRowElement5"
        Me.btn194NApplicability = New Telerik.WinControls.UI.RadButton()
        Me.btn194NApplicability.Name = "btn194NApplicability"
        Me.CommandBarRowElement6 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement6.Name = "CommandBarRowElement6"
        Me.CommandBarRowElement7 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement7.Name = "CommandBarRowElement7"
        Me.btnInfo = New Telerik.WinControls.UI.RadButton()
        Me.btnInfo.Name = "btnInfo"
        Me.IsNewRegime27Q = New Telerik.WinControls.UI.RadCheckBox()
        Me.IsNewRegime27Q.Name = "IsNewRegime27Q"
        Me.threshLimit = New System.Windows.Forms.CheckBox()
        Me.threshLimit.Name = "threshLimit"
        Me.RadioButton38 = New System.Windows.Forms.RadioButton()
        Me.RadioButton38.Name = "RadioButton38"
        Me.Label38 = New Telerik.WinControls.UI.RadLabel()
        Me.Label38.Name = "Label38"
        Me.RadioButton39 = New System.Windows.Forms.RadioButton()
        Me.RadioButton39.Name = "RadioButton39"
        Me.Label39 = New Telerik.WinControls.UI.RadLabel()
        Me.Label39.Name = "Label39"
        Me.RadioButton41 = New System.Windows.Forms.RadioButton()
        Me.RadioButton41.Name = "RadioButton41"
        Me.RadioButton42 = New System.Windows.Forms.RadioButton()
        Me.RadioButton42.Name = "RadioButton42"
        Me.Chkbookentry2 = New Telerik.WinControls.UI.RadCheckBox()
        Me.DateTimePicker1 = New WinFormsStandIn.DateTimePicker()
        Me.Lbl3 = New Telerik.WinControls.UI.RadLabel()
        Me.Lbl25 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtTotalValueofPurchase = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkSurchargeCheck = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblAmtPayment = New Telerik.WinControls.UI.RadLabel()
        Me.TxtPaymentAmt = New Telerik.WinControls.UI.RadTextBox()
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
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Lbl31 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherRateTotalOth = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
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
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label40 = New Telerik.WinControls.UI.RadLabel()
        Me.Label41 = New Telerik.WinControls.UI.RadLabel()
        Me.Label42 = New Telerik.WinControls.UI.RadLabel()
        Me.btnOtherSelOption = New Telerik.WinControls.UI.RadButton()
        Me.cmbOtherSectionCode = New Telerik.WinControls.UI.RadDropDownList()
        Me.Lbl1 = New Telerik.WinControls.UI.RadLabel()
        Me.CheckBox1 = New Telerik.WinControls.UI.RadCheckBox()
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
        Me.GroupBox4 = New Telerik.WinControls.UI.RadGroupBox()
        Me.HLP1 = New Telerik.WinControls.UI.RadButton()
        CType(Me.Chkbookentry2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtTotalValueofPurchase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.chkSurchargeCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAmtPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtPaymentAmt, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.Lbl31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherRateTotalOth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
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
        CType(Me.Lbl7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl6, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOtherSelOption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOtherSectionCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lbl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtChallan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.GroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.HLP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Chkbookentry2.Location = New System.Drawing.Point(441, 30)
        Me.Chkbookentry2.Name = "Chkbookentry2"
        Me.Chkbookentry2.Size = New System.Drawing.Size(136, 18)
        Me.Chkbookentry2.TabIndex = 105
        Me.Chkbookentry2.Text = "Payment by Book Entry"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(728, 10)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(94, 20)
        Me.DateTimePicker1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.DateTimePicker1, "Select the Date of Payment/Credit")
        Me.DateTimePicker1.Value = New Date(2005, 12, 12, 0, 0, 0, 0)
        Me.Lbl3.Location = New System.Drawing.Point(433, 12)
        Me.Lbl3.Name = "Lbl3"
        Me.Lbl3.Size = New System.Drawing.Size(147, 18)
        Me.Lbl3.TabIndex = 4
        Me.Lbl3.Text = "317-Date of Payment/Credit"
        Me.Lbl3.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.Lbl25.Location = New System.Drawing.Point(13, 12)
        Me.Lbl25.Name = "Lbl25"
        Me.Lbl25.Size = New System.Drawing.Size(123, 18)
        Me.Lbl25.TabIndex = 106
        Me.Lbl25.Text = "Total Value of Purchase"
        Me.Lbl25.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.Lbl25.Visible = False
        Me.TxtTotalValueofPurchase.Location = New System.Drawing.Point(237, 11)
        Me.TxtTotalValueofPurchase.MaxLength = 15
        Me.TxtTotalValueofPurchase.Name = "TxtTotalValueofPurchase"
        Me.TxtTotalValueofPurchase.Size = New System.Drawing.Size(99, 20)
        Me.TxtTotalValueofPurchase.TabIndex = 4
        Me.TxtTotalValueofPurchase.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TxtTotalValueofPurchase, "Please Enter the Payment Amount")
        Me.TxtTotalValueofPurchase.Visible = False
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.chkSurchargeCheck)
        Me.Panel3.Controls.Add(Me.LblAmtPayment)
        Me.Panel3.Controls.Add(Me.TxtPaymentAmt)
        Me.Panel3.Controls.Add(Me.LblDesc)
        Me.Panel3.Controls.Add(Me.txtOtherDescPayment)
        Me.Panel3.Location = New System.Drawing.Point(4, 363)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(839, 58)
        Me.Panel3.TabIndex = 3
        Me.chkSurchargeCheck.Location = New System.Drawing.Point(320, 7)
        Me.chkSurchargeCheck.Name = "chkSurchargeCheck"
        Me.chkSurchargeCheck.Size = New System.Drawing.Size(70, 18)
        Me.chkSurchargeCheck.TabIndex = 120
        Me.chkSurchargeCheck.Text = "Surcharge"
        Me.LblAmtPayment.Location = New System.Drawing.Point(7, 8)
        Me.LblAmtPayment.Name = "LblAmtPayment"
        Me.LblAmtPayment.Size = New System.Drawing.Size(106, 18)
        Me.LblAmtPayment.TabIndex = 103
        Me.LblAmtPayment.Text = "Amount of Payment"
        Me.TxtPaymentAmt.Location = New System.Drawing.Point(216, 5)
        Me.TxtPaymentAmt.MaxLength = 15
        Me.TxtPaymentAmt.Name = "TxtPaymentAmt"
        Me.TxtPaymentAmt.Size = New System.Drawing.Size(98, 20)
        Me.TxtPaymentAmt.TabIndex = 0
        Me.TxtPaymentAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TxtPaymentAmt, "Please Enter the Payment Amount")
        Me.LblDesc.Location = New System.Drawing.Point(405, 11)
        Me.LblDesc.Name = "LblDesc"
        Me.LblDesc.Size = New System.Drawing.Size(173, 18)
        Me.LblDesc.TabIndex = 92
        Me.LblDesc.Text = "Description of Payment(Optional)"
        Me.txtOtherDescPayment.Location = New System.Drawing.Point(609, 8)
        Me.txtOtherDescPayment.MaxLength = 149
        Me.txtOtherDescPayment.Name = "txtOtherDescPayment"
        Me.txtOtherDescPayment.Size = New System.Drawing.Size(226, 20)
        Me.txtOtherDescPayment.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtOtherDescPayment, "Please Enter the Payment Amount")
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2.Location = New System.Drawing.Point(725, 17)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(93, 20)
        Me.DateTimePicker2.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.DateTimePicker2, "Select the Date of Deduction")
        Me.DateTimePicker2.Value = New Date(2005, 12, 12, 0, 0, 0, 0)
        Me.Lbl24.Location = New System.Drawing.Point(478, 19)
        Me.Lbl24.Name = "Lbl24"
        Me.Lbl24.Size = New System.Drawing.Size(121, 18)
        Me.Lbl24.TabIndex = 103
        Me.Lbl24.Text = "324-Date of Deduction"
        Me.Lbl24.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblReason.Location = New System.Drawing.Point(477, 41)
        Me.LblReason.Name = "LblReason"
        Me.LblReason.Size = New System.Drawing.Size(135, 33)
        Me.LblReason.TabIndex = 100
        Me.LblReason.Text = "428 Reasons (A/B/C/T/Y)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Details in help file" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.CmbRemarks.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "A"
        RadListDataItem2.TextWrap = True
        RadListDataItem3.Text = "B"
        RadListDataItem3.TextWrap = True
        RadListDataItem4.Text = "C"
        RadListDataItem4.TextWrap = True
        RadListDataItem5.Text = "Y"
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
        Me.TextBox6.Location = New System.Drawing.Point(359, 42)
        Me.TextBox6.MaxLength = 15
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.Size = New System.Drawing.Size(112, 20)
        Me.TextBox6.TabIndex = 19
        Me.TextBox6.TabStop = False
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox6, "Please Enter the Payment Amount")
        Me.LblTaxDeducted.Location = New System.Drawing.Point(12, 45)
        Me.LblTaxDeducted.Name = "LblTaxDeducted"
        Me.LblTaxDeducted.Size = New System.Drawing.Size(126, 18)
        Me.LblTaxDeducted.TabIndex = 18
        Me.LblTaxDeducted.Text = "322-Total Tax Deducted"
        Me.TextBox5.Location = New System.Drawing.Point(359, 14)
        Me.TextBox5.MaxLength = 15
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(112, 20)
        Me.TextBox5.TabIndex = 17
        Me.TextBox5.TabStop = False
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox5, "Total Tax Deducted or Collected at source")
        Me.LblTaxDeductedandPayable.Location = New System.Drawing.Point(12, 16)
        Me.LblTaxDeductedandPayable.Name = "LblTaxDeductedandPayable"
        Me.LblTaxDeductedandPayable.Size = New System.Drawing.Size(244, 18)
        Me.LblTaxDeductedandPayable.TabIndex = 16
        Me.LblTaxDeductedandPayable.Text = "Total tax (deducted or collected )  and  Payable "
        Me.grpOtherRateTaxDeduction.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.grpOtherRateTaxDeduction.BackColor = System.Drawing.Color.Transparent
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
        Me.grpOtherRateTaxDeduction.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpOtherRateTaxDeduction.HeaderText = ""
        Me.grpOtherRateTaxDeduction.Location = New System.Drawing.Point(4, 421)
        Me.grpOtherRateTaxDeduction.Name = "grpOtherRateTaxDeduction"
        Me.grpOtherRateTaxDeduction.Size = New System.Drawing.Size(844, 232)
        Me.grpOtherRateTaxDeduction.TabIndex = 4
        Me.grpOtherRateTaxDeduction.TabStop = False
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(792, 193)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 18)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = ""
        Me.Label1.Visible = False
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(356, 18)
        Me.Label9.TabIndex = 123
        Me.Label9.Text = "Tax deducted at Source (Prescribed/Normal Rate)"
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Moccasin
        Me.Panel2.Location = New System.Drawing.Point(2, 63)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(29, 33)
        Me.Panel2.TabIndex = 116
        Me.Lbl31.Location = New System.Drawing.Point(11, 208)
        Me.Lbl31.Name = "Lbl31"
        Me.Lbl31.Size = New System.Drawing.Size(31, 18)
        Me.Lbl31.TabIndex = 118
        Me.Lbl31.Text = "Total"
        Me.TextBox12.Enabled = False
        Me.TextBox12.Location = New System.Drawing.Point(586, 204)
        Me.TextBox12.MaxLength = 15
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(170, 20)
        Me.TextBox12.TabIndex = 8
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox12, "Please Enter the Payment Amount")
        Me.txtOtherRateTotalOth.Enabled = False
        Me.txtOtherRateTotalOth.Location = New System.Drawing.Point(366, 204)
        Me.txtOtherRateTotalOth.MaxLength = 6
        Me.txtOtherRateTotalOth.Name = "txtOtherRateTotalOth"
        Me.txtOtherRateTotalOth.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateTotalOth.TabIndex = 116
        Me.txtOtherRateTotalOth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Panel1.Location = New System.Drawing.Point(4, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(834, 33)
        Me.Panel1.TabIndex = 115
        Me.TxtSHECPres.Location = New System.Drawing.Point(586, 169)
        Me.TxtSHECPres.MaxLength = 15
        Me.TxtSHECPres.Name = "TxtSHECPres"
        Me.TxtSHECPres.Size = New System.Drawing.Size(170, 20)
        Me.TxtSHECPres.TabIndex = 7
        Me.TxtSHECPres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtTDSPres.Location = New System.Drawing.Point(586, 73)
        Me.TxtTDSPres.MaxLength = 15
        Me.TxtTDSPres.Name = "TxtTDSPres"
        Me.TxtTDSPres.Size = New System.Drawing.Size(170, 20)
        Me.TxtTDSPres.TabIndex = 4
        Me.TxtTDSPres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TxtTDSPres, "Please Enter the Payment Amount")
        Me.TxtSurPres.Location = New System.Drawing.Point(586, 105)
        Me.TxtSurPres.MaxLength = 15
        Me.TxtSurPres.Name = "TxtSurPres"
        Me.TxtSurPres.Size = New System.Drawing.Size(170, 20)
        Me.TxtSurPres.TabIndex = 5
        Me.TxtSurPres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TxtSurPres, "Please Enter the Payment Amount")
        Me.TxtECessPres.Location = New System.Drawing.Point(586, 137)
        Me.TxtECessPres.MaxLength = 15
        Me.TxtECessPres.Name = "TxtECessPres"
        Me.TxtECessPres.Size = New System.Drawing.Size(170, 20)
        Me.TxtECessPres.TabIndex = 6
        Me.TxtECessPres.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TxtECessPres, "Please Enter the Payment Amount")
        Me.txtOtherRateSHECOth.Location = New System.Drawing.Point(366, 169)
        Me.txtOtherRateSHECOth.MaxLength = 8
        Me.txtOtherRateSHECOth.Name = "txtOtherRateSHECOth"
        Me.txtOtherRateSHECOth.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateSHECOth.TabIndex = 3
        Me.txtOtherRateSHECOth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOtherRateTDSOth.Location = New System.Drawing.Point(367, 73)
        Me.txtOtherRateTDSOth.MaxLength = 8
        Me.txtOtherRateTDSOth.Name = "txtOtherRateTDSOth"
        Me.txtOtherRateTDSOth.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateTDSOth.TabIndex = 0
        Me.txtOtherRateTDSOth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOtherRateSurchargeOth.Location = New System.Drawing.Point(366, 105)
        Me.txtOtherRateSurchargeOth.MaxLength = 8
        Me.txtOtherRateSurchargeOth.Name = "txtOtherRateSurchargeOth"
        Me.txtOtherRateSurchargeOth.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateSurchargeOth.TabIndex = 1
        Me.txtOtherRateSurchargeOth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOtherRateECOth.Location = New System.Drawing.Point(366, 137)
        Me.txtOtherRateECOth.MaxLength = 8
        Me.txtOtherRateECOth.Name = "txtOtherRateECOth"
        Me.txtOtherRateECOth.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateECOth.TabIndex = 2
        Me.txtOtherRateECOth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOtherRateSHECAct.BackColor = System.Drawing.SystemColors.Control
        Me.txtOtherRateSHECAct.Location = New System.Drawing.Point(148, 169)
        Me.txtOtherRateSHECAct.Name = "txtOtherRateSHECAct"
        Me.txtOtherRateSHECAct.ReadOnly = True
        Me.txtOtherRateSHECAct.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateSHECAct.TabIndex = 53
        Me.txtOtherRateSHECAct.TabStop = False
        Me.txtOtherRateTDSAct.BackColor = System.Drawing.SystemColors.Control
        Me.txtOtherRateTDSAct.Location = New System.Drawing.Point(148, 73)
        Me.txtOtherRateTDSAct.Name = "txtOtherRateTDSAct"
        Me.txtOtherRateTDSAct.ReadOnly = True
        Me.txtOtherRateTDSAct.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateTDSAct.TabIndex = 50
        Me.txtOtherRateTDSAct.TabStop = False
        Me.txtOtherRateSurchargeAct.BackColor = System.Drawing.SystemColors.Control
        Me.txtOtherRateSurchargeAct.Location = New System.Drawing.Point(148, 105)
        Me.txtOtherRateSurchargeAct.Name = "txtOtherRateSurchargeAct"
        Me.txtOtherRateSurchargeAct.ReadOnly = True
        Me.txtOtherRateSurchargeAct.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateSurchargeAct.TabIndex = 51
        Me.txtOtherRateSurchargeAct.TabStop = False
        Me.txtOtherRateECAct.BackColor = System.Drawing.SystemColors.Control
        Me.txtOtherRateECAct.Location = New System.Drawing.Point(148, 132)
        Me.txtOtherRateECAct.Name = "txtOtherRateECAct"
        Me.txtOtherRateECAct.ReadOnly = True
        Me.txtOtherRateECAct.Size = New System.Drawing.Size(170, 20)
        Me.txtOtherRateECAct.TabIndex = 52
        Me.txtOtherRateECAct.TabStop = False
        Me.Lbl7.Location = New System.Drawing.Point(11, 173)
        Me.Lbl7.Name = "Lbl7"
        Me.Lbl7.Size = New System.Drawing.Size(56, 18)
        Me.Lbl7.TabIndex = 6
        Me.Lbl7.Text = "321-SHEC"
        Me.Lbl6.Location = New System.Drawing.Point(11, 141)
        Me.Lbl6.Name = "Lbl6"
        Me.Lbl6.Size = New System.Drawing.Size(104, 18)
        Me.Lbl6.TabIndex = 5
        Me.Lbl6.Text = "321-Education Cess"
        Me.Lbl5.Location = New System.Drawing.Point(11, 109)
        Me.Lbl5.Name = "Lbl5"
        Me.Lbl5.Size = New System.Drawing.Size(79, 18)
        Me.Lbl5.TabIndex = 4
        Me.Lbl5.Text = "320-Surcharge"
        Me.Lbl4.Location = New System.Drawing.Point(11, 77)
        Me.Lbl4.Name = "Lbl4"
        Me.Lbl4.Size = New System.Drawing.Size(49, 18)
        Me.Lbl4.TabIndex = 3
        Me.Lbl4.Text = "319-TDS"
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
        Me.RadioButton21.AutoSize = True
        Me.RadioButton21.Location = New System.Drawing.Point(131, 197)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton21.TabIndex = 96
        Me.RadioButton21.TabStop = True
        Me.RadioButton21.Text = ""
        Me.RadioButton21.UseVisualStyleBackColor = True
        Me.RadioButton22.AutoSize = True
        Me.RadioButton22.Location = New System.Drawing.Point(239, 230)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton22.TabIndex = 95
        Me.RadioButton22.TabStop = True
        Me.RadioButton22.Text = ""
        Me.RadioButton22.UseVisualStyleBackColor = True
        Me.RadioButton23.AutoSize = True
        Me.RadioButton23.Location = New System.Drawing.Point(131, 230)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton23.TabIndex = 94
        Me.RadioButton23.TabStop = True
        Me.RadioButton23.Text = ""
        Me.RadioButton23.UseVisualStyleBackColor = True
        Me.RadioButton24.AutoSize = True
        Me.RadioButton24.Location = New System.Drawing.Point(12, 230)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton24.TabIndex = 93
        Me.RadioButton24.TabStop = True
        Me.RadioButton24.Text = ""
        Me.RadioButton24.UseVisualStyleBackColor = True
        Me.RadioButton25.AutoSize = True
        Me.RadioButton25.Location = New System.Drawing.Point(245, 187)
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton25.TabIndex = 92
        Me.RadioButton25.TabStop = True
        Me.RadioButton25.Text = ""
        Me.RadioButton25.UseVisualStyleBackColor = True
        Me.RadioButton26.AutoSize = True
        Me.RadioButton26.Location = New System.Drawing.Point(17, 182)
        Me.RadioButton26.Name = "RadioButton26"
        Me.RadioButton26.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton26.TabIndex = 91
        Me.RadioButton26.TabStop = True
        Me.RadioButton26.Text = ""
        Me.RadioButton26.UseVisualStyleBackColor = True
        Me.RadioButton27.AutoSize = True
        Me.RadioButton27.Location = New System.Drawing.Point(16, 197)
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton27.TabIndex = 90
        Me.RadioButton27.TabStop = True
        Me.RadioButton27.Text = ""
        Me.RadioButton27.UseVisualStyleBackColor = True
        Me.RadioButton28.AutoSize = True
        Me.RadioButton28.Location = New System.Drawing.Point(245, 207)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton28.TabIndex = 89
        Me.RadioButton28.TabStop = True
        Me.RadioButton28.Text = ""
        Me.RadioButton28.UseVisualStyleBackColor = True
        Me.RadioButton29.AutoSize = True
        Me.RadioButton29.Location = New System.Drawing.Point(131, 174)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton29.TabIndex = 88
        Me.RadioButton29.TabStop = True
        Me.RadioButton29.Text = ""
        Me.RadioButton29.UseVisualStyleBackColor = True
        Me.RadioButton30.AutoSize = True
        Me.RadioButton30.Location = New System.Drawing.Point(245, 164)
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton30.TabIndex = 87
        Me.RadioButton30.TabStop = True
        Me.RadioButton30.Text = ""
        Me.RadioButton30.UseVisualStyleBackColor = True
        Me.btnDecrease.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDecrease.Location = New System.Drawing.Point(39, 153)
        Me.btnDecrease.Name = "btnDecrease"
        Me.btnDecrease.Size = New System.Drawing.Size(30, 23)
        Me.btnDecrease.TabIndex = 86
        Me.btnDecrease.Text = "<"
        Me.btnIncrease.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIncrease.Location = New System.Drawing.Point(80, 153)
        Me.btnIncrease.Name = "btnIncrease"
        Me.btnIncrease.Size = New System.Drawing.Size(30, 23)
        Me.btnIncrease.TabIndex = 85
        Me.btnIncrease.Text = ">"
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(291, 92)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(108, 17)
        Me.RadioButton10.TabIndex = 84
        Me.RadioButton10.TabStop = True
        Me.RadioButton10.Text = ""
        Me.RadioButton10.UseVisualStyleBackColor = True
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(291, 118)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton9.TabIndex = 83
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.Text = ""
        Me.RadioButton9.UseVisualStyleBackColor = True
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(291, 141)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton8.TabIndex = 82
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.Text = ""
        Me.RadioButton8.UseVisualStyleBackColor = True
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(175, 141)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton7.TabIndex = 81
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Text = ""
        Me.RadioButton7.UseVisualStyleBackColor = True
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(175, 110)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton6.TabIndex = 80
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = ""
        Me.RadioButton6.UseVisualStyleBackColor = True
        Me.Label31.Location = New System.Drawing.Point(95, 106)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(45, 18)
        Me.Label31.TabIndex = 79
        Me.Label31.Text = ""
        Me.Label30.Location = New System.Drawing.Point(95, 122)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(45, 18)
        Me.Label30.TabIndex = 78
        Me.Label30.Text = ""
        Me.Label29.Location = New System.Drawing.Point(95, 135)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(45, 18)
        Me.Label29.TabIndex = 77
        Me.Label29.Text = ""
        Me.Label28.Location = New System.Drawing.Point(39, 60)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(45, 18)
        Me.Label28.TabIndex = 76
        Me.Label28.Text = ""
        Me.Label27.Location = New System.Drawing.Point(32, 122)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(45, 18)
        Me.Label27.TabIndex = 75
        Me.Label27.Text = ""
        Me.Label26.Location = New System.Drawing.Point(32, 137)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(45, 18)
        Me.Label26.TabIndex = 74
        Me.Label26.Text = ""
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(298, 65)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton5.TabIndex = 73
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = ""
        Me.RadioButton5.UseVisualStyleBackColor = True
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(183, 66)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton4.TabIndex = 72
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = ""
        Me.RadioButton4.UseVisualStyleBackColor = True
        Me.Label25.Location = New System.Drawing.Point(32, 106)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(45, 18)
        Me.Label25.TabIndex = 71
        Me.Label25.Text = ""
        Me.Label24.Location = New System.Drawing.Point(69, 73)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 18)
        Me.Label24.TabIndex = 70
        Me.Label24.Text = ""
        Me.Label23.Location = New System.Drawing.Point(12, 73)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(45, 18)
        Me.Label23.TabIndex = 69
        Me.Label23.Text = ""
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(298, 36)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton3.TabIndex = 68
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = ""
        Me.RadioButton3.UseVisualStyleBackColor = True
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(191, 42)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton2.TabIndex = 67
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = ""
        Me.RadioButton2.UseVisualStyleBackColor = True
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(175, 27)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton1.TabIndex = 66
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = ""
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.ToolStrip2.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ToolStrip2.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsBtnPanelOk, Me.ToolStripSeparator12, Me.tlsBtnPanelClose, Me.tlslblSectionNo, Me.tlslblSectionName})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(37, 25)
        Me.ToolStrip2.TabIndex = 65
        Me.ToolStrip2.Text = "ToolStrip2"
        Me.tlsBtnPanelOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tlsBtnPanelOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnPanelOk.Name = "tlsBtnPanelOk"
        Me.tlsBtnPanelOk.Size = New System.Drawing.Size(27, 17)
        Me.tlsBtnPanelOk.Text = "OK"
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        Me.tlsBtnPanelClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tlsBtnPanelClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsBtnPanelClose.Name = "tlsBtnPanelClose"
        Me.tlsBtnPanelClose.Size = New System.Drawing.Size(43, 17)
        Me.tlsBtnPanelClose.Text = "Close"
        Me.tlslblSectionNo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlslblSectionNo.Name = "tlslblSectionNo"
        Me.tlslblSectionNo.Size = New System.Drawing.Size(109, 13)
        Me.tlslblSectionNo.Text = "ToolStripLabel1"
        Me.tlslblSectionName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlslblSectionName.Name = "tlslblSectionName"
        Me.tlslblSectionName.Size = New System.Drawing.Size(109, 13)
        Me.tlslblSectionName.Text = "ToolStripLabel2"
        Me.Label21.Location = New System.Drawing.Point(116, 29)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(45, 18)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = ""
        Me.Label20.Location = New System.Drawing.Point(86, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(45, 18)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = ""
        Me.Label19.Location = New System.Drawing.Point(18, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(45, 18)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = ""
        Me.Label18.Location = New System.Drawing.Point(18, 32)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(45, 18)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = ""
        Me.Label2.Location = New System.Drawing.Point(95, 135)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 18)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = ""
        Me.Label3.Location = New System.Drawing.Point(39, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 18)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = ""
        Me.Label40.Location = New System.Drawing.Point(116, 29)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(45, 18)
        Me.Label40.TabIndex = 3
        Me.Label40.Text = ""
        Me.Label41.Location = New System.Drawing.Point(86, 48)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(45, 18)
        Me.Label41.TabIndex = 2
        Me.Label41.Text = ""
        Me.Label42.Location = New System.Drawing.Point(18, 48)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(45, 18)
        Me.Label42.TabIndex = 1
        Me.Label42.Text = ""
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
        Me.cmbOtherSectionCode.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem7.Text = "193"
        RadListDataItem7.TextWrap = True
        Me.cmbOtherSectionCode.Items.Add(RadListDataItem7)
        Me.cmbOtherSectionCode.Location = New System.Drawing.Point(151, 155)
        Me.cmbOtherSectionCode.Name = "cmbOtherSectionCode"
        Me.cmbOtherSectionCode.Size = New System.Drawing.Size(86, 20)
        Me.cmbOtherSectionCode.TabIndex = 100
        Me.ToolTip1.SetToolTip(Me.cmbOtherSectionCode, "Select the Section of Payment")
        Me.Lbl1.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1.Location = New System.Drawing.Point(17, 158)
        Me.Lbl1.Name = "Lbl1"
        Me.Lbl1.Size = New System.Drawing.Size(103, 18)
        Me.Lbl1.TabIndex = 99
        Me.Lbl1.Text = "Section of Payment"
        Me.CheckBox1.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox1.Location = New System.Drawing.Point(597, 74)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(223, 20)
        Me.CheckBox1.TabIndex = 20
        Me.CheckBox1.Text = "Save it for Revised Return"
        Me.CheckBox1.Visible = False
        Me.GroupBox2.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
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
        Me.GroupBox2.HeaderText = "Challan Information"
        Me.GroupBox2.Location = New System.Drawing.Point(4, 44)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(872, 105)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Challan Information"
        Me.txtChallan.Location = New System.Drawing.Point(776, 14)
        Me.txtChallan.MaxLength = 15
        Me.txtChallan.Name = "txtChallan"
        Me.txtChallan.ReadOnly = True
        Me.txtChallan.Size = New System.Drawing.Size(90, 20)
        Me.txtChallan.TabIndex = 133
        Me.txtChallan.TabStop = False
        Me.txtChallan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label36.Location = New System.Drawing.Point(639, 17)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(64, 18)
        Me.Label36.TabIndex = 132
        Me.Label36.Text = "Challan No."
        Me.txtDateDeposit.Location = New System.Drawing.Point(363, 14)
        Me.txtDateDeposit.MaxLength = 15
        Me.txtDateDeposit.Name = "txtDateDeposit"
        Me.txtDateDeposit.ReadOnly = True
        Me.txtDateDeposit.Size = New System.Drawing.Size(86, 20)
        Me.txtDateDeposit.TabIndex = 129
        Me.txtDateDeposit.TabStop = False
        Me.txtDateDeposit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label34.Location = New System.Drawing.Point(241, 17)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(137, 18)
        Me.Label34.TabIndex = 128
        Me.Label34.Text = "Date on which tax Deposit"
        Me.txtBSR.Location = New System.Drawing.Point(147, 14)
        Me.txtBSR.MaxLength = 15
        Me.txtBSR.Name = "txtBSR"
        Me.txtBSR.ReadOnly = True
        Me.txtBSR.Size = New System.Drawing.Size(85, 20)
        Me.txtBSR.TabIndex = 127
        Me.txtBSR.TabStop = False
        Me.txtBSR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label17.Location = New System.Drawing.Point(7, 17)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(55, 18)
        Me.Label17.TabIndex = 126
        Me.Label17.Text = "BSR Code"
        Me.txtTDSDetails.Location = New System.Drawing.Point(147, 46)
        Me.txtTDSDetails.MaxLength = 15
        Me.txtTDSDetails.Name = "txtTDSDetails"
        Me.txtTDSDetails.ReadOnly = True
        Me.txtTDSDetails.Size = New System.Drawing.Size(86, 20)
        Me.txtTDSDetails.TabIndex = 125
        Me.txtTDSDetails.TabStop = False
        Me.txtTDSDetails.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label16.Location = New System.Drawing.Point(7, 49)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(155, 18)
        Me.Label16.TabIndex = 124
        Me.Label16.Text = "TDS +Surcharge + EC + SHEC"
        Me.txtOthers.Location = New System.Drawing.Point(363, 46)
        Me.txtOthers.MaxLength = 15
        Me.txtOthers.Name = "txtOthers"
        Me.txtOthers.ReadOnly = True
        Me.txtOthers.Size = New System.Drawing.Size(86, 20)
        Me.txtOthers.TabIndex = 123
        Me.txtOthers.TabStop = False
        Me.txtOthers.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtInerest.Location = New System.Drawing.Point(540, 46)
        Me.txtInerest.MaxLength = 15
        Me.txtInerest.Name = "txtInerest"
        Me.txtInerest.ReadOnly = True
        Me.txtInerest.Size = New System.Drawing.Size(86, 20)
        Me.txtInerest.TabIndex = 122
        Me.txtInerest.TabStop = False
        Me.txtInerest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label15.Location = New System.Drawing.Point(460, 49)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 18)
        Me.Label15.TabIndex = 121
        Me.Label15.Text = "Interest"
        Me.Label14.Location = New System.Drawing.Point(241, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 18)
        Me.Label14.TabIndex = 120
        Me.Label14.Text = "Others"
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
        Me.txtTotChlnAmount.Location = New System.Drawing.Point(776, 46)
        Me.txtTotChlnAmount.MaxLength = 15
        Me.txtTotChlnAmount.Name = "txtTotChlnAmount"
        Me.txtTotChlnAmount.ReadOnly = True
        Me.txtTotChlnAmount.Size = New System.Drawing.Size(90, 20)
        Me.txtTotChlnAmount.TabIndex = 118
        Me.txtTotChlnAmount.TabStop = False
        Me.txtTotChlnAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 81)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(249, 18)
        Me.Label12.TabIndex = 119
        Me.Label12.Text = "Balance available for allocation Rs."
        Me.Label13.Location = New System.Drawing.Point(639, 49)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(115, 18)
        Me.Label13.TabIndex = 119
        Me.Label13.Text = "Total Challan Amount"
        Me.Label11.Location = New System.Drawing.Point(13, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(106, 18)
        Me.Label11.TabIndex = 103
        Me.Label11.Text = "Select Challan Serial"
        Me.cmbChlnSerial.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbChlnSerial.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem8.TextWrap = True
        Me.cmbChlnSerial.Items.Add(RadListDataItem8)
        Me.cmbChlnSerial.Location = New System.Drawing.Point(237, 11)
        Me.cmbChlnSerial.Name = "cmbChlnSerial"
        Me.cmbChlnSerial.Size = New System.Drawing.Size(108, 20)
        Me.cmbChlnSerial.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbChlnSerial, "Please Select the Deductee Name")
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
        Me.BtnCreateEmp.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnCreateEmp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnCreateEmp.ForeColor = System.Drawing.Color.Black
        Me.BtnCreateEmp.Location = New System.Drawing.Point(454, 18)
        Me.BtnCreateEmp.Name = "BtnCreateEmp"
        Me.BtnCreateEmp.Size = New System.Drawing.Size(147, 23)
        Me.BtnCreateEmp.TabIndex = 103
        Me.BtnCreateEmp.TabStop = False
        Me.BtnCreateEmp.Text = "&Create New Deductee"
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(454, 49)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(147, 22)
        Me.Button2.TabIndex = 102
        Me.Button2.TabStop = False
        Me.Button2.Text = "S&earch"
        Me.CboDeDeducteeName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CboDeDeducteeName.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CboDeDeducteeName.Location = New System.Drawing.Point(237, 94)
        Me.CboDeDeducteeName.Name = "CboDeDeducteeName"
        Me.CboDeDeducteeName.Size = New System.Drawing.Size(108, 20)
        Me.CboDeDeducteeName.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.CboDeDeducteeName, "Please Select the Deductee Name")
        Me.CboDeducteePAN.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CboDeducteePAN.Location = New System.Drawing.Point(237, 69)
        Me.CboDeducteePAN.Name = "CboDeducteePAN"
        Me.CboDeducteePAN.Size = New System.Drawing.Size(108, 20)
        Me.CboDeducteePAN.TabIndex = 2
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
        Me.CboDeducteeCode.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CboDeducteeCode.Location = New System.Drawing.Point(237, 37)
        Me.CboDeducteeCode.Name = "CboDeducteeCode"
        Me.CboDeducteeCode.Size = New System.Drawing.Size(108, 20)
        Me.CboDeducteeCode.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.CboDeducteeCode, "Please Select the Deductee Code")
        Me.Lbl14.Location = New System.Drawing.Point(13, 99)
        Me.Lbl14.Name = "Lbl14"
        Me.Lbl14.Size = New System.Drawing.Size(59, 18)
        Me.Lbl14.TabIndex = 2
        Me.Lbl14.Text = "316-Name"
        Me.Lbl13.Location = New System.Drawing.Point(13, 40)
        Me.Lbl13.Name = "Lbl13"
        Me.Lbl13.Size = New System.Drawing.Size(111, 18)
        Me.Lbl13.TabIndex = 0
        Me.Lbl13.Text = "314-Deductee Sr. No"
        Me.Lbl15.Location = New System.Drawing.Point(12, 72)
        Me.Lbl15.Name = "Lbl15"
        Me.Lbl15.Size = New System.Drawing.Size(51, 18)
        Me.Lbl15.TabIndex = 4
        Me.Lbl15.Text = "315-PAN"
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
        Me.HLP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.HLP1.ForeColor = System.Drawing.Color.Black
        Me.HLP1.Location = New System.Drawing.Point(823, 40)
        Me.HLP1.Name = "HLP1"
        Me.HLP1.Size = New System.Drawing.Size(18, 22)
        Me.HLP1.TabIndex = 104
        Me.HLP1.Text = "!"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(899, 710)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grpOtherRateTaxDeduction)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Lbl1)
        Me.Controls.Add(Me.cmbOtherSectionCode)
        Me.Controls.Add(Me.btnOtherSelOption)
        Me.Controls.Add(Me.pnl193OptionSelect)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOtherSectionCalculation2013"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Annexure"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.grpOtherRateTaxDeduction.ResumeLayout(False)
        Me.grpOtherRateTaxDeduction.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnl193OptionSelect.ResumeLayout(False)
        Me.pnl193OptionSelect.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement2)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement3)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement4)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement5)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement6)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement7)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.GroupBox2.Controls.Add(Me.txtFees)
        Me.txtFees.SetBounds(540, 72, 160, 22)
        Me.Panel3.Controls.Add(Me.TxtPaymentAmtA)
        Me.TxtPaymentAmtA.SetBounds(216, 31, 160, 22)
        Me.GroupBox1.Controls.Add(Me.chkBox194N3Preceeding)
        Me.chkBox194N3Preceeding.Text = "Box 194N3Preceeding"
        Me.chkBox194N3Preceeding.SetBounds(13, 125, 160, 22)
        Me.Controls.Add(Me.lblTCSDropCap)
        Me.lblTCSDropCap.Text = "TCSDrop Cap"
        Me.lblTCSDropCap.SetBounds(151, 181, 160, 22)
        Me.GroupBox4.Controls.Add(Me.lblDateOfChallan)
        Me.lblDateOfChallan.Text = "Date Of Challan"
        Me.lblDateOfChallan.SetBounds(477, 67, 160, 22)
        Me.GroupBox4.Controls.Add(Me.txtDateOfChallan)
        Me.txtDateOfChallan.SetBounds(725, 67, 160, 22)
        Me.Controls.Add(Me.btn194NApplicability)
        Me.btn194NApplicability.Text = "194NApplicability"
        Me.btn194NApplicability.SetBounds(248, 179, 160, 22)
        Me.GroupBox1.Controls.Add(Me.IsNewRegime27Q)
        Me.IsNewRegime27Q.Text = "Is New Regime 27Q"
        Me.IsNewRegime27Q.SetBounds(237, 120, 160, 22)
        Me.Panel3.Controls.Add(Me.threshLimit)
        ' the threshold tick: captioned, placed on the amount's row and shown by the code (26Q from 2025), hidden until then
        Me.threshLimit.Text = ""
        Me.threshLimit.SetBounds(216, 31, 300, 22)
        Me.threshLimit.Visible = False
        Me.Panel3.Controls.Add(Me.Lbl3)
        Me.Lbl3.SetBounds(216, 31, 160, 22)
        Me.Controls.Add(Me.Panel4)
        Me.Panel4.SetBounds(10, 748, 740, 120)
        Me.Controls.Add(Me.Panel5)
        Me.Panel5.SetBounds(10, 876, 740, 120)
        Me.Controls.Add(Me.Panel6)
        Me.Panel6.SetBounds(10, 1004, 740, 120)
        Me.Controls.Add(Me.Panel8)
        Me.Panel8.SetBounds(10, 1132, 740, 120)
        Me.Controls.Add(Me.Panel7)
        Me.Panel7.SetBounds(10, 1260, 740, 120)
        Me.Controls.Add(Me.Panel9)
        Me.Panel9.SetBounds(10, 1388, 740, 120)
        Me.Controls.Add(Me.Panel10)
        Me.Panel10.SetBounds(10, 1516, 740, 120)
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnSaveNext)
        Me.tlsBtnSaveNext.Text = "Save and &Next"
        Me.CommandBarStripElement1.Items.Add(Me.TlsBtnSaveNew)
        Me.TlsBtnSaveNew.Text = "&Save and New"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnSaveClose)
        Me.tlsBtnSaveClose.Text = "Sa&ve and Close"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton1)
        Me.ToolStripButton1.Text = "New"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.ToolStripButton2.Text = "&Edit"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton3)
        Me.ToolStripButton3.Text = "Save"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton5)
        Me.ToolStripButton5.Text = "&Print"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnOtherCalcCancel)
        Me.tlsBtnOtherCalcCancel.Text = "C&ancel"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton6)
        Me.ToolStripButton6.Text = "&Close"
        Me.Controls.Add(Me.Lbl26)
        Me.Lbl26.Text = "Amount (Rs.)"
        Me.Lbl26.SetBounds(10, 1644, 160, 22)
        Me.Controls.Add(Me.Lbl23)
        Me.Lbl23.Text = "TDS Rate (if Edit)"
        Me.Lbl23.SetBounds(195, 1644, 160, 22)
        Me.Controls.Add(Me.Lbl20)
        Me.Lbl20.Text = "TDS Rate"
        Me.Lbl20.SetBounds(380, 1644, 160, 22)
        Me.Controls.Add(Me.Lbl17)
        Me.Lbl17.Text = "Particulars"
        Me.Lbl17.SetBounds(565, 1644, 160, 22)
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarButton1)
        Me.CommandBarButton1.Text = "Attach Files"
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarSeparator4)
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarSeparator3)
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarSeparator2)
        Me.Controls.Add(Me.PanelTAX)
        Me.PanelTAX.SetBounds(10, 1672, 740, 120)
        Me.Controls.Add(Me.lblDedTIN)
        Me.lblDedTIN.Text = "Ded TIN"
        Me.lblDedTIN.SetBounds(10, 1800, 160, 22)
        Me.Controls.Add(Me.txtDedTIN)
        Me.txtDedTIN.SetBounds(195, 1800, 160, 22)
        Me.Controls.Add(Me.lblDedAddress)
        Me.lblDedAddress.Text = "Ded Address"
        Me.lblDedAddress.SetBounds(380, 1800, 160, 22)
        Me.Controls.Add(Me.txtDedAddress)
        Me.txtDedAddress.SetBounds(565, 1800, 160, 22)
        Me.Controls.Add(Me.lblDedContactNo)
        Me.lblDedContactNo.Text = "Ded Contact No"
        Me.lblDedContactNo.SetBounds(10, 1828, 160, 22)
        Me.Controls.Add(Me.txtDedContactNo)
        Me.txtDedContactNo.SetBounds(195, 1828, 160, 22)
        Me.Controls.Add(Me.lblDedEmailId)
        Me.lblDedEmailId.Text = "Ded Email Id"
        Me.lblDedEmailId.SetBounds(380, 1828, 160, 22)
        Me.Controls.Add(Me.txtDedEmailId)
        Me.txtDedEmailId.SetBounds(565, 1828, 160, 22)
        Me.Controls.Add(Me.LblCountryRemittance)
        Me.LblCountryRemittance.Text = "Country Remittance"
        Me.LblCountryRemittance.SetBounds(10, 1856, 160, 22)
        Me.Controls.Add(Me.CmbtxtCountryremittance)
        Me.CmbtxtCountryremittance.SetBounds(195, 1856, 160, 22)
        Me.Controls.Add(Me.CmbtxtNatureRemittance)
        Me.CmbtxtNatureRemittance.SetBounds(380, 1856, 160, 22)
        Me.Controls.Add(Me.CmbtxtTdsDTaa)
        Me.CmbtxtTdsDTaa.SetBounds(565, 1856, 160, 22)
        Me.Controls.Add(Me.txtUniqAck15CA)
        Me.txtUniqAck15CA.SetBounds(10, 1884, 160, 22)
        Me.Controls.Add(Me.LblUniqueAck15CA)
        Me.LblUniqueAck15CA.Text = "Unique Ack 15CA"
        Me.LblUniqueAck15CA.SetBounds(195, 1884, 160, 22)
        Me.Controls.Add(Me.LblNatureRemittance)
        Me.LblNatureRemittance.Text = "Nature Remittance"
        Me.LblNatureRemittance.SetBounds(380, 1884, 160, 22)
        Me.Controls.Add(Me.LblTDSrateITACT)
        Me.LblTDSrateITACT.Text = "TDSrate ITACT"
        Me.LblTDSrateITACT.SetBounds(565, 1884, 160, 22)
        Me.Controls.Add(Me.txtCertificateno197)
        Me.txtCertificateno197.SetBounds(10, 1912, 160, 22)
        Me.Controls.Add(Me.LblCertificateno)
        Me.LblCertificateno.Text = "Certificateno"
        Me.LblCertificateno.SetBounds(195, 1912, 160, 22)
        Me.Controls.Add(Me.lblstarnature)
        Me.lblstarnature.Text = "starnature"
        Me.lblstarnature.SetBounds(380, 1912, 160, 22)
        Me.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer1.SetBounds(10, 1940, 740, 120)
        Me.Controls.Add(Me.Lbl261)
        Me.Lbl261.Text = ""
        Me.Lbl261.SetBounds(10, 2068, 160, 22)
        Me.Controls.Add(Me.Lbl231)
        Me.Lbl231.Text = ""
        Me.Lbl231.SetBounds(195, 2068, 160, 22)
        Me.Controls.Add(Me.Lbl201)
        Me.Lbl201.Text = ""
        Me.Lbl201.SetBounds(380, 2068, 160, 22)
        Me.Controls.Add(Me.Lbl171)
        Me.Lbl171.Text = ""
        Me.Lbl171.SetBounds(565, 2068, 160, 22)
        Me.Controls.Add(Me.PnlSurch201327Q)
        ' the surcharge boxes (10%/15%, 25%/37%) in their panel, one a row, wide enough for the captions the code gives
        ' them; the panel and the boxes the code shows itself hidden until then
        Me.PnlSurch201327Q.SetBounds(10, 2096, 300, 104)
        Me.PnlSurch201327Q.Visible = False
        Me.PnlSurch201327Q.Controls.Add(Me.CheckBox3)
        Me.CheckBox3.Text = ""
        Me.CheckBox3.SetBounds(0, 26, 300, 22)
        Me.CheckBox3.Visible = False
        Me.PnlSurch201327Q.Controls.Add(Me.CheckBox2)
        Me.CheckBox2.Text = ""
        Me.CheckBox2.SetBounds(0, 0, 300, 22)
        ' In the amount panel, in the rows the code gives them (ShowHide26QSectionMsg194I194A): the note under the amount,
        ' 27EQ's LRS box at the left of its note, which captions it, and the cash-withdrawal rows
        Me.Panel3.Controls.Add(Me.lblMsg26Q194I194A)
        Me.lblMsg26Q194I194A.Text = ""
        Me.lblMsg26Q194I194A.SetBounds(11, 32, 160, 22)
        Me.lblMsg26Q194I194A.Visible = False
        Me.Panel3.Controls.Add(Me.LblAmtPaymentA)
        Me.LblAmtPaymentA.Text = ""
        Me.LblAmtPaymentA.SetBounds(11, 75, 160, 22)
        Me.LblAmtPaymentA.Visible = False
        Me.Panel3.Controls.Add(Me.chkLRSRemittance)
        Me.chkLRSRemittance.Text = ""
        Me.chkLRSRemittance.SetBounds(11, 76, 36, 18)
        Me.Panel3.Controls.Add(Me.LblAmtPaymentB)
        Me.LblAmtPaymentB.Text = ""
        Me.LblAmtPaymentB.SetBounds(11, 52, 160, 22)
        Me.LblAmtPaymentB.Visible = False
        Me.Panel3.Controls.Add(Me.TxtPaymentAmtB)
        Me.TxtPaymentAmtB.SetBounds(318, 52, 98, 20)
        Me.TxtPaymentAmtB.Visible = False
        Me.PnlSurch201327Q.Controls.Add(Me.CheckBox5)
        Me.CheckBox5.Text = ""
        Me.CheckBox5.SetBounds(0, 78, 300, 22)
        Me.CheckBox5.Visible = False
        Me.PnlSurch201327Q.Controls.Add(Me.CheckBox4)
        Me.CheckBox4.Text = ""
        Me.CheckBox4.SetBounds(0, 52, 300, 22)
        Me.CheckBox4.Visible = False
        Me.Controls.Add(Me.Label37)
        Me.Label37.Text = ""
        Me.Label37.SetBounds(195, 2280, 160, 22)
        Me.Controls.Add(Me.RadioButton37)
        Me.RadioButton37.Text = ""
        Me.RadioButton37.Visible = False
        Me.RadioButton37.SetBounds(380, 2280, 160, 22)
        Me.Controls.Add(Me.RadLabel1)
        Me.RadLabel1.Text = ""
        Me.RadLabel1.SetBounds(565, 2280, 160, 22)
        Me.Controls.Add(Me.lblChallanDeposited)
        Me.lblChallanDeposited.Text = ""
        Me.lblChallanDeposited.SetBounds(10, 2308, 160, 22)
        Me.lblChallanDeposited.Visible = False
        Me.Controls.Add(Me.txtChallanDeposited)
        Me.txtChallanDeposited.SetBounds(195, 2308, 160, 22)
        Me.Controls.Add(Me.chkWhetherLibleTDS)
        Me.chkWhetherLibleTDS.Text = ""
        Me.chkWhetherLibleTDS.SetBounds(380, 2308, 160, 22)
        Me.chkWhetherLibleTDS.Visible = False
        Me.Controls.Add(Me.lblWhetherLiableTDS)
        Me.lblWhetherLiableTDS.Text = ""
        Me.lblWhetherLiableTDS.SetBounds(565, 2308, 160, 22)
        Me.lblWhetherLiableTDS.Visible = False
        Me.Controls.Add(Me.TaxCollectible206C)
        Me.TaxCollectible206C.Text = ""
        Me.TaxCollectible206C.SetBounds(10, 2336, 160, 22)
        Me.TaxCollectible206C.Visible = False
        Me.Controls.Add(Me.TaxDeductible206C)
        Me.TaxDeductible206C.Text = ""
        Me.TaxDeductible206C.SetBounds(195, 2336, 160, 22)
        Me.TaxDeductible206C.Visible = False
        Me.Controls.Add(Me.NonFiler206AB_CCA)
        Me.NonFiler206AB_CCA.Text = ""
        Me.NonFiler206AB_CCA.SetBounds(380, 2336, 160, 22)
        Me.Controls.Add(Me.btnInfo)
        Me.btnInfo.Text = "Info"
        Me.btnInfo.SetBounds(565, 2336, 100, 22)
        Me.Controls.Add(Me.RadioButton38)
        Me.RadioButton38.Text = ""
        Me.RadioButton38.Visible = False
        Me.RadioButton38.SetBounds(10, 2364, 160, 22)
        Me.Controls.Add(Me.Label38)
        Me.Label38.Text = ""
        Me.Label38.SetBounds(195, 2364, 160, 22)
        Me.Controls.Add(Me.RadioButton39)
        Me.RadioButton39.Text = ""
        Me.RadioButton39.Visible = False
        Me.RadioButton39.SetBounds(380, 2364, 160, 22)
        Me.Controls.Add(Me.Label39)
        Me.Label39.Text = ""
        Me.Label39.SetBounds(565, 2364, 160, 22)
        Me.Controls.Add(Me.RadioButton41)
        Me.RadioButton41.Text = ""
        Me.RadioButton41.Visible = False
        Me.RadioButton41.SetBounds(10, 2392, 160, 22)
        Me.Controls.Add(Me.RadioButton42)
        Me.RadioButton42.Text = ""
        Me.RadioButton42.Visible = False
        Me.RadioButton42.SetBounds(195, 2392, 160, 22)
        Me.Controls.Add(Me.Panel2)
        Me.Panel2.SetBounds(10, 2420, 740, 120)
        Me.Controls.Add(Me.Label41)
        Me.Label41.SetBounds(10, 2548, 160, 22)
        Me.Controls.Add(Me.Chkbookentry2)
        Me.Chkbookentry2.SetBounds(195, 2548, 160, 22)
        ' The payment date beside its caption Lbl3 in the amount panel (the code puts it 150 right of the caption's end); 27EQ's
        ' total value of transactions on the panel's first row (the code's), its box as wide as the amount's
        Me.Panel3.Controls.Add(Me.DateTimePicker1)
        Me.DateTimePicker1.SetBounds(743, 100, 94, 20)
        Me.Panel3.Controls.Add(Me.TxtTotalValueofPurchase)
        Me.TxtTotalValueofPurchase.SetBounds(218, 11, 98, 20)
        Me.Controls.Add(Me.Label40)
        Me.Label40.SetBounds(10, 2576, 160, 22)
        Me.Controls.Add(Me.Label42)
        Me.Label42.SetBounds(195, 2576, 160, 22)
        Me.Controls.Add(Me.Label3)
        Me.Label3.SetBounds(380, 2576, 160, 22)
        Me.Panel3.Controls.Add(Me.Lbl25)
        Me.Lbl25.SetBounds(11, 11, 160, 22)
        Me.Controls.Add(Me.Label2)
        Me.Label2.SetBounds(10, 2604, 160, 22)
        Me.CmbtxtTdsDTaa.Items.AddRange(New String() {"", "A", "B"})
        Me.CmbtxtTdsDTaa.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        CType(Me.Chkbookentry2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtTotalValueofPurchase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSurchargeCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAmtPayment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtPaymentAmt, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherRateTotalOth, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Lbl7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl4, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOtherSelOption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbOtherSectionCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtChallan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.BtnCreateEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CboDeDeducteeName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CboDeducteePAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CboDeducteeCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lbl15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HLP1, System.ComponentModel.ISupportInitialize).EndInit()
        ' Amount panel: the code's rows (the amount, or 27EQ's total value, and the threshold tick at 11; the note at 32; the
        ' cash-withdrawal amounts at 52 and 75; 27EQ's amount at 56, its LRS box and note at 76); below them the description
        ' and the date of payment's caption (placed after the amount by the code; two lines, the picker 150 after it); the
        ' rows below the panel 68 lower
        Me.Panel3.Size = New System.Drawing.Size(940, 126)
        Me.Lbl3.AutoSize = False
        Me.Lbl3.Bounds = New System.Drawing.Rectangle(446, 97, 147, 27)
        Me.LblDesc.Location = New System.Drawing.Point(7, 103)
        Me.txtOtherDescPayment.Bounds = New System.Drawing.Rectangle(218, 100, 218, 20)
        For Each below As Control In Me.Controls
            If below IsNot Me.Panel3 AndAlso below.Top >= 421 Then below.Top += 68
        Next
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
