''' <summary>
''' Holds one summary's club-facility rows as 24 rows addressed by position. The Shared tables hold
''' the most recently built summary; each instance reads and writes its own rows.
''' </summary>
Public Class ClsClientClubFacilityPerquisiteDetails2021

    ''' <summary>
    ''' Replaced by every constructor call, so after a second instance is built this refers to that
    ''' instance's rows. The properties use dtInstanceMView instead, so each instance keeps its own
    ''' rows.
    ''' </summary>
    Public Shared dtClubFacilityPerquisiteAnnually As DataTable
    Public Shared dtClubFacilityPerquisiteMView As DataTable
    ''' <summary>
    ''' Reloaded from FacilityProvided by every constructor and shared by all instances.
    ''' </summary>
    Public Shared FacilityProvider As DataTable
    Public DSClubFacilityPerquisite As New DataSet
    ''' <summary>
    ''' Captured at the end of the constructor. A later constructor that replaces the Shared table
    ''' does not change which rows this instance's properties read and write.
    ''' </summary>
    Private dtInstanceMView As DataTable

    ''' <summary>
    ''' Returns the ID of the first PerquisiteClubFacilitySummary row matching ParentRefId. Single
    ''' quotes are doubled so the value stays one SQL literal; for example, a'b becomes a''b. Any
    ''' exception, including Rows(0) failing when nothing matches, yields a new GUID, so two failing
    ''' calls return different IDs.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            GetParentRefIDBySalaryID = ClsDLDataManager.ReturnDT("Select ID from PerquisiteClubFacilitySummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            GetParentRefIDBySalaryID = Guid.NewGuid.ToString
        End Try
    End Function
    ''' <summary>
    ''' ParentRefId is stored as the PerquisiteClubFacilitySummaryId of the rows, such as an ID from
    ''' GetParentRefIDBySalaryID. Both branches leave at least 24 rows, so indexes 0 to 23 are valid
    ''' for the property setters.
    ''' </summary>
    Public Sub New(ParentRefId As String, strUsr As String, Optional Revised As Boolean = False)

        FacilityProvider = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM FacilityProvided")
        FacilityProvider.TableName = "FacilityProvider"
        dtClubFacilityPerquisiteMView = ClsDLDataManager.ReturnDT("Select * from PerquisiteClubFacility where PerquisiteClubFacilitySummaryId='" & Replace(ParentRefId, "'", "''") & "'")
        dtClubFacilityPerquisiteMView.TableName = "PerquisiteClubFacility"
        ' With no stored rows, builds 24 new rows. Each gets a fresh GUID, the summary ID,
        ' IsPerquisiteComputed 0, and the user and today's date in both the created and updated
        ' fields.
        If dtClubFacilityPerquisiteMView.Rows.Count = 0 Then
            dtClubFacilityPerquisiteMView.Clear()
            For i As Integer = 1 To 24
                dtClubFacilityPerquisiteMView.Rows.Add()
                dtClubFacilityPerquisiteMView.Rows(i - 1)("PerquisiteClubFacilitySummaryId") = ParentRefId
                dtClubFacilityPerquisiteMView.Rows(i - 1)("ID") = Guid.NewGuid.ToString
                dtClubFacilityPerquisiteMView.Rows(i - 1)("IsPerquisiteComputed") = 0
                dtClubFacilityPerquisiteMView.Rows(i - 1)("CreatedBy") = strUsr
                dtClubFacilityPerquisiteMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtClubFacilityPerquisiteMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtClubFacilityPerquisiteMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            Next
        Else
            ' Pads a partial set up to 24 rows; each Add appends at index i. For example, with 10
            ' rows loaded the loop adds 14 rows at indexes 10 to 23. With 24 or more rows the loop
            ' does not run and any extra rows are kept.
            For i As Integer = dtClubFacilityPerquisiteMView.Rows.Count To 23
                dtClubFacilityPerquisiteMView.Rows.Add()
                dtClubFacilityPerquisiteMView.Rows(i)("PerquisiteClubFacilitySummaryId") = ParentRefId
                dtClubFacilityPerquisiteMView.Rows(i)("ID") = Guid.NewGuid.ToString
                dtClubFacilityPerquisiteMView.Rows(i)("IsPerquisiteComputed") = 0
                dtClubFacilityPerquisiteMView.Rows(i)("CreatedBy") = strUsr
                dtClubFacilityPerquisiteMView.Rows(i)("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtClubFacilityPerquisiteMView.Rows(i)("UpdatedBy") = strUsr
                dtClubFacilityPerquisiteMView.Rows(i)("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            Next
        End If
        dtInstanceMView = dtClubFacilityPerquisiteMView
        ' A DataTable can belong to only one DataSet at a time, so this instance's DataSet now
        ' owns the table.
        Me.DSClubFacilityPerquisite.Tables.Add(dtInstanceMView)
    End Sub

    ''' <summary>
    ''' Returns the Shared table, so it reflects the most recent constructor call rather than
    ''' necessarily this instance's.
    ''' </summary>
    Public ReadOnly Property FacilityProvidertypes As DataTable
        Get
            Return FacilityProvider
        End Get
    End Property

    ''' <summary>
    ''' As the Default property, obj(i) reads row i by position; the index is not matched against
    ''' any column. Reading at or past Rows.Count returns False, and DBNull reads as False. The
    ''' setter stores CDbl(True), which is -1, or 0, and the getter turns any non-zero value into
    ''' True, so the round trip holds. A negative index throws, and so does setting an index at or
    ''' past Rows.Count.
    ''' </summary>
    Default Public Property MonthlyIsPerquisiteComputed(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtInstanceMView.Rows.Count > PeriodTypeID Then
                Return (Convert.ToBoolean(IIf(IsDBNull(dtInstanceMView.Rows(PeriodTypeID)("IsPerquisiteComputed")), 0, dtInstanceMView.Rows(PeriodTypeID)("IsPerquisiteComputed"))))
            Else
                Return Convert.ToBoolean(0)
            End If

        End Get
        Set(ByVal value As Boolean)
            dtInstanceMView.Rows(PeriodTypeID)("IsPerquisiteComputed") = CDbl(value)
        End Set
    End Property

    ''' <summary>
    ''' For amounts, DBNull or an index at or past Rows.Count reads 0, and setting a row that does
    ''' not exist throws.
    ''' </summary>
    Public Property MonthlyAmountSpentByEmployer(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtInstanceMView.Rows.Count > PeriodTypeID Then
                Return (Convert.ToDouble(IIf(IsDBNull(dtInstanceMView.Rows(PeriodTypeID)("AmountSpentByEmployer")), 0, dtInstanceMView.Rows(PeriodTypeID)("AmountSpentByEmployer"))))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            dtInstanceMView.Rows(PeriodTypeID)("AmountSpentByEmployer") = value
        End Set
    End Property
    ''' <summary>
    ''' DBNull or an out-of-range index reads as an empty string.
    ''' </summary>
    Public Property MonthlyPerquisiteName(ByVal PeriodTypeID As Integer) As String
        Get
            If dtInstanceMView.Rows.Count > PeriodTypeID Then
                Return (Convert.ToString(IIf(IsDBNull(dtInstanceMView.Rows(PeriodTypeID)("PerquisiteName")), "", dtInstanceMView.Rows(PeriodTypeID)("PerquisiteName"))))
            Else
                Return ("")
            End If

        End Get
        Set(ByVal value As String)
            dtInstanceMView.Rows(PeriodTypeID)("PerquisiteName") = value
        End Set
    End Property
    Public Property MonthlyAmountSpentForOfficialUse(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtInstanceMView.Rows.Count > PeriodTypeID Then
                Return (Convert.ToDouble(IIf(IsDBNull(dtInstanceMView.Rows(PeriodTypeID)("AmountSpentForOfficialUse")), 0, dtInstanceMView.Rows(PeriodTypeID)("AmountSpentForOfficialUse"))))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            dtInstanceMView.Rows(PeriodTypeID)("AmountSpentForOfficialUse") = value
        End Set
    End Property

    Public Property MonthlyAmountRecoveredFromEmployee(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtInstanceMView.Rows.Count > PeriodTypeID Then
                Return (Convert.ToDouble(IIf(IsDBNull(dtInstanceMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee")), 0, dtInstanceMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee"))))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            dtInstanceMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee") = value
        End Set
    End Property
    Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtInstanceMView.Rows.Count > PeriodTypeID Then
                Return (Convert.ToDouble(IIf(IsDBNull(dtInstanceMView.Rows(PeriodTypeID)("PerquisiteValue")), 0, dtInstanceMView.Rows(PeriodTypeID)("PerquisiteValue"))))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            dtInstanceMView.Rows(PeriodTypeID)("PerquisiteValue") = value
        End Set
    End Property
    ''' <summary>
    ''' Gives the row's ID by position, or an empty string past the last row. Rows created by the
    ''' constructor always have a GUID here.
    ''' </summary>
    Public ReadOnly Property PerquisiteClubFacilityUniqID(ByVal PeriodTypeID As Integer) As String
        Get
            If dtInstanceMView.Rows.Count > PeriodTypeID Then
                Return (Convert.ToString(dtInstanceMView.Rows(PeriodTypeID)("ID")))
            Else
                Return ("")
            End If

        End Get
    End Property

End Class
