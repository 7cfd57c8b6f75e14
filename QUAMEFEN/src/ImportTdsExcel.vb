Imports System.IO
Imports DataAccessLayer

''' <summary>
''' Reads a caret-separated TDS/FVU text file as a work sheet: BrowseTdsFile writes the file's
''' records into "&lt;name&gt;.xls" (SpreadsheetML, one row per record, no header) beside it and opens
''' it through the Excel OLE DB provider with HDR=NO, so the record fields are the columns F1, F2, ...
''' of [ExcSheetName]. ExcMyDb is the prefix that names the program's database inside a query on
''' that connection. The Exc* organisation values are set by OrgTypeForImport for the import.
''' </summary>
Module ImportTdsExcel
    Public TextFile As Boolean = False
    Public ExcSheetName As String = ""
    Public ExcMyDb As String = "[ODBC;" & ClsDLDataManager.sqlConnstr & "]"
    Public ExcOrgType As String = "", ExcMinName As String = "", ExcMinNameOth As String = ""
    Public ExcPaoCode As String = "", ExcDdoCode As String = "", ExcPaoRegNo As String = "", ExcDdoRegNo As String = ""
    Private ExcConn As OleDb.OleDbConnection
    Private ExcFile As String = ""

    Public Sub BrowseTdsFile(ByVal sFile As String, ByVal Pg As Object)
        CloseExcConn(True)
        Dim sName As String = Path.GetFileNameWithoutExtension(sFile)
        ExcFile = Path.Combine(Path.GetDirectoryName(sFile), sName & ".xls")
        Dim lines() As String = File.ReadAllLines(sFile)
        Using w As New StreamWriter(ExcFile, False, New Text.UTF8Encoding(False))
            w.WriteLine("<?xml version=""1.0""?><Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet"">")
            w.WriteLine("<Worksheet ss:Name=""" & Security.SecurityElement.Escape(sName) & """><Table>")
            For i As Integer = 0 To lines.Length - 1
                If lines(i).Trim = "" Then Continue For
                w.Write("<Row>")
                For Each f As String In lines(i).Split("^"c)
                    w.Write("<Cell><Data ss:Type=""String"">" & Security.SecurityElement.Escape(f) & "</Data></Cell>")
                Next
                w.WriteLine("</Row>")
                If Pg IsNot Nothing AndAlso Pg.Value < Pg.Maximum - 10 AndAlso i Mod 100 = 0 Then Pg.Value += 1
            Next
            w.WriteLine("</Table></Worksheet></Workbook>")
        End Using
        ExcSheetName = sName & "$"
        ExcConn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ExcFile & ";Extended Properties=""Excel 8.0;HDR=NO;IMEX=1;""")
        ExcConn.Open()
    End Sub

    Private Function Conn() As OleDb.OleDbConnection
        If ExcConn Is Nothing Then Throw New InvalidOperationException("No TDS file has been opened.")
        If ExcConn.State <> ConnectionState.Open Then ExcConn.Open()
        Return ExcConn
    End Function

    Public Function GetExcTable(ByVal sSql As String) As DataTable
        Dim dt As New DataTable
        Using da As New OleDb.OleDbDataAdapter(sSql, Conn())
            da.Fill(dt)
        End Using
        Return dt
    End Function

    Public Function GetExcScalarValue(ByVal sSql As String) As String
        Using cmd As New OleDb.OleDbCommand(sSql, Conn())
            Return Convert.ToString(cmd.ExecuteScalar())
        End Using
    End Function

    Public Function ExecuteExcQuery(ByVal sSql As String) As Integer
        Using cmd As New OleDb.OleDbCommand(sSql, Conn())
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>As ExecuteExcQuery, for statements whose failure the caller expects (e.g. DROP of a missing table).</summary>
    Public Function ExecuteExcQueryNew(ByVal sSql As String) As Integer
        Return ExecuteExcQuery(sSql)
    End Function

    Public Sub CloseExcConn(Optional ByVal bRelease As Boolean = False)
        If ExcConn IsNot Nothing Then
            ExcConn.Close()
            If bRelease Then ExcConn.Dispose() : ExcConn = Nothing
        End If
    End Sub

    Public Sub DeleteExcFile()
        If ExcFile <> "" AndAlso File.Exists(ExcFile) Then File.Delete(ExcFile)
        ExcFile = ""
    End Sub
End Module
