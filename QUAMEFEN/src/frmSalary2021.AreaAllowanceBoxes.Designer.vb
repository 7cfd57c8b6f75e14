Partial Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents txtOtherAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents txtBorderTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBorderExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBorderAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents txtDailyTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDailyExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDailyAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtIslandTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtIslandExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtIslandAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txtHActiveTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHActiveExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHActiveAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtHAltitudeTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHAltitudeExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHAltitudeAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents txtUndergroundTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtUndergroundExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtUndergroundAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtCounterTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCounterExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCounterAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents txtCompModifiedTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCompModifiedExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCompModifiedAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txtCompAreaTaxableAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCompAreaExemptedAllowance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtCompAreaAllowanceReceived As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
End Class
