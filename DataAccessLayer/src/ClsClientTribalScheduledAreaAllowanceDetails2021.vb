' Loads the tribal or scheduled-area allowance rows of one summary from the
' AllowanceSpecialCompensatory tables into two DataTables, the period-0 yearly row and the monthly
' rows, and exposes their columns as Double properties. When either set of rows is missing, the
' constructor fills in new in-memory rows with GUID keys, audit fields and a posted-area flag of
' 0, and sets the Shared DataPresent flag to False. A caller can resolve a summary ID with
' GetParentRefIDBySalaryID, test IsYearly, and then construct an instance. All reads and writes
' stay in the in-memory tables collected in DSAllowanceTRIBAL.
Imports System.Data.SqlClient

''' <summary>
''' Holds the yearly row (period 0) and the twelve monthly rows (periods 1 to 12) of one tribal or
''' scheduled-area allowance summary. Each instance has its own tables; DataPresent is Shared, so
''' each new instance replaces what every other instance reports.
''' </summary>
Public Class ClsClientTribalScheduledAreaAllowanceDetails2021
    ''' <summary>
    ''' Holds at least one row after construction, because the constructor adds a placeholder when
    ''' the query finds none, and the yearly setters write to Rows(0) without checking.
    ''' </summary>
    Public dtSpecialCompensatoryAllowanceAnnually As DataTable
    ''' <summary>
    ''' Ordered by PeriodTypeID; the month-wise properties address these rows by position, so
    ''' position 0 is the lowest period that was loaded.
    ''' </summary>
    Public dtSpecialCompensatoryAllowanceMView As DataTable
    Public DSAllowanceTRIBAL As DataSet
    ''' <summary>
    ''' Shared across instances and starts as True, so it reflects only the most recently built
    ''' instance, or True if none has been built.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property

    ''' <summary>
    ''' Looks up the summary ID for the parent reference. If the query returns no row, Rows(0)
    ''' throws IndexOutOfRangeException, and a new GUID is returned that matches no stored summary.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Dim str As String
        Try
            ' Single quotes are doubled so that the value stays inside the quoted SQL literal.
            Dim dtAllowanceSpecialCompensatoryParentId As DataTable = ClsDLDataManager.ReturnDT("Select ID from AllowanceSpecialCompensatorySummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")
            str = dtAllowanceSpecialCompensatoryParentId.Rows(0).Item("ID").ToString
        Catch ex As IndexOutOfRangeException
            str = Guid.NewGuid().ToString
        End Try
        Return str
    End Function

    ''' <summary>
    ''' Reports whether a period-0 row exists; the argument is matched against
    ''' AllowanceSpecialCompensatorySummaryId, so pass the summary ID.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dtHra As New DataTable
        dtHra = ClsDLDataManager.ReturnDT("Select atr.* from AllowanceSpecialCompensatory atr INNER JOIN PeriodType pt on atr.PeriodTypeId = pt.ID where AllowanceSpecialCompensatorySummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If dtHra.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Loads the yearly table and then the monthly table, fills placeholders for each one that is
    ''' empty, and then adds both tables to a new DataSet.
    ''' </summary>
    Sub New(ByVal ParentRefId As String, ByVal Yearly As Boolean, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)
        DSAllowanceTRIBAL = New DataSet()

        dtSpecialCompensatoryAllowanceAnnually = ClsDLDataManager.ReturnDT("Select atr.* from AllowanceSpecialCompensatory atr Inner Join PeriodType pt on atr.PeriodTypeID=pt.ID where AllowanceSpecialCompensatorySummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        dtSpecialCompensatoryAllowanceAnnually.TableName = "AllowanceSpecialCompensatoryAnnually"

        DataPresent = True
        If dtSpecialCompensatoryAllowanceAnnually.Rows.Count = 0 Then
            ' The query returned no rows, but Clear keeps the column schema, and the placeholder
            ' row needs that schema.
            dtSpecialCompensatoryAllowanceAnnually.Clear()
            dtSpecialCompensatoryAllowanceAnnually.Rows.Add()
            dtSpecialCompensatoryAllowanceAnnually.Rows(0)("AllowanceSpecialCompensatorySummaryId") = ParentRefId
            dtSpecialCompensatoryAllowanceAnnually.Rows(0)("PeriodTypeID") = 0
            dtSpecialCompensatoryAllowanceAnnually.Rows(0)("ID") = Guid.NewGuid().ToString
            ' Starting the posted-area flag at 0 means the flag getters read 0 from an actual
            ' value rather than from the DBNull fallback.
            dtSpecialCompensatoryAllowanceAnnually.Rows(0)("IsEmployeePostedInTribalOrScheduleArea") = 0
            dtSpecialCompensatoryAllowanceAnnually.Rows(0)("CreatedBy") = strUsr
            dtSpecialCompensatoryAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtSpecialCompensatoryAllowanceAnnually.Rows(0)("UpdatedBy") = strUsr
            dtSpecialCompensatoryAllowanceAnnually.Rows(0)("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DataPresent = False
        End If

        dtSpecialCompensatoryAllowanceMView = ClsDLDataManager.ReturnDT("Select ahr.* from AllowanceSpecialCompensatory ahr Inner Join PeriodType pt on ahr.PeriodTypeId=pt.ID where AllowanceSpecialCompensatorySummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtSpecialCompensatoryAllowanceMView.TableName = "AllowanceSpecialCompensatory"

        ' Reset before the monthly check, so DataPresent ends up False only when the monthly rows
        ' are missing, whatever the yearly check found.
        DataPresent = True
        If dtSpecialCompensatoryAllowanceMView.Rows.Count = 0 Then
            dtSpecialCompensatoryAllowanceMView.Clear()
            ' Row i - 1 receives period i: row 0 is period 1, row 11 is period 12, and there are
            ' twelve rows in total.
            For i As Integer = 1 To 12
                dtSpecialCompensatoryAllowanceMView.Rows.Add()
                dtSpecialCompensatoryAllowanceMView.Rows(i - 1)("AllowanceSpecialCompensatorySummaryId") = ParentRefId
                dtSpecialCompensatoryAllowanceMView.Rows(i - 1)("PeriodTypeID") = i
                dtSpecialCompensatoryAllowanceMView.Rows(i - 1)("ID") = Guid.NewGuid().ToString
                dtSpecialCompensatoryAllowanceMView.Rows(i - 1)("IsEmployeePostedInTribalOrScheduleArea") = 0
                dtSpecialCompensatoryAllowanceMView.Rows(i - 1)("CreatedBy") = strUsr
                dtSpecialCompensatoryAllowanceMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtSpecialCompensatoryAllowanceMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtSpecialCompensatoryAllowanceMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                DataPresent = False
            Next
        End If

        ' Each table has its own TableName, so the two Add calls do not clash within the DataSet.
        DSAllowanceTRIBAL.Tables.Add(dtSpecialCompensatoryAllowanceAnnually)
        DSAllowanceTRIBAL.Tables.Add(dtSpecialCompensatoryAllowanceMView)
    End Sub

#Region "Overall Yearly"
    Public Property YearlyIsTribal() As Double
        Get
            If dtSpecialCompensatoryAllowanceAnnually.Rows.Count > 0 Then
                ' DBNull becomes 0; any other value goes through CDbl, so the column must hold
                ' something that CDbl can convert.
                Return CDbl(IIf(IsDBNull(dtSpecialCompensatoryAllowanceAnnually.Rows(0)("IsEmployeePostedInTribalOrScheduleArea")), 0, dtSpecialCompensatoryAllowanceAnnually.Rows(0)("IsEmployeePostedInTribalOrScheduleArea")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Writes to Rows(0) without checking, which works because the constructor always
            ' leaves a yearly row.
            dtSpecialCompensatoryAllowanceAnnually.Rows(0)("IsEmployeePostedInTribalOrScheduleArea") = value
        End Set
    End Property

    Public Property YearlyHRAReceived() As Double
        Get
            If dtSpecialCompensatoryAllowanceAnnually.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtSpecialCompensatoryAllowanceAnnually.Rows(0)("AllowanceReceived")), 0, dtSpecialCompensatoryAllowanceAnnually.Rows(0)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtSpecialCompensatoryAllowanceAnnually.Rows(0)("AllowanceReceived") = value
        End Set
    End Property

    Public Property YearlyExemptedAllowance() As Double
        Get
            If dtSpecialCompensatoryAllowanceAnnually.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtSpecialCompensatoryAllowanceAnnually.Rows(0)("ExemptedAllowance")), 0, dtSpecialCompensatoryAllowanceAnnually.Rows(0)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtSpecialCompensatoryAllowanceAnnually.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property

    Public Property YearlyTaxableAllowance() As Double
        Get
            If dtSpecialCompensatoryAllowanceAnnually.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtSpecialCompensatoryAllowanceAnnually.Rows(0)("TaxableAllowance")), 0, dtSpecialCompensatoryAllowanceAnnually.Rows(0)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtSpecialCompensatoryAllowanceAnnually.Rows(0)("TaxableAllowance") = value
        End Set
    End Property
#End Region

#Region "Month Wise"
    ''' <summary>
    ''' This is the class's Default property, so instance(n) reads or sets the flag in the monthly
    ''' row at position n.
    ''' </summary>
    Default Public Property MWiseIsTribal(ByVal PeriodTypeID As Integer) As Double
        Get
            ' Only indexes at or above Rows.Count are caught: with 12 rows, index 12 returns 0,
            ' but a negative index passes this test and then throws.
            If dtSpecialCompensatoryAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtSpecialCompensatoryAllowanceMView.Rows(PeriodTypeID)("IsEmployeePostedInTribalOrScheduleArea")), 0, dtSpecialCompensatoryAllowanceMView.Rows(PeriodTypeID)("IsEmployeePostedInTribalOrScheduleArea")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' There is no bounds check, so an index outside 0 to Rows.Count - 1 throws instead of
            ' being skipped.
            dtSpecialCompensatoryAllowanceMView.Rows(PeriodTypeID)("IsEmployeePostedInTribalOrScheduleArea") = value
        End Set
    End Property

    Public Property MonthlyHRAReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtSpecialCompensatoryAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtSpecialCompensatoryAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")), 0, dtSpecialCompensatoryAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtSpecialCompensatoryAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived") = value
        End Set
    End Property

    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtSpecialCompensatoryAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtSpecialCompensatoryAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")), 0, dtSpecialCompensatoryAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtSpecialCompensatoryAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance") = value
        End Set
    End Property

    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            ' This uses the same position rule as the other month-wise getters: index n is the nth
            ' row in period order, not PeriodTypeID n.
            If dtSpecialCompensatoryAllowanceMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtSpecialCompensatoryAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")), 0, dtSpecialCompensatoryAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtSpecialCompensatoryAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance") = value
        End Set
    End Property

#End Region

End Class
