' Fields and constructor for the ESOP perquisite form, whose initializers chain from the current
' deductee's salary record to a parent reference ID and then to the perquisite details loaded for
' it.
Imports DataAccessLayer
Partial Public Class frmESOPPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    Dim ErrProv(23) As ErrorProvider
    Private CompErrProv(23) As ErrorProvider
    Dim Counter As Integer = 0
    Dim panelsizer As Integer = 40
    Dim btnloc As Integer = 71
    Dim labelloc As Integer = 89
    Private IsFormLoaded As Boolean = False

    Private empid As String = My.Settings.G_DeducteeID
    Private SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' Field initializers run in declaration order before InitializeComponent, so this line must
    ''' follow SalaryObject and come before EsopPerquisiteDetailss, which reads ParentRefID.
    ''' </summary>
    Public ParentRefID As String = ClsClientEsopPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public EsopPerquisiteDetailss As New ClsClientEsopPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
    Public PerquisiteCalculation As New ClsSalaryCalculation.Perquisites

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs in Finally so the base cleanup still happens if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
