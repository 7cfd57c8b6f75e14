' Loads, seeds and exposes the children education allowance figures stored under one parent
' reference in AllowanceChildrenEducationInfo: one annual row (PeriodTypeID 0) and a set of
' monthly rows (PeriodTypeID above 0). The constructor reads both sets. When either set is empty
' it adds placeholder rows with fresh GUIDs and audit fields, then puts both tables into one
' DataSet for the caller. The yearly properties then read and write row 0 of the annual table, and
' the indexed monthly properties read and write a row chosen by its position. The shared lookup
' table and the shared DataPresent flag are overwritten by every construction, so they describe
' the most recently built instance.
Imports System.Data.SqlClient
Public Class ClsClientChildrenEducationInfoAllowanceDetails2021
    ''' <summary>
    ''' Each instance has its own tables, so constructing another instance leaves the rows of an
    ''' earlier one as they are.
    ''' </summary>
    Public dtChildrenEducationInfoAllowanceAnnually As DataTable
    Public dtChildrenEducationInfoAllowanceMView As DataTable

    Public DSChildrenEducationInfoAllow As New DataSet()
    Public Shared NoOfChildernType As DataTable
    ''' <summary>
    ''' Only the constructor sets this flag. It ends False only when the monthly query found no
    ''' rows, because it is reset to True after the annual check. Being Shared, it reflects the
    ''' latest construction of any instance.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property

    ''' <summary>
    ''' Returns the ID of the first AllowanceChildrenEducation row whose
    ''' AllowanceChildrenEducationSummaryId equals ParentRefId. Any exception is swallowed and a
    ''' fresh, unsaved GUID is returned instead. That includes the one Rows(0) raises when nothing
    ''' matches, so callers cannot tell a missing row from a failed query. Doubling single quotes
    ''' keeps a quote inside ParentRefId from ending the SQL literal.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("Select ID from AllowanceChildrenEducation where AllowanceChildrenEducationSummaryId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            Return Guid.NewGuid.ToString
        End Try
    End Function
    ''' <summary>
    ''' True when at least one AllowanceChildrenEducation row carries this summary id. Only the row
    ''' count is used, so the ORDER BY has no effect on the answer.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dt As New DataTable
        dt = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceChildrenEducation aco where AllowanceChildrenEducationSummaryId='" & Replace(ParentRefId, "'", "''") & "' Order by RowId")
        If dt.Rows.Count > 0 Then Return True Else Return False
    End Function


    Public Sub New(ByVal ParentRefId As String, Yearly As Boolean, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)
        ' Children allowance types with AllowanceTypeCode 1, plus the row with ID 0, ordered by
        ' ID, go into the shared lookup that every instance reads.
        NoOfChildernType = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM ChildernAllowanceType WHERE AllowanceTypeCode=1 OR ID=0 ORDER BY ID")
        NoOfChildernType.TableName = "ChildernAllowanceType"
        ' The inner join with PeriodType drops any row whose PeriodTypeID has no PeriodType entry,
        ' and PeriodTypeID=0 keeps only the annual row.
        dtChildrenEducationInfoAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceChildrenEducationInfo aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where AllowanceChildrenEducationId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        dtChildrenEducationInfoAllowanceAnnually.TableName = "AllowanceChildrenEducationInfoAnnually"
        DataPresent = True
        ' With no stored annual row, one placeholder is built so the yearly properties always find
        ' row 0. It gets a new GUID as its ID, and its audit fields get strUsr and today's date
        ' through ConvertDateForSQL.
        If dtChildrenEducationInfoAllowanceAnnually.Rows.Count = 0 Then
            dtChildrenEducationInfoAllowanceAnnually.Clear()
            dtChildrenEducationInfoAllowanceAnnually.Rows.Add()
            dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("AllowanceChildrenEducationId") = ParentRefId
            dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("PeriodTypeID") = 0
            dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("ID") = Guid.NewGuid.ToString
            dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("CreatedBy") = strUsr
            dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("UpdatedBy") = strUsr
            dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DataPresent = False
        End If
        ' The monthly rows are all PeriodTypeID values above 0, sorted so that row position 0
        ' holds the lowest period.
        dtChildrenEducationInfoAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceChildrenEducationInfo aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where AllowanceChildrenEducationId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtChildrenEducationInfoAllowanceMView.TableName = "AllowanceChildrenEducationInfo"
        ' Resetting here means the annual check no longer decides DataPresent. If the annual row
        ' is missing but monthly rows are found, the flag ends True.
        DataPresent = True
        If dtChildrenEducationInfoAllowanceMView.Rows.Count = 0 Then
            dtChildrenEducationInfoAllowanceMView.Clear()
            ' Seeds 12 rows, with row r - 1 getting PeriodTypeID r. So row 0 is period 1 and row
            ' 11 is period 12, matching the positions the monthly properties use.
            For r As Integer = 1 To 12
                dtChildrenEducationInfoAllowanceMView.Rows.Add()
                dtChildrenEducationInfoAllowanceMView.Rows(r - 1).Item("AllowanceChildrenEducationId") = ParentRefId
                dtChildrenEducationInfoAllowanceMView.Rows(r - 1).Item("PeriodTypeID") = r
                dtChildrenEducationInfoAllowanceMView.Rows(r - 1).Item("ID") = Guid.NewGuid.ToString
                dtChildrenEducationInfoAllowanceMView.Rows(r - 1).Item("CreatedBy") = strUsr
                dtChildrenEducationInfoAllowanceMView.Rows(r - 1).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtChildrenEducationInfoAllowanceMView.Rows(r - 1).Item("UpdatedBy") = strUsr
                dtChildrenEducationInfoAllowanceMView.Rows(r - 1).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                DataPresent = False
            Next
        End If

        ' Each table gets its own TableName before this point because a DataSet throws when two
        ' tables share a name. The tables are added by reference, so edits made through the
        ' properties show up in the DataSet.
        DSChildrenEducationInfoAllow.Tables.Add(dtChildrenEducationInfoAllowanceAnnually)
        DSChildrenEducationInfoAllow.Tables.Add(dtChildrenEducationInfoAllowanceMView)
    End Sub
    ''' <summary>
    ''' Returns the shared lookup, which holds whatever the latest constructor call loaded.
    ''' </summary>
    Public ReadOnly Property NoOfChildernTypes() As DataTable
        Get
            Return NoOfChildernType
        End Get
    End Property
    ''' <summary>
    ''' Reads NumberOfChildrenTypeId from the annual row, treating DBNull as 0. The constructor
    ''' always leaves one row, so the 0 branch runs only if rows were removed later. The setter
    ''' writes row 0 with no such check.
    ''' </summary>
    Public Property YearlyNumberOfChildren() As Double
        Get
            If dtChildrenEducationInfoAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("NumberOfChildrenTypeId")), 0, dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("NumberOfChildrenTypeId")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("NumberOfChildrenTypeId") = value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes the annual row's AllowanceReceived column, with DBNull read as 0.
    ''' </summary>
    Public Property YearlyHRAReceived() As Double
        Get
            If dtChildrenEducationInfoAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("AllowanceReceived")), 0, dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("AllowanceReceived") = value
        End Set
    End Property
    ''' <summary>
    ''' Same row-0 pattern for ExemptedAllowance.
    ''' </summary>
    Public Property YearlyExemptedAllowance() As Double
        Get
            If dtChildrenEducationInfoAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("ExemptedAllowance")), 0, dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Same row-0 pattern for TaxableAllowance.
    ''' </summary>
    Public Property YearlyTaxableAllowance() As Double
        Get
            If dtChildrenEducationInfoAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("TaxableAllowance")), 0, dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenEducationInfoAllowanceAnnually.Rows(0).Item("TaxableAllowance") = value
        End Set
    End Property


    ''' <summary>
    ''' Default property, so instance(i) reads NumberOfChildrenTypeId. PeriodTypeID here is a
    ''' zero-based row position, not the column value. With the 12 seeded rows, index 0 is period 1,
    ''' index 11 is period 12, and index 12 returns 0. A negative index passes the Count test and
    ''' then fails at the row lookup. The setter has no range test, so an index at or past Count
    ''' throws.
    ''' </summary>
    Default Public Property MonthlyNumberOfChildren(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtChildrenEducationInfoAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtChildrenEducationInfoAllowanceMView.Rows(PeriodTypeID).Item("NumberOfChildrenTypeId")), 0, dtChildrenEducationInfoAllowanceMView.Rows(PeriodTypeID).Item("NumberOfChildrenTypeId")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenEducationInfoAllowanceMView.Rows(PeriodTypeID).Item("NumberOfChildrenTypeId") = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same positional indexing to read the AllowanceReceived column of that row, with
    ''' DBNull read as 0.
    ''' </summary>
    Public Property MonthlyHRAReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtChildrenEducationInfoAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtChildrenEducationInfoAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived")), 0, dtChildrenEducationInfoAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenEducationInfoAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived") = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same positional indexing for ExemptedAllowance.
    ''' </summary>
    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtChildrenEducationInfoAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtChildrenEducationInfoAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance")), 0, dtChildrenEducationInfoAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenEducationInfoAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same positional indexing for TaxableAllowance.
    ''' </summary>
    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtChildrenEducationInfoAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtChildrenEducationInfoAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance")), 0, dtChildrenEducationInfoAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenEducationInfoAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance") = value
        End Set
    End Property

End Class
