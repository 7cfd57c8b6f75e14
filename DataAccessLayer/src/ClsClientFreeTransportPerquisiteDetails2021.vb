' Loads the free transport perquisite rows for one summary ID into a DataTable and pads it to at
' least 24 rows. Each row's columns are exposed through properties indexed by zero-based position.
' GetParentRefIDBySalaryID resolves the PerquisiteFreeTransportSummary ID that the constructor
' filters on, or supplies a new GUID. The table lives in a Shared field, so each construction
' replaces the rows that all instances use. DSFreeTransportPerquisite keeps the table object from
' its own construction.
Imports System.Data
Imports System.Data.SqlClient
Public Class ClsClientFreeTransportPerquisiteDetails2021
    Public Shared dtFreeTransportPerquisiteAnnually, dtFreeTransportPerquisiteMView As DataTable
    Public DSFreeTransportPerquisite As New DataSet
    ''' <summary>
    ''' Returns the summary ID for ParentRefId, doubling single quotes for the SQL literal. An empty
    ''' result makes Rows(0) throw, and the catch returns a new GUID, as it does for any other
    ''' failure.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("Select ID from PerquisiteFreeTransportSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            Return System.Guid.NewGuid.ToString
        End Try
    End Function
    ''' <summary>
    ''' Reads the saved PerquisiteFreeTransport rows for ParentRefId, then ensures positions 0 to 23
    ''' exist for the properties.
    ''' </summary>
    Public Sub New(ByVal ParentRefId As String, ByVal strUsr As String, Optional Revised As Boolean = False)
        dtFreeTransportPerquisiteMView = ClsDLDataManager.ReturnDT("Select * from PerquisiteFreeTransport where PerquisiteFreeTransportSummaryId='" & Replace(ParentRefId, "'", "''") & "'")
        dtFreeTransportPerquisiteMView.TableName = "PerquisiteFreeTransport"
        ' With no saved rows, 24 rows are built with a GUID each, the summary ID, both flags at 0,
        ' and the user and today's converted date in the audit columns.
        If dtFreeTransportPerquisiteMView.Rows.Count = 0 Then
            dtFreeTransportPerquisiteMView.Clear()
            For i As Integer = 1 To 24
                dtFreeTransportPerquisiteMView.Rows.Add()
                dtFreeTransportPerquisiteMView.Rows(i - 1)("PerquisiteFreeTransportSummaryId") = ParentRefId
                dtFreeTransportPerquisiteMView.Rows(i - 1)("ID") = System.Guid.NewGuid.ToString
                dtFreeTransportPerquisiteMView.Rows(i - 1)("IsRailwayOrAirlinesEmployee") = 0
                dtFreeTransportPerquisiteMView.Rows(i - 1)("IsPerquisiteComputed") = 0
                dtFreeTransportPerquisiteMView.Rows(i - 1)("CreatedBy") = strUsr
                dtFreeTransportPerquisiteMView.Rows(i - 1)("CreatedDate") = ModCommon.ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                dtFreeTransportPerquisiteMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtFreeTransportPerquisiteMView.Rows(i - 1)("UpdatedDate") = ModCommon.ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            Next
        Else
            Dim intTotalrows As Integer = dtFreeTransportPerquisiteMView.Rows.Count
            ' Pads to 24 rows; each Add appends at index y because the count equals y. For
            ' example, 10 saved rows gives y = 10 to 23, which is 14 new rows. With 24 or more
            ' rows nothing is added.
            For y = intTotalrows To 23
                dtFreeTransportPerquisiteMView.Rows.Add()
                dtFreeTransportPerquisiteMView.Rows(y)("PerquisiteFreeTransportSummaryId") = ParentRefId
                dtFreeTransportPerquisiteMView.Rows(y)("ID") = System.Guid.NewGuid.ToString
                dtFreeTransportPerquisiteMView.Rows(y)("IsRailwayOrAirlinesEmployee") = 0
                dtFreeTransportPerquisiteMView.Rows(y)("IsPerquisiteComputed") = 0
                dtFreeTransportPerquisiteMView.Rows(y)("CreatedBy") = strUsr
                dtFreeTransportPerquisiteMView.Rows(y)("CreatedDate") = ModCommon.ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                dtFreeTransportPerquisiteMView.Rows(y)("UpdatedBy") = strUsr
                dtFreeTransportPerquisiteMView.Rows(y)("UpdatedDate") = ModCommon.ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            Next
        End If

        ' Adds the table object itself, so edits through the properties appear in this DataSet
        ' until a later construction repoints the shared field.
        DSFreeTransportPerquisite.Tables.Add(dtFreeTransportPerquisiteMView)
    End Sub

    ''' <summary>
    ''' Default property, so obj(n) reaches this column; n is a row position. Past the last row it
    ''' reads 0, while the setter throws for a missing row.
    ''' </summary>
    Default Public Property IsRailwayAirlineEmployer(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtFreeTransportPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("IsRailwayOrAirlinesEmployee")), 0, dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("IsRailwayOrAirlinesEmployee")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("IsRailwayOrAirlinesEmployee") = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores CDbl(Value), so True is saved as -1 and read back as True; a missing row
    ''' reads False.
    ''' </summary>
    Public Property MonthlyIsPerquisiteComputed(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtFreeTransportPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("IsPerquisiteComputed")), 0, dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("IsPerquisiteComputed")))
            Else
                Return Convert.ToBoolean(0)
            End If
        End Get
        Set(ByVal Value As Boolean)
            dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("IsPerquisiteComputed") = CDbl(Value)
        End Set
    End Property
    ''' <summary>
    ''' DBNull or a position past the last row reads as an empty string.
    ''' </summary>
    Public Property MonthlyPerquisiteName(ByVal PeriodTypeID As Integer) As String
        Get
            If dtFreeTransportPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToString(IIf(IsDBNull(dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName")), "", dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName")))
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("PerquisiteName") = Value
        End Set
    End Property
    Public Property MonthlyAmountRecovered(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtFreeTransportPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("AmountRecovered")), 0, dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("AmountRecovered")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("AmountRecovered") = Value
        End Set
    End Property
    Public Property MonthlyAmountSpentByEmployer(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtFreeTransportPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("AmountSpentByEmployer")), 0, dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("AmountSpentByEmployer")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("AmountSpentByEmployer") = Value
        End Set
    End Property
    Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtFreeTransportPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue")), 0, dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue") = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the row's GUID string, or an empty string past the last row.
    ''' </summary>
    Public ReadOnly Property PerquisiteFreeTransportUniqID(ByVal PeriodTypeID As Integer) As String
        Get
            If dtFreeTransportPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToString(dtFreeTransportPerquisiteMView.Rows(PeriodTypeID)("ID"))
            Else
                Return ""
            End If
        End Get
    End Property
End Class
