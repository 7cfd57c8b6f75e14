' Stands in for Microsoft Outlook's automation objects as late-bound code uses them:
' CreateObject("Outlook.Application") -> GetNamespace("MAPI").Logon() -> CreateItem(0) -> To, Subject, Body,
' Attachments.Add(path), Send(). There is no mail server here: Send writes the message (message.txt) and copies
' of its attachments into a new folder under the folder named by appSetting "MailOutFolder"
' (default: <application folder>\Outbox).
Namespace Outlook

    <System.Runtime.InteropServices.ProgId("Outlook.Application")>
    Partial Public Class Application

        Public Function GetNamespace(ByVal Type As String) As [NameSpace]
            Return New [NameSpace]
        End Function

        ''' <summary>Item type 0 (olMailItem) is the only kind the program creates.</summary>
        Public Function CreateItem(ByVal ItemType As Integer) As MailItem
            If ItemType <> 0 Then Throw New NotSupportedException("Only mail items (0) can be created.")
            Return New MailItem
        End Function

    End Class

    Partial Public Class [NameSpace]
        Public Sub Logon()
        End Sub
    End Class

    Partial Public Class MailItem
        Public Property [To] As String = ""
        Public Property Subject As String = ""
        Public Property Body As String = ""
        Public ReadOnly Property Attachments As New Attachments

        ''' <summary>The folder messages are written to.</summary>
        Public Shared Function OutFolder() As String
            Dim f As String = System.Configuration.ConfigurationManager.AppSettings("MailOutFolder")
            If String.IsNullOrEmpty(f) Then f = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Outbox")
            Return f
        End Function

        ''' <summary>The file's name after the last \ or /, so a path written the Windows way names the same file.</summary>
        Private Shared Function FileNameOf(ByVal path As String) As String
            Return path.Substring(path.LastIndexOfAny({"\"c, "/"c}) + 1)
        End Function

        Public Sub Send()
            If [To].Trim = "" Then Throw New InvalidOperationException("There must be at least one name in the To box.")
            Dim dir As String = System.IO.Path.Combine(OutFolder(), Date.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & Guid.NewGuid.ToString("N").Substring(0, 6))
            System.IO.Directory.CreateDirectory(dir)
            For Each a As String In Attachments.Files
                System.IO.File.Copy(a, System.IO.Path.Combine(dir, FileNameOf(a)))
            Next
            System.IO.File.WriteAllText(System.IO.Path.Combine(dir, "message.txt"),
                "To: " & [To] & vbCrLf & "Subject: " & Subject & vbCrLf & "Date: " & Date.Now.ToString("R") & vbCrLf &
                "Attachments: " & String.Join(", ", Attachments.Files.Select(AddressOf FileNameOf)) & vbCrLf & vbCrLf & Body & vbCrLf)
        End Sub
    End Class

    Partial Public Class Attachments
        Friend ReadOnly Files As New List(Of String)

        ''' <summary>Takes a file to attach; it must exist, as in Outlook.</summary>
        Public Sub Add(ByVal Source As Object)
            Dim p As String = Convert.ToString(Source)
            If Not System.IO.File.Exists(p) Then Throw New System.IO.FileNotFoundException("Cannot find this file.", p)
            Files.Add(p)
        End Sub
    End Class

End Namespace
