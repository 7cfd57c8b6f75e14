' Holds a Telerik form's state for children's hostel allowance details: error-provider arrays,
' layout counters, a load flag and data objects built at construction. These objects are chained
' from employee ID to salary details to parent reference ID to allowance details.
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System
Imports System.Math
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Partial Public Class frmChildHostelAllowance
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    Dim ErrProv(23) As ErrorProvider
    Dim CompErrProv(23) As ErrorProvider
    Dim Counter As Integer = 1
    Dim panelsizer As Integer = 40
    Dim btnloc As Integer = 71
    Dim labelloc As Integer = 89
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' Initializers run in declaration order before New, so this needs empid, and ParentRefID needs
    ''' this.
    ''' </summary>
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = DataAccessLayer.ClsClientChildrenHostelAllowanceDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public ChildrenHostelAllowanceDetails2021 As New DataAccessLayer.ClsClientChildrenHostelAllowanceDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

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
            ' Sits in Finally so the base form is disposed even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
