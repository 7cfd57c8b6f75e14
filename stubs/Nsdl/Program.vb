' Stands in for NSDL's OLTAS challan status inquiry, TAN based view (https://tin.tin.nsdl.com/oltas/servlet/), as the
' program calls it (FrmVerifyNsdl, FrmChallanParameter), which cannot be reached here:
'   POST <prefix>TanSearch?firstTime=yes            opens a session (cookie JSESSIONID)
'   GET  <prefix>CaptchaServicetansearch            the session's captcha, a PNG; its text is appended to captcha.txt
'   POST <prefix>TanSearch  submit=View Challan details   the TAN's challans deposited between the dates (third table)
'   POST <prefix>TanSearch  submit=Confirm Amount   each row's amount against the record: Amount Matched / Not Matched
'   POST <prefix>TanSearch?TAN_NO=..&submit=Download Challan file   the CSI file <TAN>.csi of the TAN's challans deposited between
'                                                   the dates (modCommon.GETCsiFile); a TAN with no challan is refused (404)
' Usage: Nsdl.exe http://localhost:8732/oltas/servlet/ records.xml
' records.xml: <oltas><challan tan="" bsr="" date="dd/MM/yyyy" serial="" amount="" major="0020" minor="200" mode="B" section="194C"/></oltas>
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web

Module Program
    Private ReadOnly Captchas As New Dictionary(Of String, String)   ' JSESSIONID -> captcha text
    Private Records As XElement
    Private CaptchaFile As String

    ' A plain socket server: under Mono the program's body-less POST carries no Content-Length, which HttpListener refuses (411).
    Private Class Ctx
        Public Method, PathAndQuery, Cookie, Body, SetCookie, Status, Disposition As String
        Public Function Query(name As String) As String
            Return HttpUtility.ParseQueryString(If(PathAndQuery.Contains("?"), PathAndQuery.Substring(PathAndQuery.IndexOf("?"c) + 1), ""))(name)
        End Function
    End Class

    Sub Main(args As String())
        Dim prefix As New Uri(If(args.Length > 0, args(0), "http://localhost:8732/oltas/servlet/"))
        Dim recordsFile As String = Path.GetFullPath(If(args.Length > 1, args(1), "records.xml"))
        Records = If(File.Exists(recordsFile), XElement.Load(recordsFile), New XElement("oltas"))
        CaptchaFile = Path.Combine(Path.GetDirectoryName(recordsFile), "captcha.txt")
        ' Listens only on the loopback address at the prefix's port, over plain HTTP. The prefix's
        ' host and path are not used, and requests are routed by how their path ends. The real
        ' service answers over HTTPS at its own host.
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, prefix.Port)
        listener.Start()
        Console.WriteLine("listening on " & prefix.ToString())
        Do
            ' Connections are served one at a time on this thread, with one request per
            ' connection, and every answer carries Connection: close. A real web server serves
            ' many connections at once and can keep them open for further requests.
            Using client As Sockets.TcpClient = listener.AcceptTcpClient(), stream As Sockets.NetworkStream = client.GetStream()
                Dim c As New Ctx, length As Integer = 0, line As String = ReadLine(stream)
                If Not line.Contains(" ") Then Continue Do
                c.Method = line.Split(" "c)(0) : c.PathAndQuery = line.Split(" "c)(1)
                Do
                    line = ReadLine(stream)
                    If line = "" Then Exit Do
                    Dim name As String = line.Split(":"c)(0).Trim().ToLowerInvariant(), value As String = line.Substring(line.IndexOf(":"c) + 1).Trim()
                    If name = "content-length" Then length = CInt(value)
                    If name = "cookie" Then c.Cookie = value
                    If name = "expect" Then Dim go As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf) : stream.Write(go, 0, go.Length)
                Loop
                Dim body(length - 1) As Byte, got As Integer = 0
                Do While got < length
                    got += stream.Read(body, got, length - got)
                Loop
                c.Body = Encoding.UTF8.GetString(body)
                Dim type As String = "text/html", answer As Byte(), status As String = "200 OK"
                Try
                    answer = Serve(c, type)
                    If c.Status IsNot Nothing Then status = c.Status
                Catch ex As Exception
                    answer = Encoding.UTF8.GetBytes("<html><body>Error: " & HttpUtility.HtmlEncode(ex.Message) & "</body></html>") : status = "500 Internal Server Error"
                End Try
                Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: " & type & vbCrLf & "Content-Length: " & answer.Length & vbCrLf &
                    If(c.SetCookie Is Nothing, "", "Set-Cookie: " & c.SetCookie & vbCrLf) &
                    If(c.Disposition Is Nothing, "", "Content-Disposition: " & c.Disposition & vbCrLf) & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(answer, 0, answer.Length)
            End Using
        Loop
    End Sub

    Private Function ReadLine(s As IO.Stream) As String
        Dim b As New List(Of Byte)
        Do
            Dim x As Integer = s.ReadByte()
            If x < 0 OrElse x = 10 Then Exit Do
            If x <> 13 Then b.Add(CByte(x))
        Loop
        Return Encoding.ASCII.GetString(b.ToArray())
    End Function

    Private Function Page(body As String) As Byte()
        Return Encoding.UTF8.GetBytes("<html><head><title>Challan Status Inquiry</title></head><body>" & body & "</body></html>")
    End Function

    Private Function Session(ctx As Ctx) As String
        Dim m = System.Text.RegularExpressions.Regex.Match(If(ctx.Cookie, ""), "JSESSIONID\s*=\s*([^;\s]*)")
        Return If(m.Success, m.Groups(1).Value, "")
    End Function

    Private Function Attr(e As XElement, name As String) As String
        Return If(e.Attribute(name) Is Nothing, "", e.Attribute(name).Value.Trim())
    End Function

    Private Function Day(d As String, m As String, y As String) As Date
        Return New Date(CInt(y), CInt(m), CInt(d))
    End Function

    Private Function Serve(ctx As Ctx, ByRef type As String) As Byte()
        Dim p As String = ctx.PathAndQuery.Split("?"c)(0).TrimEnd("/"c).ToLowerInvariant()
        If p.EndsWith("/captchaservicetansearch") Then
            Dim text As String = New Random().Next(10000, 99999).ToString()
            Captchas(Session(ctx)) = text
            ' Every captcha's text is also appended to captcha.txt beside the records file, so a
            ' test can read and type it. The real service never hands the text to the client.
            File.AppendAllText(CaptchaFile, text & Environment.NewLine)
            Using bmp As New Bitmap(120, 40), g As Graphics = Graphics.FromImage(bmp), ms As New MemoryStream()
                g.Clear(Color.White)
                g.DrawString(text, New Font(FontFamily.GenericMonospace, 18), Brushes.Black, 8, 6)
                bmp.Save(ms, Imaging.ImageFormat.Png)
                type = "image/png"
                Return ms.ToArray()
            End Using
        End If
        If ctx.Query("firstTime") = "yes" Then
            ctx.SetCookie = "JSESSIONID=" & Guid.NewGuid().ToString("N") & "; Path=/"
            Return Page("<form>TAN Based View</form>")
        End If
        If If(ctx.Query("submit"), "").StartsWith("Download") Then Return Csi(ctx, type)
        Dim form As Specialized.NameValueCollection = HttpUtility.ParseQueryString(ctx.Body)
        Dim tan As String = (If(form("TAN_NO"), "").Split(","c)(0)).Trim().ToUpperInvariant()
        Dim ofTan = Records.Elements("challan").Where(Function(c) Attr(c, "tan").ToUpperInvariant() = tan).ToList()
        If If(form("submit"), "").StartsWith("Confirm") Then
            ' as the challan list: the rows in the third table, the status in the ninth column
            Dim rows As New StringBuilder("<table><tr><td>TAN</td><td>" & tan & "</td></tr></table><table><tr><td>Confirm Amount</td></tr></table>" &
                                          "<table><tr><td>Sr.No.</td><td>BSR Code</td><td>Date of Deposit</td><td>Challan Serial No.</td><td>Date of Receipt</td>" &
                                          "<td>Major Head</td><td>Minor Head</td><td>Payment Mode</td><td>Status</td></tr>")
            For i As Integer = 1 To CInt(Val(form("NO_OF_ROWS")))
                Dim n As Integer = i
                Dim same = ofTan.Where(Function(c) Attr(c, "bsr") = form("RS_BSR_CD_" & n) AndAlso Val(Attr(c, "serial")) = Val(form("RS_CHALLAN_SQ_NO_" & n)) AndAlso
                                           Date.ParseExact(Attr(c, "date"), "dd/MM/yyyy", CultureInfo.InvariantCulture).ToString("ddMMyy") = form("RS_CHALLAN_DATE_" & n)).ToList()
                Dim status As String = If(same.Count = 0, "Record Not Found", If(same.Any(Function(c) Val(Attr(c, "amount")) = Val(form("RS_AMT_" & n))), "Amount Matched", "Amount Not Matched"))
                Dim deposited As String = Date.ParseExact(form("RS_CHALLAN_DATE_" & n), "ddMMyy", CultureInfo.InvariantCulture).ToString("d-M-yyyy")
                rows.Append("<tr><td>" & n & "</td><td>" & form("RS_BSR_CD_" & n) & "</td><td>" & deposited & "</td><td>" & form("RS_CHALLAN_SQ_NO_" & n) & "</td><td>" & deposited &
                            "</td><td>" & form("RS_MAJOR_CD_" & n) & "</td><td>" & form("RS_MINOR_CD_" & n) & "</td><td>" & form("RS_PAY_MODE_" & n) & "</td><td>" & status & "</td></tr>")
            Next
            Return Page(rows.Append("</table>").ToString())
        End If
        Dim asked As String = Nothing
        If Not Captchas.TryGetValue(Session(ctx), asked) OrElse asked <> form("HID_IMG_TXT") Then
            Return Page("Invalid Captcha. Please enter the characters shown in the image.")
        End If
        Captchas.Remove(Session(ctx))
        Dim fromDate As Date = Day(form("TAN_FROM_DT_DD"), form("TAN_FROM_DT_MM"), form("TAN_FROM_DT_YY"))
        Dim toDate As Date = Day(form("TAN_TO_DT_DD"), form("TAN_TO_DT_MM"), form("TAN_TO_DT_YY"))
        ' the program reads the third table; its first row titles the columns (the program counts them there). Each challan row carries the fields of the
        ' confirm-amount form as hidden inputs, one after each cell
        Dim list As New StringBuilder("<table><tr><td>TAN</td><td>" & tan & "</td></tr></table><table><tr><td>From</td><td>" & fromDate.ToString("dd-MMM-yyyy", CultureInfo.InvariantCulture) &
                                      "</td><td>To</td><td>" & toDate.ToString("dd-MMM-yyyy", CultureInfo.InvariantCulture) & "</td></tr></table>" &
                                      "<table><tr><td>Sr.No.</td><td>BSR Code</td><td>Date of Deposit</td><td>Challan Serial No.</td>" &
                                      "<td>Date of Receipt</td><td>Major Head</td><td>Minor Head</td><td>Section</td><td>Amount</td></tr>")
        Dim no As Integer = 0
        For Each c In ofTan
            Dim d As Date = Date.ParseExact(Attr(c, "date"), "dd/MM/yyyy", CultureInfo.InvariantCulture)
            If d < fromDate OrElse d > toDate Then Continue For
            no += 1
            ' dates as the program reads them: day-month-year in digits without leading zeros (FrmChallanParameter.getFormatedDate)
            Dim cells = {no.ToString(), Attr(c, "bsr"), d.ToString("d-M-yyyy"), CInt(Val(Attr(c, "serial"))).ToString(), d.ToString("d-M-yyyy"),
                         Attr(c, "major") & "-Income Tax", Attr(c, "minor"), Attr(c, "section"), "XXXXX"}
            Dim values = {no.ToString(), Attr(c, "bsr"), d.ToString("ddMMyy"), CInt(Val(Attr(c, "serial"))).ToString(), d.ToString("yyyyMMdd"), Attr(c, "major"), Attr(c, "minor"), Attr(c, "mode")}
            Dim names = {"RS_NO", "RS_BSR_CD", "RS_CHALLAN_DATE", "RS_CHALLAN_SQ_NO", "RS_RECEIVED_DATE", "RS_MAJOR_CD", "RS_MINOR_CD", "RS_PAY_MODE"}
            list.Append("<tr>")
            For i As Integer = 0 To cells.Length - 1
                list.Append("<td>" & cells(i) & "</td>")
                If i < names.Length Then list.Append("<input type='hidden' name='" & names(i) & "_" & no & "' value='" & values(i) & "'>")
            Next
            list.Append("</tr>")
        Next
        Return Page(list.Append("</table>").ToString() & If(no = 0, "Record Not Found", ""))
    End Function

    ' The CSI file: a line naming the TAN and the period, then one line per challan deposited in it (BSR^date^serial^amount^section),
    ' as the GetCsiApp stand-in writes it.
    Private Function Csi(ctx As Ctx, ByRef type As String) As Byte()
        Dim tan As String = If(ctx.Query("TAN_NO"), "").Trim().ToUpperInvariant()
        Dim ofTan = Records.Elements("challan").Where(Function(c) Attr(c, "tan").ToUpperInvariant() = tan).ToList()
        If tan = "" OrElse ofTan.Count = 0 Then ctx.Status = "404 Not Found" : Return Page("No challan found for TAN " & HttpUtility.HtmlEncode(tan) & ".")
        Dim fromDate As Date = Day(ctx.Query("TAN_FROM_DT_DD"), ctx.Query("TAN_FROM_DT_MM"), ctx.Query("TAN_FROM_DT_YY"))
        Dim toDate As Date = Day(ctx.Query("TAN_TO_DT_DD"), ctx.Query("TAN_TO_DT_MM"), ctx.Query("TAN_TO_DT_YY"))
        Dim lines As New StringBuilder("TAN^" & tan & "^FROM^" & fromDate.ToString("ddMMyyyy") & "^TO^" & toDate.ToString("ddMMyyyy") & vbCrLf)
        For Each c In ofTan
            Dim d As Date = Date.ParseExact(Attr(c, "date"), "dd/MM/yyyy", CultureInfo.InvariantCulture)
            If d < fromDate OrElse d > toDate Then Continue For
            lines.Append(String.Join("^", Attr(c, "bsr"), d.ToString("ddMMyyyy"), Attr(c, "serial"),
                                     Decimal.Parse(Attr(c, "amount"), CultureInfo.InvariantCulture).ToString("0.00", CultureInfo.InvariantCulture), Attr(c, "section")) & vbCrLf)
        Next
        type = "text/plain"
        ctx.Disposition = "attachment; filename=" & tan & ".csi"
        Return Encoding.ASCII.GetBytes(lines.ToString())
    End Function
End Module
