' Stands in for System.Data.OleDb used with SQL Server's OLE DB provider (Provider=SQLOLEDB), over SQLite.
' The classes sit in the global namespace, so the projects' "Imports System.Data.OleDb" binds to them, and again
' in the global namespace OleDb (as subclasses) for the qualified forms OleDb.OleDbConnection etc.; objects the
' stand-in creates itself (readers, transactions, commands, parameters) are the OleDb.* subclasses, so they fit both.
' Jet/ACE connection strings for Excel workbooks open an in-memory copy of the workbook (StandInExcel.vb); other Jet/ACE files (.mdb) are refused.
Imports System.Data.Common
Imports SqlStandIn

Public Class OleDbConnection
    Inherits StandInConnection
    Public Sub New()
    End Sub
    Public Sub New(connectionString As String)
        MyBase.New(connectionString)
    End Sub
    Protected Friend Overrides ReadOnly Property OleDbStyle As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property Provider As String
        Get
            Return Part("Provider")
        End Get
    End Property
    Protected Friend Overrides Function NewCommand() As StandInCommand
        Return New OleDb.OleDbCommand()
    End Function
    Protected Friend Overrides Function NewTransaction(savepoint As String) As StandInTransaction
        Return New OleDb.OleDbTransaction(Me, savepoint)
    End Function
    Protected Friend Overrides Function NewReader(sets As List(Of ResultSet), affected As Integer, closeWith As StandInConnection) As StandInReader
        Return New OleDb.OleDbDataReader(sets, affected, closeWith)
    End Function
    Public Shadows Function BeginTransaction() As OleDbTransaction
        Return DirectCast(MyBase.BeginTransaction(), OleDbTransaction)
    End Function
    Public Shadows Function BeginTransaction(isolationLevel As IsolationLevel) As OleDbTransaction
        Return DirectCast(MyBase.BeginTransaction(isolationLevel), OleDbTransaction)
    End Function
    Public Shadows Function CreateCommand() As OleDbCommand
        Return DirectCast(MyBase.CreateCommand(), OleDbCommand)
    End Function

    ''' <summary>OLE DB schema rowsets (Tables, Columns, Indexes, Views), answered from the database.</summary>
    Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
        EnsureOpen()
        If schema = OleDbSchemaGuid.Tables Then Return SchemaTables(restrictions)
        If schema = OleDbSchemaGuid.Views Then Return SchemaTables({Nothing, Nothing, R1(restrictions, 2), "VIEW"})
        If schema = OleDbSchemaGuid.Columns Then Return SchemaColumns(R1(restrictions, 2), R1(restrictions, 3))
        If schema = OleDbSchemaGuid.Indexes Then Return SchemaIndexes(R1(restrictions, 4), R1(restrictions, 2))
        ' Primary keys are answered with the Indexes rowset's rows whose PRIMARY_KEY is true, so
        ' they keep that rowset's columns. The real Primary_Keys rowset has its own columns (such
        ' as PK_NAME and ORDINAL) and no PRIMARY_KEY column.
        If schema = OleDbSchemaGuid.Primary_Keys Then
            Dim dt = SchemaIndexes(R1(restrictions, 2), Nothing)
            For Each r In dt.Select("PRIMARY_KEY = False") : dt.Rows.Remove(r) : Next
            Return dt
        End If
        ' Only Tables, Views, Columns, Indexes and Primary_Keys are answered here. Any other
        ' schema throws, including Foreign_Keys and Procedures, which SQL Server's OLE DB provider
        ' does answer.
        Throw New ArgumentException("The " & schema.ToString() & " OleDbSchemaGuid is not a supported schema by the 'SQLOLEDB' provider.")
    End Function
End Class

Public Class OleDbSchemaGuid
    Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    Public Shared ReadOnly Columns As New Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d")
    Public Shared ReadOnly Indexes As New Guid("c8b5221e-5cf3-11ce-ade5-00aa0044773d")
    Public Shared ReadOnly Views As New Guid("c8b5222c-5cf3-11ce-ade5-00aa0044773d")
    Public Shared ReadOnly Primary_Keys As New Guid("c8b5223c-5cf3-11ce-ade5-00aa0044773d")
End Class

Public Class OleDbCommand
    Inherits StandInCommand
    Public Sub New()
    End Sub
    Public Sub New(cmdText As String)
        CommandText = cmdText
    End Sub
    Public Sub New(cmdText As String, connection As OleDbConnection)
        CommandText = cmdText : Me.Connection = connection
    End Sub
    Public Sub New(cmdText As String, connection As OleDbConnection, transaction As OleDbTransaction)
        CommandText = cmdText : Me.Connection = connection : Me.Transaction = transaction
    End Sub
    Protected Friend Overrides ReadOnly Property Positional As Boolean
        Get
            Return True
        End Get
    End Property
    Protected Friend Overrides Function NewParameter() As StandInParameter
        Return New OleDb.OleDbParameter()
    End Function
    Protected Friend Overrides Function NewParameters() As StandInParameterCollection
        Return New OleDb.OleDbParameterCollection()
    End Function
    Public Shadows Property Connection As OleDbConnection
        Get
            Return DirectCast(MyBase.Connection, OleDbConnection)
        End Get
        Set(value As OleDbConnection)
            MyBase.Connection = value
        End Set
    End Property
    Public Shadows Property Transaction As OleDbTransaction
        Get
            Return DirectCast(MyBase.Transaction, OleDbTransaction)
        End Get
        Set(value As OleDbTransaction)
            MyBase.Transaction = value
        End Set
    End Property
    Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
        Get
            Return DirectCast(MyBase.Parameters, OleDbParameterCollection)
        End Get
    End Property
    Public Shadows Function ExecuteReader() As OleDbDataReader
        Return DirectCast(MyBase.ExecuteReader(), OleDbDataReader)
    End Function
    Public Shadows Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
        Return DirectCast(MyBase.ExecuteReader(behavior), OleDbDataReader)
    End Function
End Class

Public Class OleDbDataReader
    Inherits StandInReader
    Protected Friend Sub New(sets As List(Of ResultSet), affected As Integer, closeWith As StandInConnection)
        MyBase.New(sets, affected, closeWith)
    End Sub
End Class

Public Class OleDbTransaction
    Inherits StandInTransaction
    Friend Sub New(conn As StandInConnection, savepoint As String)
        MyBase.New(conn, savepoint)
    End Sub
    Public Shadows ReadOnly Property Connection As OleDbConnection
        Get
            Return DirectCast(MyBase.Connection, OleDbConnection)
        End Get
    End Property
End Class

Public Class OleDbParameter
    Inherits StandInParameter
    Public Sub New()
    End Sub
    Public Sub New(name As String, value As Object)
        MyBase.New(name, value)
    End Sub
End Class

Public Class OleDbParameterCollection
    Inherits StandInParameterCollection
    Public Shadows Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
        Return DirectCast(MyBase.AddWithValue(parameterName, value), OleDbParameter)
    End Function
End Class

Public Class OleDbDataAdapter
    Inherits StandInDataAdapter
    Public Sub New()
    End Sub
    Public Sub New(selectCommand As OleDbCommand)
        Me.SelectCommand = selectCommand
    End Sub
    Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
        Me.New(New OleDb.OleDbCommand(selectCommandText, selectConnection))
    End Sub
    Public Sub New(selectCommandText As String, selectConnectionString As String)
        Me.New(New OleDb.OleDbCommand(selectCommandText, New OleDb.OleDbConnection(selectConnectionString)))
    End Sub
    Public Shadows Property SelectCommand As OleDbCommand
        Get
            Return DirectCast(MyBase.SelectCommand, OleDbCommand)
        End Get
        Set(value As OleDbCommand)
            MyBase.SelectCommand = value
        End Set
    End Property
End Class

Public Class OleDbCommandBuilder
    Inherits StandInCommandBuilder
    Public Sub New()
    End Sub
    Public Sub New(adapter As OleDbDataAdapter)
        DataAdapter = adapter
    End Sub
    Protected Friend Overrides ReadOnly Property Positional As Boolean
        Get
            Return True
        End Get
    End Property
    Public Shadows Function GetInsertCommand() As OleDbCommand
        Return DirectCast(MyBase.GetInsertCommand(), OleDbCommand)
    End Function
    Public Shadows Function GetUpdateCommand() As OleDbCommand
        Return DirectCast(MyBase.GetUpdateCommand(), OleDbCommand)
    End Function
    Public Shadows Function GetDeleteCommand() As OleDbCommand
        Return DirectCast(MyBase.GetDeleteCommand(), OleDbCommand)
    End Function
End Class

Namespace OleDb
    Public Class OleDbConnection
        Inherits Global.OleDbConnection
        Public Sub New()
        End Sub
        Public Sub New(connectionString As String)
            MyBase.New(connectionString)
        End Sub
    End Class
    Public Class OleDbCommand
        Inherits Global.OleDbCommand
        Public Sub New()
        End Sub
        Public Sub New(cmdText As String)
            MyBase.New(cmdText)
        End Sub
        Public Sub New(cmdText As String, connection As Global.OleDbConnection)
            MyBase.New(cmdText, connection)
        End Sub
        Public Sub New(cmdText As String, connection As Global.OleDbConnection, transaction As Global.OleDbTransaction)
            MyBase.New(cmdText, connection, transaction)
        End Sub
    End Class
    Public Class OleDbDataReader
        Inherits Global.OleDbDataReader
        Protected Friend Sub New(sets As List(Of ResultSet), affected As Integer, closeWith As StandInConnection)
            MyBase.New(sets, affected, closeWith)
        End Sub
    End Class
    Public Class OleDbTransaction
        Inherits Global.OleDbTransaction
        Friend Sub New(conn As StandInConnection, savepoint As String)
            MyBase.New(conn, savepoint)
        End Sub
    End Class
    Public Class OleDbParameter
        Inherits Global.OleDbParameter
        Public Sub New()
        End Sub
        Public Sub New(name As String, value As Object)
            MyBase.New(name, value)
        End Sub
    End Class
    Public Class OleDbParameterCollection
        Inherits Global.OleDbParameterCollection
    End Class
    Public Class OleDbDataAdapter
        Inherits Global.OleDbDataAdapter
        Public Sub New()
        End Sub
        Public Sub New(selectCommand As Global.OleDbCommand)
            MyBase.New(selectCommand)
        End Sub
        Public Sub New(selectCommandText As String, selectConnection As Global.OleDbConnection)
            MyBase.New(selectCommandText, selectConnection)
        End Sub
        Public Sub New(selectCommandText As String, selectConnectionString As String)
            MyBase.New(selectCommandText, selectConnectionString)
        End Sub
    End Class
    Public Class OleDbCommandBuilder
        Inherits Global.OleDbCommandBuilder
        Public Sub New()
        End Sub
        Public Sub New(adapter As Global.OleDbDataAdapter)
            MyBase.New(adapter)
        End Sub
    End Class
    Public Class OleDbSchemaGuid
        Inherits Global.OleDbSchemaGuid
    End Class
End Namespace
