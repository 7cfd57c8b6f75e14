' Validates an Excel sheet already loaded into a DataSet before import, adding one entry to an
' error grid for each failed check and moving a progress bar forward row by row. The shared field
' sImpType picks the sheet kind. SALARY rows are matched against deductee master data and existing
' salary records, both loaded once up front, and then checked for column totals, caps and rebate
' limits that change with the current financial year. ALLOWANCES rows are summed per employee and
' matched to a salary record's allowance total; along the way, existing allowance rows in the
' database are deleted. Blank cells are written back as zero, so the DataSet is changed in place,
' and Option Compare Text makes string tests such as the Yes check case-insensitive.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass.CnvtoWord
Imports System.ComponentModel

Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm
    
    ''' <summary>
    ''' Only the first table of DSOrg is read, and its cells are addressed by position, so the sheet
    ''' layout must match the indexes used below. dgvError is cleared first, so it holds only this
    ''' run's errors. An sImpType other than SALARY or ALLOWANCES runs no checks and only resets the
    ''' bar.
    ''' </summary>
    Public Sub ValidateSalaryExcelData2024(ByVal DSOrg As DataSet, ByRef dgvError As Telerik.WinControls.UI.RadGridView)
        Dim vSecRecID As Integer = 0
        Dim vFirstTime As Boolean = False
        dgvError.Rows.Clear()
        Dim vTotAmount As Double = 0
        Dim vSec10Amount As Double = 0
        Try
            pbr.Minimum = 0
            ' The bar runs from 0 to the last row index, which matches the value set at the end of
            ' each SALARY iteration.
            pbr.Maximum = DSOrg.Tables(0).Rows.Count - 1

            Select Case sImpType
                Case "SALARY"

                    checkMaxLength1()
                    Dim em As New GenricClass.eMailid

                    Dim empcode, pannnn As Object
                    Dim RecState As String = ""

                    Dim dt, dt2 As DataTable
                    Dim i As Integer
                    Dim vSelRow(), sRow() As DataRow
                    ' The organisation type decides later whether the cell at index 11 may be
                    ' above zero.
                    Dim orgtype As String = Convert.ToString(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select OrgType from OrganizationMaster where OrgID = '" & My.Settings.gCurrentOrgID.ToString() & "'"))
                    ' Every deductee of the organisation is loaded once, with EMPCODE aliased to
                    ' [EMP CODE] so the same filter text used on the sheet table also works here.
                    ' Each sheet row then filters this table in memory rather than querying the
                    ' database.
                    dt = getTable("Select DeducteeID,Deducteecode,pan,RecState,EMPCODE as [EMP CODE] from deducteemaster where  OrgID = '" & My.Settings.gCurrentOrgID.ToString() & "'", True, False)
                    ' Employee IDs that already have a salary record for the current financial
                    ' year; a matched deductee found here means the sheet row was imported before.
                    dt2 = getTable("Select Empid from EmployeesalaryDetails where finyear = " & modCommon.gCurrentFinyear & " and OrgID = '" & My.Settings.gCurrentOrgID.ToString() & "'", True, False)

                    For vSecRecID = 0 To DSOrg.Tables(0).Rows.Count - 1
                        ' Flags a row whose first two cells are both blank; the identification
                        ' branches below still run on the named EMP CODE and PAN columns.
                        If DSOrg.Tables(0).Rows(vSecRecID).Item(0).ToString = "" And DSOrg.Tables(0).Rows(vSecRecID).Item(1).ToString = "" Then
                            AddGridText(vSecRecID, "PAN", "PAN", "PAN/EMP Sr. No. must be in Salary Sheet.", dgvError)
                        End If

                        ' ToString turns DBNull into an empty string, so the empty-string tests
                        ' below treat null and blank cells alike.
                        empcode = DSOrg.Tables(0).Rows(vSecRecID)("EMP CODE").ToString
                        pannnn = DSOrg.Tables(0).Rows(vSecRecID)("PAN").ToString

                        ' Three identification routes follow: code and PAN must match one master
                        ' row together, or code alone, or PAN alone; the last branch fires only
                        ' when both are empty.
                        If empcode <> "" And pannnn <> "" Then
                            If dt.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("PAN"))) & "' and [EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("EMP CODE"))) & "'").Length = 0 Then
                                AddGridText(vSecRecID, "PAN", "PAN", LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("PAN"))) & " PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If

                            ' The first matching master row supplies RecState and DeducteeID.
                            ' RecState is declared outside the loop, so a row with no match keeps
                            ' the value from the last matched row, or empty (Val gives 0) if no
                            ' row has matched yet.
                            vSelRow = dt.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("PAN"))) & "' and [EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("EMP CODE"))) & "'")

                            If vSelRow.Length > 0 Then
                                RecState = vSelRow(0).Item("RecState").ToString()
                                If dt2.Select("empid = '" & vSelRow(0).Item("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(vSecRecID, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If
                            End If
                            ' Counts sheet rows that share this PAN and code; with two such rows,
                            ' each one gets its own duplicate error when its turn comes.
                            sRow = DSOrg.Tables(0).Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("PAN"))) & "' and [EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("EMP CODE"))) & "'")
                            If sRow.Length > 1 Then
                                AddGridText(vSecRecID, "PAN", "PAN", "Duplicate PAN/EMP Sr. No. in Salary Sheet", dgvError)
                            End If
                        ElseIf empcode <> "" Then
                            ' Code only: a matched master row can also supply the PAN that the
                            ' sheet left blank.
                            If dt.Select("[EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("EMP CODE"))) & "'").Length = 0 Then
                                AddGridText(vSecRecID, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If

                            vSelRow = dt.Select("[EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("EMP CODE"))) & "'")

                            If vSelRow.Length > 0 Then
                                RecState = vSelRow(0).Item("RecState").ToString()

                                If pannnn = "" Then
                                    ' Copies the master PAN into the sheet's second cell, so the
                                    ' DataSet leaves this method with that PAN filled in.
                                    DSOrg.Tables(0).Rows(vSecRecID).Item(1) = vSelRow(0).Item("Pan").ToString()
                                    pannnn = vSelRow(0).Item("Pan").ToString()
                                End If
                                If dt2.Select("empid = '" & vSelRow(0).Item("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(vSecRecID, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If

                            End If
                            ' The duplicate test here groups on the code alone, so two rows with
                            ' one code and different PANs still count as duplicates.
                            sRow = DSOrg.Tables(0).Select("[EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("EMP CODE"))) & "'")
                            If sRow.Length > 1 Then
                                AddGridText(vSecRecID, "EMP CODE", "EMP CODE", "Duplicate EMP Sr. No. in Salary Sheet", dgvError)
                            End If
                        ElseIf pannnn <> "" Then
                            If dt.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("PAN"))) & "'").Length = 0 Then
                                AddGridText(vSecRecID, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If
                            vSelRow = dt.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("PAN"))) & "'")

                            If vSelRow.Length > 0 Then
                                RecState = vSelRow(0).Item("RecState").ToString()
                                If dt2.Select("empid = '" & vSelRow(0).Item("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(vSecRecID, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)

                                End If
                            End If
                            ' PAN only: rows are grouped and matched on the PAN column alone.
                            sRow = DSOrg.Tables(0).Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("PAN"))) & "'")
                            If sRow.Length > 1 Then
                                AddGridText(vSecRecID, "PAN", "PAN", "Duplicate PAN in Salary Sheet", dgvError)
                            End If
                        ElseIf empcode = "" And pannnn = "" Then
                            AddGridText(vSecRecID, "EMP PAN NO", "EMP Code", "Please enter either employee code or PAN No.", dgvError)
                        End If
                        Dim vLastCol As Integer = 0
                        ' From financial year 2018 one more column, index 29, takes part in the
                        ' zero fill.
                        If gCurrentFinyear > 2017 Then
                            vLastCol = 29
                        Else
                            vLastCol = 28
                        End If

                        ' Blank cells from index 2 through vLastCol are written as "0" so the
                        ' numeric checks below see a number. If the assignment throws, the cell is
                        ' left as it was and the exception is dropped.
                        For i = 2 To vLastCol
                            If DSOrg.Tables(0).Rows(vSecRecID).Item(i).ToString = "" Then
                                Try
                                    DSOrg.Tables(0).Rows(vSecRecID).Item(i) = "0"
                                Catch ex As Exception
                                End Try
                            End If
                        Next
                        ' Totals are compared as strings formatted to two decimals, so values that
                        ' agree after rounding to two places pass. For example, indexes 3 to 6
                        ' holding 1000, 200, 50 and 250 give 1000.00, and index 7 must format to
                        ' the same. Val reads non-numeric text as 0.
                        If (Format(Val(DSOrg.Tables(0).Rows(vSecRecID).Item(7)), "0.00") <> Format((Val(DSOrg.Tables(0).Rows(vSecRecID).Item(3)) + Val(DSOrg.Tables(0).Rows(vSecRecID).Item(4)) + Val(DSOrg.Tables(0).Rows(vSecRecID).Item(5)) - Val(DSOrg.Tables(0).Rows(vSecRecID).Item(6))), "0.00")) Then

                            AddGridText(vSecRecID, "338=(335+336+337-347)", "338=(335+336+337-347)", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Index 9 must equal index 7 plus index 8; the checks further down build
                        ' on index 9.
                        If (Format(Val(DSOrg.Tables(0).Rows(vSecRecID).Item(9)), "0.00") <> Format((Val(DSOrg.Tables(0).Rows(vSecRecID).Item(7)) + Val(DSOrg.Tables(0).Rows(vSecRecID).Item(8))), "0.00")) Then
                            AddGridText(vSecRecID, "340=(338+339)", "340=(338+339)", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Organisation types A and S skip this test; every other type must leave
                        ' index 11 at zero or below.
                        Select Case orgtype
                            Case "A", "S"
                            Case Else
                                If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(11)) > 0 Then
                                    AddGridText(vSecRecID, "349", "349", "Not applicable for Non Govt organization type", dgvError)
                                End If
                        End Select

                        ' Index 13 is index 9 less the three amounts in indexes 10 to 12; for
                        ' example, 500000 less 50000, 0 and 2500 must give 447500.00.
                        If (Format(Val(DSOrg.Tables(0).Rows(vSecRecID).Item(13)), "0.00") <> Format((Val(DSOrg.Tables(0).Rows(vSecRecID).Item(9)) - (Val(DSOrg.Tables(0).Rows(vSecRecID).Item(10)) + Val(DSOrg.Tables(0).Rows(vSecRecID).Item(11)) + Val(DSOrg.Tables(0).Rows(vSecRecID).Item(12)))), "0.00")) Then
                            AddGridText(vSecRecID, "351=(338+339-(348+349+350))", "351=(338+339-(348+349+350))", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Index 16, the sum of indexes 13 to 15, is the figure that the rounding
                        ' check below starts from.
                        If (Format(Val(DSOrg.Tables(0).Rows(vSecRecID).Item(16)), "0.00") <> Format((Val(DSOrg.Tables(0).Rows(vSecRecID).Item(13)) + Val(DSOrg.Tables(0).Rows(vSecRecID).Item(14)) + Val(DSOrg.Tables(0).Rows(vSecRecID).Item(15))), "0.00")) Then
                            AddGridText(vSecRecID, "355=(351+352+354)", "355=(351+352+354))", "Mismatch in sum Calculation", dgvError)
                        End If

                        ' Format returns a string, which Visual Basic turns back into a number to
                        ' compare with 150000, so 150000.00 passes and 150000.01 is flagged.
                        If Format(Val(DSOrg.Tables(0).Rows(vSecRecID).Item(17)), "0.00") > 150000 Then
                            AddGridText(vSecRecID, "356", "356", "Total deduction allowed under section 80C, 80CCC and 80CCD(1) should not exceed Rs. 150000.", dgvError)
                        End If
                        ' Index 19 must equal index 17 plus index 18.
                        If (Format(Val(DSOrg.Tables(0).Rows(vSecRecID).Item(19)), "0.00") <> Format((Val(DSOrg.Tables(0).Rows(vSecRecID).Item(17)) + Val(DSOrg.Tables(0).Rows(vSecRecID).Item(18))), "0.00")) Then
                            AddGridText(vSecRecID, "376=(356+357+358+359+360+361+362+363+364+365)", "376=(356+357+358+359+360+361+362+363+364+365)", "Mismatch in Calculation", dgvError)
                        End If

                        ' roundoffsalflag chooses between rounding index 16 less index 19 to the
                        ' nearest ten and comparing that difference exactly.
                        If roundoffsalflag = True Then
                            Dim dd1, dd2 As Double
                            Dim vRemainder As Integer
                            dd1 = 0
                            dd1 = Val(DSOrg.Tables(0).Rows(vSecRecID).Item(16)) - Val(DSOrg.Tables(0).Rows(vSecRecID).Item(19))
                            dd2 = 0
                            ' Rounds to the nearest ten, and a remainder of 5 or more goes up:
                            ' 12344 gives 12340, 12345 gives 12350, and 12340 stays as it is.
                            dd2 = IIf(Val(dd1) Mod 10 = 0, dd1, IIf((Val(dd1) Mod 10) > 0 And (Val(dd1) Mod 10) < 5, Val(dd1) - (Val(dd1) Mod 10), Val(dd1) - (Val(dd1) Mod 10) + 10))
                            ' An error needs both tests to fail. Index 20 must differ from the
                            ' rounded value at two decimals, and index 20 divided by ten (DivRem
                            ' returns the quotient) must also differ from it. CInt throws on text
                            ' that is not a number, and that ends the whole run in the outer
                            ' Catch.
                            If Format(Val(DSOrg.Tables(0).Rows(vSecRecID).Item(20)), "0.00") <> Format(Val(dd2), "0.00") And Math.DivRem(CInt(DSOrg.Tables(0).Rows(vSecRecID).Item(20)), 10, vRemainder) <> Val(dd2) Then

                                AddGridText(vSecRecID, "380=(355-379)", "380=(355-379)", "Mismatch in sum Calculation", dgvError)
                            End If
                        Else
                            ' Without rounding, index 20 must equal index 16 less index 19
                            ' exactly, with no two-decimal formatting.
                            If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(20)) <> Val(DSOrg.Tables(0).Rows(vSecRecID).Item(16)) - Val(DSOrg.Tables(0).Rows(vSecRecID).Item(19)) Then
                                AddGridText(vSecRecID, "386=(381+383+384-(382+385))", "386=(381+383+384-(382+385))", "Mismatch in sum Calculation", dgvError)
                            End If
                        End If

                        ' Only RecState 0 or 1 gets the year-based rebate limits below; any other
                        ' state must show no rebate in index 22.
                        If Val(RecState) = 0 Or Val(RecState) = 1 Then
                            Dim vResidentFlag As Boolean = False

                            ' The meaning of Yes in the first cell flips at financial year 2023:
                            ' from then on Yes clears vResidentFlag, and before that Yes sets it.
                            ' Because of Option Compare Text, yes and YES count as Yes.
                            If gCurrentFinyear >= 2023 Then
                                If DSOrg.Tables(0).Rows(vSecRecID).Item(0) = "Yes" Then
                                    vResidentFlag = False
                                Else
                                    vResidentFlag = True
                                End If
                            Else
                                If DSOrg.Tables(0).Rows(vSecRecID).Item(0) = "Yes" Then
                                    vResidentFlag = True
                                Else
                                    vResidentFlag = False
                                End If
                            End If


                            ' Cases are tried top-down, so 2025 and later take the first block,
                            ' 2024 the second, 2019 to 2023 the third and 2018 the fourth. Years
                            ' before 2018 get no rebate limit checks here.
                            Select Case gCurrentFinyear
                                Case Is >= 2025
                                    ' From 2025, the flagged branch caps index 22 at 60000 and has
                                    ' no ceiling on index 20. The other branch caps it at 50000
                                    ' and allows it only while index 20 is 500000 or less.
                                    If vResidentFlag = True Then
                                        ' Index 22 is held to index 21 only once index 21 passes
                                        ' the threshold. With index 21 at 20000 and index 22 at
                                        ' 24000, this test is skipped.
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(21)) > Val(25000) Then
                                            If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(DSOrg.Tables(0).Rows(vSecRecID).Item(21)) Then
                                                AddGridText(vSecRecID, "382", "382", "This amount can not be exceed Column 381", dgvError)
                                            End If
                                        End If
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(60000) Then
                                            AddGridText(vSecRecID, "382", "382", "This amount can not be exceed Rs 25000/-", dgvError)
                                        End If

                                    Else
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(21)) > Val(12500) Then
                                            If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(DSOrg.Tables(0).Rows(vSecRecID).Item(21)) Then
                                                AddGridText(vSecRecID, "382", "382", "This amount can not be exceed Column 381", dgvError)
                                            End If
                                        End If
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(50000) Then
                                            AddGridText(vSecRecID, "382", "382", "This amount can not be exceed Rs 12500/-", dgvError)
                                        End If
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(20)) > Val(500000) Then
                                            If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(0) Then
                                                AddGridText(vSecRecID, "382", "382", "This amount applicable as per column 380 is less or equal to 500000.", dgvError)
                                            End If
                                        End If
                                    End If

                                ' For 2024, the flagged branch uses a 25000 cap and an index 20
                                ' ceiling of 727770; the other branch uses 12500 and 500000.
                                Case Is >= 2024
                                    If vResidentFlag = True Then
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(21)) > Val(25000) Then
                                            If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(DSOrg.Tables(0).Rows(vSecRecID).Item(21)) Then
                                                AddGridText(vSecRecID, "382", "382", "This amount can not be exceed Column 381", dgvError)
                                            End If

                                        End If
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(25000) Then
                                            AddGridText(vSecRecID, "382", "382", "This amount can not be exceed Rs 25000/-", dgvError)
                                        End If
                                        ' Any rebate at all is flagged once index 20 passes the
                                        ' ceiling; at or below it, only the caps above apply.
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(20)) > Val(727770) Then
                                            If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(0) Then
                                                AddGridText(vSecRecID, "382", "382", "This amount applicable as per column 380 is less or equal to 727770.", dgvError)
                                            End If

                                        End If
                                    Else
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(21)) > Val(12500) Then
                                            If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(DSOrg.Tables(0).Rows(vSecRecID).Item(21)) Then
                                                AddGridText(vSecRecID, "382", "382", "This amount can not be exceed Column 381", dgvError)
                                            End If

                                        End If
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(12500) Then
                                            AddGridText(vSecRecID, "382", "382", "This amount can not be exceed Rs 12500/-", dgvError)
                                        End If
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(20)) > Val(500000) Then
                                            If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(0) Then
                                                AddGridText(vSecRecID, "382", "382", "This amount applicable as per column 380 is less or equal to 500000.", dgvError)
                                            End If

                                        End If
                                    End If
                                ' For 2019 to 2023, vResidentFlag is not consulted: the limits are
                                ' 12500 and an index 20 ceiling of 500000.
                                Case Is >= 2019
                                    If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(21)) > Val(12500) Then
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(DSOrg.Tables(0).Rows(vSecRecID).Item(21)) Then
                                            AddGridText(vSecRecID, "369", "369", "This amount can not be exceed Column 368", dgvError)
                                        End If

                                    End If
                                    If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(12500) Then
                                        AddGridText(vSecRecID, "369", "369", "This amount can not be exceed Rs 12500/-", dgvError)
                                    End If
                                    If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(20)) > Val(500000) Then
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(0) Then
                                            AddGridText(vSecRecID, "369", "369", "This amount applicable as per column 367 is less or equal to 500000.", dgvError)
                                        End If
                                    End If
                                ' Financial year 2018 alone uses 2500 as the cap and 350000 as the
                                ' ceiling.
                                Case 2018
                                    If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(21)) > Val(2500) Then
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(DSOrg.Tables(0).Rows(vSecRecID).Item(21)) Then
                                            AddGridText(vSecRecID, "369", "369", "This amount can not be exceed Column 368", dgvError)
                                        End If

                                    End If
                                    If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(2500) Then
                                        AddGridText(vSecRecID, "369", "369", "This amount can not be exceed Rs2500/-", dgvError)
                                    End If
                                    If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(20)) > Val(350000) Then
                                        If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(0) Then
                                            AddGridText(vSecRecID, "369", "369", "This amount applicable as per column 367 is less or equal to 350000.", dgvError)
                                        End If

                                    End If

                            End Select

                        Else
                            ' Record states other than 0 and 1 may carry no rebate at all,
                            ' whatever the year.
                            If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(0) Then
                                AddGridText(vSecRecID, "369", "369", "Rebate Can not be applicable for Non Resident Employee", dgvError)
                            End If

                        End If

                        ' Index 2 is trimmed, upper-cased and compared against three placeholder
                        ' PAN values. For these rows the rebate must be zero, index 24 must be
                        ' zero unless index 20 reaches 10000000, and index 31 must read YES.
                        Dim xPanno As String = DSOrg.Tables(0).Rows(vSecRecID).Item(2).ToString.Trim.ToUpper
                        If xPanno = "PANNOTAVBL" Or xPanno = "PANINVALID" Or xPanno = "PANAPPLIED" Then
                            If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) > Val(0) Then
                                AddGridText(vSecRecID, "382", "382", "In Case of PANNOTAVBL,PANINVALID,PANAPPLIED Rebate can't be applicable", dgvError)
                            End If
                            If Val(DSOrg.Tables(0).Rows(vSecRecID).Item(24)) > 0 And Val(DSOrg.Tables(0).Rows(vSecRecID).Item(20)) < 10000000 Then
                                AddGridText(vSecRecID, "384", "384", "In Case of PANNOTAVBL,PANINVALID,PANAPPLIED Health & Ecess amount can't be applicable", dgvError)
                            End If
                            ' Index 31 lies past vLastCol, so a blank there is not zero-filled and
                            ' fails this test.
                            If DSOrg.Tables(0).Rows(vSecRecID).Item(31).ToString.Trim.ToUpper <> "YES" Then
                                AddGridText(vSecRecID, "378", "378", "In Case of PANNOTAVBL,PANINVALID,PANAPPLIED Enter Yes", dgvError)
                            End If
                        Else

                        End If

                        ' Index 26 equals indexes 21, 23 and 24 less indexes 22 and 25. For
                        ' example, 30000 + 0 + 1200 − (12500 + 0) gives 18700.00.
                        If Format(Val(DSOrg.Tables(0).Rows(vSecRecID).Item(26)), "0.00") <> Format((Val(DSOrg.Tables(0).Rows(vSecRecID).Item(21)) + Val(DSOrg.Tables(0).Rows(vSecRecID).Item(23)) + Val(DSOrg.Tables(0).Rows(vSecRecID).Item(24)) - (Val(DSOrg.Tables(0).Rows(vSecRecID).Item(22)) + Val(DSOrg.Tables(0).Rows(vSecRecID).Item(25)))), "0.00") Then
                            AddGridText(vSecRecID, "386=(381+383+384-(382+385))", "386=(381+383+384-(382+385))", "Mismatch in sum Calculation", dgvError)
                        End If

                        ' Index 29 adds index 32, which lies outside the zero-filled range, to
                        ' indexes 27 and 28.
                        If Format(Val(DSOrg.Tables(0).Rows(vSecRecID).Item(29)), "0.00") <> Format((Val(DSOrg.Tables(0).Rows(vSecRecID).Item(27)) + Val(DSOrg.Tables(0).Rows(vSecRecID).Item(28)) + Val(DSOrg.Tables(0).Rows(vSecRecID).Item(32))), "0.00") Then
                            AddGridText(vSecRecID, "389=(387+388+388A)", "389=(387+388+388A)", "Mismatch in sum Calculation", dgvError)
                        End If

                        ' Index 30 must equal index 26 less index 29, which ties the last figure
                        ' to the two totals checked above.
                        If Format(Val(DSOrg.Tables(0).Rows(vSecRecID).Item(30)), "0.00") <> Format((Val(DSOrg.Tables(0).Rows(vSecRecID).Item(26)) - Val(DSOrg.Tables(0).Rows(vSecRecID).Item(29))), "0.00") Then
                            AddGridText(vSecRecID, "390=(386-389)", "390=(386-389)", "Mismatch in sum Calculation", dgvError)
                        End If

                        ' Progress moves forward once per sheet row, after all of that row's
                        ' checks.
                        pbr.Value = vSecRecID
                    Next

                ' ALLOWANCES sheets hold several rows per employee. Each row is matched to a
                ' salary record whose Allowance equals the total of index 5 over all that
                ' employee's rows.
                Case "ALLOWANCES"
                    checkMaxLength()
                    Dim em As New GenricClass.eMailid

                    Dim empcode, pannnn, sqlstr, empid, salaryid As Object
                    empcode = ""
                    pannnn = ""
                    sqlstr = ""
                    empid = ""
                    salaryid = ""
                    Dim VchNo As String = ""
                    Dim sRow() As DataRow = Nothing
                    Dim valm As Double = 0
                    Dim vUniqueSal As String = ""
                    Dim vSelectRow() As DataRow = Nothing

                    Dim dt As New DataTable
                    dt = ExemptSectionDS()
                    For vSecRecID = 0 To DSOrg.Tables(0).Rows.Count - 1
                        VchNo = ""
                        salaryid = ""
                        sqlstr = ""
                        empid = ""
                        empcode = ""
                        pannnn = ""
                        ' Blank or null amounts become 0 so that later totals can add them.
                        If IsDBNull(DSOrg.Tables(0).Rows(vSecRecID).Item(5)) Or DSOrg.Tables(0).Rows(vSecRecID).Item(5).ToString.Trim.Length = 0 Then
                            DSOrg.Tables(0).Rows(vSecRecID).Item(5) = 0
                        End If
                        empcode = IIf(IsDBNull(DSOrg.Tables(0).Rows(vSecRecID).Item(0).ToString), "", DSOrg.Tables(0).Rows(vSecRecID).Item(0).ToString)
                        pannnn = IIf(IsDBNull(DSOrg.Tables(0).Rows(vSecRecID).Item(1).ToString), "", DSOrg.Tables(0).Rows(vSecRecID).Item(1).ToString)
                        ' With both keys, the deductee must match code and PAN together, and the
                        ' amount total covers rows that share both Employee Serial No and EMP PAN
                        ' NO.
                        If empcode <> "" And pannnn <> "" Then
                            sqlstr = "Select DeducteeID from deducteemaster where EMPCODE='" & Replace(empcode, "'", "''") & "' and pan ='" & Replace(pannnn, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            ' Gathers every sheet row for the same employee, including rows
                            ' further down, so their amounts can be totalled; DBNull cells are
                            ' skipped.
                            sRow = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("Employee Serial No"))) & "' and [EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("EMP PAN NO"))) & "'")

                            valm = 0
                            For Each row As DataRow In sRow
                                If IsDBNull(row.ItemArray(5)) Then
                                Else
                                    ' valm is the employee's full allowance total. For three rows
                                    ' of 1000, 2500 and 500 it is 4000, and only a salary record
                                    ' with Allowance equal to 4000 matches.
                                    valm += row.ItemArray(5)
                                End If
                            Next
                            empid = GetScalarValue(sqlstr)
                            ' The total goes into the SQL as a number, so it must equal the stored
                            ' Allowance exactly, not only after rounding.
                            sqlstr = "select Salaryid from EmployeesalaryDetails where Allowance=" & valm & " and Empid ='" & empid & "'  and  finyear = " & modCommon.gCurrentFinyear & "and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            salaryid = GetScalarValue(sqlstr)
                            ' vUniqueSal remembers the last salaryid handled, so for consecutive
                            ' rows of one employee the existing EmployeeAllowances rows for that
                            ' salary and year are deleted once rather than per row. Running this
                            ' validation therefore already removes them from the database.
                            If vUniqueSal <> salaryid Then
                                executequery("Delete from EmployeeAllowances where Orgid='" & My.Settings.gCurrentOrgID.ToString() & "' AND Salaryid='" & salaryid & "' AND FinYear=" & modCommon.gCurrentFinyear & " ", True)
                                vUniqueSal = salaryid
                            End If

                            ' Runs after the delete, so it returns a salary only if allowance rows
                            ' are still linked to it for this organisation and year. A non-empty
                            ' result is flagged as already imported below.
                            sqlstr = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where dr.Salaryid = '" & salaryid & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'" & " and  dr.finyear = " & modCommon.gCurrentFinyear

                            VchNo = DataAccessLayer.ClsDLDataManager.GetScalarValue(sqlstr)
                        ElseIf empcode <> "" Then
                            ' Code-only branch: rows are totalled by Employee Serial No alone.
                            sqlstr = "Select DeducteeID from deducteemaster where EMPCODE = '" & Replace(empcode, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            sRow = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("Employee Serial No"))) & "'")
                            valm = 0
                            For Each row As DataRow In sRow
                                If IsDBNull(row.ItemArray(5)) Then
                                Else
                                    valm += row.ItemArray(5)
                                End If
                            Next
                            empid = GetScalarValue(sqlstr)
                            sqlstr = "select Salaryid from EmployeesalaryDetails where Allowance=" & valm & " and Empid ='" & empid & "'  and  finyear = " & modCommon.gCurrentFinyear

                            salaryid = GetScalarValue(sqlstr)
                            If vUniqueSal <> salaryid Then
                                executequery("Delete from EmployeeAllowances where Orgid='" & My.Settings.gCurrentOrgID.ToString() & "' AND Salaryid='" & salaryid & "' AND FinYear=" & modCommon.gCurrentFinyear & " ", True)
                                vUniqueSal = salaryid
                            End If
                            sqlstr = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where ea.Salaryid = '" & salaryid & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'" & " and  dr.finyear = " & modCommon.gCurrentFinyear
                            VchNo = DataAccessLayer.ClsDLDataManager.GetScalarValue(sqlstr)

                        ElseIf pannnn <> "" Then
                            ' PAN-only branch: rows are grouped and totalled by EMP PAN NO alone.
                            sqlstr = "Select DeducteeID from deducteemaster where pan ='" & Replace(pannnn, "'", "''") & "' " & " and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            sRow = DSOrg.Tables(0).Select("[EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(vSecRecID)("EMP PAN NO"))) & "'")
                            valm = 0
                            For Each row As DataRow In sRow
                                If IsDBNull(row.ItemArray(5)) Then
                                Else
                                    valm += row.ItemArray(5)
                                End If
                            Next
                            empid = GetScalarValue(sqlstr)
                            sqlstr = "select Salaryid from EmployeesalaryDetails where Allowance=" & valm & " and Empid ='" & empid & "'  and  finyear = " & modCommon.gCurrentFinyear
                            salaryid = GetScalarValue(sqlstr)
                            If vUniqueSal <> salaryid Then
                                executequery("Delete from EmployeeAllowances where Orgid='" & My.Settings.gCurrentOrgID.ToString() & "' AND Salaryid='" & salaryid & "' AND FinYear=" & modCommon.gCurrentFinyear & " ", True)
                                vUniqueSal = salaryid
                            End If
                            sqlstr = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where dr.Salaryid = '" & salaryid & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'" & " and  dr.finyear = " & modCommon.gCurrentFinyear
                            VchNo = DataAccessLayer.ClsDLDataManager.GetScalarValue(sqlstr)

                        ElseIf empcode = "" And pannnn = "" Then
                            AddGridText(vSecRecID, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)
                        End If

                        ' These three tests run for every row, whichever branch was taken. A row
                        ' with neither code nor PAN leaves empid and salaryid empty, so it gets
                        ' both of those errors as well as the missing-key one.
                        If VchNo <> "" Then
                            AddGridText(vSecRecID, "EMP PAN NO", "EMP PAN NO", "Allowances Record already imported", dgvError)
                        End If
                        If salaryid = "" Then
                            AddGridText(vSecRecID, "AMOUNT 347", "AMOUNT 347", "Allowances Amount is not match with Salary Record", dgvError)
                        End If
                        If empid = "" Then
                            AddGridText(vSecRecID, "EMP PAN NO", "EMP PAN NO", "PAN/EMP Sr. No. is not exists in Data Bank", dgvError)
                        End If

                        If DSOrg.Tables(0).Rows(vSecRecID).Item(2).ToString.Length > 0 Then
                            ' Because of Option Compare Text this match ignores case but still
                            ' needs the exact wording. Such rows must also give a section code in
                            ' index 3 and a description in index 4.
                            If DSOrg.Tables(0).Rows(vSecRecID).Item(2).ToString = "Amount of any other exemption under section 10" Then
                                Dim Sectioncode1 As String = IIf(IsDBNull(DSOrg.Tables(0).Rows(vSecRecID).Item(3).ToString), "", DSOrg.Tables(0).Rows(vSecRecID).Item(3).ToString)
                                If Sectioncode1.Length = 0 Then
                                    AddGridText(vSecRecID, "SECTION", "SECTION", "Please enter Section Code", dgvError)
                                End If
                                Dim Description1 As String = IIf(IsDBNull(DSOrg.Tables(0).Rows(vSecRecID).Item(4).ToString), "", DSOrg.Tables(0).Rows(vSecRecID).Item(4).ToString)
                                If Description1.Length = 0 Then
                                    AddGridText(vSecRecID, "DESCRIPTION", "DESCRIPTION", "Please enter Description", dgvError)
                                End If
                            End If
                        End If
                    Next

            End Select
            ' Reset after a full pass so the bar starts empty for the next run.
            pbr.Value = 0
        Catch ex As Exception
            ' Any exception stops validation at the current row. Errors already added stay in
            ' dgvError, and zero fills and allowance deletes already done on earlier rows are not
            ' undone.
            getErrorMsg()
            pbr.Value = 0
        End Try
    End Sub
End Class
