' Loads one worksheet of an Excel template into a DataSet through OLE DB and prepares its rows for
' import; it also holds shared helpers for late-deposit interest, fixed lookup tables, the Excel
' version check, quarter end months, reversible connection-string wrapping and deductee merging.
' FetchExcelData2026 probes the OLE DB providers in turn, keeps the first connection that opens,
' and builds a query from the financial year, sheet name and header layout. It then rejects
' outdated templates, renames and trims columns and removes blank rows. GetInterestCal formats the
' deduction date with FormatDate_ddmmyyyy, passes it to CalculateDueDate and counts the months of
' delay from the result. DecryptString reverses EncryptString and EncryptStringCSI.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports GenricClass
Imports System.Text
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Imports System.IO
Imports System

Partial Public Class ClsDLDataManager

    ''' <summary>
    ''' Returns the loaded DataSet, or Nothing after showing a message when no provider opens the
    ''' file, the template is outdated or reading fails. A select command is built only when
    ''' financialyear is 2026 or later and the sheet is Deposit, DeducteeTransactions or
    ''' FDUSERSDATA.
    ''' </summary>
    Public Function FetchExcelData2026(path As String, SheetName As String, Optional SRowNo As Integer = 1, Optional ByVal financialyear As Integer = 2013, Optional sREmainSheetName As String = "") As DataSet
        Dim mDS As DataSet
        Dim oleVersion As Integer
        Dim appver As New OfficeVersion
        Try
            Dim MyConnection As OleDbConnection
            Dim custDataAdapter As New OleDbDataAdapter
            Try
                ' The installed Excel version matters only for the format hint in the "External
                ' table" message and for the log entry. Provider choice comes from the probing
                ' loop below.
                appver = OfficeCheck.getAppVersion(MSApplications.EXCEL)

                Dim oleCols As New List(Of String)

                Dim strCon As String = "Excel 8.0;HDR=YES;IMEX=1;"

                Select Case appver
                    Case OfficeVersion.OfficeNI, OfficeVersion.OfficeOld, OfficeVersion.Office2003
                        oleVersion = 2003
                    Case OfficeVersion.Office2007
                        oleVersion = 2007
                    Case OfficeVersion.Office2010
                        oleVersion = 2010
                    Case OfficeVersion.Office2013
                        oleVersion = 2013
                    Case OfficeVersion.Office2016
                        oleVersion = 2016
                    Case OfficeVersion.Office365
                        oleVersion = 365
                    Case Else
                        oleVersion = 0
                End Select

                ' Providers are tried newest first, and the first one whose connection opens is
                ' kept for all later reads.
                oleCols.Add("Microsoft.ACE.OLEDB.16.0")
                oleCols.Add("Microsoft.ACE.OLEDB.12.0")
                oleCols.Add("Microsoft.Jet.OLEDB.4.0")

                Dim _ex As Exception = Nothing
                Dim selectedOle As String
                MyConnection = Nothing
                For Each ole In oleCols
                    selectedOle = ole
                    ' In these extended properties, HDR=YES makes the first sheet row the column
                    ' names and IMEX=1 reads mixed-type columns as text. ".xls" files use the
                    ' binary Excel 8.0 format, and every other extension uses Excel 12.0 Xml.
                    If path.EndsWith(".xls", StringComparison.OrdinalIgnoreCase) Then
                        strCon = "Excel 8.0;HDR=YES;IMEX=1;"
                    Else
                        strCon = "Excel 12.0 Xml;HDR=YES;IMEX=1;"
                    End If
                    Try
                        Dim con As String = "Provider=" + selectedOle + ";" + "Data Source=" + path + ";Extended Properties=""" + strCon + """"
                        MyConnection = New OleDbConnection(con)
                        ' Opening and closing here only tests the provider; the same connection
                        ' object is reopened later. A failure resets MyConnection to Nothing, so
                        ' after the loop Nothing means every provider failed, and _ex holds the
                        ' last provider's error.
                        MyConnection.Open()
                        MyConnection.Close()
                        Exit For
                    Catch ex As Exception
                        _ex = ex
                        MyConnection = Nothing
                    End Try
                Next
                If MyConnection Is Nothing Then
                    ShowMessage("No compatible Excel OLEDB provider found on this system." & Environment.NewLine + If(_ex IsNot Nothing, _ex.Message, ""))
                    Return Nothing
                End If
                Select Case financialyear
                    Case Is >= 2026
                        Select Case SheetName
                            Case "Deposit"
                                ' For Deposit, the whole sheet is read once only to find the sixth
                                ' column's header (index 5). That header shows which cess spelling
                                ' the template uses, so the matching query below can be chosen.
                                Dim Da As New OleDbDataAdapter("select * from [" & SheetName & "$]", MyConnection)
                                MyConnection.Open()
                                Dim Temptable As New DataSet
                                Da.Fill(Temptable)
                                Da.Dispose()
                                If MyConnection.State = ConnectionState.Open Then
                                    MyConnection.Close()
                                End If
                                Dim sHeaderName As String = Temptable.Tables(0).Columns(5).ColumnName
                                If sHeaderName = "Health & Education Cess" Then
                                    ' Null amounts become 0, a null BSR code becomes empty text, a
                                    ' null challan serial becomes '0' and a null Minor Head
                                    ' becomes '200'. The book-entry flag is 'True' only when its
                                    ' upper-cased text is TRUE or YES. Rows with no Total Tax
                                    ' Deposited are skipped, and each cess spelling is aliased to
                                    ' [Education Cess] so callers see one column name.
                                    custDataAdapter = New OleDbDataAdapter("select [Serial No],[Month],[Section Code],iif([TDS (Income Tax)] is null, 0, cstr([TDS (Income Tax)])) as [TDS (Income Tax)],iif([Surcharge] is null, 0, cstr([Surcharge])) as [Surcharge],iif([Health & Education Cess] is null, 0, cstr([Health & Education Cess])) as [Education Cess],iif([Fees] is null, 0, cstr([Fees])) as [Fees], iif(Interest is null, 0, cstr(Interest)) as [Interest], iif(Others is null, 0, cstr(Others)) as [Others], iif([Total Tax Deposited] is null, 0, cstr([Total Tax Deposited])) as [Total Tax Deposited],iif([BSR Code] is null, cstr(''),cstr([BSR Code])) as [BSR Code],[Date on which tax deposited],iif([Transfer voucher / challan serial No] is not null, cstr([Transfer voucher / challan serial No]),cstr(0)) as [Transfer voucher / challan serial No], iif([Whether TDS deposited by book entry?] is null ,'False' , iif((UCASE(trim([Whether TDS deposited by book entry?]))=cstr('TRUE') or UCASE([Whether TDS deposited by book entry?])=cstr('YES')),'True','False')) as [Whether TDS deposited by book entry?], [24G Receipt No] , [DDO Seq Code], iif([Minor Head] is null ,'200',Cstr([Minor Head])) as [Minor Head], iif([Interest 1] is null, 0, cstr([Interest 1])) as [Interest 1], iif([Others 1] is null, 0, cstr([Others 1])) as [Others 1] from [" & SheetName & "$] where [Total Tax Deposited] is not null", MyConnection)
                                ElseIf sHeaderName = "Health&EducationCess" Then
                                    ' Same query as above for templates whose cess header is
                                    ' written without spaces.
                                    custDataAdapter = New OleDbDataAdapter("select [Serial No],[Month],[Section Code],iif([TDS (Income Tax)] is null, 0, cstr([TDS (Income Tax)])) as [TDS (Income Tax)],iif([Surcharge] is null, 0, cstr([Surcharge])) as [Surcharge],iif([Health&EducationCess] is null, 0, cstr([Health&EducationCess])) as [Education Cess],iif([Fees] is null, 0, cstr([Fees])) as [Fees], iif(Interest is null, 0, cstr(Interest)) as [Interest], iif(Others is null, 0, cstr(Others)) as [Others], iif([Total Tax Deposited] is null, 0, cstr([Total Tax Deposited])) as [Total Tax Deposited],iif([BSR Code] is null, cstr(''),cstr([BSR Code])) as [BSR Code],[Date on which tax deposited],iif([Transfer voucher / challan serial No] is not null, cstr([Transfer voucher / challan serial No]),cstr(0)) as [Transfer voucher / challan serial No], iif([Whether TDS deposited by book entry?] is null ,'False' , iif((UCASE(trim([Whether TDS deposited by book entry?]))=cstr('TRUE') or UCASE([Whether TDS deposited by book entry?])=cstr('YES')),'True','False')) as [Whether TDS deposited by book entry?], [24G Receipt No] , [DDO Seq Code], iif([Minor Head] is null ,'200',Cstr([Minor Head])) as [Minor Head], iif([Interest 1] is null, 0, cstr([Interest 1])) as [Interest 1], iif([Others 1] is null, 0, cstr([Others 1])) as [Others 1] from [" & SheetName & "$] where [Total Tax Deposited] is not null", MyConnection)
                                End If
                                ' If the header matches none of the three spellings,
                                ' custDataAdapter keeps the adapter created at the top, which has
                                ' no select command. Fill below then fails and the function
                                ' returns Nothing.
                                If sHeaderName = "Education Cess" Then
                                    custDataAdapter = New OleDbDataAdapter("select [Serial No],[Month],[Section Code],iif([TDS (Income Tax)] is null, 0, cstr([TDS (Income Tax)])) as [TDS (Income Tax)],iif([Surcharge] is null, 0, cstr([Surcharge])) as [Surcharge],iif([Education Cess] is null, 0, cstr([Education Cess])) as [Education Cess],iif([Fees] is null, 0, cstr([Fees])) as [Fees], iif(Interest is null, 0, cstr(Interest)) as [Interest], iif(Others is null, 0, cstr(Others)) as [Others], iif([Total Tax Deposited] is null, 0, cstr([Total Tax Deposited])) as [Total Tax Deposited],iif([BSR Code] is null, cstr(''),cstr([BSR Code])) as [BSR Code],[Date on which tax deposited],iif([Transfer voucher / challan serial No] is not null, cstr([Transfer voucher / challan serial No]),cstr(0)) as [Transfer voucher / challan serial No], iif([Whether TDS deposited by book entry?] is null ,'False' , iif((UCASE(trim([Whether TDS deposited by book entry?]))=cstr('TRUE') or UCASE([Whether TDS deposited by book entry?])=cstr('YES')),'True','False')) as [Whether TDS deposited by book entry?], [24G Receipt No] , [DDO Seq Code], iif([Minor Head] is null ,'200',Cstr([Minor Head])) as [Minor Head], iif([Interest 1] is null, 0, cstr([Interest 1])) as [Interest 1], iif([Others 1] is null, 0, cstr([Others 1])) as [Others 1] from [" & SheetName & "$] where [Total Tax Deposited] is not null", MyConnection)
                                End If
                            ' These sheets are read unchanged, with their own headers as column
                            ' names.
                            Case "DeducteeTransactions", "FDUSERSDATA"
                                custDataAdapter = New OleDbDataAdapter("select * from [" & SheetName & "$]", MyConnection)
                        End Select
                    Case Else
                End Select
                Try
                    ' The connection is reopened for the real read and closed near the end; the
                    ' Finally block disposes it on every path.
                    MyConnection.Open()
                    mDS = New DataSet
                    custDataAdapter.Fill(mDS)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    ' After a failed Fill, the function stops only when no table was loaded;
                    ' otherwise it goes on with the partial data.
                    If mDS Is Nothing OrElse mDS.Tables.Count = 0 Then Return Nothing
                End Try

                If mDS.Tables.Count > 0 Then
                    If mDS.Tables(0).Rows.Count > 1 Then
                        Try
                            ' The second data row (index 1) is sampled. When the current year is
                            ' 2026 or later, its SectionCode must start with four digits: "1234"
                            ' passes and "19AB" fails. If the column is missing, the exception is
                            ' swallowed and the check is skipped.
                            Dim strSectionCheck As String = mDS.Tables(0).Rows(1)("SectionCode").ToString()
                            If gCurrentFinyear >= 2026 And Not Regex.IsMatch(strSectionCheck, "^\d{4}") Then
                                ShowMessage("Selected template is old, Please use latest template.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                                Return Nothing
                            End If

                        Catch ex As Exception

                        End Try
                    End If
                End If

                Dim iFilename As String = System.IO.Path.GetFileName(path).ToString

                ' Transaction-sheet files, recognised by a case-sensitive file name match, must
                ' contain the AmtPaidExeedOneCrore column. A file without it is treated as an
                ' outdated template.
                If mDS.Tables(0).Columns.Contains("AmtPaidExeedOneCrore") = False And (iFilename.Contains("TRANSACTIONSHEET26Q") Or iFilename.Contains("TRANSACTIONSHEET27Q")) Then
                    ShowMessage("Selected template is old, Please use latest template.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Return Nothing
                End If
                Dim mCheck As Boolean = True
                Dim iDeltIndex As New List(Of Integer)
                If SheetName = "DeducteeTransactions" Then
                    If mDS.Tables.Count > 0 Then
                        If mDS.Tables(0).Rows.Count > 0 Then
                            ' Some templates carry a second header line under the real one. When
                            ' the first cell of the first row holds that caption, the row is
                            ' dropped so it is not imported as data.
                            If mDS.Tables(0).Rows(0)(0).ToString() = "Serial No (As in challan)" Then
                                mDS.Tables(0).Rows.RemoveAt(0)
                            End If
                        End If
                    End If
                End If
                If SheetName = "DeducteeTransactions" Then
                    ' The four known header spellings in column index 9 are renamed to ECAmtUser.
                    ' This gives the trimming loop below and later callers one name to use.
                    If mDS.Tables(0).Columns(9).ColumnName = "Health & EC Amount" Or mDS.Tables(0).Columns(9).ColumnName = "EC Amount" Or mDS.Tables(0).Columns(9).ColumnName = "Health&ECAmt" Or mDS.Tables(0).Columns(9).ColumnName = "Health&ECAmtUser" Then
                        mDS.Tables(0).Columns(9).ColumnName = "ECAmtUser"
                        mDS.Tables(0).AcceptChanges()
                    End If
                End If

                If SheetName = "DeducteeTransactions" Then
                    If mDS.Tables(0).Rows.Count > 0 Then
                        For j = 0 To mDS.Tables(0).Rows.Count - 1
                            ' Amount text is trimmed in place. Only ECAmtUser is guarded, because
                            ' its column can be missing when index 9 held another header. A
                            ' missing SurchargeAmtUser or SHECAmtUser column throws to the outer
                            ' handler, which shows the generic import message.
                            mDS.Tables(0).Rows(j)("SurchargeAmtUser") = Trim(mDS.Tables(0).Rows(j)("SurchargeAmtUser").ToString())
                            Try
                                mDS.Tables(0).Rows(j)("ECAmtUser") = Trim(mDS.Tables(0).Rows(j)("ECAmtUser").ToString())
                            Catch ex As Exception
                            End Try
                            mDS.Tables(0).Rows(j)("SHECAmtUser") = Trim(mDS.Tables(0).Rows(j)("SHECAmtUser").ToString())
                        Next
                        ' AcceptChanges marks the trimmed values as original, so later row-state
                        ' checks do not see them as user edits.
                        mDS.Tables(0).AcceptChanges()
                    End If
                End If

                If mDS.Tables.Count > 0 Then
                    ' The provider names a column with a blank header F1. For SALARY sheets, that
                    ' first column is given the name opt115BAC.
                    If SheetName = "SALARY" And mDS.Tables(0).Columns(0).ColumnName = "F1" Then
                        mDS.Tables(0).Columns(0).ColumnName = "opt115BAC"
                    End If
                End If
                If mDS.Tables(0).Rows.Count > 0 Then
                    ' For DeducteeMaster, runs of whitespace in Name collapse to one space, so "A
                    ' B\tC" becomes "A B C". A row counts as blank only when every column converts
                    ' to empty text, and DBNull converts to "".
                    For SrRow As Integer = 0 To mDS.Tables(0).Rows.Count - 1
                        mCheck = True
                        If SheetName = "DeducteeMaster" Then
                            Dim strDeducteeName As String = Convert.ToString(mDS.Tables(0).Rows(SrRow)("Name"))
                            If strDeducteeName.Trim.Length > 0 Then
                                strDeducteeName = Regex.Replace(strDeducteeName, "\s+", " ", RegexOptions.IgnoreCase)
                                mDS.Tables(0).Rows(SrRow)("Name") = strDeducteeName
                            End If
                        End If
                        For coloumn As Integer = 0 To mDS.Tables(0).Columns.Count - 1
                            If Convert.ToString(mDS.Tables(0).Rows(SrRow).Item(coloumn)) = "" Then
                            Else
                                mCheck = False
                                Exit For
                            End If
                        Next
                        If mCheck = True Then
                            iDeltIndex.Add(SrRow)
                        End If
                    Next
                    ' Blank rows are removed from the highest index down so earlier removals do
                    ' not shift later ones. With blanks at 2 and 5, removing 2 first would move
                    ' the row at 5 to index 4.
                    iDeltIndex.Reverse()
                    For Each row As Integer In iDeltIndex
                        mDS.Tables(0).Rows.RemoveAt(row)
                    Next
                End If
                custDataAdapter.Dispose()
                If MyConnection.State = ConnectionState.Open Then
                    MyConnection.Close()
                End If
                Return mDS
            Catch ex As Exception
                ' Known provider messages are matched by substring and turned into user-facing
                ' text. Only unrecognised errors are logged, together with the Office version as
                ' an integer.
                If ex.Message.Contains("Not a legal OleAut date.") Then
                    ShowMessage("Unable to open file becuase it contains invalid data in date column", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    custDataAdapter.Dispose()
                ElseIf ex.Message.Contains("Attempted to read or write protected memory. This is often an indication that other memory is corrupt.") Then
                    ShowMessage("Unable to open file becuase it is write protected/corrupted. kindly check and try again", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    custDataAdapter.Dispose()
                ElseIf ex.Message.Contains("Data type mismatch in criteria expression.") Then
                    ShowMessage("Unable to open file becuase of improper data.kindly check and try again", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    custDataAdapter.Dispose()
                ElseIf ex.Message.Contains("External table is not in the expected format.") Then
                    ShowMessage("Please check the version of Excel File for which you are trying to import" + vbCrLf + "Kindly save it in " & oleVersion & " compatiable file format and try again.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    custDataAdapter.Dispose()
                ElseIf ex.Message.Contains("already opened") Then
                    ShowMessage("This document is already opened exclusively by another user, or you need permission to view its data.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    custDataAdapter.Dispose()
                Else
                    ShowMessage("Selected File is not able to import. Please select correct file." + vbCrLf + "Otherise please install access runtime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    clsloggerDAL.Clslogger.LogInfo("Error Message :- " + ex.Message + "---- Version ---- " + Convert.ToString(CInt(appver)))
                    custDataAdapter.Dispose()
                End If

                Return Nothing
            Finally
                custDataAdapter.Dispose()
                If MyConnection IsNot Nothing Then
                    MyConnection.Dispose()
                End If
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    '''<para>Function name: GetInterestCal </para>
    '''<para>Description: Get Interest Amount for Delay Deposit of amount </para>
    ''' </summary>
    ''' <param name="DDeduction"> Date of Deduction </param>
    ''' <param name="DDeposite">  Date of Deposite </param>
    ''' <param name="dAmountTax">  Amount to be deposit</param>
    ''' <param name="Qtr">  Quarter</param>
    ''' <returns>Return Parameter- Interest Amount</returns>
    ''' <remarks></remarks>
    Public Shared Function GetInterestCal(ByVal DDeduction As DateTime, ByVal DDeposite As DateTime, ByVal dAmountTax As Double, ByVal Qtr As Integer, ByVal sMth As Integer, ByVal syear As Integer) As Double
        ' Interest is 1.5 percent of dAmountTax for each counted month, rounded by Math.Round. Its
        ' default rounding sends midpoint values to the nearest even whole number. Qtr is passed
        ' on to the due-date rules, while sMth and syear do not affect the result.
        Dim InterestAmount As Double
        Dim Dduedate As DateTime
        Dim ymonths As Integer = 0
        Dim monthcount As Double = 0
        Dim strDue As String

        ' CalculateDueDate returns ddMMyyyy text, which is sliced into dd/MM/yyyy and parsed with
        ' the invariant culture. If CalculateDueDate fails and returns "", ParseExact throws, and
        ' that exception reaches the caller.
        strDue = CalculateDueDate(FormatDate_ddmmyyyy(DDeduction), Qtr)

        Dduedate = DateTime.ParseExact(String.Format("{0}/{1}/{2}", Mid(strDue, 1, 2), Mid(strDue, 3, 2), Mid(strDue, 5, 4)), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

        ' Delay months are counted from the deduction date, not from the due date. DateDiff counts
        ' calendar-month boundaries, and a month is added when the deposit falls on or after the
        ' day before the same day-of-month. Example: deducted on day 15 of month 4 (due day 7 of
        ' month 5) and deposited on day 20 of month 6 gives DateDiff 2. Since day 20 is not before
        ' day 14, the count is 3, so 10000 gives 450.
        If (DDeposite > Dduedate) Then
            ymonths = DateDiff(DateInterval.Month, DDeduction, DDeposite)
            Dim iMonth As Integer = ymonths
            Dim iAddMonthDate As DateTime
            Dim iAddMonthDateMinus1 As DateTime
            iAddMonthDate = DateAdd(DateInterval.Month, iMonth, DDeduction)
            iAddMonthDateMinus1 = DateAdd(DateInterval.Day, -1, iAddMonthDate)
            If DDeposite < iAddMonthDateMinus1 Then
                monthcount = ymonths
            Else
                monthcount = ymonths + 1
            End If
        Else
            monthcount = 0
        End If

        If monthcount > 0 Then
            InterestAmount = Math.Round((1.5 / 100) * monthcount * dAmountTax)
        Else
            InterestAmount = 0
        End If
        Return InterestAmount
    End Function
    ''' <summary>
    '''<para>Function name: FormatDate_ddmmyyyy </para>
    '''<para> Convert date to DDMMYYYY format</para>
    ''' </summary>
    ''' <param name="dDate">date</param>
    ''' <returns>DDMMYYYYformat</returns>
    ''' <remarks></remarks>
    Public Shared Function FormatDate_ddmmyyyy(ByVal dDate As DateTime) As String
        Return Format(dDate, "ddMMyyyy")
    End Function
    ''' <summary>
    '''<para>Function name: CalculateDueDate</para>
    '''<para> Calculate Due date for Challan as per deduction month</para>
    ''' </summary>
    ''' <param name="strDedDate"> Date of Deduction</param>
    ''' <param name="iQtr"> Quarter</param>
    ''' <returns>DDMMYYYY format date</returns>
    ''' <remarks></remarks>
    Public Shared Function CalculateDueDate(ByVal strDedDate As String, Optional ByVal iQtr As Integer = 0) As String
        ' Expects ddMMyyyy text as produced by FormatDate_ddmmyyyy; only the month and year decide
        ' the due date.
        Dim strdate As String = Mid(strDedDate, 1, 2)
        Dim strMonth As String = Mid(strDedDate, 3, 2)
        Dim stryear As String = Mid(strDedDate, 5, 4)
        Dim DueDate As String

        Try
            Dim DueMonth As String

            ' Deductions in month 03 fall due on 30 April of the same year, and those in month 12
            ' on 7 January of the next year.
            If String.Compare(strMonth, "03") = 0 Then
                DueMonth = "3004" & stryear
            ElseIf String.Compare(strMonth, "12") = 0 Then
                DueMonth = "0701" & (Convert.ToInt16(stryear) + 1).ToString
            Else

                ' Months 09 to 11 fall due on the 7th of the next month, whose number already has
                ' two digits. The only exception is the one hard-coded quarter-2 September case,
                ' which falls due on the 10th.
                If (Convert.ToInt16(strMonth) > 8) Then
                    If iQtr = 2 And (stryear = "2014" And strMonth = "09") Then
                        DueMonth = "10" & (Convert.ToInt16(strMonth) + 1).ToString & stryear
                    Else
                        DueMonth = "07" & (Convert.ToInt16(strMonth) + 1).ToString & stryear
                    End If
                Else
                    ' Months 01 to 08 need a leading zero before the next month's number. For
                    ' example, month 04 gives "070" & "5" & year, which is "0705" plus the year.
                    DueMonth = "070" & (Convert.ToInt16(strMonth) + 1).ToString & stryear
                End If
            End If


            strdate = Mid(DueMonth, 1, 2)
            strMonth = Mid(DueMonth, 3, 2)
            stryear = Mid(DueMonth, 5, 4)
            ' The due date is parsed with the current culture. A due date on a Sunday moves from
            ' the 7th to the 8th, or from 30 April to 1 May, and due dates on other days stay as
            ' they are. Any parsing failure shows a message and returns "".
            If (String.Compare(Convert.ToDateTime((stryear & "/" & strMonth & "/" & strdate)).DayOfWeek.ToString(), "Sunday") = 0) Then
                If (String.Compare(strdate, "07") = 0) Then
                    DueMonth = "08" & strMonth & stryear
                ElseIf (String.Compare(strdate, "30") = 0) Then
                    DueMonth = "0105" & stryear
                End If
            End If
            DueDate = DueMonth
        Catch ex As Exception
            MsgBox(ex.Message)
            DueDate = ""
        End Try
        Return DueDate
    End Function



    ''' <summary>
    '''<para>Function name: PerquisiteNameDS </para>
    '''<para> Fetch the Perquisite Sno, Name and Order serial in datatable</para>
    ''' </summary>
    ''' <returns>datatable</returns>
    ''' <remarks></remarks>
    Public Shared Function PerquisiteNameDS() As DataTable
        ' Each entry holds three strings: serial number, perquisite name and display order. The
        ' order values skip numbers, so new items can be placed between existing ones.
        Dim Perq(,) = {{"1", "Accommodation", "10"}, {"2", "Cars/Other automotive", "20"}, {"3", "Sweeper, gardener, watchman or personal attendant", "30"}, {"4", "Gas, electricity, water", "40"}, {"5", "Interest free or concessional loans", "50"}, {"6", "Holiday expenses", "60"}, {"7", "Free or concessional travel", "70"}, {"8", "Free meals", "80"}, {"9", "Free education", "90"}, {"10", "Gifts, vouchers, etc.", "100"}, {"11", "Credit card expenses", "110"}, {"12", "Club expenses", "120"}, {"13", "Use of movable assets by employees", "130"}, {"14", "Transfer of assets to employees", "140"}, {"15", "Value of any other benefit/amenity/service/privilege", "150"}, {"16", "Stock options alloted or transferred by employer being an eligible start-up referred to in section 80-IAC", "160"}, {"17", "Stock option (non-qualified options) other than ESOP in col. 16 above", "161"}, {"18", "Contribution by employer to fund and scheme taxable under section 17(2)(vii)", "162"}, {"19", "Annual accretion by way of interest, dividend etc. to the balance at the credit of fund and scheme referred to in section  17(2)(vii) and taxable under section 17(2)(viia)", "163"}, {"20", "Other benefits or amenities", "170"}, {"21", "Total value of perquisites", "180"}, {"22", "Total value of profits in lieu of salary as per section 17(3)", "190"}}
        Dim dt As New DataTable
        dt.Columns.Add("SNO")
        dt.Columns.Add("PerquisitesName")
        dt.Columns.Add("SnOrder")
        If dt.Rows.Count > 0 Then
            dt.Rows.Clear()
        End If
        ' Perq.Length counts every element of the two-dimensional array, 66 here, so dividing by 3
        ' gives the 22 rows.
        For SrRowPerquisite As Integer = 0 To (Perq.Length / 3) - 1
            dt.Rows.Add()
            dt.Rows(SrRowPerquisite)(0) = Perq(SrRowPerquisite, 0).ToString
            dt.Rows(SrRowPerquisite)(1) = Perq(SrRowPerquisite, 1).ToString
            dt.Rows(SrRowPerquisite)(2) = Perq(SrRowPerquisite, 2).ToString
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    '''<para>Function name: ExemptSectionDS </para>
    '''<para> Fetch the Exemption Sno and Name in datatable</para>
    ''' </summary>
    ''' <returns>datatable</returns>
    ''' <remarks></remarks>
    Public Shared Function ExemptSectionDS() As DataTable
        Dim Exempt(,) = {{"1", "Travel concession or assistance under section 10(5)"}, {"2", "Death cum retirement gratuity under section 10(10)"}, {"3", "Commuted value of pension under section 10(10A)"}, {"4", "Cash equivalent of leave salary encashment under section 10(10AA)"}, {"5", "House rent allowance under section 10(13A)"}, {"6", "Amount of any other exemption under section 10"}, {"7", "Other special allowances under section 10(14) "}}
        Dim dt As New DataTable
        dt.Columns.Add("SNO")
        dt.Columns.Add("ExemptSectionName")
        If dt.Rows.Count > 0 Then
            dt.Rows.Clear()
        End If
        ' The upper bound 6 is fixed to the seven entries above, so adding an exemption requires
        ' raising it.
        For ExemptSection As Integer = 0 To 6
            dt.Rows.Add()
            dt.Rows(ExemptSection)(0) = Exempt(ExemptSection, 0).ToString
            dt.Rows(ExemptSection)(1) = Exempt(ExemptSection, 1).ToString
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    '''<para>Function name: CheckExcelVerSystem </para>
    '''<para> Check the Excel Version on system</para>
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Shared Function CheckExcelVerSystem() As Boolean

        ' Returns False only for OfficeOld and OfficeNI. Every other value, including Office2003
        ' and unrecognised versions, returns True.
        Dim RetValue As Boolean = False
        Dim appver As New OfficeVersion
        appver = OfficeCheck.getAppVersion(MSApplications.EXCEL)

        Select Case appver
            Case OfficeVersion.OfficeOld
                RetValue = False
            Case OfficeVersion.OfficeNI
                RetValue = False
            Case Else
                RetValue = True
        End Select

        Return RetValue
    End Function

    ''' <summary>
    '''<para>Function name: GetQuarterFromDate </para>
    '''<para> Calculate the last month of a quarter</para>
    ''' </summary>
    ''' <param name="DT">Quarter num</param>
    ''' <returns>3,6,9,12</returns>
    ''' <remarks></remarks>
    Public Shared Function GetQuarterFromDate(ByVal DT As Int16) As Int16

        ' Quarter numbers 1 to 4 map to end months 3, 6, 9 and 12. Any other input leaves quarter
        ' at its default and returns 0.
        Dim quarter As Int16

        If DT = 2 Then
            quarter = 6
        ElseIf DT = 3 Then
            quarter = 9
        ElseIf DT = 4 Then
            quarter = 12
        ElseIf DT = 1 Then
            quarter = 3
        End If

        Return quarter

    End Function

    ''' <summary>
    '''<para>Function name: EncryptString </para>
    '''<para>Encrypt the connectionstring</para>
    ''' </summary>
    ''' <param name="XMLFilePath">connection String</param>
    ''' <returns>encrypted key</returns>
    ''' <remarks></remarks>
    Public Shared Function EncryptString(ByVal XMLFilePath As String) As String
        ' Text without "data source" (in any letter case) is returned unchanged, so a value that
        ' is already wrapped passes through. Otherwise the UTF-8 bytes are Base64 encoded and
        ' placed between a fixed seven-character prefix and suffix, which DecryptString strips.
        If XMLFilePath.ToLower.Contains("data source") = False Then
            Return XMLFilePath
        End If
        Try

            Dim strText As String = XMLFilePath
            Dim encode() As Byte
            Dim txtSecurity As String
            ReDim encode(strText.Length)
            encode = System.Text.Encoding.UTF8.GetBytes(strText)
            txtSecurity = Convert.ToBase64String(encode)
            XMLFilePath = "G$H01L2" & txtSecurity & "X#45YR0"
            Return XMLFilePath
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    '''<para>Function name: DecryptString </para>
    '''<para>Decrypt the connectionString</para>
    ''' </summary>
    ''' <param name="XMLFilePath">Encrypted String</param>
    ''' <returns>Connection String</returns>
    ''' <remarks></remarks>
    Public Shared Function DecryptString(ByVal XMLFilePath As String) As String
        ' Wrapped text never contains "data source", because the Base64 alphabet has no space and
        ' the prefix and suffix have none either. A plain connection string therefore comes back
        ' unchanged, and anything else is unwrapped.
        If XMLFilePath.ToLower.Contains("data source") Then
            Return XMLFilePath
        End If
        Try
            Dim strText As String = XMLFilePath
            ' Removes the seven-character prefix and suffix added by EncryptString. Text shorter
            ' than 14 characters, or a middle part that is not valid Base64, throws and gives "".
            strText = strText.Substring(7, strText.Length - 14)
            Dim utf8Decode As New UTF8Encoding
            Dim decode As System.Text.Decoder = utf8Decode.GetDecoder()
            Dim todecode_byte() As Byte = Convert.FromBase64String(strText)
            Dim charCount As Integer = decode.GetCharCount(todecode_byte, 0, todecode_byte.Length)
            Dim decoded_char(charCount - 1) As Char
            decode.GetChars(todecode_byte, 0, todecode_byte.Length, decoded_char, 0)
            Dim result As New [String](decoded_char)
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function


    ''' <summary>
    '''<para>Function name: MergeDeductees </para>
    '''<para>Merge two deductee to one </para>
    ''' </summary>
    ''' <param name="Orgid">Orgnisation id</param>
    ''' <param name="finyear">finyear</param>
    ''' <param name="sDeducteeId">source deductee id</param>
    ''' <param name="dDeducteeId">destination deductee id</param>
    ''' <returns>boolean</returns>
    ''' <remarks></remarks>
    Public Shared Function MergeDeductees(ByVal Orgid As String, ByVal finyear As Integer, ByVal sDeducteeId As String, ByVal dDeducteeId As String) As Boolean

        ' Merges the source deductee into the destination within one organisation and year. It
        ' returns True when the procedure runs and False after a message on any error, including
        ' ids that do not parse as GUIDs.
        ReclaimMemory()

        Dim myConnection As OleDbConnection
        Dim cmdStoredProcedure As OleDbCommand
        Try
            myConnection = New OleDbConnection(filepath)
            cmdStoredProcedure = New OleDbCommand
            cmdStoredProcedure.CommandText = "usp_MergeDeductees"
            cmdStoredProcedure.CommandType = CommandType.StoredProcedure
            cmdStoredProcedure.Connection = myConnection
            ' OLE DB binds stored-procedure parameters by position rather than by name, so this
            ' order must match the procedure's parameter order.
            cmdStoredProcedure.Parameters.AddWithValue("@Orgid", New Guid(Orgid))
            cmdStoredProcedure.Parameters.AddWithValue("@finyear", finyear)
            cmdStoredProcedure.Parameters.AddWithValue("@souDeducteeId", New Guid(sDeducteeId))
            cmdStoredProcedure.Parameters.AddWithValue("@desDeducteeId", New Guid(dDeducteeId))
            ' The timeout is given in seconds, so a long-running merge can finish without the
            ' command timing out.
            cmdStoredProcedure.CommandTimeout = 16000
            If myConnection.State = ConnectionState.Closed Then
                myConnection.Open()
            End If

            cmdStoredProcedure.ExecuteNonQuery()
            cmdStoredProcedure.Dispose()
            myConnection.Dispose()

            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sProdName)
            Return False
        Finally
            If cmdStoredProcedure IsNot Nothing Then
                cmdStoredProcedure.Dispose()
            End If
            If myConnection IsNot Nothing Then
                myConnection.Dispose()
            End If
        End Try


    End Function
    ''' <summary>
    '''<para>Function name: EncryptStringCSI </para>
    '''<para>Encrypt the connectionstring</para>
    ''' </summary>
    ''' <param name="XMLFilePath">connection String</param>
    ''' <returns>encrypted key</returns>
    ''' <remarks></remarks>
    Public Shared Function EncryptStringCSI(ByVal XMLFilePath As String) As String
        ' Same wrapping as EncryptString but without the "data source" guard, so every input is
        ' wrapped, including text that is already wrapped. That nests the wrapping and needs two
        ' DecryptString calls to undo. A Nothing input fails inside the Try and returns "".
        Try

            Dim strText As String = XMLFilePath
            Dim encode() As Byte
            Dim txtSecurity As String
            ReDim encode(strText.Length)
            encode = System.Text.Encoding.UTF8.GetBytes(strText)
            txtSecurity = Convert.ToBase64String(encode)
            XMLFilePath = "G$H01L2" & txtSecurity & "X#45YR0"
            Return XMLFilePath
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
