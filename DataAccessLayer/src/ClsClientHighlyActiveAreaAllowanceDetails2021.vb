' Loads the highly-active-area allowance rows for one summary ID and exposes their amounts as
' Double properties. The constructor reads the annual row (PeriodTypeID 0) and the monthly rows
' (PeriodTypeID above 0) into two tables. When a query finds nothing, it adds one blank annual row
' or twelve blank monthly rows, then places both tables in DSHighlyActiveAreaAllow. Yearly
' properties act on row 0 of the annual table, and monthly properties act on a row position of the
' monthly table. GetParentRefIDBySalaryID and IsYearly are shared lookups that need no instance.
Imports System.Data.SqlClient

Public Class ClsClientHighlyActiveAreaAllowanceDetails2021

    ''' <summary>
    ''' Per instance, so each constructor call fills only the rows of its own instance.
    ''' </summary>
    Public dtHighlyActiveAreaAllowanceAnnually, dtHighlyActiveAreaAllowanceMView As DataTable
    ''' <summary>
    ''' Holds the tables named "AllowanceHighlyActiveAreaAnnually" and "AllowanceHighlyActiveArea",
    ''' set in the constructor, which serve as keys when reaching them by name.
    ''' </summary>
    Public DSHighlyActiveAreaAllow As DataSet
    ''' <summary>
    ''' Shared across all instances and overwritten by each constructor run. Since it is reset to
    ''' True before the monthly check, it ends up reflecting only whether monthly rows were found.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    ''' <summary>
    ''' Quotes are doubled to keep the value inside the SQL literal. Any exception, such as Rows(0)
    ''' failing when no summary matches, returns a new GUID that is not saved, so each unmatched
    ''' call gives a different ID.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            GetParentRefIDBySalaryID = ClsDLDataManager.ReturnDT("Select ID from AllowanceHighlyActiveAreaSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            GetParentRefIDBySalaryID = System.Guid.NewGuid.ToString
        End Try
    End Function

    ''' <summary>
    ''' True when a PeriodTypeID 0 row exists for the given summary ID; rows whose PeriodTypeID is
    ''' missing from PeriodType are dropped by the inner join and not counted.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dtMain As New DataTable
        dtMain = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceHighlyActiveArea aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where AllowanceHighlyActiveAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If dtMain.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' ParentRefId is matched against AllowanceHighlyActiveAreaSummaryId. strUsr is written only
    ''' into generated rows.
    ''' </summary>
    Public Sub New(ByVal ParentRefId As String, ByVal Yearly As Boolean, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)
        Dim i As Integer
        DSHighlyActiveAreaAllow = New DataSet

        ' Selecting aco.* keeps the full column set even for an empty result, so the blank row
        ' below can be filled by column name.
        dtHighlyActiveAreaAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceHighlyActiveArea aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where AllowanceHighlyActiveAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        dtHighlyActiveAreaAllowanceAnnually.TableName = "AllowanceHighlyActiveAreaAnnually"

        DataPresent = True
        ' Builds one unsaved annual row with PeriodTypeID 0 and a new GUID, so row 0 exists for
        ' the Yearly properties.
        If dtHighlyActiveAreaAllowanceAnnually.Rows.Count = 0 Then
            dtHighlyActiveAreaAllowanceAnnually.Clear()
            dtHighlyActiveAreaAllowanceAnnually.Rows.Add()
            dtHighlyActiveAreaAllowanceAnnually.Rows(0)("AllowanceHighlyActiveAreaSummaryId") = ParentRefId
            dtHighlyActiveAreaAllowanceAnnually.Rows(0)("PeriodTypeID") = 0
            dtHighlyActiveAreaAllowanceAnnually.Rows(0)("ID") = Guid.NewGuid.ToString
            dtHighlyActiveAreaAllowanceAnnually.Rows(0)("CreatedBy") = strUsr
            dtHighlyActiveAreaAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtHighlyActiveAreaAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtHighlyActiveAreaAllowanceAnnually.Rows(0)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtHighlyActiveAreaAllowanceAnnually.Rows(0)("UpdatedBy") = strUsr
            dtHighlyActiveAreaAllowanceAnnually.Rows(0)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If

        ' Rows are ordered by PeriodTypeID, so with all twelve periods stored, period n sits at
        ' position n - 1; a missing period moves later ones down.
        dtHighlyActiveAreaAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceHighlyActiveArea aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where AllowanceHighlyActiveAreaSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtHighlyActiveAreaAllowanceMView.TableName = "AllowanceHighlyActiveArea"
        DataPresent = True
        ' Generates twelve rows when none are stored, e.g. position 0 gets PeriodTypeID 1 and
        ' position 11 gets PeriodTypeID 12, each with a fresh GUID.
        If dtHighlyActiveAreaAllowanceMView.Rows.Count = 0 Then
            dtHighlyActiveAreaAllowanceMView.Clear()
            For i = 1 To 12
                dtHighlyActiveAreaAllowanceMView.Rows.Add()
                dtHighlyActiveAreaAllowanceMView.Rows(i - 1)("AllowanceHighlyActiveAreaSummaryId") = ParentRefId
                dtHighlyActiveAreaAllowanceMView.Rows(i - 1)("PeriodTypeID") = i
                dtHighlyActiveAreaAllowanceMView.Rows(i - 1)("ID") = Guid.NewGuid.ToString
                dtHighlyActiveAreaAllowanceMView.Rows(i - 1)("CreatedBy") = strUsr
                dtHighlyActiveAreaAllowanceMView.Rows(i - 1)("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                dtHighlyActiveAreaAllowanceMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtHighlyActiveAreaAllowanceMView.Rows(i - 1)("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                DataPresent = False
            Next
        End If
        ' Added after filling, so generated rows, in the Added row state, travel with the DataSet.
        DSHighlyActiveAreaAllow.Tables.Add(dtHighlyActiveAreaAllowanceAnnually)
        DSHighlyActiveAreaAllow.Tables.Add(dtHighlyActiveAreaAllowanceMView)

    End Sub


#Region "Annual"

#Region "Properties"
    ''' <summary>
    ''' DBNull reads as 0; the setter writes to row 0 without a row-count check, relying on the
    ''' constructor.
    ''' </summary>
    Public Property YearlyHRAReceived As Double
        Get
            If dtHighlyActiveAreaAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtHighlyActiveAreaAllowanceAnnually.Rows(0)("AllowanceReceived")), 0, dtHighlyActiveAreaAllowanceAnnually.Rows(0)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtHighlyActiveAreaAllowanceAnnually.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property YearlyExemptedAllowance As Double
        Get
            If dtHighlyActiveAreaAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtHighlyActiveAreaAllowanceAnnually.Rows(0)("ExemptedAllowance")), 0, dtHighlyActiveAreaAllowanceAnnually.Rows(0)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtHighlyActiveAreaAllowanceAnnually.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property YearlyTaxableAllowance As Double
        Get
            If dtHighlyActiveAreaAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtHighlyActiveAreaAllowanceAnnually.Rows(0)("TaxableAllowance")), 0, dtHighlyActiveAreaAllowanceAnnually.Rows(0)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtHighlyActiveAreaAllowanceAnnually.Rows(0)("TaxableAllowance") = value
        End Set
    End Property
#End Region

#End Region

#Region "Monthly"

#Region "Properties"
    ''' <summary>
    ''' Default property: instance(n) reaches AllowanceReceived at zero-based row position n, not at
    ''' PeriodTypeID n, so instance(0) is period 1 for generated rows. The getter returns 0 at or
    ''' past the row count, while the setter throws there.
    ''' </summary>
    Default Public Property MonthlyHRAReceived(PeriodTypeID As Integer) As Double
        Get
            If dtHighlyActiveAreaAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtHighlyActiveAreaAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")), 0, dtHighlyActiveAreaAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtHighlyActiveAreaAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' Indexed by row position like MonthlyHRAReceived, with DBNull read as 0.
    ''' </summary>
    Public Property MonthlyExemptedAllowance(PeriodTypeID As Integer) As Double
        Get
            If dtHighlyActiveAreaAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtHighlyActiveAreaAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")), 0, dtHighlyActiveAreaAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtHighlyActiveAreaAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' Indexed by row position like MonthlyHRAReceived; only the getter guards the bounds.
    ''' </summary>
    Public Property MonthlyTaxableAllowance(PeriodTypeID As Integer) As Double
        Get
            If dtHighlyActiveAreaAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtHighlyActiveAreaAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")), 0, dtHighlyActiveAreaAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtHighlyActiveAreaAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance") = value
        End Set
    End Property
#End Region

#End Region
End Class
