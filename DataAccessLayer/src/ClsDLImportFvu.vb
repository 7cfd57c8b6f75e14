' Declares fields only: organisation and file identity values, flags, counters and DataSets
' holding per-instance state, plus a few Shared members common to all instances.
Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports GenricClass
Imports Telerik.WinControls.UI
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports DataAccessLayer.clsCreateMem
Partial Public Class ClsDLImportFvu

    Dim ChallanHash As New Hashtable
    Public Glborgtype As String = ""
    Public FileFinYear As Integer = 0
    Public FileQuarter As String = ""
    Public tan As String
    Public Orgname As String
    Public formcode As String
    Dim currentuser As String
    Dim stt As New GenricClass.StateRevised
    Dim DeducteeCode As Long
    Dim DeducteeAutonumber As Long
    Public _FVU_Version As String = ""
    Public G_OrgID As String = ""
    Public IsOrgExist As Boolean = False
    ''' <summary>
    ''' Being Shared, one DataSet serves the whole process, so every instance reads and writes the
    ''' same tables.
    ''' </summary>
    Shared DatasetFVU As New DataSet
    ''' <summary>
    ''' Shared flags keep their value across instances until something resets them.
    ''' </summary>
    Public Shared IsOrgExistRevised As Boolean = False
    Public Shared IsFVUImportFromTXT As Boolean = False
    Dim MonthOfDeduction As String
    Dim EmployeeType As Integer
    Dim recipienttype As Integer
    Dim stateID As Integer
    ''' <summary>
    ''' In Visual Basic the bound 0 gives a one-element array, so ch and DD each start with a single
    ''' Nothing entry.
    ''' </summary>
    Public ch(0) As String
    Public DD(0) As String
    Dim MsgShown1 As Boolean = False
    Dim MsgShown2 As Boolean = False

    Dim ddmaster As New DataSet
    Dim maxNumDD As Double
    Dim maxNumch As Double
    Dim maxNum As Double
    Dim maxSNum As Double
    Dim salarymaster As New DataSet
    Dim pensionmaster As New DataSet
    Dim DTmasterRevised As New DataSet
    Dim ddmasterRevised As New DataSet
    Dim ddmasterRevisedImport As New DataSet
    Dim salarymasterRevised As New DataSet
    Dim pensionmasterRevised As New DataSet
    Dim SrIncrement As Integer
End Class
