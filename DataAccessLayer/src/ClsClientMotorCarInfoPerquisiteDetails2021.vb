' Wraps one motor-car perquisite record as two in-memory tables: a PerquisiteCar row holding
' usage, ownership and cost-bearer flags, and PerquisiteCarInfo rows holding per-period amounts.
' The constructor stores the reference and user IDs and loads the period rows, or builds twelve
' default rows when none exist. It adds that table to the DataSet and then loads the PerquisiteCar
' row through GetMotorCarPerquisiteDetails. Scalar properties read and write row 0 of the
' PerquisiteCar table, and indexed properties read and write a period row by zero-based position.
' Getters turn DBNull or an empty table into 0, False or an empty string, and no method in this
' class writes the rows back to the database.
Imports System.Data.SqlClient
''' <summary>
''' Each instance holds its own two tables, loaded by its constructor, so reads and writes stay
''' with the record that instance was built for.
''' </summary>
Public Class ClsClientMotorCarInfoPerquisiteDetails2021
    ''' <summary>
    ''' Table loaded from PerquisiteCar by the reference ID, of which the scalar properties use only
    ''' the first row. It stays Nothing when the constructor exits early on a blank ID.
    ''' </summary>
    Public dtMotorCarPerquisiteMValues As DataTable
    ''' <summary>
    ''' Period rows for the reference ID in PeriodTypeID order, or twelve default rows when the
    ''' query returns none. The indexed properties address it by row position.
    ''' </summary>
    Public dtMotorCarInfoPerquisiteMView As DataTable
    ''' <summary>
    ''' Holds only the period table, because the PerquisiteCar table is never added to it.
    ''' </summary>
    Public DSMotorCarInfoPerquisite As New DataSet
    ''' <summary>
    ''' The same key is matched against PerquisiteCarInfoId for the period rows and against ID for
    ''' the PerquisiteCar row.
    ''' </summary>
    Private strParentRefID As String
    ''' <summary>
    ''' User ID stamped into CreatedBy and UpdatedBy on each default period row.
    ''' </summary>
    Private strUsr As String
    ''' <summary>
    ''' Set by the constructor, but the default period rows take their name from the constructor
    ''' parameter of the same name.
    ''' </summary>
    Private PerquisiteName As String
    Private v As Boolean

    ''' <summary>
    ''' Re-runs the query and replaces the table reference on every call. Any edits made through the
    ''' scalar setters on the earlier table are therefore no longer reachable from this object.
    ''' </summary>
    Public Sub GetMotorCarPerquisiteDetails()
        'Get the perquisite car values table
        dtMotorCarPerquisiteMValues = ClsDLDataManager.ReturnDT("Select * from PerquisiteCar where ID='" & Replace(strParentRefID, "'", "''") & "'")
        dtMotorCarPerquisiteMValues.TableName = "PerquisiteCar"
    End Sub

    ''' <summary>
    ''' Returns the ID of the first PerquisiteCarSummary row whose ParentRefId matches. Any
    ''' exception yields a fresh GUID instead, including no matching row (Rows(0) throws) or a
    ''' failed query. Repeated calls for an unmatched key therefore return a different value each
    ''' time.
    ''' </summary>
    Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            ' Single quotes are doubled so the value stays inside the SQL string literal, and
            ' every query in this class escapes its key the same way.
            Return ClsDLDataManager.ReturnDT("Select ID from PerquisiteCarSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString()
        Catch ex As Exception
            Return Guid.NewGuid.ToString
        End Try
    End Function

    ''' <summary>
    ''' Reads Type from the PerquisiteCar row with the matching ID and converts it with CInt. A
    ''' missing row, a DBNull Type (whose ToString is an empty string that CInt rejects) or any
    ''' other failure returns 0, so that result cannot be told apart from a stored 0.
    ''' </summary>
    Shared Function GetRadio(ParentRefId As String) As Integer
        Try
            Return CInt(ClsDLDataManager.ReturnDT("Select Type from PerquisiteCar where ID='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("Type").ToString)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' A Nothing parentRefID throws at Trim. A blank one returns before any query runs, leaving
    ''' both tables Nothing, so any later property access throws NullReferenceException. The
    ''' PerquisiteName parameter shadows the field, hence Me. when storing it.
    ''' </summary>
    Sub New(ByVal parentRefID As String, ByVal gCurrentUserID As String, PerquisiteName As String, v As Boolean)
        'Set the reference ID and User ID for further reference
        If parentRefID.Trim = "" Then Exit Sub
        strParentRefID = parentRefID
        strUsr = gCurrentUserID
        Me.PerquisiteName = PerquisiteName
        Me.v = v
        'Get the cars view

        dtMotorCarInfoPerquisiteMView = ClsDLDataManager.ReturnDT("Select aca.* from PerquisiteCarInfo aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where PerquisiteCarInfoId='" & Replace(parentRefID, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtMotorCarInfoPerquisiteMView.TableName = "PerquisiteCarInfo"

        'IF no row in view then make default collection for 12 months of Perquisite Motor Car Info

        If dtMotorCarInfoPerquisiteMView.Rows.Count = 0 Then
            ' The table has no rows at this point, so Clear changes nothing. The rows added below
            ' get RowState Added.
            dtMotorCarInfoPerquisiteMView.Clear()

            For i As Integer = 1 To 12
                ' Rows.Add with no arguments appends a row filled with column defaults. Columns
                ' not set below, such as CostOfCarOrHireCharges or PerquisiteValue, keep those
                ' defaults, and the getters read DBNull as 0.
                dtMotorCarInfoPerquisiteMView.Rows.Add()
                ' Uses the parameter, not the field, and a Nothing name throws
                ' NullReferenceException at ToString.
                dtMotorCarInfoPerquisiteMView.Rows(i - 1).Item("PerquisiteName") = PerquisiteName.ToString()
                dtMotorCarInfoPerquisiteMView.Rows(i - 1).Item("PerquisiteCarInfoId") = parentRefID
                ' Row i-1 gets PeriodTypeId i, so position 0 holds period 1 and position 11 holds
                ' period 12.
                dtMotorCarInfoPerquisiteMView.Rows(i - 1).Item("PeriodTypeId") = i
                dtMotorCarInfoPerquisiteMView.Rows(i - 1).Item("IsHiredApplicable") = 0
                dtMotorCarInfoPerquisiteMView.Rows(i - 1).Item("IsDriverProvided") = 0
                dtMotorCarInfoPerquisiteMView.Rows(i - 1).Item("IsCarCapacityMoreThan1Pt6") = 0
                dtMotorCarInfoPerquisiteMView.Rows(i - 1).Item("IsCarCapacityNotMoreThan1Pt6") = 0
                dtMotorCarInfoPerquisiteMView.Rows(i - 1).Item("RunningOrMaintenanceCostByEmployee") = 0
                dtMotorCarInfoPerquisiteMView.Rows(i - 1).Item("RunningOrMaintenanceCostByEmployer") = 0
                ' Each default row gets its own new GUID as its key.
                dtMotorCarInfoPerquisiteMView.Rows(i - 1).Item("ID") = Guid.NewGuid.ToString

                dtMotorCarInfoPerquisiteMView.Rows(i - 1).Item("CreatedBy") = strUsr
                ' Only the date part reaches ConvertDateForSQL, because ToShortDateString has
                ' already dropped the time of day and uses the current culture's short date
                ' format.
                dtMotorCarInfoPerquisiteMView.Rows(i - 1).Item("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                dtMotorCarInfoPerquisiteMView.Rows(i - 1).Item("UpdatedBy") = strUsr
                dtMotorCarInfoPerquisiteMView.Rows(i - 1).Item("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            Next
        End If
        ' Tables.Add throws ArgumentException if the table already belongs to another DataSet or
        ' if its name clashes with a table already in this one.
        DSMotorCarInfoPerquisite.Tables.Add(dtMotorCarInfoPerquisiteMView)
        ' Runs last, after strParentRefID is set, so the PerquisiteCar table exists before any
        ' scalar property is used.
        GetMotorCarPerquisiteDetails()
    End Sub

    ''' <summary>
    ''' Maps to PerquisiteName on the PerquisiteCar row, which is separate from the name written
    ''' into the default period rows. DBNull or a missing row reads as an empty string.
    ''' </summary>
    Public Property MonthlyPerquisiteName As String

        Get
            If dtMotorCarPerquisiteMValues.Rows.Count > 0 Then
                ' IIf evaluates both branches before choosing, so the column is read even when it
                ' is DBNull. That read does not throw, and Convert.ToString receives either "" or
                ' the stored value.
                Return Convert.ToString(IIf(IsDBNull(dtMotorCarPerquisiteMValues.Rows(0)("PerquisiteName")), "", dtMotorCarPerquisiteMValues.Rows(0)("PerquisiteName")))

            Else
                Return String.Empty
            End If
        End Get
        Set(value As String)
            ' The setter has no row check, so with an empty PerquisiteCar table Rows(0) throws
            ' IndexOutOfRangeException. Every scalar setter below behaves the same way.
            dtMotorCarPerquisiteMValues.Rows(0)("PerquisiteName") = value
        End Set
    End Property

    ''' <summary>
    ''' Official, private and both are separate columns, and nothing in this class keeps them
    ''' mutually exclusive, so callers must set them consistently.
    ''' </summary>
    Public Property IsCarUsageOfficial As Boolean

        Get
            If dtMotorCarPerquisiteMValues.Rows.Count > 0 Then
                ' DBNull becomes the Integer 0, which Convert.ToBoolean turns into False, while a
                ' stored bit is returned as it is.
                Return Convert.ToBoolean(IIf(IsDBNull(dtMotorCarPerquisiteMValues.Rows(0)("IsCarUsageOfficial")), 0, dtMotorCarPerquisiteMValues.Rows(0)("IsCarUsageOfficial")))

            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            dtMotorCarPerquisiteMValues.Rows(0)("IsCarUsageOfficial") = value
        End Set
    End Property
    Public Property IsCarUsagePrivate As Boolean

        Get
            If dtMotorCarPerquisiteMValues.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtMotorCarPerquisiteMValues.Rows(0)("IsCarUsagePrivate")), 0, dtMotorCarPerquisiteMValues.Rows(0)("IsCarUsagePrivate")))

            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            dtMotorCarPerquisiteMValues.Rows(0)("IsCarUsagePrivate") = value
        End Set
    End Property

    Public Property IsCarUsageBoth As Boolean

        Get
            If dtMotorCarPerquisiteMValues.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtMotorCarPerquisiteMValues.Rows(0)("IsCarUsageBoth")), 0, dtMotorCarPerquisiteMValues.Rows(0)("IsCarUsageBoth")))

            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            dtMotorCarPerquisiteMValues.Rows(0)("IsCarUsageBoth") = value
        End Set
    End Property

    ''' <summary>
    ''' The ownership flags follow the same pattern as the usage flags: row 0 of PerquisiteCar, with
    ''' DBNull or no row reading as False.
    ''' </summary>
    Public Property IsCarOwnedHiredByEmployer As Boolean

        Get
            If dtMotorCarPerquisiteMValues.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtMotorCarPerquisiteMValues.Rows(0)("IsCarOwnedHiredByEmployer")), 0, dtMotorCarPerquisiteMValues.Rows(0)("IsCarOwnedHiredByEmployer")))

            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            dtMotorCarPerquisiteMValues.Rows(0)("IsCarOwnedHiredByEmployer") = value
        End Set
    End Property

    Public Property IsCarOwnedByEmployee As Boolean

        Get
            If dtMotorCarPerquisiteMValues.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtMotorCarPerquisiteMValues.Rows(0)("IsCarOwnedByEmployee")), 0, dtMotorCarPerquisiteMValues.Rows(0)("IsCarOwnedByEmployee")))

            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            dtMotorCarPerquisiteMValues.Rows(0)("IsCarOwnedByEmployee") = value
        End Set
    End Property

    ''' <summary>
    ''' These cost-bearer flags on the PerquisiteCar row are stored apart from the per-period
    ''' RunningOrMaintenanceCost amounts in the period table. Setting one never updates the other.
    ''' </summary>
    Public Property IsRunningOrMaintenanceCostByEmployer As Boolean

        Get
            If dtMotorCarPerquisiteMValues.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtMotorCarPerquisiteMValues.Rows(0)("IsRunningOrMaintenanceCostByEmployer")), 0, dtMotorCarPerquisiteMValues.Rows(0)("IsRunningOrMaintenanceCostByEmployer")))

            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            dtMotorCarPerquisiteMValues.Rows(0)("IsRunningOrMaintenanceCostByEmployer") = value
        End Set
    End Property

    Public Property IsRunningOrMaintenanceCostByEmployee As Boolean

        Get
            If dtMotorCarPerquisiteMValues.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtMotorCarPerquisiteMValues.Rows(0)("IsRunningOrMaintenanceCostByEmployee")), 0, dtMotorCarPerquisiteMValues.Rows(0)("IsRunningOrMaintenanceCostByEmployee")))

            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            dtMotorCarPerquisiteMValues.Rows(0)("IsRunningOrMaintenanceCostByEmployee") = value
        End Set
    End Property


    ''' <summary>
    ''' As the Default property, obj(i) reads this value. The argument is a zero-based row position,
    ''' not a PeriodTypeId: with the twelve default rows, position 0 holds PeriodTypeId 1 and
    ''' position 11 holds 12. A position outside 0 to Count-1 throws IndexOutOfRangeException.
    ''' </summary>
    Default Public Property RunningOrMaintenanceCostByEmployer(ByVal PeriodTypeID As Integer) As Double


        Get
            ' The count check guards only an empty table and does not validate the position. Every
            ' indexed property below shares this check and the position rule.
            If dtMotorCarInfoPerquisiteMView.Rows.Count > 0 Then
                ' A default row, set to 0 above, returns 0.0, and a loaded row holding DBNull also
                ' returns 0.0.
                Return Convert.ToDouble(IIf(IsDBNull(dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("RunningOrMaintenanceCostByEmployer")), 0, dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("RunningOrMaintenanceCostByEmployer")))

            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            ' Writes only the in-memory row, and with no empty-table branch it throws when the
            ' table has no rows.
            dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("RunningOrMaintenanceCostByEmployer") = value
        End Set
    End Property

    Public Property RunningOrMaintenanceCostByEmployee(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMotorCarInfoPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("RunningOrMaintenanceCostByEmployee")), 0, dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("RunningOrMaintenanceCostByEmployee")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("RunningOrMaintenanceCostByEmployee") = value
        End Set
    End Property

    ''' <summary>
    ''' Not set on default rows, so a new period reads 0 until a value is assigned.
    ''' </summary>
    Public Property CostOfCarOrHireCharges(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMotorCarInfoPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("CostOfCarOrHireCharges")), 0, dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("CostOfCarOrHireCharges")))

            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("CostOfCarOrHireCharges") = value
        End Set
    End Property

    ''' <summary>
    ''' Default rows set this to 0, which the getter returns as False.
    ''' </summary>
    Public Property IsHiredApplicable(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtMotorCarInfoPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsHiredApplicable")), 0, dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsHiredApplicable")))

            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsHiredApplicable") = value
        End Set
    End Property

    ''' <summary>
    ''' Stored per period as given, with no derivation from cost or period length in this class.
    ''' </summary>
    Public Property WearAndTear(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMotorCarInfoPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("WearAndTear")), 0, dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("WearAndTear")))

            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("WearAndTear") = value
        End Set
    End Property

    ''' <summary>
    ''' Default rows start with IsDriverProvided at 0 while this amount keeps the column default,
    ''' which reads as 0 when it is DBNull.
    ''' </summary>
    Public Property DriverSalary(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMotorCarInfoPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("DriverSalary")), 0, dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("DriverSalary")))

            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("DriverSalary") = value
        End Set
    End Property

    Public Property MaintenanceAmountEmployer(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMotorCarInfoPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("MaintenanceAmountEmployer")), 0, dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("MaintenanceAmountEmployer")))

            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("MaintenanceAmountEmployer") = value
        End Set
    End Property

    Public Property AmountRecoveredFromEmployee(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMotorCarInfoPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee")), 0, dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee")))

            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("AmountRecoveredFromEmployee") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and IsCarCapacityMoreThan1Pt6 are separate columns, both set to 0 on default rows,
    ''' and nothing here keeps them exclusive.
    ''' </summary>
    Public Property IsCarCapacityNotMoreThan1Pt6(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtMotorCarInfoPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsCarCapacityNotMoreThan1Pt6")), 0, dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsCarCapacityNotMoreThan1Pt6")))

            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsCarCapacityNotMoreThan1Pt6") = value
        End Set
    End Property

    Public Property IsCarCapacityMoreThan1Pt6(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtMotorCarInfoPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsCarCapacityMoreThan1Pt6")), 0, dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsCarCapacityMoreThan1Pt6")))

            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsCarCapacityMoreThan1Pt6") = value
        End Set
    End Property

    Public Property IsDriverProvided(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtMotorCarInfoPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsDriverProvided")), 0, dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsDriverProvided")))

            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsDriverProvided") = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other amounts, it is read and written per period, and no method in this class sums
    ''' it across the twelve rows.
    ''' </summary>
    Public Property ExpenditureIncurredByEmployer(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMotorCarInfoPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("ExpenditureIncurredByEmployer")), 0, dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("ExpenditureIncurredByEmployer")))

            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("ExpenditureIncurredByEmployer") = value
        End Set
    End Property

    Public Property ExpenditureForOfficialPurpose(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMotorCarInfoPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("ExpenditureForOfficialPurpose")), 0, dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("ExpenditureForOfficialPurpose")))

            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("ExpenditureForOfficialPurpose") = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as assigned for each period, because no method in this class computes it from the
    ''' other amounts.
    ''' </summary>
    Public Property PerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMotorCarInfoPerquisiteMView.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue")))

            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMotorCarInfoPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue") = value
        End Set
    End Property

End Class
