' Loads header details of a TDS return or a Form 15G/15H dataset into module-wide globals, styles
' data grids, rebuilds scratch tables, brings the database schema up to date, reads and writes
' registry values, enforces a dd/MM/yyyy system date format, and starts an external converter. The
' header readers only assign globals such as ORIGNALrrr, PREVIOUSrrr, OrgTanrrr, SFormCode,
' sRFinyear and QuarterARR, so any code that reads those globals needs one of the readers to have
' run first. ChangeDtFormat is built on RegValue and WriteValue, and ConvertDate relies on the
' date format that ChangeDtFormat keeps. Option Compare Text makes the string comparisons in this
' file case-insensitive, including the Select Case record tags and quarter codes.
Option Compare Text

Imports DataAccessLayer
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Web
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Reflection
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Security.Cryptography
Imports Microsoft.Win32

Partial Module modCommon

    ''' <summary>
    ''' With iRevised True, reads a caret-delimited text file and uses its second field as the
    ''' record type; with iRevised False, queries the worksheet that ImportTdsExcel has open. In the
    ''' text path every FH, BH and DD line reassigns its globals, so when a type repeats, the values
    ''' from the last line of that type are kept.
    ''' </summary>
    Public Sub RETURNACKNOWLEDGEMENTNO(ByVal IMPORTFILEPATH As String, Optional ByVal iRevised As Boolean = True)
        If iRevised Then
            Dim sTextData As String = ""
            Using spp As New StreamReader(IMPORTFILEPATH)
            While (spp.EndOfStream = False)
                sTextData = spp.ReadLine
                ' Blank lines are skipped. Every other line must have at least as many fields as
                ' its record type indexes below.
                If Len(sTextData) > 0 And IsNothing(sTextData) = False Then
                    Dim arr = sTextData.Split("^"c)
                    Select Case arr(1)
                        Case "FH"

                            sOFilingDate = ""
                            ' An eight-digit field gets '/' inserted at position 2 and then at
                            ' position 5, because the first insert shifts the text. For example,
                            ' 15032024 becomes 15/032024 and then 15/03/2024. CDate then reads the
                            ' result using the current culture.
                            sOFilingDate = CDate(arr(4).Insert(2, "/").Insert(5, "/"))
                            sPFilingDate = ""
                            ' Field 10 can be empty. In that case sPFilingDate keeps the empty
                            ' value and never goes through CDate.
                            If arr(10) <> "" Then
                                sPFilingDate = CDate(arr(10).Insert(2, "/").Insert(5, "/"))
                            End If
                            GlobalRevisedFunction.LastColVal = arr(14).ToString

                        Case "BH"
                            ORIGNALrrr = ""
                            PREVIOUSrrr = ""
                            OrgTanrrr = ""
                            SFormCode = ""

                            ORIGNALrrr = arr(7)
                            PREVIOUSrrr = arr(8)
                            OrgTanrrr = arr(12)
                            ' Field 16 is divided by 100. For example, 202324 gives 2023.24, and
                            ' what is finally stored depends on the declared type of sRFinyear.
                            ' The worksheet path gets the year a different way.
                            sRFinyear = CDbl(arr(16)) / 100


                            ' Only Q1 to Q4 set QuarterARR. Any other value leaves the previous
                            ' quarter unchanged.
                            Select Case arr(17).ToString
                                Case "Q1" : QuarterARR = 1
                                Case "Q2" : QuarterARR = 2
                                Case "Q3" : QuarterARR = 3
                                Case "Q4" : QuarterARR = 4
                            End Select

                            SFormCode = arr(4).ToString
                            ' Numeric form codes are turned into names, for example 138 into 24Q.
                            ' Any code not listed is kept exactly as read, so SFormCode can hold
                            ' either a number or a name.
                            Select Case SFormCode
                                Case "138" : SFormCode = "24Q"
                                Case "140" : SFormCode = "26Q"
                                Case "144" : SFormCode = "27Q"
                                Case "143" : SFormCode = "27EQ"
                            End Select

                        Case "DD"
                            ' Each DD record overwrites IsDeducteeResident, so after the loop it
                            ' holds field 30 of the last DD line.
                            IsDeducteeResident = arr(30)

                    End Select
                End If
            End While
            End Using

        Else
            Dim sCmdText As String = ""
            Dim dt As New DataTable
            ' The provider gives worksheet columns the default names F1, F2 and so on, counting
            ' from 1. So F5, F11 and F15 are the same positions as arr(4), arr(10) and arr(14) in
            ' the text layout. MID cuts the eight digits into dd/mm/yyyy, just as the Insert calls
            ' do above.
            sCmdText = "Select CSTR(MID(CSTR([F5]), 1, 2) + '/' + MID(CSTR([F5]), 3, 2) + '/' + MID(CSTR([F5]), 5, 4)) As FilingDate, " & _
                       "CSTR(MID(CSTR([F11]), 1, 2) + '/' + MID(CSTR([F11]), 3, 2) + '/' + MID(CSTR([F11]), 5, 4)) As PrevDate, " & _
                       "CSTR([F15]) From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'FH'"

            dt = ImportTdsExcel.GetExcTable(sCmdText)
            If dt.Rows.Count > 0 Then
                sOFilingDate = ""
                ' Only the first FH row is read.
                sOFilingDate = CDate(dt.Rows(0).Item(0).ToString)
                sPFilingDate = ""
                sPFilingDate = CDate(dt.Rows(0).Item(1).ToString)
                GlobalRevisedFunction.LastColVal = dt.Rows(0).Item(2).ToString
            End If
            dt = Nothing

            ' The columns map to globals the same way as the text BH fields: F5 to SFormCode, F8
            ' to ORIGNALrrr, F9 to PREVIOUSrrr, F13 to OrgTanrrr, F17 to sRFinyear and F18 to
            ' QuarterARR.
            sCmdText = "Select [F5], [F8], [F9], [F13], [F17], [F18] From [" & ImportTdsExcel.ExcSheetName & "] Where [F2] = 'BH'"
            dt = ImportTdsExcel.GetExcTable(sCmdText)
            If dt.Rows.Count > 0 Then
                ORIGNALrrr = ""
                PREVIOUSrrr = ""
                OrgTanrrr = ""
                SFormCode = ""

                ' This path does not turn numeric codes into names, so SFormCode holds whatever F5
                ' contains.
                SFormCode = dt.Rows(0).Item(0).ToString
                ORIGNALrrr = dt.Rows(0).Item(1).ToString
                PREVIOUSrrr = dt.Rows(0).Item(2).ToString
                OrgTanrrr = dt.Rows(0).Item(3).ToString
                ' Keeps only the first four characters as the year, so '202324' gives 2023. The
                ' text path divides by 100 instead.
                sRFinyear = CInt(Mid(dt.Rows(0).Item(4).ToString, 1, 4))

                Select Case dt.Rows(0).Item(5).ToString
                    Case "Q1" : QuarterARR = 1
                    Case "Q2" : QuarterARR = 2
                    Case "Q3" : QuarterARR = 3
                    Case "Q4" : QuarterARR = 4
                End Select
            End If
            dt = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Reads only the first row of Form15GDtls, and changes nothing if that table has no rows.
    ''' iRevised is not used. PREVIOUSrrr, SFormCode and both filing dates keep their earlier
    ''' values.
    ''' </summary>
    Public Sub RETURNACKNOWLEDGEMENTNO15GH(ByVal ds As DataSet, Optional ByVal iRevised As Boolean = True)
        If ds.Tables("Form15GDtls").Rows.Count > 0 Then

            OrgTanrrr = ds.Tables("Form15GDtls").Rows(0).Item("TAN").ToString
            ' CInt raises InvalidCastException if FinancialYr is blank or not numeric.
            sRFinyear = CInt(ds.Tables("Form15GDtls").Rows(0).Item("FinancialYr").ToString)
            Select Case ds.Tables("Form15GDtls").Rows(0).Item("Quarter").ToString
                Case "Q1" : QuarterARR = 1
                Case "Q2" : QuarterARR = 2
                Case "Q3" : QuarterARR = 3
                Case "Q4" : QuarterARR = 4
            End Select

            ORIGNALrrr = ds.Tables("Form15GDtls").Rows(0).Item("AcknowledgeNumber").ToString
        End If

    End Sub

    ''' <summary>
    ''' Gives a grid one fixed palette: white rows, tinted alternating rows at RGB 253,251,251, and
    ''' row and column headers at 251,247,247. Every style shares the same selection back colour,
    ''' RGB 130,83,83.
    ''' </summary>
    Public Sub SetDgvColors(ByRef Dgv As DataGridView)
        Dim dgvAlterRowStyle As New DataGridViewCellStyle
        dgvAlterRowStyle.BackColor = Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        dgvAlterRowStyle.ForeColor = Color.Black
        dgvAlterRowStyle.SelectionBackColor = Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(83, Byte), Integer))
        dgvAlterRowStyle.SelectionForeColor = Color.White
        Dgv.AlternatingRowsDefaultCellStyle = dgvAlterRowStyle
        ' Each call builds new DataGridViewCellStyle objects, so grids styled by separate calls do
        ' not share style instances.
        Dgv.BackgroundColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))


        Dim DgvHeadStyle As New DataGridViewCellStyle
        DgvHeadStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DgvHeadStyle.BackColor = Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        DgvHeadStyle.ForeColor = Color.Black
        DgvHeadStyle.SelectionBackColor = Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(83, Byte), Integer))
        DgvHeadStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        ' Column and row headers can wrap onto several lines, while ordinary cells in defCellStyle
        ' do not wrap.
        DgvHeadStyle.WrapMode = DataGridViewTriState.True
        Dgv.ColumnHeadersDefaultCellStyle = DgvHeadStyle


        Dim defCellStyle As New DataGridViewCellStyle
        defCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        defCellStyle.BackColor = System.Drawing.SystemColors.Window
        defCellStyle.ForeColor = Color.Black
        defCellStyle.SelectionBackColor = Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(83, Byte), Integer))
        defCellStyle.SelectionForeColor = Color.White
        defCellStyle.WrapMode = DataGridViewTriState.False
        Dgv.DefaultCellStyle = defCellStyle

        Dim rowheadStyle As New DataGridViewCellStyle
        rowheadStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        rowheadStyle.BackColor = Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        rowheadStyle.ForeColor = System.Drawing.SystemColors.WindowText
        rowheadStyle.SelectionBackColor = Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(83, Byte), Integer))
        rowheadStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        rowheadStyle.WrapMode = DataGridViewTriState.True
        Dgv.RowHeadersDefaultCellStyle = rowheadStyle


        ' RowsDefaultCellStyle applies to all rows, and AlternatingRowsDefaultCellStyle takes
        ' precedence on every second row.
        Dim dgvRowStyle As New DataGridViewCellStyle
        dgvRowStyle.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        dgvRowStyle.ForeColor = Color.Black
        dgvRowStyle.SelectionBackColor = Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(83, Byte), Integer))
        dgvRowStyle.SelectionForeColor = Color.White
        Dgv.RowsDefaultCellStyle = dgvRowStyle
    End Sub

    ''' <summary>
    ''' Rebuilds DeducteeMasterTTemp as a copy of DeducteeMaster. GetDataBaseTable lists tables by
    ''' TABLE_NAME. If the scratch table is listed it is dropped, and then the list is read again.
    ''' The insert branch runs only if the table still appears after the drop; otherwise SELECT INTO
    ''' creates it with every column and row of DeducteeMaster.
    ''' </summary>
    Public Sub AddTempTableDeductee()
        Try
            Dim sCmdStr As String = ""
            Dim dtAddTable As DataTable = ClsDLDataManager.GetDataBaseTable
            If dtAddTable.Select("TABLE_NAME='DeducteeMasterTTemp'").Length > 0 Then
                ClsDLDataManager.executequery("Drop table DeducteeMasterTTemp;", True)
            End If
            dtAddTable.Dispose()
            dtAddTable = ClsDLDataManager.GetDataBaseTable
            If dtAddTable.Select("TABLE_NAME='DeducteeMasterTTemp'").Length > 0 Then
                ' NOT EXISTS here does not refer to the outer row, so it is true only when
                ' DeducteeMasterTTemp is empty. In that case every row of DeducteeMaster is
                ' inserted; otherwise nothing is inserted.
                sCmdStr = "Insert into DeducteeMasterTTemp Select *  from DeducteeMaster where DeducteeID in (Select  DeducteeID from(DeducteeMaster) where NOT EXISTS (select Distinct DeducteeID from DeducteeMasterTTemp))"
                ClsDLDataManager.executequery(sCmdStr, True)
            Else
                sCmdStr = "Select * into DeducteeMasterTTemp from DeducteeMaster "
                ClsDLDataManager.executequery(sCmdStr, True)
            End If
            dtAddTable.Dispose()
        Catch ex As Exception
            ' An error is shown twice, first the message and then the stack trace. It is not
            ' rethrown, so the caller carries on.
            ShowMessage(ex.Message, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            ShowMessage(ex.StackTrace, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Recreates two empty scratch tables with the same columns as DeducteeTransactions and
    ''' DeducteeTransactions2013. WHERE 1=2 matches no row, so SELECT INTO copies only the column
    ''' layout. Any existing copy is dropped first, so earlier contents are thrown away.
    ''' </summary>
    Public Sub AddDDTransactionTempReport()
        Try
            Dim sCmdStr As String = ""
            Dim sCmdStrATable As String = ""
            Dim dtAddTable As DataTable = ClsDLDataManager.GetDataBaseTable
            If dtAddTable.Select("TABLE_NAME='DDTransactionTempReport'").Length > 0 Then
                sCmdStrATable = " " & _
                " Drop table DDTransactionTempReport "
                ClsDLDataManager.executequery(sCmdStrATable, True)
                sCmdStr = ""
                sCmdStr = " " & _
                " Select * into DDTransactionTempReport from DeducteeTransactions Where 1=2"
                ClsDLDataManager.executequery(sCmdStr, True)
            Else
                sCmdStr = " " & _
                " Select * into DDTransactionTempReport from DeducteeTransactions Where 1=2"
                ClsDLDataManager.executequery(sCmdStr, True)
            End If

            ' The table list read at the start is reused for this check. That still holds here
            ' because the block above only touches DDTransactionTempReport.
            If dtAddTable.Select("TABLE_NAME='DDTransactionTempReport2013'").Length > 0 Then
                sCmdStrATable = " " & _
                " Drop table DDTransactionTempReport2013 "
                ClsDLDataManager.executequery(sCmdStrATable, True)
                sCmdStr = ""
                sCmdStr = " " & _
                " Select * into DDTransactionTempReport2013 from DeducteeTransactions2013 Where 1=2"
                ClsDLDataManager.executequery(sCmdStr, True)
            Else
                sCmdStr = " " & _
                " Select * into DDTransactionTempReport2013 from DeducteeTransactions2013 Where 1=2"
                ClsDLDataManager.executequery(sCmdStr, True)
            End If
            dtAddTable.Dispose()
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            ShowMessage(ex.StackTrace, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the root key that matches Hive, opens Key read-only and returns the data of ValueName.
    ''' If the key does not exist, the result stays String.Empty. Errors reach the caller only
    ''' through ErrInfo. A hive that is not listed leaves parentRootKey as Nothing, so the
    ''' OpenSubKey call fails and its message ends up in ErrInfo.
    ''' </summary>
    Public Function RegValue(ByVal Hive As Microsoft.Win32.RegistryHive, ByVal Key As String, ByVal ValueName As String, Optional ByRef ErrInfo As String = "") As String

        Dim OpenKey As RegistryKey
        Dim parentRootKey As RegistryKey = Nothing
        RegValue = String.Empty

        Select Case Hive

            Case Microsoft.Win32.RegistryHive.ClassesRoot			' 2147483648	/	&H80000000
                parentRootKey = Microsoft.Win32.Registry.ClassesRoot

            Case Microsoft.Win32.RegistryHive.CurrentConfig		' 2147483653	/	&H80000005
                parentRootKey = Microsoft.Win32.Registry.CurrentConfig

            Case Microsoft.Win32.RegistryHive.CurrentUser			' 2147483649	/	&H80000001
                parentRootKey = Microsoft.Win32.Registry.CurrentUser

            Case Microsoft.Win32.RegistryHive.LocalMachine		' 2147483650	/	&H80000002
                parentRootKey = Microsoft.Win32.Registry.LocalMachine

            Case Microsoft.Win32.RegistryHive.PerformanceData		' 2147483652	/	&H80000004
                parentRootKey = Microsoft.Win32.Registry.PerformanceData

            Case Microsoft.Win32.RegistryHive.Users				' 2147483651	/	&H80000003
                parentRootKey = Microsoft.Win32.Registry.Users

        End Select

        Try
            OpenKey = parentRootKey.OpenSubKey(Key)
            If OpenKey IsNot Nothing Then
                ' GetValue returns an Object, which is converted to String on assignment. A
                ' missing value name gives Nothing, and data that cannot be converted ends in the
                ' Catch.
                RegValue = OpenKey.GetValue(ValueName)
                OpenKey.Close()
            End If

        Catch ex As Exception
            ErrInfo = ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Opens SubKey under ParentKey for writing, creating it if it does not exist, and then sets
    ''' the value. Returns True only when every step succeeds. Any exception, such as a lack of
    ''' write access, gives False.
    ''' </summary>
    Public Function WriteValue(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByVal Value As Object) As Boolean
        Try
            Dim OpenKey As Microsoft.Win32.RegistryKey

            'First check whether a key exists with the passed name
            OpenKey = ParentKey.OpenSubKey(SubKey, True)

            'Then simply create it
            If OpenKey Is Nothing Then OpenKey = ParentKey.CreateSubKey(SubKey)

            'Write the passed value with the passed valueName
            OpenKey.SetValue(ValueName, Value)
            OpenKey.Close()

            WriteValue = True
        Catch exx As Exception
            WriteValue = False
        End Try
    End Function
    ''' <summary>
    ''' Returns True only after both registry values have been written and the application has been
    ''' asked to exit. It returns False when the format already matches, when the user answers No,
    ''' when a write fails, or when an exception is logged.
    ''' </summary>
    Public Function ChangeDtFormat() As Boolean
        ChangeDtFormat = False
        Try
            Dim SeparatorSymbol As String = vbNullString
            Dim lSeparatorSymbol As String = vbNullString

            ' &H80000001 is the value of RegistryHive.CurrentUser shown in RegValue, so both
            ' settings are read from the current user's regional settings.
            SeparatorSymbol = RegValue(&H80000001, "Control Panel\International", "sDate")
            lSeparatorSymbol = RegValue(&H80000001, "Control Panel\International", "sShortDate")

            ' Both the separator and the short date pattern must match. With Option Compare Text,
            ' 'DD/MM/YYYY' passes but 'dd-MM-yyyy' does not.
            If SeparatorSymbol <> "/" Or lSeparatorSymbol <> "dd/MM/yyyy" Then
                If ShowMessage(sProdName & " require DD/MM/YYYY format. " & vbNewLine & "Do you wish to change the Format of Date ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then

                    ' AndAlso writes sShortDate only after sDate has been written successfully.
                    If WriteValue(Registry.CurrentUser, "Control Panel\International", "sDate", "/") AndAlso WriteValue(Registry.CurrentUser, "Control Panel\International", "sShortDate", "dd/MM/yyyy") Then

                    ShowMessage("Date format has been succesfully changed, Kindly restart the application", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    ChangeDtFormat = True
                    ' Application.Exit asks all message loops to end and then returns, so this
                    ' function still returns True to its caller.
                    Windows.Forms.Application.Exit()
                    Else
                        ShowMessage("Date format could not be changed. Kindly change it to DD/MM/YYYY manually.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                End If
            Else

            End If
        Catch e As Exception
            ' Exceptions are only logged, and the function then returns False.
            Clslogger.LogInfo(e)
        End Try

    End Function

    Public Function ConvertDate(ByVal iStr As String) As DateTime
        ' For example, '05-04-2024' becomes '05/04/2024', which with a dd/MM/yyyy short date
        ' parses as 5 April 2024. Text that cannot be parsed raises FormatException to the caller.
        iStr = Replace(iStr, "-", "/")
        Dim dt As DateTime
        ' Read in the culture the start sets (en-US with the short date dd/MM/yyyy, as ChangeDtFormat
        ' has the user's settings), so the first number is the day. Dashes are first turned into slashes.
        dt = DateTime.Parse(iStr, System.Globalization.CultureInfo.CurrentCulture)

        Return dt
    End Function

    ''' <summary>
    ''' Select Case 0 has only a Case Else branch, so every call returns True.
    ''' </summary>
    Public Function Option1() As Boolean
        Select Case 0
            Case Else

                Return True
        End Select
    End Function

    ''' <summary>
    ''' Directory.CreateDirectory also creates any missing parent folders.
    ''' </summary>
    Public Sub CreateDir(ByVal sDirName As String)
        If Not System.IO.Directory.Exists(sDirName) Then
            System.IO.Directory.CreateDirectory(sDirName)
        End If
    End Sub

    ''' <summary>
    ''' Joins FirstName, MiddleName and LastName, adding a space before the middle and last names
    ''' only when they hold non-blank text. For example, 'A', '' and 'B' give 'A B'. Single quotes
    ''' in id are doubled before it goes into the SQL. A missing row gives an empty string, and any
    ''' exception returns Nothing.
    ''' </summary>
    Public Function GetDGEmployeeName(ByVal id As String) As String
        Try
            GetDGEmployeeName = ""
            GetDGEmployeeName = Convert.ToString(ClsDLDataManager.GetScalarValue("Select FirstName  + iif( len(rtrim(ltrim(MiddleName)))>0,' '  + MiddleName  , '')  +  iif( len(rtrim(ltrim(LastName)))>0,' '  + LastName  , '') from DeducteeMaster where DeducteeID='" & Replace(id, "'", "''") & "'"))
            Return GetDGEmployeeName
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Looks up Pan for one deductee within one organisation id, doubling single quotes in both
    ''' arguments. No match gives an empty string and an exception gives Nothing, so callers must
    ''' handle both results.
    ''' </summary>
    Public Function GetDGEmployeePan(ByVal id As String, ByVal orgBrabchid As String) As String
        Try
            GetDGEmployeePan = ""
            GetDGEmployeePan = Convert.ToString(ClsDLDataManager.GetScalarValue("Select Pan from DeducteeMaster where DeducteeID='" & Replace(id, "'", "''") & "'" & " and orgid='" & Replace(orgBrabchid, "'", "''") & "' "))
            Return GetDGEmployeePan
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Compares the stored BaseVersion with CurrentBaseVersion, then checks etdsliveupdate, writing
    ''' the current version wherever the stored one is lower. Only clients with iUserClient = 1
    ''' write anything. The Do loop repeats only when BaseVersion returned an empty value. It
    ''' inserts a row and reads again, and the next pass leaves through the Else branch.
    ''' </summary>
    Friend Sub OldDatabaseRemove()

        Dim fname As String
        Dim fso As Scripting.FileSystemObject
        Dim BackupPath As String
        Dim cn As OleDbConnection = Nothing
        Dim ck As String
        Dim sQuery As String
        Dim cbasever As OleDbCommand
        Try
        Do
            fname = ""
            fso = New Scripting.FileSystemObject
            BackupPath = connstr
            ' Each pass disposes the previous connection before building a new one from connstr.
            If cn IsNot Nothing Then cn.Dispose()
            cn = New OleDbConnection
            ck = ""
            cn = New OleDbConnection(BackupPath)
            If cn.State = ConnectionState.Closed Then
                cn.Open()
            End If
            sQuery = ""
            sQuery = "select BaseVersion from [BaseVersion]"
            cbasever = New OleDbCommand(sQuery, cn)

            Try
                ck = Convert.ToString(cbasever.ExecuteScalar())
            Catch ex As Exception
                ' If the query fails, for example because the table is missing, the version counts
                ' as 0. For a client this leads to the UPDATE below rather than the INSERT.
                ck = "0"
            End Try

            If iUserClient = 1 Then
                If ck = "" Then
                    ClsDLDataManager.executequery("INSERT INTO BaseVersion(BaseVersion,[Desc],CurVer) VALUES('" & CurrentBaseVersion & "', 'As on 15 Feb, 2026', '" & CurrentBaseVersion & "')", True)
                Else
                    If Convert.ToDouble(ck) < CurrentBaseVersion Then
                        ck = CurrentBaseVersion
                        ClsDLDataManager.executequery("UPDATE BaseVersion SET BaseVersion='" & CurrentBaseVersion & "', [Desc]='As on 15 Feb, 2026', CurVer='" & CurrentBaseVersion & "'", True)
                    End If
                    Exit Do
                End If
            Else
                Exit Do
            End If
        Loop

        ' check Liveupdate
        If cn.State = ConnectionState.Closed Then
            cn.Open()
        End If
        ' Uses the same connection. MAX over an empty table returns DBNull, which Convert.ToString
        ' turns into an empty string.
        sQuery = "SELECT MAX(LiveUpdateNo) FROM etdsliveupdate"
        Dim cLiveVer As New OleDbCommand(sQuery, cn)

        Try
            ck = Convert.ToString(cLiveVer.ExecuteScalar())
        Catch ex As Exception
            ck = ""
        End Try

        If iUserClient = 1 Then
            ' A live-update row is added only when an existing maximum is lower than
            ' CurrentBaseVersion. An empty table or a failed query writes nothing.
            If ck <> "" AndAlso Convert.ToDouble(ck) < CurrentBaseVersion Then
                ClsDLDataManager.executequery("INSERT INTO [etdsLiveUpdate] values('" & CurrentBaseVersion & "', 'As on Feb 15, 2026', '15/02/2026')", True)
            End If
        End If
        cLiveVer.Dispose()

        Finally
        If cn IsNot Nothing Then
        cn.Close()
        cn.Dispose()
        End If
        End Try

        If ck = "2013" AndAlso fname <> "" Then
            File.Delete(fname)
        End If

        fname = ""

    End Sub
    ''' <summary>
    ''' Sets the current user's .jar association to the jarfile ProgID. It deletes the UserChoice
    ''' subkey, which would take priority, and writes the default and Progid values. Every registry
    ''' failure is ignored, and the converter jar in the application folder is then started.
    ''' </summary>
    Public Sub NsdlConverter()
        Dim offine_pdf_converter_proces As New Process
        Dim ext As String = String.Empty
        Try
            Dim registryKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser
            registryKey = registryKey.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\.jar", True)
            If registryKey IsNot Nothing Then
                Try
                    ' DeleteSubKey throws when UserChoice is missing or cannot be removed. That
                    ' error is swallowed so the values below are still written.
                    registryKey.DeleteSubKey("UserChoice")
                Catch ex As Exception
                End Try

                ext = Convert.ToString(registryKey.GetValue(String.Empty))
                registryKey.SetValue("", "jarfile", RegistryValueKind.String)
                registryKey.SetValue("Progid", "jarfile", RegistryValueKind.String)
            End If
        Catch
        End Try
        Dim startInfo As New ProcessStartInfo
        Dim proc As New Process
        proc.StartInfo.FileName = Path.Combine(My.Application.Info.DirectoryPath, "TRACES-PDF-CONVERTERV2.1L.jar")
        proc.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
        proc.StartInfo.Arguments = """C:\"" ""D:\"""

        proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        ' UseShellExecute is True by default in .NET Framework, so the .jar is opened through the
        ' association set above. Start returns without waiting for the process.
        proc.Start()

    End Sub

    ''' <summary>
    ''' Brings two tables up to the layout this code expects. FDInterestUserData is created with
    ''' ItemID as its primary key, or, if it already exists, given IsSeniorCitizen and FDRNum.
    ''' FDIChallanAnnexureDetails is created if missing, and its primary key index is dropped on
    ''' every call. Each table has its own Try, so a failure on one is logged and the other still
    ''' runs.
    ''' </summary>
    Friend Sub CreateNewTable2020()
        Dim dtAlter As New DataTable
        Dim sCmdStr As String = ""
        Dim failedTable As String = String.Empty
        Try


            dtAlter = DataAccessLayer.ClsDLDataManager.GetDataBaseTable
            Try
                ' Both tables are checked against the single table list read above.
                If Not dtAlter.Select("TABLE_NAME='FDInterestUserData'").Length > 0 Then
                    sCmdStr = "CREATE TABLE FDInterestUserData(ItemID varchar(50) NOT NULL, DeducteeID varchar(50), GLHeadID nvarchar(20), CustomerNum varchar(100), Name varchar(100), PAN varchar(15), EffectiveDate DateTime, FDPeriod nvarchar(10), MaturityDate DateTime, Address varchar(150), ROI varchar(5), FDAmount nvarchar(20), MaturityValue nvarchar(20), EmailID varchar(150), ModOfInterest varchar(50), InterestPayablePeriod nvarchar(20), InterestPaid nvarchar(20), Status varchar(50), IsTDSApplicable smallint, IsResident smallint, ChallanAttachedID varchar(50), RecptType Nvarchar(20), OrgID varchar(50), CreatedBy varchar(50), CreatedDate DateTime, UpdatedBy varchar(50), UpdatedDate DateTime, IsSeniorCitizen smallint)"
                    DataAccessLayer.ClsDLDataManager.executequery(sCmdStr, True)

                    ' The primary key is added in a separate statement after CREATE TABLE.
                    sCmdStr = "Alter Table FDInterestUserData ADD PRIMARY KEY (ItemID)"
                    DataAccessLayer.ClsDLDataManager.executequery(sCmdStr, True)

                Else
                    Dim dtAlterExists As New DataTable
                    ' Only the column names of this result are checked.
                    dtAlterExists = DataAccessLayer.ClsDLDataManager.getTable("SELECT TOP 1 * FROM FDInterestUserData", True, False)
                    If Not dtAlterExists.Columns.Contains("IsSeniorCitizen") Then
                        sCmdStr = "ALTER TABLE FDInterestUserData ADD COLUMN IsSeniorCitizen smallint"
                        DataAccessLayer.ClsDLDataManager.executequery(sCmdStr, True)
                    End If
                    ' Both steps run only when FDRNum is missing: EmailID is dropped and then
                    ' FDRNum is added. If the DROP raises an error, the Catch ends this block and
                    ' FDRNum is not added.
                    If Not dtAlterExists.Columns.Contains("FDRNum") Then
                        sCmdStr = "ALTER TABLE FDInterestUserData DROP COLUMN EmailID"
                        DataAccessLayer.ClsDLDataManager.executequery(sCmdStr, True)

                        sCmdStr = "ALTER TABLE FDInterestUserData ADD FDRNum varchar(125)"
                        DataAccessLayer.ClsDLDataManager.executequery(sCmdStr, True)
                    End If
                    dtAlterExists.Dispose()
                End If
            Catch ex As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table FDInterestUserData")
            End Try

            Try
                If Not dtAlter.Select("TABLE_NAME='FDIChallanAnnexureDetails'").Length > 0 Then
                    sCmdStr = "CREATE TABLE FDIChallanAnnexureDetails(ChallanAttachedID varchar(50), ChallanID varchar(50), TransactionID varchar(50), OrgID varchar(50), FinYear smallint, Quarter varchar(10))"
                    DataAccessLayer.ClsDLDataManager.executequery(sCmdStr, True)
                End If

                'Execute whole time below code
                Dim dtKeys As New DataTable
                ' Drops whatever primary key index GetPrimaryKeys reports, on every call, even
                ' when the table was just created.
                Dim PrimaryKey = GetPrimaryKeys("FDIChallanAnnexureDetails")
                If PrimaryKey <> "" Then
                    sCmdStr = "DROP INDEX " & PrimaryKey & " ON FDIChallanAnnexureDetails"
                    DataAccessLayer.ClsDLDataManager.executequery(sCmdStr, True)
                End If

            Catch ex As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table FDIChallanAnnexureDetails")
            End Try


            dtAlter.Dispose()
        Catch ex As Exception
            ' The outer Catch handles failures outside the two inner blocks, mainly reading the
            ' table list. It logs the failure and disposes that list.
            Clslogger.LogInfo("Error in CreateNewTable2020 " & failedTable & " function in form load ")
            Clslogger.LogInfo(ex.Message)
            Clslogger.LogInfo(ex.StackTrace)
            sCmdStr = ""
            dtAlter.Dispose()
        End Try
    End Sub

End Module
