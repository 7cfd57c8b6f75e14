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
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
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
    Friend WithEvents ImportToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripDropDownButton1 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents ToolStripMenuItem4 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripButtonGetAllChalan As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButtonGetAllChalanStatus As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents BtnClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents BtnBinView As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents DgvOrgList As Telerik.WinControls.UI.RadGridView
    Friend WithEvents CommandBarButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsChallan281 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement2 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents CommandBarStripElement3 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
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
            components.Dispose()
        End If
        ' The base form is disposed on every path, even when there is no container, so the window
        ' handle and the child controls are always released.
        MyBase.Dispose(disposing)
    End Sub

End Class
