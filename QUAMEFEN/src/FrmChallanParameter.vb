' Holds the designer half of a Telerik challan list form: the control fields, eight text fields
' for summary totals, Dispose, and InitializeComponent, which builds the screen.
' InitializeComponent creates every control first, then suspends layout. It sets names and
' captions, nests items into command bar rows, strips and drop-downs, docks them, and resumes
' layout at the end. A two-row command bar docks at the top, and a panel fills the rest, with a
' hidden BindingNavigator above a read-only grid. The navigator and the BindingSource are built on
' the components container, which Dispose releases.
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.Web.Script.Serialization
Imports System.Net.Http.Headers
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports GenricClass

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmChallanParameter
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls. Assigning a new object to one of
    ''' these fields moves those handlers off the old object and onto the new one.
    ''' </summary>
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    ''' <summary>
    ''' Row one holds only CommandBarStripElement1, which carries the action buttons from New
    ''' through Close in left-to-right order.
    ''' </summary>
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    ''' <summary>
    ''' Filled with Q1 to Q4 as plain strings and placed alone on strip three. Row two adds that
    ''' strip before the search strip, so this list sits leftmost on the row.
    ''' </summary>
    Friend WithEvents TlsCmbQuarter As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsNewChln As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsEditChln As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsDeleteChallan As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsReport As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripLabel3 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents TlsSearchType As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents TlsSearch As Telerik.WinControls.UI.CommandBarTextBox
    Friend WithEvents TlsGo As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsExportImport As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ExportToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    ''' <summary>
    ''' Despite the name, this item is captioned Export with Data and sits under the Export
    ''' drop-down beside Export Structure.
    ''' </summary>
    Friend WithEvents ImportToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripDropDownButton1 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ToolStripMenuItem4 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripButtonGetAllChalan As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButtonGetAllChalanStatus As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    ''' <summary>
    ''' Has empty text and is collapsed, so it takes no space on the strip although it stays in the
    ''' item list.
    ''' </summary>
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents BtnClose As Telerik.WinControls.UI.CommandBarButton
    ''' <summary>
    ''' Captioned BIN View but collapsed at startup, so showing it needs its Visibility set back.
    ''' </summary>
    Friend WithEvents BtnBinView As Telerik.WinControls.UI.CommandBarButton
    ''' <summary>
    ''' Read-only with no add-new row. It is brought to front after the navigator, so its Fill dock
    ''' takes only the space the Top-docked navigator leaves.
    ''' </summary>
    Friend WithEvents DgvOrgList As Telerik.WinControls.UI.RadGridView
    Friend WithEvents CommandBarButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsChallan281 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement2 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents CommandBarStripElement3 As Telerik.WinControls.UI.CommandBarStripElement
    ''' <summary>
    ''' Built on the components container, so Dispose releases it, and the navigator is bound to it.
    ''' </summary>
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Hidden at startup. Its move buttons, position box and count label act on BindingSource1 only
    ''' because they are assigned to its item properties.
    ''' </summary>
    Friend WithEvents BindingNavigator1 As System.Windows.Forms.BindingNavigator
    ''' <summary>
    ''' The navigator writes the record count into the {0} placeholder.
    ''' </summary>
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
    ''' Offers page sizes 24, 50, 100, 200 and 500 as strings, so any numeric use needs a
    ''' conversion.
    ''' </summary>
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel

#Region "Global Declaration"

    Dim LoadType As Boolean

    ''' <summary>
    ''' The array stays Nothing until it is sized or assigned, so reading its Length before that
    ''' throws.
    ''' </summary>
    Dim ChallanId() As String

    ''' <summary>
    ''' The summary totals are kept as text, so any sum needs a numeric conversion first. An empty
    ''' or non-numeric value will not convert.
    ''' </summary>
    Dim SummaryTaxActualDeposited As String
    Dim SummaryIncomeTax As String
    Dim SummarySurcharge As String
    Dim SummaryEducationCess As String
    Dim SummaryInterest As String
    Dim SummaryFee As String
    Dim SummaryOthers As String
    Dim SummaryTotalAmount As String


#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the managed container is released here, and only when called from Dispose rather
        ' than the finalizer, since other managed objects may already be finalized on that path.
        ' The container stays Nothing when the form holds no components that need disposing.
        If disposing AndAlso components IsNot Nothing Then
            ' This also disposes BindingSource1 and BindingNavigator1, which joined the container
            ' when they were created.
            components.Dispose()
        End If
        ' The base form is disposed on every path, even when there is no container, so the window
        ' handle and the child controls are always released.
        MyBase.Dispose(disposing)
    End Sub


    'The designer's layout is not in the repository: every declared control is created here and placed
    'in the plainest way, where the code uses it (command bars on top, page navigator over the challan grid).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.TlsCmbQuarter = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.TlsNewChln = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsEditChln = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsDeleteChallan = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsReport = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripLabel3 = New Telerik.WinControls.UI.CommandBarLabel()
        Me.TlsSearchType = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.TlsSearch = New Telerik.WinControls.UI.CommandBarTextBox()
        Me.TlsGo = New Telerik.WinControls.UI.CommandBarButton()
        Me.TlsExportImport = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.ExportToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolStripDropDownButton1 = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.ToolStripMenuItem4 = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolStripButtonGetAllChalan = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButtonGetAllChalanStatus = New Telerik.WinControls.UI.CommandBarButton()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.CommandBarButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.BtnClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.BtnBinView = New Telerik.WinControls.UI.CommandBarButton()
        Me.DgvOrgList = New Telerik.WinControls.UI.RadGridView()
        Me.CommandBarButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsChallan281 = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarRowElement2 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement2 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarStripElement3 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator(Me.components)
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
        Me.SuspendLayout()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.TlsCmbQuarter.Name = "TlsCmbQuarter"
        Me.TlsNewChln.Name = "TlsNewChln" : Me.TlsNewChln.Text = "New"
        Me.TlsEditChln.Name = "TlsEditChln" : Me.TlsEditChln.Text = "Edit"
        Me.TlsDeleteChallan.Name = "TlsDeleteChallan" : Me.TlsDeleteChallan.Text = "Delete"
        Me.TlsReport.Name = "TlsReport" : Me.TlsReport.Text = "Report"
        Me.ToolStripButton2.Name = "ToolStripButton2" : Me.ToolStripButton2.Text = "Show All"
        Me.ToolStripLabel3.Name = "ToolStripLabel3" : Me.ToolStripLabel3.Text = "Search"
        Me.TlsSearchType.Name = "TlsSearchType"
        Me.TlsSearch.Name = "TlsSearch"
        Me.TlsGo.Name = "TlsGo" : Me.TlsGo.Text = "Go"
        Me.TlsExportImport.Name = "TlsExportImport" : Me.TlsExportImport.Text = "Export"
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem" : Me.ExportToolStripMenuItem.Text = "Export Structure"
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem" : Me.ImportToolStripMenuItem.Text = "Export with Data"
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1" : Me.ToolStripDropDownButton1.Text = "Import"
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4" : Me.ToolStripMenuItem4.Text = "Import from Excel"
        Me.ToolStripButtonGetAllChalan.Name = "ToolStripButtonGetAllChalan" : Me.ToolStripButtonGetAllChalan.Text = "Get All Challans"
        Me.ToolStripButtonGetAllChalanStatus.Name = "ToolStripButtonGetAllChalanStatus" : Me.ToolStripButtonGetAllChalanStatus.Text = "Get Challan Status"
        Me.RadPanel1.Name = "RadPanel1"
        Me.CommandBarButton1.Name = "CommandBarButton1" : Me.CommandBarButton1.Text = ""
        Me.BtnClose.Name = "BtnClose" : Me.BtnClose.Text = "Close"
        Me.BtnBinView.Name = "BtnBinView" : Me.BtnBinView.Text = "BIN View"
        Me.DgvOrgList.Name = "DgvOrgList"
        Me.CommandBarButton2.Name = "CommandBarButton2" : Me.CommandBarButton2.Text = "Attach Files"
        Me.tlsChallan281.Name = "tlsChallan281" : Me.tlsChallan281.Text = "Challan 281"
        Me.CommandBarRowElement2.Name = "CommandBarRowElement2"
        Me.CommandBarStripElement2.Name = "CommandBarStripElement2"
        Me.CommandBarStripElement3.Name = "CommandBarStripElement3"
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem" : Me.BindingNavigatorCountItem.Text = "of {0}"
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem" : Me.BindingNavigatorMoveFirstItem.Text = "<<"
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem" : Me.BindingNavigatorMovePreviousItem.Text = "<"
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem" : Me.BindingNavigatorMoveNextItem.Text = ">"
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem" : Me.BindingNavigatorMoveLastItem.Text = ">>"
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripLabel1.Name = "ToolStripLabel1" : Me.ToolStripLabel1.Text = "Page Size"
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsNewChln, Me.TlsEditChln, Me.TlsDeleteChallan, Me.TlsReport, Me.TlsExportImport, Me.ToolStripDropDownButton1, Me.ToolStripButtonGetAllChalan, Me.ToolStripButtonGetAllChalanStatus, Me.tlsChallan281, Me.BtnBinView, Me.CommandBarButton2, Me.CommandBarButton1, Me.BtnClose})
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement2)
        Me.CommandBarRowElement2.Strips.Add(Me.CommandBarStripElement3)
        Me.CommandBarStripElement3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsCmbQuarter})
        Me.CommandBarRowElement2.Strips.Add(Me.CommandBarStripElement2)
        Me.CommandBarStripElement2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel3, Me.TlsSearchType, Me.TlsSearch, Me.TlsGo, Me.ToolStripButton2})
        Me.TlsExportImport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportToolStripMenuItem, Me.ImportToolStripMenuItem})
        Me.ToolStripDropDownButton1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4})
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.ToolStripLabel1, Me.ToolStripComboBox1})
        Me.Controls.Add(Me.RadCommandBar1) : Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top : Me.RadCommandBar1.BringToFront()
        Me.Controls.Add(Me.RadPanel1) : Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill : Me.RadPanel1.BringToFront()
        Me.RadPanel1.Controls.Add(Me.BindingNavigator1) : Me.BindingNavigator1.Dock = System.Windows.Forms.DockStyle.Top : Me.BindingNavigator1.BringToFront()
        Me.RadPanel1.Controls.Add(Me.DgvOrgList) : Me.DgvOrgList.Dock = System.Windows.Forms.DockStyle.Fill : Me.DgvOrgList.BringToFront()
        Me.CommandBarButton1.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Me.BtnBinView.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Me.TlsCmbQuarter.Items.Add("Q1") : Me.TlsCmbQuarter.Items.Add("Q2") : Me.TlsCmbQuarter.Items.Add("Q3") : Me.TlsCmbQuarter.Items.Add("Q4")
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"24", "50", "100", "200", "500"})
        Me.BindingNavigator1.MoveFirstItem = Me.BindingNavigatorMoveFirstItem : Me.BindingNavigator1.MovePreviousItem = Me.BindingNavigatorMovePreviousItem : Me.BindingNavigator1.MoveNextItem = Me.BindingNavigatorMoveNextItem : Me.BindingNavigator1.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.BindingNavigator1.PositionItem = Me.BindingNavigatorPositionItem : Me.BindingNavigator1.CountItem = Me.BindingNavigatorCountItem : Me.BindingNavigator1.BindingSource = Me.BindingSource1 : Me.BindingNavigator1.Visible = False
        Me.DgvOrgList.ReadOnly = True : Me.DgvOrgList.AllowAddNewRow = False
        Me.ClientSize = New System.Drawing.Size(1100, 600)
        Me.Name = "FrmChallanParameter"
        Me.Text = "Challan Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
