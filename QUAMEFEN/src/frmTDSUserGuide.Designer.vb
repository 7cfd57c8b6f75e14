<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTDSUserGuide
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTDSUserGuide))
        Me.LinkLabelLiveUpdate = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelServicePack = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelLaw = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelTaxRate = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelTaxCalculator = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelFilingDate = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelFilingFees = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelTinCenter = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelQuaterlyStatementStatus = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelChallanStatusEnquiry = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelPANVerification = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelTANVerification = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelRevisedReturn = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelRevisedReturnFAQs = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelTanRegestrationConsolidatedtdsfile = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelHelp = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelWhatsNew = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelFAQ = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelsalesvalrelixcom = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelsalesmumbaivalrelixcom = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelsalesahmedabadvalrelixcom = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelSupportchat = New System.Windows.Forms.LinkLabel()
        Me.LinkLabeltininfonsdlcoin = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelwwwvalrelixcom = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelwwwtinnsdlcom = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelForm16Circular = New System.Windows.Forms.LinkLabel()
        Me.CloseLink = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LinkLabelwebsite = New System.Windows.Forms.LinkLabel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LinkLabelLiveUpdate
        '
        Me.LinkLabelLiveUpdate.AutoSize = True
        Me.LinkLabelLiveUpdate.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelLiveUpdate.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelLiveUpdate.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelLiveUpdate.Location = New System.Drawing.Point(56, 141)
        Me.LinkLabelLiveUpdate.Name = "LinkLabelLiveUpdate"
        Me.LinkLabelLiveUpdate.Size = New System.Drawing.Size(65, 13)
        Me.LinkLabelLiveUpdate.TabIndex = 0
        Me.LinkLabelLiveUpdate.TabStop = True
        Me.LinkLabelLiveUpdate.Text = "Live Update"
        Me.LinkLabelLiveUpdate.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelServicePack
        '
        Me.LinkLabelServicePack.AutoSize = True
        Me.LinkLabelServicePack.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelServicePack.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelServicePack.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelServicePack.Location = New System.Drawing.Point(56, 163)
        Me.LinkLabelServicePack.Name = "LinkLabelServicePack"
        Me.LinkLabelServicePack.Size = New System.Drawing.Size(122, 13)
        Me.LinkLabelServicePack.TabIndex = 1
        Me.LinkLabelServicePack.TabStop = True
        Me.LinkLabelServicePack.Text = "Download Service Pack"
        Me.LinkLabelServicePack.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelLaw
        '
        Me.LinkLabelLaw.AutoSize = True
        Me.LinkLabelLaw.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelLaw.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelLaw.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelLaw.Location = New System.Drawing.Point(56, 204)
        Me.LinkLabelLaw.Name = "LinkLabelLaw"
        Me.LinkLabelLaw.Size = New System.Drawing.Size(27, 13)
        Me.LinkLabelLaw.TabIndex = 2
        Me.LinkLabelLaw.TabStop = True
        Me.LinkLabelLaw.Text = "Law"
        Me.LinkLabelLaw.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelTaxRate
        '
        Me.LinkLabelTaxRate.AutoSize = True
        Me.LinkLabelTaxRate.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelTaxRate.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelTaxRate.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelTaxRate.Location = New System.Drawing.Point(56, 224)
        Me.LinkLabelTaxRate.Name = "LinkLabelTaxRate"
        Me.LinkLabelTaxRate.Size = New System.Drawing.Size(51, 13)
        Me.LinkLabelTaxRate.TabIndex = 3
        Me.LinkLabelTaxRate.TabStop = True
        Me.LinkLabelTaxRate.Text = "Tax Rate"
        Me.LinkLabelTaxRate.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelTaxCalculator
        '
        Me.LinkLabelTaxCalculator.AutoSize = True
        Me.LinkLabelTaxCalculator.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelTaxCalculator.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelTaxCalculator.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelTaxCalculator.Location = New System.Drawing.Point(56, 242)
        Me.LinkLabelTaxCalculator.Name = "LinkLabelTaxCalculator"
        Me.LinkLabelTaxCalculator.Size = New System.Drawing.Size(75, 13)
        Me.LinkLabelTaxCalculator.TabIndex = 4
        Me.LinkLabelTaxCalculator.TabStop = True
        Me.LinkLabelTaxCalculator.Text = "Tax Calculator"
        Me.LinkLabelTaxCalculator.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelFilingDate
        '
        Me.LinkLabelFilingDate.AutoSize = True
        Me.LinkLabelFilingDate.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelFilingDate.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelFilingDate.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelFilingDate.Location = New System.Drawing.Point(56, 283)
        Me.LinkLabelFilingDate.Name = "LinkLabelFilingDate"
        Me.LinkLabelFilingDate.Size = New System.Drawing.Size(62, 13)
        Me.LinkLabelFilingDate.TabIndex = 5
        Me.LinkLabelFilingDate.TabStop = True
        Me.LinkLabelFilingDate.Text = "Filing Dates"
        Me.LinkLabelFilingDate.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelFilingFees
        '
        Me.LinkLabelFilingFees.AutoSize = True
        Me.LinkLabelFilingFees.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelFilingFees.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelFilingFees.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelFilingFees.Location = New System.Drawing.Point(56, 302)
        Me.LinkLabelFilingFees.Name = "LinkLabelFilingFees"
        Me.LinkLabelFilingFees.Size = New System.Drawing.Size(57, 13)
        Me.LinkLabelFilingFees.TabIndex = 6
        Me.LinkLabelFilingFees.TabStop = True
        Me.LinkLabelFilingFees.Text = "Filing Fees"
        Me.LinkLabelFilingFees.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelTinCenter
        '
        Me.LinkLabelTinCenter.AutoSize = True
        Me.LinkLabelTinCenter.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelTinCenter.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelTinCenter.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelTinCenter.Location = New System.Drawing.Point(56, 321)
        Me.LinkLabelTinCenter.Name = "LinkLabelTinCenter"
        Me.LinkLabelTinCenter.Size = New System.Drawing.Size(108, 13)
        Me.LinkLabelTinCenter.TabIndex = 7
        Me.LinkLabelTinCenter.TabStop = True
        Me.LinkLabelTinCenter.Text = "Tin Facilitation center"
        Me.LinkLabelTinCenter.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelQuaterlyStatementStatus
        '
        Me.LinkLabelQuaterlyStatementStatus.AutoSize = True
        Me.LinkLabelQuaterlyStatementStatus.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelQuaterlyStatementStatus.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelQuaterlyStatementStatus.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelQuaterlyStatementStatus.Location = New System.Drawing.Point(56, 360)
        Me.LinkLabelQuaterlyStatementStatus.Name = "LinkLabelQuaterlyStatementStatus"
        Me.LinkLabelQuaterlyStatementStatus.Size = New System.Drawing.Size(133, 13)
        Me.LinkLabelQuaterlyStatementStatus.TabIndex = 8
        Me.LinkLabelQuaterlyStatementStatus.TabStop = True
        Me.LinkLabelQuaterlyStatementStatus.Text = "Quaterly Statement Status "
        Me.LinkLabelQuaterlyStatementStatus.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelChallanStatusEnquiry
        '
        Me.LinkLabelChallanStatusEnquiry.AutoSize = True
        Me.LinkLabelChallanStatusEnquiry.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelChallanStatusEnquiry.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelChallanStatusEnquiry.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelChallanStatusEnquiry.Location = New System.Drawing.Point(56, 380)
        Me.LinkLabelChallanStatusEnquiry.Name = "LinkLabelChallanStatusEnquiry"
        Me.LinkLabelChallanStatusEnquiry.Size = New System.Drawing.Size(113, 13)
        Me.LinkLabelChallanStatusEnquiry.TabIndex = 9
        Me.LinkLabelChallanStatusEnquiry.TabStop = True
        Me.LinkLabelChallanStatusEnquiry.Text = "Challan Status Enquiry"
        Me.LinkLabelChallanStatusEnquiry.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelPANVerification
        '
        Me.LinkLabelPANVerification.AutoSize = True
        Me.LinkLabelPANVerification.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelPANVerification.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelPANVerification.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelPANVerification.Location = New System.Drawing.Point(56, 399)
        Me.LinkLabelPANVerification.Name = "LinkLabelPANVerification"
        Me.LinkLabelPANVerification.Size = New System.Drawing.Size(84, 13)
        Me.LinkLabelPANVerification.TabIndex = 10
        Me.LinkLabelPANVerification.TabStop = True
        Me.LinkLabelPANVerification.Text = "PAN Verification"
        Me.LinkLabelPANVerification.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelTANVerification
        '
        Me.LinkLabelTANVerification.AutoSize = True
        Me.LinkLabelTANVerification.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelTANVerification.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelTANVerification.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelTANVerification.Location = New System.Drawing.Point(56, 418)
        Me.LinkLabelTANVerification.Name = "LinkLabelTANVerification"
        Me.LinkLabelTANVerification.Size = New System.Drawing.Size(84, 13)
        Me.LinkLabelTANVerification.TabIndex = 11
        Me.LinkLabelTANVerification.TabStop = True
        Me.LinkLabelTANVerification.Text = "TAN Verification"
        Me.LinkLabelTANVerification.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelRevisedReturn
        '
        Me.LinkLabelRevisedReturn.AutoSize = True
        Me.LinkLabelRevisedReturn.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelRevisedReturn.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelRevisedReturn.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelRevisedReturn.Location = New System.Drawing.Point(56, 476)
        Me.LinkLabelRevisedReturn.Name = "LinkLabelRevisedReturn"
        Me.LinkLabelRevisedReturn.Size = New System.Drawing.Size(130, 13)
        Me.LinkLabelRevisedReturn.TabIndex = 12
        Me.LinkLabelRevisedReturn.TabStop = True
        Me.LinkLabelRevisedReturn.Text = "e-Turorial TAN registration"
        Me.LinkLabelRevisedReturn.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelRevisedReturnFAQs
        '
        Me.LinkLabelRevisedReturnFAQs.AutoSize = True
        Me.LinkLabelRevisedReturnFAQs.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelRevisedReturnFAQs.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelRevisedReturnFAQs.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelRevisedReturnFAQs.Location = New System.Drawing.Point(56, 496)
        Me.LinkLabelRevisedReturnFAQs.Name = "LinkLabelRevisedReturnFAQs"
        Me.LinkLabelRevisedReturnFAQs.Size = New System.Drawing.Size(110, 13)
        Me.LinkLabelRevisedReturnFAQs.TabIndex = 13
        Me.LinkLabelRevisedReturnFAQs.TabStop = True
        Me.LinkLabelRevisedReturnFAQs.Text = "Revised Return FAQs"
        Me.LinkLabelRevisedReturnFAQs.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelTanRegestrationConsolidatedtdsfile
        '
        Me.LinkLabelTanRegestrationConsolidatedtdsfile.AutoSize = True
        Me.LinkLabelTanRegestrationConsolidatedtdsfile.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelTanRegestrationConsolidatedtdsfile.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelTanRegestrationConsolidatedtdsfile.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelTanRegestrationConsolidatedtdsfile.Location = New System.Drawing.Point(56, 514)
        Me.LinkLabelTanRegestrationConsolidatedtdsfile.Name = "LinkLabelTanRegestrationConsolidatedtdsfile"
        Me.LinkLabelTanRegestrationConsolidatedtdsfile.Size = New System.Drawing.Size(204, 13)
        Me.LinkLabelTanRegestrationConsolidatedtdsfile.TabIndex = 14
        Me.LinkLabelTanRegestrationConsolidatedtdsfile.TabStop = True
        Me.LinkLabelTanRegestrationConsolidatedtdsfile.Text = "Tan Regestration for Consolidated .tds file"
        Me.LinkLabelTanRegestrationConsolidatedtdsfile.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelHelp
        '
        Me.LinkLabelHelp.AutoSize = True
        Me.LinkLabelHelp.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelHelp.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelHelp.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelHelp.Location = New System.Drawing.Point(56, 533)
        Me.LinkLabelHelp.Name = "LinkLabelHelp"
        Me.LinkLabelHelp.Size = New System.Drawing.Size(121, 13)
        Me.LinkLabelHelp.TabIndex = 15
        Me.LinkLabelHelp.TabStop = True
        Me.LinkLabelHelp.Text = "Help for Revised Return"
        Me.LinkLabelHelp.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelWhatsNew
        '
        Me.LinkLabelWhatsNew.AutoSize = True
        Me.LinkLabelWhatsNew.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelWhatsNew.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelWhatsNew.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelWhatsNew.Location = New System.Drawing.Point(56, 575)
        Me.LinkLabelWhatsNew.Name = "LinkLabelWhatsNew"
        Me.LinkLabelWhatsNew.Size = New System.Drawing.Size(63, 13)
        Me.LinkLabelWhatsNew.TabIndex = 16
        Me.LinkLabelWhatsNew.TabStop = True
        Me.LinkLabelWhatsNew.Text = "Whats New"
        Me.LinkLabelWhatsNew.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelFAQ
        '
        Me.LinkLabelFAQ.AutoSize = True
        Me.LinkLabelFAQ.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelFAQ.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelFAQ.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelFAQ.Location = New System.Drawing.Point(56, 596)
        Me.LinkLabelFAQ.Name = "LinkLabelFAQ"
        Me.LinkLabelFAQ.Size = New System.Drawing.Size(35, 13)
        Me.LinkLabelFAQ.TabIndex = 17
        Me.LinkLabelFAQ.TabStop = True
        Me.LinkLabelFAQ.Text = "FAQ's"
        Me.LinkLabelFAQ.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelsalesvalrelixcom
        '
        Me.LinkLabelsalesvalrelixcom.AutoSize = True
        Me.LinkLabelsalesvalrelixcom.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelsalesvalrelixcom.ForeColor = System.Drawing.Color.White
        Me.LinkLabelsalesvalrelixcom.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelsalesvalrelixcom.LinkColor = System.Drawing.Color.White
        Me.LinkLabelsalesvalrelixcom.Location = New System.Drawing.Point(539, 156)
        Me.LinkLabelsalesvalrelixcom.Name = "LinkLabelsalesvalrelixcom"
        Me.LinkLabelsalesvalrelixcom.Size = New System.Drawing.Size(105, 13)
        Me.LinkLabelsalesvalrelixcom.TabIndex = 19
        Me.LinkLabelsalesvalrelixcom.TabStop = True
        Me.LinkLabelsalesvalrelixcom.Text = "support@vendor.example"
        Me.LinkLabelsalesvalrelixcom.VisitedLinkColor = System.Drawing.Color.White
        '
        'LinkLabelsalesmumbaivalrelixcom
        '
        Me.LinkLabelsalesmumbaivalrelixcom.AutoSize = True
        Me.LinkLabelsalesmumbaivalrelixcom.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelsalesmumbaivalrelixcom.ForeColor = System.Drawing.Color.White
        Me.LinkLabelsalesmumbaivalrelixcom.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelsalesmumbaivalrelixcom.LinkColor = System.Drawing.Color.White
        Me.LinkLabelsalesmumbaivalrelixcom.Location = New System.Drawing.Point(539, 185)
        Me.LinkLabelsalesmumbaivalrelixcom.Name = "LinkLabelsalesmumbaivalrelixcom"
        Me.LinkLabelsalesmumbaivalrelixcom.Size = New System.Drawing.Size(144, 13)
        Me.LinkLabelsalesmumbaivalrelixcom.TabIndex = 20
        Me.LinkLabelsalesmumbaivalrelixcom.TabStop = True
        Me.LinkLabelsalesmumbaivalrelixcom.Text = "sales.mumbai@vendor.example"
        Me.LinkLabelsalesmumbaivalrelixcom.VisitedLinkColor = System.Drawing.Color.White
        '
        'LinkLabelsalesahmedabadvalrelixcom
        '
        Me.LinkLabelsalesahmedabadvalrelixcom.AutoSize = True
        Me.LinkLabelsalesahmedabadvalrelixcom.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelsalesahmedabadvalrelixcom.ForeColor = System.Drawing.Color.White
        Me.LinkLabelsalesahmedabadvalrelixcom.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelsalesahmedabadvalrelixcom.LinkColor = System.Drawing.Color.White
        Me.LinkLabelsalesahmedabadvalrelixcom.Location = New System.Drawing.Point(539, 248)
        Me.LinkLabelsalesahmedabadvalrelixcom.Name = "LinkLabelsalesahmedabadvalrelixcom"
        Me.LinkLabelsalesahmedabadvalrelixcom.Size = New System.Drawing.Size(164, 13)
        Me.LinkLabelsalesahmedabadvalrelixcom.TabIndex = 21
        Me.LinkLabelsalesahmedabadvalrelixcom.TabStop = True
        Me.LinkLabelsalesahmedabadvalrelixcom.Text = "sales.ahmedabad@vendor.example"
        Me.LinkLabelsalesahmedabadvalrelixcom.VisitedLinkColor = System.Drawing.Color.White
        '
        'LinkLabelSupportchat
        '
        Me.LinkLabelSupportchat.AutoSize = True
        Me.LinkLabelSupportchat.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelSupportchat.ForeColor = System.Drawing.Color.White
        Me.LinkLabelSupportchat.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelSupportchat.LinkColor = System.Drawing.Color.White
        Me.LinkLabelSupportchat.Location = New System.Drawing.Point(539, 419)
        Me.LinkLabelSupportchat.Name = "LinkLabelSupportchat"
        Me.LinkLabelSupportchat.Size = New System.Drawing.Size(76, 13)
        Me.LinkLabelSupportchat.TabIndex = 22
        Me.LinkLabelSupportchat.TabStop = True
        Me.LinkLabelSupportchat.Text = "Support@chat"
        Me.LinkLabelSupportchat.VisitedLinkColor = System.Drawing.Color.White
        '
        'LinkLabeltininfonsdlcoin
        '
        Me.LinkLabeltininfonsdlcoin.AutoSize = True
        Me.LinkLabeltininfonsdlcoin.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabeltininfonsdlcoin.ForeColor = System.Drawing.Color.White
        Me.LinkLabeltininfonsdlcoin.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabeltininfonsdlcoin.LinkColor = System.Drawing.Color.White
        Me.LinkLabeltininfonsdlcoin.Location = New System.Drawing.Point(539, 508)
        Me.LinkLabeltininfonsdlcoin.Name = "LinkLabeltininfonsdlcoin"
        Me.LinkLabeltininfonsdlcoin.Size = New System.Drawing.Size(91, 13)
        Me.LinkLabeltininfonsdlcoin.TabIndex = 23
        Me.LinkLabeltininfonsdlcoin.TabStop = True
        Me.LinkLabeltininfonsdlcoin.Text = "tininfo@nsdl.co.in"
        Me.LinkLabeltininfonsdlcoin.VisitedLinkColor = System.Drawing.Color.White
        '
        'LinkLabelwwwvalrelixcom
        '
        Me.LinkLabelwwwvalrelixcom.AutoSize = True
        Me.LinkLabelwwwvalrelixcom.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelwwwvalrelixcom.ForeColor = System.Drawing.Color.White
        Me.LinkLabelwwwvalrelixcom.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelwwwvalrelixcom.LinkColor = System.Drawing.Color.White
        Me.LinkLabelwwwvalrelixcom.Location = New System.Drawing.Point(389, 420)
        Me.LinkLabelwwwvalrelixcom.Name = "LinkLabelwwwvalrelixcom"
        Me.LinkLabelwwwvalrelixcom.Size = New System.Drawing.Size(128, 13)
        Me.LinkLabelwwwvalrelixcom.TabIndex = 24
        Me.LinkLabelwwwvalrelixcom.TabStop = True
        Me.LinkLabelwwwvalrelixcom.Text = "https://www.vendor.example"
        Me.LinkLabelwwwvalrelixcom.VisitedLinkColor = System.Drawing.Color.White
        '
        'LinkLabelwwwtinnsdlcom
        '
        Me.LinkLabelwwwtinnsdlcom.AutoSize = True
        Me.LinkLabelwwwtinnsdlcom.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelwwwtinnsdlcom.ForeColor = System.Drawing.Color.White
        Me.LinkLabelwwwtinnsdlcom.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelwwwtinnsdlcom.LinkColor = System.Drawing.Color.White
        Me.LinkLabelwwwtinnsdlcom.Location = New System.Drawing.Point(389, 506)
        Me.LinkLabelwwwtinnsdlcom.Name = "LinkLabelwwwtinnsdlcom"
        Me.LinkLabelwwwtinnsdlcom.Size = New System.Drawing.Size(121, 13)
        Me.LinkLabelwwwtinnsdlcom.TabIndex = 25
        Me.LinkLabelwwwtinnsdlcom.TabStop = True
        Me.LinkLabelwwwtinnsdlcom.Text = "https://www.tin-nsdl.com"
        Me.LinkLabelwwwtinnsdlcom.VisitedLinkColor = System.Drawing.Color.White
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(389, 158)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "011 - 40000001"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(389, 184)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "022 - 40000002"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(389, 199)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "022 - 40000003"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(389, 214)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "022 - 40000004"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(389, 246)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "+91 9000000001"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(389, 532)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "020 - 27218080"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(56, 436)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(105, 13)
        Me.LinkLabel1.TabIndex = 33
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "e-Tutorial - Form 16A"
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabelForm16Circular
        '
        Me.LinkLabelForm16Circular.AutoSize = True
        Me.LinkLabelForm16Circular.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelForm16Circular.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelForm16Circular.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelForm16Circular.Location = New System.Drawing.Point(158, 436)
        Me.LinkLabelForm16Circular.Name = "LinkLabelForm16Circular"
        Me.LinkLabelForm16Circular.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabelForm16Circular.TabIndex = 35
        Me.LinkLabelForm16Circular.TabStop = True
        Me.LinkLabelForm16Circular.Text = "/ Circular"
        '
        'CloseLink
        '
        Me.CloseLink.AutoSize = True
        Me.CloseLink.BackColor = System.Drawing.Color.Transparent
        Me.CloseLink.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseLink.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.CloseLink.Location = New System.Drawing.Point(674, 647)
        Me.CloseLink.Name = "CloseLink"
        Me.CloseLink.Size = New System.Drawing.Size(42, 16)
        Me.CloseLink.TabIndex = 37
        Me.CloseLink.TabStop = True
        Me.CloseLink.Text = "Close"
        Me.CloseLink.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Image = CType(resources.GetObject("Label7.Image"), System.Drawing.Image)
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Location = New System.Drawing.Point(663, 650)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(10, 13)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = " "
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(389, 595)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 13)
        Me.Label8.TabIndex = 39
        Me.Label8.Text = "1800 103 0344"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(389, 614)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 13)
        Me.Label9.TabIndex = 40
        Me.Label9.Text = "0120 481 4600"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel2.ForeColor = System.Drawing.Color.White
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.White
        Me.LinkLabel2.Location = New System.Drawing.Point(539, 615)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(129, 13)
        Me.LinkLabel2.TabIndex = 41
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "contactus@tdscpc.gov.in"
        Me.LinkLabel2.VisitedLinkColor = System.Drawing.Color.White
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel3.ForeColor = System.Drawing.Color.White
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.White
        Me.LinkLabel3.Location = New System.Drawing.Point(539, 274)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(164, 13)
        Me.LinkLabel3.TabIndex = 42
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "sales.ahmedabad@vendor.example"
        Me.LinkLabel3.VisitedLinkColor = System.Drawing.Color.White
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel4.ForeColor = System.Drawing.Color.White
        Me.LinkLabel4.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel4.LinkColor = System.Drawing.Color.White
        Me.LinkLabel4.Location = New System.Drawing.Point(539, 298)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(130, 13)
        Me.LinkLabel4.TabIndex = 43
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "rep.one@vendor.example"
        Me.LinkLabel4.VisitedLinkColor = System.Drawing.Color.White
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel5.ForeColor = System.Drawing.Color.White
        Me.LinkLabel5.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel5.LinkColor = System.Drawing.Color.White
        Me.LinkLabel5.Location = New System.Drawing.Point(539, 324)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(130, 13)
        Me.LinkLabel5.TabIndex = 44
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = "rep.one@vendor.example"
        Me.LinkLabel5.VisitedLinkColor = System.Drawing.Color.White
        '
        'LinkLabel6
        '
        Me.LinkLabel6.AutoSize = True
        Me.LinkLabel6.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel6.ForeColor = System.Drawing.Color.White
        Me.LinkLabel6.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel6.LinkColor = System.Drawing.Color.White
        Me.LinkLabel6.Location = New System.Drawing.Point(539, 350)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(142, 13)
        Me.LinkLabel6.TabIndex = 45
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Text = "rep.two@vendor.example"
        Me.LinkLabel6.VisitedLinkColor = System.Drawing.Color.White
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(389, 272)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 13)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "+91 9000000002"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(389, 296)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 13)
        Me.Label11.TabIndex = 47
        Me.Label11.Text = "+91 9000000003"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(389, 322)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 13)
        Me.Label12.TabIndex = 48
        Me.Label12.Text = "+91 9000000003"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(389, 348)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 13)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "+91 9000000004"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(389, 365)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 13)
        Me.Label14.TabIndex = 50
        Me.Label14.Text = "+91 9000000005"
        '
        'LinkLabelwebsite
        '
        Me.LinkLabelwebsite.AutoSize = True
        Me.LinkLabelwebsite.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelwebsite.ForeColor = System.Drawing.Color.White
        Me.LinkLabelwebsite.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelwebsite.LinkColor = System.Drawing.Color.White
        Me.LinkLabelwebsite.Location = New System.Drawing.Point(539, 595)
        Me.LinkLabelwebsite.Name = "LinkLabelwebsite"
        Me.LinkLabelwebsite.Size = New System.Drawing.Size(98, 13)
        Me.LinkLabelwebsite.TabIndex = 51
        Me.LinkLabelwebsite.TabStop = True
        Me.LinkLabelwebsite.Text = "www.tdscpc.gov.in"
        Me.LinkLabelwebsite.VisitedLinkColor = System.Drawing.Color.White
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Times New Roman", 9.7!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label15.Location = New System.Drawing.Point(32, 647)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(51, 15)
        Me.Label15.TabIndex = 52
        Me.Label15.Text = "Label15"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(392, 446)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 13)
        Me.Label16.TabIndex = 53
        Me.Label16.Text = "Valrelix to 56161"
        '
        'frmTDSUserGuide
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(725, 675)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.LinkLabelwebsite)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.LinkLabel6)
        Me.Controls.Add(Me.LinkLabel5)
        Me.Controls.Add(Me.LinkLabel4)
        Me.Controls.Add(Me.LinkLabel3)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CloseLink)
        Me.Controls.Add(Me.LinkLabelForm16Circular)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LinkLabelwwwtinnsdlcom)
        Me.Controls.Add(Me.LinkLabelwwwvalrelixcom)
        Me.Controls.Add(Me.LinkLabeltininfonsdlcoin)
        Me.Controls.Add(Me.LinkLabelSupportchat)
        Me.Controls.Add(Me.LinkLabelsalesahmedabadvalrelixcom)
        Me.Controls.Add(Me.LinkLabelsalesmumbaivalrelixcom)
        Me.Controls.Add(Me.LinkLabelsalesvalrelixcom)
        Me.Controls.Add(Me.LinkLabelFAQ)
        Me.Controls.Add(Me.LinkLabelWhatsNew)
        Me.Controls.Add(Me.LinkLabelHelp)
        Me.Controls.Add(Me.LinkLabelTanRegestrationConsolidatedtdsfile)
        Me.Controls.Add(Me.LinkLabelRevisedReturnFAQs)
        Me.Controls.Add(Me.LinkLabelRevisedReturn)
        Me.Controls.Add(Me.LinkLabelTANVerification)
        Me.Controls.Add(Me.LinkLabelPANVerification)
        Me.Controls.Add(Me.LinkLabelChallanStatusEnquiry)
        Me.Controls.Add(Me.LinkLabelQuaterlyStatementStatus)
        Me.Controls.Add(Me.LinkLabelTinCenter)
        Me.Controls.Add(Me.LinkLabelFilingFees)
        Me.Controls.Add(Me.LinkLabelFilingDate)
        Me.Controls.Add(Me.LinkLabelTaxCalculator)
        Me.Controls.Add(Me.LinkLabelTaxRate)
        Me.Controls.Add(Me.LinkLabelLaw)
        Me.Controls.Add(Me.LinkLabelServicePack)
        Me.Controls.Add(Me.LinkLabelLiveUpdate)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTDSUserGuide"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LinkLabelLiveUpdate As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelServicePack As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelLaw As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelTaxRate As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelTaxCalculator As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelFilingDate As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelFilingFees As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelTinCenter As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelQuaterlyStatementStatus As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelChallanStatusEnquiry As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelPANVerification As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelTANVerification As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelRevisedReturn As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelRevisedReturnFAQs As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelTanRegestrationConsolidatedtdsfile As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelWhatsNew As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelFAQ As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelsalesvalrelixcom As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelsalesmumbaivalrelixcom As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelsalesahmedabadvalrelixcom As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelSupportchat As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabeltininfonsdlcoin As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelwwwvalrelixcom As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelwwwtinnsdlcom As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelForm16Circular As System.Windows.Forms.LinkLabel
    Friend WithEvents CloseLink As System.Windows.Forms.LinkLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelwebsite As System.Windows.Forms.LinkLabel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
End Class
