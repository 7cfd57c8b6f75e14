' Stages one pension record from a parsed FVU line into the in-memory DatasetFVU, as a row in
' EmployeePensionDetails and a matching row in EmployeePensionDetailsRevised. The payee is
' resolved in turn from the database query, then the preloaded ddmaster table, then payees already
' added to DatasetFVU during this import, and otherwise a new payee with a GUID id is created in
' DeducteeMaster and DeducteeMasterRevised. Class-level state is shared across calls: FileQuarter,
' FileFinYear, IsFVUImportFromTXT, currentuser, EmployeeType, recipienttype, and the DeducteeCode
' and DeducteeAutonumber counters, which advance once per new payee. If pensionmaster already has
' pension details for the payee and year, the two detail rows are removed again and False is
' returned.
Imports GenricClass
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports Telerik.WinControls.Data.Sorting


Partial Public Class ClsDLImportFvu

#Region " Insert an item into the Database Declarations"

    ''' <summary>
    ''' emitems holds the fields of one input line, and the indices used depend on
    ''' IsFVUImportFromTXT. Salaryid is supplied by the caller as the key of the new detail rows and
    ''' is passed ByRef, so the caller sees it cleared when the record is a duplicate. The function
    ''' returns True only when both detail rows are fully filled.
    ''' </summary>
    Public Function getPensionData(ByVal emitems() As String, ByVal Orgid As String, ByRef Salaryid As String) As Boolean
        Try
            ' deducteeno and Autono start at 0. They keep that value unless a ddmaster match sets
            ' them, and are later copied into a new revised payee row.
            Dim Qtrono As Integer
            Dim deducteeno As Long
            Dim Autono As Integer
            ' Maps FileQuarter to the number stored in the Quarter column of revised payee rows.
            ' For example, "Q3" gives 3. Any other value leaves Qtrono at 0.
            Select Case FileQuarter
                Case "Q1"
                    Qtrono = 1
                Case "Q2"
                    Qtrono = 2
                Case "Q3"
                    Qtrono = 3
                Case "Q4"
                    Qtrono = 4


            End Select
            Dim drsalary() As DataRow
            Dim drmaster() As DataRow
            ' Stays False on every early exit and when the Catch block runs. Only the last
            ' statement of the Try block sets it to True.
            getPensionData = False
            ' The new detail row is taken to be the last row of the table, so its index is
            ' Rows.Count - 1. The same index is then used to write the matching revised row.
            Call AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeePensionDetails"), "Salaryid")
            Dim introwin As Integer = DatasetFVU.Tables("EmployeePensionDetails").Rows.Count - 1
            DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Orgid") = Orgid
            DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("SalaryId") = Salaryid
            DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Finyear") = FileFinYear
            DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Recordflag") = "O"
            DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("PanUpdateFlag") = ""

            ' introwin is reused for EmployeePensionDetailsRevised. This works only while both
            ' detail tables hold the same number of rows, so each new pair lands at the same
            ' index. The removal of duplicates further down keeps the two tables in step.
            Call AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeePensionDetailsRevised"), "Salaryid")

            DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Orgid") = Orgid
            DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("SalaryId") = Salaryid
            DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Finyear") = FileFinYear

            DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Recordflag") = "O"

            DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("PanUpdateFlag") = ""
            ' The revised row records the PAN as read from the line and the trimmed mode field.
            DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("PanNoRv") = emitems(7)
            DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("FVUMode") = emitems(4).Trim

            Dim EmpId As String = ""

            ' Looks up an existing payee in the database by name, PAN and organisation. Single
            ' quotes are doubled so that a name containing an apostrophe stays inside its literal.
            ' This result survives only when ddmaster is empty, because a non-empty ddmaster
            ' overwrites EmpId below.
            EmpId = ClsDLDataManager.GetScalarValue("Select Deducteeid from DeducteeMaster where FirstName='" & emitems(8).Replace("'", "''") & "' and PAN='" & emitems(7).Replace("'", "''") & "'and orgid='" & Orgid.Replace("'", "''") & "'")
            drmaster = Nothing
            ' ddmaster is a preloaded copy of payee rows. When it has no rows, the database result
            ' above decides whether the payee is known, and deducteeno and Autono stay 0.
            If ddmaster.Tables(0).Rows.Count = 0 Then
            Else
                ' For these PAN placeholder values, a lookup is made only when a name is present.
                ' With an empty name, drmaster stays Nothing and the payee is treated as not found
                ' in ddmaster.
                If emitems(7) = "PANNOTAVBL" Or emitems(7) = "PANAPPLIED" Or emitems(7) = "PANINVALID" Then
                    If emitems(8) <> "" Then
                        ' Before filtering, the name has its quotes doubled and its runs of spaces
                        ' shortened. For example, "A   B" with three spaces becomes "A  B" and
                        ' then "A B", to match names stored with single spaces.
                        drmaster = ddmaster.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(7) & "'")

                    End If
                Else
                    drmaster = ddmaster.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(7) & "'")

                End If

                ' The first match supplies the payee id, its DeducteeCode and its AutoNumber, with
                ' a DBNull AutoNumber read as 0. The id is then written to both detail rows.
                If drmaster IsNot Nothing AndAlso drmaster.Length > 0 Then
                    EmpId = drmaster(0)("DeducteeID")
                    deducteeno = drmaster(0)("DeducteeCode")
                    Autono = IIf(IsDBNull(drmaster(0)("AutoNumber")) = True, 0, drmaster(0)("AutoNumber"))
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Empid") = EmpId
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Recordflag") = "O"

                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Empid") = EmpId
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Recordflag") = "O"
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("PanUpdateFlag") = ""
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("PanNoRv") = emitems(7)

                Else
                    ' A non-empty ddmaster with no match clears any id returned by the database
                    ' query, so the code goes down the path for payees not yet known.
                    EmpId = ""
                    deducteeno = 0
                    Autono = 0
                End If


            End If
            ' The payee is unknown so far. Payees added earlier in this same import are searched
            ' first, so that two lines for one person share one payee row.
            If EmpId = "" Then
                Dim drmaster1() As DataRow = Nothing
                If emitems(7) = "PANNOTAVBL" Or emitems(7) = "PANAPPLIED" Or emitems(7) = "PANINVALID" Then
                    If emitems(8) <> "" Then
                        ' For a placeholder PAN with a name, the in-import row must also carry the
                        ' placeholder as PanRefNumber. New payees created below store emitems(7)
                        ' there, so they match.
                        drmaster1 = DatasetFVU.Tables("DeducteeMaster").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(7) & "'and PanRefNumber='" & emitems(7) & "'")
                    Else
                        drmaster1 = DatasetFVU.Tables("DeducteeMaster").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(7) & "'")

                    End If

                Else
                    drmaster1 = DatasetFVU.Tables("DeducteeMaster").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(7) & "'")
                End If
                ' Reuses the payee created earlier in this import. Its category field and flags
                ' are refreshed from this line, and the detail rows point at its DeducteeID.
                If drmaster1.Length > 0 Then
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Empid") = drmaster1(0)("DeducteeID")
                    ' The payee row is found by position, AutoNumber - 1, in DeducteeMaster. This
                    ' relies on AutoNumber starting at 1 and on rows being appended in AutoNumber
                    ' order with none removed. For example, AutoNumber 5 must sit at row index 4.
                    ' The revised row is found by DeducteeID.
                    DatasetFVU.Tables("DeducteeMaster").Rows(drmaster1(0)("AutoNumber") - 1).Item("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))
                    DatasetFVU.Tables("DeducteeMaster").Rows(drmaster1(0)("AutoNumber") - 1).Item("Recordflag") = "O"
                    DatasetFVU.Tables("DeducteeMaster").Rows(drmaster1(0)("AutoNumber") - 1).Item("PanUpdateFlag") = ""
                    DatasetFVU.Tables("DeducteeMaster").Rows(drmaster1(0)("AutoNumber") - 1).Item("DNameFlag") = ""
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Recordflag") = "O"
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("PanUpdateFlag") = ""

                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Empid") = drmaster1(0)("DeducteeID")
                    ' Takes the first revised payee row with the same DeducteeID. If none exists,
                    ' indexing the empty result throws, the Catch block logs the error, and the
                    ' function returns False.
                    Dim RevisedPayeeRow As DataRow = DatasetFVU.Tables("DeducteeMasterRevised").Select("DeducteeID='" & drmaster1(0)("DeducteeID").ToString.Replace("'", "''") & "'")(0)
                    RevisedPayeeRow.Item("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Recordflag") = "O"
                    RevisedPayeeRow.Item("Recordflag") = "O"
                    RevisedPayeeRow.Item("PanUpdateFlag") = ""
                    RevisedPayeeRow.Item("DNameFlag") = ""
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("PanUpdateFlag") = ""
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("PanNoRv") = emitems(7)

                    ' The revised payee row takes the quarter of the file being imported.
                    RevisedPayeeRow.Item("Quarter") = Qtrono

                Else
                    ' Creates a payee in both payee tables. recipienttype is a class field set to
                    ' 0 here, and that value is also what the existing-payee path writes later.
                    Call AddRowWithPrimaryKey(DatasetFVU.Tables("DeducteeMaster"), "DeducteeID")
                    recipienttype = 0
                    Dim introw As Integer = DatasetFVU.Tables("DeducteeMaster").Rows.Count - 1
                    ' A new GUID becomes the DeducteeID of both payee rows and the Empid of both
                    ' detail rows, which links the four rows.
                    EmpId = Guid.NewGuid.ToString
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Empid") = EmpId
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("DeducteeID") = EmpId
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("PAN") = emitems(7)
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("FirstName") = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("Orgid") = Orgid
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("DeducteeCode") = DeducteeCode
                    ' No employee code of its own in the file: known by its Sr. No. (EMPCODE), as on the deductee form, for the Annexure II import.
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("EMPCODE") = DeducteeCode
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("Recordflag") = "O"
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("PanUpdateflag") = ""
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("DNameflag") = ""

                    ' Unlike the main payee table, the revised payee table gets its row through
                    ' Rows.Add. The new row is then addressed as the last row.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows.Add()
                    Dim introw1 As Integer = DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Empid") = EmpId
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DeducteeID") = EmpId
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("PAN") = emitems(7)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("FirstName") = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))

                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Orgid") = Orgid
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DeducteeCode") = DeducteeCode
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Recordflag") = "O"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("PanUpdateflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DNameflag") = ""

                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Quarter") = Qtrono

                    ' Both new payee rows have already taken the current DeducteeCode, so
                    ' incrementing here gives the next new payee the next code. For example, if
                    ' DeducteeCode is 12, both rows store 12 and the next payee gets 13.
                    DeducteeCode += 1

                    ' DateofBirth is filled with the value GetEmpCategoryFromCode returns for the
                    ' year and emitems(9). This is the same value the reuse path writes.
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("DeducteeID") = DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("DeducteeID")
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("Designation") = "Not available"
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("Createdby") = currentuser
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("Createdon") = Now
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("Lastupdatedby") = currentuser
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("LastUpdatedOn") = Now
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("DeducteeType") = EmployeeType
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("RecptType") = recipienttype
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("PanRefNumber") = emitems(7)
                    ' Both payee rows take the current DeducteeAutonumber. The reuse path finds a
                    ' payee row by AutoNumber - 1, so this counter has to follow the row order of
                    ' DeducteeMaster.
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("AutoNumber") = DeducteeAutonumber
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("Recordflag") = "O"
                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("PanUpdateflag") = ""

                    DatasetFVU.Tables("DeducteeMaster").Rows(introw).Item("DNameflag") = ""


                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DeducteeID") = DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DeducteeID")
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Designation") = "Not available"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Createdby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Createdon") = Now
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Lastupdatedby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("LastUpdatedOn") = Now
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DeducteeType") = EmployeeType
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("RecptType") = recipienttype
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("PanRefNumber") = emitems(7)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("AutoNumber") = DeducteeAutonumber
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Recordflag") = "O"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("PanUpdateflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DNameflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Quarter") = Qtrono
                    ' The counter advances only after both rows are written. For example, if
                    ' DeducteeAutonumber is 5, this payee gets 5, and 6 is used next.
                    DeducteeAutonumber += 1
                End If
            Else
                ' The payee is known from the database or ddmaster. This path only makes sure a
                ' revised payee row exists for it in this import.
                Dim drmaster1() As DataRow
                If emitems(7) = "PANNOTAVBL" Or emitems(7) = "PANAPPLIED" Or emitems(7) = "PANINVALID" Then
                    If emitems(8) <> "" Then
                        drmaster1 = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(7) & "'and PanRefNumber='" & emitems(7) & "'")

                    Else
                        drmaster1 = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(7) & "'")


                    End If
                Else
                    drmaster1 = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(7) & "'")


                End If
                ' A revised row for this payee already exists from an earlier line, so nothing is
                ' added.
                If drmaster1.Length > 0 Then
                Else
                    ' Adds the revised payee row under the known EmpId. DeducteeCode and
                    ' AutoNumber come from the ddmaster match, and they are 0 when the id came
                    ' only from the database query.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows.Add()
                    Dim introw1 As Integer = DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Empid") = EmpId
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DeducteeID") = EmpId
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("PAN") = emitems(7)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("FirstName") = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))

                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Orgid") = Orgid
                    ' Uses the payee's own code instead of the DeducteeCode counter, so no new
                    ' code is used up for a payee that already exists.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DeducteeCode") = deducteeno
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Recordflag") = "O"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("PanUpdateflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DNameflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))

                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DeducteeID") = DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DeducteeID")
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Designation") = "Not available"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Createdby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Createdon") = Now
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Lastupdatedby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("LastUpdatedOn") = Now
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DeducteeType") = EmployeeType
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("RecptType") = recipienttype
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("PanRefNumber") = emitems(7)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("AutoNumber") = Autono
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Recordflag") = "O"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("PanUpdateflag") = ""

                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("DNameflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(introw1).Item("Quarter") = Qtrono

                End If
            End If
            ' A payee that already has pension details for FileFinYear in pensionmaster is a
            ' duplicate. The year is compared as a number, with no quotes.
            drsalary = pensionmaster.Tables(0).Select("Empid='" & EmpId & "' and finyear=" & FileFinYear)
            If drsalary.Length > 0 Then
                ' Both new detail rows are removed at the same index so the two tables stay the
                ' same length. Payee rows added above for this line are kept.
                DatasetFVU.Tables("EmployeePensionDetails").Rows.RemoveAt(introwin)

                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows.RemoveAt(introwin)

                ' Clearing the ByRef Salaryid tells the caller that no row was staged under that
                ' id.
                Salaryid = ""
                clsloggerDAL.Clslogger.LogInfo("Salary Details of " & emitems(7) & "  Already Exixts")
                getPensionData = False
                Exit Function
            End If


            ' The two input layouts place the same values at different indices. Most amounts sit
            ' two places later in the non-TXT layout, for example fld1a at 9 versus 11. Val reads
            ' the leading number of a field and gives 0 when there is none.
            If IsFVUImportFromTXT = True Then
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld1a") = Val(emitems(9))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld1a") = Val(emitems(9))
                ' From FileFinYear 2023 on, the regime flag is stored inverted: "Y" is stored as
                ' "N", and anything else as "Y". Earlier years store the field unchanged.
                If FileFinYear >= 2023 Then
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("regime115BAC") = IIf(emitems(8) = "Y", "N", "Y")
                Else
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("regime115BAC") = emitems(8)
                End If
                If FileFinYear >= 2023 Then
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("regime115BAC") = IIf(emitems(8) = "Y", "N", "Y")
                Else
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("regime115BAC") = emitems(8)
                End If
                ' These columns are not read from the line and are set to zero.
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld1b") = 0
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld1c") = 0
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld2") = 0
                ' fld7 and OtherSource1922B both receive the same field.
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld7") = Val(emitems(13))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("OtherSource1922B") = Val(emitems(13))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld8") = Val(emitems(14))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld10") = Val(emitems(18))

                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld11") = Val(emitems(19))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld12") = Val(emitems(20))

                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld6") = Val(emitems(12))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("CapVI") = Val(emitems(16))
                ' OTH is the difference between fields 18 and 16. For example, 50000 and 20000
                ' give 30000.
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("OTH") = Val(emitems(18)) - Val(emitems(16))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Surcharge") = Val(emitems(22))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Ecess") = Val(emitems(23))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld13III") = Val(emitems(25))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld16") = Val(emitems(24))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld17") = Val(emitems(26))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Createdby") = currentuser
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Createdon") = Now
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("LastUpdatedby") = currentuser
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("LastUpdatedon") = Now
                ' SalaryKey, the line number and the sd number are copied as text. sd_status
                ' starts at 0 for every imported row.
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("SalaryKey") = emitems(10)

                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("sd_Fvu_lineno") = emitems(0)

                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("sd_fvu_sdno") = emitems(3)
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("sd_status") = 0
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Recordflag") = "O"
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("PanUpdateflag") = ""
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld1b") = 0
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld1c") = 0
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld2") = 0
                ' fld4b and fld4c are zeroed only on the revised row.
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld4b") = 0
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld4c") = 0
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld6") = Val(emitems(12))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("CapVI") = Val(emitems(16))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("OTH") = Val(emitems(18)) - Val(emitems(16))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld7") = Val(emitems(13))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld8") = Val(emitems(14))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld10") = Val(emitems(18))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld11") = Val(emitems(19))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld12") = Val(emitems(20))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Surcharge") = Val(emitems(22))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Ecess") = Val(emitems(23))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld13III") = Val(emitems(25))
                ' In this layout, fld15 and fld16 of the revised row both take field 24, while the
                ' main row sets only fld16.
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld15") = Val(emitems(24))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld16") = Val(emitems(24))

                ' In both layouts, fld16edit reads index 33, so the line needs at least 34 fields.
                ' A shorter line throws, and the Catch block then returns False.
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld16edit") = Val(emitems(33))

                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld17") = Val(emitems(26))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Createdby") = currentuser
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Createdon") = Now
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("LastUpdatedby") = currentuser
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("LastUpdatedon") = Now
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("SalaryKey") = emitems(10)

                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("sd_Fvu_lineno") = emitems(0)

                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("sd_fvu_sdno") = emitems(3)
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("sd_status") = 0
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Recordflag") = "O"
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("PanUpdateflag") = ""
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("FVUMode") = emitems(4)
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("PanNoRv") = emitems(7)
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("OtherSource1922B") = Val(emitems(13))
                If FileFinYear >= 2023 Then
                    ' PanFur depends on whether field 10 has more than one character after
                    ' trimming. The year test here uses FileFinYear, so the year of the file
                    ' decides the Y/N sense, as for the regime flag.
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("PanFur") = IIf(emitems(10).ToString.Trim.Length > 1, "Y", "N")
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("PanFur") = IIf(emitems(10).ToString.Trim.Length > 1, "Y", "N")
                Else
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("PanFur") = IIf(emitems(10).ToString.Trim.Length > 1, "N", "Y")
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("PanFur") = IIf(emitems(10).ToString.Trim.Length > 1, "N", "Y")
                End If

            Else
                ' Non-TXT layout. The amounts start at index 11, SalaryKey is at 12 and the sd
                ' number is at 6, while the line number stays at 0.
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld1a") = Val(emitems(11))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld1a") = Val(emitems(11))
                If FileFinYear >= 2023 Then
                    ' The regime flag is read from index 10 here, with the same inversion from
                    ' FileFinYear 2023 on.
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("regime115BAC") = IIf(emitems(10) = "Y", "N", "Y")
                Else
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("regime115BAC") = emitems(10)
                End If
                If FileFinYear >= 2023 Then
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("regime115BAC") = IIf(emitems(10) = "Y", "N", "Y")
                Else
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("regime115BAC") = emitems(10)
                End If
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld1b") = 0
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld1c") = 0
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld2") = 0
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld7") = Val(emitems(15))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("OtherSource1922B") = Val(emitems(15))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld8") = Val(emitems(16))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld10") = Val(emitems(20))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld11") = Val(emitems(21))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld12") = Val(emitems(22))

                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld6") = Val(emitems(14))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("CapVI") = Val(emitems(18))
                ' OTH here is field 20 minus field 18.
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("OTH") = Val(emitems(20)) - Val(emitems(18))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Surcharge") = Val(emitems(24))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Ecess") = Val(emitems(25))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld13III") = Val(emitems(27))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld16") = Val(emitems(26))
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("fld17") = Val(emitems(28))


                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Createdby") = currentuser
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Createdon") = Now
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("LastUpdatedby") = currentuser
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("LastUpdatedon") = Now
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("SalaryKey") = emitems(12)

                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("sd_Fvu_lineno") = emitems(0)

                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("sd_fvu_sdno") = emitems(6)
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("sd_status") = 0
                ' In this layout, the main detail row also stores the trimmed mode field.
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("FVUMode") = emitems(4).Trim
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("Recordflag") = "O"
                DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("PanUpdateflag") = ""

                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld1b") = 0
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld1c") = 0
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld2") = 0
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld4b") = 0
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld4c") = 0
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld6") = Val(emitems(14))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("CapVI") = Val(emitems(18))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("OTH") = Val(emitems(20)) - Val(emitems(18))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld7") = Val(emitems(15))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld8") = Val(emitems(16))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld10") = Val(emitems(20))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld11") = Val(emitems(21))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld12") = Val(emitems(22))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Surcharge") = Val(emitems(24))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Ecess") = Val(emitems(25))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld13III") = Val(emitems(27))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld16") = Val(emitems(26))

                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld16edit") = Val(emitems(33))


                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("fld17") = Val(emitems(28))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Createdby") = currentuser
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Createdon") = Now
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("LastUpdatedby") = currentuser
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("LastUpdatedon") = Now
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("SalaryKey") = emitems(12)

                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("sd_Fvu_lineno") = emitems(0)

                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("sd_fvu_sdno") = emitems(6)
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("sd_status") = 0
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("Recordflag") = "O"
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("PanUpdateflag") = ""
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("FVUMode") = emitems(4).Trim
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("PanNoRv") = emitems(7)
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("OtherSource1922B") = Val(emitems(15))

                ' The same PanFur rule as in the TXT layout, again reading index 10. For example,
                ' "Y" has a trimmed length of 1, so it gives "N" from 2023 on and "Y" before.
                If FileFinYear >= 2023 Then
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("PanFur") = IIf(emitems(10).ToString.Trim.Length > 1, "Y", "N")
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("PanFur") = IIf(emitems(10).ToString.Trim.Length > 1, "Y", "N")
                Else
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(introwin).Item("PanFur") = IIf(emitems(10).ToString.Trim.Length > 1, "N", "Y")
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(introwin).Item("PanFur") = IIf(emitems(10).ToString.Trim.Length > 1, "N", "Y")
                End If


            End If

            ' Reached only when every step above has run without an exception and the record was
            ' not a duplicate.
            getPensionData = True
        Catch ex As Exception
            ' Any exception is logged here and swallowed, so the caller sees only False. Rows
            ' already added to DatasetFVU before the failure stay in place.
            clsloggerDAL.getErrorMsg(ex)
        End Try


    End Function
#End Region

End Class
