Partial Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents TxtFld1a As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtFld1b As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtFld2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtFld4b As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld4c As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld9I As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld9II As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents BtnOpenSection80C As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnOpenSectionOthers As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnOpenAllowances As Telerik.WinControls.UI.RadButton
    Friend WithEvents PnlAllowances As Panel
    Friend WithEvents Button6 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel2 As Panel
    Friend WithEvents LabelTitle As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label42 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld1c As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PnlChapVIA80C As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label44 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label45 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BtnOKChapVIA80c As Telerik.WinControls.UI.RadButton
    Friend WithEvents PnlChapterVIAOthers As Panel
End Class
