' Stands in for the income-tax e-filing portal (https://eportal.incometax.gov.in/iec/) as the program calls it for the
' section 194N check (frmVerify194NApplicability), which cannot be reached here:
'   GET  <prefix>foservices/                      the portal page (gives a session cookie)
'   POST <prefix>guestservicesapi/saveEntity/     {"panNumber","mobNo","serviceName"} -> {"mobtxn":...} and an OTP "SMS"
'   POST <prefix>guestservicesapi/validateOTP/    {"mobTxn","otp","panNumber","serviceName"} -> the rate that applies
' Usage: EPortal.exe http://localhost:8731/iec/ records.xml
' records.xml: <portal><pan no="ABCPD1234E" mobile="9876543210" itrFiled="true"/></portal>
' (itrFiled: returns of income filed for the three preceding years). The OTP "sent" to the mobile is appended to
' sms.txt beside records.xml as "mobile otp".
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web.Script.Serialization

Module Program
    Private ReadOnly Json As New JavaScriptSerializer()
    ''' <summary>
    ''' Entries stay until their OTP is checked successfully, and they are lost when the program
    ''' stops; a wrong OTP leaves the entry in place so it can be tried again, unlike the portal,
    ''' where an OTP is valid only for a limited time.
    ''' </summary>
    Private ReadOnly Pending As New Dictionary(Of String, String())   ' mobtxn -> {pan, otp}
    Private Records As XElement
    Private SmsFile As String

    Sub Main(args As String())
        Dim prefix As String = If(args.Length > 0, args(0), "http://localhost:8731/iec/")
        Dim recordsFile As String = Path.GetFullPath(If(args.Length > 1, args(1), "records.xml"))
        Records = If(File.Exists(recordsFile), XElement.Load(recordsFile), New XElement("portal"))
        SmsFile = Path.Combine(Path.GetDirectoryName(recordsFile), "sms.txt")
        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("listening on " & prefix)
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Serve(ctx)
            Catch ex As Exception
                Reply(ctx, 500, "{""messages"":[{""type"":""error"",""desc"":""" & ex.Message.Replace("""", "'") & """,""code"":""E500""}]}")
            End Try
        Loop
    End Sub

    Private Sub Reply(ctx As HttpListenerContext, status As Integer, body As String, Optional type As String = "application/json")
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(body)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = type
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    Private Function Message(type As String, desc As String, code As String) As String
        Return "{""messages"":[{""type"":""" & type & """,""desc"":""" & desc & """,""code"":""" & code & """}]}"
    End Function

    Private Sub Serve(ctx As HttpListenerContext)
        Dim p As String = ctx.Request.Url.AbsolutePath.TrimEnd("/"c).ToLowerInvariant()
        If ctx.Request.HttpMethod = "GET" AndAlso p.EndsWith("/foservices") Then
            ctx.Response.Headers.Add("Set-Cookie", "AuthSession=" & Guid.NewGuid().ToString("N") & "; Path=/")
            Reply(ctx, 200, "<html><head><title>e-Filing</title></head><body>e-Filing portal</body></html>", "text/html")
            Exit Sub
        End If
        Dim body As Dictionary(Of String, Object)
        Using r As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            body = Json.Deserialize(Of Dictionary(Of String, Object))(r.ReadToEnd())
        End Using
        Dim pan As String = Convert.ToString(If(body.ContainsKey("panNumber"), body("panNumber"), "")).Trim().ToUpperInvariant()
        If p.EndsWith("/guestservicesapi/saveentity") Then
            Dim mob As String = Convert.ToString(If(body.ContainsKey("mobNo"), body("mobNo"), "")).Trim()
            Dim rec As XElement = Records.Elements("pan").FirstOrDefault(Function(x) CStr(x.Attribute("no")).ToUpperInvariant() = pan)
            If Not Text.RegularExpressions.Regex.IsMatch(pan, "^[A-Z]{5}[0-9]{4}[A-Z]$") OrElse rec Is Nothing Then
                Reply(ctx, 200, Message("error", "Invalid PAN. Please retry.", "EF00077")) : Exit Sub
            End If
            If CStr(rec.Attribute("mobile")) <> mob Then
                Reply(ctx, 200, Message("error", "Mobile number is not linked with this PAN.", "EF00078")) : Exit Sub
            End If
            Dim txn As String = Guid.NewGuid().ToString()
            Dim otp As String = New Random().Next(100000, 999999).ToString()
            Pending(txn) = {pan, otp}
            File.AppendAllText(SmsFile, mob & " " & otp & Environment.NewLine)
            Reply(ctx, 200, "{""mobtxn"":""" & txn & """,""messages"":[]}")
        ElseIf p.EndsWith("/guestservicesapi/validateotp") Then
            Dim txn As String = Convert.ToString(If(body.ContainsKey("mobTxn"), body("mobTxn"), ""))
            Dim otp As String = Convert.ToString(If(body.ContainsKey("otp"), body("otp"), "")).Trim()
            If Not Pending.ContainsKey(txn) OrElse Pending(txn)(0) <> pan OrElse Pending(txn)(1) <> otp Then
                Reply(ctx, 200, Message("error", "Invalid OTP. Please retry.", "EF00079")) : Exit Sub
            End If
            Pending.Remove(txn)
            Dim rec As XElement = Records.Elements("pan").First(Function(x) CStr(x.Attribute("no")).ToUpperInvariant() = pan)
            Dim filer As Boolean = String.Equals(CStr(rec.Attribute("itrFiled")), "true", StringComparison.OrdinalIgnoreCase)
            Dim desc As String = If(filer,
                "TDS is deductible at 2% on cash withdrawal exceeding Rs 1 crore in the financial year (PAN " & pan & ").",
                "Returns of income not filed for the three preceding years: TDS is deductible at 2% on cash withdrawal exceeding Rs 20 lakh and at 5% on cash withdrawal exceeding Rs 1 crore (PAN " & pan & ").")
            Reply(ctx, 200, Message("info", desc, "EF20001"))
        Else
            Reply(ctx, 404, Message("error", "Not found", "EF404"))
        End If
    End Sub
End Module
