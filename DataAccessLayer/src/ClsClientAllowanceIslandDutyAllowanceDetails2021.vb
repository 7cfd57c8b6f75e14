''' <summary>
''' This class is implemented for getting maintaining yearly and monthly islandduty allowance details.
''' </summary>

Public Class ClsClientAllowanceIslandDutyAllowanceDetails2021
    'This datatable contains the yearly islandduty allowance details.
    Public dtAllowanceIslandDutyAllowanceAnnually As DataTable
    'This datatable contains the monthly islandduty allowance details.
    Public dtAllowanceIslandDutyAllowanceMView As DataTable
    'Dataset containing datatables of islandduty allowance details.
    Public DSAllowanceIslandDutyAllow As New DataSet
    ''' <summary>
    ''' Shared across all instances, so each constructor call overwrites it, and a later read
    ''' reflects the most recently built instance rather than the one in hand.
    ''' </summary>
    Public Shared DataPresent As Boolean = True 'True if data is present in database, else False.

    ''' <summary>
    ''' Read after construction to learn whether the loaded rows came from the database or are
    ''' default rows created in memory.
    ''' </summary>
    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property

    ''' <summary>
    ''' Looks up the summary row ID for a parent reference, doubling single quotes before putting
    ''' the value into the SQL text. When no summary row exists, Rows(0) throws and the catch
    ''' returns a new GUID. Any other failure also goes to the catch. The caller therefore always
    ''' gets an ID string, but it may be one that is not stored in the database.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("Select ID from AllowanceIslandDutySummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0).Item("ID").ToString
        Catch ex As Exception
            Return Guid.NewGuid().ToString()
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one annual row (PeriodTypeID 0) is stored. The argument is
    ''' matched against AllowanceIslandDutySummaryId, the same column the constructor filters on.
    ''' </summary>
    Public Shared Function IsYearly(ParentRefId As String) As Boolean
        Dim dt As New DataTable
        'This is passing parameters for getting yearly island duty allowance data.
        dt = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceIslandDuty aco INNER JOIN " &
                                            "PeriodType pt on aco.PeriodTypeId = pt.ID " &
                                            "where AllowanceIslandDutySummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 " &
                                            "Order by PeriodTypeID")
        If dt.Rows.Count > 0 Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Loads this instance's tables for this summary ID. A DataTable can belong to only one DataSet,
    ''' so the tables added at the end must not already belong to another instance's DataSet.
    ''' </summary>
    Public Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)

        'This is passing parameters for getting yearly island duty allowance data.
        dtAllowanceIslandDutyAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceIslandDuty aco Inner Join " &
                                       "PeriodType pt on aco.PeriodTypeID=pt.ID " &
                       "where AllowanceIslandDutySummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 " &
                                         "order by PeriodTypeID")
        ' The DataSet addresses this table by this name. It must differ from the monthly table's
        ' name, because table names in one DataSet must be unique.
        dtAllowanceIslandDutyAllowanceAnnually.TableName = "AllowanceIslandDutyAnnually"

        DataPresent = True
        ' With no stored annual row, one default row is built in memory with the summary ID,
        ' PeriodTypeID 0, a new GUID and the audit fields. This means the Yearly properties always
        ' find a Rows(0). The row is not saved here.
        If dtAllowanceIslandDutyAllowanceAnnually.Rows.Count = 0 Then
            dtAllowanceIslandDutyAllowanceAnnually.Clear()
            dtAllowanceIslandDutyAllowanceAnnually.Rows.Add()
            dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("AllowanceIslandDutySummaryId") = ParentRefId
            dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("PeriodTypeID") = 0
            dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("ID") = Guid.NewGuid().ToString()
            dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("CreatedBy") = strUsr
            ' Audit dates are the current date as a short date string, passed through
            ' ModCommon.ConvertDateForSQL.
            dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("UpdatedBy") = strUsr
            dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If
        ' Monthly rows are all rows with PeriodTypeID above 0, ordered by it, so row positions
        ' follow ascending period type.
        dtAllowanceIslandDutyAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceIslandDuty aca Inner Join " &
                                       "PeriodType pt on aca.PeriodTypeId=pt.ID " &
               "where AllowanceIslandDutySummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 " &
                                         "order By PeriodTypeID")
        dtAllowanceIslandDutyAllowanceMView.TableName = "AllowanceIslandDuty"
        ' The flag is reset again here, so after construction it reports only whether monthly rows
        ' were found; a defaulted annual row alone does not leave it False.
        DataPresent = True
        ' With no stored monthly rows, twelve default rows are made, and row position i - 1 gets
        ' PeriodTypeID i. For example, row 0 holds PeriodTypeID 1 and row 11 holds PeriodTypeID
        ' 12.
        If dtAllowanceIslandDutyAllowanceMView.Rows.Count = 0 Then
            dtAllowanceIslandDutyAllowanceMView.Clear()
            For i As Integer = 1 To 12
                dtAllowanceIslandDutyAllowanceMView.Rows.Add()
                dtAllowanceIslandDutyAllowanceMView.Rows(i - 1).Item("AllowanceIslandDutySummaryId") = ParentRefId
                dtAllowanceIslandDutyAllowanceMView.Rows(i - 1).Item("PeriodTypeID") = i
                dtAllowanceIslandDutyAllowanceMView.Rows(i - 1).Item("ID") = Guid.NewGuid().ToString()
                dtAllowanceIslandDutyAllowanceMView.Rows(i - 1).Item("CreatedBy") = strUsr
                dtAllowanceIslandDutyAllowanceMView.Rows(i - 1).Item("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
                dtAllowanceIslandDutyAllowanceMView.Rows(i - 1).Item("UpdatedBy") = strUsr
                dtAllowanceIslandDutyAllowanceMView.Rows(i - 1).Item("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
                DataPresent = False
            Next

        End If

        DSAllowanceIslandDutyAllow.Tables.Add(dtAllowanceIslandDutyAllowanceAnnually)
        DSAllowanceIslandDutyAllow.Tables.Add(dtAllowanceIslandDutyAllowanceMView)
    End Sub

    ''' <summary>
    ''' Property for annual AllowanceReceived.
    ''' </summary>
    Public Property YearlyHRAReceived() As Double
        Get
            ' A DBNull value reads as 0, and so does an empty table. IIf evaluates both branches,
            ' but the Count check has already ensured that Rows(0) exists.
            If dtAllowanceIslandDutyAllowanceAnnually.Rows.Count > 0 Then Return IIf(IsDBNull(dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("AllowanceReceived")), 0, dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("AllowanceReceived"))
            Return 0
        End Get
        Set(value As Double)
            ' There is no row check here; the setter relies on the constructor having left an
            ' annual row, and it throws if the table has been emptied since.
            dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("AllowanceReceived") = value
        End Set
    End Property
    ''' <summary>
    ''' Property for annual ExemptedAllowance.
    ''' </summary>
    Public Property YearlyExemptedAllowance() As Double
        Get
            If dtAllowanceIslandDutyAllowanceAnnually.Rows.Count > 0 Then Return IIf(IsDBNull(dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("ExemptedAllowance")), 0, dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("ExemptedAllowance"))
            Return 0
        End Get
        Set(value As Double)
            dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Property for annual TaxableAllowance.
    ''' </summary>
    Public Property YearlyTaxableAllowance() As Double
        Get
            If dtAllowanceIslandDutyAllowanceAnnually.Rows.Count > 0 Then Return IIf(IsDBNull(dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("TaxableAllowance")), 0, dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("TaxableAllowance"))
            Return 0
        End Get
        Set(value As Double)
            dtAllowanceIslandDutyAllowanceAnnually.Rows(0).Item("TaxableAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Property for monthly AllowanceReceived.
    ''' </summary>
    Default Public Property MonthlyHRAReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            ' As the Default property, obj(3) is the same as obj.MonthlyHRAReceived(3). The
            ' argument is a zero-based row position, not a match on the PeriodTypeID column. With
            ' the twelve default rows, position 3 reads the row whose PeriodTypeID is 4. Position
            ' 12 or higher returns 0, and a negative position passes the check and then throws.
            If dtAllowanceIslandDutyAllowanceMView.Rows.Count > PeriodTypeID Then Return IIf(IsDBNull(dtAllowanceIslandDutyAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived")), 0, dtAllowanceIslandDutyAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived"))
            Return 0
        End Get
        Set(value As Double)
            ' Unlike the getter, the setter has no range check, so a position outside 0 to
            ' Rows.Count - 1 throws.
            dtAllowanceIslandDutyAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived") = value
        End Set
    End Property
    ''' <summary>
    ''' Property for monthly ExemptedAllowance.
    ''' </summary>
    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            ' Uses the same row-position rule and 0 fallback as MonthlyHRAReceived.
            If dtAllowanceIslandDutyAllowanceMView.Rows.Count > PeriodTypeID Then Return IIf(IsDBNull(dtAllowanceIslandDutyAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance")), 0, dtAllowanceIslandDutyAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance"))
            Return 0
        End Get
        Set(value As Double)
            dtAllowanceIslandDutyAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Property for monthly TaxableAllowance.
    ''' </summary>
    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAllowanceIslandDutyAllowanceMView.Rows.Count > PeriodTypeID Then Return IIf(IsDBNull(dtAllowanceIslandDutyAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance")), 0, dtAllowanceIslandDutyAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance"))
            Return 0
        End Get
        Set(value As Double)
            dtAllowanceIslandDutyAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance") = value
        End Set
    End Property

End Class
