' Loads the high-altitude allowance rows for one summary ID and exposes their amounts as Double
' properties. The constructor reads the annual row (PeriodTypeID 0) and the monthly rows
' (PeriodTypeID above 0) into two tables. When a query finds nothing, it adds one blank annual row
' or twelve blank monthly rows, then puts both tables into DSHighAltitudeAllow. The altitude-range
' lookup is also read but is kept outside that DataSet. Yearly properties act on row 0 of the
' annual table, and monthly properties act on a row position of the monthly table.
' GetParentRefIDBySalaryID and IsYearly are shared lookups that need no instance.
Imports System.Data.SqlClient

Public Class ClsClientHighAltitudeAllowanceDetails2021

    ''' <summary>
    ''' Each instance has its own tables, so constructing another instance leaves the rows of an
    ''' earlier one as they are.
    ''' </summary>
    Public dtHighAltitudeAllowanceAnnually, dtHighAltitudeAllowanceMView, RangeOfAltitudeType As DataTable
    ''' <summary>
    ''' Holds the annual and monthly tables under the names "AllowanceHighAltitudeAnnually" and
    ''' "AllowanceHighAltitude", set in the constructor; those names are the keys for reaching them
    ''' through Tables by name.
    ''' </summary>
    Public DSHighAltitudeAllow As DataSet
    ''' <summary>
    ''' Shared, so one value serves every instance and each constructor run overwrites it. Because
    ''' the constructor resets it to True before the monthly check, afterwards it reports only
    ''' whether the monthly query found rows.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    ''' <summary>
    ''' Single quotes are doubled so the value stays inside the SQL literal. Any exception,
    ''' including Rows(0) failing when no summary row matches, yields a fresh GUID that is stored
    ''' nowhere, so repeated calls for an unmatched parent return different IDs.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            GetParentRefIDBySalaryID = ClsDLDataManager.ReturnDT("Select ID from AllowanceHighAltitudeSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            GetParentRefIDBySalaryID = System.Guid.NewGuid.ToString
        End Try
    End Function

    ''' <summary>
    ''' The argument is compared with AllowanceHighAltitudeSummaryId, and the result is True when at
    ''' least one PeriodTypeID 0 row exists. The inner join means a row whose PeriodTypeID has no
    ''' match in PeriodType is not counted.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dtMain As New DataTable
        dtMain = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceHighAltitude aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where AllowanceHighAltitudeSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If dtMain.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' ParentRefId is matched against the summary ID column, not a ParentRefId column. strUsr fills
    ''' CreatedBy and UpdatedBy only on generated rows; loaded rows keep their stored audit values.
    ''' </summary>
    Public Sub New(ByVal ParentRefId As String, ByVal Yearly As Boolean, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)
        Dim i As Integer
        DSHighAltitudeAllow = New DataSet

        ' Not added to DSHighAltitudeAllow; callers reach it only through the field or
        ' RangeOfAltitudetypes.
        RangeOfAltitudeType = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM AltitudeRange")
        RangeOfAltitudeType.TableName = "RangeOfAltitudeType"

        ' Selecting aco.* gives the table its full column set even when no row matches, which lets
        ' the blank-row code below assign columns by name.
        dtHighAltitudeAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceHighAltitude aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where AllowanceHighAltitudeSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        dtHighAltitudeAllowanceAnnually.TableName = "AllowanceHighAltitudeAnnually"

        DataPresent = True
        ' With no stored annual row, one new row is built with PeriodTypeID 0 and a new GUID as
        ' ID, so the Yearly properties can always use row 0.
        If dtHighAltitudeAllowanceAnnually.Rows.Count = 0 Then
            dtHighAltitudeAllowanceAnnually.Clear()
            dtHighAltitudeAllowanceAnnually.Rows.Add()
            dtHighAltitudeAllowanceAnnually.Rows(0)("AllowanceHighAltitudeSummaryId") = ParentRefId
            dtHighAltitudeAllowanceAnnually.Rows(0)("PeriodTypeID") = 0
            dtHighAltitudeAllowanceAnnually.Rows(0)("ID") = Guid.NewGuid.ToString
            dtHighAltitudeAllowanceAnnually.Rows(0)("CreatedBy") = strUsr
            dtHighAltitudeAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtHighAltitudeAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtHighAltitudeAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtHighAltitudeAllowanceAnnually.Rows(0)("UpdatedBy") = strUsr
            dtHighAltitudeAllowanceAnnually.Rows(0)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If

        ' Ordering by PeriodTypeID makes row position follow the period number when all periods
        ' are stored, e.g. period 1 at position 0 and period 12 at position 11; a missing period
        ' shifts every later one down a position.
        dtHighAltitudeAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceHighAltitude aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where AllowanceHighAltitudeSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtHighAltitudeAllowanceMView.TableName = "AllowanceHighAltitude"
        DataPresent = True
        ' With no stored monthly rows, twelve are generated with PeriodTypeID i at position i - 1,
        ' so position 0 holds period 1 and position 11 holds period 12, each with its own GUID.
        If dtHighAltitudeAllowanceMView.Rows.Count = 0 Then
            dtHighAltitudeAllowanceMView.Clear()
            For i = 1 To 12
                dtHighAltitudeAllowanceMView.Rows.Add()
                dtHighAltitudeAllowanceMView.Rows(i - 1)("AllowanceHighAltitudeSummaryId") = ParentRefId
                dtHighAltitudeAllowanceMView.Rows(i - 1)("PeriodTypeID") = i
                dtHighAltitudeAllowanceMView.Rows(i - 1)("ID") = Guid.NewGuid.ToString
                dtHighAltitudeAllowanceMView.Rows(i - 1)("CreatedBy") = strUsr
                dtHighAltitudeAllowanceMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                dtHighAltitudeAllowanceMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtHighAltitudeAllowanceMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                DataPresent = False
            Next
        End If
        ' The tables are added after the blank rows are filled, so the DataSet also carries
        ' generated rows, which are in the Added row state.
        DSHighAltitudeAllow.Tables.Add(dtHighAltitudeAllowanceAnnually)
        DSHighAltitudeAllow.Tables.Add(dtHighAltitudeAllowanceMView)

    End Sub

    Public ReadOnly Property RangeOfAltitudetypes As DataTable
        Get
            Return RangeOfAltitudeType
        End Get
    End Property

#Region "Annual"

#Region "Properties"
    ''' <summary>
    ''' DBNull in AllowanceReceived reads as 0. The setter does not check the row count and relies
    ''' on the constructor having ensured row 0 exists.
    ''' </summary>
    Public Property YearlyHRAReceived As Double
        Get
            If dtHighAltitudeAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtHighAltitudeAllowanceAnnually.Rows(0)("AllowanceReceived")), 0, dtHighAltitudeAllowanceAnnually.Rows(0)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtHighAltitudeAllowanceAnnually.Rows(0)("AllowanceReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' RangeOfAltitudeId comes back as a Double with DBNull read as 0, so an unset range and a
    ''' range ID of 0 look the same to callers.
    ''' </summary>
    Public Property YearlyRangeOfAltitude As Double
        Get
            If dtHighAltitudeAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtHighAltitudeAllowanceAnnually.Rows(0)("RangeOfAltitudeId")), 0, dtHighAltitudeAllowanceAnnually.Rows(0)("RangeOfAltitudeId")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtHighAltitudeAllowanceAnnually.Rows(0)("RangeOfAltitudeId") = value
        End Set
    End Property

    Public Property YearlyExemptedAllowance As Double
        Get
            If dtHighAltitudeAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtHighAltitudeAllowanceAnnually.Rows(0)("ExemptedAllowance")), 0, dtHighAltitudeAllowanceAnnually.Rows(0)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtHighAltitudeAllowanceAnnually.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property

    Public Property YearlyTaxableAllowance As Double
        Get
            If dtHighAltitudeAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtHighAltitudeAllowanceAnnually.Rows(0)("TaxableAllowance")), 0, dtHighAltitudeAllowanceAnnually.Rows(0)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtHighAltitudeAllowanceAnnually.Rows(0)("TaxableAllowance") = value
        End Set
    End Property
#End Region

#End Region

#Region "Monthly"

#Region "Properties"
    ''' <summary>
    ''' This is the default property, so instance(n) reads or writes AllowanceReceived. n is a
    ''' zero-based row position, not a PeriodTypeID value: with the twelve generated rows,
    ''' instance(0) reaches period 1, instance(11) reaches period 12, and instance(12) reads 0. Only
    ''' the getter guards against positions at or past the row count; the setter throws for them.
    ''' </summary>
    Default Public Property MonthlyHRAReceived(PeriodTypeID As Integer) As Double
        Get
            If dtHighAltitudeAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtHighAltitudeAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")), 0, dtHighAltitudeAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtHighAltitudeAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same position indexing and getter-only bounds check as MonthlyHRAReceived; DBNull
    ''' reads as 0.
    ''' </summary>
    Public Property MonthlyRangeOfAltitude(PeriodTypeID As Integer) As Double
        Get
            If dtHighAltitudeAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtHighAltitudeAllowanceMView.Rows(PeriodTypeID)("RangeOfAltitudeId")), 0, dtHighAltitudeAllowanceMView.Rows(PeriodTypeID)("RangeOfAltitudeId")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtHighAltitudeAllowanceMView.Rows(PeriodTypeID)("RangeOfAltitudeId") = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same position indexing as MonthlyHRAReceived; DBNull reads as 0.
    ''' </summary>
    Public Property MonthlyExemptedAllowance(PeriodTypeID As Integer) As Double
        Get
            If dtHighAltitudeAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtHighAltitudeAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")), 0, dtHighAltitudeAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtHighAltitudeAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same position indexing as MonthlyHRAReceived; DBNull reads as 0.
    ''' </summary>
    Public Property MonthlyTaxableAllowance(PeriodTypeID As Integer) As Double
        Get
            If dtHighAltitudeAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtHighAltitudeAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")), 0, dtHighAltitudeAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtHighAltitudeAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance") = value
        End Set
    End Property
#End Region

#End Region


End Class
