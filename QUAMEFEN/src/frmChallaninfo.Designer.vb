<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChallaninfo
    Inherits Telerik.WinControls.UI.RadForm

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOthers As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEcessShac As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDateofDeposit As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBSRCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotalAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtInstrest As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTdsAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtChequeDDNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtChallanno As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmbSearch As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnClear As Telerik.WinControls.UI.RadButton
    Friend WithEvents txt6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnModify As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Chkcorrectbook As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Chksubbook As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents txt12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txt14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOthers1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtIntrest1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txt15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSurchargeAmt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Surcharge As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtSectionCode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label22 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents BtnHelp As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label26 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label28 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label27 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFee10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFees As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label29 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbCorr_MinorHead As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CmbSub_minorhead As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label30 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadGroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPropertyGrid1 As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents RadPanel2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadPanel3 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents DGChallan As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadLabel14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadGroupBox3 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents RadGroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents RadLabel19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadTextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel3 As Telerik.WinControls.UI.RadGroupBox

    'The form's designer layout is not in the repository: every declared control is created here, named,
    'captioned with the field it stands for and placed in the container that the code addresses.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnGo = New Telerik.WinControls.UI.RadButton()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label14 = New Telerik.WinControls.UI.RadLabel()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.txtOthers = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEcessShac = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDateofDeposit = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBSRCode = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotalAmount = New Telerik.WinControls.UI.RadTextBox()
        Me.txtInstrest = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTdsAmount = New Telerik.WinControls.UI.RadTextBox()
        Me.txtChequeDDNo = New Telerik.WinControls.UI.RadTextBox()
        Me.txtChallanno = New Telerik.WinControls.UI.RadTextBox()
        Me.cmbSearch = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtSearch = New Telerik.WinControls.UI.RadTextBox()
        Me.btnClear = New Telerik.WinControls.UI.RadButton()
        Me.txt6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt7 = New Telerik.WinControls.UI.RadTextBox()
        Me.GroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.btnModify = New Telerik.WinControls.UI.RadButton()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        Me.Chkcorrectbook = New Telerik.WinControls.UI.RadCheckBox()
        Me.Chksubbook = New Telerik.WinControls.UI.RadCheckBox()
        Me.txt12 = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txt14 = New Telerik.WinControls.UI.RadTextBox()
        Me.txt13 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOthers1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtIntrest1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label15 = New Telerik.WinControls.UI.RadLabel()
        Me.Label16 = New Telerik.WinControls.UI.RadLabel()
        Me.txt15 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSurchargeAmt = New Telerik.WinControls.UI.RadTextBox()
        Me.Surcharge = New Telerik.WinControls.UI.RadLabel()
        Me.txtSectionCode = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label22 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox5 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label24 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox3 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label25 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox4 = New Telerik.WinControls.UI.RadTextBox()
        Me.BtnHelp = New Telerik.WinControls.UI.RadButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label26 = New Telerik.WinControls.UI.RadLabel()
        Me.Label23 = New Telerik.WinControls.UI.RadLabel()
        Me.Label28 = New Telerik.WinControls.UI.RadLabel()
        Me.Label27 = New Telerik.WinControls.UI.RadLabel()
        Me.TextBox9 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox8 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox7 = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBox6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFee10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFees = New Telerik.WinControls.UI.RadTextBox()
        Me.Label29 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbCorr_MinorHead = New Telerik.WinControls.UI.RadDropDownList()
        Me.CmbSub_minorhead = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label30 = New Telerik.WinControls.UI.RadLabel()
        Me.RadGroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPropertyGrid1 = New Telerik.WinControls.UI.RadPropertyGrid()
        Me.RadPanel2 = New Telerik.WinControls.UI.RadPanel()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.RadPanel3 = New Telerik.WinControls.UI.RadPanel()
        Me.DGChallan = New Telerik.WinControls.UI.RadGridView()
        Me.RadLabel14 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel15 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel16 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel17 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel18 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel9 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel10 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel11 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel12 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel13 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel6 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel7 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel8 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.RadGroupBox3 = New Telerik.WinControls.UI.RadGroupBox()
        Me.RadGroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.RadLabel19 = New Telerik.WinControls.UI.RadLabel()
        Me.RadTextBox1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel3 = New Telerik.WinControls.UI.RadGroupBox()
        Me.SuspendLayout()
        Me.btnGo.Name = "btnGo" : Me.btnGo.Text = "Go"
        Me.GroupBox1.Name = "GroupBox1" : Me.GroupBox1.Text = "Challan Details"
        Me.Label10.Name = "Label10" : Me.Label10.Text = "Original"
        Me.Label9.Name = "Label9" : Me.Label9.Text = "Book Entry"
        Me.Label8.Name = "Label8" : Me.Label8.Text = "Section"
        Me.Label7.Name = "Label7" : Me.Label7.Text = "Date of Deposit"
        Me.Label6.Name = "Label6" : Me.Label6.Text = "BSR Code"
        Me.Label5.Name = "Label5" : Me.Label5.Text = "Cheque/DD No."
        Me.Label4.Name = "Label4" : Me.Label4.Text = "Challan No."
        Me.Label3.Name = "Label3" : Me.Label3.Text = "Challan Serial No."
        Me.Label14.Name = "Label14" : Me.Label14.Text = "Interest"
        Me.Label13.Name = "Label13" : Me.Label13.Text = "Education Cess + SHEC"
        Me.Label11.Name = "Label11" : Me.Label11.Text = "Corrected"
        Me.txtOthers.Name = "txtOthers"
        Me.txtEcessShac.Name = "txtEcessShac"
        Me.txtDateofDeposit.Name = "txtDateofDeposit"
        Me.txtBSRCode.Name = "txtBSRCode"
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtInstrest.Name = "txtInstrest"
        Me.txtTdsAmount.Name = "txtTdsAmount"
        Me.txtChequeDDNo.Name = "txtChequeDDNo"
        Me.txtChallanno.Name = "txtChallanno"
        Me.cmbSearch.Name = "cmbSearch"
        Me.cmbSearch.Items.Add("All") : Me.cmbSearch.Items.Add("Challan No.") : Me.cmbSearch.Items.Add("Cheque No.")
        Me.txtSearch.Name = "txtSearch"
        Me.btnClear.Name = "btnClear" : Me.btnClear.Text = "Clear"
        Me.txt6.Name = "txt6"
        Me.txt5.Name = "txt5"
        Me.txt4.Name = "txt4"
        Me.txt3.Name = "txt3"
        Me.txt2.Name = "txt2"
        Me.txt1.Name = "txt1"
        Me.txt11.Name = "txt11"
        Me.txt10.Name = "txt10"
        Me.txt9.Name = "txt9"
        Me.txt8.Name = "txt8"
        Me.txt7.Name = "txt7"
        Me.GroupBox2.Name = "GroupBox2" : Me.GroupBox2.Text = "Amounts"
        Me.btnClose.Name = "btnClose" : Me.btnClose.Text = "Close"
        Me.btnSave.Name = "btnSave" : Me.btnSave.Text = "Save"
        Me.btnModify.Name = "btnModify" : Me.btnModify.Text = "Modify"
        Me.Label12.Name = "Label12" : Me.Label12.Text = "Income Tax"
        Me.Chkcorrectbook.Name = "Chkcorrectbook" : Me.Chkcorrectbook.Text = "Book Entry"
        Me.Chksubbook.Name = "Chksubbook" : Me.Chksubbook.Text = "Book Entry"
        Me.txt12.Name = "txt12"
        Me.Panel1.Name = "Panel1"
        Me.txt14.Name = "txt14"
        Me.txt13.Name = "txt13"
        Me.txtOthers1.Name = "txtOthers1"
        Me.txtIntrest1.Name = "txtIntrest1"
        Me.Label15.Name = "Label15" : Me.Label15.Text = "Others"
        Me.Label16.Name = "Label16" : Me.Label16.Text = "Fee"
        Me.txt15.Name = "txt15"
        Me.txtSurchargeAmt.Name = "txtSurchargeAmt"
        Me.Surcharge.Name = "Surcharge" : Me.Surcharge.Text = "Surcharge"
        Me.txtSectionCode.Name = "txtSectionCode"
        Me.Label22.Name = "Label22" : Me.Label22.Text = "Unmatch Challan"
        Me.TextBox5.Name = "TextBox5"
        Me.Label24.Name = "Label24" : Me.Label24.Text = "Partial Challan"
        Me.TextBox3.Name = "TextBox3"
        Me.Label25.Name = "Label25" : Me.Label25.Text = "Update Challan"
        Me.TextBox4.Name = "TextBox4"
        Me.BtnHelp.Name = "BtnHelp" : Me.BtnHelp.Text = "Help"
        Me.Panel2.Name = "Panel2"
        Me.Label26.Name = "Label26" : Me.Label26.Text = "Challan Amount"
        Me.Label23.Name = "Label23" : Me.Label23.Text = "Total Tax Deposited (Deductees)"
        Me.Label28.Name = "Label28" : Me.Label28.Text = "Interest + Others"
        Me.Label27.Name = "Label27" : Me.Label27.Text = "Balance"
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox6.Name = "TextBox6"
        Me.txtFee10.Name = "txtFee10"
        Me.txtFees.Name = "txtFees"
        Me.Label29.Name = "Label29" : Me.Label29.Text = "Total Amount"
        Me.CmbCorr_MinorHead.Name = "CmbCorr_MinorHead"
        Me.CmbSub_minorhead.Name = "CmbSub_minorhead"
        Me.Label30.Name = "Label30" : Me.Label30.Text = "Interest (allocated)"
        Me.RadGroupBox1.Name = "RadGroupBox1" : Me.RadGroupBox1.Text = "Challan Amount"
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPropertyGrid1.Name = "RadPropertyGrid1"
        Me.RadPanel2.Name = "RadPanel2"
        Me.RadLabel1.Name = "RadLabel1" : Me.RadLabel1.Text = "Others (allocated)"
        Me.RadPanel3.Name = "RadPanel3"
        Me.DGChallan.Name = "DGChallan"
        Me.RadLabel14.Name = "RadLabel14" : Me.RadLabel14.Text = "Label 14"
        Me.RadLabel15.Name = "RadLabel15" : Me.RadLabel15.Text = "Label 15"
        Me.RadLabel16.Name = "RadLabel16" : Me.RadLabel16.Text = "Label 16"
        Me.RadLabel17.Name = "RadLabel17" : Me.RadLabel17.Text = "Label 17"
        Me.RadLabel18.Name = "RadLabel18" : Me.RadLabel18.Text = "Label 18"
        Me.RadLabel9.Name = "RadLabel9" : Me.RadLabel9.Text = "Label 9"
        Me.RadLabel10.Name = "RadLabel10" : Me.RadLabel10.Text = "Label 10"
        Me.RadLabel11.Name = "RadLabel11" : Me.RadLabel11.Text = "Label 11"
        Me.RadLabel12.Name = "RadLabel12" : Me.RadLabel12.Text = "Label 12"
        Me.RadLabel13.Name = "RadLabel13" : Me.RadLabel13.Text = "Label 13"
        Me.RadLabel4.Name = "RadLabel4" : Me.RadLabel4.Text = "Original"
        Me.RadLabel5.Name = "RadLabel5" : Me.RadLabel5.Text = "Corrected"
        Me.RadLabel6.Name = "RadLabel6" : Me.RadLabel6.Text = "Search By"
        Me.RadLabel7.Name = "RadLabel7" : Me.RadLabel7.Text = "Challans"
        Me.RadLabel8.Name = "RadLabel8" : Me.RadLabel8.Text = "Minor Head"
        Me.RadLabel2.Name = "RadLabel2" : Me.RadLabel2.Text = "Original"
        Me.RadLabel3.Name = "RadLabel3" : Me.RadLabel3.Text = "Corrected"
        Me.RadGroupBox3.Name = "RadGroupBox3" : Me.RadGroupBox3.Text = "Group Box 3"
        Me.RadGroupBox2.Name = "RadGroupBox2" : Me.RadGroupBox2.Text = "Group Box 2"
        Me.RadLabel19.Name = "RadLabel19" : Me.RadLabel19.Text = "Overbooked Challan"
        Me.RadTextBox1.Name = "RadTextBox1"
        Me.Panel3.Name = "Panel3" : Me.Panel3.Text = "Minor Head"
        'Search bar on top (Go and Clear in Panel1, which the search choice moves beside the search box),
        'the challans, then GroupBox1 (the challan's particulars), GroupBox2 (its amounts) and Panel3 (minor
        'head), each row a caption, the original (txt1..txt15, read-only) and the corrected box; the counts
        'and the challan amount summary beside them.
        Dim P = Function(x As Integer, y As Integer) New System.Drawing.Point(x, y)
        Dim Z = Function(w As Integer, h As Integer) New System.Drawing.Size(w, h)
        Me.RadPanel2.Location = P(0, 0) : Me.RadPanel2.Size = Z(1000, 34)
        Me.RadLabel6.Location = P(5, 7) : Me.RadLabel6.Size = Z(65, 21)
        Me.cmbSearch.Location = P(72, 6) : Me.cmbSearch.Size = Z(110, 21)
        Me.txtSearch.Location = P(188, 6) : Me.txtSearch.Size = Z(140, 21)
        Me.Panel1.Location = P(188, 3) : Me.Panel1.Size = Z(150, 28)
        Me.btnGo.Location = P(2, 2) : Me.btnGo.Size = Z(70, 24)
        Me.btnClear.Location = P(76, 2) : Me.btnClear.Size = Z(70, 24)
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnGo, Me.btnClear})
        Me.btnModify.Location = P(600, 5) : Me.btnModify.Size = Z(90, 24)
        Me.btnSave.Location = P(600, 5) : Me.btnSave.Size = Z(90, 24)
        Me.btnClose.Location = P(696, 5) : Me.btnClose.Size = Z(90, 24)
        Me.BtnHelp.Location = P(792, 5) : Me.BtnHelp.Size = Z(90, 24)
        Me.RadPanel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadLabel6, Me.cmbSearch, Me.txtSearch, Me.Panel1, Me.btnModify, Me.btnSave, Me.btnClose, Me.BtnHelp})
        Me.RadLabel7.Location = P(5, 38) : Me.RadLabel7.Size = Z(200, 21)
        Me.DGChallan.Location = P(5, 60) : Me.DGChallan.Size = Z(690, 200)
        Me.RadPanel1.Location = P(700, 38) : Me.RadPanel1.Size = Z(295, 160)
        Me.RadPropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Controls.Add(Me.RadPropertyGrid1)
        Me.GroupBox1.Location = P(5, 265) : Me.GroupBox1.Size = Z(390, 220)
        Me.Label10.Location = P(150, 14) : Me.Label10.Size = Z(110, 18)
        Me.Label11.Location = P(270, 14) : Me.Label11.Size = Z(110, 18)
        Me.Label3.Location = P(8, 34) : Me.Label3.Size = Z(140, 21)
        Me.txt1.Location = P(150, 34) : Me.txt1.Size = Z(110, 21)
        Me.txt12.Location = P(270, 34) : Me.txt12.Size = Z(110, 21)
        Me.Label4.Location = P(8, 60) : Me.Label4.Size = Z(140, 21)
        Me.txt2.Location = P(150, 60) : Me.txt2.Size = Z(110, 21)
        Me.txtChallanno.Location = P(270, 60) : Me.txtChallanno.Size = Z(110, 21)
        Me.Label5.Location = P(8, 86) : Me.Label5.Size = Z(140, 21)
        Me.txt3.Location = P(150, 86) : Me.txt3.Size = Z(110, 21)
        Me.txtChequeDDNo.Location = P(270, 86) : Me.txtChequeDDNo.Size = Z(110, 21)
        Me.Label6.Location = P(8, 112) : Me.Label6.Size = Z(140, 21)
        Me.txt8.Location = P(150, 112) : Me.txt8.Size = Z(110, 21)
        Me.txtBSRCode.Location = P(270, 112) : Me.txtBSRCode.Size = Z(110, 21)
        Me.Label7.Location = P(8, 138) : Me.Label7.Size = Z(140, 21)
        Me.txt9.Location = P(150, 138) : Me.txt9.Size = Z(110, 21)
        Me.txtDateofDeposit.Location = P(270, 138) : Me.txtDateofDeposit.Size = Z(110, 21)
        Me.Label8.Location = P(8, 164) : Me.Label8.Size = Z(140, 21)
        Me.txt7.Location = P(150, 164) : Me.txt7.Size = Z(110, 21)
        Me.txtSectionCode.Location = P(270, 164) : Me.txtSectionCode.Size = Z(110, 21)
        Me.Label9.Location = P(8, 190) : Me.Label9.Size = Z(140, 21)
        Me.Chksubbook.Location = P(150, 190) : Me.Chksubbook.Size = Z(110, 21)
        Me.Chkcorrectbook.Location = P(270, 190) : Me.Chkcorrectbook.Size = Z(110, 21)
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label10, Me.Label11, Me.Label3, Me.txt1, Me.txt12, Me.Label4, Me.txt2, Me.txtChallanno, Me.Label5, Me.txt3, Me.txtChequeDDNo, Me.Label6, Me.txt8, Me.txtBSRCode, Me.Label7, Me.txt9, Me.txtDateofDeposit, Me.Label8, Me.txt7, Me.txtSectionCode, Me.Label9, Me.Chksubbook, Me.Chkcorrectbook})
        Me.Panel3.Location = P(5, 489) : Me.Panel3.Size = Z(390, 64)
        Me.RadLabel4.Location = P(150, 14) : Me.RadLabel4.Size = Z(110, 18)
        Me.RadLabel5.Location = P(270, 14) : Me.RadLabel5.Size = Z(110, 18)
        Me.RadLabel8.Location = P(8, 34) : Me.RadLabel8.Size = Z(140, 21)
        Me.CmbSub_minorhead.Location = P(150, 34) : Me.CmbSub_minorhead.Size = Z(110, 21)
        Me.CmbCorr_MinorHead.Location = P(270, 34) : Me.CmbCorr_MinorHead.Size = Z(110, 21)
        Me.Panel3.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadLabel4, Me.RadLabel5, Me.RadLabel8, Me.CmbSub_minorhead, Me.CmbCorr_MinorHead})
        Me.GroupBox2.Location = P(400, 265) : Me.GroupBox2.Size = Z(390, 272)
        Me.RadLabel2.Location = P(150, 14) : Me.RadLabel2.Size = Z(110, 18)
        Me.RadLabel3.Location = P(270, 14) : Me.RadLabel3.Size = Z(110, 18)
        Me.Label12.Location = P(8, 34) : Me.Label12.Size = Z(140, 21)
        Me.txt4.Location = P(150, 34) : Me.txt4.Size = Z(110, 21)
        Me.txtTdsAmount.Location = P(270, 34) : Me.txtTdsAmount.Size = Z(110, 21)
        Me.Surcharge.Location = P(8, 60) : Me.Surcharge.Size = Z(140, 21)
        Me.txt15.Location = P(150, 60) : Me.txt15.Size = Z(110, 21)
        Me.txtSurchargeAmt.Location = P(270, 60) : Me.txtSurchargeAmt.Size = Z(110, 21)
        Me.Label13.Location = P(8, 86) : Me.Label13.Size = Z(140, 21)
        Me.txt10.Location = P(150, 86) : Me.txt10.Size = Z(110, 21)
        Me.txtEcessShac.Location = P(270, 86) : Me.txtEcessShac.Size = Z(110, 21)
        Me.Label14.Location = P(8, 112) : Me.Label14.Size = Z(140, 21)
        Me.txt5.Location = P(150, 112) : Me.txt5.Size = Z(110, 21)
        Me.txtInstrest.Location = P(270, 112) : Me.txtInstrest.Size = Z(110, 21)
        Me.Label15.Location = P(8, 138) : Me.Label15.Size = Z(140, 21)
        Me.txt11.Location = P(150, 138) : Me.txt11.Size = Z(110, 21)
        Me.txtOthers.Location = P(270, 138) : Me.txtOthers.Size = Z(110, 21)
        Me.Label16.Location = P(8, 164) : Me.Label16.Size = Z(140, 21)
        Me.txtFee10.Location = P(150, 164) : Me.txtFee10.Size = Z(110, 21)
        Me.txtFees.Location = P(270, 164) : Me.txtFees.Size = Z(110, 21)
        Me.Label29.Location = P(8, 190) : Me.Label29.Size = Z(140, 21)
        Me.txt6.Location = P(150, 190) : Me.txt6.Size = Z(110, 21)
        Me.txtTotalAmount.Location = P(270, 190) : Me.txtTotalAmount.Size = Z(110, 21)
        Me.Label30.Location = P(8, 216) : Me.Label30.Size = Z(140, 21)
        Me.txt13.Location = P(150, 216) : Me.txt13.Size = Z(110, 21)
        Me.txtIntrest1.Location = P(270, 216) : Me.txtIntrest1.Size = Z(110, 21)
        Me.RadLabel1.Location = P(8, 242) : Me.RadLabel1.Size = Z(140, 21)
        Me.txt14.Location = P(150, 242) : Me.txt14.Size = Z(110, 21)
        Me.txtOthers1.Location = P(270, 242) : Me.txtOthers1.Size = Z(110, 21)
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadLabel2, Me.RadLabel3, Me.Label12, Me.txt4, Me.txtTdsAmount, Me.Surcharge, Me.txt15, Me.txtSurchargeAmt, Me.Label13, Me.txt10, Me.txtEcessShac, Me.Label14, Me.txt5, Me.txtInstrest, Me.Label15, Me.txt11, Me.txtOthers, Me.Label16, Me.txtFee10, Me.txtFees, Me.Label29, Me.txt6, Me.txtTotalAmount, Me.Label30, Me.txt13, Me.txtIntrest1, Me.RadLabel1, Me.txt14, Me.txtOthers1})
        Me.RadGroupBox1.Location = P(795, 265) : Me.RadGroupBox1.Size = Z(200, 230)
        Me.Label26.Location = P(8, 22) : Me.Label26.Size = Z(185, 18)
        Me.TextBox6.Location = P(8, 41) : Me.TextBox6.Size = Z(120, 21)
        Me.Label23.Location = P(8, 70) : Me.Label23.Size = Z(185, 18)
        Me.TextBox7.Location = P(8, 89) : Me.TextBox7.Size = Z(120, 21)
        Me.Label28.Location = P(8, 118) : Me.Label28.Size = Z(185, 18)
        Me.TextBox8.Location = P(8, 137) : Me.TextBox8.Size = Z(120, 21)
        Me.Label27.Location = P(8, 166) : Me.Label27.Size = Z(185, 18)
        Me.TextBox9.Location = P(8, 185) : Me.TextBox9.Size = Z(120, 21)
        Me.RadGroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label26, Me.TextBox6, Me.Label23, Me.TextBox7, Me.Label28, Me.TextBox8, Me.Label27, Me.TextBox9})
        Me.RadPanel3.Location = P(700, 200) : Me.RadPanel3.Size = Z(295, 60)
        Me.TextBox5.Location = P(5, 5) : Me.TextBox5.Size = Z(18, 21)
        Me.Label22.Location = P(27, 6) : Me.Label22.Size = Z(120, 21)
        Me.TextBox3.Location = P(150, 5) : Me.TextBox3.Size = Z(18, 21)
        Me.Label24.Location = P(172, 6) : Me.Label24.Size = Z(120, 21)
        Me.TextBox4.Location = P(5, 31) : Me.TextBox4.Size = Z(18, 21)
        Me.Label25.Location = P(27, 32) : Me.Label25.Size = Z(120, 21)
        Me.RadTextBox1.Location = P(150, 31) : Me.RadTextBox1.Size = Z(18, 21)
        Me.RadLabel19.Location = P(172, 32) : Me.RadLabel19.Size = Z(120, 21)
        Me.RadPanel3.Controls.AddRange(New System.Windows.Forms.Control() {Me.TextBox5, Me.Label22, Me.TextBox3, Me.Label24, Me.TextBox4, Me.Label25, Me.RadTextBox1, Me.RadLabel19})
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadPanel2, Me.RadLabel7, Me.DGChallan, Me.RadPanel1, Me.RadPanel3, Me.GroupBox1, Me.Panel3, Me.GroupBox2, Me.RadGroupBox1})
        For Each unused As System.Windows.Forms.Control In New System.Windows.Forms.Control() {Me.Panel2, Me.RadGroupBox2, Me.RadGroupBox3, Me.RadLabel9, Me.RadLabel10, Me.RadLabel11, Me.RadLabel12, Me.RadLabel13, Me.RadLabel14, Me.RadLabel15, Me.RadLabel16, Me.RadLabel17, Me.RadLabel18}
            unused.Text = "" : unused.Visible = False : Me.Controls.Add(unused)
        Next
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 650)
        Me.Name = "frmChallaninfo"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
