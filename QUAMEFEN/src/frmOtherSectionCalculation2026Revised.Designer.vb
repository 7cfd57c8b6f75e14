Partial Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    Public Shared FromSearchDeducteeRevised As Boolean = False

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grpOtherRateTaxDeduction As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl31 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateTotalOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Lbl261 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl231 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl201 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl171 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtSHECPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtTDSPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtSurPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtECessPres As Telerik.WinControls.UI.RadTextBox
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
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PnlSurch201327Q As System.Windows.Forms.Panel
    Friend WithEvents CheckBox3 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBox2 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents chkSurchargeCheck As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblAmtPayment As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtPaymentAmt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblDesc As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOtherDescPayment As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Chkbookentry2 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents DateTimePicker1 As WinFormsStandIn.DateTimePicker
    Friend WithEvents Lbl3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtTotalValueofPurchase As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents pnl193OptionSelect As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents tlsBtnPanelOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsBtnPanelClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlslblSectionNo As System.Windows.Forms.ToolStripLabel
End Class
