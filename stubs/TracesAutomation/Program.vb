' Stands in for TracesAutomation.exe, the local web service that the program starts from its TracesActivity folder
' (FrmTracesAccount) and that works on the TRACES portal (https://www.tdscpc.gov.in), which cannot be reached here.
' As the real one, it listens on a free port of this machine, writes the port to port.txt beside it, and answers
'   POST http://localhost:<port>/api/traces/login/   {"UserID","Pwd","TAN","FinancialYear","Quarter","FormNo","MethodName","XmlData",...}
' with {"Success":true|false,"Message":"..."}. The portal's records are the helper's records file of the program folder
' (GetCsiApp.portal.xml: <user id password/>, <statement tan form fy quarter/>, <pan no name status aadhaar linked/>):
'   BulkPANVerify   each PAN of BulkPANVerify\BulkPan_<FinancialYear>.csv -> a result CSV beside it (PAN, name, status, Aadhaar link)
'   ConsoFileRequest, Form16, Form16A, Form27D, JustificationReport, AddChallan  a request for a filed statement, kept as
'                   <request tan form fy quarter kind number/> in the records file (downloaded later by the helper's tracesdownload)
'   Dashboard, DefaultSummary  the login alone
' The program stops it and starts it again for every request, so it ends after one answer (or ten idle minutes).
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web.Script.Serialization

Module Program
    ' (the program names it with Windows separators, "<folder>\TracesAutomation.exe", which Mono keeps in the location)
    Private ReadOnly Folder As String = Path.GetDirectoryName(Path.GetFullPath(Reflection.Assembly.GetExecutingAssembly().Location.Replace("\"c, Path.DirectorySeparatorChar)))
    Private ReadOnly RecordsFile As String = Path.Combine(Path.GetDirectoryName(Folder), "GetCsiApp.portal.xml")

    Sub Main()
        Dim free As New Sockets.TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim port As Integer = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://localhost:" & port & "/")
        listener.Start()
        File.WriteAllText(Path.Combine(Folder, "port.txt"), port.ToString())
        Dim pending = listener.GetContextAsync()
        If Not pending.Wait(TimeSpan.FromMinutes(10)) Then Return
        Dim ctx As HttpListenerContext = pending.Result
        Dim json As New JavaScriptSerializer(), answer As Dictionary(Of String, Object)
        Try
            Using reader As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
                answer = Serve(json.Deserialize(Of Dictionary(Of String, Object))(reader.ReadToEnd()))
            End Using
        Catch ex As Exception
            answer = Reply(False, ex.Message)
        End Try
        Dim body As Byte() = Encoding.UTF8.GetBytes(json.Serialize(answer))
        ctx.Response.ContentType = "application/json"
        ctx.Response.ContentLength64 = body.Length
        ctx.Response.OutputStream.Write(body, 0, body.Length)
        ctx.Response.Close()
        listener.Stop()
    End Sub

    Private Function Reply(success As Boolean, message As String) As Dictionary(Of String, Object)
        Return New Dictionary(Of String, Object) From {{"Success", success}, {"Message", message}}
    End Function

    Private Function Attr(e As XElement, name As String) As String
        Return If(e.Attribute(name) Is Nothing, "", e.Attribute(name).Value.Trim())
    End Function

    Private Function Serve(request As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
        Dim value As Func(Of String, String) = Function(k) If(request.ContainsKey(k) AndAlso request(k) IsNot Nothing, request(k).ToString().Trim(), "")
        Dim records As XElement = If(File.Exists(RecordsFile), XElement.Load(RecordsFile), New XElement("portal"))
        If Not records.Elements("user").Any(Function(u) Attr(u, "id").ToUpperInvariant() = value("UserID").ToUpperInvariant() AndAlso Attr(u, "password") = value("Pwd")) Then
            Return Reply(False, "Invalid User ID / Password")
        End If
        Dim method As String = value("MethodName")
        Select Case method
            Case "Dashboard", "DefaultSummary"
                Return Reply(True, "Logged in")
            Case "BulkPANVerify"
                Return VerifyPans(records, value("FinancialYear"), value("UserID"))
        End Select
        If {"ConsoFileRequest", "Form16", "Form16A", "Form27D", "JustificationReport", "AddChallan"}.Contains(method) = False Then Return Reply(False, "Unknown request " & method)
        If method <> "ConsoFileRequest" AndAlso value("XmlData") = "" Then Return Reply(True, "No challan data found")
        ' "2025-26" and "Q1" as the records keep them: 2025 and 1
        Dim tan As String = If(value("TAN") <> "", value("TAN"), value("UserID")).ToUpperInvariant()
        Dim fy As String = value("FinancialYear").Split("-"c)(0), quarter As String = value("Quarter").TrimStart("Q"c, "q"c)
        If Not records.Elements("statement").Any(Function(s) Attr(s, "tan").ToUpperInvariant() = tan AndAlso Attr(s, "form") = value("FormNo") AndAlso Attr(s, "fy") = fy AndAlso Attr(s, "quarter") = quarter) Then
            Return Reply(False, "Statement of " & value("FormNo") & " " & value("FinancialYear") & " " & value("Quarter") & " is not available on TRACES")
        End If
        Dim number As String = (records.Elements("request").Count() + 1).ToString("0000000")
        records.Add(New XElement("request", New XAttribute("tan", tan), New XAttribute("form", value("FormNo")), New XAttribute("fy", fy),
                                 New XAttribute("quarter", quarter), New XAttribute("kind", method), New XAttribute("number", number)))
        records.Save(RecordsFile)
        Return Reply(True, "Request submitted. Request number " & number)
    End Function

    ''' Each PAN of the program's list, as TRACES answers it: the name and status of a known PAN, the Aadhaar link.
    Private Function VerifyPans(records As XElement, financialYear As String, userId As String) As Dictionary(Of String, Object)
        Dim list As String = Path.Combine(Folder, "BulkPANVerify", "BulkPan_" & financialYear & ".csv")
        If Not File.Exists(list) Then Return Reply(False, "No file to upload")
        Dim result As New StringBuilder("PAN,FULL NAME AS PAN,STATUS,Date of Aadhaar - PAN linking" & vbCrLf)
        For Each pan As String In File.ReadAllLines(list).Skip(1).Select(Function(l) l.Trim().ToUpperInvariant()).Where(Function(l) l <> "")
            Dim p As String = pan
            Dim known As XElement = records.Elements("pan").FirstOrDefault(Function(e) Attr(e, "no").ToUpperInvariant() = p)
            If Not Text.RegularExpressions.Regex.IsMatch(p, "^[A-Z]{5}[0-9]{4}[A-Z]$") Then
                result.AppendLine(p & ",,Invalid PAN format,")
            ElseIf known Is Nothing Then
                result.AppendLine(p & ",,PAN does not exist,")
            Else
                result.AppendLine(p & ",""" & Attr(known, "name") & """," & If(Attr(known, "status") = "", "Active", Attr(known, "status")) & "," &
                                  If(Attr(known, "aadhaar") = "", "Not linked", If(Attr(known, "linked") = "", "Linked", Attr(known, "linked"))))
            End If
        Next
        ' the program shows the newest CSV of the folder: written a moment after its list
        Threading.Thread.Sleep(1100)
        File.WriteAllText(Path.Combine(Folder, "BulkPANVerify", "BulkPANVerify_" & userId & "_Result.csv"), result.ToString())
        Return Reply(True, "Bulk PAN verification completed")
    End Function
End Module
