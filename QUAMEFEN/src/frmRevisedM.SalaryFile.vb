' Writes one batch of a caret-separated text file through the writer `sr`, as three kinds of line:
' a BH header line, then SD detail lines, then S16 and C6A sub-lines under each A employee. The
' header comes from the first row of `dtOrg` and from totals over `DTC4`. Rows of `DTC4` flagged
' "D" are written in a first pass and rows flagged "A" in a second. `ilno` (the running line
' number) and `iBHno` (the batch number) are shared form state that carries across calls, and
' `sr`, `dtOrg` and `DTC4` must be ready before the call. `VersionRevised` and `gCurrentFinyear`
' choose the field layout. Option Compare Text makes every `=` and Select Case string match in
' this file case-insensitive.
Option Compare Text
Imports GenerateSelectionQuary.SQLCriteria
Imports DataAccessLayer.ClsDLDataManager
Imports GenerateSelectionQuary
Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm

#Region "Generate 26Q"

    ''' <summary>
    ''' Builds the batch in a fixed order: header, then the D rows, then the A rows with their
    ''' sub-lines. Each line's first field is `Me.ilno`, which is raised just before the write, so
    ''' the number on a line is its position in the file so far. The sub-lines of one A employee
    ''' repeat that employee's batch number and serial number, which ties them to their SD line.
    ''' </summary>
    Private Sub GenrateFile_C4()
        ' Any exception stops generation at the point it happens. The lines already handed to `sr`
        ' stay written, and `ilno` keeps the value it had reached.
        Try

            Dim str1 As String

            If Me.ilno > 0 Then
                Me.ilno += 1
                Me.iBHno += 1

            Else
                Me.iBHno = 0
                Me.ilno += 1
                Me.iBHno += 1
            End If

            ' Resets the per-batch counters before any detail line is written.
            Me.iChallanLineNo = 0
            totamount = 0
            ' Sums `fld8` over every row of `DTC4`, both D and A rows, for the header total. CDbl
            ' raises an error on a null or non-numeric value, and that error ends in the Catch
            ' below. For example, rows of 1000.5 and 2000 give a header amount of "3000.50".
            Dim Drno As Double = 0.0
            For d As Integer = 0 To DTC4.Rows.Count - 1

                Drno = Drno + CDbl(DTC4.Rows(d).Item("fld8"))
            Next

            Dim CompGSTIN As String
            CompGSTIN = String.Empty
            ' An empty GSTIN stays empty. Otherwise it is trimmed before it goes into the header's
            ' GSTIN field. `dtOrg` must hold at least one row, or this line throws.
            If IsDBNull(dtOrg.Rows(0).Item("Gstinno").ToString()) Or dtOrg.Rows(0).Item("Gstinno").ToString = "" Then
                CompGSTIN = ""
            Else

                CompGSTIN = Trim(dtOrg.Rows(0).Item("Gstinno").ToString())
            End If

            ' Picks the header layout by version string. Select Case takes the first Case that
            ' matches, so "2.132", which is in both lists, uses the first layout. A version in
            ' neither list writes no header, but the detail lines below are still written.
            Select Case VersionRevised
                Case "2.128", "2.129", "2.130", "2.132", "3.0", "3.2", "3.3", "3.4", "3.5", "3.6", "3.71", "3.8", "4.4", "5.8"
                    ' The state value from `dtOrg` goes through `Val` and `stt.getstatecode`, and
                    ' PadLeft makes the result at least two characters, so 7 becomes "07". The
                    ' record count is `DTC4.Rows.Count` across all flags, and the amount is the
                    ' `Drno` total with two decimals.
                    sr.WriteLine(Me.ilno & "^BH^" & Me.iBHno & "^" & "^" & gCurrentFormCode & "^C4^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(modCommon.OrgTanrrr) & "^" & Convert.ToString(modCommon.OrgTanrrr) & "^^^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0).Item("OrgName").ToString()) & "^^^^^^^" & stt.getstatecode(Val(Trim(dtOrg.Rows(0).Item("State").ToString()))).ToString.PadLeft(2, "0") & "^^^^^^" & Trim(dtOrg.Rows(0).Item("OrgType").ToString()) & "^^^^^^^^^^^^^^^^^" & CStr(DTC4.Rows.Count) & "^" & Format(CDbl(Drno), "0.00") & "^N^^^^^^^^" & dtOrg.Rows(0).Item("PRPan").ToString & "^^^^^^^^^^" & CompGSTIN & "^^^")

                Case "2.126", "2.132", "2.133", "2.134", "2.135", "2.136", "2.137", "2.138", "2.139", "2.140", "2.154"
                    pan = ""
                    EmplrType = ""
                    ' The organisation PAN value "PANNOTREQD" is replaced by an empty string. Any
                    ' other value is upper-cased.
                    If Convert.ToString(dtOrg.Rows(0).Item("Pan").ToString()).ToUpper() = "PANNOTREQD" Then
                        pan = ""
                    Else
                        pan = Convert.ToString(dtOrg.Rows(0).Item("Pan").ToString()).ToUpper()
                    End If

                    ' Turns the stored organisation type into a single employer code: "A" or "S"
                    ' gives "C", and anything else, empty included, gives "O".
                    str1 = Convert.ToString(dtOrg.Rows(0).Item("OrgType").ToString()).ToUpper()
                    If str1 = "A" OrElse str1 = "S" Then
                        EmplrType = "C"
                    Else
                        EmplrType = "O"
                    End If

                    ' Same header as the other layout, with two differences: the employer code
                    ' replaces the raw `OrgType`, and the state code is padded by IIf only when it
                    ' is one character long ("9" becomes "09"). IIf evaluates all its arguments,
                    ' so `getstatecode` runs for every branch of the test.
                    sr.WriteLine(Me.ilno & "^BH^" & Me.iBHno & "^" & "^" & gCurrentFormCode & "^C4^^" & RegularAckNo & "^" & PreviousAckNo & "^^^" & Convert.ToString(modCommon.OrgTanrrr) & "^" & Convert.ToString(modCommon.OrgTanrrr) & "^^^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^Q" & gCurrentQuarter & "^" & Convert.ToString(dtOrg.Rows(0).Item("OrgName").ToString()) & "^^^^^^^" & IIf(Len(CStr(stt.getstatecode(CStr(Val(Trim(dtOrg.Rows(0).Item("State").ToString())))))) = 1, "0" & CStr(stt.getstatecode(CStr(Val(Trim(dtOrg.Rows(0).Item("State").ToString()))))), stt.getstatecode(CStr(Val(Trim(dtOrg.Rows(0).Item("State").ToString()))))) & "^^^^^^" & EmplrType & "^^^^^^^^^^^^^^^^^" & CStr(DTC4.Rows.Count) & "^" & Format(CDbl(Drno), "0.00") & "^" & "N" & "^^" & "^^^^^^" & dtOrg.Rows(0).Item("PRPan").ToString & "^^^^^^^^^^" & CompGSTIN & "^^^")

                Case Else

            End Select

            ' `idsno` is the employee serial within the batch. In this first pass it comes from
            ' the stored `sd_fvu_sdno` where that is positive, and otherwise counts on from the
            ' previous row.
            Dim idsno As Integer
            idsno = 0
            Dim strSalaryId As String = ""
            Dim strgender As String = ""
            Dim recStatus As String = ""
            ' First pass: only rows whose `RecordFlag1` trims to "D" are written here. The A rows
            ' are skipped and handled by the second loop.
            For idet As Integer = 0 To DTC4.Rows.Count - 1
                Dim iChallanLineNo As Integer
                If Trim(DTC4.Rows(idet).Item("RecordFlag1")).ToUpper = "D" Then
                    strSalaryId = DTC4.Rows(idet).Item("SalaryID")
                    strgender = DTC4.Rows(idet).Item("Gender")

                    ' A D row with a negative `fld8` is skipped entirely. It uses neither a line
                    ' number nor a serial number.
                    If Val(DTC4.Rows(idet).Item("fld8")) >= 0 Then
                        Me.ilno += 1
                        ' A stored serial is reused so the line keeps its existing number. For
                        ' example, a row stored as 4 writes serial 4, and a following row with no
                        ' stored serial writes 5.
                        If Val(DTC4.Rows(idet).Item("sd_fvu_sdno")) > 0 Then
                            idsno = CDbl(DTC4.Rows(idet).Item("sd_fvu_sdno"))
                        Else
                            idsno = idsno + 1
                        End If
                        recStatus = "D"
                        Dim OtherBankIncome As Double
                        OtherBankIncome = Val(Convert.ToString(DTC4.Rows(idet).Item("fld1a"))) + Val(Convert.ToString(DTC4.Rows(idet).Item("fld1b"))) + Val(Convert.ToString(DTC4.Rows(idet).Item("fld1c"))) - Val(Convert.ToString(DTC4.Rows(idet).Item("fld2")))
                        Dim LLData As String = ""

                        ' For the three PAN placeholder values the flag becomes "Y". Otherwise the
                        ' row's own `PanFur` value is taken.
                        If DTC4.Rows(idet).Item("PAN").ToString.ToUpper() = "PANNOTAVBL" Or DTC4.Rows(idet).Item("PAN").ToString.ToUpper() = "PANAPPLIED" Or DTC4.Rows(idet).Item("PAN").ToString.ToUpper = "PANINVALID" Then
                            LLData = "Y"
                        Else
                            LLData = DTC4.Rows(idet).Item("PanFur").ToString
                        End If



                        ' `gCurrentFinyear` is the first calendar year of the financial year,
                        ' because the date logic below runs from 1 April of that year to 31 March
                        ' of the next. The D line repeats `fld8` twice, and the layouts differ
                        ' only in their trailing empty fields.
                        Select Case gCurrentFinyear
                            Case Is >= 2019
                                ' The optional field after the long run of carets tests
                                ' `recStatus`. That variable is "D" in this loop, so the field is
                                ' written empty.
                                sr.WriteLine(Me.ilno & "^SD^" & Me.iBHno & "^" & idsno & "^" & recStatus & "^^^^^^^^^^^^^^" &
                             Format(Val(DTC4.Rows(idet).Item("fld8")), "0.00") & "^" &
                             Format(Val(DTC4.Rows(idet).Item("fld8")), "0.00") &
                             "^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^" & IIf(recStatus = "D", "", IIf(gCurrentFinYear >= 2024, Format(Val(getSalaryAttribute(idet, "Fld388A")), "0.00"), "")) & "^^^^^^^")
                            Case Is > 2009
                                sr.WriteLine(Me.ilno & "^SD^" & Me.iBHno & "^" & idsno & "^" & recStatus & "^^^^^^^^^^^^^^" &
                             Format(Val(DTC4.Rows(idet).Item("fld8")), "0.00") & "^" &
                             Format(Val(DTC4.Rows(idet).Item("fld8")), "0.00") &
                             "^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^")

                            Case Else
                                sr.WriteLine(Me.ilno & "^SD^" & Me.iBHno & "^" & idsno & "^" & recStatus & "^^^^^^^^^^^^^^" &
                                Format(Val(DTC4.Rows(idet).Item("fld8")), "0.00") & "^" &
                                Format(Val(DTC4.Rows(idet).Item("fld8")), "0.00") &
                                "^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^")
                        End Select
                        iChallanLineNo = 0
                    End If
                End If


            Next

            ' Restarts serial numbering for the A rows from the highest `sd_fvu_sdno` already
            ' stored for this organisation and year. If the stored maximum is 12, the first A row
            ' gets 13, the next 14, and so on. This value replaces whatever the D pass left in
            ' `idsno`.
            idsno = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select max(sd_fvu_sdno) from EmployeesalaryDetails where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and  finyear=" & gCurrentFinyear & " "))


            For idet As Integer = 0 To DTC4.Rows.Count - 1

                ' Second pass: every row flagged "A" writes exactly one SD line, because the year
                ' Select Case below has a Case Else. It is then followed by zero or more S16 and
                ' C6A lines.
                If Trim(DTC4.Rows(idet).Item("RecordFlag1")).ToUpper = "A" Then
                    strSalaryId = DTC4.Rows(idet).Item("SalaryID")
                    ' A null `RecState` is replaced by 0 in the DataTable itself, so later readers
                    ' of `DTC4` see 0 as well.
                    If (IsDBNull(DTC4.Rows(idet).Item("RecState"))) Then
                        DTC4.Rows(idet).Item("RecState") = 0
                    End If

                    ' `strgender` is replaced by the category code from `EmpCategoryOption`. That
                    ' code is built from `RecState`, the upper-cased gender, the date of birth and
                    ' the year, and it fills the SD line's category field.
                    strgender = EmpCategoryOption(DTC4.Rows(idet).Item("RecState"), CStr(DTC4.Rows(idet).Item("Gender")).ToUpper, DTC4.Rows(idet).Item("DateofBirth"), gCurrentFinyear)

                    ' Each A row takes the next serial after the current `idsno`, whatever value
                    ' is stored for it. Serials stay consecutive from the stored maximum.
                    Me.ilno += 1
                    If Val(IIf(IsDBNull(DTC4.Rows(idet).Item("sd_fvu_sdno")), 0, DTC4.Rows(idet).Item("sd_fvu_sdno"))) > 0 Then
                        idsno = idsno + 1
                    Else
                        idsno = idsno + 1
                    End If
                    recStatus = "A"
                    Dim dtJoin As String = ""
                    Dim dtEndDate As String = ""
                    ' Uses the joining date only when it is not the 01/01/1900 placeholder and
                    ' lies inside the year. Otherwise it uses 1 April of the year. For year 2023,
                    ' 15/06/2023 is kept and 10/01/2020 becomes 01/04/2023. CDate reads these
                    ' literals in the current culture, so the range is 1 April to 31 March only
                    ' under a day-first date format.
                    If FormatDate_ddmmyyyyRevised(DTC4.Rows(idet).Item("DateofJoining")) <> FormatDate_ddmmyyyyRevised(CDate("01/01/1900")) Then
                        If (CDate(DTC4.Rows(idet).Item("DateofJoining")) >= CDate("01/04/" & gCurrentFinyear) And CDate(DTC4.Rows(idet).Item("DateofJoining")) <= CDate("31/03/" & gCurrentFinyear + 1)) Then
                            dtJoin = FormatDate_ddmmyyyyRevised(DTC4.Rows(idet).Item("DateofJoining"))
                        Else
                            dtJoin = FormatDate_ddmmyyyyRevised(CDate("01/04/" & gCurrentFinyear))
                        End If
                    Else
                        dtJoin = FormatDate_ddmmyyyyRevised(CDate("01/04/" & gCurrentFinyear))
                    End If

                    ' Same rule for the end date. A placeholder date, or one outside the year,
                    ' becomes 31 March of the following calendar year.
                    If FormatDate_ddmmyyyyRevised(DTC4.Rows(idet).Item("RetirementDate")) <> FormatDate_ddmmyyyyRevised(CDate("01/01/1900")) Then
                        If (CDate(DTC4.Rows(idet).Item("RetirementDate")) >= CDate("01/04/" & gCurrentFinyear) And CDate(DTC4.Rows(idet).Item("RetirementDate")) <= CDate("31/03/" & gCurrentFinyear + 1)) Then
                            dtEndDate = FormatDate_ddmmyyyyRevised(DTC4.Rows(idet).Item("RetirementDate"))
                        Else
                            dtEndDate = FormatDate_ddmmyyyyRevised(CDate("31/03/" & gCurrentFinyear + 1))
                        End If
                    Else
                        dtEndDate = FormatDate_ddmmyyyyRevised(CDate("31/03/" & gCurrentFinyear + 1))
                    End If

                    GetSuperAnnuationData(strSalaryId).ToString()
                    Dim OtherBankIncome As Double
                    ' From 2018 the figure is `fld1a`+`fld1b`+`fld1c`. Earlier years also subtract
                    ' `fld2`. For example, 500000+20000+0−50000 gives 470000 before 2018 and
                    ' 520000 from 2018.
                    If gCurrentFinyear > 2017 Then
                        OtherBankIncome = Val(Convert.ToString(DTC4.Rows(idet).Item("fld1a"))) + Val(Convert.ToString(DTC4.Rows(idet).Item("fld1b"))) + Val(Convert.ToString(DTC4.Rows(idet).Item("fld1c")))
                    Else
                        OtherBankIncome = Val(Convert.ToString(DTC4.Rows(idet).Item("fld1a"))) + Val(Convert.ToString(DTC4.Rows(idet).Item("fld1b"))) + Val(Convert.ToString(DTC4.Rows(idet).Item("fld1c"))) - Val(Convert.ToString(DTC4.Rows(idet).Item("fld2")))
                    End If
                    Dim StrPANFur As String
                    StrPANFur = ""
                    ' Fills the PAN flag written near the end of the SD line. The three PAN
                    ' placeholder values force "Y"; any other PAN takes the row's `PanFur` value.
                    If DTC4.Rows(idet).Item("PAN").ToString.ToUpper() = "PANNOTAVBL" Or DTC4.Rows(idet).Item("PAN").ToString.ToUpper() = "PANAPPLIED" Or DTC4.Rows(idet).Item("PAN").ToString.ToUpper = "PANINVALID" Then
                        StrPANFur = "Y"
                    Else
                        StrPANFur = DTC4.Rows(idet).Item("PanFur").ToString
                    End If
                    ' The tax figure written after the tax-deducted field is tax due minus tax
                    ' already deducted. For 2024 and later, with `Fld12` 50000, `ECess` 2000, the
                    ' other charges 0, `TotTaxDed` 40000, `PrvTaxDed` 5000 and `amtDedSuperFund`
                    ' 0, the result is 52000−45000=7000. For 2018–2023, `Fld16` takes the place of
                    ' `TotTaxDed`.
                    Dim amtTax As Double = 0
                    If gCurrentFinyear >= 2024 Then
                        Dim fld13 As Double
                        fld13 = Val(DTC4.Rows(idet).Item("Fld12")) + Val(DTC4.Rows(idet).Item("Surcharge")) + (Val(DTC4.Rows(idet).Item("ECess")) + Val(DTC4.Rows(idet).Item("Shec"))) - Val(DTC4.Rows(idet).Item("Fld13III"))
                        amtTax = fld13 - (Val(DTC4.Rows(idet).Item("TotTaxDed")) + Val(DTC4.Rows(idet).Item("PrvTaxDed")) + amtDedSuperFund)
                    ElseIf gCurrentFinyear > 2017 Then
                        Dim fld13 As Double
                        fld13 = Val(DTC4.Rows(idet).Item("Fld12")) + Val(DTC4.Rows(idet).Item("Surcharge")) + (Val(DTC4.Rows(idet).Item("ECess")) + Val(DTC4.Rows(idet).Item("Shec"))) - Val(DTC4.Rows(idet).Item("Fld13III"))
                        amtTax = fld13 - Val(DTC4.Rows(idet).Item("Fld16")) - (Val(DTC4.Rows(idet).Item("PrvTaxDed")) + amtDedSuperFund)
                    Else
                        ' Before 2018 the figure is `fld17` moved by `amtDedSuperFund`: the amount
                        ' is added when `fld17` is positive and subtracted when it is zero or
                        ' negative.
                        If Val(DTC4.Rows(idet).Item("fld17")) > 0 Then
                            amtTax = Val(DTC4.Rows(idet).Item("fld17")) + amtDedSuperFund
                        Else
                            amtTax = Val(DTC4.Rows(idet).Item("fld17")) - amtDedSuperFund
                        End If
                    End If


                    ' Fills `ChapviaDetailsRevised` with one row per employee and deduction group.
                    ' The columns come in a fixed order: Salid, DeductibleAmtSec, Sec, Order1,
                    ' GrossAmtSec, QualifyingAmtSec. The C6A loop reads positions 1, 2, 4 and 5 of
                    ' that order, so the select list must keep it. The query covers the whole
                    ' organisation, is not filtered by year, and is run again for each A row.
                    If gCurrentFinyear > 2017 Then
                        Dim strChapViaQuery As String = String.Empty
                        ' The outer select renames the union's columns and sorts by salary id and
                        ' then `Order1`. That sort fixes the order of one employee's C6A lines.
                        strChapViaQuery = "Select A.Salaryid as Salid ,A.DeductibleAmt1 As DeductibleAmtSec,A.[section1] As Sec , A.Order1,A.GrossAmt1 As GrossAmtSec,A.QualifyingAmt1 As QualifyingAmtSec From ("
                        ' Branch with `Order1` 0: the 80CCG description, summed per employee, puts
                        ' these rows first.
                        strChapViaQuery = strChapViaQuery & "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1, [Description] As [Section1] , 0 as Order1 ,SUM(GrossAmt) AS GrossAmt1,SUM(QualifyingAmt) AS QualifyingAmt1 "
                        strChapViaQuery = strChapViaQuery & "from EmployeeChapVIADetailsRevised where DeductibleAmt > 0 AND [Section]='Others' "
                        strChapViaQuery = strChapViaQuery & "AND [Description] = 'Deduction under section 80CCG' AND Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' Group by [Salaryid],[Description] "
                        strChapViaQuery = strChapViaQuery & "Union All "
                        ' Branch for sections 80C, 80CCC and 80CCD(1), with `Order1` 2, 3 and 4.
                        ' Here the section, not the description, is returned as the label.
                        strChapViaQuery = strChapViaQuery & "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1,[section] AS [Section1] , IIF([Section]='80C',2,IIF([Section]='80CCC',3,4)) as Order1 ,SUM(GrossAmt) AS GrossAmt1,SUM(QualifyingAmt) AS QualifyingAmt1 "
                        strChapViaQuery = strChapViaQuery & "from EmployeeChapVIADetailsRevised where  DeductibleAmt > 0 AND [Section] in ('80C','80CCC','80CCD(1)') AND Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' Group by [Salaryid], [Section] "
                        strChapViaQuery = strChapViaQuery & "Union All "
                        ' Branch for the listed descriptions: 80CCD(1B) gets 5, the 80CCD(2)
                        ' employer-contribution text gets 6, 80D 7, 80E 8, 80G 9, and the 80TTA
                        ' and 80TTB texts fall through to 10. The doubled quote inside the
                        ' 80CCD(2) text is the SQL escape for its apostrophe.
                        strChapViaQuery = strChapViaQuery & "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1, [Description] As [Section1] , IIF([Description]='Deduction under section 80CCD(1B)',5,IIF([Description]='Any other including 80CCD(2) [Employer''s cont. to NPS]',6,IIF([Description]='Deduction under section 80D',7,IIF([Description]='Deduction under section 80E',8,IIF([Description]='Deduction under section 80G',9,10))))) as Order1 ,SUM(GrossAmt) AS GrossAmt1,SUM(QualifyingAmt) AS QualifyingAmt1 "
                        strChapViaQuery = strChapViaQuery & "from EmployeeChapVIADetailsRevised where DeductibleAmt > 0 "
                        strChapViaQuery = strChapViaQuery & "AND [Description] in ('Any other including 80CCD(2) [Employer''s cont. to NPS]','Deduction under section 80CCD(1B)','Deduction under section 80D','Deduction under section 80E','Deduction under section 80G','Deduction under section 80TTA','Deduction under section 80TTB') AND Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' Group by Salaryid,Description "
                        strChapViaQuery = strChapViaQuery & "Union All "
                        ' Branch with `Order1` 1: all remaining 'Others' descriptions are summed
                        ' into one row labelled 'Others'. That label maps to "OTHERS" in the C6A
                        ' loop.
                        strChapViaQuery = strChapViaQuery & "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1, [Section] As [Section1] , 1 as Order1 ,SUM(GrossAmt) AS GrossAmt1,SUM(QualifyingAmt) AS QualifyingAmt1 "
                        strChapViaQuery = strChapViaQuery & "from EmployeeChapVIADetailsRevised where DeductibleAmt > 0 AND [Section]='Others' "
                        ' Rows described as 80CCF, or with an empty description, match none of the
                        ' four branches, so they never reach the C6A lines for years after 2017.
                        strChapViaQuery = strChapViaQuery & "AND [Description] not in ('Deduction under section 80CCF','Deduction under section 80CCG','Any other including 80CCD(2) [Employer''s cont. to NPS]','Deduction under section 80CCD(1B)','Deduction under section 80D','Deduction under section 80E','Deduction under section 80G','Deduction under section 80TTA','Deduction under section 80TTB','')  AND Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' Group by [Salaryid],[Section] "
                        strChapViaQuery = strChapViaQuery & ") A Order by A.Salaryid,A.Order1 "
                        ChapviaDetailsRevised = DataAccessLayer.ClsDLDataManager.ReturnDT(strChapViaQuery)
                    End If

                    Dim StrQuery As Object = String.Empty
                    ' Loads this employee's allowance rows for the current year. The exemption
                    ' sums below are taken from this table.
                    StrQuery = "Select * from EmployeeAllowancesRevised Where SalaryId='" & Replace(strSalaryId, "'", "''") & "' and finyear=" & gCurrentFinyear & " "

                    ExemptSectionAllowDetails = DataAccessLayer.ClsDLDataManager.ReturnDT(StrQuery)
                    ' One total per exemption text: `d1` travel concession, `g50` gratuity, `g51`
                    ' commuted pension, `g54` leave encashment, `g55` house rent, `g56` other
                    ' section 10 exemptions and `g58` special allowances. With no allowance rows,
                    ' each total stays 0.
                    Dim d1 As Double = 0
                    Dim g50 As Double = 0
                    Dim g51 As Double = 0
                    Dim g54 As Double = 0
                    Dim g55 As Double = 0
                    Dim g56 As Double = 0
                    Dim g57 As Double = 0
                    Dim g58 As Double = 0
                    If (ExemptSectionAllowDetails.Rows.Count > 0) Then

                        Dim dr() As DataRow
                        ' Each total adds up position 5 of `ItemArray` over the matching rows.
                        ' Because the table comes from `Select *`, that is whatever column is
                        ' sixth in `EmployeeAllowancesRevised`. For example, two house-rent rows
                        ' of 60000 and 12000 give `g55` = 72000.
                        dr = ExemptSectionAllowDetails.Select("[Salaryid]='" & strSalaryId & "' and [Finyear]=" & gCurrentFinyear & " and [ExemptSection]='Travel concession or assistance under section 10(5)' ")
                        If dr.Length > 0 Then
                            For iP As Integer = 0 To dr.Length - 1
                                d1 += Val(dr(iP).ItemArray(5))
                            Next
                        End If
                        Dim dr1() As DataRow
                        dr1 = ExemptSectionAllowDetails.Select("[Salaryid]='" & strSalaryId & "' and Finyear=" & gCurrentFinyear & " and ExemptSection='Death cum retirement gratuity under section 10(10)' ")
                        If dr1.Length > 0 Then
                            For iP As Integer = 0 To dr1.Length - 1
                                g50 += Val(dr1(iP).ItemArray(5))
                            Next
                        End If
                        Dim dr2() As DataRow
                        dr2 = ExemptSectionAllowDetails.Select("[Salaryid]='" & strSalaryId & "' and Finyear=" & gCurrentFinyear & " and ExemptSection='Commuted value of pension under section 10(10A)' ")
                        If dr2.Length > 0 Then
                            For iP As Integer = 0 To dr2.Length - 1
                                g51 += Val(dr2(iP).ItemArray(5))
                            Next
                        End If
                        Dim dr3() As DataRow
                        dr3 = ExemptSectionAllowDetails.Select("[Salaryid]='" & strSalaryId & "' and Finyear=" & gCurrentFinyear & " and ExemptSection='Cash equivalent of leave salary encashment under section 10(10AA)' ")
                        If dr3.Length > 0 Then
                            For iP As Integer = 0 To dr3.Length - 1
                                g54 += Val(dr3(iP).ItemArray(5))
                            Next
                        End If
                        Dim dr4() As DataRow
                        dr4 = ExemptSectionAllowDetails.Select("[Salaryid]='" & strSalaryId & "' and Finyear=" & gCurrentFinyear & " and ExemptSection='House rent allowance under section 10(13A)' ")
                        If dr4.Length > 0 Then
                            For iP As Integer = 0 To dr4.Length - 1
                                g55 += Val(dr4(iP).ItemArray(5))
                            Next
                        End If
                        Dim dr5() As DataRow
                        dr5 = ExemptSectionAllowDetails.Select("[Salaryid]='" & strSalaryId & "' and Finyear=" & gCurrentFinyear & " and ExemptSection='Amount of any other exemption under section 10' ")
                        If dr5.Length > 0 Then
                            For iP As Integer = 0 To dr5.Length - 1
                                g56 += Val(dr5(iP).ItemArray(5))
                            Next
                        End If
                        Dim dr6() As DataRow
                        dr6 = ExemptSectionAllowDetails.Select("[Salaryid]='" & strSalaryId & "' and Finyear=" & gCurrentFinyear & " and ExemptSection='Other special allowances under section 10(14)' ")
                        If dr6.Length > 0 Then
                            For iP As Integer = 0 To dr6.Length - 1
                                g58 += Val(dr6(iP).ItemArray(5))
                            Next
                        End If
                    End If

                    ' Picks the A-row SD layout by year: 2024 onward, 2020–2023, 2018–2019 or
                    ' earlier. The first `Is` case that holds wins, so the branches are tested
                    ' from the newest year down.
                    Select Case gCurrentFinyear
                        Case Is >= 2024
                            Dim strregime115BAC As String
                            ' The regime flag read for this row is inverted here. A stored "N"
                            ' becomes "Y", and "Y" or any other value becomes "N". The inverted
                            ' value is both written and used to blank fields below.
                            strregime115BAC = getSalaryAttribute(idet, "regime115BAC")
                            If gCurrentFinYear >= 2023 Then
                                strregime115BAC = IIf(strregime115BAC = "N", "Y", "N")

                            End If
                            ' Main points of this layout: gross is `OtherBankIncome` plus
                            ' `PrvEmpAmt`. The standard-deduction field adds `fld4b`, `fld4c` and
                            ' `Fld337A`. Tax on income adds `Rebate87A` back to `fld12`. Tax
                            ' deducted is `TotTaxDed`+`amtDedSuperFund`+`PrvTaxDed`. The deduction
                            ' total is capped at 150000. The landlord, lender and superannuation
                            ' texts are appended with no separator added here. When the inverted
                            ' flag is "N", the travel-concession and house-rent fields are left
                            ' empty. The final optional field holds `Fld388A`.
                            sr.WriteLine(Me.ilno & "^SD^" & Me.iBHno & "^" & idsno & "^" & recStatus & "^^" & DTC4.Rows(idet).Item("PAN").ToString & "^^" & DTC4.Rows(idet).Item("FirstName").ToString.ToUpper & "^" & strgender & "^" & dtJoin & "^" & dtEndDate & "^" & Format(OtherBankIncome + Val(CheckNumericValue(DTC4.Rows(idet).Item("PrvEmpAmt"))), "0.00") &
                                        "^^" & CountSECTION16(idet) & "^" & Format(Val(DTC4.Rows(idet).Item("fld4b")) + Val(DTC4.Rows(idet).Item("fld4c")) + IIf(gCurrentFinyear > 2017, Val(DTC4.Rows(idet).Item("Fld337A")), 0), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld6")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("HPIncome")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld8")), "0.00") & "^" & "" & "^" &
                                        Format(IIf(gCurrentFinyear > 2017, Me(strSalaryId), countChapVIARevised(strSalaryId)), "0") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld10")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld11")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld12")) + Val(DTC4.Rows(idet).Item("Rebate87A")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("surcharge")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("ECess")) + Val(DTC4.Rows(idet).Item("Shec")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld13III")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld15")), "0.00") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(DTC4.Rows(idet).Item("TotTaxDed")) + amtDedSuperFund + Val(DTC4.Rows(idet).Item("PrvTaxDed")), "0.00"), Format(Val(DTC4.Rows(idet).Item("Fld16")), "0.00")) & "^" &
                                        Format(Val(amtTax), "0.00") & "^" &
                                        Format(IIf(Val(SumChapVIANonOthers2018Revised(strSalaryId)) > 150000, 150000, Val(SumChapVIANonOthers2018Revised(strSalaryId))), "0.00") & "^" & "" & "^" &
                                        "" & "^" & IIf(gCurrentFinyear >= 2013, Format(OtherBankIncome, "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(CheckNumericValue(DTC4.Rows(idet).Item("PrvEmpAmt"))), "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(DTC4.Rows(idet).Item("TotTaxDed")) - Val(DTC4.Rows(idet).Item("Fld388A")), "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(DTC4.Rows(idet).Item("PrvTaxDed")), "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, StrPANFur, "") & "^" & GetLandlordData(strSalaryId).ToString & _
                                        GetLenderData(strSalaryId).ToString & _
                                        GetSuperAnnuationData(strSalaryId).ToString & Format(Val(DTC4.Rows(idet).Item("fLD1a")), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("fLD1b")), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("fLD1c")), "0.00") & "^" & IIf(gCurrentFinyear >= 2023, IIf(strregime115BAC = "N", "", Format(Val(d1), "0.00")), IIf(Val(d1) > 0, Format(Val(d1), "0.00"), IIf(strregime115BAC = "Y", "", "0.00"))) & "^" & Format(Val(g50), "0.00") & "^" & Format(Val(g51), "0.00") & "^" & Format(Val(g54), "0.00") & "^" & IIf(gCurrentFinyear >= 2023, IIf(strregime115BAC = "N", "", Format(Val(g55), "0.00")), IIf(Val(g55) > 0, Format(Val(g55), "0.00"), IIf(strregime115BAC = "Y", "", "0.00"))) & "^" & Format(Val(g56), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("fLD2")), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("OtherSource1922B")), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("Rebate87A")), "0.00") & "^" & strregime115BAC & "^" & IIf(gCurrentFinyear >= 2023, Format(g58, "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2024, Format(Val(getSalaryAttribute(idet, "Fld388A")), "0.00"), "") & "^^^^^^^")
                        Case Is >= 2020
                            Dim strregime115BAC As String
                            ' The flag is inverted only for 2023 in this range. For 2020–2022 the
                            ' stored value is used directly: a zero travel or house-rent amount is
                            ' written as empty when the flag is "Y", and as "0.00" otherwise.
                            strregime115BAC = getSalaryAttribute(idet, "regime115BAC")
                            If gCurrentFinYear >= 2023 Then
                                strregime115BAC = IIf(strregime115BAC = "N", "Y", "N")

                            End If

                            Dim green115bac As Double

                            ' Reading `Fld388A` directly throws if the column is absent or if the
                            ' value cannot be converted to Double, and in either case 0 is used.
                            ' The value is subtracted from `TotTaxDed` in the current-employer tax
                            ' field.
                            Try
                                green115bac = DTC4.Rows(idet).Item("Fld388A")
                            Catch ex As Exception
                                green115bac = 0
                            End Try


                            ' Matches the 2024 layout except in two places. The tax-deducted field
                            ' leaves out `PrvTaxDed`, and the last optional field is empty,
                            ' because the year in this branch is below 2024.
                            sr.WriteLine(Me.ilno & "^SD^" & Me.iBHno & "^" & idsno & "^" & recStatus & "^^" & DTC4.Rows(idet).Item("PAN").ToString & "^^" & DTC4.Rows(idet).Item("FirstName").ToString.ToUpper & "^" & strgender & "^" & dtJoin & "^" & dtEndDate & "^" & Format(OtherBankIncome + Val(CheckNumericValue(DTC4.Rows(idet).Item("PrvEmpAmt"))), "0.00") &
                                        "^^" & CountSECTION16(idet) & "^" & Format(Val(DTC4.Rows(idet).Item("fld4b")) + Val(DTC4.Rows(idet).Item("fld4c")) + IIf(gCurrentFinyear > 2017, Val(DTC4.Rows(idet).Item("Fld337A")), 0), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld6")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("HPIncome")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld8")), "0.00") & "^" & "" & "^" &
                                        Format(IIf(gCurrentFinyear > 2017, Me(strSalaryId), countChapVIARevised(strSalaryId)), "0") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld10")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld11")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld12")) + Val(DTC4.Rows(idet).Item("Rebate87A")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("surcharge")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("ECess")) + Val(DTC4.Rows(idet).Item("Shec")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld13III")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld15")), "0.00") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(DTC4.Rows(idet).Item("TotTaxDed")) + amtDedSuperFund, "0.00"), Format(Val(DTC4.Rows(idet).Item("Fld16")), "0.00")) & "^" &
                                        Format(Val(amtTax), "0.00") & "^" &
                                        Format(IIf(Val(SumChapVIANonOthers2018Revised(strSalaryId)) > 150000, 150000, Val(SumChapVIANonOthers2018Revised(strSalaryId))), "0.00") & "^" & "" & "^" &
                                        "" & "^" & IIf(gCurrentFinyear >= 2013, Format(OtherBankIncome, "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(CheckNumericValue(DTC4.Rows(idet).Item("PrvEmpAmt"))), "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(DTC4.Rows(idet).Item("TotTaxDed")) - Val(green115bac), "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(DTC4.Rows(idet).Item("PrvTaxDed")), "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, StrPANFur, "") & "^" & GetLandlordData(strSalaryId).ToString & _
                                        GetLenderData(strSalaryId).ToString & _
                                        GetSuperAnnuationData(strSalaryId).ToString & Format(Val(DTC4.Rows(idet).Item("fLD1a")), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("fLD1b")), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("fLD1c")), "0.00") & "^" & IIf(gCurrentFinyear >= 2023, IIf(strregime115BAC = "N", "", Format(Val(d1), "0.00")), IIf(Val(d1) > 0, Format(Val(d1), "0.00"), IIf(strregime115BAC = "Y", "", "0.00"))) & "^" & Format(Val(g50), "0.00") & "^" & Format(Val(g51), "0.00") & "^" & Format(Val(g54), "0.00") & "^" & IIf(gCurrentFinyear >= 2023, IIf(strregime115BAC = "N", "", Format(Val(g55), "0.00")), IIf(Val(g55) > 0, Format(Val(g55), "0.00"), IIf(strregime115BAC = "Y", "", "0.00"))) & "^" & Format(Val(g56), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("fLD2")), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("OtherSource1922B")), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("Rebate87A")), "0.00") & "^" & strregime115BAC & "^" & IIf(gCurrentFinyear >= 2023, Format(g58, "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2024, Format(Val(getSalaryAttribute(idet, "Fld388A")), "0.00"), "") & "^^^^^^^")

                        Case Is >= 2018
                            ' `LowCode` counts how many of `fld4b`, `fld4c` and `Fld337A` are
                            ' positive, from 0 to 3. That count is written in place of the
                            ' `CountSECTION16` result used by the newer layouts.
                            Dim LowCode As Short = 0
                            If Val(DTC4.Rows(idet).Item("fld4b")) > 0 Then
                                LowCode = LowCode + 1
                            End If
                            If Val(DTC4.Rows(idet).Item("fld4c")) > 0 Then
                                LowCode = LowCode + 1
                            End If
                            If Val(DTC4.Rows(idet).Item("Fld337A")) > 0 Then
                                LowCode = LowCode + 1
                            End If
                            ' Here the current-employer tax field is `TotTaxDed` minus
                            ' `PrvTaxDed`. All exemption totals are written with two decimals,
                            ' including zeros. The regime-related fields at the end are left
                            ' empty.
                            sr.WriteLine(Me.ilno & "^SD^" & Me.iBHno & "^" & idsno & "^" & recStatus & "^^" & DTC4.Rows(idet).Item("PAN").ToString & "^^" & DTC4.Rows(idet).Item("FirstName").ToString.ToUpper & "^" & strgender & "^" & dtJoin & "^" & dtEndDate & "^" & Format(OtherBankIncome + Val(CheckNumericValue(DTC4.Rows(idet).Item("PrvEmpAmt"))), "0.00") &
                                        "^^" & LowCode & "^" & Format(Val(DTC4.Rows(idet).Item("fld4b")) + Val(DTC4.Rows(idet).Item("fld4c")) + IIf(gCurrentFinyear > 2017, Val(DTC4.Rows(idet).Item("Fld337A")), 0), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld6")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("HPIncome")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld8")), "0.00") & "^" & "" & "^" &
                                        Format(IIf(gCurrentFinyear > 2017, Me(strSalaryId), countChapVIARevised(strSalaryId)), "0") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld10")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld11")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld12")) + Val(DTC4.Rows(idet).Item("Rebate87A")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("surcharge")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("ECess")) + Val(DTC4.Rows(idet).Item("Shec")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld13III")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld15")), "0.00") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(DTC4.Rows(idet).Item("TotTaxDed")) + amtDedSuperFund, "0.00"), Format(Val(DTC4.Rows(idet).Item("Fld16")), "0.00")) & "^" &
                                        Format(Val(amtTax), "0.00") & "^" &
                                        Format(IIf(Val(SumChapVIANonOthers2018Revised(strSalaryId)) > 150000, 150000, Val(SumChapVIANonOthers2018Revised(strSalaryId))), "0.00") & "^" & "" & "^" &
                                         "" & "^" & IIf(gCurrentFinyear >= 2013, Format(OtherBankIncome, "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(CheckNumericValue(DTC4.Rows(idet).Item("PrvEmpAmt"))), "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(DTC4.Rows(idet).Item("TotTaxDed")) - Val(DTC4.Rows(idet).Item("PrvTaxDed")), "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(DTC4.Rows(idet).Item("PrvTaxDed")), "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, StrPANFur, "") & "^" & GetLandlordData(strSalaryId).ToString & _
                                          GetLenderData(strSalaryId).ToString & _
                                        GetSuperAnnuationData(strSalaryId).ToString & Format(Val(DTC4.Rows(idet).Item("fLD1a")), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("fLD1b")), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("fLD1c")), "0.00") & "^" & Format(Val(d1), "0.00") & "^" & Format(Val(g50), "0.00") & "^" & Format(Val(g51), "0.00") & "^" & Format(Val(g54), "0.00") & "^" & Format(Val(g55), "0.00") & "^" & Format(Val(g56), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("fLD2")), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("OtherSource1922B")), "0.00") & "^" & Format(Val(DTC4.Rows(idet).Item("Rebate87A")), "0.00") & "^^" & "^^^^^^^^")
                        Case Else
                            ' The oldest layout differs in several fields. It writes `fld7` where
                            ' the newer ones write `HPIncome`. It uses `countChapVIARevised` for
                            ' the deduction count and subtracts `Rebate87A` from `fld12` instead
                            ' of adding it. It wraps the tax columns in `CheckNumericValue`. In
                            ' place of the exemption breakdown it writes only empty fields.
                            Dim LowCode As Short = 0
                            If Val(DTC4.Rows(idet).Item("fld4b")) > 0 Then
                                LowCode = LowCode + 1
                            End If
                            If Val(DTC4.Rows(idet).Item("fld4c")) > 0 Then
                                LowCode = LowCode + 1
                            End If
                            If Val(DTC4.Rows(idet).Item("Fld337A")) > 0 Then
                                LowCode = LowCode + 1
                            End If
                            sr.WriteLine(Me.ilno & "^SD^" & Me.iBHno & "^" & idsno & "^" & recStatus & "^^" & DTC4.Rows(idet).Item("PAN").ToString & "^^" & DTC4.Rows(idet).Item("FirstName").ToString.ToUpper & "^" & strgender & "^" & dtJoin & "^" & dtEndDate & "^" & Format(OtherBankIncome + Val(CheckNumericValue(DTC4.Rows(idet).Item("PrvEmpAmt"))), "0.00") &
                                        "^^" & LowCode & "^" & Format(Val(DTC4.Rows(idet).Item("fld4b")) + Val(DTC4.Rows(idet).Item("fld4c")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld6")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld7")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld8")), "0.00") & "^" & "" & "^" &
                                        Format(countChapVIARevised(strSalaryId), "0") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld10")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld11")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld12")) - Val(CheckNumericValue(DTC4.Rows(idet).Item("Rebate87A"))), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("surcharge")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("ECess")) + Val(DTC4.Rows(idet).Item("Shec")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld13III")), "0.00") & "^" &
                                        Format(Val(DTC4.Rows(idet).Item("fld15")), "0.00") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(CheckNumericValue(DTC4.Rows(idet).Item("TotTaxDed"))) + amtDedSuperFund, "0.00"), Format(Val(DTC4.Rows(idet).Item("Fld16")), "0.00")) & "^" &
                                        Format(Val(amtTax), "0.00") & "^" & "" & "^" & "" & "^" &
                                        "" & "^" & IIf(gCurrentFinyear >= 2013, Format(OtherBankIncome, "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(CheckNumericValue(DTC4.Rows(idet).Item("PrvEmpAmt"))), "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(CheckNumericValue(DTC4.Rows(idet).Item("TotTaxDed"))) - Val(CheckNumericValue(DTC4.Rows(idet).Item("PrvTaxDed"))), "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, Format(Val(CheckNumericValue(DTC4.Rows(idet).Item("PrvTaxDed"))), "0.00"), "") & "^" & IIf(gCurrentFinyear >= 2013, StrPANFur, "") & "^" & GetLandlordData(strSalaryId).ToString & _
                                          GetLenderData(strSalaryId).ToString & _
                                          GetSuperAnnuationData(strSalaryId).ToString & _
                                          "^^^^^^^^^^^^^" & "^^^^^^^^")
                    End Select

                    Dim ifchapVialine As Integer = 0
                    If (Val(DTC4.Rows(idet).Item("fld4b")) + Val(DTC4.Rows(idet).Item("fld4c")) + Val(DTC4.Rows(idet).Item("fld337A")) > 0) Then
                        If Val(DTC4.Rows(idet).Item("fld4b")) > 0 Then

                            Me.ilno += 1

                            ifchapVialine = ifchapVialine + 1
                            sr.WriteLine(Me.ilno & "^S16^" & Me.iBHno & "^" & idsno & "^" & ifchapVialine & "^16(ii)^" & Format(Val(DTC4.Rows(idet).Item("fld4b")), "0.00") & "^")

                        End If

                        If Val(DTC4.Rows(idet).Item("fld4c")) > 0 Then

                            Me.ilno += 1

                            ifchapVialine = ifchapVialine + 1
                            sr.WriteLine(Me.ilno & "^S16^" & Me.iBHno & "^" & idsno & "^" & ifchapVialine & "^16(iii)^" & Format(Val(DTC4.Rows(idet).Item("fld4c")), "0.00") & "^")

                        End If
                        If gCurrentFinyear > 2017 Then
                            If Val(DTC4.Rows(idet).Item("fld337A")) > 0 Then

                                Me.ilno += 1

                                ifchapVialine = ifchapVialine + 1
                                sr.WriteLine(Me.ilno & "^S16^" & Me.iBHno & "^" & idsno & "^" & ifchapVialine & "^" & "16(ia)" & "^" & Format(Val(DTC4.Rows(idet).Item("fld337A")), "0.00") & "^")

                            End If
                        End If

                    End If

                    ' C6A lines list the employee's deductions. After 2017 they come from the
                    ' `ChapviaDetailsRevised` rows of this salary id, taken in `Order1` order.
                    ' Earlier years use the summary totals in the Case Else.
                    Select Case gCurrentFinyear
                        Case Is > 2017
                            Dim IfChapViaHInc As Integer = 0
                            Dim dt4 As DataRow()
                            dt4 = ChapviaDetailsRevised.[Select]("[Salid]='" & strSalaryId & "'")
                            If (dt4.Length > 0) Then

                                For ir4 As Integer = 0 To dt4.Length - 1
                                    Dim strsection1 As String = ""
                                    ' Position 2 is the Sec label produced by the union query: a
                                    ' section code or a full description. Because of Option
                                    ' Compare Text, the matches below ignore case.
                                    Dim straSec1 As Object = dt4(ir4).ItemArray(2)
                                    If (straSec1 = "80C") Then
                                        strsection1 = "80C"
                                    ElseIf (straSec1 = "80CCC") Then
                                        strsection1 = "80CCC"
                                    ElseIf (straSec1 = "80CCD(1)") Then
                                        strsection1 = "80CCD(1)"
                                    ElseIf (straSec1 = "Any other including 80CCD(2) [Employer's cont. to NPS]") Then
                                        strsection1 = "80CCD(2)"
                                    ElseIf (straSec1 = "Deduction under section 80CCD(1B)") Then
                                        strsection1 = "80CCD(1B)"
                                    ElseIf (straSec1 = "Deduction under section 80D") Then
                                        strsection1 = "80D"
                                    ElseIf (straSec1 = "Deduction under section 80E") Then
                                        strsection1 = "80E"
                                    ElseIf (straSec1 = "Deduction under section 80G") Then
                                        strsection1 = "80G"
                                    ElseIf (straSec1 = "Deduction under section 80TTA") OrElse (straSec1 = "Deduction under section 80TTB") Then
                                        strsection1 = "80TTA"
                                    ElseIf (straSec1 = "Deduction under section 80CCG") Then
                                        strsection1 = "80CCG"
                                    ElseIf (straSec1 = "Deduction under section 80CCH (Agnipath Scheme)") Then
                                        strsection1 = "80CCH"
                                    ElseIf (straSec1 = "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)") Then
                                        strsection1 = "80CCH(1)"
                                    Else
                                        strsection1 = "OTHERS"
                                    End If

                                    If (strsection1.Length > 0) Then
                                        Me.ilno += 1

                                        IfChapViaHInc = IfChapViaHInc + 1
                                        ' Fields are the running number, the code, the deductible
                                        ' amount (position 1) and the gross amount (position 4,
                                        ' left empty for 80CCG). The qualifying amount (position
                                        ' 5) is written only for 80G, 80TTA and OTHERS. For
                                        ' example, an 80D row with 25000 deductible and 30000
                                        ' gross ends "^80D^25000.00^30000.00^^".
                                        sr.WriteLine(Me.ilno & "^C6A^" & Me.iBHno & "^" & idsno & "^" & IfChapViaHInc & "^" & strsection1 & "^" & Format(Val(dt4(ir4).ItemArray(1)), "0.00") & "^" & IIf(strsection1 = "80CCG", "", Format(Val(dt4(ir4).ItemArray(4)), "0.00")) & "^" & IIf(((strsection1 = "80G") Or (strsection1 = "80TTA") Or (strsection1 = "OTHERS")), Format(Val(dt4(ir4).ItemArray(5)), "0.00"), "") & "^")
                                    End If
                                Next

                            End If
                        Case Else
                            ' Before 2018, C6A lines are written only when there is a non-Others
                            ' sum or an Others sum. Each line that is written takes the next
                            ' `intNo`, so when the first sum is zero the OTHERS line is numbered
                            ' 1.
                            If SumChapVIANonOthersRevised(strSalaryId) > 0 Or SumChapVIAOthersRevised(strSalaryId) > 0 Then
                                Dim intNo As Integer = 0
                                Dim dbChapviaAmount As Double = SumChapVIANonOthersRevised(strSalaryId)
                                ' The non-Others sum is capped at 150000 from 2014 and at 100000
                                ' before that. For example, 180000 in 2015 is written as 150000.00
                                ' under "80CCE", and a sum of zero writes no 80CCE line.
                                If gCurrentFinyear >= 2014 Then
                                    If dbChapviaAmount > 150000 Then
                                        dbChapviaAmount = 150000
                                    End If
                                Else
                                    If dbChapviaAmount > 100000 Then
                                        dbChapviaAmount = 100000
                                    End If
                                End If

                                If (dbChapviaAmount > 0) Then
                                    Me.ilno += 1
                                    intNo = intNo + 1
                                    sr.WriteLine(Me.ilno & "^C6A^" & Me.iBHno & "^" & idsno & "^" & intNo & "^" & "80CCE" & "^" & Format(CDbl(dbChapviaAmount), "0.00") & "^" & "" & "^" & "" & "^")
                                End If

                                ' 80CCF and Others each get their own line when their sum is
                                ' positive. Each line takes the next `ilno` and `intNo` after the
                                ' 80CCE line.
                                If SumChapVIACCFRevised(strSalaryId) > 0 Then
                                    Me.ilno += 1
                                    intNo = intNo + 1
                                    sr.WriteLine(Me.ilno & "^C6A^" & Me.iBHno & "^" & idsno & "^" & intNo & "^" & "80CCF" & "^" & Format(SumChapVIACCFRevised(strSalaryId), "0.00") & "^" & "" & "^" & "" & "^")
                                End If

                                If SumChapVIAOthersRevised(strSalaryId) > 0 Then
                                    Me.ilno += 1
                                    intNo = intNo + 1
                                    sr.WriteLine(Me.ilno & "^C6A^" & Me.iBHno & "^" & idsno & "^" & intNo & "^" & "OTHERS" & "^" & Format(SumChapVIAOthersRevised(strSalaryId), "0.00") & "^" & "" & "^" & "" & "^")
                                End If
                            End If
                    End Select


                End If
            Next

        Catch ex As Exception

            ' The exception is logged and a message box is shown, but it is not rethrown. The
            ' caller goes on after a partly written batch, with `ilno` and `iBHno` left where the
            ' failure happened.
            DataAccessLayer.clsloggerDAL.getErrorMsg(ex)
            ShowMessage("Error in C4 file generation ...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

#End Region
End Class
