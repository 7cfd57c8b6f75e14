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
    'labelled from its name and placed in the plainest way (tool bars docked, the rest in rows, scrolling).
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
        Me.GroupBox1.Name = "GroupBox1" : Me.GroupBox1.Text = "Group Box 1"
        Me.Label10.Name = "Label10" : Me.Label10.Text = "Label 10"
        Me.Label9.Name = "Label9" : Me.Label9.Text = "Label 9"
        Me.Label8.Name = "Label8" : Me.Label8.Text = "Label 8"
        Me.Label7.Name = "Label7" : Me.Label7.Text = "Label 7"
        Me.Label6.Name = "Label6" : Me.Label6.Text = "Label 6"
        Me.Label5.Name = "Label5" : Me.Label5.Text = "Label 5"
        Me.Label4.Name = "Label4" : Me.Label4.Text = "Label 4"
        Me.Label3.Name = "Label3" : Me.Label3.Text = "Label 3"
        Me.Label14.Name = "Label14" : Me.Label14.Text = "Label 14"
        Me.Label13.Name = "Label13" : Me.Label13.Text = "Label 13"
        Me.Label11.Name = "Label11" : Me.Label11.Text = "Label 11"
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
        Me.GroupBox2.Name = "GroupBox2" : Me.GroupBox2.Text = "Group Box 2"
        Me.btnClose.Name = "btnClose" : Me.btnClose.Text = "Close"
        Me.btnSave.Name = "btnSave" : Me.btnSave.Text = "Save"
        Me.btnModify.Name = "btnModify" : Me.btnModify.Text = "Modify"
        Me.Label12.Name = "Label12" : Me.Label12.Text = "Label 12"
        Me.Chkcorrectbook.Name = "Chkcorrectbook" : Me.Chkcorrectbook.Text = "Correctbook"
        Me.Chksubbook.Name = "Chksubbook" : Me.Chksubbook.Text = "Subbook"
        Me.txt12.Name = "txt12"
        Me.Panel1.Name = "Panel1"
        Me.txt14.Name = "txt14"
        Me.txt13.Name = "txt13"
        Me.txtOthers1.Name = "txtOthers1"
        Me.txtIntrest1.Name = "txtIntrest1"
        Me.Label15.Name = "Label15" : Me.Label15.Text = "Label 15"
        Me.Label16.Name = "Label16" : Me.Label16.Text = "Label 16"
        Me.txt15.Name = "txt15"
        Me.txtSurchargeAmt.Name = "txtSurchargeAmt"
        Me.Surcharge.Name = "Surcharge" : Me.Surcharge.Text = "Surcharge"
        Me.txtSectionCode.Name = "txtSectionCode"
        Me.Label22.Name = "Label22" : Me.Label22.Text = "Label 22"
        Me.TextBox5.Name = "TextBox5"
        Me.Label24.Name = "Label24" : Me.Label24.Text = "Label 24"
        Me.TextBox3.Name = "TextBox3"
        Me.Label25.Name = "Label25" : Me.Label25.Text = "Label 25"
        Me.TextBox4.Name = "TextBox4"
        Me.BtnHelp.Name = "BtnHelp" : Me.BtnHelp.Text = "Help"
        Me.Panel2.Name = "Panel2"
        Me.Label26.Name = "Label26" : Me.Label26.Text = "Label 26"
        Me.Label23.Name = "Label23" : Me.Label23.Text = "Label 23"
        Me.Label28.Name = "Label28" : Me.Label28.Text = "Label 28"
        Me.Label27.Name = "Label27" : Me.Label27.Text = "Label 27"
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox6.Name = "TextBox6"
        Me.txtFee10.Name = "txtFee10"
        Me.txtFees.Name = "txtFees"
        Me.Label29.Name = "Label29" : Me.Label29.Text = "Label 29"
        Me.CmbCorr_MinorHead.Name = "CmbCorr_MinorHead"
        Me.CmbSub_minorhead.Name = "CmbSub_minorhead"
        Me.Label30.Name = "Label30" : Me.Label30.Text = "Label 30"
        Me.RadGroupBox1.Name = "RadGroupBox1" : Me.RadGroupBox1.Text = "Group Box 1"
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPropertyGrid1.Name = "RadPropertyGrid1"
        Me.RadPanel2.Name = "RadPanel2"
        Me.RadLabel1.Name = "RadLabel1" : Me.RadLabel1.Text = "Label 1"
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
        Me.RadLabel4.Name = "RadLabel4" : Me.RadLabel4.Text = "Label 4"
        Me.RadLabel5.Name = "RadLabel5" : Me.RadLabel5.Text = "Label 5"
        Me.RadLabel6.Name = "RadLabel6" : Me.RadLabel6.Text = "Label 6"
        Me.RadLabel7.Name = "RadLabel7" : Me.RadLabel7.Text = "Label 7"
        Me.RadLabel8.Name = "RadLabel8" : Me.RadLabel8.Text = "Label 8"
        Me.RadLabel2.Name = "RadLabel2" : Me.RadLabel2.Text = "Label 2"
        Me.RadLabel3.Name = "RadLabel3" : Me.RadLabel3.Text = "Label 3"
        Me.RadGroupBox3.Name = "RadGroupBox3" : Me.RadGroupBox3.Text = "Group Box 3"
        Me.RadGroupBox2.Name = "RadGroupBox2" : Me.RadGroupBox2.Text = "Group Box 2"
        Me.RadLabel19.Name = "RadLabel19" : Me.RadLabel19.Text = "Label 19"
        Me.RadTextBox1.Name = "RadTextBox1"
        Me.Panel3.Name = "Panel3" : Me.Panel3.Text = "Panel 3"
        Dim y0 As Integer = 5
        Me.btnGo.Location = New System.Drawing.Point(5, y0 + 0) : Me.btnGo.Size = New System.Drawing.Size(110, 24)
        Me.GroupBox1.Location = New System.Drawing.Point(121, y0 + 0) : Me.GroupBox1.Size = New System.Drawing.Size(130, 24)
        Me.Label10.Location = New System.Drawing.Point(257, y0 + 0) : Me.Label10.Size = New System.Drawing.Size(130, 21)
        Me.Label9.Location = New System.Drawing.Point(393, y0 + 0) : Me.Label9.Size = New System.Drawing.Size(130, 21)
        Me.Label8.Location = New System.Drawing.Point(529, y0 + 0) : Me.Label8.Size = New System.Drawing.Size(130, 21)
        Me.Label7.Location = New System.Drawing.Point(665, y0 + 0) : Me.Label7.Size = New System.Drawing.Size(130, 21)
        Me.Label6.Location = New System.Drawing.Point(801, y0 + 0) : Me.Label6.Size = New System.Drawing.Size(130, 21)
        Me.Label5.Location = New System.Drawing.Point(5, y0 + 28) : Me.Label5.Size = New System.Drawing.Size(130, 21)
        Me.Label4.Location = New System.Drawing.Point(141, y0 + 28) : Me.Label4.Size = New System.Drawing.Size(130, 21)
        Me.Label3.Location = New System.Drawing.Point(277, y0 + 28) : Me.Label3.Size = New System.Drawing.Size(130, 21)
        Me.Label14.Location = New System.Drawing.Point(413, y0 + 28) : Me.Label14.Size = New System.Drawing.Size(130, 21)
        Me.Label13.Location = New System.Drawing.Point(549, y0 + 28) : Me.Label13.Size = New System.Drawing.Size(130, 21)
        Me.Label11.Location = New System.Drawing.Point(685, y0 + 28) : Me.Label11.Size = New System.Drawing.Size(130, 21)
        Me.txtOthers.Location = New System.Drawing.Point(821, y0 + 28) : Me.txtOthers.Size = New System.Drawing.Size(130, 21)
        Me.txtEcessShac.Location = New System.Drawing.Point(5, y0 + 53) : Me.txtEcessShac.Size = New System.Drawing.Size(130, 21)
        Me.txtDateofDeposit.Location = New System.Drawing.Point(141, y0 + 53) : Me.txtDateofDeposit.Size = New System.Drawing.Size(130, 21)
        Me.txtBSRCode.Location = New System.Drawing.Point(277, y0 + 53) : Me.txtBSRCode.Size = New System.Drawing.Size(130, 21)
        Me.txtTotalAmount.Location = New System.Drawing.Point(413, y0 + 53) : Me.txtTotalAmount.Size = New System.Drawing.Size(130, 21)
        Me.txtInstrest.Location = New System.Drawing.Point(549, y0 + 53) : Me.txtInstrest.Size = New System.Drawing.Size(130, 21)
        Me.txtTdsAmount.Location = New System.Drawing.Point(685, y0 + 53) : Me.txtTdsAmount.Size = New System.Drawing.Size(130, 21)
        Me.txtChequeDDNo.Location = New System.Drawing.Point(821, y0 + 53) : Me.txtChequeDDNo.Size = New System.Drawing.Size(130, 21)
        Me.txtChallanno.Location = New System.Drawing.Point(5, y0 + 78) : Me.txtChallanno.Size = New System.Drawing.Size(130, 21)
        Me.cmbSearch.Location = New System.Drawing.Point(141, y0 + 78) : Me.cmbSearch.Size = New System.Drawing.Size(130, 21)
        Me.txtSearch.Location = New System.Drawing.Point(277, y0 + 78) : Me.txtSearch.Size = New System.Drawing.Size(130, 21)
        Me.btnClear.Location = New System.Drawing.Point(413, y0 + 78) : Me.btnClear.Size = New System.Drawing.Size(110, 24)
        Me.txt6.Location = New System.Drawing.Point(529, y0 + 78) : Me.txt6.Size = New System.Drawing.Size(130, 21)
        Me.txt5.Location = New System.Drawing.Point(665, y0 + 78) : Me.txt5.Size = New System.Drawing.Size(130, 21)
        Me.txt4.Location = New System.Drawing.Point(801, y0 + 78) : Me.txt4.Size = New System.Drawing.Size(130, 21)
        Me.txt3.Location = New System.Drawing.Point(5, y0 + 106) : Me.txt3.Size = New System.Drawing.Size(130, 21)
        Me.txt2.Location = New System.Drawing.Point(141, y0 + 106) : Me.txt2.Size = New System.Drawing.Size(130, 21)
        Me.txt1.Location = New System.Drawing.Point(277, y0 + 106) : Me.txt1.Size = New System.Drawing.Size(130, 21)
        Me.txt11.Location = New System.Drawing.Point(413, y0 + 106) : Me.txt11.Size = New System.Drawing.Size(130, 21)
        Me.txt10.Location = New System.Drawing.Point(549, y0 + 106) : Me.txt10.Size = New System.Drawing.Size(130, 21)
        Me.txt9.Location = New System.Drawing.Point(685, y0 + 106) : Me.txt9.Size = New System.Drawing.Size(130, 21)
        Me.txt8.Location = New System.Drawing.Point(821, y0 + 106) : Me.txt8.Size = New System.Drawing.Size(130, 21)
        Me.txt7.Location = New System.Drawing.Point(5, y0 + 131) : Me.txt7.Size = New System.Drawing.Size(130, 21)
        Me.GroupBox2.Location = New System.Drawing.Point(141, y0 + 131) : Me.GroupBox2.Size = New System.Drawing.Size(130, 24)
        Me.btnClose.Location = New System.Drawing.Point(277, y0 + 131) : Me.btnClose.Size = New System.Drawing.Size(110, 24)
        Me.btnSave.Location = New System.Drawing.Point(393, y0 + 131) : Me.btnSave.Size = New System.Drawing.Size(110, 24)
        Me.btnModify.Location = New System.Drawing.Point(509, y0 + 131) : Me.btnModify.Size = New System.Drawing.Size(110, 24)
        Me.Label12.Location = New System.Drawing.Point(625, y0 + 131) : Me.Label12.Size = New System.Drawing.Size(130, 21)
        Me.Chkcorrectbook.Location = New System.Drawing.Point(761, y0 + 131) : Me.Chkcorrectbook.Size = New System.Drawing.Size(130, 21)
        Me.Chksubbook.Location = New System.Drawing.Point(5, y0 + 159) : Me.Chksubbook.Size = New System.Drawing.Size(130, 21)
        Me.txt12.Location = New System.Drawing.Point(141, y0 + 159) : Me.txt12.Size = New System.Drawing.Size(130, 21)
        Me.Panel1.Location = New System.Drawing.Point(277, y0 + 159) : Me.Panel1.Size = New System.Drawing.Size(130, 24)
        Me.txt14.Location = New System.Drawing.Point(413, y0 + 159) : Me.txt14.Size = New System.Drawing.Size(130, 21)
        Me.txt13.Location = New System.Drawing.Point(549, y0 + 159) : Me.txt13.Size = New System.Drawing.Size(130, 21)
        Me.txtOthers1.Location = New System.Drawing.Point(685, y0 + 159) : Me.txtOthers1.Size = New System.Drawing.Size(130, 21)
        Me.txtIntrest1.Location = New System.Drawing.Point(821, y0 + 159) : Me.txtIntrest1.Size = New System.Drawing.Size(130, 21)
        Me.Label15.Location = New System.Drawing.Point(5, y0 + 187) : Me.Label15.Size = New System.Drawing.Size(130, 21)
        Me.Label16.Location = New System.Drawing.Point(141, y0 + 187) : Me.Label16.Size = New System.Drawing.Size(130, 21)
        Me.txt15.Location = New System.Drawing.Point(277, y0 + 187) : Me.txt15.Size = New System.Drawing.Size(130, 21)
        Me.txtSurchargeAmt.Location = New System.Drawing.Point(413, y0 + 187) : Me.txtSurchargeAmt.Size = New System.Drawing.Size(130, 21)
        Me.Surcharge.Location = New System.Drawing.Point(549, y0 + 187) : Me.Surcharge.Size = New System.Drawing.Size(130, 21)
        Me.txtSectionCode.Location = New System.Drawing.Point(685, y0 + 187) : Me.txtSectionCode.Size = New System.Drawing.Size(130, 21)
        Me.Label22.Location = New System.Drawing.Point(821, y0 + 187) : Me.Label22.Size = New System.Drawing.Size(130, 21)
        Me.TextBox5.Location = New System.Drawing.Point(5, y0 + 212) : Me.TextBox5.Size = New System.Drawing.Size(130, 21)
        Me.Label24.Location = New System.Drawing.Point(141, y0 + 212) : Me.Label24.Size = New System.Drawing.Size(130, 21)
        Me.TextBox3.Location = New System.Drawing.Point(277, y0 + 212) : Me.TextBox3.Size = New System.Drawing.Size(130, 21)
        Me.Label25.Location = New System.Drawing.Point(413, y0 + 212) : Me.Label25.Size = New System.Drawing.Size(130, 21)
        Me.TextBox4.Location = New System.Drawing.Point(549, y0 + 212) : Me.TextBox4.Size = New System.Drawing.Size(130, 21)
        Me.BtnHelp.Location = New System.Drawing.Point(685, y0 + 212) : Me.BtnHelp.Size = New System.Drawing.Size(110, 24)
        Me.Panel2.Location = New System.Drawing.Point(801, y0 + 212) : Me.Panel2.Size = New System.Drawing.Size(130, 24)
        Me.Label26.Location = New System.Drawing.Point(5, y0 + 240) : Me.Label26.Size = New System.Drawing.Size(130, 21)
        Me.Label23.Location = New System.Drawing.Point(141, y0 + 240) : Me.Label23.Size = New System.Drawing.Size(130, 21)
        Me.Label28.Location = New System.Drawing.Point(277, y0 + 240) : Me.Label28.Size = New System.Drawing.Size(130, 21)
        Me.Label27.Location = New System.Drawing.Point(413, y0 + 240) : Me.Label27.Size = New System.Drawing.Size(130, 21)
        Me.TextBox9.Location = New System.Drawing.Point(549, y0 + 240) : Me.TextBox9.Size = New System.Drawing.Size(130, 21)
        Me.TextBox8.Location = New System.Drawing.Point(685, y0 + 240) : Me.TextBox8.Size = New System.Drawing.Size(130, 21)
        Me.TextBox7.Location = New System.Drawing.Point(821, y0 + 240) : Me.TextBox7.Size = New System.Drawing.Size(130, 21)
        Me.TextBox6.Location = New System.Drawing.Point(5, y0 + 265) : Me.TextBox6.Size = New System.Drawing.Size(130, 21)
        Me.txtFee10.Location = New System.Drawing.Point(141, y0 + 265) : Me.txtFee10.Size = New System.Drawing.Size(130, 21)
        Me.txtFees.Location = New System.Drawing.Point(277, y0 + 265) : Me.txtFees.Size = New System.Drawing.Size(130, 21)
        Me.Label29.Location = New System.Drawing.Point(413, y0 + 265) : Me.Label29.Size = New System.Drawing.Size(130, 21)
        Me.CmbCorr_MinorHead.Location = New System.Drawing.Point(549, y0 + 265) : Me.CmbCorr_MinorHead.Size = New System.Drawing.Size(130, 21)
        Me.CmbSub_minorhead.Location = New System.Drawing.Point(685, y0 + 265) : Me.CmbSub_minorhead.Size = New System.Drawing.Size(130, 21)
        Me.Label30.Location = New System.Drawing.Point(821, y0 + 265) : Me.Label30.Size = New System.Drawing.Size(130, 21)
        Me.RadGroupBox1.Location = New System.Drawing.Point(5, y0 + 290) : Me.RadGroupBox1.Size = New System.Drawing.Size(130, 24)
        Me.RadPanel1.Location = New System.Drawing.Point(141, y0 + 290) : Me.RadPanel1.Size = New System.Drawing.Size(130, 24)
        Me.RadPropertyGrid1.Location = New System.Drawing.Point(277, y0 + 290) : Me.RadPropertyGrid1.Size = New System.Drawing.Size(300, 150)
        Me.RadPanel2.Location = New System.Drawing.Point(583, y0 + 290) : Me.RadPanel2.Size = New System.Drawing.Size(130, 24)
        Me.RadLabel1.Location = New System.Drawing.Point(719, y0 + 290) : Me.RadLabel1.Size = New System.Drawing.Size(130, 21)
        Me.RadPanel3.Location = New System.Drawing.Point(855, y0 + 290) : Me.RadPanel3.Size = New System.Drawing.Size(130, 24)
        Me.DGChallan.Location = New System.Drawing.Point(5, y0 + 444) : Me.DGChallan.Size = New System.Drawing.Size(960, 180)
        Me.RadLabel14.Location = New System.Drawing.Point(5, y0 + 628) : Me.RadLabel14.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel15.Location = New System.Drawing.Point(141, y0 + 628) : Me.RadLabel15.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel16.Location = New System.Drawing.Point(277, y0 + 628) : Me.RadLabel16.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel17.Location = New System.Drawing.Point(413, y0 + 628) : Me.RadLabel17.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel18.Location = New System.Drawing.Point(549, y0 + 628) : Me.RadLabel18.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel9.Location = New System.Drawing.Point(685, y0 + 628) : Me.RadLabel9.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel10.Location = New System.Drawing.Point(821, y0 + 628) : Me.RadLabel10.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel11.Location = New System.Drawing.Point(5, y0 + 653) : Me.RadLabel11.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel12.Location = New System.Drawing.Point(141, y0 + 653) : Me.RadLabel12.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel13.Location = New System.Drawing.Point(277, y0 + 653) : Me.RadLabel13.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel4.Location = New System.Drawing.Point(413, y0 + 653) : Me.RadLabel4.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel5.Location = New System.Drawing.Point(549, y0 + 653) : Me.RadLabel5.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel6.Location = New System.Drawing.Point(685, y0 + 653) : Me.RadLabel6.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel7.Location = New System.Drawing.Point(821, y0 + 653) : Me.RadLabel7.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel8.Location = New System.Drawing.Point(5, y0 + 678) : Me.RadLabel8.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel2.Location = New System.Drawing.Point(141, y0 + 678) : Me.RadLabel2.Size = New System.Drawing.Size(130, 21)
        Me.RadLabel3.Location = New System.Drawing.Point(277, y0 + 678) : Me.RadLabel3.Size = New System.Drawing.Size(130, 21)
        Me.RadGroupBox3.Location = New System.Drawing.Point(413, y0 + 678) : Me.RadGroupBox3.Size = New System.Drawing.Size(130, 24)
        Me.RadGroupBox2.Location = New System.Drawing.Point(549, y0 + 678) : Me.RadGroupBox2.Size = New System.Drawing.Size(130, 24)
        Me.RadLabel19.Location = New System.Drawing.Point(685, y0 + 678) : Me.RadLabel19.Size = New System.Drawing.Size(130, 21)
        Me.RadTextBox1.Location = New System.Drawing.Point(821, y0 + 678) : Me.RadTextBox1.Size = New System.Drawing.Size(130, 21)
        Me.Panel3.Location = New System.Drawing.Point(5, y0 + 706) : Me.Panel3.Size = New System.Drawing.Size(130, 24)
        Me.Controls.Add(Me.btnGo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtOthers)
        Me.Controls.Add(Me.txtEcessShac)
        Me.Controls.Add(Me.txtDateofDeposit)
        Me.Controls.Add(Me.txtBSRCode)
        Me.Controls.Add(Me.txtTotalAmount)
        Me.Controls.Add(Me.txtInstrest)
        Me.Controls.Add(Me.txtTdsAmount)
        Me.Controls.Add(Me.txtChequeDDNo)
        Me.Controls.Add(Me.txtChallanno)
        Me.Controls.Add(Me.cmbSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.txt6)
        Me.Controls.Add(Me.txt5)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.txt11)
        Me.Controls.Add(Me.txt10)
        Me.Controls.Add(Me.txt9)
        Me.Controls.Add(Me.txt8)
        Me.Controls.Add(Me.txt7)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Chkcorrectbook)
        Me.Controls.Add(Me.Chksubbook)
        Me.Controls.Add(Me.txt12)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txt14)
        Me.Controls.Add(Me.txt13)
        Me.Controls.Add(Me.txtOthers1)
        Me.Controls.Add(Me.txtIntrest1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txt15)
        Me.Controls.Add(Me.txtSurchargeAmt)
        Me.Controls.Add(Me.Surcharge)
        Me.Controls.Add(Me.txtSectionCode)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.BtnHelp)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.txtFee10)
        Me.Controls.Add(Me.txtFees)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.CmbCorr_MinorHead)
        Me.Controls.Add(Me.CmbSub_minorhead)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.RadGroupBox1)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadPropertyGrid1)
        Me.Controls.Add(Me.RadPanel2)
        Me.Controls.Add(Me.RadLabel1)
        Me.Controls.Add(Me.RadPanel3)
        Me.Controls.Add(Me.DGChallan)
        Me.Controls.Add(Me.RadLabel14)
        Me.Controls.Add(Me.RadLabel15)
        Me.Controls.Add(Me.RadLabel16)
        Me.Controls.Add(Me.RadLabel17)
        Me.Controls.Add(Me.RadLabel18)
        Me.Controls.Add(Me.RadLabel9)
        Me.Controls.Add(Me.RadLabel10)
        Me.Controls.Add(Me.RadLabel11)
        Me.Controls.Add(Me.RadLabel12)
        Me.Controls.Add(Me.RadLabel13)
        Me.Controls.Add(Me.RadLabel4)
        Me.Controls.Add(Me.RadLabel5)
        Me.Controls.Add(Me.RadLabel6)
        Me.Controls.Add(Me.RadLabel7)
        Me.Controls.Add(Me.RadLabel8)
        Me.Controls.Add(Me.RadLabel2)
        Me.Controls.Add(Me.RadLabel3)
        Me.Controls.Add(Me.RadGroupBox3)
        Me.Controls.Add(Me.RadGroupBox2)
        Me.Controls.Add(Me.RadLabel19)
        Me.Controls.Add(Me.RadTextBox1)
        Me.Controls.Add(Me.Panel3)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 650)
        Me.Name = "frmChallaninfo"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
