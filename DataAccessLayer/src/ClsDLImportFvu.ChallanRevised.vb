' Turns one split challan record from an imported FVU file into a new row of
' HeadentryTaxDepositRevised in DatasetFVU and a matching row in ChallanSerialRevised. Fields are
' read by fixed positions in emitems, and some positions move by one when the record has more than
' 41 fields. A running challan serial kept in My.Settings is seeded once from the database and
' then incremented and saved on every call, so records must be fed in file order. The method
' returns True when both rows are filled; on any exception it logs the error and returns False.
Imports System.Data
Imports System.Data.SqlClient
Imports GenricClass.clsSingleDBManager
Imports GenricClass.clsDTManager
Imports Newtonsoft.Json
Imports Telerik.WinControls.UI

Partial Public Class ClsDLImportFvu

    ''' <summary>
    ''' emitems is the zero-based field array of one challan line; it must have at least 40 entries,
    ''' because indexes up to 39 are always read.
    ''' </summary>
    Function getChallanDataRevised(emitems() As String, ByVal Orgid As String, ByVal Chid As String) As Boolean
        Try
            Dim flg As Boolean
            flg = False
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Add()
            Dim rwno As Integer = DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows.Count - 1

            ' The key is the numeric value of the sequence field, so "03" and "3" both give the
            ' key 3.
            ChallanHash.Add(Val(emitems(3)), Chid)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("OrgID") = Orgid
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("ChallanID") = Chid
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("Finyear") = FileFinYear


            ' Takes the longer of fields 11 and 13; when both are the same length, field 13 wins.
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("ChallanNo") = IIf(Len(emitems(11)) > Len(emitems(13)), emitems(11), emitems(13))
            ' Reads the month digits of the ddMMyyyy date in field 17 and shifts January to March
            ' to 10 to 12, so "15022014" stores 11 and "15052014" stores 5.
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("ChallanMonth") = IIf(Val(emitems(17).Substring(2, 2)) = 1, 10, IIf(Val(emitems(17).Substring(2, 2)) = 2, 11, IIf(Val(emitems(17).Substring(2, 2)) = 3, 12, Val(emitems(17).Substring(2, 2)))))
            Dim BSRCODE = ClsDLDataManager.GetScalarValue("select BSRCode from OrgBankDetails where orgid = '" + Replace(G_OrgID, "'", "''") + "' and BSRCode = '" + Replace(emitems(15), "'", "''") + "'")
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("BSRCode") = emitems(15)

            ' "15012014" becomes "15-01-2014", read as day-month-year whatever the current culture.
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("DateDeposit") = DateTime.ParseExact(emitems(17).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
            ' "94L" is stored as "94LA"; every other section code is kept as given.
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("SectionCode") = IIf(emitems(20) = "94L", "94LA", emitems(20))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("FormCode") = formcode
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("IncomeTax") = Val(emitems(21))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("Surcharge") = Val(emitems(22))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("EducationCess") = Val(emitems(23))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("SHEC") = 0
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("Interest") = Val(emitems(24))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("Others") = Val(emitems(25))
            ' For text imports the total is recomputed from fields 21 to 25 plus field 38. If the
            ' file's total in field 26 differs, the sum replaces it: 100 + 10 + 3 with a file
            ' total of 120 stores 113 in both columns.
            If IsFVUImportFromTXT = True Then
                Dim MySum = Val(emitems(21)) + Val(emitems(22)) + Val(emitems(23)) + Val(emitems(24)) + Val(emitems(25)) + Val(emitems(38))
                If Not Val(emitems(26)) = MySum Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("TotalAmount") = MySum
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("TaxActuallyDeposited") = MySum
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("TotalAmount") = Val(emitems(26))
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("TaxActuallyDeposited") = Val(emitems(26))
                End If
            Else
                DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("TotalAmount") = Val(emitems(26))
                DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("TaxActuallyDeposited") = Val(emitems(26))
            End If

            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("ChequeNo") = emitems(35)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("Createdby") = currentuser
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("Createdon") = Now
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("Lastupdatedby") = currentuser
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("LastUpdatedOn") = Now
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("ChallanKey") = emitems(40)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("Fvu_lineno") = emitems(0)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("FVu_ch_sequenceno") = emitems(3)
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("Fvu_return_version") = 0
            ' Status letters map to M = 1, P = 2 and O = 4; anything else is stored as 0.
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("challan_status_indic") = IIf(emitems(8).ToString = "M", 1, IIf(emitems(8).ToString = "P", 2, IIf(emitems(8).ToString = "O", 4, 0)))


            ' On longer records the book-entry flag moves from field 35 to field 36. "Y" sets
            ' BookEntry to "TRUE"; a blank flag is stored as "N".
            If emitems.Length > 40 Then
                If emitems(36) = "Y" Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("BookEntry") = "TRUE"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("TDSFileBookEntry") = emitems(36)
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("BookEntry") = "False"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("TDSFileBookEntry") = IIf(emitems(36) <> "", emitems(36), "N")
                End If
            Else
                If emitems(35) = "Y" Then
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("BookEntry") = "TRUE"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("TDSFileBookEntry") = emitems(35)
                Else
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("BookEntry") = "False"
                    DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("TDSFileBookEntry") = IIf(emitems(35) <> "", emitems(35), "N")
                End If
            End If
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("Interest1") = Val(emitems(33))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("Others1") = Val(emitems(34))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("RecordFlag") = "O"
            ' Characters 2 and 3 of FileQuarter give the quarter number, so "Q3" becomes 3.
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("Ch_Qtr") = CInt(Mid(FileQuarter, 2, 2))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("ChSrno") = emitems(3)

            ' MinorHead is filled only from 2013 onward, read from field 40 or field 39 depending
            ' on record length. Earlier years store "0".
            If emitems.Length > 40 Then
                DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(40)), "0")
            Else
                DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("MinorHead") = IIf(FileFinYear >= 2013, Val(emitems(39)), "0")
            End If

            ' Fee and penalty both read the same field: field 39 for years after 2011, otherwise
            ' field 38.
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("FeeDep") = IIf(FileFinYear > 2011, Val(emitems(39)), Val(emitems(38)))
            DatasetFVU.Tables("HeadentryTaxDepositRevised").Rows(rwno)("Penalty") = IIf(FileFinYear > 2011, Val(emitems(39)), Val(emitems(38)))

            Dim chln_MonthRetval As String, chln_Qtr As String

            chln_MonthRetval = GetchlnMnth(FileQuarter)
            chln_Qtr = FileQuarter


            Dim chnid As String
            ' This block seeds the counter only while SerialFilled is False. It uses the highest
            ' stored serial for this organisation, year, form and quarter, or "0" when there is
            ' none. Later calls skip the query and continue from the saved value.
            If My.Settings.SerialFilled = False Then
                chnid = ClsDLDataManager.GetScalarValue("select max (cs.SerialNumber) from ChallanSerialRevised cs inner join headentrytaxdepositRevised het on het.challanid = cs.ChallnID where het.orgid = '" + Replace(Orgid, "'", "''") + "' and het.FinYear = " & FileFinYear & " and het.FormCode = '" & Replace(formcode, "'", "''") & "' and het.CH_Qtr = '" & Replace(chln_Qtr, "'", "''") & "'")
                If Len(chnid) < 1 Then
                    chnid = "0"
                    My.Settings.ChallanSerial = 0
                End If
                My.Settings.ChallanSerial = chnid
                My.Settings.SerialFilled = True
                My.Settings.Save()
            End If
            chnid = My.Settings.ChallanSerial
            ' If the saved value is "7", this stores 8. The new value is saved before the serial
            ' row is added, so a later failure still uses up the number.
            chnid = Val(chnid) + 1
            My.Settings.ChallanSerial = chnid
            My.Settings.Save()

            ' The serial row is addressed with the challan row's index. Both tables must therefore
            ' hold the same number of rows for the serial to land on its own challan.
            DatasetFVU.Tables("ChallanSerialRevised").Rows.Add()
            DatasetFVU.Tables("ChallanSerialRevised").Rows(rwno)("ChallnID") = Chid
            DatasetFVU.Tables("ChallanSerialRevised").Rows(rwno)("SerialNumber") = chnid

            flg = True
            Return flg
        Catch ex As Exception
            ' The challan row added at the start stays in the table half-filled. The function then
            ' returns False, the default for Boolean.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function


End Class
