Partial Class FrmRegular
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

    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents RadLabelElement1 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents lblFinYearValue As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator2 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents CommandBarSeparator1 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents lblQuarter As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator3 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents RadLabelElement2 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator4 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents LblDeducteesPANValue As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents RadMenuItem12 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem17 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents MnuCreateOrg As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuHome As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents MnuEditOrg As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem4 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents MnuChallan24Q As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem7 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem8 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem9 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem10 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem5 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem11 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem13 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem14 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem15 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem16 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem18 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem19 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Public WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents PageExit As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageHelp As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageReports As Telerik.WinControls.UI.RadPageViewPage
    Private WithEvents RadTreeView3 As Telerik.WinControls.UI.RadTreeView
    Friend WithEvents PageData As Telerik.WinControls.UI.RadPageViewPage
    Private WithEvents RadTreeView2 As Telerik.WinControls.UI.RadTreeView
    Friend WithEvents PageGen As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents Page27EQ As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents Page27Q As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents Page24Q As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageOrg As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents Page26Q As Telerik.WinControls.UI.RadPageViewPage
    Private WithEvents RadTreeView4 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView5 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView7 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView6 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView1 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView8 As Telerik.WinControls.UI.RadTreeView
End Class
