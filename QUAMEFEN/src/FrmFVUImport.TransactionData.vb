' Imports Excel deductee rows into the organisation's deductee master by running a fixed sequence
' of Jet-style SQL statements through ExecuteExcQuery and ExecuteExcQueryNew. The worksheet named
' by ExcSheetName is queried as a table, and ExcMyDb prefixes the database tables. Each sheet
' row's name, PAN and reference are joined into one key and checked against existing deductees.
' Rows that do not match are marked 'NOT AVAILABLE', staged, and given new AutoNumber and
' DeducteeCode values from IDENTITY tables. They are then written to both DeducteeMaster and
' DeducteeMasterRevised. Option Compare Text makes the VB string comparisons here
' case-insensitive.
Option Compare Text
Imports System.ServiceProcess
Imports System.Management
Imports System.Web
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports System.Net.Http
Imports Newtonsoft.Json
Partial Public Class FrmFVUImport
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Only sheet rows whose F2 equals TranType are touched. For "DD" the name, PAN and reference
    ''' columns are F13, F10 and F12; for any other type they are F9, F7 and F8. Every query depends
    ''' on the tables and sheet columns left by the steps before it, so the statement order must be
    ''' kept.
    ''' </summary>
    Private Sub SetTransactionData(ByRef iOrgId As String, ByVal TranType As String)
        Dim strQuery As String = ""
        ' The lookup table is built only for "DD". Other types reuse the table a "DD" call left in
        ' place, so for one import the "DD" call has to run before the others.
        If TranType.Trim.ToUpper = "DD" Then
            Try
                ' DROP fails when the table does not exist yet. The empty Catch lets the run
                ' continue in that case.
                strQuery = "DROP TABLE " & ExcMyDb & ".[TempDeducteeCheck]"
                ExecuteExcQueryNew(strQuery)
            Catch ex As Exception
            End Try
            ' For "DD" there are 21 increments of 10, reaching 210; for other types there are 19,
            ' reaching 190. DoEvents lets the form repaint between the long queries.
            pbr.Value += 10
            Application.DoEvents()
            strQuery = "CREATE TABLE " & ExcMyDb & ".TempDeducteeCheck (iName text(200))"
            ExecuteExcQuery(strQuery)
            pbr.Value += 10
            Application.DoEvents()
            ' Each existing deductee of CurrOrgId becomes one key: FirstName, PAN and PanRefNumber
            ' joined with no separator, with a null reference giving ''. For example, NAME,
            ' ABCDE1234F and no reference give NAMEABCDE1234F.
            strQuery = "INSERT INTO " & ExcMyDb & ".[TempDeducteeCheck] " & _
             "([iName]) " & _
             "Select FirstName + '' + PAN + '' + IIF(PanRefNumber Is Null, '', PanRefNumber) " & _
            "From " & ExcMyDb & ".[DeducteeMaster] " & _
            "Where OrgId = '" & Replace(CurrOrgId, "'", "''") & "'"
            ExecuteExcQuery(strQuery)
            pbr.Value += 10
            Application.DoEvents()
        End If
        ' Overwrites the sheet's reference column with the same composite key, so the next
        ' statement can compare it with iName. The original reference text is kept inside the key,
        ' at its end.
        If TranType.Trim.ToUpper = "DD" Then
            strQuery = "UPDATE [" & ExcSheetName & "] " & _
             "SET [F12] = [F13] + '' + [F10] + '' + IIF([F12] Is Null, '', [F12]) " & _
             "Where [F2] = '" & Replace(TranType, "'", "''") & "'"
        Else
            strQuery = "UPDATE [" & ExcSheetName & "] " & _
             "SET [F8] = [F9] + '' + [F7] + '' + IIF([F8] Is Null, '', [F8]) " & _
             "Where [F2] = '" & Replace(TranType, "'", "''") & "'"
        End If
        ExecuteExcQuery(strQuery)
        pbr.Value += 10
        Application.DoEvents()
        ' A row whose key is not in the lookup is treated as a new deductee. Its reference column
        ' becomes 'NOT AVAILABLE', and later steps select rows by that marker.
        If TranType.Trim.ToUpper = "DD" Then
            strQuery = "UPDATE [" & ExcSheetName & "] " & _
             "SET [F12] = 'NOT AVAILABLE' " & _
             "Where [F2] = '" & Replace(TranType, "'", "''") & "' " & _
             "AND [F12] NOT IN (Select iName From " & _
             " " & ExcMyDb & ".[TempDeducteeCheck])"
        Else
            strQuery = "UPDATE [" & ExcSheetName & "] " & _
             "SET [F8] = 'NOT AVAILABLE' " & _
             "Where [F2] = '" & Replace(TranType, "'", "''") & "' " & _
             "AND [F8] NOT IN (Select iName From " & _
             " " & ExcMyDb & ".[TempDeducteeCheck])"
        End If
        ExecuteExcQuery(strQuery)
        pbr.Value += 10
        Application.DoEvents()
        ' Adds each new "DD" name and PAN to the lookup, with the reference blanked. A later
        ' non-"DD" row with the same name, PAN and an empty reference then counts as existing and
        ' is not imported a second time.
        If TranType.Trim.ToUpper = "DD" Then
            strQuery = "INSERT INTO " & ExcMyDb & ".[TempDeducteeCheck] " & _
            "([iName]) " & _
            "Select DISTINCT [F13] + '' + [F10] + '' + IIF([F12] Is Null, '', IIF([F12] = 'NOT AVAILABLE', '', [F12])) " & _
            "From [" & ExcSheetName & "] " & _
            "Where [F2] = '" & Replace(TranType, "'", "''") & "' " & _
            "AND [F12] = 'NOT AVAILABLE'"
            ExecuteExcQuery(strQuery)
        End If
        ' Non-"DD" calls drop the lookup after using it. A following call therefore needs a "DD"
        ' call to rebuild it.
        If TranType.Trim.ToUpper <> "DD" Then
            Try
                strQuery = "DROP TABLE " & ExcMyDb & ".[TempDeducteeCheck]"
                ExecuteExcQueryNew(strQuery)
            Catch ex As Exception
            End Try
            pbr.Value += 10
            Application.DoEvents()
        End If
        ' Clears the staging rows left by the previous call. The staging table itself is never
        ' dropped here.
        strQuery = "Delete From " & ExcMyDb & ".[TempDeducteeMaster]"
        ExecuteExcQuery(strQuery)
        pbr.Value += 10
        Application.DoEvents()
        Try
            strQuery = "DROP TABLE " & ExcMyDb & ".[TempAutoNum]"
            ExecuteExcQueryNew(strQuery)
        Catch ex As Exception

        End Try
        pbr.Value += 10
        Application.DoEvents()
        strQuery = "CREATE TABLE " & ExcMyDb & ".TempAutoNum(Orgid text(50), aNo IDENTITY (" & GetMaxNum("DeducteeMaster", "AutoNumber", "") & ",1))"
        ExecuteExcQuery(strQuery)
        pbr.Value += 10
        Application.DoEvents()
        ' DISTINCT ensures that a deductee appearing on several sheet rows is staged once. Each
        ' staged row becomes one new master record.
        If TranType.Trim.ToUpper = "DD" Then
            strQuery = "INSERT INTO " & ExcMyDb & ".[TempDeducteeMaster] " &
            "([FirstName], [PAN]) " &
            "Select DISTINCT iDD.[F13], iDD.[F10] " &
            "From [" & ExcSheetName & "] AS iDD " &
            "Where iDD.[F2] = '" & Replace(TranType, "'", "''") & "' " &
             "AND iDD.[F12] = 'NOT AVAILABLE' " &
             "AND iDD.[F12] Is Not Null"
        Else
            strQuery = "INSERT INTO " & ExcMyDb & ".[TempDeducteeMaster] " &
            "([FirstName], [PAN]) " &
            "Select DISTINCT iDD.[F9], iDD.[F7] " &
            "From [" & ExcSheetName & "] AS iDD " &
            "Where iDD.[F2] = '" & Replace(TranType, "'", "''") & "' " &
             "AND iDD.[F8] = 'NOT AVAILABLE' " &
             "AND iDD.[F8] Is Not Null"
        End If
        ExecuteExcQuery(strQuery)
        pbr.Value += 10
        Application.DoEvents()
        ' iDcode is the text of DeducteeID with its first and last characters stripped when the
        ' text starts with '{'; otherwise DeducteeID is used as it is. For example, {ABC} becomes
        ' ABC. iDcode is the join key for both counter tables.
        strQuery = "UPDATE " & ExcMyDb & ".[TempDeducteeMaster] " & _
        "SET iDcode = IIF(MID(CSTR(DeducteeID), 1, 1) = '{', MID(CSTR(DeducteeID), 2, LEN(CSTR(DeducteeID)) - 2), DeducteeID)"
        ExecuteExcQuery(strQuery)
        pbr.Value += 10
        Application.DoEvents()
        Try
            strQuery = "DROP TABLE " & ExcMyDb & ".[TempAutoNum]"
            ExecuteExcQueryNew(strQuery)
        Catch ex As Exception

        End Try
        pbr.Value += 10
        Application.DoEvents()
        ' aNo starts at whatever GetMaxNum returns for DeducteeMaster.AutoNumber and rises by 1
        ' per inserted row. Recreating the table restarts the count from the current maximum.
        strQuery = "CREATE TABLE " & ExcMyDb & ".TempAutoNum(Orgid text(50), aNo IDENTITY (" & GetMaxNum("DeducteeMaster", "AutoNumber", "") & ",1))"
        ExecuteExcQuery(strQuery)
        pbr.Value += 10
        Application.DoEvents()
        ' The column named OrgId actually receives iDcode. Each staged deductee gets one aNo,
        ' which the final insert joins back through iTb4.OrgId = iTb2.iDcode.
        strQuery = "INSERT INTO " & ExcMyDb & ".[TempAutoNum] " & _
                     "([OrgId]) " & _
                    "Select iDcode " & _
                    "From " & ExcMyDb & ".[TempDeducteeMaster]"
        ExecuteExcQuery(strQuery)
        pbr.Value += 10
        Application.DoEvents()
        Try
            strQuery = "DROP TABLE " & ExcMyDb & ".[TempDedCode]"
            ExecuteExcQueryNew(strQuery)
        Catch ex As Exception

        End Try
        pbr.Value += 10
        Application.DoEvents()
        ' The DeducteeCode seed is taken only from the current organisation's rows, unlike
        ' AutoNumber, which is seeded across the whole table.
        strQuery = "CREATE TABLE " & ExcMyDb & ".TempDedCode(Orgid text(50), dNo IDENTITY (" & GetMaxNum("DeducteeMaster", "DeducteeCode", "Where OrgId = '" & Replace(CurrOrgId, "'", "''") & "'") & ",1))"
        ExecuteExcQuery(strQuery)
        pbr.Value += 10
        Application.DoEvents()
        ' Gives each staged deductee a dNo in TempDedCode, keyed by iDcode in the same way as
        ' TempAutoNum.
        strQuery = "INSERT INTO " & ExcMyDb & ".[TempDedCode] " & _
                     "([OrgId]) " & _
                    "Select iDcode " & _
                    "From " & ExcMyDb & ".[TempDeducteeMaster]"
        ExecuteExcQuery(strQuery)
        pbr.Value += 10
        Application.DoEvents()
        ' The VB IIf is evaluated before the SQL is sent, so the statement contains a literal: an
        ' empty F8 becomes 0 when EmpType is 2 and 2 otherwise. Otherwise F8 2 becomes 0, 1
        ' becomes 2, and anything else becomes 0. F31 becomes 1 for 'Y' and 0 otherwise. An empty
        ' or null F32 becomes 0.
        If TranType.Trim.ToUpper = "DD" Then
            strQuery = "UPDATE [" & ExcSheetName & "] " &
             "SET [F8] = IIF([F8] Is Null, " & IIf(EmpType = 2, 0, 2) & " ,IIF(CINT([F8]) = 2, 0, IIF(CINT([F8]) = 1, 2, 0)))" & ", [F31] = IIf([F31] = 'Y', 1, 0)" & ", [F32] = IIf([F32] Is Null, 0, IIF(Cstr([F32]) = '', 0, [F32])) " &
             "Where [F2] = '" & Replace(TranType, "'", "''") & "'"
        Else
            ' Rearranges eight-character DDMMYYYY text into YYYY/MM/DD so that CDATE can read it
            ' later. For example, 25031985 becomes 1985/03/25.
            strQuery = "UPDATE [" & ExcSheetName & "] " & _
        "SET [F11] = Mid([F11], 5, 4) + '/' + Mid([F11], 3, 2) + '/' + Mid([F11], 1, 2), " & _
            "[F12] = Mid([F12], 5, 4) + '/' + Mid([F12], 3, 2) + '/' + Mid([F12], 1, 2), [F31] = IIf([F31] = 'Y', 1, 0), [F32] = IIf([F32] Is Null, 0, IIF(Cstr([F32]) = '', 0, [F32])) " & _
             "Where [F2] = '" & Replace(TranType, "'", "''") & "'"
        End If
        ExecuteExcQuery(strQuery)
        pbr.Value += 10
        Application.DoEvents()
        ' Sheet rows are matched to staged deductees on name and PAN, then to their aNo and dNo
        ' through iDcode. The generated PanRefNumber is the first five PAN characters plus dNo
        ' zero-padded to five digits. For example, ABCDE1234F with dNo 37 (length 2, so '000' is
        ' added) gives ABCDE00037. A dNo of five or more digits is used unpadded. GROUP BY
        ' collapses identical joined rows, so duplicate sheet lines do not create duplicate
        ' records.
        If TranType.Trim.ToUpper = "DD" Then
            strQuery = "INSERT INTO " & ExcMyDb & ".[DeducteeMaster] " &
            "([Orgid], [DeducteeID], [DeducteeCode], " &
            "[FirstName], [State], [PAN], [Designation], " &
            "[RecptType], [Createdby], [Createdon], [Lastupdatedby], " &
            "[LastUpdatedOn], [DeducteeType], [PanRefNumber], " &
            "[AutoNumber], [RecordFlag], [PanUpdateFlag], " &
            "[DNameFlag], [Panvalidflag]) " &
            "Select '" & Replace(CurrOrgId, "'", "''") & "', iTb2.iDcode, iTb5.dNo, " &
            "iDD.[F13], " & StCode & ", " &
            "iDD.[F10], 'Not available', " &
            "CINT(iDD.[F8]), '" & Replace(My.Settings.gCurrentUserID, "'", "''") & "', #" & _
            Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, '" & Replace(My.Settings.gCurrentUserID, "'", "''") & "', #" & _
            Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, " & EmpType & ", " & _
            "IIF(iDD.[F12] Is Null OR LEN(CSTR(iDD.[F12])) = 0 OR iDD.[F12] = 'NOT AVAILABLE', MID(CSTR(iDD.[F10]), 1, 5) + IIF(LEN(CSTR(iTb5.dNo)) > 4, '', IIF(LEN(CSTR(iTb5.dNo)) = 4, '0', " & _
            "IIF(LEN(CSTR(iTb5.dNo)) = 3, '00', IIF(LEN(CSTR(iTb5.dNo))  = 2, '000', IIF(LEN(CSTR(iTb5.dNo)) = 1, '0000', '00000'))))) + " & _
            "CSTR(iTb5.dNo), iDD.[F12]), iTb4.aNo, " & _
            "'O', '', '', CINT(iDD.[F31]) " &
            "From [" & ExcSheetName & "] AS iDD, " & ExcMyDb & ".[TempDeducteeMaster] As iTb2, " & ExcMyDb & ".[TempAutoNum] As iTb4, " & _
             ExcMyDb & ".[TempDedCode] As iTb5 " &
            "Where iDD.[F2] = '" & Replace(TranType, "'", "''") & "' " &
            "AND iTb2.[FirstName] = iDD.[F13] " &
            "AND iTb2.[PAN] = iDD.[F10] " &
            "AND iTb4.[OrgId] = iTb2.iDcode " &
            "AND iTb5.[OrgId] = iTb2.iDcode GROUP BY iTb2.iDcode, iTb5.dNo, iDD.[F13], iDD.[F10], iDD.[F8], iDD.[F12], iTb4.aNo, iDD.[F31]"
        Else
            ' The non-"DD" layout also sets the joining and retirement dates from the reordered
            ' F11 and F12. DateofBirth is a fixed 1950/01/01 when F10 is 'S' and 1980/01/01
            ' otherwise. Gender is 1 when F10 is 'W' and 0 otherwise.
            strQuery = "INSERT INTO " & ExcMyDb & ".[DeducteeMaster] " &
            "([Orgid], [DeducteeID], [DeducteeCode], " &
            "[FirstName], [State], [PAN], [DateofJoining], " &
            "[RetirementDate], [DateofBirth], [Gender], " &
            "[Designation], [RecptType], [Createdby], [Createdon], " &
            "[Lastupdatedby], [LastUpdatedOn], [DeducteeType], " &
            "[PanRefNumber], [AutoNumber], [RecordFlag], [PanUpdateFlag], " &
            "[DNameFlag], [Panvalidflag]) " &
            "Select '" & Replace(CurrOrgId, "'", "''") & "', iTb2.iDcode, iTb5.dNo, " &
            "iDD.[F9], " & StCode & ", iDD.[F7], Format(CDATE(iDD.[F11]), 'yyyy/MM/dd'), " &
            "Format(CDATE(iDD.[F12]), 'yyyy/MM/dd'), " &
            "IIf(CSTR(iDD.[F10]) = 'S', Format(CDATE('1950/01/01'), 'yyyy/MM/dd'), Format(CDATE('1980/01/01'), 'yyyy/MM/dd')), " &
            "IIf(CSTR(iDD.[F10]) = 'W', 1, 0), 'Not available', " &
            "0, '" & Replace(My.Settings.gCurrentUserID, "'", "''") & "', #" & _
            Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, '" & Replace(My.Settings.gCurrentUserID, "'", "''") & "', #" & _
            Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, " & EmpType & ", " & _
             "IIF(iDD.[F8] Is Null OR LEN(CSTR(iDD.[F8])) = 0 OR iDD.[F8] = 'NOT AVAILABLE', MID(CSTR(iDD.[F7]), 1, 5) + IIF(LEN(CSTR(iTb5.dNo)) > 4, '', IIF(LEN(CSTR(iTb5.dNo)) = 4, '0', " & _
            "IIF(LEN(CSTR(iTb5.dNo)) = 3, '00', IIF(LEN(CSTR(iTb5.dNo))  = 2, '000', IIF(LEN(CSTR(iTb5.dNo)) = 1, '0000', '00000'))))) + " & _
            "CSTR(iTb5.dNo), iDD.[F8]), iTb4.aNo, " & _
            "'O', '', '', CINT(iDD.[F31]) " &
            "From [" & ExcSheetName & "] AS iDD, " & ExcMyDb & ".[TempDeducteeMaster] As iTb2, " & ExcMyDb & ".[TempAutoNum] As iTb4, " &
            ExcMyDb & ".[TempDedCode] As iTb5 " &
             "Where iDD.[F2] = '" & Replace(TranType, "'", "''") & "' " &
            "AND iTb2.[FirstName] = iDD.[F9] " &
             "AND iTb2.[PAN] = iDD.[F7] " &
             "AND iTb4.[OrgId] = iTb2.iDcode " &
             "AND iTb5.[OrgId] = iTb2.iDcode GROUP BY iTb2.iDcode, iTb5.dNo, iDD.[F9], iDD.[F7], iDD.[F8], iTb4.aNo, iDD.[F31], iDD.[F11], iDD.[F12], iDD.[F10]"

        End If
        ExecuteExcQuery(strQuery)
        pbr.Value += 10
        Application.DoEvents()
        ' Writes the same rows into DeducteeMasterRevised with identical expressions. Any change
        ' to a DeducteeMaster insert above needs the same change here, or the two tables will
        ' disagree.
        If TranType.Trim.ToUpper = "DD" Then
            strQuery = "INSERT INTO " & ExcMyDb & ".[DeducteeMasterRevised] " & _
             "([Orgid], [DeducteeID], [DeducteeCode], " &
            "[FirstName], [State], [PAN], [Designation], " &
            "[RecptType], [Createdby], [Createdon], [Lastupdatedby], " &
            "[LastUpdatedOn], [DeducteeType], [PanRefNumber], " &
            "[AutoNumber], [RecordFlag], [PanUpdateFlag], " &
            "[DNameFlag], [Panvalidflag]) " &
            "Select '" & Replace(CurrOrgId, "'", "''") & "', iTb2.iDcode, iTb5.dNo, " &
            "iDD.[F13], " & StCode & ", " &
            "iDD.[F10], 'Not available', " &
            "CINT(iDD.[F8]), '" & Replace(My.Settings.gCurrentUserID, "'", "''") & "', #" & _
            Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, '" & Replace(My.Settings.gCurrentUserID, "'", "''") & "', #" & _
            Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, " & EmpType & ", " & _
            "IIF(iDD.[F12] Is Null OR LEN(CSTR(iDD.[F12])) = 0 OR iDD.[F12] = 'NOT AVAILABLE', MID(CSTR(iDD.[F10]), 1, 5) + IIF(LEN(CSTR(iTb5.dNo)) > 4, '', IIF(LEN(CSTR(iTb5.dNo)) = 4, '0', " & _
            "IIF(LEN(CSTR(iTb5.dNo)) = 3, '00', IIF(LEN(CSTR(iTb5.dNo))  = 2, '000', IIF(LEN(CSTR(iTb5.dNo)) = 1, '0000', '00000'))))) + " & _
            "CSTR(iTb5.dNo), iDD.[F12]), iTb4.aNo, " & _
            "'O', '', '', CINT(iDD.[F31]) " &
            "From [" & ExcSheetName & "] AS iDD, " & ExcMyDb & ".[TempDeducteeMaster] As iTb2, " & ExcMyDb & ".[TempAutoNum] As iTb4, " &
             ExcMyDb & ".[TempDedCode] As iTb5 " &
            "Where iDD.[F2] = '" & Replace(TranType, "'", "''") & "' " &
            "AND iTb2.[FirstName] = iDD.[F13] " &
            "AND iTb2.[PAN] = iDD.[F10] " &
            "AND iTb4.[OrgId] = iTb2.iDcode " &
            "AND iTb5.[OrgId] = iTb2.iDcode GROUP BY iTb2.iDcode, iTb5.dNo, iDD.[F13], iDD.[F10], iDD.[F8], iDD.[F12], iTb4.aNo, iDD.[F31]"
        Else
            strQuery = "INSERT INTO " & ExcMyDb & ".[DeducteeMasterRevised] " &
            "([Orgid], [DeducteeID], [DeducteeCode], " &
            "[FirstName], [State], [PAN], [DateofJoining], " &
            "[RetirementDate], [DateofBirth], [Gender], " &
            "[Designation], [RecptType], [Createdby], [Createdon], " &
            "[Lastupdatedby], [LastUpdatedOn], [DeducteeType], " &
            "[PanRefNumber], [AutoNumber], [RecordFlag], [PanUpdateFlag], " &
            "[DNameFlag], [Panvalidflag]) " &
            "Select '" & Replace(CurrOrgId, "'", "''") & "', iTb2.iDcode, iTb5.dNo, " &
            "iDD.[F9], " & StCode & ", iDD.[F7], Format(CDATE(iDD.[F11]), 'yyyy/MM/dd'), " &
            "Format(CDATE(iDD.[F12]), 'yyyy/MM/dd'), " &
            "IIf(CSTR(iDD.[F10]) = 'S', Format(CDATE('1950/01/01'), 'yyyy/MM/dd'), Format(CDATE('1980/01/01'), 'yyyy/MM/dd')), " &
            "IIf(CSTR(iDD.[F10]) = 'W', 1, 0), 'Not available', " &
            "0, '" & Replace(My.Settings.gCurrentUserID, "'", "''") & "', #" & _
            Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, '" & Replace(My.Settings.gCurrentUserID, "'", "''") & "', #" & _
            Format(Now, "yyyy/MM/dd HH:mm:ss") & "#, " & EmpType & ", " & _
            "IIF(iDD.[F8] Is Null OR LEN(CSTR(iDD.[F8])) = 0 OR iDD.[F8] = 'NOT AVAILABLE', MID(CSTR(iDD.[F7]), 1, 5) + IIF(LEN(CSTR(iTb5.dNo)) > 4, '', IIF(LEN(CSTR(iTb5.dNo)) = 4, '0', " & _
            "IIF(LEN(CSTR(iTb5.dNo)) = 3, '00', IIF(LEN(CSTR(iTb5.dNo))  = 2, '000', IIF(LEN(CSTR(iTb5.dNo)) = 1, '0000', '00000'))))) + " & _
            "CSTR(iTb5.dNo), iDD.[F8]), iTb4.aNo, " & _
            "'O', '', '', CINT(iDD.[F31]) " &
            "From [" & ExcSheetName & "] AS iDD, " & ExcMyDb & ".[TempDeducteeMaster] As iTb2, " & ExcMyDb & ".[TempAutoNum] As iTb4, " &
            ExcMyDb & ".[TempDedCode] As iTb5 " &
             "Where iDD.[F2] = '" & Replace(TranType, "'", "''") & "' " &
            "AND iTb2.[FirstName] = iDD.[F9] " &
             "AND iTb2.[PAN] = iDD.[F7] " &
             "AND iTb4.[OrgId] = iTb2.iDcode " &
             "AND iTb5.[OrgId] = iTb2.iDcode GROUP BY iTb2.iDcode, iTb5.dNo, iDD.[F9], iDD.[F7], iDD.[F8], iTb4.aNo, iDD.[F31], iDD.[F11], iDD.[F12], iDD.[F10]"
        End If
        ExecuteExcQuery(strQuery)

        pbr.Value += 10
        Application.DoEvents()
        ' The counter tables are dropped once both inserts are done. The staged rows in
        ' TempDeducteeMaster stay until the next call clears them.
        Try
            strQuery = "DROP TABLE " & ExcMyDb & ".[TempAutoNum]"
            ExecuteExcQueryNew(strQuery)
        Catch ex As Exception

        End Try
        pbr.Value += 10
        Application.DoEvents()
        Try
            strQuery = "DROP TABLE " & ExcMyDb & ".[TempDedCode]"
            ExecuteExcQueryNew(strQuery)
        Catch ex As Exception

        End Try
        pbr.Value += 10
        Application.DoEvents()
    End Sub

End Class
