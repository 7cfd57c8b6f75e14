' Stands in for the Jet 4.0 / ACE 12.0 OLE DB providers opening an Excel workbook
' (Provider=Microsoft.Jet.OLEDB.4.0 or Microsoft.ACE.OLEDB.12.0; Data Source=<file>;
' Extended Properties="Excel n.0;HDR=YES|NO;IMEX=1"): the workbook (.xls/.xlsx read with ExcelDataReader,
' Excel 2003 SpreadsheetML XML read here) is loaded into an in-memory database, one table per sheet named
' "<sheet>$" (columns from the first row with HDR=YES, else F1, F2, ...; a column holding only numbers is
' FLOAT, only dates DATETIME, anything else text), so SELECTs and GetOleDbSchemaTable go through the same
' SQL engine as the SQL Server stand-in. Jet's own functions used in the queries (CStr, CInt, CLng, CDbl,
' Mid, UCase, LCase, Val) are added. Changes made through the connection are not written back to the file.
Imports System.Globalization
Imports System.IO
Imports System.Xml
Imports ExcelDataReader
Imports Mono.Data.Sqlite

Namespace SqlStandIn

    Partial Public Class Engine
        Private Sub New(name As String, workbook As Boolean)
            Me.Name = name
            Open()
        End Sub

        ''' <summary>An engine holding the sheets of the workbook a Jet/ACE connection string names.</summary>
        Public Shared Function ForWorkbook(file As String, extendedProperties As String) As Engine
            ' Only workbooks are accepted here: extended properties without "Excel" throw
            ' NotSupportedException, whereas the real Jet and ACE providers also open Access
            ' database files through such a connection string.
            If extendedProperties.IndexOf("Excel", StringComparison.OrdinalIgnoreCase) < 0 Then Throw New NotSupportedException("The stand-in opens only Excel workbooks through the Jet/ACE OLE DB provider.")
            If Not IO.File.Exists(file) Then Throw New SqlError("The Microsoft Jet database engine could not find the object '" & file & "'.")
            JetFunctions.Register()
            Dim hdr = Not Text.RegularExpressions.Regex.IsMatch(extendedProperties, "HDR\s*=\s*NO", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Dim e As New Engine(Path.GetFileNameWithoutExtension(file), True)
            For Each sheet In ReadWorkbook(file)
                e.AddSheet(sheet.Key, sheet.Value, hdr)
            Next
            Return e
        End Function

        Private Sub AddSheet(sheet As String, rows As List(Of Object()), hdr As Boolean)
            Dim width = If(rows.Count = 0, 1, rows.Max(Function(r) r.Length))
            Dim names As New List(Of String)
            For i = 0 To width - 1
                Dim n = If(hdr AndAlso rows.Count > 0 AndAlso i < rows(0).Length, Convert.ToString(rows(0)(i), CultureInfo.InvariantCulture).Trim(), "")
                If n = "" OrElse names.Contains(n, StringComparer.OrdinalIgnoreCase) Then n = "F" & (i + 1)
                names.Add(n)
            Next
            Dim data = If(hdr, rows.Skip(1).ToList(), rows)
            Dim types(width - 1) As String
            For i = 0 To width - 1
                Dim vals = data.Select(Function(r) If(i < r.Length, r(i), Nothing)).Where(Function(v) v IsNot Nothing AndAlso Not (TypeOf v Is String AndAlso CStr(v) = "")).ToList()
                ' Each column's type is chosen from every data row of the sheet, while the real
                ' Jet/ACE Excel driver guesses from a limited number of leading rows (the
                ' TypeGuessRows setting, eight by default).
                types(i) = If(vals.Count > 0 AndAlso vals.All(Function(v) TypeOf v Is Double), "FLOAT", If(vals.Count > 0 AndAlso vals.All(Function(v) TypeOf v Is DateTime), "DATETIME", "NVARCHAR"))
            Next
            Dim q = Function(s As String) """" & s.Replace("""", """""") & """"
            Exec("CREATE TABLE " & q(sheet & "$") & " (" & String.Join(", ", names.Select(Function(n, i) q(n) & " " & types(i))) & ")")
            Using tx = Conn.BeginTransaction(), cmd As New SqliteCommand("INSERT INTO " & q(sheet & "$") & " VALUES (" & String.Join(", ", names.Select(Function(n, i) "@p" & i)) & ")", Conn)
                For i = 0 To width - 1 : cmd.Parameters.Add(New SqliteParameter("@p" & i)) : Next
                For Each r In data
                    If r.All(Function(v) v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v) = "")) Then Continue For
                    For i = 0 To width - 1
                        Dim v = If(i < r.Length, r(i), Nothing)
                        If v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v) = "") Then
                            cmd.Parameters(i).Value = DBNull.Value
                        ElseIf types(i) = "DATETIME" Then
                            cmd.Parameters(i).Value = Fn.DateText(CDate(v))
                        ElseIf types(i) = "FLOAT" Then
                            cmd.Parameters(i).Value = CDbl(v)
                        ElseIf TypeOf v Is Double Then
                            cmd.Parameters(i).Value = CDbl(v).ToString("R", CultureInfo.InvariantCulture)
                        ElseIf TypeOf v Is DateTime Then
                            cmd.Parameters(i).Value = CDate(v).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                        Else
                            cmd.Parameters(i).Value = Convert.ToString(v, CultureInfo.InvariantCulture)
                        End If
                    Next
                    cmd.ExecuteNonQuery()
                Next
                tx.Commit()
            End Using
        End Sub

        ''' <summary>Sheet name -> rows of cell values (String, Double, DateTime, Boolean or Nothing), in sheet order.</summary>
        Private Shared Function ReadWorkbook(file As String) As List(Of KeyValuePair(Of String, List(Of Object())))
            Dim sheets As New List(Of KeyValuePair(Of String, List(Of Object())))
            Dim head(4) As Byte
            Using s = IO.File.OpenRead(file)
                s.Read(head, 0, head.Length)
            End Using
            Dim start = Text.Encoding.ASCII.GetString(head).TrimStart(ChrW(&HFEFF), " "c, ChrW(&HEF), ChrW(&HBB), ChrW(&HBF))
            If start.StartsWith("<") OrElse (head(0) = &HEF AndAlso head(3) = Asc("<")) Then Return ReadSpreadsheetMl(file)
            Using s = IO.File.Open(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), reader = ExcelReaderFactory.CreateReader(s)
                Do
                    Dim rows As New List(Of Object())
                    While reader.Read()
                        Dim r(reader.FieldCount - 1) As Object
                        For i = 0 To reader.FieldCount - 1 : r(i) = reader.GetValue(i) : Next
                        rows.Add(r)
                    End While
                    sheets.Add(New KeyValuePair(Of String, List(Of Object()))(reader.Name, rows))
                Loop While reader.NextResult()
            End Using
            Return sheets
        End Function

        Private Shared Function ReadSpreadsheetMl(file As String) As List(Of KeyValuePair(Of String, List(Of Object())))
            Const ss = "urn:schemas-microsoft-com:office:spreadsheet"
            Dim sheets As New List(Of KeyValuePair(Of String, List(Of Object())))
            Dim doc As New XmlDocument()
            doc.Load(file)
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("ss", ss)
            For Each ws As XmlElement In doc.SelectNodes("//ss:Worksheet", ns)
                Dim rows As New List(Of Object())
                For Each rowEl As XmlElement In ws.SelectNodes("ss:Table/ss:Row", ns)
                    Dim ri = rowEl.GetAttribute("Index", ss)
                    If ri <> "" Then
                        While rows.Count < CInt(ri) - 1 : rows.Add(New Object() {}) : End While
                    End If
                    Dim cells As New List(Of Object)
                    For Each cell As XmlElement In rowEl.SelectNodes("ss:Cell", ns)
                        Dim ci = cell.GetAttribute("Index", ss)
                        If ci <> "" Then
                            While cells.Count < CInt(ci) - 1 : cells.Add(Nothing) : End While
                        End If
                        Dim d = TryCast(cell.SelectSingleNode("ss:Data", ns), XmlElement)
                        Dim v As Object = Nothing
                        If d IsNot Nothing Then
                            Select Case d.GetAttribute("Type", ss)
                                Case "Number" : v = Double.Parse(d.InnerText, CultureInfo.InvariantCulture)
                                Case "DateTime" : v = DateTime.Parse(d.InnerText, CultureInfo.InvariantCulture)
                                Case "Boolean" : v = (d.InnerText.Trim() = "1")
                                Case Else : v = d.InnerText
                            End Select
                        End If
                        cells.Add(v)
                    Next
                    rows.Add(cells.ToArray())
                Next
                sheets.Add(New KeyValuePair(Of String, List(Of Object()))(ws.GetAttribute("Name", ss), rows))
            Next
            Return sheets
        End Function
    End Class

    ''' <summary>Jet SQL functions the Excel queries use, as SQLite functions.</summary>
    Friend Class JetFunctions
        Private Shared _done As Boolean
        Friend Shared Sub Register()
            If _done Then Return
            For Each t In {GetType(JetCStr), GetType(JetCInt), GetType(JetCLng), GetType(JetCDbl), GetType(JetVal), GetType(JetMid), GetType(JetUCase), GetType(JetLCase)}
                SqliteFunction.RegisterFunction(t)
            Next
            _done = True
        End Sub
        Friend Shared Function Arg(a() As Object, i As Integer) As Object
            Return If(i < a.Length AndAlso a(i) IsNot Nothing AndAlso Not TypeOf a(i) Is DBNull, a(i), Nothing)
        End Function
        Friend Shared Function Num(v As Object) As Double
            If v Is Nothing Then Return 0
            If TypeOf v Is String Then Return Microsoft.VisualBasic.Conversion.Val(CStr(v))
            Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
        End Function
        Friend Shared Function Str(v As Object) As String
            If v Is Nothing Then Return Nothing
            If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
            Return Convert.ToString(v, CultureInfo.InvariantCulture)
        End Function
    End Class

    <SqliteFunction(Name:="cstr", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetCStr : Inherits SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            Dim v = JetFunctions.Arg(a, 0)
            Return If(v Is Nothing, DBNull.Value, CObj(JetFunctions.Str(v)))
        End Function
    End Class
    <SqliteFunction(Name:="cint", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetCInt : Inherits SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            Dim v = JetFunctions.Arg(a, 0)
            ' Unlike Jet, whose CInt yields a 16-bit Integer and raises an overflow error outside
            ' -32768 to 32767, this stub returns a 64-bit Long and never range-checks, so
            ' CInt(40000) gives 40000 here.
            Return If(v Is Nothing, DBNull.Value, CObj(CLng(Math.Round(JetFunctions.Num(v), MidpointRounding.ToEven))))
        End Function
    End Class
    <SqliteFunction(Name:="clng", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetCLng : Inherits SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            Dim v = JetFunctions.Arg(a, 0)
            ' Jet's CLng yields a 32-bit Long and overflows past 2147483647, but this stub
            ' converts to a 64-bit Long with no range check, so larger values come back unchanged
            ' after rounding.
            Return If(v Is Nothing, DBNull.Value, CObj(CLng(Math.Round(JetFunctions.Num(v), MidpointRounding.ToEven))))
        End Function
    End Class
    <SqliteFunction(Name:="cdbl", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetCDbl : Inherits SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            Dim v = JetFunctions.Arg(a, 0)
            Return If(v Is Nothing, DBNull.Value, CObj(JetFunctions.Num(v)))
        End Function
    End Class
    <SqliteFunction(Name:="val", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetVal : Inherits SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            Return JetFunctions.Num(JetFunctions.Str(JetFunctions.Arg(a, 0)))
        End Function
    End Class
    <SqliteFunction(Name:="mid", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class JetMid : Inherits SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            Dim s = JetFunctions.Str(JetFunctions.Arg(a, 0))
            If s Is Nothing Then Return DBNull.Value
            Dim start = CInt(JetFunctions.Num(JetFunctions.Arg(a, 1))), n = If(a.Length > 2, CInt(JetFunctions.Num(JetFunctions.Arg(a, 2))), s.Length)
            ' A start below 1 is clamped to 1 and a negative length to 0, so Mid('abc', 0, 2)
            ' gives 'ab' here, whereas Jet's Mid raises an invalid-argument error for either.
            Return Microsoft.VisualBasic.Strings.Mid(s, Math.Max(start, 1), Math.Max(n, 0))
        End Function
    End Class
    <SqliteFunction(Name:="ucase", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetUCase : Inherits SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            Dim s = JetFunctions.Str(JetFunctions.Arg(a, 0))
            Return If(s Is Nothing, DBNull.Value, CObj(s.ToUpperInvariant()))
        End Function
    End Class
    <SqliteFunction(Name:="lcase", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetLCase : Inherits SqliteFunction
        Public Overrides Function Invoke(a() As Object) As Object
            Dim s = JetFunctions.Str(JetFunctions.Arg(a, 0))
            Return If(s Is Nothing, DBNull.Value, CObj(s.ToLowerInvariant()))
        End Function
    End Class
End Namespace
