' Partial form class that prepares domestic servant perquisite data when the form is constructed:
' it builds a salary object for the configured deductee and current financial year, looks up a
' parent reference ID from that salary's ID, and loads the perquisite details for that reference
' and the current user.
Imports System.Windows.Forms
Imports DataAccessLayer
Imports QUAMEFEN.modCommon
Imports Telerik.WinControls

Partial Public Class frmDomesticServantPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    Dim ErrProv(23) As ErrorProvider
    ''' <summary>
    ''' A bound of 23 gives each array 24 slots, indexed 0 to 23.
    ''' </summary>
    Dim CompErrProv(23) As ErrorProvider
    Dim Counter As Integer = 0

    Dim panelsizer As Integer = 40
    Dim btnloc As Integer = 71
    Dim labelloc As Integer = 89
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' Field initializers run in declaration order before InitializeComponent, so empid must be set
    ''' before this line.
    ''' </summary>
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' This depends on SalaryObject already existing, and DomesticServantPerquisiteDetails in turn
    ''' depends on this value.
    ''' </summary>
    Public ParentRefID As String = ClsClientDomesticServantPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public DomesticServantPerquisiteDetails As New ClsClientDomesticServantPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block lets the base Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
