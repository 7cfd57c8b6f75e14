' Builds a form for gas, water and electricity perquisite details, with fields chained from the
' current deductee to that deductee's salary record, its parent reference ID and the details
' loaded from it.
Option Explicit On
Imports DataAccessLayer
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmGasWaterElectricityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Each array holds 24 providers, indexes 0 to 23.
    ''' </summary>
    Dim ErrProv(23), CompErrProv(23) As ErrorProvider
    Dim Counter As Integer = 0, panelsizer As Integer = 40, btnloc As Integer = 71, labelloc As Integer = 89
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    ''' <summary>
    ''' Field initializers run in declaration order, so empid, SalaryObject and ParentRefID must
    ''' stay above the fields that use them.
    ''' </summary>
    Public ParentRefID As String = ClsClientGasWaterElectricityPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public GasWaterElectricityPerquisiteDetails As New ClsClientGasWaterElectricityPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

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
            ' Runs even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
