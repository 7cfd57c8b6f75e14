Partial Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents PnlDed As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents ChkSelectAll As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Label25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label26 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label27 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents BtnHelp As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDeducteeName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblSearchDed As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PnlDedSearch As System.Windows.Forms.Panel
    Friend WithEvents btnDDSClear As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnDDSGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents CboDeducteeSearch As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtDDSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnRevertData As Telerik.WinControls.UI.RadButton
    Friend WithEvents TextBox6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label28 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label29 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label30 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PnlChallan As System.Windows.Forms.Panel
    Friend WithEvents Label31 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label35 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label34 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label33 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label32 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtunAck As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCertno10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CmbTdsDTaa As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CmbtxtNatureRemittance As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CmbtxtTdsDTaa As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtCertificateno As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CmbCountryremittance As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CmbNatureRemittance As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CmbtxtCountryremittance As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtUniqAck15CA As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label36 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtSection10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CboC3Section As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents btnBulkUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel11 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPropertyGrid1 As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents RadGroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents RadGroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents DGChallanC3 As Telerik.WinControls.UI.RadGridView

    'The form's designer layout is not in the repository: every declared control is created here, named,
    'captioned with the field it stands for; the fields lie in the group boxes the code addresses (below).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label19 = New Telerik.WinControls.UI.RadLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.PnlDed = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.ChkSelectAll = New Telerik.WinControls.UI.RadCheckBox()
        Me.Label25 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox4 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label26 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox3 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label27 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox5 = New Telerik.WinControls.UI.RadTextBox()
        Me.BtnHelp = New Telerik.WinControls.UI.RadButton()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.txtDeducteeName = New Telerik.WinControls.UI.RadTextBox()
        Me.lblSearchDed = New Telerik.WinControls.UI.RadLabel()
        Me.PnlDedSearch = New System.Windows.Forms.Panel()
        Me.btnDDSClear = New Telerik.WinControls.UI.RadButton()
        Me.btnDDSGo = New Telerik.WinControls.UI.RadButton()
        Me.CboDeducteeSearch = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtDDSearch = New Telerik.WinControls.UI.RadTextBox()
        Me.btnRevertData = New Telerik.WinControls.UI.RadButton()
        Me.TextBox6 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox7 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label28 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox8 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label29 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label30 = New Telerik.WinControls.UI.RadLabel()
        Me.PnlChallan = New System.Windows.Forms.Panel()
        Me.Label31 = New Telerik.WinControls.UI.RadLabel()
        Me.Label35 = New Telerik.WinControls.UI.RadLabel()
        Me.Label34 = New Telerik.WinControls.UI.RadLabel()
        Me.Label33 = New Telerik.WinControls.UI.RadLabel()
        Me.Label32 = New Telerik.WinControls.UI.RadLabel()
        Me.txtunAck = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCertno10 = New Telerik.WinControls.UI.RadTextBox()
        Me.CmbTdsDTaa = New Telerik.WinControls.UI.RadDropDownList()
        Me.CmbtxtNatureRemittance = New Telerik.WinControls.UI.RadDropDownList()
        Me.CmbtxtTdsDTaa = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtCertificateno = New Telerik.WinControls.UI.RadTextBox()
        Me.CmbCountryremittance = New Telerik.WinControls.UI.RadDropDownList()
        Me.CmbNatureRemittance = New Telerik.WinControls.UI.RadDropDownList()
        Me.CmbtxtCountryremittance = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtUniqAck15CA = New Telerik.WinControls.UI.RadTextBox()
        Me.Label36 = New Telerik.WinControls.UI.RadLabel()
        Me.txtSection10 = New Telerik.WinControls.UI.RadTextBox()
        Me.CboC3Section = New Telerik.WinControls.UI.RadDropDownList()
        Me.btnBulkUpdate = New Telerik.WinControls.UI.RadButton()
        Me.Panel11 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPropertyGrid1 = New Telerik.WinControls.UI.RadPropertyGrid()
        Me.RadGroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.RadGroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.DGChallanC3 = New Telerik.WinControls.UI.RadGridView()
        Me.DGDeducteeC3 = New Telerik.WinControls.UI.RadGridView()
        Me.RadLabel17 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel18 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel19 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel20 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel12 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel13 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel14 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel15 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel16 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel7 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel8 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel9 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel10 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel11 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel6 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.RadGroupBox3 = New Telerik.WinControls.UI.RadGroupBox()
        Me.RadGroupBox4 = New Telerik.WinControls.UI.RadGroupBox()
        Me.btnaddTransaction = New Telerik.WinControls.UI.RadSplitButton()
        Me.AddTranMenu = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImpTranMenu = New Telerik.WinControls.UI.RadMenuItem()
        Me.ExpoBlankMenu = New Telerik.WinControls.UI.RadMenuItem()
        Me.btnAdd = New Telerik.WinControls.UI.RadSplitButton()
        Me.AddChlMenu = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImpChlMenu = New Telerik.WinControls.UI.RadMenuItem()
        Me.ExpoChlSheet = New Telerik.WinControls.UI.RadMenuItem()
        Me.AddDeducteeMenu = New Telerik.WinControls.UI.RadMenuItem()
        Me.txtDedAddress = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDedTIN = New Telerik.WinControls.UI.RadLabel()
        Me.txtDedTIN = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDedAddress = New Telerik.WinControls.UI.RadLabel()
        Me.lblDedContactNo = New Telerik.WinControls.UI.RadLabel()
        Me.txtDedContactNo = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDedAddressCorrection = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDedTINCorrection = New Telerik.WinControls.UI.RadLabel()
        Me.txtDedTINCorrection = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDedAddressCorrection = New Telerik.WinControls.UI.RadLabel()
        Me.lblDedContactNoCorrection = New Telerik.WinControls.UI.RadLabel()
        Me.txtDedContactNoCorrection = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDedEmail = New Telerik.WinControls.UI.RadLabel()
        Me.txtDedEmailID = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDedEmailCorrection = New Telerik.WinControls.UI.RadLabel()
        Me.txtDedEmailIDCorrection = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel21 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel22 = New Telerik.WinControls.UI.RadLabel()
        Me.cmbIsResStatus = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbPermanentestablishment = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbtxtPermanentestablishment = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel24 = New Telerik.WinControls.UI.RadLabel()
        Me.cmbtxtIsResStatus = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel23 = New Telerik.WinControls.UI.RadLabel()
        Me.ImpDataBank = New Telerik.WinControls.UI.RadMenuItem()
        Me.txt14 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel26 = New Telerik.WinControls.UI.RadLabel()
        Me.txtAmtpaymentA = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel25 = New Telerik.WinControls.UI.RadLabel()
        Me.txt15 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel27 = New Telerik.WinControls.UI.RadLabel()
        Me.txtAmtpaymentB = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel28 = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.Label14 = New Telerik.WinControls.UI.RadLabel()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.btnGo = New Telerik.WinControls.UI.RadButton()
        Me.lblSearch = New Telerik.WinControls.UI.RadLabel()
        Me.txtReason = New Telerik.WinControls.UI.RadTextBox()
        Me.txtrateTax = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEcessShec = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTdsamt = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDeductionDate = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotaltax = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSurcharge = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmtpayment = New Telerik.WinControls.UI.RadTextBox()
        Me.txt1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt8 = New Telerik.WinControls.UI.RadTextBox()
        Me.GroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.btnDelete = New Telerik.WinControls.UI.RadButton()
        Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.btnModify = New Telerik.WinControls.UI.RadButton()
        Me.CmbDeducteeType = New Telerik.WinControls.UI.RadDropDownList()
        Me.txt12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotaltaxDeposited = New Telerik.WinControls.UI.RadTextBox()
        Me.Label16 = New Telerik.WinControls.UI.RadLabel()
        Me.lbPan = New Telerik.WinControls.UI.RadTextBox()
        Me.Label17 = New Telerik.WinControls.UI.RadLabel()
        Me.Chkcorrectbook = New Telerik.WinControls.UI.RadCheckBox()
        Me.Chksubbook = New Telerik.WinControls.UI.RadCheckBox()
        Me.lstviewDeductee = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.btnCreateMaster = New Telerik.WinControls.UI.RadButton()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.txtSearch = New Telerik.WinControls.UI.RadTextBox()
        Me.cmbSearch = New Telerik.WinControls.UI.RadDropDownList()
        Me.btnclear = New Telerik.WinControls.UI.RadButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txt13 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDatePaymentDate = New Telerik.WinControls.UI.RadTextBox()
        Me.Label18 = New Telerik.WinControls.UI.RadLabel()
        Me.SuspendLayout()
        Me.Label19.Name = "Label19" : Me.Label19.Text = "Label 19"
        Me.Panel2.Name = "Panel2"
        Me.Panel4.Name = "Panel4"
        Me.Panel5.Name = "Panel5"
        Me.Panel7.Name = "Panel7"
        Me.Panel9.Name = "Panel9"
        Me.PnlDed.Name = "PnlDed"
        Me.Panel8.Name = "Panel8"
        Me.ChkSelectAll.Name = "ChkSelectAll" : Me.ChkSelectAll.Text = "Select All"
        Me.Label25.Name = "Label25" : Me.Label25.Text = "Delete Deductee"
        Me.TextBox4.Name = "TextBox4"
        Me.Label26.Name = "Label26" : Me.Label26.Text = "Update Deductee"
        Me.TextBox3.Name = "TextBox3"
        Me.Label27.Name = "Label27" : Me.Label27.Text = "Add Deductee"
        Me.TextBox5.Name = "TextBox5"
        Me.BtnHelp.Name = "BtnHelp" : Me.BtnHelp.Text = "Help"
        Me.Label20.Name = "Label20" : Me.Label20.Text = "New Challan"
        Me.txtDeducteeName.Name = "txtDeducteeName"
        Me.lblSearchDed.Name = "lblSearchDed" : Me.lblSearchDed.Text = "Search Deductee"
        Me.PnlDedSearch.Name = "PnlDedSearch"
        Me.btnDDSClear.Name = "btnDDSClear" : Me.btnDDSClear.Text = "Clear"
        Me.btnDDSGo.Name = "btnDDSGo" : Me.btnDDSGo.Text = "Go"
        Me.CboDeducteeSearch.Name = "CboDeducteeSearch"
        ' Search modes as the code reads them: 0 all, 1 deductee name, 2 PAN, 3 record number.
        For Each item As String In {"All", "Deductee Name", "PAN", "DD Record No"}
            Me.CboDeducteeSearch.Items.Add(item)
        Next
        Me.txtDDSearch.Name = "txtDDSearch"
        Me.btnRevertData.Name = "btnRevertData" : Me.btnRevertData.Text = "Revert Data"
        Me.TextBox6.Name = "TextBox6"
        Me.Label2.Name = "Label2" : Me.Label2.Text = "Name"
        Me.TextBox7.Name = "TextBox7"
        Me.Label28.Name = "Label28" : Me.Label28.Text = "Rate as per"
        Me.TextBox8.Name = "TextBox8"
        Me.Label29.Name = "Label29" : Me.Label29.Text = "Nature of Remittance"
        Me.TextBox9.Name = "TextBox9"
        Me.Label30.Name = "Label30" : Me.Label30.Text = "Country of Remittance"
        Me.PnlChallan.Name = "PnlChallan"
        Me.Label31.Name = "Label31" : Me.Label31.Text = "15CA Acknowledgement No."
        Me.Label35.Name = "Label35" : Me.Label35.Text = "Original"
        Me.Label34.Name = "Label34" : Me.Label34.Text = "Corrected"
        Me.Label33.Name = "Label33" : Me.Label33.Text = "Original"
        Me.Label32.Name = "Label32" : Me.Label32.Text = "Certificate No. u/s 197"
        Me.txtunAck.Name = "txtunAck"
        Me.txtCertno10.Name = "txtCertno10"
        Me.CmbTdsDTaa.Name = "CmbTdsDTaa"
        Me.CmbtxtNatureRemittance.Name = "CmbtxtNatureRemittance"
        Me.CmbtxtTdsDTaa.Name = "CmbtxtTdsDTaa"
        ' The code reads index 1 as rate "A" (Income Tax Act), 2 as "B" (DTAA), 0 as none; Yes/No for residency.
        For Each c As Telerik.WinControls.UI.RadDropDownList In {Me.CmbTdsDTaa, Me.CmbtxtTdsDTaa}
            c.Items.Add("") : c.Items.Add("A - As per Income Tax Act") : c.Items.Add("B - As per DTAA")
        Next
        Me.txtCertificateno.Name = "txtCertificateno"
        Me.CmbCountryremittance.Name = "CmbCountryremittance"
        Me.CmbNatureRemittance.Name = "CmbNatureRemittance"
        Me.CmbtxtCountryremittance.Name = "CmbtxtCountryremittance"
        Me.txtUniqAck15CA.Name = "txtUniqAck15CA"
        Me.Label36.Name = "Label36" : Me.Label36.Text = "Corrected"
        Me.txtSection10.Name = "txtSection10"
        Me.CboC3Section.Name = "CboC3Section"
        Me.btnBulkUpdate.Name = "btnBulkUpdate" : Me.btnBulkUpdate.Text = "Bulk Update"
        Me.Panel11.Name = "Panel11"
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPropertyGrid1.Name = "RadPropertyGrid1"
        Me.RadGroupBox1.Name = "RadGroupBox1" : Me.RadGroupBox1.Text = "Group Box 1"
        Me.RadGroupBox2.Name = "RadGroupBox2" : Me.RadGroupBox2.Text = "Group Box 2"
        Me.DGChallanC3.Name = "DGChallanC3"
        Me.DGDeducteeC3.Name = "DGDeducteeC3"
        Me.RadLabel17.Name = "RadLabel17" : Me.RadLabel17.Text = "Rate as per"
        Me.RadLabel18.Name = "RadLabel18" : Me.RadLabel18.Text = "Nature of Remittance"
        Me.RadLabel19.Name = "RadLabel19" : Me.RadLabel19.Text = "Country of Remittance"
        Me.RadLabel20.Name = "RadLabel20" : Me.RadLabel20.Text = "15CA Acknowledgement No."
        Me.RadLabel12.Name = "RadLabel12" : Me.RadLabel12.Text = "Reason for Lower Deduction"
        Me.RadLabel13.Name = "RadLabel13" : Me.RadLabel13.Text = "Total Tax Deposited"
        Me.RadLabel14.Name = "RadLabel14" : Me.RadLabel14.Text = "Date of Payment"
        Me.RadLabel15.Name = "RadLabel15" : Me.RadLabel15.Text = "Section"
        Me.RadLabel16.Name = "RadLabel16" : Me.RadLabel16.Text = "Book Entry"
        Me.RadLabel7.Name = "RadLabel7" : Me.RadLabel7.Text = "Date of Deduction"
        Me.RadLabel8.Name = "RadLabel8" : Me.RadLabel8.Text = "Deductee Type"
        Me.RadLabel9.Name = "RadLabel9" : Me.RadLabel9.Text = "TDS"
        Me.RadLabel10.Name = "RadLabel10" : Me.RadLabel10.Text = "Ecess+SHEC"
        Me.RadLabel11.Name = "RadLabel11" : Me.RadLabel11.Text = "Rate"
        Me.RadLabel2.Name = "RadLabel2" : Me.RadLabel2.Text = "Name"
        Me.RadLabel3.Name = "RadLabel3" : Me.RadLabel3.Text = "PAN"
        Me.RadLabel4.Name = "RadLabel4" : Me.RadLabel4.Text = "Amount Paid"
        Me.RadLabel5.Name = "RadLabel5" : Me.RadLabel5.Text = "Surcharge"
        Me.RadLabel6.Name = "RadLabel6" : Me.RadLabel6.Text = "Total Tax Deducted"
        Me.RadLabel1.Name = "RadLabel1" : Me.RadLabel1.Text = "Certificate No. u/s 197"
        Me.RadGroupBox3.Name = "RadGroupBox3" : Me.RadGroupBox3.Text = "Group Box 3"
        Me.RadGroupBox4.Name = "RadGroupBox4" : Me.RadGroupBox4.Text = "Group Box 4"
        Me.btnaddTransaction.Name = "btnaddTransaction" : Me.btnaddTransaction.Text = "Add Transaction"
        Me.AddTranMenu.Name = "AddTranMenu" : Me.AddTranMenu.Text = "Add Transaction"
        Me.btnaddTransaction.Items.Add(Me.AddTranMenu)
        Me.ImpTranMenu.Name = "ImpTranMenu" : Me.ImpTranMenu.Text = "Import Transactions"
        Me.btnaddTransaction.Items.Add(Me.ImpTranMenu)
        Me.ExpoBlankMenu.Name = "ExpoBlankMenu" : Me.ExpoBlankMenu.Text = "Export Blank Sheet"
        Me.btnaddTransaction.Items.Add(Me.ExpoBlankMenu)
        Me.btnAdd.Name = "btnAdd" : Me.btnAdd.Text = "Add"
        Me.AddChlMenu.Name = "AddChlMenu" : Me.AddChlMenu.Text = "Add Challan"
        Me.btnAdd.Items.Add(Me.AddChlMenu)
        Me.ImpChlMenu.Name = "ImpChlMenu" : Me.ImpChlMenu.Text = "Import Challans"
        Me.btnAdd.Items.Add(Me.ImpChlMenu)
        Me.ExpoChlSheet.Name = "ExpoChlSheet" : Me.ExpoChlSheet.Text = "Export Challan Sheet"
        Me.btnAdd.Items.Add(Me.ExpoChlSheet)
        Me.AddDeducteeMenu.Name = "AddDeducteeMenu" : Me.AddDeducteeMenu.Text = "Add Deductee"
        Me.btnAdd.Items.Add(Me.AddDeducteeMenu)
        Me.txtDedAddress.Name = "txtDedAddress"
        Me.lblDedTIN.Name = "lblDedTIN" : Me.lblDedTIN.Text = "TIN"
        Me.txtDedTIN.Name = "txtDedTIN"
        Me.lblDedAddress.Name = "lblDedAddress" : Me.lblDedAddress.Text = "Address"
        Me.lblDedContactNo.Name = "lblDedContactNo" : Me.lblDedContactNo.Text = "Contact No."
        Me.txtDedContactNo.Name = "txtDedContactNo"
        Me.txtDedAddressCorrection.Name = "txtDedAddressCorrection"
        Me.lblDedTINCorrection.Name = "lblDedTINCorrection" : Me.lblDedTINCorrection.Text = "TIN"
        Me.txtDedTINCorrection.Name = "txtDedTINCorrection"
        Me.lblDedAddressCorrection.Name = "lblDedAddressCorrection" : Me.lblDedAddressCorrection.Text = "Address"
        Me.lblDedContactNoCorrection.Name = "lblDedContactNoCorrection" : Me.lblDedContactNoCorrection.Text = "Contact No."
        Me.txtDedContactNoCorrection.Name = "txtDedContactNoCorrection"
        Me.lblDedEmail.Name = "lblDedEmail" : Me.lblDedEmail.Text = "Email ID"
        Me.txtDedEmailID.Name = "txtDedEmailID"
        Me.lblDedEmailCorrection.Name = "lblDedEmailCorrection" : Me.lblDedEmailCorrection.Text = "Email ID"
        Me.txtDedEmailIDCorrection.Name = "txtDedEmailIDCorrection"
        Me.RadLabel21.Name = "RadLabel21" : Me.RadLabel21.Text = "Resident"
        Me.RadLabel22.Name = "RadLabel22" : Me.RadLabel22.Text = "Permanent Establishment in India"
        Me.cmbIsResStatus.Name = "cmbIsResStatus"
        Me.cmbPermanentestablishment.Name = "cmbPermanentestablishment"
        Me.cmbtxtPermanentestablishment.Name = "cmbtxtPermanentestablishment"
        Me.RadLabel24.Name = "RadLabel24" : Me.RadLabel24.Text = "Permanent Establishment in India"
        Me.cmbtxtIsResStatus.Name = "cmbtxtIsResStatus"
        For Each c As Telerik.WinControls.UI.RadDropDownList In {Me.cmbIsResStatus, Me.cmbtxtIsResStatus, Me.cmbPermanentestablishment, Me.cmbtxtPermanentestablishment}
            c.Items.Add("Yes") : c.Items.Add("No")
        Next
        Me.RadLabel23.Name = "RadLabel23" : Me.RadLabel23.Text = "Resident"
        Me.ImpDataBank.Name = "ImpDataBank" : Me.ImpDataBank.Text = "Import Data Bank"
        Me.btnAdd.Items.Add(Me.ImpDataBank)
        Me.txt14.Name = "txt14"
        Me.RadLabel26.Name = "RadLabel26" : Me.RadLabel26.Text = "Cash withdrawal in excess of Rs.1 crore"
        Me.txtAmtpaymentA.Name = "txtAmtpaymentA"
        Me.RadLabel25.Name = "RadLabel25" : Me.RadLabel25.Text = "Cash withdrawal in excess of Rs.1 crore"
        Me.txt15.Name = "txt15"
        Me.RadLabel27.Name = "RadLabel27" : Me.RadLabel27.Text = "Cash withdrawal in excess of Rs.3 crore"
        Me.txtAmtpaymentB.Name = "txtAmtpaymentB"
        Me.RadLabel28.Name = "RadLabel28" : Me.RadLabel28.Text = "Cash withdrawal in excess of Rs.3 crore"
        Me.GroupBox1.Name = "GroupBox1" : Me.GroupBox1.Text = "Deduction Details"
        Me.Label14.Name = "Label14" : Me.Label14.Text = "Total Tax Deposited"
        Me.Label13.Name = "Label13" : Me.Label13.Text = "Reason for Lower Deduction"
        Me.Label11.Name = "Label11" : Me.Label11.Text = "Rate"
        Me.Label10.Name = "Label10" : Me.Label10.Text = "Ecess+SHEC"
        Me.Label9.Name = "Label9" : Me.Label9.Text = "TDS"
        Me.Label8.Name = "Label8" : Me.Label8.Text = "Deductee Type"
        Me.Label7.Name = "Label7" : Me.Label7.Text = "Date of Deduction"
        Me.Label6.Name = "Label6" : Me.Label6.Text = "Total Tax Deducted"
        Me.Label5.Name = "Label5" : Me.Label5.Text = "Surcharge"
        Me.Label4.Name = "Label4" : Me.Label4.Text = "Amount Paid"
        Me.Label3.Name = "Label3" : Me.Label3.Text = "PAN"
        Me.btnGo.Name = "btnGo" : Me.btnGo.Text = "Go"
        Me.lblSearch.Name = "lblSearch" : Me.lblSearch.Text = "Search By"
        Me.txtReason.Name = "txtReason"
        Me.txtrateTax.Name = "txtrateTax"
        Me.txtEcessShec.Name = "txtEcessShec"
        Me.txtTdsamt.Name = "txtTdsamt"
        Me.txtDeductionDate.Name = "txtDeductionDate"
        Me.txtTotaltax.Name = "txtTotaltax"
        Me.txtSurcharge.Name = "txtSurcharge"
        Me.txtAmtpayment.Name = "txtAmtpayment"
        Me.txt1.Name = "txt1"
        Me.txt7.Name = "txt7"
        Me.txt6.Name = "txt6"
        Me.txt5.Name = "txt5"
        Me.txt4.Name = "txt4"
        Me.txt3.Name = "txt3"
        Me.txt2.Name = "txt2"
        Me.txt11.Name = "txt11"
        Me.txt10.Name = "txt10"
        Me.txt9.Name = "txt9"
        Me.txt8.Name = "txt8"
        Me.GroupBox2.Name = "GroupBox2" : Me.GroupBox2.Text = "Actions"
        Me.btnDelete.Name = "btnDelete" : Me.btnDelete.Text = "Delete"
        Me.btnClose.Name = "btnClose" : Me.btnClose.Text = "Close"
        Me.btnSave.Name = "btnSave" : Me.btnSave.Text = "Save"
        Me.btnModify.Name = "btnModify" : Me.btnModify.Text = "Modify"
        Me.CmbDeducteeType.Name = "CmbDeducteeType"
        ' The code saves the leading digit as the deductee type code (1 company, 2 other).
        Me.CmbDeducteeType.Items.Add("1-Company") : Me.CmbDeducteeType.Items.Add("2-Non Company")
        Me.txt12.Name = "txt12"
        Me.txtTotaltaxDeposited.Name = "txtTotaltaxDeposited"
        Me.Label16.Name = "Label16" : Me.Label16.Text = "Date of Payment"
        Me.lbPan.Name = "lbPan"
        Me.Label17.Name = "Label17" : Me.Label17.Text = "Section"
        Me.Chkcorrectbook.Name = "Chkcorrectbook" : Me.Chkcorrectbook.Text = "Book Entry"
        Me.Chksubbook.Name = "Chksubbook" : Me.Chksubbook.Text = "Book Entry"
        Me.lstviewDeductee.Name = "lstviewDeductee"
        Me.ColumnHeader1.Name = "ColumnHeader1" : Me.ColumnHeader1.Text = "Id"
        Me.lstviewDeductee.Columns.Add(Me.ColumnHeader1)
        Me.ColumnHeader2.Name = "ColumnHeader2" : Me.ColumnHeader2.Text = "Name"
        Me.lstviewDeductee.Columns.Add(Me.ColumnHeader2)
        Me.btnCreateMaster.Name = "btnCreateMaster" : Me.btnCreateMaster.Text = "Create Master"
        Me.ColumnHeader3.Name = "ColumnHeader3" : Me.ColumnHeader3.Text = "PAN"
        Me.lstviewDeductee.Columns.Add(Me.ColumnHeader3)
        Me.txtSearch.Name = "txtSearch"
        Me.cmbSearch.Name = "cmbSearch"
        Me.cmbSearch.Items.Add("All") : Me.cmbSearch.Items.Add("Challan No.") : Me.cmbSearch.Items.Add("Cheque No.")
        Me.btnclear.Name = "btnclear" : Me.btnclear.Text = "Clear"
        Me.Panel1.Name = "Panel1"
        Me.txt13.Name = "txt13"
        Me.txtDatePaymentDate.Name = "txtDatePaymentDate"
        Me.Label18.Name = "Label18" : Me.Label18.Text = "Book Entry"
        Dim y0 As Integer = 5
        Me.Label19.Location = New System.Drawing.Point(5, y0 + 0) : Me.Label19.Size = New System.Drawing.Size(130, 21)
        Me.Panel2.Location = New System.Drawing.Point(141, y0 + 0) : Me.Panel2.Size = New System.Drawing.Size(130, 24)
        Me.Panel4.Location = New System.Drawing.Point(277, y0 + 0) : Me.Panel4.Size = New System.Drawing.Size(130, 24)
        Me.Panel5.Location = New System.Drawing.Point(413, y0 + 0) : Me.Panel5.Size = New System.Drawing.Size(130, 24)
        Me.Panel7.Location = New System.Drawing.Point(549, y0 + 0) : Me.Panel7.Size = New System.Drawing.Size(130, 24)
        Me.Panel9.Location = New System.Drawing.Point(685, y0 + 0) : Me.Panel9.Size = New System.Drawing.Size(130, 24)
        Me.PnlDed.Location = New System.Drawing.Point(821, y0 + 0) : Me.PnlDed.Size = New System.Drawing.Size(130, 24)
        Me.Panel8.Location = New System.Drawing.Point(5, y0 + 28) : Me.Panel8.Size = New System.Drawing.Size(130, 24)
        Me.ChkSelectAll.Location = New System.Drawing.Point(141, y0 + 28) : Me.ChkSelectAll.Size = New System.Drawing.Size(130, 21)
        Me.Label25.Location = New System.Drawing.Point(277, y0 + 28) : Me.Label25.Size = New System.Drawing.Size(130, 21)
        Me.TextBox4.Location = New System.Drawing.Point(413, y0 + 28) : Me.TextBox4.Size = New System.Drawing.Size(130, 21)
        Me.Label26.Location = New System.Drawing.Point(549, y0 + 28) : Me.Label26.Size = New System.Drawing.Size(130, 21)
        Me.TextBox3.Location = New System.Drawing.Point(685, y0 + 28) : Me.TextBox3.Size = New System.Drawing.Size(130, 21)
        Me.Label27.Location = New System.Drawing.Point(821, y0 + 28) : Me.Label27.Size = New System.Drawing.Size(130, 21)
        Me.TextBox5.Location = New System.Drawing.Point(5, y0 + 56) : Me.TextBox5.Size = New System.Drawing.Size(130, 21)
        Me.BtnHelp.Location = New System.Drawing.Point(141, y0 + 56) : Me.BtnHelp.Size = New System.Drawing.Size(110, 24)
        Me.Label20.Location = New System.Drawing.Point(257, y0 + 56) : Me.Label20.Size = New System.Drawing.Size(130, 21)
        Me.txtDeducteeName.Location = New System.Drawing.Point(393, y0 + 56) : Me.txtDeducteeName.Size = New System.Drawing.Size(130, 21)
        Me.lblSearchDed.Location = New System.Drawing.Point(529, y0 + 56) : Me.lblSearchDed.Size = New System.Drawing.Size(130, 21)
        Me.PnlDedSearch.Location = New System.Drawing.Point(665, y0 + 56) : Me.PnlDedSearch.Size = New System.Drawing.Size(130, 24)
        Me.btnDDSClear.Location = New System.Drawing.Point(801, y0 + 56) : Me.btnDDSClear.Size = New System.Drawing.Size(110, 24)
        Me.btnDDSGo.Location = New System.Drawing.Point(5, y0 + 84) : Me.btnDDSGo.Size = New System.Drawing.Size(110, 24)
        Me.CboDeducteeSearch.Location = New System.Drawing.Point(121, y0 + 84) : Me.CboDeducteeSearch.Size = New System.Drawing.Size(130, 21)
        Me.txtDDSearch.Location = New System.Drawing.Point(257, y0 + 84) : Me.txtDDSearch.Size = New System.Drawing.Size(130, 21)
        Me.btnRevertData.Location = New System.Drawing.Point(393, y0 + 84) : Me.btnRevertData.Size = New System.Drawing.Size(110, 24)
        Me.TextBox6.Location = New System.Drawing.Point(509, y0 + 84) : Me.TextBox6.Size = New System.Drawing.Size(130, 21)
        Me.Label2.Location = New System.Drawing.Point(645, y0 + 84) : Me.Label2.Size = New System.Drawing.Size(130, 21)
        Me.TextBox7.Location = New System.Drawing.Point(781, y0 + 84) : Me.TextBox7.Size = New System.Drawing.Size(130, 21)
        Me.Label28.Location = New System.Drawing.Point(5, y0 + 112) : Me.Label28.Size = New System.Drawing.Size(130, 21)
        Me.TextBox8.Location = New System.Drawing.Point(141, y0 + 112) : Me.TextBox8.Size = New System.Drawing.Size(130, 21)
        Me.Label29.Location = New System.Drawing.Point(277, y0 + 112) : Me.Label29.Size = New System.Drawing.Size(130, 21)
        Me.TextBox9.Location = New System.Drawing.Point(413, y0 + 112) : Me.TextBox9.Size = New System.Drawing.Size(130, 21)
        Me.Label30.Location = New System.Drawing.Point(549, y0 + 112) : Me.Label30.Size = New System.Drawing.Size(130, 21)
        Me.PnlChallan.Location = New System.Drawing.Point(685, y0 + 112) : Me.PnlChallan.Size = New System.Drawing.Size(130, 24)
        Me.Label31.Location = New System.Drawing.Point(821, y0 + 112) : Me.Label31.Size = New System.Drawing.Size(130, 21)
        Me.Label35.Location = New System.Drawing.Point(5, y0 + 140) : Me.Label35.Size = New System.Drawing.Size(130, 21)
        Me.Label34.Location = New System.Drawing.Point(141, y0 + 140) : Me.Label34.Size = New System.Drawing.Size(130, 21)
        Me.Label33.Location = New System.Drawing.Point(277, y0 + 140) : Me.Label33.Size = New System.Drawing.Size(130, 21)
        Me.Label32.Location = New System.Drawing.Point(413, y0 + 140) : Me.Label32.Size = New System.Drawing.Size(130, 21)
        Me.txtunAck.Location = New System.Drawing.Point(549, y0 + 140) : Me.txtunAck.Size = New System.Drawing.Size(130, 21)
        Me.txtCertno10.Location = New System.Drawing.Point(685, y0 + 140) : Me.txtCertno10.Size = New System.Drawing.Size(130, 21)
        Me.CmbTdsDTaa.Location = New System.Drawing.Point(821, y0 + 140) : Me.CmbTdsDTaa.Size = New System.Drawing.Size(130, 21)
        Me.CmbtxtNatureRemittance.Location = New System.Drawing.Point(5, y0 + 165) : Me.CmbtxtNatureRemittance.Size = New System.Drawing.Size(130, 21)
        Me.CmbtxtTdsDTaa.Location = New System.Drawing.Point(141, y0 + 165) : Me.CmbtxtTdsDTaa.Size = New System.Drawing.Size(130, 21)
        Me.txtCertificateno.Location = New System.Drawing.Point(277, y0 + 165) : Me.txtCertificateno.Size = New System.Drawing.Size(130, 21)
        Me.CmbCountryremittance.Location = New System.Drawing.Point(413, y0 + 165) : Me.CmbCountryremittance.Size = New System.Drawing.Size(130, 21)
        Me.CmbNatureRemittance.Location = New System.Drawing.Point(549, y0 + 165) : Me.CmbNatureRemittance.Size = New System.Drawing.Size(130, 21)
        Me.CmbtxtCountryremittance.Location = New System.Drawing.Point(685, y0 + 165) : Me.CmbtxtCountryremittance.Size = New System.Drawing.Size(130, 21)
        Me.txtUniqAck15CA.Location = New System.Drawing.Point(821, y0 + 165) : Me.txtUniqAck15CA.Size = New System.Drawing.Size(130, 21)
        Me.Label36.Location = New System.Drawing.Point(5, y0 + 190) : Me.Label36.Size = New System.Drawing.Size(130, 21)
        Me.txtSection10.Location = New System.Drawing.Point(141, y0 + 190) : Me.txtSection10.Size = New System.Drawing.Size(130, 21)
        Me.CboC3Section.Location = New System.Drawing.Point(277, y0 + 190) : Me.CboC3Section.Size = New System.Drawing.Size(130, 21)
        Me.btnBulkUpdate.Location = New System.Drawing.Point(413, y0 + 190) : Me.btnBulkUpdate.Size = New System.Drawing.Size(110, 24)
        Me.Panel11.Location = New System.Drawing.Point(529, y0 + 190) : Me.Panel11.Size = New System.Drawing.Size(130, 24)
        Me.RadPanel1.Location = New System.Drawing.Point(665, y0 + 190) : Me.RadPanel1.Size = New System.Drawing.Size(130, 24)
        Me.RadPropertyGrid1.Location = New System.Drawing.Point(5, y0 + 218) : Me.RadPropertyGrid1.Size = New System.Drawing.Size(300, 150)
        Me.RadGroupBox1.Location = New System.Drawing.Point(311, y0 + 218) : Me.RadGroupBox1.Size = New System.Drawing.Size(130, 24)
        Me.RadGroupBox2.Location = New System.Drawing.Point(447, y0 + 218) : Me.RadGroupBox2.Size = New System.Drawing.Size(130, 24)
        Me.DGChallanC3.Location = New System.Drawing.Point(5, y0 + 372) : Me.DGChallanC3.Size = New System.Drawing.Size(960, 180)
        Me.DGDeducteeC3.Location = New System.Drawing.Point(5, y0 + 556) : Me.DGDeducteeC3.Size = New System.Drawing.Size(960, 180)
        Me.RadLabel17.Location = New System.Drawing.Point(5, y0 + 740) : Me.RadLabel17.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel18.Location = New System.Drawing.Point(141, y0 + 740) : Me.RadLabel18.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel19.Location = New System.Drawing.Point(277, y0 + 740) : Me.RadLabel19.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel20.Location = New System.Drawing.Point(413, y0 + 740) : Me.RadLabel20.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel12.Location = New System.Drawing.Point(549, y0 + 740) : Me.RadLabel12.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel13.Location = New System.Drawing.Point(685, y0 + 740) : Me.RadLabel13.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel14.Location = New System.Drawing.Point(821, y0 + 740) : Me.RadLabel14.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel15.Location = New System.Drawing.Point(5, y0 + 765) : Me.RadLabel15.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel16.Location = New System.Drawing.Point(141, y0 + 765) : Me.RadLabel16.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel7.Location = New System.Drawing.Point(277, y0 + 765) : Me.RadLabel7.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel8.Location = New System.Drawing.Point(413, y0 + 765) : Me.RadLabel8.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel9.Location = New System.Drawing.Point(549, y0 + 765) : Me.RadLabel9.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel10.Location = New System.Drawing.Point(685, y0 + 765) : Me.RadLabel10.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel11.Location = New System.Drawing.Point(821, y0 + 765) : Me.RadLabel11.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel2.Location = New System.Drawing.Point(5, y0 + 790) : Me.RadLabel2.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel3.Location = New System.Drawing.Point(141, y0 + 790) : Me.RadLabel3.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel4.Location = New System.Drawing.Point(277, y0 + 790) : Me.RadLabel4.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel5.Location = New System.Drawing.Point(413, y0 + 790) : Me.RadLabel5.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel6.Location = New System.Drawing.Point(549, y0 + 790) : Me.RadLabel6.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel1.Location = New System.Drawing.Point(685, y0 + 790) : Me.RadLabel1.Size = New System.Drawing.Size(130, 21)
        Me.RadGroupBox3.Location = New System.Drawing.Point(821, y0 + 790) : Me.RadGroupBox3.Size = New System.Drawing.Size(130, 24)
        Me.RadGroupBox4.Location = New System.Drawing.Point(5, y0 + 818) : Me.RadGroupBox4.Size = New System.Drawing.Size(130, 24)
        Me.btnaddTransaction.Location = New System.Drawing.Point(141, y0 + 818) : Me.btnaddTransaction.Size = New System.Drawing.Size(110, 24)
        Me.btnAdd.Location = New System.Drawing.Point(257, y0 + 818) : Me.btnAdd.Size = New System.Drawing.Size(110, 24)
        Me.txtDedAddress.Location = New System.Drawing.Point(373, y0 + 818) : Me.txtDedAddress.Size = New System.Drawing.Size(130, 21)
        Me.lblDedTIN.Location = New System.Drawing.Point(509, y0 + 818) : Me.lblDedTIN.Size = New System.Drawing.Size(130, 21)
        Me.txtDedTIN.Location = New System.Drawing.Point(645, y0 + 818) : Me.txtDedTIN.Size = New System.Drawing.Size(130, 21)
        Me.lblDedAddress.Location = New System.Drawing.Point(781, y0 + 818) : Me.lblDedAddress.Size = New System.Drawing.Size(130, 21)
        Me.lblDedContactNo.Location = New System.Drawing.Point(5, y0 + 846) : Me.lblDedContactNo.Size = New System.Drawing.Size(130, 21)
        Me.txtDedContactNo.Location = New System.Drawing.Point(141, y0 + 846) : Me.txtDedContactNo.Size = New System.Drawing.Size(130, 21)
        Me.txtDedAddressCorrection.Location = New System.Drawing.Point(277, y0 + 846) : Me.txtDedAddressCorrection.Size = New System.Drawing.Size(130, 21)
        Me.lblDedTINCorrection.Location = New System.Drawing.Point(413, y0 + 846) : Me.lblDedTINCorrection.Size = New System.Drawing.Size(130, 21)
        Me.txtDedTINCorrection.Location = New System.Drawing.Point(549, y0 + 846) : Me.txtDedTINCorrection.Size = New System.Drawing.Size(130, 21)
        Me.lblDedAddressCorrection.Location = New System.Drawing.Point(685, y0 + 846) : Me.lblDedAddressCorrection.Size = New System.Drawing.Size(130, 21)
        Me.lblDedContactNoCorrection.Location = New System.Drawing.Point(821, y0 + 846) : Me.lblDedContactNoCorrection.Size = New System.Drawing.Size(130, 21)
        Me.txtDedContactNoCorrection.Location = New System.Drawing.Point(5, y0 + 871) : Me.txtDedContactNoCorrection.Size = New System.Drawing.Size(130, 21)
        Me.lblDedEmail.Location = New System.Drawing.Point(141, y0 + 871) : Me.lblDedEmail.Size = New System.Drawing.Size(130, 21)
        Me.txtDedEmailID.Location = New System.Drawing.Point(277, y0 + 871) : Me.txtDedEmailID.Size = New System.Drawing.Size(130, 21)
        Me.lblDedEmailCorrection.Location = New System.Drawing.Point(413, y0 + 871) : Me.lblDedEmailCorrection.Size = New System.Drawing.Size(130, 21)
        Me.txtDedEmailIDCorrection.Location = New System.Drawing.Point(549, y0 + 871) : Me.txtDedEmailIDCorrection.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel21.Location = New System.Drawing.Point(685, y0 + 871) : Me.RadLabel21.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel22.Location = New System.Drawing.Point(821, y0 + 871) : Me.RadLabel22.Size = New System.Drawing.Size(130, 21)
        Me.cmbIsResStatus.Location = New System.Drawing.Point(5, y0 + 896) : Me.cmbIsResStatus.Size = New System.Drawing.Size(130, 21)
        Me.cmbPermanentestablishment.Location = New System.Drawing.Point(141, y0 + 896) : Me.cmbPermanentestablishment.Size = New System.Drawing.Size(130, 21)
        Me.cmbtxtPermanentestablishment.Location = New System.Drawing.Point(277, y0 + 896) : Me.cmbtxtPermanentestablishment.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel24.Location = New System.Drawing.Point(413, y0 + 896) : Me.RadLabel24.Size = New System.Drawing.Size(130, 21)
        Me.cmbtxtIsResStatus.Location = New System.Drawing.Point(549, y0 + 896) : Me.cmbtxtIsResStatus.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel23.Location = New System.Drawing.Point(685, y0 + 896) : Me.RadLabel23.Size = New System.Drawing.Size(130, 21)
        Me.txt14.Location = New System.Drawing.Point(821, y0 + 896) : Me.txt14.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel26.Location = New System.Drawing.Point(5, y0 + 921) : Me.RadLabel26.Size = New System.Drawing.Size(130, 21)
        Me.txtAmtpaymentA.Location = New System.Drawing.Point(141, y0 + 921) : Me.txtAmtpaymentA.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel25.Location = New System.Drawing.Point(277, y0 + 921) : Me.RadLabel25.Size = New System.Drawing.Size(130, 21)
        Me.txt15.Location = New System.Drawing.Point(413, y0 + 921) : Me.txt15.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel27.Location = New System.Drawing.Point(549, y0 + 921) : Me.RadLabel27.Size = New System.Drawing.Size(130, 21)
        Me.txtAmtpaymentB.Location = New System.Drawing.Point(685, y0 + 921) : Me.txtAmtpaymentB.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel28.Location = New System.Drawing.Point(821, y0 + 921) : Me.RadLabel28.Size = New System.Drawing.Size(130, 21)
        Me.GroupBox1.Location = New System.Drawing.Point(5, y0 + 946) : Me.GroupBox1.Size = New System.Drawing.Size(130, 24)
        Me.Label14.Location = New System.Drawing.Point(141, y0 + 946) : Me.Label14.Size = New System.Drawing.Size(130, 21)
        Me.Label13.Location = New System.Drawing.Point(277, y0 + 946) : Me.Label13.Size = New System.Drawing.Size(130, 21)
        Me.Label11.Location = New System.Drawing.Point(413, y0 + 946) : Me.Label11.Size = New System.Drawing.Size(130, 21)
        Me.Label10.Location = New System.Drawing.Point(549, y0 + 946) : Me.Label10.Size = New System.Drawing.Size(130, 21)
        Me.Label9.Location = New System.Drawing.Point(685, y0 + 946) : Me.Label9.Size = New System.Drawing.Size(130, 21)
        Me.Label8.Location = New System.Drawing.Point(821, y0 + 946) : Me.Label8.Size = New System.Drawing.Size(130, 21)
        Me.Label7.Location = New System.Drawing.Point(5, y0 + 974) : Me.Label7.Size = New System.Drawing.Size(130, 21)
        Me.Label6.Location = New System.Drawing.Point(141, y0 + 974) : Me.Label6.Size = New System.Drawing.Size(130, 21)
        Me.Label5.Location = New System.Drawing.Point(277, y0 + 974) : Me.Label5.Size = New System.Drawing.Size(130, 21)
        Me.Label4.Location = New System.Drawing.Point(413, y0 + 974) : Me.Label4.Size = New System.Drawing.Size(130, 21)
        Me.Label3.Location = New System.Drawing.Point(549, y0 + 974) : Me.Label3.Size = New System.Drawing.Size(130, 21)
        Me.btnGo.Location = New System.Drawing.Point(685, y0 + 974) : Me.btnGo.Size = New System.Drawing.Size(110, 24)
        Me.lblSearch.Location = New System.Drawing.Point(801, y0 + 974) : Me.lblSearch.Size = New System.Drawing.Size(130, 21)
        Me.txtReason.Location = New System.Drawing.Point(5, y0 + 1002) : Me.txtReason.Size = New System.Drawing.Size(130, 21)
        Me.txtrateTax.Location = New System.Drawing.Point(141, y0 + 1002) : Me.txtrateTax.Size = New System.Drawing.Size(130, 21)
        Me.txtEcessShec.Location = New System.Drawing.Point(277, y0 + 1002) : Me.txtEcessShec.Size = New System.Drawing.Size(130, 21)
        Me.txtTdsamt.Location = New System.Drawing.Point(413, y0 + 1002) : Me.txtTdsamt.Size = New System.Drawing.Size(130, 21)
        Me.txtDeductionDate.Location = New System.Drawing.Point(549, y0 + 1002) : Me.txtDeductionDate.Size = New System.Drawing.Size(130, 21)
        Me.txtTotaltax.Location = New System.Drawing.Point(685, y0 + 1002) : Me.txtTotaltax.Size = New System.Drawing.Size(130, 21)
        Me.txtSurcharge.Location = New System.Drawing.Point(821, y0 + 1002) : Me.txtSurcharge.Size = New System.Drawing.Size(130, 21)
        Me.txtAmtpayment.Location = New System.Drawing.Point(5, y0 + 1027) : Me.txtAmtpayment.Size = New System.Drawing.Size(130, 21)
        Me.txt1.Location = New System.Drawing.Point(141, y0 + 1027) : Me.txt1.Size = New System.Drawing.Size(130, 21)
        Me.txt7.Location = New System.Drawing.Point(277, y0 + 1027) : Me.txt7.Size = New System.Drawing.Size(130, 21)
        Me.txt6.Location = New System.Drawing.Point(413, y0 + 1027) : Me.txt6.Size = New System.Drawing.Size(130, 21)
        Me.txt5.Location = New System.Drawing.Point(549, y0 + 1027) : Me.txt5.Size = New System.Drawing.Size(130, 21)
        Me.txt4.Location = New System.Drawing.Point(685, y0 + 1027) : Me.txt4.Size = New System.Drawing.Size(130, 21)
        Me.txt3.Location = New System.Drawing.Point(821, y0 + 1027) : Me.txt3.Size = New System.Drawing.Size(130, 21)
        Me.txt2.Location = New System.Drawing.Point(5, y0 + 1052) : Me.txt2.Size = New System.Drawing.Size(130, 21)
        Me.txt11.Location = New System.Drawing.Point(141, y0 + 1052) : Me.txt11.Size = New System.Drawing.Size(130, 21)
        Me.txt10.Location = New System.Drawing.Point(277, y0 + 1052) : Me.txt10.Size = New System.Drawing.Size(130, 21)
        Me.txt9.Location = New System.Drawing.Point(413, y0 + 1052) : Me.txt9.Size = New System.Drawing.Size(130, 21)
        Me.txt8.Location = New System.Drawing.Point(549, y0 + 1052) : Me.txt8.Size = New System.Drawing.Size(130, 21)
        Me.GroupBox2.Location = New System.Drawing.Point(685, y0 + 1052) : Me.GroupBox2.Size = New System.Drawing.Size(130, 24)
        Me.btnDelete.Location = New System.Drawing.Point(821, y0 + 1052) : Me.btnDelete.Size = New System.Drawing.Size(110, 24)
        Me.btnClose.Location = New System.Drawing.Point(5, y0 + 1080) : Me.btnClose.Size = New System.Drawing.Size(110, 24)
        Me.btnSave.Location = New System.Drawing.Point(121, y0 + 1080) : Me.btnSave.Size = New System.Drawing.Size(110, 24)
        Me.btnModify.Location = New System.Drawing.Point(237, y0 + 1080) : Me.btnModify.Size = New System.Drawing.Size(110, 24)
        Me.CmbDeducteeType.Location = New System.Drawing.Point(353, y0 + 1080) : Me.CmbDeducteeType.Size = New System.Drawing.Size(130, 21)
        Me.txt12.Location = New System.Drawing.Point(489, y0 + 1080) : Me.txt12.Size = New System.Drawing.Size(130, 21)
        Me.txtTotaltaxDeposited.Location = New System.Drawing.Point(625, y0 + 1080) : Me.txtTotaltaxDeposited.Size = New System.Drawing.Size(130, 21)
        Me.Label16.Location = New System.Drawing.Point(761, y0 + 1080) : Me.Label16.Size = New System.Drawing.Size(130, 21)
        Me.lbPan.Location = New System.Drawing.Point(5, y0 + 1108) : Me.lbPan.Size = New System.Drawing.Size(130, 21)
        Me.Label17.Location = New System.Drawing.Point(141, y0 + 1108) : Me.Label17.Size = New System.Drawing.Size(130, 21)
        Me.Chkcorrectbook.Location = New System.Drawing.Point(277, y0 + 1108) : Me.Chkcorrectbook.Size = New System.Drawing.Size(130, 21)
        Me.Chksubbook.Location = New System.Drawing.Point(413, y0 + 1108) : Me.Chksubbook.Size = New System.Drawing.Size(130, 21)
        Me.lstviewDeductee.Location = New System.Drawing.Point(5, y0 + 1133) : Me.lstviewDeductee.Size = New System.Drawing.Size(960, 180)
        Me.btnCreateMaster.Location = New System.Drawing.Point(5, y0 + 1317) : Me.btnCreateMaster.Size = New System.Drawing.Size(110, 24)
        Me.txtSearch.Location = New System.Drawing.Point(121, y0 + 1317) : Me.txtSearch.Size = New System.Drawing.Size(130, 21)
        Me.cmbSearch.Location = New System.Drawing.Point(257, y0 + 1317) : Me.cmbSearch.Size = New System.Drawing.Size(130, 21)
        Me.btnclear.Location = New System.Drawing.Point(393, y0 + 1317) : Me.btnclear.Size = New System.Drawing.Size(110, 24)
        Me.Panel1.Location = New System.Drawing.Point(509, y0 + 1317) : Me.Panel1.Size = New System.Drawing.Size(130, 24)
        Me.txt13.Location = New System.Drawing.Point(645, y0 + 1317) : Me.txt13.Size = New System.Drawing.Size(130, 21)
        Me.txtDatePaymentDate.Location = New System.Drawing.Point(781, y0 + 1317) : Me.txtDatePaymentDate.Size = New System.Drawing.Size(130, 21)
        Me.Label18.Location = New System.Drawing.Point(5, y0 + 1345) : Me.Label18.Size = New System.Drawing.Size(130, 21)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.PnlDed)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.ChkSelectAll)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.BtnHelp)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtDeducteeName)
        Me.Controls.Add(Me.lblSearchDed)
        Me.Controls.Add(Me.PnlDedSearch)
        Me.Controls.Add(Me.btnDDSClear)
        Me.Controls.Add(Me.btnDDSGo)
        Me.Controls.Add(Me.CboDeducteeSearch)
        Me.Controls.Add(Me.txtDDSearch)
        Me.Controls.Add(Me.btnRevertData)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.PnlChallan)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.txtunAck)
        Me.Controls.Add(Me.txtCertno10)
        Me.Controls.Add(Me.CmbTdsDTaa)
        Me.Controls.Add(Me.CmbtxtNatureRemittance)
        Me.Controls.Add(Me.CmbtxtTdsDTaa)
        Me.Controls.Add(Me.txtCertificateno)
        Me.Controls.Add(Me.CmbCountryremittance)
        Me.Controls.Add(Me.CmbNatureRemittance)
        Me.Controls.Add(Me.CmbtxtCountryremittance)
        Me.Controls.Add(Me.txtUniqAck15CA)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.txtSection10)
        Me.Controls.Add(Me.CboC3Section)
        Me.Controls.Add(Me.btnBulkUpdate)
        Me.Controls.Add(Me.Panel11)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadPropertyGrid1)
        Me.Controls.Add(Me.RadGroupBox1)
        Me.Controls.Add(Me.RadGroupBox2)
        Me.Controls.Add(Me.DGChallanC3)
        Me.Controls.Add(Me.DGDeducteeC3)
        Me.Controls.Add(Me.RadLabel17)
        Me.Controls.Add(Me.RadLabel18)
        Me.Controls.Add(Me.RadLabel19)
        Me.Controls.Add(Me.RadLabel20)
        Me.Controls.Add(Me.RadLabel12)
        Me.Controls.Add(Me.RadLabel13)
        Me.Controls.Add(Me.RadLabel14)
        Me.Controls.Add(Me.RadLabel15)
        Me.Controls.Add(Me.RadLabel16)
        Me.Controls.Add(Me.RadLabel7)
        Me.Controls.Add(Me.RadLabel8)
        Me.Controls.Add(Me.RadLabel9)
        Me.Controls.Add(Me.RadLabel10)
        Me.Controls.Add(Me.RadLabel11)
        Me.Controls.Add(Me.RadLabel2)
        Me.Controls.Add(Me.RadLabel3)
        Me.Controls.Add(Me.RadLabel4)
        Me.Controls.Add(Me.RadLabel5)
        Me.Controls.Add(Me.RadLabel6)
        Me.Controls.Add(Me.RadLabel1)
        Me.Controls.Add(Me.RadGroupBox3)
        Me.Controls.Add(Me.RadGroupBox4)
        Me.Controls.Add(Me.btnaddTransaction)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.txtDedAddress)
        Me.Controls.Add(Me.lblDedTIN)
        Me.Controls.Add(Me.txtDedTIN)
        Me.Controls.Add(Me.lblDedAddress)
        Me.Controls.Add(Me.lblDedContactNo)
        Me.Controls.Add(Me.txtDedContactNo)
        Me.Controls.Add(Me.txtDedAddressCorrection)
        Me.Controls.Add(Me.lblDedTINCorrection)
        Me.Controls.Add(Me.txtDedTINCorrection)
        Me.Controls.Add(Me.lblDedAddressCorrection)
        Me.Controls.Add(Me.lblDedContactNoCorrection)
        Me.Controls.Add(Me.txtDedContactNoCorrection)
        Me.Controls.Add(Me.lblDedEmail)
        Me.Controls.Add(Me.txtDedEmailID)
        Me.Controls.Add(Me.lblDedEmailCorrection)
        Me.Controls.Add(Me.txtDedEmailIDCorrection)
        Me.Controls.Add(Me.RadLabel21)
        Me.Controls.Add(Me.RadLabel22)
        Me.Controls.Add(Me.cmbIsResStatus)
        Me.Controls.Add(Me.cmbPermanentestablishment)
        Me.Controls.Add(Me.cmbtxtPermanentestablishment)
        Me.Controls.Add(Me.RadLabel24)
        Me.Controls.Add(Me.cmbtxtIsResStatus)
        Me.Controls.Add(Me.RadLabel23)
        Me.Controls.Add(Me.txt14)
        Me.Controls.Add(Me.RadLabel26)
        Me.Controls.Add(Me.txtAmtpaymentA)
        Me.Controls.Add(Me.RadLabel25)
        Me.Controls.Add(Me.txt15)
        Me.Controls.Add(Me.RadLabel27)
        Me.Controls.Add(Me.txtAmtpaymentB)
        Me.Controls.Add(Me.RadLabel28)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnGo)
        Me.Controls.Add(Me.lblSearch)
        Me.Controls.Add(Me.txtReason)
        Me.Controls.Add(Me.txtrateTax)
        Me.Controls.Add(Me.txtEcessShec)
        Me.Controls.Add(Me.txtTdsamt)
        Me.Controls.Add(Me.txtDeductionDate)
        Me.Controls.Add(Me.txtTotaltax)
        Me.Controls.Add(Me.txtSurcharge)
        Me.Controls.Add(Me.txtAmtpayment)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.txt7)
        Me.Controls.Add(Me.txt6)
        Me.Controls.Add(Me.txt5)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.txt11)
        Me.Controls.Add(Me.txt10)
        Me.Controls.Add(Me.txt9)
        Me.Controls.Add(Me.txt8)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.CmbDeducteeType)
        Me.Controls.Add(Me.txt12)
        Me.Controls.Add(Me.txtTotaltaxDeposited)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lbPan)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Chkcorrectbook)
        Me.Controls.Add(Me.Chksubbook)
        Me.Controls.Add(Me.lstviewDeductee)
        Me.Controls.Add(Me.btnCreateMaster)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.cmbSearch)
        Me.Controls.Add(Me.btnclear)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txt13)
        Me.Controls.Add(Me.txtDatePaymentDate)
        Me.Controls.Add(Me.Label18)
        ' The controls declared in frmDeducteeinfo.vb, made the same plain way in rows below the others.
        Me.RadLabel29 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel29"}
        Me.chkIsTDSliable27EQSubmitted = New Telerik.WinControls.UI.RadCheckBox() With {.Name = "chkIsTDSliable27EQSubmitted"}
        Me.chkIsTDSliable27EQ = New Telerik.WinControls.UI.RadCheckBox() With {.Name = "chkIsTDSliable27EQ"}
        Me.RadLabel30 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel30"}
        Me.Panel3 = New System.Windows.Forms.Panel() With {.Name = "Panel3"}
        Me.Panel6 = New System.Windows.Forms.Panel() With {.Name = "Panel6"}
        Me.RadCheckBox3 = New Telerik.WinControls.UI.RadCheckBox() With {.Name = "RadCheckBox3"}
        Me.RadLabel36 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel36"}
        Me.RadLabel34 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel34"}
        Me.RadCheckBox2 = New Telerik.WinControls.UI.RadCheckBox() With {.Name = "RadCheckBox2"}
        Me.RadCheckBox1 = New Telerik.WinControls.UI.RadCheckBox() With {.Name = "RadCheckBox1"}
        Me.RadLabel35 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel35"}
        Me.chkAmtDeposited = New Telerik.WinControls.UI.RadCheckBox() With {.Name = "chkAmtDeposited"}
        Me.RadLabel33 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel33"}
        Me.chkNewRegime = New Telerik.WinControls.UI.RadCheckBox() With {.Name = "chkNewRegime"}
        Me.RadLabel32 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel32"}
        Me.chkGrossedUp = New Telerik.WinControls.UI.RadCheckBox() With {.Name = "chkGrossedUp"}
        Me.RadLabel31 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel31"}
        Me.Panel10 = New System.Windows.Forms.Panel() With {.Name = "Panel10"}
        Me.chkAmtDepositedUser = New Telerik.WinControls.UI.RadCheckBox() With {.Name = "chkAmtDepositedUser"}
        Me.RadLabel37 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel37"}
        Me.chkNewRegimeUser = New Telerik.WinControls.UI.RadCheckBox() With {.Name = "chkNewRegimeUser"}
        Me.RadLabel38 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel38"}
        Me.chkGrossedUpUser = New Telerik.WinControls.UI.RadCheckBox() With {.Name = "chkGrossedUpUser"}
        Me.RadLabel39 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel39"}
        Me.RadLabel40 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel40"}
        Me.RadLabel41 = New Telerik.WinControls.UI.RadLabel() With {.Name = "RadLabel41"}
        Me.txtUniqueIdForm121A = New Telerik.WinControls.UI.RadTextBox() With {.Name = "txtUniqueIdForm121A"}
        Me.txtUniqueIdForm121C = New Telerik.WinControls.UI.RadTextBox() With {.Name = "txtUniqueIdForm121C"}
        Me.Panel12 = New System.Windows.Forms.Panel() With {.Name = "Panel12"}
        Me.Panel13 = New System.Windows.Forms.Panel() With {.Name = "Panel13"}
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer() With {.Name = "SplitContainer1"}
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer() With {.Name = "SplitContainer2"}
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer() With {.Name = "SplitContainer3"}
        Me.Panel14 = New System.Windows.Forms.Panel() With {.Name = "Panel14"}
        Dim declaredApart() As Control = {Me.RadLabel29, Me.chkIsTDSliable27EQSubmitted, Me.chkIsTDSliable27EQ, Me.RadLabel30, Me.Panel3, Me.Panel6, Me.RadCheckBox3, Me.RadLabel36, Me.RadLabel34, Me.RadCheckBox2, Me.RadCheckBox1, Me.RadLabel35, Me.chkAmtDeposited, Me.RadLabel33, Me.chkNewRegime, Me.RadLabel32, Me.chkGrossedUp, Me.RadLabel31, Me.Panel10, Me.chkAmtDepositedUser, Me.RadLabel37, Me.chkNewRegimeUser, Me.RadLabel38, Me.chkGrossedUpUser, Me.RadLabel39, Me.RadLabel40, Me.RadLabel41, Me.txtUniqueIdForm121A, Me.txtUniqueIdForm121C, Me.Panel12, Me.Panel13, Me.SplitContainer1, Me.SplitContainer2, Me.SplitContainer3, Me.Panel14}
        For i As Integer = 0 To declaredApart.Length - 1
            declaredApart(i).SetBounds(5 + (i Mod 7) * 136, y0 + 1373 + (i \ 7) * 28, 130, 24)
            Me.Controls.Add(declaredApart(i))
        Next
        'GroupBox1 holds each field of the deduction as the code fills, compares and saves it: its caption, the
        'original (txt1..txt15, read-only) and the corrected box (the 27Q/27EQ and deductee contact fields in a
        'second column), so that Enabledcontrol/Desablecontrol/Clearcontrol reach them; GroupBox2 holds the
        'buttons those keep usable (Bulk Update and Help beside it). The other controls keep their rows below.
        Dim mine As New List(Of System.Windows.Forms.Control)
        Dim Put = Sub(c As System.Windows.Forms.Control, host As System.Windows.Forms.Control, x As Integer, y As Integer, w As Integer)
                      c.Location = New System.Drawing.Point(x, y) : c.Width = w : host.Controls.Add(c) : mine.Add(c)
                  End Sub
        Put(Me.DGChallanC3, Me, 5, 5, 690) : Me.DGChallanC3.Height = 150
        Put(Me.RadPanel1, Me, 700, 5, 295) : Me.RadPanel1.Height = 150
        Me.RadPropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill : Me.RadPanel1.Controls.Add(Me.RadPropertyGrid1) : mine.Add(Me.RadPropertyGrid1)
        Put(Me.DGDeducteeC3, Me, 5, 160, 690) : Me.DGDeducteeC3.Height = 180
        Put(Me.GroupBox2, Me, 700, 160, 295) : Me.GroupBox2.Height = 148
        Put(Me.btnModify, Me.GroupBox2, 8, 22, 135) : Me.btnModify.Height = 24
        Put(Me.btnSave, Me.GroupBox2, 153, 22, 135) : Me.btnSave.Height = 24
        Put(Me.btnDelete, Me.GroupBox2, 8, 52, 135) : Me.btnDelete.Height = 24
        Put(Me.btnClose, Me.GroupBox2, 153, 52, 135) : Me.btnClose.Height = 24
        Put(Me.btnAdd, Me.GroupBox2, 8, 82, 135) : Me.btnAdd.Height = 24
        Put(Me.btnaddTransaction, Me.GroupBox2, 153, 82, 135) : Me.btnaddTransaction.Height = 24
        Put(Me.btnRevertData, Me.GroupBox2, 8, 112, 135) : Me.btnRevertData.Height = 24
        Put(Me.btnBulkUpdate, Me, 708, 314, 135) : Me.btnBulkUpdate.Height = 24
        Put(Me.BtnHelp, Me, 853, 314, 135) : Me.BtnHelp.Height = 24
        Me.btnSave.Location = Me.btnModify.Location
        Put(Me.GroupBox1, Me, 5, 345, 990) : Me.GroupBox1.Height = 492
        Put(Me.Label33, Me.GroupBox1, 210, 18, 120) : Put(Me.Label34, Me.GroupBox1, 335, 18, 120)
        Put(Me.Label35, Me.GroupBox1, 700, 18, 130) : Put(Me.Label36, Me.GroupBox1, 840, 18, 130)
        Put(Me.Label2, Me.GroupBox1, 8, 40, 200) : Put(Me.txt1, Me.GroupBox1, 210, 40, 120) : Put(Me.txtDeducteeName, Me.GroupBox1, 335, 40, 120)
        Put(Me.RadLabel2, Me.GroupBox1, 8, 40, 200) : Me.RadLabel2.Visible = False
        Put(Me.Label3, Me.GroupBox1, 8, 66, 200) : Put(Me.txt2, Me.GroupBox1, 210, 66, 120) : Put(Me.lbPan, Me.GroupBox1, 335, 66, 120)
        Put(Me.RadLabel3, Me.GroupBox1, 8, 66, 200) : Me.RadLabel3.Visible = False
        Put(Me.Label4, Me.GroupBox1, 8, 92, 200) : Put(Me.txt3, Me.GroupBox1, 210, 92, 120) : Put(Me.txtAmtpayment, Me.GroupBox1, 335, 92, 120)
        Put(Me.RadLabel4, Me.GroupBox1, 8, 92, 200) : Me.RadLabel4.Visible = False
        Put(Me.Label5, Me.GroupBox1, 8, 118, 200) : Put(Me.txt4, Me.GroupBox1, 210, 118, 120) : Put(Me.txtSurcharge, Me.GroupBox1, 335, 118, 120)
        Put(Me.RadLabel5, Me.GroupBox1, 8, 118, 200) : Me.RadLabel5.Visible = False
        Put(Me.Label6, Me.GroupBox1, 8, 144, 200) : Put(Me.txt5, Me.GroupBox1, 210, 144, 120) : Put(Me.txtTotaltax, Me.GroupBox1, 335, 144, 120)
        Put(Me.RadLabel6, Me.GroupBox1, 8, 144, 200) : Me.RadLabel6.Visible = False
        Put(Me.Label7, Me.GroupBox1, 8, 170, 200) : Put(Me.txt6, Me.GroupBox1, 210, 170, 120) : Put(Me.txtDeductionDate, Me.GroupBox1, 335, 170, 120)
        Put(Me.RadLabel7, Me.GroupBox1, 8, 170, 200) : Me.RadLabel7.Visible = False
        Put(Me.Label8, Me.GroupBox1, 8, 196, 200) : Put(Me.txt7, Me.GroupBox1, 210, 196, 120) : Put(Me.CmbDeducteeType, Me.GroupBox1, 335, 196, 120)
        Put(Me.RadLabel8, Me.GroupBox1, 8, 196, 200) : Me.RadLabel8.Visible = False
        Put(Me.Label9, Me.GroupBox1, 8, 222, 200) : Put(Me.txt8, Me.GroupBox1, 210, 222, 120) : Put(Me.txtTdsamt, Me.GroupBox1, 335, 222, 120)
        Put(Me.RadLabel9, Me.GroupBox1, 8, 222, 200) : Me.RadLabel9.Visible = False
        Put(Me.Label10, Me.GroupBox1, 8, 248, 200) : Put(Me.txt9, Me.GroupBox1, 210, 248, 120) : Put(Me.txtEcessShec, Me.GroupBox1, 335, 248, 120)
        Put(Me.RadLabel10, Me.GroupBox1, 8, 248, 200) : Me.RadLabel10.Visible = False
        Put(Me.Label11, Me.GroupBox1, 8, 274, 200) : Put(Me.txt10, Me.GroupBox1, 210, 274, 120) : Put(Me.txtrateTax, Me.GroupBox1, 335, 274, 120)
        Put(Me.RadLabel11, Me.GroupBox1, 8, 274, 200) : Me.RadLabel11.Visible = False
        Put(Me.Label13, Me.GroupBox1, 8, 300, 200) : Put(Me.txt11, Me.GroupBox1, 210, 300, 120) : Put(Me.txtReason, Me.GroupBox1, 335, 300, 120)
        Put(Me.RadLabel12, Me.GroupBox1, 8, 300, 200) : Me.RadLabel12.Visible = False
        Put(Me.Label14, Me.GroupBox1, 8, 326, 200) : Put(Me.txt12, Me.GroupBox1, 210, 326, 120) : Put(Me.txtTotaltaxDeposited, Me.GroupBox1, 335, 326, 120)
        Put(Me.RadLabel13, Me.GroupBox1, 8, 326, 200) : Me.RadLabel13.Visible = False
        Put(Me.Label16, Me.GroupBox1, 8, 352, 200) : Put(Me.txt13, Me.GroupBox1, 210, 352, 120) : Put(Me.txtDatePaymentDate, Me.GroupBox1, 335, 352, 120)
        Put(Me.RadLabel14, Me.GroupBox1, 8, 352, 200) : Me.RadLabel14.Visible = False
        Put(Me.RadLabel25, Me.GroupBox1, 8, 378, 200) : Put(Me.txt14, Me.GroupBox1, 210, 378, 120) : Put(Me.txtAmtpaymentA, Me.GroupBox1, 335, 378, 120)
        Put(Me.RadLabel26, Me.GroupBox1, 8, 378, 200) : Me.RadLabel26.Visible = False
        Put(Me.RadLabel27, Me.GroupBox1, 8, 404, 200) : Put(Me.txt15, Me.GroupBox1, 210, 404, 120) : Put(Me.txtAmtpaymentB, Me.GroupBox1, 335, 404, 120)
        Put(Me.RadLabel28, Me.GroupBox1, 8, 404, 200) : Me.RadLabel28.Visible = False
        Put(Me.Label17, Me.GroupBox1, 8, 430, 200) : Put(Me.txtSection10, Me.GroupBox1, 210, 430, 120) : Put(Me.CboC3Section, Me.GroupBox1, 335, 430, 120)
        Put(Me.RadLabel15, Me.GroupBox1, 8, 430, 200) : Me.RadLabel15.Visible = False
        Put(Me.Label18, Me.GroupBox1, 8, 456, 200) : Put(Me.Chksubbook, Me.GroupBox1, 210, 456, 120) : Put(Me.Chkcorrectbook, Me.GroupBox1, 335, 456, 120)
        Put(Me.RadLabel16, Me.GroupBox1, 8, 456, 200) : Me.RadLabel16.Visible = False
        Put(Me.Label28, Me.GroupBox1, 470, 40, 225) : Put(Me.CmbTdsDTaa, Me.GroupBox1, 700, 40, 130) : Put(Me.CmbtxtTdsDTaa, Me.GroupBox1, 840, 40, 130)
        Put(Me.RadLabel17, Me.GroupBox1, 470, 40, 225) : Me.RadLabel17.Visible = False
        Put(Me.Label29, Me.GroupBox1, 470, 66, 225) : Put(Me.CmbNatureRemittance, Me.GroupBox1, 700, 66, 130) : Put(Me.CmbtxtNatureRemittance, Me.GroupBox1, 840, 66, 130)
        Put(Me.RadLabel18, Me.GroupBox1, 470, 66, 225) : Me.RadLabel18.Visible = False
        Put(Me.Label30, Me.GroupBox1, 470, 92, 225) : Put(Me.CmbCountryremittance, Me.GroupBox1, 700, 92, 130) : Put(Me.CmbtxtCountryremittance, Me.GroupBox1, 840, 92, 130)
        Put(Me.RadLabel19, Me.GroupBox1, 470, 92, 225) : Me.RadLabel19.Visible = False
        Put(Me.Label31, Me.GroupBox1, 470, 118, 225) : Put(Me.txtunAck, Me.GroupBox1, 700, 118, 130) : Put(Me.txtUniqAck15CA, Me.GroupBox1, 840, 118, 130)
        Put(Me.RadLabel20, Me.GroupBox1, 470, 118, 225) : Me.RadLabel20.Visible = False
        Put(Me.Label32, Me.GroupBox1, 470, 144, 225) : Put(Me.txtCertno10, Me.GroupBox1, 700, 144, 130) : Put(Me.txtCertificateno, Me.GroupBox1, 840, 144, 130)
        Put(Me.RadLabel1, Me.GroupBox1, 470, 144, 225) : Me.RadLabel1.Visible = False
        Put(Me.RadLabel21, Me.GroupBox1, 470, 170, 225) : Put(Me.cmbIsResStatus, Me.GroupBox1, 700, 170, 130) : Put(Me.cmbtxtIsResStatus, Me.GroupBox1, 840, 170, 130)
        Put(Me.RadLabel23, Me.GroupBox1, 470, 170, 225) : Me.RadLabel23.Visible = False
        Put(Me.RadLabel22, Me.GroupBox1, 470, 196, 225) : Put(Me.cmbPermanentestablishment, Me.GroupBox1, 700, 196, 130) : Put(Me.cmbtxtPermanentestablishment, Me.GroupBox1, 840, 196, 130)
        Put(Me.RadLabel24, Me.GroupBox1, 470, 196, 225) : Me.RadLabel24.Visible = False
        Put(Me.lblDedAddress, Me.GroupBox1, 470, 222, 225) : Put(Me.txtDedAddress, Me.GroupBox1, 700, 222, 130) : Put(Me.txtDedAddressCorrection, Me.GroupBox1, 840, 222, 130)
        Put(Me.lblDedAddressCorrection, Me.GroupBox1, 470, 222, 225) : Me.lblDedAddressCorrection.Visible = False
        Put(Me.lblDedTIN, Me.GroupBox1, 470, 248, 225) : Put(Me.txtDedTIN, Me.GroupBox1, 700, 248, 130) : Put(Me.txtDedTINCorrection, Me.GroupBox1, 840, 248, 130)
        Put(Me.lblDedTINCorrection, Me.GroupBox1, 470, 248, 225) : Me.lblDedTINCorrection.Visible = False
        Put(Me.lblDedContactNo, Me.GroupBox1, 470, 274, 225) : Put(Me.txtDedContactNo, Me.GroupBox1, 700, 274, 130) : Put(Me.txtDedContactNoCorrection, Me.GroupBox1, 840, 274, 130)
        Put(Me.lblDedContactNoCorrection, Me.GroupBox1, 470, 274, 225) : Me.lblDedContactNoCorrection.Visible = False
        Put(Me.lblDedEmail, Me.GroupBox1, 470, 300, 225) : Put(Me.txtDedEmailID, Me.GroupBox1, 700, 300, 130) : Put(Me.txtDedEmailIDCorrection, Me.GroupBox1, 840, 300, 130)
        Put(Me.lblDedEmailCorrection, Me.GroupBox1, 470, 300, 225) : Me.lblDedEmailCorrection.Visible = False
        For Each c As System.Windows.Forms.Control In New System.Windows.Forms.Control() {Me.Label19, Me.RadGroupBox1, Me.RadGroupBox2, Me.RadGroupBox3, Me.RadGroupBox4}
            c.Text = "" : c.Visible = False
        Next
        For Each c As System.Windows.Forms.Control In Me.Controls
            If Not mine.Contains(c) Then c.Top += 800
        Next
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 650)
        Me.Name = "frmDeducteeinfo"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
