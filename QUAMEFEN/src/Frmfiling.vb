' Builds the filing screen's controls and owns their lifetime. InitializeComponent creates every
' control, docks the tab control to fill the form, and puts the command bar above it. It places
' one grid or browser on each tab page and wires the binding navigator to BindingSource1. The
' Review page holds the five-column summary grid, with a panel holding a text box and the Export
' button. Dispose releases the components container, which holds BindingSource1 and Timer1.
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
    ''' <summary>
    ''' The items are added as Q1 to Q4 in that order, so index 0 is Q1. The load code depends on
    ''' this when it selects gCurrentQuarter - 1.
    ''' </summary>
    Friend WithEvents ToolStripComboBoxQuarter As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton7 As Telerik.WinControls.UI.CommandBarDropDownButton
    ''' <summary>
    ''' This item and the next sit under the Print / Open drop-down, and the load code disables both
    ''' when the form opens.
    ''' </summary>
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
    ''' <summary>
    ''' The load code finds this page by the string "TabPage4", not through this field. Changing its
    ''' Name would leave the page on the tab control.
    ''' </summary>
    Friend WithEvents TabPage4 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TabPage1 As Telerik.WinControls.UI.RadPageViewPage
    ''' <summary>
    ''' This page and the next are added to the tab control here, but the load code removes them
    ''' before the form is shown.
    ''' </summary>
    Friend WithEvents TbPageWarning As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TbPageReview As Telerik.WinControls.UI.RadPageViewPage
    ''' <summary>
    ''' ColumnCount of 5 matches the summary layout, which writes cells 0 to 4 in each row. Headers
    ''' are hidden because the label rows play that part.
    ''' </summary>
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
    ''' <summary>
    ''' The page-size choices are stored as strings, from "24" to "1000".
    ''' </summary>
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' Because it is built with Me.components, this source is released by the container in Dispose,
    ''' and so is Timer1.
    ''' </summary>
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement
    ''' <summary>
    ''' These two extra rows are added to the command bar with no strips in them.
    ''' </summary>
    Friend WithEvents CommandBarRowElement3 As Telerik.WinControls.UI.CommandBarRowElement

    ''' <summary>
    ''' Fields declared with Dim are Private to the form. The Public fields below can be read and
    ''' replaced by other code holding this form.
    ''' </summary>
    Dim Orgid As String
    Dim finyear As Integer
    ''' <summary>
    ''' Declared as String, so whole-number assignments are stored as text.
    ''' </summary>
    Dim qtr As String
    Dim sreturnform As String
    ''' <summary>
    ''' Holds the Salary page after the load code takes it off the tab control, so the page object
    ''' stays reachable.
    ''' </summary>
    Dim TPANX2 As RadPageViewPage
    Dim FillingObject As ClsDLFilling
    Dim Tabpagewarning As RadPageViewPage
    ''' <summary>
    ''' These salary counts are added to validpan and Pannotavbl to give the totals shown in the
    ''' review grid's row 2.
    ''' </summary>
    Public PannotavblSalary As Integer
    Public validpanSalary As Integer

    ''' <summary>
    ''' Integer fields start at 0. The three Double fields can hold fractional values, unlike the
    ''' Integer counters.
    ''' </summary>
    Public Pannotavbl As Integer
    Public validpan As Integer
    Public lateDeposit As Double
    ''' <summary>
    ''' The review grid shows this value, lateDeposit, and their sum. For example, 1200.50 plus 300
    ''' shows 1500.50.
    ''' </summary>
    Public Latededuction As Double
    Public ChMatch As Integer
    ''' <summary>
    ''' Any value above 0 enables the Export button, even when every default table is empty.
    ''' </summary>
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
            ' Disposing the container also disposes every component created with it, here
            ' BindingSource1 and Timer1.
            components.Dispose()
        End If
        ' This runs on both paths, so the base RadForm always releases its own window handle and
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RichTextBoxOutput = New System.Windows.Forms.RichTextBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.WBWarning = New System.Windows.Forms.WebBrowser()
        Me.LblValidIndicator = New Telerik.WinControls.UI.RadLabel()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.ToolStripLabel3 = New Telerik.WinControls.UI.CommandBarLabel()
        Me.ToolStripComboBoxQuarter = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton7 = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.ToolStripButton4 = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolStripButton5 = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolStripButton6 = New Telerik.WinControls.UI.RadMenuItem()
        Me.TstrPrintWarningPage = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlExportExcel = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripUploadFile = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripDPN = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButtonClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsBtnGetLink = New Telerik.WinControls.UI.CommandBarButton()
        Me.DataGridViewChallan = New Telerik.WinControls.UI.RadGridView()
        Me.DataGridViewDeductee = New Telerik.WinControls.UI.RadGridView()
        Me.DataGridViewSalary = New Telerik.WinControls.UI.RadGridView()
        Me.TabControl1 = New Telerik.WinControls.UI.RadPageView()
        Me.TabPage2 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.TabPage3 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.TabPage4 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.TabPage1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.TbPageWarning = New Telerik.WinControls.UI.RadPageViewPage()
        Me.TbPageReview = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DGV = New Telerik.WinControls.UI.RadGridView()
        Me.RadTextBox1 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator()
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.CommandBarRowElement2 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement3 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.SuspendLayout()
        Me.RichTextBoxOutput.Name = "RichTextBoxOutput"
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WBWarning.Name = "WBWarning"
        Me.LblValidIndicator.Text = ""
        Me.LblValidIndicator.Name = "LblValidIndicator"
        Me.LblValidIndicator.AutoSize = True
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.ToolStripLabel3.Text = "Quarter"
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripComboBoxQuarter.Name = "ToolStripComboBoxQuarter"
        Me.ToolStripButton2.Text = "Generate"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton7.Text = "Print / Open"
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton4.Text = "Print FVU Output"
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton5.Text = "Open Form 27A"
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton6.Text = "Open Return Folder"
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.TstrPrintWarningPage.Text = "Print Warning Page"
        Me.TstrPrintWarningPage.Name = "TstrPrintWarningPage"
        Me.ToolStripButton1.Text = "Form 27A"
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.TlExportExcel.Text = "Export to Excel"
        Me.TlExportExcel.Name = "TlExportExcel"
        Me.ToolStripUploadFile.Text = "Upload Return"
        Me.ToolStripUploadFile.Name = "ToolStripUploadFile"
        Me.ToolStripDPN.Text = "Review"
        Me.ToolStripDPN.Name = "ToolStripDPN"
        Me.ToolStripButtonClose.Text = "Close"
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        Me.TlsBtnGetLink.Text = "Get CSI File"
        Me.TlsBtnGetLink.Name = "TlsBtnGetLink"
        Me.DataGridViewChallan.Name = "DataGridViewChallan"
        Me.DataGridViewDeductee.Name = "DataGridViewDeductee"
        Me.DataGridViewSalary.Name = "DataGridViewSalary"
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage2.Text = "Tab Page2"
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage3.Text = "Tab Page3"
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage4.Text = "Tab Page4"
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage1.Text = "Tab Page1"
        Me.TabPage1.Name = "TabPage1"
        Me.TbPageWarning.Text = "Tb Page Warning"
        Me.TbPageWarning.Name = "TbPageWarning"
        Me.TbPageReview.Text = "Tb Page Review"
        Me.TbPageReview.Name = "TbPageReview"
        Me.DGV.Name = "DGV"
        Me.DGV.ColumnCount = 5
        Me.DGV.ColumnHeadersVisible = False
        Me.RadTextBox1.Name = "RadTextBox1"
        Me.RadTextBox1.Size = New System.Drawing.Size(160, 22)
        Me.RadPanel1.Name = "RadPanel1"
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigatorCountItem.Text = "of {0}"
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorMoveFirstItem.Text = "First"
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMovePreviousItem.Text = "Previous"
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorMoveNextItem.Text = "Next"
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveLastItem.Text = "Last"
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripLabel1.Text = "Records per page"
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.TabControl1)
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.DataGridViewChallan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage2.Controls.Add(Me.DataGridViewChallan)
        Me.DataGridViewDeductee.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage3.Controls.Add(Me.DataGridViewDeductee)
        Me.BindingNavigator1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabPage3.Controls.Add(Me.BindingNavigator1)
        Me.DataGridViewSalary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage4.Controls.Add(Me.DataGridViewSalary)
        Me.RichTextBoxOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage1.Controls.Add(Me.RichTextBoxOutput)
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage1.Controls.Add(Me.WebBrowser1)
        Dim flow1 As New System.Windows.Forms.FlowLayoutPanel()
        flow1.AutoSize = True
        flow1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        flow1.Dock = System.Windows.Forms.DockStyle.Top
        flow1.Controls.Add(Me.LblValidIndicator)
        Me.TabPage1.Controls.Add(flow1)
        Me.WBWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TbPageWarning.Controls.Add(Me.WBWarning)
        Me.DGV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TbPageReview.Controls.Add(Me.DGV)
        Dim flow2 As New System.Windows.Forms.FlowLayoutPanel()
        flow2.AutoSize = True
        flow2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        flow2.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadPanel1.AutoSize = True
        Me.RadPanel1.MinimumSize = New System.Drawing.Size(300, 40)
        flow2.Controls.Add(Me.RadPanel1)
        Me.TbPageReview.Controls.Add(flow2)
        Dim flow3 As New System.Windows.Forms.FlowLayoutPanel()
        flow3.AutoSize = True
        flow3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        flow3.Dock = System.Windows.Forms.DockStyle.Fill
        flow3.Controls.Add(Me.RadTextBox1)
        Me.RadPanel1.Controls.Add(flow3)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripLabel3)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripComboBoxQuarter)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton7)
        Me.ToolStripButton7.Items.Add(Me.ToolStripButton4)
        Me.ToolStripButton7.Items.Add(Me.ToolStripButton5)
        Me.ToolStripButton7.Items.Add(Me.ToolStripButton6)
        Me.ToolStripButton7.Items.Add(Me.TstrPrintWarningPage)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton1)
        Me.CommandBarStripElement1.Items.Add(Me.TlExportExcel)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripUploadFile)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripDPN)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButtonClose)
        Me.CommandBarStripElement1.Items.Add(Me.TlsBtnGetLink)
        Me.TabControl1.Pages.Add(Me.TabPage2)
        Me.TabControl1.Pages.Add(Me.TabPage3)
        Me.TabControl1.Pages.Add(Me.TabPage4)
        Me.TabControl1.Pages.Add(Me.TabPage1)
        Me.TabControl1.Pages.Add(Me.TbPageWarning)
        Me.TabControl1.Pages.Add(Me.TbPageReview)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorCountItem)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorMoveFirstItem)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorMovePreviousItem)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorSeparator)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorPositionItem)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorSeparator1)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorMoveNextItem)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorMoveLastItem)
        Me.BindingNavigator1.Items.Add(Me.BindingNavigatorSeparator2)
        Me.BindingNavigator1.Items.Add(Me.ToolStripComboBox1)
        Me.BindingNavigator1.Items.Add(Me.ToolStripLabel1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement2)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement3)
        Me.TabPage1.Text = "FVU Output"
        Me.TabPage2.Text = "Challan"
        Me.TabPage3.Text = "Deductee"
        Me.TabPage4.Text = "Salary"
        Me.TbPageWarning.Text = "Warning"
        Me.TbPageReview.Text = "Review"
        Me.ToolStripComboBoxQuarter.Items.AddRange(New String() {"Q1", "Q2", "Q3", "Q4"})
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"24", "50", "100", "500", "1000"})
        Me.BindingNavigator1.BindingSource = Me.BindingSource1
        Me.BindingNavigator1.CountItem = Me.BindingNavigatorCountItem
        Me.BindingNavigator1.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.BindingNavigator1.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.BindingNavigator1.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.BindingNavigator1.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.BindingNavigator1.PositionItem = Me.BindingNavigatorPositionItem
        Me.btnExport = New Telerik.WinControls.UI.RadButton() : Me.btnExport.Name = "btnExport" : Me.btnExport.Text = "Export" : flow3.Controls.Add(Me.btnExport)
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Name = "Frmfiling"
        Me.Text = "Generate Return"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
