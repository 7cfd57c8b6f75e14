Partial Class frmRevisedMaster
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRevisedMaster))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btndeductor = New Telerik.WinControls.UI.RadButton()
        Me.btnPan = New Telerik.WinControls.UI.RadButton()
        Me.btnChallan = New Telerik.WinControls.UI.RadButton()
        Me.btndeductee = New Telerik.WinControls.UI.RadButton()
        Me.btnSalary = New Telerik.WinControls.UI.RadButton()
        Me.btngen = New Telerik.WinControls.UI.RadButton()
        Me.btncancel = New Telerik.WinControls.UI.RadButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel8 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel9 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel10 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnstatementcancel = New Telerik.WinControls.UI.RadButton()
        Me.NewOrganizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SwitchOverOrganizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditOrganizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveOrganizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChallanDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnnexureIIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChallanDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnnexureIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintFormToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report16AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChallanDetailsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintFormToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report16AToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChallanDetailsToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintFormToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Report16AToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Form24QToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Form26QToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Form27QToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Form27EQToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NameAddressPanOfDeducteeBuyerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListOfPayeeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LetterToPayeeForIntimatingPANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlankFormsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailsOfTransactionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DGV1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PnlTopMenuUpper = New System.Windows.Forms.Panel()
        Me.PnlSetMenu = New System.Windows.Forms.Panel()
        Me.BtnHelp = New Telerik.WinControls.UI.RadButton()
        Me.pnlPicRev = New System.Windows.Forms.Panel()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.CirrectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CorrectionInChallanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CorrectionInDeducteeAdditionOfChallanDeducteeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CorrectionInSalaryDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelationOfStatementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuPrintFVUFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuPrintWarningFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PnlArea = New System.Windows.Forms.Panel()
        CType(Me.btndeductor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnChallan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btndeductee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSalary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btngen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btncancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.btnstatementcancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.PnlTopMenuUpper.SuspendLayout()
        Me.PnlSetMenu.SuspendLayout()
        CType(Me.BtnHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btndeductor
        '
        Me.btndeductor.BackgroundImage = CType(resources.GetObject("btndeductor.BackgroundImage"), System.Drawing.Image)
        Me.btndeductor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btndeductor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btndeductor.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btndeductor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btndeductor.Location = New System.Drawing.Point(9, 3)
        Me.btndeductor.Name = "btndeductor"
        Me.btndeductor.Size = New System.Drawing.Size(197, 27)
        Me.btndeductor.TabIndex = 0
        Me.btndeductor.Text = "(C1) - &Correction in deductor"
        Me.btndeductor.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPan
        '
        Me.btnPan.BackgroundImage = CType(resources.GetObject("btnPan.BackgroundImage"), System.Drawing.Image)
        Me.btnPan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPan.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnPan.Location = New System.Drawing.Point(9, 36)
        Me.btnPan.Name = "btnPan"
        Me.btnPan.Size = New System.Drawing.Size(197, 27)
        Me.btnPan.TabIndex = 1
        Me.btnPan.Text = "(C5) - &Pan Update"
        Me.btnPan.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnChallan
        '
        Me.btnChallan.BackgroundImage = CType(resources.GetObject("btnChallan.BackgroundImage"), System.Drawing.Image)
        Me.btnChallan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnChallan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChallan.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChallan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnChallan.Location = New System.Drawing.Point(9, 69)
        Me.btnChallan.Name = "btnChallan"
        Me.btnChallan.Size = New System.Drawing.Size(197, 27)
        Me.btnChallan.TabIndex = 2
        Me.btnChallan.Text = "(C2) - Correc&tion in Challan"
        Me.btnChallan.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btndeductee
        '
        Me.btndeductee.BackgroundImage = CType(resources.GetObject("btndeductee.BackgroundImage"), System.Drawing.Image)
        Me.btndeductee.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btndeductee.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btndeductee.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btndeductee.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btndeductee.Location = New System.Drawing.Point(9, 102)
        Me.btndeductee.Name = "btndeductee"
        Me.btndeductee.Size = New System.Drawing.Size(197, 43)
        Me.btndeductee.TabIndex = 3
        Me.btndeductee.Text = "(C3) - Correction &in deductee "
        Me.btndeductee.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSalary
        '
        Me.btnSalary.BackgroundImage = CType(resources.GetObject("btnSalary.BackgroundImage"), System.Drawing.Image)
        Me.btnSalary.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalary.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalary.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalary.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnSalary.Location = New System.Drawing.Point(12, 156)
        Me.btnSalary.Name = "btnSalary"
        Me.btnSalary.Size = New System.Drawing.Size(197, 27)
        Me.btnSalary.TabIndex = 2
        Me.btnSalary.Text = "(C4) - Correctio&n in salary detail"
        Me.btnSalary.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSalary.Visible = False
        '
        'btngen
        '
        Me.btngen.BackgroundImage = CType(resources.GetObject("btngen.BackgroundImage"), System.Drawing.Image)
        Me.btngen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btngen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btngen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btngen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btngen.Location = New System.Drawing.Point(9, 2)
        Me.btngen.Name = "btngen"
        Me.btngen.Size = New System.Drawing.Size(197, 27)
        Me.btngen.TabIndex = 1
        Me.btngen.Text = "&Generate File"
        '
        'btncancel
        '
        Me.btncancel.BackgroundImage = CType(resources.GetObject("btncancel.BackgroundImage"), System.Drawing.Image)
        Me.btncancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btncancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btncancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btncancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btncancel.Location = New System.Drawing.Point(9, 68)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(197, 27)
        Me.btncancel.TabIndex = 3
        Me.btncancel.Text = "Cl&ose"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5, Me.ToolStripStatusLabel6, Me.ToolStripStatusLabel7, Me.ToolStripStatusLabel8, Me.ToolStripStatusLabel9, Me.ToolStripStatusLabel10})
        Me.StatusStrip1.Location = New System.Drawing.Point(221, 590)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1149, 25)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(4, 20)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel2.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(67, 20)
        Me.ToolStripStatusLabel2.Text = "      1      "
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel3.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(4, 20)
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel4.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel4.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.ToolStripStatusLabel4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(738, 20)
        Me.ToolStripStatusLabel4.Spring = True
        Me.ToolStripStatusLabel4.Text = "            2                "
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel5.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel5.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(4, 20)
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel6.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel6.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.ToolStripStatusLabel6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(107, 20)
        Me.ToolStripStatusLabel6.Text = "            3          "
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel7.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel7.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(4, 20)
        '
        'ToolStripStatusLabel8
        '
        Me.ToolStripStatusLabel8.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel8.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel8.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.ToolStripStatusLabel8.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel8.Name = "ToolStripStatusLabel8"
        Me.ToolStripStatusLabel8.Size = New System.Drawing.Size(107, 20)
        Me.ToolStripStatusLabel8.Text = "           4           "
        '
        'ToolStripStatusLabel9
        '
        Me.ToolStripStatusLabel9.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel9.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel9.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.ToolStripStatusLabel9.Name = "ToolStripStatusLabel9"
        Me.ToolStripStatusLabel9.Size = New System.Drawing.Size(4, 20)
        '
        'ToolStripStatusLabel10
        '
        Me.ToolStripStatusLabel10.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel10.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel10.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.ToolStripStatusLabel10.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel10.Name = "ToolStripStatusLabel10"
        Me.ToolStripStatusLabel10.Size = New System.Drawing.Size(95, 20)
        Me.ToolStripStatusLabel10.Text = "         6          "
        '
        'btnstatementcancel
        '
        Me.btnstatementcancel.BackgroundImage = CType(resources.GetObject("btnstatementcancel.BackgroundImage"), System.Drawing.Image)
        Me.btnstatementcancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnstatementcancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnstatementcancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnstatementcancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.btnstatementcancel.Location = New System.Drawing.Point(9, 101)
        Me.btnstatementcancel.Name = "btnstatementcancel"
        Me.btnstatementcancel.Size = New System.Drawing.Size(197, 27)
        Me.btnstatementcancel.TabIndex = 0
        Me.btnstatementcancel.Text = "(Y) - Cancel&lation of statement"
        Me.btnstatementcancel.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnstatementcancel.Visible = False
        '
        'NewOrganizationToolStripMenuItem
        '
        Me.NewOrganizationToolStripMenuItem.Name = "NewOrganizationToolStripMenuItem"
        Me.NewOrganizationToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.NewOrganizationToolStripMenuItem.Text = "New Organization"
        '
        'SwitchOverOrganizationToolStripMenuItem
        '
        Me.SwitchOverOrganizationToolStripMenuItem.Name = "SwitchOverOrganizationToolStripMenuItem"
        Me.SwitchOverOrganizationToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.SwitchOverOrganizationToolStripMenuItem.Text = "Switch Over Organization"
        '
        'EditOrganizationToolStripMenuItem
        '
        Me.EditOrganizationToolStripMenuItem.Name = "EditOrganizationToolStripMenuItem"
        Me.EditOrganizationToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.EditOrganizationToolStripMenuItem.Text = "Edit Organization"
        '
        'RemoveOrganizationToolStripMenuItem
        '
        Me.RemoveOrganizationToolStripMenuItem.Name = "RemoveOrganizationToolStripMenuItem"
        Me.RemoveOrganizationToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.RemoveOrganizationToolStripMenuItem.Text = "Remove Organization"
        '
        'ChallanDetailToolStripMenuItem
        '
        Me.ChallanDetailToolStripMenuItem.Name = "ChallanDetailToolStripMenuItem"
        Me.ChallanDetailToolStripMenuItem.Size = New System.Drawing.Size(455, 22)
        Me.ChallanDetailToolStripMenuItem.Text = "Challan Details"
        '
        'AToolStripMenuItem
        '
        Me.AToolStripMenuItem.Name = "AToolStripMenuItem"
        Me.AToolStripMenuItem.Size = New System.Drawing.Size(455, 22)
        Me.AToolStripMenuItem.Text = "Annexure I (Deductee Wise Breakup of TDS) of a Challan"
        '
        'AnnexureIIToolStripMenuItem
        '
        Me.AnnexureIIToolStripMenuItem.Name = "AnnexureIIToolStripMenuItem"
        Me.AnnexureIIToolStripMenuItem.Size = New System.Drawing.Size(455, 22)
        Me.AnnexureIIToolStripMenuItem.Text = "Annexure II"
        '
        'PrintFormToolStripMenuItem
        '
        Me.PrintFormToolStripMenuItem.Name = "PrintFormToolStripMenuItem"
        Me.PrintFormToolStripMenuItem.Size = New System.Drawing.Size(455, 22)
        Me.PrintFormToolStripMenuItem.Text = "Report Form No. 24Q"
        '
        'SalaryToolStripMenuItem
        '
        Me.SalaryToolStripMenuItem.Name = "SalaryToolStripMenuItem"
        Me.SalaryToolStripMenuItem.Size = New System.Drawing.Size(455, 22)
        Me.SalaryToolStripMenuItem.Text = "Report Form No. 16"
        '
        'ChallanDetailsToolStripMenuItem
        '
        Me.ChallanDetailsToolStripMenuItem.Name = "ChallanDetailsToolStripMenuItem"
        Me.ChallanDetailsToolStripMenuItem.Size = New System.Drawing.Size(453, 22)
        Me.ChallanDetailsToolStripMenuItem.Text = "Challan Details"
        '
        'AnnexureIToolStripMenuItem
        '
        Me.AnnexureIToolStripMenuItem.Name = "AnnexureIToolStripMenuItem"
        Me.AnnexureIToolStripMenuItem.Size = New System.Drawing.Size(453, 22)
        Me.AnnexureIToolStripMenuItem.Text = "Annexure I (Deductee wise Breakup of TDS) of a Challan"
        '
        'PrintFormToolStripMenuItem1
        '
        Me.PrintFormToolStripMenuItem1.Name = "PrintFormToolStripMenuItem1"
        Me.PrintFormToolStripMenuItem1.Size = New System.Drawing.Size(453, 22)
        Me.PrintFormToolStripMenuItem1.Text = "Report Form No. 26Q"
        '
        'Report16AToolStripMenuItem
        '
        Me.Report16AToolStripMenuItem.Name = "Report16AToolStripMenuItem"
        Me.Report16AToolStripMenuItem.Size = New System.Drawing.Size(453, 22)
        Me.Report16AToolStripMenuItem.Text = "Report Form No. 16A"
        '
        'ChallanDetailsToolStripMenuItem1
        '
        Me.ChallanDetailsToolStripMenuItem1.Name = "ChallanDetailsToolStripMenuItem1"
        Me.ChallanDetailsToolStripMenuItem1.Size = New System.Drawing.Size(453, 22)
        Me.ChallanDetailsToolStripMenuItem1.Text = "Challan Details"
        '
        'AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem
        '
        Me.AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem.Name = "AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem"
        Me.AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem.Size = New System.Drawing.Size(453, 22)
        Me.AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem.Text = "Annexure I (Deductee wise Breakup of TDS) of a Challan"
        '
        'PrintFormToolStripMenuItem2
        '
        Me.PrintFormToolStripMenuItem2.Name = "PrintFormToolStripMenuItem2"
        Me.PrintFormToolStripMenuItem2.Size = New System.Drawing.Size(453, 22)
        Me.PrintFormToolStripMenuItem2.Text = "Report Form No. 27Q"
        '
        'Report16AToolStripMenuItem1
        '
        Me.Report16AToolStripMenuItem1.Name = "Report16AToolStripMenuItem1"
        Me.Report16AToolStripMenuItem1.Size = New System.Drawing.Size(453, 22)
        Me.Report16AToolStripMenuItem1.Text = "Report Form No. 16A"
        '
        'ChallanDetailsToolStripMenuItem2
        '
        Me.ChallanDetailsToolStripMenuItem2.Name = "ChallanDetailsToolStripMenuItem2"
        Me.ChallanDetailsToolStripMenuItem2.Size = New System.Drawing.Size(428, 22)
        Me.ChallanDetailsToolStripMenuItem2.Text = "Challan Details"
        '
        'AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem
        '
        Me.AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem.Name = "AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem"
        Me.AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem.Size = New System.Drawing.Size(428, 22)
        Me.AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem.Text = "Annexure I (Buyer wise Breakup of TCS) of a Challan"
        '
        'PrintFormToolStripMenuItem3
        '
        Me.PrintFormToolStripMenuItem3.Name = "PrintFormToolStripMenuItem3"
        Me.PrintFormToolStripMenuItem3.Size = New System.Drawing.Size(428, 22)
        Me.PrintFormToolStripMenuItem3.Text = "Report Form No. 27EQ"
        '
        'Report16AToolStripMenuItem2
        '
        Me.Report16AToolStripMenuItem2.Name = "Report16AToolStripMenuItem2"
        Me.Report16AToolStripMenuItem2.Size = New System.Drawing.Size(428, 22)
        Me.Report16AToolStripMenuItem2.Text = "Report Form No. 27D"
        '
        'Form24QToolStripMenuItem1
        '
        Me.Form24QToolStripMenuItem1.Name = "Form24QToolStripMenuItem1"
        Me.Form24QToolStripMenuItem1.Size = New System.Drawing.Size(184, 22)
        Me.Form24QToolStripMenuItem1.Text = "Form No. 24Q"
        '
        'Form26QToolStripMenuItem1
        '
        Me.Form26QToolStripMenuItem1.Name = "Form26QToolStripMenuItem1"
        Me.Form26QToolStripMenuItem1.Size = New System.Drawing.Size(184, 22)
        Me.Form26QToolStripMenuItem1.Text = "Form No. 26Q"
        '
        'Form27QToolStripMenuItem1
        '
        Me.Form27QToolStripMenuItem1.Name = "Form27QToolStripMenuItem1"
        Me.Form27QToolStripMenuItem1.Size = New System.Drawing.Size(184, 22)
        Me.Form27QToolStripMenuItem1.Text = "Form No.  27Q"
        '
        'Form27EQToolStripMenuItem1
        '
        Me.Form27EQToolStripMenuItem1.Name = "Form27EQToolStripMenuItem1"
        Me.Form27EQToolStripMenuItem1.Size = New System.Drawing.Size(184, 22)
        Me.Form27EQToolStripMenuItem1.Text = "Form No.  27EQ"
        '
        'NameAddressPanOfDeducteeBuyerToolStripMenuItem
        '
        Me.NameAddressPanOfDeducteeBuyerToolStripMenuItem.Name = "NameAddressPanOfDeducteeBuyerToolStripMenuItem"
        Me.NameAddressPanOfDeducteeBuyerToolStripMenuItem.Size = New System.Drawing.Size(347, 22)
        Me.NameAddressPanOfDeducteeBuyerToolStripMenuItem.Text = "Name, Address, Pan of Deductee/Buyer"
        '
        'ListOfPayeeToolStripMenuItem
        '
        Me.ListOfPayeeToolStripMenuItem.Name = "ListOfPayeeToolStripMenuItem"
        Me.ListOfPayeeToolStripMenuItem.Size = New System.Drawing.Size(364, 22)
        Me.ListOfPayeeToolStripMenuItem.Text = "List of Payee"
        '
        'ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem
        '
        Me.ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem.Name = "ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem"
        Me.ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem.Size = New System.Drawing.Size(364, 22)
        Me.ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem.Text = "List of Payee who have not intimating PAN"
        '
        'LetterToPayeeForIntimatingPANToolStripMenuItem
        '
        Me.LetterToPayeeForIntimatingPANToolStripMenuItem.Name = "LetterToPayeeForIntimatingPANToolStripMenuItem"
        Me.LetterToPayeeForIntimatingPANToolStripMenuItem.Size = New System.Drawing.Size(364, 22)
        Me.LetterToPayeeForIntimatingPANToolStripMenuItem.Text = "Letter to Payee for intimating PAN"
        '
        'BlankFormsToolStripMenuItem
        '
        Me.BlankFormsToolStripMenuItem.Name = "BlankFormsToolStripMenuItem"
        Me.BlankFormsToolStripMenuItem.Size = New System.Drawing.Size(364, 22)
        Me.BlankFormsToolStripMenuItem.Text = "Blank Forms"
        '
        'DetailsOfTransactionsToolStripMenuItem
        '
        Me.DetailsOfTransactionsToolStripMenuItem.Name = "DetailsOfTransactionsToolStripMenuItem"
        Me.DetailsOfTransactionsToolStripMenuItem.Size = New System.Drawing.Size(364, 22)
        Me.DetailsOfTransactionsToolStripMenuItem.Text = "Details of Transactions"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Controls.Add(Me.pnlPicRev)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 38)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(221, 577)
        Me.Panel3.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DGV1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 420)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel2.Size = New System.Drawing.Size(221, 157)
        Me.Panel2.TabIndex = 5
        '
        'DGV1
        '
        Me.DGV1.AllowUserToAddRows = False
        Me.DGV1.AllowUserToDeleteRows = False
        Me.DGV1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(234, Byte), Integer))
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(234, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DGV1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV1.ColumnHeadersVisible = False
        Me.DGV1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(234, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(234, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV1.DefaultCellStyle = DataGridViewCellStyle6
        Me.DGV1.GridColor = System.Drawing.SystemColors.Info
        Me.DGV1.Location = New System.Drawing.Point(12, 8)
        Me.DGV1.Name = "DGV1"
        Me.DGV1.ReadOnly = True
        Me.DGV1.RowHeadersVisible = False
        Me.DGV1.Size = New System.Drawing.Size(160, 118)
        Me.DGV1.TabIndex = 0
        Me.DGV1.Visible = False
        '
        'Column1
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column1.HeaderText = "Steps For Updation"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 190
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PnlTopMenuUpper)
        Me.Panel1.Controls.Add(Me.btnSalary)
        Me.Panel1.Controls.Add(Me.PnlSetMenu)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 95)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(221, 325)
        Me.Panel1.TabIndex = 4
        '
        'PnlTopMenuUpper
        '
        Me.PnlTopMenuUpper.Controls.Add(Me.btndeductee)
        Me.PnlTopMenuUpper.Controls.Add(Me.btnChallan)
        Me.PnlTopMenuUpper.Controls.Add(Me.btndeductor)
        Me.PnlTopMenuUpper.Controls.Add(Me.btnPan)
        Me.PnlTopMenuUpper.Location = New System.Drawing.Point(3, 5)
        Me.PnlTopMenuUpper.Name = "PnlTopMenuUpper"
        Me.PnlTopMenuUpper.Size = New System.Drawing.Size(209, 149)
        Me.PnlTopMenuUpper.TabIndex = 1
        '
        'PnlSetMenu
        '
        Me.PnlSetMenu.Controls.Add(Me.BtnHelp)
        Me.PnlSetMenu.Controls.Add(Me.btncancel)
        Me.PnlSetMenu.Controls.Add(Me.btngen)
        Me.PnlSetMenu.Controls.Add(Me.btnstatementcancel)
        Me.PnlSetMenu.Location = New System.Drawing.Point(3, 186)
        Me.PnlSetMenu.Name = "PnlSetMenu"
        Me.PnlSetMenu.Size = New System.Drawing.Size(215, 136)
        Me.PnlSetMenu.TabIndex = 3
        '
        'BtnHelp
        '
        Me.BtnHelp.BackgroundImage = CType(resources.GetObject("BtnHelp.BackgroundImage"), System.Drawing.Image)
        Me.BtnHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnHelp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnHelp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.BtnHelp.Location = New System.Drawing.Point(9, 35)
        Me.BtnHelp.Name = "BtnHelp"
        Me.BtnHelp.Size = New System.Drawing.Size(197, 27)
        Me.BtnHelp.TabIndex = 2
        Me.BtnHelp.Text = "NSDL &Manual"
        '
        'pnlPicRev
        '
        Me.pnlPicRev.BackgroundImage = CType(resources.GetObject("pnlPicRev.BackgroundImage"), System.Drawing.Image)
        Me.pnlPicRev.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pnlPicRev.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPicRev.Location = New System.Drawing.Point(0, 0)
        Me.pnlPicRev.Name = "pnlPicRev"
        Me.pnlPicRev.Size = New System.Drawing.Size(221, 95)
        Me.pnlPicRev.TabIndex = 0
        '
        'Column2
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column2.HeaderText = "Steps For Updation"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 190
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AutoSize = False
        Me.MenuStrip1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CirrectToolStripMenuItem, Me.PanUpdateToolStripMenuItem, Me.CorrectionInChallanToolStripMenuItem, Me.CorrectionInDeducteeAdditionOfChallanDeducteeToolStripMenuItem, Me.CorrectionInSalaryDetailToolStripMenuItem, Me.CancelationOfStatementToolStripMenuItem, Me.GenerateFileToolStripMenuItem, Me.ReportToolStripMenuItem1, Me.CloseToolStripMenuItem})
        Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1370, 38)
        Me.MenuStrip1.TabIndex = 20
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'CirrectToolStripMenuItem
        '
        Me.CirrectToolStripMenuItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CirrectToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CirrectToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.CirrectToolStripMenuItem.Name = "CirrectToolStripMenuItem"
        Me.CirrectToolStripMenuItem.Size = New System.Drawing.Size(168, 34)
        Me.CirrectToolStripMenuItem.Text = "&Correction In Deductor"
        '
        'PanUpdateToolStripMenuItem
        '
        Me.PanUpdateToolStripMenuItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanUpdateToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanUpdateToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.PanUpdateToolStripMenuItem.Name = "PanUpdateToolStripMenuItem"
        Me.PanUpdateToolStripMenuItem.Size = New System.Drawing.Size(93, 34)
        Me.PanUpdateToolStripMenuItem.Text = "&Pan Update"
        '
        'CorrectionInChallanToolStripMenuItem
        '
        Me.CorrectionInChallanToolStripMenuItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CorrectionInChallanToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CorrectionInChallanToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.CorrectionInChallanToolStripMenuItem.Name = "CorrectionInChallanToolStripMenuItem"
        Me.CorrectionInChallanToolStripMenuItem.Size = New System.Drawing.Size(157, 34)
        Me.CorrectionInChallanToolStripMenuItem.Text = "Correc&tion In Challan"
        '
        'CorrectionInDeducteeAdditionOfChallanDeducteeToolStripMenuItem
        '
        Me.CorrectionInDeducteeAdditionOfChallanDeducteeToolStripMenuItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CorrectionInDeducteeAdditionOfChallanDeducteeToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CorrectionInDeducteeAdditionOfChallanDeducteeToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.CorrectionInDeducteeAdditionOfChallanDeducteeToolStripMenuItem.Name = "CorrectionInDeducteeAdditionOfChallanDeducteeToolStripMenuItem"
        Me.CorrectionInDeducteeAdditionOfChallanDeducteeToolStripMenuItem.Size = New System.Drawing.Size(170, 34)
        Me.CorrectionInDeducteeAdditionOfChallanDeducteeToolStripMenuItem.Text = "Correction &In Deductee"
        '
        'CorrectionInSalaryDetailToolStripMenuItem
        '
        Me.CorrectionInSalaryDetailToolStripMenuItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CorrectionInSalaryDetailToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CorrectionInSalaryDetailToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.CorrectionInSalaryDetailToolStripMenuItem.Name = "CorrectionInSalaryDetailToolStripMenuItem"
        Me.CorrectionInSalaryDetailToolStripMenuItem.Size = New System.Drawing.Size(193, 34)
        Me.CorrectionInSalaryDetailToolStripMenuItem.Text = "Correction I&n Salary Detail"
        '
        'CancelationOfStatementToolStripMenuItem
        '
        Me.CancelationOfStatementToolStripMenuItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelationOfStatementToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelationOfStatementToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.CancelationOfStatementToolStripMenuItem.Name = "CancelationOfStatementToolStripMenuItem"
        Me.CancelationOfStatementToolStripMenuItem.Size = New System.Drawing.Size(188, 34)
        Me.CancelationOfStatementToolStripMenuItem.Text = "Cancel&lation Of Statement"
        Me.CancelationOfStatementToolStripMenuItem.Visible = False
        '
        'GenerateFileToolStripMenuItem
        '
        Me.GenerateFileToolStripMenuItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.GenerateFileToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GenerateFileToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.GenerateFileToolStripMenuItem.Name = "GenerateFileToolStripMenuItem"
        Me.GenerateFileToolStripMenuItem.Size = New System.Drawing.Size(107, 34)
        Me.GenerateFileToolStripMenuItem.Text = "&Generate File"
        '
        'ReportToolStripMenuItem1
        '
        Me.ReportToolStripMenuItem1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ReportToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetFileToolStripMenuItem, Me.AToolStripMenuItem1, Me.MnuPrintFVUFile, Me.MnuPrintWarningFile})
        Me.ReportToolStripMenuItem1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportToolStripMenuItem1.ForeColor = System.Drawing.Color.White
        Me.ReportToolStripMenuItem1.Name = "ReportToolStripMenuItem1"
        Me.ReportToolStripMenuItem1.Size = New System.Drawing.Size(62, 34)
        Me.ReportToolStripMenuItem1.Text = "&Report"
        '
        'GetFileToolStripMenuItem
        '
        Me.GetFileToolStripMenuItem.Enabled = False
        Me.GetFileToolStripMenuItem.Name = "GetFileToolStripMenuItem"
        Me.GetFileToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.GetFileToolStripMenuItem.Text = "Get FVU File"
        '
        'AToolStripMenuItem1
        '
        Me.AToolStripMenuItem1.Enabled = False
        Me.AToolStripMenuItem1.Name = "AToolStripMenuItem1"
        Me.AToolStripMenuItem1.Size = New System.Drawing.Size(195, 22)
        Me.AToolStripMenuItem1.Text = "Print 27A"
        '
        'MnuPrintFVUFile
        '
        Me.MnuPrintFVUFile.Enabled = False
        Me.MnuPrintFVUFile.Name = "MnuPrintFVUFile"
        Me.MnuPrintFVUFile.Size = New System.Drawing.Size(195, 22)
        Me.MnuPrintFVUFile.Text = "Print F.V.U Report"
        '
        'MnuPrintWarningFile
        '
        Me.MnuPrintWarningFile.Enabled = False
        Me.MnuPrintWarningFile.Name = "MnuPrintWarningFile"
        Me.MnuPrintWarningFile.Size = New System.Drawing.Size(195, 22)
        Me.MnuPrintWarningFile.Text = "Print Warning File "
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CloseToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(54, 34)
        Me.CloseToolStripMenuItem.Text = "Cl&ose"
        '
        'PnlArea
        '
        Me.PnlArea.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.PnlArea.Location = New System.Drawing.Point(366, 99)
        Me.PnlArea.Name = "PnlArea"
        Me.PnlArea.Size = New System.Drawing.Size(200, 100)
        Me.PnlArea.TabIndex = 3
        Me.PnlArea.Visible = False
        '
        'frmRevisedMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1370, 615)
        Me.Controls.Add(Me.PnlArea)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(1024, 38)
        Me.Name = "frmRevisedMaster"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Revised Returns"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.btndeductor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnChallan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btndeductee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSalary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btngen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btncancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.btnstatementcancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.PnlTopMenuUpper.ResumeLayout(False)
        Me.PnlSetMenu.ResumeLayout(False)
        CType(Me.BtnHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
