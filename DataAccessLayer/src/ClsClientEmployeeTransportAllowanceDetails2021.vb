' Loads and edits one summary record's transport allowance figures from
' AllowanceTransportEmployee. The record is kept as a yearly row (PeriodTypeID 0) and a set of
' period rows (PeriodTypeID above 0). The constructor runs both queries through
' ClsDLDataManager.ReturnDT, adds placeholder rows with new GUIDs when a query returns nothing,
' and puts both tables into DSTransportEmployeeAllow. The Yearly and Monthly properties then read
' and write cells of those tables, and read DBNull as 0. Both tables and DataPresent are Shared,
' so each new instance changes what every existing instance's properties see.
Imports System.Data.SqlClient
Public Class ClsClientEmployeeTransportAllowanceDetails2021

    Public DSTransportEmployeeAllow As DataSet
    ''' <summary>
    ''' Shared, not per instance: each constructor call replaces this table and the one below, so
    ''' properties of older instances read and write the newest instance's rows.
    ''' </summary>
    Public Shared dtTransportEmployeeAllowanceAnnually As DataTable
    Public Shared dtTransportEmployeeAllowanceMView As DataTable

    Public Shared function GetParentRefIDBySalaryID(ParentRefId as String) as String

        Try

            ' Maps ParentRefId to the ID of its AllowanceTransportEmployeeSummary row. Single
            ' quotes are doubled so the value stays inside the SQL literal, and when several rows
            ' match, the first returned row wins.
            Return ClsDLDataManager.ReturnDT("Select ID from AllowanceTransportEmployeeSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString

        Catch ex As Exception

            ' Any exception, including the one Rows(0) raises on an empty result, yields a new
            ' random GUID, so two calls for the same unmatched parent return different IDs.
            Return System.Guid.NewGuid.ToString

        End Try

    End Function

    ''' <summary>
    ''' True when at least one PeriodTypeID 0 row exists for this summary ID, using the same filter
    ''' as the constructor's first query.
    ''' </summary>
    Public Shared Function IsYearly(ParentRefId As String) As Boolean
        ' Local table that hides the Shared field of the same name, so this check leaves the
        ' loaded tables untouched.
        Dim dtTransportEmployeeAllowanceAnnually As New DataTable
        Dim strSQLStatement As String

        strSQLStatement = "Select aco.* from AllowanceTransportEmployee aco INNER JOIN PeriodType pt on aco.PeriodTypeId = pt.ID " +
                            "where AllowanceTransportEmployeeSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID"

        dtTransportEmployeeAllowanceAnnually = ClsDLDataManager.ReturnDT(strSQLStatement)

        If dtTransportEmployeeAllowanceAnnually.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Shared flag, so IsDataPresent reflects whichever instance was constructed most recently.
    ''' </summary>
    Public Shared DataPresent As Boolean = True

    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            IsDataPresent = DataPresent
        End Get
    End Property

    ''' <summary>
    ''' Loads the yearly table first, then the period table; the setters below depend on the yearly
    ''' table having at least one row after this runs.
    ''' </summary>
    Public Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)
        Dim strSQLStatement As String


        DSTransportEmployeeAllow = New DataSet

        'have to pass the parentrefid
        strSQLStatement = "Select aco.* from AllowanceTransportEmployee aco Inner Join PeriodType pt on aco.PeriodTypeID=pt.ID " +
            "where AllowanceTransportEmployeeSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID"

        dtTransportEmployeeAllowanceAnnually = ClsDLDataManager.ReturnDT(strSQLStatement)

        ' Distinct names are required because both tables go into one DataSet, which rejects two
        ' tables with the same name.
        dtTransportEmployeeAllowanceAnnually.TableName = "AllowanceTransportEmployeeAnnually"

        DataPresent = True

        ' With no stored yearly row, a single placeholder is built on the query's column schema,
        ' keyed to ParentRefId with PeriodTypeID 0 and a new GUID, so the Yearly setters have a
        ' row 0 to write.
        If dtTransportEmployeeAllowanceAnnually.Rows.Count = 0 Then
            dtTransportEmployeeAllowanceAnnually.Clear()
            dtTransportEmployeeAllowanceAnnually.Rows.Add()
            dtTransportEmployeeAllowanceAnnually.Rows(0)("AllowanceTransportEmployeeSummaryId") = ParentRefId
            dtTransportEmployeeAllowanceAnnually.Rows(0)("PeriodTypeID") = 0

            dtTransportEmployeeAllowanceAnnually.Rows(0)("ID") = Guid.NewGuid.ToString
            dtTransportEmployeeAllowanceAnnually.Rows(0)("CreatedBy") = strUsr
            ' Dates are ModCommon.ConvertDateForSQL of today's short date string, so the time of
            ' day is dropped before conversion.
            dtTransportEmployeeAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtTransportEmployeeAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtTransportEmployeeAllowanceAnnually.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtTransportEmployeeAllowanceAnnually.Rows(0)("UpdatedBy") = strUsr
            dtTransportEmployeeAllowanceAnnually.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If

        strSQLStatement = "Select aca.* from AllowanceTransportEmployee aca Inner Join PeriodType pt on aca.PeriodTypeId=pt.ID where " +
        "AllowanceTransportEmployeeSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID"

        dtTransportEmployeeAllowanceMView = ClsDLDataManager.ReturnDT(strSQLStatement)


        dtTransportEmployeeAllowanceMView.TableName = "AllowanceTransportEmployee"
        ' Set back to True here, so DataPresent's final value depends only on the period query; an
        ' empty yearly result alone still ends True.
        DataPresent = True

        ' Twelve placeholders get PeriodTypeID 1 to 12 at row positions 0 to 11; a partial set of
        ' stored rows is kept as returned and not padded.
        If dtTransportEmployeeAllowanceMView.Rows.Count = 0 Then
            dtTransportEmployeeAllowanceMView.Clear()
            For Count As Integer = 1 To 12
                dtTransportEmployeeAllowanceMView.Rows.Add()
                dtTransportEmployeeAllowanceMView.Rows(Count - 1)("AllowanceTransportEmployeeSummaryId") = ParentRefId
                dtTransportEmployeeAllowanceMView.Rows(Count - 1)("PeriodTypeID") = Count
                dtTransportEmployeeAllowanceMView.Rows(Count - 1)("ID") = Guid.NewGuid.ToString
                dtTransportEmployeeAllowanceMView.Rows(Count - 1)("CreatedBy") = strUsr
                dtTransportEmployeeAllowanceMView.Rows(Count - 1)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
                dtTransportEmployeeAllowanceMView.Rows(Count - 1)("UpdatedBy") = strUsr
                dtTransportEmployeeAllowanceMView.Rows(Count - 1)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
                DataPresent = False
            Next
        End If

        ' Add order fixes the positions: Tables(0) is the yearly table and Tables(1) is the period
        ' table.
        DSTransportEmployeeAllow.Tables.Add(dtTransportEmployeeAllowanceAnnually)
        DSTransportEmployeeAllow.Tables.Add(dtTransportEmployeeAllowanceMView)

    End Sub

    Public Property YearlyHRAReceived() As Double

        Get
            If dtTransportEmployeeAllowanceAnnually.Rows.Count > 0 Then
                ' IIf evaluates both branches and returns Object; a DBNull cell gives 0, otherwise
                ' the stored value is converted to Double.
                YearlyHRAReceived = Convert.ToDouble(IIf(IsDBNull(dtTransportEmployeeAllowanceAnnually.Rows(0)("AllowanceReceived")), 0, dtTransportEmployeeAllowanceAnnually.Rows(0)("AllowanceReceived")))
            Else
                YearlyHRAReceived = 0
            End If
        End Get
        Set(ByVal Allowance As Double)
            ' Writes row 0 with no count check, relying on the constructor's yearly placeholder.
            dtTransportEmployeeAllowanceAnnually.Rows(0)("AllowanceReceived") = Allowance
        End Set

    End Property

    Public Property YearlyExemptedAllowance() As Double

        Get
            If dtTransportEmployeeAllowanceAnnually.Rows.Count > 0 Then
                YearlyExemptedAllowance = Convert.ToDouble(IIf(IsDBNull(dtTransportEmployeeAllowanceAnnually.Rows(0)("ExemptedAllowance")), 0, dtTransportEmployeeAllowanceAnnually.Rows(0)("ExemptedAllowance")))
            Else
                YearlyExemptedAllowance = 0
            End If
        End Get
        Set(ByVal Allowance As Double)
            dtTransportEmployeeAllowanceAnnually.Rows(0)("ExemptedAllowance") = Allowance
        End Set

    End Property

    Public Property YearlyTaxableAllowance() As Double

        Get
            If dtTransportEmployeeAllowanceAnnually.Rows.Count > 0 Then
                YearlyTaxableAllowance = Convert.ToDouble(IIf(IsDBNull(dtTransportEmployeeAllowanceAnnually.Rows(0)("TaxableAllowance")), 0, dtTransportEmployeeAllowanceAnnually.Rows(0)("TaxableAllowance")))
            Else
                YearlyTaxableAllowance = 0
            End If
        End Get
        Set(ByVal Allowance As Double)
            dtTransportEmployeeAllowanceAnnually.Rows(0)("TaxableAllowance") = Allowance
        End Set

    End Property

    ''' <summary>
    ''' Default property, so instance(i) reads this value. i is a zero-based row position in the
    ''' PeriodTypeID-ordered table, not a PeriodTypeID: with the twelve placeholders, i = 0 holds
    ''' PeriodTypeID 1 and i = 11 holds PeriodTypeID 12.
    ''' </summary>
    Default Public Property MonthlyHRAReceived(PeriodTypeID As Integer) As Double

        Get
            ' A position at or past the row count reads as 0, so i = 12 on twelve rows returns 0;
            ' a negative i passes this test and throws in Rows.
            If dtTransportEmployeeAllowanceMView.Rows.Count > PeriodTypeID Then
                MonthlyHRAReceived = Convert.ToDouble(IIf(IsDBNull(dtTransportEmployeeAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")), 0, dtTransportEmployeeAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived")))
            Else
                MonthlyHRAReceived = 0
            End If
        End Get
        Set(ByVal Allowance As Double)
            ' No range check here, so a position past the last row throws, unlike the getter.
            dtTransportEmployeeAllowanceMView.Rows(PeriodTypeID)("AllowanceReceived") = Allowance
        End Set

    End Property

    Public Property MonthlyExemptedAllowance(PeriodTypeID As Integer) As Double

        Get
            If dtTransportEmployeeAllowanceMView.Rows.Count > PeriodTypeID Then
                MonthlyExemptedAllowance = Convert.ToDouble(IIf(IsDBNull(dtTransportEmployeeAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")), 0, dtTransportEmployeeAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance")))
            Else
                MonthlyExemptedAllowance = 0
            End If
        End Get
        Set(ByVal Allowance As Double)
            dtTransportEmployeeAllowanceMView.Rows(PeriodTypeID)("ExemptedAllowance") = Allowance
        End Set

    End Property

    ''' <summary>
    ''' Same positional indexing and out-of-range behaviour as MonthlyHRAReceived, on the
    ''' TaxableAllowance column.
    ''' </summary>
    Public Property MonthlyTaxableAllowance(PeriodTypeID As Integer) As Double

        Get
            If dtTransportEmployeeAllowanceMView.Rows.Count > PeriodTypeID Then
                MonthlyTaxableAllowance = Convert.ToDouble(IIf(IsDBNull(dtTransportEmployeeAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")), 0, dtTransportEmployeeAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance")))
            Else
                MonthlyTaxableAllowance = 0
            End If
        End Get
        Set(ByVal Allowance As Double)
            dtTransportEmployeeAllowanceMView.Rows(PeriodTypeID)("TaxableAllowance") = Allowance
        End Set

    End Property

End Class
