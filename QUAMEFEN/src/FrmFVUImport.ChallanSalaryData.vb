' Imports the challan and salary-detail records of a worksheet (ExcSheetName) into database tables
' in ExcMyDb. Each step is a Jet SQL string run through ImportTdsExcel.ExecuteExcQuery, and sheet
' columns are addressed by position (F1, F2, …) and row type in F2. TempChallan is shared scratch:
' both import paths empty it, fill it with one row per sheet record keyed by serial number in cNo,
' and use its gId as the record ID for the main and the "Revised" tables, so each pair receives
' the same IDs. SetSalaryData adds two columns to TempChallan, calls UpdateValuesInSalary and four
' MakeSalQuery inserts, then drops the columns again. The code also reads form state (QuarterARR,
' sRFinyear, SFormCode, CurrOrgId), and every step advances pbr by 10 and pumps
' Application.DoEvents.
Partial Public Class FrmFVUImport
    Inherits Telerik.WinControls.UI.RadForm

#Region "Fvu Import Functions"

    ''' <summary>
    ''' Turns every 'CD' sheet row into one row each in HeadentryTaxDeposit and
    ''' HeadentryTaxDepositRevised, plus ChallanSerial and ChallanSerialRevised rows carrying the
    ''' same ID. iOrgId is put into the SQL as a quoted literal. QuarterARR must be 1 to 4 for the
    ''' month remapping; with any other value F7 stays as the sheet had it.
    ''' </summary>
    Private Sub SetChallanData(ByRef iOrgId As String)
        Dim iSql As String = ""
        Dim iGIndex As Integer

        'Updating Temp challan table for serial numbers
        iSql = "Delete From " & ExcMyDb & ".[TempChallan]"
        ' Emptying TempChallan first means the later joins on cNo see only this sheet's challans;
        ' a leftover row with the same serial would match a CD row a second time.
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        ' Lets the form repaint the progress bar between queries that block the UI thread.
        Application.DoEvents()

        ' One TempChallan row per challan, in sheet line order, with cNo the numeric serial from
        ' F4. gId is not supplied here, so its value comes from the table and later becomes the
        ' challan ID.
        iSql = "INSERT INTO " & ExcMyDb & ".[TempChallan] ([cNo]) " & _
                "Select Val([F4]) From [" & ExcSheetName & "] Where [F2] = 'CD' " & _
                "Order By [F1]"
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

        ' F18 holds the deposit date as ddMMyyyy (see the DateDeposit conversion below), so
        ' characters 3–4 are the month; F10 is overwritten with it as scratch input for the
        ' quarter mapping.
        iSql = "UPDATE [" & ExcSheetName & "] SET [F10] = MID([F18], 3, 2) Where [F2] = 'CD'"
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

        ' Maps the calendar month in F10 to a financial-year month in F7 (April = 1 … March = 12)
        ' and clamps months outside the chosen quarter onto its first or last month. Example,
        ' quarter 2: F10 "08" gives F7 "5", F10 "11" falls under > 9 and gives "6". Each WHERE
        ' repeats its IIF test, so the IIF's fallback to F10 is never taken.
        If QuarterARR = 1 Then
            iGIndex = 3
            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) = 4, CSTR(1), [F10]) Where [F2] = 'CD' AND Val([F10]) = 4"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) = 5, CSTR(2), [F10]) Where [F2] = 'CD' AND Val([F10]) = 5"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) = 6, CSTR(3), [F10]) Where [F2] = 'CD' AND Val([F10]) = 6"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

            ' Months after June are clamped to 3, the last month of the first quarter.
            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) > 6, CSTR(3), [F10]) Where [F2] = 'CD' AND Val([F10]) > 6"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

        ElseIf QuarterARR = 2 Then
            iGIndex = 6
            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) = 7 , CSTR(4), [F10]) Where [F2] = 'CD' AND Val([F10]) = 7"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) = 8, CSTR(5), [F10]) Where [F2] = 'CD' AND Val([F10]) = 8"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) = 9, CSTR(6), [F10]) Where [F2] = 'CD' AND Val([F10]) = 9"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

            ' The order of these updates does not matter: each reads F10, which none of them
            ' changes, and their month ranges do not overlap.
            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) < 7, CSTR(4), [F10]) Where [F2] = 'CD' AND Val([F10]) < 7"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) > 9, CSTR(6), [F10]) Where [F2] = 'CD' AND Val([F10]) > 9"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

        ElseIf QuarterARR = 3 Then
            iGIndex = 9
            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) = 10 , CSTR(7), [F10]) Where [F2] = 'CD' AND Val([F10]) = 10"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) = 11, CSTR(8), [F10]) Where [F2] = 'CD' AND Val([F10]) = 11"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) = 12, CSTR(9), [F10]) Where [F2] = 'CD' AND Val([F10]) = 12"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

            ' Months April to September lie before the third quarter and are clamped to 7; January
            ' to March are clamped to 9 by the next statement.
            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) < 10 AND Val([F10]) > 3, CSTR(7), [F10]) Where [F2] = 'CD' AND Val([F10]) < 10 AND Val([F10]) > 3"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) < 4, CSTR(9), [F10]) Where [F2] = 'CD' AND Val([F10]) < 4"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

        ElseIf QuarterARR = 4 Then
            iGIndex = 12
            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) = 1 , CSTR(10), [F10]) Where [F2] = 'CD' AND Val([F10]) = 1"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) = 2, CSTR(11), [F10]) Where [F2] = 'CD' AND Val([F10]) = 2"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) = 3, CSTR(12), [F10]) Where [F2] = 'CD' AND Val([F10]) = 3"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

            ' Any month from April onward is clamped to 10, the first month of the fourth quarter.
            iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF(Val([F10]) > 3, CSTR(10), [F10]) Where [F2] = 'CD' AND Val([F10]) > 3"
            Call ImportTdsExcel.ExecuteExcQuery(iSql)

            pbr.Value += 10
            Application.DoEvents()

        End If
        ' Each CD row is joined to its TempChallan row on cNo = Val(F4), so a CD row without a
        ' match is not inserted. ChallanID is gId as text; when that text starts with '{' its
        ' first and last characters are dropped, so a braced GUID is stored bare and equals the
        ' ChallnID written to ChallanSerial below. DateDeposit rebuilds the ddMMyyyy F18 as
        ' yyyy/MM/dd for CDate and stores it formatted as dd/MM/yyyy.
        iSql = "INSERT INTO " & ExcMyDb & ".[HeadentryTaxDeposit] ([OrgID], [ChallanID], [Createdby], [Createdon], [Lastupdatedby], [LastUpdatedOn], [Finyear], [ChallanMonth], [SectionCode], [FormCode], [TaxActuallyDeposited], " & _
               "[IncomeTax], [Surcharge], [EducationCess], [SHEC], [Interest], [Others], [TotalAmount], [ChequeNo], [ChallanNo], [BSRCode], [DateDeposit], [BookEntry], [ChallanKey], [Fvu_lineno], [FVu_ch_sequenceno], " & _
               "[Fvu_return_version], [ch_qtr], [challan_status_indic], [RecordFlag], [Interest1], [Others1], [TDSFileBookEntry]) " & _
               "Select '" & iOrgId & "', " & _
               "IIF(MID(CSTR(iTb2.gId), 1, 1) = '{', MID(CSTR(iTb2.gId), 2, LEN(CSTR(iTb2.gId)) - 2), iTb2.gId), " & _
               "'" & My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, " & _
               "'" & My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, " & sRFinyear & ", Val(iTb.[F7]), " & _
               "IIf(iTb.[F21] = '94L', '94LA', [F21]), " & _
               "'" & SFormCode & "', " & _
               "IIF(iTb.[F27] Is Null, 0, Val(iTb.[F27])), " & _
               "IIF(iTb.[F22] Is Null, 0, Val(iTb.[F22])), " & _
               "IIF(iTb.[F23] Is Null,0, Val(iTb.[F23])), " & _
               "IIF(iTb.[F24] Is Null, 0, Val(iTb.[F24])), 0, " & _
               "IIF(iTb.[F25] Is Null, 0, Val(iTb.[F25])), " & _
               "IIF(iTb.[F26] Is Null, 0, Val(iTb.[F26])), " & _
               "IIF(iTb.[F27] Is Null, 0, Val(iTb.[F27])), " & _
               "IIF(iTb.[F36] Is Null, '', iTb.[F36]), " & _
               "IIf(Len(Cstr(IIF(iTb.[F12] Is Null, '', iTb.[F12]))) > Len(Cstr(IIF(iTb.[F14] Is Null, '', iTb.[F14]))), " & _
               "IIF(iTb.[F12] Is Null, '', iTb.[F12]), IIF(iTb.[F14] Is Null, '', iTb.[F14])), " & _
               "IIF(iTb.[F16] Is Null, '', iTb.[F16]), " & _
               "Format(Cdate(Mid(iTb.[F18], 5, 4) + '/' + Mid(iTb.[F18], 3, 2) + '/' + Mid(iTb.[F18], 1, 2)), 'dd/MM/yyyy'), " & _
               "IIF(iTb.[F37] = 'Y', 1, 0), " & _
               "IIF(iTb.[F39] Is Null, '', iTb.[F39]), iTb.[F1], iTb.[F4], 0, " & Val(QuarterARR) & ", " & _
               "IIf(iTb.[F9] = 'M', 1, IIf(iTb.[F9] = 'P', 2, 0)), 'O', " & _
               "IIF(iTb.[F34] Is Null, 0, Val(iTb.[F34])), " & _
               "IIF(iTb.[F35] Is Null, 0, Val(iTb.[F35])), " & _
               "IIF(iTb.[F37] = 'Y', iTb.[F37], IIF(iTb.[F37] = 'N', iTb.[F37], '')) " & _
               "From [" & ExcSheetName & "] As iTb, " & ExcMyDb & ".[TempChallan] As iTb2 " & _
               "Where iTb.[F2] = 'CD' AND iTb2.[cNo] = Val(iTb.[F4]) " & _
               "Order By iTb.[F1]"
        ' In the row just built, section '94L' is stored as '94LA'. F27 fills both
        ' TaxActuallyDeposited and TotalAmount, and SHEC and Fvu_return_version are always 0.
        ' ChallanNo takes the longer of F12 and F14, or F14 on a tie. The status indicator is 1
        ' for 'M', 2 for 'P' and 0 otherwise. BookEntry is 1 only for 'Y', and TDSFileBookEntry
        ' keeps 'Y' or 'N' and blanks anything else.
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

        ' Same SELECT and column order as the previous insert, aimed at the Revised table, so both
        ' tables start with identical rows and ChallanIDs; a mapping changed in one must be
        ' changed in the other.
        iSql = "INSERT INTO " & ExcMyDb & ".[HeadentryTaxDepositRevised] ([OrgID], [ChallanID], [Createdby], [Createdon], " & _
               "[Lastupdatedby], [LastUpdatedOn], [Finyear], [ChallanMonth], [SectionCode], [FormCode], [TaxActuallyDeposited], " & _
               "[IncomeTax], [Surcharge], [EducationCess], [SHEC], [Interest], [Others], [TotalAmount], [ChequeNo], [ChallanNo], " & _
               "[BSRCode], [DateDeposit], [BookEntry], [ChallanKey], [Fvu_lineno], [FVu_ch_sequenceno], [Fvu_return_version], [ch_qtr], " & _
               "[challan_status_indic], [RecordFlag], [Interest1], [Others1], [TDSFileBookEntry]) " & _
               "Select '" & iOrgId & "', " & _
               "IIF(MID(CSTR(iTb2.gId), 1, 1) = '{', MID(CSTR(iTb2.gId), 2, LEN(CSTR(iTb2.gId)) - 2), iTb2.gId), " & _
               "'" & My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, " & _
               "'" & My.Settings.gCurrentUserID & "', #" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, " & sRFinyear & ", Val(iTb.[F7]), " & _
               "IIf(iTb.[F21] = '94L', '94LA', [F21]), " & _
               "'" & SFormCode & "', " & _
               "IIF(iTb.[F27] Is Null, 0, Val(iTb.[F27])), " & _
               "IIF(iTb.[F22] Is Null, 0, Val(iTb.[F22])), " & _
               "IIF(iTb.[F23] Is Null,0, Val(iTb.[F23])), " & _
               "IIF(iTb.[F24] Is Null, 0, Val(iTb.[F24])), 0, " & _
               "IIF(iTb.[F25] Is Null, 0, Val(iTb.[F25])), " & _
               "IIF(iTb.[F26] Is Null, 0, Val(iTb.[F26])), " & _
               "IIF(iTb.[F27] Is Null, 0, Val(iTb.[F27])), " & _
               "IIF(iTb.[F36] Is Null, '', iTb.[F36]), " & _
               "IIf(Len(Cstr(IIF(iTb.[F12] Is Null, '', iTb.[F12]))) > Len(Cstr(IIF(iTb.[F14] Is Null, '', iTb.[F14]))), " & _
               "IIF(iTb.[F12] Is Null, '', iTb.[F12]), IIF(iTb.[F14] Is Null, '', iTb.[F14])), " & _
               "IIF(iTb.[F16] Is Null, '', iTb.[F16]), " & _
               "Format(Cdate(Mid(iTb.[F18], 5, 4) + '/' + Mid(iTb.[F18], 3, 2) + '/' + Mid(iTb.[F18], 1, 2)), 'dd/MM/yyyy'), " & _
               "IIF(iTb.[F37] = 'Y', 1, 0), " & _
               "IIF(iTb.[F39] Is Null, '', iTb.[F39]), iTb.[F1], iTb.[F4], 0, " & Val(QuarterARR) & ", " & _
               "IIf(iTb.[F9] = 'M', 1, IIf(iTb.[F9] = 'P', 2, 0)), 'O', " & _
               "IIF(iTb.[F34] Is Null, 0, Val(iTb.[F34])), " & _
               "IIF(iTb.[F35] Is Null, 0, Val(iTb.[F35])), " & _
               "IIF(iTb.[F37] = 'Y', iTb.[F37], IIF(iTb.[F37] = 'N', iTb.[F37], '')) " & _
               "From [" & ExcSheetName & "] As iTb, " & ExcMyDb & ".[TempChallan] As iTb2 " & _
               "Where iTb.[F2] = 'CD' AND iTb2.[cNo] = Val(iTb.[F4]) " & _
               "Order By iTb.[F1]"
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

        ' Must run while TempChallan still holds this sheet's rows. It pairs each challan ID,
        ' stripped of braces the same way, with its serial number, so these rows line up with the
        ' ChallanID values inserted above.
        iSql = "INSERT INTO " & ExcMyDb & ".[ChallanSerial] ([ChallnID], [SerialNumber]) " & _
               "Select IIF(MID(CSTR([gId]), 1, 1) = '{', MID(CSTR([gId]), 2, LEN(CSTR([gId])) - 2), [gId]), [cNo] " & _
               "From " & ExcMyDb & ".[TempChallan]"
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

        iSql = "INSERT INTO " & ExcMyDb & ".[ChallanSerialRevised] ([ChallnID], [SerialNumber]) " & _
               "Select IIF(MID(CSTR([gId]), 1, 1) = '{', MID(CSTR([gId]), 2, LEN(CSTR([gId])) - 2), [gId]), [cNo] " & _
               "From " & ExcMyDb & ".[TempChallan]"
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Imports each 'SD' row into EmployeesalaryDetails and EmployeesalaryDetailsRevised, in two
    ''' passes per table. One pass covers rows whose F8 is 'NOT AVAILABLE', matched through
    ''' TempDeducteeMaster; the other covers the remaining rows, matched through DeducteeMaster.
    ''' TempChallan is reused as scratch holding each record's salary ID and two summed S16 amounts,
    ''' then emptied.
    ''' </summary>
    Private Sub SetSalaryData()
        Dim iSql As String = ""

        'Updating Temp challan table for serial numbers
        iSql = "Delete From " & ExcMyDb & ".[TempChallan]"
        ' SetChallanData leaves its rows in TempChallan, so they are removed here before SD
        ' serials are loaded for the cNo joins.
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

        ' These two Double columns carry the per-record S16 totals into MakeSalQuery; they are
        ' dropped at the end of this method, so TempChallan has its usual shape whenever
        ' SetChallanData runs.
        iSql = "Alter TABLE " & ExcMyDb & ".[TempChallan] ADD [Fl4b] Double DEFAULT 0"
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        iSql = "Alter TABLE " & ExcMyDb & ".[TempChallan] ADD [Fl4c] Double DEFAULT 0"
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        ' Must run before the S16 sums and MakeSalQuery so the amount columns they read with Val
        ' hold 0 instead of Null.
        Call UpdateValuesInSalary()

        ' One row per SD record, keyed by Val(F4). Fl4b sums Val(F7) over S16 rows with the same
        ' F4 whose F5 is '16(ii)'; Fl4c sums those with any other F5. SUM over no rows is Null,
        ' hence the IIF to 0. Example: S16 rows of 2500 under '16(ii)' and 1000 and 500 under
        ' other sections give Fl4b 2500 and Fl4c 1500.
        iSql = "INSERT INTO " & ExcMyDb & ".[TempChallan] ([cNo], [Fl4b], [Fl4c]) " & _
                "Select Val(iDD.[F4]), " & _
                "(Select IIF(SUM(Val([F7])) Is Null, 0, SUM(Val([F7]))) From [" & ExcSheetName & "] Where [F2] = 'S16' AND [F4] = iDD.[F4] AND [F5] = '16(ii)'), " & _
                "(Select IIF(SUM(Val([F7])) Is Null, 0, SUM(Val([F7]))) From [" & ExcSheetName & "] Where [F2] = 'S16' AND [F4] = iDD.[F4] AND [F5] <> '16(ii)') " & _
                "From [" & ExcSheetName & "] AS iDD " & _
                "Where iDD.[F2] = 'SD' " & _
                "Order By iDD.[F1]"
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

        ' iDid receives the gId text without braces and becomes SalaryId in every salary insert
        ' below.
        iSql = "UPDATE " & ExcMyDb & ".[TempChallan] SET iDid = IIF(MID(CSTR(gId), 1, 1) = '{', MID(CSTR(gId), 2, LEN(CSTR(gId)) - 2), gId)"
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

        ' All four inserts read the same TempChallan rows. qType 1 and qType 2 use opposite F8
        ' conditions, so an SD row qualifies under at most one of them per table.
        Call MakeSalQuery("EmployeesalaryDetails", iSql, 1)
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

        Call MakeSalQuery("EmployeesalaryDetails", iSql, 2)
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

        Call MakeSalQuery("EmployeesalaryDetailsRevised", iSql, 1)
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

        Call MakeSalQuery("EmployeesalaryDetailsRevised", iSql, 2)
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

        'Updating Temp challan table for serial numbers
        iSql = "Delete From " & ExcMyDb & ".[TempChallan]"
        ' The table is emptied before its extra columns are dropped, so it leaves this method with
        ' no salary rows and only its usual columns.
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        iSql = "Alter TABLE " & ExcMyDb & ".[TempChallan] DROP COLUMN [Fl4b]"
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        iSql = "Alter TABLE " & ExcMyDb & ".[TempChallan] DROP COLUMN [Fl4c]"
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

    End Sub

    ''' <summary>
    ''' Builds the SQL into the ByRef iSql without running it; the caller executes it. Values are
    ''' positional against the 34-column list, so adding or moving a column needs the same change in
    ''' the SELECT part. qType 1 and 2 give a full INSERT…SELECT; qType 0 gives a bare SELECT with
    ''' no Empid value and no deductee join.
    ''' </summary>
    Private Sub MakeSalQuery(ByVal TableName As String, ByRef iSql As String, Optional ByVal qType As Integer = 0)
        iSql = "INSERT INTO " & ExcMyDb & ".[" & TableName & "] ([Orgid], [Empid], [SalaryId], [Finyear], " & _
               "[fld1a], [fld1b], [fld1c], [fld2], [fld4b], [fld4c], [fld6], [fld7], [fld8], " & _
               "[fld10], [fld11], [fld12], " & _
               "[Surcharge], " & _
               "[Ecess], " & _
               "[fld13III], [fld15], [fld16], [fld17], [Createdby], [Createdon], [LastUpdatedby], " & _
               "[LastUpdatedon], [fld16edit], [SalaryKey], [sd_Fvu_lineno], [sd_fvu_sdno], " & _
               "[sd_status], [Recordflag], [PanUpdateFlag], [PanCountUpdate]) "

        ' qType 0 throws away the INSERT header built above, leaving only the SELECT that follows.
        Select Case qType
            Case 0
                iSql = ""
            Case Else
        End Select

        iSql = iSql & "Select '" & CurrOrgId & "', "

        ' Empid comes from TempDeducteeMaster.iDcode for qType 1 and from the deductee master's
        ' DeducteeId for qType 2; qType 0 adds nothing, so its SELECT has one value fewer than the
        ' column list.
        Select Case qType
            Case 1
                iSql = iSql & "iTb4.iDcode, "
            Case 2
                iSql = iSql & "iTb5.DeducteeId, "
        End Select

        iSql = iSql & "iTb2.iDid, "

        iSql = iSql & sRFinyear & ", "

        iSql = iSql & "iDD.[F13], "

        ' fld1b, fld1c and fld2 are always 0, while fld4b and fld4c take the S16 totals computed
        ' in SetSalaryData.
        iSql = iSql & "0, 0, 0, "
        iSql = iSql & "iTb2.Fl4b, "
        iSql = iSql & "iTb2.Fl4c, "

        ' F17–F19 fill fld6–fld8, and F22–F30 fill fld10, fld11, fld12, Surcharge, Ecess,
        ' fld13III, fld15, fld16 and fld17 in that order.
        iSql = iSql & "Val(iDD.[F17]), "
        iSql = iSql & "Val(iDD.[F18]), "
        iSql = iSql & "Val(iDD.[F19]), "

        iSql = iSql & "Val(iDD.[F22]), "
        iSql = iSql & "Val(iDD.[F23]), "
        iSql = iSql & "Val(iDD.[F24]), "
        iSql = iSql & "Val(iDD.[F25]), "
        iSql = iSql & "Val(iDD.[F26]), "
        iSql = iSql & "Val(iDD.[F27]), "
        iSql = iSql & "Val(iDD.[F28]), "
        iSql = iSql & "Val(iDD.[F29]), "
        iSql = iSql & "Val(iDD.[F30]), "

        iSql = iSql & "'" & My.Settings.gCurrentUserID & "', "
        iSql = iSql & "#" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, "
        iSql = iSql & "'" & My.Settings.gCurrentUserID & "', "
        iSql = iSql & "#" & Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, "

        ' F29 is written a second time into fld16edit, so it starts equal to fld16. Then come
        ' SalaryKey from F34, the line number from F1, the record serial from F4, sd_status 0,
        ' Recordflag 'O', a blank PanUpdateFlag and F32 as an integer for PanCountUpdate.
        iSql = iSql & "Val(iDD.[F29]), "
        iSql = iSql & "iDD.[F34], "
        iSql = iSql & "Val(iDD.[F1]), "
        iSql = iSql & "Val(iDD.[F4]), "
        iSql = iSql & "0, "
        iSql = iSql & "'O', "
        iSql = iSql & "'', "
        iSql = iSql & "CINT(iDD.[F32]) "

        Select Case qType
            Case 0
                iSql = iSql & "From [" & ExcSheetName & "] AS iDD, " & ExcMyDb & ".[TempChallan] As iTb2 " & _
                        "Where iDD.[F2] = 'SD' AND iTb2.[cNo] = Val(iDD.[F4]) " & _
                        "Order By iDD.[F1]"
            Case 1
                ' qType 1 takes rows whose F8 is 'NOT AVAILABLE' and finds the deductee in
                ' TempDeducteeMaster by FirstName = F9 and PAN = F7.
                iSql = iSql & "From [" & ExcSheetName & "] AS iDD, " & ExcMyDb & ".[TempChallan] As iTb2, " & ExcMyDb & ".[TempDeducteeMaster] As iTb4 " & _
                        "Where iDD.[F2] = 'SD' AND iDD.[F8] = 'NOT AVAILABLE' " & _
                        "AND iTb2.[cNo] = Val(iDD.[F4]) AND iTb4.FirstName = iDD.[F9] AND iTb4.PAN = iDD.[F7] " & _
                        "Order By iDD.[F1]"
            ' qType 2 reads DeducteeMasterRevised when TableName contains "revised" in any letter
            ' case, otherwise DeducteeMaster, limited to CurrOrgId. PanRefNumber must equal F8
            ' with its first Len(F7)+Len(F9) characters removed. Example: F7 of 10 characters, F9
            ' of 6 and F8 of 20 give MID(F8, 17, 4), the last 4 characters.
            Case 2
                iSql = iSql & "From [" & ExcSheetName & "] AS iDD, " & ExcMyDb & ".[TempChallan] As iTb2, " & _
                ExcMyDb & ".[DeducteeMaster" & IIf(TableName.Trim.ToUpper.Contains("Revised".ToUpper), "Revised", "") & "] As iTb5 " & _
                        "Where iDD.[F2] = 'SD' AND iDD.[F8] <> 'NOT AVAILABLE' " & _
                        "AND iTb2.[cNo] = Val(iDD.[F4]) AND iTb5.FirstName = iDD.[F9] AND iTb5.PAN = iDD.[F7] AND iTb5.PanRefNumber = MID(iDD.[F8], (LEN(CSTR(iDD.[F7])) + LEN(CSTR(iDD.[F9]))) + 1, LEN(CSTR(iDD.[F8])) - (LEN(CSTR(iDD.[F7])) + LEN(CSTR(iDD.[F9])))) AND iTb5.OrgId = '" & CurrOrgId & "' " & _
                        "Order By iDD.[F1]"
        End Select
    End Sub

    ''' <summary>
    ''' Replaces Null with 0 in the SD amount columns F17–F19 and F22–F30 and in the S16 amount F7;
    ''' F20, F21 and the other SD columns keep any Null. It runs as two UPDATEs, each followed by a
    ''' progress step.
    ''' </summary>
    Private Sub UpdateValuesInSalary()
        Dim iSql As String = ""

        iSql = "UPDATE [" & ExcSheetName & "] SET [F17] = IIF([F17] Is Null, 0, [F17]), " & _
                "[F18] = IIF([F18] Is Null, 0, [F18]), " & _
                    "[F19] = IIF([F19] Is Null, 0, [F19]), " & _
                    "[F22] = IIF([F22] Is Null, 0, [F22]), " & _
                    "[F23] = IIF([F23] Is Null, 0, [F23]), " & _
                    "[F24] = IIF([F24] Is Null, 0, [F24]), " & _
                    "[F25] = IIF([F25] Is Null, 0, [F25]), " & _
                    "[F26] = IIF([F26] Is Null, 0, [F26]), " & _
                    "[F27] = IIF([F27] Is Null, 0, [F27]), " & _
                    "[F28] = IIF([F28] Is Null, 0, [F28]), " & _
                "[F29] = IIF([F29] Is Null, 0, [F29]), " & _
                "[F30] = IIF([F30] Is Null, 0, [F30]) " & _
                "Where [F2] = 'SD'"
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

        iSql = "UPDATE [" & ExcSheetName & "] SET [F7] = IIF([F7] Is Null, 0, [F7]) Where [F2] = 'S16'"
        Call ImportTdsExcel.ExecuteExcQuery(iSql)

        pbr.Value += 10
        Application.DoEvents()

    End Sub
#End Region

End Class
