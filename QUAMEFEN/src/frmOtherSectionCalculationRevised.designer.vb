Partial Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents grpOtherSectionCalc As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents grpOtherSectionSelection As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents grpOtherRateTaxDeduction As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents grpOtherAmtTaxDeducted As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents txtOtherRateSHECOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateTDSOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateSurchargeOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateECOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateSHECAct As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateTDSAct As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateSurchargeAct As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateECAct As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Lbl7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents tlsBtnOtherCalcOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsBtnOtherCalcClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsBtnOtherCalcNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsBtnOtherCalcEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsBtnOtherCalcDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsBtnOtherCalcPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents txtRecptType As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Lbl15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOtherDescPayment As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblDesc As Telerik.WinControls.UI.RadLabel

    Friend WithEvents LblReason As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbRemarks As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ChkBookEntry As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents CboDeDeducteeName As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CboDeducteeCode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents TextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Lbl16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblPresRate As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtPaymentAmt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblAmtPayment As Telerik.WinControls.UI.RadLabel
End Class
