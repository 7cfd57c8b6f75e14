' Turns one deductee detail record, given as the positional emitems string array, into in-memory
' rows of the revised JSON import dataset: a transaction entry, a deductee master entry (matched
' or newly created) and a challan serial entry. It relies on shared class state set before the
' call, chiefly FileQuarter, FileFinYear, formcode, IsOrgExistRevised, IsFVUImportFromTXT,
' ddmasterRevised, ChallanHash and the DatasetFVUJson lists. The deductee is looked up first in
' ddmasterRevised for stored IDs, then in DeducteeMasterRevisedList to reuse an entry already
' built during the import. The existing transaction ID comes from a scalar database query. Amounts
' and rates are then split or folded by section code and financial year, and for forms other than
' 24Q the final result comes from GetTransactionRatesRevised.
Imports GenricClass
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Data
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Windows.Forms

Partial Public Class ClsDLImportFvuJson

    ''' <summary>
    ''' emitems is read by fixed position: up to index 38 outside any guard, and 39 to 42 only
    ''' inside guarded blocks. From the certificate number onward, the non-text layout sits one
    ''' position later than the text-import layout, so each field mapping exists twice. Returns True
    ''' only after every list write has succeeded, unless GetTransactionRatesRevised decides the
    ''' outcome.
    ''' </summary>
    Public Function getTransactionDataRevised(ByVal emitems() As String, ByVal Orgid As String) As Boolean
        Try
            ' tranpos and pos are list indexes into the transaction and master lists. deduccode
            ' and primaryidded start at 0 on every call and stay 0 when ddmasterRevised has no
            ' matching row.
            Dim tranpos As Integer, pos As Integer, deduccode As Integer, primaryidded As Integer
            Dim qtr As Integer, chlnMnth As String, chlnSerialNo As String
            Dim dr() As DataRow, intyear As Integer

            ' Setting the result to False first means that the early exit after the organisation
            ' check, and any exception raised before success, both report failure.
            getTransactionDataRevised = False

            Dim chlId = ""
            Dim deductee = ""
            Dim tranId = ""
            ' Maps "Q1" to "Q4" onto 1 to 4 for the master Quarter field. Any other text leaves
            ' qtr at 0. DDqtr is parsed separately from the same string further down.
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
            ' Transaction rows are added only inside this block. When it is skipped, the method
            ' returns False without writing to any transaction entry.
            If IsOrgExistRevised = True Then
                '************Added for Bulk Dedn Code Challan Serial No*****************
                If ddmasterRevised.Tables(0).Rows.Count = 0 Then
                    ' With no stored deductees there is nothing to match, so the deductee ID stays
                    ' empty and a new master entry will carry an empty ID.
                    deductee = ""
                Else
                    ' These three PAN placeholder values can be shared by many deductees. When the
                    ' record also carries a PAN reference number in emitems(11), it is added to
                    ' the filter to tell them apart.
                    If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then
                        If emitems(11) <> "" Then
                            ' The name is normalised before matching. Single quotes are doubled so
                            ' the DataTable filter parses, then triple spaces become double and
                            ' double become single. For example, "A   B" (three spaces) ends as "A
                            ' B", but four spaces end as two. The same expression is reused
                            ' wherever the name is compared or stored.
                            dr = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & Replace(emitems(9), "'", "''") & "' and PanRefNumber='" & Replace(emitems(11), "'", "''") & "'")
                        Else
                            dr = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & Replace(emitems(9), "'", "''") & "' ")
                        End If
                    Else
                        dr = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & Replace(emitems(9), "'", "''") & "'")
                    End If
                    ' When several stored rows match, only the first one supplies the IDs.
                    If dr.Length > 0 Then
                        deductee = dr(0)("DeducteeID")
                        deduccode = dr(0)("DeducteeCode")
                        ' A null AutoNumber is stored as 0, so the new master entry always gets a
                        ' numeric value.
                        primaryidded = IIf(IsDBNull(dr(0)("AutoNumber")), 0, dr(0)("AutoNumber"))
                    Else
                        deductee = ""
                    End If
                End If
                '************Added for Bulk Dedn Code Challan Serial No*****************
                If DatasetFVUJson.DeducteeTransactionsRevisedList Is Nothing Then
                    ' The transaction list is created on first use, so the first record of an
                    ' import can append to it.
                    DatasetFVUJson.DeducteeTransactionsRevisedList = New List(Of etdsFvuDataSet.DeducteeTransactionsRevised)
                End If

                ' A fresh entry is appended for this record. Its GUID is only provisional, because
                ' Transactionid is overwritten below with the value read from the database.
                DatasetFVUJson.DeducteeTransactionsRevisedList.Add(New etdsFvuDataSet.DeducteeTransactionsRevised With {
                    .Transactionid = Guid.NewGuid.ToString()
                })

                ' The challan sequence number in emitems(3) is converted with Val and used as the
                ' ChallanHash key. Convert.ToString yields an empty string if the lookup gives
                ' Nothing.
                chlId = Convert.ToString(ChallanHash(Val(emitems(3))))

                intyear = FileFinYear
                ' Years before 2013 are read from DeducteeTransactions and later years from
                ' DeducteeTransactions2013. The row is identified by challan, organisation, year,
                ' form, FVU line number emitems(0) and deductee sequence number emitems(4). Text
                ' values have their quotes doubled, and CInt throws on non-numeric line or
                ' sequence numbers, which sends control to the outer handler.
                If intyear < 2013 Then
                    tranId = ClsDLDataManager.GetScalarValue("Select transactionID from DeducteeTransactions where Challanid ='" & Replace(chlId, "'", "''") & "' and orgid='" & Replace(Orgid, "'", "''") & "' and finyear=" & FileFinYear & " and FormCode='" & Replace(formcode, "'", "''") & "' and DD_Fvu_lineno =" & CInt(emitems(0)) & " and DD_FVU_dd_sequenceno =" & CInt(emitems(4)) & " ")
                Else
                    tranId = ClsDLDataManager.GetScalarValue("Select transactionID from DeducteeTransactions2013 where Challanid ='" & Replace(chlId, "'", "''") & "' and orgid='" & Replace(Orgid, "'", "''") & "' and finyear=" & FileFinYear & " and FormCode='" & Replace(formcode, "'", "''") & "' and DD_Fvu_lineno =" & CInt(emitems(0)) & " and DD_FVU_dd_sequenceno =" & CInt(emitems(4)) & " ")

                End If
                ' The entry appended above is the last in the list, so its index is Count - 1.
                tranpos = DatasetFVUJson.DeducteeTransactionsRevisedList.Count - 1
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DeducteeId = deductee
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Transactionid = tranId
                ' Forms other than 24Q take the deductee type from emitems(7). Form 24Q uses the
                ' shared EmployeeType instead.
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DDTypeT = IIf(formcode <> "24Q", emitems(7), EmployeeType)
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DDNameT = emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")
                Try
                    ' An empty field becomes 0. A conversion failure or a missing index is
                    ' swallowed and leaves PanCountUpdate unchanged.
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))
                Catch ex As Exception
                End Try
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PanNoRv = emitems(9)
                ' The quarter digit is cut from FileQuarter, so "Q4" gives Mid("Q4", 2, 2) = "4",
                ' which becomes 4. A value without a digit there throws into the outer handler.
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DDqtr = CInt(Mid(FileQuarter, 2, 2))
                ' Fills section-related fields by layout. For years before 2013 nothing is set
                ' here, because the section code comes later from the challan's head entry. Form
                ' 24Q takes only section, an empty certificate and FVU mode. This block is
                ' repeated at later points, and the last write wins.
                If IsFVUImportFromTXT = True Then
                    Select Case FileFinYear
                        Case Is < 2013

                        Case Else
                            Select Case formcode
                                Case "24Q"
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = ""
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                                Case Else
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = CStr(emitems(33))
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSDTAARate = emitems(34)
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Natureofremittance = emitems(35)
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).UNIACKNO = emitems(36)
                                    ' Country values longer than three characters are stored as
                                    ' empty rather than copied.
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CountryMade = IIf(emitems(37).Length > 3, "", emitems(37))
                                    ' Form 27Q never receives an FVU mode from emitems(5).
                                    If formcode <> "27Q" Then
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                                    End If
                                    ' For 27EQ after 2016 in the text layout, resident status and
                                    ' permanent establishment are read from indexes 30 and 31.
                                    ' Index 31 is also the source read for PanCountUpdate above.
                                    If formcode = "27EQ" And FileFinYear > 2016 Then
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).IsDeducteeResident = Trim(emitems(30))
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PermanentEstablishment = Trim(emitems(31))
                                    End If
                            End Select
                    End Select
                Else
                    ' Same mapping for the non-text layout, where the certificate number onward is
                    ' shifted by one, for example the certificate in 34 instead of 33 and the
                    ' country in 38 instead of 37.
                    Select Case FileFinYear
                        Case Is < 2013

                        Case Else
                            Select Case formcode
                                Case "24Q"
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = ""
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                                Case Else
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = CStr(emitems(34))
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSDTAARate = emitems(35)
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Natureofremittance = emitems(36)
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).UNIACKNO = emitems(37)
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CountryMade = IIf(emitems(38).Length > 3, "", emitems(38))
                                    If formcode <> "27Q" Then
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                                    End If
                                    If formcode = "27EQ" And FileFinYear > 2016 Then
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).IsDeducteeResident = Trim(emitems(31))
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PermanentEstablishment = Trim(emitems(32))
                                    End If
                            End Select
                    End Select
                End If

                ' Collects master entries already built during this import that match the record.
                ' The match uses the same normalised name and PAN, plus PanRefNumber only for
                ' placeholder PANs that carry a reference number, mirroring the ddmasterRevised
                ' lookup.
                Dim lstDeductee As New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                lstDeductee = New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then
                    If emitems(11) <> "" Then
                        DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(dm)
                                                                             If dm.FirstName = emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") And dm.PAN = emitems(9) And dm.PanRefNumber = emitems(11) Then
                                                                                 lstDeductee.Add(dm)
                                                                             End If
                                                                         End Sub)
                    Else
                        DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(dm)
                                                                             If dm.FirstName = emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") And dm.PAN = emitems(9) Then
                                                                                 lstDeductee.Add(dm)
                                                                             End If
                                                                         End Sub)
                    End If
                Else
                    DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(dm)
                                                                         If dm.FirstName = emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") And dm.PAN = emitems(9) Then
                                                                             lstDeductee.Add(dm)
                                                                         End If
                                                                     End Sub)
                End If
                ' A matching master entry is reused instead of adding a duplicate. Its flags are
                ' reset and its contact details are refreshed from this record.
                If lstDeductee.Count > 0 Then
                    ' IndexOf locates the first matched entry by reference, so the updates below
                    ' change the shared list item itself.
                    pos = DatasetFVUJson.DeducteeMasterRevisedList.IndexOf(lstDeductee(0))
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).DNameFlag = ""
                    Try
                        ' If emitems has fewer than 43 entries, assignment stops at the first
                        ' missing index. The remaining fields, including 27EQ residency, are then
                        ' skipped without error.
                        DatasetFVUJson.DeducteeMasterRevisedList(pos).EmailId = emitems(39)
                        DatasetFVUJson.DeducteeMasterRevisedList(pos).DedTIN = emitems(40)
                        DatasetFVUJson.DeducteeMasterRevisedList(pos).DedAddress = emitems(41)
                        DatasetFVUJson.DeducteeMasterRevisedList(pos).DedContact = emitems(42)
                        If formcode = "27EQ" And FileFinYear > 2016 Then
                            If IsFVUImportFromTXT = True Then
                                DatasetFVUJson.DeducteeMasterRevisedList(pos).IsDeducteeResident = Trim(emitems(30))
                                DatasetFVUJson.DeducteeMasterRevisedList(pos).PermanentEstablishment = Trim(emitems(31))
                            Else
                                DatasetFVUJson.DeducteeMasterRevisedList(pos).IsDeducteeResident = Trim(emitems(31))
                                DatasetFVUJson.DeducteeMasterRevisedList(pos).PermanentEstablishment = Trim(emitems(32))
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' Quarter is overwritten with the quarter of the file being imported.
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).Quarter = qtr
                    ' The transaction takes its deductee ID and PAN from the reused master entry
                    ' rather than from the ddmasterRevised lookup. The PAN is reset to emitems(9)
                    ' again after the organisation check.
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DeducteeId = lstDeductee(0).DeducteeID
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).RecordFlag = "O"
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PanNoRv = lstDeductee(0).PAN
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DDqtr = CInt(Mid(FileQuarter, 2, 2))
                    If IsFVUImportFromTXT = True Then
                        Select Case FileFinYear
                            Case Is < 2013

                            Case Else
                                Select Case formcode
                                    Case "24Q"
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = ""
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                                    Case Else
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = CStr(emitems(33))
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSDTAARate = emitems(34)
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Natureofremittance = emitems(35)
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).UNIACKNO = emitems(36)
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CountryMade = IIf(emitems(37).Length > 3, "", emitems(37))
                                        If formcode <> "27Q" Then
                                            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                                        End If
                                        If formcode = "27EQ" And FileFinYear > 2016 Then
                                            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).IsDeducteeResident = Trim(emitems(30))
                                            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PermanentEstablishment = Trim(emitems(31))
                                        End If
                                End Select
                        End Select
                    Else
                        Select Case FileFinYear
                            Case Is < 2013

                            Case Else
                                Select Case formcode
                                    Case "24Q"
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = ""
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                                    Case Else
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = CStr(emitems(34))
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSDTAARate = emitems(35)
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Natureofremittance = emitems(36)
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).UNIACKNO = emitems(37)
                                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CountryMade = IIf(emitems(38).Length > 3, "", emitems(38))
                                        If formcode <> "27Q" Then
                                            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                                        End If
                                        If formcode = "27EQ" And FileFinYear > 2016 Then
                                            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).IsDeducteeResident = Trim(emitems(31))
                                            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PermanentEstablishment = Trim(emitems(32))
                                        End If
                                End Select
                        End Select
                    End If
                Else
                    ' No matching master entry was found, so a new one is built from the record
                    ' and the ddmasterRevised lookup results.
                    If DatasetFVUJson.DeducteeMasterRevisedList Is Nothing Then
                        DatasetFVUJson.DeducteeMasterRevisedList = New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                    End If
                    DatasetFVUJson.DeducteeMasterRevisedList.Add(New etdsFvuDataSet.DeducteeMasterRevised With {
                        .DeducteeID = deductee
                    })
                    ' Recipient type "2" maps to 0 and "1" maps to 2. Any other value leaves
                    ' recipienttype as it was, including a value left by an earlier record,
                    ' because it is shared state.
                    If emitems(7) = CStr(2) Then recipienttype = 0
                    If emitems(7) = CStr(1) Then recipienttype = 2
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DeducteeId = deductee
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).RecordFlag = "O"
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PanNoRv = emitems(9)
                    ' The entry appended above is the last in the master list.
                    pos = DatasetFVUJson.DeducteeMasterRevisedList.Count - 1
                    ' The ID is empty, and DeducteeCode and AutoNumber are 0, when ddmasterRevised
                    ' had no match for this deductee.
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).DeducteeID = deductee
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).PAN = emitems(9)
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).Designation = "Not available"
                    ' The stored name goes through ModCommon.ReplaceExtraSpaces after the same
                    ' quote and space normalisation that is used for matching.
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).FirstName = ModCommon.ReplaceExtraSpaces(emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).OrgID = Orgid
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).DeducteeCode = deduccode
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).CreatedBy = currentuser
                    ' CStr(Now) writes the timestamp in the current culture's date format.
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).CreatedOn = CStr(Now)
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).LastUpdatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).LastUpdatedOn = CStr(Now)
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).DeducteeType = EmployeeType
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).State = stateID
                    ' CByte throws for a recipient type outside 0 to 255, and the outer handler
                    ' then takes over.
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).RecptType = CByte(recipienttype)
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).PanRefNumber = emitems(11)
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).AutoNumber = primaryidded
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).DNameFlag = ""
                    Try
                        ' The PAN validity flag is stored as the text "True" or "False", depending
                        ' only on whether emitems(30) is "Y".
                        DatasetFVUJson.DeducteeMasterRevisedList(pos).PanvalidFlag = IIf(emitems(30) = "Y", "True", "False")
                        DatasetFVUJson.DeducteeMasterRevisedList(pos).PanCountUpdate = CInt("0")
                    Catch ex As Exception
                    End Try
                    DatasetFVUJson.DeducteeMasterRevisedList(pos).Quarter = qtr
                    Try
                        DatasetFVUJson.DeducteeMasterRevisedList(pos).EmailId = emitems(39)
                        DatasetFVUJson.DeducteeMasterRevisedList(pos).DedTIN = emitems(40)
                        DatasetFVUJson.DeducteeMasterRevisedList(pos).DedAddress = emitems(41)
                        DatasetFVUJson.DeducteeMasterRevisedList(pos).DedContact = emitems(42)
                        If formcode = "27EQ" And FileFinYear > 2016 Then
                            If IsFVUImportFromTXT = True Then
                                DatasetFVUJson.DeducteeMasterRevisedList(pos).IsDeducteeResident = Trim(emitems(30))
                                DatasetFVUJson.DeducteeMasterRevisedList(pos).PermanentEstablishment = Trim(emitems(31))
                            Else
                                DatasetFVUJson.DeducteeMasterRevisedList(pos).IsDeducteeResident = Trim(emitems(31))
                                DatasetFVUJson.DeducteeMasterRevisedList(pos).PermanentEstablishment = Trim(emitems(32))
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If

            ' Without a known organisation, no entry was appended and tranpos was never set, so
            ' the function leaves here and returns False.
            If IsOrgExistRevised <> True Then Exit Function
            ' From here the transaction entry is completed the same way whether its master entry
            ' was reused or newly created.
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Challanid = chlId
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Orgid = Orgid
            Select Case formcode
                Case "24Q"
                    ' Form 24Q takes its annexure value from emitems(34). Other forms keep
                    ' emitems(38) only when it is exactly 36 characters long, and otherwise store
                    ' an empty string.
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Annuxre = emitems(34)
                Case Else
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Annuxre = IIf(emitems(38).Length = 36, emitems(38), "")
            End Select
            ' CDbl throws on a non-numeric line or sequence number, which aborts the record
            ' through the outer handler.
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DD_Fvu_lineno = CDbl(emitems(0))
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DD_FVU_ch_sequenceno = CDbl(emitems(3))
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DD_FVU_dd_sequenceno = CDbl(emitems(4))
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DD_fvu_returnver = 0
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).RecordFlag = "O"
            ' Type, name, PAN count and PAN are written again, so the PAN of a reused master entry
            ' is replaced by the PAN given in this record.
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DDTypeT = IIf(formcode <> "24Q", emitems(7), EmployeeType)
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DDNameT = emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")
            Try
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))
            Catch ex As Exception
            End Try
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PanNoRv = emitems(9)
            ' The book entry flag is True only for "Y". It is set again from the same field
            ' further down.
            If emitems(27) = "Y" Then
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).BookEntry = CBool("TRUE")
            Else
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).BookEntry = CBool("FALSE")
            End If
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Finyear = FileFinYear
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DDqtr = CInt(Mid(FileQuarter, 2, 2))
            If IsFVUImportFromTXT = True Then
                Select Case FileFinYear
                    Case Is < 2013

                    Case Else
                        Select Case formcode
                            Case "24Q"
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = ""
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                            Case Else
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = CStr(emitems(33))
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSDTAARate = emitems(34)
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Natureofremittance = emitems(35)
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).UNIACKNO = emitems(36)
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CountryMade = IIf(emitems(37).Length > 3, "", emitems(37))
                                If formcode <> "27Q" Then
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                                End If
                                If formcode = "27EQ" And FileFinYear > 2016 Then
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).IsDeducteeResident = Trim(emitems(30))
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PermanentEstablishment = Trim(emitems(31))
                                End If
                        End Select
                End Select
            Else
                Select Case FileFinYear
                    Case Is < 2013

                    Case Else
                        Select Case formcode
                            Case "24Q"
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = ""
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                            Case Else
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = CStr(emitems(34))
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSDTAARate = emitems(35)
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Natureofremittance = emitems(36)
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).UNIACKNO = emitems(37)
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CountryMade = IIf(emitems(38).Length > 3, "", emitems(38))
                                If formcode <> "27Q" Then
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                                End If
                                If formcode = "27EQ" And FileFinYear > 2016 Then
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).IsDeducteeResident = Trim(emitems(31))
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PermanentEstablishment = Trim(emitems(32))
                                End If
                        End Select
                End Select
            End If

            ' Collects the head entries belonging to this record's challan.
            Dim lstHeadEntry As New List(Of etdsFvuDataSet.HeadEntryTaxDepositRevised)
            lstHeadEntry = New List(Of etdsFvuDataSet.HeadEntryTaxDepositRevised)
            DatasetFVUJson.HeadEntryTaxDepositRevisedList.ForEach(Sub(he)
                                                                      If he.ChallanID = chlId Then
                                                                          lstHeadEntry.Add(he)
                                                                      End If
                                                                  End Sub)
            ' For years before 2013 the layout blocks set no section code, so it is taken from the
            ' first head entry of the challan. With no head entry, the section code stays as it
            ' was.
            Select Case FileFinYear
                Case Is < 2013
                    If lstHeadEntry.Count > 0 Then
                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Convert.ToString(lstHeadEntry(0).SectionCode)
                    End If
            End Select
            ' Splits the user amounts by section: TDS from emitems(13), surcharge from emitems(14)
            ' and EC from emitems(15). SHEC is always 0. Years before 2007 skip this block.
            If FileFinYear >= 2007 Then
                If DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = "92A" Or DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = "92B" Or DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = "92C" Then
                    ' The notice is shown only for 2007. MsgShown1 is set whatever the year, so
                    ' once it is True the notice does not appear again.
                    If Not MsgShown1 Then
                        If FileFinYear = 2007 Then
                            ModCommon.ShowMessage("The Surcharge Amount will be shifted to TDS Amount", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        End If
                        MsgShown1 = True
                    End If
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSAmtUser = Val(emitems(13))
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeAmtUser = Val(emitems(14))
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeCheck = False
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).ECAmtUser = Val(emitems(15))
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SHECAmtUser = 0
                ElseIf DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = "195" Then
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSAmtUser = Val(emitems(13))
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeAmtUser = Val(emitems(14))
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).ECAmtUser = Val(emitems(15))
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SHECAmtUser = 0
                    ' For section 195 the surcharge check is True only above 1000000. For example,
                    ' 1000000 gives False and 1000001 gives True.
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeCheck = IIf(Val(emitems(14)) > 1000000, True, False)
                Else
                    ' MsgShown2 works the same way for all other sections: it is set on the first
                    ' such record, and the 2007 notice is shown at most once while it stays True.
                    If Not MsgShown2 Then
                        If FileFinYear = 2007 Then
                            ModCommon.ShowMessage("The total Amount Of EC + SHEC + Surcharge will be shifted To TDS", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        End If
                        MsgShown2 = True
                    End If
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSAmtUser = Val(emitems(13)) + 0
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeAmtUser = Val(emitems(14))
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).ECAmtUser = Val(emitems(15))
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SHECAmtUser = 0
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeCheck = False
                End If
            End If
            ' For 2007 and 2008 the split is redone, and any positive surcharge turns the check
            ' on. For example, a surcharge of 500 first gives False from the 1000000 test and then
            ' True.
            If FileFinYear = 2007 Or FileFinYear = 2008 Then
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSAmtUser = Val(emitems(13))
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeAmtUser = Val(emitems(14))
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).ECAmtUser = Val(emitems(15))
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SHECAmtUser = 0
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeCheck = IIf(Val(emitems(14)) > 1000000, True, False)
                If Val(emitems(14)) > 0 Then
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeCheck = CBool("True")
                End If
            End If
            ' The total deducted or collected comes from emitems(16), the tax deposited from
            ' emitems(18), the purchase value from emitems(20) and the payment from emitems(21).
            ' Val turns empty or non-numeric text into 0.
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TotalAmtUser = Val(emitems(16))
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TotalTaxDeductedorCollected = Val(emitems(16))
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TotalTaxdeposited = Val(emitems(18))
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TotalValueofPurchase = Val(emitems(20))
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PaymentAmount = Val(emitems(21))
            ' Dates arrive as eight digits and get slashes inserted. For example, "15062015"
            ' becomes "15/06/2015". CDate parses this with the current culture, so the day and
            ' month order depends on it. A short or empty value throws into the outer handler.
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DateAmountPaid = CStr(CDate(emitems(22).Insert(2, "/").Insert(5, "/")))
            ' A blank deduction date falls back to the payment date in emitems(22).
            If Len(Trim(emitems(23))) < 1 Then
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DateTaxDeducted = CStr(CDate(emitems(22).Insert(2, "/").Insert(5, "/")))
            Else
                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DateTaxDeducted = CStr(CDate(emitems(23).Insert(2, "/").Insert(5, "/")))
            End If
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).BookEntry = IIf(emitems(27) = "Y", True, False)
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).ReasonforNonDeduction = emitems(29)
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CreatedBy = currentuser
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Createdon = CStr(Now)
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).LastUpdatedBy = currentuser
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).LastUpdatedOn = CStr(Now)
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FormCode = formcode
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).LastUpdatedOn = CStr(Now)
            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).DDqtr = CInt(Mid(FileQuarter, 2, 2))
            ' Final layout pass. Unlike the earlier passes, years before 2013 here clear the
            ' certificate, rate, remittance, acknowledgement and country fields, while the section
            ' code from the head entry is kept.
            If IsFVUImportFromTXT = True Then
                Select Case FileFinYear
                    Case Is < 2013
                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = ""
                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSDTAARate = ""
                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Natureofremittance = ""
                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).UNIACKNO = ""
                        ' Both results of IIf are empty, but IIf still evaluates
                        ' emitems(37).Length, so that index must exist and hold a string.
                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CountryMade = IIf(emitems(37).Length > 3, "", "")
                        If formcode <> "27Q" Then
                            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                        End If
                    Case Else
                        Select Case formcode
                            Case "24Q"
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = ""
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                            Case Else
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = CStr(emitems(33))
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSDTAARate = emitems(34)
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Natureofremittance = emitems(35)
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).UNIACKNO = emitems(36)
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CountryMade = IIf(emitems(37).Length > 3, "", emitems(37))
                                If formcode <> "27Q" Then
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                                End If
                                If formcode = "27EQ" And FileFinYear > 2016 Then
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).IsDeducteeResident = Trim(emitems(30))
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PermanentEstablishment = Trim(emitems(31))
                                End If
                        End Select
                End Select
            Else
                Select Case FileFinYear
                    Case Is < 2013
                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = ""
                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSDTAARate = ""
                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Natureofremittance = ""
                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).UNIACKNO = ""
                        ' The same applies in the non-text layout, where emitems(38) must exist
                        ' even though the stored country is always empty.
                        DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CountryMade = IIf(emitems(38).Length > 3, "", "")
                        If formcode <> "27Q" Then
                            DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                        End If
                    Case Else
                        Select Case formcode
                            Case "24Q"
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = ""
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                            Case Else
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = Trim(emitems(33))
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CertificateNo = CStr(emitems(34))
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSDTAARate = emitems(35)
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).Natureofremittance = emitems(36)
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).UNIACKNO = emitems(37)
                                DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).CountryMade = IIf(emitems(38).Length > 3, "", emitems(38))
                                If formcode <> "27Q" Then
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).FVUMode = emitems(5)
                                End If
                                If formcode = "27EQ" And FileFinYear > 2016 Then
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).IsDeducteeResident = Trim(emitems(31))
                                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).PermanentEstablishment = Trim(emitems(32))
                                End If
                        End Select
                End Select
            End If

            chlnMnth = GetchlnMnth(FileQuarter)
            ' The serial starts from "0", so the length check never fires and Val("0") + 1 gives a
            ' ChallanSerial of 1 for every record.
            chlnSerialNo = "0"
            If Len(chlnSerialNo) < 1 Then chlnSerialNo = "0"
            chlnSerialNo = CStr(Val(chlnSerialNo) + 1)
            ' The serial list is created on first use, like the transaction list above.
            If DatasetFVUJson.ChallanTranSerialRevisedList Is Nothing Then
                DatasetFVUJson.ChallanTranSerialRevisedList = New List(Of etdsFvuDataSet.ChallanTranSerialRevised)
            End If
            ' The serial entry is appended and then addressed by tranpos. This reaches the new
            ' entry only while the serial and transaction lists hold the same number of entries,
            ' which the cleanup in the exception handler maintains.
            DatasetFVUJson.ChallanTranSerialRevisedList.Add(New etdsFvuDataSet.ChallanTranSerialRevised With {
                .ChallanID = chlId
            })
            DatasetFVUJson.ChallanTranSerialRevisedList(tranpos).ChallanSerial = CInt(chlnSerialNo)
            DatasetFVUJson.ChallanTranSerialRevisedList(tranpos).ChallanID = chlId
            ' The serial entry carries the database transaction ID from the earlier query, which
            ' may be empty when no stored row matched.
            DatasetFVUJson.ChallanTranSerialRevisedList(tranpos).TransactionID = tranId
            ' Success is recorded before the rate step. For forms other than 24Q, the result of
            ' GetTransactionRatesRevised replaces it.
            getTransactionDataRevised = True
            If formcode <> "24Q" Then
                getTransactionDataRevised = GetTransactionRatesRevised(tranpos, emitems)
            End If
            ' From 2009, component rates are folded into TDSRateUser, with DBNull read as 0.
            ' Sections 92A to 92C fold only the surcharge, section 195 keeps its components, and
            ' all others fold surcharge, EC and SHEC. For example, 10 + 1 + 0.3 + 0.1 gives 11.4,
            ' and the three components are then zeroed.
            If FileFinYear >= 2009 Then
                If DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = "92A" Or DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = "92B" Or DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = "92C" Then
                    ' Only the surcharge rate is added to TDS for salary sections, and the
                    ' surcharge rate is then set to 0 so it is not counted twice.
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSRateUser = CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSRateUser), 0, DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSRateUser)) + CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeRateUser), 0, DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeRateUser))
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeRateUser = 0
                ElseIf DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SectionCode = "195" Then

                Else
                    ' Adds every component rate into TDS, then zeroes surcharge, EC and SHEC so
                    ' the total appears once.
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSRateUser = CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSRateUser), 0, DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).TDSRateUser)) + CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeRateUser), 0, DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeRateUser)) + CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).ECRateUser), 0, DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).ECRateUser)) + CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SHECRateUser), 0, DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SHECRateUser))
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SurchargeRateUser = 0
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).ECRateUser = 0
                    DatasetFVUJson.DeducteeTransactionsRevisedList(tranpos).SHECRateUser = 0
                End If
            End If

        Catch ex As Exception
            ' Any failure is logged and swallowed. The caller gets False if the failure came
            ' before the success flag was set, and otherwise the value already assigned.
            ' A transaction entry added without its serial entry is dropped so both lists stay paired.
            If DatasetFVUJson.DeducteeTransactionsRevisedList IsNot Nothing Then
                ' A missing serial list counts as zero entries, so an appended transaction is
                ' still removed when the failure came before the serial list was created.
                Dim serialCount As Integer = If(DatasetFVUJson.ChallanTranSerialRevisedList Is Nothing, 0, DatasetFVUJson.ChallanTranSerialRevisedList.Count)
                If DatasetFVUJson.DeducteeTransactionsRevisedList.Count > serialCount Then
                    DatasetFVUJson.DeducteeTransactionsRevisedList.RemoveAt(DatasetFVUJson.DeducteeTransactionsRevisedList.Count - 1)
                End If
            End If
            ' The error is logged after the cleanup, so the lists are already paired again when
            ' logging runs.
            clsloggerDAL.getErrorMsg(ex)
        Finally

        End Try
    End Function

End Class
