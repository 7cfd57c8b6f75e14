' Sets up the perquisite form's data objects through field initializers that run in declaration
' order, before InitializeComponent: the deductee ID from settings builds the salary details
' object, whose Salaryid gives the parent reference ID that builds the perquisite details object.
' Dispose then releases designer components before the base form.
Imports Telerik.WinControls

Partial Public Class frmAnyOtherPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    Dim ErrProv(23) As System.Windows.Forms.ErrorProvider
    Dim CompErrProv(23) As System.Windows.Forms.ErrorProvider
    Dim Counter As Integer = 1
    Private panelsizer As Integer = 40
    Private btnloc As Integer = 71
    Private labelloc As Integer = 89
    Private IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    Private SalaryObject As DataAccessLayer.ClsDLSalaryDetails = New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' Reads SalaryObject, so this declaration must stay below it.
    ''' </summary>
    Public ParentRefID As String = DataAccessLayer.ClsClientAnyOtherPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public AnyOtherPerquisiteDetails2021 As DataAccessLayer.ClsClientAnyOtherPerquisiteDetails2021 = New DataAccessLayer.ClsClientAnyOtherPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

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
            ' Sits in Finally so the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
