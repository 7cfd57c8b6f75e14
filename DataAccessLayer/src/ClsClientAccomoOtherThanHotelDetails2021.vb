' Loads one accommodation-perquisite record set (a yearly row, monthly rows and a summary row)
' into DataTables and exposes each column through indexed properties for reading and editing. The
' constructor queries the tables by a parent ID, seeds default rows when none exist, and groups
' the tables into a DataSet. The properties then read and write those in-memory tables. The tables
' are Shared fields, so every instance, and the two Shared helper functions' callers, see whatever
' the most recent constructor call loaded. Edits stay in memory here, and saving them is left to
' whatever code consumes the DataSet.
Imports System.Data.SqlClient
Public Class ClsClientAccomoOtherThanHotelDetails2021
    ''' <summary>
    ''' Shared tables are overwritten by each constructor call, so creating a second instance
    ''' redirects the properties of the first one to the new data.
    ''' </summary>
    Public Shared dtAccomoOtherThanHotelAnnually As DataTable
    Public Shared dtAccomoOtherThanHotelMView As DataTable
    Public Shared dtAccomoOtherThanHotelSummary As DataTable
    Public Shared CityPopulation As DataTable
    Public DSPerquisiteAccomoOtherThanHotel As DataSet
    ''' <summary>
    ''' Cleared by the constructor when it has to invent default rows. Because it is reset to True
    ''' before the monthly check, its final value reflects only whether monthly rows existed.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    ''' <summary>
    ''' Looks up the summary ID for a parent reference. Any failure, including no matching row
    ''' (Rows(0) then throws), yields a fresh GUID, so callers always get a usable key but cannot
    ''' tell a new ID from an existing one.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("Select ID from PerquisiteAccomodationOtherThanHotelSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            Return Guid.NewGuid.ToString
        End Try
    End Function
    ''' <summary>
    ''' True when at least one row with PeriodTypeID 0 exists for the given summary ID. The annual
    ''' row uses that period value, while the monthly rows use 1 to 12.
    ''' </summary>
    Public Shared Function IsYearly(ByVal ParentRefId As String) As Boolean
        Dim dtHotelId As New Data.DataTable
        dtHotelId = ClsDLDataManager.ReturnDT("Select atr.* from PerquisiteAccomodationOtherThanHotel atr INNER JOIN PeriodType pt on atr.PeriodTypeId = pt.ID where PerquisiteAccomodationOtherThanHotelSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 Order by PeriodTypeID")
        If dtHotelId.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' ParentRefId is the summary ID used as the foreign key in every query. strUsr is written to
    ''' the audit columns of any seeded rows. A non-blank fillter replaces the city list with a
    ''' filtered one.
    ''' </summary>
    Public Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False, Optional fillter As String = "")
        DSPerquisiteAccomoOtherThanHotel = New DataSet()
        CityPopulation = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM CityPopulation ORDER BY [Order]")
        If fillter.Trim <> "" Then
            ' The filter text is inserted verbatim as the WHERE condition, so it must be a
            ' complete SQL condition over CityPopulation's columns. The unfiltered result loaded
            ' just above is discarded.
            CityPopulation = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM CityPopulation WHERE " + fillter + " ORDER BY [Order]")
        End If
        ' Single quotes are doubled so the ID forms a valid SQL string literal. The join keeps
        ' only rows whose period type exists in PeriodType.
        dtAccomoOtherThanHotelAnnually = ClsDLDataManager.ReturnDT("Select atr.* from PerquisiteAccomodationOtherThanHotel atr Inner Join PeriodType pt on atr.PeriodTypeID=pt.ID where PerquisiteAccomodationOtherThanHotelSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID=0 order by PeriodTypeID")
        ' The yearly and monthly tables come from the same database table, so distinct names are
        ' needed before both can be added to one DataSet, which rejects duplicate table names.
        dtAccomoOtherThanHotelAnnually.TableName = "PerquisiteAccomodationOtherThanHotelAnnually"
        DataPresent = True
        ' No yearly row was found, so one default row is built in memory with a new GUID, period
        ' 0, not owned, not furnished and automatic RFA on. It is not written to the database
        ' here.
        If dtAccomoOtherThanHotelAnnually.Rows.Count = 0 Then
            dtAccomoOtherThanHotelAnnually.Clear()
            dtAccomoOtherThanHotelAnnually.Rows.Add()
            dtAccomoOtherThanHotelAnnually.Rows(0).Item("PerquisiteAccomodationOtherThanHotelSummaryId") = ParentRefId
            dtAccomoOtherThanHotelAnnually.Rows(0).Item("IsAccomodationOwnedByEmployer") = 0
            dtAccomoOtherThanHotelAnnually.Rows(0).Item("IsAccomodationFurnished") = 0
            dtAccomoOtherThanHotelAnnually.Rows(0).Item("IsRFAAuto") = 1
            dtAccomoOtherThanHotelAnnually.Rows(0).Item("PeriodTypeID") = 0
            dtAccomoOtherThanHotelAnnually.Rows(0).Item("ID") = Guid.NewGuid.ToString
            dtAccomoOtherThanHotelAnnually.Rows(0).Item("CreatedBy") = strUsr
            dtAccomoOtherThanHotelAnnually.Rows(0).Item("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            dtAccomoOtherThanHotelAnnually.Rows(0).Item("UpdatedBy") = strUsr
            dtAccomoOtherThanHotelAnnually.Rows(0).Item("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If

        ' PeriodTypeID > 0 selects the monthly rows, ordered so that row position follows the
        ' period number.
        dtAccomoOtherThanHotelMView = ClsDLDataManager.ReturnDT("Select ahr.* from PerquisiteAccomodationOtherThanHotel ahr Inner Join PeriodType pt on ahr.PeriodTypeId=pt.ID where PerquisiteAccomodationOtherThanHotelSummaryId='" & Replace(ParentRefId, "'", "''") & "' And PeriodTypeID > 0 order By PeriodTypeID")
        dtAccomoOtherThanHotelMView.TableName = "PerquisiteAccomodationOtherThanHotel"
        DataPresent = True
        ' With no monthly rows, twelve defaults are created in period order 1 to 12. Row position
        ' index-1 therefore holds period index, for example position 0 holds period 1 and position
        ' 11 holds period 12.
        If dtAccomoOtherThanHotelMView.Rows.Count = 0 Then

            dtAccomoOtherThanHotelMView.Clear()
            For index As Integer = 1 To 12
                dtAccomoOtherThanHotelMView.Rows.Add()
                dtAccomoOtherThanHotelMView.Rows(index - 1).Item("PerquisiteAccomodationOtherThanHotelSummaryId") = ParentRefId
                dtAccomoOtherThanHotelMView.Rows(index - 1).Item("IsAccomodationOwnedByEmployer") = 0
                dtAccomoOtherThanHotelMView.Rows(index - 1).Item("IsAccomodationFurnished") = 0
                dtAccomoOtherThanHotelMView.Rows(index - 1).Item("IsRFAAuto") = 1
                dtAccomoOtherThanHotelMView.Rows(index - 1).Item("PeriodTypeID") = index
                dtAccomoOtherThanHotelMView.Rows(index - 1).Item("ID") = Guid.NewGuid.ToString
                dtAccomoOtherThanHotelMView.Rows(index - 1).Item("CreatedBy") = strUsr
                dtAccomoOtherThanHotelMView.Rows(index - 1).Item("CreatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                dtAccomoOtherThanHotelMView.Rows(index - 1).Item("UpdatedBy") = strUsr
                dtAccomoOtherThanHotelMView.Rows(index - 1).Item("UpdatedDate") = ConvertDateForSQL(Date.Now.ToShortDateString)
                DataPresent = False
            Next
        End If
        ' Keyed on Id rather than ParentRefId, so it normally returns zero or one row. The summary
        ' properties below are only meaningful at index 0.
        dtAccomoOtherThanHotelSummary = ClsDLDataManager.ReturnDT("Select * from PerquisiteAccomodationOtherThanHotelSummary where Id='" & Replace(ParentRefId, "'", "''") & "'")

        ' This instance's DataSet holds the three tables loaded by this call. The Shared fields
        ' point at the same table objects, so edits made through the properties show up here.
        DSPerquisiteAccomoOtherThanHotel.Tables.Add(dtAccomoOtherThanHotelAnnually)
        DSPerquisiteAccomoOtherThanHotel.Tables.Add(dtAccomoOtherThanHotelMView)
        DSPerquisiteAccomoOtherThanHotel.Tables.Add(dtAccomoOtherThanHotelSummary)
    End Sub
    Public ReadOnly Property CityPopulationFillerGetSet() As DataTable
        Get
            Return CityPopulation
        End Get
    End Property
    ''' <summary>
    ''' Default indexed property, so instance(i) reads or writes this column. As in every monthly
    ''' property, the argument is a zero-based row position in the monthly table, not the stored
    ''' PeriodTypeID. With periods 1 to 12 present, argument 0 addresses period 1.
    ''' </summary>
    Default Public Property IsAccomodationOwnedByEmployerMonthly(ByVal PeriodTypeID As Integer) As Double
        Get
            ' Out-of-range positions and DBNull both read as 0, so a missing month looks the same
            ' as a stored zero.
            If dtAccomoOtherThanHotelMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("IsAccomodationOwnedByEmployer")), 0, dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("IsAccomodationOwnedByEmployer")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Setters do no range check, so a position at or past Rows.Count throws instead of
            ' adding a row.
            dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("IsAccomodationOwnedByEmployer") = value

        End Set
    End Property
    Public Property IsAccomodationFurnishedMonthly(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomoOtherThanHotelMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("IsAccomodationFurnished")), 0, dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("IsAccomodationFurnished")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("IsAccomodationFurnished") = value
        End Set
    End Property

    Public Property CityPopulationIdMonthly(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomoOtherThanHotelMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("CityPopulationId")), 0, dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("CityPopulationId")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Negative city IDs are clamped to 0, the same value the getter reports for an unset
            ' or missing row.
            If value < 0 Then
                value = 0
            End If
            dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("CityPopulationId") = value

        End Set
    End Property
    Public Property SalaryMonthly(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomoOtherThanHotelMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("Salary")), 0, dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("Salary")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("Salary") = value
        End Set
    End Property
    Public Property RentOfAccomodationOrLicenceFeeMonthly(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomoOtherThanHotelMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("RentOfAccomodationOrLicenceFee")), 0, dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("RentOfAccomodationOrLicenceFee")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("RentOfAccomodationOrLicenceFee") = value
        End Set
    End Property
    Public Property CostOfFurnitureMonthly(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomoOtherThanHotelMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("CostOfFurniture")), 0, dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("CostOfFurniture")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("CostOfFurniture") = value
        End Set
    End Property
    Public Property HireChargeOfFurnitureMonthly(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomoOtherThanHotelMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("HireChargeOfFurniture")), 0, dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("HireChargeOfFurniture")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("HireChargeOfFurniture") = value
        End Set
    End Property
    Public Property AmountRecoveredMonthly(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomoOtherThanHotelMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("AmountRecovered")), 0, dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("AmountRecovered")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("AmountRecovered") = value
        End Set
    End Property
    Public Property PerquisiteValueMonthly(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomoOtherThanHotelMView.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("PerquisiteValue")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("PerquisiteValue") = value
        End Set
    End Property
    ''' <summary>
    ''' DBNull reads as False. Seeded rows start with 1, so a freshly created month reads True.
    ''' </summary>
    Public Property IsRFAAuto(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtAccomoOtherThanHotelMView.Rows.Count > PeriodTypeID Then
                Return CBool(IIf(IsDBNull(dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("IsRFAAuto")), 0, dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("IsRFAAuto")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            dtAccomoOtherThanHotelMView.Rows(PeriodTypeID).Item("IsRFAAuto") = value
        End Set
    End Property
    ''' <summary>
    ''' The summary properties index the summary table. Since it holds at most the one row matched
    ''' by Id, any argument other than 0 reads the default value.
    ''' </summary>
    Public Property InnerWhetherAccomPY(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtAccomoOtherThanHotelSummary.Rows.Count > PeriodTypeID Then
                Return CBool(IIf(IsDBNull(dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerWhetherAccomPY")), 0, dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerWhetherAccomPY")))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Write errors, for example when no summary row exists or the column rejects the
            ' value, are ignored, so the assignment silently has no effect.
            Try
                dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerWhetherAccomPY") = value
            Catch ex As Exception

            End Try
        End Set
    End Property

    Public Property InnerFinYear(ByVal PeriodTypeID As Integer) As Integer
        Get
            If dtAccomoOtherThanHotelSummary.Rows.Count > PeriodTypeID Then
                ' The value passes through CShort before widening to Integer, so a stored year
                ' outside the Short range throws an overflow instead of returning.
                Return CShort(IIf(IsDBNull(dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerFinYear")), 0, dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerFinYear")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            ' Unlike the neighbouring summary setters, this one has no Try block, so writing when
            ' no summary row exists raises an exception to the caller.
            dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerFinYear") = value
        End Set
    End Property
    Public Property InnerValFirstFY(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomoOtherThanHotelSummary.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerValFirstFY")), 0, dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerValFirstFY")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            Try
                dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerValFirstFY") = value

            Catch ex As Exception

            End Try
        End Set
    End Property
    ''' <summary>
    ''' Read-default and write-ignore behaviour matches the other summary properties: no row gives
    ''' 0, and a failed write is dropped.
    ''' </summary>
    Public Property CostOfInflation(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomoOtherThanHotelSummary.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("CostOfInflation")), 0, dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("CostOfInflation")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            Try
                dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("CostOfInflation") = value

            Catch ex As Exception

            End Try
        End Set
    End Property
    Public Property InnerIndxedValPerqFY(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomoOtherThanHotelSummary.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerIndxedValPerqFY")), 0, dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerIndxedValPerqFY")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)

            Try
                dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerIndxedValPerqFY") = value

            Catch ex As Exception

            End Try
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as the other summary columns, reading 0 when the summary row is absent or the
    ''' value is DBNull.
    ''' </summary>
    Public Property InnerValOfPerqsite(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtAccomoOtherThanHotelSummary.Rows.Count > PeriodTypeID Then
                Return CDbl(IIf(IsDBNull(dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerValOfPerqsite")), 0, dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerValOfPerqsite")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            Try
                dtAccomoOtherThanHotelSummary.Rows(PeriodTypeID).Item("InnerValOfPerqsite") = value

            Catch ex As Exception

            End Try
        End Set
    End Property
End Class
