' Turns one deductee record, already split into text fields, into rows of the in-memory
' DatasetFVUJson lists. Each call adds a transaction row, its revised twin and two
' challan-to-transaction link rows, plus deductee master rows when the deductee is new. A deductee
' is looked up first in the ddmaster table, then among master rows added by earlier calls, and is
' created only when both lookups fail. State is shared across calls: form code, file year and
' quarter, the DeducteeCode and DeducteeAutonumber counters, recipient type, message flags, and
' the challans in ChallanHash and HeadEntryTaxDepositList. Those challans should therefore be
' loaded before the deductee records that point at them.
Imports Newtonsoft.Json
Imports System.Convert
Imports System.Data.OleDb
Imports GenricClass
Imports System.Math
Imports System.Data.SqlClient
Imports etdsFvuDataSetTableAdapters
Imports System.Windows.Forms
Partial Public Class ClsDLImportFvuJson
#Region "TDS&HeadEntryTaxDeposit"
    ''' <summary>
    ''' Fills the rows for one record. emitems is read by position: 0 line number, 3 challan
    ''' sequence, 4 deductee sequence, 7 deductee type, 9 PAN, 11 PAN reference, 12 name, 13 to 21
    ''' amounts, 22 and 23 dates, and 32 onward form-specific fields. Orgid is written to every new
    ''' transaction and master row. On success the result is True for form 24Q, and for other forms
    ''' it is whatever the last GetTransactionRates call returned. It is False when an exception is
    ''' caught before the rates stage.
    ''' </summary>
    Public Function getTransactionData(ByVal emitems() As String, ByVal Orgid As String) As Boolean
        ' Stays False until every row has been filled, so a caught exception before that point
        ' makes the method report failure.
        Dim boolValue As Boolean
        ' lngDdCode and lngAutonumber keep the code and auto number of a deductee found in
        ' ddmaster; they stay 0 when the table is empty or has no match, and are used only when a
        ' revised master row is built for a database deductee.
        Dim lngDdCode As Long
        Dim lngAutonumber As Integer

        Try
            Dim strChllanid As String
            Dim RevisionNumber As Integer
            Dim intmst As Integer
            Dim intDdtran As Integer
            Dim intMstRevised As Integer
            Dim strDedTranid As String
            Dim dtbmaster As DataRow()

            boolValue = False
            strChllanid = ""

            Dim DeducteeID As String
            DeducteeID = ""

            ' Turns the quarter text into the number stored as Quarter on revised master rows, for
            ' example "Q3" gives 3; any other text leaves RevisionNumber at its Integer default of
            ' 0.
            Select Case FileQuarter
                Case "Q1"
                    RevisionNumber = 1
                Case "Q2"
                    RevisionNumber = 2
                Case "Q3"
                    RevisionNumber = 3
                Case "Q4"
                    RevisionNumber = 4
            End Select

            ' With an empty ddmaster table there is nothing to match, so DeducteeID stays empty
            ' and the in-memory search further down decides whether the deductee is new.
            If ddmaster.Tables(0).Rows.Count = 0 Then
                DeducteeID = ""
            Else
                ' These three values are placeholders that many deductees can share, so when field
                ' 11 carries a PAN reference number it is added to the filter to tell such
                ' deductees apart.
                If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then
                    If emitems(11) <> "" Then
                        ' The name is made safe for the filter expression by doubling apostrophes,
                        ' then runs of spaces are shortened: "A   B" (three spaces) becomes "A  B"
                        ' and then "A B", while a run of four spaces ends as two.
                        dtbmaster = ddmaster.Tables(0).Select("FirstName='" + emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") + "' and PAN='" + emitems(9) + "' and PanRefNumber='" + emitems(11) + "'")
                    Else
                        dtbmaster = ddmaster.Tables(0).Select("FirstName='" + emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") + "' and PAN='" + emitems(9) + "' ")
                    End If
                Else
                    ' Deductees with a real PAN are matched on normalized name and PAN alone.
                    dtbmaster = ddmaster.Tables(0).Select("FirstName='" + emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") + "' and PAN='" + emitems(9) + "'")
                End If
                ' Only the first matching ddmaster row is used; further matches with the same name
                ' and PAN are ignored.
                If dtbmaster.Length > 0 Then
                    DeducteeID = dtbmaster(0)("DeducteeID")
                    lngDdCode = dtbmaster(0)("DeducteeCode")
                    ' A DBNull auto number is read as 0, so the revised master row built later
                    ' gets 0 instead of failing the conversion.
                    lngAutonumber = IIf(IsDBNull(dtbmaster(0)("AutoNumber")), 0, dtbmaster(0)("AutoNumber"))
                Else
                    DeducteeID = ""
                    lngDdCode = 0
                    lngAutonumber = 0
                End If
            End If
            Dim newdedtran As New etdsFvuDataSet.DeducteeTransactions

            ' The list is created on first use, so the first record of an import starts it and
            ' later records append to it.
            If DatasetFVUJson.DeducteeTransactionsList Is Nothing Then
                DatasetFVUJson.DeducteeTransactionsList = New List(Of etdsFvuDataSet.DeducteeTransactions)
            End If
            ' The GUID given here is a placeholder; the row's Transactionid is overwritten a few
            ' lines below with strDedTranid, which the revised row and both link rows share.
            DatasetFVUJson.DeducteeTransactionsList.Add(New etdsFvuDataSet.DeducteeTransactions With {.Transactionid = Guid.NewGuid.ToString})

            ' Field 3 is read with Val before the lookup, so "003" and "3" pass the same number to
            ' ChallanHash; the resulting challan ID ends up on both transaction rows and both link
            ' rows.
            strChllanid = Convert.ToString(ChallanHash(Val(emitems(3))))
            ' intmst is reused below as the row index into DeducteeTransactionsRevisedList. This
            ' method appends exactly one row to each of those lists. So when both lists start at
            ' the same length, the same index names the matching row in each.
            intmst = DatasetFVUJson.DeducteeTransactionsList.Count - 1
            DatasetFVUJson.DeducteeTransactionsList(intmst).DeducteeId = DeducteeID
            ' One transaction ID is made per record and used for the transaction row, the revised
            ' transaction row and both challan-serial link rows, which lets them be joined later.
            strDedTranid = Guid.NewGuid.ToString
            DatasetFVUJson.DeducteeTransactionsList(intmst).Transactionid = strDedTranid
            ' For 24Q the deductee type comes from the shared EmployeeType; for other forms it is
            ' taken from field 7 of the record.
            DatasetFVUJson.DeducteeTransactionsList(intmst).DDTypeT = IIf(formcode <> "24Q", emitems(7), EmployeeType)
            DatasetFVUJson.DeducteeTransactionsList(intmst).DDNameT = emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")
            ' An empty field 31 is stored as 0; any other value is stored as given.
            DatasetFVUJson.DeducteeTransactionsList(intmst).PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))
            ' Mid takes the text after the leading letter, so "Q2" is stored as "2".
            DatasetFVUJson.DeducteeTransactionsList(intmst).DDqtr = Mid(FileQuarter, 2, 2)
            DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = Trim(emitems(32))

            If DatasetFVUJson.DeducteeTransactionsRevisedList Is Nothing Then
                DatasetFVUJson.DeducteeTransactionsRevisedList = New List(Of etdsFvuDataSet.DeducteeTransactionsRevised)
            End If
            ' The revised list gets its twin row here; as the existing note above says, intmst now
            ' points at this row and is also used for DeducteeTransactionsList further down.
            DatasetFVUJson.DeducteeTransactionsRevisedList.Add(New etdsFvuDataSet.DeducteeTransactionsRevised With {.Transactionid = Guid.NewGuid.ToString})
            intmst = DatasetFVUJson.DeducteeTransactionsRevisedList.Count - 1
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DeducteeId = DeducteeID
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).Transactionid = strDedTranid
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DDTypeT = IIf(formcode <> "24Q", emitems(7), EmployeeType)
            ' Unlike the plain row, the revised name goes through ReplaceExtraSpaces after the
            ' apostrophes are doubled, instead of the fixed chain of space replacements.
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DDNameT = ReplaceExtraSpaces(emitems(12).Replace("'", "''"))
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))
            ' The raw PAN text from field 9, placeholder values included, is kept on the revised
            ' row only.
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).PanNoRv = emitems(9)

            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DDqtr = Mid(FileQuarter, 2, 2)
            ' For 24Q only section, certificate number and mode are copied; the other forms also
            ' carry rate, nature of remittance, acknowledgement number and country from fields 34
            ' to 37.
            Select Case formcode
                Case "24Q"
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SectionCode = Trim(emitems(32))
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CertificateNo = emitems(33)
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FVUMode = emitems(5)

                Case Else
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SectionCode = Trim(emitems(32))
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CertificateNo = emitems(33)
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TDSDTAARate = emitems(34)
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).Natureofremittance = emitems(35)
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).UNIACKNO = emitems(36)
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CountryMade = emitems(37)
                    ' Form 27Q gets no FVUMode value from field 5; every other non-24Q form does.
                    If formcode <> "27Q" Then
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FVUMode = emitems(5)
                    End If
            End Select


            ' An empty DeducteeID means ddmaster gave no match, so the deductee master rows added
            ' by earlier calls in this import are searched next.
            If DeducteeID = "" Then
                Dim lst As New List(Of etdsFvuDataSet.DeducteeMaster)
                lst = New List(Of etdsFvuDataSet.DeducteeMaster)
                If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then
                    If emitems(11) <> "" Then
                        ' Stored FirstName values were built with the same normalization plus
                        ' ReplaceExtraSpaces, so comparing against the same expression lets a
                        ' record find a deductee created by an earlier record.
                        DatasetFVUJson.DeducteeMasterList.ForEach(Sub(w)
                                                                      If w.FirstName = ReplaceExtraSpaces(emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) And w.PAN = emitems(9) And w.PanRefNumber = emitems(11) Then
                                                                          lst.Add(w)
                                                                      End If
                                                                  End Sub)
                    Else
                        DatasetFVUJson.DeducteeMasterList.ForEach(Sub(w)
                                                                      If w.FirstName = ReplaceExtraSpaces(emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) And w.PAN = emitems(9) Then
                                                                          lst.Add(w)
                                                                      End If
                                                                  End Sub)
                    End If
                Else
                    DatasetFVUJson.DeducteeMasterList.ForEach(Sub(w)
                                                                  If w.FirstName = ReplaceExtraSpaces(emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) And w.PAN = emitems(9) Then
                                                                      lst.Add(w)
                                                                  End If
                                                              End Sub)
                End If

                ' A deductee already created during this import is reused: both transaction rows
                ' get its ID and no new master row is added, so the code counters do not advance.
                If lst.Count > 0 Then
                    DatasetFVUJson.DeducteeTransactionsList(intmst).DeducteeId = lst(0).DeducteeID
                    DatasetFVUJson.DeducteeTransactionsList(intmst).DDTypeT = IIf(formcode <> "24Q", emitems(7), EmployeeType)
                    DatasetFVUJson.DeducteeTransactionsList(intmst).DDNameT = ReplaceExtraSpaces(emitems(12).Replace("'", "''"))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))
                    ' FindIndex returns -1 when the deductee has no revised master row, and in
                    ' that case the flag reset below is skipped.
                    intMstRevised = DatasetFVUJson.DeducteeMasterRevisedList.FindIndex(Function(w) w.DeducteeID = lst(0).DeducteeID)
                    If intMstRevised >= 0 Then
                        ' The reused revised master row is marked "O", its PAN and name flags are
                        ' cleared, and its Quarter is set to the quarter of the current file.
                        DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).RecordFlag = "O"
                        DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).PanUpdateFlag = ""
                        DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).DNameFlag = ""
                        DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).Quarter = RevisionNumber
                    End If
                    ' The revised transaction row is brought in line with the reused deductee and
                    ' receives the same form-specific fields as in the block above.
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DeducteeId = lst(0).DeducteeID

                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).RecordFlag = "O"

                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DDTypeT = IIf(formcode <> "24Q", emitems(7), EmployeeType)
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DDNameT = emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))

                    DatasetFVUJson.DeducteeTransactionsList(intmst).DDqtr = Mid(FileQuarter, 2, 2)
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = Trim(emitems(32))
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).PanNoRv = emitems(9)
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DDqtr = Mid(FileQuarter, 2, 2)
                    Select Case formcode
                        Case "24Q"
                            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SectionCode = Trim(emitems(32))
                            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CertificateNo = emitems(33)
                            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FVUMode = emitems(5)

                        Case Else
                            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SectionCode = Trim(emitems(32))
                            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CertificateNo = emitems(33)
                            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TDSDTAARate = emitems(34)
                            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).Natureofremittance = emitems(35)
                            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).UNIACKNO = emitems(36)
                            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CountryMade = emitems(37)
                            If formcode <> "27Q" Then
                                DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FVUMode = emitems(5)
                            End If
                    End Select

                Else

                    ' No deductee matched anywhere, so a new one is created with a fresh GUID as
                    ' its ID and linked to the transaction row.
                    If DatasetFVUJson.DeducteeMasterList Is Nothing Then
                        DatasetFVUJson.DeducteeMasterList = New List(Of etdsFvuDataSet.DeducteeMaster)
                    End If
                    DeducteeID = Guid.NewGuid().ToString
                    DatasetFVUJson.DeducteeMasterList.Add(New etdsFvuDataSet.DeducteeMaster With {.DeducteeID = DeducteeID})
                    ' Field 7 value "2" gives recipient type 0 and "1" gives 2; any other value
                    ' leaves recipienttype as an earlier call set it, because the field is shared
                    ' across calls.
                    If emitems(7) = CStr(2) Then
                        recipienttype = 0
                    End If
                    If emitems(7) = CStr(1) Then
                        recipienttype = 2
                    End If
                    DatasetFVUJson.DeducteeTransactionsList(intmst).DeducteeId = DeducteeID
                    ' The master row just added is the last one in the list, so Count - 1 points
                    ' at it.
                    intDdtran = DatasetFVUJson.DeducteeMasterList.Count - 1
                    DatasetFVUJson.DeducteeMasterList(intDdtran).DeducteeID = DeducteeID
                    DatasetFVUJson.DeducteeMasterList(intDdtran).PAN = emitems(9)
                    ' Records carry no designation, so new master rows get the fixed text "Not
                    ' available".
                    DatasetFVUJson.DeducteeMasterList(intDdtran).Designation = "Not available"
                    DatasetFVUJson.DeducteeMasterList(intDdtran).FirstName = ReplaceExtraSpaces(emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))
                    DatasetFVUJson.DeducteeMasterList(intDdtran).OrgID = Orgid
                    ' The shared DeducteeCode counter is written to both the master and the
                    ' revised master row before it is raised, so both rows carry the same code.
                    DatasetFVUJson.DeducteeMasterList(intDdtran).DeducteeCode = DeducteeCode

                    ' A failure in either assignment is swallowed; PanCountUpdate is then not set,
                    ' and the rest of the row is still filled.
                    Try
                        ' The PAN-valid flag is stored as the text "True" or "False", based only
                        ' on whether field 30 is exactly "Y".
                        DatasetFVUJson.DeducteeMasterList(intDdtran).PanvalidFlag = IIf(emitems(30) = "Y", "True", "False")

                        DatasetFVUJson.DeducteeMasterList(intDdtran).PanCountUpdate = CInt("0")
                    Catch ex As Exception

                    End Try
                    DatasetFVUJson.DeducteeMasterList(intDdtran).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterList(intDdtran).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterList(intDdtran).DNameFlag = ""

                    ' Revised
                    If DatasetFVUJson.DeducteeMasterRevisedList Is Nothing Then
                        DatasetFVUJson.DeducteeMasterRevisedList = New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                    End If
                    ' The revised master row copies the new deductee's ID, PAN, name, organisation
                    ' and code, and the revised lookups of later records search these rows.
                    DatasetFVUJson.DeducteeMasterRevisedList.Add(New etdsFvuDataSet.DeducteeMasterRevised With {.DeducteeID = DeducteeID})
                    intMstRevised = DatasetFVUJson.DeducteeMasterRevisedList.Count - 1
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).DeducteeID = DeducteeID
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).DeducteeID = DeducteeID
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).PAN = emitems(9)
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).Designation = "Not available"
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).FirstName = ReplaceExtraSpaces(emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).OrgID = Orgid
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).DeducteeCode = DeducteeCode
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).DNameFlag = ""
                    Try
                        DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).PanvalidFlag = IIf(emitems(30) = "Y", "True", "False")
                        DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).PanCountUpdate = CInt("0")
                    Catch ex As Exception

                    End Try
                    ' Quarter records which quarter's file produced this revised master row, using
                    ' the number derived from FileQuarter.
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).Quarter = RevisionNumber
                    ' Each new deductee consumes one code: with DeducteeCode at 5, both rows get 5
                    ' and the next new deductee gets 6; deductees that are reused do not advance
                    ' it.
                    DeducteeCode += 1

                    DatasetFVUJson.DeducteeMasterList(intDdtran).DeducteeID = DatasetFVUJson.DeducteeMasterList(intDdtran).DeducteeID

                    DatasetFVUJson.DeducteeMasterList(intDdtran).CreatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterList(intDdtran).CreatedOn = Now
                    DatasetFVUJson.DeducteeMasterList(intDdtran).LastUpdatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterList(intDdtran).LastUpdatedOn = Now
                    ' The master deductee type always comes from EmployeeType here, whatever the
                    ' form, while the transaction rows use field 7 for non-24Q forms.
                    DatasetFVUJson.DeducteeMasterList(intDdtran).DeducteeType = EmployeeType
                    ' stateID and recipienttype are shared fields, so their current values are
                    ' written to every new master row.
                    DatasetFVUJson.DeducteeMasterList(intDdtran).State = stateID
                    DatasetFVUJson.DeducteeMasterList(intDdtran).RecptType = recipienttype

                    DatasetFVUJson.DeducteeMasterList(intDdtran).PanRefNumber = emitems(11)
                    ' DeducteeAutonumber is handed out in the same way as DeducteeCode: both rows
                    ' get the current value, and the counter is raised once after the revised row
                    ' is filled.
                    DatasetFVUJson.DeducteeMasterList(intDdtran).AutoNumber = DeducteeAutonumber

                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).DeducteeID = DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).DeducteeID
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).CreatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).CreatedOn = Now
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).LastUpdatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).LastUpdatedOn = Now
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).DeducteeType = EmployeeType
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).State = stateID
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).RecptType = recipienttype
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).PanRefNumber = emitems(11)
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).AutoNumber = DeducteeAutonumber
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).Quarter = RevisionNumber
                    DeducteeAutonumber += 1

                End If

            Else
                ' The deductee exists in ddmaster, so no new master row is made; only a revised
                ' master row is added, and only if this import has not already added one for the
                ' same name and PAN.
                Dim lstmst As New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                lstmst = New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                ' The same three lookup variants as above are used, this time over the revised
                ' master rows.
                If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then
                    If emitems(11) <> "" Then
                        DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(w)
                                                                             If w.FirstName = ReplaceExtraSpaces(emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) And w.PAN = emitems(9) And w.PanRefNumber = emitems(11) Then
                                                                                 lstmst.Add(w)
                                                                             End If
                                                                         End Sub)
                    Else
                        DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(w)
                                                                             If w.FirstName = ReplaceExtraSpaces(emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) And w.PAN = emitems(9) Then
                                                                                 lstmst.Add(w)
                                                                             End If
                                                                         End Sub)
                    End If
                Else
                    DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(w)
                                                                         If w.FirstName = ReplaceExtraSpaces(emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) And w.PAN = emitems(9) Then
                                                                             lstmst.Add(w)
                                                                         End If
                                                                     End Sub)
                End If


                ' When an earlier record of this import already added a revised master row for
                ' this deductee, nothing is added, so each database deductee appears at most once
                ' in the revised list per lookup key.
                If lstmst.Count <= 0 Then
                    ' Revised
                    If emitems(7) = CStr(2) Then
                        recipienttype = 0
                    End If
                    If emitems(7) = CStr(1) Then
                        recipienttype = 2
                    End If


                    If DatasetFVUJson.DeducteeMasterRevisedList Is Nothing Then
                        DatasetFVUJson.DeducteeMasterRevisedList = New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                    End If
                    ' The revised row carries the database DeducteeID and the code and auto number
                    ' read from ddmaster, not the shared counters, which stay unchanged.
                    DatasetFVUJson.DeducteeMasterRevisedList.Add(New etdsFvuDataSet.DeducteeMasterRevised With {.DeducteeID = DeducteeID})
                    intMstRevised = DatasetFVUJson.DeducteeMasterRevisedList.Count - 1
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).DeducteeID = DeducteeID
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).PAN = emitems(9)
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).Designation = "Not available"
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).FirstName = ReplaceExtraSpaces(emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).OrgID = Orgid
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).DeducteeCode = lngDdCode
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).DNameFlag = ""
                    Try
                        DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).PanvalidFlag = IIf(emitems(30) = "Y", "True", "False")
                        DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).PanCountUpdate = CInt("0")
                    Catch ex As Exception

                    End Try


                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).DeducteeID = DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).DeducteeID
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).CreatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).CreatedOn = Now
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).LastUpdatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).LastUpdatedOn = Now
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).DeducteeType = EmployeeType
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).State = stateID
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).RecptType = recipienttype
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).PanRefNumber = emitems(11)
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).AutoNumber = lngAutonumber
                    ' The quarter number marks this database deductee as touched by the current
                    ' quarter's file.
                    DatasetFVUJson.DeducteeMasterRevisedList(intMstRevised).Quarter = RevisionNumber

                End If
            End If

            ' From here on both transaction rows receive the fields every record has, whichever
            ' deductee branch ran.
            DatasetFVUJson.DeducteeTransactionsList(intmst).Challanid = strChllanid
            DatasetFVUJson.DeducteeTransactionsList(intmst).Orgid = Orgid
            Select Case formcode
                Case "24Q"
                    ' The annexure value sits in field 34 for 24Q and in field 38 for the other
                    ' forms, because those forms use fields 34 to 37 for rate, remittance,
                    ' acknowledgement and country.
                    DatasetFVUJson.DeducteeTransactionsList(intmst).Annuxre = emitems(34)
                Case Else
                    DatasetFVUJson.DeducteeTransactionsList(intmst).Annuxre = emitems(38)
            End Select
            ' The line number and the challan and deductee sequence numbers from the record are
            ' kept as given, and the return version is fixed at 0.
            DatasetFVUJson.DeducteeTransactionsList(intmst).DD_Fvu_lineno = emitems(0)

            DatasetFVUJson.DeducteeTransactionsList(intmst).DD_FVU_ch_sequenceno = emitems(3)
            DatasetFVUJson.DeducteeTransactionsList(intmst).DD_FVU_dd_sequenceno = emitems(4)
            DatasetFVUJson.DeducteeTransactionsList(intmst).DD_fvu_returnver = 0
            ' Every row built by this method gets RecordFlag "O".
            DatasetFVUJson.DeducteeTransactionsList(intmst).RecordFlag = "O"

            DatasetFVUJson.DeducteeTransactionsList(intmst).PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))

            ' BookEntry first gets the text "TRUE" or "FALSE"; it is assigned again further down
            ' as a Boolean from the same field.
            If emitems(27) = "Y" Then
                DatasetFVUJson.DeducteeTransactionsList(intmst).BookEntry = "TRUE"
            Else
                DatasetFVUJson.DeducteeTransactionsList(intmst).BookEntry = "FALSE"
            End If
            DatasetFVUJson.DeducteeTransactionsList(intmst).Finyear = FileFinYear
            DatasetFVUJson.DeducteeTransactionsList(intmst).DDTypeT = IIf(formcode <> "24Q", emitems(7), EmployeeType)
            DatasetFVUJson.DeducteeTransactionsList(intmst).DDNameT = emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")


            ' The revised row gets the same common fields, including the same challan ID and the
            ' annexure field chosen by form code.
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).Challanid = strChllanid
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).Orgid = Orgid
            Select Case formcode
                Case "24Q"
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).Annuxre = emitems(34)
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FVUMode = emitems(5)

                Case Else
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).Annuxre = emitems(38)
                    If formcode <> "27Q" Then
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FVUMode = emitems(5)
                    End If
            End Select
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DD_Fvu_lineno = emitems(0)

            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DD_FVU_ch_sequenceno = emitems(3)
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DD_FVU_dd_sequenceno = emitems(4)
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DD_fvu_returnver = 0
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).RecordFlag = "O"

            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))

            If emitems(27) = "Y" Then
                DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).BookEntry = "TRUE"
            Else
                DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).BookEntry = "FALSE"
            End If
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).Finyear = FileFinYear
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DDTypeT = IIf(formcode <> "24Q", emitems(7), EmployeeType)
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DDNameT = emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")

            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).PanNoRv = emitems(9)
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DDqtr = Mid(FileQuarter, 2, 2)
            ' From financial year 2013 on, the section code and certificate number are read from
            ' the record; before that a 24Q row gets an empty certificate number and keeps the
            ' section code set earlier.
            If FileFinYear >= 2013 Then
                Select Case formcode
                    Case "24Q"
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SectionCode = Trim(emitems(32))
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CertificateNo = emitems(33)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FVUMode = emitems(5)

                    Case Else
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SectionCode = Trim(emitems(32))
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CertificateNo = emitems(33)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TDSDTAARate = emitems(34)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).Natureofremittance = emitems(35)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).UNIACKNO = emitems(36)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CountryMade = emitems(37)
                        If formcode <> "27Q" Then
                            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FVUMode = emitems(5)
                        End If
                End Select
            Else

                Select Case formcode
                    Case "24Q"
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CertificateNo = ""
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FVUMode = emitems(5)

                    Case Else
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CertificateNo = emitems(33)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TDSDTAARate = emitems(34)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).Natureofremittance = emitems(35)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).UNIACKNO = emitems(36)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CountryMade = emitems(37)
                        If formcode <> "27Q" Then
                            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FVUMode = emitems(5)
                        End If
                End Select
            End If

            ' Collects the head entry rows of this record's challan; the list must exist,
            ' otherwise the exception ends the method through the catch block.
            Dim lsthead As New List(Of etdsFvuDataSet.HeadEntryTaxDeposit)
            lsthead = New List(Of etdsFvuDataSet.HeadEntryTaxDeposit)
            DatasetFVUJson.HeadEntryTaxDepositList.ForEach(Sub(w)
                                                               If w.ChallanID = strChllanid Then
                                                                   lsthead.Add(w)
                                                               End If
                                                           End Sub)
            ' If the challan has a head entry, its section code replaces field 32 on the plain
            ' transaction row only; the revised row keeps field 32.
            If lsthead.Count > 0 Then
                DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = Convert.ToString(lsthead(0).SectionCode)
            End If
            ' Amounts are set from fields 13 to 15 only for financial years 2005 and later; for
            ' earlier years this block leaves them untouched.
            If FileFinYear >= 2005 Then
                If DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = "92A" Or DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = "92B" Or DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = "92C" Then
                    ' The notice is shown at most once while the flag is set, and only for year
                    ' 2007; the flag is set even when no notice is shown, so a later 2007 record
                    ' will not show it.
                    If Not MsgShown1 Then
                        If FileFinYear = 2007 Then
                            ShowMessage("The Surcharge Amount will be shifted to TDS Amount", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        End If
                        MsgShown1 = True
                    End If
                    DatasetFVUJson.DeducteeTransactionsList(intmst).TDSAmtUser = Val(emitems(13))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeAmtUser = Val(emitems(14))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeCheck = False
                    DatasetFVUJson.DeducteeTransactionsList(intmst).ECAmtUser = Val(emitems(15))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SHECAmtUser = 0
                ElseIf DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = "195" Then
                    DatasetFVUJson.DeducteeTransactionsList(intmst).TDSAmtUser = Val(emitems(13))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeAmtUser = Val(emitems(14))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).ECAmtUser = Val(emitems(15))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SHECAmtUser = 0
                    ' Only for section 195 does SurchargeCheck depend on the amount: a surcharge
                    ' of 1,500,000 sets it True, and 800,000 leaves it False.
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeCheck = IIf(Val(emitems(14)) > 1000000, True, False)
                Else
                    If Not MsgShown2 Then
                        If FileFinYear = 2007 Then
                            ShowMessage("The total Amount of EC + SHEC + Surcharge will be shifted to TDS", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                        End If
                        MsgShown2 = True
                    End If
                    ' Adding 0 leaves the value unchanged, so the TDS amount here is field 13 as
                    ' read by Val.
                    DatasetFVUJson.DeducteeTransactionsList(intmst).TDSAmtUser = Val(emitems(13)) + 0
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeAmtUser = Val(emitems(14))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).ECAmtUser = Val(emitems(15))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SHECAmtUser = 0
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeCheck = False
                End If
            End If
            ' The section rules are applied a second time with the same challan section code and
            ' the same fields, so the amounts written match the first pass; here the flags are set
            ' without showing any notice.
            If lsthead.Count > 0 Then
                DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = Convert.ToString(lsthead(0).SectionCode)
            End If
            If FileFinYear >= 2005 Then
                If DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = "92A" Or DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = "92B" Or DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = "92C" Then
                    If Not MsgShown1 Then
                        MsgShown1 = True
                    End If
                    DatasetFVUJson.DeducteeTransactionsList(intmst).TDSAmtUser = Val(emitems(13))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeAmtUser = Val(emitems(14))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeCheck = False
                    DatasetFVUJson.DeducteeTransactionsList(intmst).ECAmtUser = Val(emitems(15))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SHECAmtUser = 0
                ElseIf DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = "195" Then
                    DatasetFVUJson.DeducteeTransactionsList(intmst).TDSAmtUser = Val(emitems(13))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeAmtUser = Val(emitems(14))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).ECAmtUser = Val(emitems(15))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SHECAmtUser = 0
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeCheck = IIf(Val(emitems(14)) > 1000000, True, False)
                Else
                    If Not MsgShown2 Then
                        MsgShown2 = True
                    End If
                    DatasetFVUJson.DeducteeTransactionsList(intmst).TDSAmtUser = Val(emitems(13))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeAmtUser = Val(emitems(14))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).ECAmtUser = Val(emitems(15))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SHECAmtUser = 0
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeCheck = False
                End If
            End If
            ' For years 2007 and 2008 SurchargeCheck ends True for any positive surcharge: 250
            ' passes the > 0 test even though it fails the 1,000,000 test, and 0 leaves it False.
            If FileFinYear = 2007 Or FileFinYear = 2008 Then
                DatasetFVUJson.DeducteeTransactionsList(intmst).TDSAmtUser = Val(emitems(13))
                DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeAmtUser = Val(emitems(14))
                DatasetFVUJson.DeducteeTransactionsList(intmst).ECAmtUser = Val(emitems(15))
                DatasetFVUJson.DeducteeTransactionsList(intmst).SHECAmtUser = 0
                DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeCheck = IIf(Val(emitems(14)) > 1000000, True, False)
                If Val(emitems(14)) > 0 Then
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeCheck = "True"
                End If
            End If
            ' The same field 16 fills both the user total and the total deducted or collected.
            DatasetFVUJson.DeducteeTransactionsList(intmst).TotalAmtUser = Val(emitems(16))
            DatasetFVUJson.DeducteeTransactionsList(intmst).TotalTaxDeductedorCollected = Val(emitems(16))
            DatasetFVUJson.DeducteeTransactionsList(intmst).TotalTaxdeposited = Val(emitems(18))
            DatasetFVUJson.DeducteeTransactionsList(intmst).TotalValueofPurchase = Val(emitems(20))
            DatasetFVUJson.DeducteeTransactionsList(intmst).PaymentAmount = Val(emitems(21))
            ' The date field is read as eight digits, and two slashes are inserted: "15062013"
            ' becomes "15/062013" and then "15/06/2013". CDate reads the result in the current
            ' culture's date order.
            DatasetFVUJson.DeducteeTransactionsList(intmst).DateAmountPaid = CDate(emitems(22).Insert(2, "/").Insert(5, "/"))
            ' When field 23 is blank or only spaces, the tax-deducted date falls back to the
            ' payment date from field 22.
            If Len(Trim(emitems(23))) < 1 Then
                DatasetFVUJson.DeducteeTransactionsList(intmst).DateTaxDeducted = CDate(emitems(22).Insert(2, "/").Insert(5, "/"))
            Else
                DatasetFVUJson.DeducteeTransactionsList(intmst).DateTaxDeducted = CDate(emitems(23).Insert(2, "/").Insert(5, "/"))
            End If
            ' This replaces the "TRUE"/"FALSE" text set earlier with a Boolean from the same field
            ' 27 test.
            DatasetFVUJson.DeducteeTransactionsList(intmst).BookEntry = IIf(emitems(27) = "Y", True, False)
            DatasetFVUJson.DeducteeTransactionsList(intmst).ReasonforNonDeduction = emitems(29)
            DatasetFVUJson.DeducteeTransactionsList(intmst).CreatedBy = currentuser
            DatasetFVUJson.DeducteeTransactionsList(intmst).Createdon = Now
            DatasetFVUJson.DeducteeTransactionsList(intmst).LastUpdatedBy = currentuser
            DatasetFVUJson.DeducteeTransactionsList(intmst).LastUpdatedOn = Now
            DatasetFVUJson.DeducteeTransactionsList(intmst).FormCode = formcode
            DatasetFVUJson.DeducteeTransactionsList(intmst).LastUpdatedOn = Now
            DatasetFVUJson.DeducteeTransactionsList(intmst).PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))

            ' On the revised row the TDS, surcharge and cess amounts are set only for years 2007
            ' and 2008, using the same surcharge rule as the plain row; for other years only the
            ' totals below reach it.
            If FileFinYear = 2007 Or FileFinYear = 2008 Then
                DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TDSAmtUser = Val(emitems(13))
                DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SurchargeAmtUser = Val(emitems(14))
                DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).ECAmtUser = Val(emitems(15))
                DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SHECAmtUser = 0
                DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SurchargeCheck = IIf(Val(emitems(14)) > 1000000, True, False)
                If Val(emitems(14)) > 0 Then
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SurchargeCheck = "True"
                End If
            End If
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TotalAmtUser = Val(emitems(16))
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TotalTaxDeductedorCollected = Val(emitems(16))
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TotalTaxdeposited = Val(emitems(18))
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TotalValueofPurchase = Val(emitems(20))
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).PaymentAmount = Val(emitems(21))
            ' The revised row uses the same date conversion and fallback from field 23 to field 22
            ' as the plain row.
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DateAmountPaid = CDate(emitems(22).Insert(2, "/").Insert(5, "/"))
            If Len(Trim(emitems(23))) < 1 Then
                DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DateTaxDeducted = CDate(emitems(22).Insert(2, "/").Insert(5, "/"))
            Else
                DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DateTaxDeducted = CDate(emitems(23).Insert(2, "/").Insert(5, "/"))
            End If
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).BookEntry = IIf(emitems(27) = "Y", True, False)
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).ReasonforNonDeduction = emitems(29)
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CreatedBy = currentuser
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).Createdon = Now
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).LastUpdatedBy = currentuser
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).LastUpdatedOn = Now
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FormCode = formcode
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).LastUpdatedOn = Now
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).PanCountUpdate = IIf(emitems(31) = "", CInt("0"), emitems(31))
            DatasetFVUJson.DeducteeTransactionsList(intmst).DDqtr = Mid(FileQuarter, 2, 2)
            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).DDqtr = Mid(FileQuarter, 2, 2)
            ' The year-gated form fields are written to the revised row again, with the same
            ' values the block above gave it.
            If FileFinYear >= 2013 Then
                Select Case formcode
                    Case "24Q"
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SectionCode = Trim(emitems(32))
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CertificateNo = emitems(33)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FVUMode = emitems(5)

                    Case Else
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SectionCode = Trim(emitems(32))
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CertificateNo = emitems(33)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TDSDTAARate = emitems(34)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).Natureofremittance = emitems(35)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).UNIACKNO = emitems(36)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CountryMade = emitems(37)
                        If formcode <> "27Q" Then
                            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FVUMode = emitems(5)
                        End If
                End Select
            Else
                Select Case formcode
                    Case "24Q"
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CertificateNo = ""
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FVUMode = emitems(5)

                    Case Else
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CertificateNo = emitems(33)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TDSDTAARate = emitems(34)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).Natureofremittance = emitems(35)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).UNIACKNO = emitems(36)
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).CountryMade = emitems(37)
                        If formcode <> "27Q" Then
                            DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).FVUMode = emitems(5)
                        End If
                End Select
            End If

            Dim dtmf As String
            dtmf = GetchlnMnth(FileQuarter)
            ' The serial starts at "0" on every call and is raised once, so each link row pair
            ' gets a ChallanSerial of 1.
            Dim ddchlnserial = "0"
            If Len(ddchlnserial) < 1 Then
                ddchlnserial = "0"
            End If

            ddchlnserial = Val(ddchlnserial) + 1

            If DatasetFVUJson.ChallanTranSerialList Is Nothing Then
                DatasetFVUJson.ChallanTranSerialList = New List(Of etdsFvuDataSet.ChallanTranSerial)
            End If
            ' The link row ties this record's challan ID to its transaction ID; the two GUIDs
            ' given at creation are replaced by those values right after.
            DatasetFVUJson.ChallanTranSerialList.Add(New etdsFvuDataSet.ChallanTranSerial With {.ChallanID = Guid.NewGuid().ToString, .TransactionID = Guid.NewGuid.ToString})
            ' The row just added is the last one in this list.
            Dim intSerial As Integer
            intSerial = DatasetFVUJson.ChallanTranSerialList.Count - 1
            DatasetFVUJson.ChallanTranSerialList(intSerial).ChallanSerial = ddchlnserial
            DatasetFVUJson.ChallanTranSerialList(intSerial).ChallanID = strChllanid
            DatasetFVUJson.ChallanTranSerialList(intSerial).TransactionID = strDedTranid

            If DatasetFVUJson.ChallanTranSerialRevisedList Is Nothing Then
                DatasetFVUJson.ChallanTranSerialRevisedList = New List(Of etdsFvuDataSet.ChallanTranSerialRevised)
            End If
            DatasetFVUJson.ChallanTranSerialRevisedList.Add(New etdsFvuDataSet.ChallanTranSerialRevised With {.ChallanID = Guid.NewGuid().ToString, .TransactionID = Guid.NewGuid.ToString})
            ' The same rule applies to the revised challan-serial list and the Add at 631.
            intSerial = DatasetFVUJson.ChallanTranSerialRevisedList.Count - 1
            DatasetFVUJson.ChallanTranSerialRevisedList(intSerial).ChallanSerial = ddchlnserial
            DatasetFVUJson.ChallanTranSerialRevisedList(intSerial).ChallanID = strChllanid
            DatasetFVUJson.ChallanTranSerialRevisedList(intSerial).TransactionID = strDedTranid
            ' Every row is filled at this point, so 24Q records return True; other forms take the
            ' result of GetTransactionRates.
            boolValue = True
            ' GetTransactionRates receives the shared row index and the record, so it must run
            ' after both transaction rows exist at index intmst.
            If formcode <> "24Q" Then
                boolValue = GetTransactionRates(intmst, emitems)
            End If
            ' From year 2009 on, the separate rates on the plain row are folded into TDSRateUser.
            ' For 92A to 92C only the surcharge is added; for example, TDS 10 and surcharge 2 give
            ' 12 with surcharge 0. Section 195 keeps its rates separate.
            If FileFinYear >= 2009 Then

                If DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = "92A" Or DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = "92B" Or DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = "92C" Then
                    DatasetFVUJson.DeducteeTransactionsList(intmst).TDSRateUser = CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsList(intmst).TDSRateUser), 0, DatasetFVUJson.DeducteeTransactionsList(intmst).TDSRateUser)) + CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeRateUser), 0, DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeRateUser))
                    DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeRateUser = 0
                Else
                    If DatasetFVUJson.DeducteeTransactionsList(intmst).SectionCode = "195" Then
                    Else
                        ' For all other sections the four rates are summed: TDS 10, surcharge 0,
                        ' EC 2 and SHEC 1 give 13, and the three added rates are then set to 0. A
                        ' DBNull rate counts as 0.
                        DatasetFVUJson.DeducteeTransactionsList(intmst).TDSRateUser = CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsList(intmst).TDSRateUser), 0, DatasetFVUJson.DeducteeTransactionsList(intmst).TDSRateUser)) + CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeRateUser), 0, DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeRateUser)) + CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsList(intmst).ECRateUser), 0, DatasetFVUJson.DeducteeTransactionsList(intmst).ECRateUser)) + CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsList(intmst).SHECRateUser), 0, DatasetFVUJson.DeducteeTransactionsList(intmst).SHECRateUser))

                        DatasetFVUJson.DeducteeTransactionsList(intmst).SurchargeRateUser = 0
                        DatasetFVUJson.DeducteeTransactionsList(intmst).ECRateUser = 0
                        DatasetFVUJson.DeducteeTransactionsList(intmst).SHECRateUser = 0

                    End If
                End If
            End If
            ' GetTransactionRates runs a second time, and this result becomes the return value,
            ' replacing the one from the first call.
            If formcode <> "24Q" Then
                boolValue = GetTransactionRates(intmst, emitems)
            End If
            ' The revised row is folded by the same rules, but it is tested against its own
            ' section code from field 32, not against the challan's section code used for the
            ' plain row.
            If FileFinYear >= 2009 Then

                If DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SectionCode = "92A" Or DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SectionCode = "92B" Or DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SectionCode = "92C" Then
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TDSRateUser = CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TDSRateUser), 0, DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TDSRateUser)) + CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SurchargeRateUser), 0, DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SurchargeRateUser))
                    DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SurchargeRateUser = 0
                Else
                    If DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SectionCode = "195" Then
                    Else
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TDSRateUser = CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TDSRateUser), 0, DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).TDSRateUser)) + CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SurchargeRateUser), 0, DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SurchargeRateUser)) + CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).ECRateUser), 0, DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).ECRateUser)) + CDbl(IIf(IsDBNull(DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SHECRateUser), 0, DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SHECRateUser))

                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SurchargeRateUser = 0
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).ECRateUser = 0
                        DatasetFVUJson.DeducteeTransactionsRevisedList(intmst).SHECRateUser = 0

                    End If
                End If
            End If


        Catch ex As Exception
            ' The error is logged and not rethrown; rows already added to the lists stay there
            ' partly filled, and the return value shows whether the failure came before or after
            ' the rates stage.
            clsloggerDAL.getErrorMsg(ex)
        End Try

        ' The caller decides from this value whether the record was imported; for non-24Q forms a
        ' True here depends on GetTransactionRates.
        Return boolValue
    End Function
#End Region
End Class
