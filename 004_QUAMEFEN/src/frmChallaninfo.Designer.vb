<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChallaninfo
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

    Friend WithEvents btnGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOthers As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEcessShac As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDateofDeposit As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtBSRCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotalAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtInstrest As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTdsAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtChequeDDNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtChallanno As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmbSearch As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnClear As Telerik.WinControls.UI.RadButton
    Friend WithEvents txt6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnModify As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Chkcorrectbook As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Chksubbook As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents txt12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txt14 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt13 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOthers1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtIntrest1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txt15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSurchargeAmt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Surcharge As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtSectionCode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label22 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents BtnHelp As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label26 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label28 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label27 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFee10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFees As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label29 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbCorr_MinorHead As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CmbSub_minorhead As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label30 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadGroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPropertyGrid1 As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents RadPanel2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadPanel3 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents DGChallan As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadLabel14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadGroupBox3 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents RadGroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents RadLabel19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadTextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel3 As Telerik.WinControls.UI.RadGroupBox
End Class
