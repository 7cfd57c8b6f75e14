' Turns one split salary record (emitems) from an imported return into entries in the in-memory
' DatasetFVUJson lists and links it to a deductee. The deductee is looked up first in the
' ddmasterRevised table and then in DeducteeMasterRevisedList. When neither holds it, a new
' deductee entry is appended, taking its code and auto-number from the database row if there is
' one, or else from the class counters DeducteeCode and DeducteeAutonumber, which advance across
' calls. If salarymasterRevised already has a salary row for the same Empid and FileFinYear, the
' new salary entry is dropped and False is returned. Otherwise amounts are derived per financial
' year and record length, and the landlord, lender, superannuation and exempt-allowance readers
' are called with the same record and Salaryid. FileQuarter, FileFinYear, currentuser and
' EmployeeType are read from class state and not set here.
Imports GenricClass

Imports Newtonsoft.Json
Imports System.Data.SqlClient
Partial Public Class ClsDLImportFvuJson

    ''' <summary>
    ''' Reads fixed positions of emitems (0 to 38, plus 68, 69 and 76 to 78 for newer years).
    ''' Returns True only when the whole record is stored. Returns False when the salary already
    ''' exists or any exception is raised; exceptions are logged, not rethrown. Salaryid is ByRef,
    ''' so the caller sees it cleared to "" on the duplicate path.
    ''' </summary>
    Public Function getSalaryDataRevised(emitems() As String, Orgid As String, ByRef Salaryid As String) As Boolean
        Try
            ' Setting False first means an Exit Function or an exception caught below returns
            ' False unless the final assignment is reached.
            getSalaryDataRevised = False
            Dim deducteecode As Integer
            Dim deducteeautonumber As Integer
            Dim quarter As Integer

            ' Maps FileQuarter text to a number, for example "Q3" gives 3. Any other value leaves
            ' quarter at 0, and that 0 is written into the Quarter field of deductee entries
            ' touched below.
            Select Case FileQuarter
                Case "Q1"
                    quarter = 1
                Case "Q2"
                    quarter = 2
                Case "Q3"
                    quarter = 3
                Case "Q4"
                    quarter = 4
            End Select
            ' Creates the salary list on first use, so the Add below never runs on Nothing.
            If DatasetFVUJson.EmployeeSalaryDetailsRevisedList Is Nothing Then
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList = New List(Of etdsFvuDataSet.EmployeeSalaryDetailsRevised)()
            End If
            ' The entry is appended before any lookup. From here on, every salary write goes
            ' through ind, and the duplicate check further down removes this same entry again.
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Add(New etdsFvuDataSet.EmployeeSalaryDetailsRevised() With {.Orgid = Orgid})
            Dim ind As Integer = DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Count - 1
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).Orgid = Orgid
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).Salaryid = Salaryid
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).FinYear = FileFinYear
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).RecordFlag = "O"
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanUpdateFlag = ""
            ' Val reads the leading number of the text and yields 0 for empty or non-numeric text,
            ' so a blank field becomes 0 instead of raising an error.
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanCountUpdate = Val(emitems(31))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanNoRv = emitems(6)
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld6II = Val(emitems(34))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PrvEmpAmt = Val(emitems(35))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PrvTaxDed = Val(emitems(37))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).TotTaxDed = Val(emitems(36))
            ' Keeps emitems(38) as it is when its trimmed length is 0 or 1 and stores "N"
            ' otherwise. For example, "Y" stays "Y", "AB" becomes "N", and " Y" is stored
            ' untrimmed because only the test trims.
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).FVUMode = emitems(4)
            Dim Empid As String = ""
            Dim drdeducteemaster() As DataRow = Nothing


            ' With no database deductees the lookup is skipped and Empid stays "", which sends
            ' control to the in-memory search below.
            If ddmasterRevised.Tables(0).Rows.Count = 0 Then
            Else
                ' For these three fixed PAN values, a non-empty emitems(7) is also matched against
                ' PanRefNumber. For any other PAN, name and PAN alone decide the match.
                If emitems(6) = "PANNOTAVBL" Or emitems(6) = "PANAPPLIED" Or emitems(6) = "PANINVALID" Then
                    If emitems(7) <> "" Then
                        ' Doubling apostrophes keeps the name from ending the DataTable.Select
                        ' string literal early. The two Replace calls shrink runs of two or three
                        ' spaces to one: "A   B" becomes "A  B" and then "A B". A run of four
                        ' spaces ends as two.
                        drdeducteemaster = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "' and PanRefNumber='" & emitems(7) & "'")
                    Else
                        drdeducteemaster = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "' ")
                    End If

                Else
                    drdeducteemaster = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'")

                End If
                ' Only the first matching row is used. Its DeducteeID becomes Empid, and its
                ' DeducteeCode and AutoNumber are kept for the case where the deductee must still
                ' be added to the in-memory list.
                If drdeducteemaster.Length > 0 Then
                    Empid = drdeducteemaster(0)("DeducteeID")
                    deducteecode = drdeducteemaster(0)("DeducteeCode")
                    deducteeautonumber = drdeducteemaster(0)("AutoNumber")

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).Empid = Empid
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).RecordFlag = "O"
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanUpdateFlag = ""
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanNoRv = emitems(6)

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld6II = Val(emitems(34))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PrvEmpAmt = Val(emitems(35))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PrvTaxDed = Val(emitems(37))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).TotTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).FVUMode = emitems(4)
                Else
                    Empid = ""
                End If
            End If

            ' An empty Empid means the database gave no match, either because the table is empty
            ' or because no row fitted.
            If Empid = "" Then

                Dim dradduedtEmp As New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                dradduedtEmp = New List(Of etdsFvuDataSet.DeducteeMasterRevised)

                If emitems(6) = "PANNOTAVBL" Or emitems(6) = "PANAPPLIED" Or emitems(6) = "PANINVALID" Then
                    If emitems(7) <> "" Then
                        ' This search compares emitems(8) exactly as received, while new entries
                        ' below store the name after ReplaceExtraSpaces, and it keeps the same PAN
                        ' and reference-number rules as the database lookup.
                        DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(row)
                                                                             If row.FirstName = emitems(8) And row.PAN = emitems(6) And row.PanRefNumber = emitems(7) Then
                                                                                 dradduedtEmp.Add(row)
                                                                             End If
                                                                         End Sub)
                    Else
                        DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(row)
                                                                             If row.FirstName = emitems(8) And row.PAN = emitems(6) Then
                                                                                 dradduedtEmp.Add(row)
                                                                             End If
                                                                         End Sub)
                    End If
                Else
                    DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(row)
                                                                         If row.FirstName = emitems(8) And row.PAN = emitems(6) Then
                                                                             dradduedtEmp.Add(row)
                                                                         End If
                                                                     End Sub)
                End If


                ' The deductee was already added from an earlier record in this import. The salary
                ' entry takes its DeducteeID, and that deductee's fields are refreshed from this
                ' record.
                If dradduedtEmp.Count > 0 Then
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).Empid = dradduedtEmp(0).DeducteeID
                    ' Finds the position of the matched object in the list, so the assignments
                    ' that follow change the stored entry itself.
                    Dim indDed As Integer = DatasetFVUJson.DeducteeMasterRevisedList.IndexOf(dradduedtEmp(0))
                    ' Gender becomes 1 only when emitems(9) is "W". The date of birth is set from
                    ' emitems(9) as well: "01/01/1950" for "S" and "01/01/1980" for any other
                    ' value.
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).Gender = IIf(emitems(9) = "W", 1, 0)

                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    ' The date arrives as eight digits without separators. For example, "01042019"
                    ' becomes "01-042019" after the first Insert and "01-04-2019" after the
                    ' second, and CDate then parses it under the current culture. Text shorter
                    ' than five characters makes Insert throw, which is caught and logged below.
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))

                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).RecordFlag = "O"
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanUpdateFlag = ""

                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DNameFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DeducteeID = Empid
                    ' Stores the text "True" when emitems(30) is "Y" or empty, and "False" for any
                    ' other value.
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanvalidFlag = IIf(emitems(30) = "Y" Or emitems(30) = "", "True", "False")
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).Quarter = quarter

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanNoRv = emitems(6)
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanCountUpdate = Val(emitems(31))

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld6II = Val(emitems(34))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PrvEmpAmt = Val(emitems(35))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PrvTaxDed = Val(emitems(37))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).TotTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).FVUMode = emitems(4)
                Else

                    If DatasetFVUJson.DeducteeMasterRevisedList Is Nothing Then
                        DatasetFVUJson.DeducteeMasterRevisedList = New List(Of etdsFvuDataSet.DeducteeMasterRevised)()
                    End If
                    ' No deductee matched anywhere, so a fresh entry is appended and filled from
                    ' this record. Empid is still "" here, so both EmailId and DeducteeID start
                    ' empty.
                    DatasetFVUJson.DeducteeMasterRevisedList.Add(New etdsFvuDataSet.DeducteeMasterRevised() With {.EmailId = Empid})
                    recipienttype = 0
                    Dim indDed As Integer = DatasetFVUJson.DeducteeMasterRevisedList.Count - 1

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).Empid = Empid
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DeducteeID = Empid
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PAN = emitems(6)
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).FirstName = ReplaceExtraSpaces(emitems(8))
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).OrgID = Orgid
                    ' The class counter supplies the code for deductees unknown to the database.
                    ' It is advanced right after use so that the next new deductee gets a
                    ' different value.
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DeducteeCode = Me.DeducteeCode

                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DNameFlag = ""

                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanvalidFlag = IIf(emitems(30) = "Y" Or emitems(30) = "", "True", "False")
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanCountUpdate = Val(emitems(31))

                    ' Post-increment. If DeducteeCode was 10, this entry keeps 10 and the next new
                    ' deductee in the import gets 11.
                    Me.DeducteeCode = Me.DeducteeCode + 1
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).Gender = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DeducteeID = DatasetFVUJson.DeducteeMasterRevisedList(indDed).DeducteeID
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).Designation = "Not available"
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).CreatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).CreatedOn = Now()
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).LastUpdatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).LastUpdatedOn = Now()
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DeducteeType = EmployeeType
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).RecptType = recipienttype
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanRefNumber = emitems(7)
                    ' AutoNumber follows the same pattern as the code, using the class-level
                    ' DeducteeAutonumber counter, which is advanced once the entry is filled.
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).AutoNumber = Me.DeducteeAutonumber
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DNameFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).Quarter = quarter


                    Me.DeducteeAutonumber = Me.DeducteeAutonumber + 1
                End If
            Else

                ' The database knows the deductee, so the in-memory list is searched by DeducteeID
                ' alone to avoid adding the same person twice within one import.
                Dim dradduedtEmp As New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                dradduedtEmp = New List(Of etdsFvuDataSet.DeducteeMasterRevised)

                DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(row)
                                                                     If row.DeducteeID = Empid Then
                                                                         dradduedtEmp.Add(row)
                                                                     End If
                                                                 End Sub)

                ' The deductee was already added to the list earlier in this import. Its dates,
                ' gender, flags and quarter are refreshed, and the salary entry is pointed at its
                ' DeducteeID.
                If dradduedtEmp.Count > 0 Then
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).Empid = dradduedtEmp(0).DeducteeID
                    Dim indDed As Integer = DatasetFVUJson.DeducteeMasterRevisedList.IndexOf(dradduedtEmp(0))
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).Gender = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanNoRv = emitems(6)
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).RecordFlag = "O"
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanUpdateFlag = ""

                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DNameFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).Quarter = quarter

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld6II = Val(emitems(34))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PrvEmpAmt = Val(emitems(35))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PrvTaxDed = Val(emitems(37))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).TotTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).FVUMode = emitems(4)
                Else

                    If DatasetFVUJson.DeducteeMasterRevisedList Is Nothing Then
                        DatasetFVUJson.DeducteeMasterRevisedList = New List(Of etdsFvuDataSet.DeducteeMasterRevised)()
                    End If
                    ' The deductee exists in the database but not yet in the list. It is added
                    ' using the database DeducteeID, code and auto-number, so the class counters
                    ' are left unchanged on this path.
                    DatasetFVUJson.DeducteeMasterRevisedList.Add(New etdsFvuDataSet.DeducteeMasterRevised())
                    recipienttype = 0
                    Dim indDed As Integer = DatasetFVUJson.DeducteeMasterRevisedList.Count - 1

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).Empid = Empid
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DeducteeID = Empid
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PAN = emitems(6)
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).FirstName = ReplaceExtraSpaces(emitems(8))
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).OrgID = Orgid
                    ' deducteecode and deducteeautonumber were read from the matched database row
                    ' above, so this entry keeps the numbering already stored for the deductee.
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DeducteeCode = deducteecode

                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DNameFlag = ""

                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanvalidFlag = IIf(emitems(30) = "Y" Or emitems(30) = "", "True", "False")
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanCountUpdate = Val(emitems(31))

                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).Gender = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DeducteeID = DatasetFVUJson.DeducteeMasterRevisedList(indDed).DeducteeID
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).Designation = "Not available"
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).CreatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).CreatedOn = Now()
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).LastUpdatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).LastUpdatedOn = Now()
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DeducteeType = EmployeeType
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).RecptType = recipienttype
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanRefNumber = emitems(7)
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).AutoNumber = deducteeautonumber
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).DNameFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(indDed).Quarter = quarter
                End If
            End If


            ' The duplicate check uses the local Empid: the database DeducteeID when one matched,
            ' and "" on the paths where the deductee came only from the list or was newly added.
            ' finyear is compared as a number, without quotes.
            Dim drsalarym() As DataRow = salarymasterRevised.Tables(0).Select("Empid='" & Empid & "' and finyear=" & FileFinYear)
            If drsalarym.Length > 0 Then
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).RecordFlag = "O"
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanUpdateFlag = ""
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld6II = Val(emitems(34))
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PrvEmpAmt = Val(emitems(35))
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PrvTaxDed = Val(emitems(37))
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).TotTaxDed = Val(emitems(36))
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).FVUMode = emitems(4)
                ' ind still points at the entry appended at the start, because nothing else has
                ' been added to the salary list since then. The field writes just above it are
                ' discarded together with the entry.
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList.RemoveAt(ind)
                ' Clearing the ByRef Salaryid tells the caller that no salary entry was kept for
                ' this record.
                Salaryid = ""
                clsloggerDAL.Clslogger.LogInfo("Salary Details of " & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "  Already Exixts")

                getSalaryDataRevised = False
                Exit Function
            End If
            ' fld1a is emitems(12) minus deductions that depend on the year. For 2013 to 2017,
            ' with emitems(12)=500000 and emitems(35)=100000, it is 400000. Before 2013 nothing is
            ' subtracted.
            If FileFinYear < 2018 Then
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld1a = Val(emitems(12)) - (IIf(FileFinYear >= 2013, Val(emitems(35)), 0))
            Else
                ' From 2018 on, emitems(68) and emitems(69) are subtracted as well when their sum
                ' is positive. For example, 600000 - (0 + 50000 + 0) gives 550000.
                If Val(emitems(68)) + Val(emitems(69)) > 0.0 Then
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld1a = Val(emitems(12)) - (Val(emitems(35)) + (Val(emitems(68))) + (Val(emitems(69))))
                Else
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld1a = Val(emitems(12)) - (IIf(FileFinYear >= 2013, Val(emitems(35)), 0))
                End If
            End If
            ' fld1b, fld1c and fld2 take emitems 68, 69 and 76 only for records longer than 66
            ' fields and for 2018 onward. In every other case they are 0.
            If emitems.Length > 66 Then
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld1b = IIf(FileFinYear >= 2018, Val(emitems(68)), 0)
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld1c = IIf(FileFinYear >= 2018, (Val(emitems(69))), 0)
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld2 = IIf(FileFinYear >= 2018, Val(emitems(76)), 0)
            Else
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld1b = 0
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld1c = 0
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld2 = 0
            End If
            ' fld4b and fld4c are always stored as 0, whatever the record contains.
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld4b = 0  'CHG205 08/06/207
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld4c = 0  'CHG205 08/06/207
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld6 = Val(emitems(16))

            ' From 2018, and when the record has more than 67 fields, emitems(77) is added to
            ' emitems(17). For example, 20000 + 5000 gives fld7 = 25000.
            If FileFinYear >= 2018 Then
                If emitems.Length > 67 Then
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld7 = Val(emitems(17)) + Val(emitems(77))
                Else
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld7 = Val(emitems(17))
                End If
            Else
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld7 = Val(emitems(17))
            End If
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld8 = Val(emitems(18))


            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld10 = Val(emitems(21))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld11 = Val(emitems(22))

            ' From 2018, and when the record has more than 67 fields, emitems(78) is subtracted
            ' from emitems(23). For example, 12500 - 2500 gives fld12 = 10000.
            If FileFinYear >= 2018 Then
                If emitems.Length > 67 Then
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld12 = Val(emitems(23)) - Val(emitems(78))  'CHG205 16/04/2017
                Else
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld12 = Val(emitems(23))
                End If
            Else
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld12 = Val(emitems(23))
            End If

            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).surcharge = Val(emitems(24))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).Ecess = Val(emitems(25))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld13III = Val(emitems(26))

            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld15 = Val(emitems(27))  'CHG205
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld16 = Val(emitems(28))
            ' FLD16EDIT starts equal to fld16, so both hold emitems(28) when the entry is created.
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).FLD16EDIT = Val(emitems(28))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld17 = Val(emitems(29))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).Createdby = currentuser
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).Createdon = Now()
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).LastUpdatedby = currentuser
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).LastUpdatedon = Now()
            ' Any exception from this single assignment is swallowed, so a failure here does not
            ' stop the record from being stored.
            Try
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).SalaryKey = emitems(38)
            Catch ex As Exception

            End Try

            ' Keeps the record's line number from emitems(0) and its detail number from
            ' emitems(3), and starts sd_status at 0.
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).sd_Fvu_lineno = emitems(0)
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).sd_fvu_sdno = emitems(3)
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).sd_status = 0
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).RecordFlag = "O"
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanUpdateFlag = ""
            ' These repeat the values written when the entry was created. They come out the same
            ' because emitems is not changed in between.
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanCountUpdate = Val(emitems(31))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanNoRv = emitems(6)

            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).fld6II = Val(emitems(34))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PrvEmpAmt = Val(emitems(35))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PrvTaxDed = Val(emitems(37))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).TotTaxDed = Val(emitems(36))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).FVUMode = emitems(4)
            ' The sub-readers run only after the salary entry is in place and are given the same
            ' record and Salaryid. Their return values are ignored, so a False from any of them
            ' still lets this method return True.
            If FileFinYear >= 2016 Then
                getLandLordDataRevised(emitems, Orgid, Salaryid)  'CHG206
                getLenderDataRevised(emitems, Orgid, Salaryid)     'CHG206
            End If
            If FileFinYear >= 2013 Then
                getSuperAnnuationDataRevised(emitems, Orgid, Salaryid)   'CHG206
            End If

            ' These fields and the exempt-allowance reader apply only to 2018 onward and to
            ' records longer than 66 fields.
            If FileFinYear >= 2018 Then
                If emitems.Length > 66 Then
                    ' HPIncome takes emitems(17), the same field that forms the first part of fld7
                    ' above.
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).HPIncome = Val(emitems(17))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).OtherSource1922B = Val(emitems(77))
                    ' Unlike the amounts around it, Rebate87A is stored as the raw text of
                    ' emitems(78), without Val.
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(ind).Rebate87A = emitems(78)

                    getExemptAllowanceRevisedData(emitems, Orgid, Salaryid)   'CHG206
                End If
            End If

            ' Reached only when no duplicate was found and no exception escaped, so True means the
            ' salary entry remains in the list.
            getSalaryDataRevised = True
        Catch ex As Exception
            ' The error is logged and the function keeps the False set at the start. Any entries
            ' already appended to either list stay in place.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

End Class
