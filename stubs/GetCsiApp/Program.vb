' Stands in for GetCsiApp.exe, the helper the program starts to work on the NSDL, e-filing and TRACES portals
' (which cannot be reached here). It takes the same quoted arguments, after the browser type (Chrome/Edge):
'   CSI download:  Type TAN Password|Mobile FromDate ToDate true|0 FinYear      -> Temp\<TAN>.csi (OTP: read from <TAN>.csi)
'   gettoken:      Type UserId Pwd Form FinYear Quarter ReturnType Url OrigRRR PrevRRR gettoken -> RRRNumber.txt
'   uploadfvu:     Type UserId Pwd Form FinYear Quarter ReturnType FvuFile OrigRRR PrevRRR uploadfvu -> UploadResult.txt
'   VerifyPAN:     Type PAN - - - - - - VerifyPAN                                 -> PANVerify.txt
'   knowTAN:       Type TAN Category State Mobile - - - knowTAN                   -> TANVerify.txt (OTP: read from <TAN>.csi), the mobile's last 6 digits
'   AadharLinkStatus: Type PAN Aadhaar AadharLinkStatus                          -> AadharLinkStatus.txt
' and writes its answers into the folder it was started from, as the real one; failures go to Error.txt.
' The portal's records (users, challans, statements, PANs, TANs) are the file GetCsiApp.portal.xml beside it:
'   <portal><user id="" password="" mobile=""/><challan tan="" bsr="" date="dd/MM/yyyy" serial="" amount="" section=""/>
'   <statement tan="" form="" fy="" quarter="" type="R" rrr=""/><pan no="" name="" status="Active" aadhaar=""/>
'   <tan no="" name="" category="" state=""/><certificate tan="" pan="" section="" fy="" number=""/></portal>
'   challanstatus: Type User Pwd FinYear Form Qtr <xml><Row>BSRCode DateOfDeposit ChallanAmount ChallanNo</Row></xml> TAN challanstatus -> ChallanStatus.txt
'   certificate197validation: Type User Pwd FinYear Form Qtr <xml><Row>DeducteePAN SectionCode</Row></xml> TAN ... -> Certificate197Validation.txt
'   viewBin:       Type TAN Form AIN FromMonth FromYear ToMonth ToYear <xml><ChallanNo ID="" Value=""/></xml> viewBin -> ViewBin.txt (<bin> records)
'   tracesdownload: Type User Pwd FinYear Form Qtr Kind TAN tracesdownload -> Downloads\ (the files of the <request/>s the TRACES service stand-in kept)
Imports System.Globalization
Imports System.IO

Module Program

    ' (the program names it with Windows separators, "<folder>\GetCsiApp.exe", which Mono keeps in the location; bundled with
    ' the runtime, the stand-in's location has no folder, and it is the process's own file)
    Private ReadOnly Self As String = If(Path.IsPathRooted(Reflection.Assembly.GetExecutingAssembly().Location),
        Path.GetFullPath(Reflection.Assembly.GetExecutingAssembly().Location.Replace("\"c, Path.DirectorySeparatorChar)), Process.GetCurrentProcess().MainModule.FileName)
    Private ReadOnly Folder As String = Path.GetDirectoryName(Self)
    Private Portal As XElement

    <Runtime.InteropServices.DllImport("libc", EntryPoint:="link")>
    Private Function link(existing As String, newPath As String) As Integer
    End Function

    ''' <summary>
    ''' The program waits for its helper, and stops it, by the process name GetCsiApp. Under Mono a managed
    ''' program is named after the runtime's file, so the stand-in, where it is not bundled, does its work in a
    ''' child started through a link to the runtime named GetCsiApp, and waits for it (so a caller holding the
    ''' first process waits too).
    ''' </summary>
    Private Function RunAsNamedChild(args As String()) As Integer
        Dim runtime As String = Process.GetCurrentProcess().MainModule.FileName
        If Environment.OSVersion.Platform <> PlatformID.Unix OrElse Environment.GetEnvironmentVariable("GETCSIAPP_CHILD") = "1" _
            OrElse Path.GetFileNameWithoutExtension(runtime) = "GetCsiApp" Then Return -1
        Dim hostDir As String = Path.Combine(Path.GetTempPath(), "GetCsiAppHost")
        Dim host As String = Path.Combine(hostDir, "GetCsiApp")
        If Not File.Exists(host) Then
            Directory.CreateDirectory(hostDir)
            If link(runtime, host) <> 0 Then File.Copy(runtime, host)
        End If
        Dim psi As New ProcessStartInfo(host, """" & Self & """ " & String.Join(" ", args.Select(Function(a) """" & a.Replace("""", "\""") & """")))
        psi.UseShellExecute = False
        psi.EnvironmentVariables("GETCSIAPP_CHILD") = "1"
        Using child As Process = Process.Start(psi)
            child.WaitForExit()
            Return child.ExitCode
        End Using
    End Function

    Function Main(args As String()) As Integer
        Try
            Dim rc As Integer = RunAsNamedChild(args)
            If rc <> -1 Then Return rc
        Catch ex As Exception
        End Try
        Try
            Dim dataFile As String = Path.Combine(Folder, "GetCsiApp.portal.xml")
            Portal = If(File.Exists(dataFile), XElement.Load(dataFile), New XElement("portal"))
            Dim request As String = If(args.Length > 0, args(args.Length - 1), "")
            Select Case request.ToLowerInvariant()
                Case "gettoken" : GetToken(args)
                Case "uploadfvu" : Upload(args, dataFile)
                Case "verifypan" : VerifyPan(args)
                Case "knowtan" : KnowTan(args)
                Case "aadharlinkstatus" : AadhaarLink(args)
                Case "challanstatus" : ChallanStatus(args)
                Case "certificate197validation" : Certificate197(args)
                Case "viewbin" : ViewBin(args)
                Case "tracesdownload" : TracesDownload(args)
                Case Else
                    If args.Length = 7 Then
                        DownloadCsi(args)
                    Else
                        Fail("Error: request " & request & " is not served by this portal.")
                    End If
            End Select
            Return 0
        Catch ex As Exception
            Fail("Error: " & ex.Message)
            Return 1
        End Try
    End Function

    Private Sub Fail(text As String)
        File.WriteAllText(Path.Combine(Folder, "Error.txt"), text)
    End Sub

    Private Function Attr(e As XElement, name As String) As String
        Return If(e.Attribute(name) Is Nothing, "", e.Attribute(name).Value.Trim())
    End Function

    Private Function Login(userId As String, secret As String) As Boolean
        Return Portal.Elements("user").Any(Function(u) String.Equals(Attr(u, "id"), userId, StringComparison.OrdinalIgnoreCase) AndAlso
                                                    (Attr(u, "password") = secret OrElse (secret <> "" AndAlso Attr(u, "mobile") = secret)))
    End Function

    ''' The program writes the OTP the user typed into <id>.csi beside it; it is waited for up to two minutes.
    ''' What the program wrote there before the OTP (the mobile number, "ResendOTP") is not an OTP.
    Private Function WaitForOtp(id As String, Optional notOtp As String = "") As String
        Dim f As String = Path.Combine(Folder, id & ".csi")
        Dim stopAt As Date = Now.AddMinutes(2)
        Do While Now < stopAt
            If File.Exists(f) Then
                Threading.Thread.Sleep(200)
                Dim otp As String = File.ReadAllText(f).Trim()
                If otp <> notOtp AndAlso Not otp.Equals("ResendOTP", StringComparison.OrdinalIgnoreCase) Then
                    File.Delete(f)
                    Return otp
                End If
            End If
            Threading.Thread.Sleep(500)
        Loop
        Return ""
    End Function

    Private Function ParseDate(s As String) As Date
        Return Date.ParseExact(s.Trim(), {"dd/MM/yyyy", "d/M/yyyy", "dd-MM-yyyy", "dd-MMM-yyyy", "dd MMM yyyy", "yyyy-MM-dd"}, CultureInfo.InvariantCulture, DateTimeStyles.None)
    End Function

    ''' Challan status inquiry file: the TAN's challans deposited between the two dates, one per line.
    Private Sub DownloadCsi(args As String())
        Dim tan As String = args(1).Trim().ToUpperInvariant(), secret As String = args(2).Trim()
        If args(5).Trim() = "0" Then
            ' mobile mode: args(2) is the mobile number, then an OTP comes; the OTP must be the mobile's last 6 digits
            Dim otp As String = WaitForOtp(tan)
            If otp = "" OrElse Not secret.EndsWith(otp) OrElse Not Login(tan, secret) Then Fail("Error: invalid OTP or mobile number.") : Exit Sub
        ElseIf Not Login(tan, secret) Then
            Fail("Error: invalid user id or password.") : Exit Sub
        End If
        Dim fromDate As Date = ParseDate(args(3)), toDate As Date = ParseDate(args(4))
        Dim lines As New List(Of String)
        lines.Add("TAN^" & tan & "^FROM^" & fromDate.ToString("ddMMyyyy") & "^TO^" & toDate.ToString("ddMMyyyy"))
        For Each c In Portal.Elements("challan").Where(Function(x) String.Equals(Attr(x, "tan"), tan, StringComparison.OrdinalIgnoreCase))
            Dim d As Date = ParseDate(Attr(c, "date"))
            If d >= fromDate AndAlso d <= toDate Then
                lines.Add(String.Join("^", Attr(c, "bsr"), d.ToString("ddMMyyyy"), Attr(c, "serial"), Decimal.Parse(Attr(c, "amount"), CultureInfo.InvariantCulture).ToString("0.00", CultureInfo.InvariantCulture), Attr(c, "section")))
            End If
        Next
        Dim temp As String = Path.Combine(Folder, "Temp")
        Directory.CreateDirectory(temp)
        File.WriteAllLines(Path.Combine(temp, tan & ".csi"), lines)
    End Sub

    Private Function FindStatement(tan As String, form As String, fy As String, qtr As String) As XElement
        Return Portal.Elements("statement").LastOrDefault(Function(s) String.Equals(Attr(s, "tan"), tan, StringComparison.OrdinalIgnoreCase) AndAlso
            String.Equals(Attr(s, "form"), form, StringComparison.OrdinalIgnoreCase) AndAlso Attr(s, "fy") = fy AndAlso Attr(s, "quarter") = qtr)
    End Function

    ''' The receipt (RRR / token) number of the statement filed for TAN, form, year and quarter.
    Private Sub GetToken(args As String())
        Dim tan As String = args(1).Trim()
        If Not Login(tan, args(2).Trim()) Then Fail("Error: invalid user id or password.") : Exit Sub
        Dim st As XElement = FindStatement(tan, args(3).Trim(), args(4).Trim(), args(5).Trim())
        If st Is Nothing Then Fail("Error: no statement filed for " & args(3) & " Q" & args(5) & " of " & args(4) & ".") : Exit Sub
        File.WriteAllText(Path.Combine(Folder, "RRRNumber.txt"), Attr(st, "rrr"))
    End Sub

    ''' Takes a validated return (.fvu, or its .zip) and files it: the portal gives it the next 15-digit receipt number.
    Private Sub Upload(args As String(), dataFile As String)
        Dim tan As String = args(1).Trim(), fvu As String = args(7).Trim()
        If Not Login(tan, args(2).Trim()) Then Fail("Error: invalid user id or password.") : Exit Sub
        If Not File.Exists(fvu) Then Fail("Error: file not found " & fvu) : Exit Sub
        If args(6).Trim() = "C" AndAlso FindStatement(tan, args(3).Trim(), args(4).Trim(), args(5).Trim()) Is Nothing Then
            Fail("Error: no original statement for this correction.") : Exit Sub
        End If
        Dim last As Long = Portal.Elements("statement").Select(Function(s) If(Long.TryParse(Attr(s, "rrr"), Nothing), Long.Parse(Attr(s, "rrr")), 0L)).DefaultIfEmpty(0L).Max()
        Dim rrr As String = Math.Max(last + 1, 100000000000001L).ToString("000000000000000")
        Portal.Add(New XElement("statement", New XAttribute("tan", tan), New XAttribute("form", args(3).Trim()), New XAttribute("fy", args(4).Trim()),
                                New XAttribute("quarter", args(5).Trim()), New XAttribute("type", args(6).Trim()), New XAttribute("rrr", rrr),
                                New XAttribute("file", Path.GetFileName(fvu)), New XAttribute("size", New FileInfo(fvu).Length)))
        Portal.Save(dataFile)
        File.WriteAllText(Path.Combine(Folder, "UploadResult.txt"), "Return uploaded successfully. Token number: " & rrr)
    End Sub

    Private Function PanShapeOk(pan As String) As Boolean
        Return Text.RegularExpressions.Regex.IsMatch(pan, "^[A-Z]{5}[0-9]{4}[A-Z]$")
    End Function

    Private Sub VerifyPan(args As String())
        Dim pan As String = args(1).Trim().ToUpperInvariant()
        Dim p As XElement = Portal.Elements("pan").FirstOrDefault(Function(x) Attr(x, "no").ToUpperInvariant() = pan)
        Dim text As String
        If Not PanShapeOk(pan) Then
            text = "Status: Invalid PAN. Please retry."
        ElseIf p Is Nothing Then
            text = "Status: No record found for the given PAN."
        Else
            text = "Status: " & If(Attr(p, "status") = "", "Active", Attr(p, "status")) & " - " & Attr(p, "name") & " Valid PAN"
        End If
        File.WriteAllText(Path.Combine(Folder, "PANVerify.txt"), text)
    End Sub

    Private Sub KnowTan(args As String())
        ' the OTP goes to the mobile given (args(4)); as for the CSI download it is the mobile's last 6 digits
        Dim tan As String = args(1).Trim().ToUpperInvariant(), mobile As String = args(4).Trim()
        If mobile.Length < 10 Then Fail("Error: please enter a valid mobile number.") : Exit Sub
        Dim otp As String = WaitForOtp(tan, mobile)
        If otp = "" OrElse Not mobile.EndsWith(otp) Then Fail("Error: invalid OTP.") : Exit Sub
        Dim t As XElement = Portal.Elements("tan").FirstOrDefault(Function(x) Attr(x, "no").ToUpperInvariant() = tan)
        If t Is Nothing Then
            File.WriteAllText(Path.Combine(Folder, "TANVerify.txt"), "No record found")
        Else
            File.WriteAllText(Path.Combine(Folder, "TANVerify.txt"), "TAN : " & tan & vbLf & "Name : " & Attr(t, "name") & vbLf &
                              "Category : " & Attr(t, "category") & vbLf & "State : " & Attr(t, "state") & vbLf)
        End If
    End Sub

    Private Sub AadhaarLink(args As String())
        Dim pan As String = args(1).Trim().ToUpperInvariant(), aadhaar As String = If(args.Length > 3, args(2).Trim(), "")
        Dim p As XElement = Portal.Elements("pan").FirstOrDefault(Function(x) Attr(x, "no").ToUpperInvariant() = pan)
        Dim text As String
        If p Is Nothing OrElse Attr(p, "aadhaar") = "" Then
            text = "PAN " & pan & " is not linked with Aadhaar. Refer FAQ"
        ElseIf Attr(p, "aadhaar") = aadhaar Then
            text = "Your PAN " & pan & " is already linked to given Aadhaar " & aadhaar & ". Refer FAQ"
        Else
            text = "PAN " & pan & " is linked with some other Aadhaar. Refer FAQ"
        End If
        File.WriteAllText(Path.Combine(Folder, "AadharLinkStatus.txt"), text)
    End Sub
    ''' Status of each challan sent, against the TAN's challans on record: BSR code, date and amount.
    Private Sub ChallanStatus(args As String())
        Dim tan As String = args(7).Trim()
        If Not Login(args(1).Trim(), args(2).Trim()) Then Fail("Error: invalid user id or password.") : Exit Sub
        Dim result As New XElement("xml")
        For Each r In XElement.Parse(args(6)).Elements("Row")
            Dim bsr As String = r.Element("BSRCode").Value.Trim(), d As Date = ParseDate(r.Element("DateOfDeposit").Value)
            Dim amt As Decimal = Decimal.Parse(r.Element("ChallanAmount").Value, CultureInfo.InvariantCulture)
            Dim same = Portal.Elements("challan").Where(Function(c) String.Equals(Attr(c, "tan"), tan, StringComparison.OrdinalIgnoreCase) AndAlso Attr(c, "bsr") = bsr AndAlso ParseDate(Attr(c, "date")) = d).ToList()
            Dim status As String = If(same.Count = 0, "Not Found", If(same.Any(Function(c) Decimal.Parse(Attr(c, "amount"), CultureInfo.InvariantCulture) = amt), "Matched", "Amount Mismatch"))
            result.Add(New XElement("row", New XElement("ChallanNo", r.Element("ChallanNo").Value.Trim()), New XElement("Status", status)))
        Next
        File.WriteAllText(Path.Combine(Folder, "ChallanStatus.txt"), result.ToString())
    End Sub

    ''' Book-entry (BIN) view: each challan sent (<ChallanNo ID="" Value=""/>) against the BIN records of the TAN and AIN
    ''' (<bin tan="" ain="" month="Jul" year="2025" challan="" amount=""/>) of the months asked, by number and amount.
    Private Sub ViewBin(args As String())
        Dim tan As String = args(1).Trim(), ain As String = args(3).Trim()
        Dim month As Func(Of String, String, Date) = Function(m, y) Date.ParseExact("01 " & m.Trim() & " " & y.Trim(), "dd MMM yyyy", CultureInfo.InvariantCulture)
        Dim fromDate As Date = month(args(4), args(5)), toDate As Date = month(args(6), args(7))
        Dim bins = Portal.Elements("bin").Where(Function(b) String.Equals(Attr(b, "tan"), tan, StringComparison.OrdinalIgnoreCase) AndAlso Attr(b, "ain") = ain AndAlso
                                                   month(Attr(b, "month"), Attr(b, "year")) >= fromDate AndAlso month(Attr(b, "month"), Attr(b, "year")) <= toDate).ToList()
        Dim result As New XElement("xml")
        ' the program puts the list in quotes without escaping its own quotes, so they are gone and it may be split
        Dim list As String = String.Join(" ", args.Skip(8).Take(args.Length - 9))
        For Each c As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(list, "ID=""?([^""\s/>]*)""?\s*Value=""?([0-9.]*)")
            Dim no As String = c.Groups(1).Value, amt As Decimal = Decimal.Parse(If(c.Groups(2).Value = "", "0", c.Groups(2).Value), CultureInfo.InvariantCulture)
            Dim bin = bins.FirstOrDefault(Function(b) Attr(b, "challan") = no AndAlso Decimal.Parse(Attr(b, "amount"), CultureInfo.InvariantCulture) = amt)
            Dim quarter As String = If(bin Is Nothing, "", "Q" & (((month(Attr(bin, "month"), Attr(bin, "year")).Month + 8) Mod 12) \ 3 + 1))
            result.Add(New XElement("ChallanDetail", New XElement("ChallanNo", no), New XElement("Quarter", quarter), New XElement("Status", If(bin Is Nothing, "Not Matched", "Matched"))))
        Next
        File.WriteAllText(Path.Combine(Folder, "ViewBin.txt"), result.ToString())
    End Sub

    ''' Lower-deduction certificates (section 197) on record for each PAN and section sent.
    Private Sub Certificate197(args As String())
        Dim tan As String = args(7).Trim()
        If Not Login(args(1).Trim(), args(2).Trim()) Then Fail("Error: invalid user id or password.") : Exit Sub
        Dim result As New XElement("xml")
        For Each r In XElement.Parse(args(6)).Elements("Row")
            Dim pan As String = r.Element("DeducteePAN").Value.Trim().ToUpperInvariant(), sec As String = r.Element("SectionCode").Value.Trim()
            Dim cert = Portal.Elements("certificate").FirstOrDefault(Function(c) String.Equals(Attr(c, "tan"), tan, StringComparison.OrdinalIgnoreCase) AndAlso
                Attr(c, "pan").ToUpperInvariant() = pan AndAlso Attr(c, "section") = sec AndAlso Attr(c, "fy") = args(3).Trim())
            result.Add(New XElement("row", New XElement("PAN", pan), New XElement("CertNum", If(cert Is Nothing, "No certificate found", Attr(cert, "number"))), New XElement("Download", "")))
        Next
        File.WriteAllText(Path.Combine(Folder, "Certificate197Validation.txt"), result.ToString())
    End Sub

    ''' The files asked for earlier on TRACES (<request tan form fy quarter kind number/>, kept by the TRACES service stand-in) of the
    ''' TAN, form, year and quarter whose kind begins with the one chosen ("Form 16" takes 16 and 16A), saved as the browser does.
    Private Sub TracesDownload(args As String())
        If Not Login(args(1).Trim(), args(2).Trim()) Then Fail("Error: invalid user id or password.") : Exit Sub
        Dim fy As String = args(3).Split("-"c)(0).Trim(), qtr As String = args(5).Trim().TrimStart("Q"c, "q"c), kind As String = args(6).Replace(" ", "")
        Dim asked = Portal.Elements("request").Where(Function(r) String.Equals(Attr(r, "tan"), args(7).Trim(), StringComparison.OrdinalIgnoreCase) AndAlso
            String.Equals(Attr(r, "form"), args(4).Trim(), StringComparison.OrdinalIgnoreCase) AndAlso Attr(r, "fy") = fy AndAlso Attr(r, "quarter") = qtr AndAlso
            Attr(r, "kind").StartsWith(kind, StringComparison.OrdinalIgnoreCase)).ToList()
        If asked.Count = 0 Then Fail("Error: no requested file is available for download.") : Exit Sub
        Directory.CreateDirectory(Path.Combine(Folder, "Downloads"))
        For Each r In asked
            File.WriteAllText(Path.Combine(Folder, "Downloads", Attr(r, "tan") & "_" & Attr(r, "kind") & "_" & fy & "_Q" & qtr & "_" & Attr(r, "number") & ".txt"),
                              "TRACES " & Attr(r, "kind") & " of " & Attr(r, "form") & " " & args(3) & " " & args(5) & " for " & Attr(r, "tan") & ", request " & Attr(r, "number") & Environment.NewLine)
        Next
    End Sub
End Module
