' Loads and edits the uniform allowance records tied to one summary row, keeping one annual row
' and a set of period rows in memory. Shared helpers resolve the summary ID from a parent
' reference and report whether an annual row is stored. The constructor queries PeriodTypeID 0
' into an annual table and PeriodTypeID above 0 into a period table, seeding blank rows where
' nothing is stored. It then adds both tables to one DataSet. Properties expose the received,
' spent, exempted and taxable amounts as single cells of those tables.
Imports System.Data.SqlClient

Public Class ClsClientUniformAllowanceDetails2021

    ''' <summary>
    ''' The annual table holds the PeriodTypeID 0 row. The period table is ordered by PeriodTypeID,
    ''' so its row index 0 is period 1 and index 11 is period 12 once all twelve rows are present.
    ''' </summary>
    Public dtUniformAllowanceAnnually, dtUniformAllowanceMView As DataTable
    Public DSUniformAllow As DataSet
    ''' <summary>
    ''' Shared across instances, so each construction overwrites the value that IsDataPresent
    ''' reports to every caller.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent() As Boolean

        Get
            Return DataPresent
        End Get
    End Property
    ''' <summary>
    ''' Looks up the ID of the AllowanceUniformSummary row for ParentRefId, doubling single quotes
    ''' so the value cannot end the SQL string literal early. When nothing matches, Rows(0) throws
    ''' and the catch hands back a new random GUID, as it does for any other exception.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            GetParentRefIDBySalaryID = ClsDLDataManager.ReturnDT("Select ID from AllowanceUniformSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0).Item("ID").ToString
        Catch ex As Exception
            GetParentRefIDBySalaryID = Guid.NewGuid.ToString
        End Try
    End Function
    ''' <summary>
    ''' True when a PeriodTypeID 0 row exists for the summary ID. Because of the inner join, rows
    ''' whose PeriodTypeID has no PeriodType entry are not counted.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dRows As DataTable = New DataTable()
        dRows = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceUniform aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID where AllowanceUniformSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If dRows.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' ParentRefId is the summary ID used to filter both queries and to stamp seeded rows. strUsr
    ''' goes into the CreatedBy and UpdatedBy columns of any row the constructor adds.
    ''' </summary>
    Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)
        DSUniformAllow = New DataSet
        dtUniformAllowanceAnnually = ClsDLDataManager.ReturnDT("Select aco.* from AllowanceUniform aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID where AllowanceUniformSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        dtUniformAllowanceAnnually.TableName = "AllowanceUniformAnnually"
        DataPresent = True
        ' With no stored annual row, one blank row is added and filled so the Yearly setters,
        ' which write Rows(0) directly, cannot fail for lack of a row. Setting columns by name
        ' depends on the returned table keeping its columns when the query yields no rows.
        If dtUniformAllowanceAnnually.Rows.Count = 0 Then
            dtUniformAllowanceAnnually.Clear()
            dtUniformAllowanceAnnually.Rows.Add()
            dtUniformAllowanceAnnually.Rows(0).Item("AllowanceUniformSummaryId") = ParentRefId
            dtUniformAllowanceAnnually.Rows(0).Item("PeriodTypeID") = 0
            ' A fresh GUID per seeded row keeps every new ID distinct.
            dtUniformAllowanceAnnually.Rows(0).Item("ID") = System.Guid.NewGuid.ToString
            dtUniformAllowanceAnnually.Rows(0).Item("CreatedBy") = strUsr
            dtUniformAllowanceAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtUniformAllowanceAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtUniformAllowanceAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtUniformAllowanceAnnually.Rows(0).Item("UpdatedBy") = strUsr
            dtUniformAllowanceAnnually.Rows(0).Item("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False

        End If

        dtUniformAllowanceMView = ClsDLDataManager.ReturnDT("Select aca.* from AllowanceUniform aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where AllowanceUniformSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtUniformAllowanceMView.TableName = "AllowanceUniform"
        ' The flag is set back to True here, so after construction it is False only when the
        ' period rows were seeded; the annual row's state is not kept in it.
        DataPresent = True
        ' Seeds twelve period rows with PeriodTypeID 1 through 12. Index i - 1 holds period i, the
        ' same layout the ORDER BY gives to loaded rows, so the Monthly properties index both
        ' cases alike.
        If dtUniformAllowanceMView.Rows.Count = 0 Then
            dtUniformAllowanceMView.Clear()
            For i As Integer = 1 To 12

                dtUniformAllowanceMView.Rows.Add()
                dtUniformAllowanceMView.Rows(i - 1).Item("AllowanceUniformSummaryId") = ParentRefId
                dtUniformAllowanceMView.Rows(i - 1).Item("PeriodTypeID") = i
                dtUniformAllowanceMView.Rows(i - 1).Item("ID") = System.Guid.NewGuid.ToString
                dtUniformAllowanceMView.Rows(i - 1).Item("CreatedBy") = strUsr
                dtUniformAllowanceMView.Rows(i - 1).Item("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                dtUniformAllowanceMView.Rows(i - 1).Item("UpdatedBy") = strUsr
                dtUniformAllowanceMView.Rows(i - 1).Item("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                DataPresent = False
            Next
        End If
        ' The two tables carry distinct names from the renaming above. DataSet.Tables.Add throws
        ' if a table with the same name is already in the set.
        DSUniformAllow.Tables.Add(dtUniformAllowanceAnnually)
        DSUniformAllow.Tables.Add(dtUniformAllowanceMView)
    End Sub
#Region "Public Properties"
    ''' <summary>
    ''' Returns AllowanceReceived from the annual row, with a null cell or an empty table giving 0.
    ''' The setter writes row 0 without a check, relying on the row the constructor guarantees.
    ''' </summary>
    Public Property YearlyHRAReceived As Double

        Get
            If dtUniformAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtUniformAllowanceAnnually.Rows(0).Item("AllowanceReceived")), 0, dtUniformAllowanceAnnually.Rows(0).Item("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtUniformAllowanceAnnually.Rows(0).Item("AllowanceReceived") = value
        End Set
    End Property
    ''' <summary>
    ''' Same null-to-0 read and direct row 0 write, here for the AmountSpentForAllowancePurpose cell
    ''' of the annual row.
    ''' </summary>
    Public Property YearlyAmountSpentAllow As Double

        Get
            If dtUniformAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtUniformAllowanceAnnually.Rows(0).Item("AmountSpentForAllowancePurpose")), 0, dtUniformAllowanceAnnually.Rows(0).Item("AmountSpentForAllowancePurpose")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtUniformAllowanceAnnually.Rows(0).Item("AmountSpentForAllowancePurpose") = value
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as the other Yearly properties, here for ExemptedAllowance.
    ''' </summary>
    Public Property YearlyExemptedAllowance As Double

        Get
            If dtUniformAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtUniformAllowanceAnnually.Rows(0).Item("ExemptedAllowance")), 0, dtUniformAllowanceAnnually.Rows(0).Item("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtUniformAllowanceAnnually.Rows(0).Item("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Same pattern, here for TaxableAllowance in the annual row.
    ''' </summary>
    Public Property YearlyTaxableAllowance As Double

        Get
            If dtUniformAllowanceAnnually.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtUniformAllowanceAnnually.Rows(0).Item("TaxableAllowance")), 0, dtUniformAllowanceAnnually.Rows(0).Item("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtUniformAllowanceAnnually.Rows(0).Item("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' The argument is used as a zero-based row index into the ordered period table, not matched
    ''' against the PeriodTypeID column. With twelve rows, 0 gives period 1 and 11 gives period 12.
    ''' The getter returns 0 for 12 or more, while the setter has no such check and throws for any
    ''' index outside 0 to Count - 1.
    ''' </summary>
    Public Property MonthlyHRAReceived(ByVal PeriodTypeID As Integer) As Double

        Get
            If dtUniformAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtUniformAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived")), 0, dtUniformAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtUniformAllowanceMView.Rows(PeriodTypeID).Item("AllowanceReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' Reads or writes AmountSpentForAllowancePurpose for one period row, using the same zero-based
    ''' indexing and null-to-0 rule as MonthlyHRAReceived.
    ''' </summary>
    Public Property MonthlyAmountSpentAllow(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtUniformAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtUniformAllowanceMView.Rows(PeriodTypeID).Item("AmountSpentForAllowancePurpose")), 0, dtUniformAllowanceMView.Rows(PeriodTypeID).Item("AmountSpentForAllowancePurpose")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtUniformAllowanceMView.Rows(PeriodTypeID).Item("AmountSpentForAllowancePurpose") = value
        End Set
    End Property


    ''' <summary>
    ''' Same row indexing, here for ExemptedAllowance. An index of 5 addresses the period 6 row when
    ''' all twelve rows exist.
    ''' </summary>
    Public Property MonthlyExemptedAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtUniformAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtUniformAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance")), 0, dtUniformAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtUniformAllowanceMView.Rows(PeriodTypeID).Item("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' Same row indexing and bounds behaviour, here for TaxableAllowance. The getter tolerates an
    ''' out-of-range index but the setter does not.
    ''' </summary>
    Public Property MonthlyTaxableAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtUniformAllowanceMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtUniformAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance")), 0, dtUniformAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(value As Double)
            dtUniformAllowanceMView.Rows(PeriodTypeID).Item("TaxableAllowance") = value
        End Set
    End Property

#End Region

End Class
