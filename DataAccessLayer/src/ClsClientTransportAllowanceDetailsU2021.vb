' Loads the transport allowance rows of one summary into two DataTables, the period-0 yearly row
' and the monthly rows, and exposes their columns as Double properties. When either set of rows is
' missing, the constructor fills in new rows in memory with fresh GUID keys and the user's name,
' and sets the Shared DataPresent flag to False. A caller can first turn a parent reference into a
' summary ID with GetParentRefIDBySalaryID, check IsYearly, and then construct an instance.
' Property reads and writes only touch the in-memory tables, which DSAllowanceTR collects; nothing
' here writes back to the database.
Imports System.Data.SqlClient

''' <summary>
''' Holds the yearly row (period 0) and the twelve monthly rows (periods 1 to 12) of one transport
''' allowance summary. Each instance has its own tables; the DataPresent flag is Shared, so building a
''' new instance replaces what every other instance reports.
''' </summary>
Public Class ClsClientTransportAllowanceDetailsU2021
    ''' <summary>
    ''' After construction this table always holds at least one row, because the constructor adds
    ''' one when none is found, and the yearly setters depend on that.
    ''' </summary>
    Public dtTransportAllowanceAnnually As DataTable
    ''' <summary>
    ''' Rows come back ordered by PeriodTypeID, but the month-wise properties index them by row
    ''' position, not by period value.
    ''' </summary>
    Public dtTransportAllowanceMView As DataTable
    Public DSAllowanceTR As DataSet

    ''' <summary>
    ''' Starts as True, so it reads True until an instance has been built, and after that it shows
    ''' only the result of the most recent constructor.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property

    ''' <summary>
    ''' Returns the ID of the first summary row that matches ParentRefId. When there is no match,
    ''' Rows(0) throws, and the method returns a new GUID that exists in no table.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Dim str As String
        Try
            ' Doubling each single quote keeps the value inside the SQL string literal, for
            ' example O'Neil becomes O''Neil.
            Dim dtAllowanceTransportParentId As DataTable = ClsDLDataManager.ReturnDT("Select ID from AllowanceTransportSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")
            str = dtAllowanceTransportParentId.Rows(0).Item("ID").ToString
        Catch ex As IndexOutOfRangeException
            str = Guid.NewGuid().ToString
        End Try
        Return str
    End Function

    ''' <summary>
    ''' True only when the summary already has a period-0 row. The value passed in is compared with
    ''' AllowanceTransportSummaryId, so it must be a summary ID.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dtHra As New DataTable
        dtHra = ClsDLDataManager.ReturnDT("Select atr.* from AllowanceTransport atr INNER JOIN PeriodType pt on atr.PeriodTypeId = pt.ID where AllowanceTransportSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If dtHra.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Runs two queries in a fixed order, yearly first and then monthly, and places a placeholder
    ''' row set for each one that comes back empty. Both tables are then added to a new DataSet.
    ''' </summary>
    Sub New(ByVal ParentRefId As String, ByVal Yearly As Boolean, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)
        DSAllowanceTR = New DataSet()
        dtTransportAllowanceAnnually = ClsDLDataManager.ReturnDT("Select atr.* from AllowanceTransport atr Inner Join PeriodType pt on atr.PeriodTypeID=pt.ID where AllowanceTransportSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        dtTransportAllowanceAnnually.TableName = "AllowanceTransportAnnually"

        DataPresent = True
        If dtTransportAllowanceAnnually.Rows.Count = 0 Then
            ' The table is already empty here; Clear keeps the column schema that the query
            ' returned, and the new rows need that schema.
            dtTransportAllowanceAnnually.Clear()
            ' Rows.Add with no values adds one row with default column values; the lines that
            ' follow fill only the key, period and audit columns.
            dtTransportAllowanceAnnually.Rows.Add()
            dtTransportAllowanceAnnually.Rows(0)("AllowanceTransportSummaryId") = ParentRefId
            dtTransportAllowanceAnnually.Rows(0)("PeriodTypeID") = 0
            dtTransportAllowanceAnnually.Rows(0)("ID") = Guid.NewGuid().ToString
            dtTransportAllowanceAnnually.Rows(0)("CreatedBy") = strUsr
            dtTransportAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtTransportAllowanceAnnually.Rows(0)("UpdatedBy") = strUsr
            dtTransportAllowanceAnnually.Rows(0)("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DataPresent = False
        End If

        dtTransportAllowanceMView = ClsDLDataManager.ReturnDT("Select ahr.* from AllowanceTransport ahr Inner Join PeriodType pt on ahr.PeriodTypeId=pt.ID where AllowanceTransportSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtTransportAllowanceMView.TableName = "AllowanceTransport"

        ' Setting the flag back to True here means a missing yearly row alone does not leave
        ' DataPresent False; the final value depends only on whether monthly rows were found.
        DataPresent = True
        If dtTransportAllowanceMView.Rows.Count = 0 Then
            dtTransportAllowanceMView.Clear()
            ' Row i - 1 gets period i, so row 0 holds period 1 and row 11 holds period 12.
            For i As Integer = 1 To 12
                dtTransportAllowanceMView.Rows.Add()
                dtTransportAllowanceMView.Rows(i - 1)("AllowanceTransportSummaryId") = ParentRefId
                dtTransportAllowanceMView.Rows(i - 1)("PeriodTypeID") = i
                dtTransportAllowanceMView.Rows(i - 1)("ID") = Guid.NewGuid().ToString
                dtTransportAllowanceMView.Rows(i - 1)("CreatedBy") = strUsr
                dtTransportAllowanceMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtTransportAllowanceMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtTransportAllowanceMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                DataPresent = False
            Next
        End If

        ' The two tables have different TableName values, so both can be added to the same
        ' DataSet.
        DSAllowanceTR.Tables.Add(dtTransportAllowanceAnnually)
        DSAllowanceTR.Tables.Add(dtTransportAllowanceMView)
    End Sub

#Region "Overall Yearly"
    Public Property YearlyIsBlindOrHandicapped() As Double
        Get
            If dtTransportAllowanceAnnually.Rows.Count > 0 Then
                ' DBNull is read as 0, and any other stored value is converted with CDbl.
                Return CDbl(IIf(IsDBNull(dtTransportAllowanceAnnually.Rows(0)("IsBlindOrOrthopedicallyHandicapped")), 0, dtTransportAllowanceAnnually.Rows(0)("IsBlindOrOrthopedicallyHandicapped")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' There is no row-count check, so this setter needs the row that the constructor
            ' guarantees.
            dtTransportAllowanceAnnually.Rows(0)("IsBlindOrOrthopedicallyHandicapped") = value
        End Set
    End Property

    Public Property YearlyHRAReceived() As Double
        Get
            If dtTransportAllowanceAnnually.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtTransportAllowanceAnnually.Rows(0)("AllowanceReceived")), 0, dtTransportAllowanceAnnually.Rows(0)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtTransportAllowanceAnnually.Rows(0)("AllowanceReceived") = value
        End Set
    End Property


    Public Property YearlyExemptedAllowance() As Double
        Get
            If dtTransportAllowanceAnnually.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtTransportAllowanceAnnually.Rows(0)("ExemptedAllowance")), 0, dtTransportAllowanceAnnually.Rows(0)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtTransportAllowanceAnnually.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property

    Public Property YearlyTaxableAllowance() As Double
        Get
            If dtTransportAllowanceAnnually.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtTransportAllowanceAnnually.Rows(0)("TaxableAllowance")), 0, dtTransportAllowanceAnnually.Rows(0)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtTransportAllowanceAnnually.Rows(0)("TaxableAllowance") = value
        End Set
    End Property
#End Region

#Region "Month Wise"
    Default Public Property MWiseIsBlindOrHandicapped(ByVal PeriodTypeID As Integer) As Double
        Get
            ' This check only guards the upper bound: with 12 rows, an index of 12 or higher
            ' returns 0, while a negative index passes the check and then fails on Rows.
            If dtTransportAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtTransportAllowanceMView.Rows(PeriodTypeID)("IsBlindOrOrthopedicallyHandicapped")), 0, dtTransportAllowanceMView.Rows(PeriodTypeID)("IsBlindOrOrthopedicallyHandicapped")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Unlike the getter, this setter has no bounds check, so an out-of-range index throws
            ' instead of being ignored.
            dtTransportAllowanceMView.Rows(PeriodTypeID)("IsBlindOrOrthopedicallyHandicapped") = value
        End Set
    End Property

    Public Property txtHraReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtTransportAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtTransportAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")), 0, dtTransportAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtTransportAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived") = value
        End Set
    End Property

    Public Property txtExmpHRA(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtTransportAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtTransportAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")), 0, dtTransportAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtTransportAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance") = value
        End Set
    End Property

    Public Property txtTaxHRA(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtTransportAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtTransportAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")), 0, dtTransportAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtTransportAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance") = value
        End Set
    End Property

#End Region

End Class
