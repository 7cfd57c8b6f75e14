' Turns one split deductee record from an imported return into rows of the in-memory DatasetFVU.
' Each call adds a current and a revised transaction row and a current and a revised
' challan-serial row, and, for a deductee not seen before, rows in DeducteeMaster and
' DeducteeMasterRevised. The deductee is matched first against ddmaster, then against deductees
' created by earlier calls in the same import, and the challan link comes from ChallanHash. The
' method reads and advances class-level state kept across calls: DeducteeCode, DeducteeAutonumber,
' recipienttype, MsgShown1 and MsgShown2. Because later lines find deductees created by earlier
' ones and the counters move between calls, the order of calls decides the IDs, codes and
' AutoNumbers. GetTransactionRates2013 is given the shared row index and the field array to fill
' rates before they are folded into the TDS rate.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports General
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports TIN_File_validation.ModPanStructure
Imports System.Data.SqlClient
Imports System.Windows.Forms


Partial Public Class ClsDLImportFvu

    ''' <summary>
    ''' Imports one split deductee record (emitems) into the in-memory import tables, both the
    ''' current tables and the "Revised" copies. It returns False if any step before the rate lookup
    ''' throws. Otherwise it returns True for 24Q, or the result of the last GetTransactionRates2013
    ''' call for other forms. Errors are logged and not rethrown, so a failing line leaves whatever
    ''' rows it already added, partly filled, in DatasetFVU.
    ''' </summary>
    Public Function getTransactionData2013(ByVal emitems() As String, ByVal Orgid As String) As Boolean
        Dim q As Boolean
        Dim ChallanID As String = ""
        ' Holds the ddmaster ID when the deductee is matched there. It is written into both
        ' transaction rows straight away, and an empty value later selects the search among
        ' deductees created in this import.
        Dim DeducteeID As String = ""
        ' alldr is reused for three different lookups in turn (ddmaster, then DeducteeMaster, then
        ' DeducteeMasterRevised). Each Select replaces the previous result, so a branch must read
        ' alldr(0) only right after its own lookup.
        Dim alldr() As DataRow
        ' curIndex addresses the shared position in the transaction and challan-serial tables.
        ' curBookIndex points into DeducteeMaster for a new deductee, or into
        ' DeducteeMasterRevised for one found earlier in the import. curRevBookIndex points into
        ' DeducteeMasterRevised.
        Dim curIndex, curBookIndex, curRevBookIndex As Integer
        Dim chlnrow() As DataRow
        Dim chlnmnth As String
        Dim lnmnth As String
        ' One GUID per imported line. It is written to both transaction rows and both
        ' challan-serial rows, which ties the four rows together by value as well as by position.
        Dim TransactionID As String
        ' Numeric form of FileQuarter. It is written to the Quarter column of revised master rows
        ' and used as a filter when looking for an existing revised master row.
        Dim QrtNo As Integer
        ' Code of the ddmaster row matched at the top. It is used only when a revised master row
        ' is built for a deductee that already exists in ddmaster. New deductees take the running
        ' DeducteeCode instead.
        Dim DeducteeCodeNew As Int64
        ' AutoNumber of the matched ddmaster row, copied into a revised master row built for that
        ' deductee. New deductees take DeducteeAutonumber instead.
        Dim AutoNumber As Integer
        Try
            q = False
            ' FileQuarter is expected as "Q1" to "Q4". Any other value leaves QrtNo at 0. The
            ' Quarter column and the Quarter filter in the revised master lookup then use 0.
            Select Case FileQuarter
                Case "Q1"
                    QrtNo = 1
                Case "Q2"
                    QrtNo = 2
                Case "Q3"
                    QrtNo = 3
                Case "Q4"
                    QrtNo = 4
            End Select
            ' With an empty ddmaster no lookup is made. DeducteeCodeNew and AutoNumber stay 0, and
            ' the line goes straight to the in-import search below.
            If ddmaster.Tables(0).Rows.Count = 0 Then
                ' Setting DeducteeID to empty sends the line to the in-import search later, so
                ' against an empty ddmaster every deductee is either found among earlier lines or
                ' created fresh.
                DeducteeID = ""
            Else
                ' For these three PAN placeholder values, a PAN reference number in field 11, when
                ' present, is added to the match. Without it, every deductee sharing a name and a
                ' placeholder would resolve to the same row. A real PAN is matched on name and PAN
                ' only.
                If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then
                    ' Field 11 holds the PAN reference number. New master rows store it in
                    ' PanRefNumber, so the condition added here can match deductees created with
                    ' the same reference.
                    If emitems(11) <> "" Then
                        ' Apostrophes in the name are doubled because DataTable.Select treats a
                        ' single quote as the end of a string literal. The name is also passed
                        ' through ReplaceExtraSpaces, so the stored FirstName must have been
                        ' normalised the same way to match.
                        alldr = ddmaster.Tables(0).Select("FirstName='" & ReplaceExtraSpaces(emitems(12).Replace("'", "''")) & "' and PAN='" & emitems(9) & "' and PanRefNumber='" & emitems(11) & "'")
                    Else
                        ' With no reference number on the record, the PanRefNumber condition is
                        ' dropped. The filter then matches a stored row with this name and
                        ' placeholder whatever its stored reference number is, including a row
                        ' that has one.
                        alldr = ddmaster.Tables(0).Select("FirstName='" & ReplaceExtraSpaces(emitems(12).Replace("'", "''")) & "' and PAN='" & emitems(9) & "' ")
                    End If
                Else
                    ' Field 12 is compared as the deductee's first name and field 9 as the PAN.
                    ' The same three-way choice of filter is repeated for DeducteeMaster and
                    ' DeducteeMasterRevised below, so a change here needs the same change there.
                    alldr = ddmaster.Tables(0).Select("FirstName='" & ReplaceExtraSpaces(emitems(12).Replace("'", "''")) & "' and PAN='" & emitems(9) & "'")
                End If
                ' When several rows match, the first one returned is used. AutoNumber falls back
                ' to 0 when the stored value is DBNull.
                If alldr.Length > 0 Then
                    ' A non-empty DeducteeID sends the method down the existing-deductee route
                    ' near the end of the deductee section. That route never adds to
                    ' DeducteeMaster and adds at most one DeducteeMasterRevised row per quarter.
                    DeducteeID = alldr(0).Item("DeducteeID")
                    ' With Option Strict Off the stored code is converted to Int64 on assignment.
                    ' A DBNull code throws, and the outer handler logs it and returns False. This
                    ' method has added no rows at this point, so nothing is left behind.
                    DeducteeCodeNew = alldr(0).Item("DeducteeCode")
                    AutoNumber = IIf(IsDBNull(alldr(0).Item("AutoNumber")), 0, alldr(0).Item("AutoNumber"))
                Else
                    ' These resets repeat the variables' defaults. They make the unmatched case
                    ' explicit: no ID, code 0 and AutoNumber 0.
                    DeducteeID = ""
                    DeducteeCodeNew = 0
                    AutoNumber = 0
                End If
            End If
            'selecting reference id
            AddRowWithPrimaryKey(DatasetFVU.Tables("DeducteeTransactions2013"), "Transactionid")
            ' The challan is looked up by the Double that Val returns for the challan sequence
            ' number in field 3. A Hashtable matches a boxed Double only against a Double key, so
            ' entries must have been stored under Double keys. A missing key gives Nothing, which
            ' Convert.ToString turns into an empty string. The transaction is then stored with an
            ' empty ChallanID.
            ChallanID = Convert.ToString(ChallanHash.Item(Val(emitems(3))))
            ' curIndex is taken as the last row, which relies on AddRowWithPrimaryKey appending
            ' the new row at the end of the table.
            curIndex = DatasetFVU.Tables("DeducteeTransactions2013").Rows.Count - 1
            ' DeducteeID may still be empty here. The in-import search further down overwrites
            ' this column with an ID found in DeducteeMaster or created for a new master row.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DeducteeID") = DeducteeID
            'transactionID
            TransactionID = System.Guid.NewGuid.ToString()
            ' The revised row written below takes this same TransactionID, so a current row and
            ' its revised twin can be matched by this value.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("transactionID") = TransactionID
            ' For 24Q and 138 the deductee type comes from EmployeeType rather than field 7. Later
            ' assignments of DDTypeT test only for 24Q, so for form 138 this value is replaced
            ' with field 7 further down.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DDTypeT") = IIf(formcode <> "24Q" And formcode <> "138", emitems(7), EmployeeType)
            'deductee name
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DDNameT") = ReplaceExtraSpaces(emitems(12).Replace("'", "''"))
            ' Field 31 may be missing on a short record, or may not fit the column. Either way the
            ' failure is swallowed and PanCountUpdate keeps its default. An empty field is stored
            ' as 0.
            Try
                ' IIf evaluates both arms, so on a record with fewer than 32 fields emitems(31)
                ' throws even where the empty-string test would pick 0. Otherwise the field text
                ' is stored and the column converts it. The same guarded assignment appears for
                ' both rows and is repeated several times below.
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
            Catch ex As Exception
            End Try
            ' Mid takes the characters after the "Q": "Q3" gives "3", stored as 3. A FileQuarter
            ' with no digit there makes CInt throw, and the outer handler ends the line.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DDqtr") = CInt(Mid(FileQuarter, 2, 2))
            ' Text imports carry fields one position earlier than other sources. For example, the
            ' section is field 32 in a text import and field 33 otherwise, and the fields that
            ' follow shift the same way.
            If IsFVUImportFromTXT Then
                ' The section and certificate fields are written here for the first time and
                ' rewritten in later passes. The values stored in the end are the ones from the
                ' last pass.
                Select Case formcode
                    ' 24Q and 138 carry no certificate number, remittance or country fields on
                    ' this row. The certificate number is stored blank, and only the section and
                    ' the record flag are taken.
                    Case "24Q", "138"
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(32))
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = ""
                        ' FVUMode takes the record flag from field 5, the same field that fills
                        ' RecordFlag on the transaction and master rows.
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                    Case Else
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(32))
                        ' Fields 33 to 37 are read without a guard. A text-import record for these
                        ' forms must have at least 38 fields to pass this block. Because the
                        ' annexure step later reads field 38 for all forms other than 24Q, such
                        ' records in fact need 39 fields.
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = emitems(33)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSDTAARate") = emitems(34)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Natureofremittance") = emitems(35)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("UNIACKNO") = emitems(36)
                        ' A country value longer than three characters is stored as blank.
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CountryMade") = IIf(emitems(37).Length > 3, "", emitems(37))
                        ' Forms 27Q and 144 do not take the record flag into FVUMode.
                        If formcode <> "27Q" And formcode <> "144" Then
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                        End If
                        ' Fields 39 to 42 are optional trailing fields. A short record throws on
                        ' the first missing index, and the rest of this block, including the
                        ' residency fields, is skipped without error.
                        Try
                            ' Here fields 39 to 42 feed e-mail, TIN, address and contact in that
                            ' order. New master rows from a text import read the same fields in a
                            ' different order further down.
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("EmailID") = emitems(39)
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DedTIN") = emitems(40)
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DedAddress") = emitems(41)
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DedContact") = emitems(42)
                            ' Residency data exists only for 27EQ from financial year 2017. A text
                            ' import stores field 30 as given. The other source below reads field
                            ' 31, where "0" means resident (Y) and anything else means N.
                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("IsDeducteeResident") = emitems(30)
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                            End If
                        Catch ex As Exception

                        End Try
                End Select
            Else
                Select Case formcode
                    Case "24Q", "138"
                        ' In this non-text branch the section comes from field 33, one position
                        ' after the text-import branch, and each following field shifts by one as
                        ' well.
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = ""
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                    Case Else
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = emitems(34)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSDTAARate") = emitems(35)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Natureofremittance") = emitems(36)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("UNIACKNO") = emitems(37)
                        ' Same country rule as the text branch: a value longer than three
                        ' characters is stored as blank. Here it is read from field 38.
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CountryMade") = IIf(emitems(38).Length > 3, "", emitems(38))
                        If formcode <> "27Q" And formcode <> "144" Then
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                        End If
                        Try
                            ' A record with fewer than 40 fields throws at the first read, so the
                            ' residency fields below are also left unset for that line.
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("EmailID") = emitems(39)
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DedTIN") = emitems(40)
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DedAddress") = emitems(41)
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DedContact") = emitems(42)
                            ' In this branch form 143 is treated like 27EQ; the text-import branch
                            ' above checks 27EQ only.
                            If (formcode = "27EQ" Or formcode = "143") And FileFinYear > 2016 Then
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                            End If
                        Catch ex As Exception

                        End Try
                End Select
            End If
            ' The revised table gets a parallel row for the same transaction. Its row count must
            ' stay equal to DeducteeTransactions2013's, since curIndex is reused for both.
            AddRowWithPrimaryKey(DatasetFVU.Tables("DeducteeTransactionsRevised"), "TransactionId")
            ' From here on curIndex is the last row of DeducteeTransactionsRevised. The rest of
            ' the method also uses it to address DeducteeTransactions2013, ChallanTranSerial and
            ' ChallanTranSerialRevised. That only lands on the same transaction while each of
            ' these tables gains exactly one row per imported line, so their row counts stay
            ' equal. A row added to any one of them by another path would shift every later write
            ' onto a different record.
            curIndex = DatasetFVU.Tables("DeducteeTransactionsRevised").Rows.Count - 1
            ' The revised row gets the same, possibly empty, DeducteeID and the same TransactionID
            ' as the current row. Both are updated together if the deductee is found or created
            ' below.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DeducteeID") = DeducteeID
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("transactionID") = TransactionID
            ' As on the current row, 24Q and 138 take EmployeeType here. Later writes to the
            ' revised DDTypeT test only for 24Q, so a 138 row ends up with field 7.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DDTypeT") = IIf(formcode <> "24Q" And formcode <> "138", emitems(7), EmployeeType)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DDNameT") = ReplaceExtraSpaces(emitems(12).Replace("'", "''"))
            Try
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
            Catch ex As Exception

            End Try
            ' PanNoRv, the PAN from field 9, is written to the revised transaction row only. This
            ' method gives the current row no PAN column.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PanNoRv") = emitems(9)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DDqtr") = CInt(Mid(FileQuarter, 2, 2))
            ' Unlike the current row, the revised row's contact fields are written for every form,
            ' 24Q and 138 included, in this guarded block of their own.
            Try
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("EmailID") = emitems(39)
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DedTIN") = emitems(40)
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DedAddress") = emitems(41)
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DedContact") = emitems(42)
                ' This block checks only 27EQ, while the per-form block below also accepts 143.
                If formcode = "27EQ" And FileFinYear > 2016 Then
                    ' The residency fields follow the import source: a text import stores field 30
                    ' as given, and other sources turn field 31 into Y for "0" and N otherwise.
                    If IsFVUImportFromTXT Then
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("IsDeducteeResident") = emitems(30)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                    Else
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                    End If
                End If
            Catch ex As Exception

            End Try
            ' For 24Q and 138 the revised section code is taken from field 33 for both import
            ' sources. For other forms it follows the text-import offset.
            Select Case formcode
                Case "24Q", "138"
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = ""
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                Case Else
                    ' For forms other than 24Q and 138 the revised section fields follow the
                    ' import source's offset, matching the current row written above.
                    If IsFVUImportFromTXT Then
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(32))
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = emitems(33)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSDTAARate") = emitems(34)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Natureofremittance") = emitems(35)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("UNIACKNO") = emitems(36)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CountryMade") = IIf(emitems(37).Length > 3, "", emitems(37))
                    Else
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = emitems(34)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSDTAARate") = emitems(35)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Natureofremittance") = emitems(36)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("UNIACKNO") = emitems(37)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CountryMade") = IIf(emitems(38).Length > 3, "", emitems(38))
                    End If
                    ' As on the current row, 27Q and 144 take no FVUMode from field 5 in this
                    ' block.
                    If formcode <> "27Q" And formcode <> "144" Then
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                    End If
                    ' This residency block sits outside any Try. Reaching it already needs field
                    ' 38 (or 37 for text), so fields 30 to 32 are present by then.
                    If (formcode = "27EQ" Or formcode = "143") And FileFinYear > 2016 Then
                        If IsFVUImportFromTXT Then
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("IsDeducteeResident") = emitems(30)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                        Else
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                        End If
                    End If
            End Select
            ' An empty DeducteeID means the deductee was not found in ddmaster, or ddmaster had no
            ' rows. The search then moves to DeducteeMaster in DatasetFVU, which holds deductees
            ' created earlier in this same import. A hit links to that row; a miss creates a new
            ' deductee.
            If DeducteeID = "" Then
                ' The in-import search uses the same name, PAN and reference-number rules as the
                ' ddmaster lookup. A deductee created by an earlier line is therefore found by the
                ' very keys it was stored with: FirstName, PAN and PanRefNumber.
                If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then
                    If emitems(11) <> "" Then
                        alldr = DatasetFVU.Tables("DeducteeMaster").Select("FirstName='" & ReplaceExtraSpaces(emitems(12).Replace("'", "''")) & "' and PAN='" & emitems(9) & "' and PanRefNumber='" & emitems(11) & "'")
                    Else
                        alldr = DatasetFVU.Tables("DeducteeMaster").Select("FirstName='" & ReplaceExtraSpaces(emitems(12).Replace("'", "''")) & "' and PAN='" & emitems(9) & "' ")
                    End If
                Else
                    alldr = DatasetFVU.Tables("DeducteeMaster").Select("FirstName='" & ReplaceExtraSpaces(emitems(12).Replace("'", "''")) & "' and PAN='" & emitems(9) & "'")
                End If
                ' A hit means an earlier line of this import created the deductee. No new master
                ' row is added, and DeducteeCode and DeducteeAutonumber are not advanced on this
                ' path.
                If alldr.Length > 0 Then
                    ' This row was found among deductees created earlier in the current import.
                    ' The transaction rows are re-pointed at it in place of the empty ID written
                    ' above.
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DeducteeID") = alldr(0).Item("DeducteeID")
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DDTypeT") = IIf(formcode <> "24Q", emitems(7), EmployeeType)
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DDNameT") = ReplaceExtraSpaces(emitems(12).Replace("'", "''"))
                    Try
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
                    Catch ex As Exception
                    End Try
                    ' The revised master row is found by DeducteeID and its position taken with
                    ' IndexOf. This relies on every DeducteeMaster row created in this import
                    ' having a DeducteeMasterRevised twin with the same ID, which the new-deductee
                    ' branch below creates. Without one, indexing the empty Select result throws
                    ' and the outer handler ends the line.
                    curBookIndex = DatasetFVU.Tables("DeducteeMasterRevised").Rows.IndexOf(DatasetFVU.Tables("DeducteeMasterRevised").Select("DeducteeID='" & alldr(0).Item("DeducteeID").ToString & "'")(0))
                    ' The found revised master row is updated in place with this line's record
                    ' flag, and its PAN-update and name flags are cleared.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curBookIndex).Item("RecordFlag") = emitems(5)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curBookIndex).Item("PanUpdateFlag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curBookIndex).Item("DNameFlag") = ""
                    ' Quarter is overwritten with the current file's quarter, so the revised
                    ' master row reflects the latest line that used it.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curBookIndex).Item("Quarter") = QrtNo
                    ' Residency on the revised master row is refreshed only for 27EQ, with the
                    ' same field rules as the transaction rows.
                    If formcode = "27EQ" And FileFinYear > 2016 Then
                        If IsFVUImportFromTXT Then
                            DatasetFVU.Tables("DeducteeMasterRevised").Rows(curBookIndex).Item("IsDeducteeResident") = emitems(30)
                            DatasetFVU.Tables("DeducteeMasterRevised").Rows(curBookIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                        Else
                            DatasetFVU.Tables("DeducteeMasterRevised").Rows(curBookIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                            DatasetFVU.Tables("DeducteeMasterRevised").Rows(curBookIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                        End If
                    End If
                    ' Both transaction rows are re-pointed at the ID of the deductee created
                    ' earlier in the import, replacing the empty value written at the start.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DeducteeID") = alldr(0).Item("DeducteeID")
                    ' RecordFlag on the revised row is set here for this path. The shared step
                    ' near the end sets it again from the same field 5 on every path.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("RecordFlag") = emitems(5)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DDTypeT") = IIf(formcode <> "24Q", emitems(7), EmployeeType)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DDNameT") = ReplaceExtraSpaces(emitems(12).Replace("'", "''"))
                    Try
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
                    Catch ex As Exception
                    End Try
                    ' The quarter digit is rewritten on the current row. The value is the same as
                    ' before, because FileQuarter does not change within the call.
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DDqtr") = CInt(Mid(FileQuarter, 2, 2))
                    ' The section-dependent fields are written again with the same source offsets
                    ' as before. The last block that writes them, further down, determines the
                    ' stored values.
                    If IsFVUImportFromTXT Then
                        Select Case formcode
                            Case "24Q"
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(32))
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = ""
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                            Case Else
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(32))
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = emitems(33)
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSDTAARate") = emitems(34)
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Natureofremittance") = emitems(35)
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("UNIACKNO") = emitems(36)
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CountryMade") = IIf(emitems(37).Length > 3, "", emitems(37))
                                If formcode <> "27Q" Then
                                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                                End If
                                If formcode = "27EQ" And FileFinYear > 2016 Then
                                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("IsDeducteeResident") = emitems(30)
                                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                                End If
                        End Select
                        Select Case formcode
                            Case "24Q"
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = ""
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                            Case Else
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(32))
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = emitems(33)
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSDTAARate") = emitems(34)
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Natureofremittance") = emitems(35)
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("UNIACKNO") = emitems(36)
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CountryMade") = IIf(emitems(37).Length > 3, "", emitems(37))
                                If formcode <> "27Q" Then
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                                End If
                                If formcode = "27EQ" And FileFinYear > 2016 Then
                                    ' On the revised row of a text import the residency flag is
                                    ' trimmed before storing, while the current row above stores
                                    ' field 30 as read.
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("IsDeducteeResident") = Trim(emitems(30))
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                                End If
                        End Select
                    Else
                        Select Case formcode
                            Case "24Q"
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = ""
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                            Case Else
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = emitems(34)
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSDTAARate") = emitems(35)
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Natureofremittance") = emitems(36)
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("UNIACKNO") = emitems(37)
                                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CountryMade") = IIf(emitems(38).Length > 3, "", emitems(38))
                                If formcode <> "27Q" Then
                                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                                End If
                                If formcode = "27EQ" And FileFinYear > 2016 Then
                                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                                End If
                        End Select
                        Select Case formcode
                            Case "24Q"
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = ""
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                            Case Else
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = emitems(34)
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSDTAARate") = emitems(35)
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Natureofremittance") = emitems(36)
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("UNIACKNO") = emitems(37)
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CountryMade") = IIf(emitems(38).Length > 3, "", emitems(38))
                                If formcode <> "27Q" Then
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                                End If
                                If formcode = "27EQ" And FileFinYear > 2016 Then
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                                End If
                        End Select
                    End If
                    ' PanNoRv and DDqtr on the revised row are rewritten with the same values
                    ' written earlier.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PanNoRv") = emitems(9)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DDqtr") = CInt(Mid(FileQuarter, 2, 2))
                Else
                    'not a deductee
                    AddRowWithPrimaryKey(DatasetFVU.Tables("DeducteeMaster"), "DeducteeID")
                    ' The master row was appended just above. This new ID is written to both
                    ' master tables and both transaction rows so that they all refer to the same
                    ' deductee.
                    DeducteeID = System.Guid.NewGuid.ToString()
                    ' Field 7 "2" maps to recipient type 0 and "1" maps to 2. recipienttype is not
                    ' local, so any other value leaves whatever an earlier line set.
                    If emitems(7) = CStr(2) Then
                        recipienttype = 0
                    End If
                    If emitems(7) = CStr(1) Then
                        recipienttype = 2
                    End If

                    ' From financial year 2023, outside 24Q, both the recipient type and
                    ' DeducteeCode come from field 7. A non-numeric field 7 makes CInt throw, and
                    ' the outer handler ends the line with the master row already added.
                    If FileFinYear >= 2023 And (formcode <> "24Q") Then
                        ' The type code from field 7 is first mapped by
                        ' RecipientTypeForConsoTxtImport and then converted by
                        ' GetRecipientCodeFromType. The result replaces the 0 or 2 chosen just
                        ' above, and is what RecptType receives on both master rows.
                        recipienttype = General.GetRecipientCodeFromType(General.RecipientTypeForConsoTxtImport(CInt(emitems(7))))
                        ' Before 2023 DeducteeCode runs as a counter: a counter of 5 gives this
                        ' deductee code 5 and leaves 6 for the next new one. From 2023 it is reset
                        ' from field 7 for every new deductee, so the increment below has no
                        ' lasting effect.
                        DeducteeCode = CInt(emitems(7))
                    End If
                    ' Only the current transaction row gets the new ID here. The revised row is
                    ' re-pointed after the revised master row is appended.
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DeducteeID") = DeducteeID
                    ' curBookIndex is set to the row appended to DeducteeMaster for this new
                    ' deductee.
                    curBookIndex = DatasetFVU.Tables("DeducteeMaster").Rows.Count - 1
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DeducteeID") = DeducteeID
                    ' The PAN is stored exactly as in field 9, so a placeholder value is stored
                    ' too and serves as a match key for later lines of the import.
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("PAN") = emitems(9)
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("Designation") = "Not available"
                    ' FirstName is stored normalised but with apostrophes left single. The lookups
                    ' double them only for the Select syntax, so a name with an apostrophe still
                    ' matches on a later line.
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("FirstName") = ReplaceExtraSpaces(emitems(12))
                    ' Orgid comes from the caller and is written on master and transaction rows
                    ' alike.
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("Orgid") = Orgid
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DeducteeCode") = DeducteeCode
                    ' No employee code of its own in the file: known by its Sr. No. (EMPCODE), as on the deductee form, for the Annexure II import.
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("EMPCODE") = DeducteeCode
                    Try
                        ' The PAN-valid flag is stored as the text "True" or "False", with "True"
                        ' only when field 30 is exactly "Y".
                        DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("Panvalidflag") = IIf(emitems(30) = "Y", "True", "False")
                        ' The PAN count starts at 0 for every new master row, whatever field 31
                        ' holds on the transaction.
                        DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("PanCountUpdate") = CInt("0")
                    Catch ex As Exception
                    End Try
                    ' The master row takes the record flag from field 5, and the PAN-update and
                    ' name flags start blank.
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("RecordFlag") = emitems(5)
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("PanUpdateFlag") = ""
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DNameFlag") = ""
                    Try
                        ' The contact fields are ordered differently in a text import: e-mail 38,
                        ' contact 39, address 40, TIN 41. The other source uses e-mail 39, TIN 40,
                        ' address 41, contact 42.
                        If IsFVUImportFromTXT Then
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("EmailID") = emitems(38)
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DedTIN") = emitems(41)
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DedAddress") = emitems(40)
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DedContact") = emitems(39)
                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                If IsFVUImportFromTXT Then
                                    ' In a text import this first pass stores residency from
                                    ' fields 29 and 30. The second contact pass further down
                                    ' rewrites them from fields 30 and 31, and that pass decides
                                    ' the stored values.
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("IsDeducteeResident") = Trim(emitems(29))
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("PermanentEstablishment") = Trim(emitems(30))
                                Else
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(30)) = "0", "Y", "N")
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                                End If
                            End If
                        Else
                            ' Non-text sources fill the master contact fields from fields 39 to
                            ' 42, the same order used on the transaction rows.
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("EmailID") = emitems(39)
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DedTIN") = emitems(40)
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DedAddress") = emitems(41)
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DedContact") = emitems(42)
                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                If IsFVUImportFromTXT Then
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("IsDeducteeResident") = Trim(emitems(30))
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                                Else
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                                End If
                            End If
                        End If

                    Catch ex As Exception

                    End Try
                    'Adding row the book table
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows.Add()
                    ' The revised transaction row is re-pointed at the new deductee, and a
                    ' matching revised master row is built with the same ID, code and AutoNumber.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DeducteeID") = DeducteeID
                    ' Rows.Add() with no values appends a row holding column defaults, unlike the
                    ' AddRowWithPrimaryKey call used for DeducteeMaster. curRevBookIndex relies on
                    ' that row being last.
                    curRevBookIndex = DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1
                    ' The revised master row takes the same GUID as the master row, which lets a
                    ' later line's in-import hit find it by DeducteeID.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DeducteeID") = DeducteeID
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("PAN") = emitems(9)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Designation") = "Not available"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("FirstName") = ReplaceExtraSpaces(emitems(12))
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Orgid") = Orgid
                    ' Both master rows take the same DeducteeCode, before the counter moves on
                    ' further down.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DeducteeCode") = DeducteeCode
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("RecordFlag") = emitems(5)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("PanUpdateFlag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DNameFlag") = ""
                    Try
                        ' The PAN-valid flag follows the same rule as on the master row: the text
                        ' "True" only for field 30 equal to "Y".
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Panvalidflag") = IIf(emitems(30) = "Y", "True", "False")
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("PanCountUpdate") = CInt("0")
                    Catch ex As Exception
                    End Try
                    ' The revised master row is tagged with this file's quarter. That lets later
                    ' lines for the same deductee find it through the Quarter filter.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Quarter") = QrtNo
                    ' The code is advanced only after both master rows have taken the current
                    ' value, so the two copies always agree.
                    DeducteeCode = DeducteeCode + 1
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DeducteeID") = DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DeducteeID")
                    ' The created and updated stamps use the current user and the local clock at
                    ' the moment of import.
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("Createdby") = currentuser
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("Createdon") = Now
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("Lastupdatedby") = currentuser
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("LastUpdatedOn") = Now
                    ' DeducteeType on the master row is EmployeeType for every form. The
                    ' transaction rows use field 7 outside 24Q.
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DeducteeType") = EmployeeType
                    ' State and RecptType come from class-level values. recipienttype may still
                    ' hold what an earlier line set when field 7 is neither "1" nor "2" before
                    ' 2023.
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("State") = stateID
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("RecptType") = recipienttype
                    ' PanRefNumber is stored from field 11, so a later line with a placeholder PAN
                    ' and the same reference number matches this row through the three-condition
                    ' filter.
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("PanRefNumber") = emitems(11)
                    ' DeducteeAutonumber is advanced only after both master rows are stamped, so
                    ' they share one number.
                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("AutoNumber") = DeducteeAutonumber
                    Try
                        ' This second contact and residency pass decides the values stored on the
                        ' master row. In a text import it writes residency from fields 30 and 31.
                        If IsFVUImportFromTXT Then
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("EmailID") = emitems(38)
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DedTIN") = emitems(41)
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DedAddress") = emitems(40)
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DedContact") = emitems(39)
                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                If IsFVUImportFromTXT Then
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("IsDeducteeResident") = Trim(emitems(30))
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                                Else
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                                End If
                            End If
                        Else
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("EmailID") = emitems(39)
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DedTIN") = emitems(40)
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DedAddress") = emitems(41)
                            DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("DedContact") = emitems(42)
                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                If IsFVUImportFromTXT Then
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("IsDeducteeResident") = Trim(emitems(30))
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                                Else
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                    DatasetFVU.Tables("DeducteeMaster").Rows(curBookIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DeducteeID") = DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DeducteeID")
                    ' The revised master row gets the same audit stamps, type, state, recipient
                    ' type and reference number as the master row.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Createdby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Createdon") = Now
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Lastupdatedby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("LastUpdatedOn") = Now
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DeducteeType") = EmployeeType
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("State") = stateID
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("RecptType") = recipienttype
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("PanRefNumber") = emitems(11)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("AutoNumber") = DeducteeAutonumber
                    ' The revised master row is tagged with this file's quarter. That is the value
                    ' the existing-deductee route filters on.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Quarter") = QrtNo
                    Try
                        ' The revised master row reads its contact fields from fields 39 to 42 in
                        ' this order for both import sources.
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("EmailID") = emitems(39)
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DedTIN") = emitems(40)
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DedAddress") = emitems(41)
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DedContact") = emitems(42)
                        If formcode = "27EQ" And FileFinYear > 2016 Then
                            If IsFVUImportFromTXT Then
                                DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("IsDeducteeResident") = Trim(emitems(30))
                                DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                            Else
                                DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    ' Each new deductee consumes one AutoNumber. Lines that reuse an existing
                    ' deductee do not advance it.
                    DeducteeAutonumber = DeducteeAutonumber + 1
                End If
            Else
                ' The deductee already exists in ddmaster. A revised master row is wanted once per
                ' quarter, so the lookup adds the condition Quarter = QrtNo to the name and PAN
                ' match.
                If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then
                    If emitems(11) <> "" Then
                        alldr = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & ReplaceExtraSpaces(emitems(12).Replace("'", "''")) & "' and PAN='" & emitems(9) & "' and PanRefNumber='" & emitems(11) & "'  and Quarter=" & QrtNo & " ")
                    Else
                        alldr = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & ReplaceExtraSpaces(emitems(12).Replace("'", "''")) & "' and PAN='" & emitems(9) & "'  and Quarter=" & QrtNo & "  ")
                    End If
                Else
                    ' A deductee that has revised rows only for another quarter does not match
                    ' here, so it gets a new revised master row for this quarter.
                    alldr = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & ReplaceExtraSpaces(emitems(12).Replace("'", "''")) & "' and PAN='" & emitems(9) & "'  and Quarter=" & QrtNo & "  ")
                End If
                ' An existing revised master row for this quarter is left unchanged. Only a
                ' missing one is created below, so repeated lines for the same deductee in one
                ' quarter add a single revised master row.
                If alldr.Length > 0 Then
                Else
                    ' The recipient type worked out here goes only into the revised master row
                    ' built below. No DeducteeMaster row is written on this path.
                    If emitems(7) = CStr(2) Then
                        recipienttype = 0
                    End If
                    If emitems(7) = CStr(1) Then
                        recipienttype = 2
                    End If

                    If FileFinYear >= 2023 And (formcode <> "24Q") Then
                        recipienttype = General.GetRecipientCodeFromType(General.RecipientTypeForConsoTxtImport(CInt(emitems(7))))
                        DeducteeCode = CInt(emitems(7))
                    End If
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows.Add()
                    ' The revised transaction row already carries this ddmaster ID from the start
                    ' of the method. This assignment leaves it unchanged.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DeducteeID") = DeducteeID
                    curRevBookIndex = DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1
                    ' The new revised master row uses the ddmaster ID, so it refers to the
                    ' existing deductee rather than to a new one.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DeducteeID") = DeducteeID
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("PAN") = emitems(9)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Designation") = "Not available"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("FirstName") = ReplaceExtraSpaces(emitems(12))
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Orgid") = Orgid
                    ' The new revised row keeps the code and AutoNumber of the existing master row
                    ' read at the top (DeducteeCodeNew, AutoNumber). The running counters are not
                    ' advanced on this path.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DeducteeCode") = DeducteeCodeNew
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("RecordFlag") = emitems(5)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("PanUpdateFlag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DNameFlag") = ""
                    Try
                        ' The PAN-valid flag and count start the same way as for new deductees.
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Panvalidflag") = IIf(emitems(30) = "Y", "True", "False")
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("PanCountUpdate") = CInt("0")
                    Catch ex As Exception
                    End Try
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DeducteeID") = DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DeducteeID")
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Createdby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Createdon") = Now
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Lastupdatedby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("LastUpdatedOn") = Now
                    ' The type, state and recipient type come from the current class-level values,
                    ' not from the ddmaster row.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DeducteeType") = EmployeeType
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("State") = stateID
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("RecptType") = recipienttype
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("PanRefNumber") = emitems(11)
                    ' AutoNumber came from the existing ddmaster row, with DBNull read as 0.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("AutoNumber") = AutoNumber
                    ' Tagging the row with QrtNo is what makes a later line of the same quarter
                    ' hit the Select above and skip creating another revised row.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("Quarter") = QrtNo
                    Try
                        ' Contact fields come from fields 39 to 42. A shorter record throws at the
                        ' first missing index and skips the residency block without error.
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("EmailID") = emitems(39)
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DedTIN") = emitems(40)
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DedAddress") = emitems(41)
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("DedContact") = emitems(42)
                        If formcode = "27EQ" And FileFinYear > 2016 Then
                            If IsFVUImportFromTXT Then
                                DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("IsDeducteeResident") = Trim(emitems(30))
                                DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                            Else
                                DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                DatasetFVU.Tables("DeducteeMasterRevised").Rows(curRevBookIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
            ' ChallanID is empty here when the challan sequence had no entry in ChallanHash.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("ChallanID") = ChallanID
            ' The transaction row takes the caller's Orgid and the challan ID found at the top.
            ' Both revised and current rows receive the same pair.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Orgid") = Orgid
            Select Case formcode
                Case "24Q"
                    ' The annexure for 24Q comes from field 34. Other forms keep field 38 only
                    ' when it has 36 characters, the length of a hyphenated GUID string; any other
                    ' length is stored as blank.
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Annuxre") = emitems(34)
                    ' FVUMode is written again for 24Q from the record flag in field 5.
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                Case Else
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Annuxre") = IIf(emitems(38).Length = 36, emitems(38), "")
                    ' Here only 27Q is excluded from FVUMode. A 144 row gets the record flag in
                    ' this step, although the earlier blocks left it unset.
                    If formcode <> "27Q" Then
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                    End If
                    ' The residency fields of the current row are rewritten with the same
                    ' source-dependent rules as before.
                    If formcode = "27EQ" And FileFinYear > 2016 Then
                        If IsFVUImportFromTXT Then
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("IsDeducteeResident") = Trim(emitems(30))
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                        Else
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                        End If
                    End If
            End Select

            ' The source line number and the challan and deductee sequence numbers are kept so
            ' each row can be traced back to its position in the file.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DD_Fvu_lineno") = emitems(0)
            ' Field 0 is the line number, field 3 the challan sequence (also the ChallanHash key)
            ' and field 4 the deductee sequence.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DD_FVU_ch_sequenceno") = emitems(3)
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DD_FVU_dd_sequenceno") = emitems(4)
            ' RecordFlag on the current row comes from field 5, as do FVUMode and the master rows'
            ' RecordFlag.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("RecordFlag") = emitems(5)

            Try
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
            Catch ex As Exception

            End Try
            ' Bookentry is first written as text. The assignment further down, from the same
            ' field, replaces it with a Boolean.
            If emitems(27) = "Y" Then
                ' Bookentry here is text. Any field 27 value other than "Y", blank included, gives
                ' "FALSE".
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Bookentry") = "TRUE"
            Else
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Bookentry") = "FALSE"
            End If
            ' Finyear is the whole file's financial year, not a value from the record.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Finyear") = FileFinYear
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DDTypeT") = IIf(formcode <> "24Q", emitems(7), EmployeeType)
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DDNameT") = ReplaceExtraSpaces(emitems(12).Replace("'", "''"))
            ' The revised row takes the same ChallanID and Orgid as the current row, so both rows
            ' point to the same challan.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("ChallanID") = ChallanID
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Orgid") = Orgid
            Select Case formcode
                Case "24Q"
                    ' As on the current row, 24Q takes field 34 as its annexure, and other forms
                    ' keep field 38 only when it is 36 characters long.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Annuxre") = emitems(34)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                Case Else
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Annuxre") = IIf(emitems(38).Length = 36, emitems(38), "")
                    If formcode <> "27Q" Then
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                    End If
                    If formcode = "27EQ" And FileFinYear > 2016 Then
                        If IsFVUImportFromTXT Then
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("IsDeducteeResident") = Trim(emitems(30))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                        Else
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                        End If
                    End If
            End Select
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DD_Fvu_lineno") = emitems(0)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DD_FVU_ch_sequenceno") = emitems(3)
            ' The revised row keeps the same line and sequence numbers as the current row, so the
            ' pair traces back to the same source line.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DD_FVU_dd_sequenceno") = emitems(4)
            ' The return version is set to 0 on the revised row only.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DD_fvu_returnver") = 0
            ' The revised RecordFlag is set here on every path, whatever the deductee branch wrote
            ' before.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("RecordFlag") = emitems(5)

            Try
                ' Same guarded PAN count as on the current row. A missing field 31 leaves the
                ' column's default.
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
            Catch ex As Exception

            End Try
            If emitems(27) = "Y" Then
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Bookentry") = "TRUE"
            Else
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Bookentry") = "FALSE"
            End If
            ' The revised row gets the same financial year, type, name and PAN as the current row.
            ' DDTypeT again tests only for 24Q.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Finyear") = FileFinYear
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DDTypeT") = IIf(formcode <> "24Q", emitems(7), EmployeeType)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DDNameT") = ReplaceExtraSpaces(emitems(12).Replace("'", "''"))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PanNoRv") = emitems(9)



            ' The section fields are written a third time. Section code must be in place before
            ' the amount and rate rules below read it from the row.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DDqtr") = CInt(Mid(FileQuarter, 2, 2))
            If IsFVUImportFromTXT Then
                Select Case formcode
                    Case "24Q"
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(32))
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = ""
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                    Case Else
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(32))
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = emitems(33)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSDTAARate") = emitems(34)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Natureofremittance") = emitems(35)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("UNIACKNO") = emitems(36)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CountryMade") = IIf(emitems(37).Length > 3, "", emitems(37))
                        If formcode <> "27Q" Then
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                        End If
                        If formcode = "27EQ" And FileFinYear > 2016 Then
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("IsDeducteeResident") = Trim(emitems(30))
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                        End If
                End Select
                Select Case formcode
                    Case "24Q"
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = ""
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                    Case Else
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(32))
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = emitems(33)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSDTAARate") = emitems(34)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Natureofremittance") = emitems(35)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("UNIACKNO") = emitems(36)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CountryMade") = IIf(emitems(37).Length > 3, "", emitems(37))
                        If formcode <> "27Q" Then
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                        End If
                        If formcode = "27EQ" And FileFinYear > 2016 Then
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("IsDeducteeResident") = Trim(emitems(30))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                        End If
                End Select
            Else
                Select Case formcode
                    Case "24Q"
                        ' In the non-text branch this pass reads the section from field 33 for all
                        ' forms, the same offset used by the earlier passes.
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = ""
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                    Case Else
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = emitems(34)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSDTAARate") = emitems(35)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Natureofremittance") = emitems(36)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("UNIACKNO") = emitems(37)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CountryMade") = IIf(emitems(38).Length > 3, "", emitems(38))
                        If formcode <> "27Q" Then
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                        End If
                        If formcode = "27EQ" And FileFinYear > 2016 Then
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                        End If
                End Select
                Select Case formcode
                    Case "24Q"
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = ""
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                    Case Else
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = emitems(34)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSDTAARate") = emitems(35)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Natureofremittance") = emitems(36)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("UNIACKNO") = emitems(37)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CountryMade") = IIf(emitems(38).Length > 3, "", emitems(38))
                        If formcode <> "27Q" Then
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                        End If
                        If formcode = "27EQ" And FileFinYear > 2016 Then
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                        End If
                End Select
            End If
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DDqtr") = CInt(Mid(FileQuarter, 2, 2))
            chlnrow = DatasetFVU.Tables("HeadEntrytaxdeposit2013").Select("Challanid='" & ChallanID & "'")
            ' The amount split depends on the stored section code. Sections 92A and 92B copy the
            ' amounts and clear SurchargeCheck. Section 195 sets SurchargeCheck only when the
            ' surcharge amount exceeds 1,000,000. Every other section copies the amounts and
            ' clears SurchargeCheck. SHEC amount is always stored as 0.
            If FileFinYear >= 2005 Then
                ' The section is read back from the current row, so the amount rule follows the
                ' last section write, not field 32 or 33 directly. 92C is handled here together
                ' with 92A and 92B.
                If DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode").ToString = "92A" Or DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode").ToString = "92B" Or DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode").ToString = "92C" Then
                    ' MsgShown1 and MsgShown2 are not local, so each notice appears at most once
                    ' for the whole import rather than once per line, and only for financial year
                    ' 2007.
                    If MsgShown1 = False Then
                        ' MsgShown1 becomes True on the first 92A, 92B or 92C line whatever the
                        ' year. In a file for another year no notice is shown, and the flag stays
                        ' set for the rest of the import.
                        If FileFinYear = 2007 Then
                            ShowMessage("The Surcharge Amount will be shifted to TDS Amount", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        End If
                        MsgShown1 = True
                    End If
                    ' Fields 13, 14 and 15 are the TDS, surcharge and education cess amounts. Val
                    ' reads a blank or non-numeric field as 0.
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSAmtUser") = Val(emitems(13))
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeAmtUser") = Val(emitems(14))
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeCheck") = False
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("ECAmtUser") = Val(emitems(15))
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SHECAmtUser") = 0
                ElseIf DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode").ToString = "195" Then
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSAmtUser") = Val(emitems(13))
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeAmtUser") = Val(emitems(14))
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("ECAmtUser") = Val(emitems(15))
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SHECAmtUser") = 0
                    ' The surcharge is compared with 1000000 as a number. A surcharge of 1500000
                    ' gives True, and exactly 1000000 gives False because the test is strictly
                    ' greater.
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeCheck") = IIf(Val(emitems(14)) > 1000000, True, False)
                Else
                    ' MsgShown2 works like MsgShown1 for the sections handled by this Else.
                    If MsgShown2 = False Then
                        If FileFinYear = 2007 Then
                            ShowMessage("The total Amount of EC + SHEC + Surcharge will be shifted to TDS", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        End If
                        MsgShown2 = True
                    End If
                    ' Adding 0 and converting with CDbl leaves the Val result unchanged. Field 13
                    ' is stored as read.
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSAmtUser") = CDbl(Val(emitems(13)) + 0)
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeAmtUser") = Val(emitems(14))
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("ECAmtUser") = Val(emitems(15))
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SHECAmtUser") = 0
                    ' CBool(0) is False, the same value stored for 92A to 92C.
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeCheck") = CBool(0)
                End If
            End If
            'adding to the revised table


            If FileFinYear >= 2005 Then
                ' The revised row is tested against its own stored section code, which can differ
                ' from the current row's where the two rows took the section from different
                ' fields.
                If DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode").ToString = "92A" Or DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode").ToString = "92B" Or DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode").ToString = "92C" Then
                    If MsgShown1 = False Then
                        If FileFinYear = 2007 Then
                        End If
                        MsgShown1 = True
                    End If
                    ' The revised row receives the same amounts and SurchargeCheck as the current
                    ' row for these sections.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSAmtUser") = Val(emitems(13))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeAmtUser") = Val(emitems(14))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeCheck") = CBool(0)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("ECAmtUser") = Val(emitems(15))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SHECAmtUser") = 0

                ElseIf DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode").ToString = "195" Then
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSAmtUser") = Val(emitems(13))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeAmtUser") = Val(emitems(14))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("ECAmtUser") = Val(emitems(15))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SHECAmtUser") = 0
                    ' Same 1000000 threshold as on the current row: only a larger surcharge sets
                    ' the check.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeCheck") = IIf(Val(emitems(14)) > 1000000, True, False)

                Else
                    If MsgShown2 = False Then
                        If FileFinYear = 2007 Then
                        End If
                        MsgShown2 = True
                    End If
                    ' For other sections the revised row stores field 13 as read, matching the
                    ' value stored on the current row.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSAmtUser") = Val(emitems(13))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeAmtUser") = Val(emitems(14))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("ECAmtUser") = Val(emitems(15))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SHECAmtUser") = 0
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeCheck") = CBool(0)

                End If
            End If


            ' For financial years 2007 and 2008 the amounts are stored again, and any positive
            ' surcharge sets SurchargeCheck. A surcharge of 500 gives True, and 0 gives False.
            If FileFinYear = 2007 Or FileFinYear = 2008 Then
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSAmtUser") = Val(emitems(13))
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeAmtUser") = Val(emitems(14))
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("ECAmtUser") = Val(emitems(15))
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SHECAmtUser") = 0
                ' For 2007 and 2008 the threshold result holds only when the surcharge is 0 or
                ' negative, because any positive surcharge is turned to True on the next line.
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeCheck") = IIf(Val(emitems(14)) > 1000000, True, False)
                If Val(emitems(14)) > 0 Then DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeCheck") = "True"
            End If
            ' Field 16 fills both the user total and the total deducted or collected. Val reads a
            ' blank or non-numeric field as 0 rather than throwing.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TotalAmtUser") = Val(emitems(16))
            ' Field 16 fills both total columns. Fields 18, 20 and 21 fill the deposited tax,
            ' purchase value and payment amount, each read with Val.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TotalTaxDeductedorCollected") = Val(emitems(16))
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TotalTaxdeposited") = Val(emitems(18))
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TotalValueofPurchase") = Val(emitems(20))
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("PaymentAmount") = Val(emitems(21))
            ' From financial year 2020 on, for 26Q and 27Q with sections 94N, 4NC, 4NF or 9FT, the
            ' one-crore amount comes from a field that depends on the section. 94N reads field 42,
            ' 9FT reads 46 under 26Q and 47 otherwise, 4NC reads 45, and 4NF (the final Else)
            ' reads 44. The section is read from field 32 here for both import sources.
            If FileFinYear >= 2020 And (formcode = "26Q" Or formcode = "27Q") And (Trim(emitems(32)) = "94N" Or Trim(emitems(32)) = "4NC" Or Trim(emitems(32)) = "4NF" Or Trim(emitems(32)) = "9FT") Then
                If Trim(emitems(32)) = "94N" Then
                    ' These amount fields are read without a guard. A record that reaches this
                    ' block needs at least 43 fields for 94N, 45 for 4NF, 46 for 4NC, 47 for 9FT
                    ' under 26Q and 48 otherwise, or the outer handler ends the line.
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("AmtPaidExeedOneCrore") = Val(emitems(42))
                ElseIf Trim(emitems(32)) = "9FT" And formcode = "26Q" Then
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("AmtPaidExeedOneCrore") = Val(emitems(46))
                ElseIf Trim(emitems(32)) = "9FT" Then
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("AmtPaidExeedOneCrore") = Val(emitems(47))
                ElseIf Trim(emitems(32)) = "4NC" Then
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("AmtPaidExeedOneCrore") = Val(emitems(45))
                Else
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("AmtPaidExeedOneCrore") = Val(emitems(44))
                End If
                ' Field 43 holds the twenty-lakh amount for all four sections.
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("AmtPaidExeedTwentyLakh") = Val(emitems(43))
                ' Any positive value in field 44 sets IsNotFiledThreePreceeding, whatever the
                ' section. For 4NF the same field also fills the one-crore amount.
                If Val(emitems(44)) > 0 Then DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("IsNotFiledThreePreceeding") = "True"
            End If
            ' Field 22 is a date written as eight digits with no separators. Two slashes are
            ' inserted to make a date string: "01022023" becomes "01/02/2023". CDate parses this
            ' with the current culture's day and month order. A value too short for the second
            ' Insert, or one that does not parse, throws. The outer handler then ends this line
            ' with False, and the remaining amount, date and rate fields stay unset.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DateAmountPaid") = CDate(emitems(22).Insert(2, "/").Insert(5, "/"))
            ' A blank deduction date in field 23 falls back to the payment date from field 22.
            If Len(Trim(emitems(23))) < 1 Then
                ' A field 23 of spaces counts as blank because it is trimmed before the length
                ' test.
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DateTaxDeducted") = CDate(emitems(22).Insert(2, "/").Insert(5, "/"))
            Else
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DateTaxDeducted") = CDate(emitems(23).Insert(2, "/").Insert(5, "/"))
            End If
            ' BookEntry ends as a Boolean: True only when field 27 is "Y".
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("BookEntry") = IIf(emitems(27) = "Y", CBool(1), CBool(0))
            ' ReasonforNonDeduction is taken from field 29 as read, with no trimming.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("ReasonforNonDeduction") = emitems(29)
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Createdby") = currentuser
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Createdon") = Now
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Lastupdatedby") = currentuser
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("LastUpdatedOn") = Now
            ' FormCode stores the class-level form code, so every row from one import carries the
            ' same form.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FormCode") = formcode
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("LastUpdatedOn") = Now
            Try
                ' The PAN count is rewritten again with the same guarded value.
                DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
            Catch ex As Exception
            End Try

            ' For 2007 and 2008 the revised amounts and SurchargeCheck are rewritten with the same
            ' rules as the current row.
            If FileFinYear = 2007 Or FileFinYear = 2008 Then
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSAmtUser") = Val(emitems(13))
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeAmtUser") = Val(emitems(14))
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("ECAmtUser") = Val(emitems(15))
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SHECAmtUser") = 0
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeCheck") = IIf(Val(emitems(14)) > 1000000, True, False)
                If Val(emitems(14)) > 0 Then DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeCheck") = "True"
            End If
            ' The revised totals and payment fields come from the same fields 16, 18, 20 and 21 as
            ' the current row.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TotalAmtUser") = Val(emitems(16))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TotalTaxDeductedorCollected") = Val(emitems(16))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TotalTaxdeposited") = Val(emitems(18))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TotalValueofPurchase") = Val(emitems(20))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PaymentAmount") = Val(emitems(21))
            ' Same section-to-field mapping as the current transaction row above, applied to the
            ' revised row.
            If FileFinYear >= 2020 And (formcode = "26Q" Or formcode = "27Q") And (Trim(emitems(32)) = "94N" Or Trim(emitems(32)) = "4NC" Or Trim(emitems(32)) = "4NF" Or Trim(emitems(32)) = "9FT") Then
                If Trim(emitems(32)) = "94N" Then
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("AmtPaidExeedOneCrore") = Val(emitems(42))
                ElseIf Trim(emitems(32)) = "9FT" And formcode = "26Q" Then
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("AmtPaidExeedOneCrore") = Val(emitems(46))
                ElseIf Trim(emitems(32)) = "9FT" Then
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("AmtPaidExeedOneCrore") = Val(emitems(47))
                ElseIf Trim(emitems(32)) = "4NC" Then
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("AmtPaidExeedOneCrore") = Val(emitems(45))
                Else
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("AmtPaidExeedOneCrore") = Val(emitems(44))
                End If

                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("AmtPaidExeedTwentyLakh") = Val(emitems(43))
                If Val(emitems(44)) > 0 Then DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("IsNotFiledThreePreceeding") = "True"
            End If
            ' A date failure here happens after the current row's dates are filled. The line then
            ' ends with the current row complete and the revised row without dates or stamps.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DateAmountPaid") = CDate(emitems(22).Insert(2, "/").Insert(5, "/"))
            If Len(Trim(emitems(23))) < 1 Then
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DateTaxDeducted") = CDate(emitems(22).Insert(2, "/").Insert(5, "/"))
            Else
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DateTaxDeducted") = CDate(emitems(23).Insert(2, "/").Insert(5, "/"))
            End If
            ' The revised BookEntry ends as the same Boolean as the current row's.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("BookEntry") = IIf(emitems(27) = "Y", CBool(1), CBool(0))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("ReasonforNonDeduction") = emitems(29)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Createdby") = currentuser
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Createdon") = Now
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Lastupdatedby") = currentuser
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("LastUpdatedOn") = Now
            ' The revised row gets the same form code and the same user and time stamps.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FormCode") = formcode
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("LastUpdatedOn") = Now
            Try
                ' Same guarded PAN count on the revised row.
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
            Catch ex As Exception
            End Try
            ' This fourth pass is the last write of the section fields, so its offsets decide the
            ' stored values. It writes no residency fields on the current row, so those keep the
            ' values written before.
            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("DDqtr") = CInt(Mid(FileQuarter, 2, 2))
            If IsFVUImportFromTXT Then
                Select Case formcode
                    Case "24Q"
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(32))
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = ""
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                    Case Else
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(32))
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = emitems(33)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSDTAARate") = emitems(34)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Natureofremittance") = emitems(35)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("UNIACKNO") = emitems(36)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CountryMade") = IIf(emitems(37).Length > 3, "", emitems(37))
                        If formcode <> "27Q" Then
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                        End If
                End Select
                Select Case formcode
                    Case "24Q"
                        ' In this final text-import pass the revised 24Q row takes its section
                        ' from field 32, matching the current row.
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(32))
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = ""
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                    Case Else
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(32))
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = emitems(33)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSDTAARate") = emitems(34)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Natureofremittance") = emitems(35)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("UNIACKNO") = emitems(36)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CountryMade") = IIf(emitems(37).Length > 3, "", emitems(37))
                        If formcode <> "27Q" Then
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                        End If
                        ' Residency on the revised row is refreshed for 27EQ only.
                        If formcode = "27EQ" And FileFinYear > 2016 Then
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("IsDeducteeResident") = Trim(emitems(30))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(31))
                        End If
                End Select
            Else
                Select Case formcode
                    Case "24Q"
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = ""
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                    Case Else
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CertificateNo") = emitems(34)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSDTAARate") = emitems(35)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("Natureofremittance") = emitems(36)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("UNIACKNO") = emitems(37)
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("CountryMade") = IIf(emitems(38).Length > 3, "", emitems(38))
                        If formcode <> "27Q" Then
                            DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("FVUMode") = emitems(5)
                        End If
                End Select
                Select Case formcode
                    Case "24Q"
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = ""
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                    Case Else
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode") = Trim(emitems(33))
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CertificateNo") = emitems(34)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSDTAARate") = emitems(35)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("Natureofremittance") = emitems(36)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("UNIACKNO") = emitems(37)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("CountryMade") = IIf(emitems(38).Length > 3, "", emitems(38))
                        If formcode <> "27Q" Then
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("FVUMode") = emitems(5)
                        End If
                        ' Non-text sources again turn field 31 into Y for "0" and N otherwise.
                        If formcode = "27EQ" And FileFinYear > 2016 Then
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("IsDeducteeResident") = IIf(Trim(emitems(31)) = "0", "Y", "N")
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("PermanentEstablishment") = Trim(emitems(32))
                        End If
                End Select
            End If
            ' The revised quarter digit is rewritten with the value derived from FileFinYear's
            ' quarter string, unchanged within the call.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("DDqtr") = CInt(Mid(FileQuarter, 2, 2))
            chlnmnth = GetchlnMnth(FileQuarter)
            ' lnmnth starts at "0", so the challan serial written for every transaction is 1.
            lnmnth = "0"
            If Len(lnmnth) < 1 Then
                lnmnth = "0"
            Else
            End If
            ' Val("0") + 1 gives the Double 1, which Option Strict Off converts back to the string
            ' "1" for lnmnth.
            lnmnth = Val(lnmnth) + 1
            ' Challan serial rows use the composite key ChallanID plus TransactionID and are
            ' addressed with curIndex. That requires ChallanTranSerial to grow in step with the
            ' transaction tables.
            AddRowWithPrimaryKey(DatasetFVU.Tables("ChallanTranSerial"), "ChallanID,TransactionID")
            ' curIndex addresses the new challan-serial row, so this table needs as many rows as
            ' the transaction tables before the AddRowWithPrimaryKey call, or these writes land on
            ' another row.
            DatasetFVU.Tables("ChallanTranSerial").Rows(curIndex).Item("ChallanSerial") = lnmnth
            ' ChallanID may be empty when the challan sequence had no ChallanHash entry. The
            ' serial row then carries an empty ChallanID with this TransactionID.
            DatasetFVU.Tables("ChallanTranSerial").Rows(curIndex).Item("ChallanID") = ChallanID
            DatasetFVU.Tables("ChallanTranSerial").Rows(curIndex).Item("TransactionID") = TransactionID
            ' The revised serial table gets an identical row, with the same serial, challan and
            ' transaction, at the same index.
            AddRowWithPrimaryKey(DatasetFVU.Tables("ChallanTranSerialRevised"), "ChallanID,TransactionID")
            DatasetFVU.Tables("ChallanTranSerialRevised").Rows(curIndex).Item("ChallanSerial") = lnmnth
            DatasetFVU.Tables("ChallanTranSerialRevised").Rows(curIndex).Item("ChallanID") = ChallanID
            DatasetFVU.Tables("ChallanTranSerialRevised").Rows(curIndex).Item("TransactionID") = TransactionID

            ' q starts as True so that 24Q lines, which skip the rate lookup, still report
            ' success. For every other form the value returned by GetTransactionRates2013 decides
            ' the result.
            q = True
            If formcode <> "24Q" Then
                ' The first rate lookup fills the rows before the current row's rates are folded.
                ' Its result is replaced by the second call's result for the same forms.
                q = GetTransactionRates2013(curIndex, emitems)
            End If

            ' From financial year 2009 the component rates are folded into the TDS rate. For 92A,
            ' 92B and 92C the surcharge rate is added to the TDS rate and then zeroed. Section 195
            ' keeps its rates as fetched.
            If FileFinYear >= 2009 Then
                If DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode").ToString = "92A" Or DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode").ToString = "92B" Or DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode").ToString = "92C" Then
                    ' For 92A to 92C the TDS rate becomes TDS plus surcharge, with DBNull read as
                    ' 0. For example, 10 and 2.5 give 12.5, and the surcharge rate is then set to
                    ' 0.
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSRateUser") = CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSRateUser")), 0, DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeRateUser")), 0, DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeRateUser")))
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeRateUser") = 0
                ElseIf DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SectionCode").ToString = "195" Then
                Else
                    ' For every other section the four component rates are summed into the TDS
                    ' rate, with DBNull read as 0. For example, 2 + 0.5 + 0.1 + 0 gives 2.6. The
                    ' components are zeroed only after the sum, so this order must be kept.
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSRateUser") = CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSRateUser")), 0, DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeRateUser")), 0, DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("ECRateUser")), 0, DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("ECRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SHECRateUser")), 0, DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SHECRateUser")))
                    ' TDSRateOriginal keeps the folded sum, so it equals the final TDSRateUser on
                    ' this row.
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSRateOriginal") = CDbl(DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("TDSRateUser"))
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SurchargeRateUser") = 0
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("ECRateUser") = 0
                    DatasetFVU.Tables("DeducteeTransactions2013").Rows(curIndex).Item("SHECRateUser") = 0
                End If
            End If
            ' The rate lookup runs a second time before the revised table is consolidated. For
            ' non-24Q forms, the value from this second call is what the method returns.
            If formcode <> "24Q" Then
                q = GetTransactionRates2013(curIndex, emitems)
            End If

            ' The same rate folding is applied to the revised row after the second rate lookup.
            If FileFinYear >= 2009 Then
                If DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode").ToString = "92A" Or DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode").ToString = "92B" Or DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode").ToString = "92C" Then
                    ' On the revised row the 92A to 92C fold also copies the sum into
                    ' TDSRateOriginal. For example, 10 and 2.5 store 12.5 in both columns.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSRateUser") = CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSRateUser")), 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeRateUser")), 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeRateUser")))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSRateOriginal") = CDbl(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSRateUser"))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeRateUser") = 0
                ElseIf DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SectionCode").ToString = "195" Then
                Else
                    ' Same four-part fold as on the current row, followed by copying the sum into
                    ' TDSRateOriginal and zeroing the components.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSRateUser") = CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSRateUser")), 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeRateUser")), 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("ECRateUser")), 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("ECRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SHECRateUser")), 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SHECRateUser")))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSRateOriginal") = CDbl(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("TDSRateUser"))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SurchargeRateUser") = 0
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("ECRateUser") = 0
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(curIndex).Item("SHECRateUser") = 0
                End If
            End If


        Catch ex As Exception
            ' The exception is only logged. q keeps whatever value it had when the failure
            ' happened, which is False for any failure before the rate lookup.
            clsloggerDAL.getErrorMsg(ex)
        End Try
        ' AcceptChanges runs after both success and failure. It marks every pending change in
        ' ddmaster as unchanged, so a later data adapter update will not send those changes.
        ddmaster.AcceptChanges()
        ' The caller gets False for a failure before the rate stage, True for 24Q, and the second
        ' rate lookup's result for other forms. Rows already added stay in DatasetFVU whatever the
        ' result.
        Return q
    End Function
End Class
