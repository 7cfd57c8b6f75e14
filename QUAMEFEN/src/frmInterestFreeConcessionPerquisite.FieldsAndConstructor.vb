Imports DataAccessLayer
Imports LicenseModule
Imports GenricClass
Imports System.Windows.Forms
Partial Public Class frmInterestFreeConcessionPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    ''' <summary>
    ''' Bound 23 gives 24 slots each, indexes 0 to 23.
    ''' </summary>
    Dim ErrProv(23), CompErrProv(23) As ErrorProvider
    Dim Counter As Integer = 0 '-- Error Provider Counter
    Dim panelsizer As Integer = 40 'Default Panel Height
    Dim btnloc As Integer = 71 'Default Button Coords
    Dim labelloc As Integer = 89 'Default Label Coords..for dynamic control Manipulation
    Dim IsFormLoaded As Boolean = False
    Private empid As String = My.Settings.G_DeducteeID()
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' Initializers run in declaration order, so this must stay below SalaryObject and above the
    ''' loan details; moving either up would pass an unset value.
    ''' </summary>
    Public ParentRefID As String = ClsClientInterestFreeConcessionalLoanPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public InterestFreeConcessionalLoanPerquisiteDetails As New ClsClientInterestFreeConcessionalLoanPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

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
            ' Runs even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
