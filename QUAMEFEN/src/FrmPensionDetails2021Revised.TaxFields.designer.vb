Partial Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents TxtRebate As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtAftRebate As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents TxtFld16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtFld15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld13III As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtSHEC As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label50 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtEcess As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtSurcharge As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbYesNo As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label28 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label29 As Telerik.WinControls.UI.RadLabel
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
End Class
