' Loads one summary's daily allowance rows into two DataTables: one annual row (PeriodTypeID 0)
' and the monthly rows (PeriodTypeID above 0). It exposes the AllowanceReceived,
' AmountSpentForAllowancePurpose, ExemptedAllowance and TaxableAllowance columns as Double
' properties. The constructor fills local tables, adds placeholder rows when a query returns
' nothing, and puts both tables in DSDailyAllow. It then stores them both in instance fields and
' in the Shared fields. DataPresent, also Shared, is rewritten by every constructor. The two
' Shared functions look up a summary ID and test for an annual row without an instance.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data

Public Class ClsClientDailyAllowanceDetails2021
    ''' <summary>
    ''' Holds this instance's annual and monthly tables under their TableNames.
    ''' </summary>
    Public DSDailyAllow As DataSet
    ''' <summary>
    ''' These tables are Shared, so each new instance replaces them, while each instance's
    ''' properties and DataSet keep the tables that were built for it.
    ''' </summary>
    Public Shared dtDailyAllowanceAnnually As DataTable
    Public Shared dtDailyAllowanceMView As DataTable
    ''' <summary>
    ''' Assigned at the end of the constructor from its local tables; every Yearly and Monthly
    ''' property reads and writes only these two fields.
    ''' </summary>
    Private dtInstanceAnnually As DataTable
    Private dtInstanceMView As DataTable
    ''' <summary>
    ''' Ends False only when the monthly query returned no rows, since the constructor resets it to
    ''' True before the monthly check.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    ''' <summary>
    ''' Returns the ID of the summary row whose ParentRefId matches, with single quotes doubled to
    ''' keep the value inside the SQL literal. Any exception, including Rows(0) on an empty result,
    ''' yields a new GUID, which differs on every call.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            GetParentRefIDBySalaryID = ClsDLDataManager.ReturnDT("Select ID from AllowanceDailySummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString()
        Catch ex As Exception
            GetParentRefIDBySalaryID = Guid.NewGuid.ToString

        End Try

    End Function
    ''' <summary>
    ''' True when at least one PeriodTypeID 0 row exists. The argument is compared with
    ''' AllowanceDailySummaryId, so it must be a summary ID.
    ''' </summary>
    Public Shared Function IsYearly(ParentRefId As String) As Boolean
        Dim tempTable As New DataTable
        tempTable = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceDaily aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where AllowanceDailySummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If tempTable.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Builds both tables for the summary ID passed as ParentRefId, and records strUsr on any
    ''' placeholder rows.
    ''' </summary>
    Public Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional ByVal Revised As Boolean = False)
        DSDailyAllow = New DataSet()
        ' These locals share the names of the Shared fields and hide them inside this constructor.
        ' Every unqualified assignment below therefore changes only the locals, until the Shared
        ' fields are set explicitly at the end.
        Dim dtDailyAllowanceAnnually As DataTable
        Dim dtDailyAllowanceMView As DataTable
        dtDailyAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceDaily aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where AllowanceDailySummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        dtDailyAllowanceAnnually.TableName = "AllowanceDailyAnnually"
        DataPresent = True
        ' An empty annual result gets one row, so the Yearly setters always have a Rows(0). The
        ' columns come from the query, so the named fields exist even without data.
        If dtDailyAllowanceAnnually.Rows.Count = 0 Then

            dtDailyAllowanceAnnually.Clear()
            dtDailyAllowanceAnnually.Rows.Add()
            dtDailyAllowanceAnnually.Rows(0)("AllowanceDailySummaryId") = ParentRefId
            dtDailyAllowanceAnnually.Rows(0)("PeriodTypeID") = 0
            ' A new GUID gives the placeholder row its own ID, separate from the summary ID stored
            ' beside it.
            dtDailyAllowanceAnnually.Rows(0)("ID") = Guid.NewGuid.ToString
            dtDailyAllowanceAnnually.Rows(0)("CreatedBy") = strUsr
            dtDailyAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtDailyAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtDailyAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtDailyAllowanceAnnually.Rows(0)("UpdatedBy") = strUsr
            dtDailyAllowanceAnnually.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DataPresent = False
        End If

        dtDailyAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceDaily aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where AllowanceDailySummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")

        dtDailyAllowanceMView.TableName = "AllowanceDaily"
        ' This reset discards the annual outcome, so DataPresent now depends only on the monthly
        ' query.
        DataPresent = True
        ' An empty monthly result gets twelve rows with PeriodTypeID 1 to 12 in order, so position
        ' i - 1 holds period i.
        If dtDailyAllowanceMView.Rows.Count = 0 Then
            dtDailyAllowanceMView.Clear()
            For i As Integer = 1 To 12
                dtDailyAllowanceMView.Rows.Add()
                dtDailyAllowanceMView.Rows(i - 1)("AllowanceDailySummaryId") = ParentRefId
                dtDailyAllowanceMView.Rows(i - 1)("PeriodTypeID") = i
                dtDailyAllowanceMView.Rows(i - 1)("ID") = Guid.NewGuid.ToString
                dtDailyAllowanceMView.Rows(i - 1)("CreatedBy") = strUsr
                dtDailyAllowanceMView.Rows(i - 1)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtDailyAllowanceMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtDailyAllowanceMView.Rows(i - 1)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
                DataPresent = False
            Next

        End If
        ' The table names AllowanceDailyAnnually and AllowanceDaily differ, so both can be added
        ' to one DataSet.
        DSDailyAllow.Tables.Add(dtDailyAllowanceAnnually)
        DSDailyAllow.Tables.Add(dtDailyAllowanceMView)
        dtInstanceAnnually = dtDailyAllowanceAnnually
        dtInstanceMView = dtDailyAllowanceMView
        ' Class-qualified to reach the Shared fields past the locals of the same name.
        ClsClientDailyAllowanceDetails2021.dtDailyAllowanceAnnually = dtDailyAllowanceAnnually
        ClsClientDailyAllowanceDetails2021.dtDailyAllowanceMView = dtDailyAllowanceMView
    End Sub
    ''' <summary>
    ''' Reads row 0 of the annual table and turns DBNull into 0. The setter writes row 0 unchecked,
    ''' relying on the constructor's guaranteed row.
    ''' </summary>
    Public Property YearlyHRAReceived() As Double
        Get
            If dtInstanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtInstanceAnnually.Rows(0).Item("AllowanceReceived")), 0, dtInstanceAnnually.Rows(0).Item("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtInstanceAnnually.Rows(0).Item("AllowanceReceived") = value
        End Set
    End Property
    ''' <summary>
    ''' Same pattern on AmountSpentForAllowancePurpose: a stored null reads as 0, and a set value
    ''' replaces it in row 0.
    ''' </summary>
    Public Property YearlyAmountSpentAllow() As Double
        Get
            If dtInstanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtInstanceAnnually.Rows(0).Item("AmountSpentForAllowancePurpose")), 0, dtInstanceAnnually.Rows(0).Item("AmountSpentForAllowancePurpose")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtInstanceAnnually.Rows(0).Item("AmountSpentForAllowancePurpose") = value
        End Set
    End Property
    Public Property YearlyExemptedAllowance() As Double
        Get
            If dtInstanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtInstanceAnnually.Rows(0).Item("ExemptedAllowance")), 0, dtInstanceAnnually.Rows(0).Item("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtInstanceAnnually.Rows(0).Item("ExemptedAllowance") = value
        End Set
    End Property
    Public Property YearlyTaxableAllowance() As Double
        Get
            If dtInstanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtInstanceAnnually.Rows(0).Item("TaxableAllowance")), 0, dtInstanceAnnually.Rows(0).Item("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtInstanceAnnually.Rows(0).Item("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' Default, so instance(i) maps here. PeriodTypeID is a zero-based row position, not a match on
    ''' the PeriodTypeID column. With the twelve generated rows, index 0 is period 1 and index 11 is
    ''' period 12, while index 12 or more reads as 0.
    ''' </summary>
    Default Public Property MonthlyHRAReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtInstanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtInstanceMView.Rows(PeriodTypeID).Item("AllowanceReceived")), 0, dtInstanceMView.Rows(PeriodTypeID).Item("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            ' Unchecked, so a position outside 0 to Rows.Count - 1 makes the row lookup throw
            ' instead of returning.
            dtInstanceMView.Rows(PeriodTypeID).Item("AllowanceReceived") = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same positional lookup, DBNull-to-0 reading and unchecked setter as
    ''' MonthlyHRAReceived, applied to AmountSpentForAllowancePurpose.
    ''' </summary>
    Public Property MonthlyAmountSpentAllow(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtInstanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtInstanceMView.Rows(PeriodTypeID).Item("AmountSpentForAllowancePurpose")), 0, dtInstanceMView.Rows(PeriodTypeID).Item("AmountSpentForAllowancePurpose")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtInstanceMView.Rows(PeriodTypeID).Item("AmountSpentForAllowancePurpose") = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same positional lookup, DBNull-to-0 reading and unchecked setter as
    ''' MonthlyHRAReceived, applied to ExemptedAllowance.
    ''' </summary>
    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtInstanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtInstanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance")), 0, dtInstanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtInstanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same positional lookup, DBNull-to-0 reading and unchecked setter as
    ''' MonthlyHRAReceived, applied to TaxableAllowance.
    ''' </summary>
    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtInstanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtInstanceMView.Rows(PeriodTypeID).Item("TaxableAllowance")), 0, dtInstanceMView.Rows(PeriodTypeID).Item("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtInstanceMView.Rows(PeriodTypeID).Item("TaxableAllowance") = value
        End Set
    End Property
End Class
