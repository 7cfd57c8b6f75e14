Imports NUnit.Framework

' Every run starts on a new database: the SQL Server stand-in creates it from the schema
' scripts on the first connection.
<SetUpFixture>
Public Class TestDatabase
    <OneTimeSetUp>
    Public Sub StartOnANewDatabase()
        Dim folder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlData")
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
    End Sub
End Class
