' Reads and writes per-organization settings in the database and imports Excel worksheets into
' DataSets. CSIDetails builds one SQL statement for the CSIRemember, CSIUserName or CSIPassword
' column of OrganizationMaster and runs it through GetScalarValue. FetchExcelData picks an OLE DB
' provider from the installed Excel version and runs a query chosen by sheet name. It then cleans
' the rows by dropping a repeated header row, trimming values, deleting blank rows and turning
' nulls into empty strings. GetSheetNamesFromExcel reports which of eight known sheets a workbook
' has, each at a fixed array index.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.IO
Imports System.Text.RegularExpressions

Partial Public Class ClsDLDataManager
    ''' <summary>
    ''' QeryType picks between reading ("GET") and writing ("SET") one column, and QueryFor names
    ''' that column. Both are compared in upper case, so "get" and "csiusername" match. QeryType is
    ''' not trimmed, so "GET " matches neither branch. Any other combination runs nothing and
    ''' returns the empty sQuery.
    ''' </summary>
    Public Shared Function CSIDetails(OrgId As String, QueryFor As String, QeryType As String, Optional Value As String = "") As String
        Dim sQuery As String = String.Empty
        ' Single quotes are doubled because both values are pasted inside SQL string literals. For
        ' example, an OrgId of A'1 becomes A''1 and is read back by the server as A'1.
        Dim sOrgId As String = Replace(OrgId, "'", "''")
        ' Value is only used by the SET branches. Because it defaults to "", a SET call without it
        ' writes an empty string to the column.
        Dim sValue As String = Replace(Value, "'", "''")
        If UCase(QeryType) = "GET" Then
            If UCase(QueryFor.Trim) = UCase("CSIRemember".Trim) Then
                sQuery = "SELECT CSIRemember FROM OrganizationMaster WHERE OrgId = '" & sOrgId & "'"
                ' The GET branches return whatever GetScalarValue returns for the single column of
                ' the matching organization row.
                Return GetScalarValue(sQuery)
            ElseIf UCase(QueryFor.Trim) = UCase("CSIUserName".Trim) Then
                sQuery = "SELECT CSIUserName FROM OrganizationMaster WHERE OrgId = '" & sOrgId & "'"
                Return GetScalarValue(sQuery)
            ElseIf UCase(QueryFor.Trim) = UCase("CSIPassword".Trim) Then
                sQuery = "SELECT CSIPassword FROM OrganizationMaster WHERE OrgId = '" & sOrgId & "'"
                Return GetScalarValue(sQuery)
            End If
        ElseIf UCase(QeryType) = "SET" Then
            If UCase(QueryFor.Trim) = UCase("CSIRemember".Trim) Then
                sQuery = "UPDATE OrganizationMaster SET CSIRemember='" & sValue & "' WHERE OrgId = '" & sOrgId & "'"
                ' The UPDATE statements also go through GetScalarValue, and its result is returned
                ' as is.
                Return GetScalarValue(sQuery)
            ElseIf UCase(QueryFor.Trim) = UCase("CSIUserName".Trim) Then
                sQuery = "UPDATE OrganizationMaster SET CSIUserName='" & sValue & "' WHERE OrgId = '" & sOrgId & "'"
                Return GetScalarValue(sQuery)
            ElseIf UCase(QueryFor.Trim) = UCase("CSIPassword".Trim) Then
                sQuery = "UPDATE OrganizationMaster SET CSIPassword='" & sValue & "' WHERE OrgId = '" & sOrgId & "'"
                Return GetScalarValue(sQuery)
            End If
        End If

        Return sQuery
    End Function
    ''' <summary>
    ''' Returns Nothing on any failure, after showing the user a message, so callers must check for
    ''' Nothing before using the DataSet. SRowNo is not read. financialyear only changes the column
    ''' names queried for three of the sheets.
    ''' </summary>
    Function FetchExcelData(ByVal path As String, ByVal SheetName As String, _
                            Optional ByVal SRowNo As Integer = 1, Optional financialyear As Integer = 0) As System.Data.DataSet
        ' FSchedule holds a year-like label for the detected Excel version. It is used only to
        ' tell the user which format to save the file in when the provider rejects the file.
        Dim FSchedule As Integer
        Dim con As OleDbConnection = Nothing
        Dim da As OleDbDataAdapter = Nothing
        Try
            ' Older Office versions, and any version not listed, get the Jet 4.0 provider with
            ' "Excel 8.0". Office 2007 and later get the ACE 12.0 provider. HDR=YES takes column
            ' names from the first row, and IMEX=1 asks the driver to read mixed-type columns as
            ' text.
            Select Case OfficeCheck.getAppVersion(MSApplications.Excel)
                Case OfficeVersion.OfficeOld, OfficeVersion.Office2003, OfficeVersion.OfficeNI 'Office 2003
                    FSchedule = 2003
                    Try
                        con = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path & ";Extended Properties=""Excel 8.0;HDR=YES;IMEX=1;""")
                    Catch ex As Exception
                        ShowMessage(ex.Message)
                        con = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path & ";Extended Properties=""Excel 8.0;HDR=YES;IMEX=1;""")
                    End Try
                Case OfficeVersion.Office2007 'Office 2007
                    FSchedule = 2007
                    con = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & path & ";Extended Properties=""Excel 12.0;HDR=YES;IMEX=1;""")
                Case OfficeVersion.Office2010  'Office 2010
                    FSchedule = 2010
                    Try
                        con = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & path & ";Extended Properties=""Excel 12.0;HDR=YES;IMEX=1;""")
                    Catch ex As Exception
                        ShowMessage(ex.Message)
                        con = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path & ";Extended Properties=""Excel 8.0;HDR=YES;IMEX=1;""")
                    End Try
                Case OfficeVersion.Office2013
                    FSchedule = 2013
                    Try
                        con = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & path & ";Extended Properties=""Excel 12.0;HDR=YES;IMEX=1;""")
                    Catch ex As Exception
                        ShowMessage(ex.Message)
                        con = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path & ";Extended Properties=""Excel 8.0;HDR=YES;IMEX=1;""")
                    End Try
                Case OfficeVersion.Office2016
                    FSchedule = 2016
                    Try
                        con = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & path & ";Extended Properties=""Excel 12.0;HDR=YES;IMEX=1;""")
                    Catch ex As Exception
                        ShowMessage(ex.Message)
                        con = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path & ";Extended Properties=""Excel 8.0;HDR=YES;IMEX=1;""")
                    End Try
                Case OfficeVersion.Office365
                    FSchedule = 365
                    Try
                        con = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & path & ";Extended Properties=""Excel 15.0;HDR=YES;IMEX=1;""")
                    Catch ex As Exception
                        ShowMessage(ex.Message)
                        con = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.12.0;Data Source=" & path & ";Extended Properties=""Excel 12.0;HDR=YES;IMEX=1;""")
                    End Try
                Case Else
                    con = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path & ";Extended Properties=""Excel 8.0;HDR=YES;IMEX=1;""")
            End Select

            ' Sheet names are compared case-sensitively, so "DeducteeMaster" and "deductee master"
            ' take different branches. Any unlisted name falls through to a plain select * of that
            ' sheet.
            If SheetName = "DeducteeMaster" Then
                ' IndexOf > 0 means "Others" occurs somewhere after the first character of the
                ' path. This selects the column set with TIN, address and residency fields instead
                ' of the employee fields such as DateofBirth and Gender.
                If path.IndexOf("Others") > 0 Then
                    ' Rows without both a Name and a PAN are filtered out by the query itself. A
                    ' null PinCode comes back as 0.
                    da = New OleDb.OleDbDataAdapter("select [Name],[FlatNo],[Premises],[Road],[Area],[city],[State],iif([PinCode] is null, 0, cstr([PinCode]))as [PinCode],[PAN],[EmailID],[RecptType], [TIN], [ContactNo], [Address],[Residential status] AS [IsDeducteeResident],[Permanent establishment] AS [PermanentEstablishment] from [" & SheetName & "$]  where [Name] <> '' and [PAN] <> ''", con)
                Else
                    da = New OleDb.OleDbDataAdapter("select [Name],[FlatNo],[Premises],[Road],[Area],[city],[State],iif([PinCode] is null, 0, cstr([PinCode]))as [PinCode],[PAN],[DateofBirth],[DateofJoining],[Gender],[FatherName],[EmailID],[Designation],[RecptType] from [" & SheetName & "$] where [Name] <> '' and [PAN] <> ''", con)
                End If
            ElseIf SheetName = "deductee master" Then
                da = New OleDb.OleDbDataAdapter("select * from [" & SheetName & "$] ", con)
            ElseIf SheetName = "Deposit" Then
                ' Null amount cells are replaced by 0, and a null BSR Code by an empty string. The
                ' book-entry column is normalised to the text 'True' only when it reads TRUE or
                ' YES in any case; everything else, including null, becomes 'False'. Rows with no
                ' Total Tax Deposited are skipped.
                da = New OleDb.OleDbDataAdapter("select [Serial No],[Month],[Section Code],iif([TDS (Income Tax)] is null, 0, cstr([TDS (Income Tax)])) as [TDS (Income Tax)],iif([Surcharge] is null, 0, cstr([Surcharge])) as [Surcharge],iif([Education Cess] is null, 0, cstr([Education Cess])) as [Education Cess], iif([Interest] is null, 0, cstr(Interest)) as [Interest], iif([Others] is null, 0, cstr(Others)) as [Others], iif([Total Tax Deposited] is null, 0, cstr([Total Tax Deposited])) as [Total Tax Deposited], iif([Cheque/DD No (if any)] is null, cstr(0),cstr([Cheque/DD No (if any)])) as [Cheque/DD No (if any)],iif([BSR Code] is null, cstr(''),cstr([BSR Code])) as [BSR Code],[Date on which tax deposited],iif([Transfer voucher / challan serial No] is not null, cstr([Transfer voucher / challan serial No]),cstr(0)) as [Transfer voucher / challan serial No], iif([Whether TDS deposited by book entry?] is null ,'False' , iif((UCASE(trim([Whether TDS deposited by book entry?]))=cstr('TRUE') or UCASE([Whether TDS deposited by book entry?])=cstr('YES')),'True','False')) as [Whether TDS deposited by book entry?], [24G Receipt No] , [DDO Seq Code], iif([Interest 1] is null, 0, cstr([Interest 1])) as [Interest 1],  iif([Others 1] is null, 0, cstr([Others 1])) as [Others 1]  from [" & SheetName & "$] where [Total Tax Deposited] is not null", con)
            ElseIf SheetName = "DeducteeTransactions" Then
                da = New OleDb.OleDbDataAdapter("select * from [" & SheetName & "$]", con)
            ElseIf SheetName = "PERQUISITES" Then
                da = New OleDb.OleDbDataAdapter("select [Employee Serial No],[EMP PAN NO],[PerquisitesName],[ValueofPerq],[AmtRecovered],[AmtChargeable] from [" & SheetName & "$]", con)
            ElseIf SheetName = "ALLOWANCES" Then
                ' The amount and deduction column names depend on the year. For example,
                ' financialyear 2018 reads [AMOUNT 347], while 2017 or the default 0 reads [AMOUNT
                ' 332D].
                If financialyear > 2017 Then
                    da = New OleDb.OleDbDataAdapter("select [Employee Serial No],[EMP PAN NO],iif([Exempt section] is null,'',[Exempt section]) as [Exempt section],iif([Section] is null,'',[Section]) as [Section],iif([DESCRIPTION] is null,'',[DESCRIPTION]) as [DESCRIPTION],[AMOUNT 347] as [AMOUNT 347] from [" & SheetName & "$]", con)
                Else
                    da = New OleDb.OleDbDataAdapter("select [Employee Serial No],[EMP PAN NO],iif([DESCRIPTION] is null,'',[DESCRIPTION]) as [DESCRIPTION],[AMOUNT 332D] as [AMOUNT 332D] from [" & SheetName & "$]", con)
                End If
            ElseIf SheetName = "LANDLORD DETAILS" Then
                da = New OleDb.OleDbDataAdapter("select [Employee Serial No],[EMP PAN NO],[Landlord Name],iif([Landlord PAN] is null,'',[Landlord PAN]) as [Landlord PAN] from [" & SheetName & "$]", con)
            ElseIf SheetName = "LENDER DETAILS" Then
                da = New OleDb.OleDbDataAdapter("select [Employee Serial No],[EMP PAN NO],[Lender Name],iif([Lender PAN] is null,'',[Lender PAN]) as [Lender PAN] from [" & SheetName & "$]", con)
            ElseIf SheetName = "SUPERANNUATION FUND" Then
                da = New OleDb.OleDbDataAdapter("select [Employee Serial No],[EMP PAN NO],[Name of superannuation fund],[Date from superannuation fund],[Date to superannuation fund],[Amount of principal and interest],[Average rate of deduction of tax],[Amount of tax deducted on repayment of superannuation fund],[Gross total superannuation fund] from [" & SheetName & "$]", con)
            ElseIf SheetName = "DEDUCTIONS VIA 80C,80CCC,80CCD" Then
                If financialyear > 2017 Then
                    da = New OleDb.OleDbDataAdapter("select [Employee Serial No],[EMP PAN NO],iif ([SECTION] is null,'',[SECTION]) as [SECTION],iif([DESCRIPTION] is null,'',[DESCRIPTION]) as [DESCRIPTION],[GROSS AMOUNT] as [GROSS AMOUNT],[QUALIYFING AMOUNT] as [QUALIYFING AMOUNT],[DEDUCTIBLE AMOUNT 356] as [DEDUCTIBLE AMOUNT 356] from [" & SheetName & "$]", con)
                Else
                    da = New OleDb.OleDbDataAdapter("select [Employee Serial No],[EMP PAN NO],iif ([SECTION] is null,'',[SECTION]) as [SECTION],iif([DESCRIPTION] is null,'',[DESCRIPTION]) as [DESCRIPTION],[GROSS AMOUNT] as [GROSS AMOUNT],[QUALIYFING AMOUNT] as [QUALIYFING AMOUNT],[DEDUCTIBLE AMOUNT 337] as [DEDUCTIBLE AMOUNT 337] from [" & SheetName & "$]", con)
                End If
            ElseIf SheetName = "DEDUCTIONS OTHER VIA" Then
                If financialyear > 2017 Then
                    da = New OleDb.OleDbDataAdapter("select [Employee Serial No],[EMP PAN NO],iif([SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U] is null ,'',[SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U]) as [SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U],[GROSS AMOUNT] as [GROSS AMOUNT],[QUALIYFING AMOUNT] as [QUALIYFING AMOUNT],[DEDUCTIBLE AMOUNT 365] as [DEDUCTIBLE AMOUNT 365] from [" & SheetName & "$]", con)
                Else
                    da = New OleDb.OleDbDataAdapter("select [Employee Serial No],[EMP PAN NO],iif([SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U] is null ,'',[SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U]) as [SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U],[GROSS AMOUNT] as [GROSS AMOUNT],[QUALIYFING AMOUNT] as [QUALIYFING AMOUNT],[DEDUCTIBLE AMOUNT 338] as [DEDUCTIBLE AMOUNT 338] from [" & SheetName & "$]", con)
                End If
            ElseIf SheetName = "Form 15GH" Then
                da = New OleDb.OleDbDataAdapter("select * from [" & SheetName & "$] ", con)
            ElseIf SheetName = "Form 15GH Detail" Then
                da = New OleDb.OleDbDataAdapter("select * from [" & SheetName & "$] ", con)
            ElseIf SheetName = "DeducteeMaster15G" Then
                da = New OleDb.OleDbDataAdapter("select * from [" & SheetName & "$] ", con)
            ElseIf SheetName = "DeducteeMaster15H" Then
                da = New OleDb.OleDbDataAdapter("select * from [" & SheetName & "$] ", con)
            Else
                da = New OleDb.OleDbDataAdapter("select * from [" & SheetName & "$] ", con)
            End If
            ' The adapter would open and close the connection itself. Opening it here keeps it
            ' open until the explicit Close after the cleanup below.
            con.Open()
            Dim ds1 As DataSet = New DataSet
            da.Fill(ds1)

            Dim ValidRow As Boolean = True

            Dim delCount As List(Of Integer) = New List(Of Integer)



            If SheetName = "DeducteeTransactions" Then
                If ds1.Tables.Count > 0 Then
                    If ds1.Tables(0).Rows.Count > 0 Then
                        ' The sheet can carry a second header line under the real column names. It
                        ' is recognised by this exact text in its first cell and removed, so it is
                        ' not treated as data.
                        If ds1.Tables(0).Rows(0)(0).ToString() = "Serial No (As in challan)" Then
                            ds1.Tables(0).Rows.RemoveAt(0)
                        End If
                    End If
                End If
            End If

            If SheetName = "DeducteeTransactions" Then
                ' The three user-entered surcharge and cess columns must exist on this sheet. If a
                ' column is missing, the indexer throws and the generic format message is shown.
                If ds1.Tables(0).Rows.Count > 0 Then

                    For I = 0 To ds1.Tables(0).Rows.Count - 1
                        ds1.Tables(0).Rows(I)("SurchargeAmtUser") = Trim(ds1.Tables(0).Rows(I)("SurchargeAmtUser").ToString())
                        ds1.Tables(0).Rows(I)("ECAmtUser") = Trim(ds1.Tables(0).Rows(I)("ECAmtUser").ToString())
                        ds1.Tables(0).Rows(I)("SHECAmtUser") = Trim(ds1.Tables(0).Rows(I)("SHECAmtUser").ToString())
                    Next

                    ' AcceptChanges marks the trimmed rows as unchanged, so the DataSet reaches
                    ' callers without pending row edits.
                    ds1.Tables(0).AcceptChanges()

                End If
            End If

            If ds1.Tables.Count > 0 Then
                ' With HDR=YES, the provider names a column whose header cell is empty F1. The
                ' first SALARY column is given its expected name only in that case.
                If SheetName = "SALARY" And ds1.Tables(0).Columns(0).ColumnName = "F1" Then
                    ds1.Tables(0).Columns(0).ColumnName = "opt115BAC"
                End If
            End If

            ' A row is blank when every cell converts to an empty string, and DBNull converts to
            ' "". Blank rows are collected by index in this pass and removed afterwards.
            If ds1.Tables(0).Rows.Count > 0 Then
                For i = 0 To ds1.Tables(0).Rows.Count - 1

                    ValidRow = True
                    If SheetName = "DeducteeMaster" Then
                        Dim value As String = Convert.ToString(ds1.Tables(0).Rows(i).Item("Name"))
                        If value.Trim.Length > 0 Then
                            ' Any run of whitespace inside the name collapses to one space. For
                            ' example, "Ravi  \t Kumar" becomes "Ravi Kumar".
                            value = System.Text.RegularExpressions.Regex.Replace(value, "\s+", " ", RegexOptions.IgnoreCase)
                            ds1.Tables(0).Rows(i).Item("Name") = value
                        End If
                    End If

                    If SheetName = "DeducteeMaster15G" Then
                        Dim value As String = Convert.ToString(ds1.Tables(0).Rows(i).Item("PAN"))
                        If value.Trim.Length > 0 Then
                            ds1.Tables(0).Rows(i).Item("PAN") = value.Trim()
                        End If
                    End If

                    For j = 0 To ds1.Tables(0).Columns.Count - 1
                        If Convert.ToString(ds1.Tables(0).Rows(i).Item(j)) = "" Then
                            Continue For
                        Else
                            ValidRow = False
                            Exit For
                        End If
                    Next
                    If ValidRow Then
                        delCount.Add(i)
                    End If
                Next
                ' Indices are removed from the highest down so earlier removals do not shift later
                ' ones. For example, blank rows 2 and 5 are removed as 5 then 2; removing 2 first
                ' would move the old row 5 to index 4.
                delCount.Reverse()
                For Each item As Integer In delCount
                    ds1.Tables(0).Rows.RemoveAt(item)
                Next
            End If

            ' The adapter is disposed and the connection closed before the null pass, because that
            ' pass only touches the in-memory table.
            da.Dispose()

            If (con.State = ConnectionState.Open) Then
                con.Close()
            End If

            ' Every remaining DBNull becomes "", so callers can read cells as strings without null
            ' checks.
            For j = 0 To ds1.Tables(0).Columns.Count - 1
                For i = 0 To ds1.Tables(0).Rows.Count - 1
                    If IsDBNull(ds1.Tables(0).Rows(i).Item(j)) Then
                        ds1.Tables(0).Rows(i).Item(j) = ""
                    End If
                Next
            Next
            Return ds1
        Catch ex As Exception
            ' Known provider messages are matched by substring and turned into user-facing text.
            ' Only the unmatched case is also written to the log.
            If (ex.Message.Contains("Not a legal OleAut date.")) Then
                ShowMessage("Unable to open file becuase it contains invalid data in date column", , sProdName)
            ElseIf (ex.Message.Contains("Attempted to read or write protected memory. This is often an indication that other memory is corrupt.")) Then
                ShowMessage("Unable to open file becuase it is write protected/corrupted. kindly check and try again", , sProdName)
            ElseIf (ex.Message.Contains("Data type mismatch in criteria expression.")) Then
                ShowMessage("Unable to open file becuase of improper data.kindly check and try again", , sProdName)
            ElseIf (ex.Message.Contains("External table is not in the expected format.")) Then
                ShowMessage($"Please check the version of Excel File for which you are trying to import{vbCrLf}Kindly save it in {FSchedule} compatiable file format and try again.", , sProdName)
            Else
                ShowMessage($"Selected File is not in correct format.Please select correct file{vbCrLf}Please ensure that file is to be imported is closed", , sProdName)
                clsloggerDAL.Clslogger.LogInfo("Error Message :- " + ex.Message)
            End If
            ' On failure, both objects are disposed here because the normal cleanup above was
            ' skipped.
            If da IsNot Nothing Then da.Dispose()
            If con IsNot Nothing Then con.Dispose()
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Opens the connection if it is closed and leaves it open, so closing it stays with the
    ''' caller. Returns Nothing when the workbook has no sheet entries at all.
    ''' </summary>
    Public Function GetSheetNamesFromExcel(connection As OleDbConnection) As String(,)
        Try

            Dim dtSchema As DataTable = Nothing
            If connection.State = ConnectionState.Closed Then
                connection.Open()
            End If

            'Fetch the Table using OleDbSchemaGuid.Tables
            dtSchema = connection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing)

            ' Keeps only schema entries whose name contains a dollar sign. Jet and ACE give
            ' worksheet tables a trailing $.
            dtSchema.DefaultView.RowFilter = "TABLE_NAME LIKE '%$%'"
            dtSchema = dtSchema.DefaultView.ToTable

            If Not dtSchema Is Nothing AndAlso dtSchema.Rows.Count > 0 Then
                Dim htExcelSheets = New Hashtable

                Dim SheetsCount As Integer = 0

                For Each dr As DataRow In dtSchema.Rows
                    ' The single quotes are stripped so that names the provider wraps in quotes,
                    ' such as those with spaces, compare equal to the plain names below. Each
                    ' known sheet has a fixed key from 0 to 7, and all other sheets are ignored.
                    If dr.Item("TABLE_NAME").ToString.Replace("'", "") = "SALARY$" Then
                        htExcelSheets.Add(0, dr.Item("TABLE_NAME").ToString.Replace("'", ""))
                    End If

                    If dr.Item("TABLE_NAME").ToString.Replace("'", "") = "ALLOWANCES$" Then
                        htExcelSheets.Add(1, dr.Item("TABLE_NAME").ToString.Replace("'", ""))
                    End If
                    If dr.Item("TABLE_NAME").ToString.Replace("'", "") = "DEDUCTIONSVIA80C80CCC80CCD$" Then
                        htExcelSheets.Add(2, dr.Item("TABLE_NAME").ToString.Replace("'", ""))
                    End If
                    If dr.Item("TABLE_NAME").ToString.Replace("'", "") = "DEDUCTIONS OTHER VIA$" Then
                        htExcelSheets.Add(3, dr.Item("TABLE_NAME").ToString.Replace("'", ""))
                    End If
                    If dr.Item("TABLE_NAME").ToString.Replace("'", "") = "LANDLORD DETAILS$" Then
                        htExcelSheets.Add(4, dr.Item("TABLE_NAME").ToString.Replace("'", ""))
                    End If
                    If dr.Item("TABLE_NAME").ToString.Replace("'", "") = "LENDER DETAILS$" Then
                        htExcelSheets.Add(5, dr.Item("TABLE_NAME").ToString.Replace("'", ""))
                    End If
                    If dr.Item("TABLE_NAME").ToString.Replace("'", "") = "SUPERANNUATION FUND$" Then
                        htExcelSheets.Add(6, dr.Item("TABLE_NAME").ToString.Replace("'", ""))
                    End If
                    If dr.Item("TABLE_NAME").ToString.Replace("'", "") = "PERQUISITES$" Then
                        htExcelSheets.Add(7, dr.Item("TABLE_NAME").ToString.Replace("'", ""))
                    End If

                    SheetsCount = SheetsCount + 1
                Next

                ' Rows run up to the highest fixed slot found, so each sheet fits at its slot,
                ' e.g. SALARY and ALLOWANCES alone fill slots 0 and 1 of two rows. Slots with no
                ' sheet stay Nothing. No known sheets gives an array with zero rows, not Nothing.
                Dim iMaxSlot As Integer = -1
                For Each oKey As Object In htExcelSheets.Keys
                    iMaxSlot = Math.Max(iMaxSlot, CInt(oKey))
                Next
                Dim arySheetNames(iMaxSlot, 0) As String
                SheetsCount = 0

                For Each dEntry As DictionaryEntry In htExcelSheets
                    ' Each name is written at row = its key, in column 0. A missing sheet
                    ' therefore shows as Nothing at its slot rather than shifting the later names
                    ' up.
                    arySheetNames.SetValue(htExcelSheets(dEntry.Key), Convert.ToInt16(dEntry.Key), 0)
                    SheetsCount = SheetsCount + 1
                Next

                Return arySheetNames
            Else
                Return Nothing
            End If
        Catch ex As Exception
            ' Any failure, including opening the connection or reading the schema, is passed on to
            ' the caller.
            Throw ex
        End Try

    End Function


End Class
