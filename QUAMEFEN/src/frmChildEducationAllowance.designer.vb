Imports Telerik.WinControls.UI

Partial Class frmChildEducationAllowance
    Inherits Telerik.WinControls.UI.RadForm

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
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private ErrProv(23) As System.Windows.Forms.ErrorProvider
    Private CompErrProv(23) As System.Windows.Forms.ErrorProvider

    Dim Counter As Integer = 1
    Dim panelsizer As Integer = 40
    Dim btnloc As Integer = 71
    Dim labelloc As Integer = 89
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = DataAccessLayer.ClsClientChildrenEducationAllowanceDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public ChildrenEducationAllowanceDetails2021 As New DataAccessLayer.ClsClientChildrenEducationAllowanceDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)


End Class
