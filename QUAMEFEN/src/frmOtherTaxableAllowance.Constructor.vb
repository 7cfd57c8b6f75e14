Imports Telerik.WinControls
Imports DataAccessLayer

Partial Public Class frmOtherTaxableAllowance
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    ''' <summary>
    ''' An upper bound of 23 gives 24 slots, indexes 0 through 23.
    ''' </summary>
    Dim ErrProv(23) As ErrorProvider
    Dim CompErrProv(23) As ErrorProvider
    Dim Counter As Integer = 0
    Dim panelsizer As Integer = 40
    Dim btnloc As Integer = 71
    Dim labelloc As Integer = 89
    Dim IsFormLoaded As Boolean = False
    ''' <summary>
    ''' These initializers run in declaration order before the constructor body; each of the next
    ''' three depends on the one above it, so reordering them breaks loading.
    ''' </summary>
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = ClsClientOtherTaxableAllowanceDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public OtherTaxableAllowanceDetails As New ClsClientOtherTaxableAllowanceDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
