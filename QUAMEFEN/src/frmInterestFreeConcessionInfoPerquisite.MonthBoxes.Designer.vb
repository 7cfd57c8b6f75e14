Partial Class frmInterestFreeConcessionInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTP1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMonInt1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMonInt11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMonInt10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMonInt9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMonInt5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMonInt8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMonInt4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTP2 As Telerik.WinControls.UI.RadTextBox
End Class
