' Imports a "^"-delimited TDS return text file into the class-level DatasetFVU. It builds one
' empty table per target table, then fills those tables record by record. GetFVUinDataset first
' reads the financial year from the file to choose which year-specific tables to create. It then
' reads the file line by line and hands each record, by the type in its second field, to the
' class's loader methods: organization on BH, challan on CD, deductee transaction on DD, and
' salary or pension records and their sub-records only in Q4 files. Record order matters: a DD
' updates the latest challan row, and S16/P16 and C6A/P6A records attach to the employee id made
' by the latest SD or 94P. A False from a loader or any exception ends the import with Nothing;
' otherwise empty birth dates are filled, challan serials are copied onto matching transactions
' and the dataset is returned.
Imports System.IO
Imports System.Windows.Forms
Partial Public Class ClsDLImportFvu
    ''' <summary>
    ''' Importfilepath must name an existing file, or nothing is read and Nothing is returned. cuser
    ''' is kept in the class field currentuser. pbr runs from 0 up to the count of non-blank lines
    ''' read.
    ''' </summary>
    Public Function GetFVUinDataset(ByVal Importfilepath As String, ByVal cuser As String, ByRef pbr As ProgressBar) As DataSet
        Dim ans As DataSet = Nothing
        ' The two saved settings start each import at a known state (not filled, serial 0), and
        ' every failure path below writes the same values back before returning.
        My.Settings.SerialFilled = False
        My.Settings.ChallanSerial = 0
        My.Settings.Save()
        Dim str As StreamReader = Nothing
        Dim isOrgCreated As Boolean = True
        Dim challanDate As Date

        Dim Challantotal As Double = 0
        Dim isChallan As Boolean = True
        Try
            pbr.Minimum = 0
            maxNumDD = Val(Convert.ToString(GetScalarValue("select Max(autonumber) from DeducteeMasterRevised")))
            maxNumch = Val(GetScalarValue("select max(RowNo) from HeadEntryTaxDepositRevised"))
            maxNum = Val(GetScalarValue("select max(Reliefreturn) from DeducteeTransactionsRevised"))
            maxSNum = Val(GetScalarValue("select max(RowNo) from EmployeesalaryDetailsRevised"))


            ' Convert.ToString turns a null MAX from an empty table into an empty string, and Val
            ' of that is 0.
            maxNumDD = Val(Convert.ToString(GetScalarValue("select Max(autonumber) from DeducteeMaster")))
            ' The year read here, before any record is parsed, fixes which year-specific max
            ' queries and tables are used below. The BH record later overwrites FileFinYear, and
            ' from then on that value steers only the choice of record loaders.
            FileFinYear = GetFinyearTDSFile(Importfilepath)
            Select Case FileFinYear
                Case Is >= 2013
                    maxNumch = Val(GetScalarValue("select max(RowNo) from HeadEntryTaxDeposit2013"))
                    maxNum = Val(GetScalarValue("select max(Reliefreturn) from DeducteeTransactions2013"))
                Case Else
                    maxNumch = Val(GetScalarValue("select max(RowNo) from HeadEntryTaxDeposit"))
                    maxNum = Val(GetScalarValue("select max(Reliefreturn) from DeducteeTransactions"))
            End Select
            maxSNum = Val(GetScalarValue("select max(RowNo) from EmployeesalaryDetails"))
            ' DeducteeCode and DeducteeAutonumber restart at 1 for each import. A BH record for an
            ' organization already in the database later raises DeducteeCode to one past its
            ' largest stored code.
            DeducteeCode = 0
            DeducteeCode += 1
            DeducteeAutonumber = 0
            DeducteeAutonumber += 1
            currentuser = cuser
            ' ChallanHash and DatasetFVU are class-level state, so anything left from a previous
            ' import is discarded here.
            ChallanHash.Clear()
            DatasetFVU.Tables.Clear()
            ' Each query matches no row, by an empty key here or by 1=2 for the pension tables, so
            ' each added table starts empty with the columns of its target table.
            DatasetFVU.Tables.Add(getTable("Select * from OrganizationMaster where Orgid=''", True, False))
            ' Names are set by position, so the order of the Tables.Add calls must match the
            ' indexes used in TableName. The code below finds each table by its name.
            DatasetFVU.Tables(0).TableName = "OrganizationMaster"

            DatasetFVU.Tables.Add(getTable("Select * from OrgAuthorisedPersons where PRId=''", True, False))
            DatasetFVU.Tables(1).TableName() = "OrgAuthorisedPersons"

            DatasetFVU.Tables.Add(getTable("Select * from OrgTDSDetail where Orgid=''", True, False))
            DatasetFVU.Tables(2).TableName() = "OrgTDSDetail"

            DatasetFVU.Tables.Add(getTable("Select * from DeducteeMaster where DeducteeID=''", True, False))
            DatasetFVU.Tables(3).TableName() = "DeducteeMaster"
            ' Years from 2013 use the 2013 transaction and challan tables at positions 4 and 5.
            ' Later code looks these up as HeadentryTaxDeposit2013, with different letter case,
            ' which DataTableCollection still resolves because name lookup ignores case when only
            ' one table matches.
            Select Case FileFinYear
                Case Is >= 2013
                    DatasetFVU.Tables.Add(getTable("Select * from DeducteeTransactions2013 where TransactionID=''", True, False))
                    DatasetFVU.Tables(4).TableName() = "DeducteeTransactions2013"

                    DatasetFVU.Tables.Add(getTable("Select * from HeadEntryTaxDeposit2013 where ChallanID=''", True, False))
                    DatasetFVU.Tables(5).TableName() = "HeadEntryTaxDeposit2013"
                Case Else
                    DatasetFVU.Tables.Add(getTable("Select * from DeducteeTransactions where TransactionID=''", True, False))
                    DatasetFVU.Tables(4).TableName() = "DeducteeTransactions"

                    DatasetFVU.Tables.Add(getTable("Select * from HeadEntryTaxDeposit where ChallanID=''", True, False))
                    DatasetFVU.Tables(5).TableName() = "HeadEntryTaxDeposit"
            End Select

            DatasetFVU.Tables.Add(getTable("Select * from EmployeesalaryDetails where Salaryid=''", True, False))
            DatasetFVU.Tables(6).TableName() = "EmployeesalaryDetails"

            DatasetFVU.Tables.Add(getTable("Select * from EmployeeChapVIADetails where Salaryid=''", True, False))
            DatasetFVU.Tables(7).TableName() = "EmployeeChapVIADetails"

            DatasetFVU.Tables.Add(getTable("Select * from ChallanSerial where ChallnID=''", True, False))
            DatasetFVU.Tables(8).TableName() = "ChallanSerial"

            DatasetFVU.Tables.Add(getTable("Select * from ChallanTranSerial where TransactionID=''", True, False))
            DatasetFVU.Tables(9).TableName() = "ChallanTranSerial"

            DatasetFVU.Tables.Add(getTable("Select * from OrganizationMasterRevised where Orgid=''", True, False))
            DatasetFVU.Tables(10).TableName = "OrganizationMasterRevised"

            DatasetFVU.Tables.Add(getTable("Select * from OrgAuthorisedPersonsRevised where PRId=''", True, False))
            DatasetFVU.Tables(11).TableName() = "OrgAuthorisedPersonsRevised"

            DatasetFVU.Tables.Add(getTable("Select * from OrgTDSDetailRevised where Orgid=''", True, False))
            DatasetFVU.Tables(12).TableName() = "OrgTDSDetailRevised"

            DatasetFVU.Tables.Add(getTable("Select * from DeducteeMasterRevised where DeducteeID=''", True, False))
            DatasetFVU.Tables(13).TableName() = "DeducteeMasterRevised"

            DatasetFVU.Tables.Add(getTable("Select * from DeducteeTransactionsRevised where TransactionID=''", True, False))
            DatasetFVU.Tables(14).TableName() = "DeducteeTransactionsRevised"

            DatasetFVU.Tables.Add(getTable("Select * from HeadEntryTaxDepositRevised where ChallanID=''", True, False))
            DatasetFVU.Tables(15).TableName() = "HeadEntryTaxDepositRevised"

            DatasetFVU.Tables.Add(getTable("Select * from EmployeesalaryDetailsRevised where Salaryid=''", True, False))
            DatasetFVU.Tables(16).TableName() = "EmployeesalaryDetailsRevised"

            DatasetFVU.Tables.Add(getTable("Select * from EmployeeChapVIADetailsRevised where Salaryid=''", True, False))
            DatasetFVU.Tables(17).TableName() = "EmployeeChapVIADetailsRevised"

            DatasetFVU.Tables.Add(getTable("Select * from ChallanSerialRevised where ChallnID=''", True, False))
            DatasetFVU.Tables(18).TableName() = "ChallanSerialRevised"

            DatasetFVU.Tables.Add(getTable("Select * from ChallanTranSerialRevised where TransactionID=''", True, False))
            DatasetFVU.Tables(19).TableName() = "ChallanTranSerialRevised"

            ' The optional blocks nest by year, and each later threshold is above 2013, so index
            ' 20 onward is always preceded by the earlier blocks. For example, FileFinYear 2019
            ' yields tables 0 to 27 and no pension tables, while 2023 yields tables 0 to 29.
            If FileFinYear >= 2013 Then
                DatasetFVU.Tables.Add(getTable("Select * from EmployeeSuperAnnuationAdditional where Salaryid=''", True, False))
                DatasetFVU.Tables(20).TableName() = "EmployeeSuperAnnuationAdditional"
                DatasetFVU.Tables.Add(getTable("Select * from EmployeeSuperAnnuationAdditionalRevised where Salaryid=''", True, False))
                DatasetFVU.Tables(21).TableName() = "EmployeeSuperAnnuationAdditionalRevised"
            End If

            If FileFinYear >= 2016 Then
                DatasetFVU.Tables.Add(getTable("Select * from EmployeeHousePropertyLenderPAN where Salaryid=''", True, False))
                DatasetFVU.Tables(22).TableName() = "EmployeeHousePropertyLenderPAN"

                DatasetFVU.Tables.Add(getTable("Select * from EmployeeHRAWithLandLordPAN where Salaryid=''", True, False))
                DatasetFVU.Tables(23).TableName() = "EmployeeHRAWithLandLordPAN"

                DatasetFVU.Tables.Add(getTable("Select * from EmployeeHousePropertyLenderPANRevised where Salaryid=''", True, False))
                DatasetFVU.Tables(24).TableName() = "EmployeeHousePropertyLenderPANRevised"

                DatasetFVU.Tables.Add(getTable("Select * from EmployeeHRAWithLandLordPANRevised where Salaryid=''", True, False))
                DatasetFVU.Tables(25).TableName() = "EmployeeHRAWithLandLordPANRevised"
            End If
            If FileFinYear >= 2018 Then
                DatasetFVU.Tables.Add(getTable("Select * from EmployeeAllowances where Salaryid=''", True, False))
                DatasetFVU.Tables(26).TableName() = "EmployeeAllowances"
                DatasetFVU.Tables.Add(getTable("Select * from EmployeeAllowancesRevised where Salaryid=''", True, False))
                DatasetFVU.Tables(27).TableName() = "EmployeeAllowancesRevised"
            End If

            If FileFinYear >= 2023 Then
                DatasetFVU.Tables.Add(getTable("SELECT * FROM EmployeePensionDetails WHERE 1=2", True, False))
                DatasetFVU.Tables(28).TableName() = "EmployeePensionDetails"
                DatasetFVU.Tables.Add(getTable("SELECT * FROM EmployeePensionDetailsRevised WHERE 1=2", True, False))
                DatasetFVU.Tables(29).TableName() = "EmployeePensionDetailsRevised"
            End If

            Dim organizationid As String = ""
            Dim employeeid As String = ""
            Dim DeducteeRectype As String = ""
            ' A missing file skips all reading and leaves ans as Nothing, without any message or
            ' log entry.
            If File.Exists(Importfilepath) Then
                ' FileShare.ReadWrite lets the file be opened even while another process holds it
                ' open for reading or writing.
                Dim FS As New FileStream(Importfilepath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Dim BuffStream As New BufferedStream(FS)
                str = New IO.StreamReader(BuffStream)
                Dim sLine As String
                Dim varTextReadResult As Object
                ' A second, late-bound Scripting.FileSystemObject pass is used only to count
                ' lines. If the COM object cannot be created, the outer Catch ends the import.
                varTextReadResult = CreateObject("Scripting.FileSystemObject")
                '-------------------------------------------------------------------
                '   Read all lines in the text file using the ReadAll method.
                '
                '-------------------------------------------------------------------
                With varTextReadResult.OpenTextFile(Importfilepath, 1)
                    Try
                        .ReadAll()
                        ' After ReadAll, the TextStream's Line property is the line number at the
                        ' end of the file, and that becomes the progress maximum. Mode 1 opens the
                        ' file for reading.
                        pbr.Maximum = .line
                    Finally
                        .Close()
                    End Try
                End With

                ' lineNo counts only non-blank lines, because blank ones are skipped before the
                ' increment, so the bar can stop short of its maximum.
                Dim lineNo As Integer = 0
                Do While str.EndOfStream <> True
                    sLine = str.ReadLine()
                    ' Blank lines carry no record and are skipped.
                    If sLine.Trim() = "" Then Continue Do
                    ' When a line ends with the delimiter, a new GUID string is appended, so the
                    ' last field after Split holds that GUID instead of being empty. For example,
                    ' a^b^ splits into three fields, the third being the GUID.
                    Dim Key As String = Right(sLine, 1)
                    If Key = "^" Then
                        sLine = sLine & System.Guid.NewGuid.ToString
                    End If
                    ' Field 1 is the record type that the Select below switches on. For DD
                    ' records, field 0 is copied into Reliefreturn.
                    Dim arrText As String() = sLine.Split("^"c)

                    ' Any line that contains FH after its first character and has exactly 16
                    ' fields sets _FVU_Version. This test runs apart from the record-type switch
                    ' below.
                    If sLine.IndexOf("FH") > 0 Then
                        If arrText.Length = 16 Then
                            _FVU_Version = "2.126"
                        End If
                    End If

                    ' Record types not listed here are passed over without effect. A line with no
                    ' delimiter has only one field, so arrText(1) throws and the outer Catch ends
                    ' the import.
                    Select Case arrText(1)
                        Case "FH"
                            ' Field 3 equal to C rejects the file; the outer Catch logs the
                            ' exception and Nothing is returned.
                            If arrText(3) = "C" Then
                                Throw New Exception("File not Valid")
                            End If
                            Exit Select
                        Case "BH"
                            ' The organization is found by the TAN in field 12, with single quotes
                            ' doubled so the value fits inside the SQL literal. An empty or
                            ' missing result leads to the new-organization branch below, because
                            ' Nothing compares equal to "" in Visual Basic.
                            organizationid = GetScalarValue("Select Orgid from OrgTDSDetail where TAN='" & arrText(12).Replace("'", "''") & "'")
                            ' CType to Integer throws on a non-numeric field 25, which ends the
                            ' import through the outer Catch.
                            stateID = CType(arrText(25), Integer)
                            Glborgtype = CType(arrText(31), String)

                            ' Form 24Q sets EmployeeType 2 and recipienttype 0, and 26Q, 27Q and
                            ' 27EQ set 1 and 2. Any other form code leaves both fields as they
                            ' were before.
                            If arrText(4) = "24Q" Then
                                EmployeeType = 2
                                recipienttype = 0
                            ElseIf arrText(4) = "26Q" Or arrText(4) = "27Q" Or arrText(4) = "27EQ" Then
                                EmployeeType = 1
                                recipienttype = 2
                            End If
                            ' Existing deductees of the organization found by TAN are loaded
                            ' before organizationid may be replaced by a new GUID below. The copy
                            ' into ddmasterRevised depends on IsOrgExistRevised as it stands when
                            ' this record is read.
                            ddmaster = getDataSet(New String() {"Select * from DeducteeMaster where orgid='" & organizationid & "'"})
                            If IsOrgExistRevised = True Then
                                ddmasterRevised = ddmaster.Copy
                            End If

                            ddmasterRevisedImport = getDataSet(New String() {"Select * from DeducteeMasterRevised where orgid='" & organizationid & "'"})
                            ' Val of the empty string from a null MAX is 0, so an organization
                            ' with no deductees continues from code 1.
                            If organizationid <> "" Then
                                DeducteeCode = Val(Convert.ToString(GetScalarValue("select Max(deducteeCode) from DeducteeMaster where Orgid='" & organizationid & "'"))) + 1
                            End If

                            ' Both branches record the same header fields and differ only in the
                            ' new GUID, G_OrgID and IsOrgExist. getOrganizationData receives the
                            ' whole field array, and its Boolean result is checked after the
                            ' Select.
                            If organizationid = "" Then
                                organizationid = System.Guid.NewGuid.ToString
                                G_OrgID = organizationid
                                ' The year is field 16 divided by 100, which is floating division
                                ' in Visual Basic, so 201920 becomes 2019.2 before it is stored in
                                ' FileFinYear.
                                FileFinYear = (arrText(16) / 100)
                                FileQuarter = arrText(17)
                                tan = arrText(12)
                                Orgname = arrText(18)
                                formcode = arrText(4)
                                IsOrgExist = False
                                isOrgCreated = getOrganizationData(arrText, organizationid)
                            Else
                                IsOrgExist = True
                                FileFinYear = (arrText(16) / 100)
                                FileQuarter = arrText(17)
                                tan = arrText(12)
                                Orgname = arrText(18)
                                formcode = arrText(4)
                                isOrgCreated = getOrganizationData(arrText, organizationid)
                            End If

                            ' Only salary rows with fld1a above zero for this organization and
                            ' year are loaded. FileFinYear is inserted unquoted, as a number, and
                            ' the revised copies are loaded only when IsOrgExistRevised is set.
                            salarymaster = getDataSet(New String() {"Select * from EmployeesalaryDetails where orgid='" & organizationid & "' And fld1a > 0 and Finyear=" & FileFinYear & " "})
                            If IsOrgExistRevised = True Then
                                salarymasterRevised = getDataSet(New String() {"Select * from EmployeesalaryDetailsRevised where orgid='" & organizationid & "' And fld1a > 0 and Finyear=" & FileFinYear & " "})
                            End If

                            pensionmaster = getDataSet(New String() {"Select * from EmployeePensionDetails where orgid='" & organizationid & "' And fld1a > 0 and Finyear=" & FileFinYear & " "})
                            If IsOrgExistRevised = True Then
                                pensionmasterRevised = getDataSet(New String() {"Select * from EmployeePensionDetailsRevised where orgid='" & organizationid & "' And fld1a > 0 and Finyear=" & FileFinYear & " "})
                            End If


                        Case "CD"

                            ' The challan loader is chosen by the header year: 2026 on, 2013 to
                            ' 2025, or earlier. The first Case that matches wins, so 2026 never
                            ' reaches the 2013 loader.
                            Select Case FileFinYear
                                Case Is >= 2026
                                    If IsOrgExistRevised = True Then
                                        isOrgCreated = getChallanData2026(arrText, organizationid)
                                    Else
                                        isOrgCreated = getChallanData2026(arrText, organizationid)
                                    End If
                                Case Is >= 2013
                                    If IsOrgExistRevised = True Then
                                        isOrgCreated = getChallanData2013(arrText, organizationid)
                                    Else
                                        isOrgCreated = getChallanData2013(arrText, organizationid)
                                    End If
                                Case Else
                                    If IsOrgExistRevised = True Then
                                        isOrgCreated = getChallanData(arrText, organizationid)
                                    Else
                                        isOrgCreated = getChallanData(arrText, organizationid)
                                    End If
                            End Select

                            ' isChallan marks the next DD record as the first under this challan,
                            ' so only that record sets the challan's month.
                            isChallan = True
                        ' Each DD writes into the last row of the challan tables, that is, the
                        ' most recent challan. A DD that arrives before any CD finds those tables
                        ' empty, row index -1 throws, and the import ends with Nothing.
                        Case "DD"
                            Select Case FileFinYear
                                Case Is >= 2013
                                    If IsOrgExistRevised = True Then

                                        ' In this branch the revised deductee set is reloaded from
                                        ' the database for every DD record.
                                        ddmasterRevisedImport = getDataSet(New String() {"Select * from DeducteeMasterRevised where orgid='" & organizationid & "'"})
                                        If isChallan Then

                                            Try
                                                ' Field 22 holds the day, month and year digits
                                                ' without separators. The two Inserts turn 15062019
                                                ' into 15/06/2019. A failed conversion is ignored
                                                ' here, and challanDate keeps its previous value.
                                                challanDate = CType(ConvertDateForSQL(arrText(22).Insert(2, "/").Insert(5, "/")), Date)
                                            Catch ex As Exception
                                            End Try
                                            isChallan = False
                                            ' ChallanMonth counts months from April: month digits
                                            ' 1, 2 and 3 map to 10, 11 and 12, and any other month
                                            ' m maps to m minus 3. For example, 15062019 gives 06,
                                            ' so 3, and 15012020 gives 01, so 10. IIf evaluates
                                            ' every argument, so CInt runs even for January to
                                            ' March, and non-numeric month digits throw.
                                            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count - 1)("ChallanMonth") = IIf(Val(arrText(22).Substring(2, 2)) = 1, 10, IIf(Val(arrText(22).Substring(2, 2)) = 2, 11, IIf(Val(arrText(22).Substring(2, 2)) = 3, 12, Val(CInt(arrText(22).Substring(2, 2)) - 3))))
                                            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count - 1)("ChallanMonth") = IIf(Val(arrText(22).Substring(2, 2)) = 1, 10, IIf(Val(arrText(22).Substring(2, 2)) = 2, 11, IIf(Val(arrText(22).Substring(2, 2)) = 3, 12, Val(CInt(arrText(22).Substring(2, 2)) - 3))))

                                        End If
                                        ' The raw text of field 22 is kept in MonthOfDeduction
                                        ' before the transaction loader runs.
                                        MonthOfDeduction = arrText(22)
                                        isOrgCreated = getTransactionData2013(arrText, organizationid)
                                        ' Field 0 is written to Reliefreturn in the last row of
                                        ' the transaction table, which is the row for this record.
                                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(DatasetFVU.Tables("DeducteeTransactions2013").Rows.Count - 1)("Reliefreturn") = arrText(0)
                                    Else
                                        If isChallan Then

                                            Try
                                                ' In this branch only, a date that cannot be
                                                ' converted ends the import at once. The error is
                                                ' logged, the settings are reset and the method
                                                ' returns Nothing.
                                                challanDate = CType(ConvertDateForSQL(arrText(22).Insert(2, "/").Insert(5, "/")), Date)
                                            Catch ex As Exception
                                                Throw
                                            End Try
                                            isChallan = False
                                            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count - 1)("ChallanMonth") = IIf(Val(arrText(22).Substring(2, 2)) = 1, 10, IIf(Val(arrText(22).Substring(2, 2)) = 2, 11, IIf(Val(arrText(22).Substring(2, 2)) = 3, 12, Val(CInt(arrText(22).Substring(2, 2)) - 3))))
                                            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count - 1)("ChallanMonth") = IIf(Val(arrText(22).Substring(2, 2)) = 1, 10, IIf(Val(arrText(22).Substring(2, 2)) = 2, 11, IIf(Val(arrText(22).Substring(2, 2)) = 3, 12, Val(CInt(arrText(22).Substring(2, 2)) - 3))))
                                        End If
                                        MonthOfDeduction = arrText(22)
                                        isOrgCreated = getTransactionData2013(arrText, organizationid)
                                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(DatasetFVU.Tables("DeducteeTransactions2013").Rows.Count - 1)("Reliefreturn") = arrText(0)
                                    End If
                                ' Before 2013 the same steps run against the tables without the
                                ' 2013 suffix, and a failed date conversion is always ignored.
                                Case Else
                                    If IsOrgExistRevised = True Then
                                        ddmasterRevisedImport = getDataSet(New String() {"Select * from DeducteeMasterRevised where orgid='" & organizationid & "'"})
                                        If isChallan Then
                                            Try
                                                challanDate = CType(ConvertDateForSQL(arrText(22).Insert(2, "/").Insert(5, "/")), Date)
                                            Catch ex As Exception
                                            End Try
                                            isChallan = False
                                            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(DatasetFVU.Tables("HeadentryTaxDeposit").Rows.Count - 1)("ChallanMonth") = IIf(Val(arrText(22).Substring(2, 2)) = 1, 10, IIf(Val(arrText(22).Substring(2, 2)) = 2, 11, IIf(Val(arrText(22).Substring(2, 2)) = 3, 12, Val(CInt(arrText(22).Substring(2, 2)) - 3))))
                                            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count - 1)("ChallanMonth") = IIf(Val(arrText(22).Substring(2, 2)) = 1, 10, IIf(Val(arrText(22).Substring(2, 2)) = 2, 11, IIf(Val(arrText(22).Substring(2, 2)) = 3, 12, Val(CInt(arrText(22).Substring(2, 2)) - 3))))
                                        End If
                                        MonthOfDeduction = arrText(22)
                                        isOrgCreated = getTransactionData(arrText, organizationid)
                                        DatasetFVU.Tables("DeducteeTransactions").Rows(DatasetFVU.Tables("DeducteeTransactions").Rows.Count - 1)("Reliefreturn") = arrText(0)
                                    Else
                                        If isChallan Then

                                            Try
                                                challanDate = CType(ConvertDateForSQL(arrText(22).Insert(2, "/").Insert(5, "/")), Date)
                                            Catch ex As Exception
                                            End Try
                                            isChallan = False
                                            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(DatasetFVU.Tables("HeadentryTaxDeposit").Rows.Count - 1)("ChallanMonth") = IIf(Val(arrText(22).Substring(2, 2)) = 1, 10, IIf(Val(arrText(22).Substring(2, 2)) = 2, 11, IIf(Val(arrText(22).Substring(2, 2)) = 3, 12, Val(CInt(arrText(22).Substring(2, 2)) - 3))))
                                            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count - 1)("ChallanMonth") = IIf(Val(arrText(22).Substring(2, 2)) = 1, 10, IIf(Val(arrText(22).Substring(2, 2)) = 2, 11, IIf(Val(arrText(22).Substring(2, 2)) = 3, 12, Val(CInt(arrText(22).Substring(2, 2)) - 3))))
                                        End If
                                        MonthOfDeduction = arrText(22)
                                        isOrgCreated = getTransactionData(arrText, organizationid)
                                        DatasetFVU.Tables("DeducteeTransactions").Rows(DatasetFVU.Tables("DeducteeTransactions").Rows.Count - 1)("Reliefreturn") = arrText(0)
                                    End If
                            End Select

                            ' For every year the revised transaction table is filled alongside the
                            ' main one, so its last row receives the same field 0.
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows.Count - 1)("Reliefreturn") = arrText(0)

                            Try
                                ' From years above 2017, and only when IsFVUImportFromTXT is set,
                                ' fields 30 and 31 are trimmed into the last row of both deductee
                                ' masters. Any error here is swallowed, such as a line shorter
                                ' than 32 fields or an empty master table, and the record still
                                ' counts as imported.
                                If FileFinYear > 2017 And IsFVUImportFromTXT = True Then
                                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1)("IsDeducteeResident") = (Trim(CStr(arrText(30))))
                                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1)("PermanentEstablishment") = (Trim(CStr(arrText(31))))
                                    DatasetFVU.Tables("DeducteeMaster").Rows(DatasetFVU.Tables("DeducteeMaster").Rows.Count - 1)("IsDeducteeResident") = (Trim(CStr(arrText(30))))
                                    DatasetFVU.Tables("DeducteeMaster").Rows(DatasetFVU.Tables("DeducteeMaster").Rows.Count - 1)("PermanentEstablishment") = (Trim(CStr(arrText(31))))
                                End If
                            Catch ex As Exception
                            End Try
                            Exit Select
                        Case "SD"
                            ' Salary details are loaded only for Q4 files. Each SD gets a new GUID
                            ' as employeeid, which stays current for the S16 and C6A records that
                            ' follow until the next SD or 94P.
                            If FileQuarter = "Q4" Then
                                If IsOrgExistRevised = True Then
                                    employeeid = System.Guid.NewGuid.ToString
                                    isOrgCreated = getSalaryData(arrText, organizationid, employeeid)

                                Else
                                    employeeid = System.Guid.NewGuid.ToString
                                    isOrgCreated = getSalaryData(arrText, organizationid, employeeid)
                                End If
                            End If

                            DeducteeRectype = String.Empty
                            ' The record type in field 9 is kept even outside Q4, and it is passed
                            ' to getChapVIAData for the C6A and P6A records that follow.
                            DeducteeRectype = arrText(9)
                            Exit Select
                        ' 94P works like SD but loads pension details, and it also takes over
                        ' employeeid.
                        Case "94P"
                            If FileQuarter = "Q4" Then
                                If IsOrgExistRevised = True Then
                                    employeeid = System.Guid.NewGuid.ToString
                                    isOrgCreated = getPensionData(arrText, organizationid, employeeid)
                                Else
                                    employeeid = System.Guid.NewGuid.ToString
                                    isOrgCreated = getPensionData(arrText, organizationid, employeeid)
                                End If
                            End If
                            DeducteeRectype = String.Empty
                            DeducteeRectype = arrText(9)
                        Case "S16", "P16"
                            ' These sub-records need a Q4 file and an earlier SD or 94P in it.
                            ' Otherwise employeeid is still empty and the record is dropped.
                            If FileQuarter = "Q4" And employeeid <> "" Then
                                If IsOrgExistRevised = True Then
                                    isOrgCreated = getSec16Data(arrText, organizationid, employeeid)
                                Else
                                    isOrgCreated = getSec16Data(arrText, organizationid, employeeid)
                                End If
                            End If
                        Case "C6A", "P6A"
                            ' C6A and P6A follow the same rule and also receive the saved field-9
                            ' record type.
                            If FileQuarter = "Q4" And employeeid <> "" Then
                                If IsOrgExistRevised = True Then
                                    isOrgCreated = getChapVIAData(arrText, organizationid, employeeid, DeducteeRectype)
                                Else
                                    isOrgCreated = getChapVIAData(arrText, organizationid, employeeid, DeducteeRectype)
                                End If
                            End If
                    End Select
                    ' This check runs after every line, so a False from any loader is acted on
                    ' at once.
                    If isOrgCreated = False Then
                        ' A False result from any loader stops the import. The user is told the
                        ' return was already imported, the settings are reset, and the reader is
                        ' closed before the jump to the return. The Finally block still runs as
                        ' the jump leaves the Try.
                        ShowMessage("File already Imported For : " & vbCrLf & "Organization :" & Orgname & vbCrLf & "Form No :" & formcode & vbCrLf & "Financial Year :" & FileFinYear & vbCrLf & "Quarter :" & FileQuarter & vbCrLf & "To reimportfile again kindly delete the details from challan and deducteemaster", MessageBoxButtons.OK, ClsDLDataManager.sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        ans = Nothing
                        My.Settings.SerialFilled = False
                        My.Settings.ChallanSerial = 0
                        My.Settings.Save()
                        str.Close()
                        GoTo Exiter
                    End If
                    lineNo += 1
                    pbr.Value = lineNo
                Loop
                ' Deductees without a date of birth get GetEmpCategoryFromCode(FileFinYear, "G").
                ' Row i of DeducteeMasterRevised is written for row i of DeducteeMaster, so both
                ' tables must hold the same deductees in the same order. If the revised table is
                ' shorter, this throws and the import returns Nothing.
                If DatasetFVU.Tables("DeducteeMaster").Rows.Count > 0 Then
                    For i As Integer = 0 To DatasetFVU.Tables("DeducteeMaster").Rows.Count - 1
                        If Convert.ToString(DatasetFVU.Tables("DeducteeMaster").Rows(i)("DateofBirth")) = "" Then
                            DatasetFVU.Tables("DeducteeMaster").Rows(i)("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, "G")
                            DatasetFVU.Tables("DeducteeMasterRevised").Rows(i)("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, "G")
                        End If
                    Next
                End If
                ' Each ChallanTranSerial row takes the SerialNumber of the ChallanSerial row whose
                ' ChallnID equals its ChallanID, compared as strings. For example, a serial row
                ' with ChallnID X and SerialNumber 3 sets ChallanSerial to 3 on every transaction
                ' row with ChallanID X. Rows with no match keep their value, and if two serial
                ' rows share an id, the later one wins.
                If DatasetFVU.Tables("ChallanSerial").Rows.Count > 0 Then
                    For i As Integer = 0 To DatasetFVU.Tables("ChallanSerial").Rows.Count - 1
                        If DatasetFVU.Tables("ChallanTranSerial").Rows.Count > 0 Then
                            For j As Integer = 0 To DatasetFVU.Tables("ChallanTranSerial").Rows.Count - 1
                                If DatasetFVU.Tables("ChallanTranSerial").Rows(j)("ChallanID").ToString = DatasetFVU.Tables("ChallanSerial").Rows(i)("ChallnID").ToString Then
                                    DatasetFVU.Tables("ChallanTranSerial").Rows(j)("ChallanSerial") = DatasetFVU.Tables("ChallanSerial").Rows(i)("SerialNumber")
                                End If
                            Next
                        End If
                    Next
                End If

                ' The revised tables are linked the same way, independently of the main ones.
                If DatasetFVU.Tables("ChallanSerialRevised").Rows.Count > 0 Then
                    For i As Integer = 0 To DatasetFVU.Tables("ChallanSerialRevised").Rows.Count - 1
                        If DatasetFVU.Tables("ChallanTranSerialRevised").Rows.Count > 0 Then
                            For k As Integer = 0 To DatasetFVU.Tables("ChallanTranSerialRevised").Rows.Count - 1
                                If DatasetFVU.Tables("ChallanTranSerialRevised").Rows(k)("ChallanID").ToString = DatasetFVU.Tables("ChallanSerialRevised").Rows(i)("ChallnID").ToString Then
                                    DatasetFVU.Tables("ChallanTranSerialRevised").Rows(k)("ChallanSerial") = DatasetFVU.Tables("ChallanSerialRevised").Rows(i)("SerialNumber")
                                End If
                            Next
                        End If
                    Next
                End If
                ' The class-level dataset itself is returned, so the next call, which clears its
                ' tables, also changes what this caller holds.
                ans = DatasetFVU
            End If
        Catch ex As Exception
            ' Any exception resets the settings, is logged through clsloggerDAL and yields
            ' Nothing. This covers a rejected header, a failed field conversion, a rethrown date
            ' error and an out-of-range row index.
            My.Settings.SerialFilled = False
            My.Settings.ChallanSerial = 0
            My.Settings.Save()
            clsloggerDAL.getErrorMsg(ex)
            ans = Nothing
        Finally
            ' The reader is closed on every exit path, including the jump to Exiter.
            If str IsNot Nothing Then str.Close()
        End Try
Exiter:
        Return ans
    End Function
End Class
