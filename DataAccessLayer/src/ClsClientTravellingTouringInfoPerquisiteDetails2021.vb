' Holds the twelve monthly rows (PeriodTypeID 1 to 12) of travel, touring and accommodation
' perquisite details for one summary ID. The constructor loads the stored monthly rows or, when
' none exist, builds twelve blank ones in memory. The indexed Monthly properties read and write
' columns of the row at a given position. GetParentParentRefIDBySalaryID stands apart and maps a
' parent reference to a detail row ID.
Imports System.Data.SqlClient


Public Class ClsClientTravellingTouringInfoPerquisiteDetails2021

    Public DSTravelTourAccomodationInfoPerquisite As DataSet
    Public dtTravelTourAccomodationInfoPerquisiteMView As DataTable

    ''' <summary>
    ''' Goes from the parent reference to its summary and then returns the ID of the first matching
    ''' PerquisiteTravelTourAccomodation row. Any exception, not only an empty result, is caught, so
    ''' a database failure also yields a new GUID.
    ''' </summary>
    Public Shared Function GetParentParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("SELECT ID FROM PerquisiteTravelTourAccomodation WHERE PerquisiteTravelTourAccomodationSummaryId IN(Select ID from PerquisiteTravelTourAccomodationSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "')").Rows(0).Item("ID").ToString
        Catch ex As Exception
            Return System.Guid.NewGuid.ToString()
        End Try
    End Function

    Public Sub New(ByVal parentRefID As String, ByVal gCurrentUserID As String, ByVal PerquisiteName As String, ByVal v As Boolean)

        DSTravelTourAccomodationInfoPerquisite = New DataSet
        ' A blank ID or name leaves the DataSet empty and this instance's table unset. A Nothing
        ' argument throws at Trim.
        If parentRefID.Trim = "" Then
            Exit Sub
        End If
        If PerquisiteName.Trim = "" Then
            Exit Sub
        End If
        ' These assignments must come before the loop below, because strUsr there refers to this
        ' field, since the parameter is named gCurrentUserID.
        Me.mParentRefID = parentRefID
        Me.strUsr = gCurrentUserID
        Me.PerquisiteName = PerquisiteName
        Me.v = v

        ' PeriodTypeID > 0 leaves out the annual row, and ordering by it puts period 1 at row
        ' position 0.
        dtTravelTourAccomodationInfoPerquisiteMView = ClsDLDataManager.ReturnDT("Select aca.* from PerquisiteTravelTourAccomodationInfo aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where PerquisiteTravelTourAccomodationSummaryId='" & Replace(parentRefID, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtTravelTourAccomodationInfoPerquisiteMView.TableName = "PerquisiteTravelTourAccomodationInfo"

        ' Blank rows are built only when no month is stored. A partial set, such as 5 stored
        ' months, is kept as 5 rows without padding.
        If dtTravelTourAccomodationInfoPerquisiteMView.Rows.Count = 0 Then

            dtTravelTourAccomodationInfoPerquisiteMView.Clear()
            For i As Integer = 1 To 12
                dtTravelTourAccomodationInfoPerquisiteMView.Rows.Add()
                dtTravelTourAccomodationInfoPerquisiteMView.Rows(i - 1).Item("PerquisiteName") = PerquisiteName.ToString()
                dtTravelTourAccomodationInfoPerquisiteMView.Rows(i - 1).Item("PerquisiteTravelTourAccomodationSummaryId") = parentRefID
                ' Position i - 1 gets PeriodTypeID i, so position 0 holds period 1 and position 11
                ' holds period 12.
                dtTravelTourAccomodationInfoPerquisiteMView.Rows(i - 1).Item("PeriodTypeID") = i
                dtTravelTourAccomodationInfoPerquisiteMView.Rows(i - 1).Item("ID") = System.Guid.NewGuid.ToString
                dtTravelTourAccomodationInfoPerquisiteMView.Rows(i - 1).Item("CreatedBy") = strUsr
                dtTravelTourAccomodationInfoPerquisiteMView.Rows(i - 1).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtTravelTourAccomodationInfoPerquisiteMView.Rows(i - 1).Item("UpdatedBy") = strUsr
                dtTravelTourAccomodationInfoPerquisiteMView.Rows(i - 1).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            Next
        End If

        DSTravelTourAccomodationInfoPerquisite.Tables.Add(dtTravelTourAccomodationInfoPerquisiteMView)

    End Sub

    ''' <summary>
    ''' These keep their default values when the constructor exits early.
    ''' </summary>
    Private mParentRefID As String
    Private strUsr As String
    Private PerquisiteName As String

    Private v As Boolean

    ' MONTHLY PROPERITIES
    Default Public Property MonthlyGrossValue(ByVal PeriodTypeID As Integer) As Double
        Get
            ' The argument is a row position, not a stored PeriodTypeID, so on a fresh table 0
            ' reads period 1. Positions past the row count read as 0, while a negative one passes
            ' the check and throws at Rows. If the constructor exited early, the table is Nothing
            ' and any access throws.
            If dtTravelTourAccomodationInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtTravelTourAccomodationInfoPerquisiteMView.Rows(PeriodTypeID).Item("GrossValue")), 0, dtTravelTourAccomodationInfoPerquisiteMView.Rows(PeriodTypeID).Item("GrossValue"))
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Double)
            ' There is no bounds check, so a position past the last row throws.
            dtTravelTourAccomodationInfoPerquisiteMView.Rows(PeriodTypeID).Item("GrossValue") = value
        End Set
    End Property

    Public Property MonthlyAmountRecoveredFromEmployee(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtTravelTourAccomodationInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtTravelTourAccomodationInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee")), 0, dtTravelTourAccomodationInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee"))
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Double)
            dtTravelTourAccomodationInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee") = value
        End Set
    End Property

    Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtTravelTourAccomodationInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtTravelTourAccomodationInfoPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtTravelTourAccomodationInfoPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue"))
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Double)
            dtTravelTourAccomodationInfoPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue") = value
        End Set
    End Property

End Class
