' Stands in for a SQL Server instance behind SQL Server's OLE DB provider (SQLOLEDB) and SqlClient:
' each database is one SQLite file in the folder named by appSettings "SqlStandInDataFolder"
' (default <exe folder>/SqlData); master/tempdb/model/msdb live in memory. A missing database file is
' created by running <exe folder>/Database/Schema.sql, Procedures.sql and Data.sql (GO-separated T-SQL).
Imports System.Configuration
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace SqlStandIn

    ''' <summary>One buffered result set, typed the way SQL Server's providers type it.</summary>
    Public Class ResultSet
        Public Names() As String, Types() As Type, Decls() As String
        Public Rows As New List(Of Object())
        Public Meta As DataTable   ' SQLite's own schema rows (base table/column, keys), only when key information was asked for
    End Class

    Public Class Engine
        Public Shared ReadOnly All As New Dictionary(Of String, Engine)(StringComparer.OrdinalIgnoreCase)
        Public Shared ReadOnly SystemDbs As String() = {"master", "tempdb", "model", "msdb"}
        Public ReadOnly Name As String, FilePath As String
        Public Conn As SqliteConnection
        Private _kinds As Dictionary(Of String, Char), _tableKinds As New Dictionary(Of String, Dictionary(Of String, Char))(StringComparer.OrdinalIgnoreCase)
        Public Property Kinds As Dictionary(Of String, Char)
            Get
                Return _kinds
            End Get
            Set(value As Dictionary(Of String, Char))
                _kinds = value : _tableKinds.Clear()
            End Set
        End Property
        Public ReadOnly Modules As New Dictionary(Of String, Microsoft.SqlServer.TransactSql.ScriptDom.TSqlStatement)(StringComparer.OrdinalIgnoreCase)
        Public LastChanges As Integer
        Public ReadOnly TsqlTx As New Stack(Of String)
        Public ModuleTypes As Dictionary(Of String, String)
        Private _sp As Integer

        Private Shared ReadOnly TraceSql As Boolean = Environment.GetEnvironmentVariable("SQLSTANDIN_TRACE") = "1"

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(TsqlFunction))
        End Sub

        Public Shared ReadOnly Property DataFolder As String
            Get
                Dim f = ConfigurationManager.AppSettings("SqlStandInDataFolder")
                If String.IsNullOrWhiteSpace(f) Then f = "SqlData"
                f = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, f)
                Directory.CreateDirectory(f)
                Return f
            End Get
        End Property

        Public Shared Function DatabaseFiles() As String()
            Return Directory.GetFiles(DataFolder, "*.db").Select(Function(x) Path.GetFileNameWithoutExtension(x)).ToArray()
        End Function

        Public Shared Function [Get](name As String) As Engine
            If String.IsNullOrWhiteSpace(name) Then name = "master"
            SyncLock All
                Dim e As Engine = Nothing
                If Not All.TryGetValue(name, e) Then
                    e = New Engine(name)
                    All(name) = e
                End If
                Return e
            End SyncLock
        End Function

        Private Sub New(name As String)
            Me.Name = name
            If Not SystemDbs.Contains(name, StringComparer.OrdinalIgnoreCase) Then
                Dim existing = DatabaseFiles().FirstOrDefault(Function(x) String.Equals(x, name, StringComparison.OrdinalIgnoreCase))
                Me.Name = If(existing, name)
                FilePath = Path.Combine(DataFolder, Me.Name & ".db")
            End If
            Open()
        End Sub

        Public Sub Open()
            Dim isNew = FilePath IsNot Nothing AndAlso Not File.Exists(FilePath)
            Conn = New SqliteConnection("Data Source=" & If(FilePath, ":memory:") & ";Version=3;Journal Mode=WAL;") ' Mono.Data.Sqlite's default (Delete) waits for every other process to let go of the file
            Conn.Open()
            ' Foreign keys are switched off, so REFERENCES constraints are never enforced, unlike
            ' SQL Server, which checks them.
            Exec("PRAGMA journal_mode=WAL") : Exec("PRAGMA synchronous=NORMAL") : Exec("PRAGMA foreign_keys=OFF")
            Exec("CREATE TABLE IF NOT EXISTS __standin_modules(name TEXT PRIMARY KEY COLLATE NOCASE, type TEXT, definition TEXT)")
            For Each v In SysViews
                Exec("CREATE TEMP VIEW """ & v.Key & """ AS " & v.Value)
            Next
            Exec("CREATE TEMP TABLE ""sys.databases""(name TEXT COLLATE NOCASE, database_id INTEGER, state INTEGER, state_desc TEXT, compatibility_level INTEGER)")
            If isNew Then
                Try
                    Dim dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database")
                    Dim r As New Runner(Me, Nothing)
                    Dim sp = BeginSavepoint()
                    For Each f In {"Schema.sql", "Procedures.sql", "Data.sql"}
                        If File.Exists(Path.Combine(dir, f)) Then r.RunScript(File.ReadAllText(Path.Combine(dir, f)), f)
                    Next
                    EndSavepoint(sp, True)
                Catch ex As Exception
                    Conn.Close() : Conn.Dispose()
                    SqliteConnection.ClearAllPools()
                    For Each f In {"", "-wal", "-shm"}
                        If File.Exists(FilePath & f) Then File.Delete(FilePath & f)
                    Next
                    SyncLock All : All.Remove(Name) : End SyncLock
                    Throw New SqlError("Cannot create database '" & Name & "': " & ex.Message, ex)
                End Try
            End If
        End Sub

        Private Shared Function Hidden(Optional p As String = "") As String
            Return " " & p & "name NOT LIKE 'sqlite\_%' ESCAPE '\' AND " & p & "name NOT LIKE '\_\_standin%' ESCAPE '\' "
        End Function
        ''' <summary>
        ''' Several of these catalog views are partial: sys.default_constraints and sys.foreign_keys
        ''' are always empty, sys.columns gives is_identity 0 for every column, and sys.indexes
        ''' gives type 2 for every index, where SQL Server reports the real constraints, identity
        ''' columns and index types.
        ''' </summary>
        Private Shared ReadOnly SysViews As New Dictionary(Of String, String) From {
            {"INFORMATION_SCHEMA.TABLES", "SELECT tf('db_name') AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name COLLATE NOCASE AS TABLE_NAME, CASE type WHEN 'view' THEN 'VIEW' ELSE 'BASE TABLE' END AS TABLE_TYPE FROM main.sqlite_master WHERE type IN ('table','view') AND" & Hidden()},
            {"INFORMATION_SCHEMA.COLUMNS", "SELECT tf('db_name') AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, m.name COLLATE NOCASE AS TABLE_NAME, p.name COLLATE NOCASE AS COLUMN_NAME, p.cid + 1 AS ORDINAL_POSITION, p.dflt_value AS COLUMN_DEFAULT, CASE WHEN p.""notnull"" OR p.pk THEN 'NO' ELSE 'YES' END AS IS_NULLABLE, tf('typename', p.type) AS DATA_TYPE, tf('typelen', p.type) AS CHARACTER_MAXIMUM_LENGTH, tf('typeprec', p.type) AS NUMERIC_PRECISION, tf('typescale', p.type) AS NUMERIC_SCALE FROM main.sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type IN ('table','view') AND" & Hidden("m.")},
            {"INFORMATION_SCHEMA.VIEWS", "SELECT tf('db_name') AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name COLLATE NOCASE AS TABLE_NAME, sql AS VIEW_DEFINITION FROM main.sqlite_master WHERE type = 'view'"},
            {"INFORMATION_SCHEMA.ROUTINES", "SELECT tf('db_name') AS ROUTINE_CATALOG, 'dbo' AS ROUTINE_SCHEMA, name AS ROUTINE_NAME, name AS SPECIFIC_NAME, CASE WHEN type = 'P' THEN 'PROCEDURE' ELSE 'FUNCTION' END AS ROUTINE_TYPE, definition AS ROUTINE_DEFINITION FROM main.__standin_modules"},
            {"sys.objects", "SELECT name COLLATE NOCASE AS name, rowid AS object_id, 1 AS schema_id, 0 AS parent_object_id, CASE type WHEN 'view' THEN 'V' ELSE 'U' END AS type, CASE type WHEN 'view' THEN 'VIEW' ELSE 'USER_TABLE' END AS type_desc FROM main.sqlite_master WHERE type IN ('table','view') AND" & Hidden() & " UNION ALL SELECT name, rowid + 1000000, 1, 0, type, type FROM main.__standin_modules"},
            {"sys.tables", "SELECT name COLLATE NOCASE AS name, rowid AS object_id, 1 AS schema_id, 'U' AS type, 'USER_TABLE' AS type_desc FROM main.sqlite_master WHERE type = 'table' AND" & Hidden()},
            {"sys.views", "SELECT name COLLATE NOCASE AS name, rowid AS object_id, 1 AS schema_id, 'V' AS type, 'VIEW' AS type_desc FROM main.sqlite_master WHERE type = 'view'"},
            {"sys.procedures", "SELECT name, rowid + 1000000 AS object_id, 1 AS schema_id, 'P' AS type FROM main.__standin_modules WHERE type = 'P'"},
            {"sys.columns", "SELECT m.rowid AS object_id, p.name COLLATE NOCASE AS name, p.cid + 1 AS column_id, CASE WHEN p.""notnull"" OR p.pk THEN 0 ELSE 1 END AS is_nullable, tf('typelen', p.type) AS max_length, 0 AS is_identity FROM main.sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type IN ('table','view') AND" & Hidden("m.")},
            {"sys.indexes", "SELECT m.rowid AS object_id, il.name COLLATE NOCASE AS name, il.""unique"" AS is_unique, CASE WHEN il.origin = 'pk' THEN 1 ELSE 0 END AS is_primary_key, 2 AS type FROM main.sqlite_master m JOIN pragma_index_list(m.name) il WHERE m.type = 'table' AND" & Hidden("m.")},
            {"sys.schemas", "SELECT 'dbo' AS name, 1 AS schema_id"},
            {"sys.default_constraints", "SELECT NULL AS name, NULL AS object_id, NULL AS parent_object_id, NULL AS parent_column_id, NULL AS definition WHERE 0"},
            {"sys.foreign_keys", "SELECT NULL AS name, NULL AS object_id, NULL AS parent_object_id WHERE 0"}}

        Public Sub RefreshDatabases()
            Exec("DELETE FROM ""sys.databases""")
            Dim i = 1
            For Each n In SystemDbs.Concat(DatabaseFiles())
                ' Every database is listed as ONLINE at compatibility level 160, whatever its file
                ' holds.
                Exec("INSERT INTO ""sys.databases"" VALUES (" & Lit(n) & ", " & i & ", 0, 'ONLINE', 160)")
                i += 1
            Next
        End Sub

        Public Shared Function Lit(s As String) As String
            Return If(s Is Nothing, "NULL", "'" & s.Replace("'", "''") & "'")
        End Function

        Public Function Exec(sql As String) As Integer
            SyncLock Me
                If TraceSql Then Console.Error.WriteLine("[sqlite] " & sql)
                Try
                    Using c = New SqliteCommand(sql, Conn)
                        Dim n = c.ExecuteNonQuery()
                        LastChanges = n
                        Return n
                    End Using
                Catch ex As SqliteException
                    Throw Mapped(ex)
                End Try
            End SyncLock
        End Function

        ''' <summary>SQLite's error, worded the way SQL Server words it.</summary>
        Private Function Mapped(ex As SqliteException) As SqlError
            Dim m = ex.Message.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Last().Trim(), x As Match
            x = Regex.Match(m, "^no such table: (?:\w+\.)?(.+)$")
            If x.Success Then Return New SqlError("Invalid object name '" & x.Groups(1).Value & "'.", ex)
            x = Regex.Match(m, "^no such column: (?:.+\.)?(.+)$")
            If x.Success Then Return New SqlError("Invalid column name '" & x.Groups(1).Value & "'.", ex)
            x = Regex.Match(m, "^ambiguous column name: (?:.+\.)?(.+)$")
            If x.Success Then Return New SqlError("Ambiguous column name '" & x.Groups(1).Value & "'.", ex)
            x = Regex.Match(m, "^UNIQUE constraint failed: ([^.]+)\.")
            ' Every UNIQUE failure is reported as a PRIMARY KEY violation named PK_ plus the
            ' table, even for a unique index or UNIQUE constraint, where SQL Server names the
            ' constraint or index that was violated.
            If x.Success Then Return New SqlError("Violation of PRIMARY KEY constraint 'PK_" & x.Groups(1).Value & "'. Cannot insert duplicate key in object 'dbo." & x.Groups(1).Value & "'. The statement has been terminated.", ex)
            x = Regex.Match(m, "^NOT NULL constraint failed: ([^.]+)\.(.+)$")
            ' The message always says INSERT fails, also for an UPDATE, where SQL Server names the
            ' statement that failed.
            If x.Success Then Return New SqlError("Cannot insert the value NULL into column '" & x.Groups(2).Value & "', table '" & Name & ".dbo." & x.Groups(1).Value & "'; column does not allow nulls. INSERT fails. The statement has been terminated.", ex)
            If m.Contains("values were supplied") OrElse m.Contains("values for") Then Return New SqlError("Column name or number of supplied values does not match table definition.", ex)
            Return New SqlError(m, ex)
        End Function

        Public Function Scalar(sql As String) As Object
            Dim r = Query(sql)
            If r.Rows.Count = 0 OrElse r.Names.Length = 0 Then Return Nothing
            Dim v = r.Rows(0)(0)
            Return If(TypeOf v Is DBNull, Nothing, v)
        End Function

        ''' <summary>Runs one SQLite statement and buffers its rows, typed by the declared SQL Server column types.</summary>
        Public Function Query(sql As String, Optional keyInfo As Boolean = False, Optional schemaOnly As Boolean = False) As ResultSet
            SyncLock Me
                If TraceSql Then Console.Error.WriteLine("[sqlite] " & sql)
                Try
                    Return QueryRaw(sql, keyInfo, schemaOnly)
                Catch ex As SqliteException
                    Throw Mapped(ex)
                End Try
            End SyncLock
        End Function

        Private Function QueryRaw(sql As String, keyInfo As Boolean, schemaOnly As Boolean) As ResultSet
            SyncLock Me
                Using c = New SqliteCommand(sql, Conn)
                    Using rd = c.ExecuteReader(If(schemaOnly, CommandBehavior.SchemaOnly, CommandBehavior.Default))
                        Dim n = rd.FieldCount, rs As New ResultSet
                        ReDim rs.Names(n - 1) : ReDim rs.Types(n - 1) : ReDim rs.Decls(n - 1)
                        For i = 0 To n - 1
                            rs.Names(i) = rd.GetName(i)
                            rs.Decls(i) = rd.GetDataTypeName(i)
                            rs.Types(i) = ClrType(rs.Decls(i))
                        Next
                        If keyInfo Then rs.Meta = rd.GetSchemaTable()
                        If Not schemaOnly Then
                            While rd.Read()
                                Dim row(n - 1) As Object
                                For i = 0 To n - 1
                                    Try
                                        row(i) = rd.GetValue(i)
                                    Catch ex As Exception
                                        row(i) = rd.GetString(i)
                                    End Try
                                Next
                                rs.Rows.Add(row)
                            End While
                        End If
                        LastChanges = Math.Max(rd.RecordsAffected, 0)
                        For i = 0 To n - 1
                            If rs.Types(i) Is Nothing Then rs.Types(i) = InferType(rs.Rows, i)
                            For Each row In rs.Rows
                                Dim v = ConvertTo(row(i), rs.Types(i))
                                row(i) = If(v, DBNull.Value)
                            Next
                        Next
                        Return rs
                    End Using
                End Using
            End SyncLock
        End Function

        ''' <summary>Type of a computed column, from its values (SQL Server would know it from the expression).</summary>
        Private Shared Function InferType(rows As List(Of Object()), i As Integer) As Type
            Dim t As Type = Nothing, big = False
            For Each r In rows
                Dim v = r(i)
                If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
                Dim vt As Type
                If TypeOf v Is Long Then
                    vt = GetType(Integer) : big = big OrElse CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue
                ElseIf TypeOf v Is Double Then
                    vt = If(Math.Abs(CDbl(v)) < 7.9E+27, GetType(Decimal), GetType(Double))
                ElseIf TypeOf v Is String Then
                    vt = If(Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$"), GetType(DateTime), GetType(String))
                Else
                    vt = v.GetType()
                End If
                If t Is Nothing OrElse t Is vt Then
                    t = vt
                ElseIf (t Is GetType(Integer) OrElse t Is GetType(Decimal)) AndAlso (vt Is GetType(Integer) OrElse vt Is GetType(Decimal)) Then
                    t = GetType(Decimal)
                ElseIf t Is GetType(DateTime) AndAlso vt Is GetType(String) OrElse t Is GetType(String) AndAlso vt Is GetType(DateTime) Then
                    t = GetType(String)
                Else
                    t = GetType(Object)
                End If
            Next
            If t Is GetType(Integer) AndAlso big Then t = GetType(Long)
            Return If(t, GetType(String))
        End Function

        Private Shared Function KindOfType(type As String) As Char
            Dim t = ClrType(type)
            If t Is GetType(DateTime) Then Return "D"c
            If t Is GetType(Boolean) Then Return "B"c
            If t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Short) OrElse t Is GetType(Byte) Then Return "I"c
            If t Is GetType(Decimal) OrElse t Is GetType(Double) OrElse t Is GetType(Single) Then Return "N"c
            Return "S"c
        End Function

        ''' <summary>Kind of a column ('D' date, 'B' bit, 'I' integer, 'N' decimal, 'S' other): of the given table, or, without one,
        ''' of every table having a column of that name when they all agree ('?' when they do not).</summary>
        Public Function KindOf(column As String, Optional table As String = Nothing) As Char
            Dim res As Char
            If column Is Nothing Then Return "S"c
            If table IsNot Nothing Then
                Dim tk As Dictionary(Of String, Char) = Nothing
                If Not _tableKinds.TryGetValue(table, tk) Then
                    Dim cols = Columns(table)
                    tk = If(cols Is Nothing, Nothing, cols.ToDictionary(Function(c) c(0), Function(c) KindOfType(c(1)), StringComparer.OrdinalIgnoreCase))
                    _tableKinds(table) = tk
                End If
                If tk IsNot Nothing Then Return If(tk.TryGetValue(column, res), res, "S"c)
            End If
            If Kinds Is Nothing Then
                Dim k As New Dictionary(Of String, Char)(StringComparer.OrdinalIgnoreCase)
                For Each sch In {"main", "temp"}
                    Dim rs = Query("SELECT p.name, p.type FROM " & sch & ".sqlite_master m JOIN pragma_table_info(m.name, '" & sch & "') p WHERE m.type = 'table'")
                    For Each r In rs.Rows
                        Dim c = KindOfType(CStr(r(1))), old As Char
                        If k.TryGetValue(CStr(r(0)), old) AndAlso old <> c Then c = "?"c
                        k(CStr(r(0))) = c
                    Next
                Next
                _kinds = k
            End If
            Return If(Kinds.TryGetValue(column, res), res, "S"c)
        End Function

        ''' <summary>(name, declared type) of a table's columns, or Nothing when the table does not exist.</summary>
        Public Function Columns(table As String) As List(Of String())
            For Each sch In If(table.StartsWith("#") OrElse table.StartsWith("@"), {"temp"}, {"main", "temp"})
                Dim rs = Query("SELECT name, type, ""notnull"", dflt_value, pk FROM pragma_table_info(" & Lit(table) & ", '" & sch & "')")
                If rs.Rows.Count > 0 Then Return rs.Rows.Select(Function(r) r.Select(Function(x) If(TypeOf x Is DBNull, Nothing, Str(x))).ToArray()).ToList()
            Next
            Return Nothing
        End Function

        Public Function ObjectId(name As String, Optional type As String = Nothing) As Object
            If name Is Nothing Then Return Nothing
            Dim parts = name.Split("."c).Select(Function(p) p.Trim().Trim("["c, "]"c, """"c)).ToArray()
            Dim n = parts.Last(), temp = n.StartsWith("#")
            ' A three-part name in another database gives Nothing here, where SQL Server's
            ' OBJECT_ID looks the object up in that database.
            If Not temp AndAlso parts.Length > 2 AndAlso parts(0) <> "" AndAlso Not String.Equals(parts(0), Me.Name, StringComparison.OrdinalIgnoreCase) Then Return Nothing
            Dim t = If(type, "").Trim().ToUpperInvariant()
            If t = "" OrElse t = "U" OrElse t = "V" Then
                Dim kind = If(t = "U", "'table'", If(t = "V", "'view'", "'table','view'"))
                Dim id = Scalar("SELECT rowid FROM " & If(temp, "temp", "main") & ".sqlite_master WHERE type IN (" & kind & ") AND name = " & Lit(n) & " COLLATE NOCASE")
                If id IsNot Nothing Then Return If(temp, -CLng(id), id)
            End If
            If temp OrElse t = "U" OrElse t = "V" Then Return Nothing
            Dim mid = Scalar("SELECT rowid + 1000000 FROM __standin_modules WHERE name = " & Lit(n) & If(t = "", "", " AND type = " & Lit(t)))
            Return mid
        End Function

        Public Function ModuleType(name As String) As String
            If ModuleTypes Is Nothing Then
                Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For Each r In Query("SELECT name, type FROM __standin_modules").Rows
                    d(CStr(r(0))) = CStr(r(1))
                Next
                ModuleTypes = d
            End If
            Dim t As String = Nothing
            Return If(ModuleTypes.TryGetValue(name, t), t, Nothing)
        End Function

        Public Function BeginSavepoint() As String
            SyncLock Me
                _sp += 1
                Dim n = "sp" & _sp
                Exec("SAVEPOINT " & n)
                Return n
            End SyncLock
        End Function

        Public Sub EndSavepoint(n As String, commit As Boolean)
            SyncLock Me
                Try
                    If Not commit Then Exec("ROLLBACK TO " & n)
                    Exec("RELEASE " & n)
                Catch ex As SqlError
                End Try
                Kinds = Nothing
            End SyncLock
        End Sub

        Public Sub Backup(target As String)
            SyncLock Me
                Dim tmp = Path.Combine(Path.GetTempPath(), "standin-" & Guid.NewGuid().ToString("N") & ".db")
                ' The backup is a plain SQLite file made by VACUUM INTO, not SQL Server's backup
                ' format, and Restore accepts only such files.
                Exec("VACUUM INTO " & Lit(tmp))
                ' Moved, not copied: under Mono, File.Copy writes a Windows path (C:\Temp\x.bak) through "/"
                ' while File.Exists and File.Move, which the program then calls on it, take it as it is.
                ' The folder is also made in the "/" form, into which the program later copies a file to restore.
                Dim folder As String = Path.GetDirectoryName(target.Replace("\"c, "/"c))
                If folder <> "" Then Directory.CreateDirectory(folder)
                If File.Exists(target) Then File.Delete(target)
                File.Move(tmp, target)
            End SyncLock
        End Sub

        Public Sub Restore(source As String)
            If FilePath Is Nothing Then Throw New SqlError("Cannot restore system database '" & Name & "'.")
            Dim head(15) As Byte
            Using s = File.OpenRead(source) : s.Read(head, 0, 16) : End Using
            If Text.Encoding.ASCII.GetString(head, 0, 15) <> "SQLite format 3" Then Throw New SqlError("The media family on device '" & source & "' is incorrectly formed. SQL Server cannot process this media family.")
            SyncLock Me
                Dim tmp = Path.Combine(Path.GetTempPath(), "standin-" & Guid.NewGuid().ToString("N") & ".db")
                File.Copy(source, tmp, True)
                Conn.Close() : Conn.Dispose()
                SqliteConnection.ClearAllPools()
                For Each f In {"-wal", "-shm"}
                    If File.Exists(FilePath & f) Then File.Delete(FilePath & f)
                Next
                File.Copy(tmp, FilePath, True)
                File.Delete(tmp)
                Modules.Clear() : Kinds = Nothing
                Open()
            End SyncLock
        End Sub
    End Class
End Namespace
