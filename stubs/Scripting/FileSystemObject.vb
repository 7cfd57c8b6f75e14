' Stands in for Scripting.FileSystemObject of the Microsoft Scripting Runtime (scrrun.dll), over System.IO.
' CreateObject("Scripting.FileSystemObject") finds it by its ProgId.
Namespace Scripting

    <System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
    Partial Public Class FileSystemObject

        ' Under Mono, a file that File.Copy wrote at a Windows path (C:\Temp\x.bak) lies at its "/" form.
        Public Function FileExists(ByVal FileSpec As String) As Boolean
            Return System.IO.File.Exists(FileSpec) OrElse System.IO.File.Exists(FileSpec.Replace("\"c, "/"c))
        End Function

        ''' <summary>The extension of the last part of the path, without the dot; "" when there is none.</summary>
        Public Function GetExtensionName(ByVal Path As String) As String
            Dim name As String = Path.Substring(Path.LastIndexOfAny({"\"c, "/"c}) + 1)
            Dim dot As Integer = name.LastIndexOf("."c)
            Return If(dot < 0, "", name.Substring(dot + 1))
        End Function

        ''' <summary>Opens a text file for reading (IOMode 1, ForReading), as a TextStream.</summary>
        Public Function OpenTextFile(ByVal FileName As String, Optional ByVal IOMode As Integer = 1, Optional ByVal Create As Boolean = False,
                                     Optional ByVal Format As Integer = 0) As TextStream
            If IOMode <> 1 Then Throw New NotSupportedException("Only reading (IOMode 1) is available.")
            If Not System.IO.File.Exists(FileName) Then Throw New System.IO.FileNotFoundException("File not found", FileName)
            Return New TextStream(FileName)
        End Function

    End Class

    ''' <summary>The creatable class of the interop assembly, same as FileSystemObject.</summary>
    Partial Public Class FileSystemObjectClass
        Inherits FileSystemObject
    End Class

    Partial Public Class TextStream
        Private ReadOnly _path As String
        Private _line As Integer = 1

        Friend Sub New(ByVal path As String)
            _path = path
        End Sub

        ''' <summary>The current line number: 1 at the start, one more for each line end read.</summary>
        Public ReadOnly Property Line As Integer
            Get
                Return _line
            End Get
        End Property

        Public Function ReadAll() As String
            Using fs As New System.IO.FileStream(_path, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite),
                  sr As New System.IO.StreamReader(fs)
                Dim s As String = sr.ReadToEnd()
                _line += s.Count(Function(c) c = vbLf(0))
                Return s
            End Using
        End Function

        ''' <summary>Closes the stream. ReadAll already releases the file, so nothing is left open.</summary>
        Public Sub Close()
        End Sub
    End Class

End Namespace
