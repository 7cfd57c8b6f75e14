Partial Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents Label29 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label30 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label31 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label32 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label33 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtTotalSal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnCreateMaster As Telerik.WinControls.UI.RadButton
    Friend WithEvents lstviewDeductee As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents DGVAllowances As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DgvChapterVIAOthers As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DgvChapterVIA80C As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadScrollablePanel1 As Telerik.WinControls.UI.RadScrollablePanel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents PanelHRA As System.Windows.Forms.Panel
    Friend WithEvents DgvLandLord As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnLandlordSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents PanelHousingLoan As System.Windows.Forms.Panel
    Friend WithEvents DgvLender As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnLenderSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents PanelSuperAnnuation As System.Windows.Forms.Panel
    Friend WithEvents DgvSuperannuation As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnSuperannuationSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents chkSuperAnnuationCheck As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents chkHRACheck As Telerik.WinControls.UI.RadCheckBox
End Class
