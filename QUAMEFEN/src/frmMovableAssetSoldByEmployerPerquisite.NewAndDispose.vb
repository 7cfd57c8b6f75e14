' Sets up and tears down a Telerik form: field initializers load the current deductee's salary
' record for the financial year, find a parent reference from its salary ID, then load
' movable-asset perquisite details for that reference and user.
Imports DataAccessLayer.ClsDLEmployerDetails
Imports DataAccessLayer.ClsDLOtherSourceDetails
Imports DataAccessLayer.ClsDLYearDetails
Imports DataAccessLayer.ClsUserDetails
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DataAccessLayer
Imports QUAMEFEN.NetTdsExcelExport
Imports DataAccessLayer.ClsDLSalaryDetails
Imports DataAccessLayer.ClsDLDeductionDetails
Imports GenricClass

Partial Public Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    Private ErrProv(23) As ErrorProvider
    ''' <summary>
    ''' A bound of 23 gives each array 24 slots.
    ''' </summary>
    Private CompErrProv(23) As ErrorProvider
    Dim Counter As Integer = 0
    Dim panelsizer As Integer = 40
    Dim btnloc As Integer = 71
    Dim labelloc As Integer = 89
    Dim IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)

    ''' <summary>
    ''' Field initializers run in declaration order before the constructor body, so SalaryObject
    ''' must stay above this line and ParentRefID above MovableAssetPerquisiteDetails.
    ''' </summary>
    Public ParentRefID As String = ClsClientMovableAssetPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
    Public MovableAssetPerquisiteDetails As New ClsClientMovableAssetPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)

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
            ' Placed in Finally so the base form is disposed even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
