<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAddGroup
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

    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtgroupId As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtGroupName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtGroupCategry As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadGroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents DgGroup As Telerik.WinControls.UI.RadGridView
    Friend WithEvents txtGroupRemark As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents cmdnew As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents cmdsave As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents cmdDelete As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents cmdClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CmdEdit As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents PnlAdd As Telerik.WinControls.UI.RadPanel
    Friend WithEvents CmdCancel As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
End Class
