' Holds the state of a house rent allowance form. Field initializers chain from the deductee ID
' setting to salary details, then to a parent reference ID, then to the allowance objects.
Imports DataAccessLayer

Partial Public Class frmHouseRentAllowance
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    Public tabSelected As String = ""
    Dim IsFormLoaded As Boolean = False
    Private empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' Initializers run in declaration order before InitializeComponent, so empid must be set above
    ''' this line.
    ''' </summary>
    Private SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = ClsClientAllowanceHRDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Dim PeriodTypeID As Integer = 0
    Public ClientAllowanceSalaryDetails As New ClsClientAllowanceHRDetails2021(SalaryObject.Salaryid, PeriodTypeID, False)
    Dim IsYearly As Boolean = ClsClientAllowanceHRDetails2021.IsYearly(ParentRefID)
    Public ClientAllowanceHRDetails As New ClsClientAllowanceHRDetails2021(ParentRefID, PeriodTypeID, IsYearly, My.Settings.gCurrentUserID, False)
    Private SelectedTextBox As String = ""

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
            ' Placed in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
