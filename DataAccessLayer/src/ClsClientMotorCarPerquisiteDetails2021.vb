' Loads the monthly motor-car perquisite rows of one summary record into a DataTable, pads them to
' 24 rows with default values, and exposes each row's fields through indexed properties. The
' shared GetParentRefIDBySalaryID finds the summary ID for a parent reference, and callers can
' then pass that ID to the constructor as the PerquisiteCarSummaryId filter. The constructor must
' run before any property is read, because every property indexes the table it loads. That table
' is also placed in DSMotorCarPerquisite under the name PerquisiteCar.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes


Public Class ClsClientMotorCarPerquisiteDetails2021
    Public Shared dtMotorCarPerquisiteAnnually As DataTable
    ''' <summary>
    ''' Per instance: each instance reads and writes the table loaded by its own constructor call.
    ''' </summary>
    Public dtMotorCarPerquisiteMView As DataTable
    Public DSMotorCarPerquisite As DataSet


    ''' <summary>
    ''' Looks up the PerquisiteCarSummary ID whose ParentRefId matches, doubling single quotes so
    ''' the value stays one SQL string literal. When several rows match, only the first is used, and
    ''' query failures are rethrown unchanged.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Dim strRefID As String
        Try
            Dim dtRef As DataTable = ClsDLDataManager.ReturnDT("Select ID from PerquisiteCarSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")
            If dtRef.Rows.Count > 0 Then
                strRefID = dtRef.Rows(0)("ID").ToString
            Else
                ' No matching row yields a fresh GUID that is not stored here, so repeated calls
                ' return different IDs.
                strRefID = System.Guid.NewGuid.ToString
            End If
        Catch ex As Exception
            Throw
        End Try
        Return strRefID
    End Function

    ''' <summary>
    ''' Builds the editable row set for one summary ID. strUsr is written into the audit columns of
    ''' each row this constructor creates, while rows read from the database keep their stored
    ''' values.
    ''' </summary>
    Public Sub New(ByVal ParentRefId As String, ByVal strUsr As String, Optional Revised As Boolean = False)
        Dim intRows As Integer
        Me.DSMotorCarPerquisite = New DataSet
        dtMotorCarPerquisiteMView = ClsDLDataManager.ReturnDT("Select * from PerquisiteCar where PerquisiteCarSummaryId='" & Replace(ParentRefId, "'", "''") & "'")
        dtMotorCarPerquisiteMView.TableName = "PerquisiteCar"
        ' With no stored rows, the loop creates 24 fresh rows with new GUID IDs, all usage and
        ' ownership flags set to 0, and IsPerquisiteComputed set to 1.
        If dtMotorCarPerquisiteMView.Rows.Count = 0 Then
            dtMotorCarPerquisiteMView.Clear()
            For intRows = 1 To 24
                dtMotorCarPerquisiteMView.Rows.Add()
                dtMotorCarPerquisiteMView.Rows(intRows - 1).Item("PerquisiteCarSummaryId") = ParentRefId
                dtMotorCarPerquisiteMView.Rows(intRows - 1).Item("ID") = System.Guid.NewGuid.ToString
                dtMotorCarPerquisiteMView.Rows(intRows - 1).Item("IsCarUsageOfficial") = 0
                dtMotorCarPerquisiteMView.Rows(intRows - 1).Item("IsCarUsagePrivate") = 0
                dtMotorCarPerquisiteMView.Rows(intRows - 1).Item("IsCarUsageBoth") = 0
                dtMotorCarPerquisiteMView.Rows(intRows - 1).Item("IsCarOwnedByEmployee") = 0
                dtMotorCarPerquisiteMView.Rows(intRows - 1).Item("IsCarOwnedHiredByEmployer") = 0
                dtMotorCarPerquisiteMView.Rows(intRows - 1).Item("IsRunningOrMaintenanceCostByEmployee") = 0
                dtMotorCarPerquisiteMView.Rows(intRows - 1).Item("IsRunningOrMaintenanceCostByEmployer") = 0
                dtMotorCarPerquisiteMView.Rows(intRows - 1).Item("IsPerquisiteComputed") = 1
                dtMotorCarPerquisiteMView.Rows(intRows - 1).Item("CreatedBy") = strUsr
                ' The stamp holds only today's date, because ToShortDateString drops the time
                ' before ConvertDateForSQL receives it.
                dtMotorCarPerquisiteMView.Rows(intRows - 1).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtMotorCarPerquisiteMView.Rows(intRows - 1).Item("UpdatedBy") = strUsr
                dtMotorCarPerquisiteMView.Rows(intRows - 1).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            Next
        Else
            ' Partial data is topped up to 24 rows. With 10 stored rows, the loop runs for indexes
            ' 10 to 23 and adds 14 defaulted rows; with 24 or more it adds none, so the table is
            ' never trimmed.
            For intRows = dtMotorCarPerquisiteMView.Rows.Count To 23
                dtMotorCarPerquisiteMView.Rows.Add()
                dtMotorCarPerquisiteMView.Rows(intRows).Item("PerquisiteCarSummaryId") = ParentRefId
                dtMotorCarPerquisiteMView.Rows(intRows).Item("ID") = System.Guid.NewGuid.ToString
                dtMotorCarPerquisiteMView.Rows(intRows).Item("IsCarUsageOfficial") = 0
                dtMotorCarPerquisiteMView.Rows(intRows).Item("IsCarUsagePrivate") = 0
                dtMotorCarPerquisiteMView.Rows(intRows).Item("IsCarUsageBoth") = 0
                dtMotorCarPerquisiteMView.Rows(intRows).Item("IsCarOwnedByEmployee") = 0
                dtMotorCarPerquisiteMView.Rows(intRows).Item("IsCarOwnedHiredByEmployer") = 0
                dtMotorCarPerquisiteMView.Rows(intRows).Item("IsRunningOrMaintenanceCostByEmployee") = 0
                dtMotorCarPerquisiteMView.Rows(intRows).Item("IsRunningOrMaintenanceCostByEmployer") = 0
                dtMotorCarPerquisiteMView.Rows(intRows).Item("IsPerquisiteComputed") = 1
                dtMotorCarPerquisiteMView.Rows(intRows).Item("CreatedBy") = strUsr
                dtMotorCarPerquisiteMView.Rows(intRows).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtMotorCarPerquisiteMView.Rows(intRows).Item("UpdatedBy") = strUsr
                dtMotorCarPerquisiteMView.Rows(intRows).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            Next

        End If

        Me.DSMotorCarPerquisite.Tables.Add(dtMotorCarPerquisiteMView)
    End Sub


    ''' <summary>
    ''' This is the default indexed property, so obj(i) reads the PerquisiteName of row i. The
    ''' getter only guards against an empty table, so PeriodTypeID must lie in 0 to Rows.Count - 1,
    ''' which after construction covers at least 0 to 23. DBNull reads as an empty string.
    ''' </summary>
    Default Public Property MonthlyPerquisiteName(ByVal PeriodTypeID As Integer) As String
        Get
            If dtMotorCarPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToString(IIf(IsDBNull(dtMotorCarPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteName")), "", dtMotorCarPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteName")))
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal value As String)
            dtMotorCarPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteName") = value
        End Set
    End Property
    ''' <summary>
    ''' Reads or writes PerquisiteValue of the row at PeriodTypeID, with DBNull read as 0. The
    ''' setter does no bounds check, so an index past the last row throws.
    ''' </summary>
    Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMotorCarPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtMotorCarPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtMotorCarPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtMotorCarPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue") = value
        End Set
    End Property
    ''' <summary>Amount recovered from the employee for the row; DBNull reads as 0.</summary>
    Public ReadOnly Property EmpRecoveredPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMotorCarPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtMotorCarPerquisiteMView.Rows(PeriodTypeID).Item("EmpRecoveredPerquisiteValue")), 0, dtMotorCarPerquisiteMView.Rows(PeriodTypeID).Item("EmpRecoveredPerquisiteValue")))
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the row's ID, which for padded rows is the GUID assigned by the constructor, so
    ''' callers can match each row to its record.
    ''' </summary>
    Public ReadOnly Property PerquisiteMotorCarUniqID(ByVal PeriodTypeID As Integer) As String
        Get
            If dtMotorCarPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToString(dtMotorCarPerquisiteMView.Rows(PeriodTypeID).Item("ID"))
            Else
                Return ""
            End If

        End Get
    End Property



End Class
