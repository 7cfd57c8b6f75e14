' Checks spreadsheet rows held in DSOrg.Tables(0) before import and lists each problem in the
' error grid through AddGridText, keyed by row index and column label. What it checks depends on
' sImpType. For SALARY, the deductee master and the current year's salary records are loaded once.
' Each row is then matched to an employee by code and/or PAN, checked for duplicates, zero-filled,
' tested against the column arithmetic and held to rebate and PAN-status limits that depend on the
' financial year. For ALLOWANCES, each row's group total of column 5 is matched against a stored
' salary Allowance, and existing EmployeeAllowances rows for that salary record are deleted as the
' matched id changes. Option Compare Text makes every = and <> on strings here case-insensitive.
Option Compare Text
Imports System.Data
Imports System.Data.OleDb
Imports Telerik.WinControls.UI.Export
Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Errors accumulate in dgvError and nothing is returned. DSOrg is edited in place: blank
    ''' salary columns become "0", a missing PAN is filled from the master, and blank allowance
    ''' amounts become 0. The pbr progress bar follows the row index. Any exception stops the run,
    ''' and the errors already added stay in the grid.
    ''' </summary>
    Public Sub ValidateSalaryExcelData2020(DSOrg As DataSet, ByRef dgvError As Telerik.WinControls.UI.RadGridView)
        Dim strWhereClause As String
        Dim i As Integer = 0
        Dim kk As Boolean = False

        ' Clears the grid first so it shows only this run's findings.
        dgvError.Rows.Clear()

        Dim TotAmt As Double = 0
        Dim TotVAlue As Double = 0
        Dim DedRecState As String = ""

        Dim DeducteeCode As Object
        Dim PAN As Object

        Dim dtDeducteeMaster As DataTable
        Dim RowsDeducteeMaster() As DataRow

        Dim dtSalaryDetails As DataTable
        Dim RowsSalaryDetails() As DataRow


        Dim cnt As Integer

        Dim str As String
        Dim dr() As DataRow
        Dim j As Integer

        Try
            pbr.Minimum = 0
            ' Maximum is the last row index because pbr.Value is set to i after each row, so the
            ' bar fills exactly on the last row.
            pbr.Maximum = DSOrg.Tables(0).Rows.Count - 1
            Select Case sImpType
                Case "SALARY"
                    checkMaxLength1()
                    Dim eml As New GenricClass.eMailid
                    Dim Pannumb As Object
                    Dim EmpCD As Object

                    Dim EmpDetailByPAN As DataTable
                    Dim EmpDetailBYEMPCD As DataTable
                    ' Read once for the whole sheet; only organisation types "A" and "S" may carry
                    ' a positive value in column 11 (checked further down).
                    Dim orgType As String = Convert.ToString(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select OrgType from OrganizationMaster where OrgID = '" & My.Settings.gCurrentOrgID.ToString() & "'"))


                    ' Every deductee of the current organisation is loaded into memory once, so
                    ' the per-row matching below uses DataTable.Select instead of one query per
                    ' row.
                    EmpDetailByPAN = DataAccessLayer.ClsDLDataManager.getTable("Select DeducteeID,Deducteecode,EMPCODE,pan,RecState from deducteemaster where  OrgID = '" & My.Settings.gCurrentOrgID.ToString() & "'", True, False)

                    ' Empid values of salary records already stored for this financial year; a
                    ' deductee whose DeducteeID is in this list already has an imported salary.
                    EmpDetailBYEMPCD = DataAccessLayer.ClsDLDataManager.getTable("Select Empid from EmployeesalaryDetails where finyear = " & gCurrentFinyear & " and OrgID = '" & My.Settings.gCurrentOrgID.ToString() & "'", True, False)
                    Dim Row As DataRow
                    Dim Count As Integer
                    For i = 0 To DSOrg.Tables(0).Rows.Count - 1
                        ' This test uses positions 0 and 1 rather than the named EMP CODE and PAN
                        ' columns used below, so a row can also get the message from the last
                        ' ElseIf.
                        If (DSOrg.Tables(0).Rows(i).Item(0).ToString() = "" And DSOrg.Tables(0).Rows(i).Item(1).ToString() = "") Then
                            AddGridText(i, "PAN", "PAN", "PAN/EMP Sr. No. must be in Salary Sheet.", dgvError)
                        End If
                        EmpCD = DSOrg.Tables(0).Rows(i)("EMP CODE").ToString()
                        Pannumb = DSOrg.Tables(0).Rows(i)("PAN").ToString()

                        ' Four cases by which identifiers are present: both must match the same
                        ' master row; code only; PAN only; or neither, which is reported. Option
                        ' Compare Text makes these empty-string tests case-insensitive as well.
                        If (EmpCD <> "" And Pannumb <> "") Then
                            If EmpDetailByPAN.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))) & "' and [EMPCODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMP CODE"))) & "'").Length = 0 Then
                                AddGridText(i, "PAN", "PAN", LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))) & " PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If
                            ' The same filter is run again to get the matching rows; the first
                            ' match supplies RecState for the residency checks and DeducteeID for
                            ' the already-imported test.
                            RowsDeducteeMaster = EmpDetailByPAN.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))) & "' and [EMPCODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMP CODE"))) & "'")

                            If RowsDeducteeMaster.Length > 0 Then
                                DedRecState = RowsDeducteeMaster(0)("RecState").ToString()
                                If EmpDetailBYEMPCD.Select("empid = '" & RowsDeducteeMaster(0)("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(i, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If
                            End If
                            ' Searches the sheet itself, so the current row is always counted. A
                            ' count above 1 means another row has the same PAN and code, and each
                            ' such row gets the message: two equal rows give two entries.
                            RowsDeducteeMaster = DSOrg.Tables(0).Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))) & "' and [EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMP CODE"))) & "'")
                            If RowsDeducteeMaster.Length > 1 Then
                                AddGridText(i, "PAN", "PAN", "Duplicate PAN/EMP Sr. No. in Salary Sheet", dgvError)
                            End If
                        ElseIf (EmpCD <> "") Then
                            If EmpDetailByPAN.Select("[EMPCODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMP CODE"))) & "'").Length = 0 Then
                                AddGridText(i, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If
                            RowsDeducteeMaster = EmpDetailByPAN.Select("[EMPCODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMP CODE"))) & "'")
                            If RowsDeducteeMaster.Length > 0 Then
                                DedRecState = RowsDeducteeMaster(0)("RecState").ToString()
                                ' In this branch the PAN cell is always empty, because the
                                ' both-present case was handled above. The PAN is copied from the
                                ' master into position 1 of the sheet so that later steps see a
                                ' filled PAN.
                                If Pannumb = "" Then
                                    DSOrg.Tables(0).Rows(i).Item(1) = RowsDeducteeMaster(0)("Pan").ToString()
                                    Pannumb = RowsDeducteeMaster(0)("Pan").ToString()
                                End If
                                If EmpDetailBYEMPCD.Select("empid = '" & RowsDeducteeMaster(0)("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(i, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If
                            End If
                            ' Duplicate test on the employee code alone, since this row has no PAN
                            ' to pair with it.
                            RowsDeducteeMaster = DSOrg.Tables(0).Select("[EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMP CODE"))) & "'")
                            If RowsDeducteeMaster.Length > 1 Then
                                AddGridText(i, "EMP CODE", "EMP CODE", "Duplicate EMP Sr. No. in Salary Sheet", dgvError)
                            End If
                        ElseIf (Pannumb <> "") Then
                            If EmpDetailByPAN.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))) & "'").Length = 0 Then
                                AddGridText(i, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If
                            RowsDeducteeMaster = EmpDetailByPAN.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))) & "'")
                            If RowsDeducteeMaster.Length > 0 Then
                                DedRecState = RowsDeducteeMaster(0)("RecState").ToString()
                                If EmpDetailBYEMPCD.Select("empid = '" & RowsDeducteeMaster(0)("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(i, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If
                            End If
                            ' Duplicate test on PAN alone. Rows that also carry a code were
                            ' counted in the first branch and are not compared with these.
                            RowsDeducteeMaster = DSOrg.Tables(0).Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))) & "'")
                            If RowsDeducteeMaster.Length > 1 Then
                                AddGridText(i, "PAN", "PAN", "Duplicate PAN in Salary Sheet", dgvError)
                            End If
                        ElseIf (EmpCD = "" And Pannumb = "") Then
                            AddGridText(i, "EMP PAN NO", "EMP Code", "Please enter either employee code or PAN No.", dgvError)
                        End If
                        ' Sheets from financial year 2018 on have one more amount column, so
                        ' blanks are zero-filled through position 29 instead of 28.
                        Dim intNoOfDays As Integer = 0
                        If gCurrentFinyear > 2017 Then
                            intNoOfDays = 29
                        Else
                            intNoOfDays = 28
                        End If
                        For j = 2 To intNoOfDays

                            ' Blank cells become "0" so the Val-based sums below read a number. If
                            ' an assignment fails it is ignored and the cell stays as it was.
                            If DSOrg.Tables(0).Rows(i).Item(j).ToString() = "" Then
                                Try
                                    DSOrg.Tables(0).Rows(i).Item(j) = "0"
                                Catch ex As Exception
                                End Try
                            End If
                        Next


                        ' Both sides are formatted to two decimals and compared as text, which
                        ' hides floating-point noise. For example, 1000.10 + 200.20 gives
                        ' 1200.3000000000002, which formats to "1200.30" and matches a cell of
                        ' 1200.30. Val reads only the leading number, so a cell written "1,000"
                        ' counts as 1.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(7))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(3))) + CDbl(Val(DSOrg.Tables(0).Rows(i).Item(4))) + CDbl(Val(DSOrg.Tables(0).Rows(i).Item(5))) - CDbl(Val(DSOrg.Tables(0).Rows(i).Item(6))), "0.00") Then
                            AddGridText(i, "338=(335+336+337-347)", "338=(335+336+337-347)", "Mismatch in sum Calculation", dgvError)
                        End If
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(9))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(7))) + CDbl(Val(DSOrg.Tables(0).Rows(i).Item(8))), "0.00") Then
                            AddGridText(i, "340=(338+339)", "340=(338+339)", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Empty case: types "A" and "S" skip the column 11 test, and every other
                        ' type must leave it at zero or below.
                        Select Case orgType
                            Case "A", "S"
                            Case Else
                                If CDbl(Val(DSOrg.Tables(0).Rows(i).Item(11))) > 0 Then
                                    AddGridText(i, "349", "349", "Not applicable for Non Govt organization type", dgvError)
                                End If
                        End Select
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(13))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(9))) - (CDbl(Val(DSOrg.Tables(0).Rows(i).Item(10))) + CDbl(Val(DSOrg.Tables(0).Rows(i).Item(11))) + CDbl(Val(DSOrg.Tables(0).Rows(i).Item(12)))), "0.00") Then
                            AddGridText(i, "351=(338+339-(348+349+350))", "351=(338+339-(348+349+350))", "Mismatch in sum Calculation", dgvError)
                        End If

                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(16))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(13))) + CDbl(Val(DSOrg.Tables(0).Rows(i).Item(14))) + CDbl(Val(DSOrg.Tables(0).Rows(i).Item(15))), "0.00") Then
                            Call AddGridText(i, "355=(351+352+354)", "355=(351+352+354))", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' The formatted text is turned back into a number for this comparison, so
                        ' 150000.00 passes and 150000.50 is reported.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(17))), "0.00") > 150000 Then
                            Call AddGridText(i, "356", "356", "Total deduction allowed under section 80C, 80CCC and 80CCD(1) should not exceed Rs. 150000.", dgvError)
                        End If

                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(19))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(17))) + CDbl(Val(DSOrg.Tables(0).Rows(i).Item(18))), "0.00") Then
                            Call AddGridText(i, "366=(356+365)", "366=(356+365)", "Mismatch in Calculation", dgvError)
                        End If
                        ' With round-off on, the expected column 20 is column 16 minus column 19,
                        ' rounded to the nearest ten with a units digit of 5 or more going up. For
                        ' example, 123454 gives 123450 and 123455 gives 123460. A fractional value
                        ' such as 1234.5 has remainder 4.5 and drops to 1230.
                        If roundoffsalflag Then
                            Dim tmpTAForRoundoff As Double = 0
                            tmpTAForRoundoff = (Val(DSOrg.Tables(0).Rows(i).Item(16)) - Val(DSOrg.Tables(0).Rows(i).Item(19)))
                            Dim tmptotDeductions As Double = 0
                            tmptotDeductions = IIf(Val(tmpTAForRoundoff) Mod 10 = 0, tmpTAForRoundoff, IIf(Val(tmpTAForRoundoff) Mod 10 > 0 And Val(tmpTAForRoundoff) Mod 10 < 5, Val(tmpTAForRoundoff) - (Val(tmpTAForRoundoff) Mod 10), Val(tmpTAForRoundoff) - (Val(tmpTAForRoundoff) Mod 10) + 10))
                            Dim tmpRemainder As Integer
                            ' An error needs both tests to fail: column 20 differs from the
                            ' rounded amount at two decimals, and the quotient of CInt(column 20)
                            ' divided by 10 also differs from that amount. For example, column 20
                            ' = 123450 against an expected 123450 passes the first test at once.
                            If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(20))), "0.00") <> Format(CDbl(Val(tmptotDeductions)), "0.00") And Not (Math.DivRem(CInt(DSOrg.Tables(0).Rows(i).Item(20)), 10, tmpRemainder) = Val(tmptotDeductions)) Then
                                Call AddGridText(i, "367=(355-366)", "367=(355-366)", "Mismatch in sum Calculation", dgvError)
                            End If
                        Else
                            ' Without round-off, Val values are compared directly with no
                            ' two-decimal formatting, so column 20 must equal column 16 minus
                            ' column 19 exactly.
                            If Val(DSOrg.Tables(0).Rows(i).Item(20)) <> Val(DSOrg.Tables(0).Rows(i).Item(16)) - Val(DSOrg.Tables(0).Rows(i).Item(19)) Then
                                Call AddGridText(i, "367=(355-366)", "367=(355-366)", "Mismatch in sum Calculation", dgvError)
                            End If
                        End If
                        ' RecState comes from the last master match. Val of an empty RecState is
                        ' 0, so it also takes this branch.
                        If Val(DedRecState) = 0 Or Val(DedRecState) = 1 Then ' resident code
                            Dim Res As Boolean = False
                            ' The meaning of column 0 reverses from 2023: "Yes" gives Res = False,
                            ' while before 2023 "Yes" gives True. The comparison is
                            ' case-insensitive, so "yes" counts the same. Res is read only in the
                            ' 2023-and-later case.
                            If gCurrentFinyear >= 2023 Then
                                Res = IIf(DSOrg.Tables(0).Rows(i).Item(0) = "Yes", False, True)
                            Else
                                Res = IIf(DSOrg.Tables(0).Rows(i).Item(0) = "Yes", True, False)

                            End If
                            ' Cases are tested in order: 2023 and later first, then 2019 to 2022,
                            ' then exactly 2018. Years before 2018 get no rebate checks in this
                            ' block.
                            Select Case gCurrentFinyear
                                Case Is >= 2023
                                    If Res Then
                                        ' Column 22 is compared with column 21 only when column 21
                                        ' exceeds the cap. With column 21 = 30000 and column 22 =
                                        ' 26000, this test passes but the cap test below reports
                                        ' it. With column 21 = 10000 and column 22 = 15000,
                                        ' neither test reports anything.
                                        If Val(DSOrg.Tables(0).Rows(i).Item(21)) > Val(25000) Then
                                            If Val(DSOrg.Tables(0).Rows(i).Item(22)) > Val(DSOrg.Tables(0).Rows(i).Item(21)) Then
                                                Call AddGridText(i, "369", "369", "This amount can not be exceed Column 368", dgvError)
                                            End If
                                        End If
                                        If Val(DSOrg.Tables(0).Rows(i).Item(22)) > Val(25000) Then
                                            Call AddGridText(i, "369", "369", "This amount can not be exceed Rs 25000/-", dgvError)
                                        End If
                                        ' Above this column 20 limit, any positive column 22 is
                                        ' reported.
                                        If Val(DSOrg.Tables(0).Rows(i).Item(20)) > Val(727770) Then
                                            If Val(DSOrg.Tables(0).Rows(i).Item(22)) > Val(0) Then
                                                Call AddGridText(i, "369", "369", "This amount applicable as per column 367 is less or equal to 727770.", dgvError)
                                            End If
                                        End If
                                    Else
                                        ' When Res is False, the 2023-and-later rules use the same
                                        ' limits as the 2019 to 2022 case below.
                                        If Val(DSOrg.Tables(0).Rows(i).Item(21)) > Val(12500) Then
                                            If Val(DSOrg.Tables(0).Rows(i).Item(22)) > Val(DSOrg.Tables(0).Rows(i).Item(21)) Then
                                                Call AddGridText(i, "369", "369", "This amount can not be exceed Column 368", dgvError)
                                            End If
                                        End If
                                        If Val(DSOrg.Tables(0).Rows(i).Item(22)) > Val(12500) Then
                                            Call AddGridText(i, "369", "369", "This amount can not be exceed Rs 12500/-", dgvError)
                                        End If
                                        If Val(DSOrg.Tables(0).Rows(i).Item(20)) > Val(500000) Then
                                            If Val(DSOrg.Tables(0).Rows(i).Item(22)) > Val(0) Then
                                                Call AddGridText(i, "369", "369", "This amount applicable as per column 367 is less or equal to 500000.", dgvError)
                                            End If
                                        End If
                                    End If

                                Case Is >= 2019
                                    If Val(DSOrg.Tables(0).Rows(i).Item(21)) > Val(12500) Then
                                        If Val(DSOrg.Tables(0).Rows(i).Item(22)) > Val(DSOrg.Tables(0).Rows(i).Item(21)) Then
                                            Call AddGridText(i, "369", "369", "This amount can not be exceed Column 368", dgvError)
                                        End If
                                    End If
                                    If Val(DSOrg.Tables(0).Rows(i).Item(22)) > Val(12500) Then
                                        Call AddGridText(i, "369", "369", "This amount can not be exceed Rs 12500/-", dgvError)
                                    End If
                                    If Val(DSOrg.Tables(0).Rows(i).Item(20)) > Val(500000) Then
                                        If Val(DSOrg.Tables(0).Rows(i).Item(22)) > Val(0) Then
                                            Call AddGridText(i, "369", "369", "This amount applicable as per column 367 is less or equal to 500000.", dgvError)
                                        End If
                                    End If
                                ' Only the year 2018 itself matches here, because later years were
                                ' caught by the earlier cases.
                                Case Is = 2018
                                    If Val(DSOrg.Tables(0).Rows(i).Item(21)) > Val(2500) Then
                                        If Val(DSOrg.Tables(0).Rows(i).Item(22)) > Val(DSOrg.Tables(0).Rows(i).Item(21)) Then
                                            Call AddGridText(i, "369", "369", "This amount can not be exceed Column 368", dgvError)
                                        End If
                                    End If
                                    If Val(DSOrg.Tables(0).Rows(i).Item(22)) > Val(2500) Then
                                        Call AddGridText(i, "369", "369", "This amount can not be exceed Rs2500/-", dgvError)
                                    End If
                                    If Val(DSOrg.Tables(0).Rows(i).Item(20)) > Val(350000) Then
                                        If Val(DSOrg.Tables(0).Rows(i).Item(22)) > Val(0) Then
                                            Call AddGridText(i, "369", "369", "This amount applicable as per column 367 is less or equal to 350000.", dgvError)
                                        End If
                                    End If
                            End Select
                        Else 'not resident
                            ' For any other RecState value, column 22 must be zero or less.
                            If (Val(DSOrg.Tables(0).Rows(i).Item(22))) > Val(0) Then
                                Call AddGridText(i, "369", "369", "Rebate Can not be applicable for Non Resident Employee", dgvError)
                            End If
                        End If

                        ' The status in column 2 is trimmed and upper-cased, so " panapplied " is
                        ' treated as PANAPPLIED. PANAPPLIEDMISMATCH and every other value get no
                        ' extra checks.
                        Select Case DSOrg.Tables(0).Rows(i).Item(2).ToString.Trim.ToUpper
                            Case "PANNOTAVBL", "PANINVALID", "PANAPPLIED"
                                If (Val(DSOrg.Tables(0).Rows(i).Item(22)) > Val(0)) Then
                                    Call AddGridText(i, "369", "369", "In Case of PANNOTAVBL,PANINVALID,PANAPPLIED Rebate can't be applicable", dgvError)
                                End If
                                ' For these statuses, a positive column 24 is accepted only when
                                ' column 20 is at least 10000000.
                                If (Val(DSOrg.Tables(0).Rows(i).Item(24)) > 0 And Val(DSOrg.Tables(0).Rows(i).Item(20)) < 10000000) Then
                                    Call AddGridText(i, "371", "371", "In Case of PANNOTAVBL,PANINVALID,PANAPPLIED Health & Ecess amount can't be applicable", dgvError)
                                End If
                                ' Trim and ToUpper mean that "yes" and " Yes " both pass this
                                ' test.
                                If DSOrg.Tables(0).Rows(i).Item(31).ToString.Trim.ToUpper <> "YES" Then
                                    Call AddGridText(i, "378", "378", "In Case of PANNOTAVBL,PANINVALID,PANAPPLIED Enter Yes", dgvError)
                                End If
                            Case "PANAPPLIEDMISMATCH"
                            Case Else
                        End Select

                        ' The row's remaining totals are checked in column order, each at two
                        ' decimals like the earlier sums.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(26))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(21))) + CDbl(Val(DSOrg.Tables(0).Rows(i).Item(23))) + CDbl(Val(DSOrg.Tables(0).Rows(i).Item(24))) - (Val(DSOrg.Tables(0).Rows(i).Item(22)) + CDbl(Val(DSOrg.Tables(0).Rows(i).Item(25)))), "0.00") Then
                            AddGridText(i, "373=(368+370+371-(369+372))", "373=(368+370+371-(369+372))", "Mismatch in sum Calculation", dgvError)
                        End If

                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(29))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(27))) + CDbl(Val(DSOrg.Tables(0).Rows(i).Item(28))), "0.00") Then
                            AddGridText(i, "376=(374+375)", "376=(374+375)", "Mismatch in sum Calculation", dgvError)
                        End If

                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(30))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(26))) - CDbl(Val(DSOrg.Tables(0).Rows(i).Item(29))), "0.00") Then
                            AddGridText(i, "377=(373-376)", "377=(373-376)", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' The bar advances after every row's checks, including rows that were
                        ' reported.
                        pbr.Value = i
                    Next
                Case "ALLOWANCES"
                    checkMaxLength()
                    Dim eml As New GenricClass.eMailid
                    Dim Empmonth = ""
                    Dim EMPid = ""
                    Dim PanNo = ""
                    Dim SalaryID = ""
                    Dim AmountID = ""
                    Dim sSQL As String = ""
                    ' EmpDetails holds every sheet row of the current employee, and its column 5
                    ' values are summed into Amount.
                    Dim EmpDetails() As DataRow = Nothing
                    ' The running sum of column 5 keeps its paise. It must then equal the stored
                    ' Allowance exactly for a salary record to be found.
                    Dim Amount As Double = 0
                    ' SalaryIDOLD keeps the previous row's matched salary id across iterations, so
                    ' stored allowances are deleted once per run of consecutive rows that resolve
                    ' to the same id.
                    Dim SalaryIDOLD = ""
                    Dim ExemptSectionDet() As DataRow = Nothing


                    Dim ExemptSection As New DataTable
                    ' The exemption section table is loaded once before the row loop.
                    ExemptSection = DataAccessLayer.ClsDLDataManager.ExemptSectionDS()


                    For i = 0 To DSOrg.Tables(0).Rows.Count - 1
                        ' Per-row results are reset so the checks at the end of the loop never see
                        ' the previous row's lookups.
                        sSQL = ""
                        AmountID = ""
                        Empmonth = ""
                        EMPid = ""
                        PanNo = ""
                        SalaryID = ""
                        ' A blank or DBNull amount becomes 0, so the group sums below always find
                        ' a value in this row.
                        If (IsDBNull(DSOrg.Tables(0).Rows(i).Item(5)) Or DSOrg.Tables(0).Rows(i).Item(5).ToString.Trim.Length = 0) Then
                            DSOrg.Tables(0).Rows(i).Item(5) = 0
                        End If

                        ' Item(0).ToString already turns DBNull into an empty string, so EMPid is
                        ' the cell's text either way.
                        EMPid = IIf(IsDBNull((DSOrg.Tables(0).Rows(i).Item(0).ToString)) = True, "", DSOrg.Tables(0).Rows(i).Item(0).ToString)
                        PanNo = IIf(IsDBNull((DSOrg.Tables(0).Rows(i).Item(1).ToString)) = True, "", DSOrg.Tables(0).Rows(i).Item(1).ToString)

                        If EMPid <> "" And PanNo <> "" Then
                            ' SqlNumber normalises the serial number before it goes unquoted into
                            ' the query. A value that does not parse as a number throws, and the
                            ' whole validation stops in the Catch.
                            sSQL = "Select DeducteeID from deducteemaster where EMPCODE=" & SqlNumber(EMPid) & " and pan ='" & Replace(PanNo, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"
                            ' Every sheet row with the same serial number and PAN is part of one
                            ' group, so each row of the group gets the same total. For example,
                            ' rows of 1000 and 2500.50 give Amount = 3500.5 for both rows.
                            EmpDetails = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("Employee Serial No"))) & "' and [EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMP PAN NO"))) & "'")
                            Amount = 0

                            For Each drow As DataRow In EmpDetails
                                If IsDBNull(drow.ItemArray(5)) Then

                                Else
                                    Amount = Amount + drow.ItemArray(5)
                                End If
                            Next
                            ' SalaryID is given the DeducteeID found for the identifiers; it is
                            ' empty when no deductee matches, which is reported further down.
                            SalaryID = DataAccessLayer.ClsDLDataManager.GetScalarValue(sSQL)

                            ' The group total must equal a stored Allowance exactly; the id of
                            ' that salary record becomes AmountID, the key for the delete and the
                            ' checks below.
                            sSQL = "select Salaryid from EmployeesalaryDetails where Allowance=" & Amount & " and Empid ='" & SalaryID & "'  and  finyear = " & gCurrentFinyear & "and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            AmountID = DataAccessLayer.ClsDLDataManager.GetScalarValue(sSQL)

                            ' The delete runs only when the matched id changes from the previous
                            ' row. For ids A, A, B it deletes A's allowances once and then B's. If
                            ' A appears again after B, its allowances are deleted a second time.
                            ' An empty AmountID on the first row equals the initial "", so nothing
                            ' is deleted.
                            If SalaryIDOLD <> AmountID Then
                                DataAccessLayer.ClsDLDataManager.executequery("Delete from EmployeeAllowances where Orgid='" & My.Settings.gCurrentOrgID.ToString & "' AND Salaryid='" & AmountID & "' AND FinYear=" & gCurrentFinyear & " ", True)
                                SalaryIDOLD = AmountID
                            End If

                            ' Any allowance row still joined to this salary record after the
                            ' delete sets Empmonth, which gives the "already imported" message
                            ' below.
                            sSQL = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where dr.Salaryid = '" & AmountID & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'" & " and  dr.finyear = " & gCurrentFinyear

                            Empmonth = DataAccessLayer.ClsDLDataManager.GetScalarValue(sSQL)

                        ElseIf EMPid <> "" Then
                            ' Code-only branch: the group is every sheet row with the same serial
                            ' number, whatever its PAN.
                            sSQL = "Select DeducteeID from deducteemaster where EMPCODE = " & SqlNumber(EMPid) & " and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            EmpDetails = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("Employee Serial No"))) & "'")
                            Amount = 0

                            For Each drow As DataRow In EmpDetails
                                If IsDBNull(drow.ItemArray(5)) Then

                                Else
                                    Amount = Amount + drow.ItemArray(5)
                                End If
                            Next

                            SalaryID = DataAccessLayer.ClsDLDataManager.GetScalarValue(sSQL)

                            sSQL = "select Salaryid from EmployeesalaryDetails where Allowance=" & Amount & " and Empid ='" & SalaryID & "'  and  finyear = " & gCurrentFinyear

                            AmountID = DataAccessLayer.ClsDLDataManager.GetScalarValue(sSQL)

                            ' Same change-of-id delete as in the first branch; SalaryIDOLD is
                            ' shared by all three branches.
                            If SalaryIDOLD <> AmountID Then
                                DataAccessLayer.ClsDLDataManager.executequery("Delete from EmployeeAllowances where Orgid='" & My.Settings.gCurrentOrgID.ToString & "' AND Salaryid='" & AmountID & "' AND FinYear=" & gCurrentFinyear & " ", True)
                                SalaryIDOLD = AmountID
                            End If

                            sSQL = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where ea.Salaryid = '" & AmountID & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'" & " and  dr.finyear = " & gCurrentFinyear

                            Empmonth = DataAccessLayer.ClsDLDataManager.GetScalarValue(sSQL)
                        ElseIf PanNo <> "" Then
                            ' PAN-only branch: the apostrophe is doubled in the SQL literal, and
                            ' the group is every sheet row with the same PAN.
                            sSQL = "Select DeducteeID from deducteemaster where pan ='" & Replace(PanNo, "'", "''") & "'  and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            EmpDetails = DSOrg.Tables(0).Select("[EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMP PAN NO"))) & "'")
                            Amount = 0

                            For Each drow As DataRow In EmpDetails
                                If IsDBNull(drow.ItemArray(5)) Then

                                Else
                                    Amount = Amount + drow.ItemArray(5)
                                End If
                            Next

                            SalaryID = DataAccessLayer.ClsDLDataManager.GetScalarValue(sSQL)

                            sSQL = "select Salaryid from EmployeesalaryDetails where Allowance=" & Amount & " and Empid ='" & SalaryID & "'  and  finyear = " & gCurrentFinyear

                            AmountID = DataAccessLayer.ClsDLDataManager.GetScalarValue(sSQL)

                            If SalaryIDOLD <> AmountID Then
                                DataAccessLayer.ClsDLDataManager.executequery("Delete from EmployeeAllowances where Orgid='" & My.Settings.gCurrentOrgID.ToString & "' AND Salaryid='" & AmountID & "' AND FinYear=" & gCurrentFinyear & " ", True)
                                SalaryIDOLD = AmountID
                            End If

                            sSQL = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where dr.Salaryid = '" & AmountID & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'" & " and  dr.finyear = " & gCurrentFinyear

                            Empmonth = DataAccessLayer.ClsDLDataManager.GetScalarValue(sSQL)
                        ElseIf EMPid = "" And PanNo = "" Then
                            AddGridText(i, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)
                        End If
                        ' These checks run for every row, so one row can get several messages, for
                        ' example both a missing data-bank match and an amount mismatch.
                        If Empmonth <> "" Then
                            AddGridText(i, "EMP PAN NO", "EMP PAN NO", "Allowances Record already imported", dgvError)
                        End If
                        If AmountID = "" Then
                            AddGridText(i, "AMOUNT 347", "AMOUNT 347", "Allowances Amount is not match with Salary Record", dgvError)
                        End If


                        If SalaryID = "" Then
                            AddGridText(i, "EMP PAN NO", "EMP PAN NO", "PAN/EMP Sr. No. is not exists in Data Bank", dgvError)
                        End If
                        If DSOrg.Tables(0).Rows(i).Item(2).ToString.Length > 0 Then

                            ' Option Compare Text makes this exact-text match case-insensitive;
                            ' such rows also need a section code in column 3 and a description in
                            ' column 4.
                            If DSOrg.Tables(0).Rows(i).Item(2).ToString = "Amount of any other exemption under section 10" Then
                                Dim Section As String = IIf(IsDBNull(DSOrg.Tables(0).Rows(i).Item(3).ToString) = True, "", DSOrg.Tables(0).Rows(i).Item(3).ToString)
                                If Section.Length = 0 Then
                                    AddGridText(i, "SECTION", "SECTION", "Please enter Section Code", dgvError)
                                End If
                                Dim description As String = IIf(IsDBNull(DSOrg.Tables(0).Rows(i).Item(4).ToString) = True, "", DSOrg.Tables(0).Rows(i).Item(4).ToString)
                                If description.Length = 0 Then
                                    AddGridText(i, "DESCRIPTION", "DESCRIPTION", "Please enter Description", dgvError)
                                End If
                            End If

                        End If


                    Next


            End Select

            ' Resets the bar after a full pass; the Catch resets it too, so the bar never stays
            ' partly filled.
            pbr.Value = 0
        Catch ex As Exception
            ' Any exception leaves the rows after the failing one unchecked, while the errors
            ' already in the grid remain.
            Call getErrorMsg()
            pbr.Value = 0
        End Try

    End Sub

    ''' <summary>
    ''' Parses with NumberStyles.Number in the invariant culture, which allows surrounding spaces, a
    ''' sign, comma group separators and a decimal point. It writes the value back in invariant
    ''' form: " 1,234 " becomes "1234", "007" becomes "7", and "12.50" keeps its scale as "12.50".
    ''' Text that is not a number throws a FormatException.
    ''' </summary>
    Private Shared Function SqlNumber(value As String) As String
        Return Decimal.Parse(value.Trim(), Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function


End Class
