' Maps one revised-challan record, already split into fields, into the shared FVU JSON dataset,
' filling the first entry of the revised tax-deposit list and the first entry of the revised
' challan-serial list. Each field is copied by position, with some converted, defaulted or
' cross-checked along the way. The challan serial comes from a counter kept in application
' settings. That counter is seeded once from the database, then raised and saved on every call, so
' serials keep climbing across records and runs. The method reports success as a Boolean, and any
' exception is logged rather than raised.
Imports System.Data.OleDb
Imports GenricClass.GenricFunctions
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class ClsDLImportFvuJson

    ''' <summary>
    ''' Returns True only when every step finishes. The result is set to False at the start, so a
    ''' logged exception leaves it False.
    ''' </summary>
    Public Function getChallanDataRevised(ByVal emitems As String(), ByVal Orgid As String, ByVal Chid As String) As Boolean
        Try
            getChallanDataRevised = False
            If IsNothing(DatasetFVUJson.HeadEntryTaxDepositRevisedList) Then
                DatasetFVUJson.HeadEntryTaxDepositRevisedList = New List(Of etdsFvuDataSet.HeadEntryTaxDepositRevised)
            End If
            Dim i = 0
            ' Records the challan's sequence number from field 3 against its challan id, so later
            ' records can find this challan.
            ChallanHash.Add(Val(emitems(3)), Chid)
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).Orgid = Orgid
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).Challanid = Chid
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).FinYear = FileFinYear
            ' Takes the longer of fields 11 and 13. When both have the same length, field 13 is
            ' used.
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).ChallanNo = IIf(Len(emitems(11)) > Len(emitems(13)), emitems(11), emitems(13))
            ' Field 17 is a ddMMyyyy date, and characters 2–3 give the month. Months 1, 2 and 3
            ' become 10, 11 and 12, and other months are kept. For example, "15012024" gives month
            ' 01, which is stored as 10.
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).ChallanMonth = IIf(Val(emitems(17).Substring(2, 2)) = 1, 10, IIf(Val(emitems(17).Substring(2, 2)) = 2, 11, IIf(Val(emitems(17).Substring(2, 2)) = 3, 12, Val(emitems(17).Substring(2, 2)))))
            Dim bsrcodestatus = GetScalarValue("select BSRCode from OrgBankDetails where orgid = '" & Replace(G_OrgID, "'", "''") & "' and BSRCode = '" & Replace(emitems(15), "'", "''") & "'")
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).BSRCode = emitems(15)
            ' Adds dashes so the exact "dd-MM-yyyy" parse matches. For example, "15012024" becomes
            ' "15-01-2024".
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).DateDeposit = DateTime.ParseExact(emitems(17).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
            ' A section code of "94L" is stored as "94LA", and every other code is stored as is.
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).SectionCode = IIf(emitems(20) = "94L", "94LA", emitems(20))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).FormCode = formcode
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).IncomeTax = Val(emitems(21))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).Surcharge = Val(emitems(22))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).EducationCess = Val(emitems(23))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).SHEC = 0
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).Interest = Val(emitems(24))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).Others = Val(emitems(25))
            If IsFVUImportFromTXT = True Then
                ' For a text import, the deposit total is rebuilt from fields 21–25 plus field 38.
                ' If it differs from the stated total in field 26, the rebuilt sum wins. For
                ' example, 1000 + 0 + 40 + 0 + 0 + 0 = 1040 against a stated 1000 stores 1040.
                Dim AmtabovecalTaxDrposit = Val(emitems(21)) + Val(emitems(22)) + Val(emitems(23)) + Val(emitems(24)) + Val(emitems(25)) + Val(emitems(38))
                Dim XMLTaxAmt = Val(emitems(26))
                If XMLTaxAmt <> AmtabovecalTaxDrposit Then
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).TotalAmount = AmtabovecalTaxDrposit
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).TaxActuallyDeposited = AmtabovecalTaxDrposit
                Else
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).TotalAmount = Val(emitems(26))
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).TaxActuallyDeposited = Val(emitems(26))
                End If
            Else
                DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).TotalAmount = Val(emitems(26))
                DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).TaxActuallyDeposited = Val(emitems(26))
            End If
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).ChequeNo = emitems(35)
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).CreatedBy = currentuser
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).CreatedOn = Now
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).LastUpdatedBy = currentuser
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).LastUpdatedOn = Now
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).ChallanKey = emitems(40)
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).Fvu_lineno = emitems(0)
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).FVu_ch_sequenceno = emitems(3)
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).Fvu_return_version = 0
            ' Status letters map M to 1, P to 2 and O to 4, and anything else maps to 0.
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).challan_status_indic = IIf(emitems(8).ToString = "M", 1, IIf(emitems(8).ToString = "P", 2, IIf(emitems(8).ToString = "O", 4, 0)))
            ' Records with more than 40 fields carry the book-entry flag in field 36, and shorter
            ' records carry it in field 35. A "Y" sets BookEntry to "TRUE". Any other value sets
            ' it to "False" and stores the flag itself, or "N" when the flag is blank.
            If emitems.Length > 40 Then
                If emitems(36) = "Y" Then
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).BookEntry = "TRUE"
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).TDSFileBookEntry = emitems(36)
                Else
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).BookEntry = "False"
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).TDSFileBookEntry = IIf(emitems(36) <> "", emitems(36), "N")
                End If
            Else
                If (emitems(35) = "Y") Then
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).BookEntry = "TRUE"
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).TDSFileBookEntry = emitems(35)
                Else
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).BookEntry = "False"
                    DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).TDSFileBookEntry = IIf(emitems(35) <> "", emitems(35), "N")
                End If
            End If
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).Interest1 = Val(emitems(33))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).Others1 = Val(emitems(34))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).RecordFlag = "O"
            ' Keeps up to two characters of FileQuarter, starting from its second character.
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).ch_qtr = Mid(FileQuarter, 2, 2)
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).ChSrno = emitems(3)      ' Dpc sr no
            If emitems.Length > 40 Then
                ' From financial year 2013 on, the minor head is read from field 40 for long
                ' records or field 39 for short ones. Earlier years store "0".
                DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).MinorHead = IIf(FileFinYear >= 2013, Val(emitems(40)), "0")
            Else
                DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).MinorHead = IIf(FileFinYear >= 2013, Val(emitems(39)), "0")
            End If
            ' Years after 2011 read the fee from field 39, and earlier years read it from field
            ' 38.
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).FeeDep = IIf(FileFinYear > 2011, Val(emitems(39)), Val(emitems(38)))
            DatasetFVUJson.HeadEntryTaxDepositRevisedList(i).Penalty = IIf(FileFinYear > 2011, Val(emitems(39)), Val(emitems(38)))
            'challanid-chalanserial
            Dim mon = GetchlnMnth(FileQuarter)
            Dim result As String
            ' CInt strips leading zeros, so "03" becomes "3", which is what the numeric CH_Qtr
            ' comparison in the query below expects.
            Dim quarter = CInt(Mid(FileQuarter, 2, 2)).ToString()
            ' The counter is seeded only while SerialFilled is False. It starts from the highest
            ' serial already stored for this org, year, form and quarter, or 0 when none exist.
            ' The setting is saved so later calls skip the query.
            If My.Settings.SerialFilled = False Then
                result = GetScalarValue("select max (cs.SerialNumber) from ChallanSerialRevised cs inner join headentrytaxdepositRevised het on het.challanid = cs.ChallnID where het.orgid = '" & Replace(Orgid, "'", "''") & "' and het.FinYear = " & FileFinYear & " and het.FormCode = '" & Replace(formcode, "'", "''") & "' and het.CH_Qtr = " & quarter & "")
                If Len(result) < 1 Then
                    result = "0"
                    My.Settings.ChallanSerial = 0
                End If
                My.Settings.ChallanSerial = result
                My.Settings.SerialFilled = True
                My.Settings.Save()
            End If
            result = My.Settings.ChallanSerial
            ' Each call takes the next serial and saves it at once. For example, a seeded 7 gives
            ' this challan 8, and the next call gives 9. Settings already saved stay changed even
            ' if a later step fails.
            result = Val(result) + 1
            My.Settings.ChallanSerial = result
            My.Settings.Save()
            If IsNothing(DatasetFVUJson.ChallanSerialRevisedList) Then
                DatasetFVUJson.ChallanSerialRevisedList = New List(Of etdsFvuDataSet.ChallanSerialRevised)
            End If
            DatasetFVUJson.ChallanSerialRevisedList(i).ChallnID = Chid
            DatasetFVUJson.ChallanSerialRevisedList(i).SerialNumber = result
            getChallanDataRevised = True
        Catch ex As Exception
            ' The error is logged and swallowed, so callers see only the False result.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

End Class
