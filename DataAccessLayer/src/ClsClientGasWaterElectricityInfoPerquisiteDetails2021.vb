' Loads the monthly gas, water and electricity perquisite rows for one summary key into a
' DataTable and exposes four of their columns through properties indexed by row position. The
' constructor refreshes the shared FacilityProvider lookup and runs the query. When nothing is
' stored, it builds twelve in-memory rows with PeriodTypeID 1 to 12, new GUID IDs and audit
' fields. The table goes into DSGasWaterElectricityInfoPerquisite and into dtInfoView, which every
' indexed property reads and writes, so those properties work only after a constructor call that
' passed its blank checks.
Imports System.Data
Public Class ClsClientGasWaterElectricityInfoPerquisiteDetails2021

    ''' <summary>
    ''' Shared, so it holds the table loaded by the most recent constructor call that
    ''' passed the blank checks. Each instance reads its own table.
    ''' </summary>
    Public Shared dtGasWaterElectricityInfoPerquisiteMView As DataTable
    ''' <summary>
    ''' Holds this instance's own table, so the indexed properties are not redirected when a later
    ''' constructor call replaces the shared field. It stays Nothing when the constructor returns
    ''' early.
    ''' </summary>
    Private dtInfoView As DataTable
    ''' <summary>
    ''' Shared lookup of ID and Name rows from FacilityProvided. Every constructor call reloads it
    ''' before the blank checks, including calls that then return early.
    ''' </summary>
    Public Shared FacilityProvider As DataTable

    Public DSGasWaterElectricityInfoPerquisite As DataSet

    Private ParentRefID As String
    Private strUsr As String
    Private PerquisiteName As String
    Private v As Boolean

    ''' <summary>
    ''' Get ParentRefId of Salary [AnnexureII] Parent Table By its ID
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetParentParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            ' The inner query finds the summary rows for the key, with single quotes doubled so
            ' the value stays inside its SQL literal. The outer query yields the first matching
            ' detail ID. With no match, Rows(0) throws and the Catch returns a new GUID, so the
            ' caller always gets a string.
            Return ClsDLDataManager.ReturnDT("SELECT ID FROM PerquisiteGasWaterElectricity WHERE PerquisiteGasWaterElectricitySummaryId IN" & _
                                             "(Select ID from PerquisiteGasWaterElectricitySummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "')").Rows(0)("ID").ToString()
        Catch ex As Exception
            Return Guid.NewGuid().ToString()
        End Try
    End Function


    ''' <summary>
    ''' Loads Data According to Parent Class
    ''' </summary>
    ''' <remarks></remarks>


    Public Sub New(parentRefID As String, gCurrentUserID As String, PerquisiteName As String, v As Boolean)
        DSGasWaterElectricityInfoPerquisite = New DataSet
        FacilityProvider = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM FacilityProvided")
        FacilityProvider.TableName = "FacilityProvider"
        Dim sbQuery As String

        ' Both keys must be non-blank and not Nothing, since Trim is called on them. After an
        ' early return the DataSet stays empty and dtInfoView stays Nothing.
        If parentRefID.Trim = "" Then
            Return
        End If
        If PerquisiteName.Trim = "" Then
            Return
        End If

        Me.ParentRefID = parentRefID
        strUsr = gCurrentUserID
        Me.PerquisiteName = PerquisiteName
        Me.v = v
        ' Only periods above zero are loaded, ordered by PeriodTypeID, so in a full set the row at
        ' index 0 has PeriodTypeID 1 and the row at index 11 has PeriodTypeID 12.
        sbQuery = "Select aca.* from PerquisiteGasWaterElectricityInfo aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID" _
                & " where PerquisiteGasWaterElectricitySummaryId='" & Replace(parentRefID, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID"

        dtGasWaterElectricityInfoPerquisiteMView = ClsDLDataManager.ReturnDT(sbQuery)

        dtGasWaterElectricityInfoPerquisiteMView.TableName = "PerquisiteGasWaterElectricityInfo"
        ' With no stored rows, twelve rows are built on the empty result, whose columns must
        ' already exist for the Item assignments to succeed. The loop counter becomes the period
        ' number, so the row at index i - 1 gets PeriodTypeID i.
        If dtGasWaterElectricityInfoPerquisiteMView.Rows.Count = 0 Then
            dtGasWaterElectricityInfoPerquisiteMView.Clear()
            For i = 1 To 12
                dtGasWaterElectricityInfoPerquisiteMView.Rows.Add()
                dtGasWaterElectricityInfoPerquisiteMView.Rows(i - 1).Item("PerquisiteName") = PerquisiteName.ToString
                dtGasWaterElectricityInfoPerquisiteMView.Rows(i - 1).Item("PerquisiteGasWaterElectricitySummaryId") = parentRefID
                dtGasWaterElectricityInfoPerquisiteMView.Rows(i - 1).Item("PeriodTypeID") = i
                dtGasWaterElectricityInfoPerquisiteMView.Rows(i - 1).Item("ID") = Guid.NewGuid().ToString()

                dtGasWaterElectricityInfoPerquisiteMView.Rows(i - 1).Item("CreatedBy") = strUsr
                dtGasWaterElectricityInfoPerquisiteMView.Rows(i - 1).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)

                dtGasWaterElectricityInfoPerquisiteMView.Rows(i - 1).Item("UpdatedBy") = strUsr
                dtGasWaterElectricityInfoPerquisiteMView.Rows(i - 1).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            Next
        End If

        ' A DataTable can belong to only one DataSet, so this table cannot also be added to
        ' another one.
        DSGasWaterElectricityInfoPerquisite.Tables.Add(dtGasWaterElectricityInfoPerquisiteMView)
        dtInfoView = dtGasWaterElectricityInfoPerquisiteMView
    End Sub

    ''' <summary>
    ''' Table For FacilityProvided Combobox (readonly)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property FacilityProvidertypes() As DataTable
        Get
            Return FacilityProvider
        End Get
    End Property

    ''' <summary>
    ''' Index For Monthly FacilityProvidedId
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property MonthlyFacilityProviderId(PeriodTypeID As Integer) As Double
        Get
            ' PeriodTypeID is used as a zero-based row position, not matched against the
            ' PeriodTypeID column. With the twelve default rows, 0 reads the period-1 row, and 12
            ' or more returns 0. A DBNull cell also reads as 0.
            If dtInfoView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtInfoView.Rows(PeriodTypeID).Item("FacilityProviderId")), 0, dtInfoView.Rows(PeriodTypeID).Item("FacilityProviderId"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' The position must be below Rows.Count, because the setter, unlike the getter, has no
            ' range check.
            dtInfoView.Rows(PeriodTypeID).Item("FacilityProviderId") = value
        End Set
    End Property

    ''' <summary>
    ''' Index For AmountPaidOrManufacturingCost
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MonthlyAmountPaidOrManufacturingCost(PeriodTypeID As Integer) As Double
        Get
            If dtInfoView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtInfoView.Rows(PeriodTypeID).Item("AmountPaidOrManufacturingCost")), 0, dtInfoView.Rows(PeriodTypeID).Item("AmountPaidOrManufacturingCost"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtInfoView.Rows(PeriodTypeID).Item("AmountPaidOrManufacturingCost") = value
        End Set
    End Property

    ''' <summary>
    ''' Index For MonthlyAmountRecoveredFromEmployee
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MonthlyAmountRecoveredFromEmployee(PeriodTypeID As Integer) As Double
        Get
            If dtInfoView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtInfoView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee")), 0, dtInfoView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtInfoView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee") = value
        End Set
    End Property

    ''' <summary>
    ''' Index For PerquisiteValue
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MonthlyPerquisiteValue(PeriodTypeID As Integer) As Double
        Get
            If dtInfoView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtInfoView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtInfoView.Rows(PeriodTypeID).Item("PerquisiteValue"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtInfoView.Rows(PeriodTypeID).Item("PerquisiteValue") = value
        End Set
    End Property


End Class
