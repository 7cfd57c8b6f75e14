<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMDI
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

    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents PageExit As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageOpn As Telerik.WinControls.UI.RadPageViewPage
    Private WithEvents RadTreeView3 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView2 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView1 As Telerik.WinControls.UI.RadTreeView
    Friend WithEvents PnlMain As Telerik.WinControls.UI.RadPanel
    Friend WithEvents PnlDgv As Telerik.WinControls.UI.RadPanel
    Friend WithEvents DgvOrg As Telerik.WinControls.UI.RadGridView
    Friend WithEvents PnlSearch As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbFinYear As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CmbSearch As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadButton1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents TxtSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabelElement1 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator1 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents RadDock1 As Telerik.WinControls.UI.Docking.RadDock
    Friend WithEvents ToolWindow1 As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ToolTabStrip1 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents DocumentContainer1 As Telerik.WinControls.UI.Docking.DocumentContainer
    Friend WithEvents DocumentTabStrip1 As Telerik.WinControls.UI.Docking.DocumentTabStrip
    Friend WithEvents DocumentWindow1 As Telerik.WinControls.UI.Docking.DocumentWindow
    Friend WithEvents btnAddGrp As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmbgroup As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DemoBar As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents DemoLabel As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents lblVer As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator2 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents RadLabelElement2 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents PageServicePack As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents object_095acf13_b679_4279_9f21_10b348306454 As Telerik.WinControls.RootRadElement
    Public Shared WithEvents PageSwitchUser As Telerik.WinControls.UI.RadPageViewPage
    Public Shared WithEvents PageHelp As Telerik.WinControls.UI.RadPageViewPage
    Public Shared WithEvents PageAdmin As Telerik.WinControls.UI.RadPageViewPage
    Public Shared WithEvents PageImport As Telerik.WinControls.UI.RadPageViewPage
    Public Shared WithEvents PageLive As Telerik.WinControls.UI.RadPageViewPage
    Public Shared WithEvents PageBack As Telerik.WinControls.UI.RadPageViewPage
    Public Shared WithEvents PageOrg As Telerik.WinControls.UI.RadPageViewPage
End Class
