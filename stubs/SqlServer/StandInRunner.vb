' Stands in for SQL Server's T-SQL batch execution (behind SQLOLEDB and SqlClient) over SQLite: runs batches,
' stored procedures, user functions and control flow (IF/WHILE/DECLARE/SET/EXEC/TRY), and hands each plain
' statement to the translator (StandInTranslator.vb) which turns the ScriptDom parse into SQLite SQL.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.SqlServer.TransactSql.ScriptDom

Namespace SqlStandIn

    Partial Public Class Runner
        <ThreadStatic> Public Shared Current As Runner
        <ThreadStatic> Public Shared LastErrorMessage As String
        <ThreadStatic> Private Shared _parser As TSql160Parser
        Private Shared ReadOnly ParseCache As New Dictionary(Of String, TSqlScript)
        Private Shared _seq As Integer

        Public Eng As Engine
        Public ReadOnly Owner As StandInConnection
        Public Vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly VarTypes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public ReadOnly TableVars As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public Results As New List(Of ResultSet)
        Public Affected As Integer = -1
        Public KeyInfo As Boolean
        Public ReturnValue As Object
        Private _returned, _break, _continue As Boolean
        Private _rowCount As Integer
        Private ReadOnly Cleanup As New List(Of String)
        Private ReadOnly Parent As Runner

        Public Sub New(eng As Engine, owner As StandInConnection, Optional parent As Runner = Nothing)
            Me.Eng = eng : Me.Owner = owner : Me.Parent = parent
            If parent IsNot Nothing Then Results = parent.Results : KeyInfo = parent.KeyInfo
        End Sub

        Private Shared Function Parse(text As String) As TSqlScript
            SyncLock ParseCache
                Dim s As TSqlScript = Nothing
                If ParseCache.TryGetValue(text, s) Then Return s
            End SyncLock
            If _parser Is Nothing Then _parser = New TSql160Parser(True)
            Dim errs As IList(Of ParseError) = Nothing
            Dim frag = _parser.Parse(New StringReader(text), errs)
            If errs.Count > 0 Then Throw New SqlError(errs(0).Message)
            Dim script = DirectCast(frag, TSqlScript)
            If text.Length < 20000 Then
                SyncLock ParseCache
                    If ParseCache.Count > 3000 Then ParseCache.Clear()
                    ParseCache(text) = script
                End SyncLock
            End If
            Return script
        End Function

        ''' <summary>Runs command text; OLE DB's '?' markers take the positional values, '@name' the named ones.</summary>
        Public Sub RunCommand(text As String, positional As IList(Of Object), named As IDictionary(Of String, Object))
            text = If(text, "").Trim().TrimEnd(ChrW(0))
            Dim m = Regex.Match(text, "^\{\s*(\?\s*=\s*)?call\s+([^\s(}]+)\s*(\((.*)\))?\s*\}$", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            If m.Success Then text = "EXEC " & m.Groups(2).Value & " " & m.Groups(4).Value
            If positional IsNot Nothing AndAlso positional.Count > 0 Then
                text = NumberMarkers(text)
                For i = 0 To positional.Count - 1
                    Vars("@__p" & (i + 1)) = positional(i)
                Next
            End If
            If named IsNot Nothing Then
                For Each kv In named
                    Vars(If(kv.Key.StartsWith("@"), kv.Key, "@" & kv.Key)) = kv.Value
                Next
            End If
            RunBatch(text)
        End Sub

        ''' <summary>Replaces each '?' outside strings, quoted names and comments by @__p1, @__p2...</summary>
        Private Shared Function NumberMarkers(s As String) As String
            Dim sb As New Text.StringBuilder, k = 0, i = 0
            While i < s.Length
                Dim c = s(i), close As String = Nothing
                If c = "'"c Then close = "'"
                If c = "["c Then close = "]"
                If c = """"c Then close = """"
                If c = "-"c AndAlso i + 1 < s.Length AndAlso s(i + 1) = "-"c Then close = vbLf
                If c = "/"c AndAlso i + 1 < s.Length AndAlso s(i + 1) = "*"c Then close = "*/"
                If close IsNot Nothing Then
                    Dim j = s.IndexOf(close, i + 1 + If(close = "*/", 1, 0))
                    While j >= 0 AndAlso close.Length = 1 AndAlso close <> vbLf AndAlso j + 1 < s.Length AndAlso s(j + 1) = close(0)
                        j = s.IndexOf(close, j + 2)
                    End While
                    j = If(j < 0, s.Length, j + close.Length)
                    sb.Append(s, i, j - i) : i = j : Continue While
                End If
                If c = "?"c Then k += 1 : sb.Append("@__p" & k) Else sb.Append(c)
                i += 1
            End While
            Return sb.ToString()
        End Function

        Public Sub RunScript(text As String, fileName As String)
            Dim n = 0
            For Each b In Regex.Split(text, "^[ \t]*GO[ \t]*;?[ \t]*\r?$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                n += 1
                If b.Trim() = "" Then Continue For
                Try
                    Dim r As New Runner(Eng, Owner)
                    r.RunBatch(b)
                Catch ex As Exception
                    Throw New SqlError(fileName & " batch " & n & ": " & ex.Message, ex)
                End Try
            Next
        End Sub

        Public Sub RunBatch(text As String)
            Dim script = Parse(text)
            Dim prev = Current
            Current = Me
            Try
                For Each b In script.Batches
                    ExecList(b.Statements)
                    If _returned Then Exit For
                Next
            Finally
                DropScope()
                Current = prev
            End Try
        End Sub

        Private Sub DropScope()
            For Each t In Cleanup
                Try : Eng.Exec("DROP TABLE IF EXISTS temp." & Q(t)) : Catch : End Try
            Next
            If Cleanup.Count > 0 Then Eng.Kinds = Nothing
            Cleanup.Clear()
        End Sub

        Private Sub ExecList(list As IEnumerable(Of TSqlStatement))
            For Each s In list
                Exec(s)
                If _returned OrElse _break OrElse _continue Then Exit For
            Next
        End Sub

        Private Sub Count(n As Integer)
            _rowCount = n
            Affected = If(Affected < 0, 0, Affected) + n
        End Sub

        Private Sub Exec(s As TSqlStatement)
            Select Case s.GetType().Name
                Case "SelectStatement" : ExecSelect(DirectCast(s, SelectStatement))
                Case "InsertStatement", "UpdateStatement", "DeleteStatement"
                    Count(Eng.Exec(Translate(s)))
                Case "IfStatement"
                    Dim st = DirectCast(s, IfStatement)
                    If Test(st.Predicate) Then
                        Exec(st.ThenStatement)
                    ElseIf st.ElseStatement IsNot Nothing Then
                        Exec(st.ElseStatement)
                    End If
                Case "WhileStatement"
                    Dim st = DirectCast(s, WhileStatement)
                    While Not _returned AndAlso Test(st.Predicate)
                        Exec(st.Statement)
                        _continue = False
                        If _break Then _break = False : Exit While
                    End While
                Case "BeginEndBlockStatement" : ExecList(DirectCast(s, BeginEndBlockStatement).StatementList.Statements)
                Case "TryCatchStatement"
                    Dim st = DirectCast(s, TryCatchStatement)
                    Try
                        ExecList(st.TryStatements.Statements)
                    Catch ex As Exception
                        LastErrorMessage = ex.Message
                        ExecList(st.CatchStatements.Statements)
                    End Try
                Case "DeclareVariableStatement"
                    For Each d In DirectCast(s, DeclareVariableStatement).Declarations
                        DeclareVar(d.VariableName.Value, TypeText(d.DataType), If(d.Value Is Nothing, Nothing, Eval(d.Value)))
                    Next
                Case "DeclareTableVariableStatement"
                    Dim b = DirectCast(s, DeclareTableVariableStatement).Body
                    DeclareTable(b.VariableName.Value, b.Definition)
                Case "SetVariableStatement"
                    Dim st = DirectCast(s, SetVariableStatement)
                    If st.Expression Is Nothing Then Throw New SqlError("The stand-in does not support this SET form.")
                    Assign(st.Variable.Name, st.AssignmentKind, Eval(st.Expression))
                Case "ReturnStatement"
                    Dim st = DirectCast(s, ReturnStatement)
                    If st.Expression IsNot Nothing Then ReturnValue = Eval(st.Expression)
                    _returned = True
                Case "BreakStatement" : _break = True
                Case "ContinueStatement" : _continue = True
                ' These statements do nothing. PRINT sends no message, SET ROWCOUNT limits no
                ' rows, SET IDENTITY_INSERT changes nothing and WAITFOR returns at once, whereas
                ' SQL Server acts on each.
                Case "PrintStatement", "SetOnOffStatement", "PredicateSetStatement", "SetIdentityInsertStatement", "SetRowCountStatement",
                     "SetTransactionIsolationLevelStatement", "SetCommandStatement", "SetStatisticsStatement", "SetErrorLevelStatement",
                     "SetTextSizeStatement", "GeneralSetCommand", "CheckpointStatement", "DbccStatement", "WaitForStatement",
                     "UpdateStatisticsStatement", "AlterIndexStatement"
                Case "RaiseErrorStatement"
                    Dim st = DirectCast(s, RaiseErrorStatement)
                    Dim msg = Str(Eval(st.FirstParameter)), args = st.OptionalParameters.Select(Function(p) Str(Eval(p))).ToList()
                    msg = Regex.Replace(msg, "%[-+ #0]*\d*(\.\d+)?[sdiuxXo]", Function(x) If(args.Count > 0, Shift(args), ""))
                    ' At severity 10 or below the message is simply dropped, while SQL Server
                    ' returns it to the client as an informational message. Format codes are
                    ' filled with the arguments as plain text, ignoring any width or precision.
                    If Num(Eval(st.SecondParameter)) >= 11 Then Throw New SqlError(msg)
                Case "ThrowStatement"
                    Dim st = DirectCast(s, ThrowStatement)
                    Throw New SqlError(If(st.Message Is Nothing, LastErrorMessage, Str(Eval(st.Message))))
                Case "ExecuteStatement" : ExecExecute(DirectCast(s, ExecuteStatement))
                Case "BeginTransactionStatement" : Eng.TsqlTx.Push(Eng.BeginSavepoint())
                Case "CommitTransactionStatement"
                    If Eng.TsqlTx.Count = 0 Then Throw New SqlError("The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
                    Eng.EndSavepoint(Eng.TsqlTx.Pop(), True)
                Case "RollbackTransactionStatement"
                    If Eng.TsqlTx.Count = 0 Then Throw New SqlError("The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
                    While Eng.TsqlTx.Count > 0 : Eng.EndSavepoint(Eng.TsqlTx.Pop(), False) : End While
                ' No savepoint is made, and ROLLBACK always unwinds every open level. A ROLLBACK
                ' TRANSACTION to a saved name therefore undoes the whole transaction, unlike in
                ' SQL Server.
                Case "SaveTransactionStatement"
                Case "UseStatement"
                    Dim n = DirectCast(s, UseStatement).DatabaseName.Value
                    If Not Engine.SystemDbs.Contains(n, StringComparer.OrdinalIgnoreCase) AndAlso Not Engine.DatabaseFiles().Contains(n, StringComparer.OrdinalIgnoreCase) Then
                        Throw New SqlError("Database '" & n & "' does not exist. Make sure that the name is entered correctly.")
                    End If
                    Eng = Engine.Get(n)
                    If Owner IsNot Nothing AndAlso Parent Is Nothing Then Owner.Switch(Eng)
                Case "BackupDatabaseStatement"
                    Dim st = DirectCast(s, BackupDatabaseStatement)
                    Engine.Get(DbName(st.DatabaseName)).Backup(Str(Eval(st.Devices(0).PhysicalDevice)))
                Case "RestoreStatement"
                    Dim st = DirectCast(s, RestoreStatement)
                    If st.Kind <> RestoreStatementKind.Database Then Throw New SqlError("The stand-in restores whole databases only.")
                    Dim n = DbName(st.DatabaseName), src = Str(Eval(st.Devices(0).PhysicalDevice))
                    Engine.Get(n).Restore(src)
                Case "CreateTableStatement" : CreateTable(DirectCast(s, CreateTableStatement))
                Case "AlterTableAddTableElementStatement" : AlterAdd(DirectCast(s, AlterTableAddTableElementStatement))
                Case "AlterTableAlterColumnStatement" : AlterColumn(DirectCast(s, AlterTableAlterColumnStatement))
                Case "AlterTableDropTableElementStatement" : AlterDrop(DirectCast(s, AlterTableDropTableElementStatement))
                Case "CreateIndexStatement" : CreateIndex(DirectCast(s, CreateIndexStatement))
                Case "DropIndexStatement"
                    For Each c In DirectCast(s, DropIndexStatement).DropIndexClauses
                        Dim dc = TryCast(c, DropIndexClause), bc = TryCast(c, BackwardsCompatibleDropIndexClause)
                        Dim n = If(dc IsNot Nothing, dc.Index.Value, bc.Index.BaseIdentifier.Value)
                        Eng.Exec("DROP INDEX IF EXISTS " & Q(n))
                    Next
                Case "TruncateTableStatement"
                    Dim n = TableName(DirectCast(s, TruncateTableStatement).TableName)
                    Eng.Exec("DELETE FROM " & QT(n))
                    If Eng.Scalar("SELECT 1 FROM sqlite_master WHERE name = 'sqlite_sequence'") IsNot Nothing Then Eng.Exec("DELETE FROM sqlite_sequence WHERE name = " & Engine.Lit(n))
                Case "DropTableStatement", "DropViewStatement"
                    Dim st = DirectCast(s, DropObjectsStatement), kind = If(TypeOf s Is DropTableStatement, "TABLE", "VIEW")
                    For Each o In st.Objects
                        Dim n = TableName(o)
                        If Eng.ObjectId(n, kind.Substring(0, 1).Replace("T", "U")) Is Nothing Then
                            If st.IsIfExists Then Continue For
                            Throw New SqlError("Cannot drop the " & kind.ToLower() & " '" & n & "', because it does not exist or you do not have permission.")
                        End If
                        Eng.Exec("DROP " & kind & " " & QT(n))
                    Next
                    Eng.Kinds = Nothing
                Case "CreateViewStatement", "AlterViewStatement", "CreateOrAlterViewStatement"
                    Dim st = DirectCast(s, ViewStatementBody), n = TableName(st.SchemaObjectName)
                    If Not TypeOf s Is CreateViewStatement Then Eng.Exec("DROP VIEW IF EXISTS " & Q(n))
                    Dim cols = If(st.Columns.Count > 0, " (" & String.Join(", ", st.Columns.Select(Function(c) Q(c.Value))) & ")", "")
                    Eng.Exec("CREATE VIEW " & Q(n) & cols & " AS " & Translate(st.SelectStatement))
                Case "CreateProcedureStatement", "AlterProcedureStatement", "CreateOrAlterProcedureStatement"
                    SaveModule(DirectCast(s, ProcedureStatementBody).ProcedureReference.Name.BaseIdentifier.Value, "P", s)
                Case "CreateFunctionStatement", "AlterFunctionStatement", "CreateOrAlterFunctionStatement"
                    Dim f = DirectCast(s, FunctionStatementBody)
                    SaveModule(f.Name.BaseIdentifier.Value, If(TypeOf f.ReturnType Is ScalarFunctionReturnType, "FN", If(TypeOf f.ReturnType Is SelectFunctionReturnType, "IF", "TF")), s)
                Case "DropProcedureStatement", "DropFunctionStatement"
                    Dim st = DirectCast(s, DropObjectsStatement)
                    For Each o In st.Objects
                        Dim n = o.BaseIdentifier.Value
                        If Eng.Exec("DELETE FROM __standin_modules WHERE name = " & Engine.Lit(n)) = 0 AndAlso Not st.IsIfExists Then Throw New SqlError("Cannot drop '" & n & "', because it does not exist or you do not have permission.")
                        Eng.Modules.Remove(n) : Eng.ModuleTypes = Nothing
                    Next
                Case Else
                    ' Any other ALTER TABLE or ALTER DATABASE form is accepted and does nothing,
                    ' while SQL Server would apply it.
                    If s.GetType().Name.StartsWith("AlterDatabase") OrElse s.GetType().Name.StartsWith("AlterTable") Then Return
                    Throw New SqlError("The SQL Server stand-in does not support " & s.GetType().Name.Replace("Statement", "") & " statements.")
            End Select
        End Sub

        Private Shared Function Shift(l As List(Of String)) As String
            Dim v = l(0) : l.RemoveAt(0) : Return v
        End Function

        Private Shared Function DbName(n As IdentifierOrValueExpression) As String
            Return If(n.Identifier IsNot Nothing, n.Identifier.Value, n.Value)
        End Function

        Private Sub SaveModule(name As String, type As String, s As TSqlStatement)
            Dim text = String.Concat(Enumerable.Range(s.FirstTokenIndex, s.LastTokenIndex - s.FirstTokenIndex + 1).Select(Function(i) s.ScriptTokenStream(i).Text))
            Dim isCreate = s.GetType().Name.StartsWith("Create") AndAlso Not s.GetType().Name.StartsWith("CreateOrAlter")
            If isCreate AndAlso Eng.ModuleType(name) IsNot Nothing Then Throw New SqlError("There is already an object named '" & name & "' in the database.")
            Eng.Exec("INSERT OR REPLACE INTO __standin_modules(name, type, definition) VALUES (" & Engine.Lit(name) & ", '" & type & "', " & Engine.Lit(text) & ")")
            Eng.Modules.Remove(name) : Eng.ModuleTypes = Nothing
        End Sub

        Private Function GetModule(name As String) As TSqlStatement
            Dim m As TSqlStatement = Nothing
            If Eng.Modules.TryGetValue(name, m) Then Return m
            Dim def = Eng.Scalar("SELECT definition FROM __standin_modules WHERE name = " & Engine.Lit(name))
            If def Is Nothing Then Return Nothing
            m = Parse(CStr(def)).Batches(0).Statements(0)
            Eng.Modules(name) = m
            Return m
        End Function

        ' ---------- variables and values ----------

        Public Shared Function SqlLit(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return "NULL"
            If TypeOf v Is String OrElse TypeOf v Is Guid OrElse TypeOf v Is Char Then Return Engine.Lit(v.ToString())
            If TypeOf v Is DateTime Then Return Engine.Lit(DateText(CDate(v)))
            If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
            If TypeOf v Is Byte() Then Return "X'" & BitConverter.ToString(CType(v, Byte())).Replace("-", "") & "'"
            If TypeOf v Is Double OrElse TypeOf v Is Single Then Return CDbl(v).ToString("R", Inv)
            If TypeOf v Is TimeSpan Then Return Engine.Lit(v.ToString())
            Return Convert.ToString(v, Inv)
        End Function

        Private Function Coerce(v As Object, type As String) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull OrElse String.IsNullOrEmpty(type) Then Return If(TypeOf v Is DBNull, Nothing, v)
            Dim bt = BaseType(type)
            If IsCharType(type) AndAlso bt <> "UNIQUEIDENTIFIER" Then
                Dim s = Str(v), a = TypeArgs(type), n = If(a.Length > 0, a(0), If(bt.EndsWith("TEXT") OrElse bt = "XML", -1, 1))
                Return If(n > 0 AndAlso s.Length > n, s.Substring(0, n), s)
            End If
            Select Case bt
                Case "DECIMAL", "NUMERIC", "MONEY", "SMALLMONEY"
                    Dim a = TypeArgs(type)
                    Return Math.Round(CDec(Num(CastTo(v, "FLOAT", Nothing, False))), If(bt.EndsWith("MONEY"), 4, If(a.Length > 1, a(1), 0)), MidpointRounding.AwayFromZero)
                Case "UNIQUEIDENTIFIER" : Return Str(v)
            End Select
            If TypeOf v Is DateTime Then v = DateText(CDate(v))
            If TypeOf v Is Decimal Then v = CDbl(v)
            If TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then v = CLng(v)
            Return CastTo(v, type, Nothing, False)
        End Function

        Private Sub DeclareVar(name As String, type As String, value As Object)
            VarTypes(name) = type
            Vars(name) = Coerce(value, type)
        End Sub

        Private Sub Assign(name As String, kind As AssignmentKind, value As Object)
            If Not Vars.ContainsKey(name) Then Throw New SqlError("Must declare the scalar variable """ & name & """.")
            Dim old = Vars(name)
            Select Case kind
                Case AssignmentKind.AddEquals : value = Fn.Invoke("add", {old, value})
                Case AssignmentKind.SubtractEquals : value = If(old Is Nothing OrElse value Is Nothing, Nothing, CObj(Num(old) - Num(value)))
                Case AssignmentKind.MultiplyEquals : value = If(old Is Nothing OrElse value Is Nothing, Nothing, CObj(Num(old) * Num(value)))
                Case AssignmentKind.DivideEquals : value = If(old Is Nothing OrElse value Is Nothing, Nothing, CObj(Num(old) / Num(value)))
            End Select
            Dim t As String = Nothing
            VarTypes.TryGetValue(name, t)
            Vars(name) = Coerce(value, t)
        End Sub

        Public Function VarLiteral(name As String) As String
            Dim v As Object = Nothing
            If Not Vars.TryGetValue(name, v) Then Throw New SqlError("Must declare the scalar variable """ & name & """.")
            Return SqlLit(v)
        End Function

        Public Function GetVar(name As String) As Object
            Dim v As Object = Nothing
            Vars.TryGetValue(name, v)
            Return If(TypeOf v Is DBNull, Nothing, v)
        End Function

        Public Function Eval(e As ScalarExpression) As Object
            If e Is Nothing Then Return Nothing
            Select Case e.GetType().Name
                Case "StringLiteral" : Return DirectCast(e, StringLiteral).Value
                Case "IntegerLiteral" : Return CLng(DirectCast(e, IntegerLiteral).Value)
                Case "NullLiteral" : Return Nothing
                Case "VariableReference"
                    Dim n = DirectCast(e, VariableReference).Name
                    If Not Vars.ContainsKey(n) Then Throw New SqlError("Must declare the scalar variable """ & n & """.")
                    Return GetVar(n)
            End Select
            Dim rs = Eng.Query("SELECT " & Translate(e))
            If rs.Rows.Count = 0 Then Return Nothing
            Dim v = rs.Rows(0)(0)
            Return If(TypeOf v Is DBNull, Nothing, v)
        End Function

        Private Function Test(b As BooleanExpression) As Boolean
            Dim cond = Translate(b)
            ' ScriptDom starts the condition of IF/WHILE EXISTS (...) after the EXISTS keyword.
            Dim p = PrevToken(b.ScriptTokenStream, b.FirstTokenIndex)
            If p >= 0 AndAlso b.ScriptTokenStream(p).TokenType = TSqlTokenType.Exists Then cond = "EXISTS " & cond
            Return Num(Eng.Scalar("SELECT CASE WHEN " & cond & " THEN 1 ELSE 0 END")) = 1
        End Function

        ' ---------- SELECT ----------

        Private Sub ExecSelect(s As SelectStatement)
            Dim tx = NewTx(s)
            If s.Into IsNot Nothing Then
                tx.Blank(PrevToken(s.ScriptTokenStream, s.Into.FirstTokenIndex), s.Into.LastTokenIndex)
                Dim sql = tx.Translate(s)
                Dim n = TableName(s.Into)
                CreateFromSelect(n, sql)
                Return
            End If
            Dim qs = FirstSpec(s.QueryExpression)
            Dim sets = If(qs Is Nothing, New List(Of SelectSetVariable), qs.SelectElements.OfType(Of SelectSetVariable).ToList())
            If sets.Count > 0 Then
                For Each v In sets
                    tx.Blank(v.FirstTokenIndex, v.Expression.FirstTokenIndex - 1)
                Next
                Dim rs = Eng.Query(tx.Translate(s))
                For Each row In rs.Rows
                    For i = 0 To sets.Count - 1
                        Assign(sets(i).Variable.Name, sets(i).AssignmentKind, If(TypeOf row(i) Is DBNull, Nothing, row(i)))
                    Next
                Next
                _rowCount = rs.Rows.Count
                Return
            End If
            If qs IsNot Nothing Then
                For i = 0 To qs.SelectElements.Count - 1
                    Dim e = TryCast(qs.SelectElements(i), SelectScalarExpression)
                    If e IsNot Nothing AndAlso e.ColumnName Is Nothing AndAlso Not TypeOf e.Expression Is ColumnReferenceExpression Then tx.After(e.LastTokenIndex, " AS ""__nn" & i & """")
                Next
            End If
            Dim res = Eng.Query(tx.Translate(s), KeyInfo)
            For i = 0 To res.Names.Length - 1
                If res.Names(i).StartsWith("__nn") Then res.Names(i) = ""
            Next
            _rowCount = res.Rows.Count
            Results.Add(res)
        End Sub

        Private Shared Function FirstSpec(q As QueryExpression) As QuerySpecification
            While q IsNot Nothing AndAlso Not TypeOf q Is QuerySpecification
                If TypeOf q Is BinaryQueryExpression Then q = DirectCast(q, BinaryQueryExpression).FirstQueryExpression Else q = DirectCast(q, QueryParenthesisExpression).QueryExpression
            End While
            Return DirectCast(q, QuerySpecification)
        End Function

        Friend Shared Function PrevToken(t As IList(Of TSqlParserToken), i As Integer) As Integer
            i -= 1
            While i > 0 AndAlso (t(i).TokenType = TSqlTokenType.WhiteSpace OrElse t(i).TokenType = TSqlTokenType.MultilineComment OrElse t(i).TokenType = TSqlTokenType.SingleLineComment)
                i -= 1
            End While
            Return i
        End Function

        ''' <summary>SELECT ... INTO: a new table with the source columns' declared types, then the rows.</summary>
        Public Sub CreateFromSelect(name As String, sql As String)
            If Eng.ObjectId(name) IsNot Nothing Then Throw New SqlError("There is already an object named '" & name & "' in the database.")
            Dim rs = Eng.Query(sql, True, True)
            Dim cols As New List(Of String), seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase), auto = False
            For i = 0 To rs.Names.Length - 1
                If rs.Names(i) = "" OrElse Not seen.Add(rs.Names(i)) Then Throw New SqlError("An object or column name is missing or empty. For SELECT INTO statements, verify each column has a name.")
                Dim d = If(rs.Decls(i), ""), col = Q(rs.Names(i)) & " " & d & If(IsCharType(d), " COLLATE NOCASE", "")
                If Not auto AndAlso BaseType(d) = "INTEGER" AndAlso CBool(If(TypeOf rs.Meta.Rows(i)("IsAutoIncrement") Is DBNull, False, rs.Meta.Rows(i)("IsAutoIncrement"))) Then
                    col &= " PRIMARY KEY AUTOINCREMENT" : auto = True
                End If
                cols.Add(col)
            Next
            Eng.Exec("CREATE " & If(IsTemp(name), "TEMP ", "") & "TABLE " & Q(name) & " (" & String.Join(", ", cols) & ")")
            If IsTemp(name) AndAlso Parent IsNot Nothing Then Cleanup.Add(name)
            Count(Eng.Exec("INSERT INTO " & Q(name) & " " & sql))
            Eng.Kinds = Nothing
        End Sub

        Private Shared Function IsTemp(n As String) As Boolean
            Return n.StartsWith("#") OrElse n.StartsWith("@") OrElse n.StartsWith("__tvf")
        End Function

        Public Shared Function Q(s As String) As String
            Return """" & s.Replace("""", """""") & """"
        End Function

        Private Shared Function QT(n As String) As String
            Return If(IsTemp(n), "temp.", "") & Q(n)
        End Function

        Public Shared Function TableName(n As SchemaObjectName) As String
            ' Only the last part of the name is kept, so dbo.T and sales.T (or a name with a
            ' database prefix) are the same table here. SQL Server keeps schemas apart.
            Return n.BaseIdentifier.Value
        End Function

        Public Shared Function TypeText(d As DataTypeReference) As String
            If d Is Nothing Then Return Nothing
            Return String.Concat(Enumerable.Range(d.FirstTokenIndex, d.LastTokenIndex - d.FirstTokenIndex + 1).Select(Function(i) d.ScriptTokenStream(i)).
                Where(Function(t) t.TokenType <> TSqlTokenType.WhiteSpace).Select(Function(t) t.Text.Trim("["c, "]"c))).Replace("dbo.", "").Replace("sys.", "")
        End Function

        ' ---------- EXEC, procedures, functions ----------

        Private Sub ExecExecute(s As ExecuteStatement)
            Dim spec = s.ExecuteSpecification
            Dim sl = TryCast(spec.ExecutableEntity, ExecutableStringList)
            If sl IsNot Nothing Then
                Dim child As New Runner(Eng, Owner, Me)
                child.RunBatch(String.Concat(sl.Strings.Select(Function(x) Str(Eval(x)))))
                If child.Affected >= 0 Then Count(child.Affected)
                Return
            End If
            Dim pr = DirectCast(spec.ExecutableEntity, ExecutableProcedureReference)
            Dim name = If(pr.ProcedureReference.ProcedureReference IsNot Nothing, pr.ProcedureReference.ProcedureReference.Name.BaseIdentifier.Value, Str(GetVar(pr.ProcedureReference.ProcedureVariable.Name)))
            Dim args = pr.Parameters.Select(Function(p) New ProcArg With {.Name = If(p.Variable Is Nothing, Nothing, p.Variable.Name),
                .Value = If(TypeOf p.ParameterValue Is ColumnReferenceExpression, CObj(p.ParameterValue.ScriptTokenStream(p.ParameterValue.FirstTokenIndex).Text), Eval(p.ParameterValue)),
                .OutVar = If(p.IsOutput AndAlso TypeOf p.ParameterValue Is VariableReference, DirectCast(p.ParameterValue, VariableReference).Name, Nothing)}).ToList()
            Select Case name.ToLowerInvariant()
                Case "sp_executesql"
                    Dim child As New Runner(Eng, Owner, Me)
                    Dim decl = If(args.Count > 1, Str(args(1).Value), "")
                    Dim names As New List(Of String)
                    For Each d In Regex.Split(decl, ",(?![^(]*\))").Where(Function(x) x.Trim() <> "")
                        Dim m = Regex.Match(d.Trim(), "^(@\w+)\s+(.*?)(\s+(OUT|OUTPUT))?$", RegexOptions.IgnoreCase)
                        child.DeclareVar(m.Groups(1).Value, m.Groups(2).Value.Replace("=", "").Trim(), Nothing)
                        names.Add(m.Groups(1).Value)
                    Next
                    For i = 2 To args.Count - 1
                        child.Vars(If(args(i).Name, names(i - 2))) = args(i).Value
                    Next
                    child.RunBatch(Str(args(0).Value))
                    For i = 2 To args.Count - 1
                        If args(i).OutVar IsNot Nothing Then Assign(args(i).OutVar, AssignmentKind.Equals, child.GetVar(If(args(i).Name, names(i - 2))))
                    Next
                    If child.Affected >= 0 Then Count(child.Affected)
                Case "sp_rename"
                    Dim obj = Str(args(0).Value).Replace("[", "").Replace("]", "").Replace("dbo.", ""), nn = Str(args(1).Value)
                    If args.Count > 2 AndAlso Str(args(2).Value).ToUpperInvariant() = "COLUMN" Then
                        Dim p = obj.LastIndexOf("."c)
                        Eng.Exec("ALTER TABLE " & Q(obj.Substring(0, p)) & " RENAME COLUMN " & Q(obj.Substring(p + 1)) & " TO " & Q(nn))
                    Else
                        Eng.Exec("ALTER TABLE " & Q(obj) & " RENAME TO " & Q(nn))
                    End If
                    Eng.Kinds = Nothing
                Case Else
                    Dim rv = CallProcedure(name, args)
                    If spec.Variable IsNot Nothing Then Assign(spec.Variable.Name, AssignmentKind.Equals, rv)
            End Select
        End Sub

        Public Class ProcArg
            Public Name As String, Value As Object, OutVar As String
        End Class

        Private Function Bind(child As Runner, pars As IList(Of ProcedureParameter), args As IList(Of ProcArg), what As String) As Dictionary(Of ProcArg, String)
            Dim map As New Dictionary(Of ProcArg, String)
            Dim given As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            Dim pos = 0
            For Each a In args
                Dim pn As String
                If a.Name Is Nothing Then
                    If pos >= pars.Count Then Throw New SqlError("Procedure or function " & what & " has too many arguments specified.")
                    pn = pars(pos).VariableName.Value : pos += 1
                Else
                    pn = a.Name
                    If Not pars.Any(Function(p) String.Equals(p.VariableName.Value, pn, StringComparison.OrdinalIgnoreCase)) Then Throw New SqlError("Procedure or function " & what & " has too many arguments specified.")
                End If
                given(pn) = a.Value : map(a) = pn
            Next
            For Each p In pars
                Dim v As Object = Nothing
                ' A string argument spelling DEFAULT in any case, even a quoted 'default', takes
                ' the parameter's default here. In SQL Server only the bare DEFAULT keyword does
                ' that.
                If Not given.TryGetValue(p.VariableName.Value, v) OrElse (TypeOf v Is String AndAlso CStr(v).ToUpperInvariant() = "DEFAULT" AndAlso p.Value IsNot Nothing) Then
                    If p.Value Is Nothing Then Throw New SqlError("Procedure or function '" & what & "' expects parameter '" & p.VariableName.Value & "', which was not supplied.")
                    v = child.Eval(p.Value)
                End If
                child.DeclareVar(p.VariableName.Value, TypeText(p.DataType), v)
            Next
            Return map
        End Function

        ''' <summary>EXEC of a stored procedure; its result sets join this batch's; OUTPUT values go back to the arguments.</summary>
        Public Function CallProcedure(name As String, args As IList(Of ProcArg)) As Object
            Dim proc = TryCast(GetModule(name), ProcedureStatementBody)
            If proc Is Nothing Then Throw New SqlError("Could not find stored procedure '" & name & "'.")
            Dim child As New Runner(Eng, Owner, Me)
            Dim prev = Current
            Current = child
            Try
                Dim map = Bind(child, proc.Parameters, args, name)
                child.ExecList(proc.StatementList.Statements)
                For Each a In args
                    If map.ContainsKey(a) Then a.Value = child.GetVar(map(a))
                    If a.OutVar IsNot Nothing Then Assign(a.OutVar, AssignmentKind.Equals, a.Value)
                Next
            Finally
                child.DropScope()
                Current = prev
            End Try
            If child.Affected >= 0 Then Count(child.Affected)
            Return If(child.ReturnValue, 0L)
        End Function

        Private Function FunctionRunner(name As String, values As Object(), ByRef f As FunctionStatementBody) As Runner
            f = TryCast(GetModule(name), FunctionStatementBody)
            If f Is Nothing Then Throw New SqlError("Cannot find either column ""dbo"" or the user-defined function or aggregate ""dbo." & name & """, or the name is ambiguous.")
            Dim child As New Runner(Eng, Owner, Me) With {.Results = New List(Of ResultSet)}
            If values.Length <> f.Parameters.Count Then Throw New SqlError("An insufficient number of arguments were supplied for the procedure or function dbo." & name & ".")
            Bind(child, f.Parameters, values.Select(Function(v) New ProcArg With {.Value = v}).ToList(), name)
            Return child
        End Function

        ''' <summary>Calls made from SQLite through tf(): functions that need the session, and scalar user functions.</summary>
        Public Function CallFunction(name As String, a As Object()) As Object
            Select Case name
                Case "db_name" : Return Eng.Name
                Case "db_id" : Return CLng(Array.IndexOf(Engine.SystemDbs.Concat(Engine.DatabaseFiles()).Select(Function(x) x.ToLowerInvariant()).ToArray(), Eng.Name.ToLowerInvariant()) + 1)
                Case "object_id" : Return Eng.ObjectId(Str(a(0)), If(a.Length > 1, Str(a(1)), Nothing))
                Case "object_name"
                    If a(0) Is Nothing Then Return Nothing
                    Dim id = CLng(Num(a(0)))
                    If id >= 1000000 Then Return Eng.Scalar("SELECT name FROM __standin_modules WHERE rowid = " & (id - 1000000))
                    Return Eng.Scalar("SELECT name FROM " & If(id < 0, "temp", "main") & ".sqlite_master WHERE rowid = " & Math.Abs(id))
                ' This is always dbo for any id, where SQL Server returns the object's own schema.
                Case "object_schema_name" : Return If(a(0) Is Nothing, Nothing, "dbo")
                ' SQLite's last_insert_rowid covers the whole connection, so a row inserted by an
                ' earlier batch still counts, and it gives 0 before any insert. SCOPE_IDENTITY is
                ' limited to the current scope and gives NULL when no identity value was made
                ' there.
                Case "scope_identity" : Return Eng.Scalar("SELECT last_insert_rowid()")
                Case "ident_current" : Return Eng.Scalar("SELECT seq FROM sqlite_sequence WHERE name = " & Engine.Lit(Str(a(0))))
                Case "serverproperty"
                    Select Case Str(a(0)).ToLowerInvariant()
                        Case "instancedefaultdatapath", "instancedefaultlogpath" : Return Engine.DataFolder & Path.DirectorySeparatorChar
                        Case "machinename", "servername" : Return Environment.MachineName
                        Case "instancename" : Return StandInConnection.InstanceName
                        ' These are fixed values whatever the host, where SQL Server reports its
                        ' own installed instance.
                        Case "productversion" : Return "16.0.1000.6"
                        Case "edition" : Return "Express Edition (64-bit)"
                        Case "collation" : Return "SQL_Latin1_General_CP1_CI_AS"
                    End Select
                    Return Nothing
                ' This is always dbo. SQL Server's SUSER_SNAME gives the login name and USER_NAME
                ' the database user.
                Case "suser_sname", "user_name", "current_user" : Return "dbo"
                Case "host_name" : Return Environment.MachineName
                Case "udf"
                    Dim f As FunctionStatementBody = Nothing
                    Dim child = FunctionRunner(Str(a(0)), a.Skip(1).ToArray(), f)
                    Dim prev = Current
                    Current = child
                    Try
                        child.ExecList(f.StatementList.Statements)
                    Finally
                        child.DropScope() : Current = prev
                    End Try
                    Dim rt = TryCast(f.ReturnType, ScalarFunctionReturnType)
                    If rt Is Nothing Then Throw New SqlError("Cannot find either column ""dbo"" or the user-defined function ""dbo." & Str(a(0)) & """.")
                    Return child.Coerce(child.ReturnValue, TypeText(rt.DataType))
            End Select
            Throw New SqlError("'" & name & "' is not a recognized built-in function name.")
        End Function

        ''' <summary>Runs a table-valued user function into a temp table that lives until this statement ends.</summary>
        Public Function MaterializeTvf(name As String, values As Object()) As String
            Dim f As FunctionStatementBody = Nothing
            Dim child = FunctionRunner(name, values, f)
            _seq += 1
            Dim tname = "__tvf" & _seq
            Dim prev = Current
            Current = child
            Try
                Dim inl = TryCast(f.ReturnType, SelectFunctionReturnType)
                If inl IsNot Nothing Then
                    child.CreateFromSelect(tname, child.Translate(inl.SelectStatement))
                Else
                    Dim body = DirectCast(f.ReturnType, TableValuedFunctionReturnType).DeclareTableVariableBody
                    child.DeclareTable(body.VariableName.Value, body.Definition)
                    child.ExecList(f.StatementList.Statements)
                    Dim made = child.TableVars(body.VariableName.Value)
                    child.Cleanup.Remove(made)
                    Eng.Exec("ALTER TABLE temp." & Q(made) & " RENAME TO " & Q(tname))
                End If
            Finally
                child.Cleanup.Remove(tname)
                child.DropScope() : Current = prev
            End Try
            Cleanup.Add(tname)
            Return tname
        End Function

        Private Sub DeclareTable(varName As String, def As TableDefinition)
            _seq += 1
            Dim n = varName & "~" & _seq
            Eng.Exec("CREATE TEMP TABLE " & Q(n) & " (" & String.Join(", ", TableBody(def, n)) & ")")
            TableVars(varName) = n
            Cleanup.Add(n)
            Eng.Kinds = Nothing
        End Sub

        Public Function TableVarName(varName As String) As String
            Dim r = Me
            While r IsNot Nothing
                If r.TableVars.ContainsKey(varName) Then Return r.TableVars(varName)
                r = r.Parent
            End While
            Throw New SqlError("Must declare the table variable """ & varName & """.")
        End Function

        Public ReadOnly Property RowCount As Integer
            Get
                Return _rowCount
            End Get
        End Property

        Public Function IsUdf(name As String) As Boolean
            Dim t = Eng.ModuleType(name)
            Return t IsNot Nothing AndAlso t <> "P"
        End Function
    End Class
End Namespace
