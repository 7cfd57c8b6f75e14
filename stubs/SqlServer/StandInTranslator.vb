' Stands in for SQL Server's T-SQL dialect over SQLite: walks the ScriptDom parse of a statement and edits its
' token stream into SQLite SQL ([names], N'..', TOP, ISNULL/LEN/DATEPART/CONVERT/CAST..., + between strings,
' sys.*/INFORMATION_SCHEMA, FOR XML PATH, PIVOT, UPDATE/DELETE ... FROM joins, dates and bits in literals).
Imports System.Text
Imports Microsoft.SqlServer.TransactSql.ScriptDom

Namespace SqlStandIn

    Partial Public Class Runner
        Friend Function NewTx(f As TSqlFragment) As Tx
            Return New Tx(f.ScriptTokenStream, Me)
        End Function

        Public Function Translate(f As TSqlFragment) As String
            Return NewTx(f).Translate(f)
        End Function

        ''' <summary>Edits over a token stream: replacements, text before/after tokens, and ranges rendered later by a function.</summary>
        Friend Class Tx
            Public ReadOnly T As IList(Of TSqlParserToken), R As Runner
            Private ReadOnly Rep As New Dictionary(Of Integer, String), Pre As New Dictionary(Of Integer, String), Post As New Dictionary(Of Integer, String)
            Public ReadOnly Quote As New HashSet(Of Integer), NoQuote As New HashSet(Of Integer)
            Private ReadOnly Defers As New Dictionary(Of Integer, Tuple(Of Integer, Func(Of String)))
            Private ReadOnly Active As New HashSet(Of Integer), ActiveEnd As New HashSet(Of Integer)
            Public ReadOnly UnionMembers As New HashSet(Of TSqlFragment)
            Public ReadOnly Aliases As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Public UpdateTarget As String

            Public Sub New(t As IList(Of TSqlParserToken), r As Runner)
                Me.T = t : Me.R = r
            End Sub

            Public Function Translate(f As TSqlFragment) As String
                f.Accept(New TableCollector(Aliases))
                f.Accept(New Rewriter(Me))
                Return Render(f.FirstTokenIndex, f.LastTokenIndex).Trim()
            End Function

            Public Sub Blank(a As Integer, b As Integer)
                For i = a To b : Rep(i) = "" : Next
            End Sub
            Public Sub Put(a As Integer, b As Integer, s As String)
                Blank(a, b) : Rep(a) = s
            End Sub
            Public Sub Before(i As Integer, s As String)
                Pre(i) = If(Pre.ContainsKey(i), Pre(i), "") & s
            End Sub
            Public Sub After(i As Integer, s As String)
                Post(i) = s & If(Post.ContainsKey(i), Post(i), "")
            End Sub
            Public Sub Defer(a As Integer, b As Integer, f As Func(Of String))
                Defers(a) = Tuple.Create(b, f)
            End Sub
            Public Function Render(f As TSqlFragment) As String
                Return Render(f.FirstTokenIndex, f.LastTokenIndex)
            End Function

            Public Function Render(a As Integer, b As Integer) As String
                Dim sb As New StringBuilder, i = a
                While i <= b
                    Dim d As Tuple(Of Integer, Func(Of String)) = Nothing
                    If Defers.TryGetValue(i, d) AndAlso Not Active.Contains(i) AndAlso d.Item1 <= b Then
                        If Pre.ContainsKey(i) Then sb.Append(Pre(i))
                        Active.Add(i) : ActiveEnd.Add(d.Item1)
                        Try
                            sb.Append(d.Item2.Invoke())
                        Finally
                            Active.Remove(i) : ActiveEnd.Remove(d.Item1)
                        End Try
                        If Post.ContainsKey(d.Item1) Then sb.Append(Post(d.Item1))
                        i = d.Item1 + 1
                        Continue While
                    End If
                    If Pre.ContainsKey(i) AndAlso Not (i = a AndAlso Active.Contains(i)) Then sb.Append(Pre(i))
                    sb.Append(Tok(i))
                    If Post.ContainsKey(i) AndAlso Not (i = b AndAlso ActiveEnd.Contains(i)) Then sb.Append(Post(i))
                    i += 1
                End While
                Return sb.ToString()
            End Function

            Private Function Tok(i As Integer) As String
                If Rep.ContainsKey(i) Then Return Rep(i)
                Dim t = Me.T(i), s = t.Text
                Select Case t.TokenType
                    Case TSqlTokenType.SingleLineComment, TSqlTokenType.MultilineComment : Return " "
                    Case TSqlTokenType.Semicolon : Return " "
                    Case TSqlTokenType.QuotedIdentifier
                        If s.StartsWith("[") Then Return Q(s.Substring(1, s.Length - 2).Replace("]]", "]"))
                        Return Q(s.Substring(1, s.Length - 2).Replace("""""", """"))
                    Case TSqlTokenType.UnicodeStringLiteral : Return s.Substring(1)
                    Case TSqlTokenType.Variable : Return R.VarLiteral(s)
                    Case TSqlTokenType.Identifier : Return If(Quote.Contains(i), Q(s), s)
                    ' An odd-length hex literal gets its pad digit at the end here, so 0xABC
                    ' becomes X'ABC0', whereas SQL Server pads at the front and reads 0xABC as
                    ' 0x0ABC.
                    Case TSqlTokenType.HexLiteral : Return "X'" & s.Substring(2) & If(s.Length Mod 2 = 1, "0", "") & "'"
                    Case TSqlTokenType.Money : Return s.TrimStart("$"c)
                    Case TSqlTokenType.Integer, TSqlTokenType.Numeric, TSqlTokenType.Real
                        ' SQL Server reads "2026and" as a number and a keyword; SQLite needs the space.
                        If i + 1 < Me.T.Count AndAlso Not String.IsNullOrEmpty(Me.T(i + 1).Text) AndAlso Char.IsLetter(Me.T(i + 1).Text(0)) Then Return s & " "
                End Select
                Return s
            End Function

            Public Function NextOf(i As Integer, type As TSqlTokenType) As Integer
                While i < T.Count AndAlso T(i).TokenType <> type
                    i += 1
                End While
                Return i
            End Function
        End Class

        ''' <summary>Finds the table reference that an UPDATE/DELETE target names (by alias or by table name).</summary>
        Private Shared Function FindTable(tr As TableReference, name As String) As NamedTableReference
            If TypeOf tr Is NamedTableReference Then
                Dim n = DirectCast(tr, NamedTableReference)
                If If(n.Alias Is Nothing, String.Equals(n.SchemaObject.BaseIdentifier.Value, name, StringComparison.OrdinalIgnoreCase), String.Equals(n.Alias.Value, name, StringComparison.OrdinalIgnoreCase)) Then Return n
            ElseIf TypeOf tr Is JoinTableReference Then
                Dim j = DirectCast(tr, JoinTableReference)
                Return If(FindTable(j.FirstTableReference, name), FindTable(j.SecondTableReference, name))
            ElseIf TypeOf tr Is JoinParenthesisTableReference Then
                Return FindTable(DirectCast(tr, JoinParenthesisTableReference).Join, name)
            End If
            Return Nothing
        End Function

        ''' <summary>Alias (or name) to table name, for every table the statement names.</summary>
        Friend Class TableCollector
            Inherits TSqlFragmentVisitor
            Private ReadOnly Map As Dictionary(Of String, String)
            Public Sub New(map As Dictionary(Of String, String))
                Me.Map = map
            End Sub
            Public Overrides Sub Visit(n As NamedTableReference)
                Dim b = n.SchemaObject.BaseIdentifier.Value
                Map(b) = b
                If n.Alias IsNot Nothing Then Map(n.Alias.Value) = b
            End Sub
        End Class

        Friend Class Rewriter
            Inherits TSqlFragmentVisitor
            Private ReadOnly X As Tx, R As Runner

            Public Sub New(x As Tx)
                Me.X = x : R = x.R
            End Sub

            Private Shared ReadOnly TfNames As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
                "getdate", "getutcdate", "sysdatetime", "sysutcdatetime", "newid", "charindex", "patindex", "stuff", "replicate", "space", "reverse", "str",
                "quotename", "concat", "format", "round", "isnumeric", "isdate", "eomonth", "choose", "power", "square", "sqrt", "exp", "log", "log10",
                "floor", "ceiling", "pi", "rand", "object_id", "object_name", "object_schema_name", "db_name", "db_id", "serverproperty", "scope_identity",
                "ident_current", "error_message", "error_number", "replace", "suser_sname", "host_name", "user_name", "year", "month", "day",
                "datepart", "datename", "datediff", "dateadd"}
            Private Shared ReadOnly NumFns As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
                "count", "sum", "avg", "len", "datepart", "datediff", "year", "month", "day", "round", "abs", "charindex", "floor", "ceiling", "power", "count_big", "row_number"}
            Private Shared ReadOnly StrFns As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
                "ltrim", "rtrim", "trim", "upper", "lower", "substring", "replace", "concat", "stuff", "replicate", "space", "char", "nchar", "quotename", "format", "datename", "str", "reverse"}

            Public Overrides Sub Visit(n As Identifier)
                If X.T(n.FirstTokenIndex).TokenType = TSqlTokenType.Identifier AndAlso Not X.NoQuote.Contains(n.FirstTokenIndex) Then X.Quote.Add(n.FirstTokenIndex)
            End Sub

            Public Overrides Sub Visit(n As NamedTableReference)
                Dim so = n.SchemaObject, sch = If(so.SchemaIdentifier Is Nothing, Nothing, so.SchemaIdentifier.Value), bs = so.BaseIdentifier.Value
                If sch IsNot Nothing AndAlso (sch.Equals("sys", StringComparison.OrdinalIgnoreCase) OrElse sch.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase)) Then
                    Dim vn = If(sch.ToLowerInvariant() = "sys", "sys." & bs.ToLowerInvariant(), "INFORMATION_SCHEMA." & bs.ToUpperInvariant())
                    If vn = "sys.databases" Then R.Eng.RefreshDatabases()
                    X.Put(so.FirstTokenIndex, so.LastTokenIndex, Q(vn) & If(n.Alias Is Nothing, " AS " & Q(bs), ""))
                ElseIf so.BaseIdentifier.FirstTokenIndex > so.FirstTokenIndex Then
                    ' The schema prefix is blanked, so dbo.Orders and sales.Orders both become
                    ' Orders here, unlike SQL Server, which keeps tables of different schemas
                    ' apart.
                    X.Blank(so.FirstTokenIndex, so.BaseIdentifier.FirstTokenIndex - 1)
                End If
                If n.TableHints.Count > 0 Then
                    Dim a = PrevToken(X.T, n.TableHints(0).FirstTokenIndex)
                    If X.T(PrevToken(X.T, a)).TokenType = TSqlTokenType.With Then a = PrevToken(X.T, a)
                    ' Table hints such as WITH (NOLOCK) or UPDLOCK are removed and have no effect
                    ' here, while SQL Server uses them to change locking and index choice.
                    X.Blank(a, X.NextOf(n.TableHints.Last().LastTokenIndex, TSqlTokenType.RightParenthesis))
                End If
            End Sub

            Public Overrides Sub Visit(n As VariableTableReference)
                X.Put(n.Variable.FirstTokenIndex, n.Variable.LastTokenIndex, "temp." & Q(R.TableVarName(n.Variable.Name)))
            End Sub

            Public Overrides Sub Visit(n As SchemaObjectFunctionTableReference)
                Dim vals = n.Parameters.Select(Function(p) R.Eval(p)).ToArray()
                Dim tn = R.MaterializeTvf(n.SchemaObject.BaseIdentifier.Value, vals)
                Dim e = n.LastTokenIndex
                If n.Alias IsNot Nothing Then
                    e = PrevToken(X.T, n.Alias.FirstTokenIndex)
                    If X.T(e).TokenType = TSqlTokenType.As Then e = PrevToken(X.T, e)
                End If
                X.Put(n.FirstTokenIndex, e, "temp." & Q(tn) & If(n.Alias Is Nothing, " AS " & Q(n.SchemaObject.BaseIdentifier.Value), ""))
            End Sub

            Private Sub Tf(first As Integer, nameEnd As Integer, name As String, hasArgs As Boolean, Optional extra As String = "")
                X.Put(first, nameEnd, "tf")
                X.After(X.NextOf(nameEnd + 1, TSqlTokenType.LeftParenthesis), "'" & name & "'" & extra & If(hasArgs, ", ", ""))
            End Sub

            Public Overrides Sub Visit(f As FunctionCall)
                Dim nt = f.FunctionName.FirstTokenIndex, name = f.FunctionName.Value.ToLowerInvariant()
                X.NoQuote.Add(nt)
                If TypeOf f.CallTarget Is ExpressionCallTarget Then
                    X.Blank(f.CallTarget.LastTokenIndex + 1, f.LastTokenIndex)
                    Return
                End If
                If f.CallTarget IsNot Nothing OrElse (Not TfNames.Contains(name) AndAlso R.IsUdf(name)) Then
                    Tf(f.FirstTokenIndex, f.FunctionName.LastTokenIndex, "udf", f.Parameters.Count > 0, ", " & Engine.Lit(f.FunctionName.Value))
                    Return
                End If
                Select Case name
                    Case "isnull"
                        X.Put(nt, nt, "ifnull")
                        ' SQL Server gives ISNULL the type of its first argument: ISNULL(Status, 0) of an NVARCHAR column is N'0'.
                        If f.Parameters.Count = 2 AndAlso IsCharColumn(f.Parameters(0)) AndAlso Not IsStr(f.Parameters(1)) Then
                            X.Before(f.Parameters(1).FirstTokenIndex, "cast(") : X.After(f.Parameters(1).LastTokenIndex, " as text)")
                        End If
                    Case "len" : X.Put(nt, nt, "length(rtrim") : X.After(f.LastTokenIndex, ")")
                    Case "datalength" : X.Put(nt, nt, "length")
                    Case "substring" : X.Put(nt, nt, "substr")
                    Case "ascii", "unicode" : X.Put(nt, nt, "unicode")
                    Case "nchar" : X.Put(nt, nt, "char")
                    Case "count_big" : X.Put(nt, nt, "count")
                    Case "string_agg"
                        X.Put(nt, nt, "group_concat")
                        ' WITHIN GROUP (ORDER BY ...) is dropped, so group_concat joins values in
                        ' whatever order SQLite visits them, unlike SQL Server's STRING_AGG, which
                        ' orders them as asked.
                        If f.WithinGroupClause IsNot Nothing Then X.Blank(f.WithinGroupClause.FirstTokenIndex, f.WithinGroupClause.LastTokenIndex)
                    Case "datepart", "datename", "datediff", "dateadd"
                        Dim p0 = f.Parameters(0)
                        X.Put(p0.FirstTokenIndex, p0.LastTokenIndex, Engine.Lit(X.T(p0.FirstTokenIndex).Text.Trim("'"c, """"c, "["c, "]"c)))
                        Tf(nt, nt, name, True)
                    Case "getdate", "sysdatetime", "getutcdate", "sysutcdatetime"
                        Tf(nt, nt, If(name.Contains("utc"), "getutcdate", "getdate"), False)
                    Case Else
                        If TfNames.Contains(name) Then Tf(nt, nt, name, f.Parameters.Count > 0)
                End Select
            End Sub

            Public Overrides Sub Visit(f As LeftFunctionCall)
                Tf(f.FirstTokenIndex, f.FirstTokenIndex, "left", True)
            End Sub
            Public Overrides Sub Visit(f As RightFunctionCall)
                Tf(f.FirstTokenIndex, f.FirstTokenIndex, "right", True)
            End Sub

            Private Sub CastLike(first As Integer, dt As DataTypeReference, name As String)
                Tf(first, first, name, True)
                Dim a = PrevToken(X.T, dt.FirstTokenIndex)
                X.Put(a, dt.LastTokenIndex, ", " & Engine.Lit(TypeText(dt)))
            End Sub
            Public Overrides Sub Visit(c As CastCall)
                CastLike(c.FirstTokenIndex, c.DataType, "cast")
            End Sub
            Public Overrides Sub Visit(c As TryCastCall)
                CastLike(c.FirstTokenIndex, c.DataType, "try_cast")
            End Sub
            Public Overrides Sub Visit(c As ConvertCall)
                X.Put(c.FirstTokenIndex, c.FirstTokenIndex, "tf")
                X.Put(c.DataType.FirstTokenIndex, c.DataType.LastTokenIndex, "'cvt', " & Engine.Lit(TypeText(c.DataType)))
            End Sub
            Public Overrides Sub Visit(c As TryConvertCall)
                X.Put(c.FirstTokenIndex, c.FirstTokenIndex, "tf")
                X.Put(c.DataType.FirstTokenIndex, c.DataType.LastTokenIndex, "'try_cvt', " & Engine.Lit(TypeText(c.DataType)))
            End Sub

            Public Overrides Sub Visit(p As PrimaryExpression)
                ' Any collation whose name contains _CS compares byte-wise and every other one
                ' compares case-insensitively, whereas SQL Server applies the full named
                ' collation, including accent, width and kana sensitivity.
                If p.Collation IsNot Nothing Then X.Put(p.Collation.FirstTokenIndex, p.Collation.LastTokenIndex, If(p.Collation.Value.ToUpperInvariant().Contains("_CS"), "BINARY", "NOCASE"))
            End Sub

            Public Overrides Sub Visit(p As ParameterlessCall)
                ' CURRENT_USER, SESSION_USER, SYSTEM_USER and USER all give the fixed text 'dbo'
                ' here, while SQL Server returns the name of the current user or login.
                X.Put(p.FirstTokenIndex, p.LastTokenIndex, If(p.ParameterlessCallType = ParameterlessCallType.CurrentTimestamp, "tf('getdate')", "'dbo'"))
            End Sub

            Public Overrides Sub Visit(g As GlobalVariableExpression)
                Dim v As String
                ' Several values are fixed here: @@SPID is always 51, @@FETCH_STATUS always -1,
                ' @@ERROR always 0, @@DATEFIRST always 7, @@LANGUAGE always 'us_english', and any
                ' other global variable is NULL. In SQL Server they follow the session, for
                ' example SET DATEFIRST, SET LANGUAGE, the last FETCH or the last statement's
                ' error.
                Select Case g.Name.ToUpperInvariant()
                    Case "@@ROWCOUNT" : v = R.RowCount.ToString()
                    Case "@@IDENTITY" : v = "last_insert_rowid()"
                    Case "@@TRANCOUNT" : v = R.Eng.TsqlTx.Count.ToString()
                    Case "@@VERSION" : v = "'Microsoft SQL Server 2022 (16.0.1000.6) - SQLite stand-in'"
                    Case "@@SERVERNAME" : v = Engine.Lit(Environment.MachineName & "\" & StandInConnection.InstanceName)
                    Case "@@SPID" : v = "51"
                    Case "@@FETCH_STATUS" : v = "-1"
                    Case "@@LANGUAGE" : v = "'us_english'"
                    Case "@@DATEFIRST" : v = "7"
                    Case "@@ERROR" : v = "0"
                    Case Else : v = "NULL"
                End Select
                X.Put(g.FirstTokenIndex, g.LastTokenIndex, v)
            End Sub

            ' ----- + between strings, and literal values taking the type of the column they meet -----

            Private Function IsStr(e As ScalarExpression) As Boolean
                Select Case e.GetType().Name
                    Case "StringLiteral" : Return True
                    Case "ParenthesisExpression" : Return IsStr(DirectCast(e, ParenthesisExpression).Expression)
                    Case "CastCall", "ConvertCall", "TryCastCall", "TryConvertCall"
                        Return IsCharType(TypeText(DirectCast(e.GetType().GetProperty("DataType").GetValue(e), DataTypeReference)))
                    Case "LeftFunctionCall", "RightFunctionCall" : Return True
                    Case "FunctionCall"
                        Dim f = DirectCast(e, FunctionCall), n = f.FunctionName.Value
                        If StrFns.Contains(n) Then Return True
                        If (n.ToLowerInvariant() = "isnull" OrElse n.ToLowerInvariant() = "coalesce") Then Return f.Parameters.Any(AddressOf IsStr)
                    Case "CoalesceExpression" : Return DirectCast(e, CoalesceExpression).Expressions.Any(AddressOf IsStr)
                    Case "IIfCall"
                        Dim c = DirectCast(e, IIfCall)
                        Return IsStr(c.ThenExpression) OrElse IsStr(c.ElseExpression)
                    Case "SearchedCaseExpression"
                        Dim c = DirectCast(e, SearchedCaseExpression)
                        Return c.WhenClauses.Any(Function(w) IsStr(w.ThenExpression)) OrElse (c.ElseExpression IsNot Nothing AndAlso IsStr(c.ElseExpression))
                    Case "SimpleCaseExpression"
                        Dim c = DirectCast(e, SimpleCaseExpression)
                        Return c.WhenClauses.Any(Function(w) IsStr(w.ThenExpression)) OrElse (c.ElseExpression IsNot Nothing AndAlso IsStr(c.ElseExpression))
                    Case "BinaryExpression"
                        Dim b = DirectCast(e, BinaryExpression)
                        Return b.BinaryExpressionType = BinaryExpressionType.Add AndAlso (IsStr(b.FirstExpression) OrElse IsStr(b.SecondExpression)) AndAlso Not (IsNumE(b.FirstExpression) OrElse IsNumE(b.SecondExpression))
                    Case "VariableReference" : Return TypeOf R.GetVar(DirectCast(e, VariableReference).Name) Is String
                End Select
                Return False
            End Function

            Private Function IsNumE(e As ScalarExpression) As Boolean
                Select Case e.GetType().Name
                    Case "IntegerLiteral", "NumericLiteral", "RealLiteral", "MoneyLiteral" : Return True
                    Case "ParenthesisExpression" : Return IsNumE(DirectCast(e, ParenthesisExpression).Expression)
                    Case "UnaryExpression" : Return IsNumE(DirectCast(e, UnaryExpression).Expression)
                    Case "FunctionCall" : Return NumFns.Contains(DirectCast(e, FunctionCall).FunctionName.Value)
                    Case "CastCall", "ConvertCall"
                        Dim t = ClrType(TypeText(DirectCast(e.GetType().GetProperty("DataType").GetValue(e), DataTypeReference)))
                        Return t IsNot GetType(String) AndAlso t IsNot GetType(DateTime) AndAlso t IsNot GetType(Guid)
                    Case "BinaryExpression"
                        Dim b = DirectCast(e, BinaryExpression)
                        Return b.BinaryExpressionType <> BinaryExpressionType.Add OrElse IsNumE(b.FirstExpression) OrElse IsNumE(b.SecondExpression)
                    Case "VariableReference"
                        Dim v = R.GetVar(DirectCast(e, VariableReference).Name)
                        Return v IsNot Nothing AndAlso IsNum(v)
                End Select
                Return False
            End Function

            Public Overrides Sub Visit(b As BinaryExpression)
                If b.BinaryExpressionType <> BinaryExpressionType.Add Then Return
                Dim l = b.FirstExpression, rr = b.SecondExpression, op = l.LastTokenIndex + 1
                While X.T(op).TokenType <> TSqlTokenType.Plus : op += 1 : End While
                If (IsNumE(l) AndAlso Not TypeOf rr Is StringLiteral) OrElse (IsNumE(rr) AndAlso Not TypeOf l Is StringLiteral) Then Return
                If IsStr(l) OrElse IsStr(rr) Then
                    X.Before(l.FirstTokenIndex, "(") : X.Put(op, op, "||") : X.After(rr.LastTokenIndex, ")")
                Else
                    X.Before(l.FirstTokenIndex, "tf('add', ") : X.Put(op, op, ",") : X.After(rr.LastTokenIndex, ")")
                End If
            End Sub

            Private Function KindOf(e As ScalarExpression) As Char
                While TypeOf e Is ParenthesisExpression
                    e = DirectCast(e, ParenthesisExpression).Expression
                End While
                Dim c = TryCast(e, ColumnReferenceExpression)
                If c IsNot Nothing AndAlso c.MultiPartIdentifier IsNot Nothing Then
                    Dim ids = c.MultiPartIdentifier.Identifiers, t As String = Nothing
                    If ids.Count > 1 Then
                        X.Aliases.TryGetValue(ids(ids.Count - 2).Value, t)
                    ElseIf X.Aliases.Values.Distinct(StringComparer.OrdinalIgnoreCase).Count() = 1 Then
                        t = X.Aliases.Values.First()
                    End If
                    Return R.Eng.KindOf(ids.Last().Value, t)
                End If
                If TypeOf e Is CastCall OrElse TypeOf e Is ConvertCall Then
                    If ClrType(TypeText(DirectCast(e.GetType().GetProperty("DataType").GetValue(e), DataTypeReference))) Is GetType(DateTime) Then Return "D"c
                End If
                Return "S"c
            End Function

            ' A column of a known table (by its alias, or the statement's one table) declared with a character type.
            Private Function IsCharColumn(e As ScalarExpression) As Boolean
                While TypeOf e Is ParenthesisExpression
                    e = DirectCast(e, ParenthesisExpression).Expression
                End While
                Dim c = TryCast(e, ColumnReferenceExpression), t As String = Nothing
                If c Is Nothing OrElse c.MultiPartIdentifier Is Nothing Then Return False
                Dim ids = c.MultiPartIdentifier.Identifiers
                If ids.Count > 1 Then
                    X.Aliases.TryGetValue(ids(ids.Count - 2).Value, t)
                ElseIf X.Aliases.Values.Distinct(StringComparer.OrdinalIgnoreCase).Count() = 1 Then
                    t = X.Aliases.Values.First()
                End If
                Dim cols = If(t Is Nothing, Nothing, R.Eng.Columns(t))
                Dim col = If(cols Is Nothing, Nothing, cols.FirstOrDefault(Function(x) String.Equals(x(0), ids.Last().Value, StringComparison.OrdinalIgnoreCase)))
                Return col IsNot Nothing AndAlso IsCharType(col(1)) AndAlso BaseType(col(1)) <> "UNIQUEIDENTIFIER"
            End Function

            Private Sub Norm(e As ScalarExpression, k As Char)
                If k <> "D"c AndAlso k <> "B"c AndAlso k <> "I"c AndAlso k <> "N"c Then Return
                Dim v As Object
                If k = "B"c AndAlso (TypeOf e Is IntegerLiteral OrElse TypeOf e Is UnaryExpression AndAlso TypeOf DirectCast(e, UnaryExpression).Expression Is IntegerLiteral) Then
                    Dim txt = String.Concat(Enumerable.Range(e.FirstTokenIndex, e.LastTokenIndex - e.FirstTokenIndex + 1).Select(Function(i) X.T(i).Text)).Replace(" ", "")
                    If txt <> "0" AndAlso txt <> "1" Then X.Put(e.FirstTokenIndex, e.LastTokenIndex, If(Val(txt) <> 0, "1", "0"))
                    Return
                End If
                If TypeOf e Is StringLiteral Then
                    v = DirectCast(e, StringLiteral).Value
                ElseIf TypeOf e Is VariableReference Then
                    v = R.GetVar(DirectCast(e, VariableReference).Name)
                    If Not TypeOf v Is String Then Return
                Else
                    Return
                End If
                Dim s = CStr(v).Trim(), res As String = Nothing
                Select Case k
                    Case "D"c
                        Dim d As DateTime
                        If TryDate(s, d) Then res = Engine.Lit(DateText(d))
                    Case "B"c
                        Dim l = s.ToLowerInvariant(), dv As Double
                        If l = "true" OrElse l = "yes" Then res = "1"
                        If l = "false" OrElse l = "no" OrElse l = "" Then res = "0"
                        If res Is Nothing AndAlso Double.TryParse(s, Globalization.NumberStyles.Float, Inv, dv) Then res = If(dv <> 0, "1", "0")
                    Case "I"c, "N"c
                        If s = "" Then res = "0"
                End Select
                If res IsNot Nothing Then X.Put(e.FirstTokenIndex, e.LastTokenIndex, res)
            End Sub

            Public Overrides Sub Visit(c As BooleanComparisonExpression)
                Norm(c.SecondExpression, KindOf(c.FirstExpression))
                Norm(c.FirstExpression, KindOf(c.SecondExpression))
            End Sub
            Public Overrides Sub Visit(c As BooleanTernaryExpression)
                Dim k = KindOf(c.FirstExpression)
                Norm(c.SecondExpression, k) : Norm(c.ThirdExpression, k)
            End Sub
            Public Overrides Sub Visit(c As InPredicate)
                Dim k = KindOf(c.Expression)
                For Each v In c.Values : Norm(v, k) : Next
            End Sub

            Public Overrides Sub Visit(c As AssignmentSetClause)
                If c.Column Is Nothing Then Throw New SqlError("The stand-in does not support SET @variable = column = value.")
                Dim ids = c.Column.MultiPartIdentifier.Identifiers
                If ids.Count > 1 Then X.Blank(ids(0).FirstTokenIndex, ids.Last().FirstTokenIndex - 1)
                Dim t As String = Nothing
                If ids.Count > 1 Then X.Aliases.TryGetValue(ids(ids.Count - 2).Value, t)
                Norm(c.NewValue, R.Eng.KindOf(ids.Last().Value, If(t, X.UpdateTarget)))
            End Sub

            Private Function TargetName(t As TableReference) As String
                If TypeOf t Is VariableTableReference Then Return R.TableVarName(DirectCast(t, VariableTableReference).Variable.Name)
                Return DirectCast(t, NamedTableReference).SchemaObject.BaseIdentifier.Value
            End Function

            Public Overrides Sub Visit(s As InsertSpecification)
                ' SQL Server accepts INSERT ... EXEC and OUTPUT clauses. Both raise an error here.
                If TypeOf s.InsertSource Is ExecuteInsertSource Then Throw New SqlError("The stand-in does not support INSERT ... EXEC.")
                If s.OutputClause IsNot Nothing OrElse s.OutputIntoClause IsNot Nothing Then Throw New SqlError("The stand-in does not support OUTPUT clauses.")
                Dim tn = TargetName(s.Target)
                If Not Enumerable.Range(s.FirstTokenIndex, s.Target.FirstTokenIndex - s.FirstTokenIndex).Any(Function(i) X.T(i).TokenType = TSqlTokenType.Into) Then X.Before(s.Target.FirstTokenIndex, "INTO ")
                Dim names As List(Of String)
                If s.Columns.Count > 0 Then
                    names = s.Columns.Select(Function(c) c.MultiPartIdentifier.Identifiers.Last().Value).ToList()
                Else
                    Dim pk As List(Of String) = Nothing
                    Dim cols = R.ReadCols(tn, pk)
                    names = cols.Where(Function(c) Not c.Auto).Select(Function(c) c.Name).ToList()
                    If cols.Any(Function(c) c.Auto) AndAlso TypeOf s.InsertSource IsNot ValuesInsertSource OrElse cols.Any(Function(c) c.Auto) AndAlso Not DirectCast(s.InsertSource, ValuesInsertSource).IsDefaultValues Then
                        X.Before(s.InsertSource.FirstTokenIndex, "(" & String.Join(", ", names.Select(AddressOf Q)) & ") ")
                    End If
                End If
                Dim vs = TryCast(s.InsertSource, ValuesInsertSource)
                If vs IsNot Nothing Then
                    For Each rv In vs.RowValues
                        For i = 0 To Math.Min(rv.ColumnValues.Count, names.Count) - 1
                            Norm(rv.ColumnValues(i), R.Eng.KindOf(names(i), tn))
                        Next
                    Next
                ElseIf TypeOf s.InsertSource Is SelectInsertSource Then
                    Dim qs = FirstSpec(DirectCast(s.InsertSource, SelectInsertSource).Select)
                    For i = 0 To Math.Min(qs.SelectElements.Count, names.Count) - 1
                        Dim se = TryCast(qs.SelectElements(i), SelectScalarExpression)
                        If se IsNot Nothing Then Norm(se.Expression, R.Eng.KindOf(names(i), tn))
                    Next
                End If
            End Sub

            Private Function JoinFrom(fc As FromClause) As String
                Return String.Join(", ", fc.TableReferences.Select(Function(t) X.Render(t)))
            End Function

            Public Overrides Sub Visit(u As UpdateSpecification)
                If u.OutputClause IsNot Nothing Then Throw New SqlError("The stand-in does not support OUTPUT clauses.")
                ' TOP in an UPDATE is blanked, so every matching row is updated. In SQL Server,
                ' UPDATE TOP (5) changes at most 5 rows.
                If u.TopRowFilter IsNot Nothing Then X.Blank(u.TopRowFilter.FirstTokenIndex, u.TopRowFilter.LastTokenIndex)
                Dim tname = TargetName(u.Target), match As NamedTableReference = Nothing
                X.UpdateTarget = tname
                If TypeOf u.Target Is NamedTableReference Then X.Aliases.TryGetValue(tname, X.UpdateTarget)
                If u.FromClause Is Nothing Then Return
                For Each t In u.FromClause.TableReferences
                    match = If(match, FindTable(t, tname))
                Next
                Dim real = If(match Is Nothing, tname, match.SchemaObject.BaseIdentifier.Value)
                Dim refName = If(match Is Nothing, Nothing, If(match.Alias Is Nothing, real, match.Alias.Value))
                X.Defer(u.FirstTokenIndex, u.LastTokenIndex,
                    Function()
                        Dim from = JoinFrom(u.FromClause)
                        Dim where = If(u.WhereClause Is Nothing, "", X.Render(u.WhereClause.SearchCondition))
                        Dim cond = If(match Is Nothing, "1=1", Q(refName) & ".rowid = ""__u"".rowid") & If(where <> "", " AND (" & where & ")", "")
                        Dim sets = u.SetClauses.OfType(Of AssignmentSetClause).Select(Function(c) Q(c.Column.MultiPartIdentifier.Identifiers.Last().Value) &
                                        " = (SELECT " & X.Render(c.NewValue) & " FROM " & from & " WHERE " & cond & " LIMIT 1)")
                        Return "UPDATE " & Q(real) & If(match Is Nothing, "", " AS ""__u""") & " SET " & String.Join(", ", sets) & " WHERE EXISTS (SELECT 1 FROM " & from & " WHERE " & cond & ")"
                    End Function)
            End Sub

            Public Overrides Sub Visit(d As DeleteSpecification)
                If d.OutputClause IsNot Nothing Then Throw New SqlError("The stand-in does not support OUTPUT clauses.")
                ' As with UPDATE, a TOP on DELETE is dropped and all matching rows are deleted,
                ' unlike SQL Server, which deletes at most that many.
                If d.TopRowFilter IsNot Nothing Then X.Blank(d.TopRowFilter.FirstTokenIndex, d.TopRowFilter.LastTokenIndex)
                If d.FromClause Is Nothing Then
                    If Not Enumerable.Range(d.FirstTokenIndex, d.Target.FirstTokenIndex - d.FirstTokenIndex).Any(Function(i) X.T(i).TokenType = TSqlTokenType.From) Then X.Before(d.Target.FirstTokenIndex, "FROM ")
                    Return
                End If
                Dim tname = TargetName(d.Target), match As NamedTableReference = Nothing
                For Each t In d.FromClause.TableReferences
                    match = If(match, FindTable(t, tname))
                Next
                Dim real = If(match Is Nothing, tname, match.SchemaObject.BaseIdentifier.Value)
                Dim refName = If(match Is Nothing, Nothing, If(match.Alias Is Nothing, real, match.Alias.Value))
                X.Defer(d.FirstTokenIndex, d.LastTokenIndex,
                    Function()
                        Dim where = If(d.WhereClause Is Nothing, "", X.Render(d.WhereClause.SearchCondition))
                        Dim cond = If(match Is Nothing, "1=1", Q(refName) & ".rowid = ""__u"".rowid") & If(where <> "", " AND (" & where & ")", "")
                        Return "DELETE FROM " & Q(real) & If(match Is Nothing, "", " AS ""__u""") & " WHERE EXISTS (SELECT 1 FROM " & JoinFrom(d.FromClause) & " WHERE " & cond & ")"
                    End Function)
            End Sub

            Public Overrides Sub Visit(s As DeleteStatement)
                Dim w = s.WithCtesAndXmlNamespaces, tgt = TryCast(s.DeleteSpecification.Target, NamedTableReference)
                If w Is Nothing OrElse tgt Is Nothing Then Return
                Dim cte = w.CommonTableExpressions.FirstOrDefault(Function(c) String.Equals(c.ExpressionName.Value, tgt.SchemaObject.BaseIdentifier.Value, StringComparison.OrdinalIgnoreCase))
                If cte Is Nothing Then Return
                Dim qs = FirstSpec(cte.QueryExpression)
                Dim baseT = TryCast(qs.FromClause.TableReferences(0), NamedTableReference)
                If baseT Is Nothing Then Throw New SqlError("The stand-in deletes through a common table expression over one table only.")
                X.Before(qs.SelectElements(0).FirstTokenIndex, "rowid AS ""__rid"", ")
                X.Before(s.FirstTokenIndex, "DELETE FROM " & Q(baseT.SchemaObject.BaseIdentifier.Value) & " WHERE rowid IN (")
                X.Put(s.DeleteSpecification.FirstTokenIndex, s.DeleteSpecification.FirstTokenIndex, "SELECT ""__rid""")
                X.After(s.LastTokenIndex, ")")
            End Sub

            Public Overrides Sub Visit(s As SelectStatement)
                Dim q = s.QueryExpression
                While TypeOf q Is QueryParenthesisExpression
                    X.Blank(q.FirstTokenIndex, q.FirstTokenIndex)
                    Dim p = DirectCast(q, QueryParenthesisExpression).QueryExpression
                    Dim close = X.NextOf(p.LastTokenIndex + 1, TSqlTokenType.RightParenthesis)
                    X.Blank(close, close)
                    q = p
                End While
            End Sub

            Public Overrides Sub Visit(b As BinaryQueryExpression)
                X.UnionMembers.Add(b.FirstQueryExpression) : X.UnionMembers.Add(b.SecondQueryExpression)
            End Sub

            Public Overrides Sub Visit(p As QueryParenthesisExpression)
                If X.UnionMembers.Contains(p) Then X.Put(p.FirstTokenIndex, p.FirstTokenIndex, "SELECT * FROM (")
            End Sub

            Public Overrides Sub Visit(q As QuerySpecification)
                Dim suffix = ""
                If q.TopRowFilter IsNot Nothing Then
                    Dim n = Num(R.Eval(q.TopRowFilter.Expression))
                    X.Blank(q.TopRowFilter.FirstTokenIndex, q.TopRowFilter.LastTokenIndex)
                    ' TOP n PERCENT below 100 becomes LIMIT n rows. For example, TOP 10 PERCENT
                    ' over 500 rows gives 10 rows here but 50 in SQL Server.
                    If Not (q.TopRowFilter.Percent AndAlso n >= 100) Then suffix = " LIMIT " & CLng(n)
                End If
                If q.OffsetClause IsNot Nothing Then
                    Dim off = CLng(Num(R.Eval(q.OffsetClause.OffsetExpression)))
                    Dim fetch = If(q.OffsetClause.FetchExpression Is Nothing, -1L, CLng(Num(R.Eval(q.OffsetClause.FetchExpression))))
                    X.Blank(q.OffsetClause.FirstTokenIndex, q.OffsetClause.LastTokenIndex)
                    suffix = " LIMIT " & fetch & " OFFSET " & off
                End If
                Dim xml = TypeOf q.ForClause Is XmlForClause, pre = "", post = suffix
                If xml Then
                    Dim i = q.ForClause.FirstTokenIndex
                    While X.T(i).TokenType <> TSqlTokenType.For : i -= 1 : End While
                    ' The PATH argument and the column name are both blanked, and values are
                    ' joined by group_concat as plain text. SQL Server wraps each value in an
                    ' element named by the column and the PATH argument (row by default) and
                    ' escapes characters such as & and <.
                    X.Blank(i, q.ForClause.LastTokenIndex)
                    ' SQL Server allows FOR XML PATH over many columns and other FOR XML modes.
                    ' Here only one scalar column is accepted.
                    If q.SelectElements.Count <> 1 OrElse Not TypeOf q.SelectElements(0) Is SelectScalarExpression Then Throw New SqlError("The stand-in supports FOR XML PATH over one column only.")
                    Dim se = DirectCast(q.SelectElements(0), SelectScalarExpression)
                    If se.ColumnName IsNot Nothing Then X.Blank(se.Expression.LastTokenIndex + 1, se.LastTokenIndex)
                    X.After(se.Expression.LastTokenIndex, " AS ""__x""")
                    pre = "SELECT group_concat(""__x"", '') FROM ("
                    post &= ")"
                End If
                If X.UnionMembers.Contains(q) AndAlso suffix <> "" Then pre &= "SELECT * FROM (" : post = suffix & ")" & If(xml, ")", "")
                If pre <> "" Then X.Before(q.FirstTokenIndex, pre)
                If post <> "" Then X.After(q.LastTokenIndex, post)
            End Sub

            Public Overrides Sub Visit(e As SelectScalarExpression)
                If e.ColumnName IsNot Nothing AndAlso e.ColumnName.FirstTokenIndex < e.Expression.FirstTokenIndex Then
                    X.Blank(e.ColumnName.FirstTokenIndex, e.Expression.FirstTokenIndex - 1)
                    X.After(e.Expression.LastTokenIndex, " AS " & Q(e.ColumnName.Value))
                End If
            End Sub

            Public Overrides Sub Visit(p As PivotedTableReference)
                X.Defer(p.FirstTokenIndex, p.LastTokenIndex,
                    Function()
                        Dim src = X.Render(p.TableReference)
                        Dim srcAlias = Q(DirectCast(p.TableReference, TableReferenceWithAlias).Alias.Value)
                        Dim cols = R.Eng.Query("SELECT * FROM " & src & " LIMIT 0", False, True).Names
                        Dim pc = p.PivotColumn.MultiPartIdentifier.Identifiers.Last().Value
                        Dim vcs = p.ValueColumns.Select(Function(v) v.MultiPartIdentifier.Identifiers.Last().Value).ToList()
                        Dim keep = cols.Where(Function(c) Not String.Equals(c, pc, StringComparison.OrdinalIgnoreCase) AndAlso Not vcs.Contains(c, StringComparer.OrdinalIgnoreCase)).Select(Function(c) srcAlias & "." & Q(c)).ToList()
                        Dim agg = p.AggregateFunctionIdentifier.Identifiers.Last().Value
                        Dim piv = p.InColumns.Select(Function(c) agg & "(CASE WHEN " & srcAlias & "." & Q(pc) & " = " & Engine.Lit(c.Value) & " THEN " & srcAlias & "." & Q(vcs(0)) & " END) AS " & Q(c.Value))
                        Return "(SELECT " & String.Join(", ", keep.Concat(piv)) & " FROM " & src & If(keep.Count > 0, " GROUP BY " & String.Join(", ", keep), "") & ") AS " & Q(p.Alias.Value)
                    End Function)
            End Sub

            Public Overrides Sub Visit(v As InlineDerivedTable)
                X.Defer(v.FirstTokenIndex, v.LastTokenIndex,
                    Function()
                        Dim rows = v.RowValues.Select(Function(r) "SELECT " & String.Join(", ", r.ColumnValues.Select(Function(e, i) X.Render(e) & " AS " & Q(If(i < v.Columns.Count, v.Columns(i).Value, "column" & (i + 1))))))
                        Return "(" & String.Join(" UNION ALL ", rows) & ") AS " & Q(v.Alias.Value)
                    End Function)
            End Sub

            Public Overrides Sub Visit(j As UnqualifiedJoin)
                ' SQL Server supports CROSS APPLY and OUTER APPLY. Either one raises an error
                ' here.
                If j.UnqualifiedJoinType <> UnqualifiedJoinType.CrossJoin Then Throw New SqlError("The stand-in does not support CROSS/OUTER APPLY.")
            End Sub
        End Class
    End Class
End Namespace
