Partial Class frmClubFacilityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents NOP2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI24 As Telerik.WinControls.UI.RadButton
    Friend WithEvents SNO24 As System.Windows.Forms.Label
    Friend WithEvents txtSalary13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP24 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI23 As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtSalary14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI22 As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtSalary17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO23 As System.Windows.Forms.Label
    Friend WithEvents txtAmoRec13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SNO22 As System.Windows.Forms.Label
    Friend WithEvents txtAmoRec16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP17 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP23 As Telerik.WinControls.UI.RadTextBox

End Class
