' Loads and edits one summary record's helper allowance figures from AllowanceHelper. The record
' is kept as a yearly row (PeriodTypeID 0) and a set of period rows (PeriodTypeID above 0), and
' each row also carries AmountSpentForAllowancePurpose alongside the received, exempted and
' taxable amounts. The constructor fills both instance tables through ClsDLDataManager.ReturnDT,
' adds placeholder rows with new GUIDs when a query returns nothing, and places both tables in
' DSHelperAllow. The properties read and write those cells, with DBNull read as 0. DataPresent
' stays Shared, so it reports only on the most recently constructed instance.
Imports System.Data.SqlClient
Public Class ClsClientHelperAllowanceDetails2021

    ''' <summary>
    ''' Receives the yearly table at Tables(0) and the period table at Tables(1), in the
    ''' constructor's Add order.
    ''' </summary>
    Public DSHelperAllow As DataSet
    ''' <summary>
    ''' Instance fields, so each instance reads the tables its own constructor loaded.
    ''' </summary>
    Public dtHelperAllowanceAnnually As DataTable
    Public dtHelperAllowanceMView As DataTable

    ''' <summary>
    ''' Looks up the AllowanceHelperSummary ID for ParentRefId. An empty result returns a fresh
    ''' GUID, so the caller receives an ID that may not exist in the
    ''' database yet.
    ''' </summary>
    Public Shared function GetParentRefIDBySalaryID(ParentRefId as String) as String

        Try

            ' Single quotes in ParentRefId are doubled to keep it inside the SQL literal; when
            ' several summary rows match, the first returned row's ID is used.
            Return ClsDLDataManager.ReturnDT("Select ID from AllowanceHelperSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString

        Catch ex As IndexOutOfRangeException

            ' Only IndexOutOfRangeException, which Rows(0) raises on an empty result, is caught;
            ' any other exception from the query reaches the caller.
            Return System.Guid.NewGuid.ToString

        End Try

    End Function

    ''' <summary>
    ''' True when at least one PeriodTypeID 0 row exists for this summary ID, using the same filter
    ''' as the constructor's yearly query.
    ''' </summary>
    Public Shared Function IsYearly(ParentRefId As String) As Boolean
        ' Local table named like the instance field; a Shared method cannot reach the instance
        ' field, so loaded data is never touched.
        Dim dtHelperAllowanceAnnually As New DataTable
        Dim strSQLStatement As String

        strSQLStatement = "Select aco.* from AllowanceHelper aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID " +
                            "where AllowanceHelperSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID"

        dtHelperAllowanceAnnually = ClsDLDataManager.ReturnDT(strSQLStatement)

        If dtHelperAllowanceAnnually.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Shared across instances, so constructing a second object overwrites the flag the first one
    ''' set.
    ''' </summary>
    Public Shared DataPresent As Boolean = True

    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            IsDataPresent = DataPresent
        End Get
    End Property

    ''' <summary>
    ''' Runs the yearly query, then the period query; both results must come back with the
    ''' AllowanceHelper columns, because the placeholder code assigns them by name.
    ''' </summary>
    Public Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)
        Dim strSQLStatement As String


        DSHelperAllow = New DataSet

        'have to pass the parentrefid
        strSQLStatement = "Select aco.* from AllowanceHelper aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID " +
            "where AllowanceHelperSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID"

        dtHelperAllowanceAnnually = ClsDLDataManager.ReturnDT(strSQLStatement)

        ' Renamed so the two tables can share DSHelperAllow, which does not allow duplicate table
        ' names.
        dtHelperAllowanceAnnually.TableName = "AllowanceHelperAnnually"

        DataPresent = True

        ' When no yearly row is stored, one placeholder is created with a new GUID ID, ParentRefId
        ' as its summary ID and PeriodTypeID 0, so the Yearly setters always have a row 0 to
        ' write.
        If dtHelperAllowanceAnnually.Rows.Count = 0 Then
            dtHelperAllowanceAnnually.Clear()
            dtHelperAllowanceAnnually.Rows.Add()
            dtHelperAllowanceAnnually.Rows(0)("AllowanceHelperSummaryId") = ParentRefId
            dtHelperAllowanceAnnually.Rows(0)("PeriodTypeID") = 0

            dtHelperAllowanceAnnually.Rows(0)("ID") = Guid.NewGuid.ToString
            dtHelperAllowanceAnnually.Rows(0)("CreatedBy") = strUsr
            ' Dates come from ModCommon.ConvertDateForSQL applied to today's short date string, so
            ' no time of day is kept.
            dtHelperAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtHelperAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtHelperAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtHelperAllowanceAnnually.Rows(0)("UpdatedBy") = strUsr
            dtHelperAllowanceAnnually.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If

        strSQLStatement = "Select aca.* from AllowanceHelper aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where " +
        "AllowanceHelperSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID"

        dtHelperAllowanceMView = ClsDLDataManager.ReturnDT(strSQLStatement)

        dtHelperAllowanceMView.TableName = "AllowanceHelper"
        ' Resetting here means an empty yearly result alone leaves DataPresent True; only an empty
        ' period result ends with it False.
        DataPresent = True

        ' Twelve placeholders get PeriodTypeID 1 to 12 at positions 0 to 11; when some period rows
        ' exist, the table keeps only those and no gap is filled.
        If dtHelperAllowanceMView.Rows.Count = 0 Then
            dtHelperAllowanceMView.Clear()
            For Count As Integer = 1 To 12
                dtHelperAllowanceMView.Rows.Add()
                dtHelperAllowanceMView.Rows(Count - 1)("AllowanceHelperSummaryId") = ParentRefId
                dtHelperAllowanceMView.Rows(Count - 1)("PeriodTypeID") = Count
                dtHelperAllowanceMView.Rows(Count - 1)("ID") = Guid.NewGuid.ToString
                dtHelperAllowanceMView.Rows(Count - 1)("CreatedBy") = strUsr
                dtHelperAllowanceMView.Rows(Count - 1)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
                dtHelperAllowanceMView.Rows(Count - 1)("UpdatedBy") = strUsr
                dtHelperAllowanceMView.Rows(Count - 1)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
                DataPresent = False
            Next
        End If


        DSHelperAllow.Tables.Add(dtHelperAllowanceAnnually)
        DSHelperAllow.Tables.Add(dtHelperAllowanceMView)

    End Sub

    Public Property YearlyHRAReceived() As Double

        Get
            If dtHelperAllowanceAnnually.Rows.Count > 0 Then
                YearlyHRAReceived = Convert.ToDouble(IIf(IsDBNull(dtHelperAllowanceAnnually.Rows(0)("AllowanceReceived")), 0, dtHelperAllowanceAnnually.Rows(0)("AllowanceReceived")))
            Else
                YearlyHRAReceived = 0
            End If
        End Get
        Set(ByVal Allowance As Double)
            ' Unchecked write to row 0, valid because the constructor always leaves at least one
            ' yearly row.
            dtHelperAllowanceAnnually.Rows(0)("AllowanceReceived") = Allowance
        End Set

    End Property

    Public Property YearlyAmountSpentAllow() As Double

        Get
            If dtHelperAllowanceAnnually.Rows.Count > 0 Then
                ' Same read pattern on AmountSpentForAllowancePurpose; an unset placeholder reads
                ' 0 because new DataRow cells start as DBNull unless the column has a default.
                YearlyAmountSpentAllow = Convert.ToDouble(IIf(IsDBNull(dtHelperAllowanceAnnually.Rows(0)("AmountSpentForAllowancePurpose")), 0, dtHelperAllowanceAnnually.Rows(0)("AmountSpentForAllowancePurpose")))
            Else
                YearlyAmountSpentAllow = 0
            End If
        End Get
        Set(ByVal Allowance As Double)
            dtHelperAllowanceAnnually.Rows(0)("AmountSpentForAllowancePurpose") = Allowance
        End Set

    End Property

    Public Property YearlyExemptedAllowance() As Double

        Get
            If dtHelperAllowanceAnnually.Rows.Count > 0 Then
                YearlyExemptedAllowance = Convert.ToDouble(IIf(IsDBNull(dtHelperAllowanceAnnually.Rows(0)("ExemptedAllowance")), 0, dtHelperAllowanceAnnually.Rows(0)("ExemptedAllowance")))
            Else
                YearlyExemptedAllowance = 0
            End If
        End Get
        Set(ByVal Allowance As Double)
            dtHelperAllowanceAnnually.Rows(0)("ExemptedAllowance") = Allowance
        End Set

    End Property

    Public Property YearlyTaxableAllowance() As Double

        Get
            If dtHelperAllowanceAnnually.Rows.Count > 0 Then
                YearlyTaxableAllowance = Convert.ToDouble(IIf(IsDBNull(dtHelperAllowanceAnnually.Rows(0)("TaxableAllowance")), 0, dtHelperAllowanceAnnually.Rows(0)("TaxableAllowance")))
            Else
                YearlyTaxableAllowance = 0
            End If
        End Get
        Set(ByVal Allowance As Double)
            dtHelperAllowanceAnnually.Rows(0)("TaxableAllowance") = Allowance
        End Set

    End Property

    ''' <summary>
    ''' Default property, so obj(i) reads this. i is a zero-based row position in the
    ''' PeriodTypeID-ordered period table: with the twelve placeholders, obj(0) is PeriodTypeID 1
    ''' and obj(11) is PeriodTypeID 12.
    ''' </summary>
    Default Public Property MonthlyHRAReceived(PeriodTypeID As Integer) As Double

        Get
            ' Positions at or beyond the row count return 0, so obj(12) on twelve rows gives 0; a
            ' negative position passes this test and throws inside Rows.
            If dtHelperAllowanceMView.Rows.Count > PeriodTypeID Then
                MonthlyHRAReceived = Convert.ToDouble(IIf(IsDBNull(dtHelperAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")), 0, dtHelperAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")))
            Else
                MonthlyHRAReceived = 0
            End If
        End Get
        Set(ByVal Allowance As Double)
            ' Unlike the getter, the setter has no range test, so a position beyond the last row
            ' throws.
            dtHelperAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived") = Allowance
        End Set

    End Property

    ''' <summary>
    ''' Same positional indexing as MonthlyHRAReceived, on the AmountSpentForAllowancePurpose
    ''' column.
    ''' </summary>
    Public Property MonthlyAmountSpentAllow(PeriodTypeID As Integer) As Double

        Get
            If dtHelperAllowanceMView.Rows.Count > PeriodTypeID Then
                MonthlyAmountSpentAllow = Convert.ToDouble(IIf(IsDBNull(dtHelperAllowanceMView.Rows(PeriodTypeID)("AmountSpentForAllowancePurpose")), 0, dtHelperAllowanceMView.Rows(PeriodTypeID)("AmountSpentForAllowancePurpose")))
            Else
                MonthlyAmountSpentAllow = 0
            End If
        End Get
        Set(ByVal Allowance As Double)
            dtHelperAllowanceMView.Rows(PeriodTypeID)("AmountSpentForAllowancePurpose") = Allowance
        End Set

    End Property

    Public Property MonthlyExemptedAllowance(PeriodTypeID As Integer) As Double

        Get
            If dtHelperAllowanceMView.Rows.Count > PeriodTypeID Then
                MonthlyExemptedAllowance = Convert.ToDouble(IIf(IsDBNull(dtHelperAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")), 0, dtHelperAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")))
            Else
                MonthlyExemptedAllowance = 0
            End If
        End Get
        Set(ByVal Allowance As Double)
            dtHelperAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance") = Allowance
        End Set

    End Property

    ''' <summary>
    ''' Same positional indexing and out-of-range rules as the other Monthly properties, on
    ''' TaxableAllowance.
    ''' </summary>
    Public Property MonthlyTaxableAllowance(PeriodTypeID As Integer) As Double

        Get
            If dtHelperAllowanceMView.Rows.Count > PeriodTypeID Then
                MonthlyTaxableAllowance = Convert.ToDouble(IIf(IsDBNull(dtHelperAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")), 0, dtHelperAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")))
            Else
                MonthlyTaxableAllowance = 0
            End If
        End Get
        Set(ByVal Allowance As Double)
            dtHelperAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance") = Allowance
        End Set

    End Property

End Class
