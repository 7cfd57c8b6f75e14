' Field initializers chain from the current deductee ID through this year's salary record to a
' parent reference ID and its perquisite details, before the constructor builds the controls.
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports Telerik.WinControls.UI

Partial Public Class frmMotorCarPerquisite
    Inherits Telerik.WinControls.UI.RadForm
    Dim ErrProv(23), CompErrProv(23) As ErrorProvider
    Dim Counter As Integer = 0
    Dim panelsizer As Integer = 40
    Dim btnloc As Integer = 71
    Dim labelloc As Integer = 89
    Dim IsFormLoaded As Boolean = False
    Private empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' Initializers run in declaration order, so reordering empid, SalaryObject and ParentRefID
    ''' would pass unset values.
    ''' </summary>
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = ClsClientMotorCarPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public MotorCarPerquisiteDetails As New ClsClientMotorCarPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Being in Finally, base disposal runs even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
