' Loads the eight retirement-benefit summary tables that belong to one salary record. It makes
' sure each table holds at least one row, and exposes the first row's IsComputed, received,
' exempted and taxable columns as typed properties. The constructor runs one query per table,
' names the table, seeds a default row when nothing matched, and adds the table to
' DSSalaryRetirement. The properties then work on those same table objects, so a change made
' through a property shows in the public table fields and in the DataSet. Getters turn DBNull, or
' a table emptied after construction, into False or 0. Setters assume row 0 exists, which the
' constructor makes sure of.
#Region "Imports"
Imports DataAccessLayer.ModCommon
Imports System.Runtime.InteropServices
#End Region

''' <summary>
''' Building an instance runs all eight queries up front, in New. If any of those calls throws, New
''' is left early and the instance is never built.
''' </summary>
Public Class ClsClientSalaryRetirementDetails2021
#Region "Declaration"
    ''' <summary>
    ''' Per-instance container for the eight tables, each added under its own TableName. The tables
    ''' themselves are the instance fields below, so this DataSet and those fields point to the same
    ''' objects.
    ''' </summary>
    Public DSSalaryRetirement As New DataSet
#End Region

#Region "Property"
    ''' <summary>
    ''' Each instance holds its own eight tables, loaded by its constructor. The properties of an
    ''' instance read and write only these tables, the same objects held in its
    ''' DSSalaryRetirement.
    ''' </summary>
    Public DtRetirementBenefitGratuitySummary As DataTable
    ''' <summary>
    ''' Each field is assigned once, in New, and holds the loaded table or the one-row seeded table.
    ''' Swapping a field for another table afterwards would not update DSSalaryRetirement.
    ''' </summary>
    Public DtRetirementBenefitUncommutedPensionSummary As DataTable
    Public DtRetirementBenefitCommutedPensionSummary As DataTable
    Public DtRetirementBenefitLeaveSalarySummary As DataTable
    Public DtRetirementBenefitVoluntarySummary As DataTable
    ''' <summary>
    ''' Field and table names keep the spelling "Compension", because the SQL text and TableName are
    ''' built from it.
    ''' </summary>
    Public DtRetirementBenefitRetrenchmentCompensionSummary As DataTable
    Public DtRetirementBenefitProvidentFundSummary As DataTable
    ''' <summary>
    ''' Superannuation is loaded last, so it sits at the highest position in
    ''' DSSalaryRetirement.Tables.
    ''' </summary>
    Public DtRetirementBenefitSuperannuationSummary As DataTable
#End Region

#Region "Constructor"
    ''' <summary>
    ''' SalaryId is the parent key that every table is filtered on. strUser is written only into the
    ''' audit columns of seeded rows; rows found in the database keep their existing CreatedBy and
    ''' UpdatedBy.
    ''' </summary>
    Sub New(SalaryId As String, strUser As String)
        ' Doubles every single quote so the id can sit inside the quoted SQL literals below. For
        ' example, an id of ab'c becomes ab''c in the query text, and the server compares against
        ' ab'c. Only the query text uses this copy.
        Dim SafeSalaryId As String = Replace(SalaryId, "'", "''")

        ' SELECT * is used, and the seeding below assigns columns by name. That relies on ReturnDT
        ' returning a table with the full column set even when no row matches.
        DtRetirementBenefitGratuitySummary = ClsDLDataManager.ReturnDT("SELECT * FROM RetirementBenefitGratuitySummary WHERE ParentRefId='" + SafeSalaryId + "'")
        ' The name is set before Tables.Add so each of the eight tables gets its own key in the
        ' DataSet. Two tables with the same name would make Add throw.
        DtRetirementBenefitGratuitySummary.TableName = "RetirementBenefitGratuitySummary"
        ' When no row matches, one default row is seeded. This is what guarantees that every
        ' property setter finds a row 0.
        If DtRetirementBenefitGratuitySummary.Rows.Count = 0 Then
            ' On a table with no rows, Clear changes nothing; the count is already zero at this
            ' point.
            DtRetirementBenefitGratuitySummary.Clear()
            ' Rows.Add with no values appends a row filled from the column defaults and puts it in
            ' the Added state. Any later save must therefore insert it rather than update it.
            DtRetirementBenefitGratuitySummary.Rows.Add()
            ' A fresh GUID string is used for the key. Building the object twice for the same
            ' unmatched SalaryId gives two seeded rows with different IDs.
            DtRetirementBenefitGratuitySummary.Rows(0)("ID") = System.Guid.NewGuid.ToString()
            ' The raw SalaryId is stored here, not SafeSalaryId. This is a column value, not SQL
            ' text, so an id such as ab'c must stay single-quoted.
            DtRetirementBenefitGratuitySummary.Rows(0)("ParentRefId") = SalaryId
            ' IsComputed starts as False, so a newly seeded table reports False from its
            ' IsCompupted property.
            DtRetirementBenefitGratuitySummary.Rows(0)("IsComputed") = False
            DtRetirementBenefitGratuitySummary.Rows(0)("CreatedBy") = strUser
            ' Only the date part of Now, formatted by the current culture's short date pattern, is
            ' passed to ConvertDateForSQL. The time of day is never stored.
            DtRetirementBenefitGratuitySummary.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            DtRetirementBenefitGratuitySummary.Rows(0)("UpdatedBy") = strUser
            ' UpdatedDate reads Now a second time. A seed built across midnight could get an
            ' UpdatedDate one day after its CreatedDate.
            DtRetirementBenefitGratuitySummary.Rows(0)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
        End If
        ' Tables are added in a fixed order: gratuity first, then uncommuted pension, commuted
        ' pension, leave salary, voluntary, retrenchment, provident fund and superannuation. Code
        ' that reads DSSalaryRetirement.Tables by position depends on this order.
        DSSalaryRetirement.Tables.Add(DtRetirementBenefitGratuitySummary)

        ' Uncommuted pension follows the same load, name, seed and add steps as gratuity. The only
        ' difference is the extra IsYearly default in its seeded row.
        DtRetirementBenefitUncommutedPensionSummary = ClsDLDataManager.ReturnDT("SELECT * FROM RetirementBenefitUncommutedPensionSummary WHERE ParentRefId='" + SafeSalaryId + "'")
        DtRetirementBenefitUncommutedPensionSummary.TableName = "RetirementBenefitUncommutedPensionSummary"
        If DtRetirementBenefitUncommutedPensionSummary.Rows.Count = 0 Then
            DtRetirementBenefitUncommutedPensionSummary.Clear()
            DtRetirementBenefitUncommutedPensionSummary.Rows.Add()
            DtRetirementBenefitUncommutedPensionSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString()
            DtRetirementBenefitUncommutedPensionSummary.Rows(0)("ParentRefId") = SalaryId
            ' Only the uncommuted pension seed sets IsYearly, to 0. No seed for the other seven
            ' tables assigns that column.
            DtRetirementBenefitUncommutedPensionSummary.Rows(0)("IsYearly") = 0
            DtRetirementBenefitUncommutedPensionSummary.Rows(0)("IsComputed") = False
            DtRetirementBenefitUncommutedPensionSummary.Rows(0)("CreatedBy") = strUser
            DtRetirementBenefitUncommutedPensionSummary.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            DtRetirementBenefitUncommutedPensionSummary.Rows(0)("UpdatedBy") = strUser
            DtRetirementBenefitUncommutedPensionSummary.Rows(0)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
        End If
        ' Added as the second table of the DataSet.
        DSSalaryRetirement.Tables.Add(DtRetirementBenefitUncommutedPensionSummary)

        ' Commuted pension is loaded and seeded exactly as gratuity is, with no extra columns.
        DtRetirementBenefitCommutedPensionSummary = ClsDLDataManager.ReturnDT("SELECT * FROM RetirementBenefitCommutedPensionSummary WHERE ParentRefId='" + SafeSalaryId + "'")
        DtRetirementBenefitCommutedPensionSummary.TableName = "RetirementBenefitCommutedPensionSummary"
        If DtRetirementBenefitCommutedPensionSummary.Rows.Count = 0 Then
            DtRetirementBenefitCommutedPensionSummary.Clear()
            DtRetirementBenefitCommutedPensionSummary.Rows.Add()
            DtRetirementBenefitCommutedPensionSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString()
            DtRetirementBenefitCommutedPensionSummary.Rows(0)("ParentRefId") = SalaryId
            DtRetirementBenefitCommutedPensionSummary.Rows(0)("IsComputed") = False
            DtRetirementBenefitCommutedPensionSummary.Rows(0)("CreatedBy") = strUser
            DtRetirementBenefitCommutedPensionSummary.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            DtRetirementBenefitCommutedPensionSummary.Rows(0)("UpdatedBy") = strUser
            DtRetirementBenefitCommutedPensionSummary.Rows(0)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
        End If
        ' Added as the third table of the DataSet.
        DSSalaryRetirement.Tables.Add(DtRetirementBenefitCommutedPensionSummary)

        ' Leave salary uses the same escaped filter and the same seed columns as gratuity.
        DtRetirementBenefitLeaveSalarySummary = ClsDLDataManager.ReturnDT("SELECT * FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId='" + SafeSalaryId + "'")
        DtRetirementBenefitLeaveSalarySummary.TableName = "RetirementBenefitLeaveSalarySummary"
        If DtRetirementBenefitLeaveSalarySummary.Rows.Count = 0 Then
            DtRetirementBenefitLeaveSalarySummary.Clear()
            DtRetirementBenefitLeaveSalarySummary.Rows.Add()
            DtRetirementBenefitLeaveSalarySummary.Rows(0)("ID") = System.Guid.NewGuid.ToString()
            DtRetirementBenefitLeaveSalarySummary.Rows(0)("ParentRefId") = SalaryId
            DtRetirementBenefitLeaveSalarySummary.Rows(0)("IsComputed") = False
            DtRetirementBenefitLeaveSalarySummary.Rows(0)("CreatedBy") = strUser
            DtRetirementBenefitLeaveSalarySummary.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            DtRetirementBenefitLeaveSalarySummary.Rows(0)("UpdatedBy") = strUser
            DtRetirementBenefitLeaveSalarySummary.Rows(0)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
        End If
        ' Added as the fourth table of the DataSet.
        DSSalaryRetirement.Tables.Add(DtRetirementBenefitLeaveSalarySummary)

        ' Voluntary is loaded under the same rules: it is filtered by ParentRefId and seeded only
        ' when empty.
        DtRetirementBenefitVoluntarySummary = ClsDLDataManager.ReturnDT("SELECT * FROM RetirementBenefitVoluntarySummary WHERE ParentRefId='" + SafeSalaryId + "'")
        DtRetirementBenefitVoluntarySummary.TableName = "RetirementBenefitVoluntarySummary"
        If DtRetirementBenefitVoluntarySummary.Rows.Count = 0 Then
            DtRetirementBenefitVoluntarySummary.Clear()
            DtRetirementBenefitVoluntarySummary.Rows.Add()
            DtRetirementBenefitVoluntarySummary.Rows(0)("ID") = System.Guid.NewGuid.ToString()
            DtRetirementBenefitVoluntarySummary.Rows(0)("ParentRefId") = SalaryId
            DtRetirementBenefitVoluntarySummary.Rows(0)("IsComputed") = False
            DtRetirementBenefitVoluntarySummary.Rows(0)("CreatedBy") = strUser
            DtRetirementBenefitVoluntarySummary.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            DtRetirementBenefitVoluntarySummary.Rows(0)("UpdatedBy") = strUser
            DtRetirementBenefitVoluntarySummary.Rows(0)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
        End If
        ' Added as the fifth table of the DataSet.
        DSSalaryRetirement.Tables.Add(DtRetirementBenefitVoluntarySummary)

        ' The SQL table name uses the same "Compension" spelling as the field. Changing one
        ' without the other would break the query or the lookup by TableName.
        DtRetirementBenefitRetrenchmentCompensionSummary = ClsDLDataManager.ReturnDT("SELECT * FROM RetirementBenefitRetrenchmentCompensionSummary WHERE ParentRefId='" + SafeSalaryId + "'")
        DtRetirementBenefitRetrenchmentCompensionSummary.TableName = "RetirementBenefitRetrenchmentCompensionSummary"
        If DtRetirementBenefitRetrenchmentCompensionSummary.Rows.Count = 0 Then
            DtRetirementBenefitRetrenchmentCompensionSummary.Clear()
            DtRetirementBenefitRetrenchmentCompensionSummary.Rows.Add()
            DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString()
            DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("ParentRefId") = SalaryId
            DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("IsComputed") = False
            DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("CreatedBy") = strUser
            DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("UpdatedBy") = strUser
            DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
        End If
        ' Added as the sixth table of the DataSet.
        DSSalaryRetirement.Tables.Add(DtRetirementBenefitRetrenchmentCompensionSummary)

        ' Provident fund follows the same pattern. If several rows share this ParentRefId, all of
        ' them are loaded, but the properties use only the first.
        DtRetirementBenefitProvidentFundSummary = ClsDLDataManager.ReturnDT("SELECT * FROM RetirementBenefitProvidentFundSummary WHERE ParentRefId='" + SafeSalaryId + "'")
        DtRetirementBenefitProvidentFundSummary.TableName = "RetirementBenefitProvidentFundSummary"
        If DtRetirementBenefitProvidentFundSummary.Rows.Count = 0 Then
            DtRetirementBenefitProvidentFundSummary.Clear()
            DtRetirementBenefitProvidentFundSummary.Rows.Add()
            DtRetirementBenefitProvidentFundSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString()
            DtRetirementBenefitProvidentFundSummary.Rows(0)("ParentRefId") = SalaryId
            DtRetirementBenefitProvidentFundSummary.Rows(0)("IsComputed") = False
            DtRetirementBenefitProvidentFundSummary.Rows(0)("CreatedBy") = strUser
            DtRetirementBenefitProvidentFundSummary.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            DtRetirementBenefitProvidentFundSummary.Rows(0)("UpdatedBy") = strUser
            DtRetirementBenefitProvidentFundSummary.Rows(0)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
        End If
        ' Added as the seventh table of the DataSet.
        DSSalaryRetirement.Tables.Add(DtRetirementBenefitProvidentFundSummary)

        ' Superannuation is the last of the eight tables. Its seed matches gratuity's column for
        ' column.
        DtRetirementBenefitSuperannuationSummary = ClsDLDataManager.ReturnDT("SELECT * FROM RetirementBenefitSuperannuationSummary WHERE ParentRefId='" + SafeSalaryId + "'")
        DtRetirementBenefitSuperannuationSummary.TableName = "RetirementBenefitSuperannuationSummary"
        If DtRetirementBenefitSuperannuationSummary.Rows.Count = 0 Then
            DtRetirementBenefitSuperannuationSummary.Clear()
            DtRetirementBenefitSuperannuationSummary.Rows.Add()
            DtRetirementBenefitSuperannuationSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString()
            DtRetirementBenefitSuperannuationSummary.Rows(0)("ParentRefId") = SalaryId
            DtRetirementBenefitSuperannuationSummary.Rows(0)("IsComputed") = False
            DtRetirementBenefitSuperannuationSummary.Rows(0)("CreatedBy") = strUser
            DtRetirementBenefitSuperannuationSummary.Rows(0)("CreatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            DtRetirementBenefitSuperannuationSummary.Rows(0)("UpdatedBy") = strUser
            DtRetirementBenefitSuperannuationSummary.Rows(0)("UpdatedDate") = ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
        End If
        ' After this Add, DSSalaryRetirement holds exactly eight tables, each with at least one
        ' row.
        DSSalaryRetirement.Tables.Add(DtRetirementBenefitSuperannuationSummary)
    End Sub
#End Region

#Region "RetirementBenefitGratuitySummary Column"
    ''' <summary>
    ''' Reads and writes the IsComputed flag of gratuity row 0. If the table holds several rows, the
    ''' others are never consulted.
    ''' </summary>
    Public Property IsCompuptedRetirementBenefitGratuitySummary() As Boolean
        Get
            If DtRetirementBenefitGratuitySummary.Rows.Count > 0 Then
                ' IIf evaluates both of its branches before choosing, so the column is read twice.
                ' Both reads are plain, so this is harmless. For example, DBNull yields False, and
                ' a stored True yields True through Convert.ToBoolean.
                Return Convert.ToBoolean(IIf(IsDBNull(DtRetirementBenefitGratuitySummary.Rows(0)("IsComputed")), False, DtRetirementBenefitGratuitySummary.Rows(0)("IsComputed")))
            Else
                ' This branch runs only if the table was emptied after construction, because New
                ' always leaves at least one row.
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The setter has no row-count check. If row 0 is gone, the DataRowCollection indexer
            ' throws IndexOutOfRangeException. Writing to a loaded, unchanged row moves that row
            ' to the Modified state.
            DtRetirementBenefitGratuitySummary.Rows(0)("IsComputed") = value

        End Set
    End Property

    ''' <summary>
    ''' Gross amount received from the gratuity row. A null column reads as 0 rather than raising an
    ''' error.
    ''' </summary>
    Public Property RetirementBenefitReceivedGratuitySummary() As Double
        Get
            If DtRetirementBenefitGratuitySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitGratuitySummary.Rows(0)("RetirementBenefitReceived")), 0, DtRetirementBenefitGratuitySummary.Rows(0)("RetirementBenefitReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Only row 0 is written. Any other rows loaded for the same ParentRefId keep their
            ' values.
            DtRetirementBenefitGratuitySummary.Rows(0)("RetirementBenefitReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' Exempted amount from the gratuity row, with the same null-to-0 rule. Nothing in this class
    ''' derives it from the received amount.
    ''' </summary>
    Public Property RetirementBenefitExemptedGratuitySummary() As Double
        Get
            If DtRetirementBenefitGratuitySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitGratuitySummary.Rows(0)("RetirementBenefitExempted")), 0, DtRetirementBenefitGratuitySummary.Rows(0)("RetirementBenefitExempted")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' The value is stored as given. No check ties it to the received or taxable amounts.
            DtRetirementBenefitGratuitySummary.Rows(0)("RetirementBenefitExempted") = value
        End Set
    End Property

    ''' <summary>
    ''' Taxable amount from the gratuity row. Received, exempted and taxable are three independent
    ''' columns here; none is computed from the others.
    ''' </summary>
    Public Property RetirementBenefitTaxableGratuitySummary() As Double
        Get
            If DtRetirementBenefitGratuitySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitGratuitySummary.Rows(0)("RetirementBenefitTaxable")), 0, DtRetirementBenefitGratuitySummary.Rows(0)("RetirementBenefitTaxable")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' For example, setting 300 while received is 1000 and exempted is 500 is accepted
            ' unchanged.
            DtRetirementBenefitGratuitySummary.Rows(0)("RetirementBenefitTaxable") = value
        End Set
    End Property
#End Region

#Region "RetirementBenefitUncommutedPensionSummary Column"
    ''' <summary>
    ''' Flag for the uncommuted pension row. In a newly seeded table it reads False, and setting it
    ''' changes only the in-memory row.
    ''' </summary>
    Public Property IsCompuptedRetirementBenefitUncommutedPensionSummary() As Boolean
        Get
            If DtRetirementBenefitUncommutedPensionSummary.Rows.Count > 0 Then
                ' DBNull maps to False the same way it does for gratuity, so a loaded row with no
                ' flag value reads as not computed.
                Return Convert.ToBoolean(IIf(IsDBNull(DtRetirementBenefitUncommutedPensionSummary.Rows(0)("IsComputed")), False, DtRetirementBenefitUncommutedPensionSummary.Rows(0)("IsComputed")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Writes to row 0 without a guard, so the uncommuted table must still hold a row when
            ' this runs.
            DtRetirementBenefitUncommutedPensionSummary.Rows(0)("IsComputed") = value

        End Set
    End Property

    ''' <summary>
    ''' Received amount of the uncommuted pension row. An empty or null value reads as 0.
    ''' </summary>
    Public Property RetirementBenefitReceivedUncommutedPensionSummary() As Double
        Get
            If DtRetirementBenefitUncommutedPensionSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitUncommutedPensionSummary.Rows(0)("RetirementBenefitReceived")), 0, DtRetirementBenefitUncommutedPensionSummary.Rows(0)("RetirementBenefitReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' The Double is handed to the DataRow as is; any conversion to the column's type
            ' happens inside the DataTable.
            DtRetirementBenefitUncommutedPensionSummary.Rows(0)("RetirementBenefitReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' Exempted amount of the uncommuted pension row, read with the same DBNull-to-0 fallback.
    ''' </summary>
    Public Property RetirementBenefitExemptedUncommutedPensionSummary() As Double
        Get
            If DtRetirementBenefitUncommutedPensionSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitUncommutedPensionSummary.Rows(0)("RetirementBenefitExempted")), 0, DtRetirementBenefitUncommutedPensionSummary.Rows(0)("RetirementBenefitExempted")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitUncommutedPensionSummary.Rows(0)("RetirementBenefitExempted") = value
        End Set
    End Property

    ''' <summary>
    ''' Taxable amount of the uncommuted pension row. It is kept separately from the received and
    ''' exempted amounts.
    ''' </summary>
    Public Property RetirementBenefitTaxableUncommutedPensionSummary() As Double
        Get
            If DtRetirementBenefitUncommutedPensionSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitUncommutedPensionSummary.Rows(0)("RetirementBenefitTaxable")), 0, DtRetirementBenefitUncommutedPensionSummary.Rows(0)("RetirementBenefitTaxable")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitUncommutedPensionSummary.Rows(0)("RetirementBenefitTaxable") = value
        End Set
    End Property
#End Region

#Region "RetirementBenefitCommutedPensionSummary Column"
    ''' <summary>
    ''' IsComputed flag of the commuted pension row, with False returned for DBNull or an emptied
    ''' table.
    ''' </summary>
    Public Property IsCompuptedRetirementBenefitCommutedPensionSummary() As Boolean
        Get
            If DtRetirementBenefitCommutedPensionSummary.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(DtRetirementBenefitCommutedPensionSummary.Rows(0)("IsComputed")), False, DtRetirementBenefitCommutedPensionSummary.Rows(0)("IsComputed")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtRetirementBenefitCommutedPensionSummary.Rows(0)("IsComputed") = value

        End Set
    End Property

    ''' <summary>
    ''' Received amount of the commuted pension row. A seeded row leaves this column at its default,
    ''' so the getter returns 0 when that default is null.
    ''' </summary>
    Public Property RetirementBenefitReceivedCommutedPensionSummary() As Double
        Get
            If DtRetirementBenefitCommutedPensionSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitCommutedPensionSummary.Rows(0)("RetirementBenefitReceived")), 0, DtRetirementBenefitCommutedPensionSummary.Rows(0)("RetirementBenefitReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' The setter needs row 0 to exist. New guarantees this unless the public table field
            ' is cleared afterwards.
            DtRetirementBenefitCommutedPensionSummary.Rows(0)("RetirementBenefitReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' Exempted amount of the commuted pension row. Only the first row counts.
    ''' </summary>
    Public Property RetirementBenefitExemptedCommutedPensionSummary() As Double
        Get
            If DtRetirementBenefitCommutedPensionSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitCommutedPensionSummary.Rows(0)("RetirementBenefitExempted")), 0, DtRetirementBenefitCommutedPensionSummary.Rows(0)("RetirementBenefitExempted")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitCommutedPensionSummary.Rows(0)("RetirementBenefitExempted") = value
        End Set
    End Property

    ''' <summary>
    ''' Taxable amount of the commuted pension row, read with the null-to-0 rule.
    ''' </summary>
    Public Property RetirementBenefitTaxableCommutedPensionSummary() As Double
        Get
            If DtRetirementBenefitCommutedPensionSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitCommutedPensionSummary.Rows(0)("RetirementBenefitTaxable")), 0, DtRetirementBenefitCommutedPensionSummary.Rows(0)("RetirementBenefitTaxable")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitCommutedPensionSummary.Rows(0)("RetirementBenefitTaxable") = value
        End Set
    End Property
#End Region

#Region "RetirementBenefitLeaveSalarySummary Column"
    ''' <summary>
    ''' IsComputed flag of the leave salary row. The getter and setter share row 0 with the amount
    ''' properties below.
    ''' </summary>
    Public Property IsCompuptedRetirementBenefitLeaveSalarySummary() As Boolean
        Get
            If DtRetirementBenefitLeaveSalarySummary.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(DtRetirementBenefitLeaveSalarySummary.Rows(0)("IsComputed")), False, DtRetirementBenefitLeaveSalarySummary.Rows(0)("IsComputed")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtRetirementBenefitLeaveSalarySummary.Rows(0)("IsComputed") = value

        End Set
    End Property

    ''' <summary>
    ''' Received amount of the leave salary row. For example, a null column returns 0.0.
    ''' </summary>
    Public Property RetirementBenefitReceivedLeaveSalarySummary() As Double
        Get
            If DtRetirementBenefitLeaveSalarySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitLeaveSalarySummary.Rows(0)("RetirementBenefitReceived")), 0, DtRetirementBenefitLeaveSalarySummary.Rows(0)("RetirementBenefitReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitLeaveSalarySummary.Rows(0)("RetirementBenefitReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' Exempted amount of the leave salary row. No limit against the received amount is enforced.
    ''' </summary>
    Public Property RetirementBenefitExemptedLeaveSalarySummary() As Double
        Get
            If DtRetirementBenefitLeaveSalarySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitLeaveSalarySummary.Rows(0)("RetirementBenefitExempted")), 0, DtRetirementBenefitLeaveSalarySummary.Rows(0)("RetirementBenefitExempted")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitLeaveSalarySummary.Rows(0)("RetirementBenefitExempted") = value
        End Set
    End Property

    ''' <summary>
    ''' Taxable amount of the leave salary row.
    ''' </summary>
    Public Property RetirementBenefitTaxableLeaveSalarySummary() As Double
        Get
            If DtRetirementBenefitLeaveSalarySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitLeaveSalarySummary.Rows(0)("RetirementBenefitTaxable")), 0, DtRetirementBenefitLeaveSalarySummary.Rows(0)("RetirementBenefitTaxable")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Writing here does not touch IsComputed; callers set that flag separately.
            DtRetirementBenefitLeaveSalarySummary.Rows(0)("RetirementBenefitTaxable") = value
        End Set
    End Property
#End Region

#Region "RetirementBenefitVoluntarySummary Column"
    ''' <summary>
    ''' IsComputed flag of the voluntary row. A numeric 1 stored in the column would also read as
    ''' True through Convert.ToBoolean.
    ''' </summary>
    Public Property IsCompuptedRetirementBenefitVoluntarySummary() As Boolean
        Get
            If DtRetirementBenefitVoluntarySummary.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(DtRetirementBenefitVoluntarySummary.Rows(0)("IsComputed")), False, DtRetirementBenefitVoluntarySummary.Rows(0)("IsComputed")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtRetirementBenefitVoluntarySummary.Rows(0)("IsComputed") = value

        End Set
    End Property

    ''' <summary>
    ''' Received amount of the voluntary row, read from row 0 only.
    ''' </summary>
    Public Property RetirementBenefitReceivedVoluntarySummary() As Double
        Get
            If DtRetirementBenefitVoluntarySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitVoluntarySummary.Rows(0)("RetirementBenefitReceived")), 0, DtRetirementBenefitVoluntarySummary.Rows(0)("RetirementBenefitReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitVoluntarySummary.Rows(0)("RetirementBenefitReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' Exempted amount of the voluntary row, with DBNull read as 0.
    ''' </summary>
    Public Property RetirementBenefitExemptedVoluntarySummary() As Double
        Get
            If DtRetirementBenefitVoluntarySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitVoluntarySummary.Rows(0)("RetirementBenefitExempted")), 0, DtRetirementBenefitVoluntarySummary.Rows(0)("RetirementBenefitExempted")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitVoluntarySummary.Rows(0)("RetirementBenefitExempted") = value
        End Set
    End Property

    ''' <summary>
    ''' Taxable amount of the voluntary row.
    ''' </summary>
    Public Property RetirementBenefitTaxableVoluntarySummary() As Double
        Get
            If DtRetirementBenefitVoluntarySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitVoluntarySummary.Rows(0)("RetirementBenefitTaxable")), 0, DtRetirementBenefitVoluntarySummary.Rows(0)("RetirementBenefitTaxable")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitVoluntarySummary.Rows(0)("RetirementBenefitTaxable") = value
        End Set
    End Property
#End Region

#Region "RetirementBenefitRetrenchmentCompensionSummary Column"
    ''' <summary>
    ''' IsComputed flag of the retrenchment row. It reads the table through the "Compension" field
    ''' name as declared.
    ''' </summary>
    Public Property IsCompuptedRetirementBenefitRetrenchmentCompensionSummary() As Boolean
        Get
            If DtRetirementBenefitRetrenchmentCompensionSummary.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("IsComputed")), False, DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("IsComputed")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("IsComputed") = value

        End Set
    End Property

    ''' <summary>
    ''' Received amount of the retrenchment row. Both the empty-table case and the null case yield
    ''' 0.
    ''' </summary>
    Public Property RetirementBenefitReceivedRetrenchmentCompensionSummary() As Double
        Get
            If DtRetirementBenefitRetrenchmentCompensionSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("RetirementBenefitReceived")), 0, DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("RetirementBenefitReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("RetirementBenefitReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' Exempted amount of the retrenchment row, stored and read independently of the taxable
    ''' amount.
    ''' </summary>
    Public Property RetirementBenefitExemptedRetrenchmentCompensionSummary() As Double
        Get
            If DtRetirementBenefitRetrenchmentCompensionSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("RetirementBenefitExempted")), 0, DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("RetirementBenefitExempted")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("RetirementBenefitExempted") = value
        End Set
    End Property

    ''' <summary>
    ''' Taxable amount of the retrenchment row.
    ''' </summary>
    Public Property RetirementBenefitTaxableRetrenchmentCompensionSummary() As Double
        Get
            If DtRetirementBenefitRetrenchmentCompensionSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("RetirementBenefitTaxable")), 0, DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("RetirementBenefitTaxable")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitRetrenchmentCompensionSummary.Rows(0)("RetirementBenefitTaxable") = value
        End Set
    End Property
#End Region

#Region "RetirementBenefitProvidentFundSummary Column"
    ''' <summary>
    ''' IsComputed flag of the provident fund row. If extra rows share the ParentRefId, they are
    ''' ignored by every property in this region.
    ''' </summary>
    Public Property IsCompuptedRetirementBenefitProvidentFundSummary() As Boolean
        Get
            If DtRetirementBenefitProvidentFundSummary.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(DtRetirementBenefitProvidentFundSummary.Rows(0)("IsComputed")), False, DtRetirementBenefitProvidentFundSummary.Rows(0)("IsComputed")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtRetirementBenefitProvidentFundSummary.Rows(0)("IsComputed") = value

        End Set
    End Property

    ''' <summary>
    ''' Received amount of the provident fund row, with the null-to-0 rule.
    ''' </summary>
    Public Property RetirementBenefitReceivedProvidentFundSummary() As Double
        Get
            If DtRetirementBenefitProvidentFundSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitProvidentFundSummary.Rows(0)("RetirementBenefitReceived")), 0, DtRetirementBenefitProvidentFundSummary.Rows(0)("RetirementBenefitReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitProvidentFundSummary.Rows(0)("RetirementBenefitReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' Exempted amount of the provident fund row.
    ''' </summary>
    Public Property RetirementBenefitExemptedProvidentFundSummary() As Double
        Get
            If DtRetirementBenefitProvidentFundSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitProvidentFundSummary.Rows(0)("RetirementBenefitExempted")), 0, DtRetirementBenefitProvidentFundSummary.Rows(0)("RetirementBenefitExempted")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitProvidentFundSummary.Rows(0)("RetirementBenefitExempted") = value
        End Set
    End Property

    ''' <summary>
    ''' Taxable amount of the provident fund row. Like every setter here, its setter writes only in
    ''' memory.
    ''' </summary>
    Public Property RetirementBenefitTaxableProvidentFundSummary() As Double
        Get
            If DtRetirementBenefitProvidentFundSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitProvidentFundSummary.Rows(0)("RetirementBenefitTaxable")), 0, DtRetirementBenefitProvidentFundSummary.Rows(0)("RetirementBenefitTaxable")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitProvidentFundSummary.Rows(0)("RetirementBenefitTaxable") = value
        End Set
    End Property
#End Region

#Region "RetirementBenefitSuperannuationSummary Column"
    ''' <summary>
    ''' IsComputed flag of the superannuation row, the last of the eight tables. DBNull reads as
    ''' False.
    ''' </summary>
    Public Property IsCompuptedRetirementBenefitSuperannuationSummary() As Boolean
        Get
            If DtRetirementBenefitSuperannuationSummary.Rows.Count > 0 Then
                Return Convert.ToBoolean(IIf(IsDBNull(DtRetirementBenefitSuperannuationSummary.Rows(0)("IsComputed")), False, DtRetirementBenefitSuperannuationSummary.Rows(0)("IsComputed")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtRetirementBenefitSuperannuationSummary.Rows(0)("IsComputed") = value

        End Set
    End Property

    ''' <summary>
    ''' Received amount of the superannuation row. The getter returns 0 after the table is emptied;
    ''' the setter would throw in that case.
    ''' </summary>
    Public Property RetirementBenefitReceivedSuperannuationSummary() As Double
        Get
            If DtRetirementBenefitSuperannuationSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitSuperannuationSummary.Rows(0)("RetirementBenefitReceived")), 0, DtRetirementBenefitSuperannuationSummary.Rows(0)("RetirementBenefitReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitSuperannuationSummary.Rows(0)("RetirementBenefitReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' Exempted amount of the superannuation row, read from row 0 with DBNull mapped to 0.
    ''' </summary>
    Public Property RetirementBenefitExemptedSuperannuationSummary() As Double
        Get
            If DtRetirementBenefitSuperannuationSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitSuperannuationSummary.Rows(0)("RetirementBenefitExempted")), 0, DtRetirementBenefitSuperannuationSummary.Rows(0)("RetirementBenefitExempted")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtRetirementBenefitSuperannuationSummary.Rows(0)("RetirementBenefitExempted") = value
        End Set
    End Property

    ''' <summary>
    ''' Taxable amount of the superannuation row.
    ''' </summary>
    Public Property RetirementBenefitTaxableSuperannuationSummary() As Double
        Get
            If DtRetirementBenefitSuperannuationSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtRetirementBenefitSuperannuationSummary.Rows(0)("RetirementBenefitTaxable")), 0, DtRetirementBenefitSuperannuationSummary.Rows(0)("RetirementBenefitTaxable")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' The value lands in the same DataTable object held by DSSalaryRetirement, so anything
            ' that works on the DataSet sees this change.
            DtRetirementBenefitSuperannuationSummary.Rows(0)("RetirementBenefitTaxable") = value
        End Set
    End Property
#End Region
End Class
