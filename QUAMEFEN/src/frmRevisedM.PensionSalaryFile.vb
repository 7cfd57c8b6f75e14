' Writes one batch of a caret-delimited statement to the already open writer sr, using the rows of
' DTC4P and the organisation row in dtOrg. First comes a BH header whose layout depends on
' VersionRevised, then detail lines for rows flagged D, then, for rows flagged A, a 94P line
' followed by P16 and P6A sub-lines. Every line begins with the shared running counter ilno and
' carries the batch number iBHno, so both must still hold what any earlier batch left in them. For
' A rows, sChalanNo ties each 94P line to its P16 and P6A lines. Option Compare Text makes every
' string = comparison in this file ignore case, including the RecordFlag1 and section-name tests.
Option Compare Text

Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm

#Region "C4P File Generation"

    ''''''''''''Generate C4P File 
    Private Sub GenrateFile_C4Penson()
        'BH ^ C4P
        Try
        Dim old94PEmpno As Integer
        Dim sGender, Flag94Q, sEmpPanFur As String
        Dim totempno As Integer
        Dim retFvuno As Integer
        Dim prevpanfur, Salid, sBankType As String
        Dim Inv, Form3CB, Frm10BAForm5, Frm10BAForm5Old As Boolean
        Dim claim80GGA As String
        Dim pans, para94p, For94payeecode, Emplpans, FvuValidVersion, strFvuVersion As String
        Dim EaTotalVIANonOthers, EaTotalVIAOthers, EaTotalVIACCF As Double
        Dim TotChapVIA As Double
        Dim totchapvi1, sd_fvu_sdno_Count2 As Integer
        Dim DeductibleAmtSec, Grossamount, QualifyingAmount As Double
        Dim section1 As String
        Dim ChapVIARevised() As DataRow
        Dim tot94pchp, tot94pchp1, totchapvi As Integer
        Dim Filter As String
        Dim DTRevised As DataTable
        Dim ds1 As DataSet
        Dim sOrder1 As String
        Dim para10: Dim BuildingName As String = String.Empty
        Dim TotalDedSalary As Double = 0
        Dim DueDateOfTDSDeduc As DateTime
        Dim sTypeED As String

        Dim Flag192=""
        Dim Exempt10 As Double
        Dim sChalanSerialNo As String
        Dim temp_emplno As Integer
        Dim paraE11 As String
        Dim passFieldValue As String
        Dim paraZ As String
        Dim passFieldValue1, passFieldValue2 As String
        Dim paraZ1, paraZ2 As String
        Dim tool As String
        Dim dDebitDate As DateTime
        Dim ETDS, totaltds As Double
        Dim SalaryRegime As String

        Dim chapterAmount As Double

        ' A positive ilno means lines have already been written, so numbering carries on and the
        ' batch number goes up by one. Otherwise both counters start fresh. For example, a first
        ' call gives ilno=1 and iBHno=1, while a later call entered with ilno=57 and iBHno=1 gives
        ' 58 and 2.
        If ilno > 0 Then
            ilno += 1 : iBHno += 1
        Else
            iBHno = 0 : ilno += 1 : iBHno += 1
        End If

        ' Resets the shared challan counter and running amount at the start of each batch, so
        ' values from an earlier batch do not carry into this one.
        iChallanLineNo = 0

        totamount = 0
        Dim finyear As Integer = gCurrentFinyear

        Dim TotalTDS94P As Double
        TotalTDS94P = 0
        ' The header total adds fld8 over every row of DTC4P, whatever its RecordFlag1. CDbl
        ' throws on a DBNull fld8, and the outer Catch then ends the batch. Rows 1200.5 and 800
        ' give a total of 2000.50 in the header.
        For i = 0 To DTC4P.Rows.Count - 1
            TotalTDS94P = TotalTDS94P + CDbl(DTC4P.Rows(i)("fld8"))
        Next
        Emplpans = String.Empty

        ' Emplpans ends up as the trimmed Gstinno, or as an empty field when the column text is
        ' blank.
        If (IsDBNull(dtOrg.Rows(0)("Gstinno").ToString)) Or dtOrg.Rows(0)("Gstinno").ToString() = "" Then
            Emplpans = ""
        Else
            Emplpans = Trim(dtOrg.Rows(0)("Gstinno").ToString())
        End If


        FvuValidVersion = VersionRevised
        ' The version picks one of two BH layouts. "2.132" also appears in the second list, but
        ' this test runs first and takes it. A version in neither list writes no BH line at all,
        ' yet the detail loops below still run.
        If FvuValidVersion = "2.128" OrElse FvuValidVersion = "2.129" OrElse FvuValidVersion = "2.130" OrElse FvuValidVersion = "2.132" _
           OrElse FvuValidVersion = "3.0" OrElse FvuValidVersion = "3.2" OrElse FvuValidVersion = "3.3" OrElse FvuValidVersion = "3.4" _
               OrElse FvuValidVersion = "3.5" OrElse FvuValidVersion = "3.6" OrElse FvuValidVersion = "3.71" OrElse FvuValidVersion = "3.8" _
           OrElse FvuValidVersion = "4.4" OrElse FvuValidVersion = "5.8" Then

            ' In this layout the row count and the fld8 total close the record, after Emplpans.
            ' The state code is padded to two digits, so a code of "9" is written as "09".
            sr.WriteLine((ilno & "" & "^" & "BH" & "^" & iBHno & "^" & "" & "" _
            & "^" & gCurrentFormCode & "" & "^" & "C6" & "" & "^" & "" & "" _
            & "^" & RegularAckNo & "" _
            & "^" & PreviousAckNo & "" & "^" & "" & "" & "^" & "" & "" & "^" & OrgTanrrr & "" & "" _
            & "^" & OrgTanrrr & "" _
            & "^" & "" & "" & "^" & "" & "" & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^" & "Q" & gCurrentQuarter & "" _
            & "^" & dtOrg.Rows(0)("OrgName").ToString & "" _
            & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" _
            & IIf(Len(stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString())))) = 1, "0" & stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString()))), stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString())))) & "" _
            & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & Trim(dtOrg.Rows(0)("OrgType").ToString()) _
            & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" _
            & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" _
            & "^" & "" & "^" & "" & "^" & "N" & "^" & "" & "^" & "" _
            & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" _
            & "^" & dtOrg.Rows(0)("PRPan").ToString() & "" _
            & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "" _
            & "^" & Emplpans & "" & "^" & DTC4P.Rows.Count & "" & "^" & Format(TotalTDS94P, "0.00") & "^"))
        Else
            ' This layout puts the row count and the fld8 total before the "N" flag instead of at
            ' the end, and writes a derived employer type in place of the raw OrgType.
            If FvuValidVersion = "2.126" OrElse FvuValidVersion = "2.132" OrElse FvuValidVersion = "2.133" OrElse FvuValidVersion = "2.134" _
                OrElse FvuValidVersion = "2.135" OrElse FvuValidVersion = "2.136" OrElse FvuValidVersion = "2.137" OrElse FvuValidVersion = "2.138" _
                OrElse FvuValidVersion = "2.139" OrElse FvuValidVersion = "2.140" OrElse FvuValidVersion = "2.154" Then

                pan = ""
                Dim employerType As String = String.Empty
                EmplrType = ""
                ' Upper-casing first means "pannotreqd" in any case also leaves pan empty.
                If Convert.ToString(dtOrg.Rows(0)("Pan").ToString()).ToUpper = "PANNOTREQD" Then
                    pan = ""
                Else
                    pan = Convert.ToString(dtOrg.Rows(0)("Pan").ToString()).ToUpper
                End If
                employerType = Convert.ToString(dtOrg.Rows(0)("OrgType").ToString()).ToUpper
                ' OrgType A or S is written as "C" and anything else, including an empty value, as
                ' "O". The value is upper-cased first, so "a" counts as A.
                If employerType = "A" OrElse employerType = "S" Then
                    EmplrType = "C"
                Else
                    EmplrType = "O"
                End If
                sr.WriteLine(ilno & "" & "^" & "BH" & "^" & iBHno & "^" & "" & "" _
                & "^" & gCurrentFormCode & "" & "^" & "C6" & "" & "^" & "" & "" _
                & "^" & RegularAckNo & "" _
                & "^" & PreviousAckNo & "" & "^" & "" & "" & "^" & "" & "" & "^" & OrgTanrrr & "" & "" _
                & "^" & OrgTanrrr & "" _
                & "^" & "" & "" & "^" & "" & "" & "^" & FormatedAssessmentYearRevised() & "^" & FormatedFinancialYearRevised() & "^" & "Q" & gCurrentQuarter & "" _
                & "^" & dtOrg.Rows(0)("OrgName").ToString & "" _
                & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" _
                & IIf(Len(stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString())))) = 1, "0" & stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString()))), stt.getstatecode(Val(Trim(dtOrg.Rows(0)("State").ToString())))) & "" _
                & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" _
                & "^" & EmplrType & "" _
                & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" _
                & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" _
                & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & DTC4P.Rows.Count & "" & "^" & Format(TotalTDS94P, "0.00") _
                & "^" & "N" & "^" & "" & "^" & "" _
                & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" _
                & "^" & dtOrg.Rows(0)("PRPan").ToString() & "" _
                & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & Emplpans & "" _
                & "^" & "" & "^" & "" & "^" & "" _
                & "")
            End If
        End If
        Dim sChalanNo As Integer = 0
        Dim sItemRecordFlag1 As String = ""
        Dim Salaryid As String = ""
        Dim Gender As String = ""
        Dim DateofBirth As String = ""
        Dim retFvunoforA As String = ""
        ' First pass: only rows flagged D produce lines here. A rows are handled in the second
        ' loop, so all D lines come before any A line in the file.
        For iIndex As Integer = 0 To DTC4P.Rows.Count - 1
            If Trim(DTC4P.Rows(iIndex)("RecordFlag1")).ToUpper = "D" Then
                Salaryid = DTC4P.Rows(iIndex)("SalaryID")
                Gender = DTC4P.Rows(iIndex)("Gender")
                ' Rows with a negative fld8 are skipped entirely. They get no line number and no
                ' sChalanNo.
                If Val(DTC4P.Rows(iIndex)("fld8")) >= 0 Then
                    ilno += 1
                    ' A stored sd_fvu_sdno above zero is used as it is. Otherwise the running
                    ' number goes up by one from the last value. For example, rows stored as 5 and
                    ' then 0 get 5 and then 6.
                    If Val(DTC4P.Rows(iIndex)("sd_fvu_sdno")) > 0 Then
                        sChalanNo = CInt(CDbl(DTC4P.Rows(iIndex)("sd_fvu_sdno")))
                    Else
                        sChalanNo = sChalanNo + 1
                    End If

                    retFvunoforA = "D"
                    'Taxable Salary
                    TotalDedSalary = Val(Convert.ToString(DTC4P.Rows(iIndex)("fld1a"))) + Val(Convert.ToString(DTC4P.Rows(iIndex)("fld1b"))) + Val(Convert.ToString(DTC4P.Rows(iIndex)("fld1c"))) - Val(Convert.ToString(DTC4P.Rows(iIndex)("fld2")))
                    prevpanfur = "" : sEmpPanFur = ""
                    ' Any of the three placeholder PAN values forces the flag to "Y". A real PAN
                    ' takes its flag from PanFur.
                    If DTC4P.Rows(iIndex)("PAN").ToString().ToUpper() = "PANNOTAVBL" Or DTC4P.Rows(iIndex)("PAN").ToString().ToUpper() = "PANAPPLIED" Or DTC4P.Rows(iIndex)("PAN").ToString().ToUpper() = "PANINVALID" Then
                        sEmpPanFur = "Y"
                    Else
                        sEmpPanFur = DTC4P.Rows(iIndex)("PanFur").ToString()
                    End If
                    Dim year As Integer = CType(gCurrentFinyear, Integer)

                    ' The D line is written only for financial years 2019 onward. ilno has already
                    ' been advanced above for every row that passed the fld8 test.
                    If Not (year < 2019) Then
                        ' Both amount fields carry fld8 at two decimals, so 1234.5 is written as
                        ' 1234.50. The first copy is joined directly onto the last empty field of
                        ' the run before it.
                        sr.WriteLine(ilno & "^" & "94P" & "^" & iBHno & "^" & sChalanNo & "" _
                        & "^" & retFvunoforA & "" & "" _
                        & "^" & "" & "" _
                        & "^" & "" & "" _
                        & "^" & "" & "" _
                        & "^" & "" & "" _
                        & "^" & "" & "" _
                        & "^" & "" & "" _
                        & "^" & "" & "" _
                        & "^" & "" & "" _
                        & "^" & "" & "" _
                        & "^" & "" & "" & "" & Format(Val(DTC4P.Rows(iIndex)("fld8")), "0.00") _
                        & "^" & Format(Val(DTC4P.Rows(iIndex)("fld8")), "0.00") & "" _
                        & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" & "^" & "" _
                        & "^" & "" & "^" & "" & "^" & "" & "^" & "" _
                        & "^" & "" & "^" & "" _
                        & "")
                    End If
                    old94PEmpno = 0
                End If
            End If
        Next


        ' For A rows the numbering restarts from the highest sd_fvu_sdno stored for this
        ' organisation and year. Val turns a null or empty result into 0. The org id has its
        ' quotes doubled before it is placed in the SQL text.
        sChalanNo = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select max(sd_fvu_sdno) from EmployeePensionDetails where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and  finyear=" & gCurrentFinyear & " "))
        For iIndex As Integer = 0 To DTC4P.Rows.Count - 1
            If Trim(DTC4P.Rows(iIndex)("RecordFlag1")).ToUpper = "A" Then
                Salaryid = DTC4P.Rows(iIndex)("SalaryID")
                Dim finyear1 As Integer = gCurrentFinyear
                If IsDBNull(DTC4P.Rows(iIndex)("RecState")) Then
                    ' A null RecState is replaced with 0 inside DTC4P itself, so the CType to
                    ' Integer below cannot fail on DBNull and the table keeps the 0 afterwards.
                    DTC4P.Rows(iIndex)("RecState") = 0
                End If

                ' The Gender written on the 94P line is whatever EmpCategoryOption returns from
                ' RecState, the upper-cased gender, the date of birth and the year, not the raw
                ' Gender column.
                Gender = EmpCategoryOption(CType(DTC4P.Rows(iIndex)("RecState"), Integer), _
                                           Convert.ToString(DTC4P.Rows(iIndex)("Gender")).ToUpper, _
                                           CType(DTC4P.Rows(iIndex)("DateofBirth"), Date), gCurrentFinyear)

                ' The 94P line for A rows is written only from 2020 (see the same test below), so
                ' the line number is reserved only for those years. The P16 and P6A lines advance
                ' ilno on their own.
                If gCurrentFinyear >= 2020 Then ilno += 1

                ' Both branches add one, so every A row takes the next number after the stored
                ' maximum. For example, a maximum of 12 makes the first A row 13 and the next 14.
                If Val(IIf(IsDBNull(DTC4P.Rows(iIndex)("sd_fvu_sdno")), 0, DTC4P.Rows(iIndex)("sd_fvu_sdno"))) > 0 Then
                    sChalanNo = sChalanNo + 1
                Else
                    sChalanNo = sChalanNo + 1
                End If

                retFvunoforA = "A"
                Dim empDOB As String = ""
                Dim empDOJ As String = ""
                ' 01/01/1900 acts as the marker for "no date". A joining date inside 1 April of
                ' the year through 31 March of the next is kept, and any other date becomes 1
                ' April. For finyear 2021, 15/06/2021 is kept and 10/01/2019 becomes 01/04/2021.
                ' The string bounds are turned into dates using the current culture, so they read
                ' as day-first only where that culture parses them that way.
                If FormatDate_ddmmyyyyRevised(DTC4P.Rows(iIndex)("DateofJoining")) <> FormatDate_ddmmyyyyRevised(CDate("01/01/1900")) Then
                    If CType(DTC4P.Rows(iIndex)("DateofJoining"), Date) >= "01/04/" & gCurrentFinyear And _
                       CType(DTC4P.Rows(iIndex)("DateofJoining"), Date) <= "31/03/" & CType(gCurrentFinyear + 1, String) Then
                        empDOJ = FormatDate_ddmmyyyyRevised(CType(DTC4P.Rows(iIndex)("DateofJoining"), Date))
                    Else
                        empDOJ = FormatDate_ddmmyyyyRevised(CDate("01/04/" & CType(gCurrentFinyear, String)))
                    End If
                Else
                    empDOJ = FormatDate_ddmmyyyyRevised(CDate("01/04/" & CType(gCurrentFinyear, String)))
                End If

                ' The retirement date goes through the same window. An out-of-range or marker date
                ' becomes 31 March of the following year; for finyear 2021 that is 31/03/2022.
                If FormatDate_ddmmyyyyRevised(DTC4P.Rows(iIndex)("RetirementDate")) <> FormatDate_ddmmyyyyRevised(CDate("01/01/1900")) Then
                    If CType(DTC4P.Rows(iIndex)("RetirementDate"), Date) >= "01/04/" & gCurrentFinyear And _
                       CType(DTC4P.Rows(iIndex)("RetirementDate"), Date) <= "31/03/" & CType(gCurrentFinyear + 1, String) Then
                        empDOB = FormatDate_ddmmyyyyRevised(CType(DTC4P.Rows(iIndex)("RetirementDate"), Date))
                    Else
                        empDOB = FormatDate_ddmmyyyyRevised(CDate("31/03/" & CType(gCurrentFinyear + 1, String)))
                    End If
                Else
                    empDOB = FormatDate_ddmmyyyyRevised(CDate("31/03/" & CType(gCurrentFinyear + 1, String)))
                End If

                ' Only the side effects of this call matter here, because its result is converted
                ' and then dropped. amtDedSuperFund is read in the relief calculation below.
                GetSuperAnnuationData(Salaryid).ToString()
                ' From 2018 fld2 is no longer subtracted, so the same inputs 300000 + 20000 + 0
                ' give 320000 instead of 270000.
                If gCurrentFinyear > 2017 Then TotalDedSalary = Val(Convert.ToString(DTC4P.Rows(iIndex)("fld1a"))) + Val(Convert.ToString(DTC4P.Rows(iIndex)("fld1b"))) + Val(Convert.ToString(DTC4P.Rows(iIndex)("fld1c"))) Else TotalDedSalary = Val(Convert.ToString(DTC4P.Rows(iIndex)("fld1a"))) + Val(Convert.ToString(DTC4P.Rows(iIndex)("fld1b"))) + Val(Convert.ToString(DTC4P.Rows(iIndex)("fld1c"))) - Val(Convert.ToString(DTC4P.Rows(iIndex)("fld2")))

                Dim PrexistAarerisPAN As String = ""
                If DTC4P.Rows(iIndex)("PAN").ToString().ToUpper() = "PANNOTAVBL" Or DTC4P.Rows(iIndex)("PAN").ToString().ToUpper() = "PANAPPLIED" Or DTC4P.Rows(iIndex)("PAN").ToString().ToUpper() = "PANINVALID" Then
                    PrexistAarerisPAN = "Y"
                Else
                    PrexistAarerisPAN = DTC4P.Rows(iIndex)("PanFur").ToString()
                End If
                Dim SalaryAfterReliefOrg As Double = 0.0
                If gCurrentFinyear > 2017 Then
                    ' From 2018 this is Fld12 + Surcharge + ECess + Shec − Fld13III, and then
                    ' Fld16, PrvTaxDed and amtDedSuperFund are taken away. For example, 50000 + 0
                    ' + 2000 + 0 − 0 − 0 − (1000 + 0) gives 51000.
                    Dim ReliefUs89Revised = Val(DTC4P.Rows(iIndex)("Fld12")) + Val(DTC4P.Rows(iIndex)("Surcharge")) + (Val(DTC4P.Rows(iIndex)("ECess")) + Val(DTC4P.Rows(iIndex)("Shec"))) - Val(DTC4P.Rows(iIndex)("Fld13III"))
                    SalaryAfterReliefOrg = ReliefUs89Revised - Val(DTC4P.Rows(iIndex)("Fld16")) - (Val(DTC4P.Rows(iIndex)("PrvTaxDed")) + Convert.ToDouble(amtDedSuperFund))
                Else
                    ' Before 2018 the superannuation amount pushes fld17 further from zero in its
                    ' own direction. fld17 = −500 with 200 gives −700, and fld17 = 500 gives 700.
                    If (Val(DTC4P.Rows(iIndex)("fld17"))) > 0 Then
                        SalaryAfterReliefOrg = Val(DTC4P.Rows(iIndex)("fld17")) + Convert.ToDouble(amtDedSuperFund)
                    Else
                        SalaryAfterReliefOrg = Val(DTC4P.Rows(iIndex)("fld17")) - Convert.ToDouble(amtDedSuperFund)
                    End If
                End If

                If gCurrentFinyear > 2017 Then ' 2018
                    Dim filterified As String = String.Empty
                    ' Builds one ranked list of deductions with columns Salid, DeductibleAmtSec,
                    ' Sec, Order1, GrossAmtSec and QualifyingAmtSec, which are the ItemArray
                    ' indices 0 to 5 used when writing P6A. Order1 ranks them: 80CCG is 0, the
                    ' grouped Others is 1, 80C is 2, 80CCC is 3, 80CCD(1) is 4, 80CCD(1B) is 5,
                    ' the employer NPS text is 6, 80D is 7, 80E is 8, 80G is 9, and 80TTA/80TTB
                    ' are 10. Only rows with a positive DeductibleAmt are included.
                    filterified = "Select A.Salaryid as Salid ,A.DeductibleAmt1 As DeductibleAmtSec,A.[section1] As Sec , A.Order1,A.GrossAmt1 As GrossAmtSec,A.QualifyingAmt1 As QualifyingAmtSec From ("
                    filterified = filterified + "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1, [Description] As [Section1] , 0 as Order1 ,SUM(GrossAmt) AS GrossAmt1,SUM(QualifyingAmt) AS QualifyingAmt1 "
                    filterified = filterified + "from EmployeeChapVIADetailsRevised where DeductibleAmt > 0 AND [Section]='Others' "
                    filterified = filterified + "AND [Description] = 'Deduction under section 80CCG' Group by [Salaryid],[Description] "
                    filterified = filterified + "Union All "
                    filterified = filterified + "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1,[section] AS [Section1] , IIF([Section]='80C',2,IIF([Section]='80CCC',3,4)) as Order1 ,SUM(GrossAmt) AS GrossAmt1,SUM(QualifyingAmt) AS QualifyingAmt1 "
                    filterified = filterified + "from EmployeeChapVIADetailsRevised where  DeductibleAmt > 0 AND [Section] in ('80C','80CCC','80CCD(1)') Group by [Salaryid], [Section] "
                    filterified = filterified + "Union All "
                    filterified = filterified + "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1, [Description] As [Section1] , IIF([Description]='Deduction under section 80CCD(1B)',5,IIF([Description]='Any other including 80CCD(2) [Employer''s cont. to NPS]',6,IIF([Description]='Deduction under section 80D',7,IIF([Description]='Deduction under section 80E',8,IIF([Description]='Deduction under section 80G',9,10))))) as Order1 ,SUM(GrossAmt) AS GrossAmt1,SUM(QualifyingAmt) AS QualifyingAmt1 "
                    filterified = filterified + "from EmployeeChapVIADetailsRevised where DeductibleAmt > 0 "
                    filterified = filterified + "AND [Description] in ('Any other including 80CCD(2) [Employer''s cont. to NPS]','Deduction under section 80CCD(1B)','Deduction under section 80D','Deduction under section 80E','Deduction under section 80G','Deduction under section 80TTA','Deduction under section 80TTB') Group by Salaryid,Description "
                    filterified = filterified + "Union All "
                    filterified = filterified + "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1, [Section] As [Section1] , 1 as Order1 ,SUM(GrossAmt) AS GrossAmt1,SUM(QualifyingAmt) AS QualifyingAmt1 "
                    filterified = filterified + "from EmployeeChapVIADetailsRevised where DeductibleAmt > 0 AND [Section]='Others' "
                    ' Others rows that are not listed individually are summed under the section
                    ' name 'Others'. Any description that has its own branch above is excluded, so
                    ' the same amount is not counted twice. 80CCF and empty descriptions are also
                    ' left out.
                    filterified = filterified + "AND [Description] not in ('Deduction under section 80CCF','Deduction under section 80CCG','Any other including 80CCD(2) [Employer''s cont. to NPS]','Deduction under section 80CCD(1B)','Deduction under section 80D','Deduction under section 80E','Deduction under section 80G','Deduction under section 80TTA','Deduction under section 80TTB','') Group by [Salaryid],[Section] "
                    filterified = filterified + ") A Order by A.Salaryid,A.Order1 "

                    ' The query has no Salaryid or year filter and is run again for every A row.
                    ' The rows for one employee are picked out later with Select on Salid.
                    ChapviaDetailsRevised = DataAccessLayer.ClsDLDataManager.ReturnDT(filterified)
                End If

                Dim filterifiedSection10 As String = String.Empty
                ' Loads this employee's section 10 allowances for the current year. Quotes in the
                ' salary id are doubled for the SQL text.
                filterifiedSection10 = "Select * from EmployeeAllowancesRevised Where SalaryId='" & Replace(Salaryid, "'", "''") & "' and finyear=" & gCurrentFinyear & " "
                ExemptSectionAllowDetails = DataAccessLayer.ClsDLDataManager.ReturnDT(filterifiedSection10)

                Dim TravelConcession As Double = 0.0, DeathCumRetairment As Double = 0.0, CommutedValuePension As Double = 0.0
                Dim LeaveSalary As Double = 0.0, HouseRentAllowance As Double = 0.0, Othersection10 As Double = 0.0
                Dim special As Double = 0.0
                ' Each block sums the sixth column (ItemArray(5)) of the allowance rows whose
                ' ExemptSection matches one fixed description. A section with no matching rows
                ' leaves its total at 0.
                If ExemptSectionAllowDetails.Rows.Count > 0 Then
                    Dim TravelConcession1() As DataRow = ExemptSectionAllowDetails.Select("[Salaryid]='" & Salaryid & "' and [Finyear]=" & gCurrentFinyear & " and [ExemptSection]='Travel concession or assistance under section 10(5)' ")
                    If TravelConcession1.Length > 0 Then
                        For i As Integer = 0 To TravelConcession1.Length - 1
                            TravelConcession += Val(TravelConcession1(i).ItemArray(5))
                        Next
                    End If
                    Dim DeathCumRetairment1() As DataRow = ExemptSectionAllowDetails.Select("[Salaryid]='" & Salaryid & "' and Finyear=" & gCurrentFinyear & " and ExemptSection='Death cum retirement gratuity under section 10(10)' ")
                    If DeathCumRetairment1.Length > 0 Then
                        For i As Integer = 0 To DeathCumRetairment1.Length - 1
                            DeathCumRetairment += Val(DeathCumRetairment1(i).ItemArray(5))
                        Next
                    End If

                    Dim CommutedValuePension1() As DataRow = ExemptSectionAllowDetails.Select("[Salaryid]='" & Salaryid & "' and Finyear=" & gCurrentFinyear & " and ExemptSection='Commuted value of pension under section 10(10A)' ")
                    If CommutedValuePension1.Length > 0 Then
                        For i As Integer = 0 To CommutedValuePension1.Length - 1
                            CommutedValuePension += Val(CommutedValuePension1(i).ItemArray(5))
                        Next
                    End If

                    Dim LeaveSalary1() As DataRow = ExemptSectionAllowDetails.Select("[Salaryid]='" & Salaryid & "' and Finyear=" & gCurrentFinyear & " and ExemptSection='Cash equivalent of leave salary encashment under section 10(10AA)' ")
                    If LeaveSalary1.Length > 0 Then
                        For i As Integer = 0 To LeaveSalary1.Length - 1
                            LeaveSalary += Val(LeaveSalary1(i).ItemArray(5))
                        Next
                    End If

                    Dim HouseRentAllowance1() As DataRow = ExemptSectionAllowDetails.Select("[Salaryid]='" & Salaryid & "' and Finyear=" & gCurrentFinyear & " and ExemptSection='House rent allowance under section 10(13A)' ")
                    If HouseRentAllowance1.Length > 0 Then
                        For i As Integer = 0 To HouseRentAllowance1.Length - 1
                            HouseRentAllowance += Val(HouseRentAllowance1(i).ItemArray(5))
                        Next
                    End If
                    Dim Othersection10_1() As DataRow = ExemptSectionAllowDetails.Select("[Salaryid]='" & Salaryid & "' and Finyear=" & gCurrentFinyear & " and ExemptSection='Amount of any other exemption under section 10' ")
                    If Othersection10_1.Length > 0 Then
                        For i As Integer = 0 To Othersection10_1.Length - 1
                            Othersection10 += Val(Othersection10_1(i).ItemArray(5))
                        Next
                    End If

                    Dim special1() As DataRow = ExemptSectionAllowDetails.Select("[Salaryid]='" & Salaryid & "' and Finyear=" & gCurrentFinyear & " and ExemptSection='Other special allowances under section 10(14)' ")
                    If special1.Length > 0 Then
                        For i As Integer = 0 To special1.Length - 1
                            special += Val(special1(i).ItemArray(5))
                        Next
                    End If

                End If
                If (gCurrentFinyear) >= 2020 Then
                    Dim Regime115BAC As Int16 = 0
                    ' Regime115BAC counts 1 when fld4b + fld4c is positive and adds 1 more when
                    ' Fld337A is positive, so it ends between 0 and 2.
                    If Val(DTC4P.Rows(iIndex)("fld4b")) + Val(DTC4P.Rows(iIndex)("fld4c")) > 0 Then
                        Regime115BAC = 1
                    Else
                        Regime115BAC = 0
                    End If

                    If Val(DTC4P.Rows(iIndex)("Fld337A")) > 0 Then
                        Regime115BAC = Regime115BAC + 1
                    Else
                        Regime115BAC = Regime115BAC
                    End If

                    ' From 2023 the stored flag is inverted: "N" becomes "Y", and any other value,
                    ' including an empty one, becomes "N".
                    SalaryRegime = getPensionAttribute(iIndex, "regime115BAC")
                    If gCurrentFinyear >= 2023 Then
                        SalaryRegime = IIf(SalaryRegime = "N", "Y", "N")
                    End If
                    ' The 94P record for an A row. Fld4c and fld337A are written as one sum, Fld12
                    ' is written together with Rebate87A, and Rebate87A also appears on its own.
                    ' ECess is read straight from the row, not through getPensionAttribute.
                    sr.WriteLine(ilno & "^" & "94P" & "^" & iBHno & "^" & sChalanNo _
                        & "^" & "A" & "^" & getPensionAttribute(iIndex, "PAN") & "^" & getPensionAttribute(iIndex, "FirstName") & "^" & Gender & "^" & SalaryRegime _
                        & "^" & Format(Val(getPensionAttribute(iIndex, "fLD1a")), "0.00") _
                        & "^" & Me(iIndex) _
                        & "^" & Format(Val(getPensionAttribute(iIndex, "Fld4c")) + Val(getPensionAttribute(iIndex, "fld337A")), "0.00") _
                        & "^" & Format(Val(getPensionAttribute(iIndex, "Fld6")), "0.00") _
                        & "^" & Format(Val(getPensionAttribute(iIndex, "Fld7")), "0.00") _
                        & "^" & Format(Val(getPensionAttribute(iIndex, "Fld8")), "0.00") _
                         & "^" & "" & "^" & Format(Val(getPensionAttribute(iIndex, "CapVI")), "0.00") _
                        & "^" & Format(Me(Salaryid), "0") _
                        & "^" & Format(Val(getPensionAttribute(iIndex, "Fld10")), "0.00") _
                        & "^" & Format(Val(getPensionAttribute(iIndex, "Fld11")), "0.00") _
                        & "^" & Format(Val(getPensionAttribute(iIndex, "Fld12")) + Val(getPensionAttribute(iIndex, "Rebate87A")), "0.00") _
                        & "^" & Format(Val(getPensionAttribute(iIndex, "Rebate87A")), "0.00") _
                        & "^" & Format(Val(getPensionAttribute(iIndex, "Surcharge")), "0.00") _
                       & "^" & Format(Val(DTC4P.Rows(iIndex)("ECess")), "0.00") _
                        & "^" & Format(Val(getPensionAttribute(iIndex, "Fld16")), "0.00") _
                        & "^" & Format(Val(getPensionAttribute(iIndex, "Fld13III")), "0.00") _
                        & "^" & Format(Val(getPensionAttribute(iIndex, "Fld17")), "0.00") _
                        & "^" & "")
                End If

                ' TD94PSlNo numbers this employee's P16 lines from 1, in the fixed order 16(ii),
                ' 16(iii), 16(ia).
                Dim TD94PSlNo As Integer = 0


                ' One P16 line is written per positive amount. For example, fld4b = 0, fld4c =
                ' 2500 and fld337A = 50000 give 16(iii) with serial 1 and 16(ia) with serial 2.
                If Val(DTC4P.Rows(iIndex)("fld4b")) + Val(DTC4P.Rows(iIndex)("fld4c")) + _
                    Val(DTC4P.Rows(iIndex)("fld337A")) > 0 Then

                    If Val(DTC4P.Rows(iIndex)("fld4b")) > 0 Then
                        ilno += 1
                        TD94PSlNo += 1

                        Dim chapterAmount2 As Double = 0
                        Dim chapterNature2 As String = ""


                        sr.WriteLine(ilno & "^" & "P16" & "^" & iBHno & "^" & CType(sChalanNo, String) _
                        & "^" & TD94PSlNo & "^" & "16(ii)" & "^" & Format(Val(DTC4P.Rows(iIndex)("fld4b")), "0.00") & "" _
                        & "^" & "")
                    End If
                    If Val(DTC4P.Rows(iIndex)("fld4c")) > 0 Then
                        ilno += 1
                        TD94PSlNo += 1

                        Dim chapterAmount2 As Double = 0
                        Dim chapterNature2 As String = ""


                        sr.WriteLine(ilno & "^" & "P16" & "^" & iBHno & "^" & CType(sChalanNo, String) _
                        & "^" & TD94PSlNo & "^" & "16(iii)" & "^" & Format(Val(DTC4P.Rows(iIndex)("fld4c")), "0.00") & "" _
                        & "^" & "")
                    End If
                    ' fld337A counts toward the outer test in every year, but its 16(ia) line is
                    ' written only after 2017.
                    If gCurrentFinyear > 2017 Then
                        If Val(DTC4P.Rows(iIndex)("fld337A")) > 0 Then
                            ilno += 1
                            TD94PSlNo += 1

                            Dim chapterAmount2 As Double = 0
                            Dim chapterNature2 As String = ""


                            sr.WriteLine(ilno & "^" & "P16" & "^" & iBHno & "^" & CType(sChalanNo, String) _
                            & "^" & TD94PSlNo & "^" & "16(ia)" & "^" & Format(Val(DTC4P.Rows(iIndex)("fld337A")), "0.00") & "" _
                            & "^" & "")
                        End If
                    End If

                End If

                If gCurrentFinyear > 2017 Then

                    ' The P6A lines start their own serial at 1, separate from the P16 lines
                    ' above.
                    TD94PSlNo = 0

                    ' Selects this employee's rows from the ranked result. They keep the query's
                    ' Order1 order, so the P6A serials follow that ranking.
                    Dim DTRevisedfilterFiltered1() As DataRow = ChapviaDetailsRevised.Select("[Salid]='" & Salaryid & "'")

                    If DTRevisedfilterFiltered1.Length > 0 Then
                        For i As Integer = 0 To DTRevisedfilterFiltered1.Length - 1
                            Dim DesineValue As String = ""
                            Dim AmoutValue As Object = DTRevisedfilterFiltered1(i).ItemArray(2)

                            ' Maps a section or description to its short code. Because of Option
                            ' Compare Text these matches ignore case. 80TTB is reported as 80TTA,
                            ' and anything not matched, including the grouped 'Others', becomes
                            ' OTHERS.
                            If AmoutValue = "80C" Then
                                DesineValue = "80C"
                            ElseIf AmoutValue = "80CCC" Then
                                DesineValue = "80CCC"
                            ElseIf AmoutValue = "80CCD(1)" Then
                                DesineValue = "80CCD(1)"
                            ElseIf AmoutValue = "Any other including 80CCD(2) [Employer's cont. to NPS]" Then
                                DesineValue = "80CCD(2)"
                            ElseIf AmoutValue = "Deduction under section 80CCD(1B)" Then
                                DesineValue = "80CCD(1B)"
                            ElseIf AmoutValue = "Deduction under section 80D" Then
                                DesineValue = "80D"
                            ElseIf AmoutValue = "Deduction under section 80E" Then
                                DesineValue = "80E"
                            ElseIf AmoutValue = "Deduction under section 80G" Then
                                DesineValue = "80G"
                            ElseIf AmoutValue = "Deduction under section 80TTA" OrElse AmoutValue = "Deduction under section 80TTB" Then
                                DesineValue = "80TTA"
                            ElseIf AmoutValue = "Deduction under section 80CCG" Then
                                DesineValue = "80CCG"
                            ElseIf AmoutValue = "Deduction under section 80CCH (Agnipath Scheme)" Then
                                DesineValue = "80CCH"
                            ElseIf AmoutValue = "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)" Then
                                DesineValue = "80CCH(1)"
                            Else
                                DesineValue = "OTHERS"
                            End If

                            ' Every branch above sets a non-empty code, so each selected row
                            ' produces one P6A line.
                            If DesineValue.Length > 0 Then
                                ilno += 1
                                TD94PSlNo += 1
                                ' Writes the code, then the deductible amount (column 1), then the
                                ' gross amount (column 4), which is left blank for 80CCG. The
                                ' qualifying amount (column 5) is filled only for 80G, 80TTA and
                                ' OTHERS. For example, an 80C row with 150000 deductible and
                                ' 180000 gross gives ...^80C^150000.00^180000.00^^.
                                sr.WriteLine(ilno & "^" & "P6A" & "^" & iBHno & "^" & sChalanNo & "^" & TD94PSlNo & "^" & DesineValue & "^" & Format(Val(DTRevisedfilterFiltered1(i).ItemArray(1)), "0.00") & "^" & IIf(DesineValue = "80CCG", "", Format(Val(DTRevisedfilterFiltered1(i).ItemArray(4)), "0.00")) & "^" & IIf(DesineValue = "80G" Or DesineValue = "80TTA" Or DesineValue = "OTHERS", Format(Val(DTRevisedfilterFiltered1(i).ItemArray(5)), "0.00"), "") & "^")
                            End If
                        Next
                    End If

                Else        'Financial Year 2016-2017
                    ' Financial years up to 2017 use summed totals instead of the per-section
                    ' query. Nothing is written unless the non-Others total or the Others total is
                    ' positive.
                    If (SumChapVIANonOthersRevised(Salaryid) > 0 Or SumChapVIAOthersRevised(Salaryid) > 0) Then
                        totchapvi1 = 0
                        EaTotalVIANonOthers = SumChapVIANonOthersRevised(Salaryid)
                        If gCurrentFinyear >= 2014 Then
                            ' The combined 80CCE amount is capped at 150000 from 2014 and at
                            ' 100000 before that. For example, 175000 is written as 150000.00 for
                            ' 2015.
                            If (EaTotalVIANonOthers > 150000) Then
                                EaTotalVIANonOthers = 150000
                            End If
                        Else
                            If (EaTotalVIANonOthers > 100000) Then
                                EaTotalVIANonOthers = 100000
                            End If
                        End If


                        If EaTotalVIANonOthers > 0 Then
                            ilno += 1
                            totchapvi1 += 1
                            sr.WriteLine(ilno & "^" & "P6A" & "^" & iBHno & "^" & sChalanNo & "^" & totchapvi1 & "^" & "80CCE" & "^" & Format(EaTotalVIANonOthers, "0.00") & "^" & "" & "^" & "" & "^")
                        End If

                        ' 80CCF and OTHERS get their own P6A lines, each only when its sum is
                        ' positive. totchapvi1 numbers these lines from 1 for each employee.
                        EaTotalVIACCF = SumChapVIACCFRevised(Salaryid)
                        If EaTotalVIACCF > 0 Then
                            ilno += 1
                            totchapvi1 += 1
                            sr.WriteLine(ilno & "^" & "P6A" & "^" & iBHno & "^" & sChalanNo & "^" & totchapvi1 & "^" & "80CCF" & "^" & Format(SumChapVIACCFRevised(Salaryid), "0.00") & "^" & "" & "^" & "" & "^")
                        End If

                        EaTotalVIAOthers = SumChapVIAOthersRevised(Salaryid)
                        If EaTotalVIAOthers > 0 Then
                            ilno += 1
                            totchapvi1 += 1
                            sr.WriteLine(ilno & "^" & "P6A" & "^" & iBHno & "^" & sChalanNo & "^" & totchapvi1 & "^" & "OTHERS" & "^" & Format(SumChapVIAOthersRevised(Salaryid), "0.00") & "^" & "" & "^" & "" & "^")
                        End If
                    End If  ' Others Exist
                End If


            End If
        Next

        Catch ex As Exception
            ' A failure is logged and a message is shown. Lines already sent to sr stay written,
            ' and the method returns normally without rethrowing, so the caller cannot tell that
            ' the batch stopped partway.
            DataAccessLayer.clsloggerDAL.getErrorMsg(ex)
            ShowMessage("Error in C4 file generation ...", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


#End Region

End Class
