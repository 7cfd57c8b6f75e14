Imports System.Windows.Forms

Partial Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    Friend WithEvents GroupBox4 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents LblTaxDeductedandPayable As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblTaxDeducted As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CmbRemarks As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblReason As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents grpOtherRateTaxDeduction As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl31 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateTotalOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Lbl26 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl17 As Telerik.WinControls.UI.RadLabel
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
    Friend WithEvents Panel3 As Panel
    Friend WithEvents PnlSurch201327Q As Panel
    Friend WithEvents CheckBox3 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBox2 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents chkSurchargeCheck As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblAmtPayment As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtPaymentAmt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblDesc As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOtherDescPayment As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Chkbookentry2 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents Lbl3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtTotalValueofPurchase As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
End Class
