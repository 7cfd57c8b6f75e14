Partial Class frmAutomotiveConveyancePerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtAmoRec2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotalExpenditure As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOfficialExpenditure1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtTotalEmployerExpenditure As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtExpenditureEmployer12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpenditureEmployer11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpenditureEmployer10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpenditureEmployer9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpenditureEmployer8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpenditureEmployer7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpenditureEmployer6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpenditureEmployer5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpenditureEmployer4 As Telerik.WinControls.UI.RadTextBox
End Class
