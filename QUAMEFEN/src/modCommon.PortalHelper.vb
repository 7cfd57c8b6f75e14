Option Compare Text
Imports System.IO

Partial Module modCommon

    ''' <summary>
    ''' Ends every running GetCsiApp helper, so that only the one started next writes the result files
    ''' (the callers wait for the helper by its process name).
    ''' </summary>
    Public Sub KillGetCSIapp()
        For Each p As Process In Process.GetProcessesByName("GetCsiApp")
            Try
                p.Kill()
                p.WaitForExit(5000)
            Catch ex As Exception
                Clslogger.LogInfo(ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Keeps only letters, digits, spaces, '.', '_' and '-', so that a name or file name can be used
    ''' in a file path ("A/B & Co.pdf" gives "AB  Co.pdf").
    ''' </summary>
    Public Function RemoveSpecialCharactersFile(ByVal str As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(Convert.ToString(str), "[^A-Za-z0-9 ._-]", "")
    End Function

    ''' <summary>
    ''' GetCsiApp saves the downloaded challan status file (.csi) in the Temp folder of the program.
    ''' The newest one is moved to &lt;program folder&gt;\&lt;TAN&gt;.csi, where the return generation looks
    ''' for it, and that path is returned. Without a downloaded file the result is "".
    ''' </summary>
    Public Function TreatmentOfCsiFiles(ByVal sTan As String) As String
        Try
            Dim tempDir As String = Path.Combine(Application.StartupPath, "Temp")
            If Not Directory.Exists(tempDir) Then Return ""
            Dim newest As FileInfo = New DirectoryInfo(tempDir).GetFiles("*.csi").OrderByDescending(Function(f) f.LastWriteTime).FirstOrDefault()
            If newest Is Nothing Then Return ""
            Dim target As String = Path.Combine(Application.StartupPath, Trim(sTan) & ".csi")
            If File.Exists(target) Then File.Delete(target)
            File.Move(newest.FullName, target)
            Return target
        Catch ex As Exception
            Clslogger.LogInfo(ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads the captcha picture of a page shown in a WebBrowser (the first img whose id, name or
    ''' source mentions "captcha"), with the page's cookies, so that the same session is asked.
    ''' Returns Nothing when the page has no captcha.
    ''' </summary>
    Public Function GetCaptchaImage(ByVal doc As HtmlDocument) As Image
        If doc Is Nothing Then Return Nothing
        For Each el As HtmlElement In doc.GetElementsByTagName("img")
            Dim src As String = el.GetAttribute("src")
            If (el.Id & " " & el.Name & " " & src).ToLower.Contains("captcha") AndAlso src <> "" Then
                Using wc As New Net.WebClient()
                    If Not String.IsNullOrEmpty(doc.Cookie) Then wc.Headers.Add(Net.HttpRequestHeader.Cookie, doc.Cookie)
                    Dim url As New Uri(doc.Url, src)
                    Using ms As New MemoryStream(wc.DownloadData(url))
                        Return New Bitmap(Image.FromStream(ms))
                    End Using
                End Using
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Packs the validated return sFolder\sFileName.fvu into sFolder\sFileName.zip, the file the e-filing
    ''' portal takes for upload. Without the .fvu nothing is written.
    ''' </summary>
    Public Sub CreateFvuZipFile(ByVal sFolder As String, ByVal sFileName As String)
        Try
            Dim fvu As String = Path.Combine(sFolder, sFileName & ".fvu")
            If Not File.Exists(fvu) Then Exit Sub
            Dim zip As String = Path.Combine(sFolder, sFileName & ".zip")
            If File.Exists(zip) Then File.Delete(zip)
            Using archive As IO.Compression.ZipArchive = IO.Compression.ZipFile.Open(zip, IO.Compression.ZipArchiveMode.Create)
                IO.Compression.ZipFileExtensions.CreateEntryFromFile(archive, fvu, Path.GetFileName(fvu))
            End Using
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub

End Module
