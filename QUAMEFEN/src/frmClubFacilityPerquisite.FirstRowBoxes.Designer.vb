Partial Class frmClubFacilityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtTP8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI6 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents SNO6 As System.Windows.Forms.Label
    Friend WithEvents SNO3 As System.Windows.Forms.Label
    Friend WithEvents txtTP6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MI5 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI4 As Telerik.WinControls.UI.RadButton
    Friend WithEvents MI1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents SNO5 As System.Windows.Forms.Label
    Friend WithEvents SNO2 As System.Windows.Forms.Label
    Friend WithEvents SNO4 As System.Windows.Forms.Label
    Friend WithEvents SNO1 As System.Windows.Forms.Label
    Friend WithEvents txtTP5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSalary2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents NOP5 As Telerik.WinControls.UI.RadTextBox
End Class
