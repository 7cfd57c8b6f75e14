' Imports supplementary employee details from a DataSet into the database: landlord PANs, lender
' PANs, superannuation fund repayments, and entries for EmployeeChapVIADetails. In every method,
' each non-deleted input row is matched to a salary record (from EmployeesalaryDetails) for the
' organization and financial year, using the employee PAN or serial number. When a match is found,
' an INSERT statement is built in the array slot with the same index as the input row, and the
' progress bar is moved to that row. After the loop, the whole array goes to
' ClsDLDataManager.executeTransaction in a single call. Exceptions are logged through clsloggerDAL
' and the method returns False.
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Public Class ClsDLTransaction

    ''' <summary>
    ''' Reads the first table of DTDeductee and queues one insert into EmployeeHRAWithLandLordPAN
    ''' for each row whose employee PAN matches a salary record. Returns the result of
    ''' executeTransaction, or False if anything throws.
    ''' </summary>
    Public Shared Function saveLandlordDetailsToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean

        Dim ret As Boolean = False
        Dim k As Integer
        Dim emppan As String
        Dim pan As String = ""
        Dim empsearch As String
        ' In VB the declared size is the upper bound, so the array has Rows.Count + 1 slots; 3
        ' rows give indices 0 to 3. Slot k belongs to input row k, so a deleted or unmatched row
        ' leaves its slot as Nothing.
        Dim allQueries(DTDeductee.Tables(0).Rows.Count) As String
        Dim quCount As Integer = 0
        Try

            pbr.Minimum = 0
            ' Math.Max keeps Maximum at 0 for an empty table so it never drops below Minimum. With
            ' 5 rows the bar spans 0 to 4, and pbr.Value = k reaches 4 on the last row.
            pbr.Maximum = Math.Max(0, DTDeductee.Tables(0).Rows.Count - 1)
            Dim orgcode As String = currentOrg

            ' Loads all salary records of the organization for the year in one query, so each
            ' input row can be matched in memory instead of querying per row. sFinyear is
            ' concatenated unquoted, so it has to be numeric text.
            Dim empqry As String = "Select esd.salaryid,dm.pan,dm.Deducteecode from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.orgid='" & orgcode & "' and esd.finyear=" & sFinyear
            Dim dttax As DataTable = ClsDLDataManager.getTable(empqry, True, False)

            For k = 0 To DTDeductee.Tables(0).Rows.Count - 1
                ' Deleted rows are skipped because reading fields of a deleted DataRow throws; the
                ' progress bar still advances for them.
                If DTDeductee.Tables(0).Rows(k).RowState <> DataRowState.Deleted Then

                    emppan = DTDeductee.Tables(0).Rows(k)("EMP PAN NO").ToString
                    Dim dr() As DataRow = Nothing
                    If emppan <> "" Then
                        ' Filters the preloaded rows by the input PAN after trimming spaces from
                        ' both ends.
                        dr = dttax.Select("pan = '" & LTrim(RTrim(emppan)) & "'")
                        empsearch = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" & emppan & "' and dm.orgid='" & orgcode & "' and esd.finyear=" & sFinyear
                    End If

                    ' Cleared on every row so a salary id found for an earlier row cannot carry
                    ' over to a row with no match or an empty PAN.
                    pan = ""
                    ' ItemArray(0) is salaryid, the first column selected, so from here on pan
                    ' holds a salary id, not a PAN. If an employee has several salary records for
                    ' the year, the first one returned is used.
                    If dr IsNot Nothing AndAlso dr.Length > 0 Then pan = dr(0).ItemArray(0).ToString

                    If pan <> "" Then

                        allQueries(k) = "Insert into  EmployeeHRAWithLandLordPAN(Orgid,Salaryid,Rowid,FinYear,LandLordName,LandLordPAN) values"
                        ' The matched salary id fills the Salaryid column, and Rowid gets a new
                        ' GUID per row. Single quotes in the landlord fields are doubled so they
                        ' stay valid inside SQL string literals; for example, O'Neil becomes
                        ' O''Neil.
                        allQueries(k) &= "('" & orgcode & "','" & pan & "','" & Guid.NewGuid.ToString & "'," & sFinyear & ",'" & DTDeductee.Tables(0).Rows(k)("Landlord Name").ToString.Replace("'", "''") & "','" & DTDeductee.Tables(0).Rows(k)("Landlord Pan").ToString.Replace("'", "''") & "')"

                    End If
                End If
                pbr.Value = k
            Next

            ' All queued inserts go through one executeTransaction call, so the Boolean returned
            ' reflects the batch as a whole.
            If ClsDLDataManager.executeTransaction(allQueries) Then
                ret = True
            Else
                ret = False
            End If

        Catch ex As Exception
            ' Missing columns, failed lookups and other errors are all turned into a False result
            ' here instead of propagating to the caller.
            clsloggerDAL.getErrorMsg(ex)
            ret = False
        End Try
        Return ret

    End Function

    ''' <summary>
    ''' Same matching flow as the landlord import, but the target is EmployeeHousePropertyLenderPAN
    ''' and the lender columns may be absent from the first table.
    ''' </summary>
    Public Shared Function saveLenderDetailsToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean

        Dim ret As Boolean = False
        Dim k As Integer
        Dim emppan As String
        Dim pan As String = ""
        Dim empsearch As String
        Dim allQueries(DTDeductee.Tables(0).Rows.Count) As String
        Dim quCount As Integer = 0
        Try

            pbr.Minimum = 0
            pbr.Maximum = Math.Max(0, DTDeductee.Tables(0).Rows.Count - 1)
            Dim orgcode As String = currentOrg

            Dim empqry As String = "Select esd.salaryid,dm.pan,dm.Deducteecode from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.orgid='" & orgcode & "' and esd.finyear=" & sFinyear
            Dim dttax As DataTable = ClsDLDataManager.getTable(empqry, True, False)

            For k = 0 To DTDeductee.Tables(0).Rows.Count - 1
                If DTDeductee.Tables(0).Rows(k).RowState <> DataRowState.Deleted Then

                    emppan = DTDeductee.Tables(0).Rows(k)("EMP PAN NO").ToString
                    Dim dr() As DataRow = Nothing
                    If emppan <> "" Then
                        dr = dttax.Select("pan = '" & LTrim(RTrim(emppan)) & "'")
                        empsearch = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" & emppan & "' and dm.orgid='" & orgcode & "' and esd.finyear=" & sFinyear
                    End If

                    pan = ""
                    If dr IsNot Nothing AndAlso dr.Length > 0 Then pan = dr(0).ItemArray(0).ToString

                    If pan <> "" Then
                        Dim rn As String = ""
                        Dim rp As String = ""
                        ' Each lender column is read in its own guarded block. If the DataSet
                        ' lacks "Lender Name" or "Lender PAN", the row is still inserted with an
                        ' empty string for that value instead of aborting the whole batch.
                        Try
                            rn = DTDeductee.Tables(0).Rows(k)("Lender Name").ToString
                        Catch ex As Exception

                        End Try
                        Try
                            rp = DTDeductee.Tables(0).Rows(k)("Lender PAN").ToString
                        Catch ex As Exception

                        End Try

                        allQueries(k) = "Insert into  EmployeeHousePropertyLenderPAN(Orgid,Salaryid,Rowid,FinYear,LenderName,LenderPAN) values"
                        allQueries(k) &= "('" & orgcode & "','" & pan & "','" & Guid.NewGuid.ToString & "'," & sFinyear & ",'" & rn.Replace("'", "''") & "','" & rp.Replace("'", "''") & "')"

                    End If
                End If
                pbr.Value = k
            Next

            If ClsDLDataManager.executeTransaction(allQueries) Then
                ret = True
            Else
                ret = False
            End If

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            ret = False
        End Try
        Return ret

    End Function

    ''' <summary>
    ''' Same as saveLenderDetailsToDB but reads the table named "LENDER DETAILS". Its column reads
    ''' are unguarded, so a missing lender column throws, is logged, and the method returns False
    ''' with nothing written.
    ''' </summary>
    Public Shared Function saveLenderDetailsToDB2020(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean

        Dim ret As Boolean = False
        Dim k As Integer
        Dim emppan As String
        Dim pan As String = ""
        Dim empsearch As String
        ' An empty table returns True before the progress bar or the database is touched.
        If DTDeductee.Tables("LENDER DETAILS").Rows.Count = 0 Then Return True

        Dim allQueries(DTDeductee.Tables("LENDER DETAILS").Rows.Count) As String
        Dim quCount As Integer = 0
        Try

            pbr.Minimum = 0
            ' Because the empty case has already returned, Rows.Count - 1 is at least 0 here
            ' without needing Math.Max.
            pbr.Maximum = DTDeductee.Tables("LENDER DETAILS").Rows.Count - 1
            Dim orgcode As String = currentOrg

            Dim empqry As String = "Select esd.salaryid,dm.pan,dm.Deducteecode from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.orgid='" & orgcode & "' and esd.finyear=" & sFinyear
            Dim dttax As DataTable = ClsDLDataManager.getTable(empqry, True, False)

            For k = 0 To DTDeductee.Tables("LENDER DETAILS").Rows.Count - 1
                If DTDeductee.Tables("LENDER DETAILS").Rows(k).RowState <> DataRowState.Deleted Then

                    emppan = DTDeductee.Tables("LENDER DETAILS").Rows(k)("EMP PAN NO").ToString
                    Dim dr() As DataRow = Nothing
                    If emppan <> "" Then
                        dr = dttax.Select("pan = '" & LTrim(RTrim(emppan)) & "'")
                        empsearch = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" & emppan & "' and dm.orgid='" & orgcode & "' and esd.finyear=" & sFinyear
                    End If

                    pan = ""
                    If dr IsNot Nothing AndAlso dr.Length > 0 Then pan = dr(0).ItemArray(0).ToString

                    If pan <> "" Then

                        allQueries(k) = "Insert into  EmployeeHousePropertyLenderPAN(Orgid,Salaryid,Rowid,FinYear,LenderName,LenderPAN) values"
                        allQueries(k) &= "('" & orgcode & "','" & pan & "','" & Guid.NewGuid.ToString & "'," & sFinyear & ",'" & DTDeductee.Tables("LENDER DETAILS").Rows(k)("Lender Name").ToString.Replace("'", "''") & "','" & DTDeductee.Tables("LENDER DETAILS").Rows(k)("Lender PAN").ToString.Replace("'", "''") & "')"

                    End If
                End If
                pbr.Value = k
            Next

            If ClsDLDataManager.executeTransaction(allQueries) Then
                ret = True
            Else
                ret = False
            End If

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            ret = False
        End Try
        Return ret

    End Function

    ''' <summary>
    ''' Inserts superannuation fund repayment details into EmployeeSuperAnnuationAdditional. A row
    ''' qualifies only if its employee PAN matches a salary record and both of its fund dates are
    ''' filled in.
    ''' </summary>
    Public Shared Function saveSuperAnnuationFundToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean

        Dim ret As Boolean = False
        Dim k As Integer
        Dim emppan As String
        Dim pan As String = ""
        Dim empsearch As String
        Dim allQueries(DTDeductee.Tables(0).Rows.Count) As String
        Dim quCount As Integer = 0
        Try

            pbr.Minimum = 0
            pbr.Maximum = Math.Max(0, DTDeductee.Tables(0).Rows.Count - 1)
            Dim orgcode As String = currentOrg

            Dim empqry As String = "Select esd.salaryid,dm.pan,dm.Deducteecode from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.orgid='" & orgcode & "' and esd.finyear=" & sFinyear
            Dim dttax As DataTable = ClsDLDataManager.getTable(empqry, True, False)

            For k = 0 To DTDeductee.Tables(0).Rows.Count - 1
                If DTDeductee.Tables(0).Rows(k).RowState <> DataRowState.Deleted Then

                    emppan = DTDeductee.Tables(0).Rows(k)("EMP PAN NO").ToString
                    Dim dr() As DataRow = Nothing
                    If emppan <> "" Then
                        dr = dttax.Select("pan = '" & LTrim(RTrim(emppan)) & "'")
                        empsearch = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" & emppan & "' and dm.orgid='" & orgcode & "' and esd.finyear=" & sFinyear
                    End If

                    pan = ""
                    If dr IsNot Nothing AndAlso dr.Length > 0 Then pan = dr(0).ItemArray(0).ToString

                    ' AndAlso short-circuits, so the date columns are read only after a salary id
                    ' is found. A row with either date blank is skipped, and its slot stays
                    ' Nothing.
                    If pan <> "" AndAlso DTDeductee.Tables(0).Rows(k)("Date from superannuation fund").ToString <> "" AndAlso DTDeductee.Tables(0).Rows(k)("Date to superannuation fund").ToString <> "" Then

                        allQueries(k) = "Insert into  EmployeeSuperAnnuationAdditional(Orgid,Salaryid,Rowid,FinYear,NameSuperannuationFund,Datefrom,DateTo,AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome) values"
                        ' Dates are parsed with Convert.ToDateTime in the current culture and
                        ' written as dd-MMM-yyyy text, so 5 April 2021 becomes 05-Apr-2021.
                        ' Amounts pass through Val, which reads leading numeric characters:
                        ' Val("1500.50") is 1500.5 and Val("abc") is 0. An unparseable date throws
                        ' and fails the whole call.
                        allQueries(k) &= "('" & orgcode & "','" & pan & "','" & Guid.NewGuid.ToString & "'," & sFinyear & ",'" & DTDeductee.Tables(0).Rows(k)("Name of superannuation fund").ToString.Replace("'", "''") & "','" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(k)("Date from superannuation fund")), "dd-MMM-yyyy") & "' ,'" & Format(Convert.ToDateTime(DTDeductee.Tables(0).Rows(k)("Date to superannuation fund")), "dd-MMM-yyyy") & "' ," & Val(DTDeductee.Tables(0).Rows(k)("Amount of principal and interest")) & ", " & Val(DTDeductee.Tables(0).Rows(k)("Average rate of deduction of tax")) & " , " & Val(DTDeductee.Tables(0).Rows(k)("Amount of tax deducted on repayment of superannuation fund")) & " ," & Val(DTDeductee.Tables(0).Rows(k)("Gross total superannuation fund")) & " )"

                    End If
                End If
                pbr.Value = k
            Next

            If ClsDLDataManager.executeTransaction(allQueries) Then
                ret = True
            Else
                ret = False
            End If

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            ret = False
        End Try
        Return ret

    End Function
    ''' <summary>
    ''' Same as saveSuperAnnuationFundToDB but reads the table named "SUPERANNUATION FUND" and
    ''' passes each amount through getValueInt before Val.
    ''' </summary>
    Public Shared Function saveSuperAnnuationFundToDB2020(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean

        Dim ret As Boolean = False
        Dim k As Integer
        Dim emppan As String
        Dim pan As String = ""
        Dim empsearch As String
        Dim allQueries(DTDeductee.Tables("SUPERANNUATION FUND").Rows.Count) As String
        Dim quCount As Integer = 0
        Try

            pbr.Minimum = 0
            ' This empty-table check sits inside the Try, after the array is sized and Minimum is
            ' set, but before any query runs. It returns True.
            If DTDeductee.Tables("SUPERANNUATION FUND").Rows.Count = 0 Then
                Return True
            End If
            ' The empty case has already returned, so Maximum is at least 0.
            pbr.Maximum = DTDeductee.Tables("SUPERANNUATION FUND").Rows.Count - 1
            Dim orgcode As String = currentOrg

            Dim empqry As String = "Select esd.salaryid,dm.pan,dm.Deducteecode from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.orgid='" & orgcode & "' and esd.finyear=" & sFinyear
            Dim dttax As DataTable = ClsDLDataManager.getTable(empqry, True, False)

            For k = 0 To DTDeductee.Tables("SUPERANNUATION FUND").Rows.Count - 1
                If DTDeductee.Tables("SUPERANNUATION FUND").Rows(k).RowState <> DataRowState.Deleted Then

                    emppan = DTDeductee.Tables("SUPERANNUATION FUND").Rows(k)("EMP PAN NO").ToString
                    Dim dr() As DataRow = Nothing
                    If emppan <> "" Then
                        dr = dttax.Select("pan = '" & LTrim(RTrim(emppan)) & "'")
                        empsearch = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" & emppan & "' and dm.orgid='" & orgcode & "' and esd.finyear=" & sFinyear
                    End If

                    pan = ""
                    If dr IsNot Nothing AndAlso dr.Length > 0 Then pan = dr(0).ItemArray(0).ToString

                    ' Plain And evaluates all three conditions on every row, so both date columns
                    ' are read even for rows with no salary match. Only rows meeting all three
                    ' conditions are queued.
                    If pan <> "" And DTDeductee.Tables("SUPERANNUATION FUND").Rows(k)("Date from superannuation fund").ToString <> "" And DTDeductee.Tables("SUPERANNUATION FUND").Rows(k)("Date to superannuation fund").ToString <> "" Then

                        allQueries(k) = "Insert into  EmployeeSuperAnnuationAdditional(Orgid,Salaryid,Rowid,FinYear,NameSuperannuationFund,Datefrom,DateTo,AmtPrincipalSuper,AvgRateTaxProceedingThreeYrs,AmtDeductionSuper,GrossTotIncome) values"
                        ' Same column layout and date formatting as the non-2020 version; only the
                        ' amount conversion differs, going through getValueInt and then Val.
                        allQueries(k) &= "('" & orgcode & "','" & pan & "','" & Guid.NewGuid.ToString & "'," & sFinyear & ",'" & DTDeductee.Tables("SUPERANNUATION FUND").Rows(k)("Name of superannuation fund").ToString.Replace("'", "''") & "','" & Format(Convert.ToDateTime(DTDeductee.Tables("SUPERANNUATION FUND").Rows(k)("Date from superannuation fund")), "dd-MMM-yyyy") & "' ,'" & Format(Convert.ToDateTime(DTDeductee.Tables("SUPERANNUATION FUND").Rows(k)("Date to superannuation fund")), "dd-MMM-yyyy") & "' ," & Val(getValueInt(DTDeductee.Tables("SUPERANNUATION FUND").Rows(k)("Amount of principal and interest"))) & ", " & Val(getValueInt(DTDeductee.Tables("SUPERANNUATION FUND").Rows(k)("Average rate of deduction of tax"))) & " , " & Val(getValueInt(DTDeductee.Tables("SUPERANNUATION FUND").Rows(k)("Amount of tax deducted on repayment of superannuation fund"))) & " ," & Val(getValueInt(DTDeductee.Tables("SUPERANNUATION FUND").Rows(k)("Gross total superannuation fund"))) & " )"

                    End If
                End If
                pbr.Value = k
            Next

            If ClsDLDataManager.executeTransaction(allQueries) Then
                ret = True
            Else
                ret = False
            End If

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            ret = False
        End Try
        Return ret

    End Function

    ''' <summary>
    ''' Inserts entries into EmployeeChapVIADetails, looking up the salary id per row with a scalar
    ''' query. Columns are read by position: 2 is the section, 3 the description, 4 the gross
    ''' amount, 5 the qualifying amount and 6 the deductible amount.
    ''' </summary>
    Public Shared Function saveDeductionToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As ProgressBar, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean

        Dim ret As Boolean = False
        Dim k As Integer
        Dim empcode As String
        Dim pan As String = ""
        Dim allQueries(DTDeductee.Tables(0).Rows.Count) As String
        ' Slot k of allQueries1 receives the insert for input row k, and allQueries1 is the array
        ' handed to executeTransaction.
        Dim allQueries1(DTDeductee.Tables(0).Rows.Count) As String
        Dim quCount As Integer = 0
        Try

            pbr.Minimum = 0
            pbr.Maximum = Math.Max(0, DTDeductee.Tables(0).Rows.Count - 1)
            Dim orgcode As String = currentOrg

            Dim empqry As String = ""
            Dim pan1 As String

            For k = 0 To DTDeductee.Tables(0).Rows.Count - 1
                If DTDeductee.Tables(0).Rows(k).RowState <> DataRowState.Deleted Then

                    ' Quotes are doubled here because both values are embedded directly in the
                    ' lookup query.
                    empcode = DTDeductee.Tables(0).Rows(k)("Employee Serial No").ToString.Replace("'", "''")
                    pan1 = DTDeductee.Tables(0).Rows(k)("EMP PAN NO").ToString.Replace("'", "''")
                    empqry = ""
                    ' The lookup criteria depend on which identifiers are present. With both, the
                    ' query matches code and PAN together; with only serial "E01", it matches
                    ' Deducteecode alone; with only a PAN, it matches PAN alone. With neither,
                    ' empqry stays empty and the row is skipped.
                    If empcode <> "" And pan1 <> "" Then
                        empqry = "Select esd.salaryid from deducteemaster dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where dm.Deducteecode='" & empcode & "' and dm.pan ='" & pan1 & "' and dm.orgid='" & orgcode & "' and esd.finyear=" & sFinyear
                    ElseIf empcode <> "" Then
                        empqry = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where Deducteecode='" & empcode & "' and dm.orgid='" & orgcode & "' and esd.finyear=" & sFinyear
                    ElseIf pan1 <> "" Then
                        empqry = "Select esd.salaryid from deducteemaster  dm inner join EmployeesalaryDetails esd on dm.DeducteeID = esd.empid where pan ='" & pan1 & "' and dm.orgid='" & orgcode & "' and esd.finyear=" & sFinyear
                    End If

                    pan = ""
                    ' The scalar result is used as the salary id. When no query was built, pan
                    ' stays empty and no insert is queued for the row.
                    If empqry <> "" Then pan = ClsDLDataManager.GetScalarValue(empqry)
                    If pan <> "" Then
                        Dim sec As String
                        ' From financial year 2013 onward, one long description is replaced by its
                        ' shorter wording before storing; earlier years keep the text as given.
                        ' CInt throws on a non-numeric year, which is logged and returns False.
                        If CInt(sFinyear) >= 2013 Then
                            If DTDeductee.Tables(0).Rows(k).Item(3).ToString.Replace("'", "''") = "Cost of purchase/construction of a new residential house" Then
                                sec = "C/O pur./construction of a new residential house"
                            Else
                                sec = DTDeductee.Tables(0).Rows(k).Item(3).ToString.Replace("'", "''")
                            End If
                        Else
                            sec = DTDeductee.Tables(0).Rows(k).Item(3).ToString.Replace("'", "''")
                        End If

                        allQueries1(k) = "Insert into  EmployeeChapVIADetails (Orgid,Salaryid,Rowid,GrossAmt,DeductibleAmt,QualifyingAmt,[Section],[Description]) values"
                        ' Amounts go through Val and then CInt, which rounds halves to even:
                        ' "1250.5" becomes 1250 and "1251.5" becomes 1252. DeductibleAmt comes
                        ' from column 6 and QualifyingAmt from column 5, not in column order. sec
                        ' has already had its quotes doubled.
                        allQueries1(k) &= "('" & orgcode & "','" & pan & "','" & Guid.NewGuid.ToString & "'," & CInt(Val(DTDeductee.Tables(0).Rows(k).Item(4))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(k).Item(6))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(k).Item(5))) & ",'" & DTDeductee.Tables(0).Rows(k).Item(2).ToString.Replace("'", "''") & "','" & sec.ToString & "')"

                    End If
                End If
                pbr.Value = k
            Next

            ' Only the inserts in allQueries1 are executed, all in a single transaction call.
            If ClsDLDataManager.executeTransaction(allQueries1) Then
                ret = True
            Else
                ret = False
            End If

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            ret = False
        End Try
        Return ret

    End Function
End Class
