' Loads one summary's counter-insurgency allowance rows into two DataTables: a single annual row
' (PeriodTypeID 0) and the monthly rows (PeriodTypeID above 0). It exposes their
' AllowanceReceived, ExemptedAllowance and TaxableAllowance columns as Double properties. The
' constructor runs both queries and adds placeholder rows when a query returns nothing. It then
' puts both tables in DSCounterInsurgencyAllow and keeps its own references for the properties.
' The Shared tables and DataPresent are overwritten by every constructor, so they describe the
' most recently built instance. The two Shared functions query the database directly and need no
' instance.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data

Public Class ClsClientCounterInsurgencyAllowanceDetails2021
    ''' <summary>
    ''' Holds this instance's annual and monthly tables under their TableNames.
    ''' </summary>
    Public DSCounterInsurgencyAllow As DataSet
    ''' <summary>
    ''' Shared, so each constructor replaces these; an older instance keeps using the tables it
    ''' stored in dtAnnually and dtMView.
    ''' </summary>
    Public Shared dtCounterInsurgencyAllowanceAnnually As DataTable
    Public Shared dtCounterInsurgencyAllowanceMView As DataTable
    ' The tables built by this instance, read and written by its properties.
    Private dtAnnually As DataTable
    Private dtMView As DataTable
    ''' <summary>
    ''' Set by the constructor. It ends False only when the monthly query returned no rows, because
    ''' it is reset to True before the monthly check and the annual result is lost.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    ''' <summary>
    ''' Returns the ID of the summary row whose ParentRefId matches; single quotes are doubled so
    ''' the value stays inside the SQL literal. On any exception, including Rows(0) on an empty
    ''' result, a new GUID is returned instead, so two calls for a missing summary give two
    ''' different IDs.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            GetParentRefIDBySalaryID = ClsDLDataManager.ReturnDT("Select ID from AllowanceCounterInsurgencySummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString()
        Catch ex As Exception
            GetParentRefIDBySalaryID = Guid.NewGuid.ToString

        End Try

    End Function
    ''' <summary>
    ''' True when at least one annual row (PeriodTypeID 0) exists. The argument is compared with
    ''' AllowanceCounterInsurgencySummaryId, so it must be a summary ID.
    ''' </summary>
    Public Shared Function IsYearly(ParentRefId As String) As Boolean
        Dim tempTable As New DataTable
        tempTable = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceCounterInsurgency aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where AllowanceCounterInsurgencySummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If tempTable.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Builds the annual and monthly tables for the summary ID passed as ParentRefId and stamps
    ''' strUsr into any placeholder rows it creates.
    ''' </summary>
    Public Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional ByVal Revised As Boolean = False)
        DSCounterInsurgencyAllow = New DataSet()
        dtCounterInsurgencyAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceCounterInsurgency aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where AllowanceCounterInsurgencySummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        dtCounterInsurgencyAllowanceAnnually.TableName = "AllowanceCounterInsurgencyAnnually"
        DataPresent = True
        ' With no stored annual row, one row is added so the Yearly setters always find a Rows(0).
        ' The empty result still carries the query's columns, so the named fields exist.
        If dtCounterInsurgencyAllowanceAnnually.Rows.Count = 0 Then

            dtCounterInsurgencyAllowanceAnnually.Clear()
            dtCounterInsurgencyAllowanceAnnually.Rows.Add()
            dtCounterInsurgencyAllowanceAnnually.Rows(0)("AllowanceCounterInsurgencySummaryId") = ParentRefId
            dtCounterInsurgencyAllowanceAnnually.Rows(0)("PeriodTypeID") = 0
            ' A fresh GUID gives the placeholder row its own ID, apart from the summary ID it
            ' points to.
            dtCounterInsurgencyAllowanceAnnually.Rows(0)("ID") = Guid.NewGuid.ToString
            dtCounterInsurgencyAllowanceAnnually.Rows(0)("CreatedBy") = strUsr
            dtCounterInsurgencyAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtCounterInsurgencyAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtCounterInsurgencyAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            dtCounterInsurgencyAllowanceAnnually.Rows(0)("UpdatedBy") = strUsr
            dtCounterInsurgencyAllowanceAnnually.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DataPresent = False
        End If

        dtCounterInsurgencyAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceCounterInsurgency aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where AllowanceCounterInsurgencySummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")

        dtCounterInsurgencyAllowanceMView.TableName = "AllowanceCounterInsurgency"
        ' Reset here before the monthly check, so DataPresent no longer reflects the annual check
        ' above.
        DataPresent = True
        ' With no monthly rows, twelve are added with PeriodTypeID 1 to 12 in order, so row
        ' position i - 1 holds period i.
        If dtCounterInsurgencyAllowanceMView.Rows.Count = 0 Then
            dtCounterInsurgencyAllowanceMView.Clear()
            For i As Integer = 1 To 12
                dtCounterInsurgencyAllowanceMView.Rows.Add()
                dtCounterInsurgencyAllowanceMView.Rows(i - 1)("AllowanceCounterInsurgencySummaryId") = ParentRefId
                dtCounterInsurgencyAllowanceMView.Rows(i - 1)("PeriodTypeID") = i
                dtCounterInsurgencyAllowanceMView.Rows(i - 1)("ID") = Guid.NewGuid.ToString
                dtCounterInsurgencyAllowanceMView.Rows(i - 1)("CreatedBy") = strUsr
                dtCounterInsurgencyAllowanceMView.Rows(i - 1)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtCounterInsurgencyAllowanceMView.Rows(i - 1)("UpdatedBy") = strUsr
                dtCounterInsurgencyAllowanceMView.Rows(i - 1)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
                DataPresent = False
            Next

        End If
        ' The two TableNames set above differ, which lets both tables be added to the same
        ' DataSet.
        DSCounterInsurgencyAllow.Tables.Add(dtCounterInsurgencyAllowanceAnnually)
        DSCounterInsurgencyAllow.Tables.Add(dtCounterInsurgencyAllowanceMView)
        dtAnnually = dtCounterInsurgencyAllowanceAnnually
        dtMView = dtCounterInsurgencyAllowanceMView
    End Sub
    ''' <summary>
    ''' Reads row 0 of the annual table and returns 0 for DBNull. The setter writes row 0 directly
    ''' and relies on the constructor having left at least one row.
    ''' </summary>
    Public Property YearlyHRAReceived() As Double
        Get
            If dtAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtAnnually.Rows(0).Item("AllowanceReceived")), 0, dtAnnually.Rows(0).Item("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtAnnually.Rows(0).Item("AllowanceReceived") = value
        End Set
    End Property
    Public Property YearlyExemptedAllowance() As Double
        Get
            If dtAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtAnnually.Rows(0).Item("ExemptedAllowance")), 0, dtAnnually.Rows(0).Item("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtAnnually.Rows(0).Item("ExemptedAllowance") = value
        End Set
    End Property
    Public Property YearlyTaxableAllowance() As Double
        Get
            If dtAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtAnnually.Rows(0).Item("TaxableAllowance")), 0, dtAnnually.Rows(0).Item("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtAnnually.Rows(0).Item("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' Default, so instance(i) reads or writes this value. PeriodTypeID is used as a zero-based row
    ''' position and is not matched against the PeriodTypeID column. With the twelve generated rows,
    ''' index 0 is period 1 and index 11 is period 12, while index 12 makes the getter return 0.
    ''' </summary>
    Default Public Property MonthlyHRAReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtMView.Rows(PeriodTypeID).Item("AllowanceReceived")), 0, dtMView.Rows(PeriodTypeID).Item("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            ' There is no range check, so a position outside 0 to Rows.Count - 1 makes the row
            ' lookup throw.
            dtMView.Rows(PeriodTypeID).Item("AllowanceReceived") = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same row positioning, DBNull-to-0 reading and unchecked setter as
    ''' MonthlyHRAReceived, applied to ExemptedAllowance.
    ''' </summary>
    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtMView.Rows(PeriodTypeID).Item("ExemptedAllowance")), 0, dtMView.Rows(PeriodTypeID).Item("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMView.Rows(PeriodTypeID).Item("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same row positioning, DBNull-to-0 reading and unchecked setter as
    ''' MonthlyHRAReceived, applied to TaxableAllowance.
    ''' </summary>
    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtMView.Rows(PeriodTypeID).Item("TaxableAllowance")), 0, dtMView.Rows(PeriodTypeID).Item("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtMView.Rows(PeriodTypeID).Item("TaxableAllowance") = value
        End Set
    End Property
End Class
