Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Zip helpers the 15G/15H screens and the TRACES PDF utility call: ExtractZipFile unpacks a zip
''' into the folder of the same name beside it (C:\in\abc.zip gives C:\in\abc), replacing files
''' already there when bOverwrite is set; CreateZipFromXml packs one generated XML file into
''' "&lt;sZipName&gt;.zip" in the XML file's folder.
''' </summary>
Module modZipFiles
    Public Sub ExtractZipFile(ByVal sZipFile As String, ByVal bOverwrite As Boolean)
        Dim sFolder As String = Path.Combine(Path.GetDirectoryName(sZipFile), Path.GetFileNameWithoutExtension(sZipFile))
        Directory.CreateDirectory(sFolder)
        Using zip As ZipArchive = ZipFile.OpenRead(sZipFile)
            For Each entry As ZipArchiveEntry In zip.Entries
                Dim sTarget As String = Path.GetFullPath(Path.Combine(sFolder, entry.FullName))
                If Not sTarget.StartsWith(Path.GetFullPath(sFolder)) Then Continue For
                If entry.Name = "" Then
                    Directory.CreateDirectory(sTarget)
                ElseIf bOverwrite OrElse Not File.Exists(sTarget) Then
                    Directory.CreateDirectory(Path.GetDirectoryName(sTarget))
                    entry.ExtractToFile(sTarget, True)
                End If
            Next
        End Using
    End Sub

    Public Sub CreateZipFromXml(ByVal sXmlFile As String, ByVal sZipName As String)
        Dim sZip As String = Path.Combine(Path.GetDirectoryName(sXmlFile), sZipName & ".zip")
        If File.Exists(sZip) Then File.Delete(sZip)
        Using zip As ZipArchive = ZipFile.Open(sZip, ZipArchiveMode.Create)
            zip.CreateEntryFromFile(sXmlFile, Path.GetFileName(sXmlFile))
        End Using
    End Sub
End Module
