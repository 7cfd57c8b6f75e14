''' <summary>
''' This class is implemented for getting maintaining yearly and monthly hillyArea allowance details.
''' </summary>

Public Class ClsClientHillyAreaAllowanceDetails2021

    'This datatable contains the yearly hillyArea allowance details.
    Public dtHillyAreaAllowanceAnnually As DataTable
    'This datatable contains the monthly hillyArea allowance details.
    Public dtHillyAreaAllowanceMView As DataTable
    ''' <summary>
    ''' Shared, unlike the allowance tables, so each new instance reloads it and every instance sees
    ''' the latest list.
    ''' </summary>
    Public Shared AreaOfPostingType As DataTable
    'Dataset containing datatables of hillyArea allowance details.
    Public DSHillyAreaAllow As New DataSet
    ''' <summary>
    ''' Shared across all instances and rewritten by each constructor, so a later read reflects
    ''' whichever instance was built last.
    ''' </summary>
    Public Shared DataPresent As Boolean = True 'True if data is present in database, else False.

    ''' <summary>
    ''' Tells callers whether the rows just loaded came from the database or are default rows
    ''' created in memory.
    ''' </summary>
    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property

    ''' <summary>
    ''' Doubles single quotes in the reference before building the SQL. When no summary row matches,
    ''' Rows(0) throws and the catch returns a new GUID. Any other failure is caught the same way.
    ''' The result is always a string, but it may not exist in AllowanceHillyAreaSummary.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("Select ID from AllowanceHillyAreaSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0).Item("ID").ToString
        Catch ex As Exception
            Return Guid.NewGuid().ToString()
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one annual row (PeriodTypeID 0) exists. The argument is compared
    ''' with AllowanceHillyAreaSummaryId, the same column the constructor filters on.
    ''' </summary>
    Public Shared Function IsYearly(ParentRefId As String) As Boolean
        Dim dt As New DataTable
        'This is passing parameters for getting yearly hilly area allowance data.
        dt = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceHillyArea aco INNER JOIN " &
                                            "PeriodType pt on aco.PeriodTypeId = pt.ID " &
                                            "where AllowanceHillyAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 " &
                                            "Order by PeriodTypeID")
        If dt.Rows.Count > 0 Then Return True Else Return False
    End Function


    ''' <summary>
    ''' Loads this instance's tables for this summary ID and reloads the Shared posting-type list. A
    ''' DataTable can belong to only one DataSet, so the tables added at the end must not already sit
    ''' in another instance's DataSet.
    ''' </summary>
    Public Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)
        ' Keeps only the posting types whose AllowanceTypeCode is 1, ordered by ID, so positions
        ' in the list follow ascending ID.
        AreaOfPostingType = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM AreaOfPostingType WHERE AllowanceTypeCode=1 ORDER BY ID")
        ' This table is named but never added to DSHillyAreaAllow; it is reached only through
        ' AreaOfPostingtypes.
        AreaOfPostingType.TableName = "AreaOfPostingType"
        'This is passing parameters for getting yearly hilly area allowance data.
        dtHillyAreaAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceHillyArea aco Inner Join " &
                                        "PeriodType pt on aco.PeriodTypeID=pt.ID " &
                        "where AllowanceHillyAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 " &
                                          "order by PeriodTypeID")
        ' Table names in one DataSet must be unique, so this name must differ from the monthly
        ' table's name.
        dtHillyAreaAllowanceAnnually.TableName = "AllowanceHillyAreaAnnually"

        DataPresent = True
        ' With no stored annual row, one default row is created in memory with the summary ID,
        ' PeriodTypeID 0, a new GUID and the audit fields. This ensures the Yearly properties find
        ' a Rows(0). Nothing is saved here.
        If dtHillyAreaAllowanceAnnually.Rows.Count = 0 Then
            dtHillyAreaAllowanceAnnually.Clear()
            dtHillyAreaAllowanceAnnually.Rows.Add()
            dtHillyAreaAllowanceAnnually.Rows(0).Item("AllowanceHillyAreaSummaryId") = ParentRefId
            dtHillyAreaAllowanceAnnually.Rows(0).Item("PeriodTypeID") = 0
            dtHillyAreaAllowanceAnnually.Rows(0).Item("ID") = Guid.NewGuid().ToString()
            dtHillyAreaAllowanceAnnually.Rows(0).Item("CreatedBy") = strUsr
            ' Audit dates are today's date as a short date string, passed through
            ' ModCommon.ConvertDateForSQL.
            dtHillyAreaAllowanceAnnually.Rows(0).Item("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtHillyAreaAllowanceAnnually.Rows(0).Item("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtHillyAreaAllowanceAnnually.Rows(0).Item("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtHillyAreaAllowanceAnnually.Rows(0).Item("UpdatedBy") = strUsr
            dtHillyAreaAllowanceAnnually.Rows(0).Item("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If
        ' Monthly rows are all rows with PeriodTypeID above 0, ordered by it, so row position
        ' follows ascending period type.
        dtHillyAreaAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceHillyArea aca Inner Join " &
                                        "PeriodType pt on aca.PeriodTypeId=pt.ID " &
                "where AllowanceHillyAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 " &
                                          "order By PeriodTypeID")
        dtHillyAreaAllowanceMView.TableName = "AllowanceHillyArea"
        ' The flag is set to True again, so once the constructor ends it reflects only the monthly
        ' table; a defaulted annual row alone does not leave it False.
        DataPresent = True
        ' With no stored monthly rows, twelve default rows are created, and position i - 1 holds
        ' PeriodTypeID i. For example, position 0 holds PeriodTypeID 1 and position 11 holds
        ' PeriodTypeID 12.
        If dtHillyAreaAllowanceMView.Rows.Count = 0 Then
            dtHillyAreaAllowanceMView.Clear()
            For i As Integer = 1 To 12
                dtHillyAreaAllowanceMView.Rows.Add()
                dtHillyAreaAllowanceMView.Rows(i - 1).Item("AllowanceHillyAreaSummaryId") = ParentRefId
                dtHillyAreaAllowanceMView.Rows(i - 1).Item("PeriodTypeID") = i
                dtHillyAreaAllowanceMView.Rows(i - 1).Item("ID") = Guid.NewGuid().ToString()
                dtHillyAreaAllowanceMView.Rows(i - 1).Item("CreatedBy") = strUsr
                dtHillyAreaAllowanceMView.Rows(i - 1).Item("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
                dtHillyAreaAllowanceMView.Rows(i - 1).Item("UpdatedBy") = strUsr
                dtHillyAreaAllowanceMView.Rows(i - 1).Item("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
                DataPresent = False
            Next

        End If

        ' Only the two allowance tables go into this instance's DataSet; the posting-type list
        ' stays outside it.
        DSHillyAreaAllow.Tables.Add(dtHillyAreaAllowanceAnnually)
        DSHillyAreaAllow.Tables.Add(dtHillyAreaAllowanceMView)
    End Sub


    ''' <summary>
    ''' Returns the Shared table object itself, so edits made through one instance are seen by all
    ''' instances until the next constructor replaces it.
    ''' </summary>
    Public ReadOnly Property AreaOfPostingtypes As DataTable
        Get
            Return AreaOfPostingType
        End Get
    End Property

    ''' <summary>
    ''' Property for annual AllowanceReceived.
    ''' </summary>
    Public Property YearlyHRAReceived() As Double
        Get
            ' A missing row or a DBNull value reads as 0. IIf evaluates both branches, but the
            ' Count check has already ensured that Rows(0) exists.
            If dtHillyAreaAllowanceAnnually.Rows.Count > 0 Then Return IIf(IsDBNull(dtHillyAreaAllowanceAnnually.Rows(0).Item("AllowanceReceived")), 0, dtHillyAreaAllowanceAnnually.Rows(0).Item("AllowanceReceived"))
            Return 0
        End Get
        Set(value As Double)
            ' There is no row check; the setter depends on the constructor having left an annual
            ' row and throws on an emptied table.
            dtHillyAreaAllowanceAnnually.Rows(0).Item("AllowanceReceived") = value
        End Set
    End Property
    ''' <summary>
    ''' Property for annual AreaOfPostingTypeId.
    ''' </summary>
    Public Property YearlyAreaOfPosting() As Double
        Get
            ' The posting type ID is exposed as a Double, and a DBNull value or a missing row
            ' reads as 0.
            If dtHillyAreaAllowanceAnnually.Rows.Count > 0 Then Return IIf(IsDBNull(dtHillyAreaAllowanceAnnually.Rows(0).Item("AreaOfPostingTypeId")), 0, dtHillyAreaAllowanceAnnually.Rows(0).Item("AreaOfPostingTypeId"))
            Return 0
        End Get
        Set(value As Double)
            dtHillyAreaAllowanceAnnually.Rows(0).Item("AreaOfPostingTypeId") = value
        End Set
    End Property
    ''' <summary>
    ''' Property for annual ExemptedAllowance.
    ''' </summary>
    Public Property YearlyExemptedAllowance() As Double
        Get
            If dtHillyAreaAllowanceAnnually.Rows.Count > 0 Then Return IIf(IsDBNull(dtHillyAreaAllowanceAnnually.Rows(0).Item("ExemptedAllowance")), 0, dtHillyAreaAllowanceAnnually.Rows(0).Item("ExemptedAllowance"))
            Return 0
        End Get
        Set(value As Double)
            dtHillyAreaAllowanceAnnually.Rows(0).Item("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Property for annual TaxableAllowance.
    ''' </summary>
    Public Property YearlyTaxableAllowance() As Double
        Get
            If dtHillyAreaAllowanceAnnually.Rows.Count > 0 Then Return IIf(IsDBNull(dtHillyAreaAllowanceAnnually.Rows(0).Item("TaxableAllowance")), 0, dtHillyAreaAllowanceAnnually.Rows(0).Item("TaxableAllowance"))
            Return 0
        End Get
        Set(value As Double)
            dtHillyAreaAllowanceAnnually.Rows(0).Item("TaxableAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Property for monthly AllowanceReceived.
    ''' </summary>
    Default Public Property MonthlyHRAReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            ' As the Default property, obj(3) is the same as obj.MonthlyHRAReceived(3). The
            ' argument is a zero-based row position, not matched against PeriodTypeID. With the
            ' default rows, position 3 is PeriodTypeID 4. Position 12 or higher returns 0, and a
            ' negative position passes the check and then throws.
            If dtHillyAreaAllowanceMView.Rows.Count > PeriodTypeID Then Return IIf(IsDBNull(dtHillyAreaAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived")), 0, dtHillyAreaAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived"))
            Return 0
        End Get
        Set(value As Double)
            ' The setter has no range check, so a position outside 0 to Rows.Count - 1 throws.
            dtHillyAreaAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived") = value
        End Set
    End Property
    ''' <summary>
    ''' Property for monthly AreaOfPostingTypeId.
    ''' </summary>
    Public Property MonthlyAreaOfPosting(ByVal PeriodTypeID As Integer) As Double
        Get
            ' Uses the same row-position rule and 0 fallback as MonthlyHRAReceived.
            If dtHillyAreaAllowanceMView.Rows.Count > PeriodTypeID Then Return IIf(IsDBNull(dtHillyAreaAllowanceMView.Rows(PeriodTypeID).Item("AreaOfPostingTypeId")), 0, dtHillyAreaAllowanceMView.Rows(PeriodTypeID).Item("AreaOfPostingTypeId"))
            Return 0
        End Get
        Set(value As Double)
            dtHillyAreaAllowanceMView.Rows(PeriodTypeID).Item("AreaOfPostingTypeId") = value
        End Set
    End Property
    ''' <summary>
    ''' Property for monthly ExemptedAllowance.
    ''' </summary>
    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            ' Uses row position, not the PeriodTypeID value; DBNull or an out-of-range position
            ' reads as 0.
            If dtHillyAreaAllowanceMView.Rows.Count > PeriodTypeID Then Return IIf(IsDBNull(dtHillyAreaAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance")), 0, dtHillyAreaAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance"))
            Return 0
        End Get
        Set(value As Double)
            dtHillyAreaAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Property for monthly TaxableAllowance.
    ''' </summary>
    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtHillyAreaAllowanceMView.Rows.Count > PeriodTypeID Then Return IIf(IsDBNull(dtHillyAreaAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance")), 0, dtHillyAreaAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance"))
            Return 0
        End Get
        Set(value As Double)
            dtHillyAreaAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance") = value
        End Set
    End Property

End Class
