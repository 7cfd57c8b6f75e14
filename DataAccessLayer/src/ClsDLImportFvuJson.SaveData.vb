' Imports the lists held in DatasetFVUJson into the database row by row inside one OleDb
' transaction, and moves a WinForms ProgressBar as it goes. IsOrgExistRevised picks one of two
' near-identical branches, and FileFinYear picks which lists are counted and saved. Each branch
' sums the rows into the bar's Maximum and attaches the transaction. It then serializes each list
' with Newtonsoft.Json, converts it with ConvertToTable and hands it to
' ClsDLDataManager.SaveObject with a row index. After Commit, revised deductees get a PAN flag
' update by plain SQL. DatasetFVUJson is then set to Nothing, so it must be loaded again before
' each call.
Imports System.Data.OleDb
Imports GenricClass
Imports System.Windows.Forms

Partial Public Class ClsDLImportFvuJson
    ''' <summary>
    ''' This imports the loaded DatasetFVUJson inside one OleDb transaction and returns True only
    ''' after every row is committed. currentuser is passed to each SaveObject call, and pbr shows
    ''' progress. Lastmonth, which defaults to 0, goes to updatelastmonthforChallan for every
    ''' challan row.
    ''' </summary>
    Public Function SaveData(ByVal currentuser As String, ByRef pbr As ProgressBar, Optional Lastmonth As Integer = 0) As Boolean
        ' Any path that leaves through Catch returns False.
        SaveData = False

        'call auto increment counter for next use of function
        AutoIncrement()
        'attach the transaction
        Dim trans As OleDbTransaction = Nothing
        'get total no of records to be inserted
        Dim tot As Integer = 0
        ' i counts the progress steps taken so far and is written to pbr.Value after each one. It
        ' has to track the same rows that were summed into tot.
        Dim i As Integer = 0
        ' Everything up to Commit sits in this Try. Any exception, including one raised for a
        ' False from SaveObject, ends in the Rollback in Catch.
        Try
            'if org not created then ckeck no of organizations
            If IsOrgExistRevised = False Then
                ' The lists that are present depend on the filing year. From 2018 the allowances
                ' list is added, and from 2016 the house-property lender and HRA landlord PAN
                ' lists. From 2013 the 2013 deposit and transaction lists are used, together with
                ' superannuation. Earlier years use the plain deposit and transaction lists.
                If FileFinYear >= 2018 Then
                    ' For FileFinYear 2018 or later, fourteen counts are summed. With list sizes
                    ' 1, 1, 2, 50, 4, 200, 30, 30, 4, 200, 5, 10, 3 and 6, taken in the order
                    ' written, tot is 546 before any revised rows are added. FileFinYear is read
                    ' here but not assigned anywhere in this method.
                    tot = DatasetFVUJson.OrganizationMasterList.Count + DatasetFVUJson.OrgTDSDetailList.Count + DatasetFVUJson.OrgAuthorisedPersonsList.Count +
                               DatasetFVUJson.DeducteeMasterList.Count + DatasetFVUJson.HeadEntryTaxDeposit2013List.Count + DatasetFVUJson.DeducteeTransactions2013List.Count + DatasetFVUJson.EmployeesalaryDetailsList.Count +
                               DatasetFVUJson.EmployeeChapVIADetailsList.Count + DatasetFVUJson.ChallanSerialList.Count + DatasetFVUJson.ChallanTranSerialList.Count + DatasetFVUJson.EmployeeHousePropertyLenderPANList.Count + DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count +
                               DatasetFVUJson.EmployeeSuperAnnuationAdditionalList.Count + DatasetFVUJson.EmployeeAllowancesList.Count
                ElseIf FileFinYear = 2016 OrElse FileFinYear = 2017 Then
                    ' 2016 and 2017 sum thirteen counts. This is the 2018 set without
                    ' EmployeeAllowancesList, so allowance rows are neither counted nor saved for
                    ' these two years. With the sizes in the example above, tot is 540.
                    tot = DatasetFVUJson.OrganizationMasterList.Count + DatasetFVUJson.OrgTDSDetailList.Count + DatasetFVUJson.OrgAuthorisedPersonsList.Count +
                               DatasetFVUJson.DeducteeMasterList.Count + DatasetFVUJson.HeadEntryTaxDeposit2013List.Count + DatasetFVUJson.DeducteeTransactions2013List.Count + DatasetFVUJson.EmployeesalaryDetailsList.Count +
                               DatasetFVUJson.EmployeeChapVIADetailsList.Count + DatasetFVUJson.ChallanSerialList.Count + DatasetFVUJson.ChallanTranSerialList.Count + DatasetFVUJson.EmployeeHousePropertyLenderPANList.Count + DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count +
                               DatasetFVUJson.EmployeeSuperAnnuationAdditionalList.Count
                ElseIf FileFinYear = 2013 OrElse FileFinYear = 2014 OrElse FileFinYear = 2015 Then
                    ' 2013 to 2015 sum eleven counts, leaving out the lender, landlord and
                    ' allowance lists. The year-guarded save blocks further down skip those same
                    ' lists for these years, so i and tot stay in step.
                    tot = DatasetFVUJson.OrganizationMasterList.Count + DatasetFVUJson.OrgTDSDetailList.Count + DatasetFVUJson.OrgAuthorisedPersonsList.Count +
                               DatasetFVUJson.DeducteeMasterList.Count + DatasetFVUJson.HeadEntryTaxDeposit2013List.Count + DatasetFVUJson.DeducteeTransactions2013List.Count + DatasetFVUJson.EmployeesalaryDetailsList.Count +
                               DatasetFVUJson.EmployeeChapVIADetailsList.Count + DatasetFVUJson.ChallanSerialList.Count + DatasetFVUJson.ChallanTranSerialList.Count + DatasetFVUJson.EmployeeSuperAnnuationAdditionalList.Count
                Else
                    ' Every FileFinYear below 2013 lands here with ten counts. It uses the plain
                    ' HeadEntryTaxDepositList and DeducteeTransactionsList, which are the lists
                    ' the save loops pick when FileFinYear is below 2013. If a year threshold
                    ' changes here, the matching If around the save loops has to change with it.
                    tot = DatasetFVUJson.OrganizationMasterList.Count + DatasetFVUJson.OrgTDSDetailList.Count + DatasetFVUJson.OrgAuthorisedPersonsList.Count +
                               DatasetFVUJson.DeducteeMasterList.Count + DatasetFVUJson.HeadEntryTaxDepositList.Count + DatasetFVUJson.DeducteeTransactionsList.Count + DatasetFVUJson.EmployeesalaryDetailsList.Count +
                               DatasetFVUJson.EmployeeChapVIADetailsList.Count + DatasetFVUJson.ChallanSerialList.Count + DatasetFVUJson.ChallanTranSerialList.Count
                End If
                ' Revised counts are added by the same year rules as the original lists above.
                If FileFinYear >= 2018 Then
                    ' tot keeps the original sum and adds the revised counts, so one bar covers
                    ' both phases of saving. Revised deposit and transaction rows always come from
                    ' HeadEntryTaxDepositRevisedList and DeducteeTransactionsRevisedList. There is
                    ' no separate 2013 variant of these in any year band.
                    tot = tot + DatasetFVUJson.OrganizationMasterRevisedList.Count + DatasetFVUJson.OrgTDSDetailRevisedList.Count + DatasetFVUJson.OrgAuthorisedPersonsRevisedList.Count +
                   DatasetFVUJson.DeducteeMasterRevisedList.Count + DatasetFVUJson.HeadEntryTaxDepositRevisedList.Count + DatasetFVUJson.DeducteeTransactionsRevisedList.Count + DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Count +
                   DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Count + DatasetFVUJson.ChallanSerialRevisedList.Count + DatasetFVUJson.ChallanTranSerialRevisedList.Count + DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count + DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count +
                               DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList.Count + DatasetFVUJson.EmployeeAllowancesRevisedList.Count
                ElseIf FileFinYear = 2016 OrElse FileFinYear = 2017 Then
                    ' For 2016 and 2017 the revised allowance count is left out. This matches the
                    ' FileFinYear >= 2018 guard on the revised allowance save loop.
                    tot = tot + DatasetFVUJson.OrganizationMasterRevisedList.Count + DatasetFVUJson.OrgTDSDetailRevisedList.Count + DatasetFVUJson.OrgAuthorisedPersonsRevisedList.Count +
                   DatasetFVUJson.DeducteeMasterRevisedList.Count + DatasetFVUJson.HeadEntryTaxDepositRevisedList.Count + DatasetFVUJson.DeducteeTransactionsRevisedList.Count + DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Count +
                   DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Count + DatasetFVUJson.ChallanSerialRevisedList.Count + DatasetFVUJson.ChallanTranSerialRevisedList.Count + DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count + DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count +
                               DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList.Count
                ElseIf FileFinYear = 2013 OrElse FileFinYear = 2014 OrElse FileFinYear = 2015 Then
                    ' For 2013 to 2015 the revised lender, landlord and allowance counts are left
                    ' out, just as their save loops are skipped for these years. Revised
                    ' superannuation is still counted.
                    tot = tot + DatasetFVUJson.OrganizationMasterRevisedList.Count + DatasetFVUJson.OrgTDSDetailRevisedList.Count + DatasetFVUJson.OrgAuthorisedPersonsRevisedList.Count +
                   DatasetFVUJson.DeducteeMasterRevisedList.Count + DatasetFVUJson.HeadEntryTaxDepositRevisedList.Count + DatasetFVUJson.DeducteeTransactionsRevisedList.Count + DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Count +
                   DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Count + DatasetFVUJson.ChallanSerialRevisedList.Count + DatasetFVUJson.ChallanTranSerialRevisedList.Count + DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList.Count
                Else
                    ' Below 2013 only the ten revised base lists are counted. These are exactly
                    ' the revised lists that the loops below save regardless of year.
                    tot = tot + DatasetFVUJson.OrganizationMasterRevisedList.Count + DatasetFVUJson.OrgTDSDetailRevisedList.Count + DatasetFVUJson.OrgAuthorisedPersonsRevisedList.Count +
                   DatasetFVUJson.DeducteeMasterRevisedList.Count + DatasetFVUJson.HeadEntryTaxDepositRevisedList.Count + DatasetFVUJson.DeducteeTransactionsRevisedList.Count + DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Count +
                   DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Count + DatasetFVUJson.ChallanSerialRevisedList.Count + DatasetFVUJson.ChallanTranSerialRevisedList.Count
                End If
                ' attachTransaction has not run yet at this point, so an exception while counting
                ' or setting the range reaches Catch with trans still Nothing, and the Rollback
                ' there is skipped. pbr.Value is not reset to 0 here; the first saved row sets it
                ' to 1.
                pbr.Minimum = 0
                ' Every pbr.Value assignment below must stay within 0..tot. ProgressBar.Value
                ' throws ArgumentOutOfRangeException outside Minimum..Maximum, and that exception
                ' rolls back the import. When every list is empty, tot is 0 and no loop runs.
                pbr.Maximum = tot

                'get transaction object
                'set the transaction in all
                ClsDLDataManager.attachTransaction(trans)
                ' Each SaveObject call gets the transaction attached above, so every insert from
                ' here to Commit succeeds or is undone together. Nothing runs for an empty list.
                For k = 0 To DatasetFVUJson.OrganizationMasterList.Count - 1
                    ' A False return is turned into an exception, so Catch logs it, returns False
                    ' and rolls back every row saved so far.
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.OrganizationMasterList)), currentuser, k, trans, "") = False) Then
                        ' The exception text is the same for every list, so the entry logged in
                        ' Catch does not say which list or row failed. The value of i at that
                        ' moment gives the number of steps completed before the failure.
                        Throw New Exception("Error In Saving")
                    End If
                    ' i is advanced only after SaveObject returns True, so a row that fails is
                    ' never counted on the bar.
                    i = i + 1
                    ' This assignment stays within Maximum because OrganizationMasterList.Count is
                    ' part of tot in every year band.
                    pbr.Value = i
                Next

                ' OrgTDSDetailList rows get no generated number or reference. They are saved with
                ' whatever values the JSON held.
                For l = 0 To DatasetFVUJson.OrgTDSDetailList.Count - 1
                    ' The index l is passed together with the whole converted table. The list must
                    ' therefore keep its length and order between serialization and this call, or
                    ' the index would point at a different row.
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.OrgTDSDetailList)), currentuser, l, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' In this branch every OrgAuthorisedPersonsList row is saved, including one with
                ' an empty Orgid. Only the existing-organisation branch filters this list.
                For m = 0 To DatasetFVUJson.OrgAuthorisedPersonsList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.OrgAuthorisedPersonsList)), currentuser, m, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' Deductees are inserted before any deposit or transaction row. Within the
                ' transaction, every deductee row already exists when the challan and transaction
                ' loops run.
                For z1 = 0 To DatasetFVUJson.DeducteeMasterList.Count - 1
                    ' Deductees are numbered consecutively from maxNumDD + 1 in list order. With
                    ' maxNumDD = 41, the first row gets 42. The same value feeds the reference
                    ' number built below.
                    DatasetFVUJson.DeducteeMasterList(z1).AutoNumber = maxNumDD + (z1 + 1)
                    ' A PAN shorter than five characters makes Substring throw, which fails the
                    ' whole import through Catch.
                    Dim Ss As String = Convert.ToString(DatasetFVUJson.DeducteeMasterList(z1).PAN).Substring(0, 5)
                    ' iLength1 is the number of digits in the new number, and it decides how many
                    ' zeros are prepended. One digit gets four zeros and four digits get one.
                    Dim iLength1 As Integer
                    iLength1 = Microsoft.VisualBasic.Len(Convert.ToString(maxNumDD + (z1 + 1)))
                    Dim sZeros As String = ""
                    ' The four If blocks are separate rather than ElseIf, but iLength1 has a
                    ' single value, so at most one of them matches. Five or more digits match none
                    ' and leave sZeros empty. For example, maxNumDD = 9999 and z1 = 0 give 10000
                    ' with no padding, so the reference is ABCDE10000.
                    If iLength1 = 1 Then
                        sZeros = "0000"
                    End If
                    If iLength1 = 2 Then
                        sZeros = "000"
                    End If
                    If iLength1 = 3 Then
                        sZeros = "00"
                    End If
                    If iLength1 = 4 Then
                        sZeros = "0"
                    End If
                    ' The reference is the first five PAN characters plus the number padded to
                    ' five digits. For PAN ABCDE1234F and number 42 this gives "ABCDE" + "000" +
                    ' "42" = "ABCDE00042". Numbers of six or more digits get no padding, so 123456
                    ' gives an eleven-character reference.
                    Ss = Ss + sZeros + (maxNumDD + (z1 + 1)).ToString
                    ' An existing PanRefNumber is kept only when its trimmed length exceeds 9. An
                    ' empty or shorter value is replaced with the generated one.
                    If Len(Convert.ToString(DatasetFVUJson.DeducteeMasterList(z1).PanRefNumber)) > 0 Then
                        ' A PanRefNumber of " AB12 " trims to four characters and is overwritten.
                        ' A ten-character value such as ABCDE00042 is kept unchanged.
                        If Convert.ToString(DatasetFVUJson.DeducteeMasterList(z1).PanRefNumber) = "" Or Len(Convert.ToString(DatasetFVUJson.DeducteeMasterList(z1).PanRefNumber).Trim) <= 9 Then
                            DatasetFVUJson.DeducteeMasterList(z1).PanRefNumber = Ss
                        End If
                    Else
                        ' Len returns 0 for Nothing as well as for "", so a missing PanRefNumber
                        ' also takes this path and receives the generated value.
                        DatasetFVUJson.DeducteeMasterList(z1).PanRefNumber = Ss
                    End If
                    ' The whole list is serialized and converted again on every pass, and the row
                    ' is picked by index z1. AutoNumber and PanRefNumber must therefore be set
                    ' before this call, or the saved row would carry the values read from the
                    ' file.
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.DeducteeMasterList)), currentuser, z1, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' From 2013, deposit and transaction rows come from the 2013 lists. Earlier years
                ' use the plain lists, which are numbered the same way.
                If FileFinYear >= 2013 Then
                    ' Inside each pass, updatelastmonthforChallan runs before RowNO is set for row
                    ' q. The table it receives therefore still carries the JSON value of RowNO for
                    ' that row, and the numbers already written for rows before it.
                    For q = 0 To DatasetFVUJson.HeadEntryTaxDeposit2013List.Count - 1
                        ' This is called once per challan row, each time on a freshly built table
                        ' of the whole list. A change it makes reaches the database only if it
                        ' changes the list objects, because the save below converts the list
                        ' again.
                        updatelastmonthforChallan(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.HeadEntryTaxDeposit2013List)), Lastmonth)

                        ' Challan rows are numbered from maxNumch + 1 in list order. The number is
                        ' set before the save so the serialized row carries it.
                        DatasetFVUJson.HeadEntryTaxDeposit2013List(q).RowNO = maxNumch + (q + 1)
                        ' With maxNumch = 7 and three challans, rows 0, 1 and 2 are saved with
                        ' RowNO 8, 9 and 10.
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.HeadEntryTaxDeposit2013List)), currentuser, q, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                    ' Transactions are inserted only after every deposit row of the same list set
                    ' has been saved.
                    For r = 0 To DatasetFVUJson.DeducteeTransactions2013List.Count - 1
                        ' Transactions get Reliefreturn = maxNum + 1, maxNum + 2, and so on, in
                        ' list order, assigned before the row is serialized.
                        DatasetFVUJson.DeducteeTransactions2013List(r).Reliefreturn = maxNum + (r + 1)
                        ' With maxNum = 500, r = 0 is saved with Reliefreturn 501 and r = 1 with
                        ' 502.
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.DeducteeTransactions2013List)), currentuser, r, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                Else
                    ' Below 2013 the deposit rows come from HeadEntryTaxDepositList, which the
                    ' Else band of tot also counted. If the two choices drift apart, pbr.Value can
                    ' pass Maximum and throw.
                    For q = 0 To DatasetFVUJson.HeadEntryTaxDepositList.Count - 1
                        updatelastmonthforChallan(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.HeadEntryTaxDepositList)), Lastmonth)

                        ' RowNo uses maxNumch exactly as the 2013 list does, so the plain list and
                        ' the 2013 list share one numbering base. Only one of the two is saved in
                        ' a call.
                        DatasetFVUJson.HeadEntryTaxDepositList(q).RowNo = maxNumch + (q + 1)
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.HeadEntryTaxDepositList)), currentuser, q, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                    For r = 0 To DatasetFVUJson.DeducteeTransactionsList.Count - 1
                        ' Reliefreturn is drawn from maxNum here too. Only this list or the 2013
                        ' list runs in a given call, so the two never issue the same number in the
                        ' same call.
                        DatasetFVUJson.DeducteeTransactionsList(r).Reliefreturn = maxNum + (r + 1)
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.DeducteeTransactionsList)), currentuser, r, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                End If

                ' Salary rows receive a generated RowNo. The EmployeeChapVIADetailsList rows saved
                ' next do not.
                For s = 0 To DatasetFVUJson.EmployeesalaryDetailsList.Count - 1
                    ' Salary rows are numbered from maxSNum + 1. For example, maxSNum = 10 gives
                    ' 11, 12, and so on.
                    DatasetFVUJson.EmployeesalaryDetailsList(s).RowNo = maxSNum + (s + 1)
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeesalaryDetailsList)), currentuser, s, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next
                ' EmployeeChapVIADetailsList is saved right after salary rows in every year band,
                ' with values exactly as loaded.
                For t = 0 To DatasetFVUJson.EmployeeChapVIADetailsList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeChapVIADetailsList)), currentuser, t, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' VB string comparison treats Nothing as equal to "". A row whose ChallnID is
                ' missing is therefore skipped just like one with an empty ID.
                For j1 = 0 To DatasetFVUJson.ChallanSerialList.Count - 1
                    ' Challan rows with an empty ChallnID are neither saved nor counted in i. tot
                    ' includes them, so the bar stops below Maximum by the number skipped.
                    If DatasetFVUJson.ChallanSerialList(j1).ChallnID <> "" Then
                        ' j1 is still the row's position in the full list, skipped rows included.
                        ' SaveObject therefore gets the same index it would get if no filter were
                        ' applied.
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.ChallanSerialList)), currentuser, j1, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    End If

                Next

                ' j11 counts skipped rows too, so the indexes passed to SaveObject stay aligned
                ' with the full ChallanTranSerialList.
                For j11 = 0 To DatasetFVUJson.ChallanTranSerialList.Count - 1
                    ' The same applies to transaction serial rows with an empty ChallanID.
                    If DatasetFVUJson.ChallanTranSerialList(j11).ChallanID <> "" Then
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.ChallanTranSerialList)), currentuser, j11, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    End If

                Next


                ' The revised lists begin only after every original base list has been inserted.
                ' The lender, landlord, superannuation and allowance blocks, original and revised,
                ' come after all the revised base lists.
                For m = 0 To DatasetFVUJson.OrganizationMasterRevisedList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.OrganizationMasterRevisedList)), currentuser, m, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' Like the original list, OrgTDSDetailRevisedList rows get no generated number.
                For n = 0 To DatasetFVUJson.OrgTDSDetailRevisedList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.OrgTDSDetailRevisedList)), currentuser, n, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' In this branch the Orgid filter applies only to the revised authorised persons,
                ' not to OrgAuthorisedPersonsList above.
                For q1 = 0 To DatasetFVUJson.OrgAuthorisedPersonsRevisedList.Count - 1
                    ' Authorised persons with an empty Orgid are not saved, but i still advances
                    ' because they are counted in tot.
                    If DatasetFVUJson.OrgAuthorisedPersonsRevisedList(q1).Orgid <> "" Then
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.OrgAuthorisedPersonsRevisedList)), currentuser, q1, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                    End If

                    ' Because i advances outside the If, this loop always moves the bar by the
                    ' full list count, whether or not rows were skipped.
                    i = i + 1
                    pbr.Value = i
                Next

                ' With maxNumDD = 41, two original deductees received 42 and 43, and two revised
                ' deductees receive 42 and 43 again.
                For z11 = 0 To DatasetFVUJson.DeducteeMasterRevisedList.Count - 1
                    ' Revised deductees are also numbered from maxNumDD + 1, with z11 starting
                    ' again at 0.
                    DatasetFVUJson.DeducteeMasterRevisedList(z11).AutoNumber = maxNumDD + (z11 + 1)
                    ' The same reference rule as for the original deductees applies: the PAN
                    ' prefix plus the number padded to five digits.
                    Dim Ss As String = Convert.ToString(DatasetFVUJson.DeducteeMasterRevisedList(z11).PAN).Substring(0, 5)
                    Dim iLength As Integer
                    iLength = Microsoft.VisualBasic.Len(Convert.ToString(maxNumDD + (z11 + 1)))
                    Dim sZeros As String = ""
                    If iLength = 1 Then
                        sZeros = "0000"
                    End If
                    If iLength = 2 Then
                        sZeros = "000"
                    End If
                    If iLength = 3 Then
                        sZeros = "00"
                    End If
                    If iLength = 4 Then
                        sZeros = "0"
                    End If
                    ' For example, maxNumDD = 999 and z11 = 0 give 1000. That has four digits, so
                    ' one zero is added and the result is "ABCDE" + "0" + "1000", or ABCDE01000.
                    Ss = Ss + sZeros + (maxNumDD + (z11 + 1)).ToString
                    If Len(Convert.ToString(DatasetFVUJson.DeducteeMasterRevisedList(z11).PanRefNumber)) > 0 Then
                        If Convert.ToString(DatasetFVUJson.DeducteeMasterRevisedList(z11).PanRefNumber) = "" Or Len(Convert.ToString(DatasetFVUJson.DeducteeMasterRevisedList(z11).PanRefNumber).Trim) <= 9 Then
                            DatasetFVUJson.DeducteeMasterRevisedList(z11).PanRefNumber = Ss
                        End If
                    Else
                        DatasetFVUJson.DeducteeMasterRevisedList(z11).PanRefNumber = Ss
                    End If
                    ' Each revised deductee is saved only after AutoNumber and PanRefNumber are
                    ' set. The post-commit loop later walks this same list by DeducteeID.
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.DeducteeMasterRevisedList)), currentuser, z11, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' Revised challan rows use the same base, maxNumch, and start again from maxNumch
                ' + 1.
                For q12 = 0 To DatasetFVUJson.HeadEntryTaxDepositRevisedList.Count - 1
                    ' Revised challans receive the same Lastmonth value as the original challans,
                    ' through one call per row.
                    updatelastmonthforChallan(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.HeadEntryTaxDepositRevisedList)), Lastmonth)

                    ' With maxNumch = 7, revised row 0 gets RowNo 8, the same number given to the
                    ' first original challan.
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(q12).RowNo = maxNumch + (q12 + 1)
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.HeadEntryTaxDepositRevisedList)), currentuser, q12, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                For r1 = 0 To DatasetFVUJson.DeducteeTransactionsRevisedList.Count - 1
                    ' Revised transactions restart at maxNum + 1. With maxNum = 500, the first
                    ' revised row gets 501, as the first original row did.
                    DatasetFVUJson.DeducteeTransactionsRevisedList(r1).Reliefreturn = maxNum + (r1 + 1)
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.DeducteeTransactionsRevisedList)), currentuser, r1, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next
                For s1 = 0 To DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Count - 1
                    ' With maxSNum = 10, revised salary rows get 11, 12 and so on, the same
                    ' sequence as the original salary list.
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(s1).RowNo = maxSNum + (s1 + 1)
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeSalaryDetailsRevisedList)), currentuser, s1, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next
                ' Revised EmployeeChapVIADetailsRevisedList rows are saved as loaded, with no
                ' generated number.
                For t1 = 0 To DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeChapVIADetailsRevisedList)), currentuser, t1, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' Revised challan rows are saved without the empty-ID check applied to the
                ' original challan lists above.
                For j111 = 0 To DatasetFVUJson.ChallanSerialRevisedList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.ChallanSerialRevisedList)), currentuser, j111, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i

                Next

                ' ChallanTranSerialRevisedList is also saved unfiltered, and every one of its rows
                ' advances i.
                For j1111 = 0 To DatasetFVUJson.ChallanTranSerialRevisedList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.ChallanTranSerialRevisedList)), currentuser, j1111, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i

                Next
                ' House-property lender and HRA landlord rows, original and revised, are saved
                ' only for 2016 onward, the years whose counts include them.
                If FileFinYear >= 2016 Then
                    ' The order within this block is original lender, original landlord, revised
                    ' lender, revised landlord. tot counted all four for 2016 and later.
                    For s11 = 0 To DatasetFVUJson.EmployeeHousePropertyLenderPANList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeHousePropertyLenderPANList)), currentuser, s11, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                    ' HRA landlord rows carry no generated number, and each one moves the bar by
                    ' one step.
                    For s110 = 0 To DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeHRAWithLandLordPANList)), currentuser, s110, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next

                    ' Revised lender rows are saved only after all original lender and landlord
                    ' rows.
                    For s1111 = 0 To DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList)), currentuser, s1111, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                    ' The revised landlord loop closes the 2016 block. For 2016 and 2017,
                    ' superannuation rows are the only ones left to save after it.
                    For s11101 = 0 To DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList)), currentuser, s11101, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                End If

                ' Superannuation rows, original and revised, are saved only for 2013 onward.
                If FileFinYear >= 2013 Then
                    ' For 2013 to 2017, superannuation rows are the last ones inserted. From 2018
                    ' the allowance block follows them.
                    For s111 = 0 To DatasetFVUJson.EmployeeSuperAnnuationAdditionalList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeSuperAnnuationAdditionalList)), currentuser, s111, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next

                    ' Revised superannuation rows are counted in tot under the same FileFinYear >=
                    ' 2013 rule that guards this loop.
                    For s1101 = 0 To DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList)), currentuser, s1101, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next

                End If

                ' Allowance rows, original and revised, are saved only for 2018 onward.
                If FileFinYear >= 2018 Then
                    ' Both allowance loops run only for 2018 or later. That is the only year band
                    ' whose tot includes EmployeeAllowancesList and its revised list.
                    For s111 = 0 To DatasetFVUJson.EmployeeAllowancesList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeAllowancesList)), currentuser, s111, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next

                    ' Revised allowance rows are the last insert of this branch. A failure here
                    ' still rolls back every row saved before it.
                    For s1101 = 0 To DatasetFVUJson.EmployeeAllowancesRevisedList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeAllowancesRevisedList)), currentuser, s1101, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next

                End If
            Else
                ' When the organisation already exists, this branch saves house-property, HRA,
                ' superannuation and allowance rows from both the original and revised lists.
                ' Challan serial rows are saved without the empty-ID
                ' filter, and authorised persons with an empty Orgid are skipped.
                If FileFinYear >= 2018 Then
                    ' The original-list counts here follow the same four year bands as in the
                    ' first branch, list for list.
                    tot = DatasetFVUJson.OrganizationMasterList.Count + DatasetFVUJson.OrgTDSDetailList.Count + DatasetFVUJson.OrgAuthorisedPersonsList.Count +
                               DatasetFVUJson.DeducteeMasterList.Count + DatasetFVUJson.HeadEntryTaxDeposit2013List.Count + DatasetFVUJson.DeducteeTransactions2013List.Count + DatasetFVUJson.EmployeesalaryDetailsList.Count +
                               DatasetFVUJson.EmployeeChapVIADetailsList.Count + DatasetFVUJson.ChallanSerialList.Count + DatasetFVUJson.ChallanTranSerialList.Count + DatasetFVUJson.EmployeeHousePropertyLenderPANList.Count + DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count +
                               DatasetFVUJson.EmployeeSuperAnnuationAdditionalList.Count + DatasetFVUJson.EmployeeAllowancesList.Count
                ElseIf FileFinYear = 2016 OrElse FileFinYear = 2017 Then
                    tot = DatasetFVUJson.OrganizationMasterList.Count + DatasetFVUJson.OrgTDSDetailList.Count + DatasetFVUJson.OrgAuthorisedPersonsList.Count +
                               DatasetFVUJson.DeducteeMasterList.Count + DatasetFVUJson.HeadEntryTaxDeposit2013List.Count + DatasetFVUJson.DeducteeTransactions2013List.Count + DatasetFVUJson.EmployeesalaryDetailsList.Count +
                               DatasetFVUJson.EmployeeChapVIADetailsList.Count + DatasetFVUJson.ChallanSerialList.Count + DatasetFVUJson.ChallanTranSerialList.Count + DatasetFVUJson.EmployeeHousePropertyLenderPANList.Count + DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count +
                               DatasetFVUJson.EmployeeSuperAnnuationAdditionalList.Count
                ElseIf FileFinYear = 2013 OrElse FileFinYear = 2014 OrElse FileFinYear = 2015 Then
                    tot = DatasetFVUJson.OrganizationMasterList.Count + DatasetFVUJson.OrgTDSDetailList.Count + DatasetFVUJson.OrgAuthorisedPersonsList.Count +
                           DatasetFVUJson.DeducteeMasterList.Count + DatasetFVUJson.HeadEntryTaxDeposit2013List.Count + DatasetFVUJson.DeducteeTransactions2013List.Count + DatasetFVUJson.EmployeesalaryDetailsList.Count +
                           DatasetFVUJson.EmployeeChapVIADetailsList.Count + DatasetFVUJson.ChallanSerialList.Count + DatasetFVUJson.ChallanTranSerialList.Count + DatasetFVUJson.EmployeeSuperAnnuationAdditionalList.Count
                Else
                    ' Below 2013 the plain deposit and transaction lists are counted, matching the
                    ' FileFinYear >= 2013 split around the save loops below.
                    tot = DatasetFVUJson.OrganizationMasterList.Count + DatasetFVUJson.OrgTDSDetailList.Count + DatasetFVUJson.OrgAuthorisedPersonsList.Count +
                           DatasetFVUJson.DeducteeMasterList.Count + DatasetFVUJson.HeadEntryTaxDepositList.Count + DatasetFVUJson.DeducteeTransactionsList.Count + DatasetFVUJson.EmployeesalaryDetailsList.Count +
                           DatasetFVUJson.EmployeeChapVIADetailsList.Count + DatasetFVUJson.ChallanSerialList.Count + DatasetFVUJson.ChallanTranSerialList.Count
                End If
                ' Here the revised lists add their ten common counts, then the year-dependent ones.
                tot = tot + DatasetFVUJson.OrganizationMasterRevisedList.Count + DatasetFVUJson.OrgTDSDetailRevisedList.Count + DatasetFVUJson.OrgAuthorisedPersonsRevisedList.Count +
                    DatasetFVUJson.DeducteeMasterRevisedList.Count + DatasetFVUJson.HeadEntryTaxDepositRevisedList.Count + DatasetFVUJson.DeducteeTransactionsRevisedList.Count + DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Count +
                    DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Count + DatasetFVUJson.ChallanSerialRevisedList.Count + DatasetFVUJson.ChallanTranSerialRevisedList.Count
                ' Revised lender and landlord counts are added for 2016 and later. For example, 5
                ' and 10 rows add 15 to tot.
                If FileFinYear >= 2016 Then
                    tot = tot + DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count + DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count
                End If
                ' Revised superannuation is counted from 2013 on. With FileFinYear = 2015, ten
                ' revised base lists totalling 20 rows and 2 superannuation rows raise tot by 22,
                ' and no lender, landlord or allowance counts are added.
                If FileFinYear >= 2013 Then
                    tot = tot + DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList.Count
                End If
                ' The revised allowance count joins only for 2018 or later, the same guard used on
                ' its save loop.
                If FileFinYear >= 2018 Then
                    tot = tot + DatasetFVUJson.EmployeeAllowancesRevisedList.Count
                End If
                ' Maximum is fixed here before any row is saved. Rows added to the lists after
                ' this point would be saved but were never counted.
                pbr.Minimum = 0
                pbr.Maximum = tot

                'get transaction object
                'set the transaction in all
                ClsDLDataManager.attachTransaction(trans)

                'insert the org master list
                For k1 = 0 To DatasetFVUJson.OrganizationMasterList.Count - 1
                    ' Organisation master rows are inserted in this branch too, even though it is
                    ' taken when IsOrgExistRevised is True.
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.OrganizationMasterList)), currentuser, k1, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' OrgTDSDetailList rows are saved as loaded here as well, with nothing generated.
                For l = 0 To DatasetFVUJson.OrgTDSDetailList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.OrgTDSDetailList)), currentuser, l, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                For m = 0 To DatasetFVUJson.OrgAuthorisedPersonsList.Count - 1
                    ' Rows with an empty Orgid are skipped, but i still advances because tot
                    ' counts them.
                    If DatasetFVUJson.OrgAuthorisedPersonsList(m).Orgid <> "" Then
                        ' m is the position in the full list, so skipped rows do not shift the
                        ' index passed to SaveObject for later rows.
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.OrgAuthorisedPersonsList)), currentuser, m, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                    End If

                    i = i + 1
                    pbr.Value = i
                Next

                ' This uses the same numbering and reference rule as the first branch: AutoNumber
                ' = maxNumDD + z + 1, and the reference is the five-character PAN prefix plus the
                ' number padded to five digits.
                For z = 0 To DatasetFVUJson.DeducteeMasterList.Count - 1
                    ' With maxNumDD = 120, z = 0 gives AutoNumber 121. That is three digits, so
                    ' the reference becomes the PAN prefix + "00" + "121".
                    DatasetFVUJson.DeducteeMasterList(z).AutoNumber = maxNumDD + (z + 1)
                    ' Substring(0, 5) copies the first five PAN characters exactly as loaded.
                    ' Lower-case letters or leading spaces in PAN pass into the reference
                    ' unchanged.
                    Dim S As String = Convert.ToString(DatasetFVUJson.DeducteeMasterList(z).PAN).Substring(0, 5)
                    Dim iLength As Integer
                    iLength = Microsoft.VisualBasic.Len(Convert.ToString(maxNumDD + (z + 1)))
                    Dim sZeros As String = ""
                    If iLength = 1 Then
                        sZeros = "0000"
                    End If
                    If iLength = 2 Then
                        sZeros = "000"
                    End If
                    If iLength = 3 Then
                        sZeros = "00"
                    End If
                    If iLength = 4 Then
                        sZeros = "0"
                    End If
                    ' For PAN ABCDE1234F and number 121 this gives ABCDE00121, ten characters
                    ' long.
                    S = S + sZeros + (maxNumDD + (z + 1)).ToString
                    If Len(Convert.ToString(DatasetFVUJson.DeducteeMasterList(z).PanRefNumber)) > 0 Then
                        ' A ten-character value with a trailing space, such as "ABCDE0004 ", trims
                        ' to nine characters and is replaced.
                        If Convert.ToString(DatasetFVUJson.DeducteeMasterList(z).PanRefNumber) = "" Or Len(Convert.ToString(DatasetFVUJson.DeducteeMasterList(z).PanRefNumber).Trim) <= 9 Then
                            DatasetFVUJson.DeducteeMasterList(z).PanRefNumber = S
                        End If
                    Else
                        DatasetFVUJson.DeducteeMasterList(z).PanRefNumber = S
                    End If
                    ' DeducteeMasterList is saved after the authorised persons and before the
                    ' deposit lists, the same order as in the first branch.
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.DeducteeMasterList)), currentuser, z, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' The FileFinYear >= 2013 split matches the tot bands above: the 2013 lists from
                ' 2013 on, the plain lists below that.
                If FileFinYear >= 2013 Then
                    For q = 0 To DatasetFVUJson.HeadEntryTaxDeposit2013List.Count - 1
                        ' Each challan row triggers one call with the whole list and the same
                        ' Lastmonth value.
                        updatelastmonthforChallan(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.HeadEntryTaxDeposit2013List)), Lastmonth)
                        ' With maxNumch = 3 and two challans, the rows are saved with RowNO 4 and
                        ' 5.
                        DatasetFVUJson.HeadEntryTaxDeposit2013List(q).RowNO = maxNumch + (q + 1)
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.HeadEntryTaxDeposit2013List)), currentuser, q, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next

                    For r = 0 To DatasetFVUJson.DeducteeTransactions2013List.Count - 1
                        ' Reliefreturn numbering starts at maxNum + 1 for the 2013 transaction
                        ' list in this branch too.
                        DatasetFVUJson.DeducteeTransactions2013List(r).Reliefreturn = maxNum + (r + 1)
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.DeducteeTransactions2013List)), currentuser, r, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                Else
                    For q = 0 To DatasetFVUJson.HeadEntryTaxDepositList.Count - 1
                        ' This runs once per row of the plain deposit list, before that row's
                        ' RowNo is assigned.
                        updatelastmonthforChallan(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.HeadEntryTaxDepositList)), Lastmonth)
                        ' The plain deposit list uses the same maxNumch base as the 2013 list it
                        ' replaces for years before 2013.
                        DatasetFVUJson.HeadEntryTaxDepositList(q).RowNo = maxNumch + (q + 1)
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.HeadEntryTaxDepositList)), currentuser, q, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next

                    For r = 0 To DatasetFVUJson.DeducteeTransactionsList.Count - 1
                        ' With maxNum = 80, the plain transaction rows get 81, 82 and so on in
                        ' list order.
                        DatasetFVUJson.DeducteeTransactionsList(r).Reliefreturn = maxNum + (r + 1)
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.DeducteeTransactionsList)), currentuser, r, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                End If

                For s = 0 To DatasetFVUJson.EmployeesalaryDetailsList.Count - 1
                    ' Salary numbering from maxSNum + 1 is the same as in the first branch.
                    DatasetFVUJson.EmployeesalaryDetailsList(s).RowNo = maxSNum + (s + 1)
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeesalaryDetailsList)), currentuser, s, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next
                ' EmployeeChapVIADetailsList rows are saved as loaded, right after salary rows.
                For t = 0 To DatasetFVUJson.EmployeeChapVIADetailsList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeChapVIADetailsList)), currentuser, t, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' Unlike the first branch, every ChallanSerialList row is saved and counted. i
                ' therefore advances by the full list count that tot included.
                For j = 0 To DatasetFVUJson.ChallanSerialList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.ChallanSerialList)), currentuser, j, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' ChallanTranSerialList rows are saved without an ID check, and each one advances
                ' the bar.
                For j1 = 0 To DatasetFVUJson.ChallanTranSerialList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.ChallanTranSerialList)), currentuser, j1, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' The revised lists follow in the same order as in the first branch, starting with
                ' the organisation master.
                For m = 0 To DatasetFVUJson.OrganizationMasterRevisedList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.OrganizationMasterRevisedList)), currentuser, m, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                For n = 0 To DatasetFVUJson.OrgTDSDetailRevisedList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.OrgTDSDetailRevisedList)), currentuser, n, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                For q1 = 0 To DatasetFVUJson.OrgAuthorisedPersonsRevisedList.Count - 1
                    ' The Orgid filter applies to the revised authorised persons as well as to the
                    ' original ones in this branch.
                    If DatasetFVUJson.OrgAuthorisedPersonsRevisedList(q1).Orgid <> "" Then
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.OrgAuthorisedPersonsRevisedList)), currentuser, q1, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                    End If

                    ' i moves even for a skipped row, keeping the bar in step with tot.
                    i = i + 1
                    pbr.Value = i
                Next

                For z1 = 0 To DatasetFVUJson.DeducteeMasterRevisedList.Count - 1
                    ' Revised deductees restart at maxNumDD + 1, so the first revised row gets the
                    ' same AutoNumber as the first original one.
                    DatasetFVUJson.DeducteeMasterRevisedList(z1).AutoNumber = maxNumDD + (z1 + 1)
                    Dim Ss As String = Convert.ToString(DatasetFVUJson.DeducteeMasterRevisedList(z1).PAN).Substring(0, 5)
                    Dim iLength As Integer
                    iLength = Microsoft.VisualBasic.Len(Convert.ToString(maxNumDD + (z1 + 1)))
                    Dim sZeros As String = ""
                    If iLength = 1 Then
                        sZeros = "0000"
                    End If
                    If iLength = 2 Then
                        sZeros = "000"
                    End If
                    If iLength = 3 Then
                        sZeros = "00"
                    End If
                    If iLength = 4 Then
                        sZeros = "0"
                    End If
                    ' With maxNumDD = 12344 and z1 = 0, the number is 12345. That has five digits,
                    ' so no zeros are added and the reference is ABCDE12345.
                    Ss = Ss + sZeros + (maxNumDD + (z1 + 1)).ToString
                    If Len(Convert.ToString(DatasetFVUJson.DeducteeMasterRevisedList(z1).PanRefNumber)) > 0 Then
                        ' Like the other copies of this test, this one takes the length after
                        ' Trim, so trailing spaces do not count toward the nine characters.
                        If Convert.ToString(DatasetFVUJson.DeducteeMasterRevisedList(z1).PanRefNumber) = "" Or Len(Convert.ToString(DatasetFVUJson.DeducteeMasterRevisedList(z1).PanRefNumber).Trim) <= 9 Then
                            DatasetFVUJson.DeducteeMasterRevisedList(z1).PanRefNumber = Ss
                        End If
                    Else
                        DatasetFVUJson.DeducteeMasterRevisedList(z1).PanRefNumber = Ss
                    End If
                    ' As with the original list, the save comes only after AutoNumber and
                    ' PanRefNumber have been written to the row object.
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.DeducteeMasterRevisedList)), currentuser, z1, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                For q1 = 0 To DatasetFVUJson.HeadEntryTaxDepositRevisedList.Count - 1
                    ' Revised challans get the same Lastmonth handling as the original ones, one
                    ' call per row.
                    updatelastmonthforChallan(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.HeadEntryTaxDepositRevisedList)), Lastmonth)
                    ' Revised RowNo values start again at maxNumch + 1.
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(q1).RowNo = maxNumch + (q1 + 1)
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.HeadEntryTaxDepositRevisedList)), currentuser, q1, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                For r1 = 0 To DatasetFVUJson.DeducteeTransactionsRevisedList.Count - 1
                    ' Revised transactions restart at maxNum + 1.
                    DatasetFVUJson.DeducteeTransactionsRevisedList(r1).Reliefreturn = maxNum + (r1 + 1)
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.DeducteeTransactionsRevisedList)), currentuser, r1, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                For s1 = 0 To DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Count - 1
                    ' Revised salary rows restart at maxSNum + 1.
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(s1).RowNo = maxSNum + (s1 + 1)
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeSalaryDetailsRevisedList)), currentuser, s1, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' Revised EmployeeChapVIADetailsRevisedList rows carry no generated number.
                For t1 = 0 To DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeChapVIADetailsRevisedList)), currentuser, t1, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' Revised challan serial rows are saved unfiltered here too, and each one counts
                ' on the bar.
                For j11 = 0 To DatasetFVUJson.ChallanSerialRevisedList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.ChallanSerialRevisedList)), currentuser, j11, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' Revised transaction serial rows are saved without an ID check, each advancing i.
                For j111 = 0 To DatasetFVUJson.ChallanTranSerialRevisedList.Count - 1
                    If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.ChallanTranSerialRevisedList)), currentuser, j111, trans, "") = False) Then
                        Throw New Exception("Error In Saving")
                    End If
                    i = i + 1
                    pbr.Value = i
                Next

                ' The lender and landlord blocks run in the same order and year band as in the
                ' first branch.
                If FileFinYear >= 2016 Then
                    ' Original lender rows come first, then original landlord rows, then the two
                    ' revised lists.
                    For s12 = 0 To DatasetFVUJson.EmployeeHousePropertyLenderPANList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeHousePropertyLenderPANList)), currentuser, s12, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                    For s120 = 0 To DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeHRAWithLandLordPANList)), currentuser, s120, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                    For s11 = 0 To DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList)), currentuser, s11, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                    For s110 = 0 To DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList)), currentuser, s110, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                End If

                If FileFinYear >= 2013 Then
                    ' Superannuation rows, original then revised, are saved for 2013 and later,
                    ' the same years whose tot counts them.
                    For s112 = 0 To DatasetFVUJson.EmployeeSuperAnnuationAdditionalList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeSuperAnnuationAdditionalList)), currentuser, s112, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                    For s111 = 0 To DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList)), currentuser, s111, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                End If

                ' Allowance rows, original then revised, close the branch for 2018 and later.
                If FileFinYear >= 2018 Then
                    For s111 = 0 To DatasetFVUJson.EmployeeAllowancesList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeAllowancesList)), currentuser, s111, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                    For s1101 = 0 To DatasetFVUJson.EmployeeAllowancesRevisedList.Count - 1
                        If (ClsDLDataManager.SaveObject(ConvertToTable(Newtonsoft.Json.JsonConvert.SerializeObject(DatasetFVUJson.EmployeeAllowancesRevisedList)), currentuser, s1101, trans, "") = False) Then
                            Throw New Exception("Error In Saving")
                        End If
                        i = i + 1
                        pbr.Value = i
                    Next
                End If
            End If


            'everything inserted successfully so commit
            trans.Commit()

            'call auto increment counter for next use of function
            AutoIncrement()

            'return value true that record is inserted
            SaveData = True


            ' This loop runs after Commit and outside the transaction, so the Rollback in Catch
            ' does not undo its updates. SaveData is already True here. An exception from this
            ' loop is logged below and does not reach Catch, so SaveData stays True as the inserts
            ' stay committed. Only DeducteeMasterRevisedList is walked.
            Try
            ' DeducteeMasterRevisedList still holds the numbers and references written during the
            ' insert loops, because DatasetFVUJson is cleared only after this loop.
            For iii As Integer = 0 To DatasetFVUJson.DeducteeMasterRevisedList.Count - 1
                ' DeducteeID is used exactly as loaded. Nothing in this method assigns it, so each
                ' update targets the ID that the JSON supplied.
                Dim Deduteeid As String = DatasetFVUJson.DeducteeMasterRevisedList(iii).DeducteeID
                ' Both branches of the If below assign panvalid, so its value never carries over
                ' from an earlier pass.
                Dim panvalid As Integer
                ' The flag is read as a Boolean but stored in an Integer, where VB turns True into
                ' -1 and False into 0. The SQL text below therefore reads Panvalidflag=-1 or
                ' Panvalidflag=0.
                If DatasetFVUJson.DeducteeMasterRevisedList(iii).PanvalidFlag = CBool("True") Then
                    panvalid = True
                Else
                    panvalid = False
                End If
                ' The ID is concatenated into the SQL rather than passed as a parameter. Doubling
                ' each apostrophe keeps a quote inside DeducteeID from ending the string literal.
                ClsDLDataManager.executequery("Update DeducteeMaster Set Panvalidflag=" & panvalid & " where Deducteeid='" & Replace(Deduteeid, "'", "''") & "' ", True)
            Next
            Catch exFlag As Exception
                ' The error is logged and the loop stops at the failing row. Rows before it keep
                ' their updated flag, and rows after it are not updated.
                clsloggerDAL.getErrorMsg(exFlag)
            End Try

            ' This line is reached only on success. On failure DatasetFVUJson keeps the
            ' AutoNumber, RowNo, Reliefreturn and PanRefNumber values written so far. A generated
            ' reference is at least ten characters, above the nine-character limit below, so a
            ' later call on the same data would keep it instead of rebuilding it.
            DatasetFVUJson = Nothing


            'catch the error
        Catch ex As Exception
            'log error
            clsloggerDAL.getErrorMsg(ex)
            'set the return value as False
            SaveData = False
            ' undo the attached transaction
            If trans IsNot Nothing Then trans.Rollback()
        End Try
    End Function


End Class
