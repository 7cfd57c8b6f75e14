' Holds the monthly detail rows of travel, touring and accommodation perquisites for one summary
' ID, padded to 24 rows. GetParentRefIDBySalaryID maps a parent reference to the summary ID, or to
' a new GUID when none exists. The constructor loads the detail rows for that summary and tops
' them up to 24 in memory, and the indexed properties read and write columns of the row at a given
' position. Padding rows get a new GUID, the summary ID, a zero computed flag and the user and
' date columns, but no PeriodTypeID or PerquisiteName.
Imports System.Data.SqlClient

Public Class ClsClientTravellingTouringPerquisiteDetails2021

    ''' <summary>
    ''' Only the monthly table is added to this DataSet; the Shared annual table never is.
    ''' </summary>
    Public DSTravelTourAccomodationPerquisite As DataSet
    ''' <summary>
    ''' The annual table is Shared and no constructor loads it. The monthly table belongs to each
    ''' instance, so constructing another instance leaves the rows this one reads alone.
    ''' </summary>
    Public Shared dtPerquisiteTravelTourAccomodationAnnually As DataTable
    Public dtPerquisiteTravelTourAccomodationMView As DataTable

    ''' <summary>
    ''' Only an IndexOutOfRangeException, raised when no summary row matches, becomes a new GUID.
    ''' Other failures reach the caller.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("Select ID from PerquisiteTravelTourAccomodationSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0).Item("ID").ToString
        Catch ex As IndexOutOfRangeException
            Return System.Guid.NewGuid.ToString()
        End Try
    End Function

    Public Sub New(ByVal ParentRefId As String, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)

        DSTravelTourAccomodationPerquisite = New DataSet
        ' The query has no ORDER BY, so which stored row sits at each position follows the order
        ' the database returns.
        dtPerquisiteTravelTourAccomodationMView = ClsDLDataManager.ReturnDT("Select * from PerquisiteTravelTourAccomodation where PerquisiteTravelTourAccomodationSummaryId='" & Replace(ParentRefId, "'", "''") & "'")
        dtPerquisiteTravelTourAccomodationMView.TableName = "PerquisiteTravelTourAccomodation"
        If dtPerquisiteTravelTourAccomodationMView.Rows.Count = 0 Then
            dtPerquisiteTravelTourAccomodationMView.Clear()
            ' Rows.Add() with no values appends a row of column defaults, which the lines below
            ' fill in.
            For i As Integer = 1 To 24
                dtPerquisiteTravelTourAccomodationMView.Rows.Add()
                dtPerquisiteTravelTourAccomodationMView.Rows(i - 1).Item("PerquisiteTravelTourAccomodationSummaryId") = ParentRefId
                dtPerquisiteTravelTourAccomodationMView.Rows(i - 1).Item("ID") = System.Guid.NewGuid.ToString
                dtPerquisiteTravelTourAccomodationMView.Rows(i - 1).Item("IsPerquisiteComputed") = 0
                dtPerquisiteTravelTourAccomodationMView.Rows(i - 1).Item("CreatedBy") = strUsr
                dtPerquisiteTravelTourAccomodationMView.Rows(i - 1).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtPerquisiteTravelTourAccomodationMView.Rows(i - 1).Item("UpdatedBy") = strUsr
                dtPerquisiteTravelTourAccomodationMView.Rows(i - 1).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            Next
        Else
            ' Pads from the current count up to position 23. For example, 10 stored rows give i
            ' from 10 to 23, adding 14 rows for 24 in total. With 24 or more stored rows the loop
            ' does not run and every stored row is kept.
            Dim rCount As Integer = dtPerquisiteTravelTourAccomodationMView.Rows.Count
            For i As Integer = rCount To 23
                dtPerquisiteTravelTourAccomodationMView.Rows.Add()
                dtPerquisiteTravelTourAccomodationMView.Rows(i).Item("PerquisiteTravelTourAccomodationSummaryId") = ParentRefId
                dtPerquisiteTravelTourAccomodationMView.Rows(i).Item("ID") = System.Guid.NewGuid.ToString
                dtPerquisiteTravelTourAccomodationMView.Rows(i).Item("IsPerquisiteComputed") = 0
                dtPerquisiteTravelTourAccomodationMView.Rows(i).Item("CreatedBy") = strUsr
                dtPerquisiteTravelTourAccomodationMView.Rows(i).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtPerquisiteTravelTourAccomodationMView.Rows(i).Item("UpdatedBy") = strUsr
                dtPerquisiteTravelTourAccomodationMView.Rows(i).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            Next
        End If
        ' Added after padding, so the DataSet holds every padded row.
        DSTravelTourAccomodationPerquisite.Tables.Add(dtPerquisiteTravelTourAccomodationMView)
    End Sub

    ' MONTHLY PROPERITIES
    Default Public Property MonthlyIsPerquisiteComputed(ByVal PeriodTypeID As Integer) As Boolean
        Get
            ' The argument is a row position. DBNull and positions past the count read as False,
            ' and a stored nonzero number reads as True.
            If dtPerquisiteTravelTourAccomodationMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed")), 0, dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed"))
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Boolean)
            ' CDbl turns True into -1 and False into 0 before storing. The setter does not check
            ' the position, so one past the last row throws.
            dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed") = CDbl(value)
        End Set
    End Property


    Public Property MonthlyGrossValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteTravelTourAccomodationMView.Rows.Count > PeriodTypeID Then
                ' DBNull and positions past the row count both read as 0, so an unset month cannot
                ' be told apart from a stored zero.
                Return IIf(IsDBNull(dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("GrossValue")), 0, dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("GrossValue"))
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Double)
            dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("GrossValue") = value
        End Set
    End Property

    Public Property MonthlyPerquisiteName(ByVal PeriodTypeID As Integer) As String
        Get
            If dtPerquisiteTravelTourAccomodationMView.Rows.Count > PeriodTypeID Then
                ' Padding rows never set PerquisiteName, so they read as an empty string, as do
                ' positions past the count.
                Return IIf(IsDBNull(dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("PerquisiteName")), "", dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("PerquisiteName"))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("PerquisiteName") = value
        End Set
    End Property

    Public Property MonthlyAmountRecoveredFromEmployee(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteTravelTourAccomodationMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee")), 0, dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee"))
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Double)
            dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee") = value
        End Set
    End Property

    Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteTravelTourAccomodationMView.Rows.Count > PeriodTypeID Then
                Return IIf(IsDBNull(dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("PerquisiteValue"))
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Double)
            dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("PerquisiteValue") = value
        End Set
    End Property


    Public ReadOnly Property PerquisiteTravelTourAccomodationUniqID(ByVal PeriodTypeID As Integer) As String
        Get
            ' Rows built in the constructor return the GUID assigned there, and positions past the
            ' count give an empty string.
            If dtPerquisiteTravelTourAccomodationMView.Rows.Count > PeriodTypeID Then
                Return dtPerquisiteTravelTourAccomodationMView.Rows(PeriodTypeID).Item("ID")
            Else
                Return ""
            End If
        End Get
    End Property

End Class
