' Loads one worksheet of an Excel workbook into a DataSet through OLE DB and normalises it for
' import. FetchExcelData2013 first looks for a provider that can open the file by trying each in
' turn. It then builds a query from the sheet name, and for the Deposit sheet also from the header
' of its sixth column, fills the DataSet and drops blank rows. Next it rejects workbooks that look
' like outdated templates, rewrites headers and flag values on the DeducteeTransactions sheet, and
' removes rows whose cells are all empty. Every failure path returns Nothing, usually after a
' message to the user, so callers must check the result.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Partial Public Class ClsDLDataManager


    ''' <summary>
    ''' Only a financialyear of 2013 or more, together with SheetName Deposit, DeducteeTransactions
    ''' or FDUSERSDATA, gives the adapter a query. For any other combination da keeps the
    ''' command-less adapter from its declaration, so Fill throws InvalidOperationException and the
    ''' fill handler returns Nothing.
    ''' </summary>
    Public Function FetchExcelData2013(ByVal path As String, ByVal SheetName As String, Optional ByVal SRowNo As Integer = 1, Optional ByVal financialyear As Integer = 2013, Optional ByVal sREmainSheetName As String = "") As DataSet
        ' The outer handler only sees what escapes the inner handler, such as a failure inside its
        ' own Catch block. It shows the raw message, and the function then returns Nothing by
        ' default.
        Try
            Dim oCon As OleDbConnection
            ' Starts with no select command; a branch below replaces it only when the sheet and
            ' its headers are recognised.
            Dim da As OleDbDataAdapter = New OleDbDataAdapter
            Dim dsNew As DataSet
            ' Used only in the unexpected-format message near the end; it stays 0 when the
            ' installed Office version is not recognised.
            Dim nVerNo As Integer
            Dim appVer As OfficeVersion

            Try
                appVer = OfficeCheck.getAppVersion(MSApplications.EXCEL)
                Dim strProviders As New List(Of String)
                ' Overwritten inside the provider loop. HDR=YES makes the first sheet row supply
                ' the column names, and IMEX=1 reads columns of mixed types as text.
                Dim MyConString As String = "Excel 8.0;HDR=YES;IMEX=1;"

                ' OfficeOld, Office2003 and OfficeNI all map to 2003, and Office365 maps to 365.
                Select Case appVer
                    Case OfficeVersion.OfficeOld, OfficeVersion.Office2003, OfficeVersion.OfficeNI
                        nVerNo = 2003
                    Case OfficeVersion.Office2007
                        nVerNo = 2007
                    Case OfficeVersion.Office2010
                        nVerNo = 2010
                    Case OfficeVersion.Office2013
                        nVerNo = 2013
                    Case OfficeVersion.Office2016
                        nVerNo = 2016
                    Case OfficeVersion.Office365
                        nVerNo = 365
                    Case Else
                        nVerNo = 0
                End Select

                ' Providers are tried in list order, newest first, and the first one that opens
                ' the file is kept.
                strProviders.Add("Microsoft.ACE.OLEDB.16.0")
                strProviders.Add("Microsoft.ACE.OLEDB.12.0") ' provider for Excel 2007/2010
                strProviders.Add("Microsoft.Jet.OLEDB.4.0") ' provider for older/ver 2003 excel

                Dim lastError As Exception = Nothing
                oCon = Nothing

                For Each provider In strProviders
                    ' The match ignores case, so ".xls" and ".XLS" select the Excel 8.0 format.
                    ' Every other extension is read as Excel 12.0 Xml.
                    If path.EndsWith(".xls", StringComparison.OrdinalIgnoreCase) Then
                        MyConString = "Excel 8.0;HDR=YES;IMEX=1;"
                    Else
                        MyConString = "Excel 12.0 Xml;HDR=YES;IMEX=1;"
                    End If

                    Try
                        Dim connStr = $"Provider={provider};Data Source={path};Extended Properties=""{MyConString}"""
                        oCon = New OleDbConnection(connStr)
                        ' Opening and closing only proves that this provider can read the file.
                        ' The connection is reopened later for the real reads, and a non-Nothing
                        ' oCon after the loop marks success.
                        oCon.Open()
                        oCon.Close()
                        Exit For ' connected OK with this provider
                    Catch ex As Exception
                        lastError = ex
                        oCon = Nothing
                        ' A file locked by another process ends the search at once instead of
                        ' trying the remaining providers. oCon stays Nothing, so the check below
                        ' reports that message unchanged.
                        If ex.Message.ToString.Contains("It is already opened") Then
                            Exit For
                        End If
                        ' try next provider
                    End Try
                Next
                ' Reached only when every attempted provider failed, so lastError has been set by
                ' then.
                If oCon Is Nothing Then
                    If lastError.ToString.Contains("It is already opened") Then
                        ShowMessage(lastError?.Message)
                    Else
                        ShowMessage($"No compatible Excel OLEDB provider found on this system.{Environment.NewLine}{lastError?.Message}")
                    End If
                    Return Nothing
                End If

                ' Any financialyear below 2013 falls into the empty Case Else and leaves da
                ' without a query.
                Select Case financialyear
                    Case Is >= 2013
                        Select Case SheetName
                            Case "Deposit"
                                ' The whole sheet is read first only to learn the header of the
                                ' sixth column (index 5), which decides the cess column name used
                                ' by the real query. A sheet with fewer than six columns throws
                                ' and ends in the generic import message.
                                Dim Tmp_DeducteeTrans As OleDbDataAdapter = New OleDbDataAdapter("select * from [" & SheetName & "$]", oCon)
                                oCon.Open()
                                Dim DsDeducteeTrans As New DataSet
                                Tmp_DeducteeTrans.Fill(DsDeducteeTrans)
                                Tmp_DeducteeTrans.Dispose()
                                If oCon.State = ConnectionState.Open Then oCon.Close()
                                ' All three queries alias the cess column to [Education Cess] and
                                ' return the same columns, so callers see one shape whichever
                                ' header the template used. Nulls become 0 for amounts, an empty
                                ' string for BSR Code, '200' for Minor Head and 'False' for the
                                ' book-entry flag. That flag becomes 'True' only for TRUE or YES
                                ' in any letter case, and rows without Total Tax Deposited are
                                ' skipped.
                                If DsDeducteeTrans.Tables(0).Columns(5).ColumnName = "Health & Education Cess" Then
                                    da = New OleDbDataAdapter("select [Serial No],[Month],[Section Code],iif([TDS (Income Tax)] is null, 0, cstr([TDS (Income Tax)])) as [TDS (Income Tax)],iif([Surcharge] is null, 0, cstr([Surcharge])) as [Surcharge],iif([Health & Education Cess] is null, 0, cstr([Health & Education Cess])) as [Education Cess],iif([Fees] is null, 0, cstr([Fees])) as [Fees], iif(Interest is null, 0, cstr(Interest)) as [Interest], iif(Others is null, 0, cstr(Others)) as [Others], iif([Total Tax Deposited] is null, 0, cstr([Total Tax Deposited])) as [Total Tax Deposited],iif([BSR Code] is null, cstr(''),cstr([BSR Code])) as [BSR Code],[Date on which tax deposited],iif([Transfer voucher / challan serial No] is not null, cstr([Transfer voucher / challan serial No]),cstr(0)) as [Transfer voucher / challan serial No], iif([Whether TDS deposited by book entry?] is null ,'False' , iif((UCASE(trim([Whether TDS deposited by book entry?]))=cstr('TRUE') or UCASE([Whether TDS deposited by book entry?])=cstr('YES')),'True','False')) as [Whether TDS deposited by book entry?], [24G Receipt No] , [DDO Seq Code], iif([Minor Head] is null ,'200',Cstr([Minor Head])) as [Minor Head], iif([Interest 1] is null, 0, cstr([Interest 1])) as [Interest 1], iif([Others 1] is null, 0, cstr([Others 1])) as [Others 1] from [" & SheetName & "$] where [Total Tax Deposited] is not null", oCon) ' add 0 for [Health & Education Cess]
                                ElseIf DsDeducteeTrans.Tables(0).Columns(5).ColumnName = "Health&EducationCess" Then
                                    da = New OleDbDataAdapter("select [Serial No],[Month],[Section Code],iif([TDS (Income Tax)] is null, 0, cstr([TDS (Income Tax)])) as [TDS (Income Tax)],iif([Surcharge] is null, 0, cstr([Surcharge])) as [Surcharge],iif([Health&EducationCess] is null, 0, cstr([Health&EducationCess])) as [Education Cess],iif([Fees] is null, 0, cstr([Fees])) as [Fees], iif(Interest is null, 0, cstr(Interest)) as [Interest], iif(Others is null, 0, cstr(Others)) as [Others], iif([Total Tax Deposited] is null, 0, cstr([Total Tax Deposited])) as [Total Tax Deposited],iif([BSR Code] is null, cstr(''),cstr([BSR Code])) as [BSR Code],[Date on which tax deposited],iif([Transfer voucher / challan serial No] is not null, cstr([Transfer voucher / challan serial No]),cstr(0)) as [Transfer voucher / challan serial No], iif([Whether TDS deposited by book entry?] is null ,'False' , iif((UCASE(trim([Whether TDS deposited by book entry?]))=cstr('TRUE') or UCASE([Whether TDS deposited by book entry?])=cstr('YES')),'True','False')) as [Whether TDS deposited by book entry?], [24G Receipt No] , [DDO Seq Code], iif([Minor Head] is null ,'200',Cstr([Minor Head])) as [Minor Head], iif([Interest 1] is null, 0, cstr([Interest 1])) as [Interest 1], iif([Others 1] is null, 0, cstr([Others 1])) as [Others 1] from [" & SheetName & "$] where [Total Tax Deposited] is not null", oCon) ' add 0 for [Health&EducationCess]
                                End If
                                ' Only one header name can match, so at most one query is chosen;
                                ' if none of the three match, da keeps its empty adapter.
                                If DsDeducteeTrans.Tables(0).Columns(5).ColumnName = "Education Cess" Then
                                    da = New OleDbDataAdapter("select [Serial No],[Month],[Section Code],iif([TDS (Income Tax)] is null, 0, cstr([TDS (Income Tax)])) as [TDS (Income Tax)],iif([Surcharge] is null, 0, cstr([Surcharge])) as [Surcharge],iif([Education Cess] is null, 0, cstr([Education Cess])) as [Education Cess],iif([Fees] is null, 0, cstr([Fees])) as [Fees], iif(Interest is null, 0, cstr(Interest)) as [Interest], iif(Others is null, 0, cstr(Others)) as [Others], iif([Total Tax Deposited] is null, 0, cstr([Total Tax Deposited])) as [Total Tax Deposited],iif([BSR Code] is null, cstr(''),cstr([BSR Code])) as [BSR Code],[Date on which tax deposited],iif([Transfer voucher / challan serial No] is not null, cstr([Transfer voucher / challan serial No]),cstr(0)) as [Transfer voucher / challan serial No], iif([Whether TDS deposited by book entry?] is null ,'False' , iif((UCASE(trim([Whether TDS deposited by book entry?]))=cstr('TRUE') or UCASE([Whether TDS deposited by book entry?])=cstr('YES')),'True','False')) as [Whether TDS deposited by book entry?], [24G Receipt No] , [DDO Seq Code], iif([Minor Head] is null ,'200',Cstr([Minor Head])) as [Minor Head], iif([Interest 1] is null, 0, cstr([Interest 1])) as [Interest 1], iif([Others 1] is null, 0, cstr([Others 1])) as [Others 1] from [" & SheetName & "$] where [Total Tax Deposited] is not null", oCon)
                                End If
                            Case "DeducteeTransactions", "FDUSERSDATA" 'added on 08-11-2023
                                If Not oCon Is Nothing Then
                                    da = New OleDbDataAdapter("select * from [" & SheetName & "$]", oCon)
                                End If
                        End Select
                    Case Else

                End Select

                Try
                    ' Fill would open a closed connection by itself. Opening it here keeps it open
                    ' until the explicit Close calls made before each return.
                    oCon.Open()
                    dsNew = New DataSet
                    da.Fill(dsNew)
                Catch ex As Exception
                    ' Errors whose message contains "Object " are not shown, and processing
                    ' continues when dsNew holds a table.
                    If Not ex.Message.Contains("Object ") Then
                        MsgBox(ex.Message)
                    End If 'for  Blank rows Is  selected In notepad And copied To Excel
                    ' dsNew is still Nothing when Open failed before it was created, and it has no
                    ' tables when Fill failed outright; both cases stop here. A failed fill that
                    ' still produced a table carries on.
                    If dsNew Is Nothing OrElse dsNew.Tables.Count = 0 Then
                        da.Dispose()
                        If oCon.State = ConnectionState.Open Then oCon.Close()
                        Return Nothing
                    End If
                End Try

                'code to remove blank rows from dataset
                If dsNew.Tables.Count > 0 Then
                    ' Errors during blank-row removal are ignored, and the table is then used as
                    ' it stands.
                    Try
                        ' ToList collects the matches before any removal, because removing rows
                        ' while the query enumerates the table would break the enumeration. A row
                        ' counts as blank when every cell is DBNull or whitespace, e.g. (DBNull, "
                        ' ", "").
                        For Each rw As DataRow In (From r In dsNew.Tables(0).AsEnumerable() Where (r.ItemArray.All(Function(c) IsDBNull(c) OrElse String.IsNullOrWhiteSpace(c.ToString)))).ToList()
                            dsNew.Tables(0).Rows.Remove(rw)
                        Next
                        dsNew.Tables(0).AcceptChanges()
                    Catch exRemoveBlankRow As Exception

                    End Try
                    'added on 25-10-2023 to check if user is selection old products file or not
                    If dsNew.Tables(0).Rows.Count > 1 Then
                        Try
                            ' Reads the second data row (index 1). A sheet without a SectionCode
                            ' column, such as Deposit with its "Section Code" header, throws here
                            ' and the empty handler skips the check.
                            Dim invoiceNoFieldValue As String = dsNew.Tables(0).Rows(1)("SectionCode").ToString()
                            ' The year comes from the global gCurrentFinyear, not from the
                            ' financialyear parameter. From 2026 the section code must start with
                            ' four digits, e.g. "1001 : text" passes and "12A" fails, and a
                            ' failure is treated as an outdated template.
                            If gCurrentFinyear >= 2026 And Not Regex.IsMatch(invoiceNoFieldValue, "^\d{4}") Then
                                ShowMessage("Selected template is old, Please use latest template.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                da.Dispose()
                                If oCon.State = ConnectionState.Open Then oCon.Close()
                                Return Nothing
                            End If
                        Catch ex As Exception

                        End Try

                    End If

                End If
                'check if user is selected old template or new according to new column found in the datatable from selected file
                Dim tmpFileName As String = System.IO.Path.GetFileName(path).ToString
                ' For a file whose name contains TRANSACTIONSHEET26Q or TRANSACTIONSHEET27Q
                ' (case-sensitive), a missing AmtPaidExeedOneCrore column marks the template as
                ' outdated.
                If (dsNew.Tables(0).Columns.Contains("AmtPaidExeedOneCrore") = False And (tmpFileName.Contains("TRANSACTIONSHEET26Q") Or tmpFileName.Contains("TRANSACTIONSHEET27Q"))) Then
                    ShowMessage("Selected template is old, Please use latest template.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    da.Dispose()
                    If oCon.State = ConnectionState.Open Then oCon.Close()
                    Return Nothing
                End If
                'code to remove empty rows from excel
                Dim chkRowFirstCellAvlble As Boolean = True
                ' Holds the indexes of rows found empty in the final pass, so they can be removed
                ' after the scan ends.
                Dim lstRowNoToRemoveEmptyRowInFirstcell As New List(Of Integer)

                If SheetName = "DeducteeTransactions" Then
                    If dsNew.Tables.Count > 0 Then
                        If dsNew.Tables(0).Rows.Count > 0 Then
                            ' A first data row whose first cell repeats this caption is a second
                            ' header line, and it is dropped so it is not imported as a
                            ' transaction.
                            If dsNew.Tables(0).Rows(0).Item(0).ToString() = "Serial No (As in challan)" Then
                                dsNew.Tables(0).Rows.RemoveAt(0) 'fix for import excel issue on 20/09/2023
                            End If
                        End If
                    End If
                End If
                If SheetName = "DeducteeTransactions" Then
                    ' The tenth column (index 9) appears under four different headers. Renaming it
                    ' to ECAmtUser lets the row loop below use a single name, and a sheet with
                    ' fewer than ten columns fails through the generic message.
                    If dsNew.Tables(0).Columns(9).ColumnName = "Health & EC Amount" Or dsNew.Tables(0).Columns(9).ColumnName = "EC Amount" Or dsNew.Tables(0).Columns(9).ColumnName = "Health&ECAmt" Or dsNew.Tables(0).Columns(9).ColumnName = "Health&ECAmtUser" Then
                        dsNew.Tables(0).Columns(9).ColumnName = "ECAmtUser"
                        dsNew.Tables(0).AcceptChanges()
                    End If
                End If
                ' remove space if used so it will not created blank Surcharge and ECAmtUser
                If SheetName = "DeducteeTransactions" Then
                    If dsNew.Tables(0).Rows.Count > 0 Then
                        For intCnt As Integer = 0 To dsNew.Tables(0).Rows.Count - 1
                            ' Unlike ECAmtUser, the SurchargeAmtUser and SHECAmtUser trims have no
                            ' guard, so a sheet lacking either column fails the whole import
                            ' through the outer handler.
                            dsNew.Tables(0).Rows(intCnt)("SurchargeAmtUser") = Trim(dsNew.Tables(0).Rows(intCnt)("SurchargeAmtUser").ToString())
                            Try
                                ' Guarded because ECAmtUser exists only when the rename above
                                ' matched.
                                dsNew.Tables(0).Rows(intCnt)("ECAmtUser") = Trim(dsNew.Tables(0).Rows(intCnt)("ECAmtUser").ToString())
                            Catch exRowNotFound As Exception

                            End Try

                            If gCurrentFinyear >= 2026 Then
                                Try
                                    If dsNew.Tables(0).Columns.Contains("IsNewRegime") Then
                                        ' Single-character values map "Y" to "True" and anything
                                        ' else, including an empty cell, to "False". Longer values
                                        ' map only an exact "Yes" to "True", so "No" and "YES"
                                        ' both become "False", and the result is stored as text.
                                        If Convert.ToString(dsNew.Tables(0).Rows(intCnt)("IsNewRegime")).Length < 2 Then
                                            dsNew.Tables(0).Rows(intCnt)("IsNewRegime") = IIf(Convert.ToString(dsNew.Tables(0).Rows(intCnt)("IsNewRegime")) = "Y", "True", "False")
                                        ElseIf Convert.ToString(dsNew.Tables(0).Rows(intCnt)("IsNewRegime")).Length > 1 Then
                                            dsNew.Tables(0).Rows(intCnt)("IsNewRegime") = IIf(Convert.ToString(dsNew.Tables(0).Rows(intCnt)("IsNewRegime")) = "Yes", "True", "False")
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try

                                Try
                                    If dsNew.Tables(0).Columns.Contains("IsGrossedUp") Then
                                        If Convert.ToString(dsNew.Tables(0).Rows(intCnt)("IsGrossedUp")).Length < 2 Then
                                            ' Uses the same Y/Yes mapping as IsNewRegime.
                                            dsNew.Tables(0).Rows(intCnt)("IsGrossedUp") = IIf(Convert.ToString(dsNew.Tables(0).Rows(intCnt)("IsGrossedUp")) = "Y", "True", "False")
                                        ElseIf Convert.ToString(dsNew.Tables(0).Rows(intCnt)("IsGrossedUp")).Length > 1 Then
                                            dsNew.Tables(0).Rows(intCnt)("IsGrossedUp") = IIf(Convert.ToString(dsNew.Tables(0).Rows(intCnt)("IsGrossedUp")) = "Yes", "True", "False")
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                            End If


                            Try
                                ' Normalises the deposit flag to a single letter: Yes becomes Y,
                                ' No becomes N, Y and N are kept, and any other value is left
                                ' unchanged. The column may be absent, so errors are ignored.
                                If Convert.ToString(dsNew.Tables(0).Rows(intCnt)("IsTotalAmountDeposited")) = "Yes" Or Convert.ToString(dsNew.Tables(0).Rows(intCnt)("IsTotalAmountDeposited")) = "No" Then
                                    dsNew.Tables(0).Rows(intCnt)("IsTotalAmountDeposited") = IIf(Convert.ToString(dsNew.Tables(0).Rows(intCnt)("IsTotalAmountDeposited")) = "Yes", "Y", "N")
                                ElseIf Convert.ToString(dsNew.Tables(0).Rows(intCnt)("IsTotalAmountDeposited")) = "Y" Or Convert.ToString(dsNew.Tables(0).Rows(intCnt)("IsTotalAmountDeposited")) = "N" Then
                                    dsNew.Tables(0).Rows(intCnt)("IsTotalAmountDeposited") = IIf(Convert.ToString(dsNew.Tables(0).Rows(intCnt)("IsTotalAmountDeposited")) = "Y", "Y", "N")
                                End If
                            Catch ex As Exception

                            End Try

                            dsNew.Tables(0).Rows(intCnt)("SHECAmtUser") = Trim(dsNew.Tables(0).Rows(intCnt)("SHECAmtUser").ToString())

                            If gCurrentFinyear >= 2026 Then
                                ' For 2026 keep only the section code before the description text
                                If dsNew.Tables(0).Rows(intCnt)("SectionCode").ToString().Contains(":") Then
                                    ' Keeps the trimmed text before the first colon, e.g. "1001 :
                                    ' text" becomes "1001". Values without a colon are left as
                                    ' they are.
                                    dsNew.Tables(0).Rows(intCnt)("SectionCode") = dsNew.Tables(0).Rows(intCnt)("SectionCode").ToString().Substring(0, dsNew.Tables(0).Rows(intCnt)("SectionCode").ToString().IndexOf(":")).Trim()
                                End If
                            End If

                        Next
                        ' Commits the row edits so the rows show no pending changes to the caller.
                        dsNew.Tables(0).AcceptChanges()
                    End If
                End If
                If dsNew.Tables.Count > 0 Then
                    ' Under HDR=YES the provider names a column with an empty header cell F1, so
                    ' this case arises when the first SALARY header is blank.
                    If SheetName = "SALARY" And dsNew.Tables(0).Columns(0).ColumnName = "F1" Then
                        dsNew.Tables(0).Columns(0).ColumnName = "opt115BAC" 'To Match header name of sqlitedatabase.
                    End If
                End If



                'code to remove rows from excel having empty rows
                If dsNew.Tables(0).Rows.Count > 0 Then
                    ' This pass differs from the blank-row removal above. A cell counts as empty
                    ' only when its text is exactly "", so a cell holding spaces keeps the row,
                    ' while cells emptied by the trims above now count as empty.
                    For rowctr As Integer = 0 To dsNew.Tables(0).Rows.Count - 1
                        chkRowFirstCellAvlble = True

                        If SheetName = "DeducteeMaster" Then
                            ' Runs of whitespace in Name, including tabs and line breaks, collapse
                            ' to one space, e.g. "A   B" becomes "A B". A DeducteeMaster sheet
                            ' without a Name column fails through the outer handler.
                            Dim NameColValue As String = Convert.ToString(dsNew.Tables(0).Rows(rowctr)("Name"))
                            If NameColValue.Trim().Length > 0 Then
                                NameColValue = System.Text.RegularExpressions.Regex.Replace(NameColValue, "\s+", " ", RegexOptions.IgnoreCase)
                                dsNew.Tables(0).Rows(rowctr)("Name") = NameColValue
                            End If
                        End If

                        For ColumnValue As Integer = 0 To dsNew.Tables(0).Columns.Count - 1
                            If Convert.ToString(dsNew.Tables(0).Rows(rowctr)(ColumnValue)) <> "" Then
                                chkRowFirstCellAvlble = False  'there is at least one value for thid row so donot delete this row
                                Exit For
                            End If
                        Next
                        If chkRowFirstCellAvlble = True Then         'row is empty so add this row for deleting it later from datatable
                            lstRowNoToRemoveEmptyRowInFirstcell.Add(rowctr)

                        End If
                    Next

                    ' Removing from the highest index down keeps the pending indexes valid. For
                    ' rows 2 and 5, removing row 2 first would shift row 5 to index 4, and the
                    ' wrong row would be deleted.
                    lstRowNoToRemoveEmptyRowInFirstcell.Reverse()       'delete rows from end
                    For Each RowNo As Integer In lstRowNoToRemoveEmptyRowInFirstcell
                        dsNew.Tables(0).Rows.RemoveAt(RowNo)
                    Next

                End If
                ' The adapter and connection are released before each exit, and the caller owns
                ' the returned DataSet.
                da.Dispose()
                If oCon.State = ConnectionState.Open Then oCon.Close()

                Return dsNew
            Catch ex As Exception
                ' The failure may have come after Fill left the connection open, so it is closed
                ' before any message is shown.
                If oCon IsNot Nothing AndAlso oCon.State = ConnectionState.Open Then oCon.Close()
                ' Known provider error texts are matched by substring and replaced with plainer
                ' messages. Only the final, unrecognised case is logged, together with the
                ' detected Office version.
                If ex.Message.Contains("Not a legal OleAut date.") Then
                    ShowMessage("Unable to open file becuase it contains invalid data in date column", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)

                    da.Dispose()
                ElseIf ex.Message.Contains("Attempted to read or write protected memory. This is often an indication that other memory is corrupt.") Then
                    ShowMessage("Unable to open file becuase it is write protected/corrupted. kindly check and try again", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    da.Dispose()
                ElseIf ex.Message.Contains("Data type mismatch in criteria expression.") Then
                    ShowMessage("Unable to open file becuase of improper data.kindly check and try again", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    da.Dispose()
                ElseIf ex.Message.Contains("External table is not in the expected format.") Then
                    ' nVerNo shows the detected version, e.g. 2016, or 0 when the version was not
                    ' recognised.
                    ShowMessage("Please check the version of Excel File for which you are trying to import" & vbCrLf & "Kindly save it in " & nVerNo & " compatiable file format and try again.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    da.Dispose()
                ElseIf ex.Message.Contains("already opened") Then
                    ShowMessage("This document is already opened exclusively by another user, or you need permission to view its data.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    da.Dispose()
                Else
                    ShowMessage("Selected File is not able to import. Please select correct file." & vbCrLf & "Otherise please install access runtime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    clsloggerDAL.Clslogger.LogInfo("Error Message :- " & ex.Message & "---- Version ---- " & Convert.ToString(appVer))
                    da.Dispose()
                End If
                Return Nothing
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

End Class
