' Copies rows from the imported TDS sheet into database tables by building SQL text and running
' each statement through ImportTdsExcel.ExecuteExcQuery. SetChapIVDetails and SetBSRCode first
' empty a temporary table, fill it with keys, give each row an iDid taken from gId, and then
' insert the final rows by joining that table back to the sheet or to existing tables. Sheet rows
' are chosen by the code in column F2. After each statement in those two routines, the progress
' bar advances by 10 and DoEvents lets the form repaint.
Option Compare Text

Partial Public Class FrmFVUImport

    Private Sub SetChapIVDetails()
        Dim sCommand As String = ""

        '''''''''''''''''''''''''''''''''''''''''''For Update ChapIV''''''''''''''''''''''''''''''''''''''''''''''''''
        sCommand = "Delete From " & ImportTdsExcel.ExcMyDb & ".[TempEmpIV]"
        ImportTdsExcel.ExecuteExcQuery(sCommand) 'Delete all the Records

        pbr.Value += 10
        Application.DoEvents()

        ' Each C6A row adds one cNo equal to the numeric value of F1. Two rows with the same F1
        ' give two TempEmpIV rows, and the later join then pairs them crosswise.
        sCommand = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[TempEmpIV] ([cNo]) Select Val([F1]) From [" & ImportTdsExcel.ExcSheetName & "] AS iDD Where iDD.[F2] = 'C6A' Order By iDD.[F1]"
        ImportTdsExcel.ExecuteExcQuery(sCommand)

        pbr.Value += 10
        Application.DoEvents()

        ' Removes surrounding braces when the text form of gId starts with '{', so "{AB-12}"
        ' becomes "AB-12". Any other value is copied as it is.
        sCommand = "UPDATE " & ImportTdsExcel.ExcMyDb & ".[TempEmpIV] SET iDid = IIF(MID(CSTR(gId), 1, 1) = '{', MID(CSTR(gId), 2, LEN(CSTR(gId)) - 2), gId)"
        ImportTdsExcel.ExecuteExcQuery(sCommand)

        pbr.Value += 10
        Application.DoEvents()

        ' Nulls in F7 are set to 0 before they are used as amounts below, so Val never sees a
        ' null.
        sCommand = "UPDATE [" & ImportTdsExcel.ExcSheetName & "] SET [F7] = IIF([F7] Is Null, 0, [F7]) Where [F2] = 'C6A'"
        ImportTdsExcel.ExecuteExcQuery(sCommand)

        pbr.Value += 10
        Application.DoEvents()

        ' This is an inner join. A C6A row reaches the table only if TempChallan already holds a
        ' cNo equal to Val(F4), so TempChallan must be filled before this runs. F7 supplies all
        ' three amount columns. Doubling single quotes keeps the org id a valid SQL literal, so
        ' O'Neil becomes O''Neil.
        sCommand = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[EmployeeChapVIADetails] ([Orgid], [Salaryid], [Rowid], [GrossAmt], [DeductibleAmt], [QualifyingAmt], [Section], [Description], [RecordFlag]) Select '" & Replace(CurrOrgId, "'", "''") & "', iTb3.iDid, iTb2.iDid, Val(iDD.[F7]), Val(iDD.[F7]), Val(iDD.[F7]), iDD.[F6], '  ', 'O' From [" & ImportTdsExcel.ExcSheetName & "] AS iDD, " & ImportTdsExcel.ExcMyDb & ".[TempEmpIV] As iTb2, " & ImportTdsExcel.ExcMyDb & ".[TempChallan] As iTb3 Where iDD.[F2] = 'C6A' AND iTb2.[cNo] = Val(iDD.[F1]) AND iTb3.[cNo] = Val(iDD.[F4]) Order By iDD.[F1]"
        ImportTdsExcel.ExecuteExcQuery(sCommand)

        pbr.Value += 10
        Application.DoEvents()

        ' The same rows go to the revised table, which gets the same sheet data at the same time.
        sCommand = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[EmployeeChapVIADetailsRevised] ([Orgid], [Salaryid], [Rowid], [GrossAmt], [DeductibleAmt], [QualifyingAmt], [Section], [Description], [RecordFlag]) Select '" & Replace(CurrOrgId, "'", "''") & "', iTb3.iDid, iTb2.iDid, Val(iDD.[F7]), Val(iDD.[F7]), Val(iDD.[F7]), iDD.[F6], '  ', 'O' From [" & ImportTdsExcel.ExcSheetName & "] AS iDD, " & ImportTdsExcel.ExcMyDb & ".[TempEmpIV] As iTb2, " & ImportTdsExcel.ExcMyDb & ".[TempChallan] As iTb3 Where iDD.[F2] = 'C6A' AND iTb2.[cNo] = Val(iDD.[F1]) AND iTb3.[cNo] = Val(iDD.[F4]) Order By iDD.[F1]"
        ImportTdsExcel.ExecuteExcQuery(sCommand)

        pbr.Value += 10
        Application.DoEvents()

    End Sub

    Private Sub SetBSRCode()
        Dim sCommand As String = ""
        '''''''''''''''''''''''''''''''''''''''''''For Update BSRCodeDetails'''''''''''''''''''''''''''''''''''''''''
        sCommand = "Delete From " & ImportTdsExcel.ExcMyDb & ".[TempBSRCode]"
        ImportTdsExcel.ExecuteExcQuery(sCommand) 'Delete all the Records

        pbr.Value += 10
        Application.DoEvents()

        ' Only codes that this org does not already have in OrgBankDetails are taken, so running
        ' this again adds no duplicates.
        sCommand = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[TempBSRCode] ([bCode]) Select DISTINCT iTb1.BSRCode From " & ImportTdsExcel.ExcMyDb & ".[HeadentryTaxDeposit] iTb1 Where iTb1.OrgID = '" & Replace(CurrOrgId, "'", "''") & "' AND iTb1.BSRCode NOT IN (Select BSRCode From " & ImportTdsExcel.ExcMyDb & ".[OrgBankDetails] Where OrgId = '" & Replace(CurrOrgId, "'", "''") & "')"
        ImportTdsExcel.ExecuteExcQuery(sCommand)

        pbr.Value += 10
        Application.DoEvents()

        sCommand = "UPDATE " & ImportTdsExcel.ExcMyDb & ".[TempBSRCode] SET iDid = IIF(MID(CSTR(gId), 1, 1) = '{', MID(CSTR(gId), 2, LEN(CSTR(gId)) - 2), gId)"
        ImportTdsExcel.ExecuteExcQuery(sCommand)

        pbr.Value += 10
        Application.DoEvents()

        sCommand = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[OrgBankDetails] ([OrgID], [BSRCode], [RowID]) Select '" & Replace(CurrOrgId, "'", "''") & "', bCode, iDid From " & ImportTdsExcel.ExcMyDb & ".[TempBSRCode]"
        ImportTdsExcel.ExecuteExcQuery(sCommand)

        pbr.Value += 10
        Application.DoEvents()
    End Sub

    Private Sub SetTDSRevData()
        Dim sCommand As String = ""
        Dim sOrgId As String = ""

        ' This reads the org id from settings rather than from CurrOrgId. If it is empty, no row
        ' is written.
        sOrgId = My.Settings.gCurrentOrgID
        If sOrgId <> "" Then
            ' FinYear is the first four characters of F17 turned into an integer. Both filing
            ' dates must already parse with CDate, or it throws before the insert. They are
            ' written as yyyy-MM-dd HH:mm:ss, which matches CONVERT style 120.
            sCommand = "INSERT INTO " & ImportTdsExcel.ExcMyDb & ".[TDSRevisedDataFile] ([Orgid], [OrgName], [FinYear], [Quarter], [FormCode], [TanNo], [TdsFlagRevised], [RegularAcknowNo], [PreviousAcknowNO], [OrgDate], [PrevDate]) Select '" & Replace(sOrgId.ToString, "'", "''") & "', [F19], CINT(MID([F17], 1, 4)), [F18], [F5], [F13], 1, [F8], [F9], CONVERT(datetime, '" & Format(CDate(sOFilingDate), "yyyy-MM-dd HH:mm:ss") & "', 120), CONVERT(datetime, '" & Format(CDate(sPFilingDate), "yyyy-MM-dd HH:mm:ss") & "', 120) From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"
            ImportTdsExcel.ExecuteExcQuery(sCommand)
        Else : ShowMessage("Error in Import file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
    End Sub

End Class
