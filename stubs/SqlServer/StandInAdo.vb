' Stands in for the ADO.NET classes of SQL Server's OLE DB provider (SQLOLEDB) and of SqlClient over SQLite:
' shared connection/command/reader/parameter/transaction/adapter/command-builder logic built on System.Data.Common,
' so DataTable.Load, DbDataAdapter.Fill/FillSchema/Update and DbCommandBuilder work as with the real providers.
Imports System.Configuration
Imports System.Data.Common

Namespace SqlStandIn

    ''' <summary>
    ''' Opening a connection checks the Provider keyword and the server part of Data Source. It then
    ''' binds an Engine chosen by catalog name, or a workbook Engine for Jet or ACE providers, and
    ''' commands, schema queries and transactions on that connection use it until ChangeDatabase or
    ''' Switch replaces it. A command builds a Runner under a lock on that Engine and passes it
    ''' parameter values by name or by position. The reader then pages through the ResultSet list
    ''' the Runner leaves behind. A transaction wraps a savepoint on the Engine and stays in the
    ''' connection's Tx until Commit, Rollback, Dispose or Close ends it. Overridable factory
    ''' members let a subclass switch to OLE DB-style messages, schema shapes and positional
    ''' parameters.
    ''' </summary>
    Public Class StandInConnection
        Inherits DbConnection
        Private _cs As String = "", _state As ConnectionState = ConnectionState.Closed
        Friend Eng As Engine
        Friend Tx As StandInTransaction

        Public Shared ReadOnly Property InstanceName As String
            Get
                Return If(ConfigurationManager.AppSettings("SqlStandInInstance"), "ETDS2021")
            End Get
        End Property

        Public Sub New()
        End Sub
        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Protected Friend Overridable ReadOnly Property OleDbStyle As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Property ConnectionString As String
            Get
                Return _cs
            End Get
            Set(value As String)
                If _state = ConnectionState.Open Then Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                _cs = If(value, "").Trim().TrimEnd(ChrW(0))
            End Set
        End Property

        Protected Function Part(ParamArray keys As String()) As String
            Dim b As New DbConnectionStringBuilder()
            b.ConnectionString = _cs
            For Each k In keys
                Dim v As Object = Nothing
                If b.TryGetValue(k, v) Then Return Convert.ToString(v).Trim()
            Next
            Return ""
        End Function

        Public Overrides ReadOnly Property Database As String
            Get
                Return If(_state = ConnectionState.Open, Eng.Name, Part("Initial Catalog", "Database"))
            End Get
        End Property
        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Part("Data Source", "Server", "Address", "Addr", "Network Address")
            End Get
        End Property
        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' This is fixed text whatever the Engine, and it can be read while the connection
                ' is closed, whereas SqlConnection.ServerVersion reports the connected server's
                ' version and throws when the connection is closed.
                Return "16.00.1000"
            End Get
        End Property
        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return _state
            End Get
        End Property
        Public Overrides ReadOnly Property ConnectionTimeout As Integer
            Get
                ' This is fixed at 15, so a Connect Timeout keyword in the connection string is
                ' ignored, whereas SqlConnection and OleDbConnection read it from there.
                Return 15
            End Get
        End Property

        Public Overrides Sub Open()
            If _state = ConnectionState.Open Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Dim prov = Part("Provider"), wb As Engine = Nothing
            If OleDbStyle Then
                If prov = "" Then Throw New ArgumentException("An OLE DB Provider was not specified in the ConnectionString.  An example would be, 'Provider=SQLOLEDB;'.")
                Dim p = prov.ToUpperInvariant()
                If p.StartsWith("MICROSOFT.JET") OrElse p.StartsWith("MICROSOFT.ACE") Then wb = Engine.ForWorkbook(Part("Data Source"), Part("Extended Properties"))
                If wb Is Nothing AndAlso Not (p.StartsWith("SQLOLEDB") OrElse p.StartsWith("SQLNCLI") OrElse p.StartsWith("MSOLEDBSQL")) Then Throw New InvalidOperationException("The '" & prov & "' provider is not registered on the local machine.")
            ElseIf prov <> "" Then
                Throw New ArgumentException("Keyword not supported: 'provider'.")
            End If
            ' Only this machine's server is there: a Data Source naming no server or another machine is not found.
            If wb Is Nothing AndAlso Not {".", "(local)", "localhost", Environment.MachineName}.Contains(DataSource.Split("\"c)(0).Trim(), StringComparer.OrdinalIgnoreCase) Then
                Throw New SqlError(If(OleDbStyle, "[DBNETLIB][ConnectionOpen (Connect()).]SQL Server does not exist or access denied.",
                    "A network-related or instance-specific error occurred while establishing a connection to SQL Server. The server was not found or was not accessible. Verify that the instance name is correct and that SQL Server is configured to allow remote connections. (provider: Named Pipes Provider, error: 40 - Could not open a connection to SQL Server)"))
            End If
            Eng = If(wb, Engine.Get(Part("Initial Catalog", "Database")))
            _state = ConnectionState.Open
            OnStateChange(New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub

        Public Overrides Sub Close()
            If _state = ConnectionState.Closed Then Return
            If Tx IsNot Nothing Then Tx.Rollback()
            _state = ConnectionState.Closed
            OnStateChange(New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            EnsureOpen()
            Eng = Engine.Get(databaseName)
        End Sub

        Friend Sub Switch(e As Engine)
            Eng = e
        End Sub

        Friend Sub EnsureOpen()
            If _state <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.")
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            EnsureOpen()
            If Tx IsNot Nothing Then Throw New InvalidOperationException(Me.GetType().Name & " does not support parallel transactions.")
            Tx = NewTransaction(Eng.BeginSavepoint())
            Return Tx
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Dim c = NewCommand()
            c.Connection = Me
            Return c
        End Function

        Protected Friend Overridable Function NewCommand() As StandInCommand
            Return New StandInCommand()
        End Function
        Protected Friend Overridable Function NewTransaction(savepoint As String) As StandInTransaction
            Return New StandInTransaction(Me, savepoint)
        End Function
        Protected Friend Overridable Function NewReader(sets As List(Of ResultSet), affected As Integer, closeWith As StandInConnection) As StandInReader
            Return New StandInReader(sets, affected, closeWith)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        ' ---------- schema collections, answered from the database itself ----------

        Public Overrides Function GetSchema() As DataTable
            Return GetSchema("MetaDataCollections", Nothing)
        End Function
        Public Overrides Function GetSchema(collectionName As String) As DataTable
            Return GetSchema(collectionName, Nothing)
        End Function

        Public Overrides Function GetSchema(collectionName As String, restrictionValues As String()) As DataTable
            EnsureOpen()
            Dim r = If(restrictionValues, New String() {})
            Select Case collectionName.ToLowerInvariant()
                Case "tables", "views" : Return SchemaTables(If(collectionName.ToLowerInvariant() = "views", {Nothing, Nothing, R1(r, 2), "VIEW"}, r))
                Case "columns" : Return SchemaColumns(R1(r, 2), R1(r, 3))
                Case "indexes" : Return SchemaIndexes(If(OleDbStyle, R1(r, 4), R1(r, 2)), If(OleDbStyle, R1(r, 2), R1(r, 3)))
                Case "databases"
                    Dim dt As New DataTable("Databases")
                    dt.Columns.Add("database_name") : dt.Columns.Add("dbid", GetType(Short)) : dt.Columns.Add("create_date", GetType(DateTime))
                    Dim i As Short = 1
                    For Each n In Engine.SystemDbs.Concat(Engine.DatabaseFiles())
                        ' Every database gets today's date as create_date and a dbid from its
                        ' place in this list, whereas SQL Server reports each database's own
                        ' creation date and id.
                        dt.Rows.Add(n, i, DateTime.Today) : i += 1S
                    Next
                    Return dt
                Case "metadatacollections"
                    Dim dt As New DataTable("MetaDataCollections")
                    dt.Columns.Add("CollectionName") : dt.Columns.Add("NumberOfRestrictions", GetType(Integer)) : dt.Columns.Add("NumberOfIdentifierParts", GetType(Integer))
                    ' Only these five collections are listed, each claiming 4 restrictions and 3
                    ' identifier parts. SqlConnection lists more collections, such as DataTypes,
                    ' Restrictions and Procedures, with counts that differ per collection; here
                    ' any of those names reaches the throw below.
                    For Each n In {"Tables", "Columns", "Indexes", "Views", "Databases"} : dt.Rows.Add(n, 4, 3) : Next
                    Return dt
            End Select
            Throw New ArgumentException("The requested collection (" & collectionName & ") is not defined.")
        End Function

        Protected Shared Function R1(r As Object(), i As Integer) As String
            Return If(r IsNot Nothing AndAlso i < r.Length AndAlso r(i) IsNot Nothing AndAlso Not TypeOf r(i) Is DBNull, Convert.ToString(r(i)), Nothing)
        End Function

        Private Shared Function Match(value As String, restriction As String) As Boolean
            Return restriction Is Nothing OrElse String.Equals(value, restriction, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function TableList() As List(Of Object())
            Return Eng.Query("SELECT name, type FROM main.sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite\_%' ESCAPE '\' AND name NOT LIKE '\_\_standin%' ESCAPE '\' ORDER BY name").Rows
        End Function

        Protected Function SchemaTables(r As Object()) As DataTable
            Dim dt As New DataTable("Tables")
            For Each c In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"} : dt.Columns.Add(c) : Next
            If OleDbStyle Then
                dt.Columns.Add("TABLE_GUID", GetType(Guid)) : dt.Columns.Add("DESCRIPTION") : dt.Columns.Add("TABLE_PROPID", GetType(Long))
                dt.Columns.Add("DATE_CREATED", GetType(DateTime)) : dt.Columns.Add("DATE_MODIFIED", GetType(DateTime))
            End If
            For Each t In TableList()
                Dim type = If(CStr(t(1)) = "view", "VIEW", If(OleDbStyle, "TABLE", "BASE TABLE"))
                If Match(CStr(t(0)), R1(r, 2)) AndAlso (R1(r, 3) Is Nothing OrElse type.Contains(R1(r, 3).ToUpperInvariant())) Then
                    dt.Rows.Add(Eng.Name, "dbo", t(0), type)
                End If
            Next
            Return dt
        End Function

        Private Shared Function OleDbTypeCode(t As Type) As Integer
            Select Case Type.GetTypeCode(t)
                Case TypeCode.Int32 : Return 3
                Case TypeCode.Int64 : Return 20
                Case TypeCode.Int16 : Return 2
                Case TypeCode.Byte : Return 17
                Case TypeCode.Boolean : Return 11
                Case TypeCode.Decimal : Return 131
                Case TypeCode.Double : Return 5
                Case TypeCode.Single : Return 4
                Case TypeCode.DateTime : Return 135
            End Select
            If t Is GetType(Guid) Then Return 72
            If t Is GetType(Byte()) Then Return 128
            Return 130
        End Function

        Protected Function SchemaColumns(table As String, column As String) As DataTable
            Dim dt As New DataTable("Columns")
            For Each c In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "COLUMN_NAME"} : dt.Columns.Add(c) : Next
            dt.Columns.Add("ORDINAL_POSITION", GetType(Long)) : dt.Columns.Add("COLUMN_HASDEFAULT", GetType(Boolean)) : dt.Columns.Add("COLUMN_DEFAULT")
            dt.Columns.Add("IS_NULLABLE", If(OleDbStyle, GetType(Boolean), GetType(String)))
            dt.Columns.Add("DATA_TYPE", If(OleDbStyle, GetType(Integer), GetType(String)))
            dt.Columns.Add("CHARACTER_MAXIMUM_LENGTH", GetType(Long)) : dt.Columns.Add("NUMERIC_PRECISION", GetType(Integer)) : dt.Columns.Add("NUMERIC_SCALE", GetType(Short))
            For Each t In TableList()
                If Not Match(CStr(t(0)), table) Then Continue For
                Dim i = 0
                For Each c In Eng.Columns(CStr(t(0)))
                    i += 1
                    If Not Match(c(0), column) Then Continue For
                    Dim a = TypeArgs(c(1)), isChar = IsCharType(c(1)) AndAlso BaseType(c(1)) <> "UNIQUEIDENTIFIER"
                    dt.Rows.Add(Eng.Name, "dbo", t(0), c(0), i, c(3) IsNot Nothing, c(3),
                                If(OleDbStyle, CObj(c(2) <> "1" AndAlso c(4) = "0"), If(c(2) <> "1" AndAlso c(4) = "0", "YES", "NO")),
                                If(OleDbStyle, CObj(OleDbTypeCode(If(ClrType(c(1)), GetType(String)))), BaseType(c(1)).ToLowerInvariant()),
                                If(isChar, CObj(If(a.Length > 0, CLng(a(0)), 1073741823L)), DBNull.Value),
                                If(Not isChar AndAlso a.Length > 0, CObj(a(0)), DBNull.Value), If(Not isChar AndAlso a.Length > 1, CObj(CShort(a(1))), DBNull.Value))
                Next
            Next
            Return dt
        End Function

        Protected Function SchemaIndexes(table As String, index As String) As DataTable
            Dim dt As New DataTable("Indexes")
            For Each c In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "INDEX_CATALOG", "INDEX_SCHEMA", "INDEX_NAME"} : dt.Columns.Add(c) : Next
            dt.Columns.Add("PRIMARY_KEY", GetType(Boolean)) : dt.Columns.Add("UNIQUE", GetType(Boolean)) : dt.Columns.Add("CLUSTERED", GetType(Boolean))
            dt.Columns.Add("ORDINAL_POSITION", GetType(Long)) : dt.Columns.Add("COLUMN_NAME")
            For Each t In TableList().Where(Function(x) CStr(x(1)) = "table" AndAlso Match(CStr(x(0)), table))
                Dim tn = CStr(t(0)), cols = Eng.Columns(tn)
                Dim pk = cols.Where(Function(c) c(4) <> "0").OrderBy(Function(c) CInt(c(4))).ToList()
                For k = 0 To pk.Count - 1
                    If Match("PK_" & tn, index) Then dt.Rows.Add(Eng.Name, "dbo", tn, Eng.Name, "dbo", "PK_" & tn, True, True, True, k + 1, pk(k)(0))
                Next
                For Each ix In Eng.Query("SELECT il.name, il.""unique"", ii.seqno, ii.name FROM pragma_index_list(" & Engine.Lit(tn) & ") il JOIN pragma_index_info(il.name) ii WHERE il.origin <> 'pk' ORDER BY il.name, ii.seqno").Rows
                    If Match(CStr(ix(0)), index) Then dt.Rows.Add(Eng.Name, "dbo", tn, Eng.Name, "dbo", ix(0), False, CInt(ix(1)) = 1, False, CLng(ix(2)) + 1, ix(3))
                Next
            Next
            Return dt
        End Function
    End Class

    Public Class StandInTransaction
        Inherits DbTransaction
        Private ReadOnly _conn As StandInConnection, _sp As String
        Private _done As Boolean

        Friend Sub New(conn As StandInConnection, savepoint As String)
            _conn = conn : _sp = savepoint
        End Sub
        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return If(_done, Nothing, _conn)
            End Get
        End Property
        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                ' This reports ReadCommitted whatever level was passed to BeginTransaction,
                ' because BeginDbTransaction ignores its argument, whereas SqlTransaction reports
                ' the level that was requested.
                Return IsolationLevel.ReadCommitted
            End Get
        End Property
        Private Sub Finish(commit As Boolean)
            If _done Then Throw New InvalidOperationException("This " & Me.GetType().Name & " has completed; it is no longer usable.")
            _done = True
            _conn.Tx = Nothing
            _conn.Eng.EndSavepoint(_sp, commit)
        End Sub
        Public Overrides Sub Commit()
            Finish(True)
        End Sub
        Public Overrides Sub Rollback()
            Finish(False)
        End Sub
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Not _done Then Finish(False)
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class StandInParameter
        Inherits DbParameter
        Private _type As DbType?
        Public Sub New()
        End Sub
        Public Sub New(name As String, value As Object)
            ParameterName = name : Me.Value = value
        End Sub
        Public Overrides Property DbType As DbType
            Get
                If _type.HasValue Then Return _type.Value
                If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return DbType.String
                Select Case Type.GetTypeCode(Value.GetType())
                    Case TypeCode.Int32 : Return DbType.Int32
                    Case TypeCode.Int64 : Return DbType.Int64
                    Case TypeCode.Int16 : Return DbType.Int16
                    Case TypeCode.Byte : Return DbType.Byte
                    Case TypeCode.Boolean : Return DbType.Boolean
                    Case TypeCode.Decimal : Return DbType.Decimal
                    Case TypeCode.Double : Return DbType.Double
                    Case TypeCode.Single : Return DbType.Single
                    Case TypeCode.DateTime : Return DbType.DateTime
                End Select
                If TypeOf Value Is Guid Then Return DbType.Guid
                If TypeOf Value Is Byte() Then Return DbType.Binary
                Return DbType.String
            End Get
            Set(value As DbType)
                _type = value
            End Set
        End Property
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object
        Public Overrides Sub ResetDbType()
            _type = Nothing
        End Sub
    End Class

    Public Class StandInParameterCollection
        Inherits DbParameterCollection
        Friend ReadOnly Items As New List(Of DbParameter)
        Friend Maker As Func(Of StandInParameter) = Function() New StandInParameter()

        Public Function AddWithValue(parameterName As String, value As Object) As DbParameter
            Dim p = Maker()
            p.ParameterName = parameterName : p.Value = value
            Items.Add(p)
            Return p
        End Function
        Public Overloads Function Add(parameter As DbParameter) As DbParameter
            Items.Add(parameter)
            Return parameter
        End Function
        Public Overrides Function Add(value As Object) As Integer
            Items.Add(DirectCast(value, DbParameter))
            Return Items.Count - 1
        End Function
        Public Overrides Sub AddRange(values As Array)
            For Each v In values : Add(v) : Next
        End Sub
        Public Overrides Sub Clear()
            Items.Clear()
        End Sub
        Public Overrides Function Contains(value As Object) As Boolean
            Return Items.Contains(TryCast(value, DbParameter))
        End Function
        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function
        Public Overrides Sub CopyTo(array As Array, index As Integer)
            CType(Items, ICollection).CopyTo(array, index)
        End Sub
        Public Overrides ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Public Overrides Function GetEnumerator() As IEnumerator
            Return Items.GetEnumerator()
        End Function
        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return Items(index)
        End Function
        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Dim i = IndexOf(parameterName)
            If i < 0 Then Throw New IndexOutOfRangeException("An OleDbParameter with ParameterName '" & parameterName & "' is not contained by this collection.")
            Return Items(i)
        End Function
        Public Overrides Function IndexOf(value As Object) As Integer
            Return Items.IndexOf(TryCast(value, DbParameter))
        End Function
        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return Items.FindIndex(Function(p) String.Equals(p.ParameterName.TrimStart("@"c), parameterName.TrimStart("@"c), StringComparison.OrdinalIgnoreCase))
        End Function
        Public Overrides Sub Insert(index As Integer, value As Object)
            Items.Insert(index, DirectCast(value, DbParameter))
        End Sub
        Public Overrides ReadOnly Property IsFixedSize As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides ReadOnly Property IsSynchronized As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overrides Sub Remove(value As Object)
            Items.Remove(DirectCast(value, DbParameter))
        End Sub
        Public Overrides Sub RemoveAt(index As Integer)
            Items.RemoveAt(index)
        End Sub
        Public Overrides Sub RemoveAt(parameterName As String)
            Items.RemoveAt(IndexOf(parameterName))
        End Sub
        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            Items(index) = value
        End Sub
        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            Items(IndexOf(parameterName)) = value
        End Sub
        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return Items
            End Get
        End Property
    End Class

    Public Class StandInCommand
        Inherits DbCommand
        Private _conn As StandInConnection, _tx As StandInTransaction, _params As StandInParameterCollection

        Public Overrides Property CommandText As String = ""
        ''' <summary>
        ''' CommandTimeout is stored but Run never reads it, so a long-running command is not
        ''' stopped, unlike SqlCommand, which aborts it once the timeout has passed.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both

        Protected Friend Overridable ReadOnly Property Positional As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Friend Overridable Function NewParameter() As StandInParameter
            Return New StandInParameter()
        End Function
        Protected Friend Overridable Function NewParameters() As StandInParameterCollection
            Return New StandInParameterCollection()
        End Function

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _conn
            End Get
            Set(value As DbConnection)
                _conn = DirectCast(value, StandInConnection)
            End Set
        End Property
        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return _tx
            End Get
            Set(value As DbTransaction)
                _tx = DirectCast(value, StandInTransaction)
            End Set
        End Property
        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                If _params Is Nothing Then _params = NewParameters() : _params.Maker = AddressOf NewParameter
                Return _params
            End Get
        End Property
        Protected Overrides Function CreateDbParameter() As DbParameter
            Return NewParameter()
        End Function
        ''' <summary>
        ''' Cancel and Prepare do nothing here. So Prepare raises none of the errors
        ''' SqlCommand.Prepare can raise, for example when a variable-length parameter has no
        ''' non-zero Size.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub
        Public Overrides Sub Prepare()
        End Sub

        Private Shared Function ValueOf(p As DbParameter) As Object
            Return If(p.Value Is Nothing OrElse TypeOf p.Value Is DBNull, Nothing, p.Value)
        End Function

        Private Function Run(keyInfo As Boolean) As Runner
            ' The command's Transaction is never compared with the connection's Tx. So a command
            ' with no Transaction runs inside a pending transaction, and so does one whose
            ' Transaction belongs to another connection; SqlCommand throws
            ' InvalidOperationException in both cases.
            If _conn Is Nothing Then Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized.")
            _conn.EnsureOpen()
            Dim pars = DbParameterCollection.Cast(Of DbParameter)().ToList()
            Dim r As New Runner(_conn.Eng, _conn) With {.KeyInfo = keyInfo}
            SyncLock _conn.Eng
                If CommandType = CommandType.StoredProcedure Then
                    Dim name = CommandText.Trim().Replace("[", "").Replace("]", "")
                    If name.ToLowerInvariant().StartsWith("dbo.") Then name = name.Substring(4)
                    Dim args = pars.Where(Function(p) p.Direction <> ParameterDirection.ReturnValue).Select(Function(p) New Runner.ProcArg With {
                        .Name = If(Positional, Nothing, "@" & p.ParameterName.TrimStart("@"c)), .Value = ValueOf(p)}).ToList()
                    Dim prev = Runner.Current
                    Runner.Current = r
                    Try
                        Dim rv = r.CallProcedure(name, args)
                        Dim k = 0
                        For Each p In pars
                            If p.Direction = ParameterDirection.ReturnValue Then
                                p.Value = rv
                            Else
                                If p.Direction <> ParameterDirection.Input Then p.Value = If(args(k).Value, DBNull.Value)
                                k += 1
                            End If
                        Next
                    Finally
                        Runner.Current = prev
                    End Try
                ElseIf CommandType = CommandType.TableDirect Then
                    r.RunCommand("SELECT * FROM [" & CommandText & "]", Nothing, Nothing)
                Else
                    Dim named = pars.Where(Function(p) p.ParameterName.StartsWith("@") OrElse Not Positional).ToDictionary(Function(p) "@" & p.ParameterName.TrimStart("@"c), AddressOf ValueOf, StringComparer.OrdinalIgnoreCase)
                    r.RunCommand(CommandText, If(Positional, pars.Select(AddressOf ValueOf).ToList(), Nothing), named)
                End If
            End SyncLock
            Return r
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Return Run(False).Affected
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Dim r = Run(False)
            If r.Results.Count = 0 OrElse r.Results(0).Rows.Count = 0 OrElse r.Results(0).Names.Length = 0 Then Return Nothing
            Return r.Results(0).Rows(0)(0)
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            ' SchemaOnly is treated like KeyInfo, so the statement still executes and the reader
            ' returns its rows, whereas the real providers return column information only.
            ' SingleRow, SingleResult and SequentialAccess are ignored; only CloseConnection and
            ' the two schema flags are looked at.
            Dim r = Run((behavior And (CommandBehavior.KeyInfo Or CommandBehavior.SchemaOnly)) <> 0)
            Return _conn.NewReader(r.Results, r.Affected, If((behavior And CommandBehavior.CloseConnection) <> 0, _conn, Nothing))
        End Function
    End Class

    Public Class StandInReader
        Inherits DbDataReader
        Private ReadOnly Sets As List(Of ResultSet), _affected As Integer, _closeWith As StandInConnection
        Private _set, _row As Integer, _closed As Boolean

        Protected Friend Sub New(sets As List(Of ResultSet), affected As Integer, closeWith As StandInConnection)
            Me.Sets = sets : _affected = affected : _closeWith = closeWith : _row = -1
        End Sub

        Private ReadOnly Property Cur As ResultSet
            Get
                Return If(_set < Sets.Count, Sets(_set), Nothing)
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            If _closed Then Throw New InvalidOperationException("Invalid attempt to call Read when reader is closed.")
            If Cur Is Nothing Then Return False
            _row += 1
            Return _row < Cur.Rows.Count
        End Function
        Public Overrides Function NextResult() As Boolean
            _set += 1 : _row = -1
            Return _set < Sets.Count
        End Function
        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return If(Cur Is Nothing, 0, Cur.Names.Length)
            End Get
        End Property
        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return Cur IsNot Nothing AndAlso Cur.Rows.Count > 0
            End Get
        End Property
        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _closed
            End Get
        End Property
        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _affected
            End Get
        End Property
        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property
        Public Overrides Sub Close()
            _closed = True
            If _closeWith IsNot Nothing Then _closeWith.Close()
        End Sub

        Public Overrides Function GetName(ordinal As Integer) As String
            Return Cur.Names(ordinal)
        End Function
        Public Overrides Function GetOrdinal(name As String) As Integer
            Dim i = Array.IndexOf(Cur.Names, name)
            If i < 0 Then i = Array.FindIndex(Cur.Names, Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New IndexOutOfRangeException(name)
            Return i
        End Function
        Public Overrides Function GetValue(ordinal As Integer) As Object
            If Cur Is Nothing OrElse _row < 0 OrElse _row >= Cur.Rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
            Return Cur.Rows(_row)(ordinal)
        End Function
        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property
        Public Overrides Function GetValues(values() As Object) As Integer
            Dim n = Math.Min(values.Length, FieldCount)
            For i = 0 To n - 1 : values(i) = GetValue(i) : Next
            Return n
        End Function
        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return TypeOf GetValue(ordinal) Is DBNull
        End Function
        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return Cur.Types(ordinal)
        End Function
        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return If(String.IsNullOrEmpty(Cur.Decls(ordinal)), Cur.Types(ordinal).Name, BaseType(Cur.Decls(ordinal)).ToLowerInvariant())
        End Function
        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function
        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function
        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal))
        End Function
        Public Overrides Function GetDateTime(ordinal As Integer) As DateTime
            Return Convert.ToDateTime(GetValue(ordinal))
        End Function
        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function
        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function
        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function
        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Dim v = GetValue(ordinal)
            Return If(TypeOf v Is Guid, CType(v, Guid), New Guid(v.ToString()))
        End Function
        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function
        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function
        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function
        Public Overrides Function GetString(ordinal As Integer) As String
            Return DirectCast(GetValue(ordinal), String)
        End Function
        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Dim b = DirectCast(GetValue(ordinal), Byte())
            If buffer Is Nothing Then Return b.Length
            Dim n = CInt(Math.Max(0, Math.Min(length, b.Length - dataOffset)))
            Array.Copy(b, dataOffset, buffer, bufferOffset, n)
            Return n
        End Function
        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Dim s = GetValue(ordinal).ToString()
            If buffer Is Nothing Then Return s.Length
            Dim n = CInt(Math.Max(0, Math.Min(length, s.Length - dataOffset)))
            s.CopyTo(CInt(dataOffset), buffer, bufferOffset, n)
            Return n
        End Function
        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me, False)
        End Function

        ''' <summary>Column metadata; key, size and null information only when the command asked for KeyInfo/SchemaOnly (as SQL Server does).</summary>
        Public Overrides Function GetSchemaTable() As DataTable
            If Cur Is Nothing Then Return Nothing
            Dim st As New DataTable("SchemaTable")
            For Each c In {"ColumnName:String", "ColumnOrdinal:Int32", "ColumnSize:Int32", "NumericPrecision:Int16", "NumericScale:Int16", "DataType:Type",
                           "ProviderType:Int32", "IsLong:Boolean", "AllowDBNull:Boolean", "IsReadOnly:Boolean", "IsRowVersion:Boolean", "IsUnique:Boolean",
                           "IsKey:Boolean", "IsAutoIncrement:Boolean", "BaseSchemaName:String", "BaseCatalogName:String", "BaseTableName:String",
                           "BaseColumnName:String", "IsAliased:Boolean", "IsExpression:Boolean", "IsHidden:Boolean", "DataTypeName:String"}
                Dim p = c.Split(":"c)
                st.Columns.Add(p(0), If(p(1) = "Type", GetType(Type), Type.GetType("System." & p(1))))
            Next
            For i = 0 To Cur.Names.Length - 1
                Dim m = If(Cur.Meta Is Nothing, Nothing, Cur.Meta.Rows(i))
                Dim f = Function(col As String, dflt As Object) If(m Is Nothing OrElse TypeOf m(col) Is DBNull, dflt, m(col))
                Dim t = If(Cur.Types(i), GetType(Object))
                Dim baseTable = CStr(f("BaseTableName", ""))
                Dim size = If(m IsNot Nothing AndAlso t Is GetType(String), CInt(f("ColumnSize", -1)), -1)
                Dim a = TypeArgs(Cur.Decls(i))
                ' ProviderType is 0 for every column and IsReadOnly and IsRowVersion are always
                ' False, whereas SqlClient fills ProviderType with the column's SqlDbType code and
                ' sets those flags from the column.
                st.Rows.Add(Cur.Names(i), i, If(size > 0 AndAlso size < Integer.MaxValue, size, If(t Is GetType(String), 2147483647, 8)),
                            If(a.Length > 0 AndAlso t Is GetType(Decimal), CShort(a(0)), CShort(255)), If(a.Length > 1 AndAlso t Is GetType(Decimal), CShort(a(1)), CShort(255)),
                            t, 0, {"TEXT", "NTEXT", "IMAGE", "XML"}.Contains(BaseType(Cur.Decls(i))) OrElse (a.Length > 0 AndAlso a(0) = -1), CBool(f("AllowDBNull", True)), False, False, CBool(f("IsKey", False)) AndAlso CBool(f("IsUnique", False)),
                            CBool(f("IsKey", False)), CBool(f("IsAutoIncrement", False)), DBNull.Value, DBNull.Value,
                            If(baseTable = "", CObj(DBNull.Value), baseTable), CStr(f("BaseColumnName", Cur.Names(i))),
                            False, m IsNot Nothing AndAlso baseTable = "", False, If(Cur.Decls(i), ""))
            Next
            Return st
        End Function
    End Class

    Public Class StandInDataAdapter
        Inherits DbDataAdapter
        Public Event RowUpdating As EventHandler(Of RowUpdatingEventArgs)
        Public Event RowUpdated As EventHandler(Of RowUpdatedEventArgs)
        Protected Overrides Sub OnRowUpdating(value As RowUpdatingEventArgs)
            RaiseEvent RowUpdating(Me, value)
        End Sub
        Protected Overrides Sub OnRowUpdated(value As RowUpdatedEventArgs)
            RaiseEvent RowUpdated(Me, value)
        End Sub
    End Class

    Public Class StandInCommandBuilder
        Inherits DbCommandBuilder
        Public Sub New()
            QuotePrefix = "[" : QuoteSuffix = "]"
        End Sub
        Protected Friend Overridable ReadOnly Property Positional As Boolean
            Get
                Return False
            End Get
        End Property
        ''' <summary>
        ''' Nothing is set on the generated parameters, whereas SqlCommandBuilder copies type, size,
        ''' precision and scale from the schema row. Here a parameter's DbType is therefore inferred
        ''' from its Value each time it is read.
        ''' </summary>
        Protected Overrides Sub ApplyParameterInfo(parameter As DbParameter, datarow As DataRow, statementType As StatementType, whereClause As Boolean)
        End Sub
        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            Return If(Positional, "p", "@p") & parameterOrdinal
        End Function
        Protected Overrides Function GetParameterName(parameterName As String) As String
            Return If(Positional, "", "@") & parameterName
        End Function
        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            Return If(Positional, "?", "@p" & parameterOrdinal)
        End Function
        Protected Overrides Sub SetRowUpdatingHandler(adapter As DbDataAdapter)
            Dim a = DirectCast(adapter, StandInDataAdapter)
            If adapter Is DataAdapter Then
                RemoveHandler a.RowUpdating, AddressOf OnAdapterUpdating
            Else
                AddHandler a.RowUpdating, AddressOf OnAdapterUpdating
            End If
        End Sub
        Private Sub OnAdapterUpdating(sender As Object, e As RowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub
        Public Overrides Function QuoteIdentifier(unquotedIdentifier As String) As String
            Return QuotePrefix & unquotedIdentifier.Replace(QuoteSuffix, QuoteSuffix & QuoteSuffix) & QuoteSuffix
        End Function
        Public Overrides Function UnquoteIdentifier(quotedIdentifier As String) As String
            Dim s = quotedIdentifier
            If s.StartsWith(QuotePrefix) AndAlso s.EndsWith(QuoteSuffix) Then s = s.Substring(QuotePrefix.Length, s.Length - QuotePrefix.Length - QuoteSuffix.Length).Replace(QuoteSuffix & QuoteSuffix, QuoteSuffix)
            Return s
        End Function
    End Class
End Namespace
