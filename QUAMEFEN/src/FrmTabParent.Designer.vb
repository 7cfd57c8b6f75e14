Partial Class frmTabParent
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTabParent))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.PnlLeftMenu = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.pnlSecondMenuHelp = New System.Windows.Forms.Panel()
        Me.btnSecondMenuHelp = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlOrganization = New System.Windows.Forms.Panel()
        Me.btnOrganization = New System.Windows.Forms.Button()
        Me.pnlExitSecond = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.pnlReports = New System.Windows.Forms.Panel()
        Me.btnReports = New System.Windows.Forms.Button()
        Me.pnlDataBank = New System.Windows.Forms.Panel()
        Me.btnDataBank = New System.Windows.Forms.Button()
        Me.pnlGenerateFVU = New System.Windows.Forms.Panel()
        Me.btnGenerateFVU = New System.Windows.Forms.Button()
        Me.pnlForm27EQ = New System.Windows.Forms.Panel()
        Me.btnForm27EQ = New System.Windows.Forms.Button()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.LinkLabelA = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelB = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelC = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelD = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelE = New System.Windows.Forms.LinkLabel()
        Me.pnlForm27Q = New System.Windows.Forms.Panel()
        Me.btnForm27Q = New System.Windows.Forms.Button()
        Me.pnlForm24Q = New System.Windows.Forms.Panel()
        Me.btnForm24Q = New System.Windows.Forms.Button()
        Me.pnlForm26Q = New System.Windows.Forms.Panel()
        Me.btnForm26Q = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlCreateOrganization = New System.Windows.Forms.Panel()
        Me.btnCreateOrganization = New System.Windows.Forms.Button()
        Me.pnlOpenOrganization = New System.Windows.Forms.Panel()
        Me.btnOpenOrganization = New System.Windows.Forms.Button()
        Me.pnlBackUpRestore = New System.Windows.Forms.Panel()
        Me.btnBackupRestore = New System.Windows.Forms.Button()
        Me.pnlLiveUpdate = New System.Windows.Forms.Panel()
        Me.btnLiveUpdate = New System.Windows.Forms.Button()
        Me.pnlImportManagement = New System.Windows.Forms.Panel()
        Me.btnImportManagement = New System.Windows.Forms.Button()
        Me.pnlAdministration = New System.Windows.Forms.Panel()
        Me.btnAdministration = New System.Windows.Forms.Button()
        Me.pnlHelp = New System.Windows.Forms.Panel()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.pnlFeedBack = New System.Windows.Forms.Panel()
        Me.btnFeedBack = New System.Windows.Forms.Button()
        Me.pnlExit = New System.Windows.Forms.Panel()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel9 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel10 = New System.Windows.Forms.LinkLabel()
        Me.pnlFirstMenuDown = New System.Windows.Forms.Panel()
        Me.pnlPic = New System.Windows.Forms.Panel()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblFinYearValue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblQuarter = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblOrgDetails = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblDeducteesPANValue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DgvOrg = New System.Windows.Forms.DataGridView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.MnuTop = New System.Windows.Forms.MenuStrip()
        Me.OrganizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewOrganizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SwitchOverOrganizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditOrganizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveOrganizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Form24QToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChallanDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnnexureIIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Form26QToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChallanDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnnexureIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintFormToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report16AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Form27QToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChallanDetailsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintFormToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report16AToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Form27EQToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChallanDetailsToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintFormToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report16AToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateETDSeTCSFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Form24QToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Form26QToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Form27QToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Form27EQToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataBankToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NameAddressPanOfDeducteeBuyerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListOfPayeeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LetterToPayeeForIntimatingPANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlankFormsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailsOfTransactionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PANAOCodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TANAOCodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BankBranchesBSRCodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListOfTINFCsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JurisdictionOfAOCodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.STDPincodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MICRIFSCCodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadChallanStatusInquiryCSIFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RequestForm16ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RequestForm16AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadPDFGeneratorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewTDSTCSCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KnowYourPanDetailsEmployeeOrgToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaxCalculatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreparationOfTANApplicationformNo49BAndTANModificationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuRegNow = New System.Windows.Forms.ToolStripMenuItem()
        Me.OtherToolsToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalculatorToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotepadToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.PnlMenu1 = New System.Windows.Forms.Panel()
        Me.CmbSearch = New System.Windows.Forms.ComboBox()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.TxtSearch = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CmbFinYear = New System.Windows.Forms.ComboBox()
        Me.lblFinYear = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.PnlLeftMenu.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.pnlSecondMenuHelp.SuspendLayout()
        Me.pnlOrganization.SuspendLayout()
        Me.pnlExitSecond.SuspendLayout()
        Me.pnlReports.SuspendLayout()
        Me.pnlDataBank.SuspendLayout()
        Me.pnlGenerateFVU.SuspendLayout()
        Me.pnlForm27EQ.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.pnlForm27Q.SuspendLayout()
        Me.pnlForm24Q.SuspendLayout()
        Me.pnlForm26Q.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlCreateOrganization.SuspendLayout()
        Me.pnlOpenOrganization.SuspendLayout()
        Me.pnlBackUpRestore.SuspendLayout()
        Me.pnlLiveUpdate.SuspendLayout()
        Me.pnlImportManagement.SuspendLayout()
        Me.pnlAdministration.SuspendLayout()
        Me.pnlHelp.SuspendLayout()
        Me.pnlFeedBack.SuspendLayout()
        Me.pnlExit.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        CType(Me.DgvOrg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MnuTop.SuspendLayout()
        Me.PnlMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlLeftMenu
        '
        Me.PnlLeftMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.PnlLeftMenu.Controls.Add(Me.Panel5)
        Me.PnlLeftMenu.Controls.Add(Me.Panel1)
        Me.PnlLeftMenu.Controls.Add(Me.pnlPic)
        Me.PnlLeftMenu.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlLeftMenu.Location = New System.Drawing.Point(0, 0)
        Me.PnlLeftMenu.Name = "PnlLeftMenu"
        Me.PnlLeftMenu.Size = New System.Drawing.Size(216, 716)
        Me.PnlLeftMenu.TabIndex = 2
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.Panel5.Controls.Add(Me.pnlSecondMenuHelp)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Controls.Add(Me.Panel2)
        Me.Panel5.Controls.Add(Me.pnlOrganization)
        Me.Panel5.Controls.Add(Me.pnlExitSecond)
        Me.Panel5.Controls.Add(Me.pnlReports)
        Me.Panel5.Controls.Add(Me.pnlDataBank)
        Me.Panel5.Controls.Add(Me.pnlGenerateFVU)
        Me.Panel5.Controls.Add(Me.pnlForm27EQ)
        Me.Panel5.Controls.Add(Me.pnlDetails)
        Me.Panel5.Controls.Add(Me.pnlForm27Q)
        Me.Panel5.Controls.Add(Me.pnlForm24Q)
        Me.Panel5.Controls.Add(Me.pnlForm26Q)
        Me.Panel5.Location = New System.Drawing.Point(0, 38)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(213, 688)
        Me.Panel5.TabIndex = 2
        '
        'pnlSecondMenuHelp
        '
        Me.pnlSecondMenuHelp.BackColor = System.Drawing.Color.Transparent
        Me.pnlSecondMenuHelp.Controls.Add(Me.btnSecondMenuHelp)
        Me.pnlSecondMenuHelp.Location = New System.Drawing.Point(1, 283)
        Me.pnlSecondMenuHelp.Name = "pnlSecondMenuHelp"
        Me.pnlSecondMenuHelp.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlSecondMenuHelp.Size = New System.Drawing.Size(213, 34)
        Me.pnlSecondMenuHelp.TabIndex = 8
        '
        'btnSecondMenuHelp
        '
        Me.btnSecondMenuHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnSecondMenuHelp.BackgroundImage = CType(resources.GetObject("btnSecondMenuHelp.BackgroundImage"), System.Drawing.Image)
        Me.btnSecondMenuHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSecondMenuHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSecondMenuHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSecondMenuHelp.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSecondMenuHelp.FlatAppearance.BorderSize = 0
        Me.btnSecondMenuHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSecondMenuHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnSecondMenuHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnSecondMenuHelp.Location = New System.Drawing.Point(3, 0)
        Me.btnSecondMenuHelp.Name = "btnSecondMenuHelp"
        Me.btnSecondMenuHelp.Size = New System.Drawing.Size(207, 34)
        Me.btnSecondMenuHelp.TabIndex = 0
        Me.btnSecondMenuHelp.Text = "Help"
        Me.btnSecondMenuHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSecondMenuHelp.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 662)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(213, 16)
        Me.Panel6.TabIndex = 11
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 678)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(213, 10)
        Me.Panel2.TabIndex = 12
        '
        'pnlOrganization
        '
        Me.pnlOrganization.BackColor = System.Drawing.Color.Transparent
        Me.pnlOrganization.Controls.Add(Me.btnOrganization)
        Me.pnlOrganization.Location = New System.Drawing.Point(1, 3)
        Me.pnlOrganization.Name = "pnlOrganization"
        Me.pnlOrganization.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlOrganization.Size = New System.Drawing.Size(213, 34)
        Me.pnlOrganization.TabIndex = 0
        '
        'btnOrganization
        '
        Me.btnOrganization.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnOrganization.BackgroundImage = CType(resources.GetObject("btnOrganization.BackgroundImage"), System.Drawing.Image)
        Me.btnOrganization.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOrganization.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOrganization.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOrganization.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOrganization.FlatAppearance.BorderSize = 0
        Me.btnOrganization.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOrganization.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnOrganization.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnOrganization.Location = New System.Drawing.Point(3, 0)
        Me.btnOrganization.Name = "btnOrganization"
        Me.btnOrganization.Size = New System.Drawing.Size(207, 34)
        Me.btnOrganization.TabIndex = 0
        Me.btnOrganization.Text = "Organization"
        Me.btnOrganization.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOrganization.UseVisualStyleBackColor = False
        '
        'pnlExitSecond
        '
        Me.pnlExitSecond.BackColor = System.Drawing.Color.Transparent
        Me.pnlExitSecond.Controls.Add(Me.Button1)
        Me.pnlExitSecond.Location = New System.Drawing.Point(1, 318)
        Me.pnlExitSecond.Name = "pnlExitSecond"
        Me.pnlExitSecond.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlExitSecond.Size = New System.Drawing.Size(213, 34)
        Me.pnlExitSecond.TabIndex = 9
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(3, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(207, 34)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Exit"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.UseVisualStyleBackColor = False
        '
        'pnlReports
        '
        Me.pnlReports.BackColor = System.Drawing.Color.Transparent
        Me.pnlReports.Controls.Add(Me.btnReports)
        Me.pnlReports.Location = New System.Drawing.Point(1, 248)
        Me.pnlReports.Name = "pnlReports"
        Me.pnlReports.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlReports.Size = New System.Drawing.Size(213, 34)
        Me.pnlReports.TabIndex = 7
        '
        'btnReports
        '
        Me.btnReports.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnReports.BackgroundImage = CType(resources.GetObject("btnReports.BackgroundImage"), System.Drawing.Image)
        Me.btnReports.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReports.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnReports.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnReports.FlatAppearance.BorderSize = 0
        Me.btnReports.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReports.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnReports.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnReports.Location = New System.Drawing.Point(3, 0)
        Me.btnReports.Name = "btnReports"
        Me.btnReports.Size = New System.Drawing.Size(207, 34)
        Me.btnReports.TabIndex = 0
        Me.btnReports.Text = "Reports"
        Me.btnReports.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReports.UseVisualStyleBackColor = False
        '
        'pnlDataBank
        '
        Me.pnlDataBank.BackColor = System.Drawing.Color.Transparent
        Me.pnlDataBank.Controls.Add(Me.btnDataBank)
        Me.pnlDataBank.Location = New System.Drawing.Point(1, 213)
        Me.pnlDataBank.Name = "pnlDataBank"
        Me.pnlDataBank.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlDataBank.Size = New System.Drawing.Size(213, 34)
        Me.pnlDataBank.TabIndex = 6
        '
        'btnDataBank
        '
        Me.btnDataBank.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnDataBank.BackgroundImage = CType(resources.GetObject("btnDataBank.BackgroundImage"), System.Drawing.Image)
        Me.btnDataBank.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDataBank.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDataBank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDataBank.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDataBank.FlatAppearance.BorderSize = 0
        Me.btnDataBank.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDataBank.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnDataBank.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnDataBank.Location = New System.Drawing.Point(3, 0)
        Me.btnDataBank.Name = "btnDataBank"
        Me.btnDataBank.Size = New System.Drawing.Size(207, 34)
        Me.btnDataBank.TabIndex = 0
        Me.btnDataBank.Text = "Data Bank"
        Me.btnDataBank.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDataBank.UseVisualStyleBackColor = False
        '
        'pnlGenerateFVU
        '
        Me.pnlGenerateFVU.BackColor = System.Drawing.Color.Transparent
        Me.pnlGenerateFVU.Controls.Add(Me.btnGenerateFVU)
        Me.pnlGenerateFVU.Location = New System.Drawing.Point(1, 178)
        Me.pnlGenerateFVU.Name = "pnlGenerateFVU"
        Me.pnlGenerateFVU.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlGenerateFVU.Size = New System.Drawing.Size(213, 34)
        Me.pnlGenerateFVU.TabIndex = 5
        '
        'btnGenerateFVU
        '
        Me.btnGenerateFVU.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnGenerateFVU.BackgroundImage = CType(resources.GetObject("btnGenerateFVU.BackgroundImage"), System.Drawing.Image)
        Me.btnGenerateFVU.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGenerateFVU.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGenerateFVU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnGenerateFVU.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnGenerateFVU.FlatAppearance.BorderSize = 0
        Me.btnGenerateFVU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGenerateFVU.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnGenerateFVU.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnGenerateFVU.Location = New System.Drawing.Point(3, 0)
        Me.btnGenerateFVU.Name = "btnGenerateFVU"
        Me.btnGenerateFVU.Size = New System.Drawing.Size(207, 34)
        Me.btnGenerateFVU.TabIndex = 0
        Me.btnGenerateFVU.Text = "Generate eTDS/eTCS file"
        Me.btnGenerateFVU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGenerateFVU.UseVisualStyleBackColor = False
        '
        'pnlForm27EQ
        '
        Me.pnlForm27EQ.BackColor = System.Drawing.Color.Transparent
        Me.pnlForm27EQ.Controls.Add(Me.btnForm27EQ)
        Me.pnlForm27EQ.Location = New System.Drawing.Point(1, 143)
        Me.pnlForm27EQ.Name = "pnlForm27EQ"
        Me.pnlForm27EQ.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlForm27EQ.Size = New System.Drawing.Size(213, 34)
        Me.pnlForm27EQ.TabIndex = 4
        '
        'btnForm27EQ
        '
        Me.btnForm27EQ.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnForm27EQ.BackgroundImage = CType(resources.GetObject("btnForm27EQ.BackgroundImage"), System.Drawing.Image)
        Me.btnForm27EQ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnForm27EQ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnForm27EQ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnForm27EQ.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnForm27EQ.FlatAppearance.BorderSize = 0
        Me.btnForm27EQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnForm27EQ.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnForm27EQ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnForm27EQ.Location = New System.Drawing.Point(3, 0)
        Me.btnForm27EQ.Name = "btnForm27EQ"
        Me.btnForm27EQ.Size = New System.Drawing.Size(207, 34)
        Me.btnForm27EQ.TabIndex = 0
        Me.btnForm27EQ.Text = "Form No. 27EQ"
        Me.btnForm27EQ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnForm27EQ.UseVisualStyleBackColor = False
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetails.Controls.Add(Me.FlowLayoutPanel2)
        Me.pnlDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlDetails.Location = New System.Drawing.Point(3, 414)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(208, 182)
        Me.pnlDetails.TabIndex = 10
        Me.pnlDetails.Visible = False
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel2.Controls.Add(Me.LinkLabelA)
        Me.FlowLayoutPanel2.Controls.Add(Me.LinkLabelB)
        Me.FlowLayoutPanel2.Controls.Add(Me.LinkLabelC)
        Me.FlowLayoutPanel2.Controls.Add(Me.LinkLabelD)
        Me.FlowLayoutPanel2.Controls.Add(Me.LinkLabelE)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(208, 182)
        Me.FlowLayoutPanel2.TabIndex = 0
        '
        'LinkLabelA
        '
        Me.LinkLabelA.AutoSize = True
        Me.LinkLabelA.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabelA.Image = CType(resources.GetObject("LinkLabelA.Image"), System.Drawing.Image)
        Me.LinkLabelA.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabelA.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelA.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabelA.Location = New System.Drawing.Point(3, 0)
        Me.LinkLabelA.Name = "LinkLabelA"
        Me.LinkLabelA.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.LinkLabelA.Size = New System.Drawing.Size(169, 24)
        Me.LinkLabelA.TabIndex = 0
        Me.LinkLabelA.TabStop = True
        Me.LinkLabelA.Text = "Create New Organization"
        Me.LinkLabelA.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'LinkLabelB
        '
        Me.LinkLabelB.AutoSize = True
        Me.LinkLabelB.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabelB.Image = CType(resources.GetObject("LinkLabelB.Image"), System.Drawing.Image)
        Me.LinkLabelB.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabelB.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelB.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabelB.Location = New System.Drawing.Point(3, 24)
        Me.LinkLabelB.Name = "LinkLabelB"
        Me.LinkLabelB.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.LinkLabelB.Size = New System.Drawing.Size(173, 24)
        Me.LinkLabelB.TabIndex = 1
        Me.LinkLabelB.TabStop = True
        Me.LinkLabelB.Text = "Switch Over Organization"
        Me.LinkLabelB.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'LinkLabelC
        '
        Me.LinkLabelC.AutoSize = True
        Me.LinkLabelC.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabelC.Image = CType(resources.GetObject("LinkLabelC.Image"), System.Drawing.Image)
        Me.LinkLabelC.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabelC.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelC.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabelC.Location = New System.Drawing.Point(3, 48)
        Me.LinkLabelC.Name = "LinkLabelC"
        Me.LinkLabelC.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.LinkLabelC.Size = New System.Drawing.Size(123, 24)
        Me.LinkLabelC.TabIndex = 2
        Me.LinkLabelC.TabStop = True
        Me.LinkLabelC.Text = "Edit Organization"
        Me.LinkLabelC.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'LinkLabelD
        '
        Me.LinkLabelD.AutoSize = True
        Me.LinkLabelD.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabelD.Image = CType(resources.GetObject("LinkLabelD.Image"), System.Drawing.Image)
        Me.LinkLabelD.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabelD.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelD.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabelD.Location = New System.Drawing.Point(3, 72)
        Me.LinkLabelD.Name = "LinkLabelD"
        Me.LinkLabelD.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.LinkLabelD.Size = New System.Drawing.Size(148, 24)
        Me.LinkLabelD.TabIndex = 3
        Me.LinkLabelD.TabStop = True
        Me.LinkLabelD.Text = "Remove Organization"
        Me.LinkLabelD.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'LinkLabelE
        '
        Me.LinkLabelE.AutoSize = True
        Me.LinkLabelE.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabelE.Image = CType(resources.GetObject("LinkLabelE.Image"), System.Drawing.Image)
        Me.LinkLabelE.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabelE.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelE.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabelE.Location = New System.Drawing.Point(3, 96)
        Me.LinkLabelE.Name = "LinkLabelE"
        Me.LinkLabelE.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.LinkLabelE.Size = New System.Drawing.Size(148, 24)
        Me.LinkLabelE.TabIndex = 4
        Me.LinkLabelE.TabStop = True
        Me.LinkLabelE.Text = "Remove Organization"
        Me.LinkLabelE.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'pnlForm27Q
        '
        Me.pnlForm27Q.BackColor = System.Drawing.Color.Transparent
        Me.pnlForm27Q.Controls.Add(Me.btnForm27Q)
        Me.pnlForm27Q.Location = New System.Drawing.Point(1, 108)
        Me.pnlForm27Q.Name = "pnlForm27Q"
        Me.pnlForm27Q.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlForm27Q.Size = New System.Drawing.Size(213, 34)
        Me.pnlForm27Q.TabIndex = 3
        '
        'btnForm27Q
        '
        Me.btnForm27Q.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnForm27Q.BackgroundImage = CType(resources.GetObject("btnForm27Q.BackgroundImage"), System.Drawing.Image)
        Me.btnForm27Q.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnForm27Q.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnForm27Q.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnForm27Q.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnForm27Q.FlatAppearance.BorderSize = 0
        Me.btnForm27Q.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnForm27Q.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnForm27Q.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnForm27Q.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnForm27Q.Location = New System.Drawing.Point(3, 0)
        Me.btnForm27Q.Name = "btnForm27Q"
        Me.btnForm27Q.Size = New System.Drawing.Size(207, 34)
        Me.btnForm27Q.TabIndex = 0
        Me.btnForm27Q.Text = "Form No. 27Q"
        Me.btnForm27Q.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnForm27Q.UseVisualStyleBackColor = False
        '
        'pnlForm24Q
        '
        Me.pnlForm24Q.BackColor = System.Drawing.Color.Transparent
        Me.pnlForm24Q.Controls.Add(Me.btnForm24Q)
        Me.pnlForm24Q.ForeColor = System.Drawing.Color.Coral
        Me.pnlForm24Q.Location = New System.Drawing.Point(1, 38)
        Me.pnlForm24Q.Name = "pnlForm24Q"
        Me.pnlForm24Q.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlForm24Q.Size = New System.Drawing.Size(213, 34)
        Me.pnlForm24Q.TabIndex = 1
        '
        'btnForm24Q
        '
        Me.btnForm24Q.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnForm24Q.BackgroundImage = CType(resources.GetObject("btnForm24Q.BackgroundImage"), System.Drawing.Image)
        Me.btnForm24Q.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnForm24Q.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnForm24Q.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnForm24Q.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnForm24Q.FlatAppearance.BorderSize = 0
        Me.btnForm24Q.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnForm24Q.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnForm24Q.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnForm24Q.Location = New System.Drawing.Point(3, 0)
        Me.btnForm24Q.Name = "btnForm24Q"
        Me.btnForm24Q.Size = New System.Drawing.Size(207, 34)
        Me.btnForm24Q.TabIndex = 0
        Me.btnForm24Q.Text = "Form No. 24Q"
        Me.btnForm24Q.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnForm24Q.UseVisualStyleBackColor = False
        '
        'pnlForm26Q
        '
        Me.pnlForm26Q.BackColor = System.Drawing.Color.Transparent
        Me.pnlForm26Q.Controls.Add(Me.btnForm26Q)
        Me.pnlForm26Q.Location = New System.Drawing.Point(1, 73)
        Me.pnlForm26Q.Name = "pnlForm26Q"
        Me.pnlForm26Q.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlForm26Q.Size = New System.Drawing.Size(213, 34)
        Me.pnlForm26Q.TabIndex = 2
        '
        'btnForm26Q
        '
        Me.btnForm26Q.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnForm26Q.BackgroundImage = CType(resources.GetObject("btnForm26Q.BackgroundImage"), System.Drawing.Image)
        Me.btnForm26Q.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnForm26Q.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnForm26Q.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnForm26Q.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnForm26Q.FlatAppearance.BorderSize = 0
        Me.btnForm26Q.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnForm26Q.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnForm26Q.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnForm26Q.Location = New System.Drawing.Point(3, 0)
        Me.btnForm26Q.Name = "btnForm26Q"
        Me.btnForm26Q.Size = New System.Drawing.Size(207, 34)
        Me.btnForm26Q.TabIndex = 0
        Me.btnForm26Q.Text = "Form No. 26Q"
        Me.btnForm26Q.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnForm26Q.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.Panel1.Controls.Add(Me.pnlCreateOrganization)
        Me.Panel1.Controls.Add(Me.pnlOpenOrganization)
        Me.Panel1.Controls.Add(Me.pnlBackUpRestore)
        Me.Panel1.Controls.Add(Me.pnlLiveUpdate)
        Me.Panel1.Controls.Add(Me.pnlImportManagement)
        Me.Panel1.Controls.Add(Me.pnlAdministration)
        Me.Panel1.Controls.Add(Me.pnlHelp)
        Me.Panel1.Controls.Add(Me.pnlFeedBack)
        Me.Panel1.Controls.Add(Me.pnlExit)
        Me.Panel1.Controls.Add(Me.Panel7)
        Me.Panel1.Controls.Add(Me.pnlFirstMenuDown)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(216, 665)
        Me.Panel1.TabIndex = 1
        '
        'pnlCreateOrganization
        '
        Me.pnlCreateOrganization.BackColor = System.Drawing.Color.Transparent
        Me.pnlCreateOrganization.Controls.Add(Me.btnCreateOrganization)
        Me.pnlCreateOrganization.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlCreateOrganization.Location = New System.Drawing.Point(3, 3)
        Me.pnlCreateOrganization.Name = "pnlCreateOrganization"
        Me.pnlCreateOrganization.Size = New System.Drawing.Size(208, 34)
        Me.pnlCreateOrganization.TabIndex = 0
        '
        'btnCreateOrganization
        '
        Me.btnCreateOrganization.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnCreateOrganization.BackgroundImage = CType(resources.GetObject("btnCreateOrganization.BackgroundImage"), System.Drawing.Image)
        Me.btnCreateOrganization.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCreateOrganization.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCreateOrganization.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCreateOrganization.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCreateOrganization.FlatAppearance.BorderSize = 0
        Me.btnCreateOrganization.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCreateOrganization.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnCreateOrganization.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnCreateOrganization.Location = New System.Drawing.Point(0, 0)
        Me.btnCreateOrganization.Name = "btnCreateOrganization"
        Me.btnCreateOrganization.Size = New System.Drawing.Size(208, 34)
        Me.btnCreateOrganization.TabIndex = 0
        Me.btnCreateOrganization.Text = "Create Organization"
        Me.btnCreateOrganization.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreateOrganization.UseVisualStyleBackColor = False
        '
        'pnlOpenOrganization
        '
        Me.pnlOpenOrganization.BackColor = System.Drawing.Color.Transparent
        Me.pnlOpenOrganization.Controls.Add(Me.btnOpenOrganization)
        Me.pnlOpenOrganization.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlOpenOrganization.ForeColor = System.Drawing.Color.Coral
        Me.pnlOpenOrganization.Location = New System.Drawing.Point(3, 38)
        Me.pnlOpenOrganization.Name = "pnlOpenOrganization"
        Me.pnlOpenOrganization.Size = New System.Drawing.Size(208, 34)
        Me.pnlOpenOrganization.TabIndex = 1
        '
        'btnOpenOrganization
        '
        Me.btnOpenOrganization.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnOpenOrganization.BackgroundImage = CType(resources.GetObject("btnOpenOrganization.BackgroundImage"), System.Drawing.Image)
        Me.btnOpenOrganization.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOpenOrganization.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpenOrganization.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOpenOrganization.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOpenOrganization.FlatAppearance.BorderSize = 0
        Me.btnOpenOrganization.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpenOrganization.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnOpenOrganization.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnOpenOrganization.Location = New System.Drawing.Point(0, 0)
        Me.btnOpenOrganization.Name = "btnOpenOrganization"
        Me.btnOpenOrganization.Size = New System.Drawing.Size(208, 34)
        Me.btnOpenOrganization.TabIndex = 0
        Me.btnOpenOrganization.Text = "Open Organization"
        Me.btnOpenOrganization.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenOrganization.UseVisualStyleBackColor = False
        '
        'pnlBackUpRestore
        '
        Me.pnlBackUpRestore.BackColor = System.Drawing.Color.Transparent
        Me.pnlBackUpRestore.Controls.Add(Me.btnBackupRestore)
        Me.pnlBackUpRestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlBackUpRestore.Location = New System.Drawing.Point(3, 73)
        Me.pnlBackUpRestore.Name = "pnlBackUpRestore"
        Me.pnlBackUpRestore.Size = New System.Drawing.Size(208, 34)
        Me.pnlBackUpRestore.TabIndex = 2
        '
        'btnBackupRestore
        '
        Me.btnBackupRestore.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnBackupRestore.BackgroundImage = CType(resources.GetObject("btnBackupRestore.BackgroundImage"), System.Drawing.Image)
        Me.btnBackupRestore.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBackupRestore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBackupRestore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBackupRestore.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBackupRestore.FlatAppearance.BorderSize = 0
        Me.btnBackupRestore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBackupRestore.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnBackupRestore.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnBackupRestore.Location = New System.Drawing.Point(0, 0)
        Me.btnBackupRestore.Name = "btnBackupRestore"
        Me.btnBackupRestore.Size = New System.Drawing.Size(208, 34)
        Me.btnBackupRestore.TabIndex = 0
        Me.btnBackupRestore.Text = "Backup/Restore"
        Me.btnBackupRestore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBackupRestore.UseVisualStyleBackColor = False
        '
        'pnlLiveUpdate
        '
        Me.pnlLiveUpdate.BackColor = System.Drawing.Color.Transparent
        Me.pnlLiveUpdate.Controls.Add(Me.btnLiveUpdate)
        Me.pnlLiveUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlLiveUpdate.Location = New System.Drawing.Point(3, 108)
        Me.pnlLiveUpdate.Name = "pnlLiveUpdate"
        Me.pnlLiveUpdate.Size = New System.Drawing.Size(208, 34)
        Me.pnlLiveUpdate.TabIndex = 3
        '
        'btnLiveUpdate
        '
        Me.btnLiveUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnLiveUpdate.BackgroundImage = CType(resources.GetObject("btnLiveUpdate.BackgroundImage"), System.Drawing.Image)
        Me.btnLiveUpdate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLiveUpdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLiveUpdate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLiveUpdate.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLiveUpdate.FlatAppearance.BorderSize = 0
        Me.btnLiveUpdate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnLiveUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLiveUpdate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnLiveUpdate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnLiveUpdate.Location = New System.Drawing.Point(0, 0)
        Me.btnLiveUpdate.Name = "btnLiveUpdate"
        Me.btnLiveUpdate.Size = New System.Drawing.Size(208, 34)
        Me.btnLiveUpdate.TabIndex = 0
        Me.btnLiveUpdate.Text = "Live Update"
        Me.btnLiveUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLiveUpdate.UseVisualStyleBackColor = False
        '
        'pnlImportManagement
        '
        Me.pnlImportManagement.BackColor = System.Drawing.Color.Transparent
        Me.pnlImportManagement.Controls.Add(Me.btnImportManagement)
        Me.pnlImportManagement.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlImportManagement.Location = New System.Drawing.Point(3, 143)
        Me.pnlImportManagement.Name = "pnlImportManagement"
        Me.pnlImportManagement.Size = New System.Drawing.Size(208, 34)
        Me.pnlImportManagement.TabIndex = 4
        '
        'btnImportManagement
        '
        Me.btnImportManagement.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnImportManagement.BackgroundImage = CType(resources.GetObject("btnImportManagement.BackgroundImage"), System.Drawing.Image)
        Me.btnImportManagement.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImportManagement.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImportManagement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnImportManagement.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnImportManagement.FlatAppearance.BorderSize = 0
        Me.btnImportManagement.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImportManagement.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnImportManagement.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnImportManagement.Location = New System.Drawing.Point(0, 0)
        Me.btnImportManagement.Name = "btnImportManagement"
        Me.btnImportManagement.Size = New System.Drawing.Size(208, 34)
        Me.btnImportManagement.TabIndex = 0
        Me.btnImportManagement.Text = "Import Management"
        Me.btnImportManagement.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImportManagement.UseVisualStyleBackColor = False
        '
        'pnlAdministration
        '
        Me.pnlAdministration.BackColor = System.Drawing.Color.Transparent
        Me.pnlAdministration.Controls.Add(Me.btnAdministration)
        Me.pnlAdministration.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlAdministration.Location = New System.Drawing.Point(3, 178)
        Me.pnlAdministration.Name = "pnlAdministration"
        Me.pnlAdministration.Size = New System.Drawing.Size(208, 34)
        Me.pnlAdministration.TabIndex = 5
        '
        'btnAdministration
        '
        Me.btnAdministration.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnAdministration.BackgroundImage = CType(resources.GetObject("btnAdministration.BackgroundImage"), System.Drawing.Image)
        Me.btnAdministration.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAdministration.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAdministration.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAdministration.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAdministration.FlatAppearance.BorderSize = 0
        Me.btnAdministration.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdministration.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnAdministration.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnAdministration.Location = New System.Drawing.Point(0, 0)
        Me.btnAdministration.Name = "btnAdministration"
        Me.btnAdministration.Size = New System.Drawing.Size(208, 34)
        Me.btnAdministration.TabIndex = 0
        Me.btnAdministration.Text = "Administration"
        Me.btnAdministration.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdministration.UseVisualStyleBackColor = False
        '
        'pnlHelp
        '
        Me.pnlHelp.BackColor = System.Drawing.Color.Transparent
        Me.pnlHelp.Controls.Add(Me.btnHelp)
        Me.pnlHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlHelp.Location = New System.Drawing.Point(3, 213)
        Me.pnlHelp.Name = "pnlHelp"
        Me.pnlHelp.Size = New System.Drawing.Size(208, 34)
        Me.pnlHelp.TabIndex = 6
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnHelp.BackgroundImage = CType(resources.GetObject("btnHelp.BackgroundImage"), System.Drawing.Image)
        Me.btnHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnHelp.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnHelp.FlatAppearance.BorderSize = 0
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnHelp.Location = New System.Drawing.Point(0, 0)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(208, 34)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.Text = "Help"
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'pnlFeedBack
        '
        Me.pnlFeedBack.BackColor = System.Drawing.Color.Transparent
        Me.pnlFeedBack.Controls.Add(Me.btnFeedBack)
        Me.pnlFeedBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFeedBack.Location = New System.Drawing.Point(3, 248)
        Me.pnlFeedBack.Name = "pnlFeedBack"
        Me.pnlFeedBack.Size = New System.Drawing.Size(208, 34)
        Me.pnlFeedBack.TabIndex = 7
        '
        'btnFeedBack
        '
        Me.btnFeedBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnFeedBack.BackgroundImage = CType(resources.GetObject("btnFeedBack.BackgroundImage"), System.Drawing.Image)
        Me.btnFeedBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFeedBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFeedBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFeedBack.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnFeedBack.FlatAppearance.BorderSize = 0
        Me.btnFeedBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFeedBack.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnFeedBack.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnFeedBack.Location = New System.Drawing.Point(0, 0)
        Me.btnFeedBack.Name = "btnFeedBack"
        Me.btnFeedBack.Size = New System.Drawing.Size(208, 34)
        Me.btnFeedBack.TabIndex = 0
        Me.btnFeedBack.Text = "FeedBack"
        Me.btnFeedBack.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFeedBack.UseVisualStyleBackColor = False
        '
        'pnlExit
        '
        Me.pnlExit.BackColor = System.Drawing.Color.Transparent
        Me.pnlExit.Controls.Add(Me.btnExit)
        Me.pnlExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlExit.Location = New System.Drawing.Point(3, 283)
        Me.pnlExit.Name = "pnlExit"
        Me.pnlExit.Size = New System.Drawing.Size(208, 34)
        Me.pnlExit.TabIndex = 8
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.btnExit.BackgroundImage = CType(resources.GetObject("btnExit.BackgroundImage"), System.Drawing.Image)
        Me.btnExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnExit.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnExit.FlatAppearance.BorderSize = 0
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btnExit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnExit.Location = New System.Drawing.Point(0, 0)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(208, 34)
        Me.btnExit.TabIndex = 0
        Me.btnExit.Text = "Exit"
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Transparent
        Me.Panel7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel7.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel7.Location = New System.Drawing.Point(3, 323)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(208, 298)
        Me.Panel7.TabIndex = 9
        Me.Panel7.Visible = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel4)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel5)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel6)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel7)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel8)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel9)
        Me.FlowLayoutPanel1.Controls.Add(Me.LinkLabel10)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(2, 5, 0, 0)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(208, 298)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel1.Image = CType(resources.GetObject("LinkLabel1.Image"), System.Drawing.Image)
        Me.LinkLabel1.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel1.Location = New System.Drawing.Point(5, 5)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Padding = New System.Windows.Forms.Padding(10, 2, 0, 0)
        Me.LinkLabel1.Size = New System.Drawing.Size(169, 16)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Create New Organization"
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel2.Image = CType(resources.GetObject("LinkLabel2.Image"), System.Drawing.Image)
        Me.LinkLabel2.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel2.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel2.Location = New System.Drawing.Point(5, 21)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.LinkLabel2.Size = New System.Drawing.Size(173, 24)
        Me.LinkLabel2.TabIndex = 1
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Switch Over Organization"
        Me.LinkLabel2.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel3.Image = CType(resources.GetObject("LinkLabel3.Image"), System.Drawing.Image)
        Me.LinkLabel3.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel3.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel3.Location = New System.Drawing.Point(5, 45)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.LinkLabel3.Size = New System.Drawing.Size(123, 24)
        Me.LinkLabel3.TabIndex = 2
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "Edit Organization"
        Me.LinkLabel3.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel4.Image = CType(resources.GetObject("LinkLabel4.Image"), System.Drawing.Image)
        Me.LinkLabel4.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel4.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel4.Location = New System.Drawing.Point(5, 69)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.LinkLabel4.Size = New System.Drawing.Size(148, 24)
        Me.LinkLabel4.TabIndex = 3
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "Remove Organization"
        Me.LinkLabel4.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel5.Image = CType(resources.GetObject("LinkLabel5.Image"), System.Drawing.Image)
        Me.LinkLabel5.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel5.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel5.Location = New System.Drawing.Point(5, 93)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.LinkLabel5.Size = New System.Drawing.Size(148, 24)
        Me.LinkLabel5.TabIndex = 4
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = "Remove Organization"
        Me.LinkLabel5.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'LinkLabel6
        '
        Me.LinkLabel6.AutoSize = True
        Me.LinkLabel6.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel6.Image = CType(resources.GetObject("LinkLabel6.Image"), System.Drawing.Image)
        Me.LinkLabel6.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel6.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel6.Location = New System.Drawing.Point(5, 117)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.LinkLabel6.Size = New System.Drawing.Size(148, 24)
        Me.LinkLabel6.TabIndex = 7
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Text = "Remove Organization"
        Me.LinkLabel6.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'LinkLabel7
        '
        Me.LinkLabel7.AutoSize = True
        Me.LinkLabel7.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel7.Image = CType(resources.GetObject("LinkLabel7.Image"), System.Drawing.Image)
        Me.LinkLabel7.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel7.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel7.Location = New System.Drawing.Point(5, 141)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.LinkLabel7.Size = New System.Drawing.Size(148, 24)
        Me.LinkLabel7.TabIndex = 6
        Me.LinkLabel7.TabStop = True
        Me.LinkLabel7.Text = "Remove Organization"
        Me.LinkLabel7.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'LinkLabel8
        '
        Me.LinkLabel8.AutoSize = True
        Me.LinkLabel8.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel8.Image = CType(resources.GetObject("LinkLabel8.Image"), System.Drawing.Image)
        Me.LinkLabel8.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel8.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel8.Location = New System.Drawing.Point(5, 165)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.LinkLabel8.Size = New System.Drawing.Size(123, 24)
        Me.LinkLabel8.TabIndex = 5
        Me.LinkLabel8.TabStop = True
        Me.LinkLabel8.Text = "Edit Organization"
        Me.LinkLabel8.Visible = False
        Me.LinkLabel8.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'LinkLabel9
        '
        Me.LinkLabel9.AutoSize = True
        Me.LinkLabel9.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel9.Image = CType(resources.GetObject("LinkLabel9.Image"), System.Drawing.Image)
        Me.LinkLabel9.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel9.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel9.Location = New System.Drawing.Point(5, 189)
        Me.LinkLabel9.Name = "LinkLabel9"
        Me.LinkLabel9.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.LinkLabel9.Size = New System.Drawing.Size(123, 24)
        Me.LinkLabel9.TabIndex = 8
        Me.LinkLabel9.TabStop = True
        Me.LinkLabel9.Text = "Edit Organization"
        Me.LinkLabel9.Visible = False
        Me.LinkLabel9.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'LinkLabel10
        '
        Me.LinkLabel10.AutoSize = True
        Me.LinkLabel10.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel10.Image = CType(resources.GetObject("LinkLabel10.Image"), System.Drawing.Image)
        Me.LinkLabel10.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.LinkLabel10.LinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.LinkLabel10.Location = New System.Drawing.Point(5, 213)
        Me.LinkLabel10.Name = "LinkLabel10"
        Me.LinkLabel10.Padding = New System.Windows.Forms.Padding(10, 10, 0, 0)
        Me.LinkLabel10.Size = New System.Drawing.Size(73, 24)
        Me.LinkLabel10.TabIndex = 9
        Me.LinkLabel10.TabStop = True
        Me.LinkLabel10.Text = "User Info"
        Me.LinkLabel10.Visible = False
        Me.LinkLabel10.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        '
        'pnlFirstMenuDown
        '
        Me.pnlFirstMenuDown.BackColor = System.Drawing.Color.Transparent
        Me.pnlFirstMenuDown.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFirstMenuDown.Location = New System.Drawing.Point(0, 635)
        Me.pnlFirstMenuDown.Name = "pnlFirstMenuDown"
        Me.pnlFirstMenuDown.Size = New System.Drawing.Size(216, 30)
        Me.pnlFirstMenuDown.TabIndex = 13
        '
        'pnlPic
        '
        Me.pnlPic.BackgroundImage = CType(resources.GetObject("pnlPic.BackgroundImage"), System.Drawing.Image)
        Me.pnlPic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pnlPic.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPic.Location = New System.Drawing.Point(0, 0)
        Me.pnlPic.Name = "pnlPic"
        Me.pnlPic.Size = New System.Drawing.Size(216, 95)
        Me.pnlPic.TabIndex = 0
        '
        'StatusStrip
        '
        Me.StatusStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel, Me.LblFinYearValue, Me.lblQuarter, Me.LblOrgDetails, Me.ToolStripStatusLabel1, Me.LblDeducteesPANValue})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 716)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1360, 25)
        Me.StatusStrip.TabIndex = 1
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ToolStripStatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(113, 20)
        Me.ToolStripStatusLabel.Text = "Valrelix's eTDS "
        '
        'LblFinYearValue
        '
        Me.LblFinYearValue.AutoSize = False
        Me.LblFinYearValue.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.LblFinYearValue.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.LblFinYearValue.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LblFinYearValue.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFinYearValue.Name = "LblFinYearValue"
        Me.LblFinYearValue.Size = New System.Drawing.Size(246, 20)
        Me.LblFinYearValue.Spring = True
        '
        'lblQuarter
        '
        Me.lblQuarter.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblQuarter.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.lblQuarter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblQuarter.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuarter.Name = "lblQuarter"
        Me.lblQuarter.Size = New System.Drawing.Size(246, 20)
        Me.lblQuarter.Spring = True
        '
        'LblOrgDetails
        '
        Me.LblOrgDetails.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.LblOrgDetails.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.LblOrgDetails.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LblOrgDetails.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblOrgDetails.Name = "LblOrgDetails"
        Me.LblOrgDetails.Size = New System.Drawing.Size(4, 20)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(489, 20)
        Me.ToolStripStatusLabel1.Text = "Valrelix's Customer Care Ph: 91-011-55550100  && Email : support@helpdesk.example"
        '
        'LblDeducteesPANValue
        '
        Me.LblDeducteesPANValue.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.LblDeducteesPANValue.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.LblDeducteesPANValue.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LblDeducteesPANValue.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDeducteesPANValue.Name = "LblDeducteesPANValue"
        Me.LblDeducteesPANValue.Size = New System.Drawing.Size(246, 20)
        Me.LblDeducteesPANValue.Spring = True
        '
        'DgvOrg
        '
        Me.DgvOrg.AllowUserToAddRows = False
        Me.DgvOrg.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(244, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.DgvOrg.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DgvOrg.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.DgvOrg.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 9.75!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgvOrg.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DgvOrg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 9.75!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DgvOrg.DefaultCellStyle = DataGridViewCellStyle3
        Me.DgvOrg.Location = New System.Drawing.Point(541, 425)
        Me.DgvOrg.MultiSelect = False
        Me.DgvOrg.Name = "DgvOrg"
        Me.DgvOrg.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 9.75!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgvOrg.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.White
        Me.DgvOrg.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.DgvOrg.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvOrg.Size = New System.Drawing.Size(744, 77)
        Me.DgvOrg.TabIndex = 10
        Me.DgvOrg.TabStop = False
        '
        'MnuTop
        '
        Me.MnuTop.AutoSize = False
        Me.MnuTop.BackColor = System.Drawing.Color.Transparent
        Me.MnuTop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MnuTop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OrganizationToolStripMenuItem, Me.Form24QToolStripMenuItem, Me.Form26QToolStripMenuItem, Me.Form27QToolStripMenuItem, Me.Form27EQToolStripMenuItem, Me.GenerateETDSeTCSFileToolStripMenuItem, Me.DataBankToolStripMenuItem, Me.ToolStripMenuItem1, Me.HelpToolStripMenuItem, Me.MnuRegNow, Me.OtherToolsToolStripMenuItem2, Me.ExitToolStripMenuItem})
        Me.MnuTop.Location = New System.Drawing.Point(0, 0)
        Me.MnuTop.Name = "MnuTop"
        Me.MnuTop.Size = New System.Drawing.Size(1372, 38)
        Me.MnuTop.TabIndex = 13
        Me.MnuTop.Text = "Top Menu"
        Me.MnuTop.Visible = False
        '
        'OrganizationToolStripMenuItem
        '
        Me.OrganizationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewOrganizationToolStripMenuItem, Me.SwitchOverOrganizationToolStripMenuItem, Me.EditOrganizationToolStripMenuItem, Me.RemoveOrganizationToolStripMenuItem})
        Me.OrganizationToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OrganizationToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.OrganizationToolStripMenuItem.Name = "OrganizationToolStripMenuItem"
        Me.OrganizationToolStripMenuItem.Size = New System.Drawing.Size(102, 34)
        Me.OrganizationToolStripMenuItem.Text = "Organization"
        '
        'NewOrganizationToolStripMenuItem
        '
        Me.NewOrganizationToolStripMenuItem.Name = "NewOrganizationToolStripMenuItem"
        Me.NewOrganizationToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.NewOrganizationToolStripMenuItem.Text = "New Organization"
        '
        'SwitchOverOrganizationToolStripMenuItem
        '
        Me.SwitchOverOrganizationToolStripMenuItem.Name = "SwitchOverOrganizationToolStripMenuItem"
        Me.SwitchOverOrganizationToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.SwitchOverOrganizationToolStripMenuItem.Text = "Home"
        '
        'EditOrganizationToolStripMenuItem
        '
        Me.EditOrganizationToolStripMenuItem.Name = "EditOrganizationToolStripMenuItem"
        Me.EditOrganizationToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.EditOrganizationToolStripMenuItem.Text = "Edit Organization"
        '
        'RemoveOrganizationToolStripMenuItem
        '
        Me.RemoveOrganizationToolStripMenuItem.Name = "RemoveOrganizationToolStripMenuItem"
        Me.RemoveOrganizationToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.RemoveOrganizationToolStripMenuItem.Text = "Remove Organization"
        '
        'Form24QToolStripMenuItem
        '
        Me.Form24QToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChallanDetailToolStripMenuItem, Me.AToolStripMenuItem, Me.AnnexureIIToolStripMenuItem, Me.PrintFormToolStripMenuItem, Me.SalaryToolStripMenuItem})
        Me.Form24QToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Form24QToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.Form24QToolStripMenuItem.Name = "Form24QToolStripMenuItem"
        Me.Form24QToolStripMenuItem.Size = New System.Drawing.Size(104, 34)
        Me.Form24QToolStripMenuItem.Text = "Form No. 24Q"
        '
        'ChallanDetailToolStripMenuItem
        '
        Me.ChallanDetailToolStripMenuItem.Name = "ChallanDetailToolStripMenuItem"
        Me.ChallanDetailToolStripMenuItem.Size = New System.Drawing.Size(442, 22)
        Me.ChallanDetailToolStripMenuItem.Text = "Challan Details"
        '
        'AToolStripMenuItem
        '
        Me.AToolStripMenuItem.Name = "AToolStripMenuItem"
        Me.AToolStripMenuItem.Size = New System.Drawing.Size(442, 22)
        Me.AToolStripMenuItem.Text = "Annexure I (Deductee Wise Breakup of TDS) of a Challan"
        '
        'AnnexureIIToolStripMenuItem
        '
        Me.AnnexureIIToolStripMenuItem.Name = "AnnexureIIToolStripMenuItem"
        Me.AnnexureIIToolStripMenuItem.Size = New System.Drawing.Size(442, 22)
        Me.AnnexureIIToolStripMenuItem.Text = "Annexure II"
        '
        'PrintFormToolStripMenuItem
        '
        Me.PrintFormToolStripMenuItem.Name = "PrintFormToolStripMenuItem"
        Me.PrintFormToolStripMenuItem.Size = New System.Drawing.Size(442, 22)
        Me.PrintFormToolStripMenuItem.Text = "Report Form No. 24Q"
        '
        'SalaryToolStripMenuItem
        '
        Me.SalaryToolStripMenuItem.Name = "SalaryToolStripMenuItem"
        Me.SalaryToolStripMenuItem.Size = New System.Drawing.Size(442, 22)
        Me.SalaryToolStripMenuItem.Text = "Report Form No. 16"
        '
        'Form26QToolStripMenuItem
        '
        Me.Form26QToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChallanDetailsToolStripMenuItem, Me.AnnexureIToolStripMenuItem, Me.PrintFormToolStripMenuItem1, Me.Report16AToolStripMenuItem})
        Me.Form26QToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Form26QToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.Form26QToolStripMenuItem.Name = "Form26QToolStripMenuItem"
        Me.Form26QToolStripMenuItem.Size = New System.Drawing.Size(104, 34)
        Me.Form26QToolStripMenuItem.Text = "Form No. 26Q"
        '
        'ChallanDetailsToolStripMenuItem
        '
        Me.ChallanDetailsToolStripMenuItem.Name = "ChallanDetailsToolStripMenuItem"
        Me.ChallanDetailsToolStripMenuItem.Size = New System.Drawing.Size(440, 22)
        Me.ChallanDetailsToolStripMenuItem.Text = "Challan Details"
        '
        'AnnexureIToolStripMenuItem
        '
        Me.AnnexureIToolStripMenuItem.Name = "AnnexureIToolStripMenuItem"
        Me.AnnexureIToolStripMenuItem.Size = New System.Drawing.Size(440, 22)
        Me.AnnexureIToolStripMenuItem.Text = "Annexure I (Deductee wise Breakup of TDS) of a Challan"
        '
        'PrintFormToolStripMenuItem1
        '
        Me.PrintFormToolStripMenuItem1.Name = "PrintFormToolStripMenuItem1"
        Me.PrintFormToolStripMenuItem1.Size = New System.Drawing.Size(440, 22)
        Me.PrintFormToolStripMenuItem1.Text = "Report Form No. 26Q"
        '
        'Report16AToolStripMenuItem
        '
        Me.Report16AToolStripMenuItem.Name = "Report16AToolStripMenuItem"
        Me.Report16AToolStripMenuItem.Size = New System.Drawing.Size(440, 22)
        Me.Report16AToolStripMenuItem.Text = "Report Form No. 16A"
        '
        'Form27QToolStripMenuItem
        '
        Me.Form27QToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChallanDetailsToolStripMenuItem1, Me.AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem, Me.PrintFormToolStripMenuItem2, Me.Report16AToolStripMenuItem1})
        Me.Form27QToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Form27QToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.Form27QToolStripMenuItem.Name = "Form27QToolStripMenuItem"
        Me.Form27QToolStripMenuItem.Size = New System.Drawing.Size(104, 34)
        Me.Form27QToolStripMenuItem.Text = "Form No. 27Q"
        '
        'ChallanDetailsToolStripMenuItem1
        '
        Me.ChallanDetailsToolStripMenuItem1.Name = "ChallanDetailsToolStripMenuItem1"
        Me.ChallanDetailsToolStripMenuItem1.Size = New System.Drawing.Size(440, 22)
        Me.ChallanDetailsToolStripMenuItem1.Text = "Challan Details"
        '
        'AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem
        '
        Me.AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem.Name = "AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem"
        Me.AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem.Size = New System.Drawing.Size(440, 22)
        Me.AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem.Text = "Annexure I (Deductee wise Breakup of TDS) of a Challan"
        '
        'PrintFormToolStripMenuItem2
        '
        Me.PrintFormToolStripMenuItem2.Name = "PrintFormToolStripMenuItem2"
        Me.PrintFormToolStripMenuItem2.Size = New System.Drawing.Size(440, 22)
        Me.PrintFormToolStripMenuItem2.Text = "Report Form No. 27Q"
        '
        'Report16AToolStripMenuItem1
        '
        Me.Report16AToolStripMenuItem1.Name = "Report16AToolStripMenuItem1"
        Me.Report16AToolStripMenuItem1.Size = New System.Drawing.Size(440, 22)
        Me.Report16AToolStripMenuItem1.Text = "Report Form No. 16A"
        '
        'Form27EQToolStripMenuItem
        '
        Me.Form27EQToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChallanDetailsToolStripMenuItem2, Me.AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem, Me.PrintFormToolStripMenuItem3, Me.Report16AToolStripMenuItem2})
        Me.Form27EQToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Form27EQToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.Form27EQToolStripMenuItem.Name = "Form27EQToolStripMenuItem"
        Me.Form27EQToolStripMenuItem.Size = New System.Drawing.Size(111, 34)
        Me.Form27EQToolStripMenuItem.Text = "Form No. 27EQ"
        '
        'ChallanDetailsToolStripMenuItem2
        '
        Me.ChallanDetailsToolStripMenuItem2.Name = "ChallanDetailsToolStripMenuItem2"
        Me.ChallanDetailsToolStripMenuItem2.Size = New System.Drawing.Size(415, 22)
        Me.ChallanDetailsToolStripMenuItem2.Text = "Challan Details"
        '
        'AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem
        '
        Me.AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem.Name = "AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem"
        Me.AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem.Size = New System.Drawing.Size(415, 22)
        Me.AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem.Text = "Annexure I (Buyer wise Breakup of TCS) of a Challan"
        '
        'PrintFormToolStripMenuItem3
        '
        Me.PrintFormToolStripMenuItem3.Name = "PrintFormToolStripMenuItem3"
        Me.PrintFormToolStripMenuItem3.Size = New System.Drawing.Size(415, 22)
        Me.PrintFormToolStripMenuItem3.Text = "Report Form No. 27EQ"
        '
        'Report16AToolStripMenuItem2
        '
        Me.Report16AToolStripMenuItem2.Name = "Report16AToolStripMenuItem2"
        Me.Report16AToolStripMenuItem2.Size = New System.Drawing.Size(415, 22)
        Me.Report16AToolStripMenuItem2.Text = "Report Form No. 27D"
        '
        'GenerateETDSeTCSFileToolStripMenuItem
        '
        Me.GenerateETDSeTCSFileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Form24QToolStripMenuItem1, Me.Form26QToolStripMenuItem1, Me.Form27QToolStripMenuItem1, Me.Form27EQToolStripMenuItem1})
        Me.GenerateETDSeTCSFileToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GenerateETDSeTCSFileToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.GenerateETDSeTCSFileToolStripMenuItem.Name = "GenerateETDSeTCSFileToolStripMenuItem"
        Me.GenerateETDSeTCSFileToolStripMenuItem.Size = New System.Drawing.Size(178, 34)
        Me.GenerateETDSeTCSFileToolStripMenuItem.Text = "Generate eTDS/eTCS file"
        '
        'Form24QToolStripMenuItem1
        '
        Me.Form24QToolStripMenuItem1.Name = "Form24QToolStripMenuItem1"
        Me.Form24QToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.Form24QToolStripMenuItem1.Text = "Form No. 24Q"
        '
        'Form26QToolStripMenuItem1
        '
        Me.Form26QToolStripMenuItem1.Name = "Form26QToolStripMenuItem1"
        Me.Form26QToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.Form26QToolStripMenuItem1.Text = "Form No. 26Q"
        '
        'Form27QToolStripMenuItem1
        '
        Me.Form27QToolStripMenuItem1.Name = "Form27QToolStripMenuItem1"
        Me.Form27QToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.Form27QToolStripMenuItem1.Text = "Form No.  27Q"
        '
        'Form27EQToolStripMenuItem1
        '
        Me.Form27EQToolStripMenuItem1.Name = "Form27EQToolStripMenuItem1"
        Me.Form27EQToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.Form27EQToolStripMenuItem1.Text = "Form No.  27EQ"
        '
        'DataBankToolStripMenuItem
        '
        Me.DataBankToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NameAddressPanOfDeducteeBuyerToolStripMenuItem})
        Me.DataBankToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataBankToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.DataBankToolStripMenuItem.Name = "DataBankToolStripMenuItem"
        Me.DataBankToolStripMenuItem.Size = New System.Drawing.Size(86, 34)
        Me.DataBankToolStripMenuItem.Text = "Data Bank"
        '
        'NameAddressPanOfDeducteeBuyerToolStripMenuItem
        '
        Me.NameAddressPanOfDeducteeBuyerToolStripMenuItem.Name = "NameAddressPanOfDeducteeBuyerToolStripMenuItem"
        Me.NameAddressPanOfDeducteeBuyerToolStripMenuItem.Size = New System.Drawing.Size(334, 22)
        Me.NameAddressPanOfDeducteeBuyerToolStripMenuItem.Text = "Name, Address, Pan of Deductee/Buyer"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListOfPayeeToolStripMenuItem, Me.ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem, Me.LetterToPayeeForIntimatingPANToolStripMenuItem, Me.BlankFormsToolStripMenuItem, Me.DetailsOfTransactionsToolStripMenuItem})
        Me.ToolStripMenuItem1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem1.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(72, 34)
        Me.ToolStripMenuItem1.Text = "Reports"
        '
        'ListOfPayeeToolStripMenuItem
        '
        Me.ListOfPayeeToolStripMenuItem.Name = "ListOfPayeeToolStripMenuItem"
        Me.ListOfPayeeToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.ListOfPayeeToolStripMenuItem.Text = "List of Payee"
        '
        'ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem
        '
        Me.ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem.Name = "ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem"
        Me.ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem.Text = "List of Payee who have not intimating PAN"
        '
        'LetterToPayeeForIntimatingPANToolStripMenuItem
        '
        Me.LetterToPayeeForIntimatingPANToolStripMenuItem.Name = "LetterToPayeeForIntimatingPANToolStripMenuItem"
        Me.LetterToPayeeForIntimatingPANToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.LetterToPayeeForIntimatingPANToolStripMenuItem.Text = "Letter to Payee for intimating PAN"
        '
        'BlankFormsToolStripMenuItem
        '
        Me.BlankFormsToolStripMenuItem.Name = "BlankFormsToolStripMenuItem"
        Me.BlankFormsToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.BlankFormsToolStripMenuItem.Text = "Blank Forms"
        '
        'DetailsOfTransactionsToolStripMenuItem
        '
        Me.DetailsOfTransactionsToolStripMenuItem.Name = "DetailsOfTransactionsToolStripMenuItem"
        Me.DetailsOfTransactionsToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.DetailsOfTransactionsToolStripMenuItem.Text = "Details of Transactions"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManualToolStripMenuItem, Me.PANAOCodesToolStripMenuItem, Me.TANAOCodesToolStripMenuItem, Me.BankBranchesBSRCodesToolStripMenuItem, Me.ListOfTINFCsToolStripMenuItem, Me.JurisdictionOfAOCodesToolStripMenuItem, Me.STDPincodesToolStripMenuItem, Me.MICRIFSCCodesToolStripMenuItem, Me.DownloadChallanStatusInquiryCSIFileToolStripMenuItem, Me.RequestForm16ToolStripMenuItem, Me.RequestForm16AToolStripMenuItem, Me.DownloadPDFGeneratorToolStripMenuItem, Me.ViewTDSTCSCToolStripMenuItem, Me.KnowYourPanDetailsEmployeeOrgToolStripMenuItem, Me.TaxCalculatorToolStripMenuItem, Me.PreparationOfTANApplicationformNo49BAndTANModificationToolStripMenuItem})
        Me.HelpToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(88, 34)
        Me.HelpToolStripMenuItem.Text = "Useful Link"
        '
        'ManualToolStripMenuItem
        '
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        Me.ManualToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.ManualToolStripMenuItem.Text = "Manual"
        '
        'PANAOCodesToolStripMenuItem
        '
        Me.PANAOCodesToolStripMenuItem.Name = "PANAOCodesToolStripMenuItem"
        Me.PANAOCodesToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.PANAOCodesToolStripMenuItem.Text = "PAN AO Codes"
        '
        'TANAOCodesToolStripMenuItem
        '
        Me.TANAOCodesToolStripMenuItem.Name = "TANAOCodesToolStripMenuItem"
        Me.TANAOCodesToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.TANAOCodesToolStripMenuItem.Text = "TAN AO Codes"
        '
        'BankBranchesBSRCodesToolStripMenuItem
        '
        Me.BankBranchesBSRCodesToolStripMenuItem.Name = "BankBranchesBSRCodesToolStripMenuItem"
        Me.BankBranchesBSRCodesToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.BankBranchesBSRCodesToolStripMenuItem.Text = "Bank Branches BSR Codes"
        '
        'ListOfTINFCsToolStripMenuItem
        '
        Me.ListOfTINFCsToolStripMenuItem.Name = "ListOfTINFCsToolStripMenuItem"
        Me.ListOfTINFCsToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.ListOfTINFCsToolStripMenuItem.Text = "List Of TIN FCs"
        '
        'JurisdictionOfAOCodesToolStripMenuItem
        '
        Me.JurisdictionOfAOCodesToolStripMenuItem.Name = "JurisdictionOfAOCodesToolStripMenuItem"
        Me.JurisdictionOfAOCodesToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.JurisdictionOfAOCodesToolStripMenuItem.Text = "Jurisdiction Of AO Codes"
        '
        'STDPincodesToolStripMenuItem
        '
        Me.STDPincodesToolStripMenuItem.Name = "STDPincodesToolStripMenuItem"
        Me.STDPincodesToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.STDPincodesToolStripMenuItem.Text = "STD / Pincodes"
        '
        'MICRIFSCCodesToolStripMenuItem
        '
        Me.MICRIFSCCodesToolStripMenuItem.Name = "MICRIFSCCodesToolStripMenuItem"
        Me.MICRIFSCCodesToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.MICRIFSCCodesToolStripMenuItem.Text = "MICR / IFSC Codes"
        '
        'DownloadChallanStatusInquiryCSIFileToolStripMenuItem
        '
        Me.DownloadChallanStatusInquiryCSIFileToolStripMenuItem.Name = "DownloadChallanStatusInquiryCSIFileToolStripMenuItem"
        Me.DownloadChallanStatusInquiryCSIFileToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.DownloadChallanStatusInquiryCSIFileToolStripMenuItem.Text = "Download Challan status Inquiry (.CSI) file"
        '
        'RequestForm16ToolStripMenuItem
        '
        Me.RequestForm16ToolStripMenuItem.Name = "RequestForm16ToolStripMenuItem"
        Me.RequestForm16ToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.RequestForm16ToolStripMenuItem.Text = "Request Form 16"
        '
        'RequestForm16AToolStripMenuItem
        '
        Me.RequestForm16AToolStripMenuItem.Name = "RequestForm16AToolStripMenuItem"
        Me.RequestForm16AToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.RequestForm16AToolStripMenuItem.Text = "Request Form 16A"
        '
        'DownloadPDFGeneratorToolStripMenuItem
        '
        Me.DownloadPDFGeneratorToolStripMenuItem.Name = "DownloadPDFGeneratorToolStripMenuItem"
        Me.DownloadPDFGeneratorToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.DownloadPDFGeneratorToolStripMenuItem.Text = "Download PDF generator"
        '
        'ViewTDSTCSCToolStripMenuItem
        '
        Me.ViewTDSTCSCToolStripMenuItem.Name = "ViewTDSTCSCToolStripMenuItem"
        Me.ViewTDSTCSCToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.ViewTDSTCSCToolStripMenuItem.Text = "View TDS/TCS credit"
        '
        'KnowYourPanDetailsEmployeeOrgToolStripMenuItem
        '
        Me.KnowYourPanDetailsEmployeeOrgToolStripMenuItem.Name = "KnowYourPanDetailsEmployeeOrgToolStripMenuItem"
        Me.KnowYourPanDetailsEmployeeOrgToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.KnowYourPanDetailsEmployeeOrgToolStripMenuItem.Text = "Know your Pan details(Employee/Org)"
        '
        'TaxCalculatorToolStripMenuItem
        '
        Me.TaxCalculatorToolStripMenuItem.Name = "TaxCalculatorToolStripMenuItem"
        Me.TaxCalculatorToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.TaxCalculatorToolStripMenuItem.Text = "Tax calculator"
        '
        'PreparationOfTANApplicationformNo49BAndTANModificationToolStripMenuItem
        '
        Me.PreparationOfTANApplicationformNo49BAndTANModificationToolStripMenuItem.Name = "PreparationOfTANApplicationformNo49BAndTANModificationToolStripMenuItem"
        Me.PreparationOfTANApplicationformNo49BAndTANModificationToolStripMenuItem.Size = New System.Drawing.Size(508, 22)
        Me.PreparationOfTANApplicationformNo49BAndTANModificationToolStripMenuItem.Text = "Preparation of TAN Application (form no.49B) and TAN modification"
        '
        'MnuRegNow
        '
        Me.MnuRegNow.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MnuRegNow.ForeColor = System.Drawing.Color.White
        Me.MnuRegNow.Name = "MnuRegNow"
        Me.MnuRegNow.Size = New System.Drawing.Size(106, 34)
        Me.MnuRegNow.Text = "Register Now"
        Me.MnuRegNow.Visible = False
        '
        'OtherToolsToolStripMenuItem2
        '
        Me.OtherToolsToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CalculatorToolStripMenuItem2, Me.NotepadToolStripMenuItem2})
        Me.OtherToolsToolStripMenuItem2.Font = New System.Drawing.Font("Tahoma", 9.27!, System.Drawing.FontStyle.Bold)
        Me.OtherToolsToolStripMenuItem2.ForeColor = System.Drawing.Color.White
        Me.OtherToolsToolStripMenuItem2.Name = "OtherToolsToolStripMenuItem2"
        Me.OtherToolsToolStripMenuItem2.Size = New System.Drawing.Size(53, 34)
        Me.OtherToolsToolStripMenuItem2.Text = "Tools"
        '
        'CalculatorToolStripMenuItem2
        '
        Me.CalculatorToolStripMenuItem2.Name = "CalculatorToolStripMenuItem2"
        Me.CalculatorToolStripMenuItem2.Size = New System.Drawing.Size(141, 22)
        Me.CalculatorToolStripMenuItem2.Text = "Calculator"
        '
        'NotepadToolStripMenuItem2
        '
        Me.NotepadToolStripMenuItem2.Name = "NotepadToolStripMenuItem2"
        Me.NotepadToolStripMenuItem2.Size = New System.Drawing.Size(141, 22)
        Me.NotepadToolStripMenuItem2.Text = "Notepad"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(43, 34)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'pnlMain
        '
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.BackColor = System.Drawing.Color.Ivory
        Me.pnlMain.BackgroundImage = CType(resources.GetObject("pnlMain.BackgroundImage"), System.Drawing.Image)
        Me.pnlMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlMain.Location = New System.Drawing.Point(275, 149)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(728, 104)
        Me.pnlMain.TabIndex = 12
        Me.pnlMain.Visible = False
        '
        'PnlMenu1
        '
        Me.PnlMenu1.BackColor = System.Drawing.Color.Transparent
        Me.PnlMenu1.BackgroundImage = CType(resources.GetObject("PnlMenu1.BackgroundImage"), System.Drawing.Image)
        Me.PnlMenu1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlMenu1.Controls.Add(Me.CmbSearch)
        Me.PnlMenu1.Controls.Add(Me.BtnOk)
        Me.PnlMenu1.Controls.Add(Me.TxtSearch)
        Me.PnlMenu1.Controls.Add(Me.Label1)
        Me.PnlMenu1.Controls.Add(Me.CmbFinYear)
        Me.PnlMenu1.Controls.Add(Me.lblFinYear)
        Me.PnlMenu1.Controls.Add(Me.MenuStrip1)
        Me.PnlMenu1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlMenu1.Location = New System.Drawing.Point(216, 0)
        Me.PnlMenu1.Name = "PnlMenu1"
        Me.PnlMenu1.Size = New System.Drawing.Size(1144, 38)
        Me.PnlMenu1.TabIndex = 0
        Me.PnlMenu1.Visible = False
        '
        'CmbSearch
        '
        Me.CmbSearch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbSearch.FormattingEnabled = True
        Me.CmbSearch.Location = New System.Drawing.Point(364, 9)
        Me.CmbSearch.Name = "CmbSearch"
        Me.CmbSearch.Size = New System.Drawing.Size(121, 21)
        Me.CmbSearch.TabIndex = 3
        '
        'BtnOk
        '
        Me.BtnOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnOk.ForeColor = System.Drawing.Color.Black
        Me.BtnOk.Location = New System.Drawing.Point(619, 7)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(59, 23)
        Me.BtnOk.TabIndex = 5
        Me.BtnOk.Text = "GO"
        Me.BtnOk.UseVisualStyleBackColor = False
        '
        'TxtSearch
        '
        Me.TxtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtSearch.Location = New System.Drawing.Point(491, 9)
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Size = New System.Drawing.Size(122, 20)
        Me.TxtSearch.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(270, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Search (F9)"
        '
        'CmbFinYear
        '
        Me.CmbFinYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFinYear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbFinYear.FormattingEnabled = True
        Me.CmbFinYear.Location = New System.Drawing.Point(133, 9)
        Me.CmbFinYear.Name = "CmbFinYear"
        Me.CmbFinYear.Size = New System.Drawing.Size(121, 21)
        Me.CmbFinYear.TabIndex = 1
        '
        'lblFinYear
        '
        Me.lblFinYear.AutoSize = True
        Me.lblFinYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFinYear.ForeColor = System.Drawing.Color.Black
        Me.lblFinYear.Location = New System.Drawing.Point(22, 11)
        Me.lblFinYear.Name = "lblFinYear"
        Me.lblFinYear.Size = New System.Drawing.Size(106, 16)
        Me.lblFinYear.TabIndex = 0
        Me.lblFinYear.Text = "Financial year"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(812, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'frmTabParent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1360, 741)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.DgvOrg)
        Me.Controls.Add(Me.PnlMenu1)
        Me.Controls.Add(Me.PnlLeftMenu)
        Me.Controls.Add(Me.MnuTop)
        Me.Controls.Add(Me.StatusStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmTabParent"
        Me.Text = "VALRELIX's eTDS  Returns"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PnlLeftMenu.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.pnlSecondMenuHelp.ResumeLayout(False)
        Me.pnlOrganization.ResumeLayout(False)
        Me.pnlExitSecond.ResumeLayout(False)
        Me.pnlReports.ResumeLayout(False)
        Me.pnlDataBank.ResumeLayout(False)
        Me.pnlGenerateFVU.ResumeLayout(False)
        Me.pnlForm27EQ.ResumeLayout(False)
        Me.pnlDetails.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.pnlForm27Q.ResumeLayout(False)
        Me.pnlForm24Q.ResumeLayout(False)
        Me.pnlForm26Q.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlCreateOrganization.ResumeLayout(False)
        Me.pnlOpenOrganization.ResumeLayout(False)
        Me.pnlBackUpRestore.ResumeLayout(False)
        Me.pnlLiveUpdate.ResumeLayout(False)
        Me.pnlImportManagement.ResumeLayout(False)
        Me.pnlAdministration.ResumeLayout(False)
        Me.pnlHelp.ResumeLayout(False)
        Me.pnlFeedBack.ResumeLayout(False)
        Me.pnlExit.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        CType(Me.DgvOrg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MnuTop.ResumeLayout(False)
        Me.MnuTop.PerformLayout()
        Me.PnlMenu1.ResumeLayout(False)
        Me.PnlMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
