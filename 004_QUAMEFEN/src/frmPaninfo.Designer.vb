<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaninfo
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
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnModify As Telerik.WinControls.UI.RadButton
    Friend WithEvents TextBox4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ChkAll As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents btnClear As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmbSearch As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BtnHelp As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblInvalidPan As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblUpdatePan As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblpanupdatecount2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DGDeducteePan As Telerik.WinControls.UI.RadGridView
    Public WithEvents DGUpdatePanGrid As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPropertyGrid1 As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents RadPanel2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanel3 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanel4 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents btnRevert As Telerik.WinControls.UI.RadButton
End Class
