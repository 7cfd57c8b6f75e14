' Turns each row of the first table of an imported salary DataSet into one INSERT statement for
' EmployeesalaryDetails, then runs them all with executeTransaction. For each row it first finds
' the organization's matching deductee. It then picks a column layout from the financial year, the
' template type and the organization's ORoundOffSal setting. Rows come from one preloaded
' deducteemaster table, and statements go into an array indexed by row position. The progress bar
' moves once per row, and the method returns False after logging any exception.
Imports GenricClass
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports DataAccessLayer.ClsDLDataManager
Imports GlobalFunction
Imports Newtonsoft.Json
Imports DataAccessLayer.clsLogger
Imports System.Drawing

Partial Public Class ClsDLTransaction


#Region "Save Methods"


#Region "Save Payroll Transaction TO DB"
    ''' <summary>
    ''' Returns executeTransaction's result, or False when an exception is caught. The rows of
    ''' DTDeductee.Tables(0) are read by column position, except "EMP CODE" and "PAN", which are
    ''' read by name. The same position means a different field in each year branch, so the import
    ''' layout must match sFinyear and templateType. pbr must be a live control, because it is
    ''' written on every row.
    ''' </summary>
    Public Shared Function saveSalaryToDB(ByVal currentuser As String, ByVal currentOrg As String, ByVal DTDeductee As DataSet, ByVal sFinyear As String, ByRef pbr As System.Windows.Forms.ProgressBar, templateType As String, Optional ByVal formcode1 As String = "", Optional ByVal quarter As String = "") As Boolean
        Dim iColumn As Integer
        Dim sDeducteeID As String = ""
        Dim sEmpcode As String = ""
        Dim sOrgID As String
        Dim sPan As String
        Dim sSalaryID As String

        ' In VB the bound given is the upper index, so the array has Rows.Count + 1 slots. A slot
        ' stays Nothing for a deleted row, for a row with no matching deductee, and for the extra
        ' last slot. The array goes to executeTransaction unchanged.
        Dim sqlString(DTDeductee.Tables(0).Rows.Count) As String
        Dim arrsqlstring As Integer = 0
        ' objOrg supplies ORoundOffSal. Before financial year 2020 this decides whether amounts
        ' are rounded with CInt or stored as raw Val results.
        Dim objOrg As New ClsDLOrganization(currentOrg, False)
        Try
            pbr.Minimum = 0
            ' For an empty table Maximum becomes -1, which ProgressBar rejects by throwing. The
            ' catch then logs the error and the method returns False before any query runs.
            pbr.Maximum = DTDeductee.Tables(0).Rows.Count - 1
            ' Single quotes are doubled so that the organization ID and user name can sit inside
            ' the quoted SQL literals built below.
            sOrgID = Replace(currentOrg, "'", "''")
            currentuser = Replace(currentuser, "'", "''")

            ' All deductees of the organization are loaded once, so each row is matched in memory
            ' rather than by a query of its own. DeducteeID is the first selected column, which is
            ' why ItemArray(0) is read after a match.
            Dim dtDeductees As DataTable = getTable("Select DeducteeID,Deducteecode,EMPCODE,pan from deducteemaster where " & " OrgID = '" & sOrgID & "'", True, False)
            ' Despite its name, iColumn indexes rows. It also sets the slot of sqlString that each
            ' row's statement goes into.
            For iColumn = 0 To DTDeductee.Tables(0).Rows.Count - 1
                ' A deleted row gets no statement, but the progress bar still advances for it
                ' below.
                If DTDeductee.Tables(0).Rows(iColumn).RowState <> DataRowState.Deleted Then
                    ' The emptiness tests below use these untrimmed values. A code made only of
                    ' spaces therefore counts as present and then trims to an empty string inside
                    ' the filter.
                    sEmpcode = DTDeductee.Tables(0).Rows(iColumn)("EMP CODE").ToString
                    sPan = DTDeductee.Tables(0).Rows(iColumn)("PAN").ToString
                    sDeducteeID = ""
                    Dim drr As DataRow() = Nothing
                    ' Matching order is PAN with EMPCODE, then PAN with Deducteecode, then PAN
                    ' alone. Each lookup runs only if the one before it found nothing.
                    If sEmpcode <> "" And sPan <> "" Then
                        'use both pan and deductee code
                        drr = dtDeductees.Select("pan = '" & LTrim(RTrim(DTDeductee.Tables(0).Rows(iColumn)("PAN").ToString)) & "' and [EMPCODE]='" & LTrim(RTrim(DTDeductee.Tables(0).Rows(iColumn)("EMP CODE").ToString)) & "'")

                        If drr.Length = 0 Then
                            ' Convert makes the Deducteecode comparison a string comparison
                            ' whatever the column's type. An EMP CODE of "101" can then match a
                            ' numeric Deducteecode of 101.
                            drr = dtDeductees.Select("pan = '" & LTrim(RTrim(DTDeductee.Tables(0).Rows(iColumn)("PAN").ToString)) & "' and Convert([Deducteecode], 'System.String')='" & LTrim(RTrim(DTDeductee.Tables(0).Rows(iColumn)("EMP CODE").ToString)) & "'")
                        End If

                        ' The PAN-only fallback can match several deductees. Only the first one is
                        ' used below.
                        If drr.Length = 0 Then
                            drr = dtDeductees.Select("pan = '" & LTrim(RTrim(DTDeductee.Tables(0).Rows(iColumn)("PAN").ToString)) & "'")
                        End If

                    ElseIf sEmpcode <> "" Then
                        'use deductee code
                        drr = dtDeductees.Select("[EMPCODE]='" & LTrim(RTrim(DTDeductee.Tables(0).Rows(iColumn)("EMP CODE").ToString)) & "'")
                    ElseIf sPan <> "" Then
                        'use pan
                        drr = dtDeductees.Select("pan = '" & LTrim(RTrim(DTDeductee.Tables(0).Rows(iColumn)("PAN").ToString)) & "'")
                    End If


                    ' drr is still Nothing when both EMP CODE and PAN are empty, so sDeducteeID
                    ' stays empty. With several matches, the first row in the filter's result
                    ' order wins.
                    If drr IsNot Nothing AndAlso drr.Length > 0 Then
                        sDeducteeID = drr(0).ItemArray(0).ToString
                    End If


                    ' A new GUID is made for each row, even for rows that end up with no
                    ' statement.
                    sSalaryID = System.Guid.NewGuid.ToString
                    ' A DBNull setting is replaced with 0, so the If tests on ORoundOffSal below
                    ' treat it as False and store the raw Val amounts.
                    If IsDBNull(objOrg.ORoundOffSal) Then
                        objOrg.ORoundOffSal = 0
                    End If
                    ' A row with no matching deductee gets no statement. This does not make the
                    ' method return False, so unmatched rows are dropped without any signal to the
                    ' caller.
                    If sDeducteeID <> "" Then

                        ' CInt throws on a non-numeric sFinyear, and the catch then returns False.
                        ' From 2020 the layout depends on templateType and ignores ORoundOffSal.
                        ' From 2018 to 2019, from 2013 to 2017, and below 2013 the layout is fixed
                        ' and ORoundOffSal decides the rounding.
                        If CInt(sFinyear) >= 2020 Then

                            ' The ANNEXUREII layout always rounds with CInt. CInt rounds halves to
                            ' the even number, so 1234.5 is stored as 1234 and 1235.5 as 1236. A
                            ' value above the Integer range throws OverflowException, and the
                            ' whole save returns False.
                            If templateType = "ANNEXUREII" Then
                                sqlString(iColumn) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,"

                                sqlString(iColumn) += " fld1a,fld1b,fld1c,fld2,"
                                sqlString(iColumn) += " fld337a,fld4b,fld4c,"
                                sqlString(iColumn) += " fld6,fld7,fld8,fld10,fld11,"
                                sqlString(iColumn) += " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,"
                                sqlString(iColumn) += " CreatedBy, FLD16EDIT, Allowance, CapVI, OTH, "
                                sqlString(iColumn) += " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A,HPIncome,OtherSource1922B) values"
                                sqlString(iColumn) += "('" & sOrgID & "','" & sDeducteeID & "','" & sSalaryID & "'," & CInt(sFinyear) & ","
                                ' fld1a takes column 3 and fld1b takes column 2, the reverse of
                                ' the 2018 to 2019 layout. fld2 and Allowance both take column 5.
                                sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(3))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(2))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(4))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(5))) & ", "
                                sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(9))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(10))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(11))) & ","
                                ' fld7 is the sum of columns 13 and 14, which are also stored
                                ' separately as HPIncome and OtherSource1922B. For example, 5000
                                ' and 2000 store fld7 = 7000, HPIncome = 5000 and OtherSource1922B
                                ' = 2000. Because + binds tighter than &, the sum is added
                                ' numerically before it is joined into the text.
                                sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(12))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(13))) + CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(14))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(15))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(18))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(19))) & ","
                                ' fld12 is column 20 minus column 21, rounded after the
                                ' subtraction; Rebate87A later receives column 21 alone. For
                                ' example, 12000 and 2000 give fld12 = 10000. fld16 is column 28
                                ' minus column 27, each rounded first, and those two columns are
                                ' also stored as TotTaxDed and PrvTaxDed.
                                sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(20)) - Val(DTDeductee.Tables(0).Rows(iColumn)(21))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(22))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(23))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(24))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(25))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(28))) - CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(27))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(29))) & ","
                                sqlString(iColumn) += " '" & currentuser & "'," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(26))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(5))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(16))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(17))) & ","
                                ' PanFur is 'Y' only when column 30, trimmed and upper-cased,
                                ' equals "YES". Any other value, including an empty one, stores
                                ' 'N'. Rebate87A uses Val without CInt, so fractions are kept.
                                sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(7))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(28))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(27))) & ",'" & IIf(DTDeductee.Tables(0).Rows(iColumn)(30).ToString.ToUpper.Trim = "YES", "Y", "N") & "'," & Val(DTDeductee.Tables(0).Rows(iColumn)(21)) & " , " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(13))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(14))) & ")"

                            Else
                                ' For years from 2020 with any other template, every source column
                                ' sits one position to the right of the ANNEXUREII layout, from
                                ' column 3 through column 31. The amounts are stored as raw Val
                                ' results, whatever ORoundOffSal says.
                                sqlString(iColumn) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,"

                                sqlString(iColumn) += " fld1a,fld1b,fld1c,fld2,"
                                sqlString(iColumn) += " fld337a,fld4b,fld4c,"
                                sqlString(iColumn) += " fld6,fld7,fld8,fld10,fld11,"
                                sqlString(iColumn) += " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,"
                                sqlString(iColumn) += " Createdby,FLD16EDIT,Allowance,CapVI,OTH,"
                                sqlString(iColumn) += " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A,HPIncome,OtherSource1922B) values"
                                sqlString(iColumn) += "('" & sOrgID & "','" & sDeducteeID & "','" & sSalaryID & "'," & CInt(sFinyear) & ","
                                ' Val reads digits only up to the first character it cannot parse
                                ' and gives 0 for an empty string. An amount typed as "1,200"
                                ' therefore becomes 1.
                                sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(3)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(4)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(5)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(6)) & ","
                                sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(10)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(11)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(12)) & ","
                                sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(13)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(14)) + Val(DTDeductee.Tables(0).Rows(iColumn)(15)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(16)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(19)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(20)) & ","
                                ' Here - binds tighter than &, so fld12 (column 21 minus 22) and
                                ' fld16 (column 29 minus 28) are worked out as numbers before they
                                ' are joined into the text.
                                sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(21)) - Val(DTDeductee.Tables(0).Rows(iColumn)(22)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(23)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(24)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(25)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(26)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(29)) - Val(DTDeductee.Tables(0).Rows(iColumn)(28)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(30)) & ","
                                sqlString(iColumn) += " '" & currentuser & "'," & Val(DTDeductee.Tables(0).Rows(iColumn)(27)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(6)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(17)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(18)) & ","
                                sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(8)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(29)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(28)) & ",'" & IIf(DTDeductee.Tables(0).Rows(iColumn)(31).ToString.ToUpper.Trim = "YES", "Y", "N") & "'," & Val(DTDeductee.Tables(0).Rows(iColumn)(22)) & ", " & Val(DTDeductee.Tables(0).Rows(iColumn)(14)) & " , " & Val(DTDeductee.Tables(0).Rows(iColumn)(15)) & ")"
                            End If
                        Else
                            ' Years 2018 and 2019 use the same positions as ANNEXUREII except that
                            ' fld1a and fld1b come from columns 2 and 3 in order. The round-off
                            ' setting chooses between CInt and raw Val.
                            If CInt(sFinyear) >= 2018 Then
                                'need to save round off sal
                                If objOrg.ORoundOffSal Then
                                    ' In this rounded variant every amount goes through CInt
                                    ' except Rebate87A, which stays a raw Val of column 21.
                                    sqlString(iColumn) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,"

                                    sqlString(iColumn) += " fld1a,fld1b,fld1c,fld2,"
                                    sqlString(iColumn) += " fld337a,fld4b,fld4c,"
                                    sqlString(iColumn) += " fld6,fld7,fld8,fld10,fld11,"
                                    sqlString(iColumn) += " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,"
                                    sqlString(iColumn) += " CreatedBy, FLD16EDIT, Allowance, CapVI, OTH, "
                                    sqlString(iColumn) += " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A,HPIncome,OtherSource1922B) values"
                                    sqlString(iColumn) += "('" & sOrgID & "','" & sDeducteeID & "','" & sSalaryID & "'," & CInt(sFinyear) & ","
                                    sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(2))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(3))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(4))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(5))) & ", "
                                    sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(9))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(10))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(11))) & ","
                                    sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(12))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(13))) + CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(14))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(15))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(18))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(19))) & ","
                                    sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(20)) - Val(DTDeductee.Tables(0).Rows(iColumn)(21))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(22))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(23))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(24))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(25))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(28))) - CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(27))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(29))) & ","
                                    sqlString(iColumn) += " '" & currentuser & "'," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(26))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(5))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(16))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(17))) & ","
                                    sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(7))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(28))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(27))) & ",'" & IIf(DTDeductee.Tables(0).Rows(iColumn)(30).ToString.ToUpper.Trim = "YES", "Y", "N") & "'," & Val(DTDeductee.Tables(0).Rows(iColumn)(21)) & " , " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(13))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(14))) & ")"

                                Else
                                    ' This has the same columns and positions as the rounded
                                    ' variant above, but the values are not rounded. Decimals
                                    ' reach the database exactly as Val parsed them.
                                    sqlString(iColumn) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,"

                                    sqlString(iColumn) += " fld1a,fld1b,fld1c,fld2,"
                                    sqlString(iColumn) += " fld337a,fld4b,fld4c,"
                                    sqlString(iColumn) += " fld6,fld7,fld8,fld10,fld11,"
                                    sqlString(iColumn) += " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,"
                                    sqlString(iColumn) += " Createdby,FLD16EDIT,Allowance,CapVI,OTH,"
                                    sqlString(iColumn) += " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A,HPIncome,OtherSource1922B) values"
                                    sqlString(iColumn) += "('" & sOrgID & "','" & sDeducteeID & "','" & sSalaryID & "'," & CInt(sFinyear) & ","
                                    sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(2)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(3)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(4)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(5)) & ","
                                    sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(9)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(10)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(11)) & ","
                                    sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(12)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(13)) + Val(DTDeductee.Tables(0).Rows(iColumn)(14)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(15)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(18)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(19)) & ","
                                    sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(20)) - Val(DTDeductee.Tables(0).Rows(iColumn)(21)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(22)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(23)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(24)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(25)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(28)) - Val(DTDeductee.Tables(0).Rows(iColumn)(27)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(29)) & ","
                                    sqlString(iColumn) += " '" & currentuser & "'," & Val(DTDeductee.Tables(0).Rows(iColumn)(26)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(5)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(16)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(17)) & ","
                                    sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(7)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(28)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(27)) & ",'" & IIf(DTDeductee.Tables(0).Rows(iColumn)(30).ToString.ToUpper.Trim = "YES", "Y", "N") & "'," & Val(DTDeductee.Tables(0).Rows(iColumn)(21)) & ", " & Val(DTDeductee.Tables(0).Rows(iColumn)(13)) & " , " & Val(DTDeductee.Tables(0).Rows(iColumn)(14)) & ")"
                                End If

                            ElseIf CInt(sFinyear) >= 2013 AndAlso CInt(sFinyear) <= 2017 Then


                                'need to save round off sal
                                If objOrg.ORoundOffSal Then
                                    ' From 2013 to 2017 the layout has no fld337a, HPIncome or
                                    ' OtherSource1922B. fld12 is column 20 as it stands, not net
                                    ' of Rebate87A (column 19). fld16 and TotTaxDed both take
                                    ' column 27, and PanFur is read from column 29.
                                    sqlString(iColumn) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,"

                                    sqlString(iColumn) += " fld1a,fld1b,fld1c,fld2,"
                                    sqlString(iColumn) += " fld4b,fld4c,"
                                    sqlString(iColumn) += " fld6,fld7,fld8,fld10,fld11,"
                                    sqlString(iColumn) += " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,"
                                    sqlString(iColumn) += " CreatedBy, FLD16EDIT, Allowance, CapVI, OTH, "
                                    sqlString(iColumn) += " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A) values"
                                    sqlString(iColumn) += "('" & sOrgID & "','" & sDeducteeID & "','" & sSalaryID & "'," & CInt(sFinyear) & ","
                                    sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(2))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(3))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(4))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(5))) & ", "
                                    sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(9))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(10))) & ","
                                    sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(11))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(12))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(13))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(16))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(17))) & ","
                                    sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(20))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(21))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(22))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(23))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(24))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(27))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(28))) & ","
                                    sqlString(iColumn) += " '" & currentuser & "'," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(25))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(5))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(14))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(15))) & ","
                                    ' Rebate87A is taken from column 19 with Val even in this
                                    ' rounded branch. PrvTaxDed comes from column 26 and PrvEmpAmt
                                    ' from column 7.
                                    sqlString(iColumn) += " " & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(7))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(27))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(26))) & ",'" & IIf(DTDeductee.Tables(0).Rows(iColumn)(29).ToString.ToUpper.Trim = "YES", "Y", "N") & "'," & Val(DTDeductee.Tables(0).Rows(iColumn)(19)) & ")"

                                Else
                                    ' This is the same 2013 to 2017 mapping as above, with raw Val
                                    ' amounts in place of CInt-rounded ones.
                                    sqlString(iColumn) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,"

                                    sqlString(iColumn) += " fld1a,fld1b,fld1c,fld2,"
                                    sqlString(iColumn) += " fld4b,fld4c,"
                                    sqlString(iColumn) += " fld6,fld7,fld8,fld10,fld11,"
                                    sqlString(iColumn) += " fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,"
                                    sqlString(iColumn) += " Createdby,FLD16EDIT,Allowance,CapVI,OTH,"
                                    sqlString(iColumn) += " PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur,Rebate87A) values"
                                    sqlString(iColumn) += "('" & sOrgID & "','" & sDeducteeID & "','" & sSalaryID & "'," & CInt(sFinyear) & ","
                                    sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(2)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(3)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(4)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(5)) & ","
                                    sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(9)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(10)) & ","
                                    sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(11)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(12)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(13)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(16)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(17)) & ","
                                    sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(20)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(21)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(22)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(23)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(24)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(27)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(28)) & ","
                                    sqlString(iColumn) += " '" & currentuser & "'," & Val(DTDeductee.Tables(0).Rows(iColumn)(25)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(5)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(14)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(15)) & ","
                                    sqlString(iColumn) += " " & Val(DTDeductee.Tables(0).Rows(iColumn)(7)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(27)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(26)) & ",'" & IIf(DTDeductee.Tables(0).Rows(iColumn)(29).ToString.ToUpper.Trim = "YES", "Y", "N") & "'," & Val(DTDeductee.Tables(0).Rows(iColumn)(19)) & ")"

                                End If

                            Else
                                'need to save round off sal
                                If objOrg.ORoundOffSal Then
                                    ' Years below 2013 have no Rebate87A column. PrvEmpAmt,
                                    ' TotTaxDed and PrvTaxDed are fixed at 0 and PanFur at 'N',
                                    ' whatever the row holds. Ecess is the sum of columns 19 and
                                    ' 20, and fld16 and FLD16EDIT both take column 23.
                                    sqlString(iColumn) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,fld1a,fld1b,fld1c,fld2,fld4b,fld4c,fld6,fld7,fld8,fld10,fld11,fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,Createdby,FLD16EDIT,Allowance,CapVI,OTH,PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur) values"
                                    sqlString(iColumn) += "('" & sOrgID & "','" & sDeducteeID & "','" & sSalaryID & "'," & CInt(sFinyear) & "," & _
                                        CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(2))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(3))) & "," & _
                                        CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(4))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(5))) & "," & _
                                        CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(7))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(8))) & "," & _
                                        CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(10))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(11))) & "," & _
                                        CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(12))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(15))) & "," & _
                                        CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(16))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(17))) & "," & _
                                        CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(18))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(19))) + CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(20))) & "," & _
                                        CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(21))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(22))) & "," & _
                                        CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(23))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(24))) & ",'" & _
                                        currentuser & "'," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(23))) & "," & _
                                        CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(5))) & "," & CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(13))) & "," & _
                                        CInt(Val(DTDeductee.Tables(0).Rows(iColumn)(14))) & ",0,0,0,'N')"

                                Else
                                    ' This is the unrounded twin of the layout above. It has the
                                    ' same fixed zeros and 'N', and Ecess is again the sum of
                                    ' columns 19 and 20, added as Doubles before concatenation.
                                    sqlString(iColumn) = "Insert into  EmployeesalaryDetails(Orgid,Empid,Salaryid,FinYear,fld1a,fld1b,fld1c,fld2,fld4b,fld4c,fld6,fld7,fld8,fld10,fld11,fld12,surcharge,Ecess,fld13III,fld15,fld16,fld17,Createdby,FLD16EDIT,Allowance,CapVI,OTH,PrvEmpAmt,TotTaxDed,PrvTaxDed,PanFur) values"
                                    sqlString(iColumn) += "('" & sOrgID & "','" & sDeducteeID & "','" & sSalaryID & "'," & CInt(sFinyear) & "," & _
                                        Val(DTDeductee.Tables(0).Rows(iColumn)(2)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(3)) & "," & _
                                        Val(DTDeductee.Tables(0).Rows(iColumn)(4)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(5)) & "," & _
                                        Val(DTDeductee.Tables(0).Rows(iColumn)(7)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(8)) & "," & _
                                        Val(DTDeductee.Tables(0).Rows(iColumn)(10)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(11)) & "," & _
                                        Val(DTDeductee.Tables(0).Rows(iColumn)(12)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(15)) & "," & _
                                        Val(DTDeductee.Tables(0).Rows(iColumn)(16)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(17)) & "," & _
                                        Val(DTDeductee.Tables(0).Rows(iColumn)(18)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(19)) + Val(DTDeductee.Tables(0).Rows(iColumn)(20)) & "," & _
                                        Val(DTDeductee.Tables(0).Rows(iColumn)(21)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(22)) & "," & _
                                        Val(DTDeductee.Tables(0).Rows(iColumn)(23)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(24)) & ",'" & _
                                        currentuser & "'," & Val(DTDeductee.Tables(0).Rows(iColumn)(23)) & "," & _
                                        Val(DTDeductee.Tables(0).Rows(iColumn)(5)) & "," & Val(DTDeductee.Tables(0).Rows(iColumn)(13)) & "," & _
                                        Val(DTDeductee.Tables(0).Rows(iColumn)(14)) & ",0,0,0,'N')"

                                End If

                            End If

                        End If

                    End If

                End If
                ' The bar is set to the row index after each row, whether or not a statement was
                ' built. On the last row it reaches Maximum, which is Rows.Count - 1.
                pbr.Value = iColumn
            Next

            ' Every statement is handed over in one call, and its Boolean result becomes the
            ' method's result. Nothing is written by this method itself before this point.
            If executeTransaction(sqlString) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' This catch covers filter errors in Select, CInt overflow, a bad financial year and
            ' progress bar exceptions. Each of them is logged through clsloggerDAL and the save
            ' reports False.
            clsloggerDAL.getErrorMsg(ex)
            Return False
        End Try
    End Function

#End Region


#End Region


End Class
