Partial Class FrmTaxDepositTrial2013
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CHKBookEntry As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDtBankName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbDtBankName As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtDtDateDeposit As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDtBankCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtBankCode As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDtDateDeposit As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDtChallanNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtChallanNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDtTotalAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtTotalAmount As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDtIncomeTax As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtOthers As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtOthers As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtInterest As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtInterest As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtEducationCess As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtEducationCess As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtSurcharge As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDtIncomeTax As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtSurcharge As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDDOSeq As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt24G As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDDOSeq As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbl24G As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PnlChallDetails As Telerik.WinControls.UI.RadPanel
    Friend WithEvents PnlChallanDetal2 As Telerik.WinControls.UI.RadPanel

    Friend WithEvents ToolTip1 As ToolTip

    'The designer's layout is not in the repository: every declared control is created here and placed
    'in the plainest way, where the code uses it (command bar on top; challan fields left, amounts right; pending deductions below).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label19 = New Telerik.WinControls.UI.RadLabel()
        Me.Label17 = New Telerik.WinControls.UI.RadLabel()
        Me.CHKBookEntry = New Telerik.WinControls.UI.RadCheckBox()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.lblDtBankName = New Telerik.WinControls.UI.RadLabel()
        Me.cmbDtBankName = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtDtDateDeposit = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDtBankCode = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDtBankCode = New Telerik.WinControls.UI.RadLabel()
        Me.lblDtDateDeposit = New Telerik.WinControls.UI.RadLabel()
        Me.lblDtChallanNo = New Telerik.WinControls.UI.RadLabel()
        Me.txtDtChallanNo = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDtTotalAmount = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDtTotalAmount = New Telerik.WinControls.UI.RadLabel()
        Me.lblDtIncomeTax = New Telerik.WinControls.UI.RadLabel()
        Me.txtDtOthers = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDtOthers = New Telerik.WinControls.UI.RadLabel()
        Me.txtDtInterest = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDtInterest = New Telerik.WinControls.UI.RadLabel()
        Me.txtDtEducationCess = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDtEducationCess = New Telerik.WinControls.UI.RadLabel()
        Me.txtDtSurcharge = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDtIncomeTax = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDtSurcharge = New Telerik.WinControls.UI.RadLabel()
        Me.txtDDOSeq = New Telerik.WinControls.UI.RadTextBox()
        Me.txt24G = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDDOSeq = New Telerik.WinControls.UI.RadLabel()
        Me.lbl24G = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.PnlChallDetails = New Telerik.WinControls.UI.RadPanel()
        Me.PnlChallanDetal2 = New Telerik.WinControls.UI.RadPanel()
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.cmbTaxDepositMonthValue = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.txtOthersR = New Telerik.WinControls.UI.RadTextBox()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.txtInterestR = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDTfees = New Telerik.WinControls.UI.RadTextBox()
        Me.lblfees = New Telerik.WinControls.UI.RadLabel()
        Me.lblMinorHeadChallan = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.cboMinorHead = New Telerik.WinControls.UI.RadDropDownList()
        Me.TextBox1 = New Telerik.WinControls.UI.RadTextBox()
        Me.CboSection = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.lstTaxDepositDetail = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.TDSAmount = New System.Windows.Forms.ColumnHeader()
        Me.CboAccountNO = New Telerik.WinControls.UI.RadDropDownList()
        Me.ComboBoxBnkAdd = New Telerik.WinControls.UI.RadDropDownList()
        Me.BtnAddBank = New Telerik.WinControls.UI.RadButton()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.tlsBtnTaxDtPrint = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsBtnTaxDtOk = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlChallanVerify = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsBtnTaxDtClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.lstTaxDepositDetail111 = New Telerik.WinControls.UI.RadListView()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.CommandBarButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.Panel1 = New Telerik.WinControls.UI.RadPanel()
        Me.Panel2 = New Telerik.WinControls.UI.RadPanel()
        Me.ManDDoSeq = New Telerik.WinControls.UI.RadLabel()
        Me.Man24G = New Telerik.WinControls.UI.RadLabel()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.SuspendLayout()
        Me.Label19.Name = "Label19" : Me.Label19.Text = "Interest (Regular)"
        Me.Label17.Name = "Label17" : Me.Label17.Text = ""
        Me.CHKBookEntry.Name = "CHKBookEntry" : Me.CHKBookEntry.Text = "Book Entry"
        Me.Label10.Name = "Label10" : Me.Label10.Text = "Account No"
        Me.Label3.Name = "Label3" : Me.Label3.Text = "Bank Address"
        Me.lblDtBankName.Name = "lblDtBankName" : Me.lblDtBankName.Text = "Bank Name"
        Me.cmbDtBankName.Name = "cmbDtBankName"
        Me.txtDtDateDeposit.Name = "txtDtDateDeposit"
        Me.txtDtBankCode.Name = "txtDtBankCode"
        Me.lblDtBankCode.Name = "lblDtBankCode" : Me.lblDtBankCode.Text = "BSR Code"
        Me.lblDtDateDeposit.Name = "lblDtDateDeposit" : Me.lblDtDateDeposit.Text = "Date of Deposit"
        Me.lblDtChallanNo.Name = "lblDtChallanNo" : Me.lblDtChallanNo.Text = "Challan No"
        Me.txtDtChallanNo.Name = "txtDtChallanNo"
        Me.txtDtTotalAmount.Name = "txtDtTotalAmount"
        Me.lblDtTotalAmount.Name = "lblDtTotalAmount" : Me.lblDtTotalAmount.Text = "Total Amount"
        Me.lblDtIncomeTax.Name = "lblDtIncomeTax" : Me.lblDtIncomeTax.Text = "Income Tax"
        Me.txtDtOthers.Name = "txtDtOthers"
        Me.lblDtOthers.Name = "lblDtOthers" : Me.lblDtOthers.Text = "Others"
        Me.txtDtInterest.Name = "txtDtInterest"
        Me.lblDtInterest.Name = "lblDtInterest" : Me.lblDtInterest.Text = "Interest"
        Me.txtDtEducationCess.Name = "txtDtEducationCess"
        Me.lblDtEducationCess.Name = "lblDtEducationCess" : Me.lblDtEducationCess.Text = "Education Cess"
        Me.txtDtSurcharge.Name = "txtDtSurcharge"
        Me.txtDtIncomeTax.Name = "txtDtIncomeTax"
        Me.lblDtSurcharge.Name = "lblDtSurcharge" : Me.lblDtSurcharge.Text = "Surcharge"
        Me.txtDDOSeq.Name = "txtDDOSeq"
        Me.txt24G.Name = "txt24G"
        Me.lblDDOSeq.Name = "lblDDOSeq" : Me.lblDDOSeq.Text = "DDO Serial No"
        Me.lbl24G.Name = "lbl24G" : Me.lbl24G.Text = "24G Receipt No"
        Me.Label2.Name = "Label2" : Me.Label2.Text = ""
        Me.PnlChallDetails.Name = "PnlChallDetails"
        Me.PnlChallanDetal2.Name = "PnlChallanDetal2"
        Me.GroupBox1.Name = "GroupBox1" : Me.GroupBox1.Text = "Deductions not linked to a challan"
        Me.cmbTaxDepositMonthValue.Name = "cmbTaxDepositMonthValue"
        Me.Label1.Name = "Label1" : Me.Label1.Text = "Month"
        Me.txtOthersR.Name = "txtOthersR"
        Me.Label20.Name = "Label20" : Me.Label20.Text = "Others (Regular)"
        Me.txtInterestR.Name = "txtInterestR"
        Me.txtDTfees.Name = "txtDTfees"
        Me.lblfees.Name = "lblfees" : Me.lblfees.Text = "Fees"
        Me.lblMinorHeadChallan.Name = "lblMinorHeadChallan" : Me.lblMinorHeadChallan.Text = "Minor Head"
        Me.Label4.Name = "Label4" : Me.Label4.Text = ""
        Me.cboMinorHead.Name = "cboMinorHead"
        Me.TextBox1.Name = "TextBox1"
        Me.CboSection.Name = "CboSection"
        Me.Label5.Name = "Label5" : Me.Label5.Text = "Section"
        Me.lstTaxDepositDetail.Name = "lstTaxDepositDetail"
        Me.ColumnHeader4.Name = "ColumnHeader4" : Me.ColumnHeader4.Text = "Select"
        Me.ColumnHeader2.Name = "ColumnHeader2" : Me.ColumnHeader2.Text = "Deductee Name"
        Me.ColumnHeader3.Name = "ColumnHeader3" : Me.ColumnHeader3.Text = "PAN"
        Me.ColumnHeader5.Name = "ColumnHeader5" : Me.ColumnHeader5.Text = "Date"
        Me.TDSAmount.Name = "TDSAmount" : Me.TDSAmount.Text = "Tax Amount"
        Me.CboAccountNO.Name = "CboAccountNO"
        Me.ComboBoxBnkAdd.Name = "ComboBoxBnkAdd"
        Me.BtnAddBank.Name = "BtnAddBank" : Me.BtnAddBank.Text = "Add Bank"
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.tlsBtnTaxDtPrint.Name = "tlsBtnTaxDtPrint" : Me.tlsBtnTaxDtPrint.Text = "Print"
        Me.ToolStripButton1.Name = "ToolStripButton1" : Me.ToolStripButton1.Text = "Challan Report"
        Me.tlsBtnTaxDtOk.Name = "tlsBtnTaxDtOk" : Me.tlsBtnTaxDtOk.Text = "Save"
        Me.ToolStripButton2.Name = "ToolStripButton2" : Me.ToolStripButton2.Text = "Save && Close"
        Me.TlChallanVerify.Name = "TlChallanVerify" : Me.TlChallanVerify.Text = "Verify Challan"
        Me.tlsBtnTaxDtClose.Name = "tlsBtnTaxDtClose" : Me.tlsBtnTaxDtClose.Text = "Close"
        Me.lstTaxDepositDetail111.Name = "lstTaxDepositDetail111"
        Me.Button1.Name = "Button1" : Me.Button1.Text = "Interest Calculator"
        Me.CommandBarButton1.Name = "CommandBarButton1" : Me.CommandBarButton1.Text = "Attach Files"
        Me.Panel1.Name = "Panel1"
        Me.Panel2.Name = "Panel2"
        Me.ManDDoSeq.Name = "ManDDoSeq" : Me.ManDDoSeq.Text = "*"
        Me.Man24G.Name = "Man24G" : Me.Man24G.Text = "*"
        Me.Button2.Name = "Button2" : Me.Button2.Text = "Late Fee Calculator"
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsBtnTaxDtOk, Me.ToolStripButton2, Me.tlsBtnTaxDtPrint, Me.ToolStripButton1, Me.TlChallanVerify, Me.CommandBarButton1, Me.tlsBtnTaxDtClose})
        Me.lstTaxDepositDetail.View = System.Windows.Forms.View.Details
        Me.lstTaxDepositDetail.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader2, Me.TDSAmount, Me.ColumnHeader3, Me.ColumnHeader5})
        Me.ColumnHeader4.Width = 110 : Me.ColumnHeader2.Width = 110 : Me.TDSAmount.Width = 110 : Me.ColumnHeader3.Width = 110 : Me.ColumnHeader5.Width = 110
        Me.Controls.Add(Me.RadCommandBar1) : Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top : Me.RadCommandBar1.BringToFront()
        Me.Controls.Add(Me.Panel1) : Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill : Me.Panel1.BringToFront()
        Me.Panel1.Controls.Add(Me.Panel2) : Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Height = 400 : Me.Panel2.BringToFront()
        Me.Panel1.Controls.Add(Me.GroupBox1) : Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill : Me.GroupBox1.BringToFront()
        Me.Panel2.Controls.Add(Me.PnlChallDetails) : Me.PnlChallDetails.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlChallDetails.Width = 500 : Me.PnlChallDetails.BringToFront()
        Me.Panel2.Controls.Add(Me.PnlChallanDetal2) : Me.PnlChallanDetal2.Dock = System.Windows.Forms.DockStyle.Fill : Me.PnlChallanDetal2.BringToFront()
        Me.GroupBox1.Controls.Add(Me.lstTaxDepositDetail) : Me.lstTaxDepositDetail.Dock = System.Windows.Forms.DockStyle.Fill : Me.lstTaxDepositDetail.BringToFront()
        Me.GroupBox1.Controls.Add(Me.lstTaxDepositDetail111) : Me.lstTaxDepositDetail111.SetBounds(8, 8, 652, 120)
        Me.PnlChallDetails.Controls.Add(Me.Label1) : Me.Label1.SetBounds(8, 8, 130, 22)
        Me.PnlChallDetails.Controls.Add(Me.cmbTaxDepositMonthValue) : Me.cmbTaxDepositMonthValue.SetBounds(144, 8, 170, 22)
        Me.PnlChallDetails.Controls.Add(Me.Label5) : Me.Label5.SetBounds(8, 38, 130, 22)
        Me.PnlChallDetails.Controls.Add(Me.CboSection) : Me.CboSection.SetBounds(144, 38, 170, 22)
        Me.PnlChallDetails.Controls.Add(Me.lblMinorHeadChallan) : Me.lblMinorHeadChallan.SetBounds(8, 68, 130, 22)
        Me.PnlChallDetails.Controls.Add(Me.cboMinorHead) : Me.cboMinorHead.SetBounds(144, 68, 170, 22)
        Me.PnlChallDetails.Controls.Add(Me.TextBox1) : Me.TextBox1.SetBounds(320, 68, 170, 22)
        Me.PnlChallDetails.Controls.Add(Me.lblDtBankName) : Me.lblDtBankName.SetBounds(8, 98, 130, 22)
        Me.PnlChallDetails.Controls.Add(Me.cmbDtBankName) : Me.cmbDtBankName.SetBounds(144, 98, 170, 22)
        Me.PnlChallDetails.Controls.Add(Me.BtnAddBank) : Me.BtnAddBank.SetBounds(320, 98, 110, 22)
        Me.PnlChallDetails.Controls.Add(Me.Label3) : Me.Label3.SetBounds(8, 128, 130, 22)
        Me.PnlChallDetails.Controls.Add(Me.ComboBoxBnkAdd) : Me.ComboBoxBnkAdd.SetBounds(144, 128, 170, 22)
        Me.PnlChallDetails.Controls.Add(Me.Label10) : Me.Label10.SetBounds(8, 158, 130, 22)
        Me.PnlChallDetails.Controls.Add(Me.CboAccountNO) : Me.CboAccountNO.SetBounds(144, 158, 170, 22)
        Me.PnlChallDetails.Controls.Add(Me.lblDtBankCode) : Me.lblDtBankCode.SetBounds(8, 188, 130, 22)
        Me.PnlChallDetails.Controls.Add(Me.txtDtBankCode) : Me.txtDtBankCode.SetBounds(144, 188, 170, 22)
        Me.PnlChallDetails.Controls.Add(Me.lblDtChallanNo) : Me.lblDtChallanNo.SetBounds(8, 218, 130, 22)
        Me.PnlChallDetails.Controls.Add(Me.txtDtChallanNo) : Me.txtDtChallanNo.SetBounds(144, 218, 170, 22)
        Me.PnlChallDetails.Controls.Add(Me.lblDtDateDeposit) : Me.lblDtDateDeposit.SetBounds(8, 248, 130, 22)
        Me.PnlChallDetails.Controls.Add(Me.txtDtDateDeposit) : Me.txtDtDateDeposit.SetBounds(144, 248, 170, 22)
        Me.PnlChallDetails.Controls.Add(Me.CHKBookEntry) : Me.CHKBookEntry.SetBounds(320, 248, 150, 22)
        Me.PnlChallDetails.Controls.Add(Me.lbl24G) : Me.lbl24G.SetBounds(8, 278, 130, 22)
        Me.PnlChallDetails.Controls.Add(Me.txt24G) : Me.txt24G.SetBounds(144, 278, 170, 22)
        Me.PnlChallDetails.Controls.Add(Me.Man24G) : Me.Man24G.SetBounds(320, 278, 14, 22)
        Me.PnlChallDetails.Controls.Add(Me.lblDDOSeq) : Me.lblDDOSeq.SetBounds(8, 308, 130, 22)
        Me.PnlChallDetails.Controls.Add(Me.txtDDOSeq) : Me.txtDDOSeq.SetBounds(144, 308, 170, 22)
        Me.PnlChallDetails.Controls.Add(Me.ManDDoSeq) : Me.ManDDoSeq.SetBounds(320, 308, 14, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.lblDtIncomeTax) : Me.lblDtIncomeTax.SetBounds(8, 8, 130, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.txtDtIncomeTax) : Me.txtDtIncomeTax.SetBounds(144, 8, 170, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.lblDtSurcharge) : Me.lblDtSurcharge.SetBounds(8, 38, 130, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.txtDtSurcharge) : Me.txtDtSurcharge.SetBounds(144, 38, 170, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.lblDtEducationCess) : Me.lblDtEducationCess.SetBounds(8, 68, 130, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.txtDtEducationCess) : Me.txtDtEducationCess.SetBounds(144, 68, 170, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.lblDtInterest) : Me.lblDtInterest.SetBounds(8, 98, 130, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.txtDtInterest) : Me.txtDtInterest.SetBounds(144, 98, 170, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.Button1) : Me.Button1.SetBounds(320, 98, 110, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.lblfees) : Me.lblfees.SetBounds(8, 128, 130, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.txtDTfees) : Me.txtDTfees.SetBounds(144, 128, 170, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.Button2) : Me.Button2.SetBounds(320, 128, 110, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.lblDtOthers) : Me.lblDtOthers.SetBounds(8, 158, 130, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.txtDtOthers) : Me.txtDtOthers.SetBounds(144, 158, 170, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.lblDtTotalAmount) : Me.lblDtTotalAmount.SetBounds(8, 188, 130, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.txtDtTotalAmount) : Me.txtDtTotalAmount.SetBounds(144, 188, 170, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.Label19) : Me.Label19.SetBounds(8, 218, 130, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.txtInterestR) : Me.txtInterestR.SetBounds(144, 218, 170, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.Label20) : Me.Label20.SetBounds(8, 248, 130, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.txtOthersR) : Me.txtOthersR.SetBounds(144, 248, 170, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.Label17) : Me.Label17.SetBounds(8, 278, 130, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.Label2) : Me.Label2.SetBounds(8, 308, 130, 22)
        Me.PnlChallanDetal2.Controls.Add(Me.Label4) : Me.Label4.SetBounds(8, 338, 130, 22)
        Me.PnlChallDetails.AutoScroll = True
        Me.PnlChallanDetal2.AutoScroll = True
        Me.lstTaxDepositDetail.CheckBoxes = True
        Me.lstTaxDepositDetail.FullRowSelect = True
        Me.lstTaxDepositDetail111.Visible = False
        Me.TextBox1.Visible = False
        Me.Man24G.Visible = False
        Me.ManDDoSeq.Visible = False
        Me.cboMinorHead.Items.Add("(200) TDS/TCS Payable by Taxpayer")
        Me.cboMinorHead.Items.Add("(400) TDS/TCS Regular Assessment")
        Me.cboMinorHead.Items.Add("(100) Company")
        'Tag: the hint a blank box shows (OnTextLostFocus) and the check SetControlerror makes.
        For Each t As Telerik.WinControls.UI.RadTextBox In New Telerik.WinControls.UI.RadTextBox() {Me.txtDtIncomeTax, Me.txtDtSurcharge, Me.txtDtEducationCess, Me.txtDtInterest, Me.txtDTfees, Me.txtDtOthers, Me.txtDtTotalAmount, Me.txtInterestR, Me.txtOthersR} : t.Tag = "0" : Next
        Me.txtDtBankCode.Tag = "" : Me.txtDtChallanNo.Tag = "" : Me.txt24G.Tag = "" : Me.txtDDOSeq.Tag = "" : Me.txtDtDateDeposit.Tag = "DateFor"
        Me.ClientSize = New System.Drawing.Size(1000, 640)
        Me.Name = "FrmTaxDepositTrial2013"
        Me.Text = "Challan Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
