' Converts one split challan record from an imported return file into rows of the in-memory
' DatasetFVU. It adds an original row to HeadentryTaxDeposit2013, a matching row to
' HeadentryTaxDepositRevised, and one serial-number row to each of ChallanSerial and
' ChallanSerialRevised, all sharing one new GUID. The challan's sequence number (field 3) is also
' mapped to that GUID in ChallanHash. Which field holds a value depends on the record's field
' count and on IsFVUImportFromTXT. The serial number comes from a counter kept in the application
' settings, seeded once from the database.
Imports EncryptDecrypt
Imports System.Data.OleDb
Imports Telerik.WinControls.UI

Partial Public Class ClsDLImportFvu

    ''' <summary>
    ''' Returns True only when every row and the serial number were written. Any exception,
    ''' including an index past the end of a short emitems array or a malformed date field, is
    ''' logged and returns False. Because IIf evaluates both branches, each index it names is read
    ''' even when the condition would not pick it.
    ''' </summary>
    Public Function getChallanData2026(ByVal emitems As String(), ByVal Orgid As String) As Boolean
        ' Stays -1 only if reading the table's row count throws, so RemoveFailedDeposit can tell
        ' that the count was never taken.
        Dim startCount As Integer = -1
        ' Set only after ChallanHash.Add succeeds. A duplicate key therefore reaches the catch as
        ' False, which keeps the earlier challan's entry flagged as not added by this call.
        Dim hashAdded As Boolean = False
        Try
            getChallanData2026 = False
            startCount = DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count

            'Add row in table "HeadentryTaxDeposit2013"
            ModCommon.AddRowWithPrimaryKey(DatasetFVU.Tables("HeadentryTaxDeposit2013"), "Challanid")

            ' This one GUID ties the original row, the revised row, both serial rows and the hash
            ' entry together.
            Dim str_ChallanId As String = Guid.NewGuid.ToString
            ' The same index is reused for HeadentryTaxDepositRevised, ChallanSerial and
            ' ChallanSerialRevised. It addresses the new row in each only while all four tables
            ' hold the same number of rows.
            Dim rowIndex As Integer = DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count() - 1
            ' The key is the numeric value of field 3, so "12" and "012" collide. A repeated key
            ' makes Add throw, and the catch removes the rows this call added and returns False.
            ChallanHash.Add(Val(emitems(3)), str_ChallanId)
            hashAdded = True

            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("OrgID") = Orgid
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("ChallanID") = str_ChallanId
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Finyear") = FileFinYear
            ' Picks the longer of fields 11 and 13, and field 13 on a tie. For example, "123"
            ' against "00123" gives "00123".
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("ChallanNo") = IIf(Len(emitems(11)) > Len(emitems(13)), emitems(11), emitems(13))
            ' Reads digits 3 and 4 of the DDMMYYYY date in field 17. Months 1, 2 and 3 become 10,
            ' 11 and 12, and any other month passes through unchanged. "15012024" gives 10, and
            ' "15052024" gives 5.
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("ChallanMonth") = IIf(Val(emitems(17).Substring(2, 2)) = 1, 10, IIf(Val(emitems(17).Substring(2, 2)) = 2, 11, IIf(Val(emitems(17).Substring(2, 2)) = 3, 12, Val(emitems(17).Substring(2, 2)))))

            Dim VBSRCode As String = ClsDLDataManager.GetScalarValue("select BSRCode from OrgBankDetails where orgid = '" & Replace(G_OrgID, "'", "''") & "' and BSRCode = '" & Replace(emitems(15), "'", "''") & "'")
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("BSRCode") = emitems(15)
            ' "15012024" becomes "15-01-2024", read as day-month-year whatever the current
            ' culture.
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("DateDeposit") = DateTime.ParseExact(emitems(17).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("SectionCode") = ""
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("FormCode") = formcode
            ' Val yields 0 for an empty or non-numeric field, so a blank amount never throws here.
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("IncomeTax") = Val(emitems(21))
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Surcharge") = Val(emitems(22))
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("EducationCess") = Val(emitems(23))
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("SHEC") = 0
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Interest") = Val(emitems(24))
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Others") = Val(emitems(25))
            ' For text imports, the stored total is the sum of fields 21 to 25 plus field 38
            ' whenever field 26 disagrees with it. With 100, 10, 4, 0, 0 and 0 against a stated
            ' 120, both TotalAmount and TaxActuallyDeposited become 114.
            If IsFVUImportFromTXT Then
                Dim TXTtotal As Double = Val(emitems(21)) + Val(emitems(22)) + Val(emitems(23)) + Val(emitems(24)) + Val(emitems(25)) + Val(emitems(38))
                If Val(emitems(26)) <> TXTtotal Then
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("TotalAmount") = TXTtotal
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("TaxActuallyDeposited") = TXTtotal
                Else
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("TotalAmount") = Val(emitems(26))
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("TaxActuallyDeposited") = Val(emitems(26))
                End If
            Else
                DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("TotalAmount") = Val(emitems(26))
                DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("TaxActuallyDeposited") = Val(emitems(26))
            End If

            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Createdby") = currentuser
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Createdon") = Now
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Lastupdatedby") = currentuser
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("LastUpdatedOn") = Now
            ' Field 0 is the record's line number and field 3 its challan sequence number. Field 3
            ' is also written to ChSrno below.
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Fvu_lineno") = emitems(0)
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("FVu_ch_sequenceno") = emitems(3)
            ' Maps the status letter in field 8: "M" to 1, "P" to 2 and "O" to 4. Any other value,
            ' including empty, becomes 0.
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("challan_status_indic") = IIf(emitems(8).ToString() = "M", 1, IIf(emitems(8).ToString() = "P", 2, IIf(emitems(8).ToString() = "O", 4, 0)))
            ' Records with more than 40 fields carry the book-entry flag in field 36, and shorter
            ' ones in field 35. Only "Y" sets BookEntry to "TRUE". TDSFileBookEntry keeps the raw
            ' flag, or "N" when it is empty.
            If emitems.Length > 40 Then
                If emitems(36) = "Y" Then
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("BookEntry") = "TRUE"
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("TDSFileBookEntry") = IIf(emitems(36) <> "", emitems(36), "N")
                Else
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("BookEntry") = "False"
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("TDSFileBookEntry") = IIf(emitems(36) <> "", emitems(36), "N")
                End If
            Else
                If emitems(35) = "Y" Then
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("BookEntry") = "TRUE"
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("TDSFileBookEntry") = IIf(emitems(35) <> "", emitems(35), "N")
                Else
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("BookEntry") = "False"
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("TDSFileBookEntry") = IIf(emitems(35) <> "", emitems(35), "N")
                End If
            End If
            ' Text imports take Penalty from field 38 and add FeeDep from field 37 only when
            ' FileFinYear is after 2013. Other imports take both Penalty and FeeDep from field 39.
            ' Lines further down rewrite these values.
            If IsFVUImportFromTXT Then
                DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Interest1") = Val(emitems(33))
                DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Others1") = Val(emitems(34))
                If FileFinYear > 2013 Then
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Penalty") = Val(emitems(38))
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("FeeDep") = Val(emitems(37))
                Else
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Penalty") = Val(emitems(38))
                End If
            Else
                DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Interest1") = Val(emitems(33))
                DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Others1") = Val(emitems(34))
                DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Penalty") = Val(emitems(39))
                DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("FeeDep") = Val(emitems(39))
            End If
            ' Converts the characters of FileQuarter from the second one onward, at most two, to
            ' an integer. CInt throws if they are not numeric.
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Ch_Qtr") = CInt(Mid(FileQuarter, 2, 2))
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("ChSrno") = emitems(3)
            ' The minor head comes from field 40 only when there are more than 40 fields and that
            ' field is shorter than 20 characters; otherwise it comes from field 39. Years before
            ' 2013 store the string "0". For text imports this value is replaced further down.
            If emitems.Length > 40 AndAlso emitems(40).Length < 20 Then
                DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(40)), "0")
            Else
                DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(39)), "0")
            End If
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("RecordFlag") = "O"
            'End of CHL Table from TXT Data

            ModCommon.AddRowWithPrimaryKey(DatasetFVU.Tables("HeadentryTaxDepositRevised"), "ChallanId")

            ' Fills the revised row from the same fields as the original row. The revised row
            ' alone gets ChequeNo and Fvu_return_version.
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("OrgID") = Orgid
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("ChallanID") = str_ChallanId
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("Finyear") = FileFinYear
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("ChallanNo") = IIf(Len(emitems(11)) > Len(emitems(13)), emitems(11), emitems(13))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("ChallanMonth") = IIf(Val(emitems(17).Substring(2, 2)) = 1, 10, IIf(Val(emitems(17).Substring(2, 2)) = 2, 11, IIf(Val(emitems(17).Substring(2, 2)) = 3, 12, Val(emitems(17).Substring(2, 2)))))

            VBSRCode = ClsDLDataManager.GetScalarValue("select BSRCode from OrgBankDetails where orgid = '" & Replace(G_OrgID, "'", "''") & "' and BSRCode = '" & Replace(emitems(15), "'", "''") & "'")
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("BSRCode") = emitems(15)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("DateDeposit") = DateTime.ParseExact(emitems(17).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("SectionCode") = ""
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("FormCode") = formcode
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("IncomeTax") = Val(emitems(21))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("Surcharge") = Val(emitems(22))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("EducationCess") = Val(emitems(23))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("SHEC") = 0
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("Interest") = Val(emitems(24))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("Others") = Val(emitems(25))
            If IsFVUImportFromTXT Then
                Dim TXTtotal As Double = Val(emitems(21)) + Val(emitems(22)) + Val(emitems(23)) + Val(emitems(24)) + Val(emitems(25)) + Val(emitems(38))
                If Val(emitems(26)) <> TXTtotal Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("TotalAmount") = TXTtotal
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("TaxActuallyDeposited") = TXTtotal
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("TotalAmount") = Val(emitems(26))
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("TaxActuallyDeposited") = Val(emitems(26))
                End If
            Else
                DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("TotalAmount") = Val(emitems(26))
                DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("TaxActuallyDeposited") = Val(emitems(26))
            End If
            ' Field 35 is stored as the cheque number whatever the field count, although shorter
            ' records also read their book-entry flag from it.
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("ChequeNo") = emitems(35)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("Createdby") = currentuser
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("Createdon") = Now
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("Lastupdatedby") = currentuser
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("LastUpdatedOn") = Now
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("Fvu_lineno") = emitems(0)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("FVu_ch_sequenceno") = emitems(3)
            ' Every imported revised row starts at return version 0.
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("Fvu_return_version") = 0
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("challan_status_indic") = IIf(emitems(8).ToString() = "M", 1, IIf(emitems(8).ToString() = "P", 2, IIf(emitems(8).ToString() = "O", 4, 0)))
            If emitems.Length > 40 Then
                If emitems(36) = "Y" Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("BookEntry") = "TRUE"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("TDSFileBookEntry") = emitems(36)
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("BookEntry") = "False"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("TDSFileBookEntry") = IIf(emitems(36) <> "", emitems(36), "N")
                End If
            Else
                If emitems(35) = "Y" Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("BookEntry") = "TRUE"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("TDSFileBookEntry") = emitems(35)
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("BookEntry") = "False"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("TDSFileBookEntry") = IIf(emitems(35) <> "", emitems(35), "N")
                End If
            End If
            ' The revised row takes Interest1 and Others1 from fields 33 and 34 in both import
            ' modes. This method gives it no Penalty or FeeDep.
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("Interest1") = Val(emitems(33))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("Others1") = Val(emitems(34))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("RecordFlag") = "O"
            ' Rewrites the original row's ChSrno, Ch_Qtr, Penalty and FeeDep. The values match
            ' those set above except for text imports with FileFinYear of 2013 or earlier, where
            ' Penalty changes from field 38 to field 39.
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("ChSrno") = emitems(3)
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Ch_Qtr") = CInt(Mid(FileQuarter, 2, 2))
            If IsFVUImportFromTXT Then
                If FileFinYear > 2013 Then
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Penalty") = Val(emitems(38))
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("FeeDep") = Val(emitems(37))
                Else
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Penalty") = Val(emitems(39))
                End If
            Else
                DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("FeeDep") = Val(emitems(39))
                DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("Penalty") = Val(emitems(39))
            End If
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("ChSrno") = emitems(3)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("Ch_Qtr") = CInt(Mid(FileQuarter, 2, 2))
            ' In a text import this overwrites the original row's minor head set above and sets
            ' the revised row's, using the more-than-41-fields rule: a 41-field line, as the
            ' return-file writer makes it, holds the minor head in field 39 and leaves field 40
            ' empty.
            If IsFVUImportFromTXT Then
                If emitems.Length > 41 Then
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(40)), "0")
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(40)), "0")
                Else
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(rowIndex).Item("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(39)), "0")
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(39)), "0")
                End If
            Else
                ' For non-text imports, only the revised row's minor head is set here, using the
                ' more-than-40-fields rule without the length check applied to the original row.
                If emitems.Length > 40 Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(40)), "0")
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rowIndex).Item("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(39)), "0")
                End If
            End If
            Dim ch_mnth As String = GetchlnMnth(FileQuarter)
            ' The quarter number as text, spliced into the seeding query below.
            Dim strChQtr As String = CInt(Mid(FileQuarter, 2, 2)).ToString()
            Dim ThisChallanSrno As String
            ' The counter is seeded from the database only while SerialFilled is False. The seed
            ' is the highest SerialNumber already stored for this organisation, financial year,
            ' form code and quarter, or 0 when there is none. After that, SerialFilled stays True,
            ' so later calls skip the query and keep counting from the saved setting.
            If My.Settings.SerialFilled = False Then
                ThisChallanSrno = ClsDLDataManager.GetScalarValue("select max (cs.SerialNumber) from ChallanSerial cs inner join HeadentryTaxDeposit2013 het on het.challanid = cs.ChallnID where het.orgid = '" & Replace(Orgid, "'", "''") & "' and het.FinYear = " & FileFinYear & " and het.FormCode = '" & Replace(formcode, "'", "''") & "' and het.CH_Qtr = " & strChQtr & "")
                ' An empty result means no serials exist yet for that combination, so CInt would
                ' fail on it without the "0" default.
                If Len(ThisChallanSrno) < 1 Then
                    ThisChallanSrno = "0"
                    My.Settings.ChallanSerial = 0
                End If
                My.Settings.ChallanSerial = CInt(ThisChallanSrno)
                My.Settings.SerialFilled = True
                My.Settings.Save()
            End If
            ' Takes the next number and saves it at once, so the setting advances even if a later
            ' step throws. A seed of 7 gives this challan 8, and the next call 9.
            ThisChallanSrno = My.Settings.ChallanSerial
            ThisChallanSrno = Val(ThisChallanSrno) + 1
            My.Settings.ChallanSerial = ThisChallanSrno
            My.Settings.Save()
            ' Both serial tables get the same number for this challan, keyed by the shared GUID.
            ModCommon.AddRowWithPrimaryKey(DatasetFVU.Tables("ChallanSerial"), "ChallnID")
            DatasetFVU.Tables("ChallanSerial").Rows(rowIndex).Item("ChallnID") = str_ChallanId
            DatasetFVU.Tables("ChallanSerial").Rows(rowIndex).Item("SerialNumber") = ThisChallanSrno
            ModCommon.AddRowWithPrimaryKey(DatasetFVU.Tables("ChallanSerialRevised"), "ChallnID")
            DatasetFVU.Tables("ChallanSerialRevised").Rows(rowIndex).Item("ChallnID") = str_ChallanId
            DatasetFVU.Tables("ChallanSerialRevised").Rows(rowIndex).Item("SerialNumber") = ThisChallanSrno
            'End of add row
            getChallanData2026 = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            ' Passes the row count taken before any row was added, whether the hash entry belongs
            ' to this call, and the same numeric key that was used for ChallanHash.
            RemoveFailedDeposit("HeadentryTaxDeposit2013", startCount, hashAdded, Val(emitems(3)))
        End Try
    End Function
End Class
