Partial Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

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

    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblSearch As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtReason As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtrateTax As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEcessShec As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTdsamt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDeductionDate As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotaltax As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSurcharge As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmtpayment As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents btnDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnModify As Telerik.WinControls.UI.RadButton
    Friend WithEvents CmbDeducteeType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txt12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotaltaxDeposited As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbPan As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Chkcorrectbook As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Chksubbook As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lstviewDeductee As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnCreateMaster As Telerik.WinControls.UI.RadButton
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmbSearch As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents btnclear As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txt13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDatePaymentDate As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
End Class
