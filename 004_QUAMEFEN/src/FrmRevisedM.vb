Imports GenricClass
Imports System.Web.Script.Serialization
Imports Telerik.WinControls.UI
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls. Assigning a new instance to one of
    ''' these fields moves its handlers from the old object to the new one, and assigning Nothing
    ''' detaches them.
    ''' </summary>
    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents PnlMain As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripStatusLabel2 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator5 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripStatusLabel4 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator6 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripStatusLabel6 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator7 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripStatusLabel8 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator8 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripStatusLabel10 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents RadPageView2 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents RadPageViewPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadPageViewPage2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageExit As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadPanel6 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButton2 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel5 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButton1 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel11 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButton7 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel10 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButton6 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel9 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButton5 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadToggleButton4 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel7 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButton3 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel15 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents MnuPrintWarningFile As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel14 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents MnuPrintFVUFile As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel13 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents AToolStripMenuItem1 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel12 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents GetFileToolStripMenuItem As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPanel3 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadLabelElement1 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator1 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents ToolStripStatusLabelVersion As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents RadPanelImpDataBank As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButtonImpDataBank As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents RadPnlUploadTDSReturn As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadToggleButtonUploadTdsReturn As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents object_858b8f5c_8235_4170_bbf6_7cb1417486e8 As Telerik.WinControls.RootRadElement
    Friend WithEvents RadOnlineSupport As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadToggleButton8 As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents PnlSal As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanel2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents CommandBarSeparator2 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents RadLabelElement2 As Telerik.WinControls.UI.RadLabelElement

    Public fTab As FrmMDI

    Private ScrWid As Integer
    Private ScrHit As Integer
    ''' <summary>
    ''' These tables are Public fields, so other forms can read or replace them directly. A change
    ''' made through any reference is seen by every holder of the same instance.
    ''' </summary>
    Public ChapviaDetailsRevised, ChapviaCCFDetailsRevised As Data.DataTable

    ''' <summary>
    ''' Public for the same reason: code outside this form may swap these tables, so code here
    ''' should not keep an older reference across steps.
    ''' </summary>
    Public fillingLandlordRevised, fillingLenderRevised, fillingSuperannuationRevised As Data.DataTable

    Public ExemptSectionAllowDetails As Data.DataTable

    Private sr As System.IO.StreamWriter
    Private ClosePrv As Boolean
    Private iVer As Integer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Dispose can be called more than once, so the code here must do nothing harmful on a
        ' second call.
        Try
            ' components stays Nothing when the designer adds no non-visual components, so the
            ' check avoids a NullReferenceException. When disposing is False the call comes from
            ' the finalizer, and other managed objects must not be touched then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block makes the base RadForm release its handle and child controls even
            ' when disposing the component container throws; without it a failure there would
            ' leave the form half disposed.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
