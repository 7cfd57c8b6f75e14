' Imports salary rows for one organization from the first table of a DataSet into
' EmployeesalaryDetails. The organization's deductee master is loaded once, and each row is
' matched to a DeducteeID by employee code, PAN or both. Each matched row gets one INSERT
' statement, whose columns depend on the financial year and on whether the organization rounds
' salary figures. All statements are then passed in a single call to
' ClsDLDataManager.executeTransaction. Along the way the shared SalaryImportedIds array collects
' the matched IDs, the caller's progress bar moves forward, and HasEmpCode decides when an
' employee-code cell counts as filled in.
Imports GenricClass
Imports System.Windows.Forms

Partial Public Class ClsDLTransaction
    ''' <summary>
    ''' Returns True when the input table has no rows or when executeTransaction reports success,
    ''' and False when it reports failure or when any exception is caught. The optional formcode1
    ''' and quarter arguments are not read in this body.
    ''' </summary>
    Public Shared Function saveSalaryToDB2020(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        Dim b As Boolean = False
        Dim i, k As Integer
        ' SalaryImportedIds is reset before the empty-input check, so a call with no rows leaves
        ' it holding the single entry "" from this line.
        SalaryImportedIds = New String() {""}
        k = 0
        Dim Empid As String = "", pan As String
        Dim spc() As DataRow
        Dim Empcode As String = "", deducteeid As String
        Dim StrSql() As String
        Dim vDtdeductee As DataTable
        ' An empty table counts as success, and no query is run.
        If DTDeductee.Tables(0).Rows.Count = 0 Then Return True
        ' The array gets Rows.Count + 1 slots, indexed 0 to Rows.Count, and each slot is written
        ' only through index i. Slots for deleted rows, unmatched rows and years below 2020 stay
        ' Nothing, and so does the final extra slot.
        ReDim StrSql(DTDeductee.Tables(0).Rows.Count)
        Dim l As Integer = 0
        ' The organization object is built once, outside the Try, and its ORoundOffSal value
        ' chooses between the rounded and unrounded statements for every row.
        Dim clDO As New ClsDLOrganization(currentOrg, False)
        Try

            ' The range 0 to Rows.Count - 1 matches the loop index that is written to pbr.Value
            ' below, so the value always stays inside the bar's range. For 10 rows the maximum is
            ' 9.
            pbr.Minimum = 0
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1
            ' Single quotes in the organization ID are doubled, because the value is embedded in
            ' the master query and in every INSERT as a quoted SQL literal.
            Dim sentityid As String = Replace(currentOrg, "'", "''")

            ' One query fetches every deductee of the organization, and all per-row matching is
            ' then done in memory with DataTable.Select. DeducteeID comes first in the column
            ' list, and the match step below depends on that position.
            Dim strEmp As String = "Select DeducteeID,Deducteecode,EMPCODE,pan from deducteemaster where  OrgID = '" & sentityid & "'"
            vDtdeductee = ClsDLDataManager.getTable(strEmp, True, False)

            ' The index runs over every row, including deleted ones, so StrSql(i) and pbr.Value
            ' stay aligned with the table's row positions.
            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1

                ' Rows marked Deleted are skipped, because reading their cells would throw. They
                ' still move the progress bar, but they add no entry to SalaryImportedIds.
                If Not (DTDeductee.Tables(0).Rows(i).RowState = DataRowState.Deleted) Then

                    Empcode = DTDeductee.Tables(0).Rows(i)("EMP CODE").ToString
                    pan = DTDeductee.Tables(0).Rows(i)("PAN").ToString

                    ' Both values are cleared for each row, so a row with no usable code or PAN
                    ' can never reuse the match from the row before it.
                    spc = Nothing
                    Empid = ""
                    ' When the row has both a code and a PAN, both must match. When it has only
                    ' one, that one alone is used. A code of 0 or below, or of only spaces, counts as absent, so code
                    ' "0" with a PAN falls through to PAN-only matching. These tests use the raw
                    ' cells, while the filters trim spaces and double quotes for the
                    ' DataTable.Select expression.
                    If Empcode <> "" AndAlso pan <> "" AndAlso HasEmpCode(Empcode) Then

                        spc = vDtdeductee.Select("pan = '" & LTrim(RTrim(DTDeductee.Tables(0).Rows(i)("PAN").ToString)).Replace("'", "''") & "' and EMPCODE='" & LTrim(RTrim(DTDeductee.Tables(0).Rows(i)("EMP CODE").ToString)).Replace("'", "''") & "'")
                    ElseIf Empcode <> "" AndAlso HasEmpCode(Empcode) Then

                        spc = vDtdeductee.Select("EMPCODE='" & LTrim(RTrim(DTDeductee.Tables(0).Rows(i)("EMP CODE").ToString)).Replace("'", "''") & "'")
                    ElseIf pan <> "" Then

                        spc = vDtdeductee.Select("pan = '" & LTrim(RTrim(DTDeductee.Tables(0).Rows(i)("PAN").ToString)).Replace("'", "''") & "'")
                    End If
                    ' When several master rows match, only the first returned row is used.
                    If spc IsNot Nothing AndAlso spc.Length > 0 Then
                        ' ItemArray(0) is the DeducteeID column, because that column is listed
                        ' first in the master query.
                        Empid = spc(0).ItemArray(0).ToString()
                    End If


                    ' A fresh GUID is generated for each row and stored as the Salaryid of the
                    ' inserted record.
                    deducteeid = System.Guid.NewGuid().ToString()


                    ' Rows without a match produce no statement, but their empty Empid is still
                    ' appended to SalaryImportedIds below.
                    If Empid <> "" Then
                        ' The cases are tested from the top down, so 2025 lands in the first
                        ' branch, 2023 in the second, and 2020 to 2022 in the third. A year below
                        ' 2020 matches no case and leaves StrSql(i) as Nothing. A non-numeric
                        ' sFinyear makes CInt throw, which ends in the Catch and a False result.
                        Select Case CInt(sFinyear)
                            Case Is >= 2024
                                ' AndAlso skips the Boolean test when the setting is DBNull, so
                                ' such an organization gets the unrounded statement.
                                If Not IsDBNull(clDO.ORoundOffSal) AndAlso clDO.ORoundOffSal Then
                                    ' Each value is passed through CInt, which rounds to the
                                    ' nearest integer and sends halves to the even neighbor, so
                                    ' 1234.5 becomes 1234 and 1235.5 becomes 1236. The OTH value
                                    ' from "365" is the one amount left unrounded. Arithmetic
                                    ' binds tighter than &, so fld7 is a numeric sum: "352"=1500.6
                                    ' and "354"=200.4 round to 1501 and 200 and give 1701. fld12
                                    ' is "381" minus "382", so 50000 and 12500 give 37500. From
                                    ' 2024 the layout reads the 376–390 columns and adds Fld388A.
                                    StrSql(i) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear," _
                             & " fld1a,fld1b,fld1c,fld2," _
                             & " fld337a,fld4b,fld4c," _
                             & " fld6,fld7,fld8,fld10,fld11," _
                             & " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17," _
                             & " CreatedBy, FLD16EDIT, Allowance, CapVI, OTH, " _
                             & " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A,HPIncome,OtherSource1922B,regime115BAC,SHEC,IsStandardDeduction,Fld388A) values" &
                             "('" + sentityid & "','" & Empid & "','" & deducteeid + "'," & sFinyear & "," &
                            " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("335")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("336")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("337")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("347")))) & ", " &
                            " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("348")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("349")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("350")))) & "," &
                            " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("351=(338+339-(348+349+350))")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("352")))) + CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("354")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("355=(351+352+354)")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("376=(356+357+358+359+360+361+362+363+364+365)")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("380=(355-379)")))) & "," &
                            " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("381")))) - CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("382")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("383")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("384")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("385")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("386=(381+383+384-(382+385))")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("389=(387+388+388A)")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("390=(386-389)")))) & "," &
                            "" & " " & "'" & Replace(currentuser, "'", "''") & "'," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("387")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("347")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("376=(356+357+358+359+360+361+362+363+364+365)")))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("365"))) & "," &
                            "" & " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("339")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("389=(387+388+388A)")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("388")))) & ",'" & IIf(DTDeductee.Tables(0).Rows(i)("378").ToString.ToUpper.Trim = "YES", "Y", "N") & "'," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("382")))) & " , " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("352")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("354")))) & ",'" & IIf(DTDeductee.Tables(0).Rows(i)("opt115BAC").ToString.ToUpper.Trim = "YES", "N", "Y") & "',0,1," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("388A")))) & ")"

                                Else
                                    ' This is the same column layout as the rounded 2024
                                    ' statement, but each amount is the Double from Val with no
                                    ' CInt. The sums and differences keep their fractions, so
                                    ' 1500.6 plus 200.4 is written as 1701 and 1500.6 plus 200.3
                                    ' as 1700.9.
                                    StrSql(i) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear," _
                                    & " fld1a,fld1b,fld1c,fld2," _
                                    & " fld337a,fld4b,fld4c," _
                                    & " fld6,fld7,fld8,fld10,fld11," _
                                    & " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17," _
                                    & " Createdby,FLD16EDIT,Allowance,CapVI,OTH," _
                                    & " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A,HPIncome,OtherSource1922B,regime115BAC,SHEC,IsStandardDeduction,Fld388A) values" &
                                   "('" + sentityid & "','" & Empid & "','" & deducteeid + "'," & sFinyear & "," &
                                   " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("335"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("336"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("337"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("347"))) & ", " & " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("348"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("349"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("350"))) & "," & " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("351=(338+339-(348+349+350))"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("352"))) + Val(getValueInt(DTDeductee.Tables(0).Rows(i)("354"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("355=(351+352+354)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("376=(356+357+358+359+360+361+362+363+364+365)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("380=(355-379)"))) & "," & " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("381"))) - Val(getValueInt(DTDeductee.Tables(0).Rows(i)("382"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("383"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("384"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("385"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("386=(381+383+384-(382+385))"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("389=(387+388+388A)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("390=(386-389)"))) & "," & " " & "'" & Replace(currentuser, "'", "''") & "'," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("387"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("347"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("376=(356+357+358+359+360+361+362+363+364+365)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("365"))) & "," & " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("339"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("389=(387+388+388A)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("388"))) & ",'" & IIf(DTDeductee.Tables(0).Rows(i)("378").ToString.ToUpper.Trim = "YES", "Y", "N") & "'," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("382"))) & " , " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("352"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("354"))) & ",'" & IIf(DTDeductee.Tables(0).Rows(i)("opt115BAC").ToString.ToUpper.Trim = "YES", "N", "Y") & "',0,1," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("388A"))) & ")"

                                End If

                            ' Years 2023 and 2024 both fall here only when below 2024, so this
                            ' branch covers 2023 alone.
                            Case Is >= 2023
                                If Not IsDBNull(clDO.ORoundOffSal) AndAlso clDO.ORoundOffSal Then
                                    ' Compared with the 2024 layout, fld10 through fld17 come from
                                    ' the 366–377 columns: fld12 is "368" minus "369", fld16 and
                                    ' TotTaxDed come from "376=(374+375)", and PrvTaxDed comes
                                    ' from "375". Fld388A is not included. regime115BAC is still
                                    ' written as 'N' when opt115BAC is YES, and
                                    ' IsStandardDeduction is still 1.
                                    StrSql(i) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear," _
                             & " fld1a,fld1b,fld1c,fld2," _
                             & " fld337a,fld4b,fld4c," _
                             & " fld6,fld7,fld8,fld10,fld11," _
                             & " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17," _
                             & " CreatedBy, FLD16EDIT, Allowance, CapVI, OTH, " _
                             & " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A,HPIncome,OtherSource1922B,regime115BAC,SHEC,IsStandardDeduction) values" &
                             "('" + sentityid & "','" & Empid & "','" & deducteeid + "'," & sFinyear & "," &
                            " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("335")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("336")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("337")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("347")))) & ", " &
                            " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("348")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("349")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("350")))) & "," &
                            " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("351=(338+339-(348+349+350))")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("352")))) + CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("354")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("355=(351+352+354)")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("366=(356+365)")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("367=(355-366)")))) & "," &
                            " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("368")))) - CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("369")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("370")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("371")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("372")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("373=(368+370+371-(369+372))")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("376=(374+375)")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("377=(373-376)")))) & "," &
                            "" & " " & "'" & Replace(currentuser, "'", "''") & "'," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("374")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("347")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("366=(356+365)")))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("365"))) & "," &
                            "" & " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("339")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("376=(374+375)")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("375")))) & ",'" & IIf(DTDeductee.Tables(0).Rows(i)("378").ToString.ToUpper.Trim = "YES", "Y", "N") & "'," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("369")))) & " , " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("352")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("354")))) & ",'" & IIf(DTDeductee.Tables(0).Rows(i)("opt115BAC").ToString.ToUpper.Trim = "YES", "N", "Y") & "',0,1)"


                                Else
                                    ' This is the unrounded twin of the 2023 statement. It has the
                                    ' same columns and cell sources, but each amount is the Double
                                    ' from Val.
                                    StrSql(i) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear," _
                                    & " fld1a,fld1b,fld1c,fld2," _
                                    & " fld337a,fld4b,fld4c," _
                                    & " fld6,fld7,fld8,fld10,fld11," _
                                    & " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17," _
                                    & " Createdby,FLD16EDIT,Allowance,CapVI,OTH," _
                                    & " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A,HPIncome,OtherSource1922B,regime115BAC,SHEC,IsStandardDeduction) values" &
                                   "('" + sentityid & "','" & Empid & "','" & deducteeid + "'," & sFinyear & "," &
                                   " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("335"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("336"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("337"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("347"))) & "," & " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("348"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("349"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("350"))) & "," & " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("351=(338+339-(348+349+350))"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("352"))) + Val(getValueInt(DTDeductee.Tables(0).Rows(i)("354"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("355=(351+352+354)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("366=(356+365)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("367=(355-366)"))) & "," & " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("368"))) - Val(getValueInt(DTDeductee.Tables(0).Rows(i)("369"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("370"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("371"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("372"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("373=(368+370+371-(369+372))"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("376=(374+375)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("377=(373-376)"))) & "," & " " & "'" & Replace(currentuser, "'", "''") & "'," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("374"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("347"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("366=(356+365)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("365"))) & "," & " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("339"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("376=(374+375)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("375"))) & ",'" & IIf(DTDeductee.Tables(0).Rows(i)("378").ToString.ToUpper.Trim = "YES", "Y", "N") & "'," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("369"))) & ", " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("352"))) & " , " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("354"))) & ",'" & IIf(DTDeductee.Tables(0).Rows(i)("opt115BAC").ToString.ToUpper.Trim = "YES", "N", "Y") & "',0,1)"


                                End If

                            ' This branch covers 2020 through 2022.
                            Case Is >= 2020
                                If Not IsDBNull(clDO.ORoundOffSal) AndAlso clDO.ORoundOffSal Then
                                    ' This uses the same columns and cells as the 2023 layout, but
                                    ' regime115BAC is written as 'Y' when opt115BAC is YES, which
                                    ' is the opposite of the later years, and IsStandardDeduction
                                    ' is written as 0 instead of 1.
                                    StrSql(i) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear," _
                                & " fld1a,fld1b,fld1c,fld2," _
                                & " fld337a,fld4b,fld4c," _
                                & " fld6,fld7,fld8,fld10,fld11," _
                                & " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17," _
                                & " CreatedBy, FLD16EDIT, Allowance, CapVI, OTH, " _
                                & " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A,HPIncome,OtherSource1922B,regime115BAC,SHEC,IsStandardDeduction) values" &
                                "('" + sentityid & "','" & Empid & "','" & deducteeid + "'," & sFinyear & "," &
                               " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("335")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("336")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("337")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("347")))) & ", " &
                               " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("348")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("349")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("350")))) & "," &
                               " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("351=(338+339-(348+349+350))")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("352")))) + CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("354")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("355=(351+352+354)")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("366=(356+365)")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("367=(355-366)")))) & "," &
                               " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("368")))) - CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("369")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("370")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("371")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("372")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("373=(368+370+371-(369+372))")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("376=(374+375)")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("377=(373-376)")))) & "," &
                               "" & " " & "'" & Replace(currentuser, "'", "''") & "'," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("374")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("347")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("366=(356+365)")))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("365"))) & "," &
                               "" & " " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("339")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("376=(374+375)")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("375")))) & ",'" & IIf(DTDeductee.Tables(0).Rows(i)("378").ToString.ToUpper.Trim = "YES", "Y", "N") & "'," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("369")))) & " , " & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("352")))) & "," & CInt(Val(getValueInt(DTDeductee.Tables(0).Rows(i)("354")))) & ",'" & IIf(DTDeductee.Tables(0).Rows(i)("opt115BAC").ToString.ToUpper.Trim = "YES", "Y", "N") & "',0,0)"
                                Else
                                    ' This is the unrounded twin of the 2020 statement. It uses
                                    ' the same direct regime115BAC mapping and IsStandardDeduction
                                    ' = 0, and each amount is the Double from Val.
                                    StrSql(i) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear," _
                                  & " fld1a,fld1b,fld1c,fld2," _
                                  & " fld337a,fld4b,fld4c," _
                                  & " fld6,fld7,fld8,fld10,fld11," _
                                  & " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17," _
                                  & " Createdby,FLD16EDIT,Allowance,CapVI,OTH," _
                                  & " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A,HPIncome,OtherSource1922B,regime115BAC,SHEC,IsStandardDeduction) values" &
                                 "('" + sentityid & "','" & Empid & "','" & deducteeid + "'," & sFinyear & "," &
                                 " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("335"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("336"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("337"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("347"))) & "," & " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("348"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("349"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("350"))) & "," & " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("351=(338+339-(348+349+350))"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("352"))) + Val(getValueInt(DTDeductee.Tables(0).Rows(i)("354"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("355=(351+352+354)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("366=(356+365)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("367=(355-366)"))) & "," & " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("368"))) - Val(getValueInt(DTDeductee.Tables(0).Rows(i)("369"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("370"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("371"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("372"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("373=(368+370+371-(369+372))"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("376=(374+375)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("377=(373-376)"))) & "," & " " & "'" & Replace(currentuser, "'", "''") & "'," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("374"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("347"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("366=(356+365)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("365"))) & "," & " " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("339"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("376=(374+375)"))) & "," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("375"))) & ",'" & IIf(DTDeductee.Tables(0).Rows(i)("378").ToString.ToUpper.Trim = "YES", "Y", "N") & "'," & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("369"))) & ", " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("352"))) & " , " & Val(getValueInt(DTDeductee.Tables(0).Rows(i)("354"))) & ",'" & IIf(DTDeductee.Tables(0).Rows(i)("opt115BAC").ToString.ToUpper.Trim = "YES", "Y", "N") & "',0,0)"

                                End If
                        End Select
                    End If
                    ' The array grows by one for each non-deleted row. The first pass overwrites
                    ' the initial "" entry at index 0, so for 3 live rows with one unmatched the
                    ' result holds three entries, one of them "".
                    ReDim Preserve SalaryImportedIds(k)
                    SalaryImportedIds(k) = Empid
                    k = k + 1
                End If
                ' The bar is updated after every row, deleted or not, so it ends at the Maximum
                ' set above.
                pbr.Value = i
            Next i
            ' All built statements, including the Nothing slots, go to the data manager in one
            ' call, and its Boolean result becomes this method's result. Nothing is written to the
            ' database before this point.
            If ClsDLDataManager.executeTransaction(StrSql) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' Any exception while building the statements, such as a missing column name in the
            ' input row or a failed CInt conversion, is logged here. No statement is executed in
            ' that case, and the method returns False.
            clsloggerDAL.getErrorMsg(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Decides whether an employee-code cell counts as a usable code for matching. Blank or
    ''' whitespace-only text is never a code, and any non-numeric text such as "E101" always is.
    ''' </summary>
    Private Shared Function HasEmpCode(ByVal code As String) As Boolean
        If code.Trim = "" Then Return False
        ' OrElse keeps CDbl from running on non-numeric text. A numeric code counts only when it
        ' rounds above zero: "0.4" rounds to 0 and is rejected, "0.6" rounds to 1 and is kept, and
        ' "-5" is rejected. Math.Round sends halves to the even neighbor, so "0.5" rounds to 0 and
        ' is rejected.
        Return Not IsNumeric(code) OrElse Math.Round(CDbl(code)) > 0
    End Function

End Class
