' Field initializers chain at construction, in declaration order before InitializeComponent: the
' deductee ID from settings loads a current-year salary record, whose salary ID yields a parent
' reference ID that then loads the free education perquisite details.
Partial Public Class frmFreeEducationPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    Dim ErrProv(23) As ErrorProvider
    ''' <summary>
    ''' Upper bound 23 is inclusive, giving 24 slots.
    ''' </summary>
    Dim CompErrProv(23) As ErrorProvider
    Dim Counter As Integer = 0
    Dim panelsizer As Integer = 40
    Dim btnloc As Integer = 71
    Dim labelloc As Integer = 89
    Dim IsFormLoaded As Boolean = False

    Dim empid As String = (My.Settings.G_DeducteeID)
    Dim SalaryObject As New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)

    ''' <summary>
    ''' Must stay declared after SalaryObject, which it reads.
    ''' </summary>
    Public ParentRefID As String = DataAccessLayer.ClsClientFreeEducationPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)

    Public FreeEducationPerquisiteDetails As New DataAccessLayer.ClsClientFreeEducationPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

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
            ' Runs in Finally so base disposal happens even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
