' Declares a Telerik form for conveyance perquisite details whose field initializers, which run
' before InitializeComponent, load the current deductee's salary record for the current financial
' year, look up a parent reference from its salary ID, and use that reference to set the yearly
' flag and build the details object.
Imports Telerik.WinControls.UI
Imports System.ComponentModel
Imports DataAccessLayer
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAutomotiveConveyancePerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is still disposed even if disposing the component
            ' list throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtExpenditureEmployer3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpenditureEmployer2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExpenditureEmployer1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel3 As Windows.Forms.Panel
    Friend WithEvents Panel4 As Windows.Forms.Panel

    Private IsFormLoaded As Boolean = False
    Private empid As String = My.Settings.G_DeducteeID
    Private SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' Initializers run top to bottom, so SalaryObject must stay above this line and ParentRefID
    ''' above the two fields that read it.
    ''' </summary>
    Public ParentRefID As String = ClsClientAutomotiveConveyancePerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Private IsYearly As Boolean = ClsClientAutomotiveConveyancePerquisiteDetails2021.IsYearly(ParentRefID)
    Public AutomotiveConveyancePerquisiteDetails As New ClsClientAutomotiveConveyancePerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
    Private SelectedTextBox As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
