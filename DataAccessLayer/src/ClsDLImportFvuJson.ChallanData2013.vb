' Turns one split challan line of an imported return into in-memory records on the shared
' DatasetFVUJson: an original deposit entry, a revised copy, and a serial entry for each, all tied
' to one new challan id. Fields are read by fixed position from the string array, and Val turns
' numeric text into numbers, giving 0 for non-numeric text. The IsFVUImportFromTXT flag chooses
' which positions hold the totals, penalty, fee and minor head. The four lists are indexed by one
' shared row number, so they must hold equal counts on entry; the method adds one entry to each
' and, on failure, trims all four back. ChallanHash maps each line's sequence number to its
' challan id, and a saved settings counter hands out serial numbers across calls.
Imports DataAccessLayer.etdsFvuDataSet

Partial Public Class ClsDLImportFvuJson

    ''' <summary>
    ''' Builds one original entry, one revised entry and one serial entry for each of them from a
    ''' single split challan line. All four share one challan id. Returns True only when every step
    ''' completes. On any exception the result stays False and entries added by this call are
    ''' removed from the lists, as is its sequence number from ChallanHash.
    ''' </summary>
    Public Function getChallanData2013(ByVal emitems() As String, ByVal Orgid As String) As Boolean
        ' Count of the original list before this call. It stays -1 until known, so the Catch block
        ' trims nothing when the failure comes before any entry is added.
        Dim challanStart As Integer = -1
        ' Set only after this call's own key is in ChallanHash, so a duplicate-key failure does
        ' not remove the key an earlier call added.
        Dim hashAdded As Boolean = False
        ' Fields up to index 39 are read on every path, so a line with fewer than 40 fields raises
        ' IndexOutOfRangeException and ends in the Catch with False. A date field shorter than
        ' four characters fails the same way at the Substring calls.
        Try
            getChallanData2013 = False
            'Challan(i)
            If DatasetFVUJson.HeadEntryTaxDeposit2013List Is Nothing Then
                DatasetFVUJson.HeadEntryTaxDeposit2013List = New List(Of HeadEntryTaxDeposit2013)
            End If
            challanStart = DatasetFVUJson.HeadEntryTaxDeposit2013List.Count
            ' The id given here is only a placeholder; it is replaced by challanid, the id all
            ' four entries share.
            DatasetFVUJson.HeadEntryTaxDeposit2013List.Add(New HeadEntryTaxDeposit2013 With {.Challanid = Guid.NewGuid.ToString})
            Dim challanid As String = Guid.NewGuid.ToString
            ' Index of the new entry. The same index is used for the revised list and both serial
            ' lists, so each of them must have the same count as this list before the call;
            ' otherwise the wrong entry is written or the index is out of range.
            Dim rowcount = DatasetFVUJson.HeadEntryTaxDeposit2013List.Count - 1
            ' Hashtable.Add throws on a key already present, so a repeated sequence number ends
            ' the call here with False. The entry added above is removed again in the Catch block.
            ChallanHash.Add(Val(emitems(3)), challanid)
            hashAdded = True
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).Orgid = Orgid
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).Challanid = challanid
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).FinYear = FileFinYear
            ' The longer of fields 11 and 13 wins, with field 13 taken on a tie: "" and "00123"
            ' give "00123".
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).ChallanNo = IIf(Len(emitems(11)) > Len(emitems(13)), emitems(11), emitems(13))
            ' The month is the two digits after the day in the ddMMyyyy field 17. January,
            ' February and March map to 10, 11 and 12, and any other month keeps its number, so
            ' "15012014" gives 10 and "15052014" gives 5.
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).ChallanMonth = IIf(Val(emitems(17).Substring(2, 2)) = 1, 10, IIf(Val(emitems(17).Substring(2, 2)) = 2, 11, IIf(Val(emitems(17).Substring(2, 2)) = 3, 12, Val(emitems(17).Substring(2, 2)))))
            Dim Bsrcode As String = ClsDLDataManager.GetScalarValue("Select BSRCode from OrgBankDetails where orgid = '" & Replace(G_OrgID, "'", "''") & "' and BSRCode = '" & Replace(emitems(15), "'", "''") & "'")
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).BSRCode = emitems(15)
            ' "15012014" becomes "15-01-2014" before parsing. The parse reads day first in any
            ' culture; the string conversion follows the current culture.
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).DateDeposit = CStr(Date.ParseExact(emitems(17).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture))
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).SectionCode = ""
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).FormCode = formcode
            ' Val reads the leading number of each field, so an empty or non-numeric field becomes
            ' 0 instead of failing.
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).IncomeTax = Val(emitems(21))
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).Surcharge = Val(emitems(22))
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).EducationCess = Val(emitems(23))
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).Shec = 0
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).Interest = Val(emitems(24))
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).Others = Val(emitems(25))
            
            ' For TXT lines the total is rebuilt from fields 21 to 25 plus the penalty in field
            ' 38. Field 26 is used when it equals that sum, and the sum otherwise, so the stored
            ' value is the sum either way: parts 1000, 0, 40, 0, 0 and 0 with field 26 "1000"
            ' store 1040.
            If IsFVUImportFromTXT = True Then
                Dim totamt As Double
                totamt = Val(emitems(21)) + Val(emitems(22)) + Val(emitems(23)) + Val(emitems(24)) + Val(emitems(25)) + Val(emitems(38))
                If Val(emitems(26)) = totamt Then
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).TotalAmount = Val(emitems(26))
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).TaxActuallyDeposited = Val(emitems(26))
                Else
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).TotalAmount = totamt
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).TaxActuallyDeposited = totamt

                End If
            Else
                ' Other lines take field 26 as the total with no check against its parts.
                DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).TotalAmount = Val(emitems(26))
                DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).TaxActuallyDeposited = Val(emitems(26))
            End If
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).CreatedBy = currentuser
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).CreatedOn = Now
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).LastUpdatedBy = currentuser
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).LastUpdatedOn = Now
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).Fvu_lineno = emitems(0)
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).FVu_ch_sequenceno = emitems(3)
            ' Field 8 maps "M" to 1, "P" to 2, "O" to 4, and anything else, empty included, to 0.
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).challan_status_indic = IIf(emitems(8).ToString = "M", 1, IIf(emitems(8).ToString = "P", 2, IIf(emitems(8).ToString = "O", 4, 0)))
            ' Lines with more than 40 fields carry the book-entry flag in field 36, and shorter
            ' lines carry it in field 35. Only "Y" sets BookEntry to "TRUE"; TDSFileBookEntry
            ' keeps the field's own text, or "N" when it is empty.
            If emitems.Length > 40 Then
                If emitems(36) = "Y" Then
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).BookEntry = "TRUE"
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).TDSFileBookEntry = IIf(emitems(36) <> "", emitems(36), "N")
                Else
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).BookEntry = "False"
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).TDSFileBookEntry = IIf(emitems(36) <> "", emitems(36), "N")
                End If
            Else
                If (emitems(35)) = "Y" Then
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).BookEntry = "TRUE"
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).TDSFileBookEntry = IIf(emitems(35) <> "", emitems(35), "N")
                Else
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).BookEntry = "False"
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).TDSFileBookEntry = IIf(emitems(35) <> "", emitems(35), "N")
                End If
            End If

            ' TXT lines read the penalty from field 38 and, for financial years after 2013, the
            ' fee from field 37; for 2013 and earlier FeeDep is not set here. Other lines read
            ' both penalty and fee from field 39.
            If IsFVUImportFromTXT = True Then
                DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).Interest1 = Val(emitems(33))
                DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).Others1 = Val(emitems(34))
                If FileFinYear <= 2013 Then
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).Penalty = Val(emitems(38))

                Else
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).Penalty = Val(emitems(38))
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).FeeDep = Val(emitems(37))
                End If
            Else
                DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).Interest1 = Val(emitems(33))
                DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).Others1 = Val(emitems(34))
                DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).Penalty = Val(emitems(39))
                DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).FeeDep = Val(emitems(39))
            End If

            ' Takes up to two characters of FileQuarter, starting at its second character.
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).CH_Qtr = Mid(FileQuarter, 2, 2)
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).ChSrno = emitems(3)

            ' Field 40 is used when the line has more than 40 fields and field 40 is under 20
            ' characters; otherwise field 39 is used. Before financial year 2013 MinorHead is "0"
            ' whatever the fields hold.
            If emitems.Length > 40 AndAlso emitems(40).Length < 20 Then
                DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).MinorHead = IIf(FileFinYear >= 2013, Val(emitems(40)), "0")
            Else
                DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).MinorHead = IIf(FileFinYear >= 2013, Val(emitems(39)), "0")
            End If

            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).RecordFlag = "O"


            If DatasetFVUJson.HeadEntryTaxDepositRevisedList Is Nothing Then
                DatasetFVUJson.HeadEntryTaxDepositRevisedList = New List(Of HeadEntryTaxDepositRevised)
            End If

            ' This entry lands at rowcount only when this list had the same count as the original
            ' list on entry.
            DatasetFVUJson.HeadEntryTaxDepositRevisedList.Add(New HeadEntryTaxDepositRevised With {.Challanid = Guid.NewGuid.ToString})
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).Orgid = Orgid
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).Challanid = challanid
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).FinYear = FileFinYear
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).ChallanNo = IIf(Len(emitems(11)) > Len(emitems(13)), emitems(11), emitems(13))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).ChallanMonth = IIf(Val(emitems(17).Substring(2, 2)) = 1, 10, IIf(Val(emitems(17).Substring(2, 2)) = 2, 11, IIf(Val(emitems(17).Substring(2, 2)) = 3, 12, Val(emitems(17).Substring(2, 2)))))
            Bsrcode = ClsDLDataManager.GetScalarValue("select BSRCode from OrgBankDetails where orgid = '" & Replace(G_OrgID, "'", "''") & "' and BSRCode = '" & Replace(emitems(15), "'", "''") & "'")
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).BSRCode = emitems(15)
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).DateDeposit = CStr(Date.ParseExact(emitems(17).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).SectionCode = ""
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).FormCode = formcode
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).IncomeTax = Val(emitems(21))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).Surcharge = Val(emitems(22))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).EducationCess = Val(emitems(23))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).SHEC = 0
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).Interest = Val(emitems(24))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).Others = Val(emitems(25))

            If IsFVUImportFromTXT = True Then
                Dim totamt As Double
                totamt = Val(emitems(21)) + Val(emitems(22)) + Val(emitems(23)) + Val(emitems(24)) + Val(emitems(25)) + Val(emitems(38))
                If Val(emitems(26)) = totamt Then
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).TotalAmount = Val(emitems(26))
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).TaxActuallyDeposited = Val(emitems(26))
                Else
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).TotalAmount = totamt
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).TaxActuallyDeposited = totamt
                End If
            Else
                DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).TotalAmount = Val(emitems(26))
                DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).TaxActuallyDeposited = Val(emitems(26))
            End If
            ' ChequeNo is set on the revised entry only, from field 35. Lines with 40 or fewer
            ' fields also read the book-entry flag from this same field.
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).ChequeNo = emitems(35)
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).CreatedBy = currentuser
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).CreatedOn = Now
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).LastUpdatedBy = currentuser
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).LastUpdatedOn = Now
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).Fvu_lineno = emitems(0)
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).FVu_ch_sequenceno = emitems(3)
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).Fvu_return_version = 0
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).challan_status_indic = IIf(emitems(8).ToString = "M", 1, IIf(emitems(8).ToString = "P", 2, IIf(emitems(8).ToString = "O", 4, 0)))

            ' Unlike the original entry, a "Y" flag is copied straight into TDSFileBookEntry here.
            ' The stored value is "Y" in both cases.
            If emitems.Length > 40 Then
                If emitems(36) = "Y" Then
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).BookEntry = "TRUE"
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).TDSFileBookEntry = emitems(36)
                Else
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).BookEntry = "False"
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).TDSFileBookEntry = IIf(emitems(36) <> "", emitems(36), "N")
                End If
            Else
                If (emitems(35)) = "Y" Then
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).BookEntry = "TRUE"
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).TDSFileBookEntry = emitems(35)
                Else
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).BookEntry = "False"
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).TDSFileBookEntry = IIf(emitems(35) <> "", emitems(35), "N")
                End If
            End If
            ' The revised entry reads Interest1 and Others1 from fields 33 and 34 for both kinds
            ' of line, as the original entry does.
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).Interest1 = Val(emitems(33))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).Others1 = Val(emitems(34))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).RecordFlag = "O"
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).ChSrno = emitems(3)
            DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).CH_Qtr = Mid(FileQuarter, 2, 2)
            ' These give the revised entry the same penalty and fee fields as the original entry.
            If IsFVUImportFromTXT = True Then
                If FileFinYear <= 2013 Then
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).Penalty = Val(emitems(38))

                Else
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).Penalty = Val(emitems(38))
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).FeeDep = Val(emitems(37))
                End If
            Else
                DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).FeeDep = Val(emitems(39))
                DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).Penalty = Val(emitems(39))
            End If

            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).ChSrno = emitems(3)
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).ch_qtr = Mid(FileQuarter, 2, 2)
            ' For TXT lines this replaces the original entry's MinorHead set earlier and gives the
            ' revised entry the same: a 41-field line, as the return-file writer makes it, holds
            ' the minor head in field 39 and leaves field 40 empty. Other lines set the revised
            ' entry's MinorHead only.
            If IsFVUImportFromTXT = True Then
                If emitems.Length > 41 Then
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).MinorHead = IIf(FileFinYear >= 2013, Val(emitems(40)), "0")
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).MinorHead = IIf(FileFinYear >= 2013, Val(emitems(40)), "0")
                Else
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(rowcount).MinorHead = IIf(FileFinYear >= 2013, Val(emitems(39)), "0")
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).MinorHead = IIf(FileFinYear >= 2013, Val(emitems(39)), "0")
                End If
            Else
                ' Non-TXT lines keep the original entry's MinorHead chosen earlier, which also
                ' checked the length of field 40; for the revised entry only the field count
                ' decides here.
                If emitems.Length > 40 Then
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).MinorHead = IIf(FileFinYear >= 2013, Val(emitems(40)), "0")
                Else
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(rowcount).MinorHead = IIf(FileFinYear >= 2013, Val(emitems(39)), "0")
                End If
            End If

            Dim FYear As String
            Dim Fqtr As String
            Dim SerialNo As String


            FYear = GetchlnMnth(FileQuarter)
            Fqtr = FileQuarter

            ' The counter is seeded once. While SerialFilled is False, it is set from the highest
            ' stored serial number for this organisation, financial year, form code and quarter,
            ' or to 0 when the query returns nothing, and the flag is saved as True. Nothing in
            ' this method sets the flag back, so later calls and later runs continue from the
            ' saved counter.
            If My.Settings.SerialFilled = False Then
                SerialNo = ClsDLDataManager.GetScalarValue("select max (cs.SerialNumber) from ChallanSerial cs inner join HeadentryTaxDeposit2013 het on het.challanid = cs.ChallnID where het.orgid = '" & Replace(Orgid, "'", "''") & "' and het.FinYear = " & FileFinYear & " and het.FormCode = '" & Replace(formcode, "'", "''") & "' and het.CH_Qtr = '" & Replace(Fqtr, "'", "''") & "'")
                If Len(SerialNo) < 1 Then
                    SerialNo = "0"
                    My.Settings.ChallanSerial = 0
                End If
                ' CInt throws on a non-numeric query result, which ends the call with False before
                ' any serial number is assigned.
                My.Settings.ChallanSerial = CInt(SerialNo)
                My.Settings.SerialFilled = True
                My.Settings.Save()
            End If
            ' Each call that reaches this point takes the next number and saves it at once. A seed
            ' of 7 gives this challan 8 and the next call 9. The Catch block does not restore the
            ' counter.
            SerialNo = My.Settings.ChallanSerial
            SerialNo = Val(SerialNo) + 1
            My.Settings.ChallanSerial = CInt(SerialNo)
            My.Settings.Save()

            If DatasetFVUJson.ChallanSerialList Is Nothing Then
                DatasetFVUJson.ChallanSerialList = New List(Of ChallanSerial)
            End If

            ' Both serial entries get the shared challanid and the same serial number, at the same
            ' index rowcount as the deposit entries.
            DatasetFVUJson.ChallanSerialList.Add(New ChallanSerial With {.ChallnID = Guid.NewGuid.ToString})
            DatasetFVUJson.ChallanSerialList(rowcount).ChallnID = challanid
            DatasetFVUJson.ChallanSerialList(rowcount).SerialNumber = CInt(SerialNo)


            ' Created on first use, like the other lists, so the first line of an import finds
            ' every list empty and rowcount is 0 for all four.
            If DatasetFVUJson.ChallanSerialRevisedList Is Nothing Then
                DatasetFVUJson.ChallanSerialRevisedList = New List(Of ChallanSerialRevised)
            End If

            DatasetFVUJson.ChallanSerialRevisedList.Add(New ChallanSerialRevised With {.ChallnID = Guid.NewGuid.ToString})
            DatasetFVUJson.ChallanSerialRevisedList(rowcount).ChallnID = challanid
            DatasetFVUJson.ChallanSerialRevisedList(rowcount).SerialNumber = CInt(SerialNo)
            ' Reached only after all four entries are filled; any exception above skips it and
            ' leaves the result False.
            getChallanData2013 = True
        Catch ex As Exception
            ' The error is logged and not rethrown, so callers see only False.
            clsloggerDAL.getErrorMsg(ex)
            ' Trimming back to the count taken before the first Add removes this call's entry from
            ' every list that received one before the failure. Entries from earlier calls are left
            ' in place.
            If challanStart >= 0 Then
                TrimToChallanCount(DatasetFVUJson.HeadEntryTaxDeposit2013List, challanStart)
                TrimToChallanCount(DatasetFVUJson.HeadEntryTaxDepositRevisedList, challanStart)
                TrimToChallanCount(DatasetFVUJson.ChallanSerialList, challanStart)
                TrimToChallanCount(DatasetFVUJson.ChallanSerialRevisedList, challanStart)
            End If
            ' Val produces the same key used in the Add, so only the key added by this call is
            ' removed.
            If hashAdded Then ChallanHash.Remove(Val(emitems(3)))
        End Try
    End Function

    ''' <summary>
    ''' Removes every entry past the first count items. A null list, or one no longer than count, is
    ''' left as it is, so this can run on lists the failed call never reached.
    ''' </summary>
    Private Shared Sub TrimToChallanCount(Of T)(ByVal items As List(Of T), ByVal count As Integer)
        If items IsNot Nothing AndAlso items.Count > count Then
            items.RemoveRange(count, items.Count - count)
        End If
    End Sub

End Class
