Imports DataAccessLayer
Imports DataAccessLayer.ClsSalaryCalculation

Partial Public Class frmClubFacilityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    'error provider declaration
    Private ErrProv(23), CompErrProv(23) As ErrorProvider
    Private Counter As Integer = 0 'this counter is used to populate each field name into the error provider
    Dim panelsizer As Integer = 40
    Dim btnloc As Integer = 71
    Dim labelloc As Integer = 89
    'object added
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' Field initializers run in declaration order before the constructor body, so empid must stay
    ''' above this line, and this line above ParentRefID, which reads SalaryObject.Salaryid.
    ''' </summary>
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''public object declaration
    Public ParentRefID As String = ClsClientClubFacilityPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid) 'salary id
    ''' <summary>
    ''' Needs ParentRefID already set by the initializer above.
    ''' </summary>
    Public ClubFacilityPerquisiteDetails As New ClsClientClubFacilityPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

    Public PerquisiteCalculation As New Perquisites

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
            ' Placed in Finally so the base form is still disposed if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
