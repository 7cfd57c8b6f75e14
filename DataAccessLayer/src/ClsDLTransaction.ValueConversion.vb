' Shared helpers that turn any value into a string with single quotes doubled, or into a Double,
' returning an empty string or zero when the conversion throws.
Imports System
Imports System.Data.SqlClient
Imports GenricClass.commonFunction
Imports Newtonsoft.Json
Imports GenricClass.UOPClass
Imports Telerik.WinControls.UI

Partial Public Class ClsDLTransaction

    Public Shared Function isnullBlank(ByVal value As Object) As String
        Try
            ' A value of Nothing throws here and yields ""; for example, O'Neil becomes O''Neil.
            Return value.ToString.Replace("'", "''")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Shared Function getValueInt(ByVal value As Object) As Double
        Try
            ' Text such as "abc" or a DBNull value throws and falls through to zero.
            Return CDbl(Convert.ToDouble(value))
        Catch ex As Exception
            Return Convert.ToDouble(0)
        End Try
    End Function

End Class
