' Shared OleDb command and connection fields; filepath is initialised first, then conn opens with
' it.
Imports System.Data.OleDb
Partial Public Class Section
    Public Shared cmd As OleDbCommand
    Public Shared filepath As String = ReadConnectionString()
    Public Shared sqlConnstr As String = ReadConnectionString()
    Public Shared conn As OleDbConnection = New OleDbConnection(filepath)

End Class
