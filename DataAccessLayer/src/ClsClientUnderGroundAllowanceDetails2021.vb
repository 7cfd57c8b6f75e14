' Loads and edits the underground allowance records tied to one summary row, holding one annual
' row and a set of period rows in memory. The shared helpers find the summary ID for a parent
' reference and test whether an annual row is stored. The constructor fetches rows with
' PeriodTypeID 0 into one table and rows with PeriodTypeID above 0 into another, seeding blank
' rows when the database returns none. It then puts both tables in one DataSet. The properties
' read and write single cells of those tables, so callers change only the in-memory rows.
Imports System.Data.SqlClient

Public Class ClsClientUnderGroundAllowanceDetails2021

    ''' <summary>
    ''' The annual table holds the PeriodTypeID 0 row. The period table holds rows ordered by
    ''' PeriodTypeID, so row index 0 is period 1.
    ''' </summary>
    Public dtUnderGroundAllowanceAnnually, dtUnderGroundAllowanceMView As DataTable
    Public DSUnderGroundAllow As DataSet
    ''' <summary>
    ''' Shared by all instances, so each construction overwrites the value that every caller sees
    ''' through IsDataPresent.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent() As Boolean

        Get
            Return DataPresent
        End Get
    End Property
    ''' <summary>
    ''' Returns the ID of the summary row whose ParentRefId matches, with single quotes doubled so
    ''' the value stays inside the SQL string literal. When no row matches, Rows(0) throws and the
    ''' catch returns a new random GUID instead; any other failure of the query does the same.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            GetParentRefIDBySalaryID = ClsDLDataManager.ReturnDT("Select ID from AllowanceUnderGroundSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0).Item("ID").ToString
        Catch ex As Exception
            GetParentRefIDBySalaryID = Guid.NewGuid.ToString
        End Try
    End Function
    ''' <summary>
    ''' True when at least one PeriodTypeID 0 row is stored for the given summary ID. The inner join
    ''' drops rows whose PeriodTypeID has no matching PeriodType entry, so such rows do not count.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dRows As DataTable = New DataTable()
        dRows = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceUnderGround aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where AllowanceUnderGroundSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If dRows.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' ParentRefId is matched against AllowanceUnderGroundSummaryId and is written into any seeded
    ''' rows. strUsr fills the CreatedBy and UpdatedBy columns of those rows.
    ''' </summary>
    Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)
        DSUnderGroundAllow = New DataSet
        dtUnderGroundAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceUnderGround aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where AllowanceUnderGroundSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        dtUnderGroundAllowanceAnnually.TableName = "AllowanceUnderGroundAnnually"
        DataPresent = True
        ' With no stored annual row, one blank row is added so the Yearly setters, which write
        ' Rows(0) without a check, always have a row. Filling its columns by name relies on the
        ' returned table carrying the query's columns even when it has no rows.
        If dtUnderGroundAllowanceAnnually.Rows.Count = 0 Then
            dtUnderGroundAllowanceAnnually.Clear()
            dtUnderGroundAllowanceAnnually.Rows.Add()
            dtUnderGroundAllowanceAnnually.Rows(0).Item("AllowanceUnderGroundSummaryId") = ParentRefId
            dtUnderGroundAllowanceAnnually.Rows(0).Item("PeriodTypeID") = 0
            ' Each seeded row gets its own new GUID, so seeded rows never share an ID.
            dtUnderGroundAllowanceAnnually.Rows(0).Item("ID") = System.Guid.NewGuid.ToString
            dtUnderGroundAllowanceAnnually.Rows(0).Item("CreatedBy") = strUsr
            dtUnderGroundAllowanceAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtUnderGroundAllowanceAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtUnderGroundAllowanceAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtUnderGroundAllowanceAnnually.Rows(0).Item("UpdatedBy") = strUsr
            dtUnderGroundAllowanceAnnually.Rows(0).Item("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False


        End If

        dtUnderGroundAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceUnderGround aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where AllowanceUnderGroundSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtUnderGroundAllowanceMView.TableName = "AllowanceUnderGround"
        ' Resetting the flag here means that after construction DataPresent is False only when the
        ' period rows had to be seeded. It does not reflect the annual row.
        DataPresent = True
        ' Twelve rows are seeded with PeriodTypeID 1 to 12, and row index i - 1 holds period i.
        ' This matches the order a loaded table gets from the ORDER BY.
        If dtUnderGroundAllowanceMView.Rows.Count = 0 Then
            dtUnderGroundAllowanceMView.Clear()

            For i As Integer = 1 To 12

                dtUnderGroundAllowanceMView.Rows.Add()
                dtUnderGroundAllowanceMView.Rows(i - 1).Item("AllowanceUnderGroundSummaryId") = ParentRefId
                dtUnderGroundAllowanceMView.Rows(i - 1).Item("PeriodTypeID") = i
                dtUnderGroundAllowanceMView.Rows(i - 1).Item("ID") = System.Guid.NewGuid.ToString
                dtUnderGroundAllowanceMView.Rows(i - 1).Item("CreatedBy") = strUsr
                dtUnderGroundAllowanceMView.Rows(i - 1).Item("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                dtUnderGroundAllowanceMView.Rows(i - 1).Item("UpdatedBy") = strUsr
                dtUnderGroundAllowanceMView.Rows(i - 1).Item("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                DataPresent = False
            Next
        End If
        ' Both tables were renamed before this point, so their names differ. DataSet.Tables.Add
        ' throws when a table with the same name is already present.
        DSUnderGroundAllow.Tables.Add(dtUnderGroundAllowanceAnnually)
        DSUnderGroundAllow.Tables.Add(dtUnderGroundAllowanceMView)
    End Sub
#Region "Public Properties"
    ''' <summary>
    ''' Returns the annual row's AllowanceReceived, or 0 when the cell is null or the table is
    ''' empty. The setter writes row 0 unchecked, and the constructor ensures that row exists.
    ''' </summary>
    Public Property YearlyHRAReceived As Double

        Get
            If dtUnderGroundAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtUnderGroundAllowanceAnnually.Rows(0).Item("AllowanceReceived")), 0, dtUnderGroundAllowanceAnnually.Rows(0).Item("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtUnderGroundAllowanceAnnually.Rows(0).Item("AllowanceReceived") = value
        End Set
    End Property
    ''' <summary>
    ''' Follows the same null-to-0 read and unchecked row 0 write as YearlyHRAReceived, here for
    ''' ExemptedAllowance.
    ''' </summary>
    Public Property YearlyExemptedAllowance As Double

        Get
            If dtUnderGroundAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtUnderGroundAllowanceAnnually.Rows(0).Item("ExemptedAllowance")), 0, dtUnderGroundAllowanceAnnually.Rows(0).Item("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtUnderGroundAllowanceAnnually.Rows(0).Item("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Follows the same pattern, here for the TaxableAllowance cell of the annual row.
    ''' </summary>
    Public Property YearlyTaxableAllowance As Double

        Get
            If dtUnderGroundAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtUnderGroundAllowanceAnnually.Rows(0).Item("TaxableAllowance")), 0, dtUnderGroundAllowanceAnnually.Rows(0).Item("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtUnderGroundAllowanceAnnually.Rows(0).Item("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' The argument is a zero-based row index, not the stored PeriodTypeID. With twelve rows,
    ''' passing 0 reads the period 1 row and passing 11 reads the period 12 row. The getter returns
    ''' 0 for an index of 12 or more, but the setter has no such check and throws outside 0 to Count
    ''' - 1.
    ''' </summary>
    Public Property MonthlyHRAReceived(ByVal PeriodTypeID As Integer) As Double

        Get
            If dtUnderGroundAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtUnderGroundAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived")), 0, dtUnderGroundAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtUnderGroundAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived") = value
        End Set
    End Property


    ''' <summary>
    ''' Uses the same zero-based row indexing and null-to-0 rule as MonthlyHRAReceived, here for
    ''' ExemptedAllowance.
    ''' </summary>
    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtUnderGroundAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtUnderGroundAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance")), 0, dtUnderGroundAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtUnderGroundAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same row indexing, here for TaxableAllowance. An index of 3 addresses the period 4
    ''' row once all twelve rows are present.
    ''' </summary>
    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtUnderGroundAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtUnderGroundAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance")), 0, dtUnderGroundAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtUnderGroundAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance") = value
        End Set
    End Property

#End Region

End Class
