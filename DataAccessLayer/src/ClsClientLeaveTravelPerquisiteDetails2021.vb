' Loads the single yearly leave travel concession perquisite row, marked by PeriodTypeID 0, for
' one summary key and exposes its columns through parameterless properties. The constructor
' refreshes the shared JourneyType lookup and queries the yearly row. If none is stored, it
' creates one in-memory default row and clears the shared DataPresent flag. The table goes into
' DSLTCPerquisites and dtLTCAnnual, and every Yearly property reads or writes row 0 of
' dtLTCAnnual. IsYearly and GetParentRefIDBySalaryID run their own queries and need no instance.
Imports System.Data

Public Class ClsClientLeaveTravelPerquisiteDetails2021

    ''' <summary>
    ''' Shared, so it holds the table from the most recent constructor call. The yearly
    ''' properties of each instance read that instance's own table.
    ''' </summary>
    Public Shared dtPerquisitesLTCAnnually As DataTable
    ''' <summary>
    ''' Shared ID and Name lookup from JourneyType, replaced by each constructor call.
    ''' </summary>
    Public Shared JourneyType As DataTable
    Public DSLTCPerquisites As DataSet
    ''' <summary>
    ''' Holds this instance's own table, so the Yearly properties are unaffected when a later
    ''' constructor call replaces the shared field.
    ''' </summary>
    Private dtLTCAnnual As DataTable


    ''' <summary>
    ''' Shared across all instances. It reports whether the most recent constructor call found a
    ''' stored yearly row, not whether this particular instance did.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    'Below function IsYearly use for Check  the Radiobutton is Checked 
    'PeriodTypeId=0 Means  it is Yearly.
    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    ''' <summary>
    ''' Get ParentRefId of Salary [AnnexureII] Parent Table By its ID
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            ' Single quotes are doubled to keep the key inside the SQL literal. When no summary
            ' matches, Rows(0) throws and the Catch returns a new GUID instead of an error.
            Return ClsDLDataManager.ReturnDT("Select ID from PerquisiteLeaveTravelConcessionSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString()
        Catch ex As Exception
            Return Guid.NewGuid().ToString()
        End Try
    End Function
    ''' <summary>
    ''' Runs the same yearly query as the constructor and returns True when at least one
    ''' PeriodTypeID 0 row is stored. It creates no default row and leaves DataPresent unchanged.
    ''' </summary>
    Public Shared Function IsYearly(ParentRefId As String) As Boolean
        Dim sbQuery As String
        Dim dt As New DataTable
        sbQuery = "Select aco.* from PerquisiteLeaveTravelConcession aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID" _
                & " where PerquisiteLeaveTravelConcessionSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID"
        dt = ClsDLDataManager.ReturnDT(sbQuery)
        If dt.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Loads Data According to Parent Class
    ''' </summary>
    ''' <remarks></remarks>

    Public Sub New(ParentRefId As String, strUsr As String, Optional ByVal Revised As Boolean = False)
        DSLTCPerquisites = New DataSet
        JourneyType = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM JourneyType")
        JourneyType.TableName = "JourneyType"
        Dim sbQuery As String


        sbQuery = "Select aco.* from PerquisiteLeaveTravelConcession aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID" _
                & " where PerquisiteLeaveTravelConcessionSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID"
        dtPerquisitesLTCAnnually = ClsDLDataManager.ReturnDT(sbQuery)
        dtPerquisitesLTCAnnually.TableName = "PerquisiteLeaveTravelConcession"
        ' Reset before the check so a value left by an earlier call cannot carry over. It becomes
        ' False only when the default row is built below.
        DataPresent = True
        ' With no stored yearly row, one row is built with PeriodTypeID 0, IsPerquisiteComputed 0,
        ' a new GUID ID and audit fields. This relies on the empty result still carrying the
        ' table's columns. After this block the table always has at least one row.
        If dtPerquisitesLTCAnnually.Rows.Count = 0 Then

            dtPerquisitesLTCAnnually.Clear()


            dtPerquisitesLTCAnnually.Rows.Add()
            dtPerquisitesLTCAnnually.Rows(0).Item("PerquisiteLeaveTravelConcessionSummaryId") = ParentRefId
            dtPerquisitesLTCAnnually.Rows(0).Item("PeriodTypeID") = 0
            dtPerquisitesLTCAnnually.Rows(0).Item("IsPerquisiteComputed") = 0
            dtPerquisitesLTCAnnually.Rows(0).Item("ID") = Guid.NewGuid().ToString()

            dtPerquisitesLTCAnnually.Rows(0).Item("CreatedBy") = strUsr
            dtPerquisitesLTCAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtPerquisitesLTCAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtPerquisitesLTCAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtPerquisitesLTCAnnually.Rows(0).Item("UpdatedBy") = strUsr
            dtPerquisitesLTCAnnually.Rows(0).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DataPresent = False
        End If
        DSLTCPerquisites.Tables.Add(dtPerquisitesLTCAnnually)
        ' If more than one yearly row is stored, the properties use only the first one the query
        ' returns.
        dtLTCAnnual = dtPerquisitesLTCAnnually
    End Sub

    ''' <summary>
    ''' Table For JourneyType Combobox (readonly)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property JourneyTypes() As DataTable
        Get
            Return JourneyType
        End Get
    End Property

    ''' <summary>
    ''' Yearly Property For AmountSpentByEmployer
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property YearlyAmountSpentByEmployer() As Double
        Get
            ' The Rows.Count guard returns 0 for an empty table, and DBNull also reads as 0. The
            ' setter has no guard and writes row 0 directly.
            If dtLTCAnnual.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtLTCAnnual.Rows(0).Item("AmountSpentByEmployer")), 0, dtLTCAnnual.Rows(0).Item("AmountSpentByEmployer"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtLTCAnnual.Rows(0).Item("AmountSpentByEmployer") = value
        End Set
    End Property


    ''' <summary>
    ''' Yearly Property For TransportTypeId
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property YearlyTransportType() As Double
        Get
            If dtLTCAnnual.Rows.Count > 0 Then
                ' TransportTypeId comes back as a Double, with DBNull and an empty table both
                ' reading as 0.
                Return IIf(IsDBNull(dtLTCAnnual.Rows(0).Item("TransportTypeId")), 0, dtLTCAnnual.Rows(0).Item("TransportTypeId"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtLTCAnnual.Rows(0).Item("TransportTypeId") = value
        End Set
    End Property


    ''' <summary>
    ''' Yearly Property For PerquisiteValue
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property YearlyPerquisiteValue() As Double
        Get
            If dtLTCAnnual.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtLTCAnnual.Rows(0).Item("PerquisiteValue")), 0, dtLTCAnnual.Rows(0).Item("PerquisiteValue"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtLTCAnnual.Rows(0).Item("PerquisiteValue") = value
        End Set
    End Property


    ''' <summary>
    ''' Yearly Property For FareAmountByShortestRoute
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property YearlyFareAmountByShortestRoute() As Double
        Get
            If dtLTCAnnual.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtLTCAnnual.Rows(0).Item("FareAmountByShortestRoute")), 0, dtLTCAnnual.Rows(0).Item("FareAmountByShortestRoute"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtLTCAnnual.Rows(0).Item("FareAmountByShortestRoute") = value
        End Set
    End Property


    ''' <summary>
    ''' Yearly Property For IsPlaceOfJourneyConnectedByTrain
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property YearlyIsPlaceOfJourneyConnectedByTrain() As Double
        Get
            If dtLTCAnnual.Rows.Count > 0 Then
                ' This flag is handled as a Double like the other Yearly properties, so callers
                ' compare it numerically; a DBNull cell reads as 0.
                Return IIf(IsDBNull(dtLTCAnnual.Rows(0).Item("IsPlaceOfJourneyConnectedByTrain")), 0, dtLTCAnnual.Rows(0).Item("IsPlaceOfJourneyConnectedByTrain"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtLTCAnnual.Rows(0).Item("IsPlaceOfJourneyConnectedByTrain") = value
        End Set
    End Property


    ''' <summary>
    ''' Yearly Property For IsPlaceOfJourneyConnectedByPublicTransport
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property YearlyIsPlaceOfJourneyConnectedByPublicTransport() As Double
        Get
            If dtLTCAnnual.Rows.Count > 0 Then
                Return IIf(IsDBNull(dtLTCAnnual.Rows(0).Item("IsPlaceOfJourneyConnectedByPublicTransport")), 0, dtLTCAnnual.Rows(0).Item("IsPlaceOfJourneyConnectedByPublicTransport"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtLTCAnnual.Rows(0).Item("IsPlaceOfJourneyConnectedByPublicTransport") = value
        End Set
    End Property

End Class
