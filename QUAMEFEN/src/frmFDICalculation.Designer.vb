Partial Class frmFDICalculation
    Inherits Telerik.WinControls.UI.RadForm

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents VisualStudio2012LightTheme1 As Telerik.WinControls.Themes.VisualStudio2012LightTheme
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator4 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents CommandBarSeparator3 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents CommandBarSeparator2 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbChlnSerial As Telerik.WinControls.UI.RadDropDownList

    Friend WithEvents Lbl13 As Telerik.WinControls.UI.RadLabel

    Friend WithEvents CboDeducteeCode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Panel4 As Panel
    Friend WithEvents CheckBox1 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CboDeducteePAN As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Lbl15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CboDeDeducteeName As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnCreateEmp As Telerik.WinControls.UI.RadButton
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents txtFees As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtChallan As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label36 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDateDeposit As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label34 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtBSR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtTDSDetails As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOthers As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtInerest As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtChallanAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotChlnAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents dtOpening As DateTimePicker
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents txtFDPeriod As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents dtMaturity As DateTimePicker
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtCustNumb As Telerik.WinControls.UI.RadTextBox

    'The designer layout of this form is not in the repository. It is built here from the layout of frmTransactionCal,
    'which shows the same fields; the controls that form lacks are created and placed after it.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim RadListDataItem8 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.VisualStudio2012LightTheme1 = New Telerik.WinControls.Themes.VisualStudio2012LightTheme()
        Me.CommandBarButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarButton1.Name = "CommandBarButton1"
        Me.CommandBarSeparator4 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.CommandBarSeparator4.Name = "CommandBarSeparator4"
        Me.CommandBarSeparator3 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.CommandBarSeparator3.Name = "CommandBarSeparator3"
        Me.CommandBarSeparator2 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.CommandBarSeparator2.Name = "CommandBarSeparator2"
        Me.SplitContainer1 = New SplitContainer()
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.Panel5 = New Panel()
        Me.Panel5.Name = "Panel5"
        Me.Panel4 = New Panel()
        Me.Panel4.Name = "Panel4"
        Me.txtFees = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFees.Name = "txtFees"
        Me.Label2 = New Label()
        Me.Label2.Name = "Label2"
        Me.dtOpening = New WinFormsStandIn.DateTimePicker()
        Me.dtOpening.Name = "dtOpening"
        Me.Panel8 = New Panel()
        Me.Panel8.Name = "Panel8"
        Me.Panel6 = New Panel()
        Me.Panel6.Name = "Panel6"
        Me.Panel9 = New Panel()
        Me.Panel9.Name = "Panel9"
        Me.Panel7 = New Panel()
        Me.Panel7.Name = "Panel7"
        Me.Label4 = New Label()
        Me.Label4.Name = "Label4"
        Me.txtFDPeriod = New NumericUpDown()
        Me.txtFDPeriod.Name = "txtFDPeriod"
        Me.Label5 = New Label()
        Me.Label5.Name = "Label5"
        Me.dtMaturity = New WinFormsStandIn.DateTimePicker()
        Me.dtMaturity.Name = "dtMaturity"
        Me.Label6 = New Label()
        Me.Label6.Name = "Label6"
        Me.Label7 = New Label()
        Me.Label7.Name = "Label7"
        Me.txtCustNumb = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCustNumb.Name = "txtCustNumb"
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label8.Name = "Label8"
        Me.txtName = New Telerik.WinControls.UI.RadTextBox()
        Me.txtName.Name = "txtName"
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label9.Name = "Label9"
        Me.TextBoxPANNo = New Telerik.WinControls.UI.RadTextBox()
        Me.TextBoxPANNo.Name = "TextBoxPANNo"
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label10.Name = "Label10"
        Me.txtAddress = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAddress.Name = "txtAddress"
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label18.Name = "Label18"
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label19.Name = "Label19"
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label20.Name = "Label20"
        Me.txtROI = New System.Windows.Forms.NumericUpDown()
        Me.txtROI.Name = "txtROI"
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label21.Name = "Label21"
        Me.LabelRecipientType = New Telerik.WinControls.UI.RadLabel()
        Me.LabelRecipientType.Name = "LabelRecipientType"
        Me.CmbRecipientType = New Telerik.WinControls.UI.RadDropDownList()
        Me.CmbRecipientType.Name = "CmbRecipientType"
        Me.txtFDAmount = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFDAmount.Name = "txtFDAmount"
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label22.Name = "Label22"
        Me.txtMaturityAmt = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMaturityAmt.Name = "txtMaturityAmt"
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label23.Name = "Label23"
        Me.txtPayablePeriod = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPayablePeriod.Name = "txtPayablePeriod"
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label24.Name = "Label24"
        Me.txtInterestPaid = New Telerik.WinControls.UI.RadTextBox()
        Me.txtInterestPaid.Name = "txtInterestPaid"
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label25.Name = "Label25"
        Me.txtStatus = New Telerik.WinControls.UI.RadTextBox()
        Me.txtStatus.Name = "txtStatus"
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label26.Name = "Label26"
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label27.Name = "Label27"
        Me.cmbTDSApplicable = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbTDSApplicable.Name = "cmbTDSApplicable"
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel1.Name = "RadLabel1"
        Me.cmbIsAnnexEntry = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbIsAnnexEntry.Name = "cmbIsAnnexEntry"
        Me.txtFDRNumDeductee = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFDRNumDeductee.Name = "txtFDRNumDeductee"
        Me.cmbGLHeadID = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbGLHeadID.Name = "cmbGLHeadID"
        Me.lblDeducteeCode = New System.Windows.Forms.Label()
        Me.lblDeducteeCode.Name = "lblDeducteeCode"
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.TlsBtnSaveNew = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsBtnSaveNew.Name = "TlsBtnSaveNew"
        Me.tlsBtnSaveClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsBtnSaveClose.Name = "tlsBtnSaveClose"
        Me.ToolStripButton5 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton6 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.CommandBarRowElement2 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement2.Name = "CommandBarRowElement2"
        Me.CommandBarRowElement3 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement3.Name = "CommandBarRowElement3"
        Me.CommandBarRowElement4 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement4.Name = "CommandBarRowElement4"
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.TlsSave = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsSave.Name = "TlsSave"
        Me.cmbFormCode = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbFormCode.Name = "cmbFormCode"
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel2.Name = "RadLabel2"
        Me.cmbModOfInt = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbModOfInt.Name = "cmbModOfInt"
        Me.lblNotApplicable = New System.Windows.Forms.Label()
        Me.lblNotApplicable.Name = "lblNotApplicable"
        Me.txtROIn = New Telerik.WinControls.UI.RadTextBox()
        Me.txtROIn.Name = "txtROIn"
        Me.pnlAttachedItems = New System.Windows.Forms.Panel()
        Me.pnlAttachedItems.Name = "pnlAttachedItems"
        Me.lnkLbl1 = New System.Windows.Forms.LinkLabel()
        Me.lnkLbl1.Name = "lnkLbl1"
        Me.lblNote = New System.Windows.Forms.Label()
        Me.lblNote.Name = "lblNote"
        Me.chkIsSeniorCitizen = New Telerik.WinControls.UI.RadCheckBox()
        Me.chkIsSeniorCitizen.Name = "chkIsSeniorCitizen"
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel10.Name = "Panel10"
        Me.lblAlreadyExists = New System.Windows.Forms.Label()
        Me.lblAlreadyExists.Name = "lblAlreadyExists"
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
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
        Me.Panel3.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Location = New System.Drawing.Point(4, 363)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(839, 58)
        Me.Panel3.TabIndex = 3
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(792, 193)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 18)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Moccasin
        Me.Panel2.Location = New System.Drawing.Point(2, 63)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(29, 33)
        Me.Panel2.TabIndex = 116
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Panel1.Location = New System.Drawing.Point(4, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(834, 33)
        Me.Panel1.TabIndex = 115
        Me.Label3.Location = New System.Drawing.Point(39, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 18)
        Me.Label3.TabIndex = 76
        ' no field of the form goes with this label and the code writes nothing to it
        Me.Label3.Text = ""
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
        Me.GroupBox2.Size = New System.Drawing.Size(862, 105)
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
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(899, 710)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFDICalculation"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Annexure"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement2)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement3)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement4)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.GroupBox2.Controls.Add(Me.txtFees)
        Me.txtFees.SetBounds(540, 72, 160, 22)
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarButton1)
        Me.CommandBarButton1.Text = "Attach Files"
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarSeparator4)
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarSeparator3)
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarSeparator2)
        Me.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer1.SetBounds(10, 431, 740, 120)
        Me.Controls.Add(Me.Panel5)
        Me.Panel5.SetBounds(10, 559, 740, 120)
        Me.Controls.Add(Me.Panel4)
        Me.Panel4.SetBounds(10, 687, 740, 120)
        Me.Controls.Add(Me.Label2)
        Me.Label2.Text = "Opening/Effective date of FD"
        Me.Label2.SetBounds(10, 927, 180, 22)
        Me.Controls.Add(Me.dtOpening)
        Me.dtOpening.SetBounds(195, 927, 160, 22)
        Me.dtOpening.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Panel9.Controls.Add(Me.Panel8)
        Me.Panel8.SetBounds(10, 843, 740, 120)
        Me.Panel9.Controls.Add(Me.Panel6)
        Me.Panel6.SetBounds(10, 971, 740, 120)
        Me.Controls.Add(Me.Panel9)
        Me.Panel9.SetBounds(10, 1123, 740, 120)
        Me.Panel9.Controls.Add(Me.Panel7)
        Me.Panel7.SetBounds(10, 1227, 740, 120)
        Me.Controls.Add(Me.Label4)
        Me.Label4.Text = "FD Period"
        Me.Label4.SetBounds(380, 955, 90, 22)
        Me.Controls.Add(Me.txtFDPeriod)
        Me.txtFDPeriod.SetBounds(565, 955, 160, 22)
        Me.Controls.Add(Me.Label5)
        Me.Label5.Text = "(Month/Days)"
        Me.Label5.SetBounds(470, 955, 90, 28)
        Me.Controls.Add(Me.dtMaturity)
        Me.dtMaturity.SetBounds(565, 927, 160, 22)
        Me.dtMaturity.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Controls.Add(Me.Label6)
        Me.Label6.Text = "Maturity Date"
        Me.Label6.SetBounds(380, 927, 180, 22)
        Me.Controls.Add(Me.Label7)
        Me.Label7.Text = "GL Head ID"
        Me.Label7.SetBounds(10, 815, 180, 22)
        Me.Controls.Add(Me.txtCustNumb)
        Me.txtCustNumb.SetBounds(195, 843, 160, 22)
        Me.Controls.Add(Me.Label8)
        Me.Label8.Text = "Adm/Customer No"
        Me.Label8.SetBounds(10, 843, 180, 22)
        Me.Controls.Add(Me.txtName)
        Me.txtName.SetBounds(195, 871, 160, 22)
        Me.Controls.Add(Me.Label9)
        Me.Label9.Text = "Annexure I Entry"
        Me.Label9.SetBounds(10, 1067, 180, 22)
        Me.Controls.Add(Me.TextBoxPANNo)
        Me.TextBoxPANNo.SetBounds(565, 871, 160, 22)
        Me.Controls.Add(Me.Label10)
        Me.Label10.Text = "Form"
        Me.Label10.SetBounds(380, 1067, 180, 22)
        Me.Controls.Add(Me.txtAddress)
        Me.txtAddress.SetBounds(195, 899, 160, 22)
        Me.Controls.Add(Me.Label18)
        Me.Label18.Text = "Fixed Deposit Receipt Number"
        Me.Label18.SetBounds(380, 843, 180, 22)
        Me.Controls.Add(Me.Label19)
        Me.Label19.Text = "Name"
        Me.Label19.SetBounds(10, 871, 180, 22)
        Me.Controls.Add(Me.Label20)
        Me.Label20.Text = "PAN"
        Me.Label20.SetBounds(380, 871, 180, 22)
        Me.Controls.Add(Me.txtROI)
        Me.txtROI.Visible = False
        Me.txtROI.SetBounds(10, 1467, 160, 22)
        Me.Controls.Add(Me.Label21)
        Me.Label21.Text = "Address"
        Me.Label21.SetBounds(10, 899, 180, 22)
        Me.Controls.Add(Me.LabelRecipientType)
        Me.LabelRecipientType.Text = "Recipient Type"
        Me.LabelRecipientType.SetBounds(380, 899, 180, 22)
        Me.Controls.Add(Me.CmbRecipientType)
        Me.CmbRecipientType.SetBounds(565, 899, 160, 22)
        Me.Controls.Add(Me.txtFDAmount)
        Me.txtFDAmount.SetBounds(195, 955, 160, 22)
        Me.Controls.Add(Me.Label22)
        Me.Label22.Text = "FD Amount"
        Me.Label22.SetBounds(10, 955, 180, 22)
        Me.Controls.Add(Me.txtMaturityAmt)
        Me.txtMaturityAmt.SetBounds(565, 983, 160, 22)
        Me.Controls.Add(Me.Label23)
        Me.Label23.Text = "Rate of Interest (%)"
        Me.Label23.SetBounds(10, 983, 180, 22)
        Me.Controls.Add(Me.txtPayablePeriod)
        Me.txtPayablePeriod.SetBounds(195, 1011, 160, 22)
        Me.Controls.Add(Me.Label24)
        Me.Label24.Text = "Maturity Amount"
        Me.Label24.SetBounds(380, 983, 180, 22)
        Me.Controls.Add(Me.txtInterestPaid)
        Me.txtInterestPaid.SetBounds(565, 1011, 160, 22)
        Me.Controls.Add(Me.Label25)
        Me.Label25.Text = "Interest Payable for this period"
        Me.Label25.SetBounds(10, 1011, 180, 22)
        Me.Controls.Add(Me.txtStatus)
        Me.txtStatus.SetBounds(195, 1039, 160, 22)
        Me.Controls.Add(Me.Label26)
        Me.Label26.Text = "Interest Paid"
        Me.Label26.SetBounds(380, 1011, 180, 22)
        Me.Controls.Add(Me.Label27)
        Me.Label27.Text = "Status"
        Me.Label27.SetBounds(10, 1039, 180, 22)
        Me.Controls.Add(Me.cmbTDSApplicable)
        Me.cmbTDSApplicable.SetBounds(565, 1039, 160, 22)
        Me.Controls.Add(Me.RadLabel1)
        Me.RadLabel1.Text = "Is TDS Applicable"
        Me.RadLabel1.SetBounds(380, 1039, 180, 22)
        Me.Controls.Add(Me.cmbIsAnnexEntry)
        Me.cmbIsAnnexEntry.SetBounds(195, 1067, 160, 22)
        Me.Controls.Add(Me.txtFDRNumDeductee)
        Me.txtFDRNumDeductee.SetBounds(565, 843, 160, 22)
        Me.Controls.Add(Me.cmbGLHeadID)
        Me.cmbGLHeadID.SetBounds(195, 815, 160, 22)
        Me.Controls.Add(Me.lblDeducteeCode)
        Me.lblDeducteeCode.Text = "Deductee Code"
        Me.lblDeducteeCode.SetBounds(10, 1607, 160, 22)
        Me.CommandBarStripElement1.Items.Add(Me.TlsBtnSaveNew)
        Me.TlsBtnSaveNew.Text = "&Save and New"
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnSaveClose)
        Me.tlsBtnSaveClose.Text = "Sa&ve and Close"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton5)
        Me.ToolStripButton5.Text = "&Print"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton6)
        Me.ToolStripButton6.Text = "&Close"
        Me.CommandBarStripElement1.Items.Add(Me.TlsSave)
        Me.TlsSave.Text = "Save"
        Me.Controls.Add(Me.cmbFormCode)
        Me.cmbFormCode.SetBounds(565, 1067, 160, 22)
        Me.Controls.Add(Me.RadLabel2)
        Me.RadLabel2.Text = "Mode Of Interest"
        Me.RadLabel2.SetBounds(380, 815, 180, 22)
        Me.Controls.Add(Me.cmbModOfInt)
        Me.cmbModOfInt.SetBounds(565, 815, 160, 22)
        Me.Controls.Add(Me.lblNotApplicable)
        Me.lblNotApplicable.Text = "Not Applicable"
        Me.lblNotApplicable.SetBounds(10, 1095, 715, 22)
        Me.Controls.Add(Me.txtROIn)
        Me.txtROIn.SetBounds(195, 983, 160, 22)
        Me.Controls.Add(Me.pnlAttachedItems)
        Me.pnlAttachedItems.SetBounds(10, 1663, 740, 120)
        Me.Controls.Add(Me.lnkLbl1)
        Me.lnkLbl1.Text = ""
        Me.lnkLbl1.SetBounds(10, 1791, 160, 22)
        Me.Controls.Add(Me.lblNote)
        Me.lblNote.Text = "Note"
        Me.lblNote.SetBounds(195, 1791, 160, 22)
        Me.Controls.Add(Me.chkIsSeniorCitizen)
        Me.chkIsSeniorCitizen.Text = "Is Senior Citizen"
        Me.chkIsSeniorCitizen.SetBounds(380, 1791, 160, 22)
        Me.Controls.Add(Me.Panel10)
        Me.Panel10.SetBounds(10, 1819, 740, 120)
        Me.Controls.Add(Me.lblAlreadyExists)
        Me.lblAlreadyExists.Text = "Already Exists"
        Me.lblAlreadyExists.SetBounds(10, 1947, 160, 22)
        Me.Controls.Add(Me.Panel2)
        Me.Panel2.SetBounds(10, 1975, 740, 120)
        Me.Controls.Add(Me.Panel1)
        Me.Panel1.SetBounds(10, 2103, 740, 120)
        Me.Controls.Add(Me.Label3)
        Me.Label3.SetBounds(10, 2231, 160, 22)
        ' the fee column's caption, placed over txtFees by the load code
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.Label1.Text = "Fee"
        Me.Label1.Visible = True
        Me.Label1.SetBounds(540, 49, 80, 18)
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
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
        ' Challan Information: the code lines the challan's boxes up from txtChallan's Left across the group's width
        ' (BSR code, date of deposit, tax, others, interest, fees), so the Challan No. starts the row, each caption
        ' above its box; the total and the balance on the row below.
        Me.Label36.Location = New System.Drawing.Point(8, 18)
        Me.txtChallan.Location = New System.Drawing.Point(8, 36)
        For Each caption As Control In {Me.Label17, Me.Label14, Me.Label15, Me.Label1}
            caption.Top = 18
        Next
        For Each caption As Control In {Me.Label34, Me.Label16}
            CType(caption, Telerik.WinControls.UI.RadLabel).AutoSize = False
            caption.Bounds = New System.Drawing.Rectangle(0, 4, 135, 32)
        Next
        For Each box As Control In {Me.txtBSR, Me.txtDateDeposit, Me.txtTDSDetails, Me.txtOthers, Me.txtInerest, Me.txtFees}
            box.Top = 36
        Next
        Me.Label13.Location = New System.Drawing.Point(8, 72)
        Me.txtTotChlnAmount.Location = New System.Drawing.Point(150, 70)
        Me.Label12.Location = New System.Drawing.Point(330, 72)
        Me.TxtChallanAmount.Location = New System.Drawing.Point(580, 70)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
