' Builds and disposes the form; its field initialisers load the current deductee's salary for the
' current financial year, then the lunch and refreshment perquisite record linked to it.
Imports DataAccessLayer
Partial Public Class frmLunchRefreshmentPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    Dim ErrProv(23) As System.Windows.Forms.ErrorProvider
    Dim CompErrProv(23) As System.Windows.Forms.ErrorProvider
    Dim Counter As Integer = 0

    Dim panelsizer As Integer = 40
    Dim btnloc As Integer = 71
    Dim labelloc As Integer = 89

    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)

    ''' <summary>
    ''' Initialisers run in declaration order, so SalaryObject must exist before its Salaryid is
    ''' read here, and ParentRefID must be set before the next line uses it.
    ''' </summary>
    Public ParentRefID As String = ClsClientLunchRefreshmentPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public LunchRefreshmentPerquisiteDetails As ClsClientLunchRefreshmentPerquisiteDetails2021 = New ClsClientLunchRefreshmentPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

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
            ' Finally makes the base disposal run even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
