' Stands in for System.Data.SqlClient (and System.Data.Sql.SqlDataSourceEnumerator) talking to the local SQL Server
' instance, over SQLite. Global-namespace classes bind the projects' "Imports System.Data.SqlClient"; the global
' namespace SqlClient holds the same types (as subclasses) for the qualified forms SqlClient.SqlConnection etc.
Imports System.Data.Common
Imports SqlStandIn

Public Class SqlConnection
    Inherits StandInConnection
    Public Sub New()
    End Sub
    Public Sub New(connectionString As String)
        MyBase.New(connectionString)
    End Sub
    Protected Friend Overrides Function NewCommand() As StandInCommand
        Return New SqlClient.SqlCommand()
    End Function
    Protected Friend Overrides Function NewTransaction(savepoint As String) As StandInTransaction
        Return New SqlTransaction(Me, savepoint)
    End Function
    Protected Friend Overrides Function NewReader(sets As List(Of ResultSet), affected As Integer, closeWith As StandInConnection) As StandInReader
        Return New SqlClient.SqlDataReader(sets, affected, closeWith)
    End Function
    ''' <summary>
    ''' Only the parameterless BeginTransaction is narrowed to SqlTransaction. The isolation-level
    ''' form is not shadowed here, whereas System.Data.SqlClient's overloads all return
    ''' SqlTransaction.
    ''' </summary>
    Public Shadows Function BeginTransaction() As SqlTransaction
        Return DirectCast(MyBase.BeginTransaction(), SqlTransaction)
    End Function
    Public Shadows Function CreateCommand() As SqlCommand
        Return DirectCast(MyBase.CreateCommand(), SqlCommand)
    End Function
End Class

Public Class SqlCommand
    Inherits StandInCommand
    Public Sub New()
    End Sub
    Public Sub New(cmdText As String)
        CommandText = cmdText
    End Sub
    Public Sub New(cmdText As String, connection As SqlConnection)
        CommandText = cmdText : Me.Connection = connection
    End Sub
    Public Sub New(cmdText As String, connection As SqlConnection, transaction As SqlTransaction)
        CommandText = cmdText : Me.Connection = connection : Me.Transaction = transaction
    End Sub
    Protected Friend Overrides Function NewParameter() As StandInParameter
        Return New SqlParameter()
    End Function
    Public Shadows Property Connection As SqlConnection
        Get
            Return DirectCast(MyBase.Connection, SqlConnection)
        End Get
        Set(value As SqlConnection)
            MyBase.Connection = value
        End Set
    End Property
    Public Shadows Property Transaction As SqlTransaction
        Get
            Return DirectCast(MyBase.Transaction, SqlTransaction)
        End Get
        Set(value As SqlTransaction)
            MyBase.Transaction = value
        End Set
    End Property
    Public Shadows ReadOnly Property Parameters As StandInParameterCollection
        Get
            Return DirectCast(MyBase.Parameters, StandInParameterCollection)
        End Get
    End Property
    Public Shadows Function ExecuteReader() As SqlDataReader
        Return DirectCast(MyBase.ExecuteReader(), SqlDataReader)
    End Function
    Public Shadows Function ExecuteReader(behavior As CommandBehavior) As SqlDataReader
        Return DirectCast(MyBase.ExecuteReader(behavior), SqlDataReader)
    End Function
End Class

Public Class SqlDataReader
    Inherits StandInReader
    Protected Friend Sub New(sets As List(Of ResultSet), affected As Integer, closeWith As StandInConnection)
        MyBase.New(sets, affected, closeWith)
    End Sub
End Class

Public Class SqlTransaction
    Inherits StandInTransaction
    Friend Sub New(conn As StandInConnection, savepoint As String)
        MyBase.New(conn, savepoint)
    End Sub
End Class

Public Class SqlParameter
    Inherits StandInParameter
    Public Sub New()
    End Sub
    Public Sub New(name As String, value As Object)
        MyBase.New(name, value)
    End Sub
End Class

''' <summary>Lists this machine's stand-in instance (appSettings "SqlStandInInstance", default ETDS2021).</summary>
Public Class SqlDataSourceEnumerator
    Public Shared ReadOnly Property Instance As New SqlDataSourceEnumerator()
    Public Function GetDataSources() As DataTable
        Dim dt As New DataTable("SqlDataSources")
        For Each c In {"ServerName", "InstanceName", "IsClustered", "Version"} : dt.Columns.Add(c) : Next
        ' Always exactly one row, this machine with the configured instance name and a fixed
        ' version string. The real enumerator searches the network and can return any number of
        ' servers.
        dt.Rows.Add(Environment.MachineName, StandInConnection.InstanceName, "No", "16.0.1000.6")
        Return dt
    End Function
End Class

Namespace SqlClient
    Public Class SqlConnection
        Inherits Global.SqlConnection
        Public Sub New()
        End Sub
        Public Sub New(connectionString As String)
            MyBase.New(connectionString)
        End Sub
    End Class
    Public Class SqlCommand
        Inherits Global.SqlCommand
        Public Sub New()
        End Sub
        Public Sub New(cmdText As String)
            MyBase.New(cmdText)
        End Sub
        Public Sub New(cmdText As String, connection As Global.SqlConnection)
            MyBase.New(cmdText, connection)
        End Sub
    End Class
    Public Class SqlDataReader
        Inherits Global.SqlDataReader
        Protected Friend Sub New(sets As List(Of ResultSet), affected As Integer, closeWith As StandInConnection)
            MyBase.New(sets, affected, closeWith)
        End Sub
    End Class
End Namespace
