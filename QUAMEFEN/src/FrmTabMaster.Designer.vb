Partial Class FrmTabMaster
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTabMaster))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteTaxDepositToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnterEducationCessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransactionNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportManagementToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportFromFVUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportMultipleFVUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IMportFromOldApplicationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RevisedReturnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoTls = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualTls = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuarterlyReturnsOnComputerMedia24Q26qAnd27QToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormsQuarterlyReturnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChallanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SummaryOfTDSUnderSection192ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SummaryOfPymentsTDSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListOfDeducteeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListOfPayeesWhoHaveNotIntimatingPANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LetterToPayeesForIntimatingPANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlankFormsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailsOfTransactionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupRestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LiveupdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChageThemeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LightYellowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OceanBlueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoftPinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HoneyDewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportManagementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserManagementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreatLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CleanDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaxCalculatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TDSRatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BSRCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnlineChallanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChallanStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PANInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KnowYourPANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TANInfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KnowYourTANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TANStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutUsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValrelixWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BooksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShortKeysDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FeedBackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblOrgDetails = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblFinYearValue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblDeducteesPAN = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblDeducteesPANValue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.CmbFinYear = New Telerik.WinControls.UI.RadDropDownList()
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.Color.Transparent
        Me.MenuStrip.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripMenuItem15, Me.ImportManagementToolStripMenuItem1, Me.ToolStripMenuItem1, Me.ToolStripMenuItem17, Me.ViewMenu, Me.ToolsMenu, Me.ExitToolStripMenuItem})
        Me.MenuStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1028, 25)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem})
        Me.FileMenu.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileMenu.ForeColor = System.Drawing.Color.FloralWhite
        Me.FileMenu.ImageTransparentColor = System.Drawing.Color.Black
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(62, 21)
        Me.FileMenu.Text = "&Payer"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.NewToolStripMenuItem.Text = "Organization     (Ctrl + O)"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStripMenuItem11.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem14})
        Me.ToolStripMenuItem11.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem11.ForeColor = System.Drawing.Color.FloralWhite
        Me.ToolStripMenuItem11.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(65, 21)
        Me.ToolStripMenuItem11.Text = "Paye&e"
        Me.ToolStripMenuItem11.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(247, 22)
        Me.ToolStripMenuItem14.Text = "Deductee     (Ctrl + D)"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem13, Me.DeleteTaxDepositToolStripMenuItem, Me.EditToolStripMenuItem, Me.EnterEducationCessToolStripMenuItem, Me.EditCToolStripMenuItem})
        Me.ToolStripMenuItem12.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem12.ForeColor = System.Drawing.Color.FloralWhite
        Me.ToolStripMenuItem12.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(74, 21)
        Me.ToolStripMenuItem12.Text = "&Challan"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(313, 22)
        Me.ToolStripMenuItem13.Text = "Tax Deposit     (Ctrl + N)"
        '
        'DeleteTaxDepositToolStripMenuItem
        '
        Me.DeleteTaxDepositToolStripMenuItem.Name = "DeleteTaxDepositToolStripMenuItem"
        Me.DeleteTaxDepositToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.DeleteTaxDepositToolStripMenuItem.Text = "Delete Tax Deposit     (Ctrl + F)"
        Me.DeleteTaxDepositToolStripMenuItem.Visible = False
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.EditToolStripMenuItem.Text = "Enter  Bank Code "
        Me.EditToolStripMenuItem.Visible = False
        '
        'EnterEducationCessToolStripMenuItem
        '
        Me.EnterEducationCessToolStripMenuItem.Name = "EnterEducationCessToolStripMenuItem"
        Me.EnterEducationCessToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.EnterEducationCessToolStripMenuItem.Text = "Enter Tax"
        Me.EnterEducationCessToolStripMenuItem.Visible = False
        '
        'EditCToolStripMenuItem
        '
        Me.EditCToolStripMenuItem.Name = "EditCToolStripMenuItem"
        Me.EditCToolStripMenuItem.Size = New System.Drawing.Size(313, 22)
        Me.EditCToolStripMenuItem.Text = "Edit Challan"
        Me.EditCToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem16, Me.TransactionNewToolStripMenuItem})
        Me.ToolStripMenuItem15.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem15.ForeColor = System.Drawing.Color.FloralWhite
        Me.ToolStripMenuItem15.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(113, 21)
        Me.ToolStripMenuItem15.Text = "&Transactions"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(261, 22)
        Me.ToolStripMenuItem16.Text = "Transaction     (Ctrl + T)"
        '
        'TransactionNewToolStripMenuItem
        '
        Me.TransactionNewToolStripMenuItem.Name = "TransactionNewToolStripMenuItem"
        Me.TransactionNewToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.TransactionNewToolStripMenuItem.Text = "Transactions   (Ctrl + J)"
        Me.TransactionNewToolStripMenuItem.Visible = False
        '
        'ImportManagementToolStripMenuItem1
        '
        Me.ImportManagementToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportFromFVUToolStripMenuItem, Me.ImportMultipleFVUToolStripMenuItem, Me.IMportFromOldApplicationToolStripMenuItem})
        Me.ImportManagementToolStripMenuItem1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImportManagementToolStripMenuItem1.ForeColor = System.Drawing.Color.White
        Me.ImportManagementToolStripMenuItem1.Name = "ImportManagementToolStripMenuItem1"
        Me.ImportManagementToolStripMenuItem1.Size = New System.Drawing.Size(169, 21)
        Me.ImportManagementToolStripMenuItem1.Text = "&Import Management"
        '
        'ImportFromFVUToolStripMenuItem
        '
        Me.ImportFromFVUToolStripMenuItem.Name = "ImportFromFVUToolStripMenuItem"
        Me.ImportFromFVUToolStripMenuItem.Size = New System.Drawing.Size(379, 22)
        Me.ImportFromFVUToolStripMenuItem.Text = "Import from FVU"
        '
        'ImportMultipleFVUToolStripMenuItem
        '
        Me.ImportMultipleFVUToolStripMenuItem.Name = "ImportMultipleFVUToolStripMenuItem"
        Me.ImportMultipleFVUToolStripMenuItem.Size = New System.Drawing.Size(379, 22)
        Me.ImportMultipleFVUToolStripMenuItem.Text = "Import Multiple FVU"
        '
        'IMportFromOldApplicationToolStripMenuItem
        '
        Me.IMportFromOldApplicationToolStripMenuItem.Name = "IMportFromOldApplicationToolStripMenuItem"
        Me.IMportFromOldApplicationToolStripMenuItem.Size = New System.Drawing.Size(379, 22)
        Me.IMportFromOldApplicationToolStripMenuItem.Text = "Import master only from old Application"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.RevisedReturnToolStripMenuItem, Me.FilingToolStripMenuItem})
        Me.ToolStripMenuItem1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem1.ForeColor = System.Drawing.Color.FloralWhite
        Me.ToolStripMenuItem1.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(160, 21)
        Me.ToolStripMenuItem1.Text = "&Generate F.V.U File"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(283, 22)
        Me.ToolStripMenuItem2.Text = "Regular return     (Ctrl + R)"
        '
        'RevisedReturnToolStripMenuItem
        '
        Me.RevisedReturnToolStripMenuItem.Name = "RevisedReturnToolStripMenuItem"
        Me.RevisedReturnToolStripMenuItem.Size = New System.Drawing.Size(283, 22)
        Me.RevisedReturnToolStripMenuItem.Text = "Revised return     (Ctrl + E)"
        '
        'FilingToolStripMenuItem
        '
        Me.FilingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutoTls, Me.ManualTls})
        Me.FilingToolStripMenuItem.Name = "FilingToolStripMenuItem"
        Me.FilingToolStripMenuItem.Size = New System.Drawing.Size(283, 22)
        Me.FilingToolStripMenuItem.Text = "CSI File Downloading"
        '
        'AutoTls
        '
        Me.AutoTls.Checked = True
        Me.AutoTls.CheckOnClick = True
        Me.AutoTls.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoTls.Name = "AutoTls"
        Me.AutoTls.Size = New System.Drawing.Size(141, 22)
        Me.AutoTls.Text = "Auto"
        '
        'ManualTls
        '
        Me.ManualTls.CheckOnClick = True
        Me.ManualTls.Name = "ManualTls"
        Me.ManualTls.Size = New System.Drawing.Size(141, 22)
        Me.ManualTls.Text = "Manual"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QuarterlyReturnsOnComputerMedia24Q26qAnd27QToolStripMenuItem, Me.FormsQuarterlyReturnsToolStripMenuItem, Me.ChallanToolStripMenuItem, Me.SummaryOfTDSUnderSection192ToolStripMenuItem, Me.SummaryOfPymentsTDSToolStripMenuItem, Me.ListOfDeducteeToolStripMenuItem, Me.ListOfPayeesWhoHaveNotIntimatingPANToolStripMenuItem, Me.LetterToPayeesForIntimatingPANToolStripMenuItem, Me.BlankFormsToolStripMenuItem, Me.DetailsOfTransactionsToolStripMenuItem})
        Me.ToolStripMenuItem17.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem17.ForeColor = System.Drawing.Color.FloralWhite
        Me.ToolStripMenuItem17.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(76, 21)
        Me.ToolStripMenuItem17.Text = "&Reports"
        '
        'QuarterlyReturnsOnComputerMedia24Q26qAnd27QToolStripMenuItem
        '
        Me.QuarterlyReturnsOnComputerMedia24Q26qAnd27QToolStripMenuItem.Name = "QuarterlyReturnsOnComputerMedia24Q26qAnd27QToolStripMenuItem"
        Me.QuarterlyReturnsOnComputerMedia24Q26qAnd27QToolStripMenuItem.Size = New System.Drawing.Size(495, 22)
        Me.QuarterlyReturnsOnComputerMedia24Q26qAnd27QToolStripMenuItem.Text = "Quarterly returns on Computer media 24Q, 26q and 27Q"
        Me.QuarterlyReturnsOnComputerMedia24Q26qAnd27QToolStripMenuItem.Visible = False
        '
        'FormsQuarterlyReturnsToolStripMenuItem
        '
        Me.FormsQuarterlyReturnsToolStripMenuItem.Name = "FormsQuarterlyReturnsToolStripMenuItem"
        Me.FormsQuarterlyReturnsToolStripMenuItem.Size = New System.Drawing.Size(495, 22)
        Me.FormsQuarterlyReturnsToolStripMenuItem.Text = "Forms/Quarterly Returns     (Ctrl + Q)"
        '
        'ChallanToolStripMenuItem
        '
        Me.ChallanToolStripMenuItem.Name = "ChallanToolStripMenuItem"
        Me.ChallanToolStripMenuItem.Size = New System.Drawing.Size(495, 22)
        Me.ChallanToolStripMenuItem.Text = "Challan     (Ctrl + L)"
        '
        'SummaryOfTDSUnderSection192ToolStripMenuItem
        '
        Me.SummaryOfTDSUnderSection192ToolStripMenuItem.Name = "SummaryOfTDSUnderSection192ToolStripMenuItem"
        Me.SummaryOfTDSUnderSection192ToolStripMenuItem.Size = New System.Drawing.Size(495, 22)
        Me.SummaryOfTDSUnderSection192ToolStripMenuItem.Text = "Summary of TDS under Section 192"
        Me.SummaryOfTDSUnderSection192ToolStripMenuItem.Visible = False
        '
        'SummaryOfPymentsTDSToolStripMenuItem
        '
        Me.SummaryOfPymentsTDSToolStripMenuItem.Name = "SummaryOfPymentsTDSToolStripMenuItem"
        Me.SummaryOfPymentsTDSToolStripMenuItem.Size = New System.Drawing.Size(495, 22)
        Me.SummaryOfPymentsTDSToolStripMenuItem.Text = "Summary of Pyments/TDS under other sections"
        Me.SummaryOfPymentsTDSToolStripMenuItem.Visible = False
        '
        'ListOfDeducteeToolStripMenuItem
        '
        Me.ListOfDeducteeToolStripMenuItem.Name = "ListOfDeducteeToolStripMenuItem"
        Me.ListOfDeducteeToolStripMenuItem.Size = New System.Drawing.Size(495, 22)
        Me.ListOfDeducteeToolStripMenuItem.Text = "List of Deductee"
        '
        'ListOfPayeesWhoHaveNotIntimatingPANToolStripMenuItem
        '
        Me.ListOfPayeesWhoHaveNotIntimatingPANToolStripMenuItem.Name = "ListOfPayeesWhoHaveNotIntimatingPANToolStripMenuItem"
        Me.ListOfPayeesWhoHaveNotIntimatingPANToolStripMenuItem.Size = New System.Drawing.Size(495, 22)
        Me.ListOfPayeesWhoHaveNotIntimatingPANToolStripMenuItem.Text = "List of payees who have not intimating PAN"
        '
        'LetterToPayeesForIntimatingPANToolStripMenuItem
        '
        Me.LetterToPayeesForIntimatingPANToolStripMenuItem.Name = "LetterToPayeesForIntimatingPANToolStripMenuItem"
        Me.LetterToPayeesForIntimatingPANToolStripMenuItem.Size = New System.Drawing.Size(495, 22)
        Me.LetterToPayeesForIntimatingPANToolStripMenuItem.Text = "Letter to Payees for intimating PAN"
        '
        'BlankFormsToolStripMenuItem
        '
        Me.BlankFormsToolStripMenuItem.Name = "BlankFormsToolStripMenuItem"
        Me.BlankFormsToolStripMenuItem.Size = New System.Drawing.Size(495, 22)
        Me.BlankFormsToolStripMenuItem.Text = "Blank Forms"
        '
        'DetailsOfTransactionsToolStripMenuItem
        '
        Me.DetailsOfTransactionsToolStripMenuItem.Name = "DetailsOfTransactionsToolStripMenuItem"
        Me.DetailsOfTransactionsToolStripMenuItem.Size = New System.Drawing.Size(495, 22)
        Me.DetailsOfTransactionsToolStripMenuItem.Text = "Details of Transactions"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackupRestoreToolStripMenuItem, Me.LiveupdateToolStripMenuItem, Me.ChageThemeToolStripMenuItem, Me.ImportManagementToolStripMenuItem, Me.UserManagementToolStripMenuItem, Me.CreatLogToolStripMenuItem, Me.CleanDatabaseToolStripMenuItem})
        Me.ViewMenu.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ViewMenu.ForeColor = System.Drawing.Color.FloralWhite
        Me.ViewMenu.ImageTransparentColor = System.Drawing.Color.Black
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(66, 21)
        Me.ViewMenu.Text = "&Admin"
        '
        'BackupRestoreToolStripMenuItem
        '
        Me.BackupRestoreToolStripMenuItem.Name = "BackupRestoreToolStripMenuItem"
        Me.BackupRestoreToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.BackupRestoreToolStripMenuItem.Text = "Backup/Restore"
        '
        'LiveupdateToolStripMenuItem
        '
        Me.LiveupdateToolStripMenuItem.Name = "LiveupdateToolStripMenuItem"
        Me.LiveupdateToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.LiveupdateToolStripMenuItem.Text = "Liveupdate"
        '
        'ChageThemeToolStripMenuItem
        '
        Me.ChageThemeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LightYellowToolStripMenuItem, Me.OceanBlueToolStripMenuItem, Me.SoftPinkToolStripMenuItem, Me.HoneyDewToolStripMenuItem})
        Me.ChageThemeToolStripMenuItem.Name = "ChageThemeToolStripMenuItem"
        Me.ChageThemeToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.ChageThemeToolStripMenuItem.Text = "Change Theme"
        '
        'LightYellowToolStripMenuItem
        '
        Me.LightYellowToolStripMenuItem.Name = "LightYellowToolStripMenuItem"
        Me.LightYellowToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.LightYellowToolStripMenuItem.Text = "Light Yellow"
        '
        'OceanBlueToolStripMenuItem
        '
        Me.OceanBlueToolStripMenuItem.Name = "OceanBlueToolStripMenuItem"
        Me.OceanBlueToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.OceanBlueToolStripMenuItem.Text = "Ocean Blue"
        '
        'SoftPinkToolStripMenuItem
        '
        Me.SoftPinkToolStripMenuItem.Name = "SoftPinkToolStripMenuItem"
        Me.SoftPinkToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.SoftPinkToolStripMenuItem.Text = "Soft Pink"
        Me.SoftPinkToolStripMenuItem.Visible = False
        '
        'HoneyDewToolStripMenuItem
        '
        Me.HoneyDewToolStripMenuItem.Name = "HoneyDewToolStripMenuItem"
        Me.HoneyDewToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.HoneyDewToolStripMenuItem.Text = "Honey Dew"
        Me.HoneyDewToolStripMenuItem.Visible = False
        '
        'ImportManagementToolStripMenuItem
        '
        Me.ImportManagementToolStripMenuItem.Name = "ImportManagementToolStripMenuItem"
        Me.ImportManagementToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.ImportManagementToolStripMenuItem.Text = "Import Management"
        Me.ImportManagementToolStripMenuItem.Visible = False
        '
        'UserManagementToolStripMenuItem
        '
        Me.UserManagementToolStripMenuItem.Name = "UserManagementToolStripMenuItem"
        Me.UserManagementToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.UserManagementToolStripMenuItem.Text = "User Management"
        '
        'CreatLogToolStripMenuItem
        '
        Me.CreatLogToolStripMenuItem.Name = "CreatLogToolStripMenuItem"
        Me.CreatLogToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.CreatLogToolStripMenuItem.Text = "Create Log file"
        '
        'CleanDatabaseToolStripMenuItem
        '
        Me.CleanDatabaseToolStripMenuItem.Name = "CleanDatabaseToolStripMenuItem"
        Me.CleanDatabaseToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.CleanDatabaseToolStripMenuItem.Text = "Clean Database"
        '
        'ToolsMenu
        '
        Me.ToolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TaxCalculatorToolStripMenuItem, Me.TDSRatesToolStripMenuItem, Me.BSRCodeToolStripMenuItem, Me.OnlineChallanToolStripMenuItem, Me.ChallanStatusToolStripMenuItem, Me.PANInfoToolStripMenuItem, Me.TANInfToolStripMenuItem, Me.AboutUsToolStripMenuItem, Me.ShortKeysDetailsToolStripMenuItem, Me.FeedBackToolStripMenuItem})
        Me.ToolsMenu.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolsMenu.ForeColor = System.Drawing.Color.FloralWhite
        Me.ToolsMenu.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolsMenu.Name = "ToolsMenu"
        Me.ToolsMenu.Size = New System.Drawing.Size(53, 21)
        Me.ToolsMenu.Text = "&Help"
        '
        'TaxCalculatorToolStripMenuItem
        '
        Me.TaxCalculatorToolStripMenuItem.Name = "TaxCalculatorToolStripMenuItem"
        Me.TaxCalculatorToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.TaxCalculatorToolStripMenuItem.Text = "Tax Calculator"
        '
        'TDSRatesToolStripMenuItem
        '
        Me.TDSRatesToolStripMenuItem.Name = "TDSRatesToolStripMenuItem"
        Me.TDSRatesToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.TDSRatesToolStripMenuItem.Text = "TDS Rates"
        '
        'BSRCodeToolStripMenuItem
        '
        Me.BSRCodeToolStripMenuItem.Name = "BSRCodeToolStripMenuItem"
        Me.BSRCodeToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.BSRCodeToolStripMenuItem.Text = "BSR Code"
        '
        'OnlineChallanToolStripMenuItem
        '
        Me.OnlineChallanToolStripMenuItem.Name = "OnlineChallanToolStripMenuItem"
        Me.OnlineChallanToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.OnlineChallanToolStripMenuItem.Text = "Online Challan"
        Me.OnlineChallanToolStripMenuItem.Visible = False
        '
        'ChallanStatusToolStripMenuItem
        '
        Me.ChallanStatusToolStripMenuItem.Name = "ChallanStatusToolStripMenuItem"
        Me.ChallanStatusToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.ChallanStatusToolStripMenuItem.Text = "Challan Status Inquiry"
        '
        'PANInfoToolStripMenuItem
        '
        Me.PANInfoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KnowYourPANToolStripMenuItem, Me.PanStatusToolStripMenuItem})
        Me.PANInfoToolStripMenuItem.Name = "PANInfoToolStripMenuItem"
        Me.PANInfoToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.PANInfoToolStripMenuItem.Text = "PAN Info"
        '
        'KnowYourPANToolStripMenuItem
        '
        Me.KnowYourPANToolStripMenuItem.Name = "KnowYourPANToolStripMenuItem"
        Me.KnowYourPANToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.KnowYourPANToolStripMenuItem.Text = "Know your PAN"
        '
        'PanStatusToolStripMenuItem
        '
        Me.PanStatusToolStripMenuItem.Name = "PanStatusToolStripMenuItem"
        Me.PanStatusToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.PanStatusToolStripMenuItem.Text = "Pan Status"
        '
        'TANInfToolStripMenuItem
        '
        Me.TANInfToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KnowYourTANToolStripMenuItem, Me.TANStatusToolStripMenuItem})
        Me.TANInfToolStripMenuItem.Name = "TANInfToolStripMenuItem"
        Me.TANInfToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.TANInfToolStripMenuItem.Text = "TAN Info"
        '
        'KnowYourTANToolStripMenuItem
        '
        Me.KnowYourTANToolStripMenuItem.Name = "KnowYourTANToolStripMenuItem"
        Me.KnowYourTANToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.KnowYourTANToolStripMenuItem.Text = "Know your TAN"
        '
        'TANStatusToolStripMenuItem
        '
        Me.TANStatusToolStripMenuItem.Name = "TANStatusToolStripMenuItem"
        Me.TANStatusToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.TANStatusToolStripMenuItem.Text = "TAN Status"
        '
        'AboutUsToolStripMenuItem
        '
        Me.AboutUsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ValrelixWebsiteToolStripMenuItem, Me.BooksToolStripMenuItem})
        Me.AboutUsToolStripMenuItem.Name = "AboutUsToolStripMenuItem"
        Me.AboutUsToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.AboutUsToolStripMenuItem.Text = "About Us"
        '
        'ValrelixWebsiteToolStripMenuItem
        '
        Me.ValrelixWebsiteToolStripMenuItem.Name = "ValrelixWebsiteToolStripMenuItem"
        Me.ValrelixWebsiteToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.ValrelixWebsiteToolStripMenuItem.Text = "Valrelix Website"
        '
        'BooksToolStripMenuItem
        '
        Me.BooksToolStripMenuItem.Name = "BooksToolStripMenuItem"
        Me.BooksToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.BooksToolStripMenuItem.Text = "Books && Online's CD"
        '
        'ShortKeysDetailsToolStripMenuItem
        '
        Me.ShortKeysDetailsToolStripMenuItem.Name = "ShortKeysDetailsToolStripMenuItem"
        Me.ShortKeysDetailsToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.ShortKeysDetailsToolStripMenuItem.Text = "Shortcut Keys Details"
        '
        'FeedBackToolStripMenuItem
        '
        Me.FeedBackToolStripMenuItem.Name = "FeedBackToolStripMenuItem"
        Me.FeedBackToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.FeedBackToolStripMenuItem.Text = "Feed Back"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ExitToolStripMenuItem.ForeColor = System.Drawing.Color.FloralWhite
        Me.ExitToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(49, 21)
        Me.ExitToolStripMenuItem.Text = "&Exit"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel, Me.LblOrgDetails, Me.ToolStripStatusLabel1, Me.LblFinYearValue, Me.LblDeducteesPAN, Me.LblDeducteesPANValue})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 575)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1028, 25)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.ToolStripStatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(113, 20)
        Me.ToolStripStatusLabel.Text = "Valrelix's eTDS "
        '
        'LblOrgDetails
        '
        Me.LblOrgDetails.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.LblOrgDetails.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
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
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(475, 20)
        Me.ToolStripStatusLabel1.Text = "Valrelix's Customer Care Ph: 00-000-00000000  && Email : support@helpdesk.example"
        '
        'LblFinYearValue
        '
        Me.LblFinYearValue.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.LblFinYearValue.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.LblFinYearValue.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LblFinYearValue.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFinYearValue.Name = "LblFinYearValue"
        Me.LblFinYearValue.Size = New System.Drawing.Size(140, 20)
        Me.LblFinYearValue.Spring = True
        '
        'LblDeducteesPAN
        '
        Me.LblDeducteesPAN.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.LblDeducteesPAN.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.LblDeducteesPAN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LblDeducteesPAN.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDeducteesPAN.Name = "LblDeducteesPAN"
        Me.LblDeducteesPAN.Size = New System.Drawing.Size(140, 20)
        Me.LblDeducteesPAN.Spring = True
        '
        'LblDeducteesPANValue
        '
        Me.LblDeducteesPANValue.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.LblDeducteesPANValue.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.LblDeducteesPANValue.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LblDeducteesPANValue.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDeducteesPANValue.Name = "LblDeducteesPANValue"
        Me.LblDeducteesPANValue.Size = New System.Drawing.Size(140, 20)
        Me.LblDeducteesPANValue.Spring = True
        '
        'CmbFinYear
        '
        Me.CmbFinYear.FormattingEnabled = True
        Me.CmbFinYear.Location = New System.Drawing.Point(12, 42)
        Me.CmbFinYear.Name = "CmbFinYear"
        Me.CmbFinYear.Size = New System.Drawing.Size(121, 21)
        Me.CmbFinYear.TabIndex = 9
        '
        'FrmTabMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1028, 600)
        Me.Controls.Add(Me.CmbFinYear)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "FrmTabMaster"
        Me.Text = "VALRELIX's eTDS  Returns 2010"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
