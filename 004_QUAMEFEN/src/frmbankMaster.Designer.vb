Imports Telerik.WinControls.UI
Imports DataAccessLayer.ModCommon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmbankMaster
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

    'Required by the Telerik Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BtnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents TxtBankAddress As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtBankBranch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtBankName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblBankAddress As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblBankBranch As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblBankName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblBankBSRCode As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtBankBSRCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ChkFind As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cboAddBsrcode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents btnNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents DGVBankMaster As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
End Class
