' Turns the rows of an imported DataSet into batches of INSERT statements for EmployeeAllowances
' and EmployeeHRAWithLandLordPAN, then hands each batch to ClsDLDataManager.executeTransaction.
' Each save method first runs one query that loads every salary id for the organisation and
' financial year, along with PAN and code columns. It then matches each non-deleted input row
' against that table in memory to find the salary id that the insert is tied to. Input rows that
' match no salary id produce no statement, and their array slot stays Nothing. The ProgressBar
' passed in is advanced once per input row. QuoteLiteral doubles single quotes in values placed
' inside SQL literals and DataTable.Select filters.
Imports System.Windows.Forms
Imports GenricClass
Imports Newtonsoft.Json
Partial Public Class ClsDLTransaction

    ''' <summary>
    ''' Reads the table named "ALLOWANCES" by column name and returns True at once when it has no
    ''' rows, without touching the progress bar or the database. It returns False when an exception
    ''' is logged or when executeTransaction reports failure. saveAllowancesToDB2020 below has the
    ''' same body.
    ''' </summary>
    Public Shared Function saveAllowancesToDB2018(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        Dim b As Boolean = False
        If (DTDeductee.Tables("ALLOWANCES").Rows.Count = 0) Then
            Return True
        End If
        Dim i, intCntRecord As Integer
        Dim Sec, orgid, eno, empPAN, sqlGetSalid As String
        Dim salid As String = ""
        ' The VB upper bound gives Rows.Count + 1 slots. Input row i always writes to slot i, so
        ' the statements stay in input order.
        Dim aryData(DTDeductee.Tables("ALLOWANCES").Rows.Count) As String
        Dim SFinyear1 As Integer = 0
        Try

            pbr.Minimum = 0
            ' Maximum is Count - 1 because pbr.Value is set to the loop index, so the last row
            ' fills the bar exactly. For example, 10 rows give a Maximum of 9.
            pbr.Maximum = DTDeductee.Tables("ALLOWANCES").Rows.Count - 1
            orgid = QuoteLiteral(currentOrg)
            ' The CInt round trip puts the year into plain integer form so it can sit unquoted in
            ' SQL and be compared with 2017 later. Text that is not numeric throws here, which the
            ' Catch turns into a False result.
            sFinyear = CInt(sFinyear).ToString()
            ' Loads all salary rows for the organisation and year in one query, so the per-row
            ' lookups below are in-memory Select calls. salaryid is the first column, which
            ' ItemArray(0) relies on.
            Dim SQLstring As String = "Select esd.salaryid,dm.pan,dm.Deducteecode from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.orgid='" & orgid & "' and esd.finyear=" & sFinyear
            Dim dblsd As DataTable = ClsDLDataManager.getTable(SQLstring, True, False)

            For i = 0 To DTDeductee.Tables("ALLOWANCES").Rows.Count - 1
                ' Fields of a deleted DataRow cannot be read, so deleted rows are skipped. Their
                ' slot stays Nothing, but the progress bar still moves.
                If Not DTDeductee.Tables("ALLOWANCES").Rows(i).RowState = DataRowState.Deleted Then
                    salid = ""
                    eno = DTDeductee.Tables("ALLOWANCES").Rows(i).Item("Employee Serial No").ToString
                    empPAN = DTDeductee.Tables("ALLOWANCES").Rows(i).Item("PAN").ToString
                    Dim dr() As DataRow = Nothing
                    ' Matching order: when a PAN is present, the match is by PAN alone, even if a
                    ' serial number is also given. When only the serial number is present, it is
                    ' compared with Deducteecode. When neither is present, dr stays Nothing, salid
                    ' stays "", and the row produces no statement.
                    If eno <> "" And empPAN <> "" Then
                        ' The row value is trimmed and quote-escaped because it is placed inside a
                        ' quoted literal in the DataTable.Select filter expression.
                        dr = dblsd.Select("pan = '" & QuoteLiteral(LTrim(RTrim(DTDeductee.Tables("ALLOWANCES").Rows(i).Item("PAN").ToString))) & "'")
                    ElseIf eno <> "" Then
                        dr = dblsd.Select("[Deducteecode]='" & QuoteLiteral(LTrim(RTrim(DTDeductee.Tables("ALLOWANCES").Rows(i).Item("Employee Serial No").ToString))) & "'")
                        sqlGetSalid = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where Deducteecode=" & eno & " and dm.orgid='" & orgid & "' and esd.finyear=" & sFinyear
                    ElseIf empPAN <> "" Then
                        dr = dblsd.Select("pan = '" & QuoteLiteral(LTrim(RTrim(DTDeductee.Tables("ALLOWANCES").Rows(i).Item("PAN").ToString))) & "'")
                        sqlGetSalid = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" & empPAN & "' and dm.orgid='" & orgid & "' and esd.finyear=" & sFinyear
                    End If
                    ' When several salary rows share the same PAN or code, the first one returned
                    ' by Select supplies the salary id.
                    If dr IsNot Nothing AndAlso dr.Length > 0 Then
                        salid = dr(0).ItemArray(0).ToString
                    End If

                    If salid = "" Then
                    Else
                        ' Years after 2017 use the wider column list that adds ExemptSection and
                        ' [Section]. Earlier years store only the description and amount.
                        If CInt(sFinyear) > 2017 Then
                            Dim itemClassification As String = ""
                            ' Column 5 is checked by position. When it is empty, AllDesc is
                            ' written as an empty string; otherwise AllDesc repeats the Exempt
                            ' section text.
                            If DTDeductee.Tables("ALLOWANCES").Rows(i).Item(5).ToString = "" Then
                            Else
                                itemClassification = DTDeductee.Tables("ALLOWANCES").Rows(i).Item("Exempt section").ToString.Replace("'", "''")
                            End If

                            Dim strsection As String = ""
                            ' Both sides are upper-cased, so the comparison ignores case. Any
                            ' description not listed below leaves strsection as "", and that empty
                            ' value is what gets inserted.
                            Dim SearchFor As String = DTDeductee.Tables("ALLOWANCES").Rows(i).Item("Exempt section").ToString.Replace("'", "''").ToUpper
                            Select Case SearchFor
                                Case "Travel concession or assistance under section 10(5)".ToUpper
                                    strsection = "Section 10(5)"
                                Case "Death cum retirement gratuity under section 10(10)".ToUpper
                                    strsection = "Section 10(10)"
                                Case "Commuted value of pension under section 10(10A)".ToUpper
                                    strsection = "Section 10(10A)"
                                Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                                    strsection = "Section 10(10AA)"
                                Case "House rent allowance under section 10(13A)".ToUpper
                                    strsection = "Section 10(13A)"
                                ' For the generic section 10 entry, the row's own SECTION text is
                                ' used when it is present; an empty SECTION falls back to "Section
                                ' 10".
                                Case "Amount of any other exemption under section 10".ToUpper
                                    If IsDBNull(DTDeductee.Tables("ALLOWANCES").Rows(i).Item("SECTION").ToString) Or DTDeductee.Tables("ALLOWANCES").Rows(i).Item("SECTION").ToString = "" Then
                                        strsection = "Section 10"
                                    Else
                                        strsection = DTDeductee.Tables("ALLOWANCES").Rows(i).Item("SECTION").ToString.Replace("'", "''")
                                    End If
                                Case "Other special allowances under section 10(14)".ToUpper
                                    strsection = "Section 10(14)"
                            End Select
                            ' Each row gets a fresh GUID as Rowid. The amount is passed through
                            ' getValueInt and Val, then CInt rounds it to a whole number. For
                            ' example, a Val result of 1500.6 is stored as 1501.
                            aryData(i) = "Insert into  EmployeeAllowances(Orgid,Salaryid,Rowid,FinYear,ExemptSection,[Section],AllDesc,AllAmt) values"
                            aryData(i) &= "('" & orgid & "','" & salid & "','" & Guid.NewGuid.ToString & "'," & sFinyear & ",'" & DTDeductee.Tables("ALLOWANCES").Rows(i).Item("Exempt section").ToString.Replace("'", "''") & "','" & strsection & "','" & itemClassification & "'," & CInt(Val(getValueInt(DTDeductee.Tables("ALLOWANCES").Rows(i).Item("AMOUNT 347")))) & ")"
                        Else
                            aryData(i) = "Insert into  EmployeeAllowances(Orgid,Salaryid,Rowid,FinYear,AllDesc,AllAmt) values"
                            aryData(i) &= "('" & orgid & "','" & salid & "','" & Guid.NewGuid.ToString & "'," & sFinyear & ",'" & DTDeductee.Tables("ALLOWANCES").Rows(i).Item("Exempt section").ToString.Replace("'", "''") & "'," & CInt(Val(getValueInt(DTDeductee.Tables("ALLOWANCES").Rows(i).Item("AMOUNT 347")))) & ")"
                        End If
                    End If
                End If
                ' Runs for every row, including skipped and unmatched ones, so the bar reflects
                ' rows visited rather than rows inserted.
                pbr.Value = i
            Next
            ' The whole batch is submitted in one call. The method returns True only when
            ' executeTransaction reports success.
            If ClsDLDataManager.executeTransaction(aryData) Then
                b = True
            Else
                b = False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            b = False
        End Try
        Return b
    End Function
    ''' <summary>
    ''' Follows the same steps as saveAllowancesToDB2018: it reads the "ALLOWANCES" table, matches
    ''' by PAN first and then by Deducteecode, and inserts the same columns with the same year
    ''' split.
    ''' </summary>
    Public Shared Function saveAllowancesToDB2020(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        Dim b As Boolean = False
        If (DTDeductee.Tables("ALLOWANCES").Rows.Count = 0) Then
            Return True
        End If
        Dim i, intCntRecord As Integer
        Dim Sec, orgid, eno, empPAN, sqlGetSalid As String
        Dim salid As String = ""
        ' Has one slot per input row plus the extra upper-bound slot; each slot is filled only for
        ' a matched, non-deleted row.
        Dim aryData(DTDeductee.Tables("ALLOWANCES").Rows.Count) As String
        Dim SFinyear1 As Integer = 0
        Try

            pbr.Minimum = 0
            pbr.Maximum = DTDeductee.Tables("ALLOWANCES").Rows.Count - 1
            orgid = QuoteLiteral(currentOrg)
            ' Puts the year into integer form for use unquoted in SQL and for the comparison with
            ' 2017. Non-numeric text throws and leads to a False result.
            sFinyear = CInt(sFinyear).ToString()
            Dim SQLstring As String = "Select esd.salaryid,dm.pan,dm.Deducteecode from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.orgid='" & orgid & "' and esd.finyear=" & sFinyear
            Dim dblsd As DataTable = ClsDLDataManager.getTable(SQLstring, True, False)

            For i = 0 To DTDeductee.Tables("ALLOWANCES").Rows.Count - 1
                ' Skips deleted rows because their field values cannot be read; their slots stay
                ' Nothing.
                If Not DTDeductee.Tables("ALLOWANCES").Rows(i).RowState = DataRowState.Deleted Then
                    salid = ""
                    eno = DTDeductee.Tables("ALLOWANCES").Rows(i).Item("Employee Serial No").ToString
                    empPAN = DTDeductee.Tables("ALLOWANCES").Rows(i).Item("PAN").ToString
                    Dim dr() As DataRow = Nothing
                    ' A PAN always takes priority over the serial number. When the PAN finds
                    ' nothing, the row gets no salary id, even if its serial number would have
                    ' matched.
                    If eno <> "" And empPAN <> "" Then
                        dr = dblsd.Select("pan = '" & QuoteLiteral(LTrim(RTrim(DTDeductee.Tables("ALLOWANCES").Rows(i).Item("PAN").ToString))) & "'")
                    ElseIf eno <> "" Then
                        dr = dblsd.Select("[Deducteecode]='" & QuoteLiteral(LTrim(RTrim(DTDeductee.Tables("ALLOWANCES").Rows(i).Item("Employee Serial No").ToString))) & "'")
                        sqlGetSalid = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where Deducteecode=" & eno & " and dm.orgid='" & orgid & "' and esd.finyear=" & sFinyear
                    ElseIf empPAN <> "" Then
                        dr = dblsd.Select("pan = '" & QuoteLiteral(LTrim(RTrim(DTDeductee.Tables("ALLOWANCES").Rows(i).Item("PAN").ToString))) & "'")
                        sqlGetSalid = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" & empPAN & "' and dm.orgid='" & orgid & "' and esd.finyear=" & sFinyear
                    End If
                    If dr IsNot Nothing AndAlso dr.Length > 0 Then
                        salid = dr(0).ItemArray(0).ToString
                    End If

                    If salid = "" Then
                    Else
                        ' After 2017, ExemptSection holds the description and [Section] holds the
                        ' mapped section label. For 2017 or earlier, only AllDesc and AllAmt are
                        ' written.
                        If CInt(sFinyear) > 2017 Then
                            Dim itemClassification As String = ""
                            If DTDeductee.Tables("ALLOWANCES").Rows(i).Item(5).ToString = "" Then
                            Else
                                itemClassification = DTDeductee.Tables("ALLOWANCES").Rows(i).Item("Exempt section").ToString.Replace("'", "''")
                            End If

                            Dim strsection As String = ""
                            ' Matching is case-insensitive because both the row text and the
                            ' literals are upper-cased. A description that is not listed maps to
                            ' an empty section.
                            Dim SearchFor As String = DTDeductee.Tables("ALLOWANCES").Rows(i).Item("Exempt section").ToString.Replace("'", "''").ToUpper
                            Select Case SearchFor
                                Case "Travel concession or assistance under section 10(5)".ToUpper
                                    strsection = "Section 10(5)"
                                Case "Death cum retirement gratuity under section 10(10)".ToUpper
                                    strsection = "Section 10(10)"
                                Case "Commuted value of pension under section 10(10A)".ToUpper
                                    strsection = "Section 10(10A)"
                                Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                                    strsection = "Section 10(10AA)"
                                Case "House rent allowance under section 10(13A)".ToUpper
                                    strsection = "Section 10(13A)"
                                Case "Amount of any other exemption under section 10".ToUpper
                                    If IsDBNull(DTDeductee.Tables("ALLOWANCES").Rows(i).Item("SECTION").ToString) Or DTDeductee.Tables("ALLOWANCES").Rows(i).Item("SECTION").ToString = "" Then
                                        strsection = "Section 10"
                                    Else
                                        strsection = DTDeductee.Tables("ALLOWANCES").Rows(i).Item("SECTION").ToString.Replace("'", "''")
                                    End If
                                Case "Other special allowances under section 10(14)".ToUpper
                                    strsection = "Section 10(14)"
                            End Select
                            aryData(i) = "Insert into  EmployeeAllowances(Orgid,Salaryid,Rowid,FinYear,ExemptSection,[Section],AllDesc,AllAmt) values"
                            ' Writes the organisation, the matched salary id, a new GUID, the
                            ' year, the description, the mapped section, the classification and
                            ' the rounded amount, in that order.
                            aryData(i) &= "('" & orgid & "','" & salid & "','" & Guid.NewGuid.ToString & "'," & sFinyear & ",'" & DTDeductee.Tables("ALLOWANCES").Rows(i).Item("Exempt section").ToString.Replace("'", "''") & "','" & strsection & "','" & itemClassification & "'," & CInt(Val(getValueInt(DTDeductee.Tables("ALLOWANCES").Rows(i).Item("AMOUNT 347")))) & ")"
                        Else
                            aryData(i) = "Insert into  EmployeeAllowances(Orgid,Salaryid,Rowid,FinYear,AllDesc,AllAmt) values"
                            aryData(i) &= "('" & orgid & "','" & salid & "','" & Guid.NewGuid.ToString & "'," & sFinyear & ",'" & DTDeductee.Tables("ALLOWANCES").Rows(i).Item("Exempt section").ToString.Replace("'", "''") & "'," & CInt(Val(getValueInt(DTDeductee.Tables("ALLOWANCES").Rows(i).Item("AMOUNT 347")))) & ")"
                        End If
                    End If
                End If
                ' Progress advances once per input row, whether or not a statement was built for
                ' it.
                pbr.Value = i
            Next
            If ClsDLDataManager.executeTransaction(aryData) Then
                b = True
            Else
                b = False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            b = False
        End Try
        Return b
    End Function
    ''' <summary>
    ''' Reads the first table in the DataSet, mixing named columns ("Employee Serial No", "EMP PAN
    ''' NO") with positional ones. Column 2 is the description, 3 is the section or old-format
    ''' amount, 4 is the code, and 5 is the amount. Its lookup also carries EMPCODE, which this
    ''' method matches on instead of Deducteecode.
    ''' </summary>
    Public Shared Function saveAllowancesToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        Dim b As Boolean = False
        Dim i, intCntRecord As Integer
        Dim Sec, orgid, eno, empPAN, sqlGetSalid As String
        Dim salid As String = ""
        ' Sized from Tables(0) before the Try block, so a DataSet with no tables throws here,
        ' outside the Catch, rather than returning False.
        Dim aryData(DTDeductee.Tables(0).Rows.Count) As String
        Dim SFinyear1 As Integer = 0
        Try
            pbr.Minimum = 0
            ' The empty check runs after Minimum is set but before Maximum, so an empty table
            ' returns True with the bar only partly configured.
            If DTDeductee.Tables(0).Rows.Count = 0 Then
                Return True
            End If
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1
            orgid = QuoteLiteral(currentOrg)
            sFinyear = CInt(sFinyear).ToString()
            ' EMPCODE is added to the lookup so rows can be matched on employee code together with
            ' PAN.
            Dim SQLstring As String = "Select esd.salaryid,dm.pan,dm.Deducteecode,EMPCODE from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.orgid='" & orgid & "' and esd.finyear=" & sFinyear
            Dim dblsd As DataTable = ClsDLDataManager.getTable(SQLstring, True, False)

            For i = 0 To DTDeductee.Tables(0).Rows.Count - 1
                If Not DTDeductee.Tables(0).Rows(i).RowState = DataRowState.Deleted Then
                    salid = ""
                    eno = DTDeductee.Tables(0).Rows(i).Item("Employee Serial No").ToString
                    empPAN = DTDeductee.Tables(0).Rows(i).Item("EMP PAN NO").ToString
                    Dim dr() As DataRow = Nothing
                    If eno <> "" And empPAN <> "" Then
                        ' When both PAN and serial number are given, this method requires both to
                        ' match the same salary row. This is stricter than the PAN-only match used
                        ' by the other allowance methods.
                        dr = dblsd.Select("pan = '" & QuoteLiteral(LTrim(RTrim(DTDeductee.Tables(0).Rows(i).Item("EMP PAN NO").ToString))) & "' and EMPCODE='" & QuoteLiteral(LTrim(RTrim(DTDeductee.Tables(0).Rows(i).Item("Employee Serial No").ToString))) & "'")
                    ElseIf eno <> "" Then
                        ' A serial number alone is compared with EMPCODE, not Deducteecode.
                        dr = dblsd.Select("EMPCODE='" & QuoteLiteral(LTrim(RTrim(DTDeductee.Tables(0).Rows(i).Item("Employee Serial No").ToString))) & "'")
                        sqlGetSalid = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where EMPCODE=" & eno & " and dm.orgid='" & orgid & "' and esd.finyear=" & sFinyear
                    ElseIf empPAN <> "" Then
                        dr = dblsd.Select("pan = '" & QuoteLiteral(LTrim(RTrim(DTDeductee.Tables(0).Rows(i).Item("EMP PAN NO").ToString))) & "'")
                        sqlGetSalid = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" & empPAN & "' and dm.orgid='" & orgid & "' and esd.finyear=" & sFinyear
                    End If
                    If dr IsNot Nothing AndAlso dr.Length > 0 Then
                        salid = dr(0).ItemArray(0).ToString
                    End If

                    If salid = "" Then
                    Else
                        If CInt(sFinyear) > 2017 Then
                            Dim originalcode As String = ""
                            ' The code written to AllDesc comes from column 4. When column 4 is
                            ' empty, it falls back to the column 2 description, so AllDesc is
                            ' never empty while column 2 has text.
                            If DTDeductee.Tables(0).Rows(i)(4).ToString = "" Then
                                originalcode = DTDeductee.Tables(0).Rows(i)(2).ToString.Replace("'", "''")
                            Else
                                originalcode = DTDeductee.Tables(0).Rows(i)(4).ToString.Replace("'", "''")
                            End If
                            Dim strsection As String = ""
                            ' The section is chosen from the column 2 description. Column 3
                            ' supplies the section label only for the generic section 10 entry.
                            Dim SearchFor As String = DTDeductee.Tables(0).Rows(i)(2).ToString.Replace("'", "''").ToUpper
                            Select Case SearchFor
                                Case "Travel concession or assistance under section 10(5)".ToUpper
                                    strsection = "Section 10(5)"
                                Case "Death cum retirement gratuity under section 10(10)".ToUpper
                                    strsection = "Section 10(10)"
                                Case "Commuted value of pension under section 10(10A)".ToUpper
                                    strsection = "Section 10(10A)"
                                Case "Cash equivalent of leave salary encashment under section 10(10AA)".ToUpper
                                    strsection = "Section 10(10AA)"
                                Case "House rent allowance under section 10(13A)".ToUpper
                                    strsection = "Section 10(13A)"
                                Case "Amount of any other exemption under section 10".ToUpper
                                    If IsDBNull(DTDeductee.Tables(0).Rows(i)(3).ToString) Or DTDeductee.Tables(0).Rows(i)(3).ToString = "" Then
                                        strsection = "Section 10"
                                    Else
                                        strsection = DTDeductee.Tables(0).Rows(i)(3).ToString.Replace("'", "''")
                                    End If
                                Case "Other special allowances under section 10(14)".ToUpper
                                    strsection = "Section 10(14)"
                            End Select
                            aryData(i) = "Insert into  EmployeeAllowances(Orgid,Salaryid,Rowid,FinYear,ExemptSection,[Section],AllDesc,AllAmt) values"
                            ' After 2017, the amount comes from column 5. Val then CInt rounds it,
                            ' so 250.4 becomes 250.
                            aryData(i) &= "('" & orgid & "','" & salid & "','" & Guid.NewGuid.ToString & "'," & sFinyear & ",'" & DTDeductee.Tables(0).Rows(i)(2).ToString.Replace("'", "''") & "','" & strsection & "','" & originalcode & "'," & CInt(Val(DTDeductee.Tables(0).Rows(i)(5))) & ")"
                        Else
                            aryData(i) = "Insert into  EmployeeAllowances(Orgid,Salaryid,Rowid,FinYear,AllDesc,AllAmt) values"
                            ' For 2017 or earlier, the amount is read from column 3 instead,
                            ' matching the older, shorter row layout.
                            aryData(i) &= "('" & orgid & "','" & salid & "','" & Guid.NewGuid.ToString & "'," & sFinyear & ",'" & DTDeductee.Tables(0).Rows(i)(2).ToString.Replace("'", "''") & "'," & CInt(Val(DTDeductee.Tables(0).Rows(i)(3))) & ")"
                        End If
                    End If
                End If
                pbr.Value = i
            Next
            ' All built statements for the table are executed as one batch, and the method's
            ' result follows executeTransaction.
            If ClsDLDataManager.executeTransaction(aryData) Then
                b = True
            Else
                b = False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            b = False
        End Try
        Return b
    End Function
    ''' <summary>
    ''' Reads the "LANDLORD DETAILS" table and links each row to a salary id by employee PAN only.
    ''' It inserts the landlord's name and PAN into EmployeeHRAWithLandLordPAN, with no split by
    ''' year.
    ''' </summary>
    Public Shared Function saveLandlordDetailsToDB2020(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        Dim b As Boolean = False
        Dim i As Integer
        Dim orgid, empPAN, sqlGetSalid As String
        Dim salid As String = ""
        ' Uses one slot per input row plus the extra upper-bound slot; unmatched or deleted rows
        ' leave their slot as Nothing.
        Dim aryData(DTDeductee.Tables("LANDLORD DETAILS").Rows.Count) As String
        Dim SFinyear1 As Integer = 0
        Try
            pbr.Minimum = 0
            ' An empty table returns True before any query runs, with only Minimum set on the bar.
            If DTDeductee.Tables("LANDLORD DETAILS").Rows.Count = 0 Then
                Return True
            End If
            pbr.Maximum = DTDeductee.Tables("LANDLORD DETAILS").Rows.Count - 1
            orgid = QuoteLiteral(currentOrg)
            sFinyear = CInt(sFinyear).ToString()
            Dim SQLstring As String = "Select esd.salaryid,dm.pan,dm.Deducteecode from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.orgid='" & orgid & "' and esd.finyear=" & sFinyear
            Dim dblsd As DataTable = ClsDLDataManager.getTable(SQLstring, True, False)

            For i = 0 To DTDeductee.Tables("LANDLORD DETAILS").Rows.Count - 1
                If Not DTDeductee.Tables("LANDLORD DETAILS").Rows(i).RowState = DataRowState.Deleted Then
                    salid = ""
                    empPAN = DTDeductee.Tables("LANDLORD DETAILS").Rows(i).Item("EMP PAN NO").ToString
                    Dim dr() As DataRow = Nothing
                    ' Rows without an employee PAN never match, so they produce no insert.
                    If empPAN <> "" Then
                        dr = dblsd.Select("pan = '" & QuoteLiteral(LTrim(RTrim(empPAN))) & "'")
                        sqlGetSalid = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" & empPAN & "' and dm.orgid='" & orgid & "' and esd.finyear=" & sFinyear
                    End If
                    If dr IsNot Nothing AndAlso dr.Length > 0 Then
                        salid = dr(0).ItemArray(0).ToString
                    End If

                    If salid <> "" Then
                        Dim landlordName As String = ""
                        Dim landlordPAN As String = ""
                        ' Each landlord field is read inside its own Try. If a column is missing,
                        ' Item throws, the field stays "", and the row is still inserted.
                        Try
                            landlordName = DTDeductee.Tables("LANDLORD DETAILS").Rows(i).Item("Landlord Name").ToString
                        Catch ex1 As Exception
                        End Try
                        Try
                            landlordPAN = DTDeductee.Tables("LANDLORD DETAILS").Rows(i).Item("Landlord Pan").ToString
                        Catch ex2 As Exception
                        End Try
                        aryData(i) = "Insert into  EmployeeHRAWithLandLordPAN(Orgid,Salaryid,Rowid,FinYear,LandLordName,LandLordPAN) values"
                        ' Both landlord values have their quotes doubled so they stay inside their
                        ' SQL literals. The organisation id was already escaped by QuoteLiteral.
                        aryData(i) &= "('" & orgid & "','" & salid & "','" & Guid.NewGuid.ToString & "'," & sFinyear & ",'" & landlordName.Replace("'", "''") & "','" & landlordPAN.Replace("'", "''") & "')"
                    End If
                End If
                ' Progress advances per input row, including rows that produced no statement.
                pbr.Value = i
            Next
            ' Submits every landlord insert as one batch, and the result follows
            ' executeTransaction.
            If ClsDLDataManager.executeTransaction(aryData) Then
                b = True
            Else
                b = False
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            b = False
        End Try
        Return b
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value stays inside a quoted SQL or Select-filter literal;
    ''' for example, A'B becomes A''B. A Nothing input returns "" so callers can concatenate without
    ''' a null check.
    ''' </summary>
    Private Shared Function QuoteLiteral(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("'", "''")
    End Function
End Class
