Partial Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtAmountRecovered4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountRecovered3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountRecovered2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountRecovered1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRunAndMaintain12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRunAndMaintain11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRunAndMaintain10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRunAndMaintain9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRunAndMaintain8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRunAndMaintain7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRunAndMaintain6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRunAndMaintain5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRunAndMaintain4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRunAndMaintain3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRunAndMaintain2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtRunAndMaintain1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryofDriver12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryofDriver11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryofDriver10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryofDriver9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryofDriver8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryofDriver7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryofDriver6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryofDriver5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryofDriver4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryofDriver3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryofDriver2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalaryofDriver1 As Telerik.WinControls.UI.RadTextBox
End Class
