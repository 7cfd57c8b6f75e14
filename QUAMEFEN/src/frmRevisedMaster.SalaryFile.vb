' Writes one caret-delimited C4 batch to the shared writer sr from the rows in DTC4 and the
' organisation row in dtOrg. It writes a BH batch header first, then SD lines for rows flagged D,
' then SD lines for rows flagged A, each followed by its own S16 and C6A detail lines. The
' counters ilno (running line number) and iBHno (batch number) are shared with the rest of the
' form, so sr, DTC4, dtOrg and these counters must be set before the call. Option Compare Text
' makes the string comparisons and Select Case matches here case-insensitive.
Option Compare Text

Imports DataAccessLayer
Imports System.IO
Imports GenricClass
Imports GenerateSelectionQuary
Imports DigitalSignature
Imports System.Data.SqlClient

Partial Public Class frmRevisedMaster
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Builds the C4 batch. Every line written first raises ilno, so line numbers continue from
    ''' whatever the form has already written to sr.
    ''' </summary>
    Private Sub GenrateFile_C4()
        Try
            Dim TotalTax As Double
            Dim i As Integer, no As Integer
            Dim salaryid As String, Gender As String
            Dim count_c As Integer


            If ilno > 0 Then
                ilno += 1
                iBHno += 1
            Else
                iBHno = 0
                ilno += 1
                iBHno += 1
            End If

            iChallanLineNo = 0

            totamount = 0
            TotalTax = 0
            ' The header total adds fld8 over every row, including the D rows that are later
            ' skipped for negative amounts and the A rows skipped for non-positive amounts.
            For i = 0 To DTC4.Rows.Count - 1
                TotalTax = TotalTax + CDbl(DTC4.Rows(i).Item("fld8"))
            Next

            ' A version matching no Case writes no header but still gets the SD lines. "2.132"
            ' appears in both Case lists, so it always takes the first layout, because only the
            ' first matching Case runs.
            Select Case VersionRevised
                Case "2.128", "2.129", "2.130", "2.132", "3.0", "3.2", "3.3", "3.4", "3.5", "3.6", "3.71", "3.8"
                    ' This layout writes the trimmed OrgType as it is, where the other layout
                    ' writes a mapped code. It also ends with more empty trailing fields.
                    sr.WriteLine(ilno & "^BH^" & iBHno & "^" & "^" & gCurrentFormCode & "^C4^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & CStr(OrgTanrrr) & "^" & OrgTanrrr & "^^^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & CStr(dtOrg.Rows(0)("OrgName").ToString) & "^^^^^^^^^^^^^" & Trim(dtOrg.Rows(0)("OrgType").ToString) & "^^^^^^^^^^^^^^^^^" & DTC4.Rows.Count & "^" & Format(TotalTax, "0.00") & "^N^^^^^^^^^^^^^^^^^^")
                Case "2.126", "2.132", "2.133", "2.134"
                    pan = ""
                    EmplrType = ""
                    If CStr(dtOrg.Rows(0)("Pan").ToString).ToUpper = "PANNOTREQD" Then
                        pan = ""
                    Else
                        pan = CStr(dtOrg.Rows(0)("Pan").ToString).ToUpper
                    End If
                    ' OrgType A or S becomes employer type C, and any other value, including an
                    ' empty one, becomes O.
                    Select Case CStr(dtOrg.Rows(0)("OrgType").ToString).ToUpper
                        Case "A", "S"
                            EmplrType = "C"
                        Case Else
                            EmplrType = "O"
                    End Select
                    sr.WriteLine(ilno & "^BH^" & iBHno & "^" & "^" & gCurrentFormCode & "^C4^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & CStr(OrgTanrrr) & "^" & OrgTanrrr & "^^^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & CStr(dtOrg.Rows(0)("OrgName").ToString) & "^^^^^^^^^^^^^" & EmplrType & "^^^^^^^^^^^^^^^^^" & DTC4.Rows.Count & "^" & Format(TotalTax, "0.00") & "^N^^")
            End Select

            ' First pass: only rows whose RecordFlag1 is D, after trimming, produce lines here.
            For i = 0 To DTC4.Rows.Count - 1
                If Trim(DTC4.Rows(i).Item("RecordFlag1")).ToUpper = "D" Then
                    salaryid = DTC4.Rows(i).Item("SalaryID")
                    Gender = DTC4.Rows(i).Item("Gender")
                    ' A negative amount skips the row without using a line number or a sequence
                    ' number. A zero amount is still written.
                    If Val(DTC4.Rows(i).Item("fld8")) < 0 Then
                        GoTo nextrec
                    End If
                    ilno += 1
                    ' A stored sd_fvu_sdno above zero is reused. Otherwise numbering goes on from
                    ' the last number used in this pass, which starts at 0 on the first call.
                    If Val(DTC4.Rows(i).Item("sd_fvu_sdno")) > 0 Then
                        no = CInt(CDbl(DTC4.Rows(i).Item("sd_fvu_sdno")))
                    Else
                        no += 1
                    End If

                    Dim Status As String
                    Status = "D"

                    ' A D line blanks the identity and income fields. It repeats fld8 in two
                    ' amount positions.
                    sr.WriteLine(ilno & "^SD^" & iBHno & "^" & no & "^" & Status & "^^" & "" & "^" & "" & "^" &
                                          "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" &
                                          "" & "^" & "" & "^" & "" & "^" & "^" & Format(Val(DTC4.Rows(i).Item("fld8")), "0.00") & "^" & Format(Val(DTC4.Rows(i).Item("fld8")), "0.00") & "^" &
                                          "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" &
                                          "^^^^^^^^^")

nextrec:
                    count_c = 0
                End If
            Next

            ' Second pass: added rows are numbered after the highest sd_fvu_sdno stored for this
            ' organisation and year. For example, a stored maximum of 12 gives the first A row 13.
            ' The organisation id has single quotes doubled before it is placed in the query.
            no = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select max(sd_fvu_sdno) from EmployeesalaryDetails where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and  finyear=" & gCurrentFinyear & " "))
            For i = 0 To DTC4.Rows.Count - 1
                If Trim(DTC4.Rows(i).Item("RecordFlag1")).ToUpper = "A" Then
                    salaryid = DTC4.Rows(i).Item("SalaryID")

                    ' For A rows, the Gender field carries the category code that
                    ' EmpCategoryOption returns, not the raw gender.
                    Gender = EmpCategoryOption(DTC4.Rows(i).Item("RecState"), CStr(DTC4.Rows(i).Item("Gender")).ToUpper, DTC4.Rows(i).Item("DateofBirth"), gCurrentFinyear)

                    ' Unlike the D pass, a zero amount is skipped here as well as a negative one.
                    If Val(DTC4.Rows(i).Item("fld8")) <= 0 Then
                        GoTo nextrec1
                    End If

                    ilno += 1

                    ' Both branches add one, so added rows always get consecutive numbers, whether
                    ' or not a number was stored.
                    If Val(IIf(IsDBNull(DTC4.Rows(i).Item("sd_fvu_sdno")), 0, DTC4.Rows(i).Item("sd_fvu_sdno"))) > 0 Then
                        no += 1
                    Else
                        no += 1
                    End If

                    Dim Status As String
                    Status = "A"


                    Dim FromDate, ToDate As String

                    FromDate = ""
                    ToDate = ""
                    ' A joining date of 01/01/1900 counts as no date. A joining date inside the
                    ' year from 1 April of gCurrentFinyear to 31 March of the next year becomes
                    ' the start date. Any other date starts the period on 1 April.
                    If FormatDate_ddmmyyyyRevised(DTC4.Rows(i).Item("DateofJoining")) <> FormatDate_ddmmyyyyRevised("01/01/1900") Then
                        If FormatDate_ddmmyyyyRevised(DTC4.Rows(i).Item("DateofJoining")) >= FormatDate_ddmmyyyyRevised("01/04/" & CStr(gCurrentFinyear)) And FormatDate_ddmmyyyyRevised(DTC4.Rows(i).Item("DateofJoining")) <= FormatDate_ddmmyyyyRevised("31/03/" & CStr(gCurrentFinyear + 1)) Then
                            FromDate = FormatDate_ddmmyyyyRevised(DTC4.Rows(i).Item("DateofJoining"))
                        Else
                            FromDate = FormatDate_ddmmyyyyRevised("01/04/" & CStr(gCurrentFinyear))
                        End If
                    Else
                        FromDate = FormatDate_ddmmyyyyRevised("01/04/" & CStr(gCurrentFinyear))
                    End If

                    ' The period ends on the retirement date when one is set and falls on or
                    ' before 31 March of the following year. Otherwise it ends on that 31 March.
                    If FormatDate_ddmmyyyyRevised(DTC4.Rows(i).Item("RetirementDate")) <> FormatDate_ddmmyyyyRevised("01/01/1900") Then
                        If FormatDate_ddmmyyyyRevised(DTC4.Rows(i).Item("RetirementDate")) <= FormatDate_ddmmyyyyRevised("31/03/" & CStr(gCurrentFinyear + 1)) Then
                            ToDate = FormatDate_ddmmyyyyRevised(DTC4.Rows(i).Item("RetirementDate"))
                        Else
                            ToDate = FormatDate_ddmmyyyyRevised("31/03/" & CStr(gCurrentFinyear + 1))
                        End If
                    Else
                        ToDate = FormatDate_ddmmyyyyRevised("31/03/" & CStr(gCurrentFinyear + 1))
                    End If

                    Dim GrossTotIncome As Double
                    ' For example, fld1a 500000, fld1b 20000, fld1c 0 and fld2 10000 give a gross
                    ' figure of 510000.00.
                    GrossTotIncome = Val(Convert.ToString(DTC4.Rows(i).Item("fld1a"))) + Val(Convert.ToString(DTC4.Rows(i).Item("fld1b"))) + Val(Convert.ToString(DTC4.Rows(i).Item("fld1c"))) - Val(Convert.ToString(DTC4.Rows(i).Item("fld2")))

                    Dim totcount As Integer
                    totcount = 0

                    ' totcount counts how many of the three deduction fields are positive, and it
                    ' is written as the count field of the SD line.
                    If Val(DTC4.Rows(i).Item("fld4b")) > 0 Then
                        totcount = totcount + 1
                    End If

                    If Val(DTC4.Rows(i).Item("fld4c")) > 0 Then
                        totcount = totcount + 1
                    End If
                    If Val(DTC4.Rows(i).Item("fld337A")) > 0 Then
                        totcount = totcount + 1
                    End If


                    Dim totamount16 As Double
                    totamount16 = 0
                    ' From 2018 on, fld337A joins the deduction total. For example, with fld4b
                    ' 2400, fld4c 0 and fld337A 50000, the total is 52400 in 2019 and 2400 in
                    ' 2017.
                    If gCurrentFinyear >= 2018 Then
                        totamount16 = Val(DTC4.Rows(i).Item("fld4b")) + Val(DTC4.Rows(i).Item("fld4c")) + Val(DTC4.Rows(i).Item("fld337A"))
                    Else
                        totamount16 = Val(DTC4.Rows(i).Item("fld4b")) + Val(DTC4.Rows(i).Item("fld4c"))
                    End If


                    ' The A line carries PAN, upper-cased FirstName, the category code, the period
                    ' and the income, deduction and tax figures. Each figure is formatted with two
                    ' decimals.
                    sr.WriteLine(ilno & "^SD^" & iBHno & "^" & no & "^" & Status & "^^" & CStr(DTC4.Rows(i).Item("PAN").ToString) & "^" & "" & "^" &
                                          CStr(DTC4.Rows(i).Item("FirstName").ToString).ToUpper & "^" & Gender & "^" & FromDate & "^" & ToDate & "^" & Format(GrossTotIncome, "0.00") & "^" & "" & "^" & CStr(totcount) & "^" & Format(totamount16, "0.00") & "^" &
                                          Format(Val(DTC4.Rows(i).Item("fld6")), "0.00") & "^" & Format(Val(DTC4.Rows(i).Item("fld7")), "0.00") & "^" & Format(Val(DTC4.Rows(i).Item("fld8")), "0.00") & "^" & "" & "^" & Format(Me(salaryid), "0") & "^" &
                                          Format(Val(DTC4.Rows(i).Item("fld10")), "0.00") & "^" & Format(Val(DTC4.Rows(i).Item("fld11")), "0.00") & "^" & Format(Val(DTC4.Rows(i).Item("fld12")), "0.00") & "^" &
                                          Format(Val(DTC4.Rows(i).Item("surcharge")), "0.00") & "^" & Format(Val(DTC4.Rows(i).Item("ECess")), "0.00") & "^" & Format(Val(DTC4.Rows(i).Item("fld13III")), "0.00") & "^" & Format(Val(DTC4.Rows(i).Item("fld15")), "0.00") & "^" & Format(Val(DTC4.Rows(i).Item("fld16")), "0.00") & "^" & Format(Val(DTC4.Rows(i).Item("fld17")), "0.00") & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "")

                    ' S16 lines are numbered from 1 within each employee and tied to the employee
                    ' by iBHno and no. For the 2019 example above, 16(ii) gets 1 and 16(ia) gets
                    ' 2.
                    Dim cnt16 As Integer
                    cnt16 = 0
                    If Val(DTC4.Rows(i).Item("fld4b")) + Val(DTC4.Rows(i).Item("fld4c")) + Val(DTC4.Rows(i).Item("fld337A")) > 0 Then
                        If Val(DTC4.Rows(i).Item("fld4b")) > 0 Then
                            ilno += 1
                            cnt16 += 1
                            sr.WriteLine(ilno & "^" & "S16" & "^" & iBHno & "^" & no & "^" & cnt16 & "^" & "16(ii)" & "^" & Format(Val(DTC4.Rows(i).Item("fld4b")), "0.00") & "^" & "")
                        End If
                        If Val(DTC4.Rows(i).Item("fld4c")) > 0 Then
                            ilno += 1
                            cnt16 += 1
                            sr.WriteLine(ilno & "^" & "S16" & "^" & iBHno & "^" & no & "^" & cnt16 & "^" & "16(iii)" & "^" & Format(Val(DTC4.Rows(i).Item("fld4c")), "0.00") & "^" & "")
                        End If
                        ' The year check repeats here, so fld337A never gets its own line before
                        ' 2018.
                        If Val(DTC4.Rows(i).Item("fld337A")) > 0 And gCurrentFinyear >= 2018 Then
                            ilno += 1
                            cnt16 += 1
                            sr.WriteLine(ilno & "^" & "S16" & "^" & iBHno & "^" & no & "^" & cnt16 & "^" & "16(ia)" & "^" & Format(Val(DTC4.Rows(i).Item("fld337A")), "0.00") & "^" & "")
                        End If
                    End If

                    ' C6A lines are numbered from 1 within each employee. The sums are looked up
                    ' by salaryid and may be requested more than once.
                    If SumChapVIANonOthersRevised(salaryid) > 0 Or SumChapVIAOthersRevised(salaryid) > 0 Then 'deductions
                        Dim cnt As Integer
                        Dim tdiamt As Double
                        cnt = 0

                        tdiamt = CDbl(SumChapVIANonOthersRevised(salaryid))
                        ' The 80CCE amount is capped at 100000. For example, a sum of 150000 is
                        ' written as 100000.00.
                        If tdiamt > 100000 Then tdiamt = 100000
                        If tdiamt > 0 Then
                            ilno += 1
                            cnt += 1
                            sr.WriteLine(ilno & "^C6A^" & iBHno & "^" & no & "^" & cnt & "^" & "80CCE" & "^" & Format(tdiamt, "0.00") & "^")
                        End If


                        ' The 80CCF line can appear even when the two sums tested in the outer
                        ' condition are only the ones that let this block run.
                        If SumChapVIACCFRevised(salaryid) > 0 Then
                            ilno += 1
                            cnt += 1
                            sr.WriteLine(ilno & "^C6A^" & iBHno & "^" & no & "^" & cnt & "^" & "80CCF" & "^" & Format(SumChapVIACCFRevised(salaryid), "0.00") & "^")
                        End If

                        If SumChapVIAOthersRevised(salaryid) > 0 Then
                            ilno += 1
                            cnt += 1
                            sr.WriteLine(ilno & "^C6A^" & iBHno & "^" & no & "^" & cnt & "^" & "OTHERS" & "^" & Format(SumChapVIAOthersRevised(salaryid), "0.00") & "^")
                        End If

                    End If

' Skipped A rows jump here, so they write nothing and leave ilno and no unchanged.
nextrec1:
                    count_c = 0
                End If
            Next


        Catch ex As Exception
            ' Lines already written to sr stay in the file when an error stops the method part
            ' way. The error is logged, and a message is shown.
            clsloggerDAL.getErrorMsg(ex)
            ShowMessage("Error in C4 file generation ...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
End Class
