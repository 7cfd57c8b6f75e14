' Turns one split challan line from an FVU import into rows in the in-memory DatasetFVU: a deposit
' row in HeadentryTaxDeposit2013, a matching row in HeadentryTaxDepositRevised, and serial rows in
' ChallanSerial and ChallanSerialRevised, all linked by one new GUID. The GUID is also recorded in
' ChallanHash under the line's sequence number. Which field holds which value depends on
' IsFVUImportFromTXT and on how many fields the line has. The serial number comes from a counter
' kept in the user settings, which is seeded once from the database. Any exception is logged, the
' deposit is handed to RemoveFailedDeposit, and the function returns False.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Xml.XPath
Imports System.Linq
Imports GenricClass

Partial Public Class ClsDLImportFvu

#Region "Global Variables"
#End Region

#Region "FVU Import Functions"
	''' <summary>
	''' emitems holds the fields of one challan line, read by index up to 40. With fewer than 40
	''' fields, the read of field 39 throws an IndexOutOfRangeException, so such a line ends in the
	''' Catch and returns False. The result is True only when every step down to the serial rows has
	''' succeeded.
	''' </summary>
	Public Function getChallanData2013(ByVal emitems() As String, ByVal Orgid As String) As Boolean
		' Stays -1 if reading the row count throws, and is passed that way to RemoveFailedDeposit.
		Dim startCount As Integer = -1
		' Tells RemoveFailedDeposit whether this call put an entry into ChallanHash; a duplicate
		' key throws before this is set.
		Dim hashAdded As Boolean = False
		Try
			getChallanData2013 = False
			' The row count before this call adds anything, kept for RemoveFailedDeposit in the
			' Catch.
			startCount = DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count
			AddRowWithPrimaryKey(DatasetFVU.Tables("HeadentryTaxDeposit2013"), "Challanid")
			' One GUID links the deposit row, its revised copy, both serial rows and the
			' ChallanHash entry.
			Dim TempChallanId As String = Guid.NewGuid.ToString

			' Index of the row just added, taken to be the last row. The same index is reused for
			' the revised and serial tables below, so all four tables must hold the same number of
			' rows when the call starts.
			Dim Rcount As Integer = DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows.Count - 1
			' Hashtable.Add throws on a duplicate key, so a repeated deposit sequence number ends
			' the call with False, and the rows added for it are removed again. The key goes
			' through Val, so "007" and "7" count as the same key.
			ChallanHash.Add(Val(emitems(3)), TempChallanId)
			hashAdded = True
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("OrgID") = Orgid
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("ChallanID") = TempChallanId
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Finyear") = FileFinYear
			' Takes whichever of fields 11 and 13 is longer; when they are the same length, field
			' 13 wins.
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("ChallanNo") = IIf(Len(emitems(11)) > Len(emitems(13)), emitems(11), emitems(13))
			' Reads the month digits of the ddMMyyyy date in field 17: "01", "02" and "03" become
			' 10, 11 and 12, and any other month keeps its own number, so "15072013" gives 7. A
			' field shorter than four characters makes Substring throw.
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("ChallanMonth") =
					IIf(Val(emitems(17).Substring(2, 2)) = 1, 10, IIf(Val(emitems(17).Substring(2, 2)) = 2, 11, IIf(Val(emitems(17).Substring(2, 2)) = 3, 12, Val(emitems(17).Substring(2, 2)))))

            Dim Bsrcode As String
            Bsrcode = ClsDLDataManager.GetScalarValue("select BSRCode from OrgBankDetails where orgid = '" & Replace(G_OrgID, "'", "''") & "' and BSRCode = '" & Replace(emitems(15), "'", "''") & "'")
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("BSRCode") = emitems(15)

			' "15012014" becomes "15-01-2014"; it is read as day-month-year whatever the
			' machine's settings.
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("DateDeposit") = DateTime.ParseExact(emitems(17).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("SectionCode") = ""
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("FormCode") = formcode

			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("IncomeTax") = Val(emitems(21)) 'Total Income Tax Type 0004
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Surcharge") = Val(emitems(22)) 'Total Surcharge Type 0005
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("EducationCess") = Val(emitems(23)) 'Total EducationCess Type 0006
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("SHEC") = 0 'Total SHEC Type 0007
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Interest") = Val(emitems(24)) 'Total Interest Type 0002
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Others") = Val(emitems(25)) 'Total Others Type 0003

			' For text imports, the sum of fields 21 to 25 plus the penalty in field 38 is stored
			' whenever field 26 differs from it, so both columns end up holding that sum either
			' way. For example, tax 1000, cess 40, penalty 0 and a field 26 of 1000 store 1040.
			' Other imports take field 26 as it is.
			If IsFVUImportFromTXT = True Then
                Dim FvuAmt As Double = Val(emitems(21)) + Val(emitems(22)) + Val(emitems(23)) + Val(emitems(24)) + Val(emitems(25)) + Val(emitems(38))
                If Val(emitems(26)) <> FvuAmt Then
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("TotalAmount") = FvuAmt
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("TaxActuallyDeposited") = FvuAmt
                Else
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("TotalAmount") = Val(emitems(26))
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("TaxActuallyDeposited") = Val(emitems(26))
                End If
            Else
                DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("TotalAmount") = Val(emitems(26))
                DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("TaxActuallyDeposited") = Val(emitems(26))
            End If
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Createdby") = currentuser
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Createdon") = Now
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Lastupdatedby") = currentuser
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("LastUpdatedOn") = Now
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Fvu_lineno") = emitems(0)
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("FVu_ch_sequenceno") = emitems(3)
			' The status letters M, P and O map to 1, 2 and 4; any other value, blank included,
			' gives 0.
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("challan_status_indic") = IIf(emitems(8).ToString = "M", 1, IIf(emitems(8).ToString = "P", 2, IIf(emitems(8).ToString = "O", 4, 0)))
			' A line of more than 40 fields carries the book-entry flag in field 36, and a shorter
			' line carries it in field 35. Only an exact "Y" sets BookEntry to "TRUE"; anything
			' else gives "False". TDSFileBookEntry keeps the letter, or falls back to "N" when the
			' field is empty.
			If emitems.Length > 40 Then
				If emitems(36) = "Y" Then
					DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("BookEntry") = "TRUE"
					DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("TDSFileBookEntry") = IIf(emitems(36) <> "", emitems(36), "N")
				Else
					DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("BookEntry") = "False"
					DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("TDSFileBookEntry") = IIf(emitems(36) <> "", emitems(36), "N")
				End If
			Else
				If emitems(35) = "Y" Then
					DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("BookEntry") = "TRUE"
					DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("TDSFileBookEntry") = IIf(emitems(35) <> "", emitems(35), "N")
				Else
					DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("BookEntry") = "False"
					DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("TDSFileBookEntry") = IIf(emitems(35) <> "", emitems(35), "N")
				End If
			End If
			' Text imports read the penalty from field 38 and, for years after 2013, a fee from
			' field 37. Other imports put field 39 into both Penalty and FeeDep.
			If IsFVUImportFromTXT = True Then
				DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Interest1") = Val(emitems(33))   'interest  Type 0002
				DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Others1") = Val(emitems(34))	   'others Type 0003
				If FileFinYear <= 2013 Then
					DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Penalty") = Val(emitems(38))    'Penalty Type 0008
				Else
					DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Penalty") = Val(emitems(38))
					DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("FeeDep") = Val(emitems(37))
				End If
			Else
				DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Interest1") = Val(emitems(33))   'interest  Type 0002
				DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Others1") = Val(emitems(34))	   'others Type 0003
				DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Penalty") = Val(emitems(39))
				DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("FeeDep") = Val(emitems(39))
			End If

			' Mid drops the first character of FileQuarter and converts up to two characters after
			' it, so "Q3" gives 3. A non-numeric remainder throws, and the call returns False.
			DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Ch_Qtr") = CInt(Mid(FileQuarter, 2, 2))

            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("ChSrno") = emitems(3)
			' Field 40 is taken as the minor head only when it exists and is under 20 characters;
			' otherwise field 39 is used. Years before 2013 store the string "0". IIf evaluates
			' both arms, so field 40 or 39 is still read, and must exist, even in that case.
			If emitems.Length > 40 AndAlso emitems(40).Length < 20 Then
				DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(40)), "0")
			Else
				DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(39)), "0")
			End If

            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("RecordFlag") = "O" ' "All", "FirstDeduction", "Others", "residue","inValid"

            '' Saving Revised Challan Records
            AddRowWithPrimaryKey(DatasetFVU.Tables("HeadentryTaxDepositRevised"), "ChallanId")
            ' The revised row is written at the same Rcount index as the main row. It repeats the
            ' main row's fields and adds ChequeNo from field 35 and a Fvu_return_version of 0.
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("OrgID") = Orgid
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("ChallanID") = TempChallanId
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Finyear") = FileFinYear
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("ChallanNo") = IIf(Len(emitems(11)) > Len(emitems(13)), emitems(11), emitems(13))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("ChallanMonth") =
                    IIf(Val(emitems(17).Substring(2, 2)) = 1, 10, IIf(Val(emitems(17).Substring(2, 2)) = 2, 11, IIf(Val(emitems(17).Substring(2, 2)) = 3, 12, Val(emitems(17).Substring(2, 2)))))

            Bsrcode = ClsDLDataManager.GetScalarValue("select BSRCode from OrgBankDetails where orgid = '" & Replace(G_OrgID, "'", "''") & "' and BSRCode = '" & Replace(emitems(15), "'", "''") & "'")
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("BSRCode") = emitems(15)

            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("DateDeposit") = DateTime.ParseExact(emitems(17).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("SectionCode") = ""
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("FormCode") = formcode

            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("IncomeTax") = Val(emitems(21)) 'Total Income Tax Type 0004
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Surcharge") = Val(emitems(22)) 'Total Surcharge Type 0005
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("EducationCess") = Val(emitems(23)) 'Total EducationCess Type 0006
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("SHEC") = 0 'Total SHEC Type 0007
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Interest") = Val(emitems(24)) 'Total Interest Type 0002
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Others") = Val(emitems(25)) 'Total Others Type 0003
            If IsFVUImportFromTXT = True Then
                Dim FvuAmt As Double = Val(emitems(21)) + Val(emitems(22)) + Val(emitems(23)) + Val(emitems(24)) + Val(emitems(25)) + Val(emitems(38))
                If Val(emitems(26)) <> FvuAmt Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("TotalAmount") = FvuAmt
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("TaxActuallyDeposited") = FvuAmt
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("TotalAmount") = Val(emitems(26))
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("TaxActuallyDeposited") = Val(emitems(26))
                End If
            Else
                DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("TotalAmount") = Val(emitems(26))
                DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("TaxActuallyDeposited") = Val(emitems(26))
            End If
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("ChequeNo") = emitems(35)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Createdby") = currentuser
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Createdon") = Now
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Lastupdatedby") = currentuser
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("LastUpdatedOn") = Now
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Fvu_lineno") = emitems(0)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("FVu_ch_sequenceno") = emitems(3)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Fvu_return_version") = 0
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("challan_status_indic") = IIf(emitems(8).ToString = "M", 1, IIf(emitems(8).ToString = "P", 2, IIf(emitems(8).ToString = "O", 4, 0)))
            If emitems.Length > 40 Then
                ' Unlike the main row, a "Y" is copied straight into TDSFileBookEntry. The stored
                ' value is the same, because "Y" is never empty.
                If emitems(36) = "Y" Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("BookEntry") = "TRUE"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("TDSFileBookEntry") = emitems(36)
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("BookEntry") = "False"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("TDSFileBookEntry") = IIf(emitems(36) <> "", emitems(36), "N")
                End If
            Else
                If emitems(35) = "Y" Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("BookEntry") = "TRUE"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("TDSFileBookEntry") = emitems(35)
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("BookEntry") = "False"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("TDSFileBookEntry") = IIf(emitems(35) <> "", emitems(35), "N")
                End If
            End If
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Interest1") = Val(emitems(33))   'interest  Type 0002
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Others1") = Val(emitems(34))	   'others Type 0003
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("RecordFlag") = "O"

            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("ChSrno") = emitems(3)
            DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("Ch_Qtr") = CInt(Mid(FileQuarter, 2, 2))
            ' These give the revised row the same Penalty and FeeDep fields as the main row.
            If IsFVUImportFromTXT = True Then
                ' Uses the same field choices as the main row's Penalty and FeeDep, so the two
                ' rows agree.
                If FileFinYear <= 2013 Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Penalty") = Val(emitems(38))
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Penalty") = Val(emitems(38))
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("FeeDep") = Val(emitems(37))
                End If
            Else
                DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("FeeDep") = Val(emitems(39))
                DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Penalty") = Val(emitems(39))
            End If

            '' Saving Revised Challan Records
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("ChSrno") = emitems(3)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("Ch_Qtr") = CInt(Mid(FileQuarter, 2, 2))
            If IsFVUImportFromTXT = True Then
                ' For text imports this rewrites the main table's MinorHead using a more-than-41
                ' test and gives the revised table the same: a 41-field line, as the return-file
                ' writer makes it, holds the minor head in field 39 and leaves field 40 empty.
                If emitems.Length > 41 Then
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(40)), "0")
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(40)), "0")
                Else
                    DatasetFVU.Tables("HeadentryTaxDeposit2013").Rows(Rcount)("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(39)), "0")
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(39)), "0")
                End If
            Else
                ' Non-text imports keep the main row's MinorHead as set earlier. Here the revised
                ' row takes field 40 on any line of more than 40 fields, with no 20-character
                ' check, so the two rows can differ when field 40 is 20 or more characters long.
                If emitems.Length > 40 Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(40)), "0")
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(Rcount)("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(39)), "0")
                End If
            End If

            Dim ChlnMonth As String = GetchlnMnth(FileQuarter)
            ' The same quarter number as Ch_Qtr, placed into the query text below.
            Dim ChalnQtr As String = CInt(Mid(FileQuarter, 2, 2)).ToString()
            Dim snumbr As String
            ' While SerialFilled is False, the counter is seeded from the highest serial already
            ' stored for this org, year, form and quarter. An empty or missing result has a length
            ' below 1, so counting starts at 0. Once seeded, later calls skip the database and
            ' continue from the saved setting.
            If My.Settings.SerialFilled = False Then
                snumbr = ClsDLDataManager.GetScalarValue("select max (cs.SerialNumber) from ChallanSerial cs inner join HeadentryTaxDeposit2013 het on het.challanid = cs.ChallnID where het.orgid = '" & Replace(Orgid, "'", "''") & "' and het.FinYear = " & FileFinYear & " and het.FormCode = '" & Replace(formcode, "'", "''") & "' and het.CH_Qtr = " & ChalnQtr & "")
                If Len(snumbr) < 1 Then
                    snumbr = "0"
                    My.Settings.ChallanSerial = 0
                End If
                My.Settings.ChallanSerial = snumbr
                My.Settings.SerialFilled = True
                My.Settings.Save()
            End If
            ' Each challan takes the next number: a stored maximum of 4 gives 5 here and 6 on the
            ' next call. The setting is saved before the serial rows are added, so a failure after
            ' this point still uses up the number.
            snumbr = My.Settings.ChallanSerial
            snumbr = Val(snumbr) + 1
            My.Settings.ChallanSerial = snumbr
            My.Settings.Save()
            AddRowWithPrimaryKey(DatasetFVU.Tables("ChallanSerial"), "ChallnID")
            ' Written at Rcount, so ChallanSerial must have grown in step with the deposit table.
            DatasetFVU.Tables("ChallanSerial").Rows(Rcount)("ChallnID") = TempChallanId
            DatasetFVU.Tables("ChallanSerial").Rows(Rcount)("SerialNumber") = snumbr

            '' Saving Revised Challan Records
            AddRowWithPrimaryKey(DatasetFVU.Tables("ChallanSerialRevised"), "ChallnID")
            ' The revised serial row gets the same GUID and number as the main serial row.
            DatasetFVU.Tables("ChallanSerialRevised").Rows(Rcount)("ChallnID") = TempChallanId
            DatasetFVU.Tables("ChallanSerialRevised").Rows(Rcount)("SerialNumber") = snumbr

            ' Reached only when every step above has succeeded; every earlier exit goes through
            ' the Catch with False.
            getChallanData2013 = True
		Catch ex As Exception

			' Logs the exception before cleanup, so the return value is the caller's only sign of
			' failure.
			clsloggerDAL.getErrorMsg(ex)
			' Passes the start count, the hash flag and the same Val key used for ChallanHash.Add,
			' so the cleanup looks up the entry exactly as it was added.
			RemoveFailedDeposit("HeadentryTaxDeposit2013", startCount, hashAdded, Val(emitems(3)))
		End Try

	End Function


#End Region
End Class
