' Restores organizations from a backup dataset already loaded into rDs, using the year in
' ResFinYear and the backup path in ResFilePath. It first stops if any organization in the backup
' is reported busy. Otherwise it deletes those organizations' rows from a long series of tables,
' clearing child tables before the tables their subqueries read, including rows keyed by the
' backup's salary ids. It then inserts every backup table but one through an OleDb adapter on
' ClsDLDataManager.conn, after adjusting some values. Finally it removes the folder named after
' the backup file, clears rDs, refills the organization grid and closes the form.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System
Imports System.IO
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data
Imports System.Data.OleDb
Imports QUAMEFEN.frmORGMAST
Imports System.IO.File
Imports Microsoft.VisualBasic.FileIO
Imports Newtonsoft
Imports Newtonsoft.Json
Partial Public Class frmBackupRestore
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Replaces the database records of every organization in the loaded backup (rDs) with the
    ''' backup's rows. Column 0 of OrganizationMaster is the organization id and column 1 is the
    ''' name shown to the user. If any organization is reported busy, nothing is deleted or
    ''' imported.
    ''' </summary>
    Private Sub RestoreNow()

        ' A year of 0 removes data for all years. Any other value adds "AND Finyear = n" to the
        ' year-based tables only. Organization-level tables such as bank details, deductee master
        ' and OrganizationMaster are always cleared whole.
        Dim Curfin As Integer = ResFinYear
        ' Set by the busy check below, and stays False when every backup organization passes that
        ' check.
        Dim isIgnoreOrg As Boolean = False
        ' Grows into the single-quoted, comma-separated id list that each organization-filtered
        ' delete below places inside IN (...). It stays empty until the first organization that is
        ' not busy is appended.
        Dim finOrgIDs As String = ""
        Dim row As DataRow
        ' Reads the backup's own OrganizationMaster rows, so the set of organizations to clear and
        ' restore comes from the file, not from what the database currently holds. The same row
        ' variable is reused later for the salary id loop.
        For Each row In rDs.Tables("OrganizationMaster").Rows
            ' ChkOpenUserOrg receives the organization id and strUser, and a True result is
            ' handled as another user working on that organization.
            If ChkOpenUserOrg(row(0).ToString, strUser) Then
                ' The message names the organization by column 1 of the backup row, so the user
                ' sees its name rather than its id.
                ShowMessage("Other users are working on """ + row(1).ToString + """ organization. So you are not able to restore this organization.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                isIgnoreOrg = True
                ' The loop stops at the first busy organization, so only one message is shown and
                ' the whole restore is abandoned.
                Exit For
            Else
                ' Builds a quoted IN list with single quotes doubled so an id stays inside its
                ' literal. For example, ids A1 and O'K give 'A1', 'O''K'.
                If Len(Trim(finOrgIDs)) = 0 Then
                    finOrgIDs = "'" + row(0).ToString.Replace("'", "''") + "'"
                Else
                    finOrgIDs = finOrgIDs + ", '" + row(0).ToString.Replace("'", "''") + "'"
                End If
            End If

        Next

        ' The early return skips everything below, including the cleanup at the end. rDs stays
        ' loaded, the folder beside the backup file is kept and the form stays open.
        If isIgnoreOrg Then
            Exit Sub
        End If

        ' Organization-level tables are cleared for every year, whatever Curfin holds. Every
        ' delete passes True as the second argument to executequery, and only the Drop Table
        ' statements pass False.
        executequery("Delete From OrgAuthorisedPersons Where Orgid IN (" + finOrgIDs + ")", True) 'Authurized Person Info
        executequery("Delete From OrgBankDetails Where Orgid IN (" + finOrgIDs + ")", True) 'Banking Details Info
        executequery("Delete From OrgSeriesDetail Where Orgid IN (" + finOrgIDs + ")", True) 'OrgSeriesDetail Infos
        executequery("Delete From OrgTDSDetail Where Orgid IN (" + finOrgIDs + ")", True) 'TDS Details

        ' Worked example: ids 'A1', 'B2' and Curfin 3 give Delete From PreviousTokenNo Where Orgid
        ' IN ('A1', 'B2') AND Finyear = 3. With Curfin 0 the statement ends at the closing
        ' bracket. IIf returns Object, which Option Strict Off lets + join to the string.
        executequery("Delete From PreviousTokenNo Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True) 'Previous TokenList

        ' Deductee master and active rows have no year filter, so a single-year restore still
        ' removes them for all years.
        executequery("Delete From DeducteeMaster Where Orgid IN (" + finOrgIDs + ")", True)
        executequery("Delete From DeducteeActive Where Orgid IN (" + finOrgIDs + ")", True)
        ' From here through EmployeeAllowances, each delete adds the same optional year clause as
        ' PreviousTokenNo.
        executequery("Delete From AcknowledgementMaster Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)
        executequery("Delete From Employee12BADetails Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)
        executequery("Delete From Employee12BAOthers Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)
        executequery("Delete From Employee12BAOthersBenefit Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)
        executequery("Delete From EmployeeAllowances Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)
        ' These four deletes find their rows through a subquery on EmployeesalaryDetails, so they
        ' must run before that table is cleared below. Run afterwards, the subquery would return
        ' nothing and these rows would stay. The year filter sits inside the subquery, because
        ' here only the salary rows are filtered by year.
        executequery("Delete From EmployeeChapVIADetails Where Orgid IN (" + finOrgIDs + ") AND Salaryid IN (Select Salaryid From EmployeesalaryDetails Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin) + ")", True)
        executequery("Delete From EmployeeHousePropertyLenderPAN Where Orgid IN (" + finOrgIDs + ") AND Salaryid IN (Select Salaryid From EmployeesalaryDetails Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin) + ")", True)
        executequery("Delete From EmployeeHRAWithLandLordPAN Where Orgid IN (" + finOrgIDs + ") AND Salaryid IN (Select Salaryid From EmployeesalaryDetails Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin) + ")", True)
        executequery("Delete From EmployeeSuperAnnuationAdditional Where Orgid IN (" + finOrgIDs + ") AND Salaryid IN (Select Salaryid From EmployeesalaryDetails Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin) + ")", True)

        ' Cleared only after the four deletes above have used it to find their Salaryid values.
        executequery("Delete From EmployeesalaryDetails Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)

        ' The drop clears any TempChlSrl left from an earlier run so the insert below starts
        ' empty. An error here, for example when the table does not exist, is ignored.
        Try
            ' Unlike the deletes, the drop passes False to executequery and sits in an empty
            ' Catch, so a missing table does not stop the restore.
            executequery("Drop Table TempChlSrl", False)
        Catch ex As Exception

        End Try

        ' An error from creating the table is ignored and the inserts below still run.
        Try
            ' TempChlSrl holds challan ids only. It lets the two serial-table deletes below use
            ' one subquery that covers both deposit tables.
            executequery("CREATE TABLE TempChlSrl (ChlID varchar(50))", True)
        Catch ex As Exception

        End Try

        ' Challan ids are copied before the deposit tables are cleared further down. Once the
        ' deposit rows are gone, the serial rows could no longer be matched to these organizations
        ' and year.
        executequery("INSERt INTO TempChlSrl ([ChlID]) Select Challanid From HeadEntryTaxDeposit Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)
        ' The 2013 deposit table feeds the same temporary list, so one pair of serial deletes
        ' covers challans from both tables.
        executequery("INSERt INTO TempChlSrl ([ChlID]) Select Challanid From HeadEntryTaxDeposit2013 Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)
        ' Both serial deletes filter on challan id alone, through TempChlSrl, so their rows go for
        ' every challan gathered from either deposit table. ChallanSerial is matched on its
        ' ChallnID column.
        executequery("Delete From ChallanSerial Where ChallnID IN (Select ChlID From TempChlSrl)", True) 'Delete From Challan Serial Table
        executequery("Delete From ChallanTranSerial Where ChallanID IN (Select ChlID From TempChlSrl)", True) 'Delete From Challan Tran. Serial Table
        Try
            ' Dropped again once both serial deletes have used it, with errors ignored as before.
            executequery("Drop Table TempChlSrl", False)
        Catch ex As Exception

        End Try
        ' Rows go only when their Challanid belongs to a deposit row of the same organizations and
        ' year. When Curfin is not 0, their own Finyear must also match. These two deletes read
        ' the deposit tables, so they must run before those tables are cleared.
        executequery("Delete From DeducteeTransactions Where Orgid IN (" + finOrgIDs + ") AND Challanid IN (Select Challanid From HeadEntryTaxDeposit Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin) + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)
        ' The 2013 transaction table is paired with the 2013 deposit table in the same way.
        executequery("Delete From DeducteeTransactions2013 Where Orgid IN (" + finOrgIDs + ") AND Challanid IN (Select Challanid From HeadEntryTaxDeposit2013 Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin) + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)

        ' Deposit headers go last in the challan group, after the serial and transaction deletes
        ' that looked them up.
        executequery("Delete From HeadEntryTaxDeposit Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)
        executequery("Delete From HeadEntryTaxDeposit2013 Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)


        ' OrganizationMaster is cleared only after the tables above that filter on the same
        ' organization ids.
        executequery("Delete From OrganizationMaster Where Orgid IN (" + finOrgIDs + ")", True)
        ' The FD interest tables are cleared for these organizations without any year filter.
        executequery("Delete From FDInterestUserData Where Orgid IN (" + finOrgIDs + ")", True) 'Delete From FD Interest Data
        executequery("Delete From FDIChallanAnnexureDetails Where Orgid IN (" + finOrgIDs + ")", True) 'Delete From FD Interest Data
        ' Holds the backup's salary ids as a single-quoted, comma-separated list for the
        ' salary-linked deletes below.
        Dim strSalaryIds As String
        strSalaryIds = ""
        ' Salary ids come from the backup's EmployeesalaryDetails rows, not from the database.
        ' Only detail and summary rows under salary ids present in the backup are removed below.
        For Each row In rDs.Tables("EmployeesalaryDetails").Rows
            ' Len(Trim(...)) = 0 marks the first id, which gets no leading comma.
            If Len(Trim(strSalaryIds)) = 0 Then
                ' Example: salary ids 10 and 2'b give '10', '2''b'. Each id is read from the
                ' Salaryid column by name, while organization ids were read by position.
                strSalaryIds = "'" + row("Salaryid").ToString.Replace("'", "''") + "'"
            Else
                strSalaryIds = strSalaryIds + ", '" + row("Salaryid").ToString.Replace("'", "''") + "'"
            End If

        Next
        ' The whole block is skipped when the backup has no salary rows, so no statement is built
        ' with an empty IN list.
        If Not strSalaryIds.Trim = "" Then
            ' Each delete in this run removes detail rows whose summary id is the ID of a summary
            ' row with ParentRefId among the backup salary ids. For example, it removes
            ' AllowanceOtherTaxableInfo rows under AllowanceOtherTaxableSummary rows of salary
            ' '10'.
            executequery("DELETE From AllowanceOtherTaxableInfo Where AllowanceOtherTaxableSummaryId In(Select ID From AllowanceOtherTaxableSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteClubFacilityInfo Where PerquisiteClubFacilitySummaryId In(Select ID From PerquisiteClubFacilitySummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteCreditCardInfo Where PerquisiteCreditCardSummaryId In(Select ID From PerquisiteCreditCardSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteDomesticServantInfo Where PerquisiteDomesticServantSummaryId In(Select ID From PerquisiteDomesticServantSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteEducationInfo Where PerquisiteEducationSummaryId In(Select ID From PerquisiteEducationSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteFreeTransportInfo Where PerquisiteFreeTransportSummaryId In(Select ID From PerquisiteFreeTransportSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteGasWaterElectricityInfo Where PerquisiteGasWaterElectricitySummaryId In(Select ID From PerquisiteGasWaterElectricitySummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteInterestFreeConcessionalLoanInfo Where PerquisiteInterestFreeConcessionalLoanSummaryId In(Select ID From PerquisiteInterestFreeConcessionalLoanSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteLunchRefreshmentInfo Where PerquisiteLunchRefreshmentSummaryId In(Select ID From PerquisiteLunchRefreshmentSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteCarInfo Where PerquisiteCarInfoId In(Select ID From PerquisiteCarSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteTravelTourAccomodationInfo Where PerquisiteTravelTourAccomodationSummaryId In(Select ID From PerquisiteTravelTourAccomodationSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteUseOfMovableAssetInfo Where PerquisiteUseOfMovableAssetSummaryId In(Select ID From PerquisiteUseOfMovableAssetSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceBorderArea Where AllowanceBorderAreaSummaryId In(Select ID From AllowanceBorderAreaSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceEntertainment Where AllowanceEntertainmentSummaryId In(Select ID From AllowanceEntertainmentSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceHouseRent Where AllowanceHouseRentSummaryId In(Select ID From AllowanceHouseRentSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceChildrenEducation Where AllowanceChildrenEducationSummaryId In(Select ID From AllowanceChildrenEducationSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceChildrenHostel Where AllowanceChildrenHostelSummaryId In(Select ID From AllowanceChildrenHostelSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceCompensatoryFieldArea Where AllowanceCompensatoryFieldAreaSummaryId In(Select ID From AllowanceCompensatoryFieldAreaSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceCompensatoryModifiedFieldArea Where AllowanceCompensatoryModifiedFieldAreaSummaryId In(Select ID From AllowanceCompensatoryModifiedFieldAreaSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceConveyance Where AllowanceConveyanceSummaryId In(Select ID From AllowanceConveyanceSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceCounterInsurgency Where AllowanceCounterInsurgencySummaryId In(Select ID From AllowanceCounterInsurgencySummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceDaily Where AllowanceDailySummaryId In(Select ID From AllowanceDailySummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceTransportEmployee Where AllowanceTransportEmployeeSummaryId In(Select ID From AllowanceTransportEmployeeSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceHelper Where AllowanceHelperSummaryId In(Select ID From AllowanceHelperSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceHighAltitude Where AllowanceHighAltitudeSummaryId In(Select ID From AllowanceHighAltitudeSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceHighlyActiveArea Where AllowanceHighlyActiveAreaSummaryId In(Select ID From AllowanceHighlyActiveAreaSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceHillyArea Where AllowanceHillyAreaSummaryId In(Select ID From AllowanceHillyAreaSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceIslandDuty Where AllowanceIslandDutySummaryId In(Select ID From AllowanceIslandDutySummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceResearch Where AllowanceResearchSummaryId In(Select ID From AllowanceResearchSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceTransport Where AllowanceTransportSummaryId In(Select ID From AllowanceTransportSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceSpecialCompensatory Where AllowanceSpecialCompensatorySummaryId In(Select ID From AllowanceSpecialCompensatorySummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceUnderGround Where AllowanceUnderGroundSummaryId In(Select ID From AllowanceUnderGroundSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From AllowanceUniform Where AllowanceUniformSummaryId In(Select ID From AllowanceUniformSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            ' AllowanceOtherTaxable shares AllowanceOtherTaxableSummary with
            ' AllowanceOtherTaxableInfo above, and both are cleared while that summary still
            ' exists.
            executequery("DELETE From AllowanceOtherTaxable Where AllowanceOtherTaxableSummaryId In(Select ID From AllowanceOtherTaxableSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteAccomodationHotel Where PerquisiteAccomodationHotelSummaryId In(Select ID From PerquisiteAccomodationHotelSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteAccomodationOtherThanHotel Where PerquisiteAccomodationOtherThanHotelSummaryId In(Select ID From PerquisiteAccomodationOtherThanHotelSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteOther Where PerquisiteOtherSummaryId In(Select ID From PerquisiteOtherSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteAutomativeConveyance Where PerquisiteAutomativeConveyanceSummaryId In(Select ID From PerquisiteAutomativeConveyanceSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteClubFacility Where PerquisiteClubFacilitySummaryId In(Select ID From PerquisiteClubFacilitySummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteCreditCard Where PerquisiteCreditCardSummaryId In(Select ID From PerquisiteCreditCardSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteDomesticServant Where PerquisiteDomesticServantSummaryId In(Select ID From PerquisiteDomesticServantSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteEsop Where PerquisiteEsopSummaryId In(Select ID From PerquisiteEsopSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteEducation Where PerquisiteEducationSummaryId In(Select ID From PerquisiteEducationSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteFreeTransport Where PerquisiteFreeTransportSummaryId In(Select ID From PerquisiteFreeTransportSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteGasWaterElectricity Where PerquisiteGasWaterElectricitySummaryId In(Select ID From PerquisiteGasWaterElectricitySummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteInterestFreeConcessionalLoan Where PerquisiteInterestFreeConcessionalLoanSummaryId In(Select ID From PerquisiteInterestFreeConcessionalLoanSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteLeaveTravelConcession Where PerquisiteLeaveTravelConcessionSummaryId In(Select ID From PerquisiteLeaveTravelConcessionSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteLunchRefreshment Where PerquisiteLunchRefreshmentSummaryId In(Select ID From PerquisiteLunchRefreshmentSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteMedicalOutsideIndia Where PerquisiteMedicalOutsideIndiaSummaryId In(Select ID From PerquisiteMedicalOutsideIndiaSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteMedicalIndia Where PerquisiteMedicalIndiaSummaryId In(Select ID From PerquisiteMedicalIndiaSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteCar Where PerquisiteCarSummaryId In(Select ID From PerquisiteCarSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteMovableAsset Where PerquisiteMovableAssetSummaryId In(Select ID From PerquisiteMovableAssetSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteTaxOnPerquisitePaidByEmployer Where PerquisiteTaxOnPerquisitePaidByEmployerSummaryId In(Select ID From PerquisiteTaxOnPerquisitePaidByEmployerSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteTravelTourAccomodation Where PerquisiteTravelTourAccomodationSummaryId In(Select ID From PerquisiteTravelTourAccomodationSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            executequery("DELETE From PerquisiteUseOfMovableAsset Where PerquisiteUseOfMovableAssetSummaryId In(Select ID From PerquisiteUseOfMovableAssetSummary Where ParentRefId IN (" + strSalaryIds + "))", True)
            ' Retirement benefit detail tables point at their summary through a ParentRefId
            ' column, so the subquery matches ParentRefId to summary IDs instead of a named
            ' summary id column.
            executequery("DELETE FROM RetirementBenefitCommutedPension WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitCommutedPensionSummary WHERE ParentRefId IN(" + strSalaryIds + "))", True)
            executequery("DELETE FROM RetirementBenefitGratuity WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitGratuitySummary WHERE ParentRefId IN(" + strSalaryIds + "))", True)
            ' Leave salary is three levels deep: the entitled and detail rows hang off
            ' RetirementBenefitLeaveSalary, which hangs off its summary. Delete them in this
            ' order, innermost first.
            executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId IN(SELECT ID FROM RetirementBenefitLeaveSalary WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId IN(" + strSalaryIds + ")))", True)
            executequery("DELETE FROM RetirementBenefitLeaveSalaryDetail WHERE RetirementBenefitLeaveSalaryId IN(SELECT ID FROM RetirementBenefitLeaveSalary WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId IN(" + strSalaryIds + ")))", True)
            executequery("DELETE FROM RetirementBenefitLeaveSalary WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId IN(" + strSalaryIds + "))", True)
            executequery("DELETE FROM RetirementBenefitProvidentFund WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitProvidentFundSummary WHERE ParentRefId IN(" + strSalaryIds + "))", True)
            executequery("DELETE FROM RetirementBenefitRetrenchmentCompension WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitRetrenchmentCompensionSummary WHERE ParentRefId IN(" + strSalaryIds + "))", True)
            executequery("DELETE FROM RetirementBenefitVoluntary WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitVoluntarySummary WHERE ParentRefId IN(" + strSalaryIds + "))", True)
            ' Uncommuted pension rows instead link through
            ' RetirementBenefitUncommutedPensionSummaryId.
            executequery("DELETE FROM RetirementBenefitUncommutedPension WHERE RetirementBenefitUncommutedPensionSummaryId IN(SELECT ID FROM RetirementBenefitUncommutedPensionSummary WHERE ParentRefId IN(" + strSalaryIds + "))", True)
            ' Summary rows go last in this block because the detail deletes above look up their
            ' IDs.
            executequery("DELETE From AllowanceBorderAreaSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceEntertainmentSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceHouseRentSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceChildrenEducationSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceChildrenHostelSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceCompensatoryFieldAreaSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceCompensatoryModifiedFieldAreaSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceConveyanceSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceCounterInsurgencySummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceDailySummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceTransportEmployeeSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceHelperSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceHighAltitudeSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceHighlyActiveAreaSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceHillyAreaSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceIslandDutySummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceResearchSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceTransportSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceSpecialCompensatorySummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceUnderGroundSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceUniformSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From AllowanceOtherTaxableSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteAccomodationHotelSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteAccomodationOtherThanHotelSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteOtherSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteAutomativeConveyanceSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteClubFacilitySummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteCreditCardSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteDomesticServantSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteEsopSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteEducationSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteFreeTransportSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteGasWaterElectricitySummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteInterestFreeConcessionalLoanSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteLeaveTravelConcessionSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteLunchRefreshmentSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteMedicalOutsideIndiaSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteMedicalIndiaSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteCarSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteMovableAssetSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteTaxOnPerquisitePaidByEmployerSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteTravelTourAccomodationSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From PerquisiteUseOfMovableAssetSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE From RetirementBenefitCommutedPensionSummary Where ParentRefId IN (" + strSalaryIds + ")", True)
            executequery("DELETE FROM RetirementBenefitGratuitySummary WHERE ParentRefId IN(" + strSalaryIds + ")", True)
            executequery("DELETE FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId IN(" + strSalaryIds + ")", True)
            executequery("DELETE FROM RetirementBenefitProvidentFundSummary WHERE ParentRefId IN(" + strSalaryIds + ")", True)
            executequery("DELETE FROM RetirementBenefitRetrenchmentCompensionSummary WHERE ParentRefId IN(" + strSalaryIds + ")", True)
            executequery("DELETE FROM RetirementBenefitSuperannuationSummary WHERE ParentRefId IN(" + strSalaryIds + ")", True)
            executequery("DELETE FROM RetirementBenefitVoluntarySummary WHERE ParentRefId IN(" + strSalaryIds + ")", True)
            executequery("DELETE FROM RetirementBenefitUncommutedPensionSummary WHERE ParentRefId IN(" + strSalaryIds + ")", True)
            ' ScheduleSSalaryDetail is keyed by salary id directly through ScheduleSId, so it
            ' needs no summary lookup.
            executequery("DELETE FROM ScheduleSSalaryDetail WHERE ScheduleSId IN(" + strSalaryIds + ")", True)
        End If

        ' These year-based pension and revised-data tables are cleared after the salary block.
        ' Their filters use organization ids and the year, not salary ids.
        executequery("Delete From EmployeePensionDetails Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)
        ' Revised pension rows use the same organization filter and optional year clause.
        executequery("Delete From EmployeePensionDetailsRevised Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)
        executequery("Delete From TDSRevisedDataFile Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)
        ' OrganizationMasterRevised is filtered by year, unlike OrganizationMaster, which was
        ' cleared for all years.
        executequery("Delete From OrganizationMasterRevised Where Orgid IN (" + finOrgIDs + ")" + IIf(Curfin = 0, "", " AND Finyear = " & Curfin), True)


        ' dt walks every table of the backup dataset, including OrganizationMaster and
        ' EmployeesalaryDetails, which were already read above to build the id lists.
        Dim dt As DataTable
        ' Set when any table's Update throws. It only decides whether the success message appears,
        ' and the cleanup after the loop runs either way.
        Dim blnTableFailed As Boolean = False

        ' Every table in the backup is inserted into the database table of the same name, except
        ' etdsLiveUpdate.
        For Each dt In rDs.Tables
            ' Option Compare Text makes this test case-insensitive, so a table named
            ' ETDSLIVEUPDATE is skipped too. The same holds for the OrganizationMaster and
            ' DeducteeTransactions2013 checks below.
            If dt.TableName.ToString = "etdsLiveUpdate" Then
                Continue For
            End If
            ' The "Select top 1" adapter exists so the command builder can generate an INSERT from
            ' the table's columns. "]" is doubled so a table name containing it stays inside the
            ' brackets.
            Dim cn As OleDbDataAdapter = New OleDbDataAdapter("Select top 1 * From [" + dt.TableName.ToString.Replace("]", "]]") + "]", ClsDLDataManager.conn)
            Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(cn)
            ' RefreshSchema drops any cached command text, so the builder reads the select's
            ' columns again when GetInsertCommand is called.
            cb.RefreshSchema()
            ' Brackets are set before GetInsertCommand so the generated column names are quoted,
            ' which keeps names with spaces or reserved words valid.
            cb.QuotePrefix = "["
            cb.QuoteSuffix = "]"
            ' When Update runs, only rows whose RowState is Added are sent through this INSERT.
            ' Backup columns are matched to the command's parameters by column name through the
            ' adapter's default mapping.
            cn.InsertCommand = cb.GetInsertCommand()
            Dim loadeddt = New DataTable(dt.TableName.ToString)
            cn.Fill(loadeddt)
            ' Receives only column metadata for the database table, never data rows.
            Dim schematable = New DataTable()
            ' "WHERE 1=0" returns no rows. FillSchema with SchemaType.Source still gives the
            ' database column types and lengths, which are passed to FixDataTypes with the backup
            ' table.
            Using da = New OleDbDataAdapter(String.Format("SELECT * FROM [{0}] WHERE 1=0", dt.TableName.ToString.Replace("]", "]]")), ClsDLDataManager.conn)
                da.FillSchema(schematable, SchemaType.Source)
            End Using
            ' FixDataTypes gets the backup table and the database schema before any value is
            ' trimmed or inserted. Whatever it changes in dt is what the later steps and Update
            ' see.
            FixDataTypes(dt, schematable)
            ' Addresses longer than 100 characters are cut to the first 100. For example, a
            ' 130-character CitAddrress is stored as its first 100 characters. The loop changes
            ' only field values, not the Rows collection, so For Each stays valid.
            If dt.TableName.ToString = "OrganizationMaster" Then
                For Each row1 As DataRow In dt.Rows
                    ' An empty or null address skips the length test, because DBNull.ToString
                    ' gives an empty string.
                    If row1("CitAddrress").ToString() <> "" Then
                        If row1("CitAddrress").ToString().Length > 100 Then
                            ' dt.Rows(dt.Rows.IndexOf(row1)) is row1 itself, so the shortened
                            ' value is written back to the row being read.
                            dt.Rows(dt.Rows.IndexOf(row1))("CitAddrress") = row1("CitAddrress").ToString().Substring(0, 100)
                        End If
                    End If
                Next
            End If


            ' DedAddress is cut to its first 149 characters. For example, a 160-character value
            ' loses its last 11.
            If dt.TableName.ToString = "DeducteeTransactions2013" Then
                For Each row1 As DataRow In dt.Rows
                    If row1("DedAddress").ToString() <> "" Then
                        If row1("DedAddress").ToString().Length > 149 Then
                            ' Same write-back as the address loop above, with a cut length of 149.
                            dt.Rows(dt.Rows.IndexOf(row1))("DedAddress") = row1("DedAddress").ToString().Substring(0, 149)
                        End If
                    End If
                Next
            End If

            ' Empty SurCheck4 and SurCheck5 values become False. IIf evaluates both branches
            ' before choosing one. Any error, such as a missing column, is ignored, and the table
            ' is imported with its values as they are.
            Try
                ' If SurCheck4 is missing, nrow throws on the first row and nothing changes. If
                ' only SurCheck5 is missing, the SurCheck4 values set in the first pass stay
                ' changed.
                If dt.TableName = "DeducteeTransactions2013" Then
                    ' ToList is needed because ForEach is defined on List, not on the enumerable.
                    dt.AsEnumerable().ToList().ForEach(Sub(nrow)
                                                           ' Example: a row whose SurCheck4 is DBNull or an
                                                           ' empty string gets False. A row holding True gets
                                                           ' its own value written back, so it keeps True.
                                                           nrow("SurCheck4") = IIf(nrow("SurCheck4").ToString() = "", False, nrow("SurCheck4"))
                                                       End Sub)
                    dt.AsEnumerable().ToList().ForEach(Sub(nrow)
                                                           nrow("SurCheck5") = IIf(nrow("SurCheck5").ToString() = "", False, nrow("SurCheck5"))
                                                       End Sub)
                End If
            Catch ex As Exception

            End Try
            Try
                ' Update inserts the table's Added rows through the InsertCommand built above. An
                ' error is shown to the user, the loop goes on with the next table and the success
                ' message is not shown.
                Dim irows2 As Integer = cn.Update(dt)
                GC.Collect()
            Catch ex As Exception
                ' The message carries the table name and the exception text. The next table is
                ' processed once ShowMessage returns.
                ShowMessage("Restore of """ + dt.TableName.ToString + """ failed: " + ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                blnTableFailed = True
            End Try

        Next

        ' The temporary folder is the backup path with its extension removed. For example,
        ' Backup\Org1.zip gives the folder Backup\Org1, which is deleted with everything in it.
        If System.IO.Directory.Exists(System.IO.Path.ChangeExtension(ResFilePath, Nothing)) Then
            System.IO.Directory.Delete(System.IO.Path.ChangeExtension(ResFilePath, Nothing), True)
        End If
        ' The loaded backup is released so the restored dataset is not used again after this
        ' point.
        rDs = Nothing
        ' UpdatePanRefNo runs after every table has been tried, whether or not any insert failed.
        UpdatePanRefNo()
        ' When a table failed, the user has seen only the per-table error messages, and no summary
        ' message follows.
        If Not blnTableFailed Then
            ShowMessage("Restore organization(s) successfully !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
        ' The organization grid on the main form is refilled so it shows the restored
        ' organizations before this form closes.
        With fTab
            ' fillRaddataGridView gets fTab's DgvOrg grid, empty strings and False. The grid is
            ' refilled whether or not a table failed.
            fillRaddataGridView(.DgvOrg, "", "", False, "")
        End With

        ' The form closes on every path that reaches here, including after failed tables. Only the
        ' busy-organization return leaves it open.
        Me.Close()
    End Sub

End Class
