' Reads caret-separated text files in which field 1 of each line names its record type, and turns
' the lines of one requested type into DataTables or a DataSet. CheckSelectedFile compares the
' first BH line with the chosen organisation, year and quarter. CompareDataWithFVU keeps a fixed
' set of fields for each record type and returns one table. ImportDataToDSThroughFVU keeps the
' leading fields whole and wraps the table in a DataSet. In both parsers the first matching line
' creates the unnamed columns and every later line fills a row by position. The parsers also write
' shared state (DeducteeCode, _FVU_Version, the ch and DD arrays), and FillDataWhileImporting
' writes single values into the organisation tables of the shared DatasetFVU.
Imports DataAccessLayer.modGlobal
Imports DataAccessLayer.modFVU
Imports DataAccessLayer.modForm27AReceived
Imports Newtonsoft.Json
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography

Partial Public Class ClsDLImportFvu

    ''' <summary>
    ''' Only the first BH line in the file decides the result. A match returns True, and a mismatch
    ''' returns False without looking at any later BH line. A file with no BH line leaves the
    ''' function at its default of False.
    ''' </summary>
    Public Function CheckSelectedFile(ByVal ImportfilePath As String, ByVal OrgTan As String, ByVal Finyear As String, ByVal Quarter As String) As Boolean
        Dim objReader As StreamReader
        Dim IpFileLine As String = ""
        ' The reader is opened before the Try, so a missing or locked file raises straight to the
        ' caller and the Finally never runs.
        objReader = New StreamReader(ImportfilePath)
        Try
        ' The caller passes the bare quarter number, for example "3", which becomes "Q3" to match
        ' the text stored in field 17.
        Quarter = "Q" & Quarter
        Do While Not objReader.EndOfStream
            IpFileLine = objReader.ReadLine()
            If Len(IpFileLine) > 0 AndAlso Not IsNothing(IpFileLine) Then
                ' Field 1 is the record type, so a non-empty line needs at least two
                ' caret-separated fields before it can be tested.
                Dim vtArray() As String = IpFileLine.Split("^"c)
                If vtArray(1) = "BH" Then
                    ' And does not short-circuit, so all three tests run. Field 16 must have at
                    ' least four characters or Substring raises. For example, Finyear "2023"
                    ' matches a field 16 value of "202324" by its first four characters.
                    If vtArray(12) = OrgTan And vtArray(16).Substring(0, 4) = Finyear And vtArray(17) = Quarter Then
                        CheckSelectedFile = True
                        Exit Do
                    End If
                    ' Reached when the BH line does not match; the loop stops here so later lines
                    ' are never read.
                    CheckSelectedFile = False
                    Exit Do
                End If
            End If
        Loop
        Finally
            ' Closes the reader on both the True and False exits and also when an exception leaves
            ' the loop.
            objReader.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns one DataTable built from the lines whose record type equals HeaderType. It returns
    ''' Nothing when the file does not exist, when no line matches, or when any exception is raised.
    ''' For BH only the first header line is returned. For the other types the table collects every
    ''' matching line in file order.
    ''' </summary>
    Public Function CompareDataWithFVU(ByVal Importfilepath As String, ByVal Dt As DataTable, ByVal HeaderType As String, ByVal RowId As Int32, Optional challanNumber As String = "") As DataTable
        CompareDataWithFVU = Nothing
        Dim objReader As StreamReader = Nothing
        Dim IpFilehavetoparse As Boolean = False
        Dim DeducteeCode_ExcelRow As Date
        Dim IsCharges = True
        Dim dt_CD As New DataTable
        Dim dt_DD As New DataTable
        Dim dt_SD As New DataTable
        Dim dt_D16 As New DataTable
        Dim dt_94P As New DataTable
        Dim Checktype As String = ""
        Dim DD_Count As Integer = 0
        Try
            ' Sets the shared DeducteeCode to 1 at the start of every call.
            DeducteeCode = 0
            DeducteeCode = DeducteeCode + 1
            Dim IpFileLine, tall, pdrawdown As String
            Dim vtArray() As String
            tall = ""
            pdrawdown = ""
            ' With no file the loop never runs and the result stays Nothing from the first
            ' assignment.
            If File.Exists(Importfilepath) Then
                objReader = New StreamReader(Importfilepath)
                Do While Not objReader.EndOfStream
                    IpFileLine = objReader.ReadLine()
                    ' Inside the EndOfStream loop ReadLine always returns a string, so the Else
                    ' exit acts only as a guard.
                    If Len(IpFileLine) > 0 Or Not IsNothing(IpFileLine) Then
                        vtArray = IpFileLine.Split("^"c)
                        ' Checktype is taken from field 31 of a BH line before the type filter
                        ' runs. A CD line can only use it if a BH line came earlier in the file.
                        If Trim(vtArray(1)) = "BH" Then
                            Checktype = vtArray(31)
                        End If
                        ' Lines of any other record type are skipped here, so everything below
                        ' sees only lines of the requested type.
                        If Not (Trim(vtArray(1)) = Trim(HeaderType)) Then
                            Continue Do
                        End If
                    Else
                        Exit Do
                    End If

                    ' Runs only for lines that passed the type filter. Any such line with "FH"
                    ' after its first character and exactly 16 fields sets the shared
                    ' _FVU_Version.
                    If IpFileLine.IndexOf("FH") > 0 Then
                        If vtArray.Length = 16 Then
                            _FVU_Version = "2.126"
                        End If
                    End If

                    Select Case vtArray(1)
                        Case "BH"
                            If HeaderType = "BH" Then
                                ' A fresh table has no columns, so this test always passes on the
                                ' first BH line. The Exit Do below then stops the read, so only
                                ' that one line is used.
                                If dt_CD.Columns.Count < vtArray.Length Then
                                    Dim coldatatype(26) As String
                                    dt_CD.Columns.Clear()
                                    Dim m As Integer = 0
                                    For i = 0 To vtArray.Length - 1
                                        Dim col1 As New DataColumn
                                        ' Selects 27 field positions: 14, 18 to 29, 31 to 41 and
                                        ' 43 to 45. This matches the 27 slots of coldatatype.
                                        ' Index 31 is listed twice but the loop visits it once, so
                                        ' it fills one column.
                                        If (i = 14 Or i = 18 Or i = 19 Or i = 20 Or i = 21 Or i = 22 Or i = 23 Or i = 24 Or i = 25 Or i = 26 Or i = 27 _
                                        Or i = 28 Or i = 29 Or i = 31 Or i = 31 Or i = 32 Or i = 33 Or i = 34 Or i = 35 Or i = 36 Or i = 37 Or i = 38 _
                                            Or i = 39 Or i = 40 Or i = 41 Or i = 43 Or i = 44 Or i = 45) Then
                                            dt_CD.Columns.Add(col1)
                                            If i = 25 Then
                                                ' Fields 25 and 39 must be numeric, because CInt
                                                ' raises on other text. That exception ends the call
                                                ' with Nothing. The converted number goes through
                                                ' stt.GetSysCode before it is stored.
                                                coldatatype(m) = stt.GetSysCode(CInt(vtArray(25)))
                                            ElseIf i = 39 Then
                                                coldatatype(m) = stt.GetSysCode(CInt(vtArray(39)))
                                            Else
                                                coldatatype(m) = vtArray(i)
                                            End If
                                            m = m + 1
                                        End If
                                    Next
                                    ' Rows.Add assigns the array by position, so the order of the
                                    ' selected indices is the column order.
                                    dt_CD.Rows.Add(coldatatype)
                                End If
                                CompareDataWithFVU = dt_CD
                                Exit Do
                            End If
                        Case "CD"
                            If HeaderType = "CD" Then
                                ' Eleven slots hold field 11 or 13, then fields 15, 17, 20 to 25,
                                ' 35 and 38, in that order. Field 3 is kept out of the row.
                                Dim Row_Data(10) As String
                                ' The first CD line creates the columns. Later lines take the Else
                                ' branch and reuse them.
                                If dt_CD.Columns.Count < 1 Then
                                    dt_CD.Columns.Clear()
                                    Dim m As Integer = 0
                                    ' And binds tighter than Or, so field 11 is used when
                                    ' Checktype is neither "A" nor "S", or when field 36 is "N".
                                    ' Otherwise field 13 is used. For example, Checktype "A" with
                                    ' field 36 "Y" picks field 13, but with field 36 "N" it picks
                                    ' field 11. Or does not short-circuit, so field 36 must exist
                                    ' on every CD line.
                                    If Checktype <> "A" And Checktype <> "S" Or vtArray(36).ToString = "N" Then
                                        For i = 0 To vtArray.Length - 1
                                            Dim col1 As New DataColumn()
                                            If (i = 3 Or i = 11 Or i = 15 Or i = 17 Or i = 20 Or i = 21 Or i = 22 Or i = 23 Or i = 24 Or i = 25 Or i = 35 Or i = 38) Then
                                                If i = 3 Then
                                                    ' Field 3 of each CD line is appended to the shared
                                                    ' ch array. DD_Count rises by one per line, so the
                                                    ' first line fills ch(0), the second ch(1), and so
                                                    ' on.
                                                    ReDim Preserve ch(DD_Count)
                                                    ch(DD_Count) = vtArray(i)
                                                    DD_Count = DD_Count + 1
                                                Else
                                                    dt_CD.Columns.Add(col1)
                                                    If i = 17 Then
                                                        ' Field 17 is eight digits that become a slashed
                                                        ' date, for example "01042023" becomes "01/04/2023".
                                                        ' CDate parses it with the current culture, and the
                                                        ' Date is stored back in the String array in that
                                                        ' culture's format.
                                                        Row_Data(m) = CDate(vtArray(i).Insert(2, "/").Insert(5, "/"))
                                                    Else
                                                        Row_Data(m) = vtArray(i)
                                                    End If
                                                    m = m + 1
                                                End If
                                            End If
                                        Next
                                    Else
                                        For i = 0 To vtArray.Length - 1
                                            Dim col1 As New DataColumn()
                                            If (i = 3 Or i = 13 Or i = 15 Or i = 17 Or i = 20 Or i = 21 Or i = 22 Or i = 23 Or i = 24 Or i = 25 Or i = 35 Or i = 38) Then
                                                If i = 3 Then
                                                    ReDim Preserve ch(DD_Count)
                                                    ch(DD_Count) = vtArray(i)
                                                    DD_Count = DD_Count + 1
                                                Else
                                                    dt_CD.Columns.Add(col1)
                                                    If i = 17 Then
                                                        Row_Data(m) = CDate(vtArray(i).Insert(2, "/").Insert(5, "/"))
                                                    Else
                                                        Row_Data(m) = vtArray(i)
                                                    End If
                                                    m = m + 1
                                                End If
                                            End If
                                        Next
                                    End If
                                    dt_CD.Rows.Add(Row_Data)
                                    ' The result is reassigned after every row, so whenever the
                                    ' loop ends it points at the table holding all rows read so
                                    ' far.
                                    CompareDataWithFVU = Nothing
                                    CompareDataWithFVU = dt_CD
                                    Continue Do
                                Else
                                    ' Later CD rows choose field 11 or 13 by the same test as the
                                    ' first row, read on their own field 36. The column count was
                                    ' fixed by the first row.
                                    Dim P = 0
                                    For i = 0 To vtArray.Length - 1
                                        If (i = 3 Or i = If(Checktype <> "A" And Checktype <> "S" Or vtArray(36).ToString = "N", 11, 13) Or i = 15 Or i = 17 Or i = 20 Or i = 21 Or i = 22 Or i = 23 Or i = 24 Or i = 25 Or i = 35 Or i = 38) Then
                                            If i = 3 Then
                                                ReDim Preserve ch(DD_Count)
                                                ch(DD_Count) = vtArray(i)
                                                DD_Count = DD_Count + 1
                                            Else
                                                If i = 17 Then
                                                    Row_Data(P) = CDate(vtArray(i).Insert(2, "/").Insert(5, "/"))
                                                Else
                                                    Row_Data(P) = vtArray(i)
                                                End If
                                                P = P + 1
                                            End If
                                        End If
                                    Next
                                    ' Row_Data has exactly eleven entries, the column count fixed
                                    ' by the first CD line, so every column is filled by position.
                                    dt_CD.Rows.Add(Row_Data)
                                    CompareDataWithFVU = Nothing
                                    CompareDataWithFVU = dt_CD
                                    Continue Do
                                End If
                            End If
                        Case "DD"
                            If HeaderType = "DD" Then
                                ' Thirteen slots: ten copied fields in slots 0 to 9, then the
                                ' values of fields 4, 3 and 27 in slots 10 to 12.
                                Dim Row_Data(12) As String
                                If dt_DD.Columns.Count < 1 Then
                                    dt_DD.Columns.Clear()
                                    Dim m As Integer
                                    Dim dedcount As Integer = 0
                                    Dim Deductee_code = ""
                                    For i = 0 To vtArray.Length - 1

                                        Dim col1 As New DataColumn()
                                        ' Fields 3, 4 and 27 go into variables. The other ten
                                        ' listed fields (9, 12 to 15, 21 to 23, 29 and 32) each
                                        ' become a column.
                                        If (i = 3 Or i = 9 Or i = 12 Or i = 13 Or i = 14 Or i = 15 Or i = 21 Or i = 22 Or i = 23 Or i = 29 Or i = 32 Or i = 4 Or i = 27) Then
                                            If i = 3 Then
                                                ' The shared DD array is resized to index DD_Count,
                                                ' and field 3 is stored there. DD_Count then becomes
                                                ' the integer value of field 3, so the next line's
                                                ' index is the previous line's field 3. For example,
                                                ' field 3 values 1, 2, 3 fill DD(0), DD(1), DD(2).
                                                ReDim Preserve DD(DD_Count)
                                                DD(DD_Count) = vtArray(i)
                                                ' CType raises on non-numeric text, which ends the
                                                ' call with Nothing.
                                                DD_Count = CType(vtArray(i), Integer)
                                            ElseIf i = 4 Then
                                                dedcount = CInt(vtArray(i))
                                            ElseIf i = 27 Then
                                                Deductee_code = vtArray(i)
                                            Else
                                                dt_DD.Columns.Add(col1)
                                                If i = 22 Or i = 23 Then
                                                    ' Fields 22 and 23 are converted only when longer
                                                    ' than five characters. A shorter value leaves its
                                                    ' slot as Nothing, and the fresh Row_Data of each
                                                    ' line keeps slots from carrying over.
                                                    If (Len(vtArray(i))) > 5 Then Row_Data(m) = CDate(vtArray(i).Insert(2, "/").Insert(5, "/"))

                                                Else
                                                    Row_Data(m) = vtArray(i)
                                                End If
                                                m = m + 1
                                            End If
                                        End If
                                    Next
                                    ' Three more columns are added after the field columns. They
                                    ' hold field 4 as a count, DD_Count (field 3 of this line as
                                    ' an integer) and field 27, matching slots 10, 11 and 12.
                                    Dim col_dd1 As New DataColumn()
                                    dt_DD.Columns.Add(col_dd1)
                                    Row_Data(10) = CStr(dedcount)
                                    Dim col_dd2 As New DataColumn()
                                    dt_DD.Columns.Add(col_dd2)
                                    ' DD_Count is an Integer and is converted to its decimal text
                                    ' when stored in the String array.
                                    Row_Data(11) = DD_Count
                                    Dim col_dd3 As New DataColumn()
                                    dt_DD.Columns.Add(col_dd3)
                                    Row_Data(12) = Deductee_code
                                    dt_DD.Rows.Add(Row_Data)
                                    CompareDataWithFVU = Nothing
                                    CompareDataWithFVU = dt_DD
                                    Continue Do
                                Else
                                    ' Later DD lines refill the same thirteen positions. Field 3
                                    ' again drives DD and DD_Count, so slot 11 always shows this
                                    ' line's own field 3.
                                    Dim dedcount As Integer = 0
                                    Dim Deductee_code As String = ""
                                    Dim n = 0
                                    For i = 0 To vtArray.Length - 1

                                        If (i = 3 Or i = 9 Or i = 12 Or i = 13 Or i = 14 Or i = 15 Or i = 21 Or i = 22 Or i = 23 Or i = 29 Or i = 32 Or i = 4 Or i = 27) Then
                                            If i = 3 Then
                                                ReDim Preserve DD(DD_Count)
                                                DD(DD_Count) = vtArray(i)
                                                DD_Count = CType(vtArray(i), Integer)
                                            ElseIf i = 4 Then
                                                dedcount = CType(vtArray(i), Integer)
                                            ElseIf i = 27 Then
                                                Deductee_code = vtArray(i)
                                            Else
                                                If i = 22 Or i = 23 Then
                                                    If (Len(vtArray(i))) > 5 Then Row_Data(n) = CDate(vtArray(i).Insert(2, "/").Insert(5, "/"))

                                                Else
                                                    Row_Data(n) = vtArray(i)
                                                End If
                                                n = n + 1
                                            End If
                                        End If
                                    Next
                                    Row_Data(10) = CStr(dedcount)
                                    Row_Data(11) = DD_Count
                                    Row_Data(12) = Deductee_code
                                    dt_DD.Rows.Add(Row_Data)
                                    CompareDataWithFVU = Nothing
                                    CompareDataWithFVU = dt_DD
                                    Continue Do
                                End If
                            End If
                        Case "SD"
                            If HeaderType = "SD" Then
                                ' Seventeen slots for fields 6, 8, 12, 15 to 18, 21 to 29 and 33,
                                ' copied as text without date conversion.
                                Dim Row_Data(16) As String
                                If dt_SD.Columns.Count < 1 Then
                                    dt_SD.Columns.Clear()
                                    Dim m As Integer
                                    For i = 0 To vtArray.Length - 1
                                        Dim col1 As New DataColumn()
                                        If (i = 6 Or i = 8 Or i = 12 Or i = 15 Or i = 16 Or i = 17 Or i = 18 Or i = 21 Or i = 22 Or i = 23 Or i = 24 Or i = 25 Or i = 26 Or i = 27 Or i = 28 Or i = 29 Or i = 33) Then
                                            dt_SD.Columns.Add(col1)
                                            Row_Data(m) = vtArray(i)
                                            m = m + 1
                                        End If
                                    Next
                                    dt_SD.Rows.Add(Row_Data)
                                    CompareDataWithFVU = Nothing
                                    CompareDataWithFVU = dt_SD
                                    Continue Do
                                Else
                                    ' Later SD lines fill the columns created by the first SD
                                    ' line, in the same index order.
                                    Dim P = 0
                                    For i = 0 To vtArray.Length - 1
                                        If (i = 6 Or i = 8 Or i = 12 Or i = 15 Or i = 16 Or i = 17 Or i = 18 Or i = 21 Or i = 22 Or i = 23 Or i = 24 Or i = 25 Or i = 26 Or i = 27 Or i = 28 Or i = 29 Or i = 33) Then
                                            Row_Data(P) = vtArray(i)
                                            P = P + 1
                                        End If
                                    Next
                                    dt_SD.Rows.Add(Row_Data)
                                    CompareDataWithFVU = Nothing
                                    CompareDataWithFVU = dt_SD
                                    Continue Do
                                End If
                            End If
                        ' A P16 line reaches this Case only when HeaderType is "P16", and then the
                        ' inner test fails. As a result, only S16 lines add rows.
                        Case "S16", "P16"
                            If HeaderType = "S16" Then
                                ' One slot: only field 6 of each line is kept, giving a one-column
                                ' table with one row per line.
                                Dim Row_Data(0) As String
                                If dt_D16.Columns.Count < 1 Then
                                    dt_D16.Columns.Clear()
                                    Dim m As Integer
                                    For i = 0 To vtArray.Length - 1
                                        Dim col1 As New DataColumn()
                                        If i = 6 Then
                                            dt_D16.Columns.Add(col1)
                                            Row_Data(m) = vtArray(i)
                                            m = m + 1
                                        End If
                                    Next
                                    dt_D16.Rows.Add(Row_Data)
                                    CompareDataWithFVU = Nothing
                                    CompareDataWithFVU = dt_D16
                                    Continue Do
                                Else
                                    ' Later S16 lines add one more row holding their field 6.
                                    Dim P As Integer = 0
                                    For i = 0 To vtArray.Length - 1
                                        If i = 6 Then
                                            Row_Data(P) = vtArray(i)
                                            P = P + 1
                                        End If
                                    Next
                                    dt_D16.Rows.Add(Row_Data)
                                    CompareDataWithFVU = Nothing
                                    CompareDataWithFVU = dt_D16
                                    Continue Do
                                End If
                            End If
                        ' Has the same shape as the S16 branch: one column taken from field 6, one
                        ' row per 94P line.
                        Case "94P"
                            If HeaderType = "94P" Then
                                Dim Row_Data(0) As String
                                If dt_94P.Columns.Count < 1 Then
                                    dt_94P.Columns.Clear()
                                    Dim m As Integer
                                    For i = 0 To vtArray.Length - 1
                                        Dim col1 As New DataColumn()
                                        If i = 6 Then
                                            dt_94P.Columns.Add(col1)
                                            Row_Data(m) = vtArray(i)
                                            m = m + 1
                                        End If
                                    Next
                                    dt_94P.Rows.Add(Row_Data)
                                    CompareDataWithFVU = Nothing
                                    CompareDataWithFVU = dt_94P
                                    Continue Do
                                Else
                                    Dim P As Integer = 0
                                    For i = 0 To vtArray.Length - 1
                                        If i = 6 Then
                                            Row_Data(P) = vtArray(i)
                                            P = P + 1
                                        End If
                                    Next
                                    dt_94P.Rows.Add(Row_Data)
                                    CompareDataWithFVU = Nothing
                                    CompareDataWithFVU = dt_94P
                                    Continue Do
                                End If
                            End If
                        ' Record types without a branch add nothing; the loop simply reads the
                        ' next line.
                        Case Else

                    End Select
                Loop
            End If

        Catch ex As Exception
            ' Any exception, such as a short line, a bad date or a non-numeric field, is logged.
            ' The rows gathered so far are discarded and the result becomes Nothing.
            clsloggerDAL.getErrorMsg(ex)
            CompareDataWithFVU = Nothing
        Finally
            ' The reader stays Nothing when the file is missing, so it is closed only if it was
            ' opened.
            If objReader IsNot Nothing Then objReader.Close()
        End Try
    End Function

    ''' <summary>
    ''' Builds a DataSet holding one table of whole records for HeaderType. CD lines keep fields 0
    ''' to 38 and DD and SD lines keep fields 0 to 32. The table is added only after the whole file
    ''' has been read and only if it has rows. Any other HeaderType, a missing file or an exception
    ''' returns an empty DataSet.
    ''' </summary>
    Public Function ImportDataToDSThroughFVU(ByVal Importfilepath As String, ByVal Dt As DataTable, ByVal HeaderType As String, ByVal RowId As Int32, Optional challanNumber As String = "") As DataSet
        ImportDataToDSThroughFVU = New DataSet
        Dim objReader As StreamReader = Nothing
        Dim IpFilehavetoparse As Boolean = False
        Dim IsCharges = True
        Dim dt_CD As New DataTable
        Dim dt_D16 As New DataTable
        Dim dt_DD As New DataTable
        Dim dt_SD As New DataTable
        Dim count94P As Integer = 0
        Try
            ' Sets the shared DeducteeCode to 1 at the start of every call, as CompareDataWithFVU
            ' does.
            DeducteeCode = 0
            DeducteeCode = DeducteeCode + 1
            Dim IpFileLine, tall, pdrawdown As String
            Dim vtArray() As String
            tall = ""
            pdrawdown = ""
            If File.Exists(Importfilepath) Then
                objReader = New StreamReader(Importfilepath)
                ' The loop has no condition. It ends only through the Else branch below, when
                ' ReadLine returns Nothing at the end of the file.
                Do
                    IpFileLine = objReader.ReadLine()

                    ' At end of file IpFileLine is Nothing, so Len gives 0 and IsNothing is True,
                    ' which sends control to the Else branch.
                    If Len(IpFileLine) > 0 Or Not IsNothing(IpFileLine) Then
                        vtArray = IpFileLine.Split("^"c)
                        If Not (Trim(vtArray(1)) = Trim(HeaderType)) Then
                            Continue Do
                        End If
                    Else
                        ' The type filter means at most one of the three tables can have rows, so
                        ' the DataSet ends with zero or one table. SD is checked like the others
                        ' but does not add to tablescount.
                        Dim tablescount As Integer = 0
                        If Not IsNothing(dt_CD) Then
                            If dt_CD.Rows.Count > 0 Then
                                ImportDataToDSThroughFVU.Tables.Add(dt_CD)
                                tablescount = tablescount + 1
                            End If
                        End If
                        If Not IsNothing(dt_DD) Then
                            If dt_DD.Rows.Count > 0 Then
                                ImportDataToDSThroughFVU.Tables.Add(dt_DD)
                                tablescount = tablescount + 1
                            End If
                        End If

                        If Not IsNothing(dt_SD) Then
                            If dt_SD.Rows.Count > 0 Then
                                ImportDataToDSThroughFVU.Tables.Add(dt_SD)
                            End If
                        End If
                        Exit Do
                    End If

                    ' Reached only for lines of the requested type, with the same FH and 16-field
                    ' test as in CompareDataWithFVU.
                    If IpFileLine.IndexOf("FH") > 0 Then
                        If vtArray.Length = 16 Then
                            _FVU_Version = "2.126"
                        End If
                    End If
                    Select Case vtArray(1)
                        Case "CD"
                            If HeaderType = "CD" Then
                                ' Thirty-nine slots cover fields 0 to 38. Extra fields are
                                ' ignored. Every CD line needs at least 39 fields, because
                                ' Rows.Add rejects an array longer than the table's column count.
                                Dim Row_Data(38) As String

                                If dt_CD.Columns.Count < 1 Then
                                    dt_CD.Columns.Clear()
                                    Dim m As Integer = 0
                                    For i = 0 To vtArray.Length - 1
                                        Dim col1 As New DataColumn()
                                        ' The list is every index from 0 to 38, so the test is the
                                        ' same as i <= 38.
                                        If (i = 0 Or i = 1 Or i = 2 Or i = 3 Or i = 4 Or i = 5 Or i = 6 Or i = 7 Or i = 8 Or i = 9 Or i = 10 Or i = 11 Or i = 12 Or i = 13 Or i = 14 Or i = 15 Or i = 16 Or i = 17 Or i = 18 Or i = 19 Or i = 20 Or i = 21 Or i = 22 Or i = 23 Or i = 24 Or i = 25 Or i = 26 Or i = 27 Or i = 28 Or i = 29 Or i = 30 Or i = 31 Or i = 32 Or i = 33 Or i = 34 Or i = 35 Or i = 36 Or i = 37 Or i = 38) Then
                                            dt_CD.Columns.Add(col1)
                                            If i = 17 Then
                                                ' Field 17 gets the same slash insertion and
                                                ' culture-based CDate as in CompareDataWithFVU, for
                                                ' example "01042023" becomes "01/04/2023".
                                                Row_Data(m) = CDate(vtArray(i).Insert(2, "/").Insert(5, "/"))
                                            Else
                                                Row_Data(m) = vtArray(i)
                                            End If
                                            m = m + 1
                                        End If
                                    Next
                                    dt_CD.Rows.Add(Row_Data)
                                    Continue Do
                                Else
                                    Dim P = 0
                                    ' Later CD lines reuse the 39 columns and fill them in index
                                    ' order.
                                    For i = 0 To vtArray.Length - 1
                                        If (i = 0 Or i = 1 Or i = 2 Or i = 3 Or i = 4 Or i = 5 Or i = 6 Or i = 7 Or i = 8 Or i = 9 Or i = 10 Or i = 11 Or i = 12 Or i = 13 Or i = 14 Or i = 15 Or i = 16 Or i = 17 Or i = 18 Or i = 19 Or i = 20 Or i = 21 Or i = 22 Or i = 23 Or i = 24 Or i = 25 Or i = 26 Or i = 27 Or i = 28 Or i = 29 Or i = 30 Or i = 31 Or i = 32 Or i = 33 Or i = 34 Or i = 35 Or i = 36 Or i = 37 Or i = 38) Then
                                            If i = 17 Then
                                                Row_Data(P) = CDate(vtArray(i).Insert(2, "/").Insert(5, "/"))
                                            Else
                                                Row_Data(P) = vtArray(i)
                                            End If
                                            P = P + 1
                                        End If
                                    Next
                                    dt_CD.Rows.Add(Row_Data)
                                    Continue Do
                                End If
                            End If
                        Case "DD"
                            If HeaderType = "DD" Then
                                ' Thirty-three slots cover fields 0 to 32, so every DD line needs
                                ' at least 33 fields for Rows.Add to accept the array.
                                Dim Row_Data(32) As String
                                If dt_DD.Columns.Count < 1 Then
                                    dt_DD.Columns.Clear()
                                    Dim m As Integer
                                    For i = 0 To vtArray.Length - 1
                                        Dim col1 As New DataColumn()
                                        If (i = 0 Or i = 1 Or i = 2 Or i = 3 Or i = 4 Or i = 5 Or i = 6 Or i = 7 Or i = 8 Or i = 9 Or i = 10 Or i = 11 Or i = 12 Or i = 13 Or i = 14 Or i = 15 Or i = 16 Or i = 17 Or i = 18 Or i = 19 Or i = 20 Or i = 21 Or i = 22 Or i = 23 Or i = 24 Or i = 25 Or i = 26 Or i = 27 Or i = 28 Or i = 29 Or i = 30 Or i = 31 Or i = 32) Then
                                            dt_DD.Columns.Add(col1)
                                            If i = 22 Or i = 23 Then
                                                ' Here a date field of five characters or fewer is
                                                ' stored as an empty string rather than left as
                                                ' Nothing.
                                                If (Len(vtArray(i))) > 5 Then Row_Data(m) = CDate(vtArray(i).Insert(2, "/").Insert(5, "/")) Else Row_Data(m) = ""

                                            Else
                                                Row_Data(m) = vtArray(i)
                                            End If
                                            m = m + 1
                                        End If
                                    Next
                                    dt_DD.Rows.Add(Row_Data)
                                    Continue Do
                                Else
                                    ' Later DD lines apply the same date rule to fields 22 and 23
                                    ' and copy every other field as text.
                                    Dim P = 0
                                    For i = 0 To vtArray.Length - 1
                                        If (i = 0 Or i = 1 Or i = 2 Or i = 3 Or i = 4 Or i = 5 Or i = 6 Or i = 7 Or i = 8 Or i = 9 Or i = 10 Or i = 11 Or i = 12 Or i = 13 Or i = 14 Or i = 15 Or i = 16 Or i = 17 Or i = 18 Or i = 19 Or i = 20 Or i = 21 Or i = 22 Or i = 23 Or i = 24 Or i = 25 Or i = 26 Or i = 27 Or i = 28 Or i = 29 Or i = 30 Or i = 31 Or i = 32) Then
                                            If i = 22 Or i = 23 Then
                                                If (Len(vtArray(i))) > 5 Then Row_Data(P) = CDate(vtArray(i).Insert(2, "/").Insert(5, "/")) Else Row_Data(P) = ""

                                            Else
                                                Row_Data(P) = vtArray(i)
                                            End If
                                            P = P + 1
                                        End If
                                    Next
                                    dt_DD.Rows.Add(Row_Data)
                                    Continue Do
                                End If
                            End If
                        Case "SD"
                            If HeaderType = "SD" Then
                                ' Thirty-three slots cover fields 0 to 32, all copied as text with
                                ' no date conversion.
                                Dim Row_Data(32) As String
                                If dt_SD.Columns.Count < 1 Then
                                    dt_SD.Columns.Clear()
                                    Dim m As Integer
                                    For i = 0 To vtArray.Length - 1
                                        Dim col1 As New DataColumn()
                                        If (i = 0 Or i = 1 Or i = 2 Or i = 3 Or i = 4 Or i = 5 Or i = 6 Or i = 7 Or i = 8 Or i = 9 Or i = 10 Or i = 11 Or i = 12 Or i = 13 Or i = 14 Or i = 15 Or i = 16 Or i = 17 Or i = 18 Or i = 19 Or i = 20 Or i = 21 Or i = 22 Or i = 23 Or i = 24 Or i = 25 Or i = 26 Or i = 27 Or i = 28 Or i = 29 Or i = 30 Or i = 31 Or i = 32) Then
                                            dt_SD.Columns.Add(col1)
                                            Row_Data(m) = vtArray(i)
                                            m = m + 1
                                        End If
                                    Next
                                    dt_SD.Rows.Add(Row_Data)
                                    Continue Do
                                Else
                                    Dim P = 0
                                    For i = 0 To vtArray.Length - 1
                                        If (i = 0 Or i = 1 Or i = 2 Or i = 3 Or i = 4 Or i = 5 Or i = 6 Or i = 7 Or i = 8 Or i = 9 Or i = 10 Or i = 11 Or i = 12 Or i = 13 Or i = 14 Or i = 15 Or i = 16 Or i = 17 Or i = 18 Or i = 19 Or i = 20 Or i = 21 Or i = 22 Or i = 23 Or i = 24 Or i = 25 Or i = 26 Or i = 27 Or i = 28 Or i = 29 Or i = 30 Or i = 31 Or i = 32) Then
                                            Row_Data(P) = vtArray(i)
                                            P = P + 1
                                        End If
                                    Next
                                    dt_SD.Rows.Add(Row_Data)
                                    Continue Do
                                End If
                            End If

                        ' Other record types, including BH, produce nothing in this method.
                        Case Else

                    End Select
                Loop
            End If
        Catch ex As Exception
            ' Tables are added to the DataSet only at end of file, so after a logged exception the
            ' caller receives an empty DataSet.
            clsloggerDAL.getErrorMsg(ex)
        Finally
            If objReader IsNot Nothing Then objReader.Close()
        End Try
    End Function

    ''' <summary>
    ''' Writes Data into column Field of the first row of the shared DatasetFVU tables. Each target
    ''' table must already have a row and a column of that name. The revised table is written on
    ''' every path, and OrganizationMaster is written as well only when IsOrgExist is False.
    ''' </summary>
    Public Function FillDataWhileImporting(ByVal Field As String, ByVal Data As String) As Boolean
        If IsOrgExist = False Then

            DatasetFVU.Tables("OrganizationMaster").Rows(0).Item(Field) = Data
            DatasetFVU.Tables("OrganizationMasterRevised").Rows(0).Item(Field) = Data
        Else
            ' Both values of IsOrgExistRevised write the same cell of OrganizationMasterRevised,
            ' so only IsOrgExist changes which tables receive the value.
            If IsOrgExistRevised = True Then
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(0).Item(Field) = Data
            Else
                DatasetFVU.Tables("OrganizationMasterRevised").Rows(0).Item(Field) = Data
            End If
        End If


    End Function

End Class
