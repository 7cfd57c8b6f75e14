Partial Class frmOrganizationInfo
    Inherits Telerik.WinControls.UI.RadForm

    Public Shared IsError As Boolean = False

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    'Layout: the pages Deductor Details (name and address, deductor, government details), Person
    'Responsible (grid), Bank Details (grid), Other Details (CIT address, rounding, Form 16/16A series);
    'Save / Validate / Register / Close below; the validation list folds out on the right.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmbGroup = New Telerik.WinControls.UI.RadDropDownList()
        Me.CM2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.dgvBankDetails = New Telerik.WinControls.UI.RadGridView()
        Me.dgvForm16A = New Telerik.WinControls.UI.RadGridView()
        Me.dgvForm16 = New Telerik.WinControls.UI.RadGridView()
        Me.dgvAuthorised = New Telerik.WinControls.UI.RadGridView()
        Me.RadPanel4 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPanel5 = New Telerik.WinControls.UI.RadPanel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.PnlValidation = New Telerik.WinControls.UI.RadPanel()
        Me.RadPanel7 = New System.Windows.Forms.Panel()
        Me.RadPageView2 = New Telerik.WinControls.UI.RadPageView()
        Me.RadPageViewPage1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadPageViewPage2 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DgvError = New Telerik.WinControls.UI.RadGridView()
        Me.DgvWarning = New Telerik.WinControls.UI.RadGridView()
        Me.txtGstinNo = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.btnRegister = New Telerik.WinControls.UI.RadButton()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.txtCountryName = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.txtCity = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.txtArea = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.txtPostOffice = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.txtPremises = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.txtFlatNo = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.txtOrgName = New Telerik.WinControls.UI.RadTextBox()
        Me.cmbOrgType = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.txtPinCode = New Telerik.WinControls.UI.RadTextBox()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.cmbState = New Telerik.WinControls.UI.RadDropDownList()
        Me.GroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.Label18 = New Telerik.WinControls.UI.RadLabel()
        Me.Label17 = New Telerik.WinControls.UI.RadLabel()
        Me.Label16 = New Telerik.WinControls.UI.RadLabel()
        Me.Label15 = New Telerik.WinControls.UI.RadLabel()
        Me.Label14 = New Telerik.WinControls.UI.RadLabel()
        Me.txtAssesOfficer = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPAN = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTAN = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAODesig = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEmailID = New Telerik.WinControls.UI.RadTextBox()
        Me.cmdCancel = New Telerik.WinControls.UI.RadButton()
        Me.chkChangeAddPerson = New Telerik.WinControls.UI.RadCheckBox()
        Me.chkAddressChanged = New Telerik.WinControls.UI.RadCheckBox()
        Me.cmdOk1 = New Telerik.WinControls.UI.RadButton()
        Me.Label46 = New Telerik.WinControls.UI.RadLabel()
        Me.Label45 = New Telerik.WinControls.UI.RadLabel()
        Me.Label47 = New Telerik.WinControls.UI.RadLabel()
        Me.Label48 = New Telerik.WinControls.UI.RadLabel()
        Me.Label51 = New Telerik.WinControls.UI.RadLabel()
        Me.Label50 = New Telerik.WinControls.UI.RadLabel()
        Me.Label49 = New Telerik.WinControls.UI.RadLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtStdCode = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtPhNo = New Telerik.WinControls.UI.RadTextBox()
        Me.txtConfirm = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPassWord = New Telerik.WinControls.UI.RadTextBox()
        Me.Label28 = New Telerik.WinControls.UI.RadLabel()
        Me.Label27 = New Telerik.WinControls.UI.RadLabel()
        Me.cmbStatus = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.txtAsses_Rang = New Telerik.WinControls.UI.RadTextBox()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        Me.txtFax = New Telerik.WinControls.UI.RadTextBox()
        Me.Panhelp = New Telerik.WinControls.UI.RadButton()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LnkBSR = New System.Windows.Forms.LinkLabel()
        Me.txtPaoCode = New Telerik.WinControls.UI.RadTextBox()
        Me.CmbMinistry = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label24 = New Telerik.WinControls.UI.RadLabel()
        Me.Label23 = New Telerik.WinControls.UI.RadLabel()
        Me.Label22 = New Telerik.WinControls.UI.RadLabel()
        Me.Label21 = New Telerik.WinControls.UI.RadLabel()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.Label19 = New Telerik.WinControls.UI.RadLabel()
        Me.txtDDORegNum = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPAORegNum = New Telerik.WinControls.UI.RadTextBox()
        Me.txtMinistryNameOthr = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDDOCode = New Telerik.WinControls.UI.RadTextBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.Label25 = New Telerik.WinControls.UI.RadLabel()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label26 = New Telerik.WinControls.UI.RadLabel()
        Me.CM1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtCITPinCode = New Telerik.WinControls.UI.RadTextBox()
        Me.Label32 = New Telerik.WinControls.UI.RadLabel()
        Me.txtCITCity = New Telerik.WinControls.UI.RadTextBox()
        Me.Label31 = New Telerik.WinControls.UI.RadLabel()
        Me.txtCITAdd = New Telerik.WinControls.UI.RadTextBox()
        Me.Label30 = New Telerik.WinControls.UI.RadLabel()
        Me.rdbBookEntry = New System.Windows.Forms.RadioButton()
        Me.rdbchallan = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New Telerik.WinControls.UI.RadGroupBox()
        Me.Label34 = New Telerik.WinControls.UI.RadLabel()
        Me.Label35 = New Telerik.WinControls.UI.RadLabel()
        Me.chkroundoffanx = New Telerik.WinControls.UI.RadCheckBox()
        Me.chkroundoffsal = New Telerik.WinControls.UI.RadCheckBox()
        Me.Label29 = New Telerik.WinControls.UI.RadLabel()
        Me.txtAINCODE = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAltEmailid = New Telerik.WinControls.UI.RadTextBox()
        Me.Label37 = New Telerik.WinControls.UI.RadLabel()
        Me.txtTanReg = New Telerik.WinControls.UI.RadTextBox()
        Me.Label42 = New Telerik.WinControls.UI.RadLabel()
        Me.txtAltStdcode = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAltPhno = New Telerik.WinControls.UI.RadTextBox()
        Me.Label38 = New Telerik.WinControls.UI.RadLabel()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPageView1 = New Telerik.WinControls.UI.RadPageView()
        Me.PageFiling = New Telerik.WinControls.UI.RadPageViewPage()
        Me.PageAuthPer = New Telerik.WinControls.UI.RadPageViewPage()
        Me.PageBank = New Telerik.WinControls.UI.RadPageViewPage()
        Me.PageCit = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadPanel3 = New Telerik.WinControls.UI.RadPanel()
        Me.RadGroupBox3 = New Telerik.WinControls.UI.RadGroupBox()
        Me.RadGroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.RadGroupBox4 = New Telerik.WinControls.UI.RadGroupBox()
        Me.btnAddGroup = New Telerik.WinControls.UI.RadButton()
        Me.SuspendLayout()
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPageView1.Name = "RadPageView1"
        Me.RadPageView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageFiling.Name = "PageFiling"
        Me.PageFiling.Text = "Deductor Details"
        Me.PageFiling.AutoScroll = True
        Me.RadPageView1.Controls.Add(Me.PageFiling)
        Me.PageAuthPer.Name = "PageAuthPer"
        Me.PageAuthPer.Text = "Person Responsible"
        Me.RadPageView1.Controls.Add(Me.PageAuthPer)
        Me.PageBank.Name = "PageBank"
        Me.PageBank.Text = "Bank Details"
        Me.RadPageView1.Controls.Add(Me.PageBank)
        Me.PageCit.Name = "PageCit"
        Me.PageCit.Text = "Other Details"
        Me.RadPageView1.Controls.Add(Me.PageCit)
        Me.RadPanel1.Controls.Add(Me.RadPageView1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "Deductor Name and Address"
        Me.GroupBox1.SetBounds(10, 8, 800, 198)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Name of Deductor"
        Me.Label1.SetBounds(10, 24, 150, 20)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.txtOrgName.Name = "txtOrgName"
        Me.txtOrgName.SetBounds(160, 22, 220, 22)
        Me.GroupBox1.Controls.Add(Me.txtOrgName)
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "*"
        Me.Label45.ForeColor = System.Drawing.Color.Red
        Me.Label45.SetBounds(148, 24, 10, 20)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Flat / Door / Block No."
        Me.Label2.SetBounds(10, 52, 150, 20)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.txtFlatNo.Name = "txtFlatNo"
        Me.txtFlatNo.SetBounds(160, 50, 220, 22)
        Me.GroupBox1.Controls.Add(Me.txtFlatNo)
        Me.Label46.Name = "Label46"
        Me.Label46.Text = "*"
        Me.Label46.ForeColor = System.Drawing.Color.Red
        Me.Label46.SetBounds(148, 52, 10, 20)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Premises / Building"
        Me.Label3.SetBounds(10, 80, 150, 20)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.txtPremises.Name = "txtPremises"
        Me.txtPremises.SetBounds(160, 78, 220, 22)
        Me.GroupBox1.Controls.Add(Me.txtPremises)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Road / Street / Post Office"
        Me.Label4.SetBounds(10, 108, 150, 20)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.txtPostOffice.Name = "txtPostOffice"
        Me.txtPostOffice.SetBounds(160, 106, 220, 22)
        Me.GroupBox1.Controls.Add(Me.txtPostOffice)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Area / Locality"
        Me.Label5.SetBounds(10, 136, 150, 20)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.SetBounds(160, 134, 220, 22)
        Me.GroupBox1.Controls.Add(Me.txtArea)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Town / City / District"
        Me.Label6.SetBounds(10, 164, 150, 20)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.SetBounds(160, 162, 220, 22)
        Me.GroupBox1.Controls.Add(Me.txtCity)
        Me.Label47.Name = "Label47"
        Me.Label47.Text = "*"
        Me.Label47.ForeColor = System.Drawing.Color.Red
        Me.Label47.SetBounds(148, 164, 10, 20)
        Me.GroupBox1.Controls.Add(Me.Label47)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "State"
        Me.Label7.SetBounds(410, 24, 150, 20)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.cmbState.Name = "cmbState"
        Me.cmbState.SetBounds(560, 22, 220, 22)
        Me.cmbState.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.GroupBox1.Controls.Add(Me.cmbState)
        Me.Label48.Name = "Label48"
        Me.Label48.Text = "*"
        Me.Label48.ForeColor = System.Drawing.Color.Red
        Me.Label48.SetBounds(548, 24, 10, 20)
        Me.GroupBox1.Controls.Add(Me.Label48)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "PIN Code"
        Me.Label11.SetBounds(410, 52, 150, 20)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.txtPinCode.Name = "txtPinCode"
        Me.txtPinCode.SetBounds(560, 50, 220, 22)
        Me.GroupBox1.Controls.Add(Me.txtPinCode)
        Me.Label49.Name = "Label49"
        Me.Label49.Text = "*"
        Me.Label49.ForeColor = System.Drawing.Color.Red
        Me.Label49.SetBounds(548, 52, 10, 20)
        Me.GroupBox1.Controls.Add(Me.Label49)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Country"
        Me.Label10.SetBounds(410, 80, 150, 20)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.txtCountryName.Name = "txtCountryName"
        Me.txtCountryName.SetBounds(560, 78, 220, 22)
        Me.GroupBox1.Controls.Add(Me.txtCountryName)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "STD Code / Phone No."
        Me.Label8.SetBounds(410, 108, 150, 20)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.TxtStdCode.Name = "TxtStdCode"
        Me.TxtStdCode.SetBounds(560, 106, 70, 22)
        Me.GroupBox1.Controls.Add(Me.TxtStdCode)
        Me.TxtPhNo.Name = "TxtPhNo"
        Me.TxtPhNo.SetBounds(634, 106, 146, 22)
        Me.GroupBox1.Controls.Add(Me.TxtPhNo)
        Me.Label38.Name = "Label38"
        Me.Label38.Text = "Alt. STD Code / Phone No."
        Me.Label38.SetBounds(410, 136, 150, 20)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.txtAltStdcode.Name = "txtAltStdcode"
        Me.txtAltStdcode.SetBounds(560, 134, 70, 22)
        Me.GroupBox1.Controls.Add(Me.txtAltStdcode)
        Me.txtAltPhno.Name = "txtAltPhno"
        Me.txtAltPhno.SetBounds(634, 134, 146, 22)
        Me.GroupBox1.Controls.Add(Me.txtAltPhno)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Fax"
        Me.Label12.SetBounds(410, 164, 150, 20)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.SetBounds(560, 162, 220, 22)
        Me.GroupBox1.Controls.Add(Me.txtFax)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = "Deductor Details"
        Me.GroupBox2.SetBounds(10, 214, 800, 226)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Type of Deductor"
        Me.Label9.SetBounds(10, 24, 150, 20)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.cmbOrgType.Name = "cmbOrgType"
        Me.cmbOrgType.SetBounds(160, 22, 220, 22)
        Me.cmbOrgType.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.GroupBox2.Controls.Add(Me.cmbOrgType)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "TAN"
        Me.Label15.SetBounds(10, 52, 150, 20)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.txtTAN.Name = "txtTAN"
        Me.txtTAN.SetBounds(160, 50, 140, 22)
        Me.GroupBox2.Controls.Add(Me.txtTAN)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "Verify"
        Me.Button1.SetBounds(304, 50, 76, 22)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.Label50.Name = "Label50"
        Me.Label50.Text = "*"
        Me.Label50.ForeColor = System.Drawing.Color.Red
        Me.Label50.SetBounds(148, 52, 10, 20)
        Me.GroupBox2.Controls.Add(Me.Label50)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "PAN"
        Me.Label16.SetBounds(10, 80, 150, 20)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.txtPAN.Name = "txtPAN"
        Me.txtPAN.SetBounds(160, 78, 180, 22)
        Me.GroupBox2.Controls.Add(Me.txtPAN)
        Me.Panhelp.Name = "Panhelp"
        Me.Panhelp.Text = "?"
        Me.Panhelp.SetBounds(344, 78, 36, 22)
        Me.GroupBox2.Controls.Add(Me.Panhelp)
        Me.Label42.Name = "Label42"
        Me.Label42.Text = "TAN Registration No."
        Me.Label42.SetBounds(10, 108, 150, 20)
        Me.GroupBox2.Controls.Add(Me.Label42)
        Me.txtTanReg.Name = "txtTanReg"
        Me.txtTanReg.SetBounds(160, 106, 220, 22)
        Me.GroupBox2.Controls.Add(Me.txtTanReg)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Text = "GSTIN"
        Me.RadLabel1.SetBounds(10, 136, 150, 20)
        Me.GroupBox2.Controls.Add(Me.RadLabel1)
        Me.txtGstinNo.Name = "txtGstinNo"
        Me.txtGstinNo.SetBounds(160, 134, 220, 22)
        Me.GroupBox2.Controls.Add(Me.txtGstinNo)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "E-mail"
        Me.Label17.SetBounds(10, 164, 150, 20)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.txtEmailID.Name = "txtEmailID"
        Me.txtEmailID.SetBounds(160, 162, 220, 22)
        Me.GroupBox2.Controls.Add(Me.txtEmailID)
        Me.Label51.Name = "Label51"
        Me.Label51.Text = "*"
        Me.Label51.ForeColor = System.Drawing.Color.Red
        Me.Label51.SetBounds(148, 164, 10, 20)
        Me.GroupBox2.Controls.Add(Me.Label51)
        Me.Label37.Name = "Label37"
        Me.Label37.Text = "Alternate E-mail"
        Me.Label37.SetBounds(10, 192, 150, 20)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.txtAltEmailid.Name = "txtAltEmailid"
        Me.txtAltEmailid.SetBounds(160, 190, 220, 22)
        Me.GroupBox2.Controls.Add(Me.txtAltEmailid)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Assessing Officer"
        Me.Label18.SetBounds(410, 24, 150, 20)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.txtAssesOfficer.Name = "txtAssesOfficer"
        Me.txtAssesOfficer.SetBounds(560, 22, 220, 22)
        Me.GroupBox2.Controls.Add(Me.txtAssesOfficer)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "AO Designation"
        Me.Label14.SetBounds(410, 52, 150, 20)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.txtAODesig.Name = "txtAODesig"
        Me.txtAODesig.SetBounds(560, 50, 220, 22)
        Me.GroupBox2.Controls.Add(Me.txtAODesig)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Range / Ward"
        Me.Label13.SetBounds(410, 80, 150, 20)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.txtAsses_Rang.Name = "txtAsses_Rang"
        Me.txtAsses_Rang.SetBounds(560, 78, 220, 22)
        Me.GroupBox2.Controls.Add(Me.txtAsses_Rang)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Status"
        Me.Label25.SetBounds(410, 108, 150, 20)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.SetBounds(560, 106, 220, 22)
        Me.cmbStatus.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbStatus.Items.AddRange(New String() {"Resident", "Non-Resident"})
        Me.GroupBox2.Controls.Add(Me.cmbStatus)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Text = "Group"
        Me.RadLabel2.SetBounds(410, 136, 150, 20)
        Me.GroupBox2.Controls.Add(Me.RadLabel2)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.SetBounds(560, 134, 180, 22)
        Me.cmbGroup.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.GroupBox2.Controls.Add(Me.cmbGroup)
        Me.btnAddGroup.Name = "btnAddGroup"
        Me.btnAddGroup.Text = "+"
        Me.btnAddGroup.SetBounds(744, 134, 36, 22)
        Me.GroupBox2.Controls.Add(Me.btnAddGroup)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Password"
        Me.Label27.SetBounds(410, 164, 150, 20)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.txtPassWord.Name = "txtPassWord"
        Me.txtPassWord.SetBounds(560, 162, 220, 22)
        Me.GroupBox2.Controls.Add(Me.txtPassWord)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Confirm Password"
        Me.Label28.SetBounds(410, 192, 150, 20)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.txtConfirm.Name = "txtConfirm"
        Me.txtConfirm.SetBounds(560, 190, 220, 22)
        Me.GroupBox2.Controls.Add(Me.txtConfirm)
        Me.RadGroupBox2.Name = "RadGroupBox2"
        Me.RadGroupBox2.Text = "Government Deductor"
        Me.RadGroupBox2.SetBounds(10, 448, 800, 142)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "PAO Code"
        Me.Label19.SetBounds(10, 24, 150, 20)
        Me.RadGroupBox2.Controls.Add(Me.Label19)
        Me.txtPaoCode.Name = "txtPaoCode"
        Me.txtPaoCode.SetBounds(160, 22, 220, 22)
        Me.RadGroupBox2.Controls.Add(Me.txtPaoCode)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "DDO Code"
        Me.Label20.SetBounds(10, 52, 150, 20)
        Me.RadGroupBox2.Controls.Add(Me.Label20)
        Me.txtDDOCode.Name = "txtDDOCode"
        Me.txtDDOCode.SetBounds(160, 50, 220, 22)
        Me.RadGroupBox2.Controls.Add(Me.txtDDOCode)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Ministry Name"
        Me.Label21.SetBounds(10, 80, 150, 20)
        Me.RadGroupBox2.Controls.Add(Me.Label21)
        Me.CmbMinistry.Name = "CmbMinistry"
        Me.CmbMinistry.SetBounds(160, 78, 220, 22)
        Me.CmbMinistry.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.RadGroupBox2.Controls.Add(Me.CmbMinistry)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Ministry Name (Other)"
        Me.Label22.SetBounds(10, 108, 150, 20)
        Me.RadGroupBox2.Controls.Add(Me.Label22)
        Me.txtMinistryNameOthr.Name = "txtMinistryNameOthr"
        Me.txtMinistryNameOthr.SetBounds(160, 106, 220, 22)
        Me.RadGroupBox2.Controls.Add(Me.txtMinistryNameOthr)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "PAO Registration No."
        Me.Label23.SetBounds(410, 24, 150, 20)
        Me.RadGroupBox2.Controls.Add(Me.Label23)
        Me.txtPAORegNum.Name = "txtPAORegNum"
        Me.txtPAORegNum.SetBounds(560, 22, 220, 22)
        Me.RadGroupBox2.Controls.Add(Me.txtPAORegNum)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "DDO Registration No."
        Me.Label24.SetBounds(410, 52, 150, 20)
        Me.RadGroupBox2.Controls.Add(Me.Label24)
        Me.txtDDORegNum.Name = "txtDDORegNum"
        Me.txtDDORegNum.SetBounds(560, 50, 220, 22)
        Me.RadGroupBox2.Controls.Add(Me.txtDDORegNum)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "AIN Code"
        Me.Label29.SetBounds(410, 80, 150, 20)
        Me.RadGroupBox2.Controls.Add(Me.Label29)
        Me.txtAINCODE.Name = "txtAINCODE"
        Me.txtAINCODE.SetBounds(560, 78, 220, 22)
        Me.RadGroupBox2.Controls.Add(Me.txtAINCODE)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "(Central / State Government only)"
        Me.Label26.SetBounds(410, 108, 150, 20)
        Me.RadGroupBox2.Controls.Add(Me.Label26)
        Me.PageFiling.Controls.Add(Me.GroupBox1)
        Me.PageFiling.Controls.Add(Me.GroupBox2)
        Me.PageFiling.Controls.Add(Me.RadGroupBox2)
        Me.dgvAuthorised.Name = "dgvAuthorised"
        Me.dgvAuthorised.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAuthorised.AllowAddNewRow = True
        Me.dgvAuthorised.AllowDeleteRow = True
        Me.dgvAuthorised.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {New Telerik.WinControls.UI.GridViewTextBoxColumn("SNo") With {.HeaderText = "S.No.", .Width = 40}, New Telerik.WinControls.UI.GridViewTextBoxColumn("RowId") With {.HeaderText = "Id", .Width = 40}, New Telerik.WinControls.UI.GridViewTextBoxColumn("NameSignatory") With {.HeaderText = "Name of Signatory", .Width = 150}, New Telerik.WinControls.UI.GridViewTextBoxColumn("ResponPerson") With {.HeaderText = "Person Responsible", .Width = 150}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PrPan") With {.HeaderText = "PAN", .Width = 100}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRDesignation") With {.HeaderText = "Designation", .Width = 120}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRFlatNo") With {.HeaderText = "Flat No.", .Width = 100}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRPremises") With {.HeaderText = "Premises", .Width = 120}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRRoad") With {.HeaderText = "Road", .Width = 120}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRArea") With {.HeaderText = "Area", .Width = 120}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRCity") With {.HeaderText = "City", .Width = 100}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRState") With {.HeaderText = "State", .Width = 120}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRPin") With {.HeaderText = "PIN", .Width = 70}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRFatherName") With {.HeaderText = "Father's Name", .Width = 150}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRStdCode") With {.HeaderText = "STD Code", .Width = 70}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRPhone") With {.HeaderText = "Phone", .Width = 100}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRMobile") With {.HeaderText = "Mobile", .Width = 100}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PREmail") With {.HeaderText = "E-mail", .Width = 150}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRRemarks") With {.HeaderText = "Remarks", .Width = 120}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRAltStdCode") With {.HeaderText = "Alt. STD Code", .Width = 80}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRAltPhone") With {.HeaderText = "Alt. Phone", .Width = 100}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRAltEmail") With {.HeaderText = "Alt. E-mail", .Width = 150}, New Telerik.WinControls.UI.GridViewTextBoxColumn("PRCountryName") With {.HeaderText = "Country", .Width = 100}})
        Me.PageAuthPer.Controls.Add(Me.dgvAuthorised)
        Me.dgvBankDetails.Name = "dgvBankDetails"
        Me.dgvBankDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvBankDetails.AllowAddNewRow = True
        Me.dgvBankDetails.AllowDeleteRow = True
        Me.dgvBankDetails.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {New Telerik.WinControls.UI.GridViewTextBoxColumn("SNo") With {.HeaderText = "S.No.", .Width = 40}, New Telerik.WinControls.UI.GridViewTextBoxColumn("RowId") With {.HeaderText = "Id", .Width = 40}, New Telerik.WinControls.UI.GridViewTextBoxColumn("AccountNo") With {.HeaderText = "Account No.", .Width = 140}, New Telerik.WinControls.UI.GridViewTextBoxColumn("BSRCode") With {.HeaderText = "BSR Code", .Width = 90}, New Telerik.WinControls.UI.GridViewTextBoxColumn("BankName") With {.HeaderText = "Bank Name", .Width = 200}, New Telerik.WinControls.UI.GridViewTextBoxColumn("BankBranch") With {.HeaderText = "Branch", .Width = 150}, New Telerik.WinControls.UI.GridViewTextBoxColumn("BankAddress") With {.HeaderText = "Address", .Width = 200}, New Telerik.WinControls.UI.GridViewTextBoxColumn("IsDeleted") With {.HeaderText = "Deleted", .Width = 60}})
        Me.PageBank.Controls.Add(Me.dgvBankDetails)
        Me.LnkBSR.Name = "LnkBSR"
        Me.LnkBSR.Text = "Find BSR code"
        Me.LnkBSR.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PageBank.Controls.Add(Me.LnkBSR)
        Me.RadGroupBox3.Name = "RadGroupBox3"
        Me.RadGroupBox3.Text = "Address of CIT (TDS)"
        Me.RadGroupBox3.SetBounds(10, 8, 800, 114)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Address"
        Me.Label30.SetBounds(10, 24, 150, 20)
        Me.RadGroupBox3.Controls.Add(Me.Label30)
        Me.txtCITAdd.Name = "txtCITAdd"
        Me.txtCITAdd.SetBounds(160, 22, 220, 22)
        Me.RadGroupBox3.Controls.Add(Me.txtCITAdd)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "City"
        Me.Label31.SetBounds(10, 52, 150, 20)
        Me.RadGroupBox3.Controls.Add(Me.Label31)
        Me.txtCITCity.Name = "txtCITCity"
        Me.txtCITCity.SetBounds(160, 50, 220, 22)
        Me.RadGroupBox3.Controls.Add(Me.txtCITCity)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "PIN Code"
        Me.Label32.SetBounds(10, 80, 150, 20)
        Me.RadGroupBox3.Controls.Add(Me.Label32)
        Me.txtCITPinCode.Name = "txtCITPinCode"
        Me.txtCITPinCode.SetBounds(160, 78, 220, 22)
        Me.RadGroupBox3.Controls.Add(Me.txtCITPinCode)
        Me.PageCit.Controls.Add(Me.RadGroupBox3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Text = "Rounding off and tax deposit"
        Me.GroupBox3.SetBounds(10, 130, 800, 110)
        Me.PageCit.Controls.Add(Me.GroupBox3)
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "Round off tax in the annexure"
        Me.Label34.SetBounds(10, 24, 240, 22)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.chkroundoffanx.Name = "chkroundoffanx"
        Me.chkroundoffanx.Text = "Round off (Annexure)"
        Me.chkroundoffanx.SetBounds(260, 22, 200, 22)
        Me.GroupBox3.Controls.Add(Me.chkroundoffanx)
        Me.Label35.Name = "Label35"
        Me.Label35.Text = "Round off tax on salary"
        Me.Label35.SetBounds(10, 52, 240, 22)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.chkroundoffsal.Name = "chkroundoffsal"
        Me.chkroundoffsal.Text = "Round off (Salary)"
        Me.chkroundoffsal.SetBounds(260, 50, 200, 22)
        Me.GroupBox3.Controls.Add(Me.chkroundoffsal)
        Me.rdbchallan.Name = "rdbchallan"
        Me.rdbchallan.Text = "Tax deposited by challan"
        Me.rdbchallan.SetBounds(10, 80, 240, 22)
        Me.GroupBox3.Controls.Add(Me.rdbchallan)
        Me.rdbBookEntry.Name = "rdbBookEntry"
        Me.rdbBookEntry.Text = "Tax deposited by book entry"
        Me.rdbBookEntry.SetBounds(260, 80, 240, 22)
        Me.GroupBox3.Controls.Add(Me.rdbBookEntry)
        Me.RadGroupBox4.Name = "RadGroupBox4"
        Me.RadGroupBox4.Text = "Form 16 / 16A certificate series"
        Me.RadGroupBox4.SetBounds(10, 248, 800, 200)
        Me.PageCit.Controls.Add(Me.RadGroupBox4)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Text = "Form 16"
        Me.RadLabel3.SetBounds(10, 20, 200, 20)
        Me.RadGroupBox4.Controls.Add(Me.RadLabel3)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Text = "Form 16A"
        Me.RadLabel4.SetBounds(405, 20, 200, 20)
        Me.RadGroupBox4.Controls.Add(Me.RadLabel4)
        Me.dgvForm16.Name = "dgvForm16"
        Me.dgvForm16.SetBounds(10, 42, 385, 150)
        Me.dgvForm16.AllowAddNewRow = True
        Me.dgvForm16.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {New Telerik.WinControls.UI.GridViewTextBoxColumn("Series16") With {.HeaderText = "Series", .Width = 180}, New Telerik.WinControls.UI.GridViewTextBoxColumn("Printed16") With {.HeaderText = "Printed", .Width = 150}})
        Me.RadGroupBox4.Controls.Add(Me.dgvForm16)
        Me.dgvForm16A.Name = "dgvForm16A"
        Me.dgvForm16A.SetBounds(405, 42, 385, 150)
        Me.dgvForm16A.AllowAddNewRow = True
        Me.dgvForm16A.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {New Telerik.WinControls.UI.GridViewTextBoxColumn("Series16A") With {.HeaderText = "Series", .Width = 180}, New Telerik.WinControls.UI.GridViewTextBoxColumn("Printed16A") With {.HeaderText = "Printed", .Width = 150}})
        Me.RadGroupBox4.Controls.Add(Me.dgvForm16A)
        Me.RadPanel3.Name = "RadPanel3"
        Me.RadPanel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RadPanel3.Height = 66
        Me.RadPanel1.Controls.Add(Me.RadPanel3)
        Me.chkAddressChanged.Name = "chkAddressChanged"
        Me.chkAddressChanged.Text = "Address of the deductor changed since the last return"
        Me.chkAddressChanged.SetBounds(10, 6, 380, 24)
        Me.RadPanel3.Controls.Add(Me.chkAddressChanged)
        Me.chkChangeAddPerson.Name = "chkChangeAddPerson"
        Me.chkChangeAddPerson.Text = "Address of the person responsible changed since the last return"
        Me.chkChangeAddPerson.SetBounds(400, 6, 420, 24)
        Me.RadPanel3.Controls.Add(Me.chkChangeAddPerson)
        Me.cmdOk1.Name = "cmdOk1"
        Me.cmdOk1.Text = "&Save"
        Me.cmdOk1.SetBounds(10, 34, 90, 24)
        Me.RadPanel3.Controls.Add(Me.cmdOk1)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "&Validate"
        Me.Button2.SetBounds(110, 34, 90, 24)
        Me.RadPanel3.Controls.Add(Me.Button2)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Text = "Register on TRACES"
        Me.btnRegister.SetBounds(210, 34, 150, 24)
        Me.RadPanel3.Controls.Add(Me.btnRegister)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Text = "&Close"
        Me.cmdCancel.SetBounds(370, 34, 90, 24)
        Me.RadPanel3.Controls.Add(Me.cmdCancel)
        Me.RadPanel4.Name = "RadPanel4"
        Me.RadPanel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.RadPanel4.Width = 22
        Me.RadPanel5.Name = "RadPanel5"
        Me.RadPanel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.RadPanel5.Width = 22
        Me.RadPanel5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PnlValidation.Name = "PnlValidation"
        Me.PnlValidation.Dock = System.Windows.Forms.DockStyle.Right
        Me.PnlValidation.Width = 300
        Me.PnlValidation.Visible = False
        Me.RadPanel4.Controls.Add(Me.RadPanel5)
        Me.RadPanel1.Controls.Add(Me.PnlValidation)
        Me.RadPanel1.Controls.Add(Me.RadPanel4)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "Validation"
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label36.Name = "Label36"
        Me.Label36.Text = "Double-click a row to go to the field"
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RadPanel7.Name = "RadPanel7"
        Me.RadPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPageView2.Name = "RadPageView2"
        Me.RadPageView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPageViewPage1.Name = "RadPageViewPage1"
        Me.RadPageViewPage1.Text = "Errors"
        Me.DgvError.Name = "DgvError"
        Me.DgvError.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvError.ReadOnly = True
        Me.DgvError.AllowAddNewRow = False
        Me.DgvError.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {New Telerik.WinControls.UI.GridViewTextBoxColumn("Description") With {.HeaderText = "Description", .Width = 270}, New Telerik.WinControls.UI.GridViewTextBoxColumn("Field") With {.HeaderText = "Field", .IsVisible = False}})
        Me.RadPageViewPage1.Controls.Add(Me.DgvError)
        Me.RadPageView2.Controls.Add(Me.RadPageViewPage1)
        Me.RadPageViewPage2.Name = "RadPageViewPage2"
        Me.RadPageViewPage2.Text = "Warnings"
        Me.DgvWarning.Name = "DgvWarning"
        Me.DgvWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvWarning.ReadOnly = True
        Me.DgvWarning.AllowAddNewRow = False
        Me.DgvWarning.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {New Telerik.WinControls.UI.GridViewTextBoxColumn("Description") With {.HeaderText = "Description", .Width = 270}, New Telerik.WinControls.UI.GridViewTextBoxColumn("Field") With {.HeaderText = "Field", .IsVisible = False}})
        Me.RadPageViewPage2.Controls.Add(Me.DgvWarning)
        Me.RadPageView2.Controls.Add(Me.RadPageViewPage2)
        Me.RadPanel7.Controls.Add(Me.RadPageView2)
        Me.PnlValidation.Controls.Add(Me.RadPanel7)
        Me.PnlValidation.Controls.Add(Me.Label36)
        Me.PnlValidation.Controls.Add(Me.Label33)
        Me.CM1.Name = "CM1"
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Text = "Copy"
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Text = "Paste"
        Me.CM1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem})
        Me.CM2.Name = "CM2"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Copy"
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "Paste"
        Me.CM2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        ' Tags name the check SetControlerror (modCommon) applies to each field.
        Me.txtOrgName.Tag = "Mandatory"
        Me.txtFlatNo.Tag = "Mandatory"
        Me.txtCity.Tag = "AlphaNumeric"
        Me.txtPremises.Tag = ""
        Me.txtPostOffice.Tag = ""
        Me.txtArea.Tag = ""
        Me.txtPinCode.Tag = "PIN"
        Me.txtEmailID.Tag = "mailid1"
        Me.txtAltEmailid.Tag = "mailid1"
        Me.txtPAN.Tag = "PAN"
        Me.txtTAN.Tag = "TAN"
        Me.txtCountryName.Tag = "countryname"
        Me.ErrorProvider1.ContainerControl = Me
        Me.ClientSize = New System.Drawing.Size(1000, 640)
        Me.Controls.Add(Me.RadPanel1)
        Me.Name = "frmOrganizationInfo"
        Me.Text = "Organisation Information"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtCity As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtArea As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtPostOffice As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtPremises As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtFlatNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOrgName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmbOrgType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtPinCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbState As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtAssesOfficer As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPAN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTAN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAODesig As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEmailID As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmdCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents chkChangeAddPerson As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents chkAddressChanged As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cmdOk1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label46 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label45 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label47 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label48 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label51 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label50 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label49 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Timer1 As Timer
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtStdCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtPhNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtConfirm As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPassWord As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label28 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label27 As Telerik.WinControls.UI.RadLabel
End Class
