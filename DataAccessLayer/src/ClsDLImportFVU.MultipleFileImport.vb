' Reads every .FVU file in a folder line by line and turns its caret-separated records into rows
' of the shared DatasetFVU tables, choosing among base, 2013-year and revised tables.
' ImportMultipleFile first builds empty tables for the layout picked by IsOrgExistRevised. It then
' handles each file according to the record type in the second field. A BH record fixes the
' organization, year, quarter, TAN and form code that the later CD, DD, SD and section records
' depend on, so records must arrive in that order. Per-record work goes to the get* methods of the
' partial class, which share state through class fields such as FileFinYear, FileQuarter,
' ChallanHash and MonthOfDeduction. After each file, challan serial numbers stored in the database
' are copied onto the challan-transaction serial tables.
Imports System.IO
Imports Telerik.WinControls
Imports System.Runtime.InteropServices

Partial Public Class ClsDLImportFvu

    ''' <summary>
    ''' Returns DatasetFVU after importing every .FVU file under path for user cuser. It returns
    ''' Nothing if any step throws or if a listed file no longer exists. Class fields are reset at
    ''' the start and again for each file, so two overlapping calls on one instance would share and
    ''' reset the same fields.
    ''' </summary>
    Public Function ImportMultipleFile(ByVal path As String, ByVal cuser As String) As DataSet
        Dim dsimportData As DataSet = Nothing
        Dim strline As String
        ' Organization id of the current batch. Each BH record sets it from the TAN lookup or a
        ' new GUID, and every challan, transaction and salary import that follows receives it.
        Dim CurOrgId As String = ""
        ' Salary id that S16, P16, C6A and P6A records attach to. Each SD or 94P record in a Q4
        ' file replaces it, and it is emptied as each file starts, so section records that come
        ' before any salary record are skipped.
        Dim CurSalaryId As String = ""
        ' Field 9 of the latest SD or 94P record, passed to the ChapVIA importers.
        Dim CurSalary As String = ""
        Dim sr As System.IO.StreamReader = Nothing
        ' Holds the result of the most recent get* call; only the C6A/P6A branch tests it to
        ' abandon a file.
        Dim fileImported As Boolean = False

        Try
            ' The log is cleared first, so it holds only messages from this run.
            clsloggerDAL.Clslogger.clearlog()
            clsloggerDAL.Clslogger.LogInfo("Multiple F.V.U File Import Started")
            ' New deductee codes continue after the highest stored one: with a stored maximum of
            ' 57, the next code is 58.
            DeducteeCode = Val(ClsDLDataManager.GetScalarValue("select Max(deducteeCode) from DeducteeMaster")) + 1
            currentuser = cuser
            ' Emptied for the run; it is emptied again as each file starts, so its entries never
            ' carry over from one file to the next.
            ChallanHash.Clear()

            'Initialize the dataset
            DatasetFVU.Tables.Clear()
            ' There are two layouts. With IsOrgExistRevised False, base and revised tables are
            ' both built (indexes 0 to 21), so records can fill base rows and revised rows
            ' together. With it True, only the ten revised tables exist, at indexes 0 to 9.
            If IsOrgExistRevised = False Then
                'add blank tables to be filled from file
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from OrganizationMaster where Orgid=''", True, False))
                ' Tables.Clear above makes each Add land at the next index, which keeps each Item
                ' index paired with its TableName assignment; inserting a table in the middle
                ' would shift every later index.
                DatasetFVU.Tables.Item(0).TableName = "OrganizationMaster"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from OrgAuthorisedPersons where PRId=''", True, False))
                DatasetFVU.Tables.Item(1).TableName = "OrgAuthorisedPersons"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from OrgTDSDetail where Orgid=''", True, False))
                DatasetFVU.Tables.Item(2).TableName = "OrgTDSDetail"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from DeducteeMaster where DeducteeID=''", True, False))
                DatasetFVU.Tables.Item(3).TableName = "DeducteeMaster"
                ' FileFinYear here still holds whatever year the field last had, since it is reset
                ' only when a file starts. This choice decides which year's transaction and
                ' challan pair sits at indexes 4 and 5.
                Select Case FileFinYear
                    Case Is >= 2013
                        DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from DeducteeTransactions2013 where TransactionID=''", True, False))
                        DatasetFVU.Tables.Item(4).TableName = "DeducteeTransactions2013"
                        DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from HeadEntryTaxDeposit2013 where ChallanID=''", True, False))
                        DatasetFVU.Tables.Item(5).TableName = "HeadEntryTaxDeposit2013"
                    Case Else
                        DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from DeducteeTransactions where TransactionID=''", True, False))
                        DatasetFVU.Tables.Item(4).TableName = "DeducteeTransactions"
                        DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from HeadEntryTaxDeposit where ChallanID=''", True, False))
                        DatasetFVU.Tables.Item(5).TableName = "HeadEntryTaxDeposit"
                End Select
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from EmployeesalaryDetails where Salaryid=''", True, False))
                DatasetFVU.Tables.Item(6).TableName = "EmployeesalaryDetails"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from EmployeeChapVIADetails where Salaryid=''", True, False))
                DatasetFVU.Tables.Item(7).TableName = "EmployeeChapVIADetails"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from ChallanSerial where ChallnID=''", True, False))
                DatasetFVU.Tables.Item(8).TableName = "ChallanSerial"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from ChallanTranSerial where TransactionID=''", True, False))
                DatasetFVU.Tables.Item(9).TableName = "ChallanTranSerial"

                ' Revised tables 10 to 19 are built alongside the base tables, so the non-revised
                ' DD path can write ChallanMonth and Reliefreturn to both.
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from OrganizationMasterRevised where Orgid=''", True, False))
                DatasetFVU.Tables.Item(10).TableName = "OrganizationMasterRevised"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from OrgAuthorisedPersonsRevised where PRId=''", True, False))
                DatasetFVU.Tables.Item(11).TableName = "OrgAuthorisedPersonsRevised"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from OrgTDSDetailRevised where Orgid=''", True, False))
                DatasetFVU.Tables.Item(12).TableName = "OrgTDSDetailRevised"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from DeducteeMasterRevised where DeducteeID=''", True, False))
                DatasetFVU.Tables.Item(13).TableName = "DeducteeMasterRevised"

                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from DeducteeTransactionsRevised where TransactionID=''", True, False))
                DatasetFVU.Tables.Item(14).TableName = "DeducteeTransactionsRevised"

                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from HeadEntryTaxDepositRevised where ChallanID=''", True, False))
                DatasetFVU.Tables.Item(15).TableName = "HeadEntryTaxDepositRevised"

                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from EmployeesalaryDetailsRevised where Salaryid=''", True, False))
                DatasetFVU.Tables.Item(16).TableName = "EmployeesalaryDetailsRevised"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from EmployeeChapVIADetailsRevised where Salaryid=''", True, False))
                DatasetFVU.Tables.Item(17).TableName = "EmployeeChapVIADetailsRevised"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from ChallanSerialRevised where ChallnID=''", True, False))
                DatasetFVU.Tables.Item(18).TableName = "ChallanSerialRevised"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from ChallanTranSerialRevised where TransactionID=''", True, False))
                DatasetFVU.Tables.Item(19).TableName = "ChallanTranSerialRevised"
                ' The transaction and challan pair not chosen above is added at 20-21, so files
                ' of either year find their tables by name.
                If Not DatasetFVU.Tables.Contains("DeducteeTransactions2013") Then
                    DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from DeducteeTransactions2013 where TransactionID=''", True, False))
                    DatasetFVU.Tables.Item(20).TableName = "DeducteeTransactions2013"
                    DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from HeadEntryTaxDeposit2013 where ChallanID=''", True, False))
                    DatasetFVU.Tables.Item(21).TableName = "HeadEntryTaxDeposit2013"
                Else
                    DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from DeducteeTransactions where TransactionID=''", True, False))
                    DatasetFVU.Tables.Item(20).TableName = "DeducteeTransactions"
                    DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from HeadEntryTaxDeposit where ChallanID=''", True, False))
                    DatasetFVU.Tables.Item(21).TableName = "HeadEntryTaxDeposit"
                End If

            Else
                ' In revised mode only revised tables are created, because the challan,
                ' transaction, salary, pension and section branches below then call the *Revised
                ' importers.
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from OrganizationMasterRevised where Orgid=''", True, False))
                DatasetFVU.Tables.Item(0).TableName = "OrganizationMasterRevised"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from OrgAuthorisedPersonsRevised where PRId=''", True, False))
                DatasetFVU.Tables.Item(1).TableName = "OrgAuthorisedPersonsRevised"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from OrgTDSDetailRevised where Orgid=''", True, False))
                DatasetFVU.Tables.Item(2).TableName = "OrgTDSDetailRevised"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from DeducteeMasterRevised where DeducteeID=''", True, False))
                DatasetFVU.Tables.Item(3).TableName = "DeducteeMasterRevised"

                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from DeducteeTransactionsRevised where TransactionID=''", True, False))
                DatasetFVU.Tables.Item(4).TableName = "DeducteeTransactionsRevised"

                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from HeadEntryTaxDepositRevised where ChallanID=''", True, False))
                DatasetFVU.Tables.Item(5).TableName = "HeadEntryTaxDepositRevised"

                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from EmployeesalaryDetailsRevised where Salaryid=''", True, False))
                DatasetFVU.Tables.Item(6).TableName = "EmployeesalaryDetailsRevised"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from EmployeeChapVIADetailsRevised where Salaryid=''", True, False))
                DatasetFVU.Tables.Item(7).TableName = "EmployeeChapVIADetailsRevised"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from ChallanSerialRevised where ChallnID=''", True, False))
                DatasetFVU.Tables.Item(8).TableName = "ChallanSerialRevised"
                DatasetFVU.Tables.Add(ClsDLDataManager.getTable("Select * from ChallanTranSerialRevised where TransactionID=''", True, False))
                DatasetFVU.Tables.Item(9).TableName = "ChallanTranSerialRevised"
            End If

            'Read From file
            Dim blnFirstDeductee As Boolean = True
            Dim deductionDate As Date
            Dim strfilename As String
            ' Every file in the folder is listed, but only names ending in .FVU are read; the
            ' others are passed over after the settings reset.
            For Each strfilename In Directory.GetFiles(path)
                'Check if file exists in the directory, which is selected by the user
                If File.Exists(strfilename) Then
                    'Initialize required variables in this method
                    My.Settings.SerialFilled = False
                    My.Settings.ChallanSerial = 0
                    My.Settings.Save()

                    ' Trim and UCase make the extension test case-insensitive: both "a.fvu " and
                    ' "A.FVU" qualify.
                    If (UCase(Trim(strfilename)).EndsWith(".FVU")) Then
                        'Chk for the file is in valid format
                        sr = New StreamReader(strfilename)
                        Dim tblTemp As DataTable
                        ' Rows from the previous file are removed while the table schemas stay, so
                        ' the returned dataset carries only the rows gathered since the last .FVU
                        ' file was opened.
                        For Each tblTemp In DatasetFVU.Tables
                            tblTemp.Rows.Clear()
                        Next
                        clsloggerDAL.Clslogger.LogInfo(String.Concat("Importing File ", strfilename))
                        fileImported = True

                        ' Per-file header state is reset. A FileFinYear of 0 sends any CD or DD
                        ' record that appears before a BH record down the pre-2013 branches.
                        ChallanHash.Clear()
                        CurOrgId = ""
                        CurSalaryId = ""
                        FileFinYear = 0
                        FileQuarter = ""
                        TAN = ""
                        Orgname = ""
                        formcode = ""
                        While Not sr.EndOfStream
                            strline = sr.ReadLine()
                            ' Fields are caret-separated: arr(0) is the file line number and
                            ' arr(1) is the record type. A line without a caret has no arr(1), and
                            ' the resulting exception ends the whole import through the Catch,
                            ' which returns Nothing.
                            Dim arr As String() = strline.Split("^"c)
                            ' Record types not listed here are read and ignored.
                            Select Case arr(1)
                                Case "FH"
                                    ' A file header whose fourth field is C rejects the file.
                                    ' Continue For leaves the read loop and moves on to the next
                                    ' file in the folder, skipping this file's serial update.
                                    If arr(3) = "C" Then
                                        clsloggerDAL.Clslogger.LogInfo("File not Valid" & strfilename)
                                        sr.Close()
                                        Continue For
                                    End If
                                Case "BH"
                                    'For each Batch, valid a new organization
                                    CurOrgId = ClsDLDataManager.GetScalarValue("Select Orgid from OrgTDSDetail where TAN='" & Replace(arr(12), "'", "''") & "'")
                                    ' A batch already imported (the log names the TAN, quarter,
                                    ' year and form code) ends the file the same way an invalid
                                    ' header does.
                                    If (IsDataAlreadyImported(arr) = True) Then
                                        clsloggerDAL.Clslogger.LogInfo(String.Concat("File  for TAN number ", arr(12), " and Quarter = ", arr(17), " and financial year =", arr(16).Substring(0, 4), " and form code = ", arr(4), " already exists ", strfilename))
                                        sr.Close()
                                        Continue For
                                    End If
                                    If CurOrgId = "" Then
                                        CurOrgId = Guid.NewGuid.ToString
                                        ' Field 16 holds the year pair, for example 201415.
                                        ' Dividing by 100 leaves the starting year 2014 in the
                                        ' integer part, which the >= 2013 tests and the Finyear
                                        ' filters below use.
                                        FileFinYear = arr(16) / 100
                                        FileQuarter = arr(17)
                                        TAN = arr(12)
                                        Orgname = arr(18)
                                        formcode = arr(4)
                                        ' A new organization is imported through
                                        ' getOrganizationData under the new GUID, whichever table
                                        ' layout was built.
                                        fileImported = getOrganizationData(arr, CurOrgId)
                                    Else
                                        ' For a known organization the header fields are still
                                        ' taken. Organization rows are imported only in revised
                                        ' mode, with the PRID looked up from the responsible
                                        ' person named in field 32.
                                        IsOrgExist = True
                                        FileFinYear = arr(16) / 100
                                        FileQuarter = arr(17)
                                        TAN = arr(12)
                                        Orgname = arr(18)
                                        formcode = arr(4)
                                        If IsOrgExistRevised = True Then
                                            Dim pid As String = ClsDLDataManager.GetScalarValue("Select PRID from OrgAuthorisedPersons where  ResponPerson='" & Replace(arr(32), "'", "''") & "' ")
                                            fileImported = getOrganizationDataRevised(arr, CurOrgId, pid)
                                        End If
                                    End If


                                Case "CD"
                                    ' Each challan resets the first-deductee flag so that its
                                    ' first DD record can set the challan month.
                                    blnFirstDeductee = True
                                    Select Case FileFinYear
                                        Case Is >= 2013
                                            If IsOrgExistRevised = True Then
                                                Dim challanMonth As Integer = IIf(Val(arr(17).Substring(2, 2)) = 1, 10, IIf(Val(arr(17).Substring(2, 2)) = 2, 11, IIf(Val(arr(17).Substring(2, 2)) = 3, 12, Val(arr(17).Substring(2, 2)))))
                                                Dim val1 As String = ""
                                                ' val1 limits the lookup to the quarter's months,
                                                ' using the numbering the DD branch writes: calendar
                                                ' month 04 becomes 1 and 01 becomes 10, so Q3 gives
                                                ' " in (7,8,9)".
                                                Select Case FileQuarter
                                                    Case "Q1"
                                                        val1 = " in (1,2,3)"
                                                    Case "Q2"
                                                        val1 = " in (4,5,6)"
                                                    Case "Q3"
                                                        val1 = " in (7,8,9)"
                                                    Case "Q4"
                                                        val1 = " in (10,11,12)"
                                                End Select
                                                ' The challan number is taken from whichever of
                                                ' fields 11 and 13 is longer, and from field 13 when
                                                ' they are equally long.
                                                Dim challanNo As String = IIf(Len(arr(11)) > Len(arr(13)), arr(11), arr(13))
                                                If challanNo = Nothing Then challanNo = ""
                                                Dim sectionCode As String = ""
                                                ' The 2013 lookup matches on organization, challan
                                                ' number, form code, quarter months and year, and
                                                ' whatever id it returns is handed to
                                                ' getChallanDataRevised.
                                                Dim cid As String = ClsDLDataManager.GetScalarValue("Select Challanid from HeadentryTaxDeposit2013 where  orgid='" & CurOrgId & "' and ChallanNo='" & Replace(challanNo, "'", "''") & "' and formcode='" & Replace(formcode, "'", "''") & "' and ChallanMonth " & val1 & " and Finyear=" & FileFinYear & " ")
                                                fileImported = getChallanDataRevised(arr, CurOrgId, cid)
                                            Else
                                                ' Outside revised mode the challan is imported into
                                                ' the 2013 tables by getChallanData2013.
                                                fileImported = getChallanData2013(arr, CurOrgId)
                                            End If

                                        Case Else
                                            If IsOrgExistRevised = True Then
                                                Dim challanMonth As Integer = IIf(Val(arr(17).Substring(2, 2)) = 1, 10, IIf(Val(arr(17).Substring(2, 2)) = 2, 11, IIf(Val(arr(17).Substring(2, 2)) = 3, 12, Val(arr(17).Substring(2, 2)))))
                                                Dim val1 As String = ""
                                                Select Case FileQuarter
                                                    Case "Q1"
                                                        val1 = " in (1,2,3)"
                                                    Case "Q2"
                                                        val1 = " in (4,5,6)"
                                                    Case "Q3"
                                                        val1 = " in (7,8,9)"
                                                    Case "Q4"
                                                        val1 = " in (10,11,12)"
                                                End Select
                                                Dim challanNo As String = IIf(Len(arr(11)) > Len(arr(13)), arr(11), arr(13))
                                                If challanNo = Nothing Then challanNo = ""
                                                ' Section code 94L is compared as 94LA; any other
                                                ' section passes through unchanged.
                                                Dim sectionCode As String = IIf(arr(20) = "94L", "94LA", arr(20))
                                                ' The pre-2013 lookup also ties the challan to its
                                                ' place in the file through the line number (field
                                                ' 0) and the challan sequence number (field 3). Both
                                                ' go through CInt, so a non-numeric value throws and
                                                ' ends the import.
                                                Dim cid As String = ClsDLDataManager.GetScalarValue("Select Challanid from HeadentryTaxDeposit where  orgid='" & CurOrgId & "' and ChallanNo='" & Replace(challanNo, "'", "''") & "' and sectioncode='" & Replace(sectionCode, "'", "''") & "' and formcode='" & Replace(formcode, "'", "''") & "' and ChallanMonth " & val1 & " and Finyear=" & FileFinYear & " and Fvu_lineno = " & CInt(arr(0)) & " And FVu_ch_sequenceno = " & CInt(arr(3)) & "")
                                                fileImported = getChallanDataRevised(arr, CurOrgId, cid)
                                            Else
                                                fileImported = getChallanData(arr, CurOrgId)
                                            End If

                                    End Select
                                ' Deductee records update the challan just added by the preceding
                                ' CD record, then add one transaction row.
                                Case "DD"
                                    If IsOrgExistRevised = True Then
                                        ' The flag is set again at each CD record, so the first
                                        ' DD record of each challan rewrites ChallanMonth.
                                        If blnFirstDeductee = True Then
                                            Try
                                                ' Inserting slashes into field 22 turns 15052014
                                                ' into 15/05/2014. A conversion failure is
                                                ' swallowed, and deductionDate keeps its earlier
                                                ' value.
                                                deductionDate = ConvertDateForSQL(arr(22).Insert(2, "/").Insert(5, "/"))
                                            Catch ex As Exception
                                            End Try
                                            blnFirstDeductee = False
                                            ' ChallanMonth on the newest challan row is renumbered
                                            ' from the date's month: 04 becomes 1 and 09 becomes 6
                                            ' (value minus 3), while 01, 02 and 03 become 10, 11
                                            ' and 12. The lookup by a differently cased name works
                                            ' because DataTableCollection falls back to a
                                            ' case-insensitive match when only one table fits. An
                                            ' empty table makes Rows(-1) throw.
                                            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count - 1).Item("ChallanMonth") = IIf(Val(arr(22).Substring(2, 2)) = 1, 10, IIf(Val(arr(22).Substring(2, 2)) = 2, 11, IIf(Val(arr(22).Substring(2, 2)) = 3, 12, Val(CInt(arr(22).Substring(2, 2)) - 3))))
                                        End If
                                        ' MonthOfDeduction is a shared field set to the raw date
                                        ' text before the transaction importer runs, for every DD
                                        ' record and not only the first.
                                        MonthOfDeduction = arr(22)
                                        fileImported = getTransactionDataRevised(arr, CurOrgId)
                                        ' The record's line number is copied into Reliefreturn on
                                        ' the newest transaction row.
                                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows.Count - 1).Item("Reliefreturn") = arr(0)

                                    Else
                                        Select Case FileFinYear
                                            Case Is >= 2013
                                                If blnFirstDeductee = True Then
                                                    Try
                                                        deductionDate = ConvertDateForSQL(arr(22).Insert(2, "/").Insert(5, "/"))
                                                    Catch ex As Exception
                                                    End Try
                                                    blnFirstDeductee = False
                                                    ' Outside revised mode the renumbered month is
                                                    ' written to the newest row of both the year's
                                                    ' challan table and the revised challan table.
                                                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count - 1).Item("ChallanMonth") = IIf(Val(arr(22).Substring(2, 2)) = 1, 10, IIf(Val(arr(22).Substring(2, 2)) = 2, 11, IIf(Val(arr(22).Substring(2, 2)) = 3, 12, Val(CInt(arr(22).Substring(2, 2)) - 3))))
                                                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count - 1).Item("ChallanMonth") = IIf(Val(arr(22).Substring(2, 2)) = 1, 10, IIf(Val(arr(22).Substring(2, 2)) = 2, 11, IIf(Val(arr(22).Substring(2, 2)) = 3, 12, Val(CInt(arr(22).Substring(2, 2)) - 3))))

                                                End If
                                                MonthOfDeduction = arr(22)
                                                fileImported = getTransactionData2013(arr, CurOrgId)
                                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(DatasetFVU.Tables("DeducteeTransactions2013").Rows.Count - 1).Item("Reliefreturn") = arr(0)
                                            Case Else
                                                If blnFirstDeductee = True Then
                                                    Try
                                                        deductionDate = ConvertDateForSQL(arr(22).Insert(2, "/").Insert(5, "/"))
                                                    Catch ex As Exception
                                                    End Try
                                                    blnFirstDeductee = False
                                                    DatasetFVU.Tables("HeadentryTaxDeposit").Rows(DatasetFVU.Tables("HeadentryTaxDeposit").Rows.Count - 1).Item("ChallanMonth") = IIf(Val(arr(22).Substring(2, 2)) = 1, 10, IIf(Val(arr(22).Substring(2, 2)) = 2, 11, IIf(Val(arr(22).Substring(2, 2)) = 3, 12, Val(CInt(arr(22).Substring(2, 2)) - 3))))
                                                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count - 1).Item("ChallanMonth") = IIf(Val(arr(22).Substring(2, 2)) = 1, 10, IIf(Val(arr(22).Substring(2, 2)) = 2, 11, IIf(Val(arr(22).Substring(2, 2)) = 3, 12, Val(CInt(arr(22).Substring(2, 2)) - 3))))

                                                End If
                                                MonthOfDeduction = arr(22)
                                                fileImported = getTransactionData(arr, CurOrgId)
                                                DatasetFVU.Tables("DeducteeTransactions").Rows(DatasetFVU.Tables("DeducteeTransactions").Rows.Count - 1).Item("Reliefreturn") = arr(0)

                                        End Select
                                        ' The revised transaction row gets the same line number,
                                        ' whichever year branch ran.
                                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows.Count - 1).Item("Reliefreturn") = arr(0)

                                    End If

                                Case "SD"

                                    ' Salary records are imported only from Q4 files. In other
                                    ' quarters CurSalaryId keeps its old value, although CurSalary
                                    ' is still updated below.
                                    If FileQuarter = "Q4" Then
                                        If IsOrgExistRevised = True Then
                                            ' In revised mode the existing SalaryID is found by
                                            ' organization, year, line number and the salary
                                            ' record number in field 3. Otherwise a new GUID
                                            ' starts a fresh salary entry.
                                            CurSalaryId = ClsDLDataManager.GetScalarValue("Select SalaryID from EmployeesalaryDetails where orgid='" & CurOrgId & "' and finyear=" & FileFinYear & " and sd_Fvu_lineno =" & CInt(arr(0)) & " and sd_fvu_sdno =" & CInt(arr(3)) & " ")
                                            fileImported = getSalaryDataRevised(arr, CurOrgId, CurSalaryId)
                                        Else
                                            CurSalaryId = Guid.NewGuid.ToString
                                            fileImported = getSalaryData(arr, CurOrgId, CurSalaryId)
                                        End If
                                    End If
                                    CurSalary = String.Empty
                                    ' Field 9 is kept for the ChapVIA records that follow this
                                    ' salary record.
                                    CurSalary = arr(9)
                                ' Pension records follow the salary pattern and set the same
                                ' CurSalaryId and CurSalary.
                                Case "94P"

                                    If FileQuarter = "Q4" Then
                                        If IsOrgExistRevised = True Then
                                            ' The revised pension lookup reads
                                            ' EmployeePensionDetailsRevised, not a base table.
                                            CurSalaryId = ClsDLDataManager.GetScalarValue("Select SalaryID from EmployeePensionDetailsRevised where orgid='" & CurOrgId & "' and finyear=" & FileFinYear & " and sd_Fvu_lineno =" & CInt(arr(0)) & " and sd_fvu_sdno =" & CInt(arr(3)) & " ")
                                            fileImported = getPensionDataRevised(arr, CurOrgId, CurSalaryId)
                                        Else
                                            CurSalaryId = Guid.NewGuid.ToString
                                            fileImported = getPensionData(arr, CurOrgId, CurSalaryId)
                                        End If
                                    End If

                                    CurSalary = String.Empty
                                    CurSalary = arr(9)
                                Case "S16", "P16"
                                    'Import Sec16 information, only Q4 form can have this
                                    If FileQuarter = "Q4" And Not CurSalaryId = "" Then
                                        If IsOrgExistRevised = True Then
                                            fileImported = getSec16DataRevised(arr, CurOrgId, CurSalaryId)
                                        Else
                                            fileImported = getSec16Data(arr, CurOrgId, CurSalaryId)
                                        End If
                                    End If
                                Case "C6A", "P6A"
                                    'Import ChapVIA information, only Q4 form has this information
                                    If FileQuarter = "Q4" And Not CurSalaryId = "" Then
                                        If IsOrgExistRevised = True Then
                                            fileImported = getChapVIADataRevised(arr, CurOrgId, CurSalaryId, CurSalary)
                                        Else
                                            fileImported = getChapVIAData(arr, CurOrgId, CurSalaryId, CurSalary)
                                        End If

                                    End If
                                    ' This test reads fileImported as left by the latest import
                                    ' call, which is this record's own call only when the Q4
                                    ' branch ran. A False value abandons the rest of the file and
                                    ' its serial update.
                                    If fileImported = False Then
                                        clsloggerDAL.Clslogger.LogInfo("File not Valid" & strfilename)
                                        sr.Close()
                                        Continue For
                                    End If
                            End Select
                        End While

                        'Update the Serial Number 
                        Dim Maxmonth As String = ""
                        Dim quarter As Integer
                        If FileQuarter = "Q1" Then
                            quarter = 3
                            Maxmonth = "(1,2,3)"
                        ElseIf FileQuarter = "Q2" Then
                            quarter = 6
                            Maxmonth = "(4,5,6)"
                        ElseIf FileQuarter = "Q3" Then
                            quarter = 9
                            Maxmonth = "(7,8,9)"
                        ElseIf FileQuarter = "Q4" Then
                            Maxmonth = "(10,11,12)"
                            quarter = 12
                        End If
                        Dim DTbSerial As New DataTable
                        ' FileMonth carries the quarter code, such as Q2, which is the value
                        ' CH_Qtr is compared with.
                        Dim FileMonth As String = FileQuarter
                        ' Serials are applied through database statements once the file has been
                        ' read. Each stored challan for this organization, year, form and quarter
                        ' that has a ChallanSerial row passes its SerialNumber to the
                        ' transaction-serial rows that share its challan id.
                        If IsOrgExistRevised Then
                            Select Case FileFinYear
                                Case Is >= 2013
                                    DTbSerial = ClsDLDataManager.getTable("Select ChallanSerial.SerialNumber, HeadEntryTaxDeposit2013.challanid from HeadEntryTaxDeposit2013 inner join ChallanSerial on HeadEntryTaxDeposit2013.challanid = ChallanSerial.ChallnID where HeadEntryTaxDeposit2013.finyear = " & FileFinYear & " and HeadEntryTaxDeposit2013.Formcode = '" & Replace(formcode, "'", "''") & "' and HeadEntryTaxDeposit2013.orgid = '" & CurOrgId & "' and HeadEntryTaxDeposit2013.CH_Qtr = '" & Replace(FileMonth, "'", "''") & "'", True, False)
                                Case Else
                                    DTbSerial = ClsDLDataManager.getTable("Select ChallanSerial.SerialNumber, HeadEntryTaxDeposit.challanid from HeadEntryTaxDeposit inner join ChallanSerial on HeadEntryTaxDeposit.challanid = ChallanSerial.ChallnID where HeadEntryTaxDeposit.finyear = " & FileFinYear & " and HeadEntryTaxDeposit.Formcode = '" & Replace(formcode, "'", "''") & "' and HeadEntryTaxDeposit.orgid = '" & CurOrgId & "' and HeadEntryTaxDeposit.CH_Qtr = '" & Replace(FileMonth, "'", "''") & "'", True, False)
                            End Select

                            ' In revised mode only the revised transaction-serial table is
                            ' updated.
                            For j = 0 To DTbSerial.Rows.Count - 1
                                ClsDLDataManager.executequery("update ChallanTranSerialRevised set ChallanSerial = " & DTbSerial.Rows(j)("SerialNumber").ToString & " where ChallanID = '" & DTbSerial.Rows(j)("challanid").ToString & "'", True)
                            Next

                        Else
                            Select Case FileFinYear
                                Case Is >= 2013
                                    DTbSerial = ClsDLDataManager.getTable("Select ChallanSerial.SerialNumber, HeadEntryTaxDeposit2013.challanid from HeadEntryTaxDeposit2013 inner join ChallanSerial on HeadEntryTaxDeposit2013.challanid = ChallanSerial.ChallnID where HeadEntryTaxDeposit2013.finyear = " & FileFinYear & " and HeadEntryTaxDeposit2013.Formcode = '" & Replace(formcode, "'", "''") & "' and HeadEntryTaxDeposit2013.orgid = '" & CurOrgId & "' and HeadEntryTaxDeposit2013.CH_Qtr = '" & Replace(FileMonth, "'", "''") & "'", True, False)
                                Case Else
                                    DTbSerial = ClsDLDataManager.getTable("Select ChallanSerial.SerialNumber, HeadEntryTaxDeposit.challanid from HeadEntryTaxDeposit inner join ChallanSerial on HeadEntryTaxDeposit.challanid = ChallanSerial.ChallnID where HeadEntryTaxDeposit.finyear = " & FileFinYear & " and HeadEntryTaxDeposit.Formcode = '" & Replace(formcode, "'", "''") & "' and HeadEntryTaxDeposit.orgid = '" & CurOrgId & "' and HeadEntryTaxDeposit.CH_Qtr = '" & Replace(FileMonth, "'", "''") & "'", True, False)
                            End Select

                            ' Otherwise the base and revised transaction-serial tables both take
                            ' the serial, so the two stay in step.
                            For j = 0 To DTbSerial.Rows.Count - 1
                                ClsDLDataManager.executequery("update ChallanTranSerial set ChallanSerial = " & DTbSerial.Rows(j)("SerialNumber").ToString & " where ChallanID = '" & DTbSerial.Rows(j)("challanid").ToString & "'", True)
                                ClsDLDataManager.executequery("update ChallanTranSerialRevised set ChallanSerial = " & DTbSerial.Rows(j)("SerialNumber").ToString & " where ChallanID = '" & DTbSerial.Rows(j)("challanid").ToString & "'", True)
                            Next
                        End If

                        ' The reader is closed only after the serial update; files left through
                        ' Continue For were closed before the jump.
                        sr.Close()
                    End If
                Else
                    ' A listed file that has vanished ends the whole run. Exit Try skips the
                    ' remaining files and the assignment below, so Nothing is returned.
                    Exit Try
                End If

            Next
            ' The shared DatasetFVU object itself is returned, not a copy, so a later import that
            ' clears its tables changes what the caller holds.
            dsimportData = DatasetFVU

        Catch ex As Exception

            ' Any exception, from file I/O, SQL or a short record, closes the open reader,
            ' discards the dataset and is logged, so callers see only Nothing.
            If sr IsNot Nothing Then sr.Close()
            dsimportData = Nothing
            clsloggerDAL.Clslogger.LogInfo(ex)

        End Try

        Return dsimportData

    End Function

End Class
