Partial Class frmTabParent
    Inherits System.Windows.Forms.Form

    Friend WithEvents PnlMenu1 As System.Windows.Forms.Panel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents PnlLeftMenu As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblOrgDetails As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblFinYearValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblQuarter As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblDeducteesPANValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pnlPic As System.Windows.Forms.Panel
    Friend WithEvents lblFinYear As System.Windows.Forms.Label
    Friend WithEvents CmbFinYear As System.Windows.Forms.ComboBox
    Friend WithEvents DgvOrg As System.Windows.Forms.DataGridView
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents MnuTop As System.Windows.Forms.MenuStrip
    Friend WithEvents OrganizationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewOrganizationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SwitchOverOrganizationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditOrganizationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveOrganizationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Form24QToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChallanDetailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnnexureIIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Form26QToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChallanDetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnnexureIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintFormToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Form27QToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChallanDetailsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintFormToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Form27EQToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChallanDetailsToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintFormToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenerateETDSeTCSFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Form24QToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Form26QToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Form27QToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
End Class
