' Turns a table of imported salary rows into one INSERT statement per employee for
' EmployeesalaryDetails and submits them together through ClsDLDataManager.executeTransaction. The
' function first loads the organisation's deducteemaster rows once. For each non-deleted input row
' it finds an employee ID by PAN and/or EMP CODE. It then picks a column layout by financial year,
' template type and the organisation's ORoundOffSal setting, and writes the SQL text into the
' array slot with the same index as the row. No statement runs until the loop ends, the caller's
' progress bar moves as each row is visited, and any exception is logged and returned as False.
Imports System.Data.OleDb
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Newtonsoft.Json
Imports System.Data.SqlClient

Partial Public Class ClsDLTransaction

#Region "tds"
#Region "Import"
#Region "salary"

    ''' <summary>
    ''' Returns True only when every row has been visited and executeTransaction reports success.
    ''' Most input cells are read by ordinal position, so the column order of DTDeductee.Tables(0)
    ''' must match the layout of the year branch taken. EMP CODE and PAN are read by name.
    ''' </summary>
    Public Shared Function saveSalaryToDB2018(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As System.Windows.Forms.ProgressBar, ByVal templateType As String, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        ' Starts as False so that any exit through the Catch leaves a failure result.
        saveSalaryToDB2018 = False
        Dim i As Integer
        Dim sDeducteeId As String = ""
        Dim sEMPCODE As String = ""
        Dim sPan As String
        Dim sOrgName As String
        Dim sMonth As String
        Dim salid As String
        Dim maxsalid As String
        ' VB array bounds are inclusive, so this holds Rows.Count + 1 slots. Slot i pairs with
        ' input row i, and slots for deleted or unmatched rows are never assigned and stay
        ' Nothing.
        Dim salstr(DTDeductee.Tables(0).Rows.Count) As String
        Dim strnoOfMonth As String
        Dim inoOfMonth As Integer = 0
        ' Loaded once per call. Its ORoundOffSal flag decides whether amounts are rounded with
        ' CInt in the 2018–2019 branch and in the branches for earlier years.
        Dim client As New ClsDLOrganization(currentOrg, False)

        Try
            pbr.Minimum = 0
            ' The bar's value is set to the row index i, so the last index, Rows.Count - 1, marks
            ' completion.
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1
            ' Single quotes are doubled because the org and user names are placed inside quoted
            ' SQL literals; for example, AB's becomes AB''s.
            sOrgName = Replace(currentOrg, "'", "''")
            currentuser = Replace(currentuser, "'", "''")

            ' Fetched once and then filtered in memory for each row, instead of querying the
            ' database per employee.
            Dim sSelect As String = "Select DeducteeID,Deducteecode,EMPCODE,pan from deducteemaster where " & _
                                    " OrgID = '" & sOrgName & "'"
            Dim dt2 As DataTable = ClsDLDataManager.getTable(sSelect, True, False)
            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1
                ' Rows deleted in the grid are skipped entirely, including their lookup and SQL,
                ' though i still advances.
                If DTDeductee.Tables(0).Rows(i).RowState <> System.Data.DataRowState.Deleted Then
                    sEMPCODE = DTDeductee.Tables(0).Rows(i)("EMP CODE").ToString
                    sPan = DTDeductee.Tables(0).Rows(i)("PAN").ToString

                    Dim dr() As DataRow = Nothing

                    ' The emptiness checks use the raw cell text while the filters use trimmed
                    ' values, with quotes doubled to fit DataTable.Select filter syntax. When both
                    ' keys are present a master row must match both. With only one key, that key
                    ' alone decides. With neither, dr stays Nothing and the row gets no employee
                    ' ID.
                    If sEMPCODE <> "" And sPan <> "" Then
                        dr = dt2.Select("pan = '" & Replace(LTrim(RTrim(DTDeductee.Tables(0).Rows(i)("PAN").ToString)), "'", "''") & "' and EMPCODE='" & Replace(LTrim(RTrim(DTDeductee.Tables(0).Rows(i)("EMP CODE").ToString)), "'", "''") & "'")
                    ElseIf sEMPCODE <> "" Then
                        dr = dt2.Select("EMPCODE='" & Replace(LTrim(RTrim(DTDeductee.Tables(0).Rows(i)("EMP CODE").ToString)), "'", "''") & "'")
                    ElseIf sPan <> "" Then
                        dr = dt2.Select("pan = '" & Replace(LTrim(RTrim(DTDeductee.Tables(0).Rows(i)("PAN").ToString)), "'", "''") & "'")

                    End If



                    ' Only the first match is used when several master rows share the same PAN or
                    ' EMP CODE.
                    If dr IsNot Nothing AndAlso dr.Length > 0 Then
                        ' ItemArray(0) is DeducteeID because it is the first column in the select
                        ' list above.
                        sDeducteeId = dr(0).ItemArray(0).ToString
                    Else
                        ' Reset on every row so that an ID found for an earlier row is never
                        ' reused for a row with no match.
                        sDeducteeId = ""
                    End If

                    ' A fresh GUID per row becomes the Salaryid value. It is generated even when
                    ' the row is then skipped for lack of a deductee.
                    salid = Guid.NewGuid().ToString

                    ' Rows with no matching deductee produce no statement.
                    If sDeducteeId <> "" Then
                        ' Financial-year dispatch runs in this order: 2020 and later, then
                        ' 2018–2019, then 2013–2017, and years before 2013 fall to the last
                        ' layout. CInt throws on a non-numeric year, which ends in the Catch with
                        ' a False result.
                        If CInt(sFinyear) >= 2020 Then
                            ' For 2020 and later, the template type decides rounding instead of
                            ' ORoundOffSal. The ANNEXUREII layout always rounds with CInt, and the
                            ' other layout never does.
                            If templateType = "ANNEXUREII" Then
                                salstr(i) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,"
                                salstr(i) &= " fld1a,fld1b,fld1c,fld2,"
                                salstr(i) &= " fld337a,fld4b,fld4c,"
                                salstr(i) &= " fld6,fld7,fld8,fld10,fld11,"
                                salstr(i) &= " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,"
                                salstr(i) &= " CreatedBy, FLD16EDIT, Allowance, CapVI, OTH, "
                                salstr(i) &= " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A,HPIncome,OtherSource1922B) values"
                                ' FinYear is written unquoted as a number, while the org, employee
                                ' and salary IDs are quoted strings.
                                salstr(i) &= "('" & sOrgName & "','" & sDeducteeId & "','" & salid & "'," & sFinyear & ","
                                ' ANNEXUREII reads the same ordinals as the rounded 2018–2019
                                ' layout, except that fld1a and fld1b come from columns 3 and 2,
                                ' swapped. CInt(Val(x)) parses leading numeric text, giving 0 for
                                ' an empty cell, and rounds to the nearest whole number with ties
                                ' to even; for example, 1500.5 gives 1500 and 1501.5 gives 1502.
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(3))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(2))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(4))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(5))) & ", "
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(9))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(10))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(11))) & ","
                                ' fld7 is the sum of columns 13 and 14, which are also stored
                                ' separately as HPIncome and OtherSource1922B at the end of the
                                ' statement; for example, 20000 and 5000 give fld7 = 25000.
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(12))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(13))) + CInt(Val(DTDeductee.Tables(0).Rows(i)(14))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(15))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(18))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(19))) & ","
                                ' fld12 is column 20 minus column 21, and column 21 is also stored
                                ' as Rebate87A. fld16 is column 28 minus column 27, which are also
                                ' stored as TotTaxDed and PrvTaxDed; for example, 50000 and 12000
                                ' give fld16 = 38000. fld12 rounds the difference once, while
                                ' fld16 rounds each operand before subtracting.
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(20)) - Val(DTDeductee.Tables(0).Rows(i)(21))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(22))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(23))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(24))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(25))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(28))) - CInt(Val(DTDeductee.Tables(0).Rows(i)(27))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(29))) & ","
                                ' Column 5 feeds both fld2 and Allowance, and column 26 becomes
                                ' FLD16EDIT.
                                salstr(i) &= " '" & currentuser & "'," & CInt(Val(DTDeductee.Tables(0).Rows(i)(26))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(5))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(16))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(17))) & ","
                                ' PanFur is 'Y' only when column 30, trimmed and upper-cased,
                                ' equals YES. So ' yes ' gives Y, while 'Y' or an empty cell gives
                                ' N. Rebate87A is written as the raw Val result even in this
                                ' rounded layout.
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(7))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(28))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(27))) & ",'" & CStr(IIf(DTDeductee.Tables(0).Rows(i)(30).ToString.ToUpper.Trim = "YES", "Y", "N")) & "'," & Val(DTDeductee.Tables(0).Rows(i)(21)) & " , " & CInt(Val(DTDeductee.Tables(0).Rows(i)(13))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(14))) & ")"
                            Else
                                ' Non-ANNEXUREII layout for 2020 onward. Every ordinal is one
                                ' higher than in the unrounded 2018–2019 layout, so fld1a comes
                                ' from column 3 and PanFur from column 31, and Val values are
                                ' written without rounding.
                                salstr(i) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,"
                                salstr(i) &= " fld1a,fld1b,fld1c,fld2,"
                                salstr(i) &= " fld337a,fld4b,fld4c,"
                                salstr(i) &= " fld6,fld7,fld8,fld10,fld11,"
                                salstr(i) &= " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,"
                                salstr(i) &= " Createdby,FLD16EDIT,Allowance,CapVI,OTH,"
                                salstr(i) &= " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A,HPIncome,OtherSource1922B) values"
                                salstr(i) &= "('" & sOrgName & "','" & sDeducteeId & "','" & salid & "'," & sFinyear & ","
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(3)) & "," & Val(DTDeductee.Tables(0).Rows(i)(4)) & "," & Val(DTDeductee.Tables(0).Rows(i)(5)) & "," & Val(DTDeductee.Tables(0).Rows(i)(6)) & ","
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(10)) & "," & Val(DTDeductee.Tables(0).Rows(i)(11)) & "," & Val(DTDeductee.Tables(0).Rows(i)(12)) & ","
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(13)) & "," & Val(DTDeductee.Tables(0).Rows(i)(14)) + Val(DTDeductee.Tables(0).Rows(i)(15)) & "," & Val(DTDeductee.Tables(0).Rows(i)(16)) & "," & Val(DTDeductee.Tables(0).Rows(i)(19)) & "," & Val(DTDeductee.Tables(0).Rows(i)(20)) & ","
                                ' The derived amounts follow the same pattern shifted one column:
                                ' fld12 = column 21 minus column 22, and fld16 = column 29 minus
                                ' column 28.
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(21)) - Val(DTDeductee.Tables(0).Rows(i)(22)) & "," & Val(DTDeductee.Tables(0).Rows(i)(23)) & "," & Val(DTDeductee.Tables(0).Rows(i)(24)) & "," & Val(DTDeductee.Tables(0).Rows(i)(25)) & "," & Val(DTDeductee.Tables(0).Rows(i)(26)) & "," & Val(DTDeductee.Tables(0).Rows(i)(29)) - Val(DTDeductee.Tables(0).Rows(i)(28)) & "," & Val(DTDeductee.Tables(0).Rows(i)(30)) & ","
                                salstr(i) &= " '" & currentuser & "'," & Val(DTDeductee.Tables(0).Rows(i)(27)) & "," & Val(DTDeductee.Tables(0).Rows(i)(6)) & "," & Val(DTDeductee.Tables(0).Rows(i)(17)) & "," & Val(DTDeductee.Tables(0).Rows(i)(18)) & ","
                                ' Columns 14 and 15 are stored both inside the fld7 sum and on
                                ' their own as HPIncome and OtherSource1922B.
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(8)) & "," & Val(DTDeductee.Tables(0).Rows(i)(29)) & "," & Val(DTDeductee.Tables(0).Rows(i)(28)) & ",'" & CStr(IIf(DTDeductee.Tables(0).Rows(i)(31).ToString.ToUpper.Trim = "YES", "Y", "N")) & "'," & Val(DTDeductee.Tables(0).Rows(i)(22)) & ", " & Val(DTDeductee.Tables(0).Rows(i)(14)) & " , " & Val(DTDeductee.Tables(0).Rows(i)(15)) & ")"
                            End If
                        ElseIf CInt(sFinyear) >= 2018 Then
                            ' For 2018–2019 the organisation setting chooses between CInt-rounded
                            ' amounts and raw Val amounts. The rounded and unrounded layouts read
                            ' identical ordinals.
                            If client.ORoundOffSal Then
                                salstr(i) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,"
                                salstr(i) &= " fld1a,fld1b,fld1c,fld2,"
                                salstr(i) &= " fld337a,fld4b,fld4c,"
                                salstr(i) &= " fld6,fld7,fld8,fld10,fld11,"
                                salstr(i) &= " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,"
                                salstr(i) &= " CreatedBy, FLD16EDIT, Allowance, CapVI, OTH, "
                                salstr(i) &= " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A,HPIncome,OtherSource1922B) values"
                                salstr(i) &= "('" & sOrgName & "','" & sDeducteeId & "','" & salid & "'," & sFinyear & ","
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(2))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(3))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(4))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(5))) & ", "
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(9))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(10))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(11))) & ","
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(12))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(13))) + CInt(Val(DTDeductee.Tables(0).Rows(i)(14))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(15))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(18))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(19))) & ","
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(20)) - Val(DTDeductee.Tables(0).Rows(i)(21))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(22))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(23))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(24))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(25))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(28))) - CInt(Val(DTDeductee.Tables(0).Rows(i)(27))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(29))) & ","
                                salstr(i) &= " '" & currentuser & "'," & CInt(Val(DTDeductee.Tables(0).Rows(i)(26))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(5))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(16))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(17))) & ","
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(7))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(28))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(27))) & ",'" & CStr(IIf(DTDeductee.Tables(0).Rows(i)(30).ToString.ToUpper.Trim = "YES", "Y", "N")) & "'," & Val(DTDeductee.Tables(0).Rows(i)(21)) & " , " & CInt(Val(DTDeductee.Tables(0).Rows(i)(13))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(14))) & ")"
                            Else
                                ' Unrounded 2018–2019 layout. Val yields a Double, so an amount
                                ' such as 1234.5 reaches the SQL text with its fraction intact.
                                salstr(i) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,"
                                salstr(i) &= " fld1a,fld1b,fld1c,fld2,"
                                salstr(i) &= " fld337a,fld4b,fld4c,"
                                salstr(i) &= " fld6,fld7,fld8,fld10,fld11,"
                                salstr(i) &= " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,"
                                salstr(i) &= " Createdby,FLD16EDIT,Allowance,CapVI,OTH,"
                                salstr(i) &= " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A,HPIncome,OtherSource1922B) values"
                                salstr(i) &= "('" & sOrgName & "','" & sDeducteeId & "','" & salid & "'," & sFinyear & ","
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(2)) & "," & Val(DTDeductee.Tables(0).Rows(i)(3)) & "," & Val(DTDeductee.Tables(0).Rows(i)(4)) & "," & Val(DTDeductee.Tables(0).Rows(i)(5)) & ","
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(9)) & "," & Val(DTDeductee.Tables(0).Rows(i)(10)) & "," & Val(DTDeductee.Tables(0).Rows(i)(11)) & ","
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(12)) & "," & Val(DTDeductee.Tables(0).Rows(i)(13)) + Val(DTDeductee.Tables(0).Rows(i)(14)) & "," & Val(DTDeductee.Tables(0).Rows(i)(15)) & "," & Val(DTDeductee.Tables(0).Rows(i)(18)) & "," & Val(DTDeductee.Tables(0).Rows(i)(19)) & ","
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(20)) - Val(DTDeductee.Tables(0).Rows(i)(21)) & "," & Val(DTDeductee.Tables(0).Rows(i)(22)) & "," & Val(DTDeductee.Tables(0).Rows(i)(23)) & "," & Val(DTDeductee.Tables(0).Rows(i)(24)) & "," & Val(DTDeductee.Tables(0).Rows(i)(25)) & "," & Val(DTDeductee.Tables(0).Rows(i)(28)) - Val(DTDeductee.Tables(0).Rows(i)(27)) & "," & Val(DTDeductee.Tables(0).Rows(i)(29)) & ","
                                salstr(i) &= " '" & currentuser & "'," & Val(DTDeductee.Tables(0).Rows(i)(26)) & "," & Val(DTDeductee.Tables(0).Rows(i)(5)) & "," & Val(DTDeductee.Tables(0).Rows(i)(16)) & "," & Val(DTDeductee.Tables(0).Rows(i)(17)) & ","
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(7)) & "," & Val(DTDeductee.Tables(0).Rows(i)(28)) & "," & Val(DTDeductee.Tables(0).Rows(i)(27)) & ",'" & CStr(IIf(DTDeductee.Tables(0).Rows(i)(30).ToString.ToUpper.Trim = "YES", "Y", "N")) & "'," & Val(DTDeductee.Tables(0).Rows(i)(21)) & ", " & Val(DTDeductee.Tables(0).Rows(i)(13)) & " , " & Val(DTDeductee.Tables(0).Rows(i)(14)) & ")"
                            End If
                        ElseIf CInt(sFinyear) = 2013 Or CInt(sFinyear) = 2014 Or CInt(sFinyear) = 2015 Or CInt(sFinyear) = 2016 Or CInt(sFinyear) = 2017 Then
                            ' The 2013–2017 layouts omit fld337a, HPIncome and OtherSource1922B.
                            ' They take every amount from a single column, with no sums or
                            ' differences, and read Rebate87A from column 19.
                            If client.ORoundOffSal Then
                                salstr(i) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,"
                                salstr(i) &= " fld1a,fld1b,fld1c,fld2,"
                                salstr(i) &= " fld4b,fld4c,"
                                salstr(i) &= " fld6,fld7,fld8,fld10,fld11,"
                                salstr(i) &= " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,"
                                salstr(i) &= " CreatedBy, FLD16EDIT, Allowance, CapVI, OTH, "
                                salstr(i) &= " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A) values"
                                salstr(i) &= "('" & sOrgName & "','" & sDeducteeId & "','" & salid & "'," & sFinyear & ","
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(2))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(3))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(4))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(5))) & ", "
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(9))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(10))) & ","
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(11))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(12))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(13))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(16))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(17))) & ","
                                ' fld16 and TotTaxDed both come from column 27, and fld17 comes
                                ' from column 28.
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(20))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(21))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(22))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(23))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(24))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(27))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(28))) & ","
                                salstr(i) &= " '" & currentuser & "'," & CInt(Val(DTDeductee.Tables(0).Rows(i)(25))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(5))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(14))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(15))) & ","
                                ' Column 26 becomes PrvTaxDed, and PanFur is 'Y' only when column
                                ' 29 reads YES after trimming and upper-casing.
                                salstr(i) &= " " & CInt(Val(DTDeductee.Tables(0).Rows(i)(7))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(27))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(26))) & ",'" & CStr(IIf(DTDeductee.Tables(0).Rows(i)(29).ToString.ToUpper.Trim = "YES", "Y", "N")) & "'," & Val(DTDeductee.Tables(0).Rows(i)(19)) & ")"
                            Else
                                ' Unrounded twin of the 2013–2017 layout above, reading the same
                                ' ordinals.
                                salstr(i) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,"
                                salstr(i) &= " fld1a,fld1b,fld1c,fld2,"
                                salstr(i) &= " fld4b,fld4c,"
                                salstr(i) &= " fld6,fld7,fld8,fld10,fld11,"
                                salstr(i) &= " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,"
                                salstr(i) &= " Createdby,FLD16EDIT,Allowance,CapVI,OTH,"
                                salstr(i) &= " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A) values"
                                salstr(i) &= "('" & sOrgName & "','" & sDeducteeId & "','" & salid & "'," & sFinyear & ","
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(2)) & "," & Val(DTDeductee.Tables(0).Rows(i)(3)) & "," & Val(DTDeductee.Tables(0).Rows(i)(4)) & "," & Val(DTDeductee.Tables(0).Rows(i)(5)) & ","
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(9)) & "," & Val(DTDeductee.Tables(0).Rows(i)(10)) & ","
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(11)) & "," & Val(DTDeductee.Tables(0).Rows(i)(12)) & "," & Val(DTDeductee.Tables(0).Rows(i)(13)) & "," & Val(DTDeductee.Tables(0).Rows(i)(16)) & "," & Val(DTDeductee.Tables(0).Rows(i)(17)) & ","
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(20)) & "," & Val(DTDeductee.Tables(0).Rows(i)(21)) & "," & Val(DTDeductee.Tables(0).Rows(i)(22)) & "," & Val(DTDeductee.Tables(0).Rows(i)(23)) & "," & Val(DTDeductee.Tables(0).Rows(i)(24)) & "," & Val(DTDeductee.Tables(0).Rows(i)(27)) & "," & Val(DTDeductee.Tables(0).Rows(i)(28)) & ","
                                salstr(i) &= " '" & currentuser & "'," & Val(DTDeductee.Tables(0).Rows(i)(25)) & "," & Val(DTDeductee.Tables(0).Rows(i)(5)) & "," & Val(DTDeductee.Tables(0).Rows(i)(14)) & "," & Val(DTDeductee.Tables(0).Rows(i)(15)) & ","
                                salstr(i) &= " " & Val(DTDeductee.Tables(0).Rows(i)(7)) & "," & Val(DTDeductee.Tables(0).Rows(i)(27)) & "," & Val(DTDeductee.Tables(0).Rows(i)(26)) & ",'" & CStr(IIf(DTDeductee.Tables(0).Rows(i)(29).ToString.ToUpper.Trim = "YES", "Y", "N")) & "'," & Val(DTDeductee.Tables(0).Rows(i)(19)) & ")"
                            End If
                        Else
                            ' Years before 2013 use the oldest layout. It has no Rebate87A column,
                            ' fixes PrvEmpAmt, TotTaxDed and PrvTaxDed at 0, and fixes PanFur at
                            ' 'N' regardless of the input.
                            If client.ORoundOffSal Then
                                ' In this layout Ecess is the sum of columns 19 and 20, and fld4b
                                ' and fld4c come from columns 7 and 8. Column 23 feeds both fld16
                                ' and FLD16EDIT, and column 5 feeds both fld2 and Allowance.
                                salstr(i) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,fld1a,fld1b,fld1c,fld2,fld4b,fld4c,fld6,fld7,fld8,fld10,fld11,fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,Createdby,FLD16EDIT,Allowance,CapVI,OTH,PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur) values"
                                salstr(i) &= "('" & sOrgName & "','" & sDeducteeId & "','" & salid & "'," & sFinyear & "," & _
                                    CInt(Val(DTDeductee.Tables(0).Rows(i)(2))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(3))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(4))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(5))) & "," & _
                                    CInt(Val(DTDeductee.Tables(0).Rows(i)(7))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(8))) & "," & _
                                    CInt(Val(DTDeductee.Tables(0).Rows(i)(10))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(11))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(12))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(15))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(16))) & "," & _
                                    CInt(Val(DTDeductee.Tables(0).Rows(i)(17))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(18))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(19))) + CInt(Val(DTDeductee.Tables(0).Rows(i)(20))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(21))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(22))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(23))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(24))) & "," & _
                                    "'" & currentuser & "'," & CInt(Val(DTDeductee.Tables(0).Rows(i)(23))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(5))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(13))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(i)(14))) & ",0,0,0,'N')"
                            Else
                                ' Unrounded twin of the layout above, reading the same ordinals
                                ' and the same fixed trailing values.
                                salstr(i) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,fld1a,fld1b,fld1c,fld2,fld4b,fld4c,fld6,fld7,fld8,fld10,fld11,fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,Createdby,FLD16EDIT,Allowance,CapVI,OTH,PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur) values"
                                salstr(i) &= "('" & sOrgName & "','" & sDeducteeId & "','" & salid & "'," & sFinyear & "," & _
                                    Val(DTDeductee.Tables(0).Rows(i)(2)) & "," & Val(DTDeductee.Tables(0).Rows(i)(3)) & "," & Val(DTDeductee.Tables(0).Rows(i)(4)) & "," & Val(DTDeductee.Tables(0).Rows(i)(5)) & "," & _
                                    Val(DTDeductee.Tables(0).Rows(i)(7)) & "," & Val(DTDeductee.Tables(0).Rows(i)(8)) & "," & _
                                    Val(DTDeductee.Tables(0).Rows(i)(10)) & "," & Val(DTDeductee.Tables(0).Rows(i)(11)) & "," & Val(DTDeductee.Tables(0).Rows(i)(12)) & "," & Val(DTDeductee.Tables(0).Rows(i)(15)) & "," & Val(DTDeductee.Tables(0).Rows(i)(16)) & "," & _
                                    Val(DTDeductee.Tables(0).Rows(i)(17)) & "," & Val(DTDeductee.Tables(0).Rows(i)(18)) & "," & Val(DTDeductee.Tables(0).Rows(i)(19)) + Val(DTDeductee.Tables(0).Rows(i)(20)) & "," & Val(DTDeductee.Tables(0).Rows(i)(21)) & "," & Val(DTDeductee.Tables(0).Rows(i)(22)) & "," & Val(DTDeductee.Tables(0).Rows(i)(23)) & "," & Val(DTDeductee.Tables(0).Rows(i)(24)) & "," & _
                                    "'" & currentuser & "'," & Val(DTDeductee.Tables(0).Rows(i)(23)) & "," & Val(DTDeductee.Tables(0).Rows(i)(5)) & "," & Val(DTDeductee.Tables(0).Rows(i)(13)) & "," & Val(DTDeductee.Tables(0).Rows(i)(14)) & ",0,0,0,'N')"
                            End If
                        End If
                    Else

                    End If
                End If
                ' Set on every index, deleted rows included, so the bar reaches Maximum on the
                ' final row.
                pbr.Value = i
            Next
            ' The whole array is handed over in one call only after the loop finishes, so an
            ' exception while building any row means no statement from this call has been
            ' executed.
            If ClsDLDataManager.executeTransaction(salstr) Then
                saveSalaryToDB2018 = True
            Else
                saveSalaryToDB2018 = False
            End If
        Catch ex As Exception
            ' Exceptions from the lookup query, the year conversion, number conversion or the
            ' transaction call are logged here and turned into a False result instead of reaching
            ' the caller.
            clsloggerDAL.getErrorMsg(ex)
            saveSalaryToDB2018 = False
        End Try

    End Function

#End Region
#End Region
#End Region

End Class
