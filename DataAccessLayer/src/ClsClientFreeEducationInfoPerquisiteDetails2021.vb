''' <summary>
''' Loads the monthly free-education perquisite rows for one summary, ordered by period, and exposes
''' facility type, education cost, amount recovered and perquisite value per zero-based row
''' position. The constructor always refreshes the Shared list of education facilities. It loads the
''' rows only when both the summary ID and the perquisite name are non-blank. Otherwise the Shared
''' row table keeps what an earlier instance loaded, or stays Nothing, and this instance's DataSet
''' stays empty. When no rows are stored, twelve are seeded with period IDs 1 to 12, and because the
''' rows sit in a Shared field, all instances read the latest full load.
''' </summary>
Public Class ClsClientFreeEducationInfoPerquisiteDetails2021
    Public Shared dtFreeEduactionInfoPerquisiteMView As DataTable
    Public Shared FacilityProvider As DataTable
    Public DSFreeEducationInfoPerquisite As New DataSet

    ''' <summary>
    ''' Returns the ID of the first PerquisiteEducation row whose summary belongs to ParentRefId,
    ''' found through a subquery on PerquisiteEducationSummary. Any exception, including no match,
    ''' yields a new GUID on each call.
    ''' </summary>
    Public Shared Function GetParentParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("SELECT ID FROM PerquisiteEducation WHERE PerquisiteEducationSummaryId IN(Select ID from PerquisiteEducationSummary where ParentRefId='" & If(ParentRefId, "").Replace("'", "''") & "')").Rows(0)("ID").ToString()
        Catch ex As Exception
            Return System.Guid.NewGuid.ToString 'ID
        End Try
    End Function
    Private strParentRefID As String
    Private strUsr As String
    Private PerquisiteName As String
    Private v As Boolean

    Public Sub New(parentRefID As String, gCurrentUserID As String, PerquisiteName As String, v As Boolean)
        ' Runs before the blank checks, so the facility list is refreshed even when the
        ' constructor exits early.
        FacilityProvider = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM EducationFacility")
        FacilityProvider.TableName = "FacilityProvider"
        ' Trim is called directly on the argument, so a Nothing argument throws here instead of
        ' exiting.
        If parentRefID.Trim = "" Then Exit Sub
        If PerquisiteName.Trim = "" Then Exit Sub
        strParentRefID = parentRefID
        strUsr = gCurrentUserID
        Me.PerquisiteName = PerquisiteName
        Me.v = v

        ' The inner join keeps only rows whose PeriodTypeId exists in PeriodType. The ordering
        ' puts the row with the lowest period ID above 0 at index 0.
        dtFreeEduactionInfoPerquisiteMView = ClsDLDataManager.ReturnDT("Select aca.* from PerquisiteEducationInfo aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where PerquisiteEducationSummaryId='" & parentRefID.Replace("'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtFreeEduactionInfoPerquisiteMView.TableName = "PerquisiteEducationInfo"
        ' Only an empty result is seeded, and a partial result is used as loaded, so indexes past
        ' its count read as 0 and their setters throw. Seeded row i-1 gets PeriodTypeID i, so
        ' index 0 is period 1 and index 11 is period 12.
        If dtFreeEduactionInfoPerquisiteMView.Rows.Count = 0 Then
            dtFreeEduactionInfoPerquisiteMView.Clear()
            For i As Int32 = 1 To 12
                dtFreeEduactionInfoPerquisiteMView.Rows.Add()
                dtFreeEduactionInfoPerquisiteMView.Rows(i - 1)("PerquisiteName") = PerquisiteName.ToString()
                dtFreeEduactionInfoPerquisiteMView.Rows(i - 1)("PerquisiteEducationSummaryId") = parentRefID
                dtFreeEduactionInfoPerquisiteMView.Rows(i - 1)("PeriodTypeID") = i
                dtFreeEduactionInfoPerquisiteMView.Rows(i - 1)("ID") = System.Guid.NewGuid.ToString     'ID 
                dtFreeEduactionInfoPerquisiteMView.Rows(i - 1)("CreatedBy") = strUsr
                dtFreeEduactionInfoPerquisiteMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                dtFreeEduactionInfoPerquisiteMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtFreeEduactionInfoPerquisiteMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            Next
        End If
        DSFreeEducationInfoPerquisite.Tables.Add(dtFreeEduactionInfoPerquisiteMView)
    End Sub
    ''' <summary>
    ''' Returns the Shared facility table, so it reflects the most recent constructor call of any
    ''' instance.
    ''' </summary>
    Public ReadOnly Property FacilityProvidertypes As DataTable
        Get
            Return FacilityProvider
        End Get

    End Property
    ''' <summary>
    ''' This is the default property, so obj(i) reads row i's facility type as a Double. A DBNull
    ''' cell or a missing row gives 0.
    ''' </summary>
    Default Public Property MonthlyEducationFacilityTypeId(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtFreeEduactionInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtFreeEduactionInfoPerquisiteMView.Rows(PeriodTypeID)("EducationFacilityTypeId")) = True, 0, dtFreeEduactionInfoPerquisiteMView.Rows(PeriodTypeID)("EducationFacilityTypeId")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            ' Writes without checking the row count, so an index past the loaded rows throws.
            dtFreeEduactionInfoPerquisiteMView.Rows(PeriodTypeID)("EducationFacilityTypeId") = Value
        End Set
    End Property
    Public Property MonthlyCostOfEducationOrAmountOfExpenditure(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtFreeEduactionInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtFreeEduactionInfoPerquisiteMView.Rows(PeriodTypeID)("CostOfEducationOrAmountOfExpenditure")) = True, 0, dtFreeEduactionInfoPerquisiteMView.Rows(PeriodTypeID)("CostOfEducationOrAmountOfExpenditure")))
            Else
                Return (0)
            End If
        End Get
        Set(ByVal Value As Double)
            dtFreeEduactionInfoPerquisiteMView.Rows(PeriodTypeID)("CostOfEducationOrAmountOfExpenditure") = Value
        End Set
    End Property
    Public Property MonthlyAmountRecoveredFromEmployee(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtFreeEduactionInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtFreeEduactionInfoPerquisiteMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee")) = True, 0, dtFreeEduactionInfoPerquisiteMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtFreeEduactionInfoPerquisiteMView.Rows(PeriodTypeID)("AmountRecoveredFromEmployee") = Value
        End Set
    End Property
    Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtFreeEduactionInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtFreeEduactionInfoPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue")) = True, 0, dtFreeEduactionInfoPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue")))
            Else
                Return (0)
            End If
        End Get
        Set(ByVal Value As Double)
            dtFreeEduactionInfoPerquisiteMView.Rows(PeriodTypeID)("PerquisiteValue") = Value
        End Set
    End Property

End Class
