Partial Class FrmTabMaster
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents PANInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TANInfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutUsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ValrelixWebsiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BooksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents QuarterlyReturnsOnComputerMedia24Q26qAnd27QToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormsQuarterlyReturnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChallanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SummaryOfTDSUnderSection192ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SummaryOfPymentsTDSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListOfDeducteeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListOfPayeesWhoHaveNotIntimatingPANToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LetterToPayeesForIntimatingPANToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlankFormsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KnowYourPANToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KnowYourTANToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TANStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChallanStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DetailsOfTransactionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreatLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineChallanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LightYellowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OceanBlueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SoftPinkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
