Partial Class FrmTaxDepositTrial
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtChequeDate As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtChequeDate As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtBankAddress As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtBankAddress As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents btnPrintChallan As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtTaxDepositTotalTax1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtTaxDepositTotalTax As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblTaxDepositTotalTax As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtOrganisationName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtOrganisationName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lstTaxDepositDetail As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpTaxDepositDetailChallan As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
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
    Friend WithEvents txtDtChequeNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtInterest As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtSHEC As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtChequeNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDtSHEC As Telerik.WinControls.UI.RadLabel

    'The designer's layout is not in the repository: every declared control is created here and placed
    'in the plainest way, where the code uses it (command bar on top; challan fields in grpTaxDepositDetailChallan; deductions list below).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtDtEducationCess = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDtEducationCess = New Telerik.WinControls.UI.RadLabel()
        Me.txtDtSurcharge = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDtIncomeTax = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDtSurcharge = New Telerik.WinControls.UI.RadLabel()
        Me.cmbTaxDepositMonthValue = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.ComboBoxBnkAdd = New Telerik.WinControls.UI.RadDropDownList()
        Me.btnEnterUTN = New Telerik.WinControls.UI.RadButton()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.CheckBox1 = New Telerik.WinControls.UI.RadCheckBox()
        Me.CboSection = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.CboAccountNO = New Telerik.WinControls.UI.RadDropDownList()
        Me.TDSAmount = New System.Windows.Forms.ColumnHeader()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.BtnAddBank = New Telerik.WinControls.UI.RadButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtPenalty = New Telerik.WinControls.UI.RadTextBox()
        Me.lblPenalty = New Telerik.WinControls.UI.RadLabel()
        Me.CHKBookEntry = New Telerik.WinControls.UI.RadCheckBox()
        Me.BtnClose = New Telerik.WinControls.UI.RadButton()
        Me.ChkSelectAll = New Telerik.WinControls.UI.RadCheckBox()
        Me.txtChlnSrNumber = New Telerik.WinControls.UI.RadTextBox()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.BtnTransaction = New Telerik.WinControls.UI.RadButton()
        Me.GroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.HLP1 = New Telerik.WinControls.UI.RadButton()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.Button3 = New Telerik.WinControls.UI.RadButton()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.lblSection = New Telerik.WinControls.UI.RadLabel()
        Me.rdbCheque = New System.Windows.Forms.RadioButton()
        Me.rdsCash = New System.Windows.Forms.RadioButton()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.Label14 = New Telerik.WinControls.UI.RadLabel()
        Me.Label15 = New Telerik.WinControls.UI.RadLabel()
        Me.Label16 = New Telerik.WinControls.UI.RadLabel()
        Me.Label17 = New Telerik.WinControls.UI.RadLabel()
        Me.Grp24G = New Telerik.WinControls.UI.RadGroupBox()
        Me.txtDDOSeq = New Telerik.WinControls.UI.RadTextBox()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.txtDtChequeDate = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDtChequeDate = New Telerik.WinControls.UI.RadLabel()
        Me.txtDtBankAddress = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDtBankAddress = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.btnPrintChallan = New Telerik.WinControls.UI.RadButton()
        Me.txtTaxDepositTotalTax1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.txtTaxDepositTotalTax = New Telerik.WinControls.UI.RadTextBox()
        Me.lblTaxDepositTotalTax = New Telerik.WinControls.UI.RadLabel()
        Me.txtDtOrganisationName = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDtOrganisationName = New Telerik.WinControls.UI.RadLabel()
        Me.lstTaxDepositDetail = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.grpTaxDepositDetailChallan = New Telerik.WinControls.UI.RadGroupBox()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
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
        Me.txtDtChequeNo = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDtInterest = New Telerik.WinControls.UI.RadLabel()
        Me.txtDtSHEC = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDtChequeNo = New Telerik.WinControls.UI.RadLabel()
        Me.lblDtSHEC = New Telerik.WinControls.UI.RadLabel()
        Me.pd = New System.Drawing.Printing.PrintDocument()
        Me.txt24G = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDDOSeq = New Telerik.WinControls.UI.RadLabel()
        Me.lbl24G = New Telerik.WinControls.UI.RadLabel()
        Me.Label18 = New Telerik.WinControls.UI.RadLabel()
        Me.txtOthersR = New Telerik.WinControls.UI.RadTextBox()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.txtInterestR = New Telerik.WinControls.UI.RadTextBox()
        Me.Label19 = New Telerik.WinControls.UI.RadLabel()
        Me.lblFeeDep = New Telerik.WinControls.UI.RadLabel()
        Me.txtFeeDep = New Telerik.WinControls.UI.RadTextBox()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.tlsBtnTaxDtPrint = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsBtnTaxDtOk = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlChallanVerify = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsBtnTaxDtClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.Button4 = New Telerik.WinControls.UI.RadButton()
        Me.CommandBarButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.Button5 = New Telerik.WinControls.UI.RadButton()
        Me.SuspendLayout()
        Me.txtDtEducationCess.Name = "txtDtEducationCess"
        Me.lblDtEducationCess.Name = "lblDtEducationCess" : Me.lblDtEducationCess.Text = "Education Cess"
        Me.txtDtSurcharge.Name = "txtDtSurcharge"
        Me.txtDtIncomeTax.Name = "txtDtIncomeTax"
        Me.lblDtSurcharge.Name = "lblDtSurcharge" : Me.lblDtSurcharge.Text = "Surcharge"
        Me.cmbTaxDepositMonthValue.Name = "cmbTaxDepositMonthValue"
        Me.Label1.Name = "Label1" : Me.Label1.Text = "Month"
        Me.ComboBoxBnkAdd.Name = "ComboBoxBnkAdd"
        Me.btnEnterUTN.Name = "btnEnterUTN" : Me.btnEnterUTN.Text = "Enter UTN"
        Me.Label6.Name = "Label6" : Me.Label6.Text = ""
        Me.ColumnHeader5.Name = "ColumnHeader5" : Me.ColumnHeader5.Text = "Date"
        Me.CheckBox1.Name = "CheckBox1" : Me.CheckBox1.Text = "Nil Challan"
        Me.CboSection.Name = "CboSection"
        Me.Label5.Name = "Label5" : Me.Label5.Text = "Section"
        Me.CboAccountNO.Name = "CboAccountNO"
        Me.TDSAmount.Name = "TDSAmount" : Me.TDSAmount.Text = "Tax Amount"
        Me.Label12.Name = "Label12" : Me.Label12.Text = ""
        Me.Label10.Name = "Label10" : Me.Label10.Text = "Account No"
        Me.BtnAddBank.Name = "BtnAddBank" : Me.BtnAddBank.Text = "Add Bank"
        Me.txtPenalty.Name = "txtPenalty"
        Me.lblPenalty.Name = "lblPenalty" : Me.lblPenalty.Text = "Penalty"
        Me.CHKBookEntry.Name = "CHKBookEntry" : Me.CHKBookEntry.Text = "Book Entry"
        Me.BtnClose.Name = "BtnClose" : Me.BtnClose.Text = "Close"
        Me.ChkSelectAll.Name = "ChkSelectAll" : Me.ChkSelectAll.Text = "Select All"
        Me.txtChlnSrNumber.Name = "txtChlnSrNumber"
        Me.Label11.Name = "Label11" : Me.Label11.Text = "Serial No"
        Me.BtnTransaction.Name = "BtnTransaction" : Me.BtnTransaction.Text = "Transactions"
        Me.GroupBox2.Name = "GroupBox2" : Me.GroupBox2.Text = "Payment"
        Me.HLP1.Name = "HLP1" : Me.HLP1.Text = "?"
        Me.Button1.Name = "Button1" : Me.Button1.Text = "?"
        Me.Button2.Name = "Button2" : Me.Button2.Text = "?"
        Me.Button3.Name = "Button3" : Me.Button3.Text = "?"
        Me.Label13.Name = "Label13" : Me.Label13.Text = ""
        Me.lblSection.Name = "lblSection" : Me.lblSection.Text = "Section"
        Me.rdbCheque.Name = "rdbCheque" : Me.rdbCheque.Text = "Cheque"
        Me.rdsCash.Name = "rdsCash" : Me.rdsCash.Text = "Cash"
        Me.Label9.Name = "Label9" : Me.Label9.Text = ""
        Me.Label14.Name = "Label14" : Me.Label14.Text = ""
        Me.Label15.Name = "Label15" : Me.Label15.Text = ""
        Me.Label16.Name = "Label16" : Me.Label16.Text = ""
        Me.Label17.Name = "Label17" : Me.Label17.Text = ""
        Me.Grp24G.Name = "Grp24G" : Me.Grp24G.Text = "24G"
        Me.txtDDOSeq.Name = "txtDDOSeq"
        Me.Label8.Name = "Label8" : Me.Label8.Text = ""
        Me.Label7.Name = "Label7" : Me.Label7.Text = ""
        Me.txtDtChequeDate.Name = "txtDtChequeDate"
        Me.lblDtChequeDate.Name = "lblDtChequeDate" : Me.lblDtChequeDate.Text = "Cheque Date"
        Me.txtDtBankAddress.Name = "txtDtBankAddress"
        Me.lblDtBankAddress.Name = "lblDtBankAddress" : Me.lblDtBankAddress.Text = "Bank Address"
        Me.GroupBox1.Name = "GroupBox1" : Me.GroupBox1.Text = "Deductions not linked to a challan"
        Me.btnPrintChallan.Name = "btnPrintChallan" : Me.btnPrintChallan.Text = "Print Challan"
        Me.txtTaxDepositTotalTax1.Name = "txtTaxDepositTotalTax1"
        Me.Label4.Name = "Label4" : Me.Label4.Text = ""
        Me.txtTaxDepositTotalTax.Name = "txtTaxDepositTotalTax"
        Me.lblTaxDepositTotalTax.Name = "lblTaxDepositTotalTax" : Me.lblTaxDepositTotalTax.Text = "Total Tax"
        Me.txtDtOrganisationName.Name = "txtDtOrganisationName"
        Me.lblDtOrganisationName.Name = "lblDtOrganisationName" : Me.lblDtOrganisationName.Text = "Organisation"
        Me.lstTaxDepositDetail.Name = "lstTaxDepositDetail"
        Me.ColumnHeader4.Name = "ColumnHeader4" : Me.ColumnHeader4.Text = "Select"
        Me.ColumnHeader2.Name = "ColumnHeader2" : Me.ColumnHeader2.Text = "Deductee Name"
        Me.ColumnHeader3.Name = "ColumnHeader3" : Me.ColumnHeader3.Text = "PAN"
        Me.grpTaxDepositDetailChallan.Name = "grpTaxDepositDetailChallan" : Me.grpTaxDepositDetailChallan.Text = "Challan"
        Me.Label3.Name = "Label3" : Me.Label3.Text = "Bank Address"
        Me.Label2.Name = "Label2" : Me.Label2.Text = ""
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
        Me.txtDtChequeNo.Name = "txtDtChequeNo"
        Me.lblDtInterest.Name = "lblDtInterest" : Me.lblDtInterest.Text = "Interest"
        Me.txtDtSHEC.Name = "txtDtSHEC"
        Me.lblDtChequeNo.Name = "lblDtChequeNo" : Me.lblDtChequeNo.Text = "Cheque No"
        Me.lblDtSHEC.Name = "lblDtSHEC" : Me.lblDtSHEC.Text = "SHEC"
        Me.txt24G.Name = "txt24G"
        Me.lblDDOSeq.Name = "lblDDOSeq" : Me.lblDDOSeq.Text = "DDO Serial No"
        Me.lbl24G.Name = "lbl24G" : Me.lbl24G.Text = "24G Receipt No"
        Me.Label18.Name = "Label18" : Me.Label18.Text = ""
        Me.txtOthersR.Name = "txtOthersR"
        Me.Label20.Name = "Label20" : Me.Label20.Text = "Others (Regular)"
        Me.txtInterestR.Name = "txtInterestR"
        Me.Label19.Name = "Label19" : Me.Label19.Text = "Interest (Regular)"
        Me.lblFeeDep.Name = "lblFeeDep" : Me.lblFeeDep.Text = "Fees"
        Me.txtFeeDep.Name = "txtFeeDep"
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.tlsBtnTaxDtPrint.Name = "tlsBtnTaxDtPrint" : Me.tlsBtnTaxDtPrint.Text = "Print"
        Me.ToolStripButton1.Name = "ToolStripButton1" : Me.ToolStripButton1.Text = "Challan Report"
        Me.tlsBtnTaxDtOk.Name = "tlsBtnTaxDtOk" : Me.tlsBtnTaxDtOk.Text = "Save"
        Me.ToolStripButton2.Name = "ToolStripButton2" : Me.ToolStripButton2.Text = "Save && Close"
        Me.TlChallanVerify.Name = "TlChallanVerify" : Me.TlChallanVerify.Text = "Verify Challan"
        Me.tlsBtnTaxDtClose.Name = "tlsBtnTaxDtClose" : Me.tlsBtnTaxDtClose.Text = "Close"
        Me.RadTitleBar1.Name = "RadTitleBar1" : Me.RadTitleBar1.Text = "Challan Details"
        Me.RadPanel1.Name = "RadPanel1"
        Me.Button4.Name = "Button4" : Me.Button4.Text = "Interest Calculator"
        Me.CommandBarButton1.Name = "CommandBarButton1" : Me.CommandBarButton1.Text = "Attach Files"
        Me.Button5.Name = "Button5" : Me.Button5.Text = "Late Fee Calculator"
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsBtnTaxDtOk, Me.ToolStripButton2, Me.tlsBtnTaxDtPrint, Me.ToolStripButton1, Me.TlChallanVerify, Me.CommandBarButton1, Me.tlsBtnTaxDtClose})
        Me.lstTaxDepositDetail.View = System.Windows.Forms.View.Details
        Me.lstTaxDepositDetail.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader2, Me.TDSAmount, Me.ColumnHeader3, Me.ColumnHeader5})
        Me.ColumnHeader4.Width = 110 : Me.ColumnHeader2.Width = 110 : Me.TDSAmount.Width = 110 : Me.ColumnHeader3.Width = 110 : Me.ColumnHeader5.Width = 110
        Me.Controls.Add(Me.RadTitleBar1) : Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top : Me.RadTitleBar1.BringToFront()
        Me.Controls.Add(Me.RadCommandBar1) : Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top : Me.RadCommandBar1.BringToFront()
        Me.Controls.Add(Me.RadPanel1) : Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill : Me.RadPanel1.BringToFront()
        Me.RadPanel1.Controls.Add(Me.grpTaxDepositDetailChallan) : Me.grpTaxDepositDetailChallan.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpTaxDepositDetailChallan.Height = 520 : Me.grpTaxDepositDetailChallan.BringToFront()
        Me.RadPanel1.Controls.Add(Me.GroupBox1) : Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill : Me.GroupBox1.BringToFront()
        Me.GroupBox1.Controls.Add(Me.ChkSelectAll) : Me.ChkSelectAll.Dock = System.Windows.Forms.DockStyle.Top : Me.ChkSelectAll.BringToFront()
        Me.GroupBox1.Controls.Add(Me.lstTaxDepositDetail) : Me.lstTaxDepositDetail.Dock = System.Windows.Forms.DockStyle.Fill : Me.lstTaxDepositDetail.BringToFront()
        Me.Grp24G.Controls.Add(Me.lbl24G) : Me.lbl24G.SetBounds(8, 20, 130, 22)
        Me.Grp24G.Controls.Add(Me.txt24G) : Me.txt24G.SetBounds(144, 20, 170, 22)
        Me.Grp24G.Controls.Add(Me.lblDDOSeq) : Me.lblDDOSeq.SetBounds(8, 50, 130, 22)
        Me.Grp24G.Controls.Add(Me.txtDDOSeq) : Me.txtDDOSeq.SetBounds(144, 50, 170, 22)
        Me.GroupBox2.Controls.Add(Me.rdbCheque) : Me.rdbCheque.SetBounds(8, 20, 90, 22)
        Me.GroupBox2.Controls.Add(Me.rdsCash) : Me.rdsCash.SetBounds(104, 20, 90, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtOrganisationName) : Me.lblDtOrganisationName.SetBounds(8, 20, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtDtOrganisationName) : Me.txtDtOrganisationName.SetBounds(144, 20, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label1) : Me.Label1.SetBounds(338, 20, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.cmbTaxDepositMonthValue) : Me.cmbTaxDepositMonthValue.SetBounds(474, 20, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblSection) : Me.lblSection.SetBounds(668, 20, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.CboSection) : Me.CboSection.SetBounds(804, 20, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label5) : Me.Label5.SetBounds(8, 50, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label11) : Me.Label11.SetBounds(338, 50, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtChlnSrNumber) : Me.txtChlnSrNumber.SetBounds(474, 50, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtBankName) : Me.lblDtBankName.SetBounds(668, 50, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.cmbDtBankName) : Me.cmbDtBankName.SetBounds(804, 50, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.BtnAddBank) : Me.BtnAddBank.SetBounds(8, 80, 110, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label3) : Me.Label3.SetBounds(338, 80, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.ComboBoxBnkAdd) : Me.ComboBoxBnkAdd.SetBounds(474, 80, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label10) : Me.Label10.SetBounds(668, 80, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.CboAccountNO) : Me.CboAccountNO.SetBounds(804, 80, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtBankCode) : Me.lblDtBankCode.SetBounds(8, 110, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtDtBankCode) : Me.txtDtBankCode.SetBounds(144, 110, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Button2) : Me.Button2.SetBounds(320, 110, 110, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtChallanNo) : Me.lblDtChallanNo.SetBounds(668, 110, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtDtChallanNo) : Me.txtDtChallanNo.SetBounds(804, 110, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Button1) : Me.Button1.SetBounds(8, 140, 110, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtDateDeposit) : Me.lblDtDateDeposit.SetBounds(338, 140, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtDtDateDeposit) : Me.txtDtDateDeposit.SetBounds(474, 140, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Button3) : Me.Button3.SetBounds(650, 140, 110, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.CHKBookEntry) : Me.CHKBookEntry.SetBounds(766, 140, 150, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.HLP1) : Me.HLP1.SetBounds(8, 170, 110, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.CheckBox1) : Me.CheckBox1.SetBounds(124, 170, 150, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtChequeNo) : Me.lblDtChequeNo.SetBounds(338, 170, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtDtChequeNo) : Me.txtDtChequeNo.SetBounds(474, 170, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtChequeDate) : Me.lblDtChequeDate.SetBounds(668, 170, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtDtChequeDate) : Me.txtDtChequeDate.SetBounds(804, 170, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtBankAddress) : Me.lblDtBankAddress.SetBounds(8, 200, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtDtBankAddress) : Me.txtDtBankAddress.SetBounds(144, 200, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtIncomeTax) : Me.lblDtIncomeTax.SetBounds(338, 200, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtDtIncomeTax) : Me.txtDtIncomeTax.SetBounds(474, 200, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtSurcharge) : Me.lblDtSurcharge.SetBounds(668, 200, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtDtSurcharge) : Me.txtDtSurcharge.SetBounds(804, 200, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtEducationCess) : Me.lblDtEducationCess.SetBounds(8, 230, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtDtEducationCess) : Me.txtDtEducationCess.SetBounds(144, 230, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtSHEC) : Me.lblDtSHEC.SetBounds(338, 230, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtDtSHEC) : Me.txtDtSHEC.SetBounds(474, 230, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtInterest) : Me.lblDtInterest.SetBounds(668, 230, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtDtInterest) : Me.txtDtInterest.SetBounds(804, 230, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Button4) : Me.Button4.SetBounds(8, 260, 110, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblFeeDep) : Me.lblFeeDep.SetBounds(338, 260, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtFeeDep) : Me.txtFeeDep.SetBounds(474, 260, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Button5) : Me.Button5.SetBounds(650, 260, 110, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblPenalty) : Me.lblPenalty.SetBounds(8, 290, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtPenalty) : Me.txtPenalty.SetBounds(144, 290, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtOthers) : Me.lblDtOthers.SetBounds(338, 290, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtDtOthers) : Me.txtDtOthers.SetBounds(474, 290, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label19) : Me.Label19.SetBounds(668, 290, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtInterestR) : Me.txtInterestR.SetBounds(804, 290, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label20) : Me.Label20.SetBounds(8, 320, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtOthersR) : Me.txtOthersR.SetBounds(144, 320, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblDtTotalAmount) : Me.lblDtTotalAmount.SetBounds(338, 320, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtDtTotalAmount) : Me.txtDtTotalAmount.SetBounds(474, 320, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.lblTaxDepositTotalTax) : Me.lblTaxDepositTotalTax.SetBounds(668, 320, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtTaxDepositTotalTax) : Me.txtTaxDepositTotalTax.SetBounds(804, 320, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label4) : Me.Label4.SetBounds(8, 350, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.txtTaxDepositTotalTax1) : Me.txtTaxDepositTotalTax1.SetBounds(144, 350, 170, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.BtnTransaction) : Me.BtnTransaction.SetBounds(320, 350, 110, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.btnEnterUTN) : Me.btnEnterUTN.SetBounds(436, 350, 110, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.btnPrintChallan) : Me.btnPrintChallan.SetBounds(552, 350, 110, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.BtnClose) : Me.BtnClose.SetBounds(668, 350, 110, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.GroupBox2) : Me.GroupBox2.SetBounds(8, 380, 652, 56)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Grp24G) : Me.Grp24G.SetBounds(8, 440, 652, 56)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label6) : Me.Label6.SetBounds(8, 500, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label12) : Me.Label12.SetBounds(338, 500, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label13) : Me.Label13.SetBounds(668, 500, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label9) : Me.Label9.SetBounds(8, 530, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label14) : Me.Label14.SetBounds(338, 530, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label15) : Me.Label15.SetBounds(668, 530, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label16) : Me.Label16.SetBounds(8, 560, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label17) : Me.Label17.SetBounds(338, 560, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label8) : Me.Label8.SetBounds(668, 560, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label7) : Me.Label7.SetBounds(8, 590, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label2) : Me.Label2.SetBounds(338, 590, 130, 22)
        Me.grpTaxDepositDetailChallan.Controls.Add(Me.Label18) : Me.Label18.SetBounds(668, 590, 130, 22)
        Me.lstTaxDepositDetail.CheckBoxes = True
        Me.lstTaxDepositDetail.FullRowSelect = True
        Me.RadTitleBar1.Visible = False
        Me.CheckBox1.Visible = False
        'Tag: the check SetControlerror makes when the box is validated.
        Me.txtDtDateDeposit.Tag = "DateFor" : Me.txtDtChequeDate.Tag = "DateFor" : Me.txtDtChallanNo.Tag = "Challan No." : Me.txtDtChequeNo.Tag = "Cheque"
        Me.ClientSize = New System.Drawing.Size(1000, 760)
        Me.Name = "FrmTaxDepositTrial"
        Me.Text = "Challan Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
