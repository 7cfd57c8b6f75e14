' Sets up the form's data when it is constructed. The field initializers run in declaration order:
' the deductee ID from settings builds the salary object, that salary's ID finds the parent
' reference, and the parent reference loads the perquisite details. Dispose releases the designer
' components before the base form.
Imports DataAccessLayer

Partial Public Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "Variable"
    ''' <summary>
    ''' VB array bounds are upper indexes, so each array holds 24 providers (0 to 23).
    ''' </summary>
    Private ErrProv(23) As ErrorProvider
    Private CompErrProv(23) As ErrorProvider
    Private Counter As Integer = 0
    Private panelsizer As Integer = 40
    Private btnloc As Integer = 71
    Private labelloc As Integer = 89
    Dim IsFormLoaded As Boolean = False
    Private empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
#End Region

    ''' <summary>
    ''' Relies on SalaryObject, declared above, being initialized first.
    ''' </summary>
    Public ParentRefID As String = ClsClientUseOfMovableAssetPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public UseOfMovableAssetPerquisiteDetails As New ClsClientUseOfMovableAssetPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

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
            ' Inside Finally so the base form is disposed even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
