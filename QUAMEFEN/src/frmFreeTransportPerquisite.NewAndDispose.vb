' Holds the form's data and lifetime: field initializers load the current deductee's salary record
' for the current financial year, get the parent reference from its salary ID, then load the
' free-transport perquisite details for that reference. The constructor only builds the designer
' controls, and Dispose frees the component container before base cleanup.
Imports DataAccessLayer
Imports System.Windows.Forms
Imports Telerik.WinControls

Partial Public Class frmFreeTransportPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Dim ErrProv(23) As Windows.Forms.ErrorProvider
    Dim CompErrProv(23) As Windows.Forms.ErrorProvider
    Dim Counter As Integer = 0
    Dim panelsizer As Integer = 40
    Dim btnloc As Integer = 71
    Dim labelloc As Integer = 89
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' Instance field initializers run in declaration order, so SalaryObject is built before its
    ''' Salaryid is read here.
    ''' </summary>
    Public ParentRefID As String = ClsClientFreeTransportPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public FreeTransportPerquisiteDetails As New ClsClientFreeTransportPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form is still disposed if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''Required by the Windows Form Designer

End Class
