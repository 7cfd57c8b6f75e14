Partial Class FrmTabMaster
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupRestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LiveupdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChageThemeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TDSRatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BSRCodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteTaxDepositToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnterEducationCessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RevisedReturnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LblOrgDetails As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ImportManagementToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserManagementToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransactionNewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LblFinYearValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblDeducteesPAN As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblDeducteesPANValue As System.Windows.Forms.ToolStripStatusLabel

End Class
