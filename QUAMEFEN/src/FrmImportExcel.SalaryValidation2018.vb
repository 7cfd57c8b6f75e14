' Checks the rows of an imported spreadsheet before they are stored, adding one row to an error
' grid through AddGridText for each problem found and moving the progress bar pbr as rows are
' processed. The value of sImpType picks one of two paths. Salary rows are matched against the
' deductee master and against salary records already stored for the current financial year, then
' checked column by column for totals and year-dependent rebate limits. Allowance rows are matched
' to a stored salary record by summing their amounts per employee, and previously stored allowance
' rows for that record are deleted during the check. Option Compare Text makes comparisons written
' with =, <> and Select Case in this file ignore case, so "yes" matches "YES".
Option Compare Text

Imports System.IO
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Validates the first table of DSOrg in place and fills dgvError with the problems found.
    ''' Blank amount cells are written back into the sheet as 0, and PAN values can also be written
    ''' back. The salary path addresses cells by position from column 0 to column 30. It also reads
    ''' the "EMP CODE" and "PAN" columns by name, while the allowance path reads "Employee Serial
    ''' No" and "EMP PAN NO" by name.
    ''' </summary>
    Public Sub ValidateSalaryExcelData2018(ByVal DSOrg As DataSet, ByRef dgvError As RadGridView)
        Dim irow As Integer = 0
        Dim bool1 As Boolean = False
        ' The grid is emptied first so that it shows only the errors from this run.
        dgvError.Rows.Clear()
        Dim diff As Double = 0
        Dim diff1 As Double = 0
        Dim Tds As Double
        ' ch receives the remainder from Math.DivRem in the rounded tax check; only the quotient
        ' is compared.
        Dim ch As Integer
        Try
            pbr.Minimum = 0
            ' Maximum is set to the last row index, so assigning irow to pbr.Value at the end of
            ' each pass fills the bar on the last row.
            pbr.Maximum = DSOrg.Tables(0).Rows.Count - 1
            ' Any import type other than these two skips validation, and only the progress reset
            ' below runs.
            Select Case sImpType
                Case "SALARY"
                    checkMaxLength1()

                    Dim ObjGenricClass As New GenricClass.eMailid
                    Dim empCode As Object
                    Dim panNo As Object
                    Dim RecState As String = ""
                    Dim drDeductee() As DataRow
                    Dim tblDeductee As DataTable
                    Dim tblchk As DataTable
                    Dim iRec As Integer
                    Dim Organisationtype As String

                    ' Read once per run; it is used only to decide whether column 10 (label 349)
                    ' may hold a value.
                    Organisationtype = Convert.ToString(ClsDLDataManager.GetScalarValue("Select OrgType from OrganizationMaster where OrgID = '" & My.Settings.gCurrentOrgID.ToString & "'"))

                    ' All deductees of the current organisation are loaded once, so the per-row
                    ' lookups below run as in-memory DataTable.Select filters.
                    tblDeductee = ClsDLDataManager.getTable("Select DeducteeID,Deducteecode,pan,RecState from deducteemaster where  OrgID = '" & My.Settings.gCurrentOrgID.ToString & "'", True, False)

                    ' Holds the Empid of every salary record already stored for this organisation
                    ' and year. A row whose matched DeducteeID appears here is reported as already
                    ' imported.
                    tblchk = ClsDLDataManager.getTable("Select Empid from EmployeesalaryDetails where finyear = " & gCurrentFinyear & " and OrgID = '" & My.Settings.gCurrentOrgID.ToString & "'", True, False)

                    For irow = 0 To DSOrg.Tables(0).Rows.Count - 1
                        RecState = ""
                        ' Checks columns 0 and 1 by position. A row missing both values can also
                        ' be reported again by the last branch of the If chain below, which tests
                        ' the named columns.
                        If DSOrg.Tables(0).Rows(irow)(0).ToString = "" And DSOrg.Tables(0).Rows(irow)(1).ToString = "" Then
                            AddGridText(irow, "PAN", "PAN", "PAN/EMP Sr. No. must be in Salary Sheet.", dgvError)
                        End If
                        empCode = DSOrg.Tables(0).Rows(irow).Item("EMP CODE").ToString()
                        panNo = DSOrg.Tables(0).Rows(irow).Item("PAN").ToString()
                        ' There are three cases. When both keys are given, one deductee must carry
                        ' both values. When only the code is given, the match is by code and the
                        ' PAN is taken from the master. When only the PAN is given, the match is
                        ' by PAN.
                        If (empCode <> "" And panNo <> "") Then
                            ' Both sides are trimmed before filtering. The lookup on the next
                            ' statement uses the same filter, so whenever this error is raised
                            ' drDeductee is empty and RecState stays "".
                            If tblDeductee.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("PAN"))) & "' and [Deducteecode]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("EMP CODE"))) & "'").Length = 0 Then
                                AddGridText(irow, "PAN", "PAN", LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("PAN"))) & " PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If
                            drDeductee = tblDeductee.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("PAN"))) & "' and [Deducteecode]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("EMP CODE"))) & "'")
                            If drDeductee.Length > 0 Then
                                ' Only the first match is used. RecState drives the rebate rules
                                ' further down, and when no deductee matches it stays "", which
                                ' Val reads as 0.
                                RecState = drDeductee(0)("RecState").ToString()
                                ' DeducteeID is the key that is compared with the Empid values
                                ' loaded into tblchk.
                                If tblchk.Select("empid = '" & drDeductee(0)("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(irow, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If
                            End If
                            'Duplicate validation in Excel File Start
                            Dim drRow() As DataRow = DSOrg.Tables(0).Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("PAN"))) & "' and [EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("EMP CODE"))) & "'")
                            ' The filter also finds the current row, so any count above 1 means a
                            ' duplicate. Every row in the group reports it, so two rows sharing
                            ' the same PAN and code each get an error.
                            If drRow.Length > 1 Then
                                AddGridText(irow, "PAN", "PAN", "Duplicate PAN/EMP Sr. No. in Salary Sheet", dgvError)
                            End If
                        ElseIf empCode <> "" Then
                            ' The match uses the trimmed employee code alone.
                            If tblDeductee.Select("[Deducteecode]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("EMP CODE"))) & "'").Length = 0 Then
                                AddGridText(irow, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If
                            drDeductee = tblDeductee.Select("[Deducteecode]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("EMP CODE"))) & "'")
                            If drDeductee.Length > 0 Then
                                RecState = drDeductee(0)("RecState").ToString()
                                ' This branch is reached only when panNo is empty, so the master's
                                ' PAN is always copied. Writing it into column 1 means the
                                ' PAN-status check near the end of the loop sees the stored PAN.
                                If panNo = "" Then
                                    DSOrg.Tables(0).Rows(irow)(1) = drDeductee(0)("Pan").ToString()
                                    panNo = drDeductee(0)("Pan").ToString()
                                End If
                                If tblchk.Select("empid = '" & drDeductee(0)("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(irow, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If
                            End If
                            'Duplicate validation in Excel File Start
                            Dim drRow() As DataRow = DSOrg.Tables(0).Select("[EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("EMP CODE"))) & "'")
                            ' Counts sheet rows with the same employee code, including this one.
                            If drRow.Length > 1 Then
                                AddGridText(irow, "EMP CODE", "EMP CODE", "Duplicate EMP Sr. No. in Salary Sheet", dgvError)
                            End If
                        ElseIf panNo <> "" Then
                            ' The match uses the trimmed PAN alone.
                            If tblDeductee.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("PAN"))) & "'").Length = 0 Then
                                AddGridText(irow, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If
                            drDeductee = tblDeductee.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("PAN"))) & "'")
                            If drDeductee.Length > 0 Then
                                RecState = drDeductee(0)("RecState").ToString()
                                If tblchk.Select("empid = '" & drDeductee(0)("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(irow, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If
                            End If
                            'Duplicate validation in Excel File Start
                            Dim drRow() As DataRow = DSOrg.Tables(0).Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("PAN"))) & "'")
                            ' Counts sheet rows with the same PAN, including this one.
                            If drRow.Length > 1 Then
                                AddGridText(irow, "PAN", "PAN", "Duplicate PAN in Salary Sheet", dgvError)
                            End If
                        ElseIf empCode = "" And panNo = "" Then
                            ' Reached only when both the code and the PAN are empty.
                            AddGridText(irow, "EMP PAN NO", "EMP Code", "Please enter either employee code or PAN No.", dgvError)
                        End If
                        'Duplicate validation in Excel File End
                        ' ''''''''''Column Number 335,336,337,347,338,339 Validations''''''''
                        Dim k As Integer = 0
                        ' k is the last amount column to default. From financial year 2018 onward,
                        ' column 29 (label 377) is included.
                        If gCurrentFinyear > 2017 Then
                            k = 29
                        Else
                            k = 28
                        End If
                        ' Blank amount cells become "0" in the sheet itself, so the Val and Format
                        ' comparisons below treat them as zero. Column 30 is outside this range
                        ' and keeps its text.
                        For iRec = 2 To k
                            If DSOrg.Tables(0).Rows(irow)(iRec).ToString = "" Then
                                DSOrg.Tables(0).Rows(irow)(iRec) = "0"
                            End If
                        Next

                        ' Both sides are formatted with "0.00" and compared as strings, so the
                        ' values only need to agree to two decimals. For example, 1000 + 200 + 50
                        ' - 0 gives "1250.00", and column 6 must also read 1250. Val reads only
                        ' the leading number, so "1,250" counts as 1.
                        If Format(Val(DSOrg.Tables(0).Rows(irow)(6)), "0.00") <> Format(Val(DSOrg.Tables(0).Rows(irow)(2)) + Val(DSOrg.Tables(0).Rows(irow)(3)) + Val(DSOrg.Tables(0).Rows(irow)(4)) - Val(DSOrg.Tables(0).Rows(irow)(5)), "0.00") Then
                            AddGridText(irow, "338=(335+336+337-347)", "338=(335+336+337-347)", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Column 8 must equal column 6 plus column 7.
                        If Format(Val(DSOrg.Tables(0).Rows(irow)(8)), "0.00") <> Format(Val(DSOrg.Tables(0).Rows(irow)(6)) + Val(DSOrg.Tables(0).Rows(irow)(7)), "0.00") Then
                            AddGridText(irow, "340=(338+339)", "340=(338+339)", "Mismatch in sum Calculation", dgvError)
                        End If
                        'No Value allowded for 349 else wise text "Not applicable for Non Govt organization type"
                        Select Case Organisationtype
                            ' Types "A" and "S" skip the check. Any other type, in any letter
                            ' case, with a positive column 10 is flagged.
                            Case "A", "S"
                            Case Else
                                If Val(DSOrg.Tables(0).Rows(irow)(10)) > 0 Then
                                    AddGridText(irow, "349", "349", "Not applicable for Non Govt organization type", dgvError)
                                End If
                        End Select
                        ' For example, with column 8 at 500000 and columns 9, 10 and 11 at 50000,
                        ' 0 and 2500, column 12 must read 447500.00.
                        If Format(Val(DSOrg.Tables(0).Rows(irow)(12)), "0.00") <> Format(Val(DSOrg.Tables(0).Rows(irow)(8)) - (Val(DSOrg.Tables(0).Rows(irow)(9)) + Val(DSOrg.Tables(0).Rows(irow)(10)) + Val(DSOrg.Tables(0).Rows(irow)(11))), "0.00") Then
                            AddGridText(irow, "351=(338+339-(348+349+350))", "351=(338+339-(348+349+350))", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Column 15 must equal the sum of columns 12, 13 and 14.
                        If Format(Val(DSOrg.Tables(0).Rows(irow)(15)), "0.00") <> Format(Val(DSOrg.Tables(0).Rows(irow)(12)) + Val(DSOrg.Tables(0).Rows(irow)(13)) + Val(DSOrg.Tables(0).Rows(irow)(14)), "0.00") Then
                            AddGridText(irow, "355=(351+352+354)", "355=(351+352+354))", "Mismatch in sum Calculation", dgvError)
                        End If

                        ' The formatted string is turned back into a number for this comparison.
                        ' So 150000.00 passes and 150000.01 is flagged.
                        If Format(Val(DSOrg.Tables(0).Rows(irow)(16)), "0.00") > 150000 Then
                            AddGridText(irow, "356", "356", "Total deduction allowed under section 80C, 80CCC and 80CCD(1) should not exceed Rs. 150000.", dgvError)
                        End If
                        ' Column 18 must equal column 16 plus column 17.
                        If Format(Val(DSOrg.Tables(0).Rows(irow)(18)), "0.00") <> Format(Val(DSOrg.Tables(0).Rows(irow)(16)) + Val(DSOrg.Tables(0).Rows(irow)(17)), "0.00") Then
                            AddGridText(irow, "366=(356+365)", "366=(356+365)", "Mismatch in Calculation", dgvError)
                        End If

                        ' roundoffsalflag chooses between a check of column 19 against column 15
                        ' minus column 18 rounded to tens and an exact check.
                        If roundoffsalflag Then
                            diff1 = 0
                            diff1 = Val(DSOrg.Tables(0).Rows(irow)(15)) - Val(DSOrg.Tables(0).Rows(irow)(18))
                            Tds = 0
                            ' Rounds to the nearest ten. A remainder of 0 keeps the value, 1 to 4
                            ' rounds down, and anything else rounds up. For example, 12343 gives
                            ' 12340 and 12345 gives 12350. A fractional remainder such as 4.5 from
                            ' 12344.5 rounds down to 12340. A negative difference has a negative
                            ' remainder and takes the last branch, so -23 becomes -23 + 3 + 10 =
                            ' -10.
                            Tds = IIf(Val(diff1) Mod 10 = 0, diff1, IIf(Val(diff1) Mod 10 > 0 And Val(diff1) Mod 10 < 5, Val(diff1) - (Val(diff1) Mod 10), Val(diff1) - Val(diff1) Mod 10 + 10))
                            ' An error is added only when both tests fail. One test compares
                            ' column 19 with Tds to two decimals, and the other compares the
                            ' integer quotient of column 19 divided by 10 with Tds. If CInt cannot
                            ' convert the cell, the exception ends the run in the Catch block.
                            If Format(Val(DSOrg.Tables(0).Rows(irow)(19)), "0.00") <> Format(Val(Tds), "0.00") And Math.DivRem(CInt(DSOrg.Tables(0).Rows(irow)(19)), 10, ch) <> Val(Tds) Then
                                AddGridText(irow, "367=(355-366)", "367=(355-366)", "Mismatch in sum Calculation", dgvError)
                            End If
                        Else
                            ' Without round-off, the values are compared directly as Doubles,
                            ' without the two-decimal formatting used elsewhere.
                            If Val(DSOrg.Tables(0).Rows(irow)(19)) <> Val(DSOrg.Tables(0).Rows(irow)(15)) - Val(DSOrg.Tables(0).Rows(irow)(18)) Then
                                AddGridText(irow, "367=(355-366)", "367=(355-366)", "Mismatch in sum Calculation", dgvError)
                            End If
                        End If
                        ' RecState 0 or 1, including an unmatched row whose RecState is "", gets
                        ' the year-dependent rebate rules. Any other value forbids a rebate in
                        ' column 21.
                        Select Case Val(RecState)
                            Case 0, 1
                                Select Case gCurrentFinyear
                                    ' From 2019 onward, column 21 is capped at 12500 and must not
                                    ' exceed column 20 when column 20 is above 12500. Any rebate
                                    ' is flagged when column 19 is above 500000. For example, with
                                    ' column 20 at 14000 and column 21 at 13000, only the 12500
                                    ' cap is hit.
                                    Case Is >= 2019
                                        If Val(DSOrg.Tables(0).Rows(irow)(20)) > Val(12500) Then
                                            If Val(DSOrg.Tables(0).Rows(irow)(21)) > Val(DSOrg.Tables(0).Rows(irow)(20)) Then
                                                AddGridText(irow, "369", "369", "This amount can not be exceed Column 368", dgvError)
                                            End If
                                        End If
                                        If Val(DSOrg.Tables(0).Rows(irow)(21)) > Val(12500) Then
                                            AddGridText(irow, "369", "369", "This amount can not be exceed Rs 12500/-", dgvError)
                                        End If
                                        If Val(DSOrg.Tables(0).Rows(irow)(19)) > Val(500000) Then
                                            If Val(DSOrg.Tables(0).Rows(irow)(21)) > Val(0) Then
                                                AddGridText(irow, "369", "369", "This amount applicable as per column 367 is less or equal to 500000.", dgvError)
                                            End If
                                        End If
                                    ' Same rules for 2018 with a 2500 cap and a 350000 income
                                    ' limit. Years before 2018 match neither case, so no rebate
                                    ' check runs for them.
                                    Case 2018
                                        If Val(DSOrg.Tables(0).Rows(irow)(20)) > Val(2500) Then
                                            If Val(DSOrg.Tables(0).Rows(irow)(21)) > Val(DSOrg.Tables(0).Rows(irow)(20)) Then
                                                AddGridText(irow, "369", "369", "This amount can not be exceed Column 368", dgvError)
                                            End If
                                        End If
                                        If Val(DSOrg.Tables(0).Rows(irow)(21)) > Val(2500) Then
                                            AddGridText(irow, "369", "369", "This amount can not be exceed Rs2500/-", dgvError)
                                        End If
                                        If Val(DSOrg.Tables(0).Rows(irow)(19)) > Val(350000) Then
                                            If Val(DSOrg.Tables(0).Rows(irow)(21)) > Val(0) Then
                                                AddGridText(irow, "369", "369", "This amount applicable as per column 367 is less or equal to 350000.", dgvError)
                                            End If
                                        End If
                                End Select
                            ' This branch covers every RecState value other than 0 or 1.
                            Case Else
                                If Val(DSOrg.Tables(0).Rows(irow)(21)) > Val(0) Then
                                    AddGridText(irow, "369", "369", "Rebate Can not be applicable for Non Resident Employee", dgvError)
                                End If
                        End Select
                        ' Column 1 holds either a PAN or one of these status words. When a status
                        ' word is present, there may be no rebate, no column 23 amount unless
                        ' column 19 reaches 10000000, and column 30 must read Yes in any letter
                        ' case.
                        Select Case DSOrg.Tables(0).Rows(irow)(1).ToString.Trim.ToUpper
                            Case "PANNOTAVBL", "PANINVALID", "PANAPPLIED"
                                If Val(DSOrg.Tables(0).Rows(irow)(21)) > Val(0) Then
                                    AddGridText(irow, "369", "369", "In Case of PANNOTAVBL,PANINVALID,PANAPPLIED Rebate can't be applicable", dgvError)
                                End If
                                If Val(DSOrg.Tables(0).Rows(irow)(23)) > 0 And Val(DSOrg.Tables(0).Rows(irow)(19)) < 10000000 Then
                                    AddGridText(irow, "371", "371", "In Case of PANNOTAVBL,PANINVALID,PANAPPLIED Health & Ecess amount can't be applicable", dgvError)
                                End If
                                ' Because column 30 is not defaulted above, a blank cell here
                                ' fails this check.
                                If DSOrg.Tables(0).Rows(irow)(30).ToString.Trim.ToUpper <> "YES" Then
                                    AddGridText(irow, "378", "378", "In Case of PANNOTAVBL,PANINVALID,PANAPPLIED Enter Yes", dgvError)
                                End If
                        End Select

                        ' For example, with columns 20, 22 and 23 at 10000, 0 and 400, and columns
                        ' 21 and 24 at 0 and 0, column 25 must read 10400.00.
                        If Format(Val(DSOrg.Tables(0).Rows(irow)(25)), "0.00") <> Format(Val(DSOrg.Tables(0).Rows(irow)(20)) + Val(DSOrg.Tables(0).Rows(irow)(22)) + Val(DSOrg.Tables(0).Rows(irow)(23)) - (Val(DSOrg.Tables(0).Rows(irow)(21)) + Val(DSOrg.Tables(0).Rows(irow)(24))), "0.00") Then
                            AddGridText(irow, "373=(368+370+371-(369+372))", "373=(368+370+371-(369+372))", "Mismatch in sum Calculation", dgvError)
                        End If

                        ' Column 28 must equal column 26 plus column 27.
                        If Format(Val(DSOrg.Tables(0).Rows(irow)(28)), "0.00") <> Format(Val(DSOrg.Tables(0).Rows(irow)(26)) + Val(DSOrg.Tables(0).Rows(irow)(27)), "0.00") Then
                            AddGridText(irow, "376=(374+375)", "376=(374+375)", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Column 29 must equal column 25 minus column 28.
                        If Format(Val(DSOrg.Tables(0).Rows(irow)(29)), "0.00") <> Format(Val(DSOrg.Tables(0).Rows(irow)(25)) - Val(DSOrg.Tables(0).Rows(irow)(28)), "0.00") Then
                            AddGridText(irow, "377=(373-376)", "377=(373-376)", "Mismatch in sum Calculation", dgvError)
                        End If

                        ''''''''''Column Number 335,336,337,347,338 Validations''''''''
                        pbr.Value = irow
                    Next
                ' Each sheet row is one allowance line. Columns 0 and 1 identify the employee,
                ' column 5 holds the amount, and columns 2 to 4 hold the nature of the allowance,
                ' the section code and the description.
                Case "ALLOWANCES"
                    ' The allowances path calls checkMaxLength, while the salary path calls
                    ' checkMaxLength1.
                    checkMaxLength()
                    Dim ObjGenricClass As New GenricClass.eMailid
                    Dim sCode As Object = ""
                    Dim page As Object = ""
                    Dim cmd As Object = ""
                    Dim valcode As String = ""
                    Dim valpage As Object = ""
                    Dim empcode As Object = ""
                    Dim drrowsalary() As DataRow = Nothing
                    Dim Allowance As Double = 0
                    Dim previousid As String = ""
                    Dim drrowsalary1() As DataRow = Nothing
                    Dim tblExemptSalary As New DataTable
                    tblExemptSalary = ClsDLDataManager.ExemptSectionDS()
                    For irow = 0 To DSOrg.Tables(0).Rows.Count - 1
                        valcode = ""
                        valpage = ""
                        cmd = ""
                        empcode = ""
                        sCode = ""
                        page = ""

                        ' A blank or null amount becomes 0 before any row's total is summed.
                        If IsDBNull(DSOrg.Tables(0).Rows(irow)(5)) Or DSOrg.Tables(0).Rows(irow)(5).ToString.Trim.Length = 0 Then DSOrg.Tables(0).Rows(irow)(5) = 0
                        sCode = IIf(IsDBNull(DSOrg.Tables(0).Rows(irow)(0).ToString), "", DSOrg.Tables(0).Rows(irow)(0).ToString)
                        page = IIf(IsDBNull(DSOrg.Tables(0).Rows(irow)(1).ToString), "", DSOrg.Tables(0).Rows(irow)(1).ToString)
                        ' These branches mirror the salary path. Both keys, code only or PAN only
                        ' select how the deductee is looked up in the database and which sheet
                        ' rows are grouped together.
                        If sCode <> "" And page <> "" Then
                            ' The code is passed through Val, so it is matched as a number. Single
                            ' quotes in the PAN are doubled.
                            cmd = "Select DeducteeID from deducteemaster where EMPCODE=" & Val(sCode) & " and pan ='" & Replace(page, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"
                            ' Gathers every sheet row for the same serial number and PAN. The
                            ' total is recomputed for each of those rows. For example, lines of
                            ' 1000, 500 and 0 give 1500, and the stored salary record must have
                            ' Allowance = 1500.
                            drrowsalary = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("Employee Serial No"))) & "' and [EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("EMP PAN NO"))) & "'")
                            Allowance = 0
                            For Each dr As DataRow In drrowsalary
                                If IsDBNull(dr.ItemArray(5)) Then
                                Else
                                    Allowance = Allowance + dr.ItemArray(5)
                                End If
                            Next
                            ' Returns the DeducteeID, or nothing when no deductee matches. In that
                            ' case the empcode = "" test below is true, because VB treats Nothing
                            ' as equal to "".
                            empcode = ClsDLDataManager.GetScalarValue(cmd)
                            ' Finds this year's salary record whose stored Allowance equals the
                            ' sheet total. If none matches, valpage stays empty and the
                            ' amount-mismatch error below is raised.
                            cmd = "select Salaryid from EmployeesalaryDetails where Allowance=" & Allowance & " and Empid ='" & empcode & "'  and  finyear = " & gCurrentFinyear & "and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"
                            valpage = ClsDLDataManager.GetScalarValue(cmd)

                            ' previousid remembers the last salary record whose allowance rows
                            ' were deleted. Only consecutive rows that share a record skip the
                            ' repeat delete, so interleaved rows for the same employee delete
                            ' again.
                            If previousid <> valpage Then
                                ' The delete runs before the lookup below, so that lookup sees
                                ' EmployeeAllowances after this deletion.
                                ClsDLDataManager.executequery("Delete from EmployeeAllowances where Orgid='" & My.Settings.gCurrentOrgID.ToString & "' AND Salaryid='" & valpage & "' AND FinYear=" & gCurrentFinyear & " ", True)
                                previousid = valpage
                            End If
                            ' Returns the salary id only when allowance rows exist for the record
                            ' in this organisation and year.
                            cmd = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where dr.Salaryid = '" & valpage & "'" + "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString & "'" + " and  dr.finyear = " & gCurrentFinyear
                            valcode = ClsDLDataManager.GetScalarValue(cmd)
                        ElseIf sCode <> "" Then
                            ' Matches by numeric employee code alone within the organisation.
                            cmd = "Select DeducteeID from deducteemaster where EMPCODE = " & Val(sCode) & " and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"
                            drrowsalary = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("Employee Serial No"))) & "'")
                            Allowance = 0
                            For Each dr As DataRow In drrowsalary
                                If IsDBNull(dr.ItemArray(5)) Then
                                Else
                                    Allowance = Allowance + dr.ItemArray(5)
                                End If
                            Next
                            empcode = ClsDLDataManager.GetScalarValue(cmd)
                            ' This query filters by employee, allowance total and year.
                            cmd = "select Salaryid from EmployeesalaryDetails where Allowance=" & Allowance & " and Empid ='" & empcode & "'  and  finyear = " & gCurrentFinyear
                            valpage = ClsDLDataManager.GetScalarValue(cmd)

                            If previousid <> valpage Then
                                ClsDLDataManager.executequery("Delete from EmployeeAllowances where Orgid='" & My.Settings.gCurrentOrgID.ToString & "' AND Salaryid='" & valpage & "' AND FinYear=" & gCurrentFinyear & " ", True)
                                previousid = valpage
                            End If
                            cmd = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where ea.Salaryid = '" & valpage & "'" + "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString & "'" + " and  dr.finyear = " & gCurrentFinyear
                            valcode = ClsDLDataManager.GetScalarValue(cmd)
                        ElseIf page <> "" Then
                            ' Matches by PAN alone within the organisation.
                            cmd = "Select DeducteeID from deducteemaster where pan ='" & Replace(page, "'", "''") & "'  and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"
                            ' Groups every sheet row with the same PAN to build the allowance
                            ' total.
                            drrowsalary = DSOrg.Tables(0).Select("[EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(irow).Item("EMP PAN NO"))) & "'")
                            Allowance = 0
                            For Each dr As DataRow In drrowsalary
                                If IsDBNull(dr.ItemArray(5)) Then
                                Else
                                    Allowance = Allowance + dr.ItemArray(5)
                                End If
                            Next
                            empcode = ClsDLDataManager.GetScalarValue(cmd)
                            cmd = "select Salaryid from EmployeesalaryDetails where Allowance=" & Allowance & " and Empid ='" & empcode & "'  and  finyear = " & gCurrentFinyear
                            valpage = ClsDLDataManager.GetScalarValue(cmd)

                            If previousid <> valpage Then
                                ClsDLDataManager.executequery("Delete from EmployeeAllowances where Orgid='" & My.Settings.gCurrentOrgID.ToString & "' AND Salaryid='" & valpage & "' AND FinYear=" & gCurrentFinyear & " ", True)
                                previousid = valpage
                            End If
                            cmd = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where dr.Salaryid = '" & valpage & "'" + "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString & "'" + " and  dr.finyear = " & gCurrentFinyear
                            valcode = ClsDLDataManager.GetScalarValue(cmd)
                        ElseIf sCode = "" And page = "" Then
                            ' Rows with neither key also have empty valpage and empcode, so they
                            ' also receive the two errors below.
                            AddGridText(irow, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)
                        End If

                        ' A non-empty result means allowance rows are still stored for the matched
                        ' salary record.
                        If valcode <> "" Then
                            AddGridText(irow, "EMP PAN NO", "EMP PAN NO", "Allowances Record already imported", dgvError)
                        End If
                        ' Empty when no stored salary record carries the summed allowance total.
                        If valpage = "" Then
                            AddGridText(irow, "AMOUNT 347", "AMOUNT 347", "Allowances Amount is not match with Salary Record", dgvError)
                        End If
                        ' Empty when no deductee matched, or when the row had no keys.
                        If empcode = "" Then
                            AddGridText(irow, "EMP PAN NO", "EMP PAN NO", "PAN/EMP Sr. No. is not exists in Data Bank", dgvError)
                        End If
                        If DSOrg.Tables(0).Rows(irow)(2).ToString.Length > 0 Then
                            ' This match ignores case because of Option Compare Text. Only this
                            ' allowance type requires a section code in column 3 and a description
                            ' in column 4.
                            If DSOrg.Tables(0).Rows(irow)(2).ToString = "Amount of any other exemption under section 10" Then
                                Dim SectionName As String = IIf(IsDBNull(DSOrg.Tables(0).Rows(irow)(3).ToString), "", DSOrg.Tables(0).Rows(irow)(3).ToString)
                                If SectionName.Length = 0 Then
                                    AddGridText(irow, "SECTION", "SECTION", "Please enter Section Code", dgvError)
                                End If
                                Dim SectionDesc As String = IIf(IsDBNull(DSOrg.Tables(0).Rows(irow)(4).ToString), "", DSOrg.Tables(0).Rows(irow)(4).ToString)
                                If SectionDesc.Length = 0 Then
                                    AddGridText(irow, "DESCRIPTION", "DESCRIPTION", "Please enter Description", dgvError)
                                End If
                            End If
                        End If
                    Next
            End Select
            ' The bar is cleared once all rows have been checked.
            pbr.Value = 0
        Catch ex As Exception
            ' Any exception stops validation at the current row. Errors already added remain in
            ' the grid, and getErrorMsg reports the exception.
            Call getErrorMsg()
            ' The bar is also cleared on failure so that it does not stay partly filled.
            pbr.Value = 0
        End Try
    End Sub


End Class
