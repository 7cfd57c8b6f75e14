Partial Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents TxtFld17 As Telerik.WinControls.UI.RadTextBox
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
    Friend WithEvents Label29 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton4 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DGVAllowances As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DgvChapterVIAOthers As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DgvChapterVIA80C As Telerik.WinControls.UI.RadGridView
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadScrollablePanel1 As Telerik.WinControls.UI.RadScrollablePanel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents btnLandlordSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSuperannuationSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents PanelHousingLoan As Panel
    Friend WithEvents DgvLender As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnLenderSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents PanelHRA As System.Windows.Forms.Panel
End Class
