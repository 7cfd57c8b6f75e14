Imports System.Data.SqlClient
Imports System.ComponentModel
Imports DataAccessLayer
Imports System.Windows.Forms.VisualStyles
Imports Microsoft.VisualBasic.FileIO
Imports Telerik.WinControls.Data
Imports DigitalSignatureNET2012
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.Export
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frmfiling
    Inherits RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a new object to one of
    ''' these fields moves its handlers to that object.
    ''' </summary>
    Friend WithEvents RichTextBoxOutput As System.Windows.Forms.RichTextBox
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents WBWarning As System.Windows.Forms.WebBrowser
    Friend WithEvents LblValidIndicator As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripLabel3 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents ToolStripComboBoxQuarter As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton7 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ToolStripButton4 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripButton5 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripButton6 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents TstrPrintWarningPage As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlExportExcel As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripUploadFile As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripDPN As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButtonClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsBtnGetLink As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DataGridViewChallan As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DataGridViewDeductee As Telerik.WinControls.UI.RadGridView
    Friend WithEvents DataGridViewSalary As Telerik.WinControls.UI.RadGridView
    Friend WithEvents TabControl1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents TabPage2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TabPage3 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TabPage4 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TabPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TbPageWarning As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TbPageReview As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents DGV As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadTextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents BindingNavigator1 As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarRowElement3 As Telerik.WinControls.UI.CommandBarRowElement

    ''' <summary>
    ''' Fields declared with Dim are Private to the form. The Public fields below can be read and
    ''' replaced by other code holding this form.
    ''' </summary>
    Dim Orgid As String
    Dim finyear As Integer
    Dim qtr As String
    Dim sreturnform As String
    Dim TPANX2 As RadPageViewPage
    Dim FillingObject As ClsDLFilling
    Dim Tabpagewarning As RadPageViewPage
    Public PannotavblSalary As Integer
    Public validpanSalary As Integer

    ''' <summary>
    ''' Integer fields start at 0. The three Double fields can hold fractional values, unlike the
    ''' Integer counters.
    ''' </summary>
    Public Pannotavbl As Integer
    Public validpan As Integer
    Public lateDeposit As Double
    Public Latededuction As Double
    Public ChMatch As Integer
    Public UNChMatch As Integer
    Public ShDeduction As Double
    Public iNoDedShort As Integer
    Public OverbookCount As Integer



    Dim filepath As String

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are disposed only on an explicit Dispose. When the finalizer calls
        ' with disposing False, other managed objects may already be finalized and must not be
        ' touched. The Nothing check covers a form whose designer created no components container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on both paths, so the base RadForm always releases its own window handle and
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
