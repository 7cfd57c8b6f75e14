' Builds an in-memory working copy of the perquisite summaries for one salary id. The constructor
' runs one SELECT per category against that category's summary table. It keeps each result in a
' public instance field and adds the same DataTable objects to DSSalaryPerquisite, in a fixed
' order. Where a category has no saved row, it creates an unsaved default row holding a new GUID,
' the caller's user name and today's date, so every table leaves the constructor with at least one
' row. The typed properties then read and write row 0 of those fields directly, turning DBNull
' into False or 0, and never compute one column from another. Construction must finish before any
' property is used, and nothing here writes back to the database.
Imports Telerik.WinControls.UI
''' <summary>
''' Loads one summary row per perquisite category for a salary id and creates an in-memory default
''' row where none is saved. Each category exposes four typed properties: IsComp on
''' IsPerquisiteComputed, EmpExp on ExpenseByEmployer, AmoRec on AmountReceivedFromEmployee and
''' TaxPer on TaxablePerquisites. All of them act on row 0 of their table only.
''' </summary>
Public Class ClsClientSalaryPerquisiteDetails2021
    
    ''' <summary>
    ''' Holds the 26 summary tables for one salary id, added in the constructor in declaration
    ''' order. The properties below do not go through this DataSet; they go straight to the
    ''' instance fields.
    ''' </summary>
    Public DSSalaryPerquisite As New DataSet
    ''' <summary>
    ''' These tables belong to each instance, like DSSalaryPerquisite, and are the same tables added
    ''' to it. A constructor call fills only the new instance's 26 tables, so an earlier instance's
    ''' properties keep reading and writing the tables of its own salary id.
    ''' </summary>
    Public DtPerquisiteAccomodationHotelSummary As DataTable
    ''' <summary>
    ''' Backs the four OtherThanHotel properties. Because the field is public, a caller can assign
    ''' another table to it. Those properties then follow the new table, while DSSalaryPerquisite
    ''' keeps the table the constructor added.
    ''' </summary>
    Public DtPerquisiteAccomodationOtherThanHotelSummary As DataTable
    ''' <summary>
    ''' After construction this holds either every saved DomesticServant summary row for the salary
    ''' id or exactly one default row. Only the first row is reachable through the properties.
    ''' </summary>
    Public DtPerquisiteDomesticServantSummary As DataTable
    ''' <summary>
    ''' Outside the constructor, only the four GasWaterElectricity properties use this table.
    ''' </summary>
    Public DtPerquisiteGasWaterElectricitySummary As DataTable
    ''' <summary>
    ''' The Education properties go through this field, not through DSSalaryPerquisite. The two
    ''' views therefore agree only while the field still points at the table the constructor added.
    ''' </summary>
    Public DtPerquisiteEducationSummary As DataTable
    ''' <summary>
    ''' Its rows are matched by ParentRefId alone, like every other table here; the query applies no
    ''' period or year filter.
    ''' </summary>
    Public DtPerquisiteLeaveTravelConcessionSummary As DataTable
    ''' <summary>
    ''' Stays Nothing until the EmployerObligation block of the constructor assigns the table
    ''' returned by ReturnDT.
    ''' </summary>
    Public DtPerquisiteEmployerObligationSummary As DataTable
    ''' <summary>
    ''' The class never creates this DataTable itself. It takes the table ReturnDT returns and only
    ''' adds a row to it when it comes back empty.
    ''' </summary>
    Public DtPerquisiteEmployeeAssuranceSummary As DataTable
    ''' <summary>
    ''' Backs the InterestFreeConcessionalLoan properties. They store amounts exactly as given; this
    ''' class does no interest or other calculation.
    ''' </summary>
    Public DtPerquisiteInterestFreeConcessionalLoanSummary As DataTable
    ''' <summary>
    ''' Kept separate from DtPerquisiteMovableAssetSummary, so a value set through a
    ''' UseOfMovableAsset property never shows up in the MovableAsset properties.
    ''' </summary>
    Public DtPerquisiteUseOfMovableAssetSummary As DataTable
    ''' <summary>
    ''' The MovableAsset category is loaded right after the use-of-movable-asset category. Each of
    ''' the two blocks tests its own row count.
    ''' </summary>
    Public DtPerquisiteMovableAssetSummary As DataTable
    ''' <summary>
    ''' Holds rows of PerquisiteMedicalIndiaSummary.
    ''' ClsClientMedicalIndiaPerquisiteDetails2021.GetParentRefIDBySalaryID queries that same table
    ''' by ParentRefId to find a summary ID.
    ''' </summary>
    Public DtPerquisiteMedicalIndiaSummary As DataTable
    ''' <summary>
    ''' The medical-outside-India rows, kept in their own table and backing the four
    ''' MedicalOutsideIndia properties.
    ''' </summary>
    Public DtPerquisiteMedicalOutsideIndiaSummary As DataTable
    ''' <summary>
    ''' Backs the Car properties. Only Rows(0) is read or written, so any further saved Car row for
    ''' the salary id is carried along but never used.
    ''' </summary>
    Public DtPerquisiteCarSummary As DataTable
    ''' <summary>
    ''' This is the only table whose default row also fills IsOfficial and IsOfficialAndPrivate. Its
    ''' schema must therefore carry both columns whenever no row is saved for the salary id.
    ''' </summary>
    Public DtPerquisiteAutomativeConveyanceSummary As DataTable
    ''' <summary>
    ''' Backs the four FreeTransport properties. Setting one of them leaves every other category's
    ''' table untouched.
    ''' </summary>
    Public DtPerquisiteFreeTransportSummary As DataTable
    ''' <summary>
    ''' Backs the LunchRefreshment properties. Like every field here it is declared without New, so
    ''' it only ever holds the table that ReturnDT returns.
    ''' </summary>
    Public DtPerquisiteLunchRefreshmentSummary As DataTable
    ''' <summary>
    ''' Backs the TravelTourAccomodation properties, in a table separate from the two accommodation
    ''' tables declared first.
    ''' </summary>
    Public DtPerquisiteTravelTourAccomodationSummary As DataTable
    ''' <summary>
    ''' Backs the four GiftInKind properties; the field and the DataSet entry are the same object.
    ''' </summary>
    Public DtPerquisiteGiftInKindSummary As DataTable
    ''' <summary>
    ''' Backs the four CreditCard properties; the field and the DataSet entry are the same object.
    ''' </summary>
    Public DtPerquisiteCreditCardSummary As DataTable
    ''' <summary>
    ''' Backs the four ClubFacility properties; the field and the DataSet entry are the same object.
    ''' </summary>
    Public DtPerquisiteClubFacilitySummary As DataTable
    ''' <summary>
    ''' Backs the TaxOnPerquisitePaidByEmployer properties. The constructor loads and defaults it
    ''' exactly like the other categories.
    ''' </summary>
    Public DtPerquisiteTaxOnPerquisitePaidByEmployerSummary As DataTable
    ''' <summary>
    ''' Backs the four Esop properties; the field and the DataSet entry are the same object.
    ''' </summary>
    Public DtPerquisiteEsopSummary As DataTable
    ''' <summary>
    ''' Backs the four Other properties; the field and the DataSet entry are the same object.
    ''' </summary>
    Public DtPerquisiteOtherSummary As DataTable
    ''' <summary>
    ''' Backs the four ProfitInLieuOfSalary properties; the field and the DataSet entry are the same
    ''' object.
    ''' </summary>
    Public DtPerquisiteProfitInLieuOfSalarySummary As DataTable
    ''' <summary>
    ''' The last field and the last table the constructor loads and adds.
    ''' </summary>
    Public DtPerquisiteAnnualAccretionSalarySummary As DataTable


    ''' <summary>
    ''' Runs 26 queries, one per category, in the order the fields are declared. A category
    ''' with no saved row gets one new row that exists only in memory in Added state. If a query or
    ''' a column assignment throws, the constructor stops, and the tables already assigned in the
    ''' earlier blocks stay in the fields.
    ''' </summary>
    Sub New(ByVal SalaryId As String, ByVal strUser As String)

        ' Doubles each single quote so the id stays inside the quoted literal of every query
        ' below; for example ab'c becomes ab''c. The original SalaryId, not this copy, is what the
        ' default rows store in ParentRefId.
        Dim strSalaryId As String = Replace(SalaryId, "'", "''")

        ' Returns every row whose ParentRefId equals the id. All properties use only Rows(0), so a
        ' second saved row for the same salary id is loaded and added to the DataSet but never
        ' read or changed through this class.
        DtPerquisiteAccomodationHotelSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteAccomodationHotelSummary WHERE ParentRefId='" + strSalaryId + "'")
        ' Named before Tables.Add because a DataSet rejects two tables with the same name. Each of
        ' the 26 names set in this constructor must stay distinct.
        DtPerquisiteAccomodationHotelSummary.TableName = "PerquisiteAccomodationHotelSummary"

        ' Zero rows means no summary is saved for this category yet. The default row built below
        ' guarantees every property of this category finds Rows(0).
        If DtPerquisiteAccomodationHotelSummary.Rows.Count = 0 Then
            ' The table has no rows at this point, so this removes no loaded data.
            DtPerquisiteAccomodationHotelSummary.Clear()
            ' Rows.Add with no values appends a row in Added state with every column at its
            ' default. That is DBNull unless the column has a DefaultValue, so ExpenseByEmployer,
            ' AmountReceivedFromEmployee and TaxablePerquisites start as DBNull and read back as
            ' 0.
            DtPerquisiteAccomodationHotelSummary.Rows.Add()
            ' A new GUID string becomes the row key, so constructing twice for an unsaved salary
            ' id yields two different IDs.
            DtPerquisiteAccomodationHotelSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            ' Stores the unescaped id, the same value the WHERE clause matched against.
            DtPerquisiteAccomodationHotelSummary.Rows(0)("ParentRefId") = SalaryId
            ' A new category starts as not computed, which the IsComp getter reports as False.
            DtPerquisiteAccomodationHotelSummary.Rows(0)("IsPerquisiteComputed") = False
            ' No property in this class exposes IsYearly; this default is its only assignment
            ' here.
            DtPerquisiteAccomodationHotelSummary.Rows(0)("IsYearly") = False
            ' For a new row, the created and updated user and date are the same values.
            DtPerquisiteAccomodationHotelSummary.Rows(0)("CreatedBy") = strUser
            ' ToShortDateString has no time part and follows the current culture's short date
            ' pattern. ConvertDateForSQL therefore receives a culture-dependent string, and the
            ' time of day is already lost before it sees the value.
            DtPerquisiteAccomodationHotelSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            ' UpdatedBy takes the same strUser as CreatedBy. No property in this class changes
            ' UpdatedBy later, so it keeps this value however the amounts are edited afterwards.
            DtPerquisiteAccomodationHotelSummary.Rows(0)("UpdatedBy") = strUser
            ' ConvertDateForSQL is called a second time instead of reusing the CreatedDate value.
            ' If the clock passes midnight between the two calls, CreatedDate and UpdatedDate of
            ' the same default row differ by one day.
            DtPerquisiteAccomodationHotelSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Runs whether the row was loaded or defaulted, so the DataSet holds exactly one table per
        ' category. A DataTable can belong to only one DataSet, so adding a table already owned
        ' elsewhere throws here.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteAccomodationHotelSummary)

        ' After this block DtPerquisiteAccomodationOtherThanHotelSummary has at least one row,
        ' which the setters of its four properties depend on.
        DtPerquisiteAccomodationOtherThanHotelSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteAccomodationOtherThanHotelSummary WHERE ParentRefId='" + strSalaryId + "'")
        ' Once the table is added below,
        ' DSSalaryPerquisite.Tables("PerquisiteAccomodationOtherThanHotelSummary") finds it by
        ' this name. The name matches the database table the query read.
        DtPerquisiteAccomodationOtherThanHotelSummary.TableName = "PerquisiteAccomodationOtherThanHotelSummary"

        ' With a salary id such as x'y, the query above ends in ParentRefId='x''y' and the server
        ' compares against x'y. One row saved for x'y makes this count 1, and the defaults below
        ' are skipped.
        If DtPerquisiteAccomodationOtherThanHotelSummary.Rows.Count = 0 Then
            DtPerquisiteAccomodationOtherThanHotelSummary.Clear()
            DtPerquisiteAccomodationOtherThanHotelSummary.Rows.Add()
            ' Guid.ToString uses the default format: 32 hexadecimal digits in groups of 8, 4, 4, 4
            ' and 12, joined by hyphens, 36 characters in all. If ID is a text column, it must
            ' hold at least that many characters.
            DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("IsYearly") = False
            DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' This is the second table in the DataSet, so DSSalaryPerquisite.Tables.Count is 2 after
        ' this line and this table sits at index 1.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteAccomodationOtherThanHotelSummary)

        ' After this block DtPerquisiteDomesticServantSummary has at least one row, which the
        ' setters of its four properties depend on.
        DtPerquisiteDomesticServantSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteDomesticServantSummary WHERE ParentRefId='" + strSalaryId + "'")
        ' The name is set before the row check, so a loaded table and a defaulted one end up with
        ' the same name.
        DtPerquisiteDomesticServantSummary.TableName = "PerquisiteDomesticServantSummary"

        ' A saved row keeps every stored value, including its own CreatedBy and CreatedDate.
        ' strUser and the current date are applied only when this count is zero.
        If DtPerquisiteDomesticServantSummary.Rows.Count = 0 Then
            DtPerquisiteDomesticServantSummary.Clear()
            ' The table is empty here, so Rows.Add() appends at index 0. That is why every later
            ' assignment in this block can address Rows(0).
            DtPerquisiteDomesticServantSummary.Rows.Add()
            DtPerquisiteDomesticServantSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            ' Stores the salary id exactly as passed in. A later construction for the same id
            ' escapes it the same way, so its query can match this row once the row is saved.
            DtPerquisiteDomesticServantSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteDomesticServantSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteDomesticServantSummary.Rows(0)("IsYearly") = False
            DtPerquisiteDomesticServantSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteDomesticServantSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteDomesticServantSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteDomesticServantSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Third table, at index 2 of DSSalaryPerquisite.Tables.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteDomesticServantSummary)

        ' After this block DtPerquisiteGasWaterElectricitySummary has at least one row, which the
        ' setters of its four properties depend on.
        DtPerquisiteGasWaterElectricitySummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteGasWaterElectricitySummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteGasWaterElectricitySummary.TableName = "PerquisiteGasWaterElectricitySummary"

        ' Only the count is tested. A loaded row whose ParentRefId matches but whose amounts are
        ' all DBNull is kept as loaded, and its amounts read as 0 through the properties.
        If DtPerquisiteGasWaterElectricitySummary.Rows.Count = 0 Then
            DtPerquisiteGasWaterElectricitySummary.Clear()
            ' If the loaded schema marks any column as not allowing DBNull, Rows.Add() with no
            ' values throws here, before ID or ParentRefId is set, and the constructor stops.
            DtPerquisiteGasWaterElectricitySummary.Rows.Add()
            DtPerquisiteGasWaterElectricitySummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteGasWaterElectricitySummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteGasWaterElectricitySummary.Rows(0)("IsPerquisiteComputed") = False
            ' IsYearly is False in every default row of every category, so only a saved row can
            ' carry another value.
            DtPerquisiteGasWaterElectricitySummary.Rows(0)("IsYearly") = False
            DtPerquisiteGasWaterElectricitySummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteGasWaterElectricitySummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteGasWaterElectricitySummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteGasWaterElectricitySummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Fourth table, at index 3.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteGasWaterElectricitySummary)

        ' After this block DtPerquisiteEducationSummary has at least one row, which the setters of
        ' its four properties depend on.
        DtPerquisiteEducationSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteEducationSummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteEducationSummary.TableName = "PerquisiteEducationSummary"

        ' The choice is made per category. For one salary id, the Education table may come from
        ' the database while its neighbour is defaulted, so DSSalaryPerquisite can mix saved and
        ' new rows.
        If DtPerquisiteEducationSummary.Rows.Count = 0 Then
            DtPerquisiteEducationSummary.Clear()
            DtPerquisiteEducationSummary.Rows.Add()
            DtPerquisiteEducationSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteEducationSummary.Rows(0)("ParentRefId") = SalaryId
            ' Assigns a Boolean. If the column's type differs, the DataRow converts the value, and
            ' it throws ArgumentException if the conversion is not possible.
            DtPerquisiteEducationSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteEducationSummary.Rows(0)("IsYearly") = False
            DtPerquisiteEducationSummary.Rows(0)("CreatedBy") = strUser
            ' ConvertDateForSQL receives the current day's short date text, and its return value
            ' is stored as is. The column's type decides whether that value is accepted.
            DtPerquisiteEducationSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteEducationSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteEducationSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Fifth table, at index 4. From here on DSSalaryPerquisite.HasChanges() returns True if
        ' this block or any earlier block created a default row, because such rows are in Added
        ' state.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteEducationSummary)

        ' After this block DtPerquisiteLeaveTravelConcessionSummary has at least one row, which
        ' the setters of its four properties depend on.
        DtPerquisiteLeaveTravelConcessionSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteLeaveTravelConcessionSummary WHERE ParentRefId='" + strSalaryId + "'")
        ' Naming the table here lets callers reach it by name, for example
        ' DSSalaryPerquisite.Tables("PerquisiteLeaveTravelConcessionSummary").
        DtPerquisiteLeaveTravelConcessionSummary.TableName = "PerquisiteLeaveTravelConcessionSummary"

        ' Zero rows leads to the default row below. It sets the same eight columns as most other
        ' blocks: ID, ParentRefId, the two flags, and the created and updated user and date.
        If DtPerquisiteLeaveTravelConcessionSummary.Rows.Count = 0 Then
            DtPerquisiteLeaveTravelConcessionSummary.Clear()
            DtPerquisiteLeaveTravelConcessionSummary.Rows.Add()
            ' Guid.NewGuid is called afresh on each construction, so the ID of an unsaved default
            ' row is known only through this instance's table.
            DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("ParentRefId") = SalaryId
            ' IsYearly is assigned before IsPerquisiteComputed here, unlike the other blocks; the
            ' order of these assignments has no effect on the row.
            DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("IsYearly") = False
            DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("IsPerquisiteComputed") = False
            ' CreatedBy and UpdatedBy both take strUser, so for strUser = "u1" a new row records
            ' u1 in both columns.
            DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Sixth table, at index 5.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteLeaveTravelConcessionSummary)

        ' After this block DtPerquisiteEmployerObligationSummary has at least one row, which the
        ' setters of its four properties depend on.
        DtPerquisiteEmployerObligationSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteEmployerObligationSummary WHERE ParentRefId='" + strSalaryId + "'")
        ' The name is set once per table per construction. Each instance has its own DataSet, so
        ' two instances can both hold a table called PerquisiteEmployerObligationSummary without
        ' conflict.
        DtPerquisiteEmployerObligationSummary.TableName = "PerquisiteEmployerObligationSummary"

        If DtPerquisiteEmployerObligationSummary.Rows.Count = 0 Then
            DtPerquisiteEmployerObligationSummary.Clear()
            DtPerquisiteEmployerObligationSummary.Rows.Add()
            DtPerquisiteEmployerObligationSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            ' ParentRefId ties the default row to the salary id. It is the only column the
            ' constructor's queries filter on, so it decides whether a later construction finds
            ' this row once it is saved.
            DtPerquisiteEmployerObligationSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteEmployerObligationSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteEmployerObligationSummary.Rows(0)("IsYearly") = False
            DtPerquisiteEmployerObligationSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteEmployerObligationSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteEmployerObligationSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteEmployerObligationSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Seventh table, at index 6.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteEmployerObligationSummary)

        ' After this block DtPerquisiteEmployeeAssuranceSummary has at least one row, which the
        ' setters of its four properties depend on.
        DtPerquisiteEmployeeAssuranceSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteEmployeeAssuranceSummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteEmployeeAssuranceSummary.TableName = "PerquisiteEmployeeAssuranceSummary"

        ' If the query returns two saved rows, this test is false and both rows stay. Only the
        ' first, in the order the server returned them, is reached by the properties; the SELECT
        ' has no ORDER BY.
        If DtPerquisiteEmployeeAssuranceSummary.Rows.Count = 0 Then
            DtPerquisiteEmployeeAssuranceSummary.Clear()
            DtPerquisiteEmployeeAssuranceSummary.Rows.Add()
            DtPerquisiteEmployeeAssuranceSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteEmployeeAssuranceSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteEmployeeAssuranceSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteEmployeeAssuranceSummary.Rows(0)("IsYearly") = False
            DtPerquisiteEmployeeAssuranceSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteEmployeeAssuranceSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteEmployeeAssuranceSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteEmployeeAssuranceSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Eighth table, at index 7.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteEmployeeAssuranceSummary)

        ' After this block DtPerquisiteInterestFreeConcessionalLoanSummary has at least one row,
        ' which the setters of its four properties depend on.
        DtPerquisiteInterestFreeConcessionalLoanSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteInterestFreeConcessionalLoanSummary WHERE ParentRefId='" + strSalaryId + "'")
        ' The query used SELECT *, so the default row below gets every column the saved rows have,
        ' and the columns not assigned here start empty.
        DtPerquisiteInterestFreeConcessionalLoanSummary.TableName = "PerquisiteInterestFreeConcessionalLoanSummary"

        If DtPerquisiteInterestFreeConcessionalLoanSummary.Rows.Count = 0 Then
            DtPerquisiteInterestFreeConcessionalLoanSummary.Clear()
            DtPerquisiteInterestFreeConcessionalLoanSummary.Rows.Add()
            DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("IsYearly") = False
            ' Records the user passed to the constructor. strUser goes only into the row and is
            ' never placed in SQL text here, so it is not escaped.
            DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Ninth table, at index 8.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteInterestFreeConcessionalLoanSummary)

        ' After this block DtPerquisiteUseOfMovableAssetSummary has at least one row. It is a
        ' separate table from PerquisiteMovableAssetSummary loaded next, and each keeps its own
        ' row 0.
        DtPerquisiteUseOfMovableAssetSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteUseOfMovableAssetSummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteUseOfMovableAssetSummary.TableName = "PerquisiteUseOfMovableAssetSummary"

        ' Tested apart from the movable asset table loaded next, so one of the two can be saved
        ' while the other is defaulted.
        If DtPerquisiteUseOfMovableAssetSummary.Rows.Count = 0 Then
            DtPerquisiteUseOfMovableAssetSummary.Clear()
            DtPerquisiteUseOfMovableAssetSummary.Rows.Add()
            DtPerquisiteUseOfMovableAssetSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteUseOfMovableAssetSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteUseOfMovableAssetSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteUseOfMovableAssetSummary.Rows(0)("IsYearly") = False
            DtPerquisiteUseOfMovableAssetSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteUseOfMovableAssetSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteUseOfMovableAssetSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteUseOfMovableAssetSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Tenth table, at index 9.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteUseOfMovableAssetSummary)

        ' After this block DtPerquisiteMovableAssetSummary has at least one row, which the setters
        ' of its four properties depend on.
        DtPerquisiteMovableAssetSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteMovableAssetSummary WHERE ParentRefId='" + strSalaryId + "'")
        ' The name PerquisiteMovableAssetSummary differs from PerquisiteUseOfMovableAssetSummary,
        ' so both tables can sit in the same DataSet.
        DtPerquisiteMovableAssetSummary.TableName = "PerquisiteMovableAssetSummary"

        If DtPerquisiteMovableAssetSummary.Rows.Count = 0 Then
            DtPerquisiteMovableAssetSummary.Clear()
            DtPerquisiteMovableAssetSummary.Rows.Add()
            DtPerquisiteMovableAssetSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteMovableAssetSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteMovableAssetSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteMovableAssetSummary.Rows(0)("IsYearly") = False
            DtPerquisiteMovableAssetSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteMovableAssetSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteMovableAssetSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteMovableAssetSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Eleventh table, at index 10.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteMovableAssetSummary)

        ' After this block DtPerquisiteMedicalIndiaSummary has at least one row. It is kept apart
        ' from the outside-India table, and each has its own amounts.
        DtPerquisiteMedicalIndiaSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteMedicalIndiaSummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteMedicalIndiaSummary.TableName = "PerquisiteMedicalIndiaSummary"

        If DtPerquisiteMedicalIndiaSummary.Rows.Count = 0 Then
            DtPerquisiteMedicalIndiaSummary.Clear()
            DtPerquisiteMedicalIndiaSummary.Rows.Add()
            ' Until this default row is saved,
            ' ClsClientMedicalIndiaPerquisiteDetails2021.GetParentRefIDBySalaryID finds no
            ' PerquisiteMedicalIndiaSummary row for this salary id. It then returns a fresh GUID
            ' of its own, which differs from this one.
            DtPerquisiteMedicalIndiaSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            ' GetParentRefIDBySalaryID in ClsClientMedicalIndiaPerquisiteDetails2021 filters on
            ' this same ParentRefId column of PerquisiteMedicalIndiaSummary and returns the ID of
            ' the first match.
            DtPerquisiteMedicalIndiaSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteMedicalIndiaSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteMedicalIndiaSummary.Rows(0)("IsYearly") = False
            DtPerquisiteMedicalIndiaSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteMedicalIndiaSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteMedicalIndiaSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteMedicalIndiaSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Twelfth table, at index 11.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteMedicalIndiaSummary)

        ' After this block DtPerquisiteMedicalOutsideIndiaSummary has at least one row, which the
        ' setters of its four properties depend on.
        DtPerquisiteMedicalOutsideIndiaSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteMedicalOutsideIndiaSummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteMedicalOutsideIndiaSummary.TableName = "PerquisiteMedicalOutsideIndiaSummary"

        ' The outside-India table is tested on its own. A saved medical-in-India row does not stop
        ' a default row from being created here, and the reverse holds too.
        If DtPerquisiteMedicalOutsideIndiaSummary.Rows.Count = 0 Then
            DtPerquisiteMedicalOutsideIndiaSummary.Clear()
            DtPerquisiteMedicalOutsideIndiaSummary.Rows.Add()
            DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("IsYearly") = False
            DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Thirteenth table, at index 12.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteMedicalOutsideIndiaSummary)

        ' After this block DtPerquisiteCarSummary has at least one row, which the setters of its
        ' four properties depend on.
        DtPerquisiteCarSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteCarSummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteCarSummary.TableName = "PerquisiteCarSummary"

        ' If any Car summary row is saved for the salary id, the loaded table is used unchanged
        ' and none of the defaults below apply.
        If DtPerquisiteCarSummary.Rows.Count = 0 Then
            DtPerquisiteCarSummary.Clear()
            DtPerquisiteCarSummary.Rows.Add()
            DtPerquisiteCarSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteCarSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteCarSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteCarSummary.Rows(0)("IsYearly") = False
            DtPerquisiteCarSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteCarSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteCarSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteCarSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Fourteenth table, at index 13.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteCarSummary)

        ' After this block DtPerquisiteAutomativeConveyanceSummary has at least one row. Its
        ' default row sets two more columns than the other categories.
        DtPerquisiteAutomativeConveyanceSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteAutomativeConveyanceSummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteAutomativeConveyanceSummary.TableName = "PerquisiteAutomativeConveyanceSummary"

        ' With zero saved rows, the defaults below apply, including the two extra flag columns. A
        ' saved row keeps whatever IsOfficial and IsOfficialAndPrivate it already holds.
        If DtPerquisiteAutomativeConveyanceSummary.Rows.Count = 0 Then
            DtPerquisiteAutomativeConveyanceSummary.Clear()
            DtPerquisiteAutomativeConveyanceSummary.Rows.Add()
            DtPerquisiteAutomativeConveyanceSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteAutomativeConveyanceSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteAutomativeConveyanceSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteAutomativeConveyanceSummary.Rows(0)("IsYearly") = False
            ' Only this table also gets IsOfficial and IsOfficialAndPrivate, set to 0. No property
            ' in this class reads either column. Both columns must exist in
            ' PerquisiteAutomativeConveyanceSummary, or the assignment by name throws
            ' ArgumentException.
            DtPerquisiteAutomativeConveyanceSummary.Rows(0)("IsOfficial") = 0
            ' The Integer 0 is converted to the column's type: a Boolean column stores False, and
            ' a numeric column stores 0.
            DtPerquisiteAutomativeConveyanceSummary.Rows(0)("IsOfficialAndPrivate") = 0
            DtPerquisiteAutomativeConveyanceSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteAutomativeConveyanceSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteAutomativeConveyanceSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteAutomativeConveyanceSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Fifteenth table, at index 14.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteAutomativeConveyanceSummary)

        ' After this block DtPerquisiteFreeTransportSummary has at least one row, which the
        ' setters of its four properties depend on.
        DtPerquisiteFreeTransportSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteFreeTransportSummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteFreeTransportSummary.TableName = "PerquisiteFreeTransportSummary"

        ' Each default row is independent. The free transport row gets its own GUID even when
        ' earlier blocks of the same call also created rows, so no two default rows share an ID.
        If DtPerquisiteFreeTransportSummary.Rows.Count = 0 Then
            DtPerquisiteFreeTransportSummary.Clear()
            DtPerquisiteFreeTransportSummary.Rows.Add()
            DtPerquisiteFreeTransportSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteFreeTransportSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteFreeTransportSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteFreeTransportSummary.Rows(0)("IsYearly") = False
            DtPerquisiteFreeTransportSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteFreeTransportSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteFreeTransportSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteFreeTransportSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Sixteenth table, at index 15.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteFreeTransportSummary)

        ' After this block DtPerquisiteLunchRefreshmentSummary has at least one row, which the
        ' setters of its four properties depend on.
        DtPerquisiteLunchRefreshmentSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteLunchRefreshmentSummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteLunchRefreshmentSummary.TableName = "PerquisiteLunchRefreshmentSummary"

        ' Rows created in these default branches are in Added state, so
        ' DSSalaryPerquisite.GetChanges(DataRowState.Added) includes this row whenever this branch
        ' runs.
        If DtPerquisiteLunchRefreshmentSummary.Rows.Count = 0 Then
            DtPerquisiteLunchRefreshmentSummary.Clear()
            DtPerquisiteLunchRefreshmentSummary.Rows.Add()
            DtPerquisiteLunchRefreshmentSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteLunchRefreshmentSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteLunchRefreshmentSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteLunchRefreshmentSummary.Rows(0)("IsYearly") = False
            DtPerquisiteLunchRefreshmentSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteLunchRefreshmentSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteLunchRefreshmentSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteLunchRefreshmentSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Seventeenth table, at index 16.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteLunchRefreshmentSummary)

        ' After this block DtPerquisiteTravelTourAccomodationSummary has at least one row, which
        ' the setters of its four properties depend on.
        DtPerquisiteTravelTourAccomodationSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteTravelTourAccomodationSummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteTravelTourAccomodationSummary.TableName = "PerquisiteTravelTourAccomodationSummary"

        ' A failed query above never reaches this test: the exception leaves the constructor, and
        ' no later category is loaded.
        If DtPerquisiteTravelTourAccomodationSummary.Rows.Count = 0 Then
            DtPerquisiteTravelTourAccomodationSummary.Clear()
            DtPerquisiteTravelTourAccomodationSummary.Rows.Add()
            DtPerquisiteTravelTourAccomodationSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteTravelTourAccomodationSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteTravelTourAccomodationSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteTravelTourAccomodationSummary.Rows(0)("IsYearly") = False
            DtPerquisiteTravelTourAccomodationSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteTravelTourAccomodationSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteTravelTourAccomodationSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteTravelTourAccomodationSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Eighteenth table, at index 17.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteTravelTourAccomodationSummary)

        ' After this block DtPerquisiteGiftInKindSummary has at least one row, which the setters
        ' of its four properties depend on.
        DtPerquisiteGiftInKindSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteGiftInKindSummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteGiftInKindSummary.TableName = "PerquisiteGiftInKindSummary"

        ' The count comes straight from the loaded result, so a gift-in-kind row saved under a
        ' differently cased or padded salary id is found only if the server's comparison treats
        ' the two as equal.
        If DtPerquisiteGiftInKindSummary.Rows.Count = 0 Then
            DtPerquisiteGiftInKindSummary.Clear()
            DtPerquisiteGiftInKindSummary.Rows.Add()
            DtPerquisiteGiftInKindSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteGiftInKindSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteGiftInKindSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteGiftInKindSummary.Rows(0)("IsYearly") = False
            DtPerquisiteGiftInKindSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteGiftInKindSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteGiftInKindSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteGiftInKindSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Nineteenth table, at index 18.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteGiftInKindSummary)

        ' After this block DtPerquisiteCreditCardSummary has at least one row, which the setters
        ' of its four properties depend on.
        DtPerquisiteCreditCardSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteCreditCardSummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteCreditCardSummary.TableName = "PerquisiteCreditCardSummary"

        ' As in the other blocks, the default row below is the only row in the table, and it
        ' becomes the Rows(0) that the CreditCard properties read and write.
        If DtPerquisiteCreditCardSummary.Rows.Count = 0 Then
            DtPerquisiteCreditCardSummary.Clear()
            DtPerquisiteCreditCardSummary.Rows.Add()
            DtPerquisiteCreditCardSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteCreditCardSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteCreditCardSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteCreditCardSummary.Rows(0)("IsYearly") = False
            DtPerquisiteCreditCardSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteCreditCardSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteCreditCardSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteCreditCardSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Twentieth table, at index 19.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteCreditCardSummary)

        ' After this block DtPerquisiteClubFacilitySummary has at least one row, which the setters
        ' of its four properties depend on.
        DtPerquisiteClubFacilitySummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteClubFacilitySummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteClubFacilitySummary.TableName = "PerquisiteClubFacilitySummary"

        ' When the club facility query returns rows, none of the assignments below run, so the
        ' stored IsYearly and IsPerquisiteComputed values stay as loaded.
        If DtPerquisiteClubFacilitySummary.Rows.Count = 0 Then
            DtPerquisiteClubFacilitySummary.Clear()
            DtPerquisiteClubFacilitySummary.Rows.Add()
            DtPerquisiteClubFacilitySummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteClubFacilitySummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteClubFacilitySummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteClubFacilitySummary.Rows(0)("IsYearly") = False
            DtPerquisiteClubFacilitySummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteClubFacilitySummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteClubFacilitySummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteClubFacilitySummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Twenty-first table, at index 20.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteClubFacilitySummary)

        ' After this block DtPerquisiteTaxOnPerquisitePaidByEmployerSummary has at least one row.
        ' Its amounts are stored as given, like every other category, with no link to the other
        ' tables' values.
        DtPerquisiteTaxOnPerquisitePaidByEmployerSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteTaxOnPerquisitePaidByEmployerSummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.TableName = "PerquisiteTaxOnPerquisitePaidByEmployerSummary"

        ' Like every other category, this one gets a default row only when its own query finds
        ' nothing. The block does not depend on whether the other categories' rows were loaded or
        ' created.
        If DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows.Count = 0 Then
            DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Clear()
            DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows.Add()
            DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("IsYearly") = False
            DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Twenty-second table, at index 21.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteTaxOnPerquisitePaidByEmployerSummary)

        ' After this block DtPerquisiteEsopSummary has at least one row, which the setters of its
        ' four properties depend on.
        DtPerquisiteEsopSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteEsopSummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteEsopSummary.TableName = "PerquisiteEsopSummary"

        ' Zero Esop rows for the salary id leads to a default row whose flags are False and whose
        ' amounts start as DBNull.
        If DtPerquisiteEsopSummary.Rows.Count = 0 Then
            DtPerquisiteEsopSummary.Clear()
            DtPerquisiteEsopSummary.Rows.Add()
            DtPerquisiteEsopSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteEsopSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteEsopSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteEsopSummary.Rows(0)("IsYearly") = False
            DtPerquisiteEsopSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteEsopSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteEsopSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteEsopSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Twenty-third table, at index 22.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteEsopSummary)

        ' After this block DtPerquisiteOtherSummary has at least one row, which the setters of its
        ' four properties depend on.
        DtPerquisiteOtherSummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteOtherSummary WHERE ParentRefId='" + strSalaryId + "'")
        ' Found later as DSSalaryPerquisite.Tables("PerquisiteOtherSummary"); the name must stay
        ' distinct from the other 25.
        DtPerquisiteOtherSummary.TableName = "PerquisiteOtherSummary"

        If DtPerquisiteOtherSummary.Rows.Count = 0 Then
            DtPerquisiteOtherSummary.Clear()
            DtPerquisiteOtherSummary.Rows.Add()
            DtPerquisiteOtherSummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteOtherSummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteOtherSummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteOtherSummary.Rows(0)("IsYearly") = False
            DtPerquisiteOtherSummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteOtherSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteOtherSummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteOtherSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Twenty-fourth table, at index 23.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteOtherSummary)

        ' After this block DtPerquisiteProfitInLieuOfSalarySummary has at least one row, which the
        ' setters of its four properties depend on.
        DtPerquisiteProfitInLieuOfSalarySummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteProfitInLieuOfSalarySummary WHERE ParentRefId='" + strSalaryId + "'")
        DtPerquisiteProfitInLieuOfSalarySummary.TableName = "PerquisiteProfitInLieuOfSalarySummary"

        ' The same count test as in every block: a table with any saved row skips the defaults, so
        ' the fields after it still hold exactly what the query returned.
        If DtPerquisiteProfitInLieuOfSalarySummary.Rows.Count = 0 Then
            DtPerquisiteProfitInLieuOfSalarySummary.Clear()
            DtPerquisiteProfitInLieuOfSalarySummary.Rows.Add()
            DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("IsYearly") = False
            DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("UpdatedBy") = strUser
            DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Twenty-fifth table, at index 24.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteProfitInLieuOfSalarySummary)

        ' After this block DtPerquisiteAnnualAccretionSalarySummary has at least one row, which
        ' the setters of its four properties depend on.
        DtPerquisiteAnnualAccretionSalarySummary = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteAnnualAccretionSalarySummary WHERE ParentRefId='" + strSalaryId + "'")
        ' The last of the 26 table names set in this constructor.
        DtPerquisiteAnnualAccretionSalarySummary.TableName = "PerquisiteAnnualAccretionSalarySummary"

        ' This is the final branch. After it, every one of the 26 tables holds at least one row,
        ' which is what the setters throughout the class rely on.
        If DtPerquisiteAnnualAccretionSalarySummary.Rows.Count = 0 Then
            DtPerquisiteAnnualAccretionSalarySummary.Clear()
            DtPerquisiteAnnualAccretionSalarySummary.Rows.Add()
            DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("ID") = Guid.NewGuid.ToString
            DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("ParentRefId") = SalaryId
            DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("IsPerquisiteComputed") = False
            DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("IsYearly") = False
            DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("CreatedBy") = strUser
            DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
            DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("UpdatedBy") = strUser
            ' The last default column assignment. After it the row holds its ID, ParentRefId, both
            ' flags, and the created and updated user and date.
            DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(DateTime.Now.ToShortDateString)
        End If
        ' Last of the 26 additions; the DataSet's table order follows the order of these blocks.
        DSSalaryPerquisite.Tables.Add(DtPerquisiteAnnualAccretionSalarySummary)
    End Sub

    ''' <summary>
    ''' Reads this instance's table, so the value reflects the salary id passed to this instance's
    ''' constructor. DBNull in IsPerquisiteComputed reads as False.
    ''' </summary>
    Public Property IsCompPerquisiteAccomodationHotelSummary() As Boolean
        Get
            ' This check guards only the read; each setter writes Rows(0) without it.
            If DtPerquisiteAccomodationHotelSummary.Rows.Count > 0 Then
                ' IIf evaluates both branches, so the column is read twice. DBNull gives False;
                ' otherwise Convert.ToBoolean turns a Boolean into itself, a number 0 into False
                ' and any other number into True.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteAccomodationHotelSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteAccomodationHotelSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            ' Nothing converted to Boolean is False, so an empty table reads the same as a
            ' category not yet computed.
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            ' Needs a row 0: on an empty table this indexer throws IndexOutOfRangeException,
            ' because unlike the getter there is no row check. The constructor always leaves one
            ' row, so this holds unless the table is emptied afterwards.
            DtPerquisiteAccomodationHotelSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    ''' <summary>
    ''' ExpenseByEmployer of row 0 as a Double. DBNull, which a default row never filled in still
    ''' holds, reads as 0.
    ''' </summary>
    Public Property EmpExpPerquisiteAccomodationHotelSummary() As Double
        Get
            ' Checks the count every time it is read, because this public field may have been
            ' reassigned or emptied since construction.
            If DtPerquisiteAccomodationHotelSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteAccomodationHotelSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteAccomodationHotelSummary.Rows(0)("ExpenseByEmployer")))
            End If
            ' Nothing converted to Double is 0.0, so an empty table reads as zero rather than
            ' failing.
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Changes only the in-memory row; a default row created by the constructor stays in
            ' Added state.
            DtPerquisiteAccomodationHotelSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    ''' <summary>
    ''' AmountReceivedFromEmployee of row 0; DBNull reads as 0. This class derives nothing: setting
    ''' EmpExp to 5000 and AmoRec to 1000 leaves TaxPer exactly as it was, so TaxablePerquisites
    ''' only changes through its own setter.
    ''' </summary>
    Public Property AmoRecPerquisiteAccomodationHotelSummary() As Double
        Get
            ' Tests the same table as the EmpExp getter, so both amounts always come from the same
            ' row 0.
            If DtPerquisiteAccomodationHotelSummary.Rows.Count > 0 Then
                ' Returns the value last stored in the row. After
                ' AmoRecPerquisiteAccomodationHotelSummary = 1200, it returns 1200 whether the row
                ' was loaded or defaulted.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteAccomodationHotelSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteAccomodationHotelSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            ' Reached only on an empty table. It reads as 0.0, the same as a DBNull amount, so the
            ' caller cannot tell the two cases apart from this value.
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Writing here leaves UpdatedBy and UpdatedDate as they were; this class does not
            ' record the edit in those columns.
            DtPerquisiteAccomodationHotelSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    ''' <summary>
    ''' TaxablePerquisites of row 0; DBNull reads as 0. The value is whatever the setter last
    ''' stored, with no recalculation.
    ''' </summary>
    Public Property TaxPerPerquisiteAccomodationHotelSummary() As Double
        Get
            ' Reads the hotel table only. No TaxPer getter here sums or compares values across
            ' categories.
            If DtPerquisiteAccomodationHotelSummary.Rows.Count > 0 Then
                ' Returns the first row's stored taxable amount only. A second saved row's
                ' TaxablePerquisites is not added in.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteAccomodationHotelSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteAccomodationHotelSummary.Rows(0)("TaxablePerquisites")))
            End If
            ' Nothing converted to Double gives 0.0, matching what a DBNull TaxablePerquisites
            ' returns.
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' No rounding or range check happens here; the column's data type decides whether a
            ' value such as a negative number or NaN is accepted.
            DtPerquisiteAccomodationHotelSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Other-than-hotel accommodation group: same rules as the hotel group. Row 0 only, DBNull
    ''' reads as False or 0, and a setter on an empty table throws.
    ''' </summary>
    Public Property IsCompPerquisiteAccomodationOtherThanHotelSummary() As Boolean
        Get
            If DtPerquisiteAccomodationOtherThanHotelSummary.Rows.Count > 0 Then
                ' Reads the IsPerquisiteComputed flag of the other-than-hotel row. Setting the
                ' hotel flag has no effect here, because the two live in separate tables.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            ' On a row in Unchanged state, this assignment moves the row to Modified. A default
            ' row stays Added.
            DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteAccomodationOtherThanHotelSummary() As Double
        Get
            If DtPerquisiteAccomodationOtherThanHotelSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteAccomodationOtherThanHotelSummary() As Double
        Get
            If DtPerquisiteAccomodationOtherThanHotelSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' If the column cannot take the Double value, the DataRow throws ArgumentException and
            ' the stored value stays as it was.
            DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteAccomodationOtherThanHotelSummary() As Double
        Get
            If DtPerquisiteAccomodationOtherThanHotelSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Stores the taxable amount as given. No check ties it to ExpenseByEmployer minus
            ' AmountReceivedFromEmployee, so for 5000 and 1000 it can hold any value the caller
            ' sets.
            DtPerquisiteAccomodationOtherThanHotelSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Domestic servant group: row 0 only, DBNull reads as False or 0, and setters need the row the
    ''' constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteDomesticServantSummary() As Boolean
        Get
            If DtPerquisiteDomesticServantSummary.Rows.Count > 0 Then
                ' Another instance built for the same salary id has its own table. A value set
                ' there does not show up in this getter.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteDomesticServantSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteDomesticServantSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            ' Changes only the flag. ExpenseByEmployer, AmountReceivedFromEmployee and
            ' TaxablePerquisites of the same row stay as they were.
            DtPerquisiteDomesticServantSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteDomesticServantSummary() As Double
        Get
            If DtPerquisiteDomesticServantSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteDomesticServantSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteDomesticServantSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' After this setter, the same value is visible through
            ' DSSalaryPerquisite.Tables("PerquisiteDomesticServantSummary").Rows(0), since the
            ' field and the DataSet share the table.
            DtPerquisiteDomesticServantSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteDomesticServantSummary() As Double
        Get
            If DtPerquisiteDomesticServantSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteDomesticServantSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteDomesticServantSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteDomesticServantSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteDomesticServantSummary() As Double
        Get
            If DtPerquisiteDomesticServantSummary.Rows.Count > 0 Then
                ' Setting 0 stores a real 0 rather than DBNull. Both read back as 0 here, but the
                ' row then differs from an untouched default row.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteDomesticServantSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteDomesticServantSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteDomesticServantSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Gas, water and electricity group: row 0 only, DBNull reads as False or 0, and setters need
    ''' the row the constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteGasWaterElectricitySummary() As Boolean
        Get
            If DtPerquisiteGasWaterElectricitySummary.Rows.Count > 0 Then
                ' Reads row 0 only. If two saved rows carry different flags, the flag of the
                ' second never reaches callers.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteGasWaterElectricitySummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteGasWaterElectricitySummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteGasWaterElectricitySummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteGasWaterElectricitySummary() As Double
        Get
            If DtPerquisiteGasWaterElectricitySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteGasWaterElectricitySummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteGasWaterElectricitySummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Writes the Double as given; no rounding to whole currency units happens here. For
            ' example, 1234.567 is stored as far as the column type allows.
            DtPerquisiteGasWaterElectricitySummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteGasWaterElectricitySummary() As Double
        Get
            If DtPerquisiteGasWaterElectricitySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteGasWaterElectricitySummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteGasWaterElectricitySummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Unlike the getter, this setter does not test Rows.Count first; it relies on the row
            ' the constructor left in place.
            DtPerquisiteGasWaterElectricitySummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteGasWaterElectricitySummary() As Double
        Get
            If DtPerquisiteGasWaterElectricitySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteGasWaterElectricitySummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteGasWaterElectricitySummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' A default row written here moves from DBNull to the given number while staying in
            ' Added state.
            DtPerquisiteGasWaterElectricitySummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Education group: row 0 only, DBNull reads as False or 0, and setters need the row the
    ''' constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteEducationSummary() As Boolean
        Get
            If DtPerquisiteEducationSummary.Rows.Count > 0 Then
                ' Convert.ToBoolean on a stored numeric 1 returns True, so a flag kept as a number
                ' still reads correctly.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteEducationSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteEducationSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            ' Writing True here and then reading the getter returns True. Nothing else in the
            ' class clears the flag again.
            DtPerquisiteEducationSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteEducationSummary() As Double
        Get
            If DtPerquisiteEducationSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteEducationSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteEducationSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Only row 0 changes, even when the constructor loaded more Education rows for the
            ' same salary id.
            DtPerquisiteEducationSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteEducationSummary() As Double
        Get
            If DtPerquisiteEducationSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteEducationSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteEducationSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteEducationSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteEducationSummary() As Double
        Get
            If DtPerquisiteEducationSummary.Rows.Count > 0 Then
                ' The getter converts whatever type the column holds; a stored Decimal 2500 comes
                ' back as the Double 2500.0.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteEducationSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteEducationSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' After this line DSSalaryPerquisite.HasChanges() returns True, since the row is then
            ' either Added or Modified.
            DtPerquisiteEducationSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Leave travel concession group: row 0 only, DBNull reads as False or 0, and setters need the
    ''' row the constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteLeaveTravelConcessionSummary() As Boolean
        Get
            If DtPerquisiteLeaveTravelConcessionSummary.Rows.Count > 0 Then
                ' Reads the leave travel concession row. Its IsYearly column, set by the
                ' constructor, has no property and does not affect this flag.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteLeaveTravelConcessionSummary() As Double
        Get
            If DtPerquisiteLeaveTravelConcessionSummary.Rows.Count > 0 Then
                ' A DBNull amount in a loaded row reads as 0.0, the same as in a freshly defaulted
                ' row.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteLeaveTravelConcessionSummary() As Double
        Get
            If DtPerquisiteLeaveTravelConcessionSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Writes to the same row as the EmpExp setter. Setting both, such as 3000 and 500,
            ' changes two columns of one row and nothing else.
            DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteLeaveTravelConcessionSummary() As Double
        Get
            If DtPerquisiteLeaveTravelConcessionSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' The value goes into the current row only; loading a new instance later starts again
            ' from the database or a new default.
            DtPerquisiteLeaveTravelConcessionSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Employer obligation group: row 0 only, DBNull reads as False or 0, and setters need the row
    ''' the constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteEmployerObligationSummary() As Boolean
        Get
            If DtPerquisiteEmployerObligationSummary.Rows.Count > 0 Then
                ' The flag comes from row 0 of the employer obligation table. A missing table row
                ' is reported as False through the Return Nothing below.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteEmployerObligationSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteEmployerObligationSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteEmployerObligationSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteEmployerObligationSummary() As Double
        Get
            If DtPerquisiteEmployerObligationSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteEmployerObligationSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteEmployerObligationSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' The DataRow converts the Double to the column's type when they differ, for example
            ' to Decimal for a money column.
            DtPerquisiteEmployerObligationSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteEmployerObligationSummary() As Double
        Get
            If DtPerquisiteEmployerObligationSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteEmployerObligationSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteEmployerObligationSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteEmployerObligationSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteEmployerObligationSummary() As Double
        Get
            If DtPerquisiteEmployerObligationSummary.Rows.Count > 0 Then
                ' Converts the stored value each time it is read; there is no cached copy to keep
                ' in step with the row.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteEmployerObligationSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteEmployerObligationSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteEmployerObligationSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Employee assurance group: row 0 only, DBNull reads as False or 0, and setters need the row
    ''' the constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteEmployeeAssuranceSummary() As Boolean
        Get
            If DtPerquisiteEmployeeAssuranceSummary.Rows.Count > 0 Then
                ' Reads straight from the table assigned in the constructor, so the result
                ' reflects edits made through the DataSet as well as through this class.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteEmployeeAssuranceSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteEmployeeAssuranceSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteEmployeeAssuranceSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteEmployeeAssuranceSummary() As Double
        Get
            If DtPerquisiteEmployeeAssuranceSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteEmployeeAssuranceSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteEmployeeAssuranceSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' The setter overwrites the stored amount. Assigning 4200 to a loaded row holding 3900
            ' leaves 4200, and the old value stays reachable only through the row's Original
            ' version while the row is Modified.
            DtPerquisiteEmployeeAssuranceSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteEmployeeAssuranceSummary() As Double
        Get
            If DtPerquisiteEmployeeAssuranceSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteEmployeeAssuranceSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteEmployeeAssuranceSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteEmployeeAssuranceSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteEmployeeAssuranceSummary() As Double
        Get
            If DtPerquisiteEmployeeAssuranceSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteEmployeeAssuranceSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteEmployeeAssuranceSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteEmployeeAssuranceSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Interest-free or concessional loan group: row 0 only, DBNull reads as False or 0, and
    ''' setters need the row the constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteInterestFreeConcessionalLoanSummary() As Boolean
        Get
            If DtPerquisiteInterestFreeConcessionalLoanSummary.Rows.Count > 0 Then
                ' A loan summary loaded with IsPerquisiteComputed already True reads as True here
                ' until the setter changes it.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteInterestFreeConcessionalLoanSummary() As Double
        Get
            If DtPerquisiteInterestFreeConcessionalLoanSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' The expense is stored as a plain amount. This class computes no interest value from
            ' it.
            DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteInterestFreeConcessionalLoanSummary() As Double
        Get
            If DtPerquisiteInterestFreeConcessionalLoanSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteInterestFreeConcessionalLoanSummary() As Double
        Get
            If DtPerquisiteInterestFreeConcessionalLoanSummary.Rows.Count > 0 Then
                ' Returns the stored taxable amount as is; no loan-related figure is derived from
                ' the other two amounts.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteInterestFreeConcessionalLoanSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Use of movable asset group, separate from the movable asset group below. Row 0 only, DBNull
    ''' reads as False or 0.
    ''' </summary>
    Public Property IsCompPerquisiteUseOfMovableAssetSummary() As Boolean
        Get
            If DtPerquisiteUseOfMovableAssetSummary.Rows.Count > 0 Then
                ' Belongs to the use-of-movable-asset table. The MovableAsset flag with the same
                ' column name is kept in a different table.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteUseOfMovableAssetSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteUseOfMovableAssetSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteUseOfMovableAssetSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteUseOfMovableAssetSummary() As Double
        Get
            If DtPerquisiteUseOfMovableAssetSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteUseOfMovableAssetSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteUseOfMovableAssetSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Writing here changes PerquisiteUseOfMovableAssetSummary only; the similarly named
            ' movable asset amounts stay unchanged.
            DtPerquisiteUseOfMovableAssetSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteUseOfMovableAssetSummary() As Double
        Get
            If DtPerquisiteUseOfMovableAssetSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteUseOfMovableAssetSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteUseOfMovableAssetSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteUseOfMovableAssetSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteUseOfMovableAssetSummary() As Double
        Get
            If DtPerquisiteUseOfMovableAssetSummary.Rows.Count > 0 Then
                ' A stored negative number comes back negative; the getter does not clamp to zero.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteUseOfMovableAssetSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteUseOfMovableAssetSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteUseOfMovableAssetSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Movable asset group: row 0 only, DBNull reads as False or 0, and setters need the row the
    ''' constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteMovableAssetSummary() As Boolean
        Get
            If DtPerquisiteMovableAssetSummary.Rows.Count > 0 Then
                ' The MovableAsset flag, read from its own table and unaffected by the
                ' use-of-movable-asset flag.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteMovableAssetSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteMovableAssetSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteMovableAssetSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteMovableAssetSummary() As Double
        Get
            If DtPerquisiteMovableAssetSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteMovableAssetSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteMovableAssetSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Changes the amount of the movable asset row only, leaving its flags and audit
            ' columns as they were.
            DtPerquisiteMovableAssetSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteMovableAssetSummary() As Double
        Get
            If DtPerquisiteMovableAssetSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteMovableAssetSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteMovableAssetSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteMovableAssetSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteMovableAssetSummary() As Double
        Get
            If DtPerquisiteMovableAssetSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteMovableAssetSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteMovableAssetSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteMovableAssetSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Medical in India group: row 0 only, DBNull reads as False or 0, and setters need the row the
    ''' constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteMedicalIndiaSummary() As Boolean
        Get
            If DtPerquisiteMedicalIndiaSummary.Rows.Count > 0 Then
                ' Reads the summary flag of the medical-in-India row. The yearly detail amounts in
                ' ClsClientMedicalIndiaPerquisiteDetails2021 are held in a different table and do
                ' not set this flag.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteMedicalIndiaSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteMedicalIndiaSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteMedicalIndiaSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteMedicalIndiaSummary() As Double
        Get
            If DtPerquisiteMedicalIndiaSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteMedicalIndiaSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteMedicalIndiaSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Stores the amount in the summary row. It does not update the yearly detail row that
            ' ClsClientMedicalIndiaPerquisiteDetails2021 loads for the same summary.
            DtPerquisiteMedicalIndiaSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteMedicalIndiaSummary() As Double
        Get
            If DtPerquisiteMedicalIndiaSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteMedicalIndiaSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteMedicalIndiaSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteMedicalIndiaSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteMedicalIndiaSummary() As Double
        Get
            If DtPerquisiteMedicalIndiaSummary.Rows.Count > 0 Then
                ' Returns the stored summary value. Nothing here adds up the detail amounts of the
                ' medical-in-India yearly row to produce it.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteMedicalIndiaSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteMedicalIndiaSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteMedicalIndiaSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Medical outside India group: row 0 only, DBNull reads as False or 0, and setters need the
    ''' row the constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteMedicalOutsideIndiaSummary() As Boolean
        Get
            If DtPerquisiteMedicalOutsideIndiaSummary.Rows.Count > 0 Then
                ' The outside-India flag, separate from the in-India flag, even when both are read
                ' for the same salary id.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteMedicalOutsideIndiaSummary() As Double
        Get
            If DtPerquisiteMedicalOutsideIndiaSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Writes only to PerquisiteMedicalOutsideIndiaSummary; the in-India summary row keeps
            ' its own ExpenseByEmployer.
            DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteMedicalOutsideIndiaSummary() As Double
        Get
            If DtPerquisiteMedicalOutsideIndiaSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteMedicalOutsideIndiaSummary() As Double
        Get
            If DtPerquisiteMedicalOutsideIndiaSummary.Rows.Count > 0 Then
                ' Converts the outside-India amount independently of the in-India table at the
                ' neighbouring DataSet index.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteMedicalOutsideIndiaSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Car group: row 0 only, DBNull reads as False or 0, and setters need the row the constructor
    ''' guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteCarSummary() As Boolean
        Get
            If DtPerquisiteCarSummary.Rows.Count > 0 Then
                ' Reads the Car flag. A saved row with DBNull in IsPerquisiteComputed reads as
                ' False, the same as a default row.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteCarSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteCarSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteCarSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteCarSummary() As Double
        Get
            If DtPerquisiteCarSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteCarSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteCarSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Stores the Car expense as given, with no link to how the car is used.
            DtPerquisiteCarSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteCarSummary() As Double
        Get
            If DtPerquisiteCarSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteCarSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteCarSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteCarSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteCarSummary() As Double
        Get
            If DtPerquisiteCarSummary.Rows.Count > 0 Then
                ' Returns the stored Car taxable amount, whatever was loaded or last set.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteCarSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteCarSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteCarSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Automative conveyance group: only the four shared columns are exposed, and IsOfficial and
    ''' IsOfficialAndPrivate have no property. Row 0 only, DBNull reads as False or 0.
    ''' </summary>
    Public Property IsCompPerquisiteAutomativeConveyanceSummary() As Boolean
        Get
            If DtPerquisiteAutomativeConveyanceSummary.Rows.Count > 0 Then
                ' The conveyance flag comes from IsPerquisiteComputed only. IsOfficial and
                ' IsOfficialAndPrivate, set to 0 in a default row, do not change it.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteAutomativeConveyanceSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteAutomativeConveyanceSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteAutomativeConveyanceSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteAutomativeConveyanceSummary() As Double
        Get
            If DtPerquisiteAutomativeConveyanceSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteAutomativeConveyanceSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteAutomativeConveyanceSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' The expense is stored the same way whatever IsOfficial or IsOfficialAndPrivate
            ' holds; no property here reads those flags to adjust it.
            DtPerquisiteAutomativeConveyanceSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteAutomativeConveyanceSummary() As Double
        Get
            If DtPerquisiteAutomativeConveyanceSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteAutomativeConveyanceSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteAutomativeConveyanceSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteAutomativeConveyanceSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteAutomativeConveyanceSummary() As Double
        Get
            If DtPerquisiteAutomativeConveyanceSummary.Rows.Count > 0 Then
                ' Returns the stored value. IsOfficial and IsOfficialAndPrivate do not change what
                ' this getter reads.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteAutomativeConveyanceSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteAutomativeConveyanceSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteAutomativeConveyanceSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Free transport group: row 0 only, DBNull reads as False or 0, and setters need the row the
    ''' constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteFreeTransportSummary() As Boolean
        Get
            If DtPerquisiteFreeTransportSummary.Rows.Count > 0 Then
                ' Reads row 0 of the free transport table, which the constructor guarantees
                ' exists.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteFreeTransportSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteFreeTransportSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteFreeTransportSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteFreeTransportSummary() As Double
        Get
            If DtPerquisiteFreeTransportSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteFreeTransportSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteFreeTransportSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Writing the same amount twice leaves the same value in the column; the row's state
            ' is whatever the first write made it.
            DtPerquisiteFreeTransportSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteFreeTransportSummary() As Double
        Get
            If DtPerquisiteFreeTransportSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteFreeTransportSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteFreeTransportSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteFreeTransportSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteFreeTransportSummary() As Double
        Get
            If DtPerquisiteFreeTransportSummary.Rows.Count > 0 Then
                ' The conversion accepts any numeric column type, so the value a caller sees is
                ' always a Double whatever the table stores.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteFreeTransportSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteFreeTransportSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteFreeTransportSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Lunch and refreshment group: row 0 only, DBNull reads as False or 0, and setters need the
    ''' row the constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteLunchRefreshmentSummary() As Boolean
        Get
            If DtPerquisiteLunchRefreshmentSummary.Rows.Count > 0 Then
                ' A flag written True through the setter reads back True in this instance only; it
                ' reaches the database only if some other code saves the DataSet.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteLunchRefreshmentSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteLunchRefreshmentSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteLunchRefreshmentSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteLunchRefreshmentSummary() As Double
        Get
            If DtPerquisiteLunchRefreshmentSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteLunchRefreshmentSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteLunchRefreshmentSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Changes the current value of row 0; while the row is Modified, the value first
            ' loaded is still held as its Original version.
            DtPerquisiteLunchRefreshmentSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteLunchRefreshmentSummary() As Double
        Get
            If DtPerquisiteLunchRefreshmentSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteLunchRefreshmentSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteLunchRefreshmentSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteLunchRefreshmentSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteLunchRefreshmentSummary() As Double
        Get
            If DtPerquisiteLunchRefreshmentSummary.Rows.Count > 0 Then
                ' DBNull reads as 0; a stored 1250.5 returns 1250.5.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteLunchRefreshmentSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteLunchRefreshmentSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteLunchRefreshmentSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Travel, tour and accommodation group: row 0 only, DBNull reads as False or 0, and setters
    ''' need the row the constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteTravelTourAccomodationSummary() As Boolean
        Get
            If DtPerquisiteTravelTourAccomodationSummary.Rows.Count > 0 Then
                ' Reads the travel, tour and accommodation flag, separate from the two
                ' accommodation flags at the start of the class.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteTravelTourAccomodationSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteTravelTourAccomodationSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteTravelTourAccomodationSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteTravelTourAccomodationSummary() As Double
        Get
            If DtPerquisiteTravelTourAccomodationSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteTravelTourAccomodationSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteTravelTourAccomodationSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Stores the travel expense in its own table. The hotel and other-than-hotel
            ' accommodation amounts stay as they were.
            DtPerquisiteTravelTourAccomodationSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteTravelTourAccomodationSummary() As Double
        Get
            If DtPerquisiteTravelTourAccomodationSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteTravelTourAccomodationSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteTravelTourAccomodationSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteTravelTourAccomodationSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteTravelTourAccomodationSummary() As Double
        Get
            If DtPerquisiteTravelTourAccomodationSummary.Rows.Count > 0 Then
                ' Reads one value from one row; nothing sums the travel and accommodation amounts
                ' here.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteTravelTourAccomodationSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteTravelTourAccomodationSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteTravelTourAccomodationSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Gift in kind group: row 0 only, DBNull reads as False or 0, and setters need the row the
    ''' constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteGiftInKindSummary() As Boolean
        Get
            If DtPerquisiteGiftInKindSummary.Rows.Count > 0 Then
                ' Reads the gift-in-kind flag from row 0. A default row reads False until the
                ' setter is called.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteGiftInKindSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteGiftInKindSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteGiftInKindSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteGiftInKindSummary() As Double
        Get
            If DtPerquisiteGiftInKindSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteGiftInKindSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteGiftInKindSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Stores the amount exactly as given, with no threshold or cap applied in this class.
            DtPerquisiteGiftInKindSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteGiftInKindSummary() As Double
        Get
            If DtPerquisiteGiftInKindSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteGiftInKindSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteGiftInKindSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteGiftInKindSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteGiftInKindSummary() As Double
        Get
            If DtPerquisiteGiftInKindSummary.Rows.Count > 0 Then
                ' Returns the stored value. A caller that sets a taxable amount below the expense
                ' gets that lower amount back unchanged.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteGiftInKindSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteGiftInKindSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteGiftInKindSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Credit card group: row 0 only, DBNull reads as False or 0, and setters need the row the
    ''' constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteCreditCardSummary() As Boolean
        Get
            If DtPerquisiteCreditCardSummary.Rows.Count > 0 Then
                ' Reads the credit card flag; the result is False both for a DBNull flag and for
                ' an empty table.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteCreditCardSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteCreditCardSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteCreditCardSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteCreditCardSummary() As Double
        Get
            If DtPerquisiteCreditCardSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteCreditCardSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteCreditCardSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' The DataRow converts the Double to the column's type. A value the column cannot hold
            ' makes the setter throw, and the previous amount stays.
            DtPerquisiteCreditCardSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteCreditCardSummary() As Double
        Get
            If DtPerquisiteCreditCardSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteCreditCardSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteCreditCardSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteCreditCardSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteCreditCardSummary() As Double
        Get
            If DtPerquisiteCreditCardSummary.Rows.Count > 0 Then
                ' Reads the credit card taxable amount from row 0 only.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteCreditCardSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteCreditCardSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteCreditCardSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Club facility group: row 0 only, DBNull reads as False or 0, and setters need the row the
    ''' constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteClubFacilitySummary() As Boolean
        Get
            If DtPerquisiteClubFacilitySummary.Rows.Count > 0 Then
                ' Reads the club facility flag, converting a stored Boolean or number as the other
                ' IsComp getters do.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteClubFacilitySummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteClubFacilitySummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteClubFacilitySummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteClubFacilitySummary() As Double
        Get
            If DtPerquisiteClubFacilitySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteClubFacilitySummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteClubFacilitySummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Only the ExpenseByEmployer column changes; the row's ID and ParentRefId stay as
            ' loaded or defaulted.
            DtPerquisiteClubFacilitySummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteClubFacilitySummary() As Double
        Get
            If DtPerquisiteClubFacilitySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteClubFacilitySummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteClubFacilitySummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteClubFacilitySummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteClubFacilitySummary() As Double
        Get
            If DtPerquisiteClubFacilitySummary.Rows.Count > 0 Then
                ' Returns the stored club facility taxable amount without any adjustment.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteClubFacilitySummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteClubFacilitySummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteClubFacilitySummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Tax on perquisite paid by employer group: row 0 only, DBNull reads as False or 0. Its TaxPer
    ''' is not derived from the other categories' TaxPer values.
    ''' </summary>
    Public Property IsCompPerquisiteTaxOnPerquisitePaidByEmployerSummary() As Boolean
        Get
            If DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows.Count > 0 Then
                ' Reads the flag for the tax-on-perquisite category. The IsComp flags of the other
                ' categories do not affect it.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteTaxOnPerquisitePaidByEmployerSummary() As Double
        Get
            If DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Stores the tax amount paid by the employer as given. Changing other categories'
            ' amounts does not recompute it.
            DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteTaxOnPerquisitePaidByEmployerSummary() As Double
        Get
            If DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteTaxOnPerquisitePaidByEmployerSummary() As Double
        Get
            If DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows.Count > 0 Then
                ' Reads the stored value. The TaxPer properties of the other 25 categories are not
                ' added up here.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteTaxOnPerquisitePaidByEmployerSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Esop group: row 0 only, DBNull reads as False or 0, and setters need the row the constructor
    ''' guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteEsopSummary() As Boolean
        Get
            If DtPerquisiteEsopSummary.Rows.Count > 0 Then
                ' Reads the Esop flag from row 0; the default row created by the constructor reads
                ' False.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteEsopSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteEsopSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteEsopSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteEsopSummary() As Double
        Get
            If DtPerquisiteEsopSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteEsopSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteEsopSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Writes the Esop expense into row 0 only.
            DtPerquisiteEsopSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteEsopSummary() As Double
        Get
            If DtPerquisiteEsopSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteEsopSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteEsopSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteEsopSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteEsopSummary() As Double
        Get
            If DtPerquisiteEsopSummary.Rows.Count > 0 Then
                ' Returns the Esop taxable amount as stored; a DBNull amount on a saved row reads
                ' as 0.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteEsopSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteEsopSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteEsopSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Other perquisites group: row 0 only, DBNull reads as False or 0, and setters need the row
    ''' the constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteOtherSummary() As Boolean
        Get
            If DtPerquisiteOtherSummary.Rows.Count > 0 Then
                ' Reads the flag of the catch-all Other category from its own table.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteOtherSummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteOtherSummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteOtherSummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteOtherSummary() As Double
        Get
            If DtPerquisiteOtherSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteOtherSummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteOtherSummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Assigning a new amount changes only this table's row 0; DSSalaryPerquisite sees the
            ' change because it holds the same table.
            DtPerquisiteOtherSummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteOtherSummary() As Double
        Get
            If DtPerquisiteOtherSummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteOtherSummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteOtherSummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteOtherSummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteOtherSummary() As Double
        Get
            If DtPerquisiteOtherSummary.Rows.Count > 0 Then
                ' Returns the stored value, converted to Double from whatever the column holds.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteOtherSummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteOtherSummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteOtherSummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Profit in lieu of salary group: row 0 only, DBNull reads as False or 0, and setters need the
    ''' row the constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteProfitInLieuOfSalarySummary() As Boolean
        Get
            If DtPerquisiteProfitInLieuOfSalarySummary.Rows.Count > 0 Then
                ' Reads the profit-in-lieu-of-salary flag from row 0.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteProfitInLieuOfSalarySummary() As Double
        Get
            If DtPerquisiteProfitInLieuOfSalarySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Stores the amount without any link to salary figures; this class holds none.
            DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteProfitInLieuOfSalarySummary() As Double
        Get
            If DtPerquisiteProfitInLieuOfSalarySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteProfitInLieuOfSalarySummary() As Double
        Get
            If DtPerquisiteProfitInLieuOfSalarySummary.Rows.Count > 0 Then
                ' Returns the stored taxable amount of the profit-in-lieu category.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteProfitInLieuOfSalarySummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
    ''' <summary>
    ''' Annual accretion group, the last of the 26: row 0 only, DBNull reads as False or 0, and
    ''' setters need the row the constructor guarantees.
    ''' </summary>
    Public Property IsCompPerquisiteAnnualAccretionSalarySummary() As Boolean
        Get
            If DtPerquisiteAnnualAccretionSalarySummary.Rows.Count > 0 Then
                ' Reads the flag of the last category loaded, from the table at index 25 of the
                ' DataSet.
                Return Convert.ToBoolean(IIf(IsDBNull(DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("IsPerquisiteComputed")), False, DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("IsPerquisiteComputed")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Boolean)
            DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("IsPerquisiteComputed") = value
        End Set
    End Property
    Public Property EmpExpPerquisiteAnnualAccretionSalarySummary() As Double
        Get
            If DtPerquisiteAnnualAccretionSalarySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("ExpenseByEmployer")), 0, DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("ExpenseByEmployer")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Writes to the last table added. Like every setter here, it relies on the constructor
            ' having left one row in place.
            DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("ExpenseByEmployer") = value
        End Set
    End Property
    Public Property AmoRecPerquisiteAnnualAccretionSalarySummary() As Double
        Get
            If DtPerquisiteAnnualAccretionSalarySummary.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("AmountReceivedFromEmployee")), 0, DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("AmountReceivedFromEmployee")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("AmountReceivedFromEmployee") = value
        End Set
    End Property
    Public Property TaxPerPerquisiteAnnualAccretionSalarySummary() As Double
        Get
            If DtPerquisiteAnnualAccretionSalarySummary.Rows.Count > 0 Then
                ' The last TaxPer getter. It reads only its own category, and no total across the
                ' 26 categories exists in this class.
                Return Convert.ToDouble(IIf(IsDBNull(DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("TaxablePerquisites")), 0, DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("TaxablePerquisites")))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Double)
            ' Stores the taxable amount as given, and it reads back unchanged through the getter
            ' above.
            DtPerquisiteAnnualAccretionSalarySummary.Rows(0)("TaxablePerquisites") = value
        End Set
    End Property
End Class
