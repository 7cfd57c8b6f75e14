Partial Class FrmTaxDepositTrial
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtChequeDate As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtChequeDate As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtBankAddress As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtBankAddress As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents btnPrintChallan As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtTaxDepositTotalTax1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtTaxDepositTotalTax As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblTaxDepositTotalTax As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtOrganisationName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtOrganisationName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lstTaxDepositDetail As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpTaxDepositDetailChallan As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDtBankName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbDtBankName As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtDtDateDeposit As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDtBankCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtBankCode As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDtDateDeposit As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDtChallanNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtChallanNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDtTotalAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtTotalAmount As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDtIncomeTax As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtOthers As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtOthers As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtInterest As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDtChequeNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtInterest As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtSHEC As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtChequeNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDtSHEC As Telerik.WinControls.UI.RadLabel
End Class
