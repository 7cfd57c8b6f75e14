' Backs up the data of the organizations ticked in the grid into a ZIP file chosen by the user.
' OrgBackup gathers the ticked org ids, and the optional financial year from the year combo, into
' SQL filter text. It builds one array of SELECT statements, each tagged with a table name, and
' hands the whole array to ClsDLDataManager.GetDataSetByTableName in one call. The resulting
' DataSet is written as XML with its schema into a staging folder beside the chosen file;
' CreatePasswordZip is then called and the staging folder deleted. The database table TempChlSrl
' is created and filled before the fetch, because two of the queries read challan ids from it, and
' it is dropped again afterwards.
Option Compare Text
Imports System.IO
Imports System.IO.Path
Imports System.IO.Compression
Imports DataAccessLayer

Partial Public Class frmBackupRestore
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Runs the full backup from one button action. It stops with an error message when no row is
    ''' ticked, and does nothing when the save dialog is cancelled. Every query filters by the same
    ''' org id list, and by the year when one is chosen, so all exported tables cover the same
    ''' organizations.
    ''' </summary>
    Private Sub OrgBackup()
        ' Holds a comma-separated list of quoted org ids, ready to drop into an SQL IN (...)
        ' clause.
        Dim strOrgid As String
        ' Set once any row is ticked; an org id list that is still empty cannot stand in as this
        ' test.
        Dim isOrgSelected As Boolean
        strOrgid = ""
        isOrgSelected = False
        ' Column 0 of each grid row is the tick box and column 4 supplies the org id.
        For i As Integer = 0 To DgvBack.RowCount - 1
            If DgvBack.Rows(i).Cells(0).Value = True Then
                If Len(Trim(strOrgid)) = 0 Then
                    ' Each id is wrapped in single quotes, and any quote inside it is doubled so
                    ' the value stays within its literal. For example, ticked ids A1 and O'K give
                    ' 'A1', 'O''K'. The first id has no leading comma; later ids are prefixed with
                    ' ", ".
                    strOrgid = "'" & Replace(DgvBack.Rows(i).Cells(4).Value.ToString(), "'", "''") & "'"
                Else : strOrgid = strOrgid & ", '" & Replace(DgvBack.Rows(i).Cells(4).Value.ToString(), "'", "''") & "'"
                End If
                isOrgSelected = True
            End If
        Next
        If isOrgSelected = False Then
            ' Ends the method without touching the database or the file system.
            ShowMessage("Please select any organization first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ' The dialog's FileName is the base path for everything written later: the staging
            ' folder, the XML name and the reported ZIP path.
            Dim SFBD As New SaveFileDialog
            ' Only the *.zip pattern is offered. With AddExtension left at its default, a name
            ' typed without an extension gets .zip added.
            SFBD.Filter = "ZIP Files (*.zip*)|*.zip"
            If SFBD.ShowDialog = DialogResult.OK Then
                ' ds is replaced by the result of GetDataSetByTableName further down, so the empty
                ' DataSet made here is not what gets written.
                Dim ds As New DataSet, FileName As String = "", strName As String = ""
                Dim intFinYear As Integer = 0
                ' When the first combo entry is selected, intFinYear stays 0, and every IIf below
                ' then adds no Finyear condition, so all years are exported.
                If Me.CmbFinYear.SelectedIndex <> 0 Then
                    Dim strArray() As String = Split(Me.CmbFinYear.Text, "-")
                    ' Only the part before the first hyphen is used. For the text 2020-21 this
                    ' gives 2020, and queries then gain " AND Finyear = 2020". Text with no
                    ' leading number makes CInt throw.
                    intFinYear = CInt(strArray(0).ToString())
                End If
                strName = SFBD.FileName
                ' Strips the extension from the bare file name. For C:\B\Data.zip, GetFileName
                ' gives Data.zip, its extension is .zip, and FileName becomes Data.
                FileName = Replace(Path.GetFileName(strName), Path.GetExtension(Path.GetFileName(strName)), "")
                ' ChangeExtension with Nothing removes the extension, so C:\B\Data.zip gives the
                ' staging folder C:\B\Data. It is created only if missing, and any files already
                ' in it stay until it is deleted at the end.
                If Directory.Exists(Path.ChangeExtension(strName, Nothing)) = False Then
                    Directory.CreateDirectory(Path.ChangeExtension(strName, Nothing))
                End If
                ' The upper bound of 151 gives slots 0 through 151. Each filled entry has the form
                ' "SELECT ...<TN>TableName": a query followed by the table name it belongs to.
                Dim arrQueries(151) As String
                ' Template for year-scoped tables. With ids 'A1' and year 2020 this reads: Select
                ' * From AcknowledgementMaster Where Orgid IN ('A1') AND Finyear =
                ' 2020<TN>AcknowledgementMaster.
                arrQueries(0) = "Select * From AcknowledgementMaster Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>AcknowledgementMaster"
                arrQueries(1) = "Select * From Employee12BADetails Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>Employee12BADetails"
                arrQueries(2) = "Select * From Employee12BAOthers Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>Employee12BAOthers"
                arrQueries(3) = "Select * From Employee12BAOthersBenefit Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>Employee12BAOthersBenefit"
                arrQueries(4) = "Select * From EmployeeAllowances Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>EmployeeAllowances"
                arrQueries(5) = "Select * From EmployeesalaryDetails Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>EmployeesalaryDetails"
                ' Chapter VI-A rows are limited to salary records of the same orgs and year
                ' through a subquery on EmployeesalaryDetails. Only the subquery carries the
                ' Finyear condition; the outer query filters by org alone.
                arrQueries(6) = "Select * From EmployeeChapVIADetails Where Orgid IN (" & strOrgid & ") AND Salaryid IN (Select Salaryid From EmployeesalaryDetails Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & ")<TN>EmployeeChapVIADetails"
                ' Reads the single highest LiveUpdateNo across the whole table, with no org
                ' filter. The chosen year, or '0' when none is chosen, is added as a literal
                ' second column.
                arrQueries(7) = "Select MAX(LiveUpdateNo), " & IIf(intFinYear = 0, "'0'", "'" & intFinYear.ToString() & "'") & " From etdsLiveUpdate<TN>etdsLiveUpdate"
                arrQueries(8) = "Select * From HeadEntryTaxDeposit Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>HeadEntryTaxDeposit"
                arrQueries(9) = "Select * From HeadEntryTaxDeposit2013 Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>HeadEntryTaxDeposit2013"
                ' Organization master data and its related setup tables, from here to query 17,
                ' carry no Finyear condition. They are exported in full for the ticked orgs
                ' whatever year is chosen.
                arrQueries(10) = "Select * From OrganizationMaster Where Orgid IN (" & strOrgid & ")<TN>OrganizationMaster"
                arrQueries(11) = "Select * From OrgAuthorisedPersons Where Orgid IN (" & strOrgid & ")<TN>OrgAuthorisedPersons"
                arrQueries(12) = "Select * From OrgBankDetails Where Orgid IN (" & strOrgid & ")<TN>OrgBankDetails"
                arrQueries(13) = "Select * From OrgSeriesDetail Where Orgid IN (" & strOrgid & ")<TN>OrgSeriesDetail"
                arrQueries(14) = "Select * From OrgTDSDetail Where Orgid IN (" & strOrgid & ")<TN>OrgTDSDetail"
                arrQueries(15) = "Select * From PreviousTokenNo Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>PreviousTokenNo"
                arrQueries(16) = "Select * From DeducteeMaster Where Orgid IN (" & strOrgid & ")<TN>DeducteeMaster"
                arrQueries(17) = "Select * From DeducteeActive Where Orgid IN (" & strOrgid & ")<TN>DeducteeActive"
                ' Transactions are limited twice: by challans of the ticked orgs (and year) in
                ' HeadEntryTaxDeposit, and by their own Finyear when a year is chosen.
                arrQueries(18) = "Select * From DeducteeTransactions Where Orgid IN (" & strOrgid & ") AND Challanid IN (Select Challanid From HeadEntryTaxDeposit Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>DeducteeTransactions"
                ' Same pattern as query 18, paired with the 2013 deposit table.
                arrQueries(19) = "Select * From DeducteeTransactions2013 Where Orgid IN (" & strOrgid & ") AND Challanid IN (Select Challanid From HeadEntryTaxDeposit2013 Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>DeducteeTransactions2013"
                Try
                    ' Clears out any TempChlSrl left behind by an earlier run. Errors, such as the
                    ' table not existing, are deliberately swallowed so the backup can go on.
                    ClsDLDataManager.executequery("Drop Table TempChlSrl", False)
                Catch ex As Exception

                End Try
                Try
                    ' A failure here is also swallowed. The INSERTs below then run against
                    ' whatever TempChlSrl exists, or fail if there is none.
                    ClsDLDataManager.executequery("CREATE TABLE TempChlSrl (ChlID varchar(50))", True)
                Catch ex As Exception

                End Try

                ' Fills TempChlSrl with the challan ids from both deposit tables, under the same
                ' org and year filters as queries 8 and 9. This must finish before
                ' GetDataSetByTableName runs, because queries 20 and 21 select from TempChlSrl.
                ClsDLDataManager.executequery("INSERt INTO TempChlSrl ([ChlID]) Select Challanid From HeadEntryTaxDeposit Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear), True)
                ClsDLDataManager.executequery("INSERt INTO TempChlSrl ([ChlID]) Select Challanid From HeadEntryTaxDeposit2013 Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear), True)
                ' Challan serial rows are picked by membership in TempChlSrl, so they follow
                ' exactly the challans gathered from both deposit tables.
                arrQueries(20) = "Select * From ChallanSerial Where ChallnID IN (Select ChlID From TempChlSrl)<TN>ChallanSerial"
                arrQueries(21) = "Select * From ChallanTranSerial Where ChallanID IN (Select ChlID From TempChlSrl)<TN>ChallanTranSerial"
                arrQueries(22) = "Select * From EmployeeHousePropertyLenderPAN Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>EmployeeHousePropertyLenderPAN"
                arrQueries(23) = "Select * From EmployeeHRAWithLandLordPAN Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>EmployeeHRAWithLandLordPAN"
                arrQueries(24) = "Select * From EmployeeSuperAnnuationAdditional Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>EmployeeSuperAnnuationAdditional"
                ' The 15G/H deductee master carries no year filter, while the form and income
                ' tables below do.
                arrQueries(25) = "Select * From DeducteeMaster15GH Where Orgid IN (" & strOrgid & ")<TN>DeducteeMaster15GH"
                arrQueries(26) = "Select * From TableForm15GH Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>TableForm15GH"
                arrQueries(27) = "Select * From IncomeDetailsForm15GH Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>IncomeDetailsForm15GH"
                ' The FD interest tables are filtered by org only.
                arrQueries(28) = "Select * From FDInterestUserData Where Orgid IN (" & strOrgid & ")<TN>FDInterestUserData"
                arrQueries(29) = "Select * From FDIChallanAnnexureDetails Where Orgid IN (" & strOrgid & ")<TN>FDIChallanAnnexureDetails"
                '----------------------------ScheduleS Backup code--------------------------------------------------
                Dim strSalids As String = ""
                ' The empty "OrgNames" table made here is replaced at once by the DataTable that
                ' ReturnDT returns.
                Dim dt As New DataTable("OrgNames")
                ' Salary ids are taken for the ticked orgs with no Finyear condition. The Schedule
                ' S and allowance, perquisite and retirement queries built from them therefore
                ' cover every year of those orgs.
                dt = ClsDLDataManager.ReturnDT("SELECT Salaryid FROM EmployeesalaryDetails WHERE OrgId IN(" & strOrgid & ")")
                For i As Integer = 0 To dt.Rows.Count - 1
                    If Len(Trim(strSalids)) = 0 Then
                        ' Quoting follows the org id list: for example, salary ids 5 and 7 give
                        ' '5', '7'.
                        strSalids = "'" & Replace(dt.Rows(i).Item("Salaryid").ToString(), "'", "''") & "'"
                    Else
                        strSalids = strSalids & ", '" & Replace(dt.Rows(i).Item("Salaryid").ToString(), "'", "''") & "'"
                    End If
                Next
                ' When the orgs have no salary rows, slots 30 to 145 are left as Nothing. This
                ' avoids building an empty IN () clause.
                If strSalids.Trim() <> "" Then
                    ' Schedule S detail rows are matched on ScheduleSId against the salary ids.
                    arrQueries(30) = "SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId IN(" & strSalids & ")<TN>ScheduleSSalaryDetail"
                    ' Allowance summary tables, queries 31 to 52, link to a salary record through
                    ' ParentRefId.
                    arrQueries(31) = "Select * From AllowanceBorderAreaSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceBorderAreaSummary"
                    arrQueries(32) = "Select * From AllowanceEntertainmentSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceEntertainmentSummary"
                    arrQueries(33) = "Select * From AllowanceHouseRentSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceHouseRentSummary"
                    arrQueries(34) = "Select * From AllowanceChildrenEducationSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceChildrenEducationSummary"
                    arrQueries(35) = "Select * From AllowanceChildrenHostelSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceChildrenHostelSummary"
                    arrQueries(36) = "Select * From AllowanceCompensatoryFieldAreaSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceCompensatoryFieldAreaSummary"
                    arrQueries(37) = "Select * From AllowanceCompensatoryModifiedFieldAreaSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceCompensatoryModifiedFieldAreaSummary"
                    arrQueries(38) = "Select * From AllowanceConveyanceSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceConveyanceSummary"
                    arrQueries(39) = "Select * From AllowanceCounterInsurgencySummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceCounterInsurgencySummary"
                    arrQueries(40) = "Select * From AllowanceDailySummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceDailySummary"
                    arrQueries(41) = "Select * From AllowanceTransportEmployeeSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceTransportEmployeeSummary"
                    arrQueries(42) = "Select * From AllowanceHelperSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceHelperSummary"
                    arrQueries(43) = "Select * From AllowanceHighAltitudeSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceHighAltitudeSummary"
                    arrQueries(44) = "Select * From AllowanceHighlyActiveAreaSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceHighlyActiveAreaSummary"
                    arrQueries(45) = "Select * From AllowanceHillyAreaSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceHillyAreaSummary"
                    arrQueries(46) = "Select * From AllowanceIslandDutySummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceIslandDutySummary"
                    arrQueries(47) = "Select * From AllowanceResearchSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceResearchSummary"
                    arrQueries(48) = "Select * From AllowanceTransportSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceTransportSummary"
                    arrQueries(49) = "Select * From AllowanceSpecialCompensatorySummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceSpecialCompensatorySummary"
                    arrQueries(50) = "Select * From AllowanceUnderGroundSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceUnderGroundSummary"
                    arrQueries(51) = "Select * From AllowanceUniformSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceUniformSummary"
                    arrQueries(52) = "Select * From AllowanceOtherTaxableSummary Where ParentRefId IN (" & strSalids & ")<TN>AllowanceOtherTaxableSummary"

                    ' Allowance detail tables, queries 53 to 74, are reached in two steps: their
                    ' SummaryId column must match the ID of a summary row that belongs to the
                    ' collected salary ids.
                    arrQueries(53) = "Select * From AllowanceBorderArea Where AllowanceBorderAreaSummaryId In(Select ID From AllowanceBorderAreaSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceBorderArea"
                    arrQueries(54) = "Select * From AllowanceEntertainment Where AllowanceEntertainmentSummaryId In(Select ID From AllowanceEntertainmentSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceEntertainment"
                    arrQueries(55) = "Select * From AllowanceHouseRent Where AllowanceHouseRentSummaryId In(Select ID From AllowanceHouseRentSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceHouseRent"

                    arrQueries(56) = "Select * From AllowanceChildrenEducation Where AllowanceChildrenEducationSummaryId In(Select ID From AllowanceChildrenEducationSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceChildrenEducation"
                    arrQueries(57) = "Select * From AllowanceChildrenHostel Where AllowanceChildrenHostelSummaryId In(Select ID From AllowanceChildrenHostelSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceChildrenHostel"

                    arrQueries(58) = "Select * From AllowanceCompensatoryFieldArea Where AllowanceCompensatoryFieldAreaSummaryId In(Select ID From AllowanceCompensatoryFieldAreaSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceCompensatoryFieldArea"

                    arrQueries(59) = "Select * From AllowanceCompensatoryModifiedFieldArea Where AllowanceCompensatoryModifiedFieldAreaSummaryId In(Select ID From AllowanceCompensatoryModifiedFieldAreaSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceCompensatoryModifiedFieldArea"
                    arrQueries(60) = "Select * From AllowanceConveyance Where AllowanceConveyanceSummaryId In(Select ID From AllowanceConveyanceSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceConveyance"
                    arrQueries(61) = "Select * From AllowanceCounterInsurgency Where AllowanceCounterInsurgencySummaryId In(Select ID From AllowanceCounterInsurgencySummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceCounterInsurgency"
                    arrQueries(62) = "Select * From AllowanceDaily Where AllowanceDailySummaryId In(Select ID From AllowanceDailySummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceDaily"
                    arrQueries(63) = "Select * From AllowanceTransportEmployee Where AllowanceTransportEmployeeSummaryId In(Select ID From AllowanceTransportEmployeeSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceTransportEmployee"

                    arrQueries(64) = "Select * From AllowanceHelper Where AllowanceHelperSummaryId In(Select ID From AllowanceHelperSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceHelper"
                    arrQueries(65) = "Select * From AllowanceHighAltitude Where AllowanceHighAltitudeSummaryId In(Select ID From AllowanceHighAltitudeSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceHighAltitude"
                    arrQueries(66) = "Select * From AllowanceHighlyActiveArea Where AllowanceHighlyActiveAreaSummaryId In(Select ID From AllowanceHighlyActiveAreaSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceHighlyActiveArea"

                    arrQueries(67) = "Select * From AllowanceHillyArea Where AllowanceHillyAreaSummaryId In(Select ID From AllowanceHillyAreaSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceHillyArea"
                    arrQueries(68) = "Select * From AllowanceIslandDuty Where AllowanceIslandDutySummaryId In(Select ID From AllowanceIslandDutySummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceIslandDuty"
                    arrQueries(69) = "Select * From AllowanceResearch Where AllowanceResearchSummaryId In(Select ID From AllowanceResearchSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceResearch"
                    arrQueries(70) = "Select * From AllowanceTransport Where AllowanceTransportSummaryId In(Select ID From AllowanceTransportSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceTransport"
                    arrQueries(71) = "Select * From AllowanceSpecialCompensatory Where AllowanceSpecialCompensatorySummaryId In(Select ID From AllowanceSpecialCompensatorySummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceSpecialCompensatory"
                    arrQueries(72) = "Select * From AllowanceUnderGround Where AllowanceUnderGroundSummaryId In(Select ID From AllowanceUnderGroundSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceUnderGround"
                    arrQueries(73) = "Select * From AllowanceUniform Where AllowanceUniformSummaryId In(Select ID From AllowanceUniformSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceUniform"
                    arrQueries(74) = "Select * From AllowanceOtherTaxable Where AllowanceOtherTaxableSummaryId In(Select ID From AllowanceOtherTaxableSummary Where ParentRefId IN (" & strSalids & "))<TN>AllowanceOtherTaxable"

                    ' Three levels deep: AllowanceOtherTaxableInfo rows whose
                    ' AllowanceOtherTaxableSummaryId matches an ID in AllowanceOtherTaxable, whose
                    ' own summary ids come from summaries of the collected salaries.
                    arrQueries(75) = "Select * From AllowanceOtherTaxableInfo Where AllowanceOtherTaxableSummaryId IN(Select ID From AllowanceOtherTaxable Where AllowanceOtherTaxableSummaryId IN(Select ID From AllowanceOtherTaxableSummary Where ParentRefId IN (" & strSalids & ")))<TN>AllowanceOtherTaxableInfo"

                    ' Perquisite summaries, queries 76 to 96, use the same ParentRefId link to
                    ' salary ids as the allowance summaries.
                    arrQueries(76) = "Select * From PerquisiteAccomodationHotelSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteAccomodationHotelSummary"
                    arrQueries(77) = "Select * From PerquisiteAccomodationOtherThanHotelSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteAccomodationOtherThanHotelSummary"
                    arrQueries(78) = "Select * From PerquisiteOtherSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteOtherSummary"
                    arrQueries(79) = "Select * From PerquisiteAutomativeConveyanceSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteAutomativeConveyanceSummary"
                    arrQueries(80) = "Select * From PerquisiteClubFacilitySummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteClubFacilitySummary"
                    arrQueries(81) = "Select * From PerquisiteCreditCardSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteCreditCardSummary"
                    arrQueries(82) = "Select * From PerquisiteDomesticServantSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteDomesticServantSummary"
                    arrQueries(83) = "Select * From PerquisiteEsopSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteEsopSummary"
                    arrQueries(84) = "Select * From PerquisiteEducationSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteEducationSummary"
                    arrQueries(85) = "Select * From PerquisiteFreeTransportSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteFreeTransportSummary"
                    arrQueries(86) = "Select * From PerquisiteGasWaterElectricitySummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteGasWaterElectricitySummary"
                    arrQueries(87) = "Select * From PerquisiteInterestFreeConcessionalLoanSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteInterestFreeConcessionalLoanSummary"
                    arrQueries(88) = "Select * From PerquisiteLeaveTravelConcessionSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteLeaveTravelConcessionSummary"
                    arrQueries(89) = "Select * From PerquisiteLunchRefreshmentSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteLunchRefreshmentSummary"
                    arrQueries(90) = "Select * From PerquisiteMedicalOutsideIndiaSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteMedicalOutsideIndiaSummary"
                    arrQueries(91) = "Select * From PerquisiteMedicalIndiaSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteMedicalIndiaSummary"
                    arrQueries(92) = "Select * From PerquisiteCarSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteCarSummary"
                    arrQueries(93) = "Select * From PerquisiteMovableAssetSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteMovableAssetSummary"
                    arrQueries(94) = "Select * From PerquisiteTaxOnPerquisitePaidByEmployerSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteTaxOnPerquisitePaidByEmployerSummary"
                    arrQueries(95) = "Select * From PerquisiteTravelTourAccomodationSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteTravelTourAccomodationSummary"
                    arrQueries(96) = "Select * From PerquisiteUseOfMovableAssetSummary Where ParentRefId IN (" & strSalids & ")<TN>PerquisiteUseOfMovableAssetSummary"

                    ' Perquisite detail rows, queries 97 to 117, follow their summary's ID, just
                    ' as the allowance details do.
                    arrQueries(97) = "Select * From PerquisiteAccomodationHotel Where PerquisiteAccomodationHotelSummaryId In(Select ID From PerquisiteAccomodationHotelSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteAccomodationHotel"
                    arrQueries(98) = "Select * From PerquisiteAccomodationOtherThanHotel Where PerquisiteAccomodationOtherThanHotelSummaryId In(Select ID From PerquisiteAccomodationOtherThanHotelSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteAccomodationOtherThanHotel"
                    arrQueries(99) = "Select * From PerquisiteOther Where PerquisiteOtherSummaryId In(Select ID From PerquisiteOtherSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteOther"
                    arrQueries(100) = "Select * From PerquisiteAutomativeConveyance Where PerquisiteAutomativeConveyanceSummaryId In(Select ID From PerquisiteAutomativeConveyanceSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteAutomativeConveyance"
                    arrQueries(101) = "Select * From PerquisiteClubFacility Where PerquisiteClubFacilitySummaryId In(Select ID From PerquisiteClubFacilitySummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteClubFacility"
                    arrQueries(102) = "Select * From PerquisiteCreditCard Where PerquisiteCreditCardSummaryId In(Select ID From PerquisiteCreditCardSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteCreditCard"
                    arrQueries(103) = "Select * From PerquisiteDomesticServant Where PerquisiteDomesticServantSummaryId In(Select ID From PerquisiteDomesticServantSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteDomesticServant"
                    arrQueries(104) = "Select * From PerquisiteEsop Where PerquisiteEsopSummaryId In(Select ID From PerquisiteEsopSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteEsop"
                    arrQueries(105) = "Select * From PerquisiteEducation Where PerquisiteEducationSummaryId In(Select ID From PerquisiteEducationSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteEducation"
                    arrQueries(106) = "Select * From PerquisiteFreeTransport Where PerquisiteFreeTransportSummaryId In(Select ID From PerquisiteFreeTransportSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteFreeTransport"
                    arrQueries(107) = "Select * From PerquisiteGasWaterElectricity Where PerquisiteGasWaterElectricitySummaryId In(Select ID From PerquisiteGasWaterElectricitySummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteGasWaterElectricity"
                    arrQueries(108) = "Select * From PerquisiteInterestFreeConcessionalLoan Where PerquisiteInterestFreeConcessionalLoanSummaryId In(Select ID From PerquisiteInterestFreeConcessionalLoanSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteInterestFreeConcessionalLoan"
                    arrQueries(109) = "Select * From PerquisiteLeaveTravelConcession Where PerquisiteLeaveTravelConcessionSummaryId In(Select ID From PerquisiteLeaveTravelConcessionSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteLeaveTravelConcession"
                    arrQueries(110) = "Select * From PerquisiteLunchRefreshment Where PerquisiteLunchRefreshmentSummaryId In(Select ID From PerquisiteLunchRefreshmentSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteLunchRefreshment"
                    arrQueries(111) = "Select * From PerquisiteMedicalOutsideIndia Where PerquisiteMedicalOutsideIndiaSummaryId In(Select ID From PerquisiteMedicalOutsideIndiaSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteMedicalOutsideIndia"
                    arrQueries(112) = "Select * From PerquisiteMedicalIndia Where PerquisiteMedicalIndiaSummaryId In(Select ID From PerquisiteMedicalIndiaSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteMedicalIndia"
                    arrQueries(113) = "Select * From PerquisiteCar Where PerquisiteCarSummaryId In(Select ID From PerquisiteCarSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteCar"
                    arrQueries(114) = "Select * From PerquisiteMovableAsset Where PerquisiteMovableAssetSummaryId In(Select ID From PerquisiteMovableAssetSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteMovableAsset"
                    arrQueries(115) = "Select * From PerquisiteTaxOnPerquisitePaidByEmployer Where PerquisiteTaxOnPerquisitePaidByEmployerSummaryId In(Select ID From PerquisiteTaxOnPerquisitePaidByEmployerSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteTaxOnPerquisitePaidByEmployer"
                    arrQueries(116) = "Select * From PerquisiteTravelTourAccomodation Where PerquisiteTravelTourAccomodationSummaryId In(Select ID From PerquisiteTravelTourAccomodationSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteTravelTourAccomodation"
                    arrQueries(117) = "Select * From PerquisiteUseOfMovableAsset Where PerquisiteUseOfMovableAssetSummaryId In(Select ID From PerquisiteUseOfMovableAssetSummary Where ParentRefId IN (" & strSalids & "))<TN>PerquisiteUseOfMovableAsset"

                    ' Info tables, queries 118 to 128, go one level further. Each matches its
                    ' SummaryId column against IDs of the detail table, which are in turn tied to
                    ' summaries of the collected salaries.
                    arrQueries(118) = "Select * From PerquisiteClubFacilityInfo Where PerquisiteClubFacilitySummaryId In(Select ID From PerquisiteClubFacility Where PerquisiteClubFacilitySummaryId In(Select ID From PerquisiteClubFacilitySummary Where ParentRefId IN (" & strSalids & ")))<TN>PerquisiteClubFacilityInfo"
                    arrQueries(119) = "Select * From PerquisiteCreditCardInfo Where PerquisiteCreditCardSummaryId In(Select ID From PerquisiteCreditCard Where PerquisiteCreditCardSummaryId In(Select ID From PerquisiteCreditCardSummary Where ParentRefId IN (" & strSalids & ")))<TN>PerquisiteCreditCardInfo"
                    arrQueries(120) = "Select * From PerquisiteDomesticServantInfo Where PerquisiteDomesticServantSummaryId In(Select ID From PerquisiteDomesticServant Where PerquisiteDomesticServantSummaryId In(Select ID From PerquisiteDomesticServantSummary Where ParentRefId IN (" & strSalids & ")))<TN>PerquisiteDomesticServantInfo"
                    arrQueries(121) = "Select * From PerquisiteEducationInfo Where PerquisiteEducationSummaryId In(Select ID From PerquisiteEducation Where PerquisiteEducationSummaryId In(Select ID From PerquisiteEducationSummary Where ParentRefId IN (" & strSalids & ")))<TN>PerquisiteEducationInfo"
                    arrQueries(122) = "Select * From PerquisiteFreeTransportInfo Where PerquisiteFreeTransportSummaryId In(Select ID From PerquisiteFreeTransport Where PerquisiteFreeTransportSummaryId In(Select ID From PerquisiteFreeTransportSummary Where ParentRefId IN (" & strSalids & ")))<TN>PerquisiteFreeTransportInfo"
                    arrQueries(123) = "Select * From PerquisiteGasWaterElectricityInfo Where PerquisiteGasWaterElectricitySummaryId In(Select ID From PerquisiteGasWaterElectricity Where PerquisiteGasWaterElectricitySummaryId In(Select ID From PerquisiteGasWaterElectricitySummary Where ParentRefId IN (" & strSalids & ")))<TN>PerquisiteGasWaterElectricityInfo"
                    arrQueries(124) = "Select * From PerquisiteInterestFreeConcessionalLoanInfo Where PerquisiteInterestFreeConcessionalLoanSummaryId In(Select ID From PerquisiteInterestFreeConcessionalLoan Where PerquisiteInterestFreeConcessionalLoanSummaryId In(Select ID From PerquisiteInterestFreeConcessionalLoanSummary Where ParentRefId IN (" & strSalids & ")))<TN>PerquisiteInterestFreeConcessionalLoanInfo"
                    arrQueries(125) = "Select * From PerquisiteLunchRefreshmentInfo Where PerquisiteLunchRefreshmentSummaryId In(Select ID From PerquisiteLunchRefreshment Where PerquisiteLunchRefreshmentSummaryId In(Select ID From PerquisiteLunchRefreshmentSummary Where ParentRefId IN (" & strSalids & ")))<TN>PerquisiteLunchRefreshmentInfo"
                    arrQueries(126) = "Select * From PerquisiteCarInfo Where PerquisiteCarInfoId In(Select ID From PerquisiteCar Where PerquisiteCarInfoId In(Select ID From PerquisiteCarSummary Where ParentRefId IN (" & strSalids & ")))<TN>PerquisiteCarInfo"
                    arrQueries(127) = "Select * From PerquisiteTravelTourAccomodationInfo Where PerquisiteTravelTourAccomodationSummaryId In(Select ID From PerquisiteTravelTourAccomodation Where PerquisiteTravelTourAccomodationSummaryId In(Select ID From PerquisiteTravelTourAccomodationSummary Where ParentRefId IN (" & strSalids & ")))<TN>PerquisiteTravelTourAccomodationInfo"
                    arrQueries(128) = "Select * From PerquisiteUseOfMovableAssetInfo Where PerquisiteUseOfMovableAssetSummaryId In(Select ID From PerquisiteUseOfMovableAsset Where PerquisiteUseOfMovableAssetSummaryId In(Select ID From PerquisiteUseOfMovableAssetSummary Where ParentRefId IN (" & strSalids & ")))<TN>PerquisiteUseOfMovableAssetInfo"

                    ' Retirement benefit summaries, queries 129 to 136, link to salary ids through
                    ' ParentRefId.
                    arrQueries(129) = "Select * From RetirementBenefitCommutedPensionSummary Where ParentRefId IN (" & strSalids & ")<TN>RetirementBenefitCommutedPensionSummary"
                    arrQueries(130) = "SELECT * FROM RetirementBenefitGratuitySummary WHERE ParentRefId IN(" & strSalids & ")<TN>RetirementBenefitGratuitySummary"
                    arrQueries(131) = "SELECT * FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId IN(" & strSalids & ")<TN>RetirementBenefitLeaveSalarySummary"
                    arrQueries(132) = "SELECT * FROM RetirementBenefitProvidentFundSummary WHERE ParentRefId IN(" & strSalids & ")<TN>RetirementBenefitProvidentFundSummary"
                    arrQueries(133) = "SELECT * FROM RetirementBenefitRetrenchmentCompensionSummary WHERE ParentRefId IN(" & strSalids & ")<TN>RetirementBenefitRetrenchmentCompensionSummary"
                    arrQueries(134) = "SELECT * FROM RetirementBenefitSuperannuationSummary WHERE ParentRefId IN(" & strSalids & ")<TN>RetirementBenefitSuperannuationSummary"
                    arrQueries(135) = "SELECT * FROM RetirementBenefitVoluntarySummary WHERE ParentRefId IN(" & strSalids & ")<TN>RetirementBenefitVoluntarySummary"
                    arrQueries(136) = "SELECT * FROM RetirementBenefitUncommutedPensionSummary WHERE ParentRefId IN(" & strSalids & ")<TN>RetirementBenefitUncommutedPensionSummary"
                    ' Retirement benefit detail tables mostly use ParentRefId to point at their
                    ' summary's ID.
                    arrQueries(137) = "SELECT * FROM RetirementBenefitCommutedPension WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitCommutedPensionSummary WHERE ParentRefId IN(" & strSalids & "))<TN>RetirementBenefitCommutedPension"
                    arrQueries(138) = "SELECT * FROM RetirementBenefitGratuity WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitGratuitySummary WHERE ParentRefId IN(" & strSalids & "))<TN>RetirementBenefitGratuity"
                    arrQueries(139) = "SELECT * FROM RetirementBenefitLeaveSalary WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId IN(" & strSalids & "))<TN>RetirementBenefitLeaveSalary"
                    ' The leave salary detail and entitled-detail tables hang off
                    ' RetirementBenefitLeaveSalary through RetirementBenefitLeaveSalaryId, adding
                    ' a third level.
                    arrQueries(140) = "SELECT * FROM RetirementBenefitLeaveSalaryDetail WHERE RetirementBenefitLeaveSalaryId IN(SELECT ID FROM RetirementBenefitLeaveSalary WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId IN(" & strSalids & ")))<TN>RetirementBenefitLeaveSalaryDetail"
                    arrQueries(141) = "SELECT * FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId IN(SELECT ID FROM RetirementBenefitLeaveSalary WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId IN(" & strSalids & ")))<TN>RetirementBenefitLeaveSalaryEntitledDetail"
                    arrQueries(142) = "SELECT * FROM RetirementBenefitProvidentFund WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitProvidentFundSummary WHERE ParentRefId IN(" & strSalids & "))<TN>RetirementBenefitProvidentFund"
                    arrQueries(143) = "SELECT * FROM RetirementBenefitRetrenchmentCompension WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitRetrenchmentCompensionSummary WHERE ParentRefId IN(" & strSalids & "))<TN>RetirementBenefitRetrenchmentCompension"
                    arrQueries(144) = "SELECT * FROM RetirementBenefitVoluntary WHERE ParentRefId IN(SELECT ID FROM RetirementBenefitVoluntarySummary WHERE ParentRefId IN(" & strSalids & "))<TN>RetirementBenefitVoluntary"
                    ' This table links to its summary through
                    ' RetirementBenefitUncommutedPensionSummaryId rather than ParentRefId.
                    arrQueries(145) = "SELECT * FROM RetirementBenefitUncommutedPension WHERE RetirementBenefitUncommutedPensionSummaryId IN(SELECT ID FROM RetirementBenefitUncommutedPensionSummary WHERE ParentRefId IN(" & strSalids & "))<TN>RetirementBenefitUncommutedPension"
                End If
                ' These year-scoped tables, queries 146 to 150, sit outside the salary-id block,
                ' so they are always queried whether or not salary rows exist.
                arrQueries(146) = "Select * From EmployeePensionDetails Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>EmployeePensionDetails"
                arrQueries(147) = "Select * From EmployeePensionDetailsRevised Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>EmployeePensionDetailsRevised"
                'BACK REVISED TDS DATAFILES
                arrQueries(148) = "Select * From TDSRevisedDataFile Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>TDSRevisedDataFile"
                'BACK REVISED ONLINE CORRECTION DATAFILES
                arrQueries(149) = "Select * From OrganizationMasterRevised Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>OrganizationMasterRevised"
                'DATABASE VERSION 1.4.0.0 Change on 14/11/2017----------------------------------------------------------------------------------------------------------------------
                arrQueries(150) = "Select * From GratuityAllowances Where Orgid IN (" & strOrgid & ")" & IIf(intFinYear = 0, "", " AND Finyear = " & intFinYear) & "<TN>GratuityAllowances"
                'Database version 1.4.0.0 change on 25/12/2017-------------------------------------------------------------------------------------
                ds = ClsDLDataManager.GetDataSetByTableName(arrQueries)
                ' TempChlSrl is no longer needed once the DataSet is filled. Dropping it here,
                ' with errors swallowed, keeps it from lingering until the next run.
                Try
                    ClsDLDataManager.executequery("Drop Table TempChlSrl", False)
                Catch ex As Exception

                End Try
                ' WriteSchema puts the table structure inline with the rows in the XML. For
                ' C:\B\Data.zip the file written is C:\B\Data\Data.xml.
                ds.WriteXml(Path.ChangeExtension(strName, Nothing) + "\" & FileName & ".xml", XmlWriteMode.WriteSchema)
                ' The first try at building the ZIP. Any exception is logged, and leads to one
                ' attempt to register the zip library before a second try.
                Try
                    CreatePasswordZip(strName)
                Catch EX As Exception
                    Clslogger.LogInfo(EX.StackTrace)
                    Try

                        ' Runs regsvr32 with -s on the DLL in the application's startup folder.
                        ' The quotes keep the call working when that path contains spaces.
                        Shell("regsvr32  -s " & """" & Application.StartupPath & "\PolarZIPLight.dll" & """", AppWinStyle.MinimizedFocus)
                    Catch ex1 As Exception
                        Clslogger.LogInfo(ex1.StackTrace)
                        ' Reached only if starting regsvr32 itself throws. The message tells the
                        ' user to run the application with administrator rights.
                        ShowMessage("We are unable to register some files. So kindly run this application as an administrator.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                        ' Leaving here skips the folder deletion below, so the staging folder and
                        ' its XML file stay on disk.
                        Exit Sub
                    End Try
                    ' The second attempt is not wrapped in a Try. If it throws, the exception goes
                    ' up to the caller and the staging folder is not deleted.
                    CreatePasswordZip(strName)
                End Try
                ' Deletes the staging folder recursively, taking the XML file and anything else in
                ' it.
                Directory.Delete(Path.ChangeExtension(strName, Nothing), True)
                ' The path shown is built from the staging folder and FileName. For C:\B\Data.zip
                ' the message reads C:\B\Data\Data.zip.
                ShowMessage("Backup taken successfully at " & Path.ChangeExtension(strName, Nothing) & "\" & FileName & ".zip !!!.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End If
    End Sub


End Class
