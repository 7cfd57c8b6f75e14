Partial Class TaxChallan
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents TextBox235 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox236 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox237 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox238 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox239 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox240 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox241 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox242 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox243 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox244 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox245 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox246 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox247 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox248 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox249 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox250 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox251 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox252 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox253 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox254 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox255 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox256 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox257 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label22 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label27 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label28 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label26 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label30 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label29 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label31 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label32 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label33 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label34 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label35 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label36 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label37 As Telerik.WinControls.UI.RadLabel
End Class
