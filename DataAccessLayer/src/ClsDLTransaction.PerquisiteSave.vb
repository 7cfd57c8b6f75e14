' Saves imported perquisite rows into the Employee12BA tables for one organisation and financial
' year, keyed by each employee's Empid. Each input row is matched to an employee through a single
' deductee-and-salary lookup. That employee's existing Details, OthersBenefit and Others rows are
' then replaced, and summary rows are derived. savePerquisiteToDB queues the deletes and the raw
' inserts into one executeTransaction call, then finishes each matched employee with separate
' executequery calls. savePerquisiteToDB2020 does all of an employee's work at once, on that
' employee's first row, using immediate executequery calls. Both methods move the passed
' ProgressBar once per input row and quote names through QuoteSqlText.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Public Class ClsDLTransaction

    ''' <summary>
    ''' Returns True only when the batched executeTransaction call reports success and nothing
    ''' throws; any exception is logged and gives False. Tables(0) must supply "Employee Serial No",
    ''' "EMP PAN NO", SnOrder, SNO, ValueofPerq, AmtRecovered and AmtChargeable, with the perquisite
    ''' name at column index 2. The later per-employee inserts run outside the batched transaction
    ''' and their results are not checked.
    ''' </summary>
    Shared Function savePerquisiteToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        Dim functionReturnValue As Boolean = False

        'Personal Info
        Dim i As Integer
        Dim empsno, OrgID, EMPPanNum, Salaryid1 As String
        Dim Salaryid As String = ""
        ' VB array bounds are inclusive, so this holds Rows.Count + 1 slots, one per row index. A
        ' row that is skipped or has SnOrder 180 leaves its slot Nothing.
        Dim str(DTDeductee.Tables(0).Rows.Count) As String

        Dim tempEmpid As String = ""
        Try
            Dim dtPerq As DataTable = New DataTable
            ' Sorting by serial number, then PAN, places each employee's rows next to each other.
            ' The tempPan/tempEmpid comparison below relies on that to queue deletes once per
            ' employee.
            Dim dv As DataView = DTDeductee.Tables(0).DefaultView
            dv.Sort = "Employee Serial No, EMP PAN NO ASC"
            dtPerq = dv.ToTable
            dtPerq.AcceptChanges()
            pbr.Minimum = 0
            ' Math.Max keeps Maximum at 0 for an empty table, where Count - 1 would be -1.
            pbr.Maximum = Math.Max(0, dtPerq.Rows.Count - 1)
            OrgID = currentOrg
            Dim dtColDtl As DataTable = New DataTable
            Dim delStr As List(Of String) = New List(Of String)
            ' Perquisite name list with SNO and SnOrder, used after the transaction to add zero
            ' rows for perquisites the import did not supply.
            dtColDtl = ClsDLDataManager.PerquisiteNameDS()
            ' Loads every salary record for the organisation and year once, so each input row can
            ' be matched in memory. The column order salaryid, pan, Deducteecode, Empid is what
            ' ItemArray(0) and ItemArray(3) below rely on.
            Dim mQuery As String = "Select esd.salaryid,dm.pan,dm.Deducteecode,esd.Empid from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
            Dim dt As DataTable
            dt = ClsDLDataManager.getTable(mQuery, True, False)
            Dim tempPan As String = String.Empty
            Dim empidalrydel As ArrayList = New ArrayList
            For i = 0 To dtPerq.Rows.Count - 1
                If dtPerq.Rows(i).RowState <> DataRowState.Deleted Then
                    empsno = dtPerq.Rows(i).Item("Employee Serial No").ToString
                    EMPPanNum = dtPerq.Rows(i).Item("EMP PAN NO").ToString
                    Dim drSal() As DataRow = Nothing
                    ' When both keys are present, a match needs the same PAN and serial code; when
                    ' only one is present, that key alone is used. Values are trimmed before
                    ' matching. If both keys are blank, drSal stays Nothing and the row is
                    ' skipped.
                    If empsno <> "" And EMPPanNum <> "" Then
                        drSal = dt.Select("pan = '" & LTrim(RTrim(dtPerq.Rows(i).Item("EMP PAN NO").ToString)) & "' and [Deducteecode]='" & LTrim(RTrim(dtPerq.Rows(i).Item("Employee Serial No").ToString)) & "'")
                    ElseIf empsno <> "" Then
                        drSal = dt.Select("[Deducteecode]='" & LTrim(RTrim(dtPerq.Rows(i).Item("Employee Serial No").ToString)) & "'")
                        Salaryid1 = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where Deducteecode=" & empsno & " and dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
                    ElseIf EMPPanNum <> "" Then
                        drSal = dt.Select("pan = '" & LTrim(RTrim(dtPerq.Rows(i).Item("EMP PAN NO").ToString)) & "'")
                        Salaryid1 = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" & EMPPanNum & "' and dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
                    End If
                    ' When several salary records match, the first one supplies both the salary id
                    ' and the Empid.
                    If drSal IsNot Nothing AndAlso drSal.Length > 0 Then
                        Salaryid = drSal(0).ItemArray(0).ToString
                        tempEmpid = drSal(0).ItemArray(3).ToString
                    Else
                        Salaryid = ""
                    End If
                    If Salaryid <> "" Then
                        ' tempPan holds the Empid matched for the previous saved row. For sorted
                        ' rows with Empids A, A, B, deletes are queued for A once and for B once,
                        ' and each Empid is listed once for the follow-up work.
                        If tempPan <> tempEmpid Then
                            empidalrydel.Add(tempEmpid)
                            delStr.Add("Delete from Employee12BADetails where orgid='" & OrgID & "' and Empid='" & tempEmpid.ToString() & "' and finyear=" & sFinyear & "" & "")
                            delStr.Add("Delete from Employee12BAOthersBenefit where orgid='" & OrgID & "' and Empid='" & tempEmpid.ToString() & "' and finyear=" & sFinyear & "" & "")
                            delStr.Add("Delete from Employee12BAOthers where orgid='" & OrgID & "' and Empid='" & tempEmpid.ToString() & "' and finyear=" & sFinyear & "" & "")
                        End If
                        ' SnOrder picks the target. 190 becomes an OthersBenefit row with a fixed
                        ' name. 180 writes nothing, because the 180 total is computed later. Any
                        ' other value becomes a Details row. Val turns blank or non-numeric text
                        ' into 0, which falls into Case Else.
                        Select Case CInt(Val(dtPerq.Rows(i).Item("SnOrder").ToString))
                            Case 190
                                str(i) = "Insert into  Employee12BAOthersBenefit(Orgid,Empid,FinYear,PerquisitesName,ValueofPerq,AmtRecovered,AmtChargeable,SnOrder) values"
                                str(i) += "('" & OrgID & "','" & tempEmpid & "'," & sFinyear & ", 'Total value of profits in lieu of salary as per section 17(3)'," & CDbl(Val(dtPerq.Rows(i).Item("ValueofPerq"))) & "," & CDbl(Val(dtPerq.Rows(i).Item("AmtRecovered").ToString)) & "," & CDbl(Val(dtPerq.Rows(i).Item("AmtChargeable").ToString)) & "," & CInt(Val(dtPerq.Rows(i).Item("SnOrder").ToString)) & ")"
                            Case 180

                            Case Else
                                str(i) = "Insert into  Employee12BADetails(Orgid,Empid,FinYear,SNO,PerquisitesName,ValueofPerq,AmtRecovered,AmtChargeable,SnOrder) values"
                                str(i) += "('" & OrgID & "','" & tempEmpid & "'," & sFinyear & ", " & CInt(Val(dtPerq.Rows(i).Item("SNO").ToString)) & ",'" & QuoteSqlText(dtPerq.Rows(i).Item(2).ToString) & "'," & CDbl(Val(dtPerq.Rows(i).Item("ValueofPerq"))) & "," & CDbl(Val(dtPerq.Rows(i).Item("AmtRecovered").ToString)) & "," & CDbl(Val(dtPerq.Rows(i).Item("AmtChargeable").ToString)) & "," & CInt(Val(dtPerq.Rows(i).Item("SnOrder").ToString)) & ")"
                        End Select
                        tempPan = tempEmpid
                    End If
                End If
                pbr.Value = i
            Next
            dt = Nothing
            ' The combined array puts every delete first, followed by the inserts in input row
            ' order.
            delStr.AddRange(str)
            Dim bRetExe As Boolean = ClsDLDataManager.executeTransaction(delStr.ToArray())
            If bRetExe = True Then
                Dim strothers As String = ""
                ' Each employee whose rows were replaced is finished here, one statement at a
                ' time: a placeholder Others row, zero rows, 170 consolidation and the 180 total.
                If empidalrydel.Count > 0 Then
                    For int As Integer = 0 To empidalrydel.Count - 1
                        strothers = "Insert into  Employee12BAOthers(Orgid,Empid,FinYear,TaxPaidEmployer,DateofPayGov,EmployerCompany) Values"
                        ' Placeholder values: tax paid 0, employer 0, and a fixed date formatted
                        ' dd/MMM/yyyy.
                        strothers += " ('" & OrgID & "','" & empidalrydel.Item(int).ToString & "'," & sFinyear & ",0,'" & Format(Convert.ToDateTime("01/01/1900"), "dd/MMM/yyyy") & "',0)"
                        ClsDLDataManager.executequery(strothers, True)

                        ' For each perquisite SnOrder that has no Details row yet, this inserts a
                        ' zero-valued row with the list's SNO and name. For example, if the import
                        ' gave only SnOrders 10 and 20, every other listed SnOrder gets a zero
                        ' row. SnOrders 180 and 190 are excluded.
                        For int2 = 0 To dtColDtl.Rows.Count - 1
                            Dim mSqlQry = "Select * from Employee12BADetails Where orgid='" & OrgID & "' and Empid='" & empidalrydel.Item(int).ToString & "' and finyear=" & sFinyear & " and SnOrder=" & CInt(Val(dtColDtl.Rows(int2)("SnOrder").ToString)) & " "
                            dt = ClsDLDataManager.getTable(mSqlQry, True, False)
                            If dt.Rows.Count <= 0 Then
                                If CInt(Val(dtColDtl.Rows(int2)("SnOrder").ToString)) <> 180 And CInt(Val(dtColDtl.Rows(int2)("SnOrder").ToString)) <> 190 Then
                                    strothers = "Insert into  Employee12BADetails(Orgid,Empid,FinYear,SNO,PerquisitesName,ValueofPerq,AmtRecovered,AmtChargeable,SnOrder) values"
                                    strothers += " ('" & OrgID & "','" & empidalrydel.Item(int).ToString & "'," & sFinyear & ", " & CInt(Val(dtColDtl.Rows(int2)("SNO").ToString)) & ",'" & QuoteSqlText(dtColDtl.Rows(int2)("PerquisitesName").ToString) & "',0,0,0," & CInt(Val(dtColDtl.Rows(int2)("SnOrder").ToString)) & ")"
                                    ClsDLDataManager.executequery(strothers, True)
                                End If

                            End If
                        Next
                        dt = Nothing
                        ' SnOrder 170 rows are read before they are deleted. Each one is then
                        ' re-added to OthersBenefit as 'Other benefits or amenities', and one
                        ' summed 170 row with SNO 17 replaces them in Details. For example, 170
                        ' rows of 1000 and 500 become two OthersBenefit rows and one Details row
                        ' of 1500.
                        Dim mSql12BADetl As String = "Select ValueofPerq, AmtRecovered, AmtChargeable from Employee12BADetails Where orgid='" & OrgID & "' and Empid='" & empidalrydel.Item(int).ToString & "' and finyear=" & sFinyear & "  and SnOrder in (170) "
                        dt = ClsDLDataManager.getTable(mSql12BADetl, True, False)
                        ' A row count is never negative, so this block always runs. With no 170
                        ' rows, it still inserts a 170 summary row of zeros.
                        If dt.Rows.Count >= 0 Then
                            Dim TotValueofPerq170, TotAmtRecovered170, TotAmtChargeable170 As Double
                            TotValueofPerq170 = 0
                            TotAmtRecovered170 = 0
                            TotAmtChargeable170 = 0

                            ClsDLDataManager.executequery("Delete from Employee12BADetails where orgid='" & OrgID & "' and Empid='" & empidalrydel.Item(int).ToString & "' and finyear=" & sFinyear & "" & " And SnOrder=170 ", True)

                            For int1 = 0 To dt.Rows.Count - 1
                                strothers = "Insert into  Employee12BAOthersBenefit(Orgid,Empid,FinYear,PerquisitesName,ValueofPerq,AmtRecovered,AmtChargeable,SnOrder) values"
                                strothers += " ('" & OrgID & "','" & empidalrydel.Item(int).ToString & "'," & sFinyear & ",'Other benefits or amenities'," & CDbl(Val(dt.Rows(int1).Item("ValueofPerq").ToString)) & "," & CDbl(Val(dt.Rows(int1).Item("AmtRecovered").ToString)) & "," & CDbl(Val(dt.Rows(int1).Item("AmtChargeable").ToString)) & ",170)"
                                ClsDLDataManager.executequery(strothers, True)
                                TotValueofPerq170 += CDbl(Val(dt.Rows(int1).Item("ValueofPerq").ToString))
                                TotAmtRecovered170 += CDbl(Val(dt.Rows(int1).Item("AmtRecovered").ToString))
                                TotAmtChargeable170 += CDbl(Val(dt.Rows(int1).Item("AmtChargeable").ToString))

                            Next

                            strothers = "Insert into  Employee12BADetails(Orgid,Empid,FinYear,SNO,PerquisitesName,ValueofPerq,AmtRecovered,AmtChargeable,SnOrder) values"
                            strothers += " ('" & OrgID & "','" & empidalrydel.Item(int).ToString & "'," & sFinyear & ", 17,'Other benefits or amenities'," & TotValueofPerq170 & "," & TotAmtRecovered170 & "," & TotAmtChargeable170 & ",170)"
                            ClsDLDataManager.executequery(strothers, True)

                        End If
                        dt = Nothing
                        ' Sums every Details row except SnOrder 180 and 190, so the single 170
                        ' summary counts once. An aggregate without GROUP BY returns exactly one
                        ' row, so Rows(0) exists. A NULL sum becomes "" through ToString and 0
                        ' through Val. For example, rows of 1000, 0 and a 170 summary of 1500 give
                        ' a 180 row of 2500.
                        Dim mSql12BATotal As String = "Select Sum(iif([ValueofPerq] is null, 0,ValueofPerq)) AS ValueofPerq ,SUM(iif([AmtRecovered] is null, 0,AmtRecovered)) as AmtRecovered,SUM(iif([AmtChargeable] is null, 0,AmtChargeable)) as AmtChargeable from Employee12BADetails Where orgid='" & OrgID & "' and Empid='" & empidalrydel.Item(int).ToString & "' and finyear=" & sFinyear & "  and SnOrder not in (180,190) "
                        dt = ClsDLDataManager.getTable(mSql12BATotal, True, False)
                        If dt.Rows.Count >= 0 Then
                            strothers = "Insert into  Employee12BADetails(Orgid,Empid,FinYear,SNO,PerquisitesName,ValueofPerq,AmtRecovered,AmtChargeable,SnOrder) values"
                            strothers += " ('" & OrgID & "','" & empidalrydel.Item(int).ToString & "'," & sFinyear & ", 18,'Total value of perquisites'," & CDbl(Val(dt.Rows(0).Item("ValueofPerq").ToString)) & "," & CDbl(Val(dt.Rows(0).Item("AmtRecovered").ToString)) & "," & CDbl(Val(dt.Rows(0).Item("AmtChargeable").ToString)) & ",180)"
                            ClsDLDataManager.executequery(strothers, True)
                        End If
                    Next
                End If
                ' Success reflects only the batched transaction; the follow-up executequery
                ' results above are not inspected.
                functionReturnValue = True
            Else
                functionReturnValue = False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            functionReturnValue = False
        End Try
        Return functionReturnValue
    End Function
    ''' <summary>
    ''' Does the same job as savePerquisiteToDB, but reads the table named "PERQUISITES" and handles
    ''' each employee completely on their first input row. Every statement runs at once through
    ''' executequery with no enclosing transaction, so statements already run stay applied if a
    ''' later step throws. Returns True on an empty table without touching the database, and False
    ''' after logging any exception.
    ''' </summary>
    Shared Function savePerquisiteToDB2020(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        Dim functionReturnValue As Boolean = False

        'Personal Info
        Dim i As Integer
        Dim empsno, OrgID, EMPPanNum, Salaryid1 As String
        Dim Salaryid As String = ""
        ' Checked before the array is sized and before any database access.
        If DTDeductee.Tables("PERQUISITES").Rows.Count = 0 Then
            functionReturnValue = True
            Return functionReturnValue
        End If
        Dim str(DTDeductee.Tables("PERQUISITES").Rows.Count) As String

        Dim tempEmpid As String = ""
        Dim tempDeducteeCode As String = ""
        Try
            Dim dtPerq As DataTable = New DataTable
            Dim dv As DataView = DTDeductee.Tables("PERQUISITES").DefaultView
            dv.Sort = "Employee Serial No, EMP PAN NO ASC"
            dtPerq = dv.ToTable
            dtPerq.AcceptChanges()
            pbr.Minimum = 0
            If dtPerq.Rows.Count = 0 Then
                functionReturnValue = True
                Return functionReturnValue
            End If
            ' Set after the empty check, so Maximum is never negative here.
            pbr.Maximum = dtPerq.Rows.Count - 1
            OrgID = currentOrg
            Dim mQuery As String = "Select esd.salaryid,dm.pan,dm.Deducteecode,esd.Empid from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
            Dim dt As DataTable
            dt = ClsDLDataManager.getTable(mQuery, True, False)
            Dim tempPan As String = String.Empty
            Dim empidalrydel As ArrayList = New ArrayList
            For i = 0 To dtPerq.Rows.Count - 1
                If dtPerq.Rows(i).RowState <> DataRowState.Deleted Then
                    empsno = dtPerq.Rows(i).Item("Employee Serial No").ToString
                    EMPPanNum = dtPerq.Rows(i).Item("EMP PAN NO").ToString
                    Dim drSal() As DataRow = Nothing
                    ' Unlike savePerquisiteToDB, when both keys are present only the PAN is used
                    ' to match.
                    If empsno <> "" And EMPPanNum <> "" Then
                        drSal = dt.Select("pan = '" & LTrim(RTrim(dtPerq.Rows(i).Item("EMP PAN NO").ToString)) & "'")
                    ElseIf empsno <> "" Then
                        drSal = dt.Select("[Deducteecode]='" & LTrim(RTrim(dtPerq.Rows(i).Item("Employee Serial No").ToString)) & "'")
                        Salaryid1 = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where Deducteecode=" & empsno & " and dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
                    ElseIf EMPPanNum <> "" Then
                        drSal = dt.Select("pan = '" & LTrim(RTrim(dtPerq.Rows(i).Item("EMP PAN NO").ToString)) & "'")
                        Salaryid1 = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" & EMPPanNum & "' and dm.orgid='" & OrgID & "' and esd.finyear=" & sFinyear
                    End If
                    If drSal IsNot Nothing AndAlso drSal.Length > 0 Then
                        Salaryid = drSal(0).ItemArray(0).ToString
                        tempEmpid = drSal(0).ItemArray(3).ToString
                        tempDeducteeCode = drSal(0).ItemArray(2).ToString
                    End If
                    If Salaryid <> "" Then
                        If empidalrydel.Contains(tempEmpid) Then
                            Continue For
                        End If
                        If tempPan <> tempEmpid Then
                            empidalrydel.Add(tempEmpid)
                            ClsDLDataManager.executequery("Delete from Employee12BADetails where orgid='" & OrgID & "' and Empid='" & tempEmpid.ToString() & "' and finyear=" & sFinyear & "" & "", True)
                            ClsDLDataManager.executequery("Delete from Employee12BAOthersBenefit where orgid='" & OrgID & "' and Empid='" & tempEmpid.ToString() & "' and finyear=" & sFinyear & "" & "", True)
                            ClsDLDataManager.executequery("Delete from Employee12BAOthers where orgid='" & OrgID & "' and Empid='" & tempEmpid.ToString() & "' and finyear=" & sFinyear & "" & "", True)
                        End If
                        ' A fresh copy of the perquisite name list is made per employee, with
                        ' three numeric columns to carry this employee's imported amounts. Names
                        ' the import did not supply keep DBNull in these columns.
                        Dim dtColDtl As DataTable = New DataTable
                        dtColDtl = ClsDLDataManager.PerquisiteNameDS()
                        dtColDtl.Columns.Add("ValueofPerq", GetType(Double))
                        dtColDtl.Columns.Add("AmtRecovered", GetType(Double))
                        dtColDtl.Columns.Add("AmtChargeable", GetType(Double))
                        ' Gathers all input rows for this employee by PAN, or by serial number
                        ' when the PAN is blank. The filter acts only on the DefaultView, so the
                        ' outer loop over dtPerq.Rows is unaffected.
                        If EMPPanNum <> "" Then
                            dtPerq.DefaultView.RowFilter = "[EMP PAN NO]='" & EMPPanNum & "'"
                        Else
                            dtPerq.DefaultView.RowFilter = "[Employee Serial No]='" & QuoteSqlText(empsno) & "'"
                        End If
                        Dim dtPan As DataTable = dtPerq.DefaultView.ToTable
                        For Each dr As DataRow In dtPan.Rows
                            ' Imported rows are matched to the list by exact PerquisitesName, and
                            ' DBNull amounts become 0. Names not in the list are dropped. If a
                            ' name appears twice, the later row's values overwrite the earlier
                            ' ones.
                            dtColDtl.DefaultView.RowFilter = "PerquisitesName='" & QuoteSqlText(dr("PerquisitesName").ToString) & "'"
                            If dtColDtl.DefaultView.Count > 0 Then
                                dtColDtl.DefaultView(0)("ValueofPerq") = CDbl(IIf(dr("ValueofPerq") Is DBNull.Value, 0, dr("ValueofPerq")))
                                dtColDtl.DefaultView(0)("AmtRecovered") = CDbl(IIf(dr("AmtRecovered") Is DBNull.Value, 0, dr("AmtRecovered")))
                                dtColDtl.DefaultView(0)("AmtChargeable") = CDbl(IIf(dr("AmtChargeable") Is DBNull.Value, 0, dr("AmtChargeable")))
                            End If
                        Next
                        dtColDtl.DefaultView.RowFilter = "SnOrder=190"
                        Dim dt190 As DataTable = New DataTable
                        dt190 = Nothing
                        dt190 = dtColDtl.DefaultView.ToTable
                        ' Placeholder Others row with zero tax and employer and a fixed date,
                        ' inserted once per employee.
                        Dim strothers As String = "Insert into  Employee12BAOthers(Orgid,Empid,FinYear,TaxPaidEmployer,DateofPayGov,EmployerCompany) Values"
                        strothers += " ('" & OrgID & "','" & tempEmpid.ToString & "'," & sFinyear & ",0,'" & Format(Convert.ToDateTime("01/01/1900"), "dd/MMM/yyyy") & "',0)"
                        ClsDLDataManager.executequery(strothers, True)
                        ' Only names with a positive ValueofPerq are kept. DBNull rows fail the
                        ' comparison and drop out, so unlike savePerquisiteToDB no zero rows are
                        ' written. SnOrder 180 and 190 are still excluded from the inserts.
                        dtColDtl.DefaultView.RowFilter = "ValueofPerq>0"
                        dtColDtl = dtColDtl.DefaultView.ToTable
                        For int2 = 0 To dtColDtl.Rows.Count - 1
                            If CInt(Val(dtColDtl.Rows(int2)("SnOrder").ToString)) <> 180 And CInt(Val(dtColDtl.Rows(int2)("SnOrder").ToString)) <> 190 Then
                                strothers = "Insert into  Employee12BADetails(Orgid,Empid,FinYear,SNO,PerquisitesName,ValueofPerq,AmtRecovered,AmtChargeable,SnOrder) values"
                                strothers += " ('" & OrgID & "','" & tempEmpid & "'," & sFinyear & ", " & CInt(Val(dtColDtl.Rows(int2)("SNO").ToString)) & ",'" & QuoteSqlText(dtColDtl.Rows(int2)("PerquisitesName").ToString) & "'," & CDbl(Val(getValueInt(dtColDtl.Rows(int2)("ValueofPerq")))) & "," & CDbl(Val(getValueInt(dtColDtl.Rows(int2)("AmtRecovered")))) & "," & CDbl(Val(getValueInt(dtColDtl.Rows(int2)("AmtChargeable")))) & "," & CInt(Val(dtColDtl.Rows(int2)("SnOrder").ToString)) & ")"
                                ClsDLDataManager.executequery(strothers, True)
                            End If
                        Next
                        dt190 = Nothing
                        dtColDtl = Nothing
                        ' Same 170 consolidation as savePerquisiteToDB: each 170 row is copied to
                        ' OthersBenefit, and then one summed 170 row with SNO 17 replaces them.
                        Dim mSql12BADetl As String = "Select ValueofPerq, AmtRecovered, AmtChargeable from Employee12BADetails Where orgid='" & OrgID & "' and Empid='" & tempEmpid.ToString() & "' and finyear=" & sFinyear & "  and SnOrder in (170) "
                        dt190 = ClsDLDataManager.getTable(mSql12BADetl, True, False)
                        If dt190.Rows.Count >= 0 Then
                            Dim TotValueofPerq170, TotAmtRecovered170, TotAmtChargeable170 As Double
                            TotValueofPerq170 = 0
                            TotAmtRecovered170 = 0
                            TotAmtChargeable170 = 0
                            ClsDLDataManager.executequery("Delete from Employee12BADetails where orgid='" & OrgID & "' and Empid='" & tempEmpid.ToString() & "' and finyear=" & sFinyear & "" & " And SnOrder=170 ", True)
                            For int1 = 0 To dt190.Rows.Count - 1
                                strothers = "Insert into  Employee12BAOthersBenefit(Orgid,Empid,FinYear,PerquisitesName,ValueofPerq,AmtRecovered,AmtChargeable,SnOrder) values"
                                strothers += " ('" & OrgID & "','" & tempEmpid.ToString & "'," & sFinyear & ",'Other benefits or amenities'," & CDbl(Val(dt190.Rows(int1).Item("ValueofPerq").ToString)) & "," & CDbl(Val(dt190.Rows(int1).Item("AmtRecovered").ToString)) & "," & CDbl(Val(dt190.Rows(int1).Item("AmtChargeable").ToString)) & ",170)"
                                ClsDLDataManager.executequery(strothers, True)
                                TotValueofPerq170 += CDbl(Val(dt190.Rows(int1).Item("ValueofPerq").ToString))
                                TotAmtRecovered170 += CDbl(Val(dt190.Rows(int1).Item("AmtRecovered").ToString))
                                TotAmtChargeable170 += CDbl(Val(dt190.Rows(int1).Item("AmtChargeable").ToString))

                            Next

                            strothers = "Insert into  Employee12BADetails(Orgid,Empid,FinYear,SNO,PerquisitesName,ValueofPerq,AmtRecovered,AmtChargeable,SnOrder) values"
                            strothers += " ('" & OrgID & "','" & tempEmpid.ToString & "'," & sFinyear & ", 17,'Other benefits or amenities'," & TotValueofPerq170 & "," & TotAmtRecovered170 & "," & TotAmtChargeable170 & ",170)"
                            ClsDLDataManager.executequery(strothers, True)

                        End If
                        dt190 = Nothing
                        ' Writes the SnOrder 180 total over all non-180/190 Details rows for this
                        ' employee, exactly as in savePerquisiteToDB.
                        Dim mSql12BATotal As String = "Select Sum(iif([ValueofPerq] is null, 0, ValueofPerq)) AS ValueofPerq ,SUM(iif([AmtRecovered] is null, 0, AmtRecovered)) as AmtRecovered,SUM(iif([AmtChargeable] is null, 0, AmtChargeable)) as AmtChargeable from Employee12BADetails Where orgid='" & OrgID & "' and Empid='" & tempEmpid.ToString() & "' and finyear=" & sFinyear & "  and SnOrder not in (180,190) "
                        dt190 = ClsDLDataManager.getTable(mSql12BATotal, True, False)
                        If dt190.Rows.Count >= 0 Then
                            strothers = "Insert into  Employee12BADetails(Orgid,Empid,FinYear,SNO,PerquisitesName,ValueofPerq,AmtRecovered,AmtChargeable,SnOrder) values"
                            strothers += " ('" & OrgID & "','" & tempEmpid.ToString & "'," & sFinyear & ", 18,'Total value of perquisites'," & CDbl(Val(dt190.Rows(0).Item("ValueofPerq").ToString)) & "," & CDbl(Val(dt190.Rows(0).Item("AmtRecovered").ToString)) & "," & CDbl(Val(dt190.Rows(0).Item("AmtChargeable").ToString)) & ",180)"
                            ClsDLDataManager.executequery(strothers, True)
                        End If
                        tempPan = tempEmpid
                    End If
                End If
                pbr.Value = i
                ' Forces a full garbage collection after every input row, including skipped ones.
                System.GC.Collect()
            Next
            functionReturnValue = True
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            functionReturnValue = False
        End Try
        Return functionReturnValue
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal; for example, it's
    ''' becomes it''s. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function QuoteSqlText(ByVal value As String) As String
        If value Is Nothing Then Return String.Empty
        Return value.Replace("'", "''")
    End Function

End Class
