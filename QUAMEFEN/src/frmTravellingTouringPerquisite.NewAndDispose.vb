' Loads perquisite data before building the form's controls: field initializers fetch the
' deductee's salary record for the current financial year, and the constructor uses its salary ID
' to find the parent reference and load travelling/touring perquisite details for the current
' user. Disposal frees designer components, then the base form.
Imports eTDSRFFCalculator
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports DataAccessLayer.ClsDataAccess
Imports TaxBuddyViewModel
Imports EncryptionDecryption
Imports System.Net.Mime.MediaTypeNames
Imports ICSharpCode.SharpZipLib.Zip
Imports Ionic.Zip
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Web.Services.Description
Imports QUAMEFEN.TaxBuddySharedBAL
Imports ICSharpCode.SharpZipLib.Core
Imports TaxBuddy
Imports TaxBuddyAdminBAL
Imports QUAMEFEN.eTDSPlus.SharedBAL
Imports QUAMEFEN.TaxBuddySharedBAL.Enums

Partial Public Class frmTravellingTouringPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer

    Private ErrProv(23), CompErrProv(23) As ErrorProvider
    Private Counter As Integer = 0
    Private panelsizer As Integer = 40
    Private btnloc As Integer = 71
    Private labelloc As Integer = 89
    Private IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' Initialized before the Sub New body runs, so Salaryid is ready for the ParentRefID lookup.
    ''' </summary>
    Dim SalaryObject As DataAccessLayer.ClsDLSalaryDetails = New ClsDLSalaryDetails(empid, gCurrentFinyear, False)

    Public Sub New()
        ParentRefID = ClsClientTravellingTouringPerquisiteDetails2021.GetParentRefIDBySalaryID(SalaryObject.Salaryid)
        ' Built only after ParentRefID is resolved, since that reference is its first argument.
        TravellingTouringPerquisiteDetails = New ClsClientTravellingTouringPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
        tl = New System.Windows.Forms.ToolTip()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form is disposed even if disposing components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
