''' <summary>
''' Holds the house rent allowance figures for one summary record and the salary totals behind them,
''' as ADO.NET DataTables kept in Shared fields. One constructor fills the three salary tables from
''' ScheduleSSalaryDetail for a ScheduleSId. The other fills the city types and the annual
''' (PeriodTypeID 0) and monthly (PeriodTypeID above 0) AllowanceHouseRent rows, building blank rows
''' when none exist, and groups them in the instance DataSet. The properties read and write single
''' cells of those tables: Yearly ones use row 0 of the annual table, indexed ones use the row at
''' the given position. Because the tables are Shared, every instance sees whichever constructor ran
''' last, and a property throws until the constructor that fills its table has run.
''' </summary>
Public Class ClsClientAllowanceHRDetails2021
    ''' <summary>
    ''' Monthly AllowanceHouseRent rows ordered by PeriodTypeID; the indexed properties address them
    ''' by zero-based row position.
    ''' </summary>
    Public Shared dtClientAllowanceHR2021 As DataTable
    ''' <summary>
    ''' Annual AllowanceHouseRent row; after the five-argument constructor it holds exactly one row,
    ''' which the Yearly properties read as row 0.
    ''' </summary>
    Public Shared dtClientAllowanceHRAnnually2021 As DataTable
    ''' <summary>
    ''' One row of sums over every salary detail of the ScheduleSId, annual and monthly together, or
    ''' zeros when there are none.
    ''' </summary>
    Public Shared dtBasicSalaryAnnuallySum As DataTable
    ''' <summary>
    ''' One row of sums over the monthly salary details only, or zeros when there are none.
    ''' </summary>
    Public Shared dtBasicSalaryMonthlySum As DataTable
    ''' <summary>
    ''' One row per monthly salary detail, ordered by PeriodTypeID, read by the indexed GetMonthly
    ''' properties.
    ''' </summary>
    Public Shared dtBasicSalaryMonthlyAll As DataTable
    Public Shared dtCityTypes As DataTable
    ''' <summary>
    ''' Per instance, unlike the tables; only the five-argument constructor fills it.
    ''' </summary>
    Public DSAllowanceHR As New DataSet
    ''' <summary>
    ''' Starts True, so it reads True before any allowance load.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent() As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    ''' <summary>
    ''' Returns the AllowanceHouseRentSummary ID for a ParentRefId. Any failure, including no
    ''' matching row (Rows(0) then throws), returns a fresh GUID string instead of an error, so the
    ''' caller always gets an ID.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            ' Single quotes are doubled so the value stays inside the SQL string literal.
            Return ClsDLDataManager.ReturnDT("SELECT ID FROM AllowanceHouseRentSummary WHERE ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            Return Guid.NewGuid.ToString
        End Try
    End Function

    ''' <summary>
    ''' A summary not yet computed counts as auto; a computed one returns its IsAuto flag. No row, a
    ''' DBNull flag (CBool throws on it) or any query error also yields True.
    ''' </summary>
    Public Shared Function IsAutoCalculation(ByVal ParentRefId As String) As Boolean
        Try
            If Not CBool(ClsDLDataManager.ReturnDT("SELECT IsAllowanceComputed FROM AllowanceHouseRentSummary WHERE ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("IsAllowanceComputed")) Then
                Return True
            Else
                Return CBool(ClsDLDataManager.ReturnDT("SELECT IsAuto FROM AllowanceHouseRentSummary WHERE ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("IsAuto"))
            End If
        Catch ex As Exception
            Return True
        End Try

    End Function

    ''' <summary>
    ''' True when the summary already has an annual row, the same row the five-argument constructor
    ''' loads into dtClientAllowanceHRAnnually2021; no rows gives False.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dt As New DataTable
        dt = ClsDLDataManager.ReturnDT("SELECT ahr.* FROM AllowanceHouseRent ahr INNER JOIN PeriodType pt on ahr.PeriodTypeId=pt.ID WHERE AllowanceHouseRentSummaryId='" & Replace(ParentRefId, "'", "''") & "' AND PeriodTypeID=0 ORDER BY PeriodTypeID")
        If dt.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Loads only the three salary tables and leaves the allowance tables, DSAllowanceHR and
    ''' DataPresent untouched.
    ''' </summary>
    Public Sub New(ByVal SalaryID As String, ByVal PeriodTypeID As Integer, Optional Revised As Boolean = False)
        ' IF EXISTS yields a row of zeros instead of a SUM row of NULLs when nothing matches, so
        ' the GetYearly properties always find row 0. The SUM has no PeriodTypeID filter, so it
        ' totals annual and monthly details.
        dtBasicSalaryAnnuallySum = ClsDLDataManager.ReturnDT("IF EXISTS(SELECT * FROM ScheduleSSalaryDetail ssd INNER JOIN PeriodType pt on ssd.PeriodTypeID=pt.ID WHERE ScheduleSId='" & Replace(SalaryID, "'", "''") & "') SELECT SUM(ssd.BasicSalary) AS BasicSalary, SUM(ssd.DearnessAllowanceInTerms) AS DearnessAllowanceInTerms, SUM(ssd.CommissionTurnoverPercentage) AS CommissionTurnoverPercentage FROM ScheduleSSalaryDetail ssd WHERE ScheduleSId='" & Replace(SalaryID, "'", "''") & "' ELSE SELECT 0 AS BasicSalary, 0 AS DearnessAllowanceInTerms, 0 AS CommissionTurnoverPercentage")
        ' Both the test and the SUM keep PeriodTypeID above 0. Example: details of 1000 for period
        ' 0 and 100 for each of periods 1 to 12 give 2200 in the annual sum and 1200 here.
        dtBasicSalaryMonthlySum = ClsDLDataManager.ReturnDT("IF EXISTS(SELECT * FROM ScheduleSSalaryDetail ssd INNER JOIN PeriodType pt on ssd.PeriodTypeID=pt.ID WHERE ScheduleSId='" & Replace(SalaryID, "'", "''") & "' AND PeriodTypeID > 0) SELECT SUM(ssd.BasicSalary) AS BasicSalary, SUM(ssd.DearnessAllowanceInTerms) AS DearnessAllowanceInTerms, SUM(ssd.CommissionTurnoverPercentage) AS CommissionTurnoverPercentage FROM ScheduleSSalaryDetail ssd WHERE ScheduleSId='" & Replace(SalaryID, "'", "''") & "' AND ssd.PeriodTypeID > 0 ELSE SELECT 0 AS BasicSalary, 0 AS DearnessAllowanceInTerms, 0 AS CommissionTurnoverPercentage")
        ' No zero fallback here: with no monthly details the table is empty and every indexed
        ' GetMonthly getter returns 0.
        dtBasicSalaryMonthlyAll = ClsDLDataManager.ReturnDT("SELECT ssd.BasicSalary, ssd.DearnessAllowanceInTerms, ssd.CommissionTurnoverPercentage FROM ScheduleSSalaryDetail ssd INNER JOIN PeriodType pt on ssd.PeriodTypeID=pt.ID WHERE ScheduleSId='" & Replace(SalaryID, "'", "''") & "' AND PeriodTypeID > 0 ORDER BY PeriodTypeID")
    End Sub


    ''' <summary>
    ''' Loads the allowance tables for one AllowanceHouseRentSummaryId, builds default rows where
    ''' the database has none, and registers the three tables in DSAllowanceHR. strUser fills the
    ''' audit columns of built rows only.
    ''' </summary>
    Public Sub New(ByVal ParentRefId As String, ByVal PeriodTypeID As Integer, ByVal Yearly As Boolean, ByVal strUser As String, Optional Revised As Boolean = False)
        ' The CityTypeId columns hold one of these IDs, or 0 on built rows.
        dtCityTypes = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM CityType")
        ' Distinct table names let the three tables sit in one DataSet, which rejects duplicate
        ' names, and let callers find them by name.
        dtCityTypes.TableName = "CityType"

        DataPresent = True
        dtClientAllowanceHRAnnually2021 = ClsDLDataManager.ReturnDT("SELECT ahr.* FROM AllowanceHouseRent ahr INNER JOIN PeriodType pt on ahr.PeriodTypeId=pt.ID WHERE AllowanceHouseRentSummaryId='" & Replace(ParentRefId, "'", "''") & "' AND PeriodTypeID=0 ORDER BY PeriodTypeID")
        dtClientAllowanceHRAnnually2021.TableName = "AllowanceHouseRentAnnually"
        ' An empty result still carries the query's columns, so a default annual row can be filled
        ' in place. It exists only in memory until saved.
        If dtClientAllowanceHRAnnually2021.Rows.Count = 0 Then
            dtClientAllowanceHRAnnually2021.Clear()
            dtClientAllowanceHRAnnually2021.Rows.Add()
            dtClientAllowanceHRAnnually2021.Rows(0)("AllowanceHouseRentSummaryId") = ParentRefId
            dtClientAllowanceHRAnnually2021.Rows(0)("PeriodTypeID") = 0
            ' Each built row gets its own GUID as ID.
            dtClientAllowanceHRAnnually2021.Rows(0)("ID") = Guid.NewGuid.ToString
            dtClientAllowanceHRAnnually2021.Rows(0)("CityTypeId") = 0
            dtClientAllowanceHRAnnually2021.Rows(0)("CreatedBy") = strUser
            dtClientAllowanceHRAnnually2021.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtClientAllowanceHRAnnually2021.Rows(0)("UpdatedBy") = strUser
            dtClientAllowanceHRAnnually2021.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If

        DataPresent = True
        dtClientAllowanceHR2021 = ClsDLDataManager.ReturnDT("SELECT ahr.* FROM AllowanceHouseRent ahr INNER JOIN PeriodType pt on ahr.PeriodTypeId=pt.ID WHERE AllowanceHouseRentSummaryId='" & Replace(ParentRefId, "'", "''") & "' AND PeriodTypeID > 0 ORDER BY PeriodTypeID")
        dtClientAllowanceHR2021.TableName = "AllowanceHouseRent"
        ' With no monthly rows, twelve are built with PeriodTypeID 1 to 12 at positions 0 to 11,
        ' so the row at index k holds period k+1.
        If dtClientAllowanceHR2021.Rows.Count = 0 Then
            dtClientAllowanceHR2021.Clear()
            For i As Integer = 1 To 12
                ' Rows.Add() appends a blank row, and Rows(i - 1) then fills it; on the third pass
                ' i = 3 fills row 2 with PeriodTypeID 3.
                dtClientAllowanceHR2021.Rows.Add()
                dtClientAllowanceHR2021.Rows(i - 1)("AllowanceHouseRentSummaryId") = ParentRefId
                dtClientAllowanceHR2021.Rows(i - 1)("PeriodTypeID") = i
                dtClientAllowanceHR2021.Rows(i - 1)("ID") = Guid.NewGuid.ToString
                dtClientAllowanceHR2021.Rows(i - 1)("CityTypeId") = 0
                dtClientAllowanceHR2021.Rows(i - 1)("CreatedBy") = strUser
                dtClientAllowanceHR2021.Rows(i - 1)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
                dtClientAllowanceHR2021.Rows(i - 1)("UpdatedBy") = strUser
                dtClientAllowanceHR2021.Rows(i - 1)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)

                ' DataPresent ends False when the monthly rows had to be built and True when they
                ' were loaded.
                DataPresent = False
            Next
        End If


        ' Tables.Add throws for a table that already belongs to another DataSet; each table here
        ' was just created by this constructor's query. The Shared fields and the DataSet
        ' reference the same table objects, so the setters change what DSAllowanceHR holds.
        DSAllowanceHR.Tables.Add(dtCityTypes)
        DSAllowanceHR.Tables.Add(dtClientAllowanceHRAnnually2021)
        DSAllowanceHR.Tables.Add(dtClientAllowanceHR2021)

    End Sub

    ''' <summary>
    ''' The same table object as the CityType table in DSAllowanceHR.
    ''' </summary>
    Public ReadOnly Property ddlistCitytypes() As DataTable
        Get
            Return dtCityTypes
        End Get
    End Property

    ''' <summary>
    ''' Total basic salary over all periods. IIf maps DBNull to 0 before CDbl sees it; IIf evaluates
    ''' both arguments, which only costs an extra read here. Throws if the three-argument
    ''' constructor has not run.
    ''' </summary>
    Public ReadOnly Property GetYearlyBasic() As Double
        Get
            If dtBasicSalaryAnnuallySum.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtBasicSalaryAnnuallySum.Rows(0)("BasicSalary")), 0, dtBasicSalaryAnnuallySum.Rows(0)("BasicSalary")))
            Else
                Return 0
            End If

        End Get
    End Property

    ''' <summary>
    ''' Same row as GetYearlyBasic, total DearnessAllowanceInTerms.
    ''' </summary>
    Public ReadOnly Property GetYearlyDearnessAllowanceInTerms() As Double
        Get

            If dtBasicSalaryAnnuallySum.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtBasicSalaryAnnuallySum.Rows(0)("DearnessAllowanceInTerms")), 0, dtBasicSalaryAnnuallySum.Rows(0)("DearnessAllowanceInTerms")))
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same row, total CommissionTurnoverPercentage.
    ''' </summary>
    Public ReadOnly Property GetYearlyCommissionTurnoverPercentage() As Double
        Get
            If dtBasicSalaryAnnuallySum.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtBasicSalaryAnnuallySum.Rows(0)("CommissionTurnoverPercentage")), 0, dtBasicSalaryAnnuallySum.Rows(0)("CommissionTurnoverPercentage")))
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' CityTypeId of the annual row as a Double, 0 when null. The setter has no row check and
    ''' relies on the five-argument constructor having built or loaded row 0.
    ''' </summary>
    Public Property YearlyddlistCitytypes() As Double
        Get
            If dtClientAllowanceHRAnnually2021.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHRAnnually2021.Rows(0)("CityTypeId")), 0, dtClientAllowanceHRAnnually2021.Rows(0)("CityTypeId")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHRAnnually2021.Rows(0)("CityTypeId") = value
        End Set
    End Property

    ''' <summary>
    ''' HraReceived of the annual row, 0 when null; the setter writes the Double into the cell
    ''' without a check.
    ''' </summary>
    Public Property YearlyHRAReceived() As Double
        Get
            If dtClientAllowanceHRAnnually2021.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHRAnnually2021.Rows(0)("HraReceived")), 0, dtClientAllowanceHRAnnually2021.Rows(0)("HraReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHRAnnually2021.Rows(0)("HraReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' RentPaid of the annual row, with the same null and row-0 rules.
    ''' </summary>
    Public Property YearlyRentPaid() As Double
        Get
            If dtClientAllowanceHRAnnually2021.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHRAnnually2021.Rows(0)("RentPaid")), 0, dtClientAllowanceHRAnnually2021.Rows(0)("RentPaid")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHRAnnually2021.Rows(0)("RentPaid") = value
        End Set
    End Property

    ''' <summary>
    ''' BasicSalary stored on the annual allowance row, separate from the summed salary in
    ''' GetYearlyBasic.
    ''' </summary>
    Public Property YearlyBasicSalary() As Double
        Get
            If dtClientAllowanceHRAnnually2021.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHRAnnually2021.Rows(0)("BasicSalary")), 0, dtClientAllowanceHRAnnually2021.Rows(0)("BasicSalary")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHRAnnually2021.Rows(0)("BasicSalary") = value
        End Set
    End Property

    ''' <summary>
    ''' DearnessAllowance on the annual allowance row, 0 when null.
    ''' </summary>
    Public Property YearlyDearnessAllowance() As Double
        Get
            If dtClientAllowanceHRAnnually2021.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHRAnnually2021.Rows(0)("DearnessAllowance")), 0, dtClientAllowanceHRAnnually2021.Rows(0)("DearnessAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHRAnnually2021.Rows(0)("DearnessAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' CommissionAsFixedPercentageOfTurnOver on the annual allowance row, 0 when null.
    ''' </summary>
    Public Property YearlyCommissionAsFixedPercentageOfTurnOver() As Double
        Get
            If dtClientAllowanceHRAnnually2021.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHRAnnually2021.Rows(0)("CommissionAsFixedPercentageOfTurnOver")), 0, dtClientAllowanceHRAnnually2021.Rows(0)("CommissionAsFixedPercentageOfTurnOver")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHRAnnually2021.Rows(0)("CommissionAsFixedPercentageOfTurnOver") = value
        End Set
    End Property

    ''' <summary>
    ''' ExemptedAllowance on the annual row; these properties only store it and do no calculation.
    ''' </summary>
    Public Property YearlyExemptedAllowance() As Double
        Get
            If dtClientAllowanceHRAnnually2021.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHRAnnually2021.Rows(0)("ExemptedAllowance")), 0, dtClientAllowanceHRAnnually2021.Rows(0)("ExemptedAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHRAnnually2021.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' TaxableAllowance on the annual row; it is stored as given, not derived from
    ''' ExemptedAllowance.
    ''' </summary>
    Public Property YearlyTaxableAllowance() As Double
        Get
            If dtClientAllowanceHRAnnually2021.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHRAnnually2021.Rows(0)("TaxableAllowance")), 0, dtClientAllowanceHRAnnually2021.Rows(0)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHRAnnually2021.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' Takes a zero-based row position, not a PeriodTypeID value: index 0 is the lowest monthly
    ''' period loaded. Any index at or past the row count returns 0, so with 12 rows index 12 gives
    ''' 0. A negative index passes the check and throws.
    ''' </summary>
    Public ReadOnly Property GetMonthlyBasic(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtBasicSalaryMonthlyAll.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtBasicSalaryMonthlyAll.Rows(PeriodTypeID)("BasicSalary")), 0, dtBasicSalaryMonthlyAll.Rows(PeriodTypeID)("BasicSalary")))
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same row rules as the indexed GetMonthlyBasic, reading DearnessAllowanceInTerms.
    ''' </summary>
    Public ReadOnly Property GetMonthlyDearnessAllowanceInTerms(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtBasicSalaryMonthlyAll.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtBasicSalaryMonthlyAll.Rows(PeriodTypeID)("DearnessAllowanceInTerms")), 0, dtBasicSalaryMonthlyAll.Rows(PeriodTypeID)("DearnessAllowanceInTerms")))
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same row rules, reading CommissionTurnoverPercentage.
    ''' </summary>
    Public ReadOnly Property GetMonthlyCommissionTurnoverPercentage(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtBasicSalaryMonthlyAll.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtBasicSalaryMonthlyAll.Rows(PeriodTypeID)("CommissionTurnoverPercentage")), 0, dtBasicSalaryMonthlyAll.Rows(PeriodTypeID)("CommissionTurnoverPercentage")))
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' The parameterless overload reads the monthly-only sum, not a single row.
    ''' </summary>
    Public ReadOnly Property GetMonthlyBasic() As Double
        Get
            If dtBasicSalaryMonthlySum.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtBasicSalaryMonthlySum.Rows(0)("BasicSalary")), 0, dtBasicSalaryMonthlySum.Rows(0)("BasicSalary")))
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Monthly-only total of DearnessAllowanceInTerms, 0 when null.
    ''' </summary>
    Public ReadOnly Property GetMonthlyDearnessAllowanceInTerms() As Double
        Get
            If dtBasicSalaryMonthlySum.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtBasicSalaryMonthlySum.Rows(0)("DearnessAllowanceInTerms")), 0, dtBasicSalaryMonthlySum.Rows(0)("DearnessAllowanceInTerms")))
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Monthly-only total of CommissionTurnoverPercentage, 0 when null.
    ''' </summary>
    Public ReadOnly Property GetMonthlyCommissionTurnoverPercentage() As Double
        Get
            If dtBasicSalaryMonthlySum.Rows.Count > 0 Then
                Return CDbl(IIf(IsDBNull(dtBasicSalaryMonthlySum.Rows(0)("CommissionTurnoverPercentage")), 0, dtBasicSalaryMonthlySum.Rows(0)("CommissionTurnoverPercentage")))
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' The indexed form of ddlistCitytypes: it gets and sets CityTypeId on the monthly row at that
    ''' position, not the city list.
    ''' </summary>
    Public Property ddlistCitytypes(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientAllowanceHR2021.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHR2021.Rows(PeriodTypeID)("CityTypeId")), 0, dtClientAllowanceHR2021.Rows(PeriodTypeID)("CityTypeId")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' The setters skip the count check, so an index outside 0 to Count-1 throws instead of
            ' being ignored.
            dtClientAllowanceHR2021.Rows(PeriodTypeID)("CityTypeId") = value
        End Set
    End Property

    ''' <summary>
    ''' HraReceived of the monthly row at the given position, 0 when null or out of range.
    ''' </summary>
    Public Property txtHraReceived(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientAllowanceHR2021.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHR2021.Rows(PeriodTypeID)("HraReceived")), 0, dtClientAllowanceHR2021.Rows(PeriodTypeID)("HraReceived")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHR2021.Rows(PeriodTypeID)("HraReceived") = value
        End Set
    End Property

    ''' <summary>
    ''' RentPaid of the monthly row at the given position; the getter and setter use the same index
    ''' rules.
    ''' </summary>
    Public Property txtRentPaid(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientAllowanceHR2021.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHR2021.Rows(PeriodTypeID)("RentPaid")), 0, dtClientAllowanceHR2021.Rows(PeriodTypeID)("RentPaid")))
            Else
                Return 0
            End If

        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHR2021.Rows(PeriodTypeID)("RentPaid") = value
        End Set
    End Property

    ''' <summary>
    ''' BasicSalary stored on the monthly allowance row, separate from the salary detail read by
    ''' GetMonthlyBasic.
    ''' </summary>
    Public Property txtBasicSalary(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientAllowanceHR2021.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHR2021.Rows(PeriodTypeID)("BasicSalary")), 0, dtClientAllowanceHR2021.Rows(PeriodTypeID)("BasicSalary")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHR2021.Rows(PeriodTypeID)("BasicSalary") = value
        End Set
    End Property

    ''' <summary>
    ''' DearnessAllowance of the monthly row, 0 when null.
    ''' </summary>
    Public Property txtDearnessAllowance(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientAllowanceHR2021.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHR2021.Rows(PeriodTypeID)("DearnessAllowance")), 0, dtClientAllowanceHR2021.Rows(PeriodTypeID)("DearnessAllowance")))

            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHR2021.Rows(PeriodTypeID)("DearnessAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' CommissionAsFixedPercentageOfTurnOver of the monthly row, 0 when null.
    ''' </summary>
    Public Property txtCommissionAsFixedPercentageOfTurnOver(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientAllowanceHR2021.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHR2021.Rows(PeriodTypeID)("CommissionAsFixedPercentageOfTurnOver")), 0, dtClientAllowanceHR2021.Rows(PeriodTypeID)("CommissionAsFixedPercentageOfTurnOver")))

            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHR2021.Rows(PeriodTypeID)("CommissionAsFixedPercentageOfTurnOver") = value
        End Set
    End Property

    ''' <summary>
    ''' Maps to the ExemptedAllowance column of the monthly row.
    ''' </summary>
    Public Property txtExmpHRA(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientAllowanceHR2021.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHR2021.Rows(PeriodTypeID)("ExemptedAllowance")), 0, dtClientAllowanceHR2021.Rows(PeriodTypeID)("ExemptedAllowance")))

            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHR2021.Rows(PeriodTypeID)("ExemptedAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' Maps to the TaxableAllowance column of the monthly row; like the others it stores the value
    ''' without deriving it.
    ''' </summary>
    Public Property txtTaxHRA(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtClientAllowanceHR2021.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtClientAllowanceHR2021.Rows(PeriodTypeID)("TaxableAllowance")), 0, dtClientAllowanceHR2021.Rows(PeriodTypeID)("TaxableAllowance")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtClientAllowanceHR2021.Rows(PeriodTypeID)("TaxableAllowance") = value
        End Set
    End Property

End Class
