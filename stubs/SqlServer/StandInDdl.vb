' Stands in for SQL Server's table DDL (CREATE/ALTER TABLE, CREATE INDEX) behind SQLOLEDB and SqlClient, over SQLite: SQL Server type names are
' kept as declared types (readers type columns by them), text columns compare case-insensitively (NOCASE),
' IDENTITY becomes an AUTOINCREMENT key, and ALTER forms SQLite lacks rebuild the table.
Imports Microsoft.SqlServer.TransactSql.ScriptDom

Namespace SqlStandIn

    Partial Public Class Runner
        Private Shared ReadOnly KnownTypes As String() = {"INT", "INTEGER", "BIGINT", "SMALLINT", "TINYINT", "BIT", "DECIMAL", "NUMERIC", "MONEY", "SMALLMONEY",
            "FLOAT", "REAL", "DATETIME", "DATE", "SMALLDATETIME", "DATETIME2", "DATETIMEOFFSET", "TIME", "VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "TEXT", "NTEXT",
            "SYSNAME", "XML", "UNIQUEIDENTIFIER", "VARBINARY", "BINARY", "IMAGE", "TIMESTAMP", "ROWVERSION", "SQL_VARIANT"}

        Private Class ColInfo
            Public Name, Type, Dflt As String, NotNull, Pk, Auto, Unique As Boolean
        End Class

        Private Function CheckType(d As DataTypeReference, col As String) As String
            Dim t = TypeText(d)
            If Not KnownTypes.Contains(BaseType(t)) Then Throw New SqlError("Column, parameter, or variable '" & col & "': Cannot find data type " & BaseType(t) & ".")
            Return t.ToUpperInvariant().Replace("(MAX)", "(-1)")
        End Function

        Private Function DefaultSql(e As ScalarExpression) As String
            While TypeOf e Is ParenthesisExpression
                e = DirectCast(e, ParenthesisExpression).Expression
            End While
            Dim f = TryCast(e, FunctionCall), n = If(f Is Nothing, "", f.FunctionName.Value.ToLowerInvariant())
            ' These defaults keep the time only to the second, as SQLite's datetime() gives it,
            ' where SQL Server's GETDATE and SYSDATETIME keep fractions of a second.
            If n = "getdate" OrElse n = "sysdatetime" OrElse TypeOf e Is ParameterlessCall Then Return "(datetime('now','localtime'))"
            If n = "getutcdate" Then Return "(datetime('now'))"
            ' NEWID becomes random hex text in GUID layout without the version bits that SQL
            ' Server's NEWID sets.
            If n = "newid" Then Return "(upper(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6))))"
            Return "(" & SqlLit(Eval(e)) & ")"
        End Function

        Private Function ColFromDef(cd As ColumnDefinition) As ColInfo
            ' Only the presence of IDENTITY is read. Its seed and increment are ignored and
            ' SQLite's AUTOINCREMENT counts from 1 by 1, unlike SQL Server, which honours them.
            Dim c As New ColInfo With {.Name = cd.ColumnIdentifier.Value, .Type = CheckType(cd.DataType, cd.ColumnIdentifier.Value), .Auto = cd.IdentityOptions IsNot Nothing}
            For Each k In cd.Constraints
                If TypeOf k Is NullableConstraintDefinition Then c.NotNull = Not DirectCast(k, NullableConstraintDefinition).Nullable
                If TypeOf k Is UniqueConstraintDefinition Then
                    If DirectCast(k, UniqueConstraintDefinition).IsPrimaryKey Then c.Pk = True : c.NotNull = True Else c.Unique = True
                End If
                If TypeOf k Is DefaultConstraintDefinition Then c.Dflt = DefaultSql(DirectCast(k, DefaultConstraintDefinition).Expression)
            Next
            If cd.DefaultConstraint IsNot Nothing Then c.Dflt = DefaultSql(cd.DefaultConstraint.Expression)
            Return c
        End Function

        Private Shared Function ColSql(c As ColInfo, inlinePk As Boolean) As String
            Dim t = If(c.Auto AndAlso inlinePk, "INTEGER", c.Type)
            Return Q(c.Name) & " " & t & If(IsCharType(t), " COLLATE NOCASE", "") &
                If(inlinePk, " PRIMARY KEY" & If(c.Auto, " AUTOINCREMENT", ""), If(c.NotNull, " NOT NULL", "")) &
                If(c.Dflt IsNot Nothing, " DEFAULT " & c.Dflt, "") & If(c.Unique AndAlso Not inlinePk, " UNIQUE", "")
        End Function

        ''' <summary>Column and key clauses of a CREATE TABLE; an IDENTITY column becomes the INTEGER PRIMARY KEY AUTOINCREMENT.</summary>
        Private Shared Function BuildBody(cols As List(Of ColInfo), pk As List(Of String), uniques As List(Of List(Of String))) As List(Of String)
            Dim auto = cols.FirstOrDefault(Function(c) c.Auto)
            ' The IDENTITY column always becomes the primary key here, and a key declared on other
            ' columns turns into a UNIQUE constraint, where SQL Server keeps the declared key.
            If auto IsNot Nothing AndAlso pk.Count > 0 AndAlso Not (pk.Count = 1 AndAlso String.Equals(pk(0), auto.Name, StringComparison.OrdinalIgnoreCase)) Then
                uniques.Add(pk) : pk = New List(Of String)
            End If
            If auto IsNot Nothing Then pk = New List(Of String) From {auto.Name}
            Dim inline = If(pk.Count = 1 AndAlso (auto IsNot Nothing OrElse cols.Any(Function(c) c.Pk)), pk(0), Nothing)
            Dim body = cols.Select(Function(c) ColSql(c, String.Equals(c.Name, inline, StringComparison.OrdinalIgnoreCase))).ToList()
            If inline Is Nothing AndAlso pk.Count > 0 Then body.Add("PRIMARY KEY (" & String.Join(", ", pk.Select(AddressOf Q)) & ")")
            For Each u In uniques
                body.Add("UNIQUE (" & String.Join(", ", u.Select(AddressOf Q)) & ")")
            Next
            Return body
        End Function

        Private Function TableBody(def As TableDefinition, table As String) As List(Of String)
            Dim cols = def.ColumnDefinitions.Select(AddressOf ColFromDef).ToList()
            Dim pk = cols.Where(Function(c) c.Pk).Select(Function(c) c.Name).ToList()
            Dim uniques As New List(Of List(Of String))
            For Each k In def.TableConstraints.OfType(Of UniqueConstraintDefinition)()
                Dim names = k.Columns.Select(Function(c) c.Column.MultiPartIdentifier.Identifiers.Last().Value).ToList()
                If k.IsPrimaryKey Then pk = names Else uniques.Add(names)
            Next
            For Each k In def.TableConstraints.OfType(Of DefaultConstraintDefinition)()
                Dim c = cols.FirstOrDefault(Function(x) String.Equals(x.Name, k.Column.Value, StringComparison.OrdinalIgnoreCase))
                If c IsNot Nothing Then c.Dflt = DefaultSql(k.Expression)
            Next
            Return BuildBody(cols, pk, uniques)
        End Function

        Private Sub CreateTable(s As CreateTableStatement)
            Dim n = TableName(s.SchemaObjectName)
            If s.SelectStatement IsNot Nothing OrElse s.Definition Is Nothing Then Throw New SqlError("The stand-in does not support CREATE TABLE AS SELECT.")
            If Eng.ObjectId(n) IsNot Nothing Then Throw New SqlError("There is already an object named '" & n & "' in the database.")
            Eng.Exec("CREATE " & If(IsTemp(n), "TEMP ", "") & "TABLE " & Q(n) & " (" & String.Join(", ", TableBody(s.Definition, n)) & ")")
            If IsTemp(n) AndAlso Parent IsNot Nothing Then Cleanup.Add(n)
            Eng.Kinds = Nothing
        End Sub

        Private Function ReadCols(table As String, ByRef pk As List(Of String)) As List(Of ColInfo)
            Dim raw = Eng.Columns(table)
            If raw Is Nothing Then Throw New SqlError("Invalid object name '" & table & "'.")
            Dim sql = CStr(Eng.Scalar("SELECT sql FROM " & If(IsTemp(table), "temp", "main") & ".sqlite_master WHERE type = 'table' AND name = " & Engine.Lit(table) & " COLLATE NOCASE"))
            Dim auto = sql IsNot Nothing AndAlso sql.ToUpperInvariant().Contains("AUTOINCREMENT")
            Dim cols = raw.Select(Function(r) New ColInfo With {.Name = r(0), .Type = r(1), .NotNull = r(2) = "1", .Dflt = r(3), .Pk = r(4) <> "0",
                                                                .Auto = auto AndAlso r(4) <> "0" AndAlso BaseType(r(1)) = "INTEGER"}).ToList()
            pk = raw.Where(Function(r) r(4) <> "0").OrderBy(Function(r) CInt(r(4))).Select(Function(r) r(0)).ToList()
            Return cols
        End Function

        ''' <summary>Recreates a table with changed columns or keys, keeping its rows and indexes.</summary>
        Private Sub Rebuild(table As String, change As Action(Of List(Of ColInfo), List(Of String)))
            Dim pk As List(Of String) = Nothing
            Dim cols = ReadCols(table, pk)
            Dim keep = cols.Select(Function(c) c.Name).ToList()
            change(cols, pk)
            Dim common = keep.Where(Function(k) cols.Any(Function(c) String.Equals(c.Name, k, StringComparison.OrdinalIgnoreCase))).Select(AddressOf Q)
            Dim sch = If(IsTemp(table), "temp", "main")
            ' Only indexes with stored SQL come back after the rebuild, and BuildBody gets no
            ' uniques, so UNIQUE constraints are lost, where SQL Server's ALTER TABLE keeps them.
            Dim idx = Eng.Query("SELECT sql FROM " & sch & ".sqlite_master WHERE type = 'index' AND sql IS NOT NULL AND tbl_name = " & Engine.Lit(table) & " COLLATE NOCASE").Rows.Select(Function(r) CStr(r(0))).ToList()
            Dim sp = Eng.BeginSavepoint()
            Try
                Eng.Exec("PRAGMA legacy_alter_table = ON")
                Eng.Exec("CREATE " & If(sch = "temp", "TEMP ", "") & "TABLE ""__standin_new"" (" & String.Join(", ", BuildBody(cols, pk, New List(Of List(Of String)))) & ")")
                Eng.Exec("INSERT INTO ""__standin_new"" (" & String.Join(", ", common) & ") SELECT " & String.Join(", ", common) & " FROM " & sch & "." & Q(table))
                Eng.Exec("DROP TABLE " & sch & "." & Q(table))
                Eng.Exec("ALTER TABLE " & sch & ".""__standin_new"" RENAME TO " & Q(table))
                For Each i In idx
                    Try : Eng.Exec(i) : Catch : End Try
                Next
                Eng.EndSavepoint(sp, True)
            Catch
                Eng.EndSavepoint(sp, False)
                Throw
            Finally
                Eng.Exec("PRAGMA legacy_alter_table = OFF")
                Eng.Kinds = Nothing
            End Try
        End Sub

        Private Sub AlterAdd(s As AlterTableAddTableElementStatement)
            Dim t = TableName(s.SchemaObjectName)
            For Each cd In s.Definition.ColumnDefinitions
                Dim c = ColFromDef(cd)
                If Eng.Columns(t) Is Nothing Then Throw New SqlError("Cannot find the object """ & t & """ because it does not exist or you do not have permissions.")
                If Eng.Columns(t).Any(Function(x) String.Equals(x(0), c.Name, StringComparison.OrdinalIgnoreCase)) Then
                    Throw New SqlError("Column names in each table must be unique. Column name '" & c.Name & "' in table '" & t & "' is specified more than once.")
                End If
                If c.Pk OrElse c.Auto OrElse c.Unique OrElse (c.Dflt IsNot Nothing AndAlso c.Dflt.Contains("(datetime") OrElse c.Dflt IsNot Nothing AndAlso c.Dflt.Contains("randomblob")) Then
                    Rebuild(t, Sub(cols, pk)
                                   cols.Add(c)
                                   If c.Pk Then pk.Clear() : pk.Add(c.Name)
                               End Sub)
                Else
                    ' A NOT NULL column without a default is added as nullable, even on an empty
                    ' table, where SQL Server adds it as NOT NULL there and refuses it on a table
                    ' with rows.
                    If c.Dflt Is Nothing Then c.NotNull = False
                    Eng.Exec("ALTER TABLE " & QT(t) & " ADD COLUMN " & ColSql(c, False))
                End If
            Next
            For Each k In s.Definition.TableConstraints
                If TypeOf k Is UniqueConstraintDefinition Then
                    Dim u = DirectCast(k, UniqueConstraintDefinition), names = u.Columns.Select(Function(c) c.Column.MultiPartIdentifier.Identifiers.Last().Value).ToList()
                    If u.IsPrimaryKey Then
                        Rebuild(t, Sub(cols, pk)
                                       If pk.Count > 0 AndAlso Not (pk.Count = 1 AndAlso cols.Any(Function(x) x.Auto AndAlso String.Equals(x.Name, pk(0), StringComparison.OrdinalIgnoreCase))) Then Throw New SqlError("Table '" & t & "' already has a primary key defined on it.")
                                       pk.Clear() : pk.AddRange(names)
                                       For Each c In cols.Where(Function(x) names.Contains(x.Name, StringComparer.OrdinalIgnoreCase)) : c.NotNull = True : Next
                                   End Sub)
                    Else
                        Eng.Exec(IndexSql(True, If(u.ConstraintIdentifier Is Nothing, "UQ_" & t & "_" & String.Join("_", names), u.ConstraintIdentifier.Value), t, names.Select(AddressOf Q)))
                    End If
                ElseIf TypeOf k Is DefaultConstraintDefinition Then
                    Dim d = DirectCast(k, DefaultConstraintDefinition), v = DefaultSql(d.Expression)
                    Rebuild(t, Sub(cols, pk)
                                   Dim c = cols.FirstOrDefault(Function(x) String.Equals(x.Name, d.Column.Value, StringComparison.OrdinalIgnoreCase))
                                   If c Is Nothing Then Throw New SqlError("Invalid column name '" & d.Column.Value & "'.")
                                   If c.Dflt IsNot Nothing Then Throw New SqlError("Column already has a DEFAULT bound to it.")
                                   c.Dflt = v
                               End Sub)
                End If
            Next
            Eng.Kinds = Nothing
        End Sub

        Private Sub AlterColumn(s As AlterTableAlterColumnStatement)
            Dim t = TableName(s.SchemaObjectName), n = s.ColumnIdentifier.Value
            If s.DataType Is Nothing Then Return
            Dim type = CheckType(s.DataType, n), opt = s.AlterTableAlterColumnOption
            Dim pk As List(Of String) = Nothing
            Dim c = ReadCols(t, pk).FirstOrDefault(Function(x) String.Equals(x.Name, n, StringComparison.OrdinalIgnoreCase))
            If c Is Nothing Then Throw New SqlError("Invalid column name '" & n & "'.")
            Dim notNull = If(opt = AlterTableAlterColumnOption.NotNull, True, If(opt = AlterTableAlterColumnOption.Null, False, c.NotNull))
            If s.ScriptTokenStream.Skip(s.DataType.LastTokenIndex).Take(s.LastTokenIndex - s.DataType.LastTokenIndex + 1).Any(Function(k) k.TokenType = TSqlTokenType.Not) Then notNull = True
            If String.Equals(c.Type, type, StringComparison.OrdinalIgnoreCase) AndAlso c.NotNull = notNull Then Return
            Rebuild(t, Sub(cols, p)
                           Dim x = cols.First(Function(y) String.Equals(y.Name, n, StringComparison.OrdinalIgnoreCase))
                           x.Type = type : x.NotNull = notNull
                       End Sub)
        End Sub

        Private Sub AlterDrop(s As AlterTableDropTableElementStatement)
            Dim t = TableName(s.SchemaObjectName)
            For Each e In s.AlterTableDropTableElements
                If e.TableElementType = TableElementType.Constraint Then
                    ' The constraint kind is judged by its name: PK_ drops the primary key and any
                    ' other name is dropped as an index, so a named DEFAULT or CHECK constraint
                    ' stays, unlike SQL Server.
                    If e.Name.Value.StartsWith("PK_", StringComparison.OrdinalIgnoreCase) Then
                        Rebuild(t, Sub(cols, pk) pk.Clear())
                    Else
                        Eng.Exec("DROP INDEX IF EXISTS " & If(IsTemp(t), "temp.", "") & Q(e.Name.Value))
                    End If
                    Continue For
                End If
                If e.TableElementType <> TableElementType.Column Then Continue For
                Dim n = e.Name.Value
                If Not Eng.Columns(t).Any(Function(x) String.Equals(x(0), n, StringComparison.OrdinalIgnoreCase)) Then
                    If e.IsIfExists Then Continue For
                    Throw New SqlError("ALTER TABLE DROP COLUMN failed because column '" & n & "' does not exist in table '" & t & "'.")
                End If
                Try
                    Eng.Exec("ALTER TABLE " & QT(t) & " DROP COLUMN " & Q(n))
                Catch ex As SqlError
                    ' If SQLite refuses the drop, for example for an indexed column, the table is
                    ' rebuilt without the column and indexes on it silently fail to return, where
                    ' SQL Server refuses the drop.
                    Rebuild(t, Sub(cols, pk)
                                   cols.RemoveAll(Function(x) String.Equals(x.Name, n, StringComparison.OrdinalIgnoreCase))
                                   pk.RemoveAll(Function(x) String.Equals(x, n, StringComparison.OrdinalIgnoreCase))
                               End Sub)
                End Try
            Next
            Eng.Kinds = Nothing
        End Sub

        Private Sub CreateIndex(s As CreateIndexStatement)
            Dim t = TableName(s.OnName), n = s.Name.Value
            If Eng.Scalar("SELECT 1 FROM sqlite_master WHERE type = 'index' AND name = " & Engine.Lit(n) & " COLLATE NOCASE AND tbl_name = " & Engine.Lit(t) & " COLLATE NOCASE") IsNot Nothing Then
                Throw New SqlError("The operation failed because an index or statistics with name '" & n & "' already exists on table '" & t & "'.")
            End If
            If Eng.Scalar("SELECT 1 FROM sqlite_master WHERE type = 'index' AND name = " & Engine.Lit(n) & " COLLATE NOCASE") IsNot Nothing Then n = t & "." & n
            Dim cols = s.Columns.Select(Function(c) Q(c.Column.MultiPartIdentifier.Identifiers.Last().Value) & If(c.SortOrder = SortOrder.Descending, " DESC", ""))
            Eng.Exec(IndexSql(s.Unique, n, t, cols) & If(s.FilterPredicate Is Nothing, "", " WHERE " & Translate(s.FilterPredicate)))
        End Sub

        Private Shared Function IndexSql(unique As Boolean, n As String, t As String, cols As IEnumerable(Of String)) As String
            Return "CREATE " & If(unique, "UNIQUE ", "") & "INDEX " & If(IsTemp(t), "temp.", "") & Q(n) & " ON " & Q(t) & " (" & String.Join(", ", cols) & ")"
        End Function
    End Class
End Namespace
