''' <summary>
''' Loads the other-perquisite detail rows for one summary ID into a DataTable and exposes each
''' column through properties indexed by row position. When the database has none, it seeds 24 blank
''' rows instead. The constructor must run first. It fills the shared FacilityProvider lookup (ID
''' and Name from OtherPerquisite), which FacilityProvidertypes returns, and it fills the
''' per-instance detail table that every Monthly property reads and writes. GetParentRefIDBySalaryID
''' needs no instance and finds the summary ID that the constructor expects as ParentRefId. Nothing
''' here writes back to the database: edits stay in the DataTable held by DSOtherPerquisite.
''' </summary>
Public Class ClsClientAnyOtherPerquisiteDetails2021
    Public Shared dtGasWaterElectricityPerquisiteAnnually As DataTable
    Public dtGasWaterElectricityPerquisiteMView As DataTable
    ''' <summary>
    ''' Shared, so each new instance reloads and replaces this lookup for every instance, including
    ''' ones built earlier.
    ''' </summary>
    Public Shared FacilityProvider As DataTable
    Public DSOtherPerquisite As New DataSet
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            ' Single quotes are doubled so the value stays inside the SQL string literal; for
            ' example, ab'c is sent as ab''c.
            Return ClsDLDataManager.ReturnDT("Select ID from PerquisiteOtherSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0).Item("ID").ToString
        Catch ex As Exception
            ' When no summary row exists, Rows(0) throws and a new GUID is returned, so each call
            ' for an unsaved parent gives a different ID. Any other failure, such as a query
            ' error, also ends here.
            Return System.Guid.NewGuid.ToString
        End Try
    End Function
    Public Sub New(ByVal ParentRefId As String, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)
        FacilityProvider = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM OtherPerquisite")
        FacilityProvider.TableName = "FacilityProvider"
        ' Detail rows are matched only on PerquisiteOtherSummaryId and read with no ORDER BY, so
        ' row positions follow whatever order the database returns.
        dtGasWaterElectricityPerquisiteMView = ClsDLDataManager.ReturnDT("Select * from PerquisiteOther where PerquisiteOtherSummaryId='" & Replace(ParentRefId, "'", "''") & "'")
        dtGasWaterElectricityPerquisiteMView.TableName = "PerquisiteOther"


        ' With no saved rows, 24 rows are created so that every index from 0 to 23 used by the
        ' properties has a row. Each gets a new GUID, the summary ID, a zero computed flag, and
        ' the current user and date as creator and updater.
        If dtGasWaterElectricityPerquisiteMView.Rows.Count = 0 Then
            dtGasWaterElectricityPerquisiteMView.Clear()
            For i As Integer = 1 To 24
                dtGasWaterElectricityPerquisiteMView.Rows.Add()
                ' Rows(i - 1) maps the 1-based loop counter onto the zero-based row just added.
                dtGasWaterElectricityPerquisiteMView.Rows(i - 1).Item("PerquisiteOtherSummaryId") = ParentRefId
                dtGasWaterElectricityPerquisiteMView.Rows(i - 1).Item("ID") = System.Guid.NewGuid.ToString
                dtGasWaterElectricityPerquisiteMView.Rows(i - 1).Item("IsPerquisiteComputed") = 0
                dtGasWaterElectricityPerquisiteMView.Rows(i - 1).Item("CreatedBy") = strUsr
                dtGasWaterElectricityPerquisiteMView.Rows(i - 1).Item("CreatedDate") = ConvertDateForSQL((Date.Now.ToShortDateString))
                dtGasWaterElectricityPerquisiteMView.Rows(i - 1).Item("UpdatedBy") = strUsr
                dtGasWaterElectricityPerquisiteMView.Rows(i - 1).Item("UpdatedDate") = ConvertDateForSQL((Date.Now.ToShortDateString))
            Next
        End If
        DSOtherPerquisite.Tables.Add(dtGasWaterElectricityPerquisiteMView)
    End Sub
    Public ReadOnly Property FacilityProvidertypes() As DataTable
        Get
            Return FacilityProvider
        End Get
    End Property
    ''' <summary>
    ''' The argument is a zero-based row index, not a looked-up PeriodTypeID value, and an index
    ''' past the last row reads as False. The setter stores CDbl(value), which in VB is -1 for True
    ''' and 0 for False, and it throws if the row does not exist.
    ''' </summary>
    Public Property MonthlyIsPerquisiteComputed(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtGasWaterElectricityPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed")), 0, dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Boolean)
            dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed") = CDbl(value)
        End Set
    End Property
    ''' <summary>
    ''' Null amounts and missing rows both read as 0. The setter needs an existing row: after the
    ''' 24-row seed, index 23 works and index 24 throws.
    ''' </summary>
    Public Property MonthlyAmountSpentByEmployer(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtGasWaterElectricityPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("AmountSpentByEmployer")), 0, dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("AmountSpentByEmployer"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("AmountSpentByEmployer") = value
        End Set
    End Property
    ''' <summary>
    ''' A null name and a missing row both come back as an empty string.
    ''' </summary>
    Public Property MonthlyPerquisiteName(ByVal PeriodTypeID As Integer) As String
        Get
            If dtGasWaterElectricityPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteName")), "", dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteName"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteName") = value
        End Set
    End Property

    ''' <summary>
    ''' The type ID is held and returned as a Double, and null or missing rows read as 0.
    ''' </summary>
    Public Property MonthlyOtherPerquisiteTypeId(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtGasWaterElectricityPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("OtherPerquisiteTypeId")), 0, dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("OtherPerquisiteTypeId"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("OtherPerquisiteTypeId") = value
        End Set
    End Property
    Public Property MonthlyAmountRecoveredFromEmployee(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtGasWaterElectricityPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee")), 0, dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee") = value
        End Set
    End Property
    ''' <summary>
    ''' Stored and returned as given, with the same null-to-0 rule; nothing in this class derives it
    ''' from the other amounts.
    ''' </summary>
    Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtGasWaterElectricityPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue") = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the row's ID column without a DBNull check. Seeded rows always carry a new GUID
    ''' there, and an index past the end returns an empty string.
    ''' </summary>
    Public ReadOnly Property PerquisiteOtherUniqID(ByVal PeriodTypeID As Integer) As String
        Get
            If dtGasWaterElectricityPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return dtGasWaterElectricityPerquisiteMView.Rows(PeriodTypeID).Item("ID")
            Else
                Return ""
            End If
        End Get
    End Property
End Class
