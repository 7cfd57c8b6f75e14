Partial Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents ToolStripButton4 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DGVAllowances As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DgvChapterVIAOthers As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DgvChapterVIA80C As Telerik.WinControls.UI.RadGridView
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadScrollablePanel1 As Telerik.WinControls.UI.RadScrollablePanel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents btnHRADetails As Telerik.WinControls.UI.RadButton
    Friend WithEvents chkHRACheck As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents btnSuperAnnuation As Telerik.WinControls.UI.RadButton
    Friend WithEvents chkSuperAnnuationCheck As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents btnHousingLoan As Telerik.WinControls.UI.RadButton
    Friend WithEvents chkHousingLoanCheck As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents btnLandlordSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSuperannuationSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents PanelHousingLoan As System.Windows.Forms.Panel
    Friend WithEvents DgvLender As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnLenderSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents PanelHRA As System.Windows.Forms.Panel
    Friend WithEvents DgvLandLord As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PanelSuperAnnuation As System.Windows.Forms.Panel
    Friend WithEvents DgvSuperannuation As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld337A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel337A As Telerik.WinControls.UI.RadLabel
End Class
