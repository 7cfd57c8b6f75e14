' Saves an imported return held in DatasetFVU to the database through ClsDLDataManager, inside one
' OleDb transaction, while reporting progress on a ProgressBar. SaveData first refreshes the
' numbering bases with AutoIncrement and adds up the row counts of the tables it will walk, so
' that the bar's Maximum matches the work ahead. It then visits the tables in a fixed order and
' stamps running numbers and PAN references on deductee, challan, transaction, salary and pension
' rows before each SaveObject call. FileFinYear decides which tables are counted and written, and
' IsOrgExistRevised selects one of two nearly parallel sequences. After the commit it copies
' Panvalidflag from the revised deductees into DeducteeMaster and clears the dataset. Any failure
' is logged, rolled back if the transaction has not yet been committed, and reported as False.
Imports GenricClass
Imports System.Data.OleDb
Imports System.Windows.Forms
Partial Public Class ClsDLImportFvu
    ''' <summary>
    ''' Writes every table of DatasetFVU to the database under one transaction, original tables
    ''' first and revised tables after, and advances pbr once per row. Lastmonth is passed to
    ''' updatelastmonthforChallan for each challan table. Returns True only when every SaveObject,
    ''' the commit and the Panvalidflag updates all finish. Any exception on the way is logged and
    ''' False is returned.
    ''' </summary>
    Public Function SaveData(ByVal currentuser As String, ByRef pbr As ProgressBar, Optional ByVal Lastmonth As Integer = 0) As Boolean
        ' Stays False until the commit has gone through, and the Catch sets it back to False. A
        ' True return therefore means the transaction was committed and nothing after the commit
        ' threw.
        Dim isrecsave As Boolean = False
        ' AutoIncrement runs before any numbering. The maxNumDD, maxNumch, maxNum and maxSNum
        ' values used below for AutoNumber, Rowno, Reliefreturn and RowNo are read only after it.
        AutoIncrement()
        ' Starts as Nothing and is handed to attachTransaction before the first save in either
        ' branch.
        Dim transaction As OleDb.OleDbTransaction = Nothing
        ' The sum of the row counts of every table the chosen branch will walk, computed before
        ' any row is saved. It is used only as the ProgressBar Maximum.
        Dim TotalCounts As Integer = 0
        ' A running count of rows handled across all tables in this call, written to pbr.Value
        ' after each row. It is never reset between tables, so the bar shows progress through the
        ' whole save and not through one table.
        Dim Pcounter As Integer = 0
        ' Set right after Commit. It lets the Catch tell a failure during saving, which must be
        ' rolled back, from a failure after the commit, when the transaction has already completed
        ' and Rollback would throw inside the Catch.
        Dim committed As Boolean = False
        ' One Try covers everything from counting rows to disposing the dataset. An exception
        ' anywhere, including a missing table name or a missing column in a row assignment, ends
        ' in the same Catch.
        Try

            ' IsOrgExistRevised picks between two save sequences. Both write original and then
            ' revised tables in one transaction. They differ in which year-gated tables they count
            ' and save.
            If Not IsOrgExistRevised Then

                ' Case clauses are tested in order and the first match wins, so Is >= 2023 must
                ' stay ahead of Is >= 2018. Years 2018 to 2022 add EmployeeAllowances. 2023 and
                ' later also add EmployeePensionDetails. Years before 2013 use HeadentryTaxDeposit
                ' and DeducteeTransactions without the 2013 suffix.
                Select Case FileFinYear
                    ' Every table named in the chosen Case must be present in DatasetFVU.
                    ' Tables(name) gives Nothing for an unknown name, and reading Rows from it
                    ' throws before attachTransaction is reached, so no row has been saved yet and
                    ' the method returns False.
                    Case Is >= 2023
                        ' Fifteen original tables for 2023 and later. For example, two rows in
                        ' each of them make the original part of TotalCounts 30.
                        TotalCounts = DatasetFVU.Tables("OrganizationMaster").Rows.Count + DatasetFVU.Tables("OrgTDSDetail").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersons").Rows.Count + DatasetFVU.Tables("DeducteeMaster").Rows.Count + DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count + DatasetFVU.Tables("DeducteeTransactions2013").Rows.Count + DatasetFVU.Tables("EmployeePensionDetails").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetails").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetails").Rows.Count + DatasetFVU.Tables("ChallanSerial").Rows.Count + DatasetFVU.Tables("ChallanTranSerial").Rows.Count + DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count + DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count + DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Count + DatasetFVU.Tables("EmployeeAllowances").Rows.Count
                    Case Is >= 2018
                        ' Fourteen tables. This is the 2023 list without EmployeePensionDetails,
                        ' whose save loop below runs only from 2023.
                        TotalCounts = DatasetFVU.Tables("OrganizationMaster").Rows.Count + DatasetFVU.Tables("OrgTDSDetail").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersons").Rows.Count + DatasetFVU.Tables("DeducteeMaster").Rows.Count + DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count + DatasetFVU.Tables("DeducteeTransactions2013").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetails").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetails").Rows.Count + DatasetFVU.Tables("ChallanSerial").Rows.Count + DatasetFVU.Tables("ChallanTranSerial").Rows.Count + DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count + DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count + DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Count + DatasetFVU.Tables("EmployeeAllowances").Rows.Count
                    ' Is = 2016, 2017 matches exactly 2016 or 2017. The list drops
                    ' EmployeeAllowances and leaves thirteen tables.
                    Case Is = 2016, 2017
                        TotalCounts = DatasetFVU.Tables("OrganizationMaster").Rows.Count + DatasetFVU.Tables("OrgTDSDetail").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersons").Rows.Count + DatasetFVU.Tables("DeducteeMaster").Rows.Count + DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count + DatasetFVU.Tables("DeducteeTransactions2013").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetails").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetails").Rows.Count + DatasetFVU.Tables("ChallanSerial").Rows.Count + DatasetFVU.Tables("ChallanTranSerial").Rows.Count + DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count + DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count + DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Count
                    ' For 2013 to 2015 the house-property and HRA landlord tables also drop out,
                    ' which leaves eleven tables. EmployeeSuperAnnuationAdditional is still
                    ' counted.
                    Case 2013, 2014, 2015
                        TotalCounts = DatasetFVU.Tables("OrganizationMaster").Rows.Count + DatasetFVU.Tables("OrgTDSDetail").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersons").Rows.Count + DatasetFVU.Tables("DeducteeMaster").Rows.Count + DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count + DatasetFVU.Tables("DeducteeTransactions2013").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetails").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetails").Rows.Count + DatasetFVU.Tables("ChallanSerial").Rows.Count + DatasetFVU.Tables("ChallanTranSerial").Rows.Count + DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Count
                    ' Every year below 2013 lands here, because the clauses above cover all years
                    ' from 2013 upward. Ten tables are counted, with no superannuation,
                    ' house-property, HRA or allowance rows.
                    Case Else
                        TotalCounts = DatasetFVU.Tables("OrganizationMaster").Rows.Count + DatasetFVU.Tables("OrgTDSDetail").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersons").Rows.Count + DatasetFVU.Tables("DeducteeMaster").Rows.Count + DatasetFVU.Tables("HeadentryTaxDeposit").Rows.Count + DatasetFVU.Tables("DeducteeTransactions").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetails").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetails").Rows.Count + DatasetFVU.Tables("ChallanSerial").Rows.Count + DatasetFVU.Tables("ChallanTranSerial").Rows.Count
                End Select

                ' The revised part of the total is added to the original part using the same year
                ' bands. The revised challan and transaction tables have no 2013 suffix, so the
                ' same two names are counted in every band.
                Select Case FileFinYear
                    Case Is >= 2023
                        ' Fifteen revised tables. EmployeePensionDetailsRevised is counted only
                        ' here, matching its save loop, which runs only when FileFinYear is at
                        ' least 2023.
                        TotalCounts = TotalCounts _
                            + DatasetFVU.Tables("OrganizationMasterRevised").Rows.Count + DatasetFVU.Tables("OrgTDSDetailRevised").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows.Count + DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count + DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count + DatasetFVU.Tables("DeducteeTransactionsRevised").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows.Count + DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows.Count + DatasetFVU.Tables("ChallanSerialRevised").Rows.Count + DatasetFVU.Tables("ChallanTranSerialRevised").Rows.Count + DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count + DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count + DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Count + DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count
                    Case Is >= 2018
                        ' Fourteen revised tables. EmployeePensionDetailsRevised is left out
                        ' because its loop below does not run for these years.
                        TotalCounts = TotalCounts _
                            + DatasetFVU.Tables("OrganizationMasterRevised").Rows.Count + DatasetFVU.Tables("OrgTDSDetailRevised").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows.Count + DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count + DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count + DatasetFVU.Tables("DeducteeTransactionsRevised").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows.Count + DatasetFVU.Tables("ChallanSerialRevised").Rows.Count + DatasetFVU.Tables("ChallanTranSerialRevised").Rows.Count + DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count + DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count + DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Count + DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count
                    Case Is = 2016, 2017
                        ' Thirteen revised tables for 2016 and 2017, without
                        ' EmployeeAllowancesRevised.
                        TotalCounts = TotalCounts _
                            + DatasetFVU.Tables("OrganizationMasterRevised").Rows.Count + DatasetFVU.Tables("OrgTDSDetailRevised").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows.Count + DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count + DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count + DatasetFVU.Tables("DeducteeTransactionsRevised").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows.Count + DatasetFVU.Tables("ChallanSerialRevised").Rows.Count + DatasetFVU.Tables("ChallanTranSerialRevised").Rows.Count + DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count + DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count + DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Count
                    Case 2013, 2014, 2015
                        ' Eleven revised tables for 2013 to 2015.
                        ' EmployeeSuperAnnuationAdditionalRevised is kept, because the
                        ' superannuation loops run from 2013.
                        TotalCounts = TotalCounts _
                            + DatasetFVU.Tables("OrganizationMasterRevised").Rows.Count + DatasetFVU.Tables("OrgTDSDetailRevised").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows.Count + DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count + DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count + DatasetFVU.Tables("DeducteeTransactionsRevised").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows.Count + DatasetFVU.Tables("ChallanSerialRevised").Rows.Count + DatasetFVU.Tables("ChallanTranSerialRevised").Rows.Count + DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Count
                    Case Else
                        ' Ten revised tables for years below 2013. For example, two original rows
                        ' and three revised rows in each table give TotalCounts = 20 + 30 = 50.
                        TotalCounts = TotalCounts _
                            + DatasetFVU.Tables("OrganizationMasterRevised").Rows.Count + DatasetFVU.Tables("OrgTDSDetailRevised").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows.Count + DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count + DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count + DatasetFVU.Tables("DeducteeTransactionsRevised").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows.Count + DatasetFVU.Tables("ChallanSerialRevised").Rows.Count + DatasetFVU.Tables("ChallanTranSerialRevised").Rows.Count
                End Select

                ' ProgressBar.Value throws ArgumentOutOfRangeException when it is set above
                ' Maximum. That exception would reach the Catch and roll back the whole save, so
                ' every loop that advances Pcounter must have its rows included in TotalCounts.
                pbr.Minimum = 0
                ' When every table is empty, Maximum becomes 0, every loop body is skipped and
                ' Value is never set, so the method goes straight to Commit.
                pbr.Maximum = TotalCounts
                ' Every SaveObject call below passes this same transaction. Rows become permanent
                ' only at the Commit after both branches.
                ClsDLDataManager.attachTransaction(transaction)

                ' SaveObject receives rows by index in table order, so the row order of a table is
                ' the order in which its rows are written. An empty table gives an upper bound of
                ' -1, and the loop body never runs.
                For ii As Integer = 0 To DatasetFVU.Tables("OrganizationMaster").Rows.Count - 1


                    ' A False from SaveObject is turned into an exception so that the Catch rolls
                    ' back every row already written in this call.
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("OrganizationMaster"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    ' Pcounter advances only after SaveObject has returned True. When a save
                    ' fails, the bar stops at the last row that was written.
                    Pcounter += 1
                    ' Here Pcounter can rise by at most the OrganizationMaster row count, which is
                    ' part of TotalCounts in every year band.
                    pbr.Value = Pcounter
                Next
                ' OrgTDSDetail rows follow the organisation rows and are saved exactly as
                ' imported. No column is set on them here.
                For ii As Integer = 0 To DatasetFVU.Tables("OrgTDSDetail").Rows.Count - 1

                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("OrgTDSDetail"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                ' Of the original tables in this branch, OrgAuthorisedPersons alone both skips
                ' blank rows and still counts them.
                For ii As Integer = 0 To DatasetFVU.Tables("OrgAuthorisedPersons").Rows.Count - 1

                    ' Rows whose first column is empty are skipped but still advance Pcounter,
                    ' matching TotalCounts, which counted them.
                    If DatasetFVU.Tables("OrgAuthorisedPersons").Rows(ii).Item(0).ToString() <> "" Then
                        ' SaveObject gets the table and the index ii, not the row itself, so ii
                        ' must still point at the same row. Nothing in this loop adds or removes
                        ' rows.
                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("OrgAuthorisedPersons"), currentuser, ii, transaction, "") = False Then
                            ' This throw is reached only for a non-blank row, so a blank
                            ' authorised-person row can never stop the import.
                            Throw New Exception("error in Saving")
                        End If
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next
                ' Each deductee row goes through three steps: AutoNumber is stamped, a
                ' PanRefNumber is attempted, and the row is saved. Only the save step can end the
                ' whole import; a failure in the reference step is silent.
                For ii As Integer = 0 To DatasetFVU.Tables("DeducteeMaster").Rows.Count - 1
                    ' AutoNumber is set before the Try, so every row keeps its number even when
                    ' building the reference fails. Numbers run maxNumDD + 1, maxNumDD + 2 and so
                    ' on, in table order.
                    DatasetFVU.Tables("DeducteeMaster").Rows(ii)("AutoNumber") = maxNumDD + ii + 1
                    ' Declared inside the loop, so each row starts from an empty reference and
                    ' never carries over the previous row's value.
                    Dim refnumDD1 As String = ""
                    Try
                        ' A PAN that is null, empty or shorter than five characters makes
                        ' Substring throw. The empty Catch then skips the whole reference step,
                        ' leaves the imported PanRefNumber as it was, and the row is still saved
                        ' below.
                        refnumDD1 = Convert.ToString(DatasetFVU.Tables("DeducteeMaster").Rows(ii)("PAN")).Substring(0, 5)
                        ' Countstring is the number of digits in this row's AutoNumber, and it
                        ' decides the padding below. For AutoNumber 7 it is 1, which gives "0000"
                        ' and the suffix 00007.
                        Dim Countstring As Integer = Len(Convert.ToString(maxNumDD + ii + 1))
                        Dim CountString1 As String = ""
                        ' These four Ifs are independent, but at most one can match because
                        ' Countstring has a single value. A length of five or more matches none of
                        ' them and leaves CountString1 empty.
                        If Countstring = 1 Then
                            CountString1 = "0000"
                        End If
                        If Countstring = 2 Then
                            CountString1 = "000"

                        End If
                        If Countstring = 3 Then
                            CountString1 = "00"


                        End If
                        ' A four-digit number gets one zero, so AutoNumber 1234 gives the suffix
                        ' 01234. Every number below 100000 therefore ends up as exactly five
                        ' characters.
                        If Countstring = 4 Then
                            CountString1 = "0"


                        End If
                        ' The reference is the first five PAN characters, then zero padding, then
                        ' the number, so the number part has at least five digits. With maxNumDD =
                        ' 41 and ii = 0 the suffix is 00042. Numbers of five or more digits get no
                        ' padding, so 123456 gives an eleven-character reference.
                        refnumDD1 = refnumDD1 & CountString1 & (maxNumDD + ii + 1).ToString()
                        ' Convert.ToString turns DBNull into an empty string, so a null
                        ' PanRefNumber takes the Else branch and always gets the generated
                        ' reference.
                        If Len(Convert.ToString(DatasetFVU.Tables("DeducteeMaster").Rows(ii)("PanRefNumber"))) > 0 Then

                            ' An existing PanRefNumber is replaced only when its trimmed length is
                            ' nine or less. An imported value of ten or more characters is kept as
                            ' it is.
                            If Convert.ToString(DatasetFVU.Tables("DeducteeMaster").Rows(ii)("PanRefNumber")) = "" Or Len(Convert.ToString(DatasetFVU.Tables("DeducteeMaster").Rows(ii)("PanRefNumber")).Trim) <= 9 Then
                                ' The generated reference overwrites the imported value in the
                                ' DataRow itself, so this is the value the row carries when it is
                                ' passed to SaveObject below.
                                DatasetFVU.Tables("DeducteeMaster").Rows(ii)("PanRefNumber") = refnumDD1
                            End If
                        Else
                            ' Reached when PanRefNumber is DBNull or empty. For example, a PAN
                            ' beginning ABCDE with AutoNumber 305 gives ABCDE00305.
                            DatasetFVU.Tables("DeducteeMaster").Rows(ii)("PanRefNumber") = refnumDD1
                        End If
                    Catch ex As Exception

                    End Try
                    ' This save runs whether or not the reference step succeeded. A deductee with
                    ' a short or missing PAN is still written and keeps its new AutoNumber.
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("DeducteeMaster"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                ' 2013 and later use the tables with the 2013 suffix, and earlier years use the
                ' plain ones, matching the counts above.
                Select Case FileFinYear
                    ' The challan and transaction loops use the same 2013 boundary as the counts
                    ' above. The tables written here are therefore the ones included in
                    ' TotalCounts.
                    Case Is >= 2013

                        ' Each challan row first gets the month update and its Rowno, and only
                        ' then is saved. Both values are in the row by the time SaveObject
                        ' receives index ii.
                        For ii As Integer = 0 To DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count - 1
                            ' updatelastmonthforChallan receives the whole table, not row ii, and
                            ' runs once per row with the same Lastmonth. With no rows it never
                            ' runs.
                            updatelastmonthforChallan(DatasetFVU.Tables("HeadentryTaxDeposit2013"), Lastmonth)
                            ' Challan rows are numbered from maxNumch + 1 upward in table order.
                            ' For example, maxNumch = 10 with three rows gives 11, 12 and 13.
                            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(ii)("Rowno") = maxNumch + ii + 1

                            If ClsDLDataManager.SaveObject(DatasetFVU.Tables("HeadentryTaxDeposit2013"), currentuser, ii, transaction, "") = False Then
                                Throw New Exception("error in Saving")
                            End If
                            Pcounter += 1
                            pbr.Value = Pcounter
                        Next

                        ' Transaction rows are written after all challan rows of the same band.
                        ' Their Reliefreturn numbers run separately from the challan Rowno
                        ' numbers.
                        For ii As Integer = 0 To DatasetFVU.Tables("DeducteeTransactions2013").Rows.Count - 1
                            ' Reliefreturn gets a running number from maxNum + 1 upward, one per
                            ' transaction row.
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(ii)("Reliefreturn") = maxNum + ii + 1


                            If ClsDLDataManager.SaveObject(DatasetFVU.Tables("DeducteeTransactions2013"), currentuser, ii, transaction, "") = False Then
                                Throw New Exception("error in Saving")
                            End If
                            Pcounter += 1
                            pbr.Value = Pcounter
                        Next


                    ' Before 2013 the same steps run on the tables without the suffix. Rowno and
                    ' Reliefreturn still come from the maxNumch and maxNum bases.
                    Case Else

                        For ii As Integer = 0 To DatasetFVU.Tables("HeadentryTaxDeposit").Rows.Count - 1
                            ' Lastmonth keeps its default of 0 when the caller omits it, and that
                            ' 0 is what is passed here.
                            updatelastmonthforChallan(DatasetFVU.Tables("HeadentryTaxDeposit"), Lastmonth)
                            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(ii)("Rowno") = maxNumch + ii + 1

                            If ClsDLDataManager.SaveObject(DatasetFVU.Tables("HeadentryTaxDeposit"), currentuser, ii, transaction, "") = False Then
                                Throw New Exception("error in Saving")
                            End If
                            Pcounter += 1
                            pbr.Value = Pcounter
                        Next

                        For ii As Integer = 0 To DatasetFVU.Tables("DeducteeTransactions").Rows.Count - 1

                            ' The numbering matches the 2013 case. For example, maxNum = 0 with
                            ' three rows gives Reliefreturn values 1, 2 and 3.
                            DatasetFVU.Tables("DeducteeTransactions").Rows(ii)("Reliefreturn") = maxNum + ii + 1


                            If ClsDLDataManager.SaveObject(DatasetFVU.Tables("DeducteeTransactions"), currentuser, ii, transaction, "") = False Then
                                Throw New Exception("error in Saving")
                            End If
                            Pcounter += 1
                            pbr.Value = Pcounter
                        Next

                End Select


                ' Salary and pension rows both take RowNo from maxSNum + 1, so the first salary
                ' row and the first pension row get the same value.
                For ii As Integer = 0 To DatasetFVU.Tables("EmployeesalaryDetails").Rows.Count - 1
                    ' The salary RowNo is written into row ii just before that row is saved. For
                    ' example, maxSNum = 5 with two salary rows gives 6 and 7.
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(ii)("RowNo") = maxSNum + ii + 1
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeesalaryDetails"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                ' Pension tables are touched here only for 2023 and later. DataSet.Tables returns
                ' Nothing for an unknown name, and the resulting NullReferenceException would roll
                ' back the save.
                If FileFinYear >= 2023 Then
                    ' For 2023 and later the pension rows follow the salary rows. Their count is
                    ' part of TotalCounts only in the Is >= 2023 band, which matches this
                    ' condition.
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeePensionDetails").Rows.Count - 1
                        DatasetFVU.Tables("EmployeePensionDetails").Rows(ii)("RowNo") = maxSNum + ii + 1
                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeePensionDetails"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                End If

                ' EmployeeChapVIADetails rows get no number or reference here. They are saved as
                ' the import left them.
                For ii As Integer = 0 To DatasetFVU.Tables("EmployeeChapVIADetails").Rows.Count - 1


                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeChapVIADetails"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                For ii As Integer = 0 To DatasetFVU.Tables("ChallanSerial").Rows.Count - 1
                    ' A row with an empty first column is skipped here without advancing Pcounter,
                    ' so the bar can finish below Maximum. It never goes above it from this loop.
                    If DatasetFVU.Tables("ChallanSerial").Rows(ii).Item(0).ToString() <> "" Then
                        ' Only rows with a non-empty first column reach SaveObject. The index ii
                        ' still refers to the full table, so skipped rows do not shift the indexes
                        ' of later rows.
                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("ChallanSerial"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    End If
                Next

                For ii As Integer = 0 To DatasetFVU.Tables("ChallanTranSerial").Rows.Count - 1
                    ' Same rule as ChallanSerial. DBNull.ToString also gives an empty string, so a
                    ' row whose first column is null is neither saved nor counted.
                    If DatasetFVU.Tables("ChallanTranSerial").Rows(ii).Item(0).ToString() <> "" Then
                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("ChallanTranSerial"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    End If
                Next


                ' The revised core tables follow the same order as the originals above. The
                ' year-gated house-property, HRA, superannuation and allowance tables, original
                ' and revised, come only after all of them.
                For ii As Integer = 0 To DatasetFVU.Tables("OrganizationMasterRevised").Rows.Count - 1

                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("OrganizationMasterRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next
                For ii As Integer = 0 To DatasetFVU.Tables("OrgTDSDetailRevised").Rows.Count - 1


                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("OrgTDSDetailRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                For ii As Integer = 0 To DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows.Count - 1

                    ' As with OrgAuthorisedPersons, a blank or null first column skips the save
                    ' but still advances Pcounter.
                    If DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(ii).Item(0).ToString() <> "" Then
                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("OrgAuthorisedPersonsRevised"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next
                For ii As Integer = 0 To DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1
                    ' Revised deductees are numbered from the same maxNumDD base as DeducteeMaster
                    ' above, so the first row of each table gets maxNumDD + 1. The reference rules
                    ' are the same as above.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(ii)("AutoNumber") = maxNumDD + ii + 1
                    ' A separate local from the one in the original deductee loop. It also starts
                    ' empty for each row.
                    Dim refnumDD As String = ""
                    Try
                        ' A PAN shorter than five characters throws here. The empty Catch then
                        ' leaves PanRefNumber as imported, as it does for the original deductees.
                        refnumDD = Convert.ToString(DatasetFVU.Tables("DeducteeMasterRevised").Rows(ii)("PAN")).Substring(0, 5)
                        Dim Countstring As Integer = Len(Convert.ToString(maxNumDD + ii + 1))
                        Dim CountString1 As String = ""
                        If Countstring = 1 Then
                            CountString1 = "0000"
                        End If
                        If Countstring = 2 Then
                            CountString1 = "000"

                        End If
                        If Countstring = 3 Then
                            CountString1 = "00"


                        End If
                        If Countstring = 4 Then
                            CountString1 = "0"


                        End If
                        ' The layout matches the original reference: five PAN characters, then
                        ' padding, then the number. Row ii here gets the same number as row ii of
                        ' DeducteeMaster, so the two references differ only in their PAN prefix.
                        refnumDD = refnumDD & CountString1 & (maxNumDD + ii + 1).ToString()
                        If Len(Convert.ToString(DatasetFVU.Tables("DeducteeMasterRevised").Rows(ii)("PanRefNumber"))) > 0 Then

                            If Convert.ToString(DatasetFVU.Tables("DeducteeMasterRevised").Rows(ii)("PanRefNumber")) = "" Or Len(Convert.ToString(DatasetFVU.Tables("DeducteeMasterRevised").Rows(ii)("PanRefNumber")).Trim) <= 9 Then
                                DatasetFVU.Tables("DeducteeMasterRevised").Rows(ii)("PanRefNumber") = refnumDD
                            End If
                        Else
                            DatasetFVU.Tables("DeducteeMasterRevised").Rows(ii)("PanRefNumber") = refnumDD
                        End If
                    Catch ex As Exception

                    End Try
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("DeducteeMasterRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next


                ' Revised challans also number from maxNumch + 1, the same base as the original
                ' challan table.
                For ii As Integer = 0 To DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count - 1
                    ' The challan month update also runs for the revised table, with the same
                    ' Lastmonth that the original challan table received.
                    updatelastmonthforChallan(DatasetFVU.Tables("HeadentryTaxDepositRevised"), Lastmonth)
                    ' For example, maxNumch = 10 with two revised rows gives Rowno 11 and 12, the
                    ' same values as the first two original challan rows.
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(ii)("Rowno") = maxNumch + ii + 1

                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("HeadentryTaxDepositRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                For ii As Integer = 0 To DatasetFVU.Tables("DeducteeTransactionsRevised").Rows.Count - 1

                    ' Revised transactions start Reliefreturn again at maxNum + 1, the same base
                    ' as the original transactions.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ii)("Reliefreturn") = maxNum + ii + 1


                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("DeducteeTransactionsRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next


                ' Revised salary rows start RowNo again at maxSNum + 1, as the original salary
                ' rows did.
                For ii As Integer = 0 To DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows.Count - 1
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(ii)("RowNo") = maxSNum + ii + 1
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeesalaryDetailsRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next
                ' EmployeePensionDetailsRevised is written only from 2023, matching the Is >= 2023
                ' revised count. For earlier years this branch never reads the table, so it need
                ' not exist.
                If FileFinYear >= 2023 Then
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(ii)("RowNo") = maxSNum + ii + 1
                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeePensionDetailsRevised"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                End If

                ' Revised EmployeeChapVIADetails rows are saved as imported, like the originals.
                For ii As Integer = 0 To DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows.Count - 1


                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeChapVIADetailsRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                ' Revised challan serial rows are saved without the empty-first-column check used
                ' for ChallanSerial, so every row advances Pcounter.
                For ii As Integer = 0 To DatasetFVU.Tables("ChallanSerialRevised").Rows.Count - 1
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("ChallanSerialRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                ' ChallanTranSerialRevised also has no blank-row check, so every one of its rows
                ' is both saved and counted.
                For ii As Integer = 0 To DatasetFVU.Tables("ChallanTranSerialRevised").Rows.Count - 1
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("ChallanTranSerialRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                ' House-property lender and HRA landlord tables, original and revised, are saved
                ' for 2016 and later, the same years whose counts include them.
                If FileFinYear >= 2016 Then

                    ' These loops run after all revised core tables. A failure here still rolls
                    ' back everything this call has saved so far, because the rows share one
                    ' transaction.
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count - 1


                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeHousePropertyLenderPAN"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count - 1

                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeHRAWithLandLordPAN"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next

                    ' The revised house-property rows come after both original tables in this
                    ' block.
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count - 1


                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count - 1

                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                End If
                ' Superannuation tables, original and revised, are saved for 2013 and later, the
                ' same years whose counts include them.
                If FileFinYear >= 2013 Then
                    ' For 2013 and later the original superannuation rows are written first and
                    ' the revised ones second. Before 2013 neither table is read, so neither needs
                    ' to exist in DatasetFVU.
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Count - 1

                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeSuperAnnuationAdditional"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Count - 1

                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                End If


                ' Allowance tables, original and revised, are saved for 2018 and later, the same
                ' years whose counts include them.
                If FileFinYear >= 2018 Then
                    ' The allowance loops close this branch. When they finish, Pcounter equals
                    ' TotalCounts unless ChallanSerial or ChallanTranSerial skipped blank rows.
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1


                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeAllowances"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next

                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeAllowancesRevised"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                End If


            Else '' save revised data 

                ' This Select has no Is >= 2023 case, so 2023 and later are counted with the 2018
                ' band, which does not include EmployeePensionDetails.
                Select Case FileFinYear
                    ' Is >= 2018 is the first clause, so it takes every year from 2018 upward.
                    Case Is >= 2018
                        ' Fourteen original tables, the same list as the 2018 band of the first
                        ' branch.
                        TotalCounts = DatasetFVU.Tables("OrganizationMaster").Rows.Count + DatasetFVU.Tables("OrgTDSDetail").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersons").Rows.Count + DatasetFVU.Tables("DeducteeMaster").Rows.Count + DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count + DatasetFVU.Tables("DeducteeTransactions2013").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetails").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetails").Rows.Count + DatasetFVU.Tables("ChallanSerial").Rows.Count + DatasetFVU.Tables("ChallanTranSerial").Rows.Count + DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count + DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count + DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Count + DatasetFVU.Tables("EmployeeAllowances").Rows.Count
                    Case Is = 2016, 2017
                        TotalCounts = DatasetFVU.Tables("OrganizationMaster").Rows.Count + DatasetFVU.Tables("OrgTDSDetail").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersons").Rows.Count + DatasetFVU.Tables("DeducteeMaster").Rows.Count + DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count + DatasetFVU.Tables("DeducteeTransactions2013").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetails").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetails").Rows.Count + DatasetFVU.Tables("ChallanSerial").Rows.Count + DatasetFVU.Tables("ChallanTranSerial").Rows.Count + DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count + DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count + DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Count
                    ' For 2013 to 2015, eleven original tables are counted, including
                    ' EmployeeSuperAnnuationAdditional.
                    Case 2013, 2014, 2015
                        TotalCounts = DatasetFVU.Tables("OrganizationMaster").Rows.Count + DatasetFVU.Tables("OrgTDSDetail").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersons").Rows.Count + DatasetFVU.Tables("DeducteeMaster").Rows.Count + DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count + DatasetFVU.Tables("DeducteeTransactions2013").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetails").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetails").Rows.Count + DatasetFVU.Tables("ChallanSerial").Rows.Count + DatasetFVU.Tables("ChallanTranSerial").Rows.Count + DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Count
                    Case Else
                        ' Ten original tables for years before 2013, using the challan and
                        ' transaction names without the suffix.
                        TotalCounts = DatasetFVU.Tables("OrganizationMaster").Rows.Count + DatasetFVU.Tables("OrgTDSDetail").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersons").Rows.Count + DatasetFVU.Tables("DeducteeMaster").Rows.Count + DatasetFVU.Tables("HeadentryTaxDeposit").Rows.Count + DatasetFVU.Tables("DeducteeTransactions").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetails").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetails").Rows.Count + DatasetFVU.Tables("ChallanSerial").Rows.Count + DatasetFVU.Tables("ChallanTranSerial").Rows.Count
                End Select
                ' In this branch the revised part of the total covers these ten tables and both
                ' pension tables for every year, plus the year-gated revised tables saved below.
                TotalCounts = TotalCounts _
                     + DatasetFVU.Tables("OrganizationMasterRevised").Rows.Count + DatasetFVU.Tables("OrgTDSDetailRevised").Rows.Count + DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows.Count + DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count + DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count + DatasetFVU.Tables("DeducteeTransactionsRevised").Rows.Count + DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows.Count + DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows.Count + DatasetFVU.Tables("ChallanSerialRevised").Rows.Count + DatasetFVU.Tables("ChallanTranSerialRevised").Rows.Count _
                     + DatasetFVU.Tables("EmployeePensionDetails").Rows.Count + DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows.Count
                ' The original house-property and HRA tables are already in the Select above for
                ' 2016 and later. Only their revised tables are added here.
                If FileFinYear >= 2016 Then
                    TotalCounts = TotalCounts + DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count + DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count
                End If
                ' The same pattern applies: EmployeeSuperAnnuationAdditional is in the Select for
                ' 2013 and later, so only its revised table is added here.
                If FileFinYear >= 2013 Then
                    TotalCounts = TotalCounts + DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Count
                End If
                ' For example, FileFinYear 2018 with two rows in every table gives 28 from the
                ' Select and 24 from the revised-and-pension line, then 4, 2 and 2 from these
                ' checks, so TotalCounts is 60.
                If FileFinYear >= 2018 Then
                    TotalCounts = TotalCounts + DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count
                End If

                ' Set from the total above before any row is saved, as in the first branch.
                pbr.Minimum = 0
                pbr.Maximum = TotalCounts
                ' The same transaction is attached here. From this point the branch writes only
                ' through SaveObject until the Commit.
                ClsDLDataManager.attachTransaction(transaction)

                ' The organisation, TDS-detail and authorised-person steps match the first branch,
                ' including the rule that blank authorised-person rows are skipped but counted.
                For ii As Integer = 0 To DatasetFVU.Tables("OrganizationMaster").Rows.Count - 1


                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("OrganizationMaster"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next
                For ii As Integer = 0 To DatasetFVU.Tables("OrgTDSDetail").Rows.Count - 1


                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("OrgTDSDetail"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                For ii As Integer = 0 To DatasetFVU.Tables("OrgAuthorisedPersons").Rows.Count - 1

                    If DatasetFVU.Tables("OrgAuthorisedPersons").Rows(ii).Item(0).ToString() <> "" Then
                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("OrgAuthorisedPersons"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next
                For ii As Integer = 0 To DatasetFVU.Tables("DeducteeMaster").Rows.Count - 1
                    ' Same numbering and reference rules as for DeducteeMaster in the first
                    ' branch.
                    DatasetFVU.Tables("DeducteeMaster").Rows(ii)("AutoNumber") = maxNumDD + ii + 1
                    ' A fresh empty reference for each row, as in the first branch.
                    Dim refnumDD As String = ""
                    Try
                        ' Substring(0, 5) throws for a PAN under five characters. The empty Catch
                        ' then keeps the imported PanRefNumber, and the row is still saved.
                        refnumDD = Convert.ToString(DatasetFVU.Tables("DeducteeMaster").Rows(ii)("PAN")).Substring(0, 5)
                        Dim Countstring As Integer = Len(Convert.ToString(maxNumDD + ii + 1))
                        Dim CountString1 As String = ""
                        If Countstring = 1 Then
                            CountString1 = "0000"
                        End If
                        If Countstring = 2 Then
                            CountString1 = "000"

                        End If
                        If Countstring = 3 Then
                            CountString1 = "00"


                        End If
                        If Countstring = 4 Then
                            CountString1 = "0"


                        End If
                        ' For example, a PAN beginning ABCDE with AutoNumber 9 gives ABCDE00009.
                        refnumDD = refnumDD & CountString1 & (maxNumDD + ii + 1).ToString()
                        If Len(Convert.ToString(DatasetFVU.Tables("DeducteeMaster").Rows(ii)("PanRefNumber"))) > 0 Then

                            If Convert.ToString(DatasetFVU.Tables("DeducteeMaster").Rows(ii)("PanRefNumber")) = "" Or Len(Convert.ToString(DatasetFVU.Tables("DeducteeMaster").Rows(ii)("PanRefNumber")).Trim) <= 9 Then
                                DatasetFVU.Tables("DeducteeMaster").Rows(ii)("PanRefNumber") = refnumDD
                            End If
                        Else
                            DatasetFVU.Tables("DeducteeMaster").Rows(ii)("PanRefNumber") = refnumDD
                        End If
                    Catch ex As Exception

                    End Try
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("DeducteeMaster"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                ' Challans and transactions use the same 2013 split as the first branch and as the
                ' counts above.
                Select Case FileFinYear
                    Case Is >= 2013

                        For ii As Integer = 0 To DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count - 1
                            ' Lastmonth reaches updatelastmonthforChallan unchanged in both
                            ' branches, because this method never reassigns it.
                            updatelastmonthforChallan(DatasetFVU.Tables("HeadentryTaxDeposit2013"), Lastmonth)
                            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(ii)("Rowno") = maxNumch + ii + 1

                            If ClsDLDataManager.SaveObject(DatasetFVU.Tables("HeadentryTaxDeposit2013"), currentuser, ii, transaction, "") = False Then
                                Throw New Exception("error in Saving")
                            End If
                            Pcounter += 1
                            pbr.Value = Pcounter
                        Next

                        For ii As Integer = 0 To DatasetFVU.Tables("DeducteeTransactions2013").Rows.Count - 1
                            ' Reliefreturn numbering repeats the first branch: maxNum + 1 for row
                            ' 0, maxNum + 2 for row 1, and so on.
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(ii)("Reliefreturn") = maxNum + ii + 1


                            If ClsDLDataManager.SaveObject(DatasetFVU.Tables("DeducteeTransactions2013"), currentuser, ii, transaction, "") = False Then
                                Throw New Exception("error in Saving")
                            End If
                            Pcounter += 1
                            pbr.Value = Pcounter
                        Next


                    Case Else

                        For ii As Integer = 0 To DatasetFVU.Tables("HeadentryTaxDeposit").Rows.Count - 1
                            updatelastmonthforChallan(DatasetFVU.Tables("HeadentryTaxDeposit"), Lastmonth)
                            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(ii)("Rowno") = maxNumch + ii + 1

                            If ClsDLDataManager.SaveObject(DatasetFVU.Tables("HeadentryTaxDeposit"), currentuser, ii, transaction, "") = False Then
                                Throw New Exception("error in Saving")
                            End If
                            Pcounter += 1
                            pbr.Value = Pcounter
                        Next

                        For ii As Integer = 0 To DatasetFVU.Tables("DeducteeTransactions").Rows.Count - 1

                            DatasetFVU.Tables("DeducteeTransactions").Rows(ii)("Reliefreturn") = maxNum + ii + 1


                            If ClsDLDataManager.SaveObject(DatasetFVU.Tables("DeducteeTransactions"), currentuser, ii, transaction, "") = False Then
                                Throw New Exception("error in Saving")
                            End If
                            Pcounter += 1
                            pbr.Value = Pcounter
                        Next

                End Select


                For ii As Integer = 0 To DatasetFVU.Tables("EmployeesalaryDetails").Rows.Count - 1
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(ii)("RowNo") = maxSNum + ii + 1
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeesalaryDetails"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next
                ' Unlike the first branch, pension rows are saved here for every year.
                ' EmployeePensionDetails and EmployeePensionDetailsRevised must therefore be
                ' present in DatasetFVU whenever IsOrgExistRevised is True.
                For ii As Integer = 0 To DatasetFVU.Tables("EmployeePensionDetails").Rows.Count - 1
                    ' Pension rows use the same maxSNum base as the salary rows. With maxSNum = 5,
                    ' salary row 0 and pension row 0 both get RowNo 6.
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(ii)("RowNo") = maxSNum + ii + 1
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeePensionDetails"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next
                For ii As Integer = 0 To DatasetFVU.Tables("EmployeeChapVIADetails").Rows.Count - 1


                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeChapVIADetails"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                ' In this branch ChallanSerial and ChallanTranSerial rows are saved without the
                ' empty-first-column check, so every row advances Pcounter.
                For ii As Integer = 0 To DatasetFVU.Tables("ChallanSerial").Rows.Count - 1
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("ChallanSerial"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                ' No loop in this branch advances Pcounter for fewer rows than it counted. The bar
                ' therefore reaches exactly Maximum when every save succeeds.
                For ii As Integer = 0 To DatasetFVU.Tables("ChallanTranSerial").Rows.Count - 1
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("ChallanTranSerial"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next


                ' The revised core tables again follow all the original core tables.
                For ii As Integer = 0 To DatasetFVU.Tables("OrganizationMasterRevised").Rows.Count - 1


                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("OrganizationMasterRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next
                For ii As Integer = 0 To DatasetFVU.Tables("OrgTDSDetailRevised").Rows.Count - 1

                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("OrgTDSDetailRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                For ii As Integer = 0 To DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows.Count - 1

                    If DatasetFVU.Tables("OrgAuthorisedPersonsRevised").Rows(ii).Item(0).ToString() <> "" Then
                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("OrgAuthorisedPersonsRevised"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next
                For ii As Integer = 0 To DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1
                    ' Same numbering and reference rules as above. The revised rows start again
                    ' from maxNumDD + 1.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(ii)("AutoNumber") = maxNumDD + ii + 1
                    Dim refnumDD As String = ""
                    Try
                        refnumDD = Convert.ToString(DatasetFVU.Tables("DeducteeMasterRevised").Rows(ii)("PAN")).Substring(0, 5)
                        Dim Countstring As Integer = Len(Convert.ToString(maxNumDD + ii + 1))
                        Dim CountString1 As String = ""
                        If Countstring = 1 Then
                            CountString1 = "0000"
                        End If
                        If Countstring = 2 Then
                            CountString1 = "000"

                        End If
                        If Countstring = 3 Then
                            CountString1 = "00"


                        End If
                        If Countstring = 4 Then
                            CountString1 = "0"


                        End If
                        ' For example, maxNumDD = 99 and ii = 0 give the number 100, which has
                        ' three digits, so the suffix is 00100.
                        refnumDD = refnumDD & CountString1 & (maxNumDD + ii + 1).ToString()
                        If Len(Convert.ToString(DatasetFVU.Tables("DeducteeMasterRevised").Rows(ii)("PanRefNumber"))) > 0 Then

                            If Convert.ToString(DatasetFVU.Tables("DeducteeMasterRevised").Rows(ii)("PanRefNumber")) = "" Or Len(Convert.ToString(DatasetFVU.Tables("DeducteeMasterRevised").Rows(ii)("PanRefNumber")).Trim) <= 9 Then
                                DatasetFVU.Tables("DeducteeMasterRevised").Rows(ii)("PanRefNumber") = refnumDD
                            End If
                        Else
                            DatasetFVU.Tables("DeducteeMasterRevised").Rows(ii)("PanRefNumber") = refnumDD
                        End If
                    Catch ex As Exception

                    End Try
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("DeducteeMasterRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next


                For ii As Integer = 0 To DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count - 1
                    ' Revised challan rows get the month update with the same Lastmonth, and their
                    ' Rowno values start again at maxNumch + 1.
                    updatelastmonthforChallan(DatasetFVU.Tables("HeadentryTaxDepositRevised"), Lastmonth)
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(ii)("Rowno") = maxNumch + ii + 1

                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("HeadentryTaxDepositRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                For ii As Integer = 0 To DatasetFVU.Tables("DeducteeTransactionsRevised").Rows.Count - 1

                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ii)("Reliefreturn") = maxNum + ii + 1


                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("DeducteeTransactionsRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next


                For ii As Integer = 0 To DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows.Count - 1
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(ii)("RowNo") = maxSNum + ii + 1
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeesalaryDetailsRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next
                ' Saved for every year in this branch, matching the revised pension count that was
                ' added to TotalCounts without a year check.
                For ii As Integer = 0 To DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows.Count - 1
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(ii)("RowNo") = maxSNum + ii + 1
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeePensionDetailsRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next
                For ii As Integer = 0 To DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows.Count - 1


                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeChapVIADetailsRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                ' As with the original serial tables in this branch, revised serial rows are saved
                ' without a blank check.
                For ii As Integer = 0 To DatasetFVU.Tables("ChallanSerialRevised").Rows.Count - 1
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("ChallanSerialRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                For ii As Integer = 0 To DatasetFVU.Tables("ChallanTranSerialRevised").Rows.Count - 1
                    If ClsDLDataManager.SaveObject(DatasetFVU.Tables("ChallanTranSerialRevised"), currentuser, ii, transaction, "") = False Then
                        Throw New Exception("error in Saving")
                    End If
                    Pcounter += 1
                    pbr.Value = Pcounter
                Next

                ' Original and revised house-property and HRA tables are saved in this branch.
                If FileFinYear >= 2016 Then
                    ' In this branch the original house-property and HRA rows are counted in the
                    ' Select and saved here, after all the revised core tables.
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count - 1
                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeHousePropertyLenderPAN"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count - 1
                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeHRAWithLandLordPAN"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count - 1


                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count - 1

                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                End If
                ' Original and revised superannuation tables are saved in this branch.
                If FileFinYear >= 2013 Then
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Count - 1
                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeSuperAnnuationAdditional"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Count - 1

                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                End If


                ' EmployeeAllowances and EmployeeAllowancesRevised are saved in this branch.
                If FileFinYear >= 2018 Then
                    ' The allowance rows, original then revised, are the last rows written before
                    ' the Commit in this branch.
                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1

                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeAllowances"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next

                    For ii As Integer = 0 To DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        If ClsDLDataManager.SaveObject(DatasetFVU.Tables("EmployeeAllowancesRevised"), currentuser, ii, transaction, "") = False Then
                            Throw New Exception("error in Saving")
                        End If
                        Pcounter += 1
                        pbr.Value = Pcounter
                    Next
                End If
            End If




            ' Commit comes before the Panvalidflag updates below, so those updates are not part of
            ' this transaction, and the Rollback in the Catch cannot undo them.
            transaction.Commit()
            ' Set as soon as Commit returns. If Commit itself or any earlier step throws, it stays
            ' False and the Catch rolls back.
            committed = True
            ' AutoIncrement runs a second time, after the rows are committed, so whatever it sets
            ' reflects the state after this save. An exception from it is caught below and makes
            ' the result False, even though the data is already committed.
            AutoIncrement()
            ' True is set before the Panvalidflag updates. If one of those updates throws, the
            ' Catch sets it back to False while the saved rows stay committed.
            isrecsave = True
            ' Only revised deductees have their Panvalidflag copied back to DeducteeMaster,
            ' matched by Deducteeid.
            For CNTR As Integer = 0 To DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1


                ' Deducteeid is read with ToString, so DBNull becomes an empty string and the
                ' update then targets rows whose Deducteeid is an empty string.
                Dim strdeduteeid As String = DatasetFVU.Tables("DeducteeMasterRevised").Rows(CNTR)("Deducteeid").ToString

                ' Each revised row issues its own UPDATE. With Deducteeid D'1 and a true flag, the
                ' text is Update DeducteeMaster Set Panvalidflag=-1 where Deducteeid='D''1'. When
                ' two revised rows share a Deducteeid, both updates run, and the flag of the later
                ' row is what DeducteeMaster keeps.
                Dim flag As Integer
                ' A Boolean reads as the text "True". DBNull, an empty value or any other text
                ' counts as False.
                If DatasetFVU.Tables("DeducteeMasterRevised").Rows(CNTR)("Panvalidflag").ToString.ToUpper = "TRUE" Then
                    ' Assigning True to an Integer gives -1 and False gives 0, so the SQL below
                    ' reads Panvalidflag=-1 or Panvalidflag=0.
                    flag = True
                Else
                    flag = False
                End If
                ' Single quotes in the id are doubled so the value stays inside the SQL string
                ' literal.
                ClsDLDataManager.executequery("Update DeducteeMaster Set Panvalidflag=" & flag & " where Deducteeid='" & strdeduteeid.Replace("'", "''") & "' ", True)
            Next

            ' The dataset is cleared and disposed only after a successful save. On failure it
            ' keeps the imported rows.
            DatasetFVU.Clear()
            ' Clear removes the rows from every table while leaving the tables in place, and
            ' Dispose is then called on the same DataSet.
            DatasetFVU.Dispose()
        Catch ex As Exception
            ' Any failure is logged and turned into a False return instead of being rethrown, so
            ' callers only see the result. This includes a False from SaveObject and a progress
            ' value past Maximum.
            clsloggerDAL.getErrorMsg(ex)
            ' This also undoes the True set after the commit when the failure came from
            ' AutoIncrement, the Panvalidflag updates, Clear or Dispose.
            isrecsave = False
            ' Rows written before the failure are undone here, because all of them were saved
            ' under this one transaction, unless it was already committed.
            If transaction IsNot Nothing AndAlso Not committed Then transaction.Rollback()
        End Try

        ' The only return point. The result is True only when the Try ran to its end.
        Return isrecsave
    End Function

End Class
