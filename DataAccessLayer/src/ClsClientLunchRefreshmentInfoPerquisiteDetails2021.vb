' Loads the monthly lunch and refreshment perquisite rows of one summary and exposes each row's
' facility type, employer spend, employee recovery and perquisite value through properties indexed
' by row position. The constructor must run first. It fills the shared FacilityProvider list and
' either loads the period rows or builds twelve blank ones. It keeps that table in dtMView and in
' DSLunchRefreshmentInfoPerquisite. The properties then read and write dtMView, so edits change
' only the in-memory rows.
Imports System.Data.SqlClient

Public Class ClsClientLunchRefreshmentInfoPerquisiteDetails2021
    'Send Reference SalaryID
    Public Shared Function GetParentParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Dim dt As DataTable
        Try
            dt = ClsDLDataManager.ReturnDT("SELECT ID FROM PerquisiteLunchRefreshment WHERE PerquisiteLunchRefreshmentSummaryId IN(Select ID from PerquisiteLunchRefreshmentSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "')")
            GetParentParentRefIDBySalaryID = dt.Rows(0).Item("ID").ToString
        Catch ex As Exception
            GetParentParentRefIDBySalaryID = Guid.NewGuid.ToString
        End Try
    End Function
#Region "Education Perquisite Details"
    ''' <summary>
    ''' Shared, so each new instance replaces it; each instance keeps its own table reference in
    ''' dtMView.
    ''' </summary>
    Public Shared dtLunchRefreshmentInfoPerquisiteMView As DataTable
    Public DSLunchRefreshmentInfoPerquisite As New DataSet
    Private dtMView As DataTable
#End Region

#Region "Education Perquisite Data View Details"
    Private ParentRefID As String
    Private strUsr As String
    Private PerquisiteName As String
    Private v As Boolean

    Public Shared FacilityProvider As DataTable
    Sub New(ByVal parentRefID As String, ByVal gCurrentUserID As String, ByVal PerquisiteName As String, ByVal v As Boolean)
        ' Runs before the argument checks, so the shared facility list is reloaded even when
        ' construction stops early.
        FacilityProvider = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM FoodFacility")
        FacilityProvider.TableName = "FacilityProvider"
        ' A blank parentRefID or PerquisiteName ends construction here and leaves dtMView Nothing,
        ' so the row properties can't be used on that instance.
        If parentRefID.Trim() = "" Then Exit Sub
        If PerquisiteName.Trim = "" Then Exit Sub

        Me.ParentRefID = parentRefID
        strUsr = gCurrentUserID
        Me.PerquisiteName = PerquisiteName
        Me.v = v
        ' Only rows with PeriodTypeID above zero are loaded, ordered so that position follows
        ' PeriodTypeID: with periods 1 to 12 saved, PeriodTypeID 1 is at position 0.
        dtLunchRefreshmentInfoPerquisiteMView = ClsDLDataManager.ReturnDT("Select aca.* from PerquisiteLunchRefreshmentInfo aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where PerquisiteLunchRefreshmentSummaryId='" & Replace(parentRefID, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtLunchRefreshmentInfoPerquisiteMView.TableName = "PerquisiteLunchRefreshmentInfo"

        ' With no saved rows, twelve new rows are built for periods 1 to 12, each with its own
        ' GUID, covering positions 0 to 11.
        If dtLunchRefreshmentInfoPerquisiteMView.Rows.Count = 0 Then
            dtLunchRefreshmentInfoPerquisiteMView.Clear()
            For index = 1 To 12
                dtLunchRefreshmentInfoPerquisiteMView.Rows.Add()
                dtLunchRefreshmentInfoPerquisiteMView.Rows(index - 1).Item("PerquisiteName") = PerquisiteName.ToString()
                dtLunchRefreshmentInfoPerquisiteMView.Rows(index - 1).Item("PerquisiteLunchRefreshmentSummaryId") = parentRefID
                dtLunchRefreshmentInfoPerquisiteMView.Rows(index - 1).Item("PeriodTypeID") = index
                dtLunchRefreshmentInfoPerquisiteMView.Rows(index - 1).Item("ID") = Guid.NewGuid.ToString
                dtLunchRefreshmentInfoPerquisiteMView.Rows(index - 1).Item("CreatedBy") = strUsr
                ' ToShortDateString drops the time of day, so only the date is stored.
                dtLunchRefreshmentInfoPerquisiteMView.Rows(index - 1).Item("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
                dtLunchRefreshmentInfoPerquisiteMView.Rows(index - 1).Item("UpdatedBy") = strUsr
                dtLunchRefreshmentInfoPerquisiteMView.Rows(index - 1).Item("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            Next
        End If

        dtMView = dtLunchRefreshmentInfoPerquisiteMView
        DSLunchRefreshmentInfoPerquisite.Tables.Add(dtLunchRefreshmentInfoPerquisiteMView)
    End Sub
#End Region

#Region "FacilityProvidertypes"

    ReadOnly Property FacilityProvidertypes As DataTable
        Get
            Return FacilityProvider
        End Get
    End Property
#End Region

#Region "MonthlyLunchRefreshmentFacilityTypeId"

    ''' <summary>
    ''' Default property, so instance(i) reaches this column. The index is a row position, not a
    ''' PeriodTypeID value. The getter returns 0 for a null cell or for a position past the last
    ''' row; with 12 rows, position 12 gives 0. The setter has no bounds check and throws for such a
    ''' position.
    ''' </summary>
    Default Property MonthlyLunchRefreshmentFacilityTypeId(PeriodTypeID As Integer) As Double
        Get	'Monthly
            If dtMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtMView.Rows(PeriodTypeID).Item("LunchRefreshmentFacilityTypeId")), 0, dtMView.Rows(PeriodTypeID).Item("LunchRefreshmentFacilityTypeId")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtMView.Rows(PeriodTypeID).Item("LunchRefreshmentFacilityTypeId") = Value
        End Set
    End Property

#End Region

#Region "MonthlyAmountSpentByEmployer"

    Property MonthlyAmountSpentByEmployer(PeriodTypeID As Integer) As Double
        Get	'Monthly
            If dtMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtMView.Rows(PeriodTypeID).Item("AmountSpentByEmployer")), 0, dtMView.Rows(PeriodTypeID).Item("AmountSpentByEmployer")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtMView.Rows(PeriodTypeID).Item("AmountSpentByEmployer") = Value
        End Set
    End Property

#End Region

#Region "MonthlyAmountRecoveredFromEmployee"

    Property MonthlyAmountRecoveredFromEmployee(PeriodTypeID As Integer) As Double
        Get	'Monthly
            If dtMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee")), 0, dtMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee") = Value
        End Set
    End Property

#End Region

#Region "MonthlyPerquisiteValue"

    ''' <summary>
    ''' Follows the same position rules as the default property; a row whose value has not been set
    ''' reads as 0.
    ''' </summary>
    Property MonthlyPerquisiteValue(PeriodTypeID As Integer) As Double
        Get	'Monthly
            If dtMView.Rows.Count > PeriodTypeID Then
                Return (IIf(IsDBNull(dtMView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtMView.Rows(PeriodTypeID).Item("PerquisiteValue")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtMView.Rows(PeriodTypeID).Item("PerquisiteValue") = Value
        End Set
    End Property

#End Region

End Class
