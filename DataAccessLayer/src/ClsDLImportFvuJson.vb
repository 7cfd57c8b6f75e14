' Declares the fields of the partial class ClsDLImportFvuJson: a typed dataset and a hashtable,
' organisation and file details, deductee values, counters and several untyped datasets.
Imports System.Data.OleDb
Imports GenricClass
Imports Newtonsoft.Json

Partial Public Class ClsDLImportFvuJson
    ''' <summary>
    ''' Created with the instance, so the typed dataset and the hashtable already exist before any
    ''' method of the class touches them.
    ''' </summary>
    Dim DatasetFVUJson As New etdsFvuDataSet.eTdsDataSet
    Dim ChallanHash As New Hashtable
    Public Glborgtype As String = "" 'tds/TCS

    Public FileFinYear As Integer = 0
    Public FileQuarter As String = ""
    ''' <summary>
    ''' Shared, so these two flags hold one value for every instance of the class rather than one
    ''' per object.
    ''' </summary>
    Public Shared IsOrgExistRevised As Boolean = False
    Public Shared IsFVUImportFromTXT As Boolean = False

    Public tan As String
    Public Orgname As String
    Public formcode As String    ' This is formcode for eg.24Q or 26Q

    Dim currentuser As String

    'DEDUCTEE
    Dim stt As New GenricClass.StateRevised
    Dim DeducteeCode As Long
    Dim DeducteeAutonumber As Long

    Public _FVU_Version As String = ""
    Public G_OrgID As String = ""
    Public IsOrgExist As Boolean = False

    Dim MonthOfDeduction As String
    Dim EmployeeType As Integer

    Dim recipienttype As Integer
    Dim stateID As Integer

    ''' <summary>
    ''' VB sizes an array by its upper bound, so each of these starts with one element at index 0.
    ''' </summary>
    Public ch(0) As String
    Public DD(0) As String

    Private MsgShown1 As Boolean = False
    Private MsgShown2 As Boolean = False

    Dim ddmaster As New DataSet
    ''' <summary>
    ''' These counters are Doubles that start at 0 until assigned.
    ''' </summary>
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
