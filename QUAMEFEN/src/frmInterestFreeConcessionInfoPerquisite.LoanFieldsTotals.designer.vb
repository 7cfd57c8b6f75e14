Partial Class frmInterestFreeConcessionInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtAmoRec7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMonInt7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMonInt3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMonInt6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMonInt2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents txtTP12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRec12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMonInt12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTaxablePerquisiteTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmoRecTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMonthlyInterestTotal As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents NameOfPerquisitetxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents txtInterestRecovered As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSBIInterestRate As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents UncoveredLoanCheckBox1 As CheckBox
    Friend WithEvents AnyOtherLoanRadio As RadioButton
    Friend WithEvents MedicalLoanRadio As RadioButton
    Friend WithEvents Panel3 As Panel
    Friend WithEvents txtMaxMonOut4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMaxMonOut8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMaxMonOut7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMaxMonOut3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMaxMonOut6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMaxMonOut2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMaxMonOut5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMaxMonOut9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMaxMonOut12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtMaxMonOut1 As Telerik.WinControls.UI.RadTextBox
End Class
