' Loads one salary's rows from 22 allowance summary tables, keeps them in DSSalaryAllowances and
' exposes row 0 of each through typed properties. The constructor calls ClsDLDataManager.ReturnDT
' once per table and names each result after its source table. Where the salary has no row, it
' adds one stamped blank row, then appends the table to the DataSet in a fixed order. Each table
' backs four properties: a Boolean computed flag and the received, exempted and taxable amounts.
' The fields, the DataSet and the properties reach the same DataTable objects, so an edit through
' one shows in the others, and nothing here writes back to the database.
Imports System.Data.SqlClient

''' <summary>
''' Sub New, which takes a salary id and a user name, is the only constructor, so an instance cannot
''' exist without ReturnDT having been called for all 22 tables. The properties are usable only once
''' it returns.
''' </summary>
Public Class ClsClientSalaryAllowanceDetails2021
    ''' <summary>
    ''' Holds this instance's copy of all 22 summary tables, in load order. A DataTable can belong
    ''' to only one DataSet at a time, so Tables.Add throws ArgumentException if a table is already
    ''' in another DataSet.
    ''' </summary>
    Public DSSalaryAllowances As New DataSet


    ''' <summary>
    ''' These tables are per instance, like DSSalaryAllowances. Each construction fills its own
    ''' 22 fields, so every property reads and writes the tables of its own instance, the same
    ''' tables held in that instance's DataSet.
    ''' </summary>
    Public DtAllowanceHouseRentSummary As DataTable
    ''' <summary>
    ''' Assigned in the second constructor block and held as Tables(1). Row 0 backs
    ''' IsEAAllowanceComputed and the three txtAllowanceEntertainment properties.
    ''' </summary>
    Public DtAllowanceEntertainmentSummary As DataTable
    ''' <summary>
    ''' Tables(2); row 0 backs IsTAAllowanceComputed and the txtAllowanceTransport amounts. The
    ''' field is public, so a caller that assigns another table here moves those four properties to
    ''' it while DSSalaryAllowances keeps holding the first one.
    ''' </summary>
    Public DtAllowanceTransportSummary As DataTable
    ''' <summary>
    ''' Tables(3); read and written through IsCAAllowanceComputed and the txtAllowanceConveyance
    ''' properties.
    ''' </summary>
    Public DtAllowanceConveyanceSummary As DataTable
    ''' <summary>
    ''' Tables(4); backs IsRAAllowanceComputed and the txtAllowanceResearch properties. If a caller
    ''' sets this field to Nothing, each of those getters throws NullReferenceException at the
    ''' Rows.Count check instead of returning 0.
    ''' </summary>
    Public DtAllowanceResearchSummary As DataTable
    ''' <summary>
    ''' Tables(5); backs IsHelperAllowanceComputed and the txtAllowanceHelper properties.
    ''' </summary>
    Public DtAllowanceHelperSummary As DataTable
    ''' <summary>
    ''' Tables(6); backs IsUniformAllowanceComputed and the txtAllowanceUniform properties.
    ''' </summary>
    Public DtAllowanceUniformSummary As DataTable
    ''' <summary>
    ''' Tables(7); backs IsHillyAllowanceComputed and the txtAllowanceHillyArea properties.
    ''' </summary>
    Public DtAllowanceHillyAreaSummary As DataTable
    ''' <summary>
    ''' Tables(8); backs IsSplCompAllowanceComputed and the txtAllowanceSpecialCompensatory
    ''' properties.
    ''' </summary>
    Public DtAllowanceSpecialCompensatorySummary As DataTable
    ''' <summary>
    ''' Tables(9); backs IsEmpTAAllowanceComputed and the txtAllowanceTransportEmployee properties,
    ''' kept apart from the transport table at index 2.
    ''' </summary>
    Public DtAllowanceTransportEmployeeSummary As DataTable
    ''' <summary>
    ''' Tables(10); backs IsChEduAllowanceComputed and the txtAllowanceChildrenEducation properties.
    ''' </summary>
    Public DtAllowanceChildrenEducationSummary As DataTable
    ''' <summary>
    ''' Tables(11); backs IsChHostelAllowanceComputed and the three txtAllowanceChildernHostel
    ''' properties.
    ''' </summary>
    Public DtAllowanceChildrenHostelSummary As DataTable
    ''' <summary>
    ''' Tables(12); backs IsCompFieldAllowanceComputed and the txtAllowanceCompensatoryFieldArea
    ''' properties.
    ''' </summary>
    Public DtAllowanceCompensatoryFieldAreaSummary As DataTable
    ''' <summary>
    ''' Tables(13); backs IsCompModifiedAllowanceComputed and the
    ''' txtAllowanceCompensatoryModifiedFieldArea properties.
    ''' </summary>
    Public DtAllowanceCompensatoryModifiedFieldAreaSummary As DataTable
    ''' <summary>
    ''' Tables(14); backs IsCountInsurAllowanceComputed and the txtAllowanceCounterInsurgency
    ''' properties.
    ''' </summary>
    Public DtAllowanceCounterInsurgencySummary As DataTable
    ''' <summary>
    ''' Tables(15); backs IsUnderGroundAllowanceComputed and the txtAllowanceUnderGround properties.
    ''' </summary>
    Public DtAllowanceUnderGroundSummary As DataTable
    ''' <summary>
    ''' Tables(16); backs IsHighAltiAllowanceComputed and the txtAllowanceHighAltitude properties.
    ''' </summary>
    Public DtAllowanceHighAltitudeSummary As DataTable
    ''' <summary>
    ''' Tables(17); backs IsHighlyActiveAllowanceComputed and the txtAllowanceHighlyActiveArea
    ''' properties.
    ''' </summary>
    Public DtAllowanceHighlyActiveAreaSummary As DataTable
    ''' <summary>
    ''' Tables(18); backs IsIslandAllowanceComputed and the txtAllowanceIslandDuty properties.
    ''' </summary>
    Public DtAllowanceIslandDutySummary As DataTable
    ''' <summary>
    ''' Tables(19); backs IsDailyAllowanceComputed and the txtAllowanceDaily properties.
    ''' </summary>
    Public DtAllowanceDailySummary As DataTable
    ''' <summary>
    ''' Tables(20); backs IsBorderAllowanceComputed and the txtAllowanceBorderArea properties. The
    ''' fields are declared in load order, so counting from house rent at 0, each field's position
    ''' in this list equals its DataSet index.
    ''' </summary>
    Public DtAllowanceBorderAreaSummary As DataTable
    ''' <summary>
    ''' Other taxable is loaded last, so it sits at the highest index of DSSalaryAllowances.
    ''' </summary>
    Public DtAllowanceOtherTaxableSummary As DataTable


    ''' <summary>
    ''' Loads the 22 allowance summary tables for SalaryId in a fixed order and adds each to
    ''' DSSalaryAllowances. Any table with no row for this salary gets one blank row, so afterwards
    ''' every table has at least one row. The properties below rely on that: their setters write
    ''' Rows(0) without checking the count. A failure inside ReturnDT stops the constructor partway,
    ''' leaving some fields loaded and others still Nothing.
    ''' </summary>
    Public Sub New(ByVal SalaryId As String, ByVal strUser As String)
        ' Every single quote is doubled so the id can sit inside the quoted SQL literal below; for
        ' example a'b becomes a''b. Only the query text uses this form.
        Dim safeSalaryId As String = Replace(SalaryId, "'", "''")

        ' SELECT * brings back every column, and the blank-row code below assigns to columns by
        ' name. Each summary table must expose ID, ParentRefId, IsAllowanceComputed, IsYearly,
        ' CreatedBy, CreatedDate, UpdatedBy and UpdatedDate; a name missing from the returned
        ' schema makes the assignment throw ArgumentException.
        DtAllowanceHouseRentSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceHouseRentSummary WHERE ParentRefId='" & safeSalaryId & "'")
        ' The name is set before Tables.Add. Names must stay unique within DSSalaryAllowances, or
        ' Tables.Add throws DuplicateNameException.
        DtAllowanceHouseRentSummary.TableName = "AllowanceHouseRentSummary"
        ' The default row is created only when the salary has no row in this table. Tables that
        ' already hold rows are left untouched, so one salary can end up with a mix of stored and
        ' fresh rows across tables.
        If DtAllowanceHouseRentSummary.Rows.Count = 0 Then
            ' The count is already 0 here, so the row added next is guaranteed to land at index 0,
            ' the index every assignment below and every property uses.
            DtAllowanceHouseRentSummary.Clear()
            ' With no arguments, a row is added with every column at its DataColumn default,
            ' DBNull unless a default is set. The assignments that follow fill only the
            ' bookkeeping columns; the three amount columns stay at their defaults and read back
            ' as 0 through the getters.
            DtAllowanceHouseRentSummary.Rows.Add()
            ' The key is made on the client. Guid.ToString gives the 36-character hyphenated form,
            ' so the ID column must accept a string of that length.
            DtAllowanceHouseRentSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            ' This takes the unescaped SalaryId. The value goes into the DataTable, not into SQL
            ' text, so no quote doubling is needed here.
            DtAllowanceHouseRentSummary.Rows(0)("ParentRefId") = SalaryId
            ' A new row starts as not computed. The getter maps both this 0 and DBNull to False,
            ' so a fresh row and a null flag read the same.
            DtAllowanceHouseRentSummary.Rows(0)("IsAllowanceComputed") = 0
            ' IsYearly is written only on new rows. No property in this class reads or changes it,
            ' so after construction it moves only through direct DataTable access.
            DtAllowanceHouseRentSummary.Rows(0)("IsYearly") = 0
            ' Only the house rent and entertainment blocks set IsAuto; in the other twenty tables
            ' it keeps its column default.
            DtAllowanceHouseRentSummary.Rows(0)("IsAuto") = 0
            ' strUser fills both CreatedBy and UpdatedBy on a new row and is used nowhere else. It
            ' never reaches the query text and is not applied to rows that were loaded.
            DtAllowanceHouseRentSummary.Rows(0)("CreatedBy") = strUser
            ' Only the date part of the current time is used. ToShortDateString follows the
            ' current culture's short date pattern, so ConvertDateForSQL receives a
            ' culture-formatted string.
            DtAllowanceHouseRentSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            ' No property setter refreshes UpdatedBy or UpdatedDate, so on a loaded row these keep
            ' their stored values even after a flag or amount is changed through the properties.
            DtAllowanceHouseRentSummary.Rows(0)("UpdatedBy") = strUser
            ' This reads Date.Now again rather than reusing the CreatedDate value, so a
            ' construction that runs across midnight can stamp the two columns with consecutive
            ' days.
            DtAllowanceHouseRentSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' House rent becomes Tables(0). Code that reads DSSalaryAllowances by position depends on
        ' this order, and inserting or moving a block shifts every later index.
        DSSalaryAllowances.Tables.Add(DtAllowanceHouseRentSummary)

        ' The SELECT has the same shape for all 22 tables. Besides the bookkeeping columns, each
        ' returned schema also needs AllowanceReceived, ExemptedAllowance and TaxableAllowance.
        ' The constructor never touches them, but the property getters and setters throw
        ' ArgumentException on a missing column.
        DtAllowanceEntertainmentSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceEntertainmentSummary WHERE ParentRefId='" & safeSalaryId & "'")
        ' If ReturnDT returns Nothing instead of a table, this TableName assignment throws
        ' NullReferenceException and construction ends here.
        DtAllowanceEntertainmentSummary.TableName = "AllowanceEntertainmentSummary"
        If DtAllowanceEntertainmentSummary.Rows.Count = 0 Then
            DtAllowanceEntertainmentSummary.Clear()
            DtAllowanceEntertainmentSummary.Rows.Add()
            ' Each missing table gets its own Guid, so the new rows of one instance never share an
            ' ID. A second instance built for a salary that still has no stored rows gets a
            ' different set of IDs.
            DtAllowanceEntertainmentSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceEntertainmentSummary.Rows(0)("ParentRefId") = SalaryId
            ' 0 is converted to the column's DataType on assignment: a Boolean column stores False
            ' and a numeric one stores 0. IsEAAllowanceComputed reads False in both cases.
            DtAllowanceEntertainmentSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceEntertainmentSummary.Rows(0)("IsYearly") = 0
            ' This table, like house rent, must have an IsAuto column. Without it this assignment
            ' throws ArgumentException and the entertainment table is never added to the DataSet.
            DtAllowanceEntertainmentSummary.Rows(0)("IsAuto") = 0
            DtAllowanceEntertainmentSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceEntertainmentSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceEntertainmentSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceEntertainmentSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Entertainment becomes Tables(1).
        DSSalaryAllowances.Tables.Add(DtAllowanceEntertainmentSummary)


        ' When this query returns stored rows, the whole block below is skipped, so their ID,
        ' ParentRefId, dates and users stay exactly as loaded and strUser is not applied.
        DtAllowanceTransportSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceTransportSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceTransportSummary.TableName = "AllowanceTransportSummary"
        If DtAllowanceTransportSummary.Rows.Count = 0 Then
            DtAllowanceTransportSummary.Clear()
            DtAllowanceTransportSummary.Rows.Add()
            ' Rows.Add leaves the new row in the Added state, and the assignments after it keep
            ' that state. A loaded row that was Unchanged becomes Modified as soon as a setter
            ' writes to it.
            DtAllowanceTransportSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceTransportSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceTransportSummary.Rows(0)("IsAllowanceComputed") = 0
            ' From this block on, IsAuto is not assigned, so new rows keep that column's default.
            DtAllowanceTransportSummary.Rows(0)("IsYearly") = 0
            DtAllowanceTransportSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceTransportSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceTransportSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceTransportSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Transport becomes Tables(2).
        DSSalaryAllowances.Tables.Add(DtAllowanceTransportSummary)

        ' Only the creation of the default row hinges on Rows.Count. A salary with two stored
        ' conveyance rows keeps both in Tables(3), so code that walks DSSalaryAllowances sees two
        ' rows while the conveyance properties see only Rows(0).
        DtAllowanceConveyanceSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceConveyanceSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceConveyanceSummary.TableName = "AllowanceConveyanceSummary"
        If DtAllowanceConveyanceSummary.Rows.Count = 0 Then
            DtAllowanceConveyanceSummary.Clear()
            DtAllowanceConveyanceSummary.Rows.Add()
            DtAllowanceConveyanceSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceConveyanceSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceConveyanceSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceConveyanceSummary.Rows(0)("IsYearly") = 0
            DtAllowanceConveyanceSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceConveyanceSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceConveyanceSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceConveyanceSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Conveyance becomes Tables(3).
        DSSalaryAllowances.Tables.Add(DtAllowanceConveyanceSummary)

        ' The table name is written twice per block, once in the SELECT and once in TableName.
        ' Changing one without the other makes a lookup by name in DSSalaryAllowances.Tables stop
        ' matching the table the data came from.
        DtAllowanceResearchSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceResearchSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceResearchSummary.TableName = "AllowanceResearchSummary"
        If DtAllowanceResearchSummary.Rows.Count = 0 Then
            DtAllowanceResearchSummary.Clear()
            DtAllowanceResearchSummary.Rows.Add()
            DtAllowanceResearchSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceResearchSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceResearchSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceResearchSummary.Rows(0)("IsYearly") = 0
            DtAllowanceResearchSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceResearchSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceResearchSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceResearchSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Research becomes Tables(4).
        DSSalaryAllowances.Tables.Add(DtAllowanceResearchSummary)

        ' Matching on ParentRefId follows the database's own string comparison. Letter case
        ' depends on the column's collation, and on SQL Server trailing spaces are ignored by the
        ' equality test.
        DtAllowanceHelperSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceHelperSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceHelperSummary.TableName = "AllowanceHelperSummary"
        If DtAllowanceHelperSummary.Rows.Count = 0 Then
            DtAllowanceHelperSummary.Clear()
            DtAllowanceHelperSummary.Rows.Add()
            DtAllowanceHelperSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            ' If the ParentRefId column is numeric rather than text, the string is converted when
            ' stored, and an id that cannot be converted to the column's type throws
            ' ArgumentException here.
            DtAllowanceHelperSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceHelperSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceHelperSummary.Rows(0)("IsYearly") = 0
            DtAllowanceHelperSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceHelperSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceHelperSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceHelperSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Helper becomes Tables(5).
        DSSalaryAllowances.Tables.Add(DtAllowanceHelperSummary)

        DtAllowanceUniformSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceUniformSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceUniformSummary.TableName = "AllowanceUniformSummary"
        ' Trace for a salary with no uniform row: the block yields one Added row in Tables(6),
        ' with a 36-character Guid in ID and the raw SalaryId in ParentRefId. IsAllowanceComputed
        ' and IsYearly are 0, strUser fills both user columns, both date columns get converted
        ' dates, and the amount columns stay at their defaults.
        If DtAllowanceUniformSummary.Rows.Count = 0 Then
            DtAllowanceUniformSummary.Clear()
            DtAllowanceUniformSummary.Rows.Add()
            DtAllowanceUniformSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceUniformSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceUniformSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceUniformSummary.Rows(0)("IsYearly") = 0
            DtAllowanceUniformSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceUniformSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceUniformSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceUniformSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Uniform becomes Tables(6).
        DSSalaryAllowances.Tables.Add(DtAllowanceUniformSummary)

        ' Example: for a stored hilly area row holding AllowanceReceived 12000 and a DBNull
        ' TaxableAllowance, this block is skipped. txtAllowanceHillyAreaReceived later returns
        ' 12000 and txtAllowanceHillyAreaTaxableAllowance returns 0.
        DtAllowanceHillyAreaSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceHillyAreaSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceHillyAreaSummary.TableName = "AllowanceHillyAreaSummary"
        If DtAllowanceHillyAreaSummary.Rows.Count = 0 Then
            DtAllowanceHillyAreaSummary.Clear()
            DtAllowanceHillyAreaSummary.Rows.Add()
            DtAllowanceHillyAreaSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceHillyAreaSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceHillyAreaSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceHillyAreaSummary.Rows(0)("IsYearly") = 0
            DtAllowanceHillyAreaSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceHillyAreaSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceHillyAreaSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceHillyAreaSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Hilly area becomes Tables(7).
        DSSalaryAllowances.Tables.Add(DtAllowanceHillyAreaSummary)

        ' The blocks are independent: a stored row here and a generated row in the hilly area
        ' table can sit side by side, and the constructor never compares or copies values between
        ' tables.
        DtAllowanceSpecialCompensatorySummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceSpecialCompensatorySummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceSpecialCompensatorySummary.TableName = "AllowanceSpecialCompensatorySummary"
        If DtAllowanceSpecialCompensatorySummary.Rows.Count = 0 Then
            DtAllowanceSpecialCompensatorySummary.Clear()
            DtAllowanceSpecialCompensatorySummary.Rows.Add()
            DtAllowanceSpecialCompensatorySummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceSpecialCompensatorySummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceSpecialCompensatorySummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceSpecialCompensatorySummary.Rows(0)("IsYearly") = 0
            DtAllowanceSpecialCompensatorySummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceSpecialCompensatorySummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceSpecialCompensatorySummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceSpecialCompensatorySummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Special compensatory becomes Tables(8).
        DSSalaryAllowances.Tables.Add(DtAllowanceSpecialCompensatorySummary)

        ' This table is separate from AllowanceTransportSummary loaded earlier; each has its own
        ' row and its own computed flag.
        DtAllowanceTransportEmployeeSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceTransportEmployeeSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceTransportEmployeeSummary.TableName = "AllowanceTransportEmployeeSummary"
        ' Rows.Count is checked on this table alone. A stored transport row at index 2 does not
        ' stop a blank row being made here, and the reverse holds too.
        If DtAllowanceTransportEmployeeSummary.Rows.Count = 0 Then
            DtAllowanceTransportEmployeeSummary.Clear()
            DtAllowanceTransportEmployeeSummary.Rows.Add()
            DtAllowanceTransportEmployeeSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceTransportEmployeeSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceTransportEmployeeSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceTransportEmployeeSummary.Rows(0)("IsYearly") = 0
            DtAllowanceTransportEmployeeSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceTransportEmployeeSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceTransportEmployeeSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceTransportEmployeeSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Transport employee becomes Tables(9).
        DSSalaryAllowances.Tables.Add(DtAllowanceTransportEmployeeSummary)

        ' Each block calls ReturnDT on its own with no Try around it. An exception during any of
        ' the 22 calls leaves New, so the caller receives the exception instead of an instance.
        DtAllowanceChildrenEducationSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceChildrenEducationSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceChildrenEducationSummary.TableName = "AllowanceChildrenEducationSummary"
        If DtAllowanceChildrenEducationSummary.Rows.Count = 0 Then
            DtAllowanceChildrenEducationSummary.Clear()
            DtAllowanceChildrenEducationSummary.Rows.Add()
            DtAllowanceChildrenEducationSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceChildrenEducationSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceChildrenEducationSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceChildrenEducationSummary.Rows(0)("IsYearly") = 0
            DtAllowanceChildrenEducationSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceChildrenEducationSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceChildrenEducationSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceChildrenEducationSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Children education becomes Tables(10).
        DSSalaryAllowances.Tables.Add(DtAllowanceChildrenEducationSummary)

        DtAllowanceChildrenHostelSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceChildrenHostelSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceChildrenHostelSummary.TableName = "AllowanceChildrenHostelSummary"
        If DtAllowanceChildrenHostelSummary.Rows.Count = 0 Then
            DtAllowanceChildrenHostelSummary.Clear()
            DtAllowanceChildrenHostelSummary.Rows.Add()
            ' Because the key is generated here, Rows(0)("ID") holds a value right after
            ' construction even for a salary with no stored hostel row.
            DtAllowanceChildrenHostelSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceChildrenHostelSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceChildrenHostelSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceChildrenHostelSummary.Rows(0)("IsYearly") = 0
            DtAllowanceChildrenHostelSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceChildrenHostelSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceChildrenHostelSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceChildrenHostelSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Children hostel becomes Tables(11).
        DSSalaryAllowances.Tables.Add(DtAllowanceChildrenHostelSummary)

        DtAllowanceCompensatoryFieldAreaSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceCompensatoryFieldAreaSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceCompensatoryFieldAreaSummary.TableName = "AllowanceCompensatoryFieldAreaSummary"
        If DtAllowanceCompensatoryFieldAreaSummary.Rows.Count = 0 Then
            DtAllowanceCompensatoryFieldAreaSummary.Clear()
            ' If the returned schema marks a column as not allowing DBNull and gives it no
            ' default, this Rows.Add throws NoNullAllowedException, since the new row leaves that
            ' column null.
            DtAllowanceCompensatoryFieldAreaSummary.Rows.Add()
            DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("IsYearly") = 0
            DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Compensatory field area becomes Tables(12).
        DSSalaryAllowances.Tables.Add(DtAllowanceCompensatoryFieldAreaSummary)

        ' This table is distinct from AllowanceCompensatoryFieldAreaSummary above; the two are
        ' loaded and exposed independently.
        DtAllowanceCompensatoryModifiedFieldAreaSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceCompensatoryModifiedFieldAreaSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceCompensatoryModifiedFieldAreaSummary.TableName = "AllowanceCompensatoryModifiedFieldAreaSummary"
        If DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows.Count = 0 Then
            DtAllowanceCompensatoryModifiedFieldAreaSummary.Clear()
            DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows.Add()
            DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("IsYearly") = 0
            DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Compensatory modified field area becomes Tables(13).
        DSSalaryAllowances.Tables.Add(DtAllowanceCompensatoryModifiedFieldAreaSummary)

        DtAllowanceCounterInsurgencySummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceCounterInsurgencySummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceCounterInsurgencySummary.TableName = "AllowanceCounterInsurgencySummary"
        If DtAllowanceCounterInsurgencySummary.Rows.Count = 0 Then
            DtAllowanceCounterInsurgencySummary.Clear()
            ' Calling AcceptChanges on the DataSet turns a generated row like this one from Added
            ' into Unchanged. After that its row state no longer shows that it was created here
            ' rather than loaded.
            DtAllowanceCounterInsurgencySummary.Rows.Add()
            DtAllowanceCounterInsurgencySummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceCounterInsurgencySummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceCounterInsurgencySummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceCounterInsurgencySummary.Rows(0)("IsYearly") = 0
            DtAllowanceCounterInsurgencySummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceCounterInsurgencySummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceCounterInsurgencySummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceCounterInsurgencySummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Counter insurgency becomes Tables(14).
        DSSalaryAllowances.Tables.Add(DtAllowanceCounterInsurgencySummary)

        DtAllowanceUnderGroundSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceUnderGroundSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceUnderGroundSummary.TableName = "AllowanceUnderGroundSummary"
        If DtAllowanceUnderGroundSummary.Rows.Count = 0 Then
            DtAllowanceUnderGroundSummary.Clear()
            DtAllowanceUnderGroundSummary.Rows.Add()
            ' Guid.ToString uses the D format: 32 lower-case hex digits in groups of 8-4-4-4-12
            ' joined by hyphens, which gives the 36 characters.
            DtAllowanceUnderGroundSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceUnderGroundSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceUnderGroundSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceUnderGroundSummary.Rows(0)("IsYearly") = 0
            DtAllowanceUnderGroundSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceUnderGroundSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceUnderGroundSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceUnderGroundSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Underground becomes Tables(15).
        DSSalaryAllowances.Tables.Add(DtAllowanceUnderGroundSummary)

        DtAllowanceHighAltitudeSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceHighAltitudeSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceHighAltitudeSummary.TableName = "AllowanceHighAltitudeSummary"
        If DtAllowanceHighAltitudeSummary.Rows.Count = 0 Then
            DtAllowanceHighAltitudeSummary.Clear()
            DtAllowanceHighAltitudeSummary.Rows.Add()
            DtAllowanceHighAltitudeSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceHighAltitudeSummary.Rows(0)("ParentRefId") = SalaryId
            ' With 0 stored here, IsHighAltiAllowanceComputed returns False for a salary without a
            ' stored high altitude row until a caller sets it.
            DtAllowanceHighAltitudeSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceHighAltitudeSummary.Rows(0)("IsYearly") = 0
            DtAllowanceHighAltitudeSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceHighAltitudeSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceHighAltitudeSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceHighAltitudeSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' High altitude becomes Tables(16).
        DSSalaryAllowances.Tables.Add(DtAllowanceHighAltitudeSummary)

        DtAllowanceHighlyActiveAreaSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceHighlyActiveAreaSummary WHERE ParentRefId='" & safeSalaryId & "'")
        ' The table is not yet in the DataSet when its name is set. A clash with an existing name
        ' is detected only by Tables.Add below, after the default row has been built.
        DtAllowanceHighlyActiveAreaSummary.TableName = "AllowanceHighlyActiveAreaSummary"
        If DtAllowanceHighlyActiveAreaSummary.Rows.Count = 0 Then
            DtAllowanceHighlyActiveAreaSummary.Clear()
            DtAllowanceHighlyActiveAreaSummary.Rows.Add()
            DtAllowanceHighlyActiveAreaSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceHighlyActiveAreaSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceHighlyActiveAreaSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceHighlyActiveAreaSummary.Rows(0)("IsYearly") = 0
            DtAllowanceHighlyActiveAreaSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceHighlyActiveAreaSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceHighlyActiveAreaSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceHighlyActiveAreaSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Highly active area becomes Tables(17).
        DSSalaryAllowances.Tables.Add(DtAllowanceHighlyActiveAreaSummary)

        DtAllowanceIslandDutySummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceIslandDutySummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceIslandDutySummary.TableName = "AllowanceIslandDutySummary"
        ' Zero rows is the only trigger. A stored row whose amounts are all DBNull counts as
        ' present, is kept, and reads as 0 through the island duty getters.
        If DtAllowanceIslandDutySummary.Rows.Count = 0 Then
            DtAllowanceIslandDutySummary.Clear()
            DtAllowanceIslandDutySummary.Rows.Add()
            DtAllowanceIslandDutySummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceIslandDutySummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceIslandDutySummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceIslandDutySummary.Rows(0)("IsYearly") = 0
            DtAllowanceIslandDutySummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceIslandDutySummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceIslandDutySummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceIslandDutySummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Island duty becomes Tables(18).
        DSSalaryAllowances.Tables.Add(DtAllowanceIslandDutySummary)

        ' No block depends on an earlier one, so moving a block changes no row's content, only the
        ' DataSet indexes of the tables it passes.
        DtAllowanceDailySummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceDailySummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceDailySummary.TableName = "AllowanceDailySummary"
        If DtAllowanceDailySummary.Rows.Count = 0 Then
            DtAllowanceDailySummary.Clear()
            DtAllowanceDailySummary.Rows.Add()
            DtAllowanceDailySummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceDailySummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceDailySummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceDailySummary.Rows(0)("IsYearly") = 0
            DtAllowanceDailySummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceDailySummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceDailySummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceDailySummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Daily becomes Tables(19).
        DSSalaryAllowances.Tables.Add(DtAllowanceDailySummary)

        DtAllowanceBorderAreaSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceBorderAreaSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceBorderAreaSummary.TableName = "AllowanceBorderAreaSummary"
        ' If border area is the only table holding a row for the salary, construction keeps that
        ' stored row and creates 21 blank rows, one in each other table.
        If DtAllowanceBorderAreaSummary.Rows.Count = 0 Then
            DtAllowanceBorderAreaSummary.Clear()
            DtAllowanceBorderAreaSummary.Rows.Add()
            DtAllowanceBorderAreaSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceBorderAreaSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceBorderAreaSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceBorderAreaSummary.Rows(0)("IsYearly") = 0
            DtAllowanceBorderAreaSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceBorderAreaSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceBorderAreaSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceBorderAreaSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Border area becomes Tables(20).
        DSSalaryAllowances.Tables.Add(DtAllowanceBorderAreaSummary)

        ' Once this last table is added, all 22 fields are set and DSSalaryAllowances holds 22
        ' tables, which every property needs before use.
        DtAllowanceOtherTaxableSummary = ClsDLDataManager.ReturnDT("SELECT * FROM AllowanceOtherTaxableSummary WHERE ParentRefId='" & safeSalaryId & "'")
        DtAllowanceOtherTaxableSummary.TableName = "AllowanceOtherTaxableSummary"
        If DtAllowanceOtherTaxableSummary.Rows.Count = 0 Then
            DtAllowanceOtherTaxableSummary.Clear()
            DtAllowanceOtherTaxableSummary.Rows.Add()
            DtAllowanceOtherTaxableSummary.Rows(0)("ID") = System.Guid.NewGuid.ToString
            DtAllowanceOtherTaxableSummary.Rows(0)("ParentRefId") = SalaryId
            DtAllowanceOtherTaxableSummary.Rows(0)("IsAllowanceComputed") = 0
            DtAllowanceOtherTaxableSummary.Rows(0)("IsYearly") = 0
            DtAllowanceOtherTaxableSummary.Rows(0)("CreatedBy") = strUser
            DtAllowanceOtherTaxableSummary.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
            DtAllowanceOtherTaxableSummary.Rows(0)("UpdatedBy") = strUser
            DtAllowanceOtherTaxableSummary.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString())
        End If
        ' Other taxable becomes Tables(21), the last one.
        DSSalaryAllowances.Tables.Add(DtAllowanceOtherTaxableSummary)
    End Sub

    ''' <summary>
    ''' Every property below follows the same pattern. Getters read only Rows(0) of one table
    ''' and return False or 0 when that table has no rows or the cell is DBNull. Setters write
    ''' Rows(0) without checking the count, so they need the row the constructor guarantees. If a
    ''' caller empties one of these tables, setters throw IndexOutOfRangeException while getters keep
    ''' returning False or 0.
    ''' </summary>
    Public Property IsHRAllowanceComputed() As Boolean
        Get
            ' If the query returned several rows for one ParentRefId, only the first is exposed.
            ' SQL gives no row order without ORDER BY, so which row comes first is not fixed.
            If DtAllowanceHouseRentSummary.Rows.Count > 0 Then
                ' IIf evaluates both branches and returns Object, which is converted to Boolean on
                ' return. Stored 0 gives False and any other number gives True. A value that
                ' cannot convert to Boolean throws InvalidCastException.
                Return IIf(IsDBNull(DtAllowanceHouseRentSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceHouseRentSummary.Rows(0)("IsAllowanceComputed"))
            Else
                ' An empty table, a stored 0 and a DBNull all give False, so this getter cannot
                ' tell a missing row apart from an uncomputed one.
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The Boolean is converted to the column's DataType when stored; a type the column
            ' cannot take throws ArgumentException. Only the flag changes; the amounts keep their
            ' values.
            DtAllowanceHouseRentSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    ''' <summary>
    ''' A stored amount such as 15000.50 comes back as 15000.5. A decimal column is converted to
    ''' Double, which keeps about 15 to 17 significant digits.
    ''' </summary>
    Public Property txtAllowanceHouseRentReceived() As Double
        Get
            ' IIf's Object result reaches the Double return type by implicit narrowing, which the
            ' compiler accepts only with Option Strict Off. A DBNull cell yields the Integer 0,
            ' widened to 0.0, and a stored Decimal 2500.75 yields 2500.75.
            If DtAllowanceHouseRentSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHouseRentSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceHouseRentSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Each amount setter writes a single column. Nothing here derives ExemptedAllowance or
            ' TaxableAllowance from AllowanceReceived.
            DtAllowanceHouseRentSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    ''' <summary>
    ''' No rule links this amount to AllowanceReceived: setting 50000 here while received holds
    ''' 40000 stores both values as given.
    ''' </summary>
    Public Property txtAllowanceHouseRentExempted() As Double
        Get
            If DtAllowanceHouseRentSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHouseRentSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceHouseRentSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' If the column's DataType is Decimal, the Double is converted on the way in with
            ' rounding to 15 significant digits. So 0.1 + 0.2, which is 0.30000000000000004 as a
            ' Double, is stored as 0.3.
            DtAllowanceHouseRentSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' TaxableAllowance is stored, not computed. With received 100000 and exempted 40000, taxable
    ''' stays at whatever was last assigned until the caller sets 60000 itself.
    ''' </summary>
    Public Property txtAllowanceHouseRentTaxableAllowance() As Double
        Get
            ' The value is read fresh from Rows(0) on every call and nothing is cached, so edits
            ' made through DtAllowanceHouseRentSummary or DSSalaryAllowances.Tables(0) show up at
            ' once.
            If DtAllowanceHouseRentSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHouseRentSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceHouseRentSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Each write raises the DataTable's ColumnChanging and ColumnChanged events, so any
            ' handler a caller attached to this public table runs during the setter.
            DtAllowanceHouseRentSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and the three amounts after it map to row 0 of DtAllowanceEntertainmentSummary.
    ''' </summary>
    Public Property IsEAAllowanceComputed() As Boolean
        Get
            If DtAllowanceEntertainmentSummary.Rows.Count > 0 Then
                ' On a bit column the DataTable holds a Boolean, so IIf passes True or False
                ' through unchanged. The numeric conversion rule matters only when the column is
                ' numeric.
                Return IIf(IsDBNull(DtAllowanceEntertainmentSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceEntertainmentSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' On an integer column, True is stored through IConvertible as 1, not the -1 that
            ' CInt(True) gives, and the getter above reads it back as True.
            DtAllowanceEntertainmentSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceEntertainmentReceived() As Double
        Get
            If DtAllowanceEntertainmentSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceEntertainmentSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceEntertainmentSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Negative values are stored as given; nothing in this setter checks the range, so
            ' -500 reads back as -500.
            DtAllowanceEntertainmentSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceEntertainmentExempted() As Double
        Get
            If DtAllowanceEntertainmentSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceEntertainmentSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceEntertainmentSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceEntertainmentSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceEntertainmentTaxableAllowance() As Double
        Get
            If DtAllowanceEntertainmentSummary.Rows.Count > 0 Then
                ' Sorting a DataView of this table does not change which row this reads. Rows
                ' keeps insertion order, so Rows(0) stays the first row ReturnDT or the
                ' constructor produced.
                Return IIf(IsDBNull(DtAllowanceEntertainmentSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceEntertainmentSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceEntertainmentSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceTransportSummary, not the transport employee table
    ''' further down.
    ''' </summary>
    Public Property IsTAAllowanceComputed() As Boolean
        Get
            If DtAllowanceTransportSummary.Rows.Count > 0 Then
                ' The flag is independent of the amounts: a row can hold a non-zero
                ' TaxableAllowance while this still returns False, and the class does nothing to
                ' keep the two in step.
                Return IIf(IsDBNull(DtAllowanceTransportSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceTransportSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceTransportSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceTransportReceived() As Double
        Get
            If DtAllowanceTransportSummary.Rows.Count > 0 Then
                ' A stored AllowanceReceived of 2400 comes back as 2400.0. A DBNull comes back as
                ' 0, the same as an explicit 0.
                Return IIf(IsDBNull(DtAllowanceTransportSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceTransportSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' If the column is Decimal, a Double beyond Decimal's range, such as 1E+30, or
            ' Double.NaN cannot be converted, and the assignment throws ArgumentException.
            DtAllowanceTransportSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceTransportExempted() As Double
        Get
            If DtAllowanceTransportSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceTransportSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceTransportSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceTransportSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceTransportTaxableAllowance() As Double
        Get
            If DtAllowanceTransportSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceTransportSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceTransportSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceTransportSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceConveyanceSummary.
    ''' </summary>
    Public Property IsCAAllowanceComputed() As Boolean
        Get
            If DtAllowanceConveyanceSummary.Rows.Count > 0 Then
                ' If a caller uses Rows.InsertAt to put another row at position 0, this and the
                ' other conveyance properties switch to that row from the next call on.
                Return IIf(IsDBNull(DtAllowanceConveyanceSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceConveyanceSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceConveyanceSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceConveyanceReceived() As Double
        Get
            If DtAllowanceConveyanceSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceConveyanceSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceConveyanceSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Writing an amount leaves IsCAAllowanceComputed untouched. A caller that stores
            ' computed figures sets the flag separately if it is to read True.
            DtAllowanceConveyanceSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceConveyanceExempted() As Double
        Get
            If DtAllowanceConveyanceSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceConveyanceSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceConveyanceSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceConveyanceSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceConveyanceTaxableAllowance() As Double
        Get
            If DtAllowanceConveyanceSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceConveyanceSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceConveyanceSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceConveyanceSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceResearchSummary.
    ''' </summary>
    Public Property IsRAAllowanceComputed() As Boolean
        Get
            If DtAllowanceResearchSummary.Rows.Count > 0 Then
                ' Emptying the table, for example through DSSalaryAllowances.Clear, which clears
                ' all 22 tables at once, makes this return False while the matching setter throws
                ' IndexOutOfRangeException.
                Return IIf(IsDBNull(DtAllowanceResearchSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceResearchSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceResearchSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceResearchReceived() As Double
        Get
            If DtAllowanceResearchSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceResearchSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceResearchSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceResearchSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceResearchExempted() As Double
        Get
            If DtAllowanceResearchSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceResearchSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceResearchSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceResearchSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceResearchTaxableAllowance() As Double
        Get
            If DtAllowanceResearchSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceResearchSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceResearchSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceResearchSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceHelperSummary.
    ''' </summary>
    Public Property IsHelperAllowanceComputed() As Boolean
        Get
            If DtAllowanceHelperSummary.Rows.Count > 0 Then
                ' A loaded row that is deleted still counts in Rows.Count, so this read throws
                ' DeletedRowInaccessibleException. Deleting the constructor's Added row removes it
                ' outright, and the getter falls back to False.
                Return IIf(IsDBNull(DtAllowanceHelperSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceHelperSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceHelperSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceHelperReceived() As Double
        Get
            If DtAllowanceHelperSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHelperSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceHelperSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Helper amounts are written to Tables(5) only. No other table's row changes, and no
            ' total across the 22 tables is kept anywhere in this class.
            DtAllowanceHelperSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceHelperExempted() As Double
        Get
            If DtAllowanceHelperSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHelperSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceHelperSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceHelperSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceHelperTaxableAllowance() As Double
        Get
            If DtAllowanceHelperSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHelperSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceHelperSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceHelperSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceUniformSummary.
    ''' </summary>
    Public Property IsUniformAllowanceComputed() As Boolean
        Get
            If DtAllowanceUniformSummary.Rows.Count > 0 Then
                ' Reading the flag has no side effect: nothing is written, no row is added and the
                ' row state stays as it was.
                Return IIf(IsDBNull(DtAllowanceUniformSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceUniformSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceUniformSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceUniformReceived() As Double
        Get
            If DtAllowanceUniformSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceUniformSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceUniformSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceUniformSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceUniformExempted() As Double
        Get
            If DtAllowanceUniformSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceUniformSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceUniformSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' A DataTable supports concurrent reads but not concurrent writes, so calling these
            ' setters from several threads on one instance needs the caller's own locking.
            DtAllowanceUniformSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceUniformTaxableAllowance() As Double
        Get
            If DtAllowanceUniformSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceUniformSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceUniformSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceUniformSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceHillyAreaSummary.
    ''' </summary>
    Public Property IsHillyAllowanceComputed() As Boolean
        Get
            If DtAllowanceHillyAreaSummary.Rows.Count > 0 Then
                ' Writing False through the setter replaces a DBNull flag with a real value, so
                ' afterwards the column is no longer null even though the getter read False before
                ' and after.
                Return IIf(IsDBNull(DtAllowanceHillyAreaSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceHillyAreaSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceHillyAreaSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceHillyAreaReceived() As Double
        Get
            If DtAllowanceHillyAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHillyAreaSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceHillyAreaSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Assigning 15000 after a stored 12000 changes this DataRow in place, so any caller
            ' holding DtAllowanceHillyAreaSummary.Rows(0) sees 15000 without reloading.
            DtAllowanceHillyAreaSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceHillyAreaExempted() As Double
        Get
            If DtAllowanceHillyAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHillyAreaSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceHillyAreaSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceHillyAreaSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceHillyAreaTaxableAllowance() As Double
        Get
            If DtAllowanceHillyAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHillyAreaSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceHillyAreaSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceHillyAreaSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceSpecialCompensatorySummary.
    ''' </summary>
    Public Property IsSplCompAllowanceComputed() As Boolean
        Get
            If DtAllowanceSpecialCompensatorySummary.Rows.Count > 0 Then
                ' Column names are looked up case-sensitively first and case-insensitively if that
                ' fails, so a returned column spelled isallowancecomputed is still found here.
                Return IIf(IsDBNull(DtAllowanceSpecialCompensatorySummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceSpecialCompensatorySummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceSpecialCompensatorySummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceSpecialCompensatoryReceived() As Double
        Get
            If DtAllowanceSpecialCompensatorySummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceSpecialCompensatorySummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceSpecialCompensatorySummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' If the returned schema marks this column ReadOnly, the assignment throws
            ' ReadOnlyException instead of storing the amount.
            DtAllowanceSpecialCompensatorySummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceSpecialCompensatoryExempted() As Double
        Get
            If DtAllowanceSpecialCompensatorySummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceSpecialCompensatorySummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceSpecialCompensatorySummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceSpecialCompensatorySummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceSpecialCompensatoryTaxableAllowance() As Double
        Get
            If DtAllowanceSpecialCompensatorySummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceSpecialCompensatorySummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceSpecialCompensatorySummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceSpecialCompensatorySummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceTransportEmployeeSummary; changing them leaves
    ''' IsTAAllowanceComputed and the transport amounts untouched.
    ''' </summary>
    Public Property IsEmpTAAllowanceComputed() As Boolean
        Get
            If DtAllowanceTransportEmployeeSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceTransportEmployeeSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceTransportEmployeeSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceTransportEmployeeSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceTransportEmployeeReceived() As Double
        Get
            If DtAllowanceTransportEmployeeSummary.Rows.Count > 0 Then
                ' A stored 1800 here and a stored 1800 in the transport table are two independent
                ' cells; summing or comparing them is left to callers.
                Return IIf(IsDBNull(DtAllowanceTransportEmployeeSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceTransportEmployeeSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceTransportEmployeeSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceTransportEmployeeExempted() As Double
        Get
            If DtAllowanceTransportEmployeeSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceTransportEmployeeSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceTransportEmployeeSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceTransportEmployeeSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceTransportEmployeeTaxableAllowance() As Double
        Get
            If DtAllowanceTransportEmployeeSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceTransportEmployeeSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceTransportEmployeeSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceTransportEmployeeSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceChildrenEducationSummary.
    ''' </summary>
    Public Property IsChEduAllowanceComputed() As Boolean
        Get
            If DtAllowanceChildrenEducationSummary.Rows.Count > 0 Then
                ' While Rows(0).BeginEdit is open, this getter reads the proposed value, since the
                ' default indexer returns the proposed value during an edit.
                Return IIf(IsDBNull(DtAllowanceChildrenEducationSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceChildrenEducationSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceChildrenEducationSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceChildrenEducationReceived() As Double
        Get
            If DtAllowanceChildrenEducationSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceChildrenEducationSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceChildrenEducationSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceChildrenEducationSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceChildrenEducationExempted() As Double
        Get
            If DtAllowanceChildrenEducationSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceChildrenEducationSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceChildrenEducationSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' A setter call on a loaded Unchanged row turns it Modified, so GetChanges on
            ' DSSalaryAllowances then includes it. A generated row is included anyway because it
            ' stays Added.
            DtAllowanceChildrenEducationSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceChildrenEducationTaxableAllowance() As Double
        Get
            If DtAllowanceChildrenEducationSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceChildrenEducationSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceChildrenEducationSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceChildrenEducationSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceChildrenHostelSummary. The three amount properties
    ''' after it are spelled Childern, and callers must use that exact name.
    ''' </summary>
    Public Property IsChHostelAllowanceComputed() As Boolean
        Get
            If DtAllowanceChildrenHostelSummary.Rows.Count > 0 Then
                ' Each of the four hostel properties addresses exactly one column: writing the
                ' flag never alters the amounts, and reading the amounts never alters the flag.
                Return IIf(IsDBNull(DtAllowanceChildrenHostelSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceChildrenHostelSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceChildrenHostelSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceChildernHostelReceived() As Double
        Get
            If DtAllowanceChildrenHostelSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceChildrenHostelSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceChildrenHostelSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceChildrenHostelSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceChildernHostelExempted() As Double
        Get
            If DtAllowanceChildrenHostelSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceChildrenHostelSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceChildrenHostelSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceChildrenHostelSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceChildernHostelTaxableAllowance() As Double
        Get
            If DtAllowanceChildrenHostelSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceChildrenHostelSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceChildrenHostelSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceChildrenHostelSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceCompensatoryFieldAreaSummary.
    ''' </summary>
    Public Property IsCompFieldAllowanceComputed() As Boolean
        Get
            If DtAllowanceCompensatoryFieldAreaSummary.Rows.Count > 0 Then
                ' RejectChanges on an edited loaded row restores the loaded values, and the
                ' getters return them again. On a generated row it removes the row, leaving this
                ' getter at False.
                Return IIf(IsDBNull(DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceCompensatoryFieldAreaReceived() As Double
        Get
            If DtAllowanceCompensatoryFieldAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceCompensatoryFieldAreaExempted() As Double
        Get
            If DtAllowanceCompensatoryFieldAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceCompensatoryFieldAreaTaxableAllowance() As Double
        Get
            If DtAllowanceCompensatoryFieldAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceCompensatoryFieldAreaSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceCompensatoryModifiedFieldAreaSummary, independent
    ''' of the field area group above.
    ''' </summary>
    Public Property IsCompModifiedAllowanceComputed() As Boolean
        Get
            If DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows.Count > 0 Then
                ' The modified field area row is never shared with the field area table, so
                ' IsCompFieldAllowanceComputed can be True while this returns False.
                Return IIf(IsDBNull(DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceCompensatoryModifiedFieldAreaReceived() As Double
        Get
            If DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Writing any value, 0 included, replaces a DBNull cell, so a column that was null
            ' when loaded holds a real number afterwards. No property puts DBNull back.
            DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceCompensatoryModifiedFieldAreaExempted() As Double
        Get
            If DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceCompensatoryModifiedFieldAreaTaxableAllowance() As Double
        Get
            If DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceCompensatoryModifiedFieldAreaSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceCounterInsurgencySummary.
    ''' </summary>
    Public Property IsCountInsurAllowanceComputed() As Boolean
        Get
            If DtAllowanceCounterInsurgencySummary.Rows.Count > 0 Then
                ' A caller compiled with Option Strict Off can pass a number to the setter below.
                ' It is converted to Boolean first, so 5 arrives as True and 0 as False.
                Return IIf(IsDBNull(DtAllowanceCounterInsurgencySummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceCounterInsurgencySummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceCounterInsurgencySummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceCounterInsurgencyReceived() As Double
        Get
            If DtAllowanceCounterInsurgencySummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceCounterInsurgencySummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceCounterInsurgencySummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceCounterInsurgencySummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceCounterInsurgencyExempted() As Double
        Get
            If DtAllowanceCounterInsurgencySummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceCounterInsurgencySummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceCounterInsurgencySummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceCounterInsurgencySummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceCounterInsurgencyTaxableAllowance() As Double
        Get
            If DtAllowanceCounterInsurgencySummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceCounterInsurgencySummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceCounterInsurgencySummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceCounterInsurgencySummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceUnderGroundSummary.
    ''' </summary>
    Public Property IsUnderGroundAllowanceComputed() As Boolean
        Get
            If DtAllowanceUnderGroundSummary.Rows.Count > 0 Then
                ' The same row is reachable by position as DSSalaryAllowances.Tables(15).Rows(0),
                ' as long as the field has not been reassigned.
                Return IIf(IsDBNull(DtAllowanceUnderGroundSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceUnderGroundSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceUnderGroundSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceUnderGroundReceived() As Double
        Get
            If DtAllowanceUnderGroundSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceUnderGroundSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceUnderGroundSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceUnderGroundSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceUnderGroundExempted() As Double
        Get
            If DtAllowanceUnderGroundSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceUnderGroundSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceUnderGroundSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceUnderGroundSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceUnderGroundTaxableAllowance() As Double
        Get
            If DtAllowanceUnderGroundSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceUnderGroundSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceUnderGroundSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceUnderGroundSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceHighAltitudeSummary.
    ''' </summary>
    Public Property IsHighAltiAllowanceComputed() As Boolean
        Get
            If DtAllowanceHighAltitudeSummary.Rows.Count > 0 Then
                ' For a salary whose stored high altitude row has IsAllowanceComputed 1, this
                ' returns True straight after construction. Without a stored row it returns False,
                ' because the constructor wrote 0.
                Return IIf(IsDBNull(DtAllowanceHighAltitudeSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceHighAltitudeSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceHighAltitudeSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceHighAltitudeReceived() As Double
        Get
            If DtAllowanceHighAltitudeSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHighAltitudeSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceHighAltitudeSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceHighAltitudeSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceHighAltitudeExempted() As Double
        Get
            If DtAllowanceHighAltitudeSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHighAltitudeSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceHighAltitudeSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            ' Rows(0) is addressed by position, not by ID or ParentRefId, so a caller that deletes
            ' and re-adds rows can change which row receives this value.
            DtAllowanceHighAltitudeSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceHighAltitudeTaxableAllowance() As Double
        Get
            If DtAllowanceHighAltitudeSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHighAltitudeSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceHighAltitudeSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceHighAltitudeSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceHighlyActiveAreaSummary.
    ''' </summary>
    Public Property IsHighlyActiveAllowanceComputed() As Boolean
        Get
            If DtAllowanceHighlyActiveAreaSummary.Rows.Count > 0 Then
                ' Example: for a fresh row, the flag reads False and the three amount getters read
                ' 0, 0 and 0, since each maps DBNull the same way.
                Return IIf(IsDBNull(DtAllowanceHighlyActiveAreaSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceHighlyActiveAreaSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceHighlyActiveAreaSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceHighlyActiveAreaReceived() As Double
        Get
            If DtAllowanceHighlyActiveAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHighlyActiveAreaSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceHighlyActiveAreaSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceHighlyActiveAreaSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceHighlyActiveAreaExempted() As Double
        Get
            If DtAllowanceHighlyActiveAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHighlyActiveAreaSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceHighlyActiveAreaSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceHighlyActiveAreaSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceHighlyActiveAreaTaxableAllowance() As Double
        Get
            If DtAllowanceHighlyActiveAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceHighlyActiveAreaSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceHighlyActiveAreaSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceHighlyActiveAreaSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceIslandDutySummary.
    ''' </summary>
    Public Property IsIslandAllowanceComputed() As Boolean
        Get
            If DtAllowanceIslandDutySummary.Rows.Count > 0 Then
                ' Columns the query returned beyond the ones used here stay in the row untouched;
                ' these properties expose only four of them.
                Return IIf(IsDBNull(DtAllowanceIslandDutySummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceIslandDutySummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceIslandDutySummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceIslandDutyReceived() As Double
        Get
            If DtAllowanceIslandDutySummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceIslandDutySummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceIslandDutySummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceIslandDutySummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceIslandDutyExempted() As Double
        Get
            If DtAllowanceIslandDutySummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceIslandDutySummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceIslandDutySummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceIslandDutySummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceIslandDutyTaxableAllowance() As Double
        Get
            If DtAllowanceIslandDutySummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceIslandDutySummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceIslandDutySummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceIslandDutySummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceDailySummary.
    ''' </summary>
    Public Property IsDailyAllowanceComputed() As Boolean
        Get
            If DtAllowanceDailySummary.Rows.Count > 0 Then
                ' Property access does no database work. The values were fetched once by ReturnDT
                ' during construction and are not refreshed, so a later change in the database is
                ' seen only by a new instance.
                Return IIf(IsDBNull(DtAllowanceDailySummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceDailySummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceDailySummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceDailyReceived() As Double
        Get
            If DtAllowanceDailySummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceDailySummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceDailySummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceDailySummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceDailyExempted() As Double
        Get
            If DtAllowanceDailySummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceDailySummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceDailySummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceDailySummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceDailyTaxableAllowance() As Double
        Get
            If DtAllowanceDailySummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceDailySummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceDailySummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceDailySummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and its amounts use DtAllowanceBorderAreaSummary.
    ''' </summary>
    Public Property IsBorderAllowanceComputed() As Boolean
        Get
            If DtAllowanceBorderAreaSummary.Rows.Count > 0 Then
                ' Reading DSSalaryAllowances.Tables(20).Rows(0)("IsAllowanceComputed") directly
                ' returns the raw cell, DBNull included, without the False mapping done here.
                Return IIf(IsDBNull(DtAllowanceBorderAreaSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceBorderAreaSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceBorderAreaSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceBorderAreaReceived() As Double
        Get
            If DtAllowanceBorderAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceBorderAreaSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceBorderAreaSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceBorderAreaSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceBorderAreaExempted() As Double
        Get
            If DtAllowanceBorderAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceBorderAreaSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceBorderAreaSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceBorderAreaSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceBorderAreaTaxableAllowance() As Double
        Get
            If DtAllowanceBorderAreaSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceBorderAreaSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceBorderAreaSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceBorderAreaSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property
    ''' <summary>
    ''' This flag and its amounts use DtAllowanceOtherTaxableSummary, the last table loaded.
    ''' </summary>
    Public Property IsOtherAllowanceComputed() As Boolean
        Get
            If DtAllowanceOtherTaxableSummary.Rows.Count > 0 Then
                ' A new allowance would need a field, a constructor block and a group of four
                ' properties shaped like this one, keeping the getter's count check and the
                ' setter's reliance on Rows(0).
                Return IIf(IsDBNull(DtAllowanceOtherTaxableSummary.Rows(0)("IsAllowanceComputed")), False, DtAllowanceOtherTaxableSummary.Rows(0)("IsAllowanceComputed"))
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            DtAllowanceOtherTaxableSummary.Rows(0)("IsAllowanceComputed") = value
        End Set
    End Property
    Public Property txtAllowanceOtherTaxableReceived() As Double
        Get
            If DtAllowanceOtherTaxableSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceOtherTaxableSummary.Rows(0)("AllowanceReceived")), 0, DtAllowanceOtherTaxableSummary.Rows(0)("AllowanceReceived"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceOtherTaxableSummary.Rows(0)("AllowanceReceived") = value
        End Set
    End Property
    Public Property txtAllowanceOtherTaxableExempted() As Double
        Get
            If DtAllowanceOtherTaxableSummary.Rows.Count > 0 Then
                Return IIf(IsDBNull(DtAllowanceOtherTaxableSummary.Rows(0)("ExemptedAllowance")), 0, DtAllowanceOtherTaxableSummary.Rows(0)("ExemptedAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceOtherTaxableSummary.Rows(0)("ExemptedAllowance") = value
        End Set
    End Property
    Public Property txtAllowanceOtherTaxableTaxableAllowance() As Double
        Get
            If DtAllowanceOtherTaxableSummary.Rows.Count > 0 Then
                ' For a generated row the amount columns keep their defaults, so a fresh instance
                ' returns 0 here. After txtAllowanceOtherTaxableTaxableAllowance is set to 1250.5,
                ' it returns 1250.5.
                Return IIf(IsDBNull(DtAllowanceOtherTaxableSummary.Rows(0)("TaxableAllowance")), 0, DtAllowanceOtherTaxableSummary.Rows(0)("TaxableAllowance"))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            DtAllowanceOtherTaxableSummary.Rows(0)("TaxableAllowance") = value
        End Set
    End Property

End Class
