<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrimtAllDG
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

    Friend WithEvents TVEmp As System.Windows.Forms.TreeView
    Friend WithEvents btnspliter As System.Windows.Forms.PictureBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents TSPrint As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TSClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
End Class
