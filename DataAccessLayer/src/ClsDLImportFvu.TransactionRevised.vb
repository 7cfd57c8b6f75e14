' Turns one deductee-detail record from a revised return file, already split into a string array
' of fields, into rows of the in-memory DatasetFVU tables. It matches the deductee first against
' ddmasterRevised and then against the deductees already added to DeducteeMasterRevised for the
' current quarter, adding a new master row only when the second match fails. It then fills one new
' DeducteeTransactionsRevised row and one ChallanTranSerialRevised row at the same index. For
' forms other than 24Q it hands that index to GetTransactionRatesRevised. Finally it folds the
' surcharge and cess rates into the TDS rate. Shared state read here includes FileQuarter,
' FileFinYear, formcode, IsFVUImportFromTXT, ChallanHash, MsgShown1 and MsgShown2, and the last
' two are also set.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Partial Public Class ClsDLImportFvu
    ''' <summary>
    ''' emitems holds the fields of one deductee record in file order, and Orgid is the organisation
    ''' the rows are written for. Returns True only when every step, including the rate step for
    ''' forms other than 24Q, completes. Any exception is logged and leaves whatever return value
    ''' was already assigned.
    ''' </summary>
    Function getTransactionDataRevised(ByVal emitems() As String, ByVal Orgid As String) As Boolean
        Try
            ' The default result is False, so an exception anywhere before the end returns False
            ' after logging.
            getTransactionDataRevised = False
            Dim Challanid As String = ""
            Dim DeducteeID As String = ""
            Dim Transctionid As String = ""
            Dim qDed_rows(), qtr_rows() As DataRow
            Dim qtr As Integer
            Dim chnSerial As String
            Dim ctr As Integer
            Dim strChnMnth As String
            Dim dedrowcount As Integer
            Dim dedCode As Integer
            Dim AutoNumber As Integer
            ' FileQuarter is expected to be "Q1" to "Q4". Any other value leaves qtr at 0, and the
            ' quarter filters below then look for Quarter=0.
            Select Case FileQuarter
                Case "Q1"
                    qtr = 1
                Case "Q2"
                    qtr = 2
                Case "Q3"
                    qtr = 3
                Case "Q4"
                    qtr = 4
            End Select

            ' When IsOrgExistRevised is False, no transaction row is added and ctr stays 0. The
            ' code after this block then writes into row 0 of DeducteeTransactionsRevised with an
            ' empty Challanid, or throws into the Catch if that table has no rows.
            If IsOrgExistRevised Then
                ' An empty deductee master means every record is treated as a new deductee with an
                ' empty DeducteeID.
                If ddmasterRevised.Tables(0).Rows.Count = 0 Then
                    DeducteeID = ""
                Else
                    ' When field 9 holds one of these placeholder PAN values, many deductees can
                    ' share the same PAN. The PAN reference number in field 11 is then added to
                    ' the filter when it is present, so that people with the same name stay
                    ' separate.
                    If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then
                        If emitems(11) <> "" Then
                            ' Quotes are doubled so the name and PAN are read as literals inside
                            ' the DataTable.Select filter. The two space replacements shrink runs
                            ' of spaces, for example "A   B" becomes "A  B" and then "A B", so
                            ' names match the normalised form stored in the master.
                            qDed_rows = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9).Replace("'", "''") & "' and PanRefNumber='" & emitems(11).Replace("'", "''") & "'")
                        Else
                            qDed_rows = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9).Replace("'", "''") & "' ")
                        End If
                    Else
                        qDed_rows = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9).Replace("'", "''") & "'")
                    End If
                    ' On a match, the stored DeducteeID, DeducteeCode and AutoNumber are reused,
                    ' with a DBNull AutoNumber read as 0. With no match, dedCode and AutoNumber
                    ' keep their starting value of 0.
                    If qDed_rows.Length > 0 Then
                        DeducteeID = qDed_rows(0).Item("DeducteeID")
                        dedCode = CInt(qDed_rows(0).Item("DeducteeCode"))
                        AutoNumber = CType(IIf(IsDBNull(qDed_rows(0).Item("AutoNumber")) = True, 0, qDed_rows(0).Item("AutoNumber")), Integer)
                    Else
                        DeducteeID = ""
                    End If
                End If
                ' The new transaction row is picked up below as the last row of the table, so this
                ' call has to leave that row at the end.
                ModCommon.AddRowWithPrimaryKey(DatasetFVU.Tables("DeducteeTransactionsRevised"), "TransactionId")
                ' Val turns the challan sequence number in field 3 into a number before the
                ' lookup, so "12" and "012" both give 12.
                Challanid = Convert.ToString(ChallanHash(Val(emitems(3))))
                ' Returns from 2013 on are looked up in DeducteeTransactions2013, and earlier ones
                ' in DeducteeTransactions. The existing transaction id is matched on challan,
                ' organisation, year, form, file line number and deductee sequence number. CInt
                ' throws on a non-numeric field 0 or 4, which ends the record in the Catch.
                If FileFinYear >= 2013 Then
                    Transctionid = ClsDLDataManager.GetScalarValue("Select transactionID from DeducteeTransactions2013 where Challanid ='" & Challanid.Replace("'", "''") & "' and orgid='" & Orgid.Replace("'", "''") & "' and finyear=" & CInt(FileFinYear) & " and FormCode='" & Convert.ToString(formcode).Replace("'", "''") & "' and DD_Fvu_lineno =" & CInt(emitems(0)) & " and DD_FVU_dd_sequenceno =" & CInt(emitems(4)) & " ")

                Else
                    Transctionid = ClsDLDataManager.GetScalarValue("Select transactionID from DeducteeTransactions where Challanid ='" & Challanid.Replace("'", "''") & "' and orgid='" & Orgid.Replace("'", "''") & "' and finyear=" & CInt(FileFinYear) & " and FormCode='" & Convert.ToString(formcode).Replace("'", "''") & "' and DD_Fvu_lineno =" & CInt(emitems(0)) & " and DD_FVU_dd_sequenceno =" & CInt(emitems(4)) & " ")
                End If

                ' ctr is the index of the row just added. Every later write to
                ' DeducteeTransactionsRevised and to ChallanTranSerialRevised uses this same
                ' index, and it is also passed to GetTransactionRatesRevised.
                ctr = DatasetFVU.Tables("DeducteeTransactionsRevised").Rows.Count - 1
                With DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr)
                    .Item("DeducteeID") = DeducteeID
                    .Item("transactionID") = Transctionid
                    ' For form 24Q the deductee type comes from EmployeeType rather than from
                    ' field 7 of the record.
                    .Item("DDTypeT") = IIf(formcode <> "24Q", emitems(7), EmployeeType) ' deductee type as per revised fvu format
                    ' Unlike the Select filters, this value keeps the doubled quotes as stored
                    ' data, so a name such as "O'NEIL" is stored as "O''NEIL".
                    .Item("DDNameT") = emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") 'Deductee name in transaction temp table
                    ' The Try lets records with fewer than 32 fields, or with a field 31 that does
                    ' not fit the column, go on without PanCountUpdate. IIf evaluates both
                    ' arguments, so field 31 is indexed even when it is empty.
                    Try
                        .Item("PanCountUpdate") = IIf(emitems(31) = "", CType("0", Integer), emitems(31)) 'pan status
                    Catch ex As Exception

                    End Try
                    .Item("PanNoRv") = emitems(9) 'pan no in transaction temp table
                    ' Mid takes the text after the "Q", so "Q3" gives 3.
                    .Item("DDqtr") = CType(Mid(FileQuarter, 2, 2), Integer)
                    ' Text-file imports place the form-specific fields one position earlier than
                    ' other imports. For example, CertificateNo is field 33 from text, which is
                    ' the same field as SectionCode, but field 34 otherwise. Before 2013 nothing
                    ' is set here in either mode.
                    If IsFVUImportFromTXT = True Then
                        If FileFinYear >= 2013 Then
                            Select Case formcode
                                Case "24Q"
                                    .Item("SectionCode") = Trim(emitems(33))
                                    .Item("CertificateNo") = ""
                                    .Item("FVUMode") = emitems(5)
                                Case Else
                                    .Item("SectionCode") = Trim(emitems(33))
                                    .Item("CertificateNo") = emitems(33)
                                    .Item("TDSDTAARate") = emitems(34)
                                    .Item("Natureofremittance") = emitems(35)
                                    .Item("UNIACKNO") = emitems(36)
                                    ' Country values longer than three characters are stored as
                                    ' empty, so only short codes are kept.
                                    .Item("CountryMade") = IIf(emitems(37).Length > 3, "", emitems(37))

                                    ' Form 27Q gets no FVUMode from this branch, and every other
                                    ' form gets the record flag from field 5.
                                    If formcode <> "27Q" Then
                                        .Item("FVUMode") = emitems(5)
                                    End If
                                    ' Form 27EQ from 2017 on carries residency and
                                    ' permanent-establishment flags, read from fields 30 and 31 in
                                    ' text imports and from fields 31 and 32 otherwise.
                                    If formcode = "27EQ" And FileFinYear > 2016 Then
                                        .Item("IsDeducteeResident") = Trim(emitems(30))
                                        .Item("PermanentEstablishment") = Trim(emitems(31))
                                    End If
                            End Select
                        Else
                            'nothing to do
                        End If
                    Else
                        If FileFinYear >= 2013 Then
                            Select Case formcode
                                Case "24Q"
                                    .Item("SectionCode") = Trim(emitems(33))
                                    .Item("CertificateNo") = ""
                                    .Item("FVUMode") = emitems(5)
                                Case Else
                                    .Item("SectionCode") = Trim(emitems(33))
                                    .Item("CertificateNo") = emitems(34)
                                    .Item("TDSDTAARate") = emitems(35)
                                    .Item("Natureofremittance") = emitems(36)
                                    .Item("UNIACKNO") = emitems(37)
                                    .Item("CountryMade") = IIf(emitems(38).Length > 3, "", emitems(38))

                                    If formcode <> "27Q" Then
                                        .Item("FVUMode") = emitems(5)
                                    End If
                                    If formcode = "27EQ" And FileFinYear > 2016 Then
                                        .Item("IsDeducteeResident") = Trim(emitems(31))
                                        .Item("PermanentEstablishment") = Trim(emitems(32))
                                    End If
                            End Select
                        Else
                            'nothing to do
                        End If
                    End If

                End With
                ' This second lookup searches the deductees already added to DeducteeMasterRevised
                ' during this import, limited to the current quarter. A deductee that appears in
                ' several records therefore gets one master row per quarter.
                If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then
                    If emitems(11) <> "" Then
                        qtr_rows = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9).Replace("'", "''") & "' and PanRefNumber='" & emitems(11).Replace("'", "''") & "' and Quarter=" & qtr & " ")
                    Else
                        qtr_rows = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9).Replace("'", "''") & "' and Quarter=" & qtr & "  ")
                    End If
                Else
                    qtr_rows = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9).Replace("'", "''") & "' and Quarter=" & qtr & " ")
                End If
                ' When the deductee was already added by an earlier record, that master row is
                ' refreshed and the transaction is linked to its DeducteeID and PanNoRv. Otherwise
                ' a new master row is created.
                If qtr_rows.Length > 0 Then

                    With qtr_rows(0)
                        .Item("RecordFlag") = emitems(5)
                        .Item("PanUpdateFlag") = ""
                        .Item("DNameFlag") = ""

                        ' Fields 39 to 42 exist only in longer records. An index failure at field
                        ' 39 is swallowed and also skips the 27EQ residency fields that follow it
                        ' in the same Try.
                        Try
                            .Item("EmailID") = emitems(39) 'Deductee E-mail
                            .Item("DedTIN") = emitems(40)
                            .Item("DedAddress") = emitems(41)
                            .Item("DedContact") = emitems(42)

                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                If IsFVUImportFromTXT = True Then
                                    .Item("IsDeducteeResident") = Trim(emitems(30))
                                    .Item("PermanentEstablishment") = Trim(emitems(31))
                                Else
                                    .Item("IsDeducteeResident") = Trim(emitems(31))
                                    .Item("PermanentEstablishment") = Trim(emitems(32))
                                End If
                            End If


                        Catch ex As Exception

                        End Try
                        .Item("Quarter") = qtr
                    End With
                    ' The transaction takes the DeducteeID already held in memory, which can be
                    ' empty when that deductee was new to the database.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("DeducteeID") = qtr_rows(0)("DeducteeID")
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("RecordFlag") = emitems(5)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("PanNoRv") = qtr_rows(0)("PanNoRv")
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("DDqtr") = CType(Mid(FileQuarter, 2, 2), Integer)

                    ' This writes the same section, certificate and mode values as the With block
                    ' above, from the same field positions, onto the same row.
                    If IsFVUImportFromTXT = True Then
                        If FileFinYear >= 2013 Then
                            Select Case formcode
                                Case "24Q"
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode") = Trim(emitems(33))
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CertificateNo") = ""
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FVUMode") = emitems(5)
                                Case Else
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode") = Trim(emitems(33))
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CertificateNo") = emitems(33)
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSDTAARate") = emitems(34)
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Natureofremittance") = emitems(35)
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("UNIACKNO") = emitems(36)
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CountryMade") = IIf(emitems(37).Length > 3, "", emitems(37))
                                    If formcode <> "27Q" Then
                                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FVUMode") = emitems(5)
                                    End If

                                    If formcode = "27EQ" And FileFinYear > 2016 Then
                                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("IsDeducteeResident") = Trim(emitems(30))
                                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("PermanentEstablishment") = Trim(emitems(31))
                                    End If

                            End Select
                        Else
                            'nothing to do
                        End If
                    Else
                        If FileFinYear >= 2013 Then
                            Select Case formcode
                                Case "24Q"
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode") = Trim(emitems(33))
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CertificateNo") = ""
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FVUMode") = emitems(5)
                                Case Else
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode") = Trim(emitems(33))
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CertificateNo") = emitems(34)
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSDTAARate") = emitems(35)
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Natureofremittance") = emitems(36)
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("UNIACKNO") = emitems(37)
                                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CountryMade") = IIf(emitems(38).Length > 3, "", emitems(38))
                                    If formcode <> "27Q" Then
                                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FVUMode") = emitems(5)
                                    End If

                                    If formcode = "27EQ" And FileFinYear > 2016 Then
                                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("IsDeducteeResident") = Trim(emitems(31))
                                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("PermanentEstablishment") = Trim(emitems(32))
                                    End If

                            End Select
                        Else
                            'nothing to do
                        End If
                    End If
                Else
                    ' No master row exists yet for this name, PAN and quarter, so one is appended
                    ' and filled at the last index, dedrowcount.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows.Add()
                    ' Field 7 "2" maps to recipient type 0 and "1" maps to 2. Any other value
                    ' keeps the recipienttype left from an earlier record.
                    If emitems(7) = CStr(2) Then recipienttype = 0
                    If emitems(7) = CStr(1) Then recipienttype = 2
                    ' DeducteeID is the id matched in ddmasterRevised, or empty when the database
                    ' had no match.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("DeducteeID") = DeducteeID
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("RecordFlag") = emitems(5)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("PanNoRv") = emitems(9)
                    dedrowcount = DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1
                    With DatasetFVU.Tables("DeducteeMasterRevised").Rows(dedrowcount)
                        .Item("DeducteeID") = DeducteeID
                        .Item("PAN") = emitems(9)
                        .Item("Designation") = "Not available"
                        ' The name is stored with spaces normalised but without doubled quotes.
                        ' This matches the quote-escaped filters used on later records, because
                        ' Select reads '' as a single quote.
                        .Item("FirstName") = emitems(12).Replace("   ", "  ").Replace("  ", " ") 'import while confirming
                        .Item("Orgid") = Orgid
                        .Item("DeducteeCode") = dedCode
                        ' "O" is only a starting value, because the next With block overwrites
                        ' RecordFlag with field 5.
                        .Item("RecordFlag") = "O"
                        .Item("Createdby") = currentuser
                        .Item("Createdon") = Now
                        .Item("Lastupdatedby") = currentuser
                        .Item("LastUpdatedOn") = Now
                        .Item("DeducteeType") = EmployeeType
                        .Item("State") = stateID
                        .Item("RecptType") = recipienttype
                        .Item("PanRefNumber") = emitems(11)
                        .Item("AutoNumber") = AutoNumber
                    End With
                    With DatasetFVU.Tables("DeducteeMasterRevised").Rows(dedrowcount)
                        .Item("RecordFlag") = emitems(5)
                        .Item("PanUpdateFlag") = ""

                        .Item("DNameFlag") = ""
                        Try
                            ' Panvalidflag is stored as the text "True" only when field 30 is
                            ' exactly "Y", and as "False" for anything else, including empty.
                            .Item("Panvalidflag") = IIf(emitems(30) = "Y", "True", "False")
                            .Item("PanCountUpdate") = CType("0", Integer)
                        Catch ex As Exception

                        End Try
                        ' The quarter is set outside the Try blocks, so later records of the same
                        ' quarter can find this row even when optional fields were missing.
                        .Item("Quarter") = qtr

                        ' The same optional contact fields and 27EQ flags as for an existing
                        ' deductee, again lost together if the record stops before field 39.
                        Try
                            .Item("EmailID") = emitems(39) 'Deductee E-mail
                            .Item("DedTIN") = emitems(40)
                            .Item("DedAddress") = emitems(41)
                            .Item("DedContact") = emitems(42)
                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                If IsFVUImportFromTXT = True Then
                                    .Item("IsDeducteeResident") = Trim(emitems(30))
                                    .Item("PermanentEstablishment") = Trim(emitems(31))
                                Else
                                    .Item("IsDeducteeResident") = Trim(emitems(31))
                                    .Item("PermanentEstablishment") = Trim(emitems(32))
                                End If
                            End If

                        Catch ex As Exception

                        End Try
                    End With


                End If
            End If


            ' From here on, every write to the transaction row runs whether the deductee was
            ' found, added or matched in memory.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("ChallanID") = Challanid
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Orgid") = Orgid
            ' For 24Q the annexure value is field 34. For other forms field 38 is kept only when
            ' it is exactly 36 characters long. Outside text imports the same field feeds
            ' CountryMade only when it is at most 3 characters, so one value fills at most one of
            ' the two columns.
            Select Case formcode
                Case "24Q"
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Annuxre") = emitems(34)
                Case Else
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Annuxre") = IIf(emitems(38).Length = 36, emitems(38), "")
            End Select

            ' The file's line and sequence numbers are stored as they came, so the next import can
            ' find this transaction again by the same keys used in the database lookup above.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("DD_Fvu_lineno") = emitems(0)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("DD_FVU_ch_sequenceno") = emitems(3)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("DD_FVU_dd_sequenceno") = emitems(4)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("DD_fvu_returnver") = 0
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("RecordFlag") = emitems(5)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("DDTypeT") = IIf(formcode <> "24Q", emitems(7), EmployeeType)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("DDNameT") = emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") 'Deductee name in transaction temp table
            Try
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("PanCountUpdate") = IIf(emitems(31) = "", CType("0", Integer), emitems(31)) 'pan status
            Catch ex As Exception

            End Try
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("PanNoRv") = emitems(9) 'pan no in transaction temp table
            ' This string value is replaced further down by a Boolean written to the same column.
            If emitems(27) = "Y" Then
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Bookentry") = "TRUE"
            Else
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Bookentry") = "FALSE"
            End If
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Finyear") = FileFinYear
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("DDqtr") = CType(Mid(FileQuarter, 2, 2), Integer)

            ' Third write of the form-specific fields, with the same field positions as the two
            ' earlier passes. Before 2013 this pass is empty.
            If IsFVUImportFromTXT = True Then
                If FileFinYear >= 2013 Then
                    Select Case formcode
                        Case "24Q"
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode") = Trim(emitems(33))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CertificateNo") = ""
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FVUMode") = emitems(5)
                        Case Else
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode") = Trim(emitems(33))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CertificateNo") = emitems(33)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSDTAARate") = emitems(34)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Natureofremittance") = emitems(35)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("UNIACKNO") = emitems(36)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CountryMade") = IIf(emitems(37).Length > 3, "", emitems(37))
                            If formcode <> "27Q" Then
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FVUMode") = emitems(5)
                            End If

                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("IsDeducteeResident") = Trim(emitems(30))
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("PermanentEstablishment") = Trim(emitems(31))
                            End If

                    End Select
                Else
                    'nothing to do
                End If
            Else
                If FileFinYear >= 2013 Then
                    Select Case formcode
                        Case "24Q"
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode") = Trim(emitems(33))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CertificateNo") = ""
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FVUMode") = emitems(5)
                        Case Else
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode") = Trim(emitems(33))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CertificateNo") = emitems(34)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSDTAARate") = emitems(35)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Natureofremittance") = emitems(36)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("UNIACKNO") = emitems(37)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CountryMade") = IIf(emitems(38).Length > 3, "", emitems(38))
                            If formcode <> "27Q" Then
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FVUMode") = emitems(5)
                            End If

                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("IsDeducteeResident") = Trim(emitems(31))
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("PermanentEstablishment") = Trim(emitems(32))
                            End If

                    End Select
                Else
                    'nothing to do
                End If
            End If

            Dim qrowsHE() As DataRow
            ' The challan head row for this challan supplies the section code only for returns
            ' before 2013. From 2013 on the section already came from field 33, and with no head
            ' row the section stays unset.
            qrowsHE = DatasetFVU.Tables("HeadEntrytaxdepositRevised").Select("Challanid='" & Challanid.Replace("'", "''") & "'")
            Select Case FileFinYear
                Case Is >= 2013

                Case Else
                    If qrowsHE.Length > 0 Then
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode") = Convert.ToString(qrowsHE(0).Item("SectionCode"))
                    End If
            End Select

            ' Every return from 2007 on takes TDS, surcharge and education-cess amounts from
            ' fields 13, 14 and 15 and sets the higher cess to 0. Only SurchargeCheck differs by
            ' section. Val gives 0 for empty text and reads leading digits, so "1500.50" gives
            ' 1500.5.
            Select Case FileFinYear
                Case Is >= 2007
                    If DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode").ToString() = "92A" Or DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode").ToString() = "92B" Or DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode").ToString() = "92C" Then
                        ' MsgShown1 is shared state and is not reset here, so the notice appears
                        ' at most once until something else clears the flag. The flag is set for
                        ' any year, but the message itself only appears for 2007 returns.
                        If MsgShown1 = False Then
                            If FileFinYear = 2007 Then
                                ModCommon.ShowMessage("The Surcharge Amount will be shifted to TDS Amount", MessageBoxButtons.OK, Sprodname, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            End If
                            MsgShown1 = True
                        End If
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSAmtUser") = Val(emitems(13))
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeAmtUser") = Val(emitems(14))
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeCheck") = False
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("ECAmtUser") = Val(emitems(15))
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SHECAmtUser") = 0
                    Else
                        If DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode").ToString() = "195" Then
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSAmtUser") = Val(emitems(13))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeAmtUser") = Val(emitems(14))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("ECAmtUser") = Val(emitems(15))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SHECAmtUser") = 0
                            ' For section 195, SurchargeCheck is True only when the surcharge is
                            ' above 1000000. For example, 1500000 gives True and 1000000 gives
                            ' False.
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeCheck") = IIf(Val(emitems(14)) > 1000000, True, False)
                        Else
                            ' Works like the message above, but uses MsgShown2 and applies to
                            ' every section other than 92A, 92B, 92C and 195.
                            If MsgShown2 = False Then
                                If FileFinYear = 2007 Then
                                    ModCommon.ShowMessage("The total Amount of EC + SHEC + Surcharge will be shifted to TDS", MessageBoxButtons.OK, Sprodname, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                End If
                                MsgShown2 = True
                            End If

                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSAmtUser") = Val(emitems(13)) + 0
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeAmtUser") = Val(emitems(14))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("ECAmtUser") = Val(emitems(15))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SHECAmtUser") = 0
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeCheck") = False
                        End If

                    End If
            End Select


            ' For 2007 and 2008 the amounts are written again, and any surcharge above 0 turns
            ' SurchargeCheck on. A surcharge of 500 first gives False from the 1000000 test and
            ' then "True", so for these years the check simply means a surcharge is present.
            If FileFinYear = 2007 Or FileFinYear = 2008 Then
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSAmtUser") = Val(emitems(13))
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeAmtUser") = Val(emitems(14))
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("ECAmtUser") = Val(emitems(15))
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SHECAmtUser") = 0
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeCheck") = IIf(Val(emitems(14)) > 1000000, True, False)

                If Val(emitems(14)) > 0 Then
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeCheck") = "True"
                End If
            End If
            ' The total tax in field 16 fills both total columns, while fields 18, 20 and 21 give
            ' deposited tax, purchase value and payment amount.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TotalAmtUser") = Val(emitems(16))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TotalTaxDeductedorCollected") = Val(emitems(16))

            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TotalTaxdeposited") = Val(emitems(18))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TotalValueofPurchase") = Val(emitems(20))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("PaymentAmount") = Val(emitems(21))
            ' Field 22 is an eight-digit date, made into "dd/mm/yyyy" by inserting two slashes,
            ' for example "15062015" becomes "15/06/2015". That string is read as day-first
            ' whatever the current culture. An
            ' empty or short field throws, and the whole record then ends in the outer Catch with
            ' False.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("DateAmountPaid") = Date.ParseExact(emitems(22).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            ' When the tax-deducted date in field 23 is blank, it falls back to the payment date
            ' in field 22. Both use the same eight-digit day-first conversion, which throws on
            ' short input.
            If Len(Trim(emitems(23))) < 1 Then
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("DateTaxDeducted") = Date.ParseExact((emitems(22).Insert(2, "/")).Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            Else
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("DateTaxDeducted") = Date.ParseExact((emitems(23).Insert(2, "/")).Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            End If

            ' This overwrites the "TRUE" or "FALSE" text written earlier with a Boolean. Both
            ' names refer to one column because DataTable column lookup by name ignores case when
            ' only one column matches.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("BookEntry") = IIf(emitems(27) = "Y", True, False)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("ReasonforNonDeduction") = emitems(29)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Createdby") = currentuser
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Createdon") = Now
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Lastupdatedby") = currentuser
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("LastUpdatedOn") = Now


            ' LastUpdatedOn is stamped a second time, so it can be slightly later than Createdon.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FormCode") = formcode
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("LastUpdatedOn") = Now
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("DDqtr") = CType(Mid(FileQuarter, 2, 2), Integer)

            ' Final pass over the form-specific fields. It is the only pass that also runs before
            ' 2013, and there it blanks the certificate, rate, remittance, acknowledgement and
            ' country fields.
            If IsFVUImportFromTXT = True Then
                If FileFinYear >= 2013 Then
                    Select Case formcode
                        Case "24Q"
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode") = Trim(emitems(33))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CertificateNo") = ""
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FVUMode") = emitems(5)
                        Case Else
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode") = Trim(emitems(33))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CertificateNo") = emitems(33)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSDTAARate") = emitems(34)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Natureofremittance") = emitems(35)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("UNIACKNO") = emitems(36)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CountryMade") = IIf(emitems(37).Length > 3, "", emitems(37))
                            If formcode <> "27Q" Then
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FVUMode") = emitems(5)
                            End If

                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("IsDeducteeResident") = Trim(emitems(30))
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("PermanentEstablishment") = Trim(emitems(31))
                            End If
                    End Select
                Else
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CertificateNo") = ""
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSDTAARate") = ""
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Natureofremittance") = ""
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("UNIACKNO") = ""
                    ' Both results of this IIf are empty, but IIf still evaluates
                    ' emitems(37).Length. A text record with fewer than 38 fields therefore throws
                    ' here and the call returns False. The matching non-text line does the same
                    ' with field 38.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CountryMade") = IIf(emitems(37).Length > 3, "", "")
                    If formcode <> "27Q" Then
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FVUMode") = emitems(5)
                    End If
                End If
            Else
                If FileFinYear >= 2013 Then
                    Select Case formcode
                        Case "24Q"
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode") = Trim(emitems(33))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CertificateNo") = ""
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FVUMode") = emitems(5)
                        Case Else
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode") = Trim(emitems(33))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CertificateNo") = emitems(34)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSDTAARate") = emitems(35)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Natureofremittance") = emitems(36)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("UNIACKNO") = emitems(37)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CountryMade") = IIf(emitems(38).Length > 3, "", emitems(38))
                            If formcode <> "27Q" Then
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FVUMode") = emitems(5)
                            End If

                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("IsDeducteeResident") = Trim(emitems(31))
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("PermanentEstablishment") = Trim(emitems(32))
                            End If
                    End Select
                Else
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CertificateNo") = ""
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSDTAARate") = ""
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("Natureofremittance") = ""
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("UNIACKNO") = ""
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("CountryMade") = IIf(emitems(38).Length > 3, "", "")
                    If formcode <> "27Q" Then
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("FVUMode") = emitems(5)
                    End If
                End If
            End If

            strChnMnth = GetchlnMnth(FileQuarter)
            ' chnSerial is reset to "0" on every call, so the serial stored below is 1 for every
            ' row: Val("0") + 1 gives 1, which is converted back to the string "1".
            chnSerial = "0"
            If Len(chnSerial) < 1 Then
                chnSerial = "0"
            End If
            chnSerial = Val(chnSerial) + 1

            ' The new serial row is read back at index ctr, not at its own last index. This only
            ' hits the new row while ChallanTranSerialRevised and DeducteeTransactionsRevised have
            ' the same row count. Otherwise it overwrites another row or throws.
            DatasetFVU.Tables("ChallanTranSerialRevised").Rows.Add()
            With DatasetFVU.Tables("ChallanTranSerialRevised").Rows(ctr)
                .Item("ChallanSerial") = chnSerial
                .Item("ChallanID") = Challanid
                .Item("TransactionID") = Transctionid
            End With

            ' True is set first so that 24Q records succeed here. For other forms the result of
            ' the rate step replaces it, so a False from GetTransactionRatesRevised is passed on
            ' even though the rows have already been written.
            getTransactionDataRevised = True

            If formcode <> "24Q" Then
                ' The rate step works on the same row index, so it must run after all amounts and
                ' section codes above are in place and before the rates are folded below.
                getTransactionDataRevised = GetTransactionRatesRevised(ctr, emitems)
            End If
            ' From 2009 on, the rates are folded into TDSRateUser, with DBNull read as 0. Sections
            ' 92A to 92C add only the surcharge rate, and section 195 is left as it is. Other
            ' sections add surcharge, EC and SHEC, so 10 + 0 + 2 + 1 gives 13, and the three added
            ' columns are then set to 0.
            If FileFinYear >= 2009 Then
                Select Case DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SectionCode").ToString()
                    Case "92A", "92B", "92C"
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSRateUser") = CType(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSRateUser")) = True, 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSRateUser")), Double) + CType(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeRateUser")) = True, 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeRateUser")), Double)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeRateUser") = 0
                    Case "195"
                    Case Else
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSRateUser") = CType(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSRateUser")) = True, 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("TDSRateUser")), Double) + CType(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeRateUser")) = True, 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeRateUser")), Double) + CType(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("ECRateUser")) = True, 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("ECRateUser")), Double) + CType(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SHECRateUser")) = True, 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SHECRateUser")), Double)
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SurchargeRateUser") = 0
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("ECRateUser") = 0
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(ctr).Item("SHECRateUser") = 0

                End Select
            End If
        Catch ex As Exception
            ' The error is logged and not rethrown. The caller sees False, or the value already
            ' assigned when the failure happens during the rate folding at the end.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
End Class
