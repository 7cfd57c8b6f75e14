''' <summary>
''' Loads the period-by-period rows of an interest-free or concessional loan perquisite for one
''' summary id into a DataTable owned by each instance. When the database holds too few rows, the
''' code adds blank rows, and it exposes each column through indexed properties keyed by zero-based
''' row position. The first class holds detail rows from PerquisiteInterestFreeConcessionalLoanInfo
''' and seeds twelve when none exist. The second holds rows of
''' PerquisiteInterestFreeConcessionalLoan and pads them to at least twenty-four. Callers construct
''' an instance and then read or write values through the properties. Because each DataSet contains
''' the very same table object, those edits show up in the DataSet as well.
''' </summary>
Public Class ClsClientLoanFreeConcessionInfoPerquisiteDetails2021

    ''' <summary>
    ''' Filled by the constructor and also added to DSLoanFreeConcessionInfoPerquisite, so the
    ''' properties below and any user of the DataSet work on the same rows. It stays Nothing when
    ''' the constructor exits early on a blank id.
    ''' </summary>
    Public dtLoanFreeConcessionInfoPerquisiteMView As DataTable
    Public DSLoanFreeConcessionInfoPerquisite As DataSet

    Private mParentRefID As String
    ''' <summary>
    ''' Written into CreatedBy and UpdatedBy of every row the constructor seeds.
    ''' </summary>
    Private strUsr As String
    Private PerquisiteName As String
    Private v As Boolean

    ''' <summary>
    ''' Reads the ID of the first matching PerquisiteInterestFreeConcessionalLoanSummary row, after
    ''' doubling any single quotes in the argument before it goes into the SQL text. With no match,
    ''' Rows(0) throws. That exception, or any other, is caught and a fresh Guid string is returned,
    ''' so the caller always gets a non-empty id that exists in the table only if a row was found.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Dim IDOfVariableManager As String = ""
        Try
            IDOfVariableManager = ClsDLDataManager.ReturnDT("Select ID from PerquisiteInterestFreeConcessionalLoanSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0).Item("ID").ToString
        Catch ex As Exception
            IDOfVariableManager = Guid.NewGuid.ToString
        End Try
        Return IDOfVariableManager
    End Function
    ''' <summary>
    ''' Looks up the loan row whose ID equals the argument and converts its Type with CInt of the
    ''' string form, so a stored 2 becomes "2" and then 2. A missing row, a DBNull (its string is
    ''' empty and CInt cannot convert it) or non-numeric text all raise and return 0, so 0 also
    ''' means not found.
    ''' </summary>
    Public Shared Function GetRadio(ParentRefId As String) As Integer
        Try
            Return CInt(ClsDLDataManager.ReturnDT("Select Type from PerquisiteInterestFreeConcessionalLoan where ID='" & Replace(ParentRefId, "'", "''") & "'").Rows(0).Item("Type").ToString)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Returns True when at least one AllowanceSpecialCompensatory row for the summary id sits in
    ''' period 0. The inner join also drops rows whose PeriodTypeId has no PeriodType. Only the row
    ''' count is used, so the ordering has no effect, and with no Try block a query failure reaches
    ''' the caller.
    ''' </summary>
    Public Shared Function IsAnyOther(ParentRefId As String) As Boolean
        Dim dt = New DataTable
        dt = ClsDLDataManager.ReturnDT("Select atr.* from AllowanceSpecialCompensatory atr INNER JOIN PeriodType pt on atr.PeriodTypeId = pt.ID where AllowanceSpecialCompensatorySummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If dt.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Loads the detail rows for one summary id, or seeds a blank year of twelve when none exist,
    ''' then wraps the table in the DataSet. PerquisiteName goes into each seeded row and
    ''' gCurrentUserID into its audit columns.
    ''' </summary>
    Public Sub New(parentRefID As String, gCurrentUserID As String, PerquisiteName As String, v As Boolean)

        ' Created before the blank-id check, so the DataSet is never Nothing even after an early
        ' exit.
        DSLoanFreeConcessionInfoPerquisite = New DataSet()
        ' A blank id returns early, leaving this instance's DataSet empty and its table unset. A
        ' Nothing id throws on Trim.
        If parentRefID.Trim = "" Then
            Exit Sub
        End If
        mParentRefID = parentRefID
        strUsr = gCurrentUserID
        Me.PerquisiteName = PerquisiteName
        Me.v = v
        ' Each instance loads its own table. Only periods above zero are loaded, ordered so row 0 is
        ' the lowest period.
        dtLoanFreeConcessionInfoPerquisiteMView = ClsDLDataManager.ReturnDT("Select aca.* from PerquisiteInterestFreeConcessionalLoanInfo aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where aca.PerquisiteInterestFreeConcessionalLoanSummaryId='" & Replace(parentRefID, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        ' The table name lets users of the DataSet find the table by the name of the table it was
        ' read from.
        dtLoanFreeConcessionInfoPerquisiteMView.TableName = "PerquisiteInterestFreeConcessionalLoanInfo"

        ' Seeding happens only when no period rows exist. A partial set, for example 5 rows, is
        ' kept as it is. Positions 5 to 11 then read as 0 through the getters and throw in the
        ' setters.
        If dtLoanFreeConcessionInfoPerquisiteMView.Rows.Count = 0 Then
            ' No rows are removed here since the count is zero. The columns returned by the query
            ' stay, and the seeded rows below depend on them for their column names.
            dtLoanFreeConcessionInfoPerquisiteMView.Clear()
            ' Row i-1 gets PeriodTypeID i, so position 0 is period 1 and position 11 is period 12.
            ' The properties take the position, not the period number.
            For i As Integer = 1 To 12
                dtLoanFreeConcessionInfoPerquisiteMView.Rows.Add()
                dtLoanFreeConcessionInfoPerquisiteMView.Rows(i - 1).Item("PerquisiteName") = PerquisiteName.ToString
                dtLoanFreeConcessionInfoPerquisiteMView.Rows(i - 1).Item("PerquisiteInterestFreeConcessionalLoanSummaryId") = parentRefID
                ' Seeded rows start unchecked and with every amount column DBNull, which the
                ' getters read as 0.
                dtLoanFreeConcessionInfoPerquisiteMView.Rows(i - 1).Item("IsMedicalLoanChecked") = 0
                dtLoanFreeConcessionInfoPerquisiteMView.Rows(i - 1).Item("PeriodTypeID") = i
                ' Each seeded row gets a new Guid as its key. These rows exist only in memory
                ' until the DataSet is saved by other code.
                dtLoanFreeConcessionInfoPerquisiteMView.Rows(i - 1).Item("ID") = Guid.NewGuid.ToString
                dtLoanFreeConcessionInfoPerquisiteMView.Rows(i - 1).Item("CreatedBy") = strUsr
                ' Both creation and update stamps use today's date as ToShortDateString gives it,
                ' whose format follows the current culture, passed through ConvertDateForSQL.
                dtLoanFreeConcessionInfoPerquisiteMView.Rows(i - 1).Item("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                dtLoanFreeConcessionInfoPerquisiteMView.Rows(i - 1).Item("UpdatedBy") = strUsr
                dtLoanFreeConcessionInfoPerquisiteMView.Rows(i - 1).Item("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            Next
        End If
        ' A DataTable can belong to only one DataSet. While it stays here, adding this table
        ' object to another DataSet raises an exception.
        DSLoanFreeConcessionInfoPerquisite.Tables.Add(dtLoanFreeConcessionInfoPerquisiteMView)
    End Sub

    ''' <summary>
    ''' Default indexer, so instance(i) reads IsMedicalLoanChecked of row position i. The getter
    ''' returns 0 for DBNull or when i is at or past the row count, for example i = 12 on the twelve
    ''' seeded rows. The setter has no range check and throws for such an index.
    ''' </summary>
    Default Property IsMedicalLoanCheckedId(PeriodTypeID As Integer) As Double
        Get
            If dtLoanFreeConcessionInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                IsMedicalLoanCheckedId = IIf(IsDBNull(dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsMedicalLoanChecked")), 0, dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsMedicalLoanChecked"))
            Else
                IsMedicalLoanCheckedId = 0
            End If
        End Get
        Set(value As Double)
            ' Negative values are stored as 0, so setting -1 stores 0 while 1 is stored unchanged.
            ' No other property in this class clamps its value.
            dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("IsMedicalLoanChecked") = IIf(value < 0, 0, value)
        End Set
    End Property
    ''' <summary>
    ''' Follows the indexer's pattern: zero-based position, DBNull or out-of-range reads give 0, and
    ''' the setter writes the value straight through with no bounds check.
    ''' </summary>
    Property InterestRateSbi(PeriodTypeID As Integer) As Double
        Get
            If dtLoanFreeConcessionInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                InterestRateSbi = IIf(IsDBNull(dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("InterestRateSbi")), 0, dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("InterestRateSbi"))
            Else
                InterestRateSbi = 0
            End If
        End Get
        Set(value As Double)
            dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("InterestRateSbi") = value
        End Set
    End Property
    Property InterestRateEmployee(PeriodTypeID As Integer) As Double
        Get
            If dtLoanFreeConcessionInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                InterestRateEmployee = IIf(IsDBNull(dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("InterestRateEmployee")), 0, dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("InterestRateEmployee"))
            Else
                InterestRateEmployee = 0
            End If
        End Get
        Set(value As Double)
            dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("InterestRateEmployee") = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by the MaxMonthlyOutstanding column; the Monthly prefix exists only in the property
    ''' name.
    ''' </summary>
    Property MonthlyMaxMonthlyOutstanding(PeriodTypeID As Integer) As Double
        Get
            If dtLoanFreeConcessionInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                MonthlyMaxMonthlyOutstanding = IIf(IsDBNull(dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("MaxMonthlyOutstanding")), 0, dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("MaxMonthlyOutstanding"))
            Else
                MonthlyMaxMonthlyOutstanding = 0
            End If
        End Get
        Set(value As Double)
            dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("MaxMonthlyOutstanding") = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by the MonthlyInterest column, with the same read and write rules as InterestRateSbi.
    ''' </summary>
    Property MonthlyMonthlyInterest(PeriodTypeID As Integer) As Double
        Get
            If dtLoanFreeConcessionInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                MonthlyMonthlyInterest = IIf(IsDBNull(dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("MonthlyInterest")), 0, dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("MonthlyInterest"))
            Else
                MonthlyMonthlyInterest = 0
            End If
        End Get
        Set(value As Double)
            dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("MonthlyInterest") = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by the InterestRecovered column; the setter throws for a position past the last row.
    ''' </summary>
    Property MonthlyInterestRecovered(PeriodTypeID As Integer) As Double
        Get
            If dtLoanFreeConcessionInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                MonthlyInterestRecovered = IIf(IsDBNull(dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("InterestRecovered")), 0, dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("InterestRecovered"))
            Else
                MonthlyInterestRecovered = 0
            End If
        End Get
        Set(value As Double)
            dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("InterestRecovered") = value
        End Set
    End Property
    ''' <summary>
    ''' Writes the PerquisiteValue column of this class's own table, which is separate from the
    ''' table behind the property of the same name in the class below.
    ''' </summary>
    Property MonthlyPerquisiteValue(PeriodTypeID As Integer) As Double
        Get
            If dtLoanFreeConcessionInfoPerquisiteMView.Rows.Count > PeriodTypeID Then
                MonthlyPerquisiteValue = IIf(IsDBNull(dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue"))
            Else
                MonthlyPerquisiteValue = 0
            End If
        End Get
        Set(value As Double)
            dtLoanFreeConcessionInfoPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue") = value
        End Set
    End Property
End Class

''' <summary>
''' Holds rows of PerquisiteInterestFreeConcessionalLoan for one summary id, padded to at least 24,
''' behind properties keyed by row position. Unlike the class above, it has no blank-id check. Its
''' query has no ORDER BY, so row position follows whatever order the database returns.
''' </summary>
Public Class ClsClientInterestFreeConcessionalLoanPerquisiteDetails2021
    Public Shared dtInterestFreeConcessionalLoanPerquisiteAnnually As DataTable
    ''' <summary>
    ''' Each instance has its own table, like the class above, so a new instance leaves the rows of
    ''' an earlier one as they are.
    ''' </summary>
    Public dtInterestFreeConcessionalLoanPerquisiteMView As DataTable
    Public DSInterestFreeConcessionalLoanPerquisite As DataSet
    ''' <summary>
    ''' Same lookup and same fallback to a new Guid as the shared function of the same name in the
    ''' class above.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Dim IDOfVariableManager As String = ""
        Try
            IDOfVariableManager = ClsDLDataManager.ReturnDT("Select ID from PerquisiteInterestFreeConcessionalLoanSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0).Item("ID").ToString
        Catch ex As Exception
            IDOfVariableManager = Guid.NewGuid.ToString
        End Try
        Return IDOfVariableManager
    End Function
    ''' <summary>
    ''' A blank id is not rejected. It is quoted into the query as it is, and if nothing matches,
    ''' the 24 seeded rows carry that id as their summary id.
    ''' </summary>
    Sub New(ParentRefId As String, strUsr As String, Optional Revised As Boolean = False)
        DSInterestFreeConcessionalLoanPerquisite = New DataSet

        dtInterestFreeConcessionalLoanPerquisiteMView = ClsDLDataManager.ReturnDT("Select * from PerquisiteInterestFreeConcessionalLoan where PerquisiteInterestFreeConcessionalLoanSummaryId='" & Replace(ParentRefId, "'", "''") & "'")
        dtInterestFreeConcessionalLoanPerquisiteMView.TableName = "PerquisiteInterestFreeConcessionalLoan"
        If dtInterestFreeConcessionalLoanPerquisiteMView.Rows.Count = 0 Then
            dtInterestFreeConcessionalLoanPerquisiteMView.Clear()
            For i As Integer = 1 To 24
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows.Add()
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows(i - 1).Item("PerquisiteInterestFreeConcessionalLoanSummaryId") = ParentRefId
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows(i - 1).Item("ID") = Guid.NewGuid.ToString
                ' Seeded rows start with IsPerquisiteComputed at 0, which
                ' MonthlyIsPerquisiteComputed reads as False. Type and PerquisiteName stay DBNull.
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows(i - 1).Item("IsPerquisiteComputed") = 0
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows(i - 1).Item("CreatedBy") = strUsr
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows(i - 1).Item("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows(i - 1).Item("UpdatedBy") = strUsr
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows(i - 1).Item("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            Next
        Else
            ' Pads an existing set to 24 rows. With 20 loaded rows the loop runs for positions 20
            ' to 23 and adds four; with 24 or more it does not run, and no rows are removed.
            For Count As Integer = dtInterestFreeConcessionalLoanPerquisiteMView.Rows.Count To 23
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows.Add()
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows(Count).Item("PerquisiteInterestFreeConcessionalLoanSummaryId") = ParentRefId
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows(Count).Item("ID") = Guid.NewGuid.ToString
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows(Count).Item("IsPerquisiteComputed") = 0
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows(Count).Item("CreatedBy") = strUsr
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows(Count).Item("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows(Count).Item("UpdatedBy") = strUsr
                dtInterestFreeConcessionalLoanPerquisiteMView.Rows(Count).Item("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            Next

        End If
        DSInterestFreeConcessionalLoanPerquisite.Tables.Add(dtInterestFreeConcessionalLoanPerquisiteMView)
    End Sub
    ''' <summary>
    ''' Default indexer over the Type column by zero-based position. DBNull reads as -1, which sets
    ''' an unset type apart from a stored 0. An empty table reads as 0. The guard checks only that
    ''' rows exist, so an index past the end throws instead of returning a default; after
    ''' construction, positions 0 to 23 are present.
    ''' </summary>
    Default Property TypeId(PeriodTypeID As Integer) As Double
        Get
            If dtInterestFreeConcessionalLoanPerquisiteMView.Rows.Count > 0 Then
                TypeId = IIf(IsDBNull(dtInterestFreeConcessionalLoanPerquisiteMView.Rows(PeriodTypeID).Item("Type")), -1, dtInterestFreeConcessionalLoanPerquisiteMView.Rows(PeriodTypeID).Item("Type"))
            Else
                TypeId = 0
            End If

        End Get
        Set(value As Double)
            dtInterestFreeConcessionalLoanPerquisiteMView.Rows(PeriodTypeID).Item("Type") = value
        End Set
    End Property
    ''' <summary>
    ''' The setter stores CDbl of the Boolean, which in Visual Basic gives -1 for True and 0 for
    ''' False. Reading turns any nonzero number back into True, so a stored 1 also reads True, and
    ''' DBNull reads False.
    ''' </summary>
    Property MonthlyIsPerquisiteComputed(PeriodTypeID As Integer) As Boolean
        Get
            If dtInterestFreeConcessionalLoanPerquisiteMView.Rows.Count > 0 Then
                MonthlyIsPerquisiteComputed = CBool(IIf(IsDBNull(dtInterestFreeConcessionalLoanPerquisiteMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed")), 0, dtInterestFreeConcessionalLoanPerquisiteMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed")))
            Else : MonthlyIsPerquisiteComputed = CBool(0)
            End If

        End Get
        Set(value As Boolean)
            dtInterestFreeConcessionalLoanPerquisiteMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed") = CDbl(value)
        End Set
    End Property
    ''' <summary>
    ''' DBNull and an empty table both give "", so a missing name and an empty name look the same to
    ''' callers.
    ''' </summary>
    Property MonthlyPerquisiteName(PeriodTypeID As Integer) As String
        Get
            If dtInterestFreeConcessionalLoanPerquisiteMView.Rows.Count > 0 Then
                MonthlyPerquisiteName = CStr(IIf(IsDBNull(dtInterestFreeConcessionalLoanPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteName")), "", dtInterestFreeConcessionalLoanPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteName")))
            Else : MonthlyPerquisiteName = ""
            End If

        End Get
        Set(value As String)
            dtInterestFreeConcessionalLoanPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteName") = value
        End Set
    End Property
    Property MonthlyPerquisiteValue(PeriodTypeID As Integer) As Double
        Get
            If dtInterestFreeConcessionalLoanPerquisiteMView.Rows.Count > 0 Then
                MonthlyPerquisiteValue = IIf(IsDBNull(dtInterestFreeConcessionalLoanPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtInterestFreeConcessionalLoanPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue"))
            Else
                MonthlyPerquisiteValue = 0
            End If

        End Get
        Set(value As Double)
            dtInterestFreeConcessionalLoanPerquisiteMView.Rows(PeriodTypeID).Item("PerquisiteValue") = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the row's ID as stored. For rows seeded or padded by the constructor, this is a Guid
    ''' made in memory that has no database row yet.
    ''' </summary>
    ReadOnly Property PerquisiteInterestFreeConcessionalLoanUniqID(PeriodTypeID As Integer) As String
        Get
            If dtInterestFreeConcessionalLoanPerquisiteMView.Rows.Count > 0 Then
                PerquisiteInterestFreeConcessionalLoanUniqID = dtInterestFreeConcessionalLoanPerquisiteMView.Rows(PeriodTypeID).Item("ID")
            Else : PerquisiteInterestFreeConcessionalLoanUniqID = ""
            End If

        End Get
    End Property
End Class
