' Loads the per-period free transport info rows for one summary ID and creates twelve rows, for
' periods 1 to 12, when none are saved. The amount columns are exposed through properties indexed
' by row position. GetParentParentRefIDBySalaryID goes from a ParentRefId through
' PerquisiteFreeTransportSummary to a PerquisiteFreeTransport ID, falling back to a new GUID. The
' loaded table is Shared, so the latest construction that gets past the guards decides what every
' instance reads and writes.
Imports System.Data
Imports System.Data.SqlClient
Public Class ClsClientFreeTransportInfoPerquisiteDetails2021
    Public Shared dtFreeTransportInfoPerquisiteMView As DataTable
    Public DSFreeTransportInfoPerquisite As New DataSet
    Private strParentRefID As String
    Private strUsr As String
    Private PerquisiteName As String
    Private v As Boolean
    ''' <summary>
    ''' Returns the ID of the first PerquisiteFreeTransport row whose summary belongs to
    ''' ParentRefId. The query has no ORDER BY, so with several matches the database decides which
    ''' row comes first. No match, or any failure, yields a new GUID.
    ''' </summary>
    Public Shared Function GetParentParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("SELECT ID FROM PerquisiteFreeTransport WHERE PerquisiteFreeTransportSummaryId IN(Select ID from PerquisiteFreeTransportSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "')").Rows(0)("ID").ToString
        Catch ex As Exception
            Return System.Guid.NewGuid.ToString
        End Try
    End Function
    ''' <summary>
    ''' A blank parentRefID or PerquisiteName exits at once. The shared table then keeps whatever an
    ''' earlier instance loaded, and this instance's DataSet stays empty. A Nothing argument makes
    ''' Trim throw.
    ''' </summary>
    Public Sub New(ByVal parentRefID As String, ByVal gCurrentUserID As String, ByVal PerquisiteName As String, ByVal v As Boolean)
        If parentRefID.Trim = "" Then Exit Sub
        If PerquisiteName.Trim = "" Then Exit Sub
        Me.strParentRefID = parentRefID
        Me.strUsr = gCurrentUserID
        Me.PerquisiteName = PerquisiteName
        Me.v = v
        ' The inner join keeps only rows whose PeriodTypeId exists in PeriodType, and the filter
        ' drops periods 0 or below. Ordering by PeriodTypeID makes row position follow the period.
        dtFreeTransportInfoPerquisiteMView = ClsDLDataManager.ReturnDT("Select aca.* from PerquisiteFreeTransportInfo aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where PerquisiteFreeTransportSummaryId='" & Replace(parentRefID, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtFreeTransportInfoPerquisiteMView.TableName = "PerquisiteFreeTransportInfo"
        ' With no saved rows, rows for periods 1 to 12 are built, so position p holds PeriodTypeID
        ' p + 1. A partial result is not padded, so a missing period shifts later positions:
        ' without period 3, position 2 holds period 4.
        If dtFreeTransportInfoPerquisiteMView.Rows.Count = 0 Then
            dtFreeTransportInfoPerquisiteMView.Clear()
            For i As Integer = 1 To 12

                dtFreeTransportInfoPerquisiteMView.Rows.Add()
                dtFreeTransportInfoPerquisiteMView.Rows(i - 1)("PerquisiteName") = PerquisiteName.ToString
                dtFreeTransportInfoPerquisiteMView.Rows(i - 1)("PerquisiteFreeTransportSummaryId") = parentRefID
                dtFreeTransportInfoPerquisiteMView.Rows(i - 1)("PeriodTypeID") = i
                dtFreeTransportInfoPerquisiteMView.Rows(i - 1)("IsRailwayOrAirlinesEmployee") = 0
                dtFreeTransportInfoPerquisiteMView.Rows(i - 1)("ID") = System.Guid.NewGuid.ToString
                dtFreeTransportInfoPerquisiteMView.Rows(i - 1)("CreatedBy") = strUsr
                dtFreeTransportInfoPerquisiteMView.Rows(i - 1)("CreatedDate") = ModCommon.ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                dtFreeTransportInfoPerquisiteMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtFreeTransportInfoPerquisiteMView.Rows(i - 1)("UpdatedDate") = ModCommon.ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            Next
        End If
        DSFreeTransportInfoPerquisite.Tables.Add(dtFreeTransportInfoPerquisiteMView)

    End Sub

    ''' <summary>
    ''' Default property over row position, not PeriodTypeID. Past the last row it reads 0, while
    ''' the setter throws for a missing row.
    ''' </summary>
    Default Public Property IsRailwayAirlineEmployer(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtFreeTransportInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtFreeTransportInfoPerquisiteMView.Rows(PeriodTypeID)("IsRailwayOrAirlinesEmployee")), 0, dtFreeTransportInfoPerquisiteMView.Rows(PeriodTypeID)("IsRailwayOrAirlinesEmployee")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtFreeTransportInfoPerquisiteMView.Rows(PeriodTypeID)("IsRailwayOrAirlinesEmployee") = Value
        End Set
    End Property
    ''' <summary>
    ''' DBNull or a position past the last row reads as 0; writes are unchecked.
    ''' </summary>
    Public Property MonthlyAmountSpentByEmployer(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtFreeTransportInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtFreeTransportInfoPerquisiteMView.Rows(PeriodTypeID)("AmountSpentByEmployer")), 0, dtFreeTransportInfoPerquisiteMView.Rows(PeriodTypeID)("AmountSpentByEmployer")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtFreeTransportInfoPerquisiteMView.Rows(PeriodTypeID)("AmountSpentByEmployer") = Value
        End Set
    End Property
    Public Property MonthlyAmountRecovered(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtFreeTransportInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtFreeTransportInfoPerquisiteMView.Rows(PeriodTypeID)("AmountRecovered")), 0, dtFreeTransportInfoPerquisiteMView.Rows(PeriodTypeID)("AmountRecovered")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtFreeTransportInfoPerquisiteMView.Rows(PeriodTypeID)("AmountRecovered") = Value
        End Set
    End Property
    ''' <summary>
    ''' Stores whatever value the caller sets; nothing in this class computes it.
    ''' </summary>
    Public Property MonthlyTaxablePerquisite(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtFreeTransportInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtFreeTransportInfoPerquisiteMView.Rows(PeriodTypeID)("TaxablePerquisite")), 0, dtFreeTransportInfoPerquisiteMView.Rows(PeriodTypeID)("TaxablePerquisite")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtFreeTransportInfoPerquisiteMView.Rows(PeriodTypeID)("TaxablePerquisite") = Value
        End Set
    End Property
End Class
