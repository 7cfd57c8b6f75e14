' Declares the state of the credit card perquisite form: error provider arrays, layout counters,
' and a chain of field initializers that loads salary details for the current deductee and
' financial year, then the credit card perquisite details keyed by the matching parent reference
' ID.
Imports DataAccessLayer.ClsSalaryCalculation
Imports DataAccessLayer.ClsClientCreditCardPerquisiteDetails2021
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports GenricClass

Partial Public Class frmCreditCardPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    Private ErrProv(23) As ErrorProvider
    ''' <summary>
    ''' Each array has 24 slots, indexes 0 to 23, all starting as Nothing.
    ''' </summary>
    Private CompErrProv(23) As ErrorProvider

    Private Counter As Integer = 0
    Private panelsizer As Integer = 40
    Private btnloc As Integer = 71
    Private labelloc As Integer = 89

    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' Field initializers run in declaration order before InitializeComponent, so empid must
    ''' precede SalaryObject, whose Salaryid produces ParentRefID, which keys
    ''' CreditCardPerquisiteDetails.
    ''' </summary>
    Private SalaryObject As New ClsDLSalaryDetails(empid, modCommon.gCurrentFinyear, False)
    Public ParentRefID As String = GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public CreditCardPerquisiteDetails As New ClsClientCreditCardPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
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
            ' Sits in Finally so the base form is disposed even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
