' Turns one split salary record (emitems) into a matching pair of rows in EmployeesalaryDetails
' and EmployeesalaryDetailsRevised of the shared DatasetFVU, and links both rows to a deductee.
' The deductee is looked up first in the database and in ddmaster, then among deductee rows added
' earlier in this import. A new deductee with a fresh GUID is added only when neither lookup finds
' one. If salarymaster already holds a salary for that deductee and year, the new pair is removed
' again and Salaryid is cleared. Otherwise amounts are read from item positions that depend on
' FileFinYear and IsFVUImportFromTXT, and the landlord, lender, superannuation and
' exempt-allowance readers are called with the same record and Salaryid. The method reads and
' advances class-level counters and tables, so each call changes state that the next call depends
' on.
Imports System.Text.RegularExpressions
Imports System.Globalization
Imports DataAccessLayer.ModCommon
Partial Public Class ClsDLImportFvu
    ''' <summary>
    ''' Returns True only when control reaches the last line of the Try. It returns False in two
    ''' cases: on the duplicate path, where the rows are removed and Salaryid is cleared, and when
    ''' any step throws, where the error is logged and rows added so far stay in their tables.
    ''' Salaryid is ByRef. It is written into both salary rows and passed to the child readers, and
    ''' only the duplicate path changes it. Indexes up to 79 are read. Some high indexes are read
    ''' without a length check, so a short record fails into the Catch.
    ''' </summary>
    Public Function getSalaryData(ByVal emitems() As String, ByVal Orgid As String, ByRef Salaryid As String) As Boolean
        Dim Quarter As Integer
        Try
            ' "Q1" to "Q4" become 1 to 4. Any other FileQuarter leaves Quarter at 0, and that 0 is
            ' then written to revised deductee rows and used in the quarter filter of the
            ' existing-deductee lookup further down.
            Select Case FileQuarter
                Case "Q1"
                    Quarter = 1
                Case "Q2"
                    Quarter = 2
                Case "Q3"
                    Quarter = 3
                Case "Q4"
                    Quarter = 4
            End Select
            ' Set first so that the duplicate path and the Catch both report False. Only the final
            ' assignment before the Catch turns the result True.
            getSalaryData = False
            ' j is taken as Count - 1, so the code relies on the added row being the last row of
            ' the table.
            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeesalaryDetails"), "Salaryid")
            Dim j As Integer = DatasetFVU.Tables("EmployeesalaryDetails").Rows.Count - 1
            DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Orgid") = Orgid
            DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("SalaryId") = Salaryid
            DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Finyear") = FileFinYear
            DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Recordflag") = "O"
            DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanUpdateFlag") = ""
            DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanCountUpdate") = Val(emitems(31))
            DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("FVUMode") = emitems(4)
            ' The revised row is addressed with the same j computed from EmployeesalaryDetails.
            ' Both tables must therefore hold the same number of rows before each call. A row
            ' added to or removed from only one of them would make j point at another record's
            ' row.
            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeesalaryDetailsRevised"), "Salaryid")
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Orgid") = Orgid
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("SalaryId") = Salaryid
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Finyear") = FileFinYear
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Recordflag") = "O"
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanUpdateFlag") = ""
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanCountUpdate") = Val(emitems(31))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanNoRv") = emitems(6)
            ' Item 36 goes to TotTaxDed and item 37 to PrvTaxDed, with the same crossing on the
            ' revised row. These four columns are assigned again in later branches, and the last
            ' assignment is the one that stays.
            DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld6II") = Val(emitems(34))
            DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PrvEmpAmt") = Val(emitems(35))
            DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PrvTaxDed") = Val(emitems(37))
            DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("TotTaxDed") = Val(emitems(36))
            ' The raw item is kept when its trimmed length is 0 or 1; anything longer becomes "N".
            ' For example, "Y" stays "Y", " Y " is stored untrimmed as " Y ", and "AB12" becomes
            ' "N".
            DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld6II") = Val(emitems(34))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PrvEmpAmt") = Val(emitems(35))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PrvTaxDed") = Val(emitems(37))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("TotTaxDed") = Val(emitems(36))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("FVUMode") = emitems(4)

            Dim Empid As String = ""
            ' Database lookup by exact first name, PAN and organisation, with single quotes
            ' doubled for the SQL literal. Unlike the in-memory lookups below, the name's spaces
            ' are not collapsed here. The result decides whether the record counts as an existing
            ' deductee: a non-empty Empid after the ddmaster check below takes the
            ' existing-deductee path further down.
            Empid = ClsDLDataManager.GetScalarValue("Select Deducteeid from DeducteeMaster where FirstName='" & emitems(8).Replace("'", "''") & "' and PAN='" & Replace(emitems(6), "'", "''") & "'and orgid='" & Replace(Orgid, "'", "''") & "'")
            Dim CheckDatarow() As DataRow = Nothing
            Dim DeducteeCodeValue As Int64
            Dim AutoNumberValue As Integer
            ' When ddmaster is empty, the in-memory check is skipped and Empid keeps whatever the
            ' database lookup returned. DeducteeCodeValue and AutoNumberValue then stay at their
            ' default of 0.
            If ddmaster.Tables(0).Rows.Count = 0 Then
            Else
                ' For the three literal PAN values PANNOTAVBL, PANAPPLIED and PANINVALID, a
                ' non-empty item 7 is added as a PanRefNumber condition. Every other PAN, and
                ' these values with an empty item 7, are matched on name and PAN only.
                If emitems(6) = "PANNOTAVBL" Or emitems(6) = "PANAPPLIED" Or emitems(6) = "PANINVALID" Then
                    If emitems(7) <> "" Then
                        ' The name has its quotes doubled for the filter literal, and runs of
                        ' spaces are shortened. Three spaces become two and then one, so "A   B"
                        ' matches "A B". Four spaces become three and then two, so "A    B" is
                        ' searched as "A  B".
                        CheckDatarow = ddmaster.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'and PanRefNumber='" & emitems(7) & "'")
                    Else
                        CheckDatarow = ddmaster.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'")
                    End If
                Else
                    CheckDatarow = ddmaster.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'")
                End If
                ' A ddmaster match keeps the database Empid and copies DeducteeCode and AutoNumber
                ' for use by the revised-row branch below. The salary row fields are then set
                ' again with the same values as before. Without a match, Empid is cleared, so the
                ' record falls through to the in-import lookup.
                If CheckDatarow.Length > 0 Then
                    DeducteeCodeValue = CheckDatarow(0).Item("DeducteeCode")
                    ' A null AutoNumber becomes 0. That 0 is what a newly added revised deductee
                    ' row receives further down.
                    AutoNumberValue = IIf(IsDBNull(CheckDatarow(0).Item("AutoNumber")) = True, 0, CheckDatarow(0).Item("AutoNumber"))
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Empid") = Empid
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Recordflag") = "O"
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanCountUpdate") = Val(emitems(31))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Empid") = Empid
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Recordflag") = "O"
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanUpdateFlag") = ""
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanCountUpdate") = Val(emitems(31))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanNoRv") = emitems(6)
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld6II") = Val(emitems(34))
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PrvEmpAmt") = Val(emitems(35))
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PrvTaxDed") = Val(emitems(37))
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("TotTaxDed") = Val(emitems(36))
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld6II") = Val(emitems(34))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PrvEmpAmt") = Val(emitems(35))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PrvTaxDed") = Val(emitems(37))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("TotTaxDed") = Val(emitems(36))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
                Else
                    ' Clearing Empid here sends the record to the in-import lookup even when the
                    ' database query found a deductee.
                    Empid = ""
                    DeducteeCodeValue = 0
                    AutoNumberValue = 0
                End If
            End If
            ' Empid is empty, either because neither lookup found the deductee or because ddmaster
            ' had rows but no match. This path searches deductee rows already added to DatasetFVU
            ' during this import, using the same name, PAN and reference rules as the ddmaster
            ' check.
            If Empid = "" Then
                Dim CheckDeductee() As DataRow = Nothing
                If emitems(6) = "PANNOTAVBL" Or emitems(6) = "PANAPPLIED" Or emitems(6) = "PANINVALID" Then
                    If emitems(7) <> "" Then
                        CheckDeductee = DatasetFVU.Tables("DeducteeMaster").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'and PanRefNumber='" & emitems(7) & "'")
                    Else
                        CheckDeductee = DatasetFVU.Tables("DeducteeMaster").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'")
                    End If
                Else
                    CheckDeductee = DatasetFVU.Tables("DeducteeMaster").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'")
                End If
                Dim checkDeducteeData As Boolean = False
                Dim checkDeducteeDataQuater As String = ""
                ' Checks by PAN alone whether the database already holds a deductee. The
                ' organisation is taken from row 0 of OrganizationMasterRevised rather than from
                ' the Orgid parameter, so that table must have at least one row. When the PAN is
                ' found, DeducteeMaster rows are neither updated nor created below; only the
                ' revised side changes.
                Dim strQry As String = String.Format("SELECT PAN FROM DeducteeMaster WHERE PAN='{0}' AND OrgId='{1}'", Replace(emitems(6), "'", "''"), Replace(DatasetFVU.Tables("OrganizationMasterRevised").Rows(0).Item("OrgId").ToString, "'", "''"))
                ' The result is trimmed, so a PAN stored with surrounding spaces still counts as
                ' found.
                checkDeducteeDataQuater = ClsDLDataManager.GetScalarValue(strQry).Trim
                If checkDeducteeDataQuater <> "" Then
                    checkDeducteeData = True
                End If
                ' The deductee was added earlier in this import. Its DeducteeID is reused for both
                ' salary rows, so repeated records for one person share one deductee rather than
                ' creating a second one.
                If CheckDeductee.Length > 0 Then
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Empid") = CheckDeductee(0).Item("DeducteeID")

                    ' The DeducteeMaster row is updated from this record only when the PAN is not
                    ' yet in the database.
                    If checkDeducteeData = False Then
                        ' AutoNumber - 1 is used as the row index into DeducteeMaster. A
                        ' deductee's AutoNumber must therefore equal its 1-based position in that
                        ' table; for example, AutoNumber 5 addresses Rows(4). The revised row is
                        ' found by DeducteeID.
                        DatasetFVU.Tables("DeducteeMaster").Rows(CheckDeductee(0).Item("AutoNumber") - 1).Item("Gender") = IIf(emitems(9) = "W", 1, 0)
                        ' The value returned by GetEmpCategoryFromCode for the file year and item
                        ' 9 is stored in the DateofBirth column.
                        DatasetFVU.Tables("DeducteeMaster").Rows(CheckDeductee(0).Item("AutoNumber") - 1).Item("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))
                        ' Item 10 is expected as ddmmyyyy, so "01042023" becomes "01-04-2023"
                        ' before it is read as day-month-year in any culture. An item
                        ' shorter than four characters makes Insert throw. The outer Catch then
                        ' ends this record.
                        DatasetFVU.Tables("DeducteeMaster").Rows(CheckDeductee(0).Item("AutoNumber") - 1).Item("DateofJoining") = Date.ParseExact(emitems(10).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", CultureInfo.InvariantCulture)
                        ' Item 11 is parsed the same way as item 10. A malformed date throws a
                        ' FormatException, and the outer Catch then ends the record with False.
                        DatasetFVU.Tables("DeducteeMaster").Rows(CheckDeductee(0).Item("AutoNumber") - 1).Item("RetirementDate") = Date.ParseExact(emitems(11).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", CultureInfo.InvariantCulture)
                        DatasetFVU.Tables("DeducteeMaster").Rows(CheckDeductee(0).Item("AutoNumber") - 1).Item("PanCountUpdate") = Val(emitems(31))
                        DatasetFVU.Tables("DeducteeMaster").Rows(CheckDeductee(0).Item("AutoNumber") - 1).Item("Recordflag") = "O"
                        DatasetFVU.Tables("DeducteeMaster").Rows(CheckDeductee(0).Item("AutoNumber") - 1).Item("PanUpdateFlag") = ""
                        DatasetFVU.Tables("DeducteeMaster").Rows(CheckDeductee(0).Item("AutoNumber") - 1).Item("DNameFlag") = ""
                    End If
                    ' The main salary row is finished here in both sub-cases, whether or not the
                    ' deductee row above was touched.
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Recordflag") = "O"
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanUpdateFlag") = ""
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanCountUpdate") = Val(emitems(31))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Empid") = CheckDeductee(0).Item("DeducteeID")
                    ' Select(...)(0) needs a revised row with the same DeducteeID. With none,
                    ' indexing throws and the outer Catch ends the record. The ID is quote-doubled
                    ' for the filter literal.
                    Dim RevisedDeducteeRow As DataRow = DatasetFVU.Tables("DeducteeMasterRevised").Select("DeducteeID='" & CheckDeductee(0).Item("DeducteeID").ToString.Replace("'", "''") & "'")(0)
                    ' Gender is 1 only when item 9 is exactly "W", in upper case; every other
                    ' value, including "w", gives 0.
                    RevisedDeducteeRow.Item("Gender") = IIf(emitems(9) = "W", 1, 0)
                    RevisedDeducteeRow.Item("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))
                    RevisedDeducteeRow.Item("DateofJoining") = Date.ParseExact(emitems(10).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", CultureInfo.InvariantCulture)
                    RevisedDeducteeRow.Item("RetirementDate") = Date.ParseExact(emitems(11).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", CultureInfo.InvariantCulture)
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Recordflag") = "O"
                    RevisedDeducteeRow.Item("Recordflag") = "O"
                    RevisedDeducteeRow.Item("PanUpdateFlag") = ""
                    RevisedDeducteeRow.Item("DNameFlag") = ""
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanUpdateFlag") = ""
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanCountUpdate") = Val(emitems(31))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanNoRv") = emitems(6)
                    RevisedDeducteeRow.Item("PanCountUpdate") = Val(emitems(31))
                    ' The revised deductee row is restamped with this file's quarter. The quarter
                    ' filter used on the existing-deductee path compares against this value.
                    RevisedDeducteeRow.Item("Quarter") = Quarter
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld6II") = Val(emitems(34))
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PrvEmpAmt") = Val(emitems(35))
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PrvTaxDed") = Val(emitems(37))
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("TotTaxDed") = Val(emitems(36))
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld6II") = Val(emitems(34))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PrvEmpAmt") = Val(emitems(35))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PrvTaxDed") = Val(emitems(37))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("TotTaxDed") = Val(emitems(36))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("FVUMode") = emitems(4)

                Else
                    ' No deductee was found anywhere, so one is created unless its PAN is already
                    ' in the database. In that case Empid stays empty and the revised block below
                    ' is skipped too.
                    Dim i As Integer
                    If checkDeducteeData = False Then
                        ' i is again taken as Count - 1, relying on the added row being last.
                        AddRowWithPrimaryKey(DatasetFVU.Tables("DeducteeMaster"), "DeducteeID")
                        ' recipienttype is a class field. It is set to 0 here and read when the
                        ' new rows are filled. The existing-deductee path further down reads it
                        ' without setting it, so there it holds whatever value was last assigned.
                        recipienttype = 0
                        i = DatasetFVU.Tables("DeducteeMaster").Rows.Count - 1
                        ' A fresh GUID string becomes the DeducteeID used by the salary rows and
                        ' by both deductee rows, which join them.
                        Empid = System.Guid.NewGuid.ToString

                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Empid") = Empid
                        ' The key is assigned after the row is added, so the GUID replaces
                        ' whatever key AddRowWithPrimaryKey set.
                        DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("DeducteeID") = Empid
                        DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("PAN") = emitems(6)
                        ' The quotes that ReplaceExtraSpaces doubles are put back, so the name is stored as
                        ' in the file and the name lookups above find it.
                        DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("FirstName") = ReplaceExtraSpaces(emitems(8).Replace("   ", "  ").Replace("  ", " ")).Replace("''", "'")
                        DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("Orgid") = Orgid
                        ' DeducteeCode is a class-level counter shared by DeducteeMaster and
                        ' DeducteeMasterRevised. It is advanced only after the revised row has
                        ' taken the same value.
                        DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("DeducteeCode") = DeducteeCode
                        ' No employee code of its own in the file: known by its Sr. No. (EMPCODE), as on the deductee form, for the Annexure II import.
                        DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("EMPCODE") = DeducteeCode
                        ' The flag is stored as the string "True" when item 30 is "Y" or empty,
                        ' and "False" otherwise, including a lowercase "y".
                        DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("Panvalidflag") = IIf((emitems(30) = "Y" Or emitems(30) = ""), "True", "False")
                        DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("PanCountUpdate") = Val(emitems(31))
                        DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("Recordflag") = "O"
                        DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("PanUpdateflag") = ""
                        DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("DNameflag") = ""
                    End If

                    ' Empid is non-empty here exactly when a new DeducteeMaster row was just
                    ' created, because the other path leaves it empty.
                    If Empid <> "" Then
                        ' Rows.Add() with no values appends a row of column defaults. k is its
                        ' index as the table's last row.
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows.Add()
                        Dim k As Integer = DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1

                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Empid") = Empid
                        ' Both deductee rows carry the same GUID, name, PAN and code, so they
                        ' describe one deductee across the two tables.
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("DeducteeID") = Empid
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("PAN") = emitems(6)
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("FirstName") = ReplaceExtraSpaces(emitems(8).Replace("   ", "  ").Replace("  ", " ")).Replace("''", "'")
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("Orgid") = Orgid
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("DeducteeCode") = DeducteeCode
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("Recordflag") = "O"
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("PanUpdateflag") = ""
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("DNameflag") = ""
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("Panvalidflag") = IIf((emitems(30) = "Y" Or emitems(30) = ""), "True", "False")
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("PanCountUpdate") = Val(emitems(31))
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("Quarter") = Quarter
                        ' Example: with DeducteeCode at 12, both new rows get 12 and the next new
                        ' deductee gets 13.
                        DeducteeCode += 1
                        ' These fields go on the DeducteeMaster row only when that row was created
                        ' above. The revised row gets the same values unconditionally just below.
                        If checkDeducteeData = False Then
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("Gender") = IIf(emitems(9) = "W", 1, 0)
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("DeducteeID") = DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("DeducteeID")
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("DateofJoining") = Date.ParseExact(emitems(10).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", CultureInfo.InvariantCulture)
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("RetirementDate") = Date.ParseExact(emitems(11).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", CultureInfo.InvariantCulture)
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("Designation") = "Not available"
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("Createdby") = currentuser
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("Createdon") = Now
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("Lastupdatedby") = currentuser
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("LastUpdatedOn") = Now
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("DeducteeType") = EmployeeType
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("RecptType") = recipienttype
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("PanRefNumber") = emitems(7)
                            ' AutoNumber takes the current DeducteeAutonumber before it is
                            ' advanced, so the revised row below receives the same number.
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("AutoNumber") = DeducteeAutonumber
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("Recordflag") = "O"
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("PanUpdateflag") = ""
                            DatasetFVU.Tables("DeducteeMaster").Rows(i).Item("DNameflag") = ""
                        End If

                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("Gender") = IIf(emitems(9) = "W", 1, 0)
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("DeducteeID") = DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("DeducteeID")
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("DateofJoining") = Date.ParseExact(emitems(10).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", CultureInfo.InvariantCulture)
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("RetirementDate") = Date.ParseExact(emitems(11).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", CultureInfo.InvariantCulture)
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("Designation") = "Not available"
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("Createdby") = currentuser
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("Createdon") = Now
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("Lastupdatedby") = currentuser
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("LastUpdatedOn") = Now
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("DeducteeType") = EmployeeType
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("RecptType") = recipienttype
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("PanRefNumber") = emitems(7)
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("AutoNumber") = DeducteeAutonumber
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("Recordflag") = "O"
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("PanUpdateflag") = ""
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("DNameflag") = ""
                        DatasetFVU.Tables("DeducteeMasterRevised").Rows(k).Item("Quarter") = Quarter

                        ' DeducteeAutonumber advances once per new deductee, after both rows took
                        ' the same value. This keeps the AutoNumber - 1 row indexing into
                        ' DeducteeMaster above aligned.
                        DeducteeAutonumber = DeducteeAutonumber + 1
                    End If
                End If

            Else
                ' Existing deductee (non-empty Empid from the database and ddmaster): only a
                ' revised row is needed. It is added once per deductee and quarter, so a second
                ' salary record for the same person in the same quarter reuses the existing
                ' revised row.
                Dim CheckRevisedDatarow() As DataRow = Nothing
                If emitems(6) = "PANNOTAVBL" Or emitems(6) = "PANAPPLIED" Or emitems(6) = "PANINVALID" Then
                    If emitems(7) <> "" Then
                        ' Quarter is concatenated unquoted, so the Quarter column is compared as a
                        ' number.
                        CheckRevisedDatarow = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "' and PanRefNumber='" & emitems(7) & "' and Quarter=" & Quarter & " ")
                    Else
                        CheckRevisedDatarow = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'  and Quarter=" & Quarter & " ")
                    End If
                Else
                    CheckRevisedDatarow = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'  and Quarter=" & Quarter & " ")
                End If
                ' Nothing is done when a revised row already exists for this quarter; the salary
                ' rows still point at Empid.
                If CheckRevisedDatarow.Length <= 0 Then
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows.Add()
                    Dim c As Integer = DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Empid") = Empid
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("DeducteeID") = Empid
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("PAN") = emitems(6)
                    ' Runs of quotes are first cut to one, so "D'''Souza" becomes "D'Souza". New rows
                    ' above store the name without this collapse.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("FirstName") = ReplaceExtraSpaces(Regex.Replace(emitems(8), "'+", "'")).Replace("''", "'").Replace("   ", "  ").Replace("  ", " ")
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("Orgid") = Orgid
                    ' DeducteeCodeValue and AutoNumberValue come from the ddmaster match. When
                    ' ddmaster was empty they are 0, because they were never assigned.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("DeducteeCode") = DeducteeCodeValue
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("Recordflag") = "O"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("PanUpdateflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("DNameflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("Panvalidflag") = IIf((emitems(30) = "Y" Or emitems(30) = ""), "True", "False")
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("PanCountUpdate") = Val(emitems(31))
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("Gender") = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("DeducteeID") = DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("DeducteeID")
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("DateofJoining") = Date.ParseExact(emitems(10).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", CultureInfo.InvariantCulture)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("RetirementDate") = Date.ParseExact(emitems(11).Insert(2, "-").Insert(5, "-"), "dd-MM-yyyy", CultureInfo.InvariantCulture)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("Designation") = "Not available"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("Createdby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("Createdon") = Now
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("Lastupdatedby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("LastUpdatedOn") = Now
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("DeducteeType") = EmployeeType
                    ' recipienttype is not set on this path, so the value from the last assignment
                    ' in an earlier call is written.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("RecptType") = recipienttype
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("PanRefNumber") = emitems(7)
                    ' This uses the AutoNumber copied from ddmaster, not DeducteeAutonumber, so no
                    ' counter advances for existing deductees.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("AutoNumber") = AutoNumberValue
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("Recordflag") = "O"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("PanUpdateflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("DNameflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(c).Item("Quarter") = Quarter
                End If
            End If

            ' salarymaster is searched for a salary of this deductee in this financial year.
            ' FileFinYear is inserted unquoted, so finyear is compared as a number. A match makes
            ' the record a duplicate.
            Dim DeducteeCheckDatarow() As DataRow = salarymaster.Tables(0).Select("Empid='" & Empid & "' and finyear=" & FileFinYear & "")
            If DeducteeCheckDatarow.Length > 0 Then
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Recordflag") = "O"
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanUpdateflag") = ""
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Recordflag") = "O"
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanUpdateflag") = ""
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanCountUpdate") = Val(emitems(31))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("FVUMode") = emitems(4)
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanNoRv") = emitems(6)
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld6II") = Val(emitems(34))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PrvEmpAmt") = Val(emitems(35))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PrvTaxDed") = Val(emitems(37))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("TotTaxDed") = Val(emitems(36))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld6II") = Val(emitems(34))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PrvEmpAmt") = Val(emitems(35))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PrvTaxDed") = Val(emitems(37))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("TotTaxDed") = Val(emitems(36))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
                ' Removing the pair at the same j keeps both tables the same length for the next
                ' call's j. The field assignments just above are discarded with the rows.
                DatasetFVU.Tables("EmployeesalaryDetails").Rows.RemoveAt(j)
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows.RemoveAt(j)
                ' Clearing the ByRef Salaryid tells the caller that no salary row was kept for
                ' this record.
                Salaryid = ""
                clsloggerDAL.Clslogger.LogInfo("Salary Details of " & emitems(8) & "  Already Exixts")
                Return False
            End If
            ' The two branches read the same columns from different item positions. The TXT branch
            ' uses items 66, 67, 75, 76 and 77, while the other branch uses 68, 69, 76, 77 and 78.
            If (IsFVUImportFromTXT = True) Then
                ' From 2018, when items 66 and 67 sum above zero, fld1a is item 66 alone. For
                ' example, 400000 and 20000 give fld1a = 400000.
                If FileFinYear >= 2018 Then
                    If Val(emitems(66)) + Val(emitems(67)) > 0 Then
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1a") = Val(emitems(66))
                    Else
                        ' Inside the 2018 case the IIf always subtracts item 34. For example, with
                        ' items 66 and 67 both "0", item 11 = 500000 and item 34 = 50000 give
                        ' fld1a = 450000.
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1a") = Val(emitems(11)) - IIf(FileFinYear >= 2013, Val(emitems(34)), 0)
                    End If
                ElseIf FileFinYear >= 2017 Then
                    ' 2017 takes item 33. Years 2007 to 2016 take item 12 in the next case.
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1a") = Val(emitems(33))
                ElseIf FileFinYear >= 2007 Then
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1a") = Val(emitems(12))
                Else
                    ' Reached only before 2007, so the IIf condition is false and fld1a is item 11
                    ' with nothing subtracted.
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1a") = Val(emitems(11)) - IIf(FileFinYear >= 2013, Val(emitems(34)), 0)
                End If
                ' IIf evaluates all of its arguments, so items 67, 68 and 75 are read even for
                ' years before 2018. This length check is what keeps those indexes in range. With
                ' 67 items or fewer, the three columns are 0.
                If emitems.Length > 67 Then

                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1b") = IIf(FileFinYear >= 2018, Val(emitems(67)), 0)
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1c") = IIf(FileFinYear >= 2018, Val(emitems(68)), 0)
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld2") = IIf(FileFinYear >= 2018, Val(emitems(75)), 0)
                Else
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1b") = 0
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1c") = 0
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld2") = 0
                End If

                'Changed In FVU 3.2-1.2.3
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld4b") = 0
                ' fld4b and fld4c are always 0 in this branch; nothing is read from the record for
                ' them.
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld4c") = 0
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld6") = Val(emitems(16))
                If FileFinYear >= 2018 Then
                    If emitems.Length > 67 Then
                        ' From 2018, with more than 67 items, fld7 adds item 76 to item 17. For
                        ' example, 150000 + 25000 = 175000.
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld7") = Val(emitems(17)) + Val(emitems(76))
                    Else
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld7") = Val(emitems(17))
                    End If
                Else
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld7") = Val(emitems(17))
                End If
                ' Val reads only the leading number of an item and gives 0 for an empty one. A
                ' blank or non-numeric amount therefore becomes 0 rather than failing.
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld8") = Val(emitems(18))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld10") = Val(emitems(21))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld11") = Val(emitems(22))
                If FileFinYear >= 2018 Then
                    If emitems.Length > 67 AndAlso emitems(77).Length < 36 Then
                        ' Item 77 is subtracted only when the record has more than 67 items and
                        ' item 77 is shorter than 36 characters. For example, 300000 - 12500 =
                        ' 287500. Otherwise fld12 is item 23 as given.
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld12") = Val(emitems(23)) - Val(emitems(77))
                    Else
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld12") = Val(emitems(23))
                    End If
                Else
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld12") = Val(emitems(23))
                End If
                ' Items 24 to 29 map one-to-one onto these columns in both branches.
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Surcharge") = Val(emitems(24))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Ecess") = Val(emitems(25))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld13III") = Val(emitems(26))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld15") = Val(emitems(27))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld16") = Val(emitems(28))
                ' The TXT branch uses item 35 here; the other branch uses item 36.
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld16edit") = Val(emitems(35))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld17") = Val(emitems(29))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Createdby") = currentuser
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Createdon") = Now
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("LastUpdatedby") = currentuser
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("LastUpdatedon") = Now
                ' If assigning the raw item 38 throws, for example because the table has no such
                ' column, the error is swallowed and the record continues.
                Try
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("SalaryKey") = emitems(38)
                Catch ex As Exception
                End Try

                ' Line number, serial number and mode come from items 0, 3 and 4 as strings.
                ' sd_status starts at 0 for every imported row.
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("sd_Fvu_lineno") = emitems(0)
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("sd_fvu_sdno") = emitems(3)
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("sd_status") = 0

                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("FVUMode") = emitems(4)
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Recordflag") = "O"
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanUpdateflag") = ""
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanCountUpdate") = Val(emitems(31))
                ' These assignments replace the item 34 to 37 values set at the start. A TXT row
                ' ends with items 33, 34, 36 and 35 in fld6II, PrvEmpAmt, PrvTaxDed and TotTaxDed,
                ' and the revised row gets the same values below.
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld6II") = Val(emitems(33))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PrvEmpAmt") = Val(emitems(34))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PrvTaxDed") = Val(emitems(36))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("TotTaxDed") = Val(emitems(35))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))

                ' The revised row takes fld1a the same way as the main row, including the 2017
                ' and 2007 cases.
                If FileFinYear >= 2018 Then
                    If Val(emitems(66)) + Val(emitems(67)) > 0 Then
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1a") = Val(emitems(66))
                    Else
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1a") = Val(emitems(11)) - IIf(FileFinYear >= 2013, Val(emitems(34)), 0)
                    End If
                ElseIf FileFinYear >= 2017 Then
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1a") = Val(emitems(33))
                ElseIf FileFinYear >= 2007 Then
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1a") = Val(emitems(12))
                Else
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1a") = Val(emitems(11)) - IIf(FileFinYear >= 2013, Val(emitems(34)), 0)
                End If
                ' This uses the same length guard as the main row, so both rows end with equal
                ' fld1b, fld1c and fld2.
                If emitems.Length > 67 Then
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1b") = IIf(FileFinYear >= 2018, Val(emitems(67)), 0)
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1c") = IIf(FileFinYear >= 2018, Val(emitems(68)), 0)
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld2") = IIf(FileFinYear >= 2018, Val(emitems(75)), 0)
                Else
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1b") = 0
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1c") = 0
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld2") = 0
                End If

                'Changed In FVU 3.2-1.2.3
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld4b") = 0
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld4c") = 0
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld6") = Val(emitems(16))
                If FileFinYear >= 2018 Then
                    If emitems.Length > 67 Then
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld7") = Val(emitems(17)) + Val(emitems(76))
                    Else
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld7") = Val(emitems(17))
                    End If
                Else
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld7") = Val(emitems(17))
                End If
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld8") = Val(emitems(18))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld10") = Val(emitems(21))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld11") = Val(emitems(22))
                If FileFinYear >= 2018 Then
                    ' This uses the same 36-character test as the main row, so fld12 is the same
                    ' on both rows.
                    If emitems.Length > 67 AndAlso emitems(77).Length < 36 Then
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld12") = Val(emitems(23)) - Val(emitems(77))
                    Else
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld12") = Val(emitems(23))
                    End If
                Else
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld12") = Val(emitems(23))
                End If
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Surcharge") = Val(emitems(24))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Ecess") = Val(emitems(25))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld13III") = Val(emitems(26))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld15") = Val(emitems(27))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld16") = Val(emitems(28))
                ' This mirrors the main row's item 35, keeping fld16edit equal on both rows.
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld16edit") = Val(emitems(35))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld17") = Val(emitems(29))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Createdby") = currentuser
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Createdon") = Now
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("LastUpdatedby") = currentuser
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("LastUpdatedon") = Now
                ' A failure here is swallowed just as it is for the main row.
                Try
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("SalaryKey") = emitems(38)
                Catch ex As Exception
                End Try

                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("sd_Fvu_lineno") = emitems(0)
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("sd_fvu_sdno") = emitems(3)
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("sd_status") = 0
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Recordflag") = "O"
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanUpdateflag") = ""
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanCountUpdate") = Val(emitems(31))

                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("FVUMode") = emitems(4)
                ' PanNoRv is set only on the revised row and always holds item 6 as given.
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanNoRv") = emitems(6)
                ' These match the TXT values written to the main row, so both rows agree on these
                ' four columns.
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld6II") = Val(emitems(33))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PrvEmpAmt") = Val(emitems(34))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PrvTaxDed") = Val(emitems(36))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("TotTaxDed") = Val(emitems(35))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))

                ' The child readers receive the same record, Orgid and Salaryid after both salary
                ' rows exist. Their results aren't read here, and an exception from them reaches
                ' the outer Catch.
                If FileFinYear >= 2016 Then
                    getLandLordData(emitems, Orgid, Salaryid)
                    getLenderData(emitems, Orgid, Salaryid)
                End If
                ' In this branch, superannuation is read from 2013 on without a length check; the
                ' other branch also requires at least 58 items.
                If FileFinYear >= 2013 Then
                    getSuperAnnuationData(emitems, Orgid, Salaryid)
                End If
                If FileFinYear >= 2018 Then

                    ' This block needs item 77 shorter than 20 characters, stricter than the 36
                    ' used for fld12. An item 77 of 25 characters is subtracted in fld12 but
                    ' leaves this block skipped.
                    If emitems.Length > 67 AndAlso emitems(77).Length < 20 Then
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("HPIncome") = Val(emitems(17))
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("HPIncome") = Val(emitems(17))

                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("OtherSource1922B") = Val(emitems(76))
                        ' Rebate87A stores the raw string of item 77, while fld12 uses its Val.
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Rebate87A") = emitems(77)
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("OtherSource1922B") = Val(emitems(76))
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Rebate87A") = emitems(77)
                        ' The exempt-allowance reader runs only when this block's length test
                        ' passes, and only from 2018.
                        getExemptAllowanceData(emitems, Orgid, Salaryid)
                    End If

                End If
            Else
                ' In the non-TXT branch, fld1a always starts from item 12. Items 35, 68 and 69 are
                ' subtracted depending on the year and on whether 68 and 69 sum above zero.
                If FileFinYear >= 2018 Then
                    If Val(emitems(68)) + Val(emitems(69)) > 0 Then
                        ' For example, item 12 = 800000 with items 35, 68 and 69 of 50000, 40000
                        ' and 0 gives 800000 - 90000 = 710000.
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1a") = Val(emitems(12)) - (Val(emitems(35)) + Val(emitems(68)) + Val(emitems(69)))
                    Else
                        ' From 2013 item 35 is subtracted, for example 600000 - 50000 = 550000.
                        ' Before 2013 the IIf gives 0 and fld1a is item 12 unchanged.
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1a") = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0)
                    End If
                Else
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1a") = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0)
                End If
                ' Here fld1b and fld1c come from items 68 and 69, one position later than in the
                ' TXT branch, and fld2 from item 76.
                If emitems.Length > 67 Then
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1b") = IIf(FileFinYear >= 2018, Val(emitems(68)), 0)
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1c") = IIf(FileFinYear >= 2018, Val(emitems(69)), 0)
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld2") = IIf(FileFinYear >= 2018, Val(emitems(76)), 0)
                Else
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1b") = 0
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld1c") = 0
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld2") = 0
                End If

                'Changed In FVU 3.2-1.2.3
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld4b") = 0
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld4c") = 0
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld6") = Val(emitems(16))
                If FileFinYear >= 2018 Then
                    If emitems.Length > 67 Then
                        ' fld7 adds item 77 here against item 76 in the TXT branch. For example,
                        ' 150000 + 25000 = 175000.
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld7") = Val(emitems(17)) + Val(emitems(77))
                    Else
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld7") = Val(emitems(17))
                    End If
                Else
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld7") = Val(emitems(17))
                End If
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld8") = Val(emitems(18))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld10") = Val(emitems(21))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld11") = Val(emitems(22))
                If FileFinYear >= 2018 Then
                    ' The subtraction uses item 78 when it is shorter than 36 characters. For
                    ' example, 300000 - 12500 = 287500. Otherwise fld12 is item 23 as given.
                    If emitems.Length > 67 AndAlso emitems(78).Length < 36 Then
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld12") = Val(emitems(23)) - Val(emitems(78))
                    Else
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld12") = Val(emitems(23))
                    End If
                Else
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld12") = Val(emitems(23))
                End If
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Surcharge") = Val(emitems(24))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Ecess") = Val(emitems(25))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld13III") = Val(emitems(26))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld15") = Val(emitems(27))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld16") = Val(emitems(28))
                ' This branch uses item 36, one position later than the TXT branch's item 35.
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld16edit") = Val(emitems(36))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld17") = Val(emitems(29))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Createdby") = currentuser
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Createdon") = Now
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("LastUpdatedby") = currentuser
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("LastUpdatedon") = Now
                Try
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("SalaryKey") = emitems(38)
                Catch ex As Exception
                End Try
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("sd_Fvu_lineno") = emitems(0)
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("sd_fvu_sdno") = emitems(3)
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("sd_status") = 0
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("FVUMode") = emitems(4)
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Recordflag") = "O"
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanUpdateflag") = ""
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanCountUpdate") = Val(emitems(31))
                ' The revised row repeats every main-row rule of this branch, so the two rows
                ' carry equal amounts.
                If FileFinYear >= 2018 Then
                    If Val(emitems(68)) + Val(emitems(69)) > 0 Then
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1a") = Val(emitems(12)) - (Val(emitems(35)) + Val(emitems(68)) + Val(emitems(69)))
                    Else
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1a") = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0)
                    End If
                Else
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1a") = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0)
                End If
                If emitems.Length > 67 Then
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1b") = IIf(FileFinYear >= 2018, Val(emitems(68)), 0)
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1c") = IIf(FileFinYear >= 2018, Val(emitems(69)), 0)
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld2") = IIf(FileFinYear >= 2018, Val(emitems(76)), 0)
                Else
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1b") = 0
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld1c") = 0
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld2") = 0
                End If

                'Changed In FVU 3.2-1.2.3
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld4b") = 0
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld4c") = 0
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld6") = Val(emitems(16))
                If FileFinYear >= 2018 Then
                    If emitems.Length > 67 Then
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld7") = Val(emitems(17)) + Val(emitems(77))
                    Else
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld7") = Val(emitems(17))
                    End If
                Else
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld7") = Val(emitems(17))
                End If
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld8") = Val(emitems(18))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld10") = Val(emitems(21))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld11") = Val(emitems(22))
                If FileFinYear >= 2018 Then
                    If emitems.Length > 67 AndAlso emitems(78).Length < 36 Then
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld12") = Val(emitems(23)) - Val(emitems(78))
                    Else
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld12") = Val(emitems(23))
                    End If
                Else
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld12") = Val(emitems(23))
                End If
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Surcharge") = Val(emitems(24))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Ecess") = Val(emitems(25))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld13III") = Val(emitems(26))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld15") = Val(emitems(27))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld16") = Val(emitems(28))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld16edit") = Val(emitems(36))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld17") = Val(emitems(29))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Createdby") = currentuser
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Createdon") = Now
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("LastUpdatedby") = currentuser
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("LastUpdatedon") = Now
                Try
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("SalaryKey") = emitems(38)
                Catch ex As Exception
                End Try
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("sd_Fvu_lineno") = emitems(0)
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("sd_fvu_sdno") = emitems(3)
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("sd_status") = 0

                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Recordflag") = "O"
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanUpdateflag") = ""
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanCountUpdate") = Val(emitems(31))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("FVUMode") = emitems(4)
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanNoRv") = emitems(6)

                ' Re-applying items 34 to 37 leaves the same values as the start of the method;
                ' unlike the TXT branch, nothing changes them in between.
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("fld6II") = Val(emitems(34))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PrvEmpAmt") = Val(emitems(35))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PrvTaxDed") = Val(emitems(37))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("TotTaxDed") = Val(emitems(36))
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))

                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("fld6II") = Val(emitems(34))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PrvEmpAmt") = Val(emitems(35))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PrvTaxDed") = Val(emitems(37))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("TotTaxDed") = Val(emitems(36))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))

                ' The landlord and lender readers run from 2016 on, as in the TXT branch.
                If FileFinYear >= 2016 Then
                    getLandLordData(emitems, Orgid, Salaryid)
                    getLenderData(emitems, Orgid, Salaryid)
                End If

                ' Superannuation also requires at least 58 items here, so a shorter record skips
                ' it instead of failing.
                If FileFinYear >= 2013 And emitems.Length >= 58 Then
                    getSuperAnnuationData(emitems, Orgid, Salaryid)
                End If
                If FileFinYear >= 2018 Then

                    ' The same 20-character rule as the TXT branch applies, using item 78 for
                    ' Rebate87A and item 77 for OtherSource1922B.
                    If emitems.Length > 67 AndAlso emitems(78).Length < 20 Then
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("HPIncome") = Val(emitems(17))
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("HPIncome") = Val(emitems(17))

                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("OtherSource1922B") = Val(emitems(77))
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("Rebate87A") = emitems(78)
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("OtherSource1922B") = Val(emitems(77))
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("Rebate87A") = emitems(78)
                        getExemptAllowanceData(emitems, Orgid, Salaryid)
                    End If
                End If
                ' regime115BAC is set only in this branch and only when index 79 exists. Years
                ' before 2020 leave it unset.
                If FileFinYear >= 2023 Then

                    If emitems.Length > 79 Then

                        ' From 2023 the item is inverted: "Y" stores "N", and any other value,
                        ' including empty, stores "Y".
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("regime115BAC") = IIf(emitems(79) = "Y", "N", "Y")
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("regime115BAC") = IIf(emitems(79) = "Y", "N", "Y")
                    End If

                ElseIf FileFinYear >= 2020 And FileFinYear <= 2022 Then

                    If emitems.Length > 79 Then
                        ' For 2020 to 2022 the item is stored as given, with no inversion.
                        DatasetFVU.Tables("EmployeesalaryDetails").Rows(j).Item("regime115BAC") = emitems(79)
                        DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(j).Item("regime115BAC") = emitems(79)
                    End If

                End If
            End If
            ' Reached only when every step succeeded. Child-reader calls that returned without
            ' throwing count as success.
            getSalaryData = True
        Catch ex As Exception
            ' The error is logged and False is returned. Rows added before the failure, including
            ' deductee rows and advanced counters, are left in place.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
End Class
