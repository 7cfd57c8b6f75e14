' Turns one split challan record from an imported return file into four in-memory rows: a deposit
' row, a revised deposit row, and a serial row for each of them. All four rows share one generated
' challan ID, which is also stored in ChallanHash under the record's sequence number. The shared
' DatasetFVU tables and ChallanHash must be ready before getChallanData runs, along with
' FileFinYear, FileQuarter, formcode and currentuser. Each call writes at one row index in all
' four tables, so their row counts must match when it starts. On any failure, RemoveFailedDeposit
' removes what that call added, and the function returns False.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Environment
Imports GenricClass.FileUploadDownload
Imports Microsoft.Win32
Imports System.Math
Imports System.Security.Cryptography
Partial Public Class ClsDLImportFvu

    ''' <summary>
    ''' Reads fields by fixed position in emitems (0 line number, 3 sequence, 8 status, 11/13
    ''' challan number, 15 BSR code, 17 date, 20 section, 21-26 amounts, 33-40 extras). A record
    ''' with more than 40 fields moves the book-entry flag to 36, the challan key to 40, and the
    ''' minor head to 40. Returns True only when every row and the serial were written.
    ''' </summary>
    Public Function getChallanData(ByVal emitems() As String, ByVal Orgid As String) As Boolean
        ' Stays -1 if the deposit table cannot be read, which tells RemoveFailedDeposit there are
        ' no rows to trim.
        Dim startCount As Integer = -1
        ' Set only after ChallanHash.Add succeeds, so a duplicate-key failure leaves the earlier
        ' deposit's hash entry in place.
        Dim hashAdded As Boolean = False
        Try
            getChallanData = False
            ' Row count before this call; the cleanup trims every table back to this size.
            startCount = DatasetFVU.Tables("HeadentryTaxDeposit").Rows.Count
            Dim datariw As DataRow
            datariw = DatasetFVU.Tables("HeadentryTaxDeposit").NewRow
            ' Gives the new row its own ID when it is added; the value is replaced below by
            ' ChallanMstID.
            datariw("ChallanID") = Guid.NewGuid.ToString
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows.Add(datariw)
            ' One ID shared by the deposit row, the revised row, both serial rows and ChallanHash,
            ' which links them to each other.
            Dim ChallanMstID As String = Guid.NewGuid.ToString
            ' Used as the row index in all four tables, not only this one, which only works while
            ' the tables grow in step.
            Dim nowJ As Integer = DatasetFVU.Tables("HeadentryTaxDeposit").Rows.Count - 1

            ' Hashtable.Add throws on a duplicate key. A second deposit with the same sequence
            ' number fails the call, and the rows added for it are removed again. Keys come
            ' from Val, so "3" and "03" collide.
            ChallanHash.Add(Val(emitems(3)), ChallanMstID)
            hashAdded = True
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("OrgID") = Orgid
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("ChallanID") = ChallanMstID
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("Finyear") = FileFinYear
            ' Takes the longer of the two challan number fields; on equal lengths field 13 wins.
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("ChallanNo") = IIf(Len(emitems(11)) > Len(emitems(13)), emitems(11), emitems(13))
            ' Month digits of the ddMMyyyy date, with January-March mapped to 10-12. For example,
            ' "15012020" gives "01", which is stored as 10, and "15062020" stays 6. A date shorter
            ' than four characters makes Substring throw and fails the call.
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("ChallanMonth") = IIf(Val(emitems(17).Substring(2, 2)) = 1, 10, IIf(Val(emitems(17).Substring(2, 2)) = 2, 11, IIf(Val(emitems(17).Substring(2, 2)) = 3, 12, Val(emitems(17).Substring(2, 2)))))

            Dim BSRGetter As String

            BSRGetter = ClsDLDataManager.GetScalarValue("select BSRCode from OrgBankDetails where orgid = '" & Replace(G_OrgID, "'", "''") & "' and BSRCode = '" & Replace(emitems(15), "'", "''") & "'")

            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("BSRCode") = emitems(15)
            ' "15012020" becomes "15-01-2020". It is read as day-month-year whatever the current
            ' culture.
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("DateDeposit") = DateTime.ParseExact(emitems(17).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
            ' Section "94L" is stored as "94LA"; every other code is kept unchanged.
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("SectionCode") = IIf(emitems(20) = "94L", "94LA", emitems(20))
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("FormCode") = formcode
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("IncomeTax") = Val(emitems(21))
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("Surcharge") = Val(emitems(22))
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("EducationCess") = Val(emitems(23))
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("SHEC") = 0
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("Interest") = Val(emitems(24))
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("Others") = Val(emitems(25))

            If IsFVUImportFromTXT = True Then
                ' For text imports the total is rebuilt from fields 21-25 plus 38. For example,
                ' 100+10+5+0+0+0 = 115 against a field 26 of 120 stores 115 in both columns; a
                ' matching field 26 is kept as is.
                Dim SumAmount As Double = Val(emitems(21)) + Val(emitems(22)) + Val(emitems(23)) + Val(emitems(24)) + Val(emitems(25)) + Val(emitems(38))
                If Not Val(emitems(26)) = SumAmount Then
                    DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("TotalAmount") = (SumAmount)
                    DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("TaxActuallyDeposited") = (SumAmount)
                Else
                    DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("TotalAmount") = Val(emitems(26))
                    DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("TaxActuallyDeposited") = Val(emitems(26))
                End If
            Else
                DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("TotalAmount") = Val(emitems(26))
                DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("TaxActuallyDeposited") = Val(emitems(26))

            End If
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("ChequeNo") = emitems(35)
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("Createdby") = currentuser
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("Createdon") = Now
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("Lastupdatedby") = currentuser
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("LastUpdatedOn") = Now
            ' Records with more than 40 fields carry the challan key at 40; shorter ones carry it
            ' at 39.
            If (emitems.Length > 40) = True Then
                DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("ChallanKey") = emitems(40)
            Else
                DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("ChallanKey") = emitems(39)
            End If
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("Fvu_lineno") = emitems(0)
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("FVu_ch_sequenceno") = emitems(3)
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("Fvu_return_version") = 0


            ' Status letter to code: M is 1, P is 2, O is 4, and anything else is 0.
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("challan_status_indic") = IIf(emitems(8).ToString = "M", 1, IIf(emitems(8).ToString = "P", 2, IIf(emitems(8).ToString = "O", 4, 0)))

            ' BookEntry is the text "TRUE" only for "Y", otherwise "False". TDSFileBookEntry keeps
            ' the raw flag, or "N" when the flag is empty. The flag sits at 36 in long records and
            ' at 35 in short ones, the same field read as ChequeNo above.
            If (emitems.Length > 40) = True Then
                If emitems(36) = "Y" Then
                    DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("BookEntry") = "TRUE"
                    DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("TDSFileBookEntry") = IIf(emitems(36) <> "", emitems(36), "N")
                Else
                    DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("BookEntry") = "False"
                    DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("TDSFileBookEntry") = IIf(emitems(36) <> "", emitems(36), "N")
                End If

            Else
                If emitems(35) = "Y" Then
                    DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("BookEntry") = "TRUE"
                    DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("TDSFileBookEntry") = IIf(emitems(35) <> "", emitems(35), "N")
                Else
                    DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("BookEntry") = "False"
                    DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("TDSFileBookEntry") = IIf(emitems(35) <> "", emitems(35), "N")
                End If
            End If

            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("Interest1") = Val(emitems(33))
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("Others1") = Val(emitems(34))
            ' Mid is 1-based, so a quarter such as "Q3" yields "3" and stores 3. A non-numeric
            ' result makes CInt throw and fails the call.
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("Ch_Qtr") = CInt(Mid(FileQuarter, 2, 2))
            ' FeeDep and Penalty get the same value: field 39 when FileFinYear is after 2011,
            ' otherwise field 38.
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("FeeDep") = IIf(FileFinYear > 2011, Val(emitems(39)), Val(emitems(38)))
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("Penalty") = IIf(FileFinYear > 2011, Val(emitems(39)), Val(emitems(38)))
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("RecordFlag") = "O"

            'CHALLAN TABLE REVISED ENTRY
            Dim datarow As DataRow
            ' The revised row repeats the deposit row's values under the same ChallanMstID, so the
            ' two tables stay parallel.
            datarow = DatasetFVU.Tables("HeadentryTaxDepositRevised").NewRow
            datarow("ChallanID") = Guid.NewGuid.ToString
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Add(datarow)

            ' Reuses nowJ from the deposit table, so the revised table must have held exactly as
            ' many rows before its Add.
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("OrgID") = Orgid
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("ChallanID") = ChallanMstID
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("Finyear") = FileFinYear
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("ChallanNo") = IIf(Len(emitems(11)) > Len(emitems(13)), emitems(11), emitems(13))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("ChallanMonth") = IIf(Val(emitems(17).Substring(2, 2)) = 1, 10, IIf(Val(emitems(17).Substring(2, 2)) = 2, 11, IIf(Val(emitems(17).Substring(2, 2)) = 3, 12, Val(emitems(17).Substring(2, 2)))))
            BSRGetter = ClsDLDataManager.GetScalarValue("select BSRCode from OrgBankDetails where orgid = '" & Replace(G_OrgID, "'", "''") & "' and BSRCode = '" & Replace(emitems(15), "'", "''") & "'")

            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("BSRCode") = emitems(15)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("DateDeposit") = DateTime.ParseExact(emitems(17).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("SectionCode") = IIf(emitems(20) = "94L", "94LA", emitems(20))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("FormCode") = formcode
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("IncomeTax") = Val(emitems(21))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("Surcharge") = Val(emitems(22))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("EducationCess") = Val(emitems(23))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("SHEC") = 0
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("Interest") = Val(emitems(24))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("Others") = Val(emitems(25))
            If IsFVUImportFromTXT = True Then
                ' Same rebuilt-total rule as the deposit row, so both tables end up with equal
                ' TotalAmount values.
                Dim SumAmount As Double = Val(emitems(21)) + Val(emitems(22)) + Val(emitems(23)) + Val(emitems(24)) + Val(emitems(25)) + Val(emitems(38))
                If Not Val(emitems(26)) = SumAmount Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("TotalAmount") = (SumAmount)
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("TaxActuallyDeposited") = (SumAmount)
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("TotalAmount") = Val(emitems(26))
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("TaxActuallyDeposited") = Val(emitems(26))
                End If
            Else
                DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("TotalAmount") = Val(emitems(26))
                DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("TaxActuallyDeposited") = Val(emitems(26))
            End If
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("ChequeNo") = emitems(35)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("Createdby") = currentuser
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("Createdon") = Now
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("Lastupdatedby") = currentuser
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("LastUpdatedOn") = Now
            If (emitems.Length > 40) = True Then
                DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("ChallanKey") = emitems(40)
            Else
                DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("ChallanKey") = emitems(39)
            End If
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("Fvu_lineno") = emitems(0)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("FVu_ch_sequenceno") = emitems(3)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("Fvu_return_version") = 0
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("challan_status_indic") = IIf(emitems(8).ToString = "M", 1, IIf(emitems(8).ToString = "P", 2, IIf(emitems(8).ToString = "O", 4, 0)))
            If (emitems.Length > 40) = True Then
                ' In the "Y" branch the flag is stored directly, since it cannot be empty there;
                ' the result matches the deposit row.
                If emitems(36) = "Y" Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("BookEntry") = "TRUE"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("TDSFileBookEntry") = emitems(36)
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("BookEntry") = "False"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("TDSFileBookEntry") = IIf(emitems(36) <> "", emitems(36), "N")
                End If

            Else
                If emitems(35) = "Y" Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("BookEntry") = "TRUE"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("TDSFileBookEntry") = emitems(35)
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("BookEntry") = "False"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("TDSFileBookEntry") = IIf(emitems(35) <> "", emitems(35), "N")
                End If
            End If
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("Interest1") = Val(emitems(33))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("Others1") = Val(emitems(34))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("RecordFlag") = "O"
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("Ch_Qtr") = CInt(Mid(FileQuarter, 2, 2))
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("FeeDep") = IIf(FileFinYear > 2011, Val(emitems(39)), Val(emitems(38)))
            DatasetFVU.Tables("HeadentryTaxDeposit").Rows(nowJ).Item("Penalty") = IIf(FileFinYear > 2011, Val(emitems(39)), Val(emitems(38)))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("FeeDep") = IIf(FileFinYear > 2011, Val(emitems(39)), Val(emitems(38)))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("Penalty") = IIf(FileFinYear > 2011, Val(emitems(39)), Val(emitems(38)))
            ' Only the revised row stores the raw sequence field as ChSrno, in addition to
            ' FVu_ch_sequenceno.
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("ChSrno") = emitems(3)
            ' Any error while reading the minor head is swallowed, leaving MinorHead unset without
            ' failing the import. From 2011 onward the value comes from field 40 or 39; before
            ' that it is "0".
            Try
                If (emitems.Length > 40) = True Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("MinorHead") = IIf(FileFinYear >= 2011, Val(emitems(40)), "0")
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(nowJ).Item("MinorHead") = IIf(FileFinYear >= 2011, Val(emitems(39)), "0")
                End If
            Catch ex As Exception
            End Try
            Dim ChlnMnth As String = GetchlnMnth(FileQuarter)
            Dim vChallnQrt As String = FileQuarter
            ' Seeds the persisted counter once from the highest serial already in the database for
            ' this org, year, form and quarter. After that, later calls skip the query because
            ' SerialFilled is saved as True.
            If My.Settings.SerialFilled = False Then
                Dim SerialNumber As String = ClsDLDataManager.GetScalarValue("select max (cs.SerialNumber) from ChallanSerial cs inner join headentrytaxdeposit het on het.challanid = cs.ChallnID where het.orgid = '" & Replace(Orgid, "'", "''") & "' and het.FinYear = " & FileFinYear & " and het.FormCode = '" & Replace(formcode, "'", "''") & "' and het.CH_Qtr = " & CInt(Mid(vChallnQrt, 2, 2)).ToString() & "")
                ' An empty result (no earlier serials) starts the counter at 0.
                If Len(SerialNumber) < 1 Then
                    SerialNumber = "0"
                    My.Settings.ChallanSerial = 0
                End If
                My.Settings.ChallanSerial = CInt(SerialNumber)
                My.Settings.SerialFilled = True
                My.Settings.Save()
            End If

            ' Each challan takes the next number and saves it at once. For example, a database
            ' maximum of 7 gives this challan 8 and the next one 9.
            Dim CSID As String = My.Settings.ChallanSerial
            CSID = Val(CSID) + 1
            My.Settings.ChallanSerial = CSID
            My.Settings.Save()

            Dim CSdatarow As DataRow
            Dim Revdatarow As DataRow
            ' Serial row for the deposit; it is indexed by nowJ like the other tables and linked
            ' through ChallnID.
            CSdatarow = DatasetFVU.Tables("ChallanSerial").NewRow
            CSdatarow("ChallnID") = Guid.NewGuid.ToString
            DatasetFVU.Tables("ChallanSerial").Rows.Add(CSdatarow)
            DatasetFVU.Tables("ChallanSerial").Rows(nowJ).Item("ChallnID") = ChallanMstID
            DatasetFVU.Tables("ChallanSerial").Rows(nowJ).Item("SerialNumber") = CSID

            ' Revised serial row with the same ID and number, keeping the revised tables parallel
            ' to the originals.
            Revdatarow = DatasetFVU.Tables("ChallanSerialRevised").NewRow
            Revdatarow("ChallnID") = Guid.NewGuid.ToString
            DatasetFVU.Tables("ChallanSerialRevised").Rows.Add(Revdatarow)
            DatasetFVU.Tables("ChallanSerialRevised").Rows(nowJ).Item("ChallnID") = ChallanMstID
            DatasetFVU.Tables("ChallanSerialRevised").Rows(nowJ).Item("SerialNumber") = CSID
            ' Reached only when every write above succeeded; the earlier assignment leaves False
            ' for every exception path.
            getChallanData = True
        Catch ex As Exception
            ' Logs the error before cleanup, so the failure is recorded even though the caller
            ' sees only False.
            clsloggerDAL.getErrorMsg(ex)
            ' Removes the rows this call added to all four tables, and its ChallanHash entry only
            ' if it was added here.
            RemoveFailedDeposit("HeadentryTaxDeposit", startCount, hashAdded, Val(emitems(3)))
        End Try
    End Function

    ''' <summary>
    ''' Removes the rows that a failed deposit added to its deposit table, the revised deposit
    ''' table and both serial tables, and its sequence number when it was added to ChallanHash.
    ''' </summary>
    Private Sub RemoveFailedDeposit(ByVal depositTable As String, ByVal startCount As Integer, ByVal hashAdded As Boolean, ByVal sequenceNumber As Double)
        ' A startCount of -1 means the deposit table was never counted, so no rows are trimmed.
        If startCount >= 0 Then
            For Each tblName As String In New String() {depositTable, "HeadentryTaxDepositRevised", "ChallanSerial", "ChallanSerialRevised"}
                Dim tbl As DataTable = DatasetFVU.Tables(tblName)
                If tbl IsNot Nothing Then
                    ' Trims from the end down to the deposit table's starting count in each table.
                    ' For example, with a start of 5, a failure after the revised Add leaves 6
                    ' rows in each deposit table, which are cut back to 5. The serial tables still
                    ' hold 5, so nothing is removed from them.
                    While tbl.Rows.Count > startCount
                        tbl.Rows.RemoveAt(tbl.Rows.Count - 1)
                    End While
                End If
            Next
        End If
        ' Val yields a Double, the same key type that getChallanData added, so the key matches on
        ' removal.
        If hashAdded Then ChallanHash.Remove(sequenceNumber)
    End Sub
End Class
