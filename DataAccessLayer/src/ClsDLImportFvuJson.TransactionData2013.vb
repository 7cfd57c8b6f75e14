' Turns one split deductee record from an imported return into in-memory rows of DatasetFVUJson: a
' transaction row and a revised copy at the same list position, a deductee master and revised
' master when none exists yet, and two challan serial rows that tie the transaction to its
' challan. Each call reads import-wide state held elsewhere in the class, such as formcode,
' FileQuarter, FileFinYear, IsFVUImportFromTXT, ChallanHash, ddmaster and
' HeadEntryTaxDeposit2013List, and advances the shared counters DeducteeCode and
' DeducteeAutonumber, so results depend on the order in which records are passed in. The deductee
' is looked up first in the ddmaster table, then among masters added earlier in the same import,
' and only then created. Section, amount and rate fields are written in several passes, and the
' later passes decide what the rows finally hold.
Imports DataAccessLayer.clsDeducteeMaster
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports System.Windows.Forms
Imports GenricClass
Imports DataAccessLayer.clsFVU.transRows2013Json
Imports DataAccessLayer.clsFVU
Imports DataAccessLayer.clsFVUImportBind
Imports Newtonsoft.JSON
Imports DataAccessLayer.ClsDLImportFvuJson
Partial Public Class ClsDLImportFvuJson
    ''' <summary>
    ''' Maps one split deductee record onto a new transaction row and its revised copy, finds or
    ''' creates the deductee master, and links the row to its challan. Every path reads up to field
    ''' 42, so emitems needs at least 43 elements. The 26Q and 27Q rows handled from FY 2020 read
    ''' field 44, so those need 45. A shorter array throws and is caught below.
    ''' </summary>
    Public Function getTransactionData2013(ByVal emitems() As String, ByVal Orgid As String) As Boolean
        ' Everything below runs inside one Try. Rows appended before an exception stay in the
        ' lists. An exception raised after the return value has been set to True, for example
        ' inside the rate lookup or the rate folding, still lets the call return True.
        Try
            ' Starts False, so an exception raised before the challan links are written leaves the
            ' call reporting failure.
            getTransactionData2013 = False
            ' Filled from ChallanHash once the record's challan sequence number is known, then
            ' written to both transaction rows and both challan serial rows.
            Dim challanID As String = ""
            ' Numeric quarter used only on revised deductee masters, where it is stored as Quarter
            ' and compared in the per-quarter search. Transaction rows keep the text form taken
            ' from FileQuarter instead.
            Dim qtr As Integer
            ' FileQuarter must be "Q1" to "Q4". Any other value leaves qtr at 0, and 0 is then
            ' stored as the quarter on revised masters and used in their quarter filters.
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

            ' Index of this record's row in DeducteeTransactions2013List, later reused for the
            ' revised transaction list and both challan serial lists.
            Dim masterIndex As Integer
            ' Position of a master row: in DeducteeMasterRevisedList when an in-import match is
            ' refreshed, and in DeducteeMasterList when a new master is created.
            Dim nextmaster As Integer
            ' Stays empty until a master is found or created. An empty value after the table
            ' lookup is what sends the record into the in-import search further down.
            Dim strDeducteeID As String = ""
            ' Position of the revised master row being filled, either a newly created one or the
            ' placeholder appended for a deductee already in the master table.
            Dim masterRevisedIndex As Integer
            Dim strTransID As String
            Dim dr As DataRow()
            Dim strChlnMnth As String
            ' Held as text because it is stored in ChallanSerial on both serial rows.
            Dim strSerial As String
            ' DeducteeCode of the master matched in ddmaster, reused as the code of a revised
            ' master created for that deductee. It stays 0 when nothing matched or the table is
            ' empty, and is read only on the existing-deductee path.
            Dim AutonumberDirect As Long
            ' AutoNumber of the matched ddmaster row, or 0 when that column is DBNull or no row
            ' matched. It becomes the AutoNumber of a new revised master for an existing deductee.
            Dim CreateDeducteePANRefUpdate As Integer
            ' Section code taken from the record in the revised-row block and reused when the
            ' transaction row is filled. The revised-row block must therefore run first, or the FY
            ' 2020 section test on the transaction row would see an empty value.
            Dim strSection As String
            ' Collects the challan rows from HeadEntryTaxDeposit2013List whose ChallanID equals
            ' this record's challan.
            Dim DD_Transac As List(Of etdsFvuDataSet.HeadEntryTaxDeposit2013)
            ' An empty master table means no existing deductee can match. The record then goes to
            ' the in-import search or creates a new master.
            If ddmaster.Tables(0).Rows.Count = 0 Then

                ' Leaving the id empty routes the record to the in-import search and, failing
                ' that, to creating a new master and revised master.
                strDeducteeID = ""
            Else
                ' These three PAN values are not unique to one deductee, so the PAN reference
                ' number in field 11 is added to the match when it is present.
                If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then

                    ' A reference number narrows the match to one applicant among deductees
                    ' sharing the same name and placeholder PAN.
                    If emitems(11) <> "" Then
                        ' Single quotes are doubled because DataTable.Select takes quoted string
                        ' literals. Without this, a name with an apostrophe would end the literal
                        ' early and break the filter.
                        dr = ddmaster.Tables(0).Select("FirstName='" & ReplaceExtraSpaces((emitems(12)).Replace("'", "''")) & "' and PAN='" & emitems(9).Replace("'", "''") & "' and PanRefNumber='" & emitems(11).Replace("'", "''") & "'")
                    Else
                        ' Without a reference number, any master with the same name and
                        ' placeholder PAN matches, so such deductees resolve to one master.
                        dr = ddmaster.Tables(0).Select("FirstName='" & ReplaceExtraSpaces((emitems(12)).Replace("'", "''")) & "' and PAN='" & emitems(9).Replace("'", "''") & "' ")
                    End If

                Else
                    ' For an actual PAN, name and PAN alone decide the match. Field 12 holds the
                    ' name and field 9 the PAN; the name's spacing is normalised by
                    ' ReplaceExtraSpaces before it goes into the filter.
                    dr = ddmaster.Tables(0).Select("FirstName='" & ReplaceExtraSpaces((emitems(12)).Replace("'", "''")) & "' and PAN='" & emitems(9).Replace("'", "''") & "'")
                End If
                ' When several rows match, the first one is used.
                If dr.Length > 0 Then
                    ' This id goes onto the transaction row and its revised copy and, when no
                    ' revised master for this quarter exists yet, onto the new revised master as
                    ' well.
                    strDeducteeID = dr(0)("DeducteeID")
                    AutonumberDirect = dr(0)("DeducteeCode")
                    'autonum

                    CreateDeducteePANRefUpdate = IIf(IsDBNull(dr(0)("AutoNumber")), 0, dr(0)("AutoNumber"))
                Else
                    ' No row in the table matched. The empty id sends the record to the in-import
                    ' search, and the two numbers are not read on that path.
                    strDeducteeID = ""
                    AutonumberDirect = 0
                    CreateDeducteePANRefUpdate = 0
                End If
            End If

            ' Each list is created on first use.
            If DatasetFVUJson.DeducteeTransactions2013List Is Nothing Then
                DatasetFVUJson.DeducteeTransactions2013List = New List(Of etdsFvuDataSet.DeducteeTransactions2013)
            End If

            ' One id ties together the transaction row, its revised copy and both challan serial
            ' rows.
            strTransID = System.Guid.NewGuid.ToString
            ' The row is added with only its identity and name fields; the With blocks below fill
            ' the rest in place through its index. DDqtr takes up to two characters starting after
            ' the first, so "Q3" gives "3". For 24Q, DDTypeT comes from EmployeeType instead of
            ' field 7, though IIf still reads field 7 in both cases.
            DatasetFVUJson.DeducteeTransactions2013List.Add(New etdsFvuDataSet.DeducteeTransactions2013 With {
                                                                              .Transactionid = strTransID,
                                                                               .DeducteeId = strDeducteeID,
                                                                              .DDTypeT = IIf(formcode <> "24Q", emitems(7), EmployeeType),
                                                                              .DDNameT = ReplaceExtraSpaces((emitems(12)).Replace("'", "''")),
                                                                              .PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31)),
                                                                              .DDqtr = Strings.Mid(FileQuarter, 2, 2)
                                                                                 })

            ' Field 3 is the challan sequence number. Val turns non-numeric text into 0 before the
            ' ChallanHash lookup.
            challanID = Convert.ToString(ChallanHash(Val(emitems(3))))


            ' masterIndex points at the row just appended. The same index is then used for
            ' DeducteeTransactionsRevisedList, ChallanTranSerialList and
            ' ChallanTranSerialRevisedList. Each call must therefore append exactly one row to
            ' each of these lists, and the lists must start equal in length; a list that falls out
            ' of step gets this record's fields written into another row.
            masterIndex = DatasetFVUJson.DeducteeTransactions2013List.Count - 1

            ' First pass over the section-dependent fields. They are written again after the
            ' deductee is linked and twice more near the end, and the last pass decides what
            ' stays.
            With DatasetFVUJson.DeducteeTransactions2013List(masterIndex)
                ' The text source puts the section code at field 32 and each following field one
                ' position earlier. The other source starts at field 33.
                If IsFVUImportFromTXT = True Then
                    ' 24Q rows get no certificate number, rate, remittance, country or contact
                    ' fields from the record; every other form takes the full set.
                    Select Case formcode
                        Case "24Q"
                            .SectionCode = Trim(emitems(32))
                            .CertificateNo = ""
                            ' FVUMode is field 5 for both sources.
                            .FVUMode = emitems(5)

                        Case Else
                            .SectionCode = Trim(emitems(32))
                            .CertificateNo = emitems(33)
                            .TDSDTAARate = emitems(34)
                            .Natureofremittance = emitems(35)
                            .UNIACKNO = emitems(36)
                            ' A country code longer than three characters is stored blank.
                            .CountryMade = IIf(emitems(37).Length > 3, "", emitems(37))

                            ' 27Q rows never take FVUMode from field 5.
                            If formcode <> "27Q" Then
                                .FVUMode = emitems(5)
                            End If
                            ' Contact fields on the transaction row are read from fields 39 to 42
                            ' for both sources, whereas a new master built from the text source
                            ' uses the text-source order.
                            .EmailId = emitems(39)
                            .DedTIN = emitems(40)
                            .DedAddress = emitems(41)
                            .DedContact = emitems(42)
                            ' For 27EQ from FY 2017, the text source stores the resident flag as
                            ' given.
                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                ' Taken untrimmed in this pass; the later passes trim it.
                                .IsDeducteeResident = emitems(30)
                                .PermanentEstablishment = Trim(emitems(31))
                            End If
                    End Select
                Else
                    Select Case formcode
                        Case "24Q"
                            .SectionCode = Trim(emitems(33))
                            .CertificateNo = ""
                            .FVUMode = emitems(5)

                        Case Else
                            .SectionCode = Trim(emitems(33))
                            .CertificateNo = emitems(34)
                            .TDSDTAARate = emitems(35)
                            .Natureofremittance = emitems(36)
                            .UNIACKNO = emitems(37)
                            .CountryMade = IIf(emitems(38).Length > 3, "", emitems(38))

                            If formcode <> "27Q" Then
                                .FVUMode = emitems(5)
                            End If
                            .EmailId = emitems(39)
                            .DedTIN = emitems(40)
                            .DedAddress = emitems(41)
                            .DedContact = emitems(42)

                            ' From FY 2017, 27EQ rows also carry a residency flag and a
                            ' permanent-establishment value. Earlier years and other forms leave
                            ' both unset on this row.
                            If formcode = "27EQ" And FileFinYear > 2016 Then

                                ' Other sources store "0" as "Y" and any other value, blank
                                ' included, as "N".
                                .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                ' Permanent establishment is field 32 for this source and field 31
                                ' for the text source.
                                .PermanentEstablishment = Trim(emitems(32))
                            End If
                    End Select
                End If
            End With
            If DatasetFVUJson.DeducteeTransactionsRevisedList Is Nothing Then
                DatasetFVUJson.DeducteeTransactionsRevisedList = New List(Of etdsFvuDataSet.DeducteeTransactionsRevised)
            End If
            ' The row gets its own GUID here; Transactionid is then overwritten with strTransID so
            ' it pairs with the transaction row.
            DatasetFVUJson.DeducteeTransactionsRevisedList.Add(New etdsFvuDataSet.DeducteeTransactionsRevised With {
               .Transactionid = System.Guid.NewGuid.ToString
           })
            ' Reassigned from the revised list's count. It equals the transaction row's index only
            ' while both lists have the same length.
            masterIndex = DatasetFVUJson.DeducteeTransactionsRevisedList.Count - 1

            ' The revised copy repeats the transaction row's identity fields and also keeps the
            ' PAN itself in PanNoRv, which the transaction row does not hold.
            With DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex)

                .DeducteeId = strDeducteeID
                .Transactionid = strTransID
                .DDTypeT = IIf(formcode <> "24Q", emitems(7), EmployeeType)
                .DDNameT = ReplaceExtraSpaces((emitems(12)).Replace("'", "''"))
                .PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))
                .PanNoRv = emitems(9)
                .DDqtr = Strings.Mid(FileQuarter, 2, 2)
                ' Unlike the transaction row, the revised row takes the contact fields for 24Q
                ' too, always from fields 39 to 42 whatever the source.
                .EmailId = emitems(39)
                .DedTIN = emitems(40)
                .DedAddress = emitems(41)
                .DedContact = emitems(42)

                ' Residency is set here before the Select and again inside its Case Else. Both
                ' places use the same fields for the same source, so the values agree.
                If formcode = "27EQ" And FileFinYear > 2016 Then

                    If IsFVUImportFromTXT = True Then
                        .IsDeducteeResident = emitems(30)
                        .PermanentEstablishment = Trim(emitems(31))
                    Else
                        .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                        .PermanentEstablishment = Trim(emitems(32))
                    End If

                End If


                ' For 24Q the revised row reads the section code from field 33 for either source,
                ' while the transaction row reads field 32 for the text source.
                Select Case formcode
                    Case "24Q"
                        .SectionCode = Trim(emitems(33))
                        .CertificateNo = ""
                        .FVUMode = emitems(5)

                    Case Else
                        If IsFVUImportFromTXT = True Then
                            .SectionCode = Trim(emitems(32))
                            .CertificateNo = emitems(33)
                            .TDSDTAARate = emitems(34)
                            .Natureofremittance = emitems(35)
                            .UNIACKNO = emitems(36)
                            .CountryMade = IIf(emitems(37).Length > 3, "", emitems(37))
                        Else
                            .SectionCode = Trim(emitems(33))
                            .CertificateNo = emitems(34)
                            .TDSDTAARate = emitems(35)
                            .Natureofremittance = emitems(36)
                            .UNIACKNO = emitems(37)
                            .CountryMade = IIf(emitems(38).Length > 3, "", emitems(38))
                        End If
                        If formcode <> "27Q" Then
                            .FVUMode = emitems(5)
                        End If

                        If formcode = "27EQ" And FileFinYear > 2016 Then

                            If IsFVUImportFromTXT = True Then
                                .IsDeducteeResident = emitems(30)
                                .PermanentEstablishment = Trim(emitems(31))
                            Else
                                .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                .PermanentEstablishment = Trim(emitems(32))
                            End If

                        End If

                End Select
            End With

            ' No row in the existing master table matched, so the masters created earlier in this
            ' import are searched. Later records for the same deductee then reuse one DeducteeID
            ' instead of creating another master.
            If strDeducteeID = "" Then

                ' Collects every in-import master that matches; only the first one is used.
                Dim FilteredList As New List(Of etdsFvuDataSet.DeducteeMaster)
                FilteredList = New List(Of etdsFvuDataSet.DeducteeMaster)
                If DatasetFVUJson.DeducteeMasterList Is Nothing Then
                Else


                    ' Same match rule as the table lookup, but as a direct string comparison, so
                    ' the name is compared without doubled quotes.
                    If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then

                        If emitems(11) <> "" Then

                            ' ForEach visits every master added so far, so the time taken grows
                            ' with the number of masters created earlier in the import.
                            DatasetFVUJson.DeducteeMasterList.ForEach(Sub(item)
                                                                          If item.FirstName = ReplaceExtraSpaces(emitems(12)) And item.PAN = emitems(9) And item.PanRefNumber = emitems(11) Then
                                                                              FilteredList.Add(item)
                                                                          End If
                                                                      End Sub)
                        Else
                            DatasetFVUJson.DeducteeMasterList.ForEach(Sub(item)
                                                                          If item.FirstName = ReplaceExtraSpaces(emitems(12)) And item.PAN = emitems(9) Then
                                                                              FilteredList.Add(item)
                                                                          End If
                                                                      End Sub)

                        End If
                    Else

                        DatasetFVUJson.DeducteeMasterList.ForEach(Sub(item)
                                                                      If item.FirstName = ReplaceExtraSpaces(emitems(12)) And item.PAN = emitems(9) Then
                                                                          FilteredList.Add(item)
                                                                      End If
                                                                  End Sub)
                    End If

                    ' A match means an earlier record in this import created the master. No new
                    ' master is added and neither counter is incremented for this record.
                    If FilteredList.Count > 0 Then
                        ' The first in-import master that matches supplies the id for this
                        ' transaction row and its revised copy.
                        DatasetFVUJson.DeducteeTransactions2013List(masterIndex).DeducteeId = FilteredList(0).DeducteeID
                        ' The transaction row takes the matched master's id in place of the empty
                        ' one it was created with.
                        DatasetFVUJson.DeducteeTransactions2013List(masterIndex).DDTypeT = IIf(formcode <> "24Q", emitems(7), EmployeeType)
                        DatasetFVUJson.DeducteeTransactions2013List(masterIndex).DDNameT = ReplaceExtraSpaces((emitems(12)).Replace("'", "''"))
                        DatasetFVUJson.DeducteeTransactions2013List(masterIndex).PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))
                        DatasetFVUJson.DeducteeTransactions2013List(masterIndex).DDqtr = Strings.Mid(FileQuarter, 2, 2)
                        'Update into Revised Table


                        nextmaster = DatasetFVUJson.DeducteeMasterRevisedList.FindIndex(Function(item) item.DeducteeID = FilteredList(0).DeducteeID)
                        ' FindIndex returns -1 when no revised master has this id, and the revised
                        ' master is then left as it is.
                        If nextmaster >= 0 Then
                        With DatasetFVUJson.DeducteeMasterRevisedList(nextmaster)
                            ' The matched revised master is marked "O", its PAN-update and name
                            ' flags are cleared, and it moves to the current quarter: one created
                            ' in Q1 and matched again by a Q2 record ends with Quarter 2.
                            .RecordFlag = "O"
                            .PanUpdateFlag = ""
                            .DNameFlag = ""
                            .Quarter = qtr
                            If formcode = "27EQ" And FileFinYear > 2016 Then

                                If IsFVUImportFromTXT = True Then
                                    .IsDeducteeResident = emitems(30)
                                    .PermanentEstablishment = Trim(emitems(31))
                                Else
                                    .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                    .PermanentEstablishment = Trim(emitems(32))
                                End If

                            End If

                        End With
                        End If

                        ' The revised transaction row is linked to the same master and marked "O",
                        ' in step with the transaction row.
                        With DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex)
                            .DeducteeId = FilteredList(0).DeducteeID
                            .RecordFlag = "O"
                            .DDTypeT = IIf(formcode <> "24Q", emitems(7), EmployeeType)
                            .DDNameT = ReplaceExtraSpaces((emitems(12)).Replace("'", "''"))
                            .PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))
                            .PanNoRv = emitems(9)
                            .DDqtr = Strings.Mid(FileQuarter, 2, 2)

                        End With

                        ' Section-dependent fields are written again on this path with the same
                        ' field positions as the first pass.
                        If IsFVUImportFromTXT = True Then
                            With DatasetFVUJson.DeducteeTransactions2013List(masterIndex)

                                Select Case formcode
                                    Case "24Q"
                                        .SectionCode = Trim(emitems(32))
                                        .CertificateNo = ""
                                        .FVUMode = emitems(5)

                                    Case Else
                                        .SectionCode = Trim(emitems(32))
                                        .CertificateNo = emitems(33)
                                        .TDSDTAARate = emitems(34)
                                        .Natureofremittance = emitems(35)
                                        .UNIACKNO = emitems(36)
                                        .CountryMade = IIf(emitems(37).Length > 3, "", emitems(37))

                                        If formcode <> "27Q" Then
                                            .FVUMode = emitems(5)
                                        End If
                                        If formcode = "27EQ" And FileFinYear > 2016 Then
                                            .IsDeducteeResident = emitems(30)
                                            .PermanentEstablishment = Trim(emitems(31))
                                        End If

                                End Select
                            End With


                            ' In this text-source block the revised 24Q row reads field 33, as it
                            ' did in the first pass.
                            With DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex)

                                Select Case formcode
                                    Case "24Q"
                                        .SectionCode = Trim(emitems(33))
                                        .CertificateNo = ""
                                        .FVUMode = emitems(5)

                                    Case Else
                                        .SectionCode = Trim(emitems(32))
                                        .CertificateNo = emitems(33)
                                        .TDSDTAARate = emitems(34)
                                        .Natureofremittance = emitems(35)
                                        .UNIACKNO = emitems(36)
                                        .CountryMade = IIf(emitems(37).Length > 3, "", emitems(37))

                                        If formcode <> "27Q" Then
                                            .FVUMode = emitems(5)
                                        End If

                                        If formcode = "27EQ" And FileFinYear > 2016 Then
                                            .IsDeducteeResident = Trim(emitems(30))
                                            .PermanentEstablishment = Trim(emitems(31))
                                        End If
                                End Select
                            End With
                        Else
                            With DatasetFVUJson.DeducteeTransactions2013List(masterIndex)
                                Select Case formcode
                                    Case "24Q"
                                        .SectionCode = Trim(emitems(33))
                                        .CertificateNo = ""
                                        .FVUMode = emitems(5)

                                    Case Else
                                        .SectionCode = Trim(emitems(33))
                                        .CertificateNo = emitems(34)
                                        .TDSDTAARate = emitems(35)
                                        .Natureofremittance = emitems(36)
                                        .UNIACKNO = emitems(37)
                                        .CountryMade = IIf(emitems(38).Length > 3, "", emitems(38))

                                        If formcode <> "27Q" Then
                                            .FVUMode = emitems(5)
                                        End If
                                        If formcode = "27EQ" And FileFinYear > 2016 Then
                                            .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                            .PermanentEstablishment = Trim(emitems(32))
                                        End If

                                End Select
                            End With

                            With DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex)

                                Select Case formcode
                                    Case "24Q"
                                        .SectionCode = Trim(emitems(33))
                                        .CertificateNo = ""
                                        .FVUMode = emitems(5)

                                    Case Else
                                        .SectionCode = Trim(emitems(33))
                                        .CertificateNo = emitems(34)
                                        .TDSDTAARate = emitems(35)
                                        .Natureofremittance = emitems(36)
                                        .UNIACKNO = emitems(37)
                                        .CountryMade = IIf(emitems(38).Length > 3, "", emitems(38))

                                        If formcode <> "27Q" Then
                                            .FVUMode = emitems(5)
                                        End If

                                        If formcode = "27EQ" And FileFinYear > 2016 Then
                                            .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                            .PermanentEstablishment = Trim(emitems(32))
                                        End If
                                End Select

                            End With
                        End If
                    Else        'Create dedutee in master

                        If DatasetFVUJson.DeducteeMasterList Is Nothing Then
                            DatasetFVUJson.DeducteeMasterList = New List(Of etdsFvuDataSet.DeducteeMaster)
                        End If

                        ' A fresh GUID becomes the new master's id and is shared by its revised
                        ' copy and both transaction rows.
                        strDeducteeID = System.Guid.NewGuid.ToString
                        DatasetFVUJson.DeducteeMasterList.Add(New etdsFvuDataSet.DeducteeMaster With {
                      .DeducteeID = strDeducteeID
                        })

                        ' Field 7 "2" gives recipient type 0 and "1" gives 2. Any other value
                        ' leaves recipienttype as the previous record set it.
                        If emitems(7) = "2" Then
                            recipienttype = 0
                        End If
                        If emitems(7) = "1" Then
                            recipienttype = 2
                        End If
                        ' Set on the transaction row now; the revised transaction row gets the id
                        ' after the revised master has been added.
                        DatasetFVUJson.DeducteeTransactions2013List(masterIndex).DeducteeId = strDeducteeID
                        ' The master just appended is the last element, so its index is Count
                        ' minus 1.
                        nextmaster = DatasetFVUJson.DeducteeMasterList.Count - 1

                        'create record in master
                        With DatasetFVUJson.DeducteeMasterList(nextmaster)
                            .DeducteeID = strDeducteeID

                            ' PAN and name are the same values used for matching, so later records
                            ' of this deductee in the same import find this master through the
                            ' in-import search.
                            .PAN = emitems(9)
                            .Designation = "Not available"
                            .FirstName = ReplaceExtraSpaces(emitems(12))


                            .OrgID = Orgid
                            ' DeducteeCode and DeducteeAutonumber are running counters across the
                            ' import. The master and its revised copy both take the current values
                            ' before each counter is incremented, so the two rows share one code
                            ' and one number.
                            .DeducteeCode = DeducteeCode
                            ' Stored as the string "True" only when field 30 is exactly "Y".
                            .PanvalidFlag = IIf(emitems(30) = "Y", "True", "False")
                            ' A new master starts with a PAN count of 0 whatever field 31 holds;
                            ' only the transaction rows take field 31.
                            .PanCountUpdate = CInt("0")
                            ' RecordFlag "O" is written on every transaction row and on every
                            ' master or revised master this method creates or refreshes.
                            .RecordFlag = "O"
                            .PanUpdateFlag = ""
                            .DNameFlag = ""


                            ' The text source orders these four fields differently: 38 email, 39
                            ' contact, 40 address, 41 TIN. The other source uses 39 email, 40 TIN,
                            ' 41 address, 42 contact.
                            If IsFVUImportFromTXT = True Then
                                .EmailId = emitems(38)
                                .DedTIN = emitems(41)
                                .DedAddress = emitems(40)
                                .DedContact = emitems(39)
                                ' Inside this text-source branch the inner text check is always
                                ' True, so residency comes from fields 29 and 30 here. The Try
                                ' block further down replaces both with fields 30 and 31.
                                If formcode = "27EQ" And FileFinYear > 2016 Then
                                    With DatasetFVUJson.DeducteeMasterList(nextmaster)
                                        If IsFVUImportFromTXT = True Then
                                            .IsDeducteeResident = Trim(emitems(29))
                                            .PermanentEstablishment = Trim(emitems(30))
                                        Else
                                            .IsDeducteeResident = IIf(Trim(emitems(30)) = "0", "Y", "N")
                                            .PermanentEstablishment = Trim(emitems(31))
                                        End If


                                    End With
                                End If
                            Else
                                ' For the other source the master's contact fields use the same 39
                                ' to 42 order as the transaction rows.
                                .EmailId = emitems(39)
                                .DedTIN = emitems(40)
                                .DedAddress = emitems(41)
                                .DedContact = emitems(42)
                                With DatasetFVUJson.DeducteeMasterList(nextmaster)
                                    ' Inside this branch the source is not text, so the inner
                                    ' check is always False and fields 31 and 32 apply. The Try
                                    ' block below writes the same values again.
                                    If formcode = "27EQ" And FileFinYear > 2016 Then

                                        If IsFVUImportFromTXT = True Then
                                            .IsDeducteeResident = Trim(emitems(30))
                                            .PermanentEstablishment = Trim(emitems(31))
                                        Else
                                            .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                            .PermanentEstablishment = Trim(emitems(32))
                                        End If

                                    End If


                                End With
                            End If

                        End With

                        ' The revised master is appended with only its id and then filled through
                        ' its index.
                        DatasetFVUJson.DeducteeMasterRevisedList.Add(New etdsFvuDataSet.DeducteeMasterRevised With {
                      .DeducteeID = strDeducteeID
                        })
                        ' The revised transaction row is linked now that the new master and its
                        ' revised copy exist.
                        DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex).DeducteeId = strDeducteeID
                        masterRevisedIndex = DatasetFVUJson.DeducteeMasterRevisedList.Count - 1

                        With DatasetFVUJson.DeducteeMasterRevisedList(masterRevisedIndex)
                            .DeducteeID = strDeducteeID

                            ' The revised master copies the master's identity fields. Its Quarter
                            ' is what lets a later record in another quarter create its own
                            ' revised copy for the same deductee.
                            .PAN = emitems(9)
                            .Designation = "Not available"

                            .FirstName = ReplaceExtraSpaces(emitems(12))
                            .OrgID = Orgid
                            .DeducteeCode = DeducteeCode
                            .RecordFlag = "O"
                            .PanUpdateFlag = ""
                            .DNameFlag = ""
                            .PanvalidFlag = IIf(emitems(30) = "Y", "True", "False")
                            .PanCountUpdate = CInt("0")
                            .Quarter = qtr

                        End With

                        ' Incremented only after the revised copy has taken the same code. Moving
                        ' this earlier would give the two rows different codes.
                        DeducteeCode += 1

                        With DatasetFVUJson.DeducteeMasterList(nextmaster)
                            .DeducteeID = DatasetFVUJson.DeducteeMasterList(nextmaster).DeducteeID
                            ' Each Now call is read separately, so CreatedOn and LastUpdatedOn can
                            ' differ by a few ticks.
                            .CreatedBy = currentuser
                            .CreatedOn = Now
                            .LastUpdatedBy = currentuser
                            .LastUpdatedOn = Now
                            .DeducteeType = EmployeeType
                            ' State and recipient type come from shared fields, so they hold
                            ' whatever the import or the previous record left there.
                            .State = stateID
                            .RecptType = recipienttype

                            .PanRefNumber = emitems(11)
                            .AutoNumber = DeducteeAutonumber

                            ' An exception while filling contact and residency details is ignored.
                            ' The master row keeps what was already set and the import goes on.
                            Try
                                ' Contact fields are written a second time here, with the same
                                ' positions as above for each source.
                                If IsFVUImportFromTXT = True Then
                                    With DatasetFVUJson.DeducteeMasterList(nextmaster)
                                        .EmailId = emitems(38)
                                        .DedTIN = emitems(41)
                                        .DedAddress = emitems(40)
                                        .DedContact = emitems(39)
                                    End With
                                    If formcode = "27EQ" And FileFinYear > 2016 Then

                                        With DatasetFVUJson.DeducteeMasterList(nextmaster)

                                            If IsFVUImportFromTXT = True Then
                                                ' For the text source, the final residency values on
                                                ' a new master come from fields 30 and 31, trimmed,
                                                ' unless an exception ends this block early.
                                                .IsDeducteeResident = Trim(emitems(30))
                                                .PermanentEstablishment = Trim(emitems(31))
                                            Else
                                                .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                                .PermanentEstablishment = Trim(emitems(32))
                                            End If
                                        End With
                                    End If
                                Else

                                    With DatasetFVUJson.DeducteeMasterList(nextmaster)
                                        .EmailId = emitems(39)
                                        .DedTIN = emitems(40)
                                        .DedAddress = emitems(41)
                                        .DedContact = emitems(42)
                                    End With
                                    If formcode = "27EQ" And FileFinYear > 2016 Then

                                        With DatasetFVUJson.DeducteeMasterList(nextmaster)
                                            If IsFVUImportFromTXT = True Then
                                                With DatasetFVUJson.DeducteeMasterList(nextmaster)
                                                    .IsDeducteeResident = Trim(emitems(30))
                                                    .PermanentEstablishment = Trim(emitems(31))
                                                End With
                                            Else
                                                .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                                .PermanentEstablishment = Trim(emitems(32))
                                            End If
                                        End With
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                        End With
                        ' The revised master gets the same audit fields, deductee type, state,
                        ' recipient type, reference number and autonumber as the master, plus the
                        ' current quarter.
                        With DatasetFVUJson.DeducteeMasterRevisedList(masterRevisedIndex)
                            .DeducteeID = DatasetFVUJson.DeducteeMasterRevisedList(masterRevisedIndex).DeducteeID

                            .CreatedBy = currentuser
                            .CreatedOn = Now
                            .LastUpdatedBy = currentuser
                            .LastUpdatedOn = Now
                            .DeducteeType = EmployeeType
                            .State = stateID
                            .RecptType = recipienttype
                            .PanRefNumber = emitems(11)
                            .AutoNumber = DeducteeAutonumber
                            .Quarter = qtr
                            ' IIf evaluates both of its value arguments, so fields 38 to 42 are
                            ' all read whichever source is active.
                            .EmailId = IIf(IsFVUImportFromTXT = True, emitems(38), emitems(39))
                            .DedTIN = IIf(IsFVUImportFromTXT = True, emitems(41), emitems(40))
                            .DedAddress = IIf(IsFVUImportFromTXT = True, emitems(40), emitems(41))
                            .DedContact = IIf(IsFVUImportFromTXT = True, emitems(39), emitems(42))
                        End With
                        Try
                            ' A failure while setting the residency fields is swallowed, so the
                            ' revised master keeps the values it already has and the import
                            ' continues.
                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                With DatasetFVUJson.DeducteeMasterRevisedList(masterRevisedIndex)

                                    If IsFVUImportFromTXT = True Then
                                        .IsDeducteeResident = Trim(emitems(30))
                                        .PermanentEstablishment = Trim(emitems(31))
                                    Else
                                        .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                        .PermanentEstablishment = Trim(emitems(32))
                                    End If
                                End With
                            End If
                        Catch ex As Exception

                        End Try

                        ' Same ordering rule for the autonumber: both rows must read it before it
                        ' is incremented.
                        DeducteeAutonumber += 1  'Increment dedutee autonumber
                    End If
                End If
            Else
                ' The deductee exists in the master table. Revised copies are kept per quarter, so
                ' the search below also matches on Quarter.
                Dim FilteredListRevised As New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                FilteredListRevised = New List(Of etdsFvuDataSet.DeducteeMasterRevised)

                If DatasetFVUJson.DeducteeMasterRevisedList Is Nothing Then
                    DatasetFVUJson.DeducteeMasterRevisedList = New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                End If


                ' Appended before the search. When no revised copy exists for this quarter, this
                ' last row is filled below as that copy.
                DatasetFVUJson.DeducteeMasterRevisedList.Add(New etdsFvuDataSet.DeducteeMasterRevised With {
                                                           .OrgID = Orgid
                                                          })

                ' Always true at this point, because the list was created just above when it was
                ' missing.
                If Not DatasetFVUJson.DeducteeMasterRevisedList Is Nothing Then
                    If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then

                        If emitems(11) <> "" Then

                            DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(item)
                                                                                 ' Name, PAN, reference number and quarter must all
                                                                                 ' match, so one deductee can have a separate revised
                                                                                 ' copy in each quarter.
                                                                                 If item.FirstName = ReplaceExtraSpaces(emitems(12)) And item.PAN = emitems(9) And item.PanRefNumber = emitems(11) And item.Quarter = qtr Then
                                                                                     FilteredListRevised.Add(item)
                                                                                 End If
                                                                             End Sub)
                        Else
                            DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(item)
                                                                                 If item.FirstName = ReplaceExtraSpaces(emitems(12)) And item.PAN = emitems(9) And item.Quarter = qtr Then
                                                                                     FilteredListRevised.Add(item)
                                                                                 End If
                                                                             End Sub)
                        End If


                    Else

                        DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(item)
                                                                             If item.FirstName = ReplaceExtraSpaces(emitems(12)) And item.PAN = emitems(9) And item.Quarter = qtr Then
                                                                                 FilteredListRevised.Add(item)
                                                                             End If
                                                                         End Sub)
                    End If
                End If

                ' A revised master for this deductee already exists in this quarter, so the
                ' placeholder is dropped and the list returns to the length it had before the
                ' call.
                If FilteredListRevised.Count > 0 Then
                    DatasetFVUJson.DeducteeMasterRevisedList.RemoveAt(DatasetFVUJson.DeducteeMasterRevisedList.Count - 1)
                Else        'Create dedutee in master


                    ' Recipient type follows the same mapping as for a new master and remains set
                    ' for later records.
                    If emitems(7) = "2" Then
                        recipienttype = 0
                    End If
                    If emitems(7) = "1" Then
                        recipienttype = 2
                    End If
                    ' This writes the same id the revised transaction row already holds, the id of
                    ' the master matched in the table.
                    DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex).DeducteeId = strDeducteeID
                    ' The placeholder appended before the search is the last element, so it
                    ' becomes the new revised master.
                    masterRevisedIndex = DatasetFVUJson.DeducteeMasterRevisedList.Count - 1


                    With DatasetFVUJson.DeducteeMasterRevisedList(masterRevisedIndex)
                        .DeducteeID = strDeducteeID
                        .PAN = emitems(9)
                        .Designation = "Not available"

                        .FirstName = ReplaceExtraSpaces(emitems(12))
                        .OrgID = Orgid
                        ' The existing master's DeducteeCode and AutoNumber are reused rather than
                        ' drawn from the running counters.
                        .DeducteeCode = AutonumberDirect

                        .RecordFlag = "O"
                        .PanUpdateFlag = ""
                        .DNameFlag = ""
                        .PanvalidFlag = IIf(emitems(30) = "Y", "True", "False")
                        .PanCountUpdate = CInt("0")

                        .DeducteeID = DatasetFVUJson.DeducteeMasterRevisedList(masterRevisedIndex).DeducteeID

                        .CreatedBy = currentuser
                        .CreatedOn = Now
                        .LastUpdatedBy = currentuser
                        .LastUpdatedOn = Now
                        .DeducteeType = EmployeeType
                        .State = stateID
                        .RecptType = recipienttype

                        .PanRefNumber = emitems(11)
                        .AutoNumber = CreateDeducteePANRefUpdate

                        ' Storing qtr makes this revised master match later records of the same
                        ' deductee in the same quarter, so only one is created per deductee and
                        ' quarter.
                        .Quarter = qtr

                        .EmailId = IIf(IsFVUImportFromTXT = True, emitems(38), emitems(39))
                        .DedTIN = IIf(IsFVUImportFromTXT = True, emitems(41), emitems(40))
                        .DedAddress = IIf(IsFVUImportFromTXT = True, emitems(40), emitems(41))
                        .DedContact = IIf(IsFVUImportFromTXT = True, emitems(39), emitems(42))

                        Try
                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                With DatasetFVUJson.DeducteeMasterRevisedList(masterRevisedIndex)

                                    If IsFVUImportFromTXT = True Then
                                        .IsDeducteeResident = Trim(emitems(30))
                                        .PermanentEstablishment = Trim(emitems(31))
                                    Else
                                        .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                        .PermanentEstablishment = Trim(emitems(32))
                                    End If
                                End With
                            End If
                        Catch ex As Exception

                        End Try

                    End With
                End If

            End If

            ' Challan link, organisation, annexure, file position, booking flag and year are
            ' written once on each row here; the section fields are written again after this.
            With DatasetFVUJson.DeducteeTransactions2013List(masterIndex)
                ' Both transaction rows take the same challan id, and the two challan serial rows
                ' below repeat it.
                .Challanid = challanID
                .Orgid = Orgid
                Select Case formcode
                    Case "24Q"
                        ' For 24Q, field 34 is taken as the annexure without a length check.
                        .Annuxre = emitems(34)
                        .FVUMode = emitems(5)

                    Case Else
                        ' A value is kept as the annexure only if it has 36 characters, the length
                        ' of a GUID string; anything else is stored blank.
                        .Annuxre = IIf(emitems(38).Length = 36, emitems(38), "")

                        If formcode <> "27Q" Then
                            .FVUMode = emitems(5)
                        End If
                        If formcode = "27EQ" And FileFinYear > 2016 Then
                            If IsFVUImportFromTXT = True Then
                                .IsDeducteeResident = Trim(emitems(30))
                                .PermanentEstablishment = Trim(emitems(31))
                            Else
                                .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                .PermanentEstablishment = Trim(emitems(32))
                            End If

                        End If

                End Select
                ' Fields 0, 3 and 4 carry the file line number and the challan and deductee
                ' sequence numbers.
                .DD_Fvu_lineno = emitems(0)
                ' Sequence numbers are kept as the text read from the record; field 3 was
                ' converted with Val only to form the ChallanHash key.
                .DD_FVU_ch_sequenceno = emitems(3)
                .DD_FVU_dd_sequenceno = emitems(4)
                .RecordFlag = "O"
                ' A blank field 31 gives a PAN count of 0, otherwise the field's value is used.
                .PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))
                ' Written as a string here; the Boolean assigned further down is the value that
                ' stays.
                If emitems(27) = "Y" Then
                    .BookEntry = "True"
                Else
                    .BookEntry = "False"
                End If
                ' Finyear is the import-wide FileFinYear, not a field of the record.
                .Finyear = FileFinYear
                .DDTypeT = IIf(formcode <> "24Q", emitems(7), EmployeeType)
                .DDNameT = ReplaceExtraSpaces((emitems(12)).Replace("'", "''"))
            End With

            ' The revised row receives the same challan and file-position values, plus a return
            ' version of 0 and the PAN.
            With DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex)
                .Challanid = challanID
                .Orgid = Orgid
                Select Case formcode
                    Case "24Q"
                        .Annuxre = emitems(34)
                        .FVUMode = emitems(5)

                    Case Else
                        .Annuxre = IIf(emitems(38).Length = 36, emitems(38), "")

                        If formcode <> "27Q" Then
                            .FVUMode = emitems(5)
                        End If

                        If formcode = "27EQ" And FileFinYear > 2016 Then
                            If IsFVUImportFromTXT = True Then
                                .IsDeducteeResident = Trim(emitems(30))
                                .PermanentEstablishment = Trim(emitems(31))
                            Else
                                .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                .PermanentEstablishment = Trim(emitems(32))
                            End If
                        End If
                End Select

                .DD_Fvu_lineno = emitems(0)
                .DD_FVU_ch_sequenceno = emitems(3)
                .DD_FVU_dd_sequenceno = emitems(4)

                ' Return version is set only on the revised row.
                .DD_fvu_returnver = 0
                .RecordFlag = "O"
                .PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))
                ' Upper-case text here and capitalised text on the transaction row. On both rows
                ' the Boolean assignment in a later block replaces it.
                If emitems(27) = "Y" Then
                    .BookEntry = "TRUE"
                Else
                    .BookEntry = "FALSE"
                End If
                .Finyear = FileFinYear
                .DDTypeT = IIf(formcode <> "24Q", emitems(7), EmployeeType)
                .DDNameT = ReplaceExtraSpaces((emitems(12)).Replace("'", "''"))

                .PanNoRv = emitems(9)
            End With

            ' DDqtr is set again on both rows with the same value derived from FileQuarter.
            DatasetFVUJson.DeducteeTransactions2013List(masterIndex).DDqtr = Strings.Mid(FileQuarter, 2, 2)
            DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex).DDqtr = Strings.Mid(FileQuarter, 2, 2)

            ' Third pass over the section fields, using the same field positions as the first pass
            ' for each source.
            If IsFVUImportFromTXT = True Then
                With DatasetFVUJson.DeducteeTransactions2013List(masterIndex)

                    Select Case formcode
                        Case "24Q"
                            .SectionCode = Trim(emitems(32))
                            .CertificateNo = ""
                            .FVUMode = emitems(5)

                        Case Else
                            .SectionCode = Trim(emitems(32))
                            .CertificateNo = emitems(33)
                            .TDSDTAARate = emitems(34)
                            .Natureofremittance = emitems(35)
                            .UNIACKNO = emitems(36)
                            .CountryMade = IIf(emitems(37).Length > 3, "", emitems(37))

                            If formcode <> "27Q" Then
                                .FVUMode = emitems(5)
                            End If

                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                .IsDeducteeResident = Trim(emitems(30))
                                .PermanentEstablishment = Trim(emitems(31))
                            End If
                    End Select
                End With


                With DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex)

                    Select Case formcode
                        Case "24Q"
                            .SectionCode = Trim(emitems(33))
                            .CertificateNo = ""
                            .FVUMode = emitems(5)

                        Case Else
                            .SectionCode = Trim(emitems(32))
                            .CertificateNo = emitems(33)
                            .TDSDTAARate = emitems(34)
                            .Natureofremittance = emitems(35)
                            .UNIACKNO = emitems(36)
                            .CountryMade = IIf(emitems(37).Length > 3, "", emitems(37))

                            If formcode <> "27Q" Then
                                .FVUMode = emitems(5)
                            End If

                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                .IsDeducteeResident = Trim(emitems(30))
                                .PermanentEstablishment = Trim(emitems(31))
                            End If
                    End Select
                End With
            Else
                With DatasetFVUJson.DeducteeTransactions2013List(masterIndex)
                    Select Case formcode
                        Case "24Q"
                            .SectionCode = Trim(emitems(33))
                            .CertificateNo = ""
                            .FVUMode = emitems(5)

                        Case Else
                            .SectionCode = Trim(emitems(33))
                            .CertificateNo = emitems(34)
                            .TDSDTAARate = emitems(35)
                            .Natureofremittance = emitems(36)
                            .UNIACKNO = emitems(37)
                            .CountryMade = IIf(emitems(38).Length > 3, "", emitems(38))

                            If formcode <> "27Q" Then
                                .FVUMode = emitems(5)
                            End If
                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                .PermanentEstablishment = Trim(emitems(32))
                            End If

                    End Select
                End With

                With DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex)


                    Select Case formcode
                        Case "24Q"
                            .SectionCode = Trim(emitems(33))
                            .CertificateNo = ""
                            .FVUMode = emitems(5)

                        Case Else
                            .SectionCode = Trim(emitems(33))
                            .CertificateNo = emitems(34)
                            .TDSDTAARate = emitems(35)
                            .Natureofremittance = emitems(36)
                            .UNIACKNO = emitems(37)
                            .CountryMade = IIf(emitems(38).Length > 3, "", emitems(38))

                            If formcode <> "27Q" Then
                                .FVUMode = emitems(5)
                            End If

                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                .PermanentEstablishment = Trim(emitems(32))
                            End If
                    End Select

                End With
            End If


            ' HeadEntryTaxDeposit2013List must already exist; if it is Nothing, the call throws
            ' and is caught.
            DD_Transac = New List(Of etdsFvuDataSet.HeadEntryTaxDeposit2013)
            DD_Transac = New List(Of etdsFvuDataSet.HeadEntryTaxDeposit2013)
            ' Every challan row with this id is collected; only the first one's section code is
            ' used.
            DatasetFVUJson.HeadEntryTaxDeposit2013List.ForEach(Sub(item)
                                                                   If item.ChallanID = challanID Then
                                                                       DD_Transac.Add(item)
                                                                   End If
                                                               End Sub)
            ' The challan's section code decides which amount rule applies to the transaction row.
            ' The revised row uses its own SectionCode, which still comes from the record.
            With DatasetFVUJson.DeducteeTransactions2013List(masterIndex)
                ' The section code of the first challan row with this id replaces the one read
                ' from the deductee record.
                If DD_Transac.Count > 0 Then
                    .SectionCode = Convert.ToString(DD_Transac(0).SectionCode)
                End If

                ' Fields 13, 14 and 15 are the TDS, surcharge and education cess amounts; SHEC is
                ' always 0.
                If FileFinYear >= 2005 Then

                    If .SectionCode = "92A" Or .SectionCode = "92B" Or .SectionCode = "92C" Then

                        ' MsgShown1 and MsgShown2 become True after the first record. Each notice
                        ' therefore appears at most once while they stay True, and only for FY
                        ' 2007.
                        If MsgShown1 = False Then
                            ' The notice is limited to FY 2007. In any other year the flag is
                            ' still set, so the check is skipped for later records.
                            If FileFinYear = 2007 Then
                                ShowMessage("The Surcharge Amount will be shifted To TDS Amount", MessageBoxButtons.OK, Sprodname, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            End If
                            MsgShown1 = True
                        End If
                        ' Val reads leading numeric characters and stops at the first it cannot
                        ' use, so "1500.50" gives 1500.5, "12abc" gives 12 and a blank field gives
                        ' 0. A malformed amount is stored as 0 or a partial number rather than
                        ' rejected.
                        .TDSAmtUser = Val(CStr(emitems(13)))
                        .SurchargeAmtUser = Val(CStr(emitems(14)))
                        .SurchargeCheck = False
                        .ECAmtUser = Val(CStr(emitems(15)))
                        .SHECAmtUser = 0

                    ElseIf .SectionCode = "195" Then
                        .TDSAmtUser = Val(CStr(emitems(13)))
                        .SurchargeAmtUser = Val(CStr(emitems(14)))
                        .ECAmtUser = Val(CStr(emitems(15)))
                        .SHECAmtUser = 0
                        ' Set only when the surcharge amount exceeds 1,000,000: 1,000,001 gives
                        ' True and 1,000,000 gives False.
                        .SurchargeCheck = IIf(Val(CStr(emitems(14))) > 1000000, True, False)

                    Else
                        If MsgShown2 = False Then
                            If FileFinYear = 2007 Then
                                ShowMessage("The total Amount Of EC + SHEC + Surcharge will be shifted To TDS", MessageBoxButtons.OK, Sprodname, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            End If
                            MsgShown2 = True
                        End If
                        .TDSAmtUser = Val(CStr(emitems(13))) + 0
                        .SurchargeAmtUser = Val(CStr(emitems(14)))
                        .ECAmtUser = Val(CStr(emitems(15)))
                        .SHECAmtUser = 0

                        .SurchargeCheck = False

                    End If
                End If

            End With

            ' The revised row follows the same section rules, but tests its own SectionCode, taken
            ' from the record rather than from the challan.
            With DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex)
                If FileFinYear >= 2005 Then

                    If .SectionCode = "92A" Or .SectionCode = "92B" Or .SectionCode = "92C" Then
                        ' Only the flag is set for the revised row; no notice is shown from here.
                        If MsgShown1 = False Then
                            MsgShown1 = True
                        End If
                        .TDSAmtUser = Val(CStr(emitems(13)))
                        .SurchargeAmtUser = Val(CStr(emitems(14)))
                        .SurchargeCheck = False
                        .ECAmtUser = Val(CStr(emitems(15)))
                        .SHECAmtUser = 0

                    ElseIf .SectionCode = "195" Then
                        .TDSAmtUser = Val(CStr(emitems(13)))
                        .SurchargeAmtUser = Val(CStr(emitems(14)))
                        .ECAmtUser = Val(CStr(emitems(15)))
                        .SHECAmtUser = 0
                        .SurchargeCheck = IIf(Val(CStr(emitems(14))) > 1000000, True, False)
                    Else
                        If MsgShown2 = False Then
                            MsgShown2 = True
                        End If
                        .TDSAmtUser = Val(CStr(emitems(13)))
                        .SurchargeAmtUser = Val(CStr(emitems(14)))
                        .ECAmtUser = Val(CStr(emitems(15)))
                        .SHECAmtUser = 0
                        .SurchargeCheck = False
                    End If

                End If
                ' For FY 2007 and 2008 the amounts are read again. SurchargeCheck becomes True for
                ' any surcharge above 0, overriding the section rules above.
                If FileFinYear = 2007 Or FileFinYear = 2008 Then
                    .TDSAmtUser = Val(CStr(emitems(13)))
                    .SurchargeAmtUser = Val(CStr(emitems(14)))
                    .ECAmtUser = Val(CStr(emitems(15)))
                    .SHECAmtUser = 0
                    .SurchargeCheck = IIf(Val(CStr(emitems(14))) > 1000000, True, False)
                    ' Any positive surcharge, even 1, ends with SurchargeCheck set to "True",
                    ' replacing the result of the threshold test on the line above.
                    If Val(CStr(emitems(14))) > 0 Then .SurchargeCheck = "True"
                End If

                ' Field 16 fills both total fields. Field 18 is tax deposited, 20 is purchase
                ' value and 21 is amount paid.
                .TotalAmtUser = Val(CStr(emitems(16)))
                .TotalTaxDeductedorCollected = Val(CStr(emitems(16)))
                .TotalTaxdeposited = Val(CStr(emitems(18)))
                .TotalValueofPurchase = Val(CStr(emitems(20)))
                .PaymentAmount = Val(CStr(emitems(21)))

                strSection = Trim(If(IsFVUImportFromTXT = True, emitems(32), emitems(33)))
                ' Applies from FY 2020 to 26Q and 27Q rows with these four sections. The section
                ' is read from field 32 for the text source and from field 33 otherwise.
                If FileFinYear >= 2020 And (formcode = "26Q" Or formcode = "27Q") And (strSection = "94N" Or strSection = "4NC" Or strSection = "4NF" Or strSection = "9FT") Then
                    ' 4NF reads its one-crore amount from field 44, and the other three sections
                    ' read field 42. Field 43 is the twenty-lakh amount for all four.
                    If strSection = "94N" Or strSection = "4NC" Or strSection = "9FT" Then
                        .AmtPaidExeedOneCrore = Val(emitems(42))
                    Else
                        .AmtPaidExeedOneCrore = Val(emitems(44))
                    End If
                    .AmtPaidExeedTwentyLakh = Val(emitems(43))

                    ' Any positive value in field 44 sets IsNotFiledThreePreceeding; for 4NF the
                    ' same field also supplies the one-crore amount.
                    If Val(emitems(44)) > 0 Then .IsNotFiledThreePreceeding = "True"
                End If

                ' Fields 22 and 23 hold dates as eight digits with no separators, in day, month
                ' and year order. "05072021" is read as 5 July 2021 whatever the current culture.
                ' A field that is not a valid date in that form throws and ends the call through
                ' the outer Catch.
                .DateAmountPaid = DateTime.ParseExact(Trim(emitems(22)), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                ' A blank deduction date falls back to the payment date in field 22.
                If Len(Trim(emitems(23))) < 1 Then
                    .DateTaxDeducted = DateTime.ParseExact(Trim(emitems(22)), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Else
                    .DateTaxDeducted = DateTime.ParseExact(Trim(emitems(23)), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                End If

                ' The final BookEntry is True only when field 27 is exactly "Y".
                .BookEntry = IIf(emitems(27) = "Y", True, False)
                .ReasonforNonDeduction = emitems(29)
                .CreatedBy = currentuser
                .Createdon = Now
                .LastUpdatedBy = currentuser
                .LastUpdatedOn = Now
                .FormCode = formcode
                .LastUpdatedOn = Now
                .PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))
            End With

            ' Outside FY 2007 and 2008 the transaction row keeps the amounts set by the section
            ' rules above. The totals, dates and audit fields below match those on the revised
            ' row.
            With DatasetFVUJson.DeducteeTransactions2013List(masterIndex)
                If FileFinYear = 2007 Or FileFinYear = 2008 Then
                    .TDSAmtUser = Val(CStr(emitems(13)))
                    .SurchargeAmtUser = Val(CStr(emitems(14)))
                    .ECAmtUser = Val(CStr(emitems(15)))
                    .SHECAmtUser = 0
                    .SurchargeCheck = IIf(Val(CStr(emitems(14))) > 1000000, True, False)
                    If Val(CStr(emitems(14))) > 0 Then .SurchargeCheck = "True"
                End If

                .TotalAmtUser = Val(CStr(emitems(16)))
                .TotalTaxDeductedorCollected = Val(CStr(emitems(16)))
                .TotalTaxdeposited = Val(CStr(emitems(18)))
                .TotalValueofPurchase = Val(CStr(emitems(20)))
                .PaymentAmount = Val(CStr(emitems(21)))

                ' Uses strSection from the revised-row block, not the transaction row's
                ' SectionCode, which at this point may hold the challan's section.
                If FileFinYear >= 2020 And (formcode = "26Q" Or formcode = "27Q") And (strSection = "94N" Or strSection = "4NC" Or strSection = "4NF" Or strSection = "9FT") Then
                    If strSection = "94N" Or strSection = "4NC" Or strSection = "9FT" Then
                        .AmtPaidExeedOneCrore = Val(emitems(42))
                    Else
                        .AmtPaidExeedOneCrore = Val(emitems(44))
                    End If
                    .AmtPaidExeedTwentyLakh = Val(emitems(43))

                    If Val(emitems(44)) > 0 Then .IsNotFiledThreePreceeding = "True"
                End If

                ' Parsed the same way as for the revised row, so an invalid date throws here too.
                .DateAmountPaid = DateTime.ParseExact(Trim(emitems(22)), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                If Len(Trim(emitems(23))) < 1 Then
                    .DateTaxDeducted = DateTime.ParseExact(Trim(emitems(22)), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Else
                    .DateTaxDeducted = DateTime.ParseExact(Trim(emitems(23)), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                End If

                .BookEntry = IIf(emitems(27) = "Y", True, False)
                .ReasonforNonDeduction = emitems(29)
                .CreatedBy = currentuser
                .Createdon = Now
                .LastUpdatedBy = currentuser
                .LastUpdatedOn = Now
                .FormCode = formcode
                .LastUpdatedOn = Now
                .PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))
                .DDqtr = Strings.Mid(FileQuarter, 2, 2)

            End With
            ' Final pass over the section fields. The transaction row's SectionCode goes back to
            ' the record's value and replaces the challan section set earlier, so the challan
            ' section only affects the amount rules.
            If IsFVUImportFromTXT = True Then
                With DatasetFVUJson.DeducteeTransactions2013List(masterIndex)

                    Select Case formcode
                        Case "24Q"
                            .SectionCode = Trim(emitems(32))
                            .CertificateNo = ""
                            .FVUMode = emitems(5)

                        Case Else
                            .SectionCode = Trim(emitems(32))
                            .CertificateNo = emitems(33)
                            .TDSDTAARate = emitems(34)
                            .Natureofremittance = emitems(35)
                            .UNIACKNO = emitems(36)
                            .CountryMade = IIf(emitems(37).Length > 3, "", emitems(37))

                            If formcode <> "27Q" Then
                                .FVUMode = emitems(5)
                            End If

                    End Select
                End With


                ' Unlike the transaction row in this pass, the revised row also gets its residency
                ' values again.
                With DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex)

                    Select Case formcode
                        Case "24Q"
                            .SectionCode = Trim(emitems(32))
                            .CertificateNo = ""
                            .FVUMode = emitems(5)

                        Case Else
                            .SectionCode = Trim(emitems(32))
                            .CertificateNo = emitems(33)
                            .TDSDTAARate = emitems(34)
                            .Natureofremittance = emitems(35)
                            .UNIACKNO = emitems(36)
                            .CountryMade = IIf(emitems(37).Length > 3, "", emitems(37))

                            If formcode <> "27Q" Then
                                .FVUMode = emitems(5)
                            End If

                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                .IsDeducteeResident = Trim(emitems(30))
                                .PermanentEstablishment = Trim(emitems(31))
                            End If
                    End Select
                End With
            Else
                ' For the other source the transaction row's residency values are not written in
                ' this pass and keep those from the earlier passes.
                With DatasetFVUJson.DeducteeTransactions2013List(masterIndex)
                    Select Case formcode
                        Case "24Q"
                            .SectionCode = Trim(emitems(33))
                            .CertificateNo = ""
                            .FVUMode = emitems(5)

                        Case Else
                            .SectionCode = Trim(emitems(33))
                            .CertificateNo = emitems(34)
                            .TDSDTAARate = emitems(35)
                            .Natureofremittance = emitems(36)
                            .UNIACKNO = emitems(37)
                            .CountryMade = IIf(emitems(38).Length > 3, "", emitems(38))

                            If formcode <> "27Q" Then
                                .FVUMode = emitems(5)
                            End If

                    End Select
                End With

                With DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex)


                    Select Case formcode
                        Case "24Q"
                            .SectionCode = Trim(emitems(33))
                            .CertificateNo = ""
                            .FVUMode = emitems(5)

                        Case Else
                            .SectionCode = Trim(emitems(33))
                            .CertificateNo = emitems(34)
                            .TDSDTAARate = emitems(35)
                            .Natureofremittance = emitems(36)
                            .UNIACKNO = emitems(37)
                            .CountryMade = IIf(emitems(38).Length > 3, "", emitems(38))

                            If formcode <> "27Q" Then
                                .FVUMode = emitems(5)
                            End If

                            If formcode = "27EQ" And FileFinYear > 2016 Then
                                .IsDeducteeResident = IIf(Trim(emitems(31)) = "0", "Y", "N")
                                .PermanentEstablishment = Trim(emitems(32))
                            End If
                    End Select

                End With
            End If

            DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex).DDqtr = Strings.Mid(FileQuarter, 2, 2)
            strChlnMnth = GetchlnMnth(FileQuarter)
            ' The serial is always 1: Val("0") + 1. The length check never fires on "0".
            strSerial = "0"
            If Len(strSerial) < 1 Then strSerial = "0"
            strSerial = Val(strSerial) + 1

            If DatasetFVUJson.ChallanTranSerialList Is Nothing Then
                DatasetFVUJson.ChallanTranSerialList = New List(Of etdsFvuDataSet.ChallanTranSerial)
            End If
            ' Appended with a placeholder GUID that is replaced by challanID straight after. The
            ' row is then addressed through masterIndex, not through its own position.
            DatasetFVUJson.ChallanTranSerialList.Add(New etdsFvuDataSet.ChallanTranSerial With {
                .ChallanID = System.Guid.NewGuid.ToString
            })
            ' strSerial holds the text "1" here, because the Double from the Val arithmetic is
            ' converted back to a String when assigned.
            DatasetFVUJson.ChallanTranSerialList(masterIndex).ChallanSerial = strSerial
            ' The placeholder GUID is overwritten so the row points at this record's challan.
            DatasetFVUJson.ChallanTranSerialList(masterIndex).ChallanID = challanID
            ' TransactionID joins this serial row to the transaction row through the shared id.
            DatasetFVUJson.ChallanTranSerialList(masterIndex).TransactionID = strTransID

            If DatasetFVUJson.ChallanTranSerialRevisedList Is Nothing Then
                DatasetFVUJson.ChallanTranSerialRevisedList = New List(Of etdsFvuDataSet.ChallanTranSerialRevised)
            End If
            ' The revised serial row is built the same way and addressed through the same
            ' masterIndex.
            DatasetFVUJson.ChallanTranSerialRevisedList.Add(New etdsFvuDataSet.ChallanTranSerialRevised With {
                .ChallanID = System.Guid.NewGuid.ToString
            })
            DatasetFVUJson.ChallanTranSerialRevisedList(masterIndex).ChallanSerial = strSerial
            DatasetFVUJson.ChallanTranSerialRevisedList(masterIndex).ChallanID = challanID
            DatasetFVUJson.ChallanTranSerialRevisedList(masterIndex).TransactionID = strTransID

            ' True from here on; for every form except 24Q, the rate lookup result replaces it.
            getTransactionData2013 = True
            ' 24Q rows skip the rate lookup, so for them the return value stays True from here.
            If formcode <> "24Q" Then
                ' The lookup works on the row at masterIndex and the record fields, and its
                ' Boolean result becomes the running return value.
                getTransactionData2013 = GetTransactionRates2013(masterIndex, emitems)
            End If

            ' Rates folded here are those on the transaction row after the lookup; a DBNull rate
            ' counts as 0.
            With DatasetFVUJson.DeducteeTransactions2013List(masterIndex)

                'Tit bits 
                If FileFinYear >= 2009 Then
                    ' From FY 2009, rates are folded into the TDS rate. For 92A, 92B and 92C only
                    ' the surcharge rate is added, and for 195 nothing changes. For all other
                    ' sections the four rates are added and the component rates are zeroed; for
                    ' example, 10 + 1 + 0.2 + 0.1 gives 11.3.
                    If .SectionCode = "92A" Or .SectionCode = "92B" Or .SectionCode = "92C" Then
                        ' For 92A, 92B and 92C a TDS rate of 10 with a surcharge rate of 1 gives
                        ' 11, and the surcharge rate becomes 0. EC and SHEC rates are left as they
                        ' are.
                        .TDSRateUser = CDbl(IIf(IsDBNull(.TDSRateUser), 0, .TDSRateUser)) + CDbl(IIf(IsDBNull(.SurchargeRateUser), 0, .SurchargeRateUser))
                        .SurchargeRateUser = 0
                    ElseIf .SectionCode = "195" Then

                    Else

                        .TDSRateUser = CDbl(IIf(IsDBNull(.TDSRateUser), 0, .TDSRateUser)) + CDbl(IIf(IsDBNull(.SurchargeRateUser), 0, .SurchargeRateUser)) + CDbl(IIf(IsDBNull(.ECRateUser), 0, .ECRateUser)) + CDbl(IIf(IsDBNull(.SHECRateUser), 0, .SHECRateUser))

                        .TDSRateOriginal = CDbl(.TDSRateUser)

                        .SurchargeRateUser = 0
                        .ECRateUser = 0
                        .SHECRateUser = 0
                    End If
                End If
            End With
            ' Rates are looked up again before the revised row's rates are folded.
            If formcode <> "24Q" Then

                ' The lookup runs again whatever the first result was. Both results must be True
                ' for the call to return True, so True followed by False gives False.
                getTransactionData2013 = GetTransactionRates2013(masterIndex, emitems) And getTransactionData2013

            End If

            ' The revised row is folded the same way, and for 92A, 92B and 92C it also stores the
            ' folded value as TDSRateOriginal.
            With DatasetFVUJson.DeducteeTransactionsRevisedList(masterIndex)

                'Tit bits 
                If FileFinYear >= 2009 Then
                    If .SectionCode = "92A" Or .SectionCode = "92B" Or .SectionCode = "92C" Then
                        .TDSRateUser = CDbl(IIf(IsDBNull(.TDSRateUser), 0, .TDSRateUser)) + CDbl(IIf(IsDBNull(.SurchargeRateUser), 0, .SurchargeRateUser))
                        .TDSRateOriginal = CDbl(.TDSRateUser)
                        .SurchargeRateUser = 0
                    ElseIf .SectionCode = "195" Then

                    Else

                        .TDSRateUser = CDbl(IIf(IsDBNull(.TDSRateUser), 0, .TDSRateUser)) + CDbl(IIf(IsDBNull(.SurchargeRateUser), 0, .SurchargeRateUser)) + CDbl(IIf(IsDBNull(.ECRateUser), 0, .ECRateUser)) + CDbl(IIf(IsDBNull(.SHECRateUser), 0, .SHECRateUser))

                        .TDSRateOriginal = CDbl(.TDSRateUser)

                        .SurchargeRateUser = 0
                        .ECRateUser = 0
                        .SHECRateUser = 0
                    End If
                End If
            End With


            ' A run that reaches this point returns True unless a rate lookup above returned
            ' False.
        Catch ex As Exception
            ' Errors are logged and not rethrown; the caller sees only the return value.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

End Class
