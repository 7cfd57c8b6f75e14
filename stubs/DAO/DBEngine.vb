' Stands in for DAO.DBEngine of Microsoft DAO (Jet/Access engine). There is no Jet engine here to
' rewrite an Access file, so compacting copies the source file to the destination.
Namespace DAO

    Partial Public Class DBEngine

        ''' <summary>Writes SrcName to DstName, which must not exist yet (as with DAO). The locale, options
        ''' and ";pwd=..." connect string do not change a plain copy.</summary>
        Public Sub CompactDatabase(ByVal SrcName As String, ByVal DstName As String, Optional ByVal DstLocale As Object = Nothing,
                                   Optional ByVal Options As Object = Nothing, Optional ByVal SrcLocale As Object = Nothing)
            If Not System.IO.File.Exists(SrcName) Then Throw New System.IO.FileNotFoundException("Could not find file '" & SrcName & "'.", SrcName)
            If System.IO.File.Exists(DstName) Then Throw New System.IO.IOException("Database '" & DstName & "' already exists.")
            System.IO.File.Copy(SrcName, DstName)
        End Sub

    End Class

End Namespace
