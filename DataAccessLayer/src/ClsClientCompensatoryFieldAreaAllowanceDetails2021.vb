' Loads the compensatory field area allowance details for one summary id into two Shared
' DataTables, one holding the annual row (PeriodTypeID 0) and one holding the monthly rows
' (PeriodTypeID above 0). Their amount columns are exposed as Double properties. The constructor
' must run before any property is used, since the properties read the Shared tables it fills.
' Building another instance replaces those tables for every instance. When a query finds nothing,
' placeholder rows with new GUIDs and audit fields are added and DataPresent is cleared.
Imports System.ComponentModel
Imports Telerik.WinControls.Data

Public Class ClsClientCompensatoryFieldAreaAllowanceDetails2021
    ''' <summary>
    ''' Replaced by each constructor call. Only row 0 is read or written by the Yearly properties.
    ''' </summary>
    Public Shared dtCompensatoryFieldAreaAllowanceAnnually As DataTable
    ''' <summary>
    ''' Monthly rows ordered by PeriodTypeID, addressed by row position in the Monthly properties.
    ''' </summary>
    Public Shared dtCompensatoryFieldAreaAllowanceMView As DataTable
    ''' <summary>
    ''' Keeps the tables from this instance's own construction, which can differ from the Shared
    ''' fields once a later instance has been built.
    ''' </summary>
    Public DSCompensatoryFieldAreaAllow As DataSet

    Public Shared DataPresent As Boolean = True

    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property

    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            ' Looks up the summary row by its ParentRefId column. Every Exception is caught, so a
            ' failed query as well as an empty result yields a fresh GUID that matches no stored
            ' summary.
            GetParentRefIDBySalaryID = ClsDLDataManager.ReturnDT("Select ID from AllowanceCompensatoryFieldAreaSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            GetParentRefIDBySalaryID = Guid.NewGuid.ToString
        End Try
        Return GetParentRefIDBySalaryID
    End Function

    Public Shared Function IsYearly(ParentRefId As String) As Boolean

        Dim dtCompensatoryFieldAreaAllowance As DataTable = New DataTable
        ' Uses the same filter as the constructor's annual query. A True result therefore means
        ' the constructor will load a stored annual row instead of building a placeholder.
        dtCompensatoryFieldAreaAllowance = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceCompensatoryFieldArea aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where AllowanceCompensatoryFieldAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")

        If dtCompensatoryFieldAreaAllowance.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)
        DSCompensatoryFieldAreaAllow = New DataSet

        dtCompensatoryFieldAreaAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceCompensatoryFieldArea aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where AllowanceCompensatoryFieldAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")

        dtCompensatoryFieldAreaAllowanceAnnually.TableName = "AllowanceCompensatoryFieldAreaAnnually"

        ' This value lasts only until the reset before the monthly check.
        DataPresent = True
        ' A placeholder row gives the Yearly setters a row 0 to write to, since they do not check
        ' the row count.
        If dtCompensatoryFieldAreaAllowanceAnnually.Rows.Count = 0 Then
            dtCompensatoryFieldAreaAllowanceAnnually.Clear()
            dtCompensatoryFieldAreaAllowanceAnnually.Rows.Add()
            dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("AllowanceCompensatoryFieldAreaSummaryId") = ParentRefId
            dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("PeriodTypeID") = 0
            dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("ID") = Guid.NewGuid.ToString
            dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("CreatedBy") = strUsr
            dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("UpdatedBy") = strUsr
            dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)

            DataPresent = False
        End If

        dtCompensatoryFieldAreaAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceCompensatoryFieldArea aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where AllowanceCompensatoryFieldAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtCompensatoryFieldAreaAllowanceMView.TableName = "AllowanceCompensatoryFieldArea"

        ' After this reset, IsDataPresent reflects only whether stored monthly rows were found.
        DataPresent = True
        If dtCompensatoryFieldAreaAllowanceMView.Rows.Count = 0 Then
            dtCompensatoryFieldAreaAllowanceMView.Clear()
            ' Row k-1 gets PeriodTypeID k, so rows 0 through 11 carry 1 through 12.
            For k = 1 To 12
                dtCompensatoryFieldAreaAllowanceMView.Rows.Add()
                dtCompensatoryFieldAreaAllowanceMView.Rows(k - 1)("AllowanceCompensatoryFieldAreaSummaryId") = ParentRefId
                dtCompensatoryFieldAreaAllowanceMView.Rows(k - 1)("PeriodTypeID") = k
                dtCompensatoryFieldAreaAllowanceMView.Rows(k - 1)("ID") = Guid.NewGuid.ToString
                dtCompensatoryFieldAreaAllowanceMView.Rows(k - 1)("CreatedBy") = strUsr
                dtCompensatoryFieldAreaAllowanceMView.Rows(k - 1)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                dtCompensatoryFieldAreaAllowanceMView.Rows(k - 1)("UpdatedBy") = strUsr
                dtCompensatoryFieldAreaAllowanceMView.Rows(k - 1)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                DataPresent = False
            Next

        End If

        ' The TableName values set above are the keys callers use to find these tables in the
        ' DataSet.
        DSCompensatoryFieldAreaAllow.Tables.Add(dtCompensatoryFieldAreaAllowanceAnnually)
        DSCompensatoryFieldAreaAllow.Tables.Add(dtCompensatoryFieldAreaAllowanceMView)
    End Sub


    ''' <summary>
    ''' A DBNull cell or an empty table reads as 0. The setter assumes row 0 exists.
    ''' </summary>
    Public Property YearlyHRAReceived() As Double
        Get
            If dtCompensatoryFieldAreaAllowanceAnnually.Rows.Count > 0 Then
                YearlyHRAReceived = Convert.ToDouble(IIf(IsDBNull(dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("AllowanceReceived")), 0, dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("AllowanceReceived") = value
        End Set
    End Property

    Public Property YearlyExemptedAllowance() As Double
        Get
            If dtCompensatoryFieldAreaAllowanceAnnually.Rows.Count > 0 Then
                YearlyExemptedAllowance = Convert.ToDouble(IIf(IsDBNull(dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("ExemptedAllowance")), 0, dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property

    Public Property YearlyTaxableAllowance() As Double
        Get
            If dtCompensatoryFieldAreaAllowanceAnnually.Rows.Count > 0 Then
                YearlyTaxableAllowance = Convert.ToDouble(IIf(IsDBNull(dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("TaxableAllowance")), 0, dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtCompensatoryFieldAreaAllowanceAnnually.Rows(0)("TaxableAllowance") = value
        End Set
    End Property


    ''' <summary>
    ''' As the Default property, instance(i) reaches this value. The argument is a zero-based row
    ''' index, not a PeriodTypeID. With placeholder rows, argument 0 reads the row with PeriodTypeID
    ''' 1 and argument 12 returns 0. A negative argument slips past the check and the row lookup
    ''' throws.
    ''' </summary>
    Default Public Property MonthlyHRAReceived(PeriodTypeID As Integer) As Double
        Get
            If dtCompensatoryFieldAreaAllowanceMView.Rows.Count > PeriodTypeID Then
                MonthlyHRAReceived = Convert.ToDouble(IIf(IsDBNull(dtCompensatoryFieldAreaAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")), 0, dtCompensatoryFieldAreaAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' The setter indexes without the count check, so an argument at or beyond the row
            ' count throws.
            dtCompensatoryFieldAreaAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same row-position indexing and DBNull-to-0 rule as MonthlyHRAReceived.
    ''' </summary>
    Public Property MonthlyExemptedAllowance(PeriodTypeID As Integer) As Double
        Get
            If dtCompensatoryFieldAreaAllowanceMView.Rows.Count > PeriodTypeID Then
                MonthlyExemptedAllowance = Convert.ToDouble(IIf(IsDBNull(dtCompensatoryFieldAreaAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")), 0, dtCompensatoryFieldAreaAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtCompensatoryFieldAreaAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance") = value
        End Set
    End Property

    Public Property MonthlyTaxableAllowance(PeriodTypeID As Integer) As Double
        Get
            If dtCompensatoryFieldAreaAllowanceMView.Rows.Count > PeriodTypeID Then
                MonthlyTaxableAllowance = Convert.ToDouble(IIf(IsDBNull(dtCompensatoryFieldAreaAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")), 0, dtCompensatoryFieldAreaAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtCompensatoryFieldAreaAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance") = value
        End Set
    End Property


End Class
