' Declares the controls and shared fields of a Telerik RadForm partial class: six text boxes, a
' company drop-down, a command bar with three buttons and two standard radio buttons. It also
' holds string fields for address parts, tax amounts, contact details and identifiers, plus one
' OleDb reader, all shared by the class's methods.
Imports DataAccessLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TaxChallan
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in this class attach to these controls' events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents TextBox285 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox286 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox287 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox288 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox289 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBox290 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtcompanies As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents TlsBtnEFiling As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
    ''' <summary>
    ''' These are standard WinForms radio buttons, not Telerik controls, so they follow WinForms
    ''' styling and events.
    ''' </summary>
    Friend WithEvents rb4 As RadioButton
    Friend WithEvents rb3 As RadioButton

    ''' <summary>
    ''' An open reader keeps its connection busy, so it should be closed before it is reassigned.
    ''' </summary>
    Dim dr As OleDb.OleDbDataReader
    Public section As String
    Public assyr As String
    Public SelectedRowId As String
    Public phone As String
    Public stdcode As String
    Public length As Integer
    Public dateDeposit As String
    Public D_OrgCode As String
    Public InWords As String
    Private formcode As String
    Friend tan As String
    Friend Assyear As String
    Friend Assofficer As String
    Friend OrgName As String
    Friend flat As String
    Friend PO As String
    Friend dist As String
    Friend premises As String
    Friend area As String
    Friend pin As String
    Friend orgtype As String
    ''' <summary>
    ''' Amounts are kept as strings, so arithmetic needs conversion, and CDec("") throws
    ''' InvalidCastException.
    ''' </summary>
    Friend IncmTax As String
    Friend Surcharge As String
    Friend Penalty As String
    Friend EduCess As String
    Friend Shec As String
    Friend Interest As String
    Friend Other As String
    Friend Email As String
    Friend mobile As String
    ''' <summary>
    ''' An Integer rather than a string, so it starts at 0.
    ''' </summary>
    Friend stateindex As Integer
    Friend FeeDep As String
End Class
