<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTaxDepositTrial2013Revised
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsBtnTaxDtPrint1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsBtnTaxDtOk1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton21 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsBtnTaxDtClose1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents cmbTaxDepositMonthValue As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOthersR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtInterestR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CHKBookEntry As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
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
    Friend WithEvents lblDtInterest As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtEducationCess As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtEducationCess As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDtSurcharge As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDtIncomeTax As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDtSurcharge As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDDOSeq As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt24G As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDDOSeq As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lbl24G As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PnlChallDetails As System.Windows.Forms.Panel
    Friend WithEvents PnlChallanDetal2 As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtDTfees As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblfees As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblMinorHeadChallan As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cboMinorHead As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CboSection As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lstTaxDepositDetail As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TDSAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents CboAccountNO As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ComboBoxBnkAdd As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents BtnAddBank As Telerik.WinControls.UI.RadButton
    Friend WithEvents TlChallanVerify1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents tlsBtnTaxDtPrint As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsBtnTaxDtOk As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlChallanVerify As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsBtnTaxDtClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ManDDoSeq As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Man24G As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
End Class
