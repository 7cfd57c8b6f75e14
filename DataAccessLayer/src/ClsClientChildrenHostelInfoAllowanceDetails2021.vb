' Loads the hostel allowance details for one summary id into two Shared DataTables and exposes
' their columns as Double properties. The first table holds the annual row (PeriodTypeID 0) and
' the second holds the monthly rows (PeriodTypeID above 0); a lookup table of children allowance
' types is loaded alongside them. Construct an instance before using any property, because the
' properties read the Shared tables that the constructor fills. Because those tables and
' DataPresent are Shared, each new instance replaces the rows that every existing instance reads.
' When a query finds nothing, the constructor adds placeholder rows with new GUIDs and audit
' fields and clears DataPresent.
Imports System.ComponentModel
Imports Telerik.WinControls.Data

Public Class ClsClientChildrenHostelInfoAllowanceDetails2021
    ''' <summary>
    ''' Replaced by every constructor call. The Yearly properties read only row 0, so any extra
    ''' stored rows with PeriodTypeID 0 are ignored.
    ''' </summary>
    Public Shared dtChildrenHostelInfoAllowanceAnnually As DataTable
    ''' <summary>
    ''' Monthly rows ordered by PeriodTypeID. The Monthly properties address them by row position.
    ''' </summary>
    Public Shared dtChildrenHostelInfoAllowanceMView As DataTable
    ''' <summary>
    ''' Holds the tables this instance's constructor loaded. Once another instance is built, the
    ''' Shared fields point at newer tables, so this DataSet and this instance's properties no
    ''' longer show the same rows.
    ''' </summary>
    Public DSChildrenHostelInfoAllow As DataSet
    ''' <summary>
    ''' Shared lookup table, reloaded by every constructor and returned unchanged by
    ''' NoOfChildernTypes.
    ''' </summary>
    Public Shared NoOfChildernType As DataTable

    ''' <summary>
    ''' True until the first constructor runs. After that it holds whatever the latest constructor
    ''' left.
    ''' </summary>
    Public Shared DataPresent As Boolean = True

    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property

    ''' <summary>
    ''' No matching row yields a fresh GUID instead of an exception, so the caller gets an id that
    ''' matches no stored row. Other failures are thrown to the caller.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            ' Quotes are doubled so the id stays inside the SQL literal. When several rows match,
            ' only the first row's ID is returned.
            GetParentRefIDBySalaryID = ClsDLDataManager.ReturnDT("Select ID from AllowanceChildrenHostel where AllowanceChildrenHostelSummaryId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As IndexOutOfRangeException
            GetParentRefIDBySalaryID = Guid.NewGuid.ToString
        End Try
        Return GetParentRefIDBySalaryID
    End Function

    Public Shared Function IsYearly(ParentRefId As String) As Boolean

        Dim dtChildrenHostelInfoAllowance As DataTable = New DataTable
        ' Unlike the constructor's queries, this one has no PeriodTypeID filter, so any
        ' AllowanceChildrenHostel row for the summary id makes the result True.
        dtChildrenHostelInfoAllowance = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceChildrenHostel aco where AllowanceChildrenHostelSummaryId='" & Replace(ParentRefId, "'", "''") & "' Order by RowId")

        If dtChildrenHostelInfoAllowance.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)
        DSChildrenHostelInfoAllow = New DataSet
        ' The row with ID 0 is included whatever its AllowanceTypeCode, and ordering by ID puts it
        ' first.
        NoOfChildernType = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM ChildernAllowanceType WHERE AllowanceTypeCode=1 OR ID=0 ORDER BY ID")
        NoOfChildernType.TableName = "ChildernAllowanceType"

        ' The inner join drops stored rows whose PeriodTypeID has no PeriodType entry, so such
        ' rows count as absent.
        dtChildrenHostelInfoAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceChildrenHostelInfo aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where AllowanceChildrenHostelId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        dtChildrenHostelInfoAllowanceAnnually.TableName = "AllowanceChildrenHostelInfoAnnually"

        DataPresent = True


        ' A placeholder row is added here because the Yearly setters write to row 0 without
        ' checking the row count.
        If dtChildrenHostelInfoAllowanceAnnually.Rows.Count = 0 Then
            dtChildrenHostelInfoAllowanceAnnually.Clear()
            dtChildrenHostelInfoAllowanceAnnually.Rows.Add()
            dtChildrenHostelInfoAllowanceAnnually.Rows(0)("AllowanceChildrenHostelId") = ParentRefId
            dtChildrenHostelInfoAllowanceAnnually.Rows(0)("PeriodTypeID") = 0
            dtChildrenHostelInfoAllowanceAnnually.Rows(0)("ID") = Guid.NewGuid.ToString
            dtChildrenHostelInfoAllowanceAnnually.Rows(0)("CreatedBy") = strUsr
            dtChildrenHostelInfoAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            dtChildrenHostelInfoAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            dtChildrenHostelInfoAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            dtChildrenHostelInfoAllowanceAnnually.Rows(0)("UpdatedBy") = strUsr
            dtChildrenHostelInfoAllowanceAnnually.Rows(0)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)

            DataPresent = False
        End If

        dtChildrenHostelInfoAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceChildrenHostelInfo aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where AllowanceChildrenHostelId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")

        dtChildrenHostelInfoAllowanceMView.TableName = "AllowanceChildrenHostelInfo"

        ' This reset means IsDataPresent after construction depends only on whether monthly rows
        ' were found. An empty annual table alone leaves it True.
        DataPresent = True

        ' Row k-1 receives PeriodTypeID k, so row 0 gets 1 and row 11 gets 12.
        If dtChildrenHostelInfoAllowanceMView.Rows.Count = 0 Then
            dtChildrenHostelInfoAllowanceMView.Clear()
            For k = 1 To 12
                dtChildrenHostelInfoAllowanceMView.Rows.Add()
                dtChildrenHostelInfoAllowanceMView.Rows(k - 1)("AllowanceChildrenHostelId") = ParentRefId
                dtChildrenHostelInfoAllowanceMView.Rows(k - 1)("PeriodTypeID") = k
                dtChildrenHostelInfoAllowanceMView.Rows(k - 1)("ID") = Guid.NewGuid.ToString
                dtChildrenHostelInfoAllowanceMView.Rows(k - 1)("CreatedBy") = strUsr
                dtChildrenHostelInfoAllowanceMView.Rows(k - 1)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                dtChildrenHostelInfoAllowanceMView.Rows(k - 1)("UpdatedBy") = strUsr
                dtChildrenHostelInfoAllowanceMView.Rows(k - 1)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
                DataPresent = False
            Next

        End If

        ' Callers can find the tables in the DataSet by the TableName values set above.
        DSChildrenHostelInfoAllow.Tables.Add(dtChildrenHostelInfoAllowanceAnnually)
        DSChildrenHostelInfoAllow.Tables.Add(dtChildrenHostelInfoAllowanceMView)
    End Sub

    Public ReadOnly Property NoOfChildernTypes As DataTable
        Get
            Return NoOfChildernType
        End Get
    End Property

    ''' <summary>
    ''' A DBNull cell and an empty table both read as 0. The setter writes to row 0 unchecked and
    ''' relies on the row the constructor guarantees.
    ''' </summary>
    Public Property YearlyNumberOfChildren() As Double
        Get
            If dtChildrenHostelInfoAllowanceAnnually.Rows.Count > 0 Then
                YearlyNumberOfChildren = Convert.ToDouble(IIf(IsDBNull(dtChildrenHostelInfoAllowanceAnnually.Rows(0)("NumberOfChildrenTypeId")), 0, dtChildrenHostelInfoAllowanceAnnually.Rows(0)("NumberOfChildrenTypeId")))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            dtChildrenHostelInfoAllowanceAnnually.Rows(0)("NumberOfChildrenTypeId") = value
        End Set
    End Property

    Public Property YearlyHRAReceived() As Double
        Get
            If dtChildrenHostelInfoAllowanceAnnually.Rows.Count > 0 Then
                YearlyHRAReceived = Convert.ToDouble(IIf(IsDBNull(dtChildrenHostelInfoAllowanceAnnually.Rows(0)("AllowanceReceived")), 0, dtChildrenHostelInfoAllowanceAnnually.Rows(0)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenHostelInfoAllowanceAnnually.Rows(0)("AllowanceReceived") = value
        End Set
    End Property

    Public Property YearlyExemptedAllowance() As Double
        Get
            If dtChildrenHostelInfoAllowanceAnnually.Rows.Count > 0 Then
                YearlyExemptedAllowance = Convert.ToDouble(IIf(IsDBNull(dtChildrenHostelInfoAllowanceAnnually.Rows(0)("ExemptedAllowance")), 0, dtChildrenHostelInfoAllowanceAnnually.Rows(0)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenHostelInfoAllowanceAnnually.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property

    Public Property YearlyTaxableAllowance() As Double
        Get
            If dtChildrenHostelInfoAllowanceAnnually.Rows.Count > 0 Then
                YearlyTaxableAllowance = Convert.ToDouble(IIf(IsDBNull(dtChildrenHostelInfoAllowanceAnnually.Rows(0)("TaxableAllowance")), 0, dtChildrenHostelInfoAllowanceAnnually.Rows(0)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenHostelInfoAllowanceAnnually.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' Being the Default property, instance(i) reads this value. The argument is a zero-based row
    ''' position and is not matched against PeriodTypeID. With the twelve placeholder rows, argument
    ''' 0 reaches the row whose PeriodTypeID is 1, and argument 12 returns 0. A negative argument
    ''' passes the check, and the row lookup then throws.
    ''' </summary>
    Default Public Property MonthlyNumberOfChildren(PeriodTypeID As Integer) As Double
        Get
            If dtChildrenHostelInfoAllowanceMView.Rows.Count > PeriodTypeID Then
                MonthlyNumberOfChildren = Convert.ToDouble(IIf(IsDBNull(dtChildrenHostelInfoAllowanceMView.Rows(PeriodTypeID)("NumberOfChildrenTypeId")), 0, dtChildrenHostelInfoAllowanceMView.Rows(PeriodTypeID)("NumberOfChildrenTypeId")))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            ' No count check is made here, so an argument at or beyond the row count throws
            ' IndexOutOfRangeException.
            dtChildrenHostelInfoAllowanceMView.Rows(PeriodTypeID)("NumberOfChildrenTypeId") = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same indexing rules as MonthlyNumberOfChildren, applied to the AllowanceReceived
    ''' column.
    ''' </summary>
    Public Property MonthlyHRAReceived(PeriodTypeID As Integer) As Double
        Get
            If dtChildrenHostelInfoAllowanceMView.Rows.Count > PeriodTypeID Then
                MonthlyHRAReceived = Convert.ToDouble(IIf(IsDBNull(dtChildrenHostelInfoAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")), 0, dtChildrenHostelInfoAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenHostelInfoAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived") = value
        End Set
    End Property

    Public Property MonthlyExemptedAllowance(PeriodTypeID As Integer) As Double
        Get
            If dtChildrenHostelInfoAllowanceMView.Rows.Count > PeriodTypeID Then
                MonthlyExemptedAllowance = Convert.ToDouble(IIf(IsDBNull(dtChildrenHostelInfoAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")), 0, dtChildrenHostelInfoAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenHostelInfoAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance") = value
        End Set
    End Property

    Public Property MonthlyTaxableAllowance(PeriodTypeID As Integer) As Double
        Get
            If dtChildrenHostelInfoAllowanceMView.Rows.Count > PeriodTypeID Then
                MonthlyTaxableAllowance = Convert.ToDouble(IIf(IsDBNull(dtChildrenHostelInfoAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")), 0, dtChildrenHostelInfoAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtChildrenHostelInfoAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance") = value
        End Set
    End Property


End Class
