Partial Class TaxChallan
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents TextBox199 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox200 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox201 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox202 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox203 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox204 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox205 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox206 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox207 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox208 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox209 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox210 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox211 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox212 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox213 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox214 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox215 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox216 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox217 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox228 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox229 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox230 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox231 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox232 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox233 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox234 As Telerik.WinControls.UI.RadTextBox
End Class
