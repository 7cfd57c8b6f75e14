' Turns one parsed deductee line of an imported return into rows of the in-memory DatasetFVU,
' writing most values twice: once into an original table and once into its Revised twin. The
' deductee is matched by name and PAN, first against ddmaster and then against master rows added
' earlier in the import, and a new master pair is created only when neither search finds it. The
' transaction is tied to its challan through ChallanHash, the challan's section and a pair of
' ChallanTranSerial link rows. Amounts, dates, year rules for surcharge and rate folding are
' applied after that. Class-level state carries from call to call, including DeducteeCode,
' DeducteeAutonumber, recipienttype, the MsgShown flags and the file's quarter, year and form
' code, and one index addresses each pair of tables, so their row counts must stay equal.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports GenricClass
Imports Newtonsoft.Json
Partial Public Class ClsDLImportFvu
    ''' <summary>
    ''' Records one deductee line (fields in emitems) for organisation Orgid in both the original
    ''' and the revised tables. It returns False if any step throws; the error is logged, not
    ''' raised.
    ''' </summary>
    Public Function getTransactionData(emitems() As String, Orgid As String) As Boolean

        Try

            ' Set before any work so that a throw anywhere below leaves the result False. True is
            ' assigned only once the link rows exist, and for forms other than 24Q it is then
            ' replaced by the result of the rate lookup.
            getTransactionData = False

            ' Index of this line's transaction. It is taken from the last row of
            ' DeducteeTransactions and then reused for DeducteeTransactionsRevised, both
            ' ChallanTranSerial tables and the rate folding at the end.
            Dim intcounter As Integer
            ' Master row positions. lngcounter points into DeducteeMaster for a new deductee, or
            ' into DeducteeMasterRevised when an existing revised row is updated. lngcounter1
            ' always points into DeducteeMasterRevised.
            Dim lngcounter As Integer
            Dim lngcounter1 As Integer
            ' Numeric quarter written to the Quarter column of DeducteeMasterRevised and used to
            ' filter it, so a deductee known from ddmaster gets one revised master row per
            ' quarter.
            Dim Tpart_line_no As Integer

            ' Challan ID for this line. It is written to both transaction rows and both link rows,
            ' and it is used to look up the challan's section.
            Dim strbatch As String = ""
            ' Deductee ID found in ddmaster. An empty value sends the line into the branches that
            ' search for or create master rows within this import.
            Dim strDeducteeID As String = ""
            ' Code of a deductee found in ddmaster. It is written only when a revised master row
            ' is added for that known deductee, which leaves the running DeducteeCode counter
            ' untouched.
            Dim lngDeducteeCode As Long
            Dim dd As Integer

            ' Tpart_line_no becomes the Quarter of the revised master rows. Any FileQuarter other
            ' than Q1 to Q4 leaves it at 0.
            Select Case FileQuarter
                Case "Q1"
                    Tpart_line_no = 1
                Case "Q2"
                    Tpart_line_no = 2
                Case "Q3"
                    Tpart_line_no = 3
                Case "Q4"
                    Tpart_line_no = 4
            End Select
            ' With no known deductees, the ID stays empty and lngDeducteeCode and dd stay 0. The
            ' deductee is then looked for among rows added during this import.
            If ddmaster.Tables(0).Rows.Count = 0 Then
                strDeducteeID = ""
            Else
                ' Rows of ddmaster whose name and PAN match this line. The filter strings are
                ' built from fields 9 (PAN), 11 (PAN reference) and 12 (name).
                Dim dr() As DataRow
                ' For these three PAN values, name and PAN alone do not single out a deductee.
                ' When the PAN reference number (field 11) is not empty, it is added to the match.
                If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then
                    ' An empty PAN reference drops that condition, so any row with the same name
                    ' and the same placeholder PAN counts as a match.
                    If (emitems(11) <> "") Then
                        ' Quotes are doubled to suit the Select filter syntax. The two Replace
                        ' calls shrink a run of two or three spaces to one, while a run of four
                        ' becomes two ("A    B" gives "A  B"). The stored FirstName goes through
                        ' the same chain, so both must stay in step for a match.
                        dr = ddmaster.Tables(0).Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9) & "' and PanRefNumber='" & emitems(11) & "'")
                    Else
                        dr = ddmaster.Tables(0).Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9) & "' ")
                    End If

                Else
                    ' For any other PAN value, the escaped and space-reduced name together with
                    ' the PAN is the whole match key.
                    dr = ddmaster.Tables(0).Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9) & "'")
                End If
                ' Only the first matching row is used when several fit.
                If dr.Length > 0 Then
                    ' Known deductee: its ID, code and AutoNumber are read from the first match
                    ' and reused below, so no DeducteeMaster row is created for it.
                    strDeducteeID = dr(0)!DeducteeID
                    lngDeducteeCode = dr(0)!DeducteeCode
                    ' A null AutoNumber becomes 0. dd is used only when a revised master row has
                    ' to be added for this quarter.
                    dd = IIf(IsDBNull(dr(0)!AutoNumber), 0, dr(0)!AutoNumber)
                Else
                    strDeducteeID = ""
                    lngDeducteeCode = 0
                    dd = 0
                End If

            End If


            Dim rowChallan As DataRow
            ' NewRow builds a row with the table's columns but does not add it. The Add that
            ' follows appends it as the last row.
            rowChallan = DatasetFVU.Tables("DeducteeTransactions").NewRow
            ' The row is given a unique TransactionID before it enters the table.
            rowChallan("TransactionID") = System.Guid.NewGuid.ToString
            ' The row must be added before the index is taken, because the index is read as the
            ' table's last row.
            DatasetFVU.Tables("DeducteeTransactions").Rows.Add(rowChallan)

            ' Field 3 is the challan sequence number of this line. The challan ID found for it
            ' links the transaction to its challan through ChallanID and the link rows.
            strbatch = Convert.ToString(ChallanHash(Val(emitems(3))))
            ' Row count minus one is the row just added, provided nothing else adds to the table
            ' in between.
            intcounter = DatasetFVU.Tables("DeducteeTransactions").Rows.Count - 1
            ' When this is empty, the later branch that reuses or creates a master row fills in
            ' the ID it settles on.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DeducteeID") = strDeducteeID
            Dim str As String = System.Guid.NewGuid.ToString
            ' str is the one transaction key shared by both transaction rows and both challan link
            ' rows. The GUID given to the row on creation is replaced here.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("transactionID") = str
            ' 24Q takes the deductee type from EmployeeType; other forms take it from field 7.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DDTypeT") = IIf(formcode <> "24Q", emitems(7), EmployeeType)
            ' The chained Replace gives the same name form used in the lookups. The name is
            ' written again further down with the same chain, and that later value is the one that
            ' stays.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DDNameT") = (emitems(12)).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")
            ' An empty field 31 counts as 0.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
            ' Mid takes the digits after the Q, so "Q3" gives 3. A quarter with no number throws,
            ' and the whole call returns False.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DDqtr") = CInt(Mid(FileQuarter, 2, 2))

            ' Trimmed field 32 is only a first value. If a challan is found for this line, the
            ' challan's section replaces it.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SectionCode") = Trim(emitems(32))


            'For The Revised Table

            AddRowWithPrimaryKey(DatasetFVU.Tables("DeducteeTransactionsRevised"), "TransactionId")
            ' From here on intcounter addresses the same transaction in both DeducteeTransactions
            ' and DeducteeTransactionsRevised. The two tables must therefore always hold the same
            ' number of rows.
            intcounter = DatasetFVU.Tables("DeducteeTransactionsRevised").Rows.Count - 1
            ' Same deductee ID as the original row, so both copies start out linked to the same
            ' master.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DeducteeID") = strDeducteeID
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("transactionID") = str
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DDTypeT") = IIf(formcode <> "24Q", emitems(7), EmployeeType)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DDNameT") = ReplaceExtraSpaces((emitems(12)).Replace("'", "''"))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
            ' PanNoRv exists only on the revised row. It keeps field 9 exactly as read, including
            ' the three placeholder PAN values.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("PanNoRv") = emitems(9)
            ' Same quarter digit as the original row. Both rows get it again near the end with the
            ' same value.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DDqtr") = CInt(Mid(FileQuarter, 2, 2))
            ' The fields after 33 differ by form. 24Q has no rate, remittance, acknowledgement or
            ' country fields, and 27Q gets no FVUMode. Field 5 feeds both RecordFlag and FVUMode.
            Select Case formcode
                ' For 24Q the fields stop at 33 here. Its field 34 is read later as the annexure.
                Case "24Q"

                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SectionCode") = Trim(emitems(32))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CertificateNo") = emitems(33)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FVUMode") = emitems(5)

                ' Every other form code, 27Q included, lands here and reads fields 34 to 37.
                Case Else
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SectionCode") = Trim(emitems(32))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CertificateNo") = emitems(33)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSDTAARate") = emitems(34)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Natureofremittance") = emitems(35)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("UNIACKNO") = emitems(36)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CountryMade") = emitems(37)
                    If formcode <> "27Q" Then
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FVUMode") = emitems(5)
                    End If
            End Select

            ' An empty ID means the deductee is not in ddmaster. A match among master rows added
            ' earlier in this import is reused, so a deductee that appears on several lines gets
            ' only one master row.
            If strDeducteeID = "" Then
                ' Same keys as the ddmaster search, now run against DeducteeMaster within the
                ' dataset being imported.
                Dim dr() As DataRow
                If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then
                    If (emitems(11) <> "") Then
                        dr = DatasetFVU.Tables("DeducteeMaster").Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9) & "' and PanRefNumber='" & emitems(11) & "'")
                    Else
                        dr = DatasetFVU.Tables("DeducteeMaster").Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9) & "' ")
                    End If


                Else
                    dr = DatasetFVU.Tables("DeducteeMaster").Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9) & "'")
                End If
                ' The deductee was already added during this import. Both transaction rows link to
                ' it, and no new master row is added.
                If dr.Length > 0 Then
                    ' Only the transaction row is pointed at the matched deductee. The matched
                    ' DeducteeMaster row is left as it is, and neither running counter moves.
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DeducteeID") = dr(0)!DeducteeID
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DDTypeT") = IIf(formcode <> "24Q", emitems(7), EmployeeType)
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DDNameT") = ReplaceExtraSpaces((emitems(12)).Replace("'", "''"))
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
                    ' The revised master copy shares the DeducteeID, so it is found by ID alone
                    ' instead of by name and PAN.
                    Dim drRev() As DataRow = DatasetFVU.Tables("DeducteeMasterRevised").Select("DeducteeID='" & Convert.ToString(dr(0)!DeducteeID) & "'")
                    If drRev.Length > 0 Then
                        ' IndexOf turns the found row back into a position for the writes below.
                        ' If no revised copy exists, the transaction still links to the ID.
                        lngcounter = DatasetFVU.Tables("DeducteeMasterRevised").Rows.IndexOf(drRev(0))
                        ' The existing revised master row takes this line's record flag and this
                        ' file's quarter, and its PAN and name update flags are cleared.
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter)("RecordFlag") = emitems(5)
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter)("PanUpdateFlag") = ""
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter)("DNameFlag") = ""
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter)("Quarter") = Tpart_line_no
                    End If
                    ' The revised transaction gets RecordFlag from field 5 here. The original row
                    ' gets it later, in the part shared by all branches.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DeducteeID") = dr(0)!DeducteeID
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("RecordFlag") = emitems(5)
                    ' These writes repeat fields already set when the transaction rows were
                    ' created, from the same inputs.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DDTypeT") = IIf(formcode <> "24Q", emitems(7), EmployeeType)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DDNameT") = (emitems(12)).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DDqtr") = CInt(Mid(FileQuarter, 2, 2))
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SectionCode") = Trim(emitems(32))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("PanNoRv") = emitems(9)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DDqtr") = CInt(Mid(FileQuarter, 2, 2))
                    ' Same per-form field copy as the one made before the deductee lookup,
                    ' repeated for the reused deductee.
                    Select Case formcode
                        Case "24Q"

                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SectionCode") = Trim(emitems(32))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CertificateNo") = emitems(33)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FVUMode") = emitems(5)

                        Case Else
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SectionCode") = Trim(emitems(32))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CertificateNo") = emitems(33)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSDTAARate") = emitems(34)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Natureofremittance") = emitems(35)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("UNIACKNO") = emitems(36)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CountryMade") = emitems(37)
                            If formcode <> "27Q" Then
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FVUMode") = emitems(5)
                            End If
                    End Select

                Else

                    ' For a new deductee, a DeducteeMaster row and a DeducteeMasterRevised row
                    ' share a fresh GUID, the running DeducteeCode and DeducteeAutonumber.
                    AddRowWithPrimaryKey(DatasetFVU.Tables("DeducteeMaster"), "DeducteeID")
                    ' This GUID becomes the DeducteeID of both master rows and both transaction
                    ' rows for the new deductee.
                    strDeducteeID = System.Guid.NewGuid.ToString
                    ' Field 7 "2" gives recipient type 0 and "1" gives 2. Any other value leaves
                    ' recipienttype as an earlier line set it.
                    If emitems(7) = CStr(2) Then
                        recipienttype = 0
                    End If
                    If emitems(7) = CStr(1) Then
                        recipienttype = 2
                    End If


                    ' The original transaction is pointed at the new ID now. The revised one is
                    ' pointed at it after its own master row is added.
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DeducteeID") = strDeducteeID

                    ' The code relies on AddRowWithPrimaryKey appending, so the last row is the
                    ' one just added.
                    lngcounter = DatasetFVU.Tables("DeducteeMaster").Rows.Count - 1
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("DeducteeID") = strDeducteeID
                    ' PAN is stored as read, so a placeholder such as PANNOTAVBL is kept, and
                    ' later searches for the same deductee can match on it.
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("PAN") = emitems(9)
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("Designation") = "Not available"
                    ' The stored name goes through the same chain as the search filters, plus
                    ' ReplaceExtraSpaces. Later lines find this row only if the filter's chained
                    ' form equals what is stored.
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("FirstName") = ReplaceExtraSpaces((emitems(12)).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("Orgid") = Orgid
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("DeducteeCode") = DeducteeCode
                    ' No employee code of its own in the file: known by its Sr. No. (EMPCODE), as on the deductee form, for the Annexure II import.
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("EMPCODE") = DeducteeCode
                    ' Any error here is ignored, and Panvalidflag and PanCountUpdate keep their
                    ' defaults. Field 30 "Y" gives "True"; anything else gives "False".
                    Try
                        DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("Panvalidflag") = IIf(emitems(30) = "Y", "True", "False")
                        DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("PanCountUpdate") = CInt("0")
                    Catch ex As Exception

                    End Try
                    ' The record flag from field 5 goes on the master row as well as on both
                    ' transaction rows.
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("RecordFlag") = emitems(5)
                    ' Both update flags start empty on a row created by import.
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("PanUpdateFlag") = ""
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("DNameFlag") = ""


                    'Revised table

                    AddRowWithPrimaryKey(DatasetFVU.Tables("DeducteeMasterRevised"), "DeducteeID")

                    ' The revised transaction is linked to the same new ID as the original one.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DeducteeID") = strDeducteeID

                    ' Last row of DeducteeMasterRevised, which is the one just added.
                    lngcounter1 = DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1

                    ' The revised copy repeats the original's ID, PAN, name, organisation and
                    ' code, so the two rows describe one deductee.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("DeducteeID") = strDeducteeID
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("PAN") = emitems(9)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Designation") = "Not available"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("FirstName") = ReplaceExtraSpaces((emitems(12)).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Orgid") = Orgid
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("DeducteeCode") = DeducteeCode
                    ' Record flag and empty update flags match those on the original master row.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("RecordFlag") = emitems(5)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("PanUpdateFlag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("DNameFlag") = ""
                    Try
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Panvalidflag") = IIf(emitems(30) = "Y", "True", "False")
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("PanCountUpdate") = CInt("0")
                    Catch ex As Exception

                    End Try
                    ' Quarter ties this revised row to the file's quarter, which the revised-row
                    ' search for known deductees filters on. It is 0 for an unrecognised quarter.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Quarter") = Tpart_line_no
                    ' This increments only after both copies took the value. The original and
                    ' revised rows share one code, and the next new deductee gets the next one.
                    DeducteeCode += 1
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)!DeducteeID = DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)!DeducteeID
                    ' Created and updated fields take the current user and the current time. Now()
                    ' is read separately for each, so the stamps can differ slightly.
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("Createdby") = currentuser
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("Createdon") = Now()
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("Lastupdatedby") = currentuser
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("LastUpdatedOn") = Now()
                    ' DeducteeType comes from EmployeeType for every form, unlike the
                    ' transaction's DDTypeT, which uses field 7 for forms other than 24Q.
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("DeducteeType") = EmployeeType
                    ' State and recipient type come from class fields, not from this line's
                    ' fields.
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("State") = stateID
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("RecptType") = recipienttype
                    ' Field 11, the PAN reference, is kept so that searches that include
                    ' PanRefNumber can find this row.
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("PanRefNumber") = emitems(11)

                    ' The current DeducteeAutonumber goes into both master copies before it is
                    ' advanced.
                    DatasetFVU.Tables("DeducteeMaster").Rows(lngcounter)("AutoNumber") = DeducteeAutonumber

                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)!DeducteeID = DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)!DeducteeID
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Createdby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Createdon") = Now()
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Lastupdatedby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("LastUpdatedOn") = Now()
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("DeducteeType") = EmployeeType
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("State") = stateID
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("RecptType") = recipienttype
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("PanRefNumber") = emitems(11)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("AutoNumber") = DeducteeAutonumber
                    ' Only the revised copy carries a Quarter. The DeducteeMaster row written
                    ' above gets none.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Quarter") = Tpart_line_no

                    ' This advances only after both master copies took the number, so they share
                    ' one AutoNumber.
                    DeducteeAutonumber = DeducteeAutonumber + 1


                End If
            Else
                ' The deductee is already known, so DeducteeMaster needs nothing. Only a revised
                ' row is added, and at most one per deductee per quarter through the Quarter
                ' filter.
                Dim dr() As DataRow
                ' Searches DeducteeMasterRevised with the same name and PAN keys plus Quarter.
                ' Tpart_line_no is put into the filter unquoted.
                If emitems(9) = "PANNOTAVBL" Or emitems(9) = "PANAPPLIED" Or emitems(9) = "PANINVALID" Then
                    If (emitems(11) <> "") Then
                        dr = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9) & "' and PanRefNumber='" & emitems(11) & "' " & " and Quarter=" & Tpart_line_no & " ")
                    Else
                        dr = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9) & "' " & " and Quarter=" & Tpart_line_no & "  ")
                    End If


                Else
                    ' A match means this deductee already has a revised row for this quarter. The
                    ' transaction then keeps the ID read from ddmaster, and nothing is added.
                    dr = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(12).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(9) & "' " & " and Quarter=" & Tpart_line_no & "  ")
                End If
                ' A revised row for this quarter is added only if none exists yet.
                If dr.Length <= 0 Then


                    ' Same recipient type rule as for a new deductee. Any other field 7 value
                    ' keeps the value left by an earlier line.
                    If emitems(7) = CStr(2) Then
                        recipienttype = 0
                    End If
                    If emitems(7) = CStr(1) Then
                        recipienttype = 2
                    End If


                    ' Only the revised master row is added. No DeducteeMaster row is created for a
                    ' deductee known from ddmaster.
                    AddRowWithPrimaryKey(DatasetFVU.Tables("DeducteeMasterRevised"), "DeducteeID")
                    ' strDeducteeID is the ID read from ddmaster, so the revised transaction stays
                    ' linked to the known deductee.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DeducteeID") = strDeducteeID

                    lngcounter1 = DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1

                    ' The revised master row takes the known deductee's ID instead of a new GUID,
                    ' so it is a per-quarter copy of that deductee.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("DeducteeID") = strDeducteeID
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("PAN") = emitems(9)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Designation") = "Not available"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("FirstName") = ReplaceExtraSpaces((emitems(12)).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Orgid") = Orgid
                    ' The revised row keeps the known deductee's code and AutoNumber instead of
                    ' drawing new ones, so the running counters do not move.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("DeducteeCode") = lngDeducteeCode
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("RecordFlag") = emitems(5)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("PanUpdateFlag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("DNameFlag") = ""
                    Try
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Panvalidflag") = IIf(emitems(30) = "Y", "True", "False")
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("PanCountUpdate") = CInt("0")
                    Catch ex As Exception

                    End Try
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)!DeducteeID = DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)!DeducteeID
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Createdby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Createdon") = Now()
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Lastupdatedby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("LastUpdatedOn") = Now()
                    ' Type, state, recipient type and PAN reference come from class fields and the
                    ' current line, just as for a new deductee.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("DeducteeType") = EmployeeType
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("State") = stateID
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("RecptType") = recipienttype
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("PanRefNumber") = emitems(11)
                    ' dd is the AutoNumber read from ddmaster, or 0 when it was null.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("AutoNumber") = dd
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(lngcounter1)("Quarter") = Tpart_line_no
                End If


            End If


            ' Both transaction rows point at the same challan ID.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("ChallanID") = (strbatch)
            ' Orgid is the organisation passed in by the caller, and it goes on both transaction
            ' rows.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("Orgid") = Orgid
            ' 24Q carries the annexure in field 34. Other forms use fields 34 to 37 for rate,
            ' remittance nature, acknowledgement and country, so their annexure is in field 38.
            Select Case formcode
                Case "24Q"

                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("Annuxre") = emitems(34)

                Case Else
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("Annuxre") = emitems(38)

            End Select


            ' The line, challan and deductee sequence numbers (fields 0, 3 and 4) keep the row's
            ' place in the file.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DD_Fvu_lineno") = emitems(0)
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DD_FVU_ch_sequenceno") = emitems(3)
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DD_FVU_dd_sequenceno") = emitems(4)
            ' Imported rows start at return version 0.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DD_fvu_returnver") = 0
            ' RecordFlag from field 5 is written here for each original row. The reuse branch set
            ' it only on the revised row.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("RecordFlag") = emitems(5)
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
            ' Field 27 "Y" marks a book entry. Anything else, including an empty field, gives
            ' FALSE.
            If emitems(27) = "Y" Then
                ' This text is later replaced by a Boolean from the same field 27 test. DataTable
                ' column names match without regard to case, so Bookentry and BookEntry are one
                ' column.
                DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("Bookentry") = "TRUE"
            Else
                DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("Bookentry") = "FALSE"
            End If

            ' FileFinYear is stored on the row and also drives the year tests below.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("Finyear") = FileFinYear

            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DDTypeT") = IIf(formcode <> "24Q", emitems(7), EmployeeType)
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DDNameT") = (emitems(12)).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")

            'For The Revised Table
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("ChallanID") = (strbatch)
            ' The revised row gets the same organisation, annexure and FVUMode rules as the
            ' original row.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Orgid") = Orgid

            Select Case formcode
                Case "24Q"

                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Annuxre") = emitems(34)
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FVUMode") = emitems(5)

                Case Else
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Annuxre") = emitems(38)
                    If formcode <> "27Q" Then
                        DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FVUMode") = emitems(5)
                    End If
            End Select


            ' The revised row repeats the file positions and the return version 0 of the original
            ' row.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DD_Fvu_lineno") = emitems(0)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DD_FVU_ch_sequenceno") = emitems(3)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DD_FVU_dd_sequenceno") = emitems(4)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DD_fvu_returnver") = 0
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("RecordFlag") = emitems(5)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
            If emitems(27) = "Y" Then
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Bookentry") = "TRUE"
            Else
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Bookentry") = "FALSE"
            End If

            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Finyear") = FileFinYear

            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DDTypeT") = IIf(formcode <> "24Q", emitems(7), EmployeeType)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DDNameT") = (emitems(12)).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("PanNoRv") = emitems(9)

            ' Quarter digit written again on both rows, with the same value as before.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DDqtr") = CInt(Mid(FileQuarter, 2, 2))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DDqtr") = CInt(Mid(FileQuarter, 2, 2))

            ' Before 2013, 24Q revised rows get an empty certificate number and no section from
            ' field 32.
            Select Case FileFinYear
                ' Years 2013 and later take the first branch, and 2012 and earlier take the
                ' second.
                Case Is >= 2013


                    ' These writes match those made when the revised row was created, so from 2013
                    ' on the revised row holds field 32's section at this point.
                    Select Case formcode
                        Case "24Q"

                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SectionCode") = Trim(emitems(32))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CertificateNo") = emitems(33)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FVUMode") = emitems(5)

                        Case Else
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SectionCode") = Trim(emitems(32))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CertificateNo") = emitems(33)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSDTAARate") = emitems(34)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Natureofremittance") = emitems(35)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("UNIACKNO") = emitems(36)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CountryMade") = emitems(37)
                            If formcode <> "27Q" Then
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FVUMode") = emitems(5)
                            End If
                    End Select

                Case Else
                    Select Case formcode
                        Case "24Q"


                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CertificateNo") = ""

                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FVUMode") = emitems(5)

                        Case Else
                            ' Forms other than 24Q keep fields 33 to 37 in every year.
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CertificateNo") = emitems(33)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSDTAARate") = emitems(34)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Natureofremittance") = emitems(35)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("UNIACKNO") = emitems(36)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CountryMade") = emitems(37)
                            If formcode <> "27Q" Then
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FVUMode") = emitems(5)
                            End If
                    End Select


            End Select


            ' Challan rows in HeadEntrytaxdeposit whose ID equals this line's challan ID.
            Dim dr1() As DataRow
            ' If the challan for this line is loaded, its SectionCode replaces the one from field
            ' 32. The amount split below branches on this section, so the copy must happen first.
            dr1 = DatasetFVU.Tables("HeadEntrytaxdeposit").Select("Challanid='" & strbatch & "'")

            ' Without a loaded challan, both rows keep the trimmed section from field 32.
            If dr1.Length > 0 Then
                DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SectionCode") = Convert.ToString(dr1(0)("SectionCode"))
            End If

            ' From 2005 on, the three branches store the same amounts from fields 13, 14 and 15,
            ' with SHEC always 0. They differ only in SurchargeCheck and the one-time notices.
            If FileFinYear >= 2005 Then

                ' The section is compared as exact text. Any other section, including an empty
                ' one, takes the final branch.
                If DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)!SectionCode.ToString = "92A" Or DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)!SectionCode.ToString = "92B" Or DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)!SectionCode.ToString = "92C" Then
                    ' The flag is set whatever the year. The notice therefore shows at most once
                    ' while MsgShown1 stays True, and only for 2007.
                    If MsgShown1 = False Then
                        If FileFinYear = 2007 Then
                            ShowMessage("The Surcharge Amount will be shifted to TDS Amount", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                        End If
                        MsgShown1 = True
                    End If

                    ' 92A to 92C keep TDS, surcharge and EC from fields 13, 14 and 15 as separate
                    ' amounts, with SurchargeCheck False.
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("TDSAmtUser") = Val(emitems(13))
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeAmtUser") = Val(emitems(14))
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeCheck") = False
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("ECAmtUser") = Val(emitems(15))
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SHECAmtUser") = 0

                ElseIf DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)!SectionCode.ToString = "195" Then
                    ' Section 195 also keeps the three amounts apart. Only its SurchargeCheck
                    ' depends on the size of the surcharge.
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("TDSAmtUser") = Val(emitems(13))
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeAmtUser") = Val(emitems(14))
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("ECAmtUser") = Val(emitems(15))
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SHECAmtUser") = 0
                    ' Section 195 marks surcharge only above 1,000,000: a surcharge of 1,000,000
                    ' gives False and 1,000,001 gives True.
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeCheck") = IIf(Val(emitems(14)) > 1000000, True, False)
                Else
                    If MsgShown2 = False Then

                        If FileFinYear = 2007 Then
                            ShowMessage("The total Amount of EC + SHEC + Surcharge will be shifted to TDS", MessageBoxButtons.OK, General.Sprodname, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        End If
                        MsgShown2 = True
                    End If
                    ' Adding 0 leaves field 13 as it is, so TDSAmtUser holds field 13 alone, as in
                    ' the other branches.
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("TDSAmtUser") = Val(emitems(13)) + 0
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeAmtUser") = Val(emitems(14))
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("ECAmtUser") = Val(emitems(15))
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SHECAmtUser") = 0
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeCheck") = False
                End If

            End If

            ' The revised row takes the challan's section the same way, before its own amount
            ' split.
            If dr1.Length > 0 Then
                ' Same challan row as for the original, so both copies end this step with the same
                ' section.
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SectionCode") = Convert.ToString(dr1(0)("SectionCode"))
            End If

            If FileFinYear >= 2005 Then
                If DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)!SectionCode.ToString = "92A" Or DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)!SectionCode.ToString = "92B" Or DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)!SectionCode.ToString = "92C" Then
                    ' The original row passed the same section test just above, so this flag is
                    ' already set and this pass shows no notice.
                    If MsgShown1 = False Then
                        If FileFinYear = 2007 Then

                        End If
                        MsgShown1 = True
                    End If

                    ' For each section, the revised row gets the same amounts and SurchargeCheck
                    ' as the original row.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSAmtUser") = Val(emitems(13))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeAmtUser") = Val(emitems(14))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeCheck") = False
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("ECAmtUser") = Val(emitems(15))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SHECAmtUser") = 0

                ElseIf DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)!SectionCode.ToString = "195" Then
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSAmtUser") = Val(emitems(13))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeAmtUser") = Val(emitems(14))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("ECAmtUser") = Val(emitems(15))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SHECAmtUser") = 0
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeCheck") = IIf(Val(emitems(14)) > 1000000, True, False)
                Else
                    If MsgShown2 = False Then

                        If FileFinYear = 2007 Then
                        End If
                        MsgShown2 = True
                    End If
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSAmtUser") = Val(emitems(13))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeAmtUser") = Val(emitems(14))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("ECAmtUser") = Val(emitems(15))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SHECAmtUser") = 0
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeCheck") = False
                End If
            End If


            ' For 2007 and 2008 the amounts are written again. Any surcharge above 0 sets
            ' SurchargeCheck, overriding the 1,000,000 test: a surcharge of 500 ends True.
            If FileFinYear = 2007 Or FileFinYear = 2008 Then

                DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("TDSAmtUser") = Val(emitems(13))
                DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeAmtUser") = Val(emitems(14))
                DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("ECAmtUser") = Val(emitems(15))
                DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SHECAmtUser") = 0
                DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeCheck") = IIf(Val(emitems(14)) > 1000000, True, False)

                If Val(emitems(14)) > 0 Then DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeCheck") = "True"
            End If

            ' The total tax (field 16) fills both the user total and the deducted-or-collected
            ' total.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("TotalAmtUser") = Val(emitems(16))
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("TotalTaxDeductedorCollected") = Val(emitems(16))
            ' Field 18 is the tax deposited, field 20 the purchase value and field 21 the payment
            ' amount. Val reads leading digits and gives 0 for empty text, so "" stores 0 and
            ' "150.5x" stores 150.5.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("TotalTaxdeposited") = Val(emitems(18))
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("TotalValueofPurchase") = Val(emitems(20))
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("PaymentAmount") = Val(emitems(21))
            ' Eight-digit dates get slashes after the second and fourth digits: "01022015" becomes
            ' "01/02/2015". CDate reads the result in the current culture's date order. A
            ' malformed date throws and ends the call with False.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DateAmountPaid") = CDate(emitems(22).Insert(2, "/").Insert(5, "/"))
            ' An empty deduction date (field 23) falls back to the payment date (field 22).
            If Len(Trim(emitems(23))) < 1 Then
                ' With field 22 "15072016" and a blank field 23, both date columns receive the
                ' same parsed date.
                DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DateTaxDeducted") = CDate(emitems(22).Insert(2, "/").Insert(5, "/"))
            Else
                DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DateTaxDeducted") = CDate(emitems(23).Insert(2, "/").Insert(5, "/"))
            End If

            ' BookEntry is rewritten as a Boolean from the same field 27 test, replacing the TRUE
            ' or FALSE text set above.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("BookEntry") = IIf(emitems(27) = "Y", True, False)
            ' Field 29, the reason for non-deduction, is stored as read, even when it is empty.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("ReasonforNonDeduction") = emitems(29)

            ' Audit columns take the current user and the time of this call.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("Createdby") = currentuser
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("Createdon") = Now()
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("Lastupdatedby") = currentuser
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("LastUpdatedOn") = Now()
            ' FormCode copies the class-level formcode that also chose the field layout above.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("FormCode") = formcode
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("LastUpdatedOn") = Now()
            ' PanCountUpdate is written once more with the same rule that an empty value counts as
            ' 0.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))
            ' The revised row gets the same 2007 and 2008 treatment as the original row.
            If FileFinYear = 2007 Or FileFinYear = 2008 Then

                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSAmtUser") = Val(emitems(13))
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeAmtUser") = Val(emitems(14))
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("ECAmtUser") = Val(emitems(15))
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SHECAmtUser") = 0
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeCheck") = IIf(Val(emitems(14)) > 1000000, True, False)

                If Val(emitems(14)) > 0 Then DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeCheck") = "True"
            End If

            ' The revised row takes the same totals, amounts and dates. Both rows parse the same
            ' fields, so a malformed date has already ended the call at the original row before
            ' this point.
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TotalAmtUser") = Val(emitems(16))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TotalTaxDeductedorCollected") = Val(emitems(16))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TotalTaxdeposited") = Val(emitems(18))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TotalValueofPurchase") = Val(emitems(20))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("PaymentAmount") = Val(emitems(21))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DateAmountPaid") = CDate(emitems(22).Insert(2, "/").Insert(5, "/"))
            If Len(Trim(emitems(23))) < 1 Then
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DateTaxDeducted") = CDate(emitems(22).Insert(2, "/").Insert(5, "/"))
            Else
                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DateTaxDeducted") = CDate(emitems(23).Insert(2, "/").Insert(5, "/"))
            End If

            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("BookEntry") = IIf(emitems(27) = "Y", True, False)
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("ReasonforNonDeduction") = emitems(29)

            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Createdby") = currentuser
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Createdon") = Now()
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Lastupdatedby") = currentuser
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("LastUpdatedOn") = Now()
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FormCode") = formcode
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("LastUpdatedOn") = Now()
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("PanCountUpdate") = IIf(emitems(31) = "", CInt("0"), emitems(31))

            ' Both rows get the quarter digit again before the final section rules.
            DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("DDqtr") = CInt(Mid(FileQuarter, 2, 2))
            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("DDqtr") = CInt(Mid(FileQuarter, 2, 2))


            ' For 2013 and later, this sets the revised row's SectionCode back to field 32,
            ' replacing the challan's section copied in above. The original row keeps the
            ' challan's section. Earlier years leave the revised row with the challan's section.
            Select Case FileFinYear
                Case Is >= 2013


                    Select Case formcode
                        Case "24Q"

                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SectionCode") = Trim(emitems(32))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CertificateNo") = emitems(33)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FVUMode") = emitems(5)

                        Case Else
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SectionCode") = Trim(emitems(32))
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CertificateNo") = emitems(33)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSDTAARate") = emitems(34)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Natureofremittance") = emitems(35)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("UNIACKNO") = emitems(36)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CountryMade") = emitems(37)
                            If formcode <> "27Q" Then
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FVUMode") = emitems(5)
                            End If
                    End Select

                Case Else
                    Select Case formcode
                        Case "24Q"


                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CertificateNo") = ""

                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FVUMode") = emitems(5)

                        Case Else
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CertificateNo") = emitems(33)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSDTAARate") = emitems(34)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("Natureofremittance") = emitems(35)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("UNIACKNO") = emitems(36)
                            DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("CountryMade") = emitems(37)
                            If formcode <> "27Q" Then
                                DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("FVUMode") = emitems(5)
                            End If
                    End Select

            End Select

            Dim monthlyChallans As String
            monthlyChallans = GetchlnMnth(FileQuarter)

            Dim ChallanSerial1 As String
            ChallanSerial1 = "0"

            If Len(ChallanSerial1) < 1 Then
                ChallanSerial1 = "0"
            Else
            End If
            ' ChallanSerial1 starts at "0", so every link row gets serial "1".
            ChallanSerial1 = Val(ChallanSerial1) + 1

            ' Each transaction gets one link row in each copy, keyed by ChallanID and
            ' TransactionID.
            AddRowWithPrimaryKey(DatasetFVU.Tables("ChallanTranSerial"), "ChallanID,TransactionID")
            ' The link rows are addressed with the transaction index, so each ChallanTranSerial
            ' table must hold exactly as many rows as the transaction tables; otherwise these
            ' writes land on another row or throw.
            DatasetFVU.Tables("ChallanTranSerial").Rows(intcounter)("ChallanSerial") = ChallanSerial1
            ' ChallanID and TransactionID together form the link row's key, as named in the call
            ' above.
            DatasetFVU.Tables("ChallanTranSerial").Rows(intcounter)("ChallanID") = strbatch
            DatasetFVU.Tables("ChallanTranSerial").Rows(intcounter)("TransactionID") = str

            ' The revised link row repeats the same serial, challan ID and transaction key.
            AddRowWithPrimaryKey(DatasetFVU.Tables("ChallanTranSerialRevised"), "ChallanID,TransactionID")
            DatasetFVU.Tables("ChallanTranSerialRevised").Rows(intcounter)("ChallanSerial") = ChallanSerial1
            DatasetFVU.Tables("ChallanTranSerialRevised").Rows(intcounter)("ChallanID") = strbatch
            DatasetFVU.Tables("ChallanTranSerialRevised").Rows(intcounter)("TransactionID") = str

            ' For 24Q the result is True here. Other forms return what GetTransactionRates
            ' reports.
            getTransactionData = True
            ' GetTransactionRates receives the transaction index and the raw fields. For forms
            ' other than 24Q, its Boolean becomes the function's result.
            If formcode <> "24Q" Then
                getTransactionData = GetTransactionRates(intcounter, emitems)

            End If

            ' From 2009 on, the rates are folded into TDSRateUser and the parts zeroed, while
            ' section 195 keeps them apart. Null rates count as 0.
            If FileFinYear >= 2009 Then
                ' For forms other than 24Q this runs after GetTransactionRates, so the sum uses
                ' the rate columns as they stand after that call. For 24Q it uses whatever the row
                ' already holds.
                If DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)!SectionCode.ToString = "92A" Or DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)!SectionCode.ToString = "92B" Or DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)!SectionCode.ToString = "92C" Then
                    ' Sections 92A to 92C fold in only the surcharge; EC and SHEC stay as they
                    ' are.
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("TDSRateUser") = CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("TDSRateUser")), 0, DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("TDSRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeRateUser")), 0, DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeRateUser")))
                    ' For example, TDS 10 and surcharge 1 become TDSRateUser 11 and
                    ' SurchargeRateUser 0, while the EC and SHEC rates keep their values.
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeRateUser") = 0
                ElseIf DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)!SectionCode.ToString = "195" Then
                Else
                    ' For example, TDS 10, surcharge 1, EC 0.2 and SHEC 0.1 become TDSRateUser
                    ' 11.3, with the other three set to 0.
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("TDSRateUser") = CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("TDSRateUser")), 0, DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("TDSRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeRateUser")), 0, DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("ECRateUser")), 0, DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("ECRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SHECRateUser")), 0, DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SHECRateUser")))
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SurchargeRateUser") = 0
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("ECRateUser") = 0
                    DatasetFVU.Tables("DeducteeTransactions").Rows(intcounter)("SHECRateUser") = 0
                End If
            End If

            If formcode <> "24Q" Then
                getTransactionData = GetTransactionRates(intcounter, emitems)

            End If

            If FileFinYear >= 2009 Then
                ' From 2013 on, the revised row's section was set back to field 32, so its branch
                ' here can differ from the one the original row took.
                If DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)!SectionCode.ToString = "92A" Or DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)!SectionCode.ToString = "92B" Or DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)!SectionCode.ToString = "92C" Then
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSRateUser") = CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSRateUser")), 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeRateUser")), 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeRateUser")))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeRateUser") = 0
                ElseIf DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)!SectionCode.ToString = "195" Then
                Else
                    ' For example, TDS 5, a null surcharge, EC 0.1 and a null SHEC give
                    ' TDSRateUser 5.1, and then the three parts are set to 0.
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSRateUser") = CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSRateUser")), 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("TDSRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeRateUser")), 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("ECRateUser")), 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("ECRateUser"))) + CDbl(IIf(IsDBNull(DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SHECRateUser")), 0, DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SHECRateUser")))
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SurchargeRateUser") = 0
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("ECRateUser") = 0
                    DatasetFVU.Tables("DeducteeTransactionsRevised").Rows(intcounter)("SHECRateUser") = 0
                End If
            End If

        Catch ex As Exception
            ' The error is logged and the function returns False. Rows already added stay in the
            ' tables, filled only as far as the failure.
            clsloggerDAL.getErrorMsg(ex)

        End Try

    End Function

End Class
