' Turns one split salary-detail record of an imported file into rows of the in-memory DatasetFVU
' tables. It always adds one salary row to EmployeesalaryDetailsRevised, and adds or updates a row
' in DeducteeMasterRevised when needed. getSalaryDataRevised first matches the employee by name
' and PAN against ddmasterRevised, then against deductees already added during this import for the
' same quarter, and creates a master row only when a lookup comes up empty. It then checks
' salarymasterRevised for a salary already held for that employee and financial year, and drops
' the new row if one exists. Otherwise it fills amount columns whose source fields depend on
' FileFinYear and on how many fields the record has. It finishes by passing the same record and
' Salaryid to the landlord, lender, superannuation and exempt-allowance readers, reading class
' state such as FileQuarter, FileFinYear, currentuser, EmployeeType and the DeducteeCode and
' DeducteeAutonumber counters.
Partial Public Class ClsDLImportFvu
#Region "Import FVU 5.2"
    ''' <summary>
    ''' Getting Employee Salary Details Information
    ''' </summary>
    ''' <param name="emitems">FVU String Spliting values</param>
    ''' <returns>Boolean True or False</returns>
    ''' <remarks></remarks>
    Function getSalaryDataRevised(ByVal emitems() As String, ByVal Orgid As String, ByRef Salaryid As String) As Boolean
        ' Any exception in the body is logged through clsloggerDAL and the function returns False;
        ' a record with too few fields or a date CDate cannot read are examples. Rows already
        ' added or changed in DatasetFVU before the failure are left in place.
        Try
            ' False stays the result on every exit except the last line of the Try, including the
            ' duplicate-salary exit, so callers can read True as a fully imported record.
            getSalaryDataRevised = False
            Dim Datarowno As Integer
            Dim DRow As Integer
            Dim dr() As DataRow
            Dim DeducteeID As String
            ' FoundDeducteeCode and expenseid are set only from a stored ddmasterRevised match;
            ' otherwise they keep the Integer default 0.
            Dim FoundDeducteeCode As Integer
            Dim qtr As Integer
            Dim _retrow() As DataRow
            Dim expenseid As Integer
            ' FileQuarter values Q1 to Q4 become 1 to 4 for the Quarter filters and columns below;
            ' any other value leaves qtr at 0, so the in-import lookups then match only rows
            ' stored with Quarter 0.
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
            ' The new salary row is always the last one in the table, so its index is Count − 1,
            ' and every later write addresses it through Datarowno.
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows.Add()
            Datarowno = DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows.Count - 1
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Orgid") = Orgid
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("SalaryId") = Salaryid
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Finyear") = FileFinYear
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Recordflag") = "O"
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanUpdateflag") = ""
            ' Val turns an empty or non-numeric field into 0 instead of throwing, so missing
            ' amounts become zero. These header columns are written again in each lookup branch
            ' and near the end from the same fields, so a change to one source field has to be
            ' made at each place.
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanCountUpdate") = Val(emitems(31))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanNoRv") = emitems(6)
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld6II") = Val(emitems(34))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PrvEmpAmt") = Val(emitems(35))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PrvTaxDed") = Val(emitems(37))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("TotTaxDed") = Val(emitems(36))
            ' PanFur keeps field 38 only when its trimmed text has at most one character; for
            ' example "Y" stays "Y" while "YES" becomes "N".
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("FVUMode") = emitems(4)
            ' An empty DeducteeID is the signal that no stored deductee has matched yet, and it
            ' decides which branch runs below.
            DeducteeID = ""
            dr = Nothing
            ' When ddmasterRevised has no rows the stored-deductee lookup is skipped entirely and
            ' only the lookup among rows added during this import runs.
            If ddmasterRevised.Tables(0).Rows.Count = 0 Then
            Else
                ' For the three placeholder PAN values the filter also requires PanRefNumber to
                ' equal field 7 when field 7 is not empty; any other PAN is matched on name and
                ' PAN alone.
                If emitems(6) = "PANNOTAVBL" Or emitems(6) = "PANAPPLIED" Or emitems(6) = "PANINVALID" Then
                    If emitems(7) <> "" Then
                        ' Single quotes in the name from field 8 are doubled to fit the Select
                        ' filter syntax, and runs of two or three spaces shrink to one, so "A  B"
                        ' is looked up as "A B".
                        dr = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "' and PanRefNumber='" & emitems(7) & "'")
                    Else
                        dr = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "' ")
                    End If
                Else
                    dr = ddmasterRevised.Tables(0).Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'")
                End If
                ' When several stored rows share the name and PAN, only the first is used. Its
                ' DeducteeID, DeducteeCode and AutoNumber are kept for a new master row further
                ' down.
                If dr.Length > 0 Then
                    DeducteeID = dr(0)("DeducteeID")
                    FoundDeducteeCode = dr(0)("DeducteeCode")
                    expenseid = dr(0)("AutoNumber")
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Empid") = DeducteeID
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Recordflag") = "O"
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanUpdateflag") = ""
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanCountUpdate") = Val(emitems(31))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanNoRv") = emitems(6)
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld6II") = Val(emitems(34))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PrvEmpAmt") = Val(emitems(35))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PrvTaxDed") = Val(emitems(37))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("TotTaxDed") = Val(emitems(36))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("FVUMode") = emitems(4)
                Else
                    DeducteeID = ""
                End If
            End If
            ' No stored deductee matched, so the lookup repeats over DeducteeMasterRevised,
            ' limited to the current quarter. A second salary record for the same person in this
            ' import therefore reuses the row created for the first.
            If DeducteeID = "" Then
                _retrow = Nothing
                If emitems(6) = "PANNOTAVBL" Or emitems(6) = "PANAPPLIED" Or emitems(6) = "PANINVALID" Then
                    If emitems(7) <> "" Then
                        _retrow = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "' and PanRefNumber='" & emitems(7) & "' and Quarter=" & qtr & " ")
                    Else
                        _retrow = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "'  and Quarter=" & qtr & " ")
                    End If
                Else
                    _retrow = DatasetFVU.Tables("DeducteeMasterRevised").Select("FirstName='" & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "' and PAN='" & emitems(6) & "' and Quarter=" & qtr & " ")
                End If
                ' The matched in-import row is refreshed from this record rather than left as
                ' first created, so the last record for a person decides gender, dates and PAN
                ' flags.
                If _retrow.Length > 0 Then
                    DeducteeID = _retrow(0)("DeducteeID")
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Empid") = _retrow(0)("DeducteeID")
                    ' Gender is 1 when field 9 is "W" and 0 otherwise. DateofBirth receives
                    ' whatever GetEmpCategoryFromCode returns for the financial year and field 9.
                    _retrow(0)("Gender") = IIf(emitems(9) = "W", 1, 0)
                    _retrow(0)("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))
                    ' Dashes are inserted at positions 2 and 5 of a separator-free date, turning
                    ' "01042020" into "01-04-2020" before CDate parses it with the current
                    ' culture.
                    _retrow(0)("DateofJoining") = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    _retrow(0)("RetirementDate") = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Recordflag") = "O"
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanUpdateflag") = ""
                    _retrow(0)("Recordflag") = "O"
                    _retrow(0)("PanUpdateflag") = ""
                    _retrow(0)("DNameflag") = ""
                    _retrow(0)("DeducteeID") = DeducteeID
                    ' Panvalidflag is stored as the text "True" when field 30 is "Y" or empty, and
                    ' "False" for any other value.
                    _retrow(0)("Panvalidflag") = IIf(emitems(30) = "Y" Or emitems(30) = "", "True", "False")
                    _retrow(0)("PanCountUpdate") = Val(emitems(31))
                    _retrow(0)("Quarter") = qtr
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanNoRv") = emitems(6)
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanCountUpdate") = Val(emitems(31))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld6II") = Val(emitems(34))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PrvEmpAmt") = Val(emitems(35))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PrvTaxDed") = Val(emitems(37))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("TotTaxDed") = Val(emitems(36))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("FVUMode") = emitems(4)
                Else
                    ' No row matched anywhere, so a new master row is created. DeducteeID is still
                    ' empty here, so the salary row's Empid and the new row's DeducteeID are both
                    ' empty strings.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows.Add()
                    ' Each master row created here gets RecptType 0 through the shared
                    ' recipienttype field, which is reset rather than read from the record.
                    recipienttype = 0
                    DRow = DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Empid") = DeducteeID
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DeducteeID") = DeducteeID
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("PAN") = emitems(6)
                    ' The quotes that ReplaceExtraSpaces doubles are put back, so the name is stored as in
                    ' the file and the name lookups above find it.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("FirstName") = ReplaceExtraSpaces(emitems(8)).Replace("''", "'")
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Orgid") = Orgid
                    ' The new row takes the class-wide DeducteeCode, which is then incremented, so
                    ' deductees created in this branch get consecutive codes, such as 15 then 16.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DeducteeCode") = DeducteeCode
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Recordflag") = "O"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("PanUpdateflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DNameflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Panvalidflag") = IIf(emitems(30) = "Y" Or emitems(30) = "", "True", "False")
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("PanCountUpdate") = Val(emitems(31))
                    DeducteeCode = DeducteeCode + 1
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Gender") = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DeducteeID") = DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DeducteeID")
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DateofJoining") = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("RetirementDate") = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    ' Designation is fixed to "Not available"; the creator and updater columns
                    ' both take currentuser, and both timestamps take Now.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Designation") = "Not available"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Createdby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Createdon") = Now
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Lastupdatedby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("LastUpdatedOn") = Now
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DeducteeType") = EmployeeType
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("RecptType") = recipienttype
                    ' PanRefNumber and Quarter are stored exactly as the quarter lookup above
                    ' filters on them, so a later record with the same name, PAN and reference
                    ' finds this row.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("PanRefNumber") = emitems(7)
                    ' expenseid is still 0 on this path, because only a stored match sets it.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("AutoNumber") = expenseid
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Recordflag") = "O"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("PanUpdateflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DNameflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Quarter") = qtr
                    ' DeducteeAutonumber is raised only here, not when a master row is built from
                    ' a stored match.
                    DeducteeAutonumber = DeducteeAutonumber + 1
                End If
            Else
                ' A stored deductee matched, so its in-import row is looked up by DeducteeID
                ' alone, without the quarter filter the other branch uses.
                _retrow = Nothing
                _retrow = DatasetFVU.Tables("DeducteeMasterRevised").Select("Deducteeid='" & DeducteeID & "'")
                If _retrow.Length > 0 Then
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Empid") = _retrow(0)("DeducteeID")
                    _retrow(0)("Gender") = IIf(emitems(9) = "W", 1, 0)
                    _retrow(0)("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))
                    _retrow(0)("DateofJoining") = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    _retrow(0)("RetirementDate") = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanNoRv") = emitems(6)
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Recordflag") = "O"
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanUpdateflag") = ""
                    _retrow(0)("Recordflag") = "O"
                    _retrow(0)("PanUpdateflag") = ""
                    _retrow(0)("DNameflag") = ""

                    _retrow(0)("PanCountUpdate") = Val(emitems(31))
                    _retrow(0)("Quarter") = qtr
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld6II") = Val(emitems(34))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PrvEmpAmt") = Val(emitems(35))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PrvTaxDed") = Val(emitems(37))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("TotTaxDed") = Val(emitems(36))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("FVUMode") = emitems(4)
                Else
                    ' The stored deductee has no row in this import yet, so one is created
                    ' carrying its DeducteeID, DeducteeCode and AutoNumber; the DeducteeCode
                    ' counter is left unchanged on this path.
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows.Add()
                    recipienttype = 0
                    DRow = DatasetFVU.Tables("DeducteeMasterRevised").Rows.Count - 1
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Empid") = DeducteeID
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DeducteeID") = DeducteeID
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("PAN") = emitems(6)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("FirstName") = ReplaceExtraSpaces(emitems(8)).Replace("''", "'")
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Orgid") = Orgid
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DeducteeCode") = FoundDeducteeCode
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Recordflag") = "O"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("PanUpdateflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DNameflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Panvalidflag") = IIf(emitems(30) = "Y" Or emitems(30) = "", "True", "False")
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("PanCountUpdate") = Val(emitems(31))
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Gender") = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DateofBirth") = GetEmpCategoryFromCode(FileFinYear, emitems(9))
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DeducteeID") = DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DeducteeID")
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DateofJoining") = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("RetirementDate") = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Designation") = "Not available"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Createdby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Createdon") = Now
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Lastupdatedby") = currentuser
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("LastUpdatedOn") = Now
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DeducteeType") = EmployeeType
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("RecptType") = recipienttype
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("PanRefNumber") = emitems(7)
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("AutoNumber") = expenseid
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Recordflag") = "O"
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("PanUpdateflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("DNameflag") = ""
                    DatasetFVU.Tables("DeducteeMasterRevised").Rows(DRow)("Quarter") = qtr

                End If
            End If

            ' An existing salary for this Empid and financial year marks the record as a
            ' duplicate. Empid is compared as quoted text and finyear as a number.
            Dim _retrows() As DataRow = salarymasterRevised.Tables(0).Select("Empid='" & DeducteeID & "' and finyear=" & FileFinYear)
            If _retrows.Length > 0 Then
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Recordflag") = "O"
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanUpdateflag") = ""
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld6II") = Val(emitems(34))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PrvEmpAmt") = Val(emitems(35))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PrvTaxDed") = Val(emitems(37))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("TotTaxDed") = Val(emitems(36))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("FVUMode") = emitems(4)
                ' RemoveAt takes the new salary row out of the table completely. Salaryid is
                ' cleared for the caller, and none of the landlord, lender, superannuation or
                ' allowance readers run; master rows added or updated above are kept.
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows.RemoveAt(Datarowno)
                Salaryid = ""
                clsloggerDAL.Clslogger.LogInfo("Salary Details of " & emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ") & "  Already Exixts")
                getSalaryDataRevised = False
                Exit Function
            End If

            ' From 2018, when fields 68 and 69 sum to more than zero, they are subtracted from
            ' field 12 along with field 35, so 500000 − (100000 + 20000 + 0) gives 380000.
            If FileFinYear >= 2018 Then
                If ((Val(emitems(68)) + Val(emitems(69))) > 0) Then
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld1a") = Val(emitems(12)) - (Val(emitems(35)) + Val(emitems(68)) + Val(emitems(69)))
                Else
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld1a") = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0)
                End If
            Else
                ' Before 2018 only field 35 is subtracted, and only from 2013 on, so a 2012 record
                ' keeps fld1a equal to field 12.
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld1a") = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0)
            End If
            ' VB's IIf evaluates every argument before choosing, so fields 68, 69 and 76 are
            ' read whatever the year. The guard therefore admits only records that reach
            ' index 76.
            If emitems.Length > 76 Then
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld1b") = IIf(FileFinYear >= 2018, Val(emitems(68)), 0)
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld1c") = IIf(FileFinYear >= 2018, Val(emitems(69)), 0)
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld2") = IIf(FileFinYear >= 2018, Val(emitems(76)), 0)
            Else
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld1b") = 0
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld1c") = 0
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld2") = 0
            End If
            ' fld4b and fld4c are always zero for imported rows.
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld4b") = 0
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld4c") = 0
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld6") = Val(emitems(16))
            ' From 2018, a record that has field 77 adds it to field 17 in fld7, so 50000 + 3000
            ' gives 53000; otherwise fld7 is field 17 alone.
            If FileFinYear >= 2018 Then
                ' This guard admits only records that reach index 77, which the next line
                ' reads.
                If emitems.Length > 77 Then
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld7") = Val(emitems(17)) + Val(emitems(77))
                Else
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld7") = Val(emitems(17))
                End If
            Else
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld7") = Val(emitems(17))
            End If
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld8") = Val(emitems(18))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld10") = Val(emitems(21))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld11") = Val(emitems(22))
            ' From 2018, a record that has field 78 has it subtracted from field 23 in fld12, so
            ' 12500 − 2500 gives 10000; shorter or earlier records keep field 23 unchanged.
            If FileFinYear >= 2018 Then
                If emitems.Length > 78 Then
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld12") = Val(emitems(23)) - Val(emitems(78))
                Else
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld12") = Val(emitems(23))
                End If
            Else
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld12") = Val(emitems(23))
            End If
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Surcharge") = Val(emitems(24))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Ecess") = Val(emitems(25))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld13III") = Val(emitems(26))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld15") = Val(emitems(27))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld16") = Val(emitems(28))
            ' fld16edit and TotTaxDed both take field 36.
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld16edit") = Val(emitems(36))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld17") = Val(emitems(29))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Createdby") = currentuser
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Createdon") = Now
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("LastUpdatedby") = currentuser
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("LastUpdatedon") = Now
            ' An exception from storing SalaryKey is swallowed, so the row is kept without that
            ' column instead of failing the whole record.
            Try
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("SalaryKey") = emitems(38)
            Catch ex3 As Exception

            End Try
            ' The line and serial numbers from fields 0 and 3 are stored as text so the row can be
            ' traced back to its place in the file. sd_status starts at 0 for every imported row.
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("sd_Fvu_lineno") = emitems(0)
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("sd_fvu_sdno") = emitems(3)
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("sd_status") = 0
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Recordflag") = "O"
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanUpdateflag") = ""
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanCountUpdate") = Val(emitems(31))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanNoRv") = emitems(6)
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("fld6II") = Val(emitems(34))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PrvEmpAmt") = Val(emitems(35))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PrvTaxDed") = Val(emitems(37))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("TotTaxDed") = Val(emitems(36))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("PanFur") = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))
            DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("FVUMode") = emitems(4)
            ' The readers receive the same split record and Salaryid, and run only once the salary
            ' row is fully filled. Records before 2016 produce no landlord or lender data, and
            ' records before 2013 produce no superannuation data.
            If FileFinYear >= 2016 Then
                getLandLordDataRevised(emitems, Orgid, Salaryid)
                getLenderDataRevised(emitems, Orgid, Salaryid)
            End If
            If FileFinYear >= 2013 Then
                getSuperAnnuationDataRevised(emitems, Orgid, Salaryid)
            End If
            ' Exempt allowances are read only from 2018, and only for records with more than
            ' 78 fields.
            If FileFinYear >= 2018 Then
                If emitems.Length > 78 Then
                    ' fld7 above holds field 17 plus field 77, while HPIncome and OtherSource1922B
                    ' keep the two parts separately. Rebate87A stores field 78 as raw text,
                    ' whereas fld12 used its numeric value.
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("HPIncome") = Val(emitems(17))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("OtherSource1922B") = Val(emitems(77))
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(Datarowno)("Rebate87A") = emitems(78)
                    getExemptAllowanceRevisedData(emitems, Orgid, Salaryid)
                End If
            End If
            ' True is reached only when the record was not a duplicate and no step above raised an
            ' exception.
            getSalaryDataRevised = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

    End Function
#End Region
End Class
