' Loads every PerquisiteLunchRefreshment row of one summary, pads the table with new rows until it
' has at least 24, and exposes each row's fields through properties indexed by row position. The
' constructor fills the shared FacilityProvider list and the shared dtEducationPerquisiteMView. It
' adds that table to DSEducationPerquisite and keeps it in dtLunchRefreshmentRows, which the
' indexed properties read and write. Edits change only the in-memory rows, and a position past the
' last row reads as an empty or zero value.
Imports System.Data.SqlClient

Public Class ClsClientLunchRefreshmentPerquisiteDetails2021
    'Send Reference SalaryID
  Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
    Dim dt As DataTable
    Try
      dt = ClsDLDataManager.ReturnDT("Select ID from PerquisiteLunchRefreshmentSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")
      GetParentRefIDBySalaryID = dt.Rows(0).Item("ID").ToString
    Catch ex As Exception
      GetParentRefIDBySalaryID = Guid.NewGuid.ToString
    End Try
  End Function
#Region "Education Perquisite Details"
  Public Shared dtEducationPerquisiteAnnually As DataTable
  Public Shared dtEducationPerquisiteMView As DataTable
  Private dtLunchRefreshmentRows As DataTable
  Public DSEducationPerquisite As New DataSet
#End Region

#Region "Education Perquisite Data View Details"


  ''' <summary>
  ''' Shared and reloaded by every constructor call; its table name here is FoodFacilityProvider.
  ''' </summary>
  Public Shared FacilityProvider As DataTable
  Sub New(ByVal ParentRefId As String, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)
    FacilityProvider = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM FoodFacility")
    FacilityProvider.TableName = "FoodFacilityProvider"
    ' The query has no ORDER BY, so a row's position is the order in which the query returns it,
    ' and the properties address rows only by that position.
    dtEducationPerquisiteMView = ClsDLDataManager.ReturnDT("Select * from PerquisiteLunchRefreshment where PerquisiteLunchRefreshmentSummaryId='" & Replace(ParentRefId, "'", "''") & "'")
    dtEducationPerquisiteMView.TableName = "PerquisiteLunchRefreshment"

    ' With no saved rows, 24 new rows are built with fresh GUIDs and IsPerquisiteComputed 0.
    ' Neither this branch nor the padding below sets PeriodTypeID or PerquisiteName.
    If dtEducationPerquisiteMView.Rows.Count = 0 Then
      dtEducationPerquisiteMView.Clear()
      For index = 1 To 24
        dtEducationPerquisiteMView.Rows.Add()
        dtEducationPerquisiteMView.Rows(index - 1).Item("PerquisiteLunchRefreshmentSummaryId") = ParentRefId
        dtEducationPerquisiteMView.Rows(index - 1).Item("ID") = Guid.NewGuid.ToString
        dtEducationPerquisiteMView.Rows(index - 1).Item("IsPerquisiteComputed") = (0)
        dtEducationPerquisiteMView.Rows(index - 1).Item("CreatedBy") = strUsr
        dtEducationPerquisiteMView.Rows(index - 1).Item("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
        dtEducationPerquisiteMView.Rows(index - 1).Item("UpdatedBy") = strUsr
        dtEducationPerquisiteMView.Rows(index - 1).Item("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
      Next
    Else
      ' Pads from the current count up to position 23: with 10 loaded rows, positions 10 to 23 are
      ' added, which is 14 rows. With 24 or more rows the loop runs zero times and nothing is
      ' added.
      Dim NRCnt As Integer = dtEducationPerquisiteMView.Rows.Count
      For count As Integer = NRCnt To 23
        dtEducationPerquisiteMView.Rows.Add()
        dtEducationPerquisiteMView.Rows(count).Item("PerquisiteLunchRefreshmentSummaryId") = ParentRefId
        dtEducationPerquisiteMView.Rows(count).Item("ID") = Guid.NewGuid.ToString
        dtEducationPerquisiteMView.Rows(count).Item("IsPerquisiteComputed") = (0)
        dtEducationPerquisiteMView.Rows(count).Item("CreatedBy") = strUsr
        dtEducationPerquisiteMView.Rows(count).Item("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
        dtEducationPerquisiteMView.Rows(count).Item("UpdatedBy") = strUsr
        dtEducationPerquisiteMView.Rows(count).Item("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
      Next

    End If

    DSEducationPerquisite.Tables.Add(dtEducationPerquisiteMView)
    ' The indexed properties all work on this reference, which is the same table held in
    ' DSEducationPerquisite.
    dtLunchRefreshmentRows = dtEducationPerquisiteMView
  End Sub
#End Region

#Region "FacilityProvidertypes"

  ReadOnly Property FacilityProvidertypes As DataTable
    Get
      Return FacilityProvider
    End Get
  End Property
#End Region

#Region "MonthlyIsPerquisiteComputed"

  ''' <summary>
  ''' Default property. The flag is stored as CDbl(Value), so True goes in as -1 and False as 0.
  ''' Reading converts with CBool, so any nonzero value, including -1, reads back True, and a null
  ''' cell reads False. Positions past the last row read False, but the setter has no bounds check.
  ''' </summary>
  Default Property MonthlyIsPerquisiteComputed(PeriodTypeID As Integer) As Boolean
    Get	'Monthly
      If dtLunchRefreshmentRows.Rows.Count > PeriodTypeID Then
        Return CBool(IIf(IsDBNull(dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("IsPerquisiteComputed")), 0, dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("IsPerquisiteComputed")))
      Else
        Return False
      End If
    End Get
    Set(ByVal Value As Boolean)
      dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("IsPerquisiteComputed") = CDbl(Value)
    End Set
  End Property

#End Region

#Region "MonthlyAmountSpentByEmployer"

  Property MonthlyAmountSpentByEmployer(PeriodTypeID As Integer) As Double
    Get	'Monthly
      If dtLunchRefreshmentRows.Rows.Count > PeriodTypeID Then
        Return (IIf(IsDBNull(dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("AmountSpentByEmployer")), 0, dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("AmountSpentByEmployer")))
      Else
        Return 0
      End If
    End Get
    Set(ByVal Value As Double)
      dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("AmountSpentByEmployer") = Value
    End Set
  End Property

#End Region
#Region "MonthlyPerquisiteName"

  ''' <summary>
  ''' Returns "" both for a null cell and for a position past the last row, so callers can't tell
  ''' the two apart.
  ''' </summary>
  Property MonthlyPerquisiteName(PeriodTypeID As Integer) As String
    Get	'Monthly
      If dtLunchRefreshmentRows.Rows.Count > PeriodTypeID Then
        Return (IIf(IsDBNull(dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("PerquisiteName")), "", dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("PerquisiteName")))
      Else
        Return ""
      End If
    End Get
    Set(ByVal Value As String)
      dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("PerquisiteName") = Value
    End Set
  End Property

#End Region	

#Region "MonthlyLunchRefreshmentFacilityTypeId"

  Property MonthlyLunchRefreshmentFacilityTypeId(PeriodTypeID As Integer) As Double
    Get	'Monthly
      If dtLunchRefreshmentRows.Rows.Count > PeriodTypeID Then
        Return (IIf(IsDBNull(dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("LunchRefreshmentFacilityTypeId")), 0, dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("LunchRefreshmentFacilityTypeId")))
      Else
        Return 0
      End If
    End Get
    Set(ByVal Value As Double)
      dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("LunchRefreshmentFacilityTypeId") = Value
    End Set
  End Property

#End Region
#Region "MonthlyAmountRecoveredFromEmployee"

  Property MonthlyAmountRecoveredFromEmployee(PeriodTypeID As Integer) As Double
    Get	'Monthly
      If dtLunchRefreshmentRows.Rows.Count > PeriodTypeID Then
        Return (IIf(IsDBNull(dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee")), 0, dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee")))
      Else
        Return 0
      End If
    End Get
    Set(ByVal Value As Double)
      dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee") = Value
    End Set
  End Property

#End Region

#Region "MonthlyPerquisiteValue"

  Property MonthlyPerquisiteValue(PeriodTypeID As Integer) As Double
    Get	'Monthly
      If dtLunchRefreshmentRows.Rows.Count > PeriodTypeID Then
        Return (IIf(IsDBNull(dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("PerquisiteValue")))
      Else
        Return 0
      End If
    End Get
    Set(ByVal Value As Double)
      dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("PerquisiteValue") = Value
    End Set
  End Property

#End Region
#Region "PerquisiteLunchRefreshmentUniqID"

  ''' <summary>
  ''' Returns the row's ID as stored. Every row built by the constructor carries a generated GUID,
  ''' and a position past the last row gives "".
  ''' </summary>
  ReadOnly Property PerquisiteLunchRefreshmentUniqID(PeriodTypeID As Integer) As String
    Get	'Monthly
      If dtLunchRefreshmentRows.Rows.Count > PeriodTypeID Then
        Return (dtLunchRefreshmentRows.Rows(PeriodTypeID).Item("ID"))
      Else
        Return ""
      End If
    End Get
  End Property

#End Region

End Class
