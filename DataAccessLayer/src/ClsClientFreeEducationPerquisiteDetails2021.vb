' Loads the education perquisite rows for one summary ID into a DataTable and makes sure it holds
' at least 24 rows. Each row's columns are then exposed through properties indexed by row
' position. GetParentRefIDBySalaryID finds the summary ID that the constructor's query filters on,
' or returns a new GUID. The tables live in Shared fields, so each construction replaces the rows
' that every instance's properties read and write. DSEducationPerquisite keeps the table object
' that existed when this instance was built.
Imports System.Data
Imports System.Data.SqlClient
Public Class ClsClientFreeEducationPerquisiteDetails2021
    ''' <summary>
    ''' Shared fields are reassigned by each constructor call, so all instances see the tables from
    ''' the latest construction.
    ''' </summary>
    Public Shared dtEducationPerquisiteAnnually, dtEducationPerquisiteMView, FacilityProvider As DataTable
    Public DSEducationPerquisite As New DataSet
    ''' <summary>
    ''' Returns the PerquisiteEducationSummary ID for ParentRefId, doubling single quotes so the
    ''' value stays inside the SQL literal. If no row matches, Rows(0) throws and the catch returns
    ''' a new GUID. It does the same for any other failure, so the caller cannot tell a found ID
    ''' from a new one.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("Select ID from PerquisiteEducationSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            Return System.Guid.NewGuid.ToString
        End Try
    End Function
    ''' <summary>
    ''' Loads the facility lookup and the education rows for ParentRefId, then pads the rows so
    ''' positions 0 to 23 exist for the indexed properties.
    ''' </summary>
    Public Sub New(ByVal ParentRefId As String, ByVal strUsr As String, Optional Revised As Boolean = False)
        FacilityProvider = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM EducationFacility")
        FacilityProvider.TableName = "EducationFacilityProvider"

        dtEducationPerquisiteMView = ClsDLDataManager.ReturnDT("Select * from PerquisiteEducation where PerquisiteEducationSummaryId='" & Replace(ParentRefId, "'", "''") & "'")
        dtEducationPerquisiteMView.TableName = "PerquisiteEducation"
        ' With no saved rows, 24 rows are built, each with its own GUID, the summary ID,
        ' IsPerquisiteComputed 0, and the user and today's converted date in the audit columns.
        ' Rows.Add() appends, so row i - 1 is the one just added.
        If dtEducationPerquisiteMView.Rows.Count = 0 Then
            dtEducationPerquisiteMView.Clear()
            For i As Integer = 1 To 24
                dtEducationPerquisiteMView.Rows.Add()
                dtEducationPerquisiteMView.Rows(i - 1)("PerquisiteEducationSummaryId") = ParentRefId
                dtEducationPerquisiteMView.Rows(i - 1)("ID") = System.Guid.NewGuid.ToString
                dtEducationPerquisiteMView.Rows(i - 1)("IsPerquisiteComputed") = 0
                dtEducationPerquisiteMView.Rows(i - 1)("CreatedBy") = strUsr
                dtEducationPerquisiteMView.Rows(i - 1)("CreatedDate") = ModCommon.ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                dtEducationPerquisiteMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtEducationPerquisiteMView.Rows(i - 1)("UpdatedDate") = ModCommon.ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            Next
        Else
            Dim intTotalrows As Integer = dtEducationPerquisiteMView.Rows.Count
            ' Pads the saved rows up to 24. Each Add lands at index y because the count equals y
            ' at that step. For example, 20 saved rows gives y = 20 to 23, which adds four rows.
            ' With 24 or more rows the loop does not run and the extra rows stay.
            For y = intTotalrows To 23
                dtEducationPerquisiteMView.Rows.Add()
                dtEducationPerquisiteMView.Rows(y)("PerquisiteEducationSummaryId") = ParentRefId
                dtEducationPerquisiteMView.Rows(y)("ID") = System.Guid.NewGuid.ToString
                dtEducationPerquisiteMView.Rows(y)("IsPerquisiteComputed") = 0
                dtEducationPerquisiteMView.Rows(y)("CreatedBy") = strUsr
                dtEducationPerquisiteMView.Rows(y)("CreatedDate") = ModCommon.ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                dtEducationPerquisiteMView.Rows(y)("UpdatedBy") = strUsr
                dtEducationPerquisiteMView.Rows(y)("UpdatedDate") = ModCommon.ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            Next
        End If

        ' The DataSet holds the table object itself, so property edits show up here. A later
        ' construction repoints the shared field but not this DataSet.
        DSEducationPerquisite.Tables.Add(dtEducationPerquisiteMView)
    End Sub
    Public ReadOnly Property FacilityProvidertypes As DataTable
        Get
            Return FacilityProvider
        End Get
    End Property
    ''' <summary>
    ''' Default property, so obj(n) reads this flag; PeriodTypeID is a zero-based row position, not
    ''' a column lookup. A position past the last row reads as False, while the setter has no check
    ''' and throws. CDbl(True) stores -1, which Convert.ToBoolean reads back as True.
    ''' </summary>
    Default Public Property MonthlyIsPerquisiteComputed(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtEducationPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtEducationPerquisiteMView.Rows(PeriodTypeID)("IsPerquisiteComputed")), 0, dtEducationPerquisiteMView.Rows(PeriodTypeID)("IsPerquisiteComputed")))
            Else
                Return Convert.ToBoolean(0)
            End If
        End Get
        Set(ByVal Value As Boolean)
            dtEducationPerquisiteMView.Rows(PeriodTypeID)("IsPerquisiteComputed") = CDbl(Value)
        End Set
    End Property
    ''' <summary>
    ''' DBNull or an out-of-range position reads as 0; writes go straight to the row.
    ''' </summary>
    Public Property MonthlyCostOfEducationOrAmountOfExpenditure(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtEducationPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtEducationPerquisiteMView.Rows(PeriodTypeID)("CostOfEducationOrAmountOfExpenditure")), 0, dtEducationPerquisiteMView.Rows(PeriodTypeID)("CostOfEducationOrAmountOfExpenditure")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtEducationPerquisiteMView.Rows(PeriodTypeID)("CostOfEducationOrAmountOfExpenditure") = Value
        End Set
    End Property
    Public Property MonthlyPerquisiteName(ByVal PeriodTypeID As Integer) As String
        Get
            If dtEducationPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToString(IIf(IsDBNull(dtEducationPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName")), "", dtEducationPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName")))
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            dtEducationPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName") = Value
        End Set
    End Property
    Public Property MonthlyEducationFacilityTypeId(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtEducationPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtEducationPerquisiteMView.Rows(PeriodTypeID)("EducationFacilityTypeId")), 0, dtEducationPerquisiteMView.Rows(PeriodTypeID)("EducationFacilityTypeId")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtEducationPerquisiteMView.Rows(PeriodTypeID)("EducationFacilityTypeId") = Value
        End Set
    End Property
    Public Property MonthlyAmountRecoveredFromEmployee(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtEducationPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtEducationPerquisiteMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee")), 0, dtEducationPerquisiteMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtEducationPerquisiteMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee") = Value
        End Set
    End Property
    Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtEducationPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtEducationPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue")), 0, dtEducationPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtEducationPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue") = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the row's GUID string, or an empty string past the last row.
    ''' </summary>
    Public ReadOnly Property PerquisiteEducationUniqID(ByVal PeriodTypeID As Integer) As String
        Get
            If dtEducationPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToString(dtEducationPerquisiteMView.Rows(PeriodTypeID)("ID"))
            Else
                Return ""
            End If
        End Get
    End Property
End Class
