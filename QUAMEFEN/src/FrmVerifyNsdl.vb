' Checks a tax payment challan against the OLTAS servlet by posting forms, scraping the HTML
' replies, showing the outcome and returning it as the dialog result. GetCaptcha loads the search
' page and a captcha image, saves the image under ChTemp and keeps the session cookie values in
' the shared strPCookies table. GetChallan later sends those values in a Cookie header that it
' builds itself. Once the public challan fields and the typed CaptchaCode are set, showing the
' form runs CheckChallan, which builds two date strings and calls GetChallan. GetChallan posts a
' search, finds the matching row with ConvertHTMLToDataList, then posts an amount confirmation and
' reads its text.
Option Compare Text

Imports System.Net
Imports System.Net.NetworkInformation
Imports System.ServiceProcess
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Text.RegularExpressions
Imports Newtonsoft

Public Class FrmVerifyNsdl

#Region "Declaration Part"
    ''' <summary>
    ''' The caller sets these public inputs before the form is shown, and CheckChallan reads them
    ''' when the form first appears.
    ''' </summary>
    Public ChallanNo As String
    Public ChallanDateDd As String
    Public ChallanDateMm As String
    ''' <summary>
    ''' This must hold at least four characters, because CheckChallan takes its last two with
    ''' Substring(2, 2): "2011" gives "11".
    ''' </summary>
    Public ChallanDateYy As String
    Public TanNo As String
    Public BsrCode As String
    Public ChallanAmount As String
    ''' <summary>
    ''' This becomes True only when the confirmation reply contains "Amount Matched". FormClosing
    ''' turns it into the Yes or No dialog result.
    ''' </summary>
    Dim ChlMatch As Boolean
    Dim AfterLogin As Boolean = False
    Dim ShowCons As Boolean = False
    ''' <summary>
    ''' This holds the 1-based position, in the third scraped table, of the row that matched the
    ''' challan.
    ''' </summary>
    Dim ChSrlRow As Integer = 0
    ''' <summary>
    ''' This is the text the user read from the captcha image. CheckChallan does nothing while it is
    ''' empty.
    ''' </summary>
    Public CaptchaCode As String

    Public MinorHead As String
    Public pCookies As CookieContainer
    ''' <summary>
    ''' This is a name/value table shared by every instance. GetCaptcha fills column 1 from response
    ''' cookies whose names match column 0, and GetChallan writes the four values, in this order,
    ''' into its Cookie header.
    ''' </summary>
    Public Shared strPCookies(,) As String = {{"captch", ""}, {"JSESSIONID", ""}, {"TRACKIT", ""}, {"tin.tin_cookie", ""}}
    ''' <summary>
    ''' This counts GetCaptcha failures. Nothing in this class resets it, so it keeps adding up
    ''' across calls on the same form.
    ''' </summary>
    Public RetryCheckCounter As Int16 = 0
    ' NSDL's OLTAS address: appSetting NsdlOltasUrl, by default the real one.
    Friend Shared OltasUrl As String = If(System.Configuration.ConfigurationManager.AppSettings("NsdlOltasUrl"), "https://tin.tin.nsdl.com/oltas/servlet/")
#End Region

#Region "Form Control"
    Private Sub button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The dialog result is set here so that every way of closing, including button1, reports
    ''' whether the amount matched.
    ''' </summary>
    Private Sub FrmVerifyNsdl_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If ChlMatch = True Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        Else
            Me.DialogResult = Windows.Forms.DialogResult.No
        End If
    End Sub

    Private Sub FrmVerifyNsdl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        ChlMatch = False
    End Sub

    ''' <summary>
    ''' Shown fires after the form is first displayed, so the blocking web lookup runs with the form
    ''' already on screen.
    ''' </summary>
    Private Sub FrmVerifyNsdl_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CheckChallan()
    End Sub

#End Region

#Region "Challan Check"
    ''' <summary>
    ''' This builds the date forms the servlet expects and starts the check. With no captcha text,
    ''' no request is sent and the labels keep their design-time text.
    ''' </summary>
    Public Sub CheckChallan()
        AfterLogin = False
        ShowCons = False

        If CaptchaCode.Length > 0 Then
            ' This is the day-month-short-year form that the scraped row dates are compared
            ' against. Dd "07", Mm "07" and Yy "2011" give "070711".
            Dim dateLval As String = ChallanDateDd.ToString() + ChallanDateMm.ToString() + ChallanDateYy.ToString().Substring(2, 2)
            ' This is the year-month-day form posted as the received date. The same inputs give
            ' "20110707".
            Dim dateTval As String = ChallanDateYy.ToString() + ChallanDateMm.ToString() + ChallanDateDd.ToString()
            ' The challan date is passed as both the start and the end of the search range. Major
            ' code and pay mode start empty, and GetChallan fills them from the matching row.
            GetChallan(TanNo, ChallanDateDd, ChallanDateMm, ChallanDateYy, ChallanDateDd, ChallanDateMm, ChallanDateYy, CaptchaCode, BsrCode, dateLval, ChallanNo, dateTval, "", MinorHead, "", ChallanAmount)
        End If
    End Sub

    ''' <summary>
    ''' This overwrites every challan input except the captcha and minor head with fixed values.
    ''' </summary>
    Private Sub DefaultValues()

        ChallanNo = "5404"
        TanNo = "DELA00000A"

        ChallanDateDd = "07"
        ChallanDateMm = "07"
        ChallanDateYy = "2011"

        BsrCode = "6390340"
        ChallanAmount = "5848286"
    End Sub

    Private Sub Wb_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles Wb.DocumentCompleted

    End Sub

    ''' <summary>
    ''' Despite its name, this callback accepts a server certificate only when the platform found no
    ''' policy errors, so a certificate that fails validation still aborts the request.
    ''' </summary>
    Private Function AcceptAllCertifications(ByVal sender As Object, ByVal certification As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' This opens a search session and downloads its captcha image. It returns the saved image
    ''' path, "4.0" after repeated failures, or "" after a timeout.
    ''' </summary>
    Public Function GetCaptcha() As String
Retry:
        Dim pCapthaImagePath As String = ""
        Dim request As HttpWebRequest = Nothing
        Dim response As HttpWebResponse = Nothing
        Try
            ' These ServicePointManager settings apply to the whole process, so every later
            ' HttpWebRequest is limited to TLS 1.2 and uses the callback below.
            System.Net.ServicePointManager.Expect100Continue = True
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            pCookies = New CookieContainer()
            request = WebRequest.Create(OltasUrl & "TanSearch?firstTime=yes&submit=+++++TAN+Based+View++++++")
            request.Method = "POST"
            request.Referer = "https://eportal.incometax.gov.in/iec/foservices/#/download-csi-file/tan-user-details"
            request.CookieContainer = New CookieContainer

            System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf AcceptAllCertifications
            response = request.GetResponse()

            ' This gathers the cookies from the first response so that the captcha request is sent
            ' within the same session.
            Dim pLocalCookeis As New CookieContainer
            For Each c As Cookie In response.Cookies
                pLocalCookeis.Add(c)
                ' The server's cookie values are copied into the shared table so that GetChallan
                ' can send the session the captcha belongs to. Names are compared without regard
                ' to case.
                For pCount As Integer = 0 To 3
                    If strPCookies(pCount, 0).ToString.ToLower = c.Name.ToLower Then
                        strPCookies(pCount, 1) = c.Value
                        Exit For
                    End If
                Next
            Next
            response.Close()

            ' This request carries the cookies gathered above, and any new cookies in its response
            ' also update the shared table.
            request = WebRequest.Create(OltasUrl & "CaptchaServicetansearch?rand=0.21658415133741138")
            request.ContentType = "application/x-www-form-urlencoded"
            request.CookieContainer = New CookieContainer
            request.CookieContainer = pLocalCookeis

            response = request.GetResponse()
            For Each c As Cookie In response.Cookies
                pLocalCookeis.Add(c)
                For pCount As Integer = 0 To 3
                    If strPCookies(pCount, 0).ToString.ToLower = c.Name.ToLower Then
                        strPCookies(pCount, 1) = c.Value
                        Exit For
                    End If
                Next
            Next
            Dim ImageStream As System.IO.Stream = response.GetResponseStream()
            ' The response body is decoded as an image, so a non-image reply throws here and goes
            ' down the retry path.
            Dim img As System.Drawing.Image = System.Drawing.Image.FromStream(ImageStream)
            ' The ChTemp folder under the startup path must already exist; otherwise Save throws
            ' and the retry path runs.
            img.Save(IO.Path.Combine(Application.StartupPath, "ChTemp", "CreateCaptcha.png"))
            pCapthaImagePath = IO.Path.Combine(Application.StartupPath, "ChTemp", "CreateCaptcha.png")
        Catch ex As Exception
            ' The first two failures jump back to Retry and start a fresh session. The third
            ' failure shows the error and returns "4.0".
            RetryCheckCounter += 1
            If RetryCheckCounter > 2 Then
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                pCapthaImagePath = "4.0"
            Else
                GoTo Retry
            End If
            ' This is reached only after the retry limit. A timeout message replaces "4.0" with an
            ' empty path.
            If ex.Message.Contains("The operation has timed out") Then
                pCapthaImagePath = ""
            End If
        End Try
        ' The empty Catch absorbs errors from this cleanup, such as when no response was ever
        ' obtained.
        Try
            response.Close()
            request.Abort()
        Catch ex As Exception

        End Try
        Return pCapthaImagePath
    End Function


    ''' <summary>
    ''' This posts the search, then the amount confirmation, and writes the outcome to the labels,
    ''' the grid and ChlMatch. It always returns "".
    ''' </summary>
    Private Function GetChallan(TAN_NO As String, fromDay As String, fromMonth As String, fromYear As String, toDay As String _
                                   , toMonth As String, toYear As String, CaptchaCode As String, BsrCode As String, RS_Challan_DATE As String, RS_Challan_SQ_NO As String _
                                  , RS_Recived_DATE As String, RS_MAJOR_CD As String, RS_MINOR_CD As String _
                                  , RS_PAY_MODE As String, ChallanAmount As String)
        ' The hidden fields send a fixed 01/04 to 31/03 range. The visible range and the captcha
        ' answer come from the arguments.
        Dim CheckPost_Data As String = String.Format("TAN_NO={0}&TAN_FROM_DT_DD={1}&TAN_FROM_DT_MM={2}&TAN_FROM_DT_YY={3}&TAN_TO_DT_DD={4}&TAN_TO_DT_MM={5}&TAN_TO_DT_YY={6}&HID_IMG_TXT={7}&HIDDEN_TAN_FROM_DT_DD=01&HIDDEN_TAN_FROM_DT_MM=04&HIDDEN_TAN_TO_DT_DD=31&HIDDEN_TAN_TO_DT_MM=03&HIDDEN_TAN_TO_DT_YY=&submit=View+Challan+details&appUser=T&appUser=T", TAN_NO, fromDay, fromMonth, fromYear, toDay, toMonth, toYear, CaptchaCode)

        ' False means the search post is being made; True means the confirmation post is. The flag
        ' decides which branch runs after each parse.
        Dim boolPost As Boolean = False
2:
        ' Each pass, search or confirmation, rebuilds the request, because an HttpWebRequest can
        ' be sent only once.
        System.Net.ServicePointManager.Expect100Continue = True
        System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf AcceptAllCertifications
        Dim ChRequest2 As HttpWebRequest = System.Net.WebRequest.Create(OltasUrl & "TanSearch")

        ChRequest2.Method = "POST"
        ChRequest2.ContentType = "application/x-www-form-urlencoded"
        ' The session is identified only by this header, which is built from strPCookies. The
        ' request is given no CookieContainer.
        ChRequest2.Headers.Add(String.Format("Cookie: captch = {0}; JSESSIONID = {1}; TRACKIT = {2}; tin.tin_cookie = {3}", strPCookies(0, 1), strPCookies(1, 1), strPCookies(2, 1), strPCookies(3, 1)))
        ChRequest2.Referer = OltasUrl & "TanSearch?firstTime=yes&submit=+++++TAN+Based+View++++++"
        Using stream As IO.Stream = ChRequest2.GetRequestStream()
            ' The form body is sent as UTF-8 bytes and is not URL-encoded, so the values are
            ' expected to contain no reserved characters.
            Dim byteArray As Byte() = Encoding.UTF8.GetBytes(CheckPost_Data)
            stream.Write(byteArray, 0, byteArray.Length)
        End Using
        Dim HtmlString As String = String.Empty
        Try
            Dim ChResponse2 As HttpWebResponse = ChRequest2.GetResponse()
            Using reader As IO.StreamReader = New IO.StreamReader(ChResponse2.GetResponseStream())
                HtmlString = reader.ReadToEnd()
            End Using

            ' Each HTML table in the reply becomes one DataTable, in document order.
            Dim ds As DataSet = ConvertHTMLToDataList(HtmlString)
            Dim ChallanSrlNo As Int32 = 0

            If ds.Tables.Count > 0 Then
                ' Table index 2 is the third table found. The columns used here are: 0 serial, 1
                ' BSR code, 2 challan date, 3 challan number, 4 OLTAS date, 5 major code, 6 minor
                ' code and 7 pay mode.
                For Each dr As DataRow In ds.Tables(2).Rows
                    ChallanSrlNo += 1
                    ' ChallanSrlNo > 1 skips the first data row. The first later row with a
                    ' non-empty BSR column that matches the BSR code, challan number and date sets
                    ' the major code and pay mode posted next, fills the grid and ends the loop.
                    If Not String.IsNullOrEmpty(dr(1).ToString()) And ChallanSrlNo > 1 Then


                        ' The row's date is rebuilt to match the day-month-short-year form. For a
                        ' cell whose first two characters are "07", whose parsed month is 7 and
                        ' whose last two characters are "11", y4 is "070711".
                        Dim Y1 As String = Convert.ToString(Strings.Left(dr(2).ToString, 2))
                        ' Month() parses the whole cell as a date, and a single-digit month is
                        ' padded with a leading zero, so 7 becomes "07".
                        Dim Y2 As String = IIf(Convert.ToString(Month(dr(2).ToString)).Length < 2, "0" + Convert.ToString(Month(dr(2).ToString)), Convert.ToString(Month(dr(2).ToString)))
                        Dim Y3 As String = Convert.ToString(Strings.Right(dr(2).ToString, 2))

                        Dim y4 As String = Y1.ToString + Y2.ToString + Y3.ToString
                        ' Option Compare Text makes these equality tests ignore case.
                        If dr(1).ToString = BsrCode.ToString And dr(3).ToString = ChallanNo.ToString And y4 = RS_Challan_DATE Then
                            ' Only the text before the first "-" is posted as the major code.
                            ' "0020 - Income" would give "0020".
                            If dr(5).ToString.Split("-").Length > 0 Then
                                RS_MAJOR_CD = dr(5).ToString.Split("-")(0).Trim
                            Else
                                RS_MAJOR_CD = ""
                            End If
                            If dr(7).ToString.Split("-").Length > 0 Then
                                RS_PAY_MODE = dr(7).ToString.Split("-")(0).Trim
                            Else
                                RS_PAY_MODE = ""
                            End If
                        ChSrlRow = ChallanSrlNo
                        ' The grid is rebuilt as eight label/value rows from the matching row, and
                        ' the panel is shown. This changes which label the later result is written
                        ' to.
                        Dgv.RowCount = 8
                        Dgv.Rows(0).Cells(0).Value = "Serial No."
                        Dgv.Rows(1).Cells(0).Value = "Section"
                        Dgv.Rows(2).Cells(0).Value = "Challan No."
                        Dgv.Rows(3).Cells(0).Value = "Challan Date"
                        Dgv.Rows(4).Cells(0).Value = "OLTAS Date"
                        Dgv.Rows(5).Cells(0).Value = "BSR Code"
                        Dgv.Rows(6).Cells(0).Value = "Major Code"
                        Dgv.Rows(7).Cells(0).Value = "Minor Code"

                        Dgv.Rows(0).Cells(1).Value = dr(0).ToString
                        ' The Section row shows the whole column 7 text, while only its part
                        ' before "-" is posted as the pay mode.
                        Dgv.Rows(1).Cells(1).Value = dr(7).ToString
                        Dgv.Rows(2).Cells(1).Value = dr(3).ToString
                        Dgv.Rows(3).Cells(1).Value = dr(2).ToString
                        Dgv.Rows(4).Cells(1).Value = dr(4).ToString
                        Dgv.Rows(5).Cells(1).Value = dr(1).ToString
                        If dr(5).ToString.Split("-").Length > 0 Then
                            Dgv.Rows(6).Cells(1).Value = dr(5).ToString.Split("-")(0).Trim
                        Else
                            Dgv.Rows(6).Cells(1).Value = ""
                        End If
                        Dgv.Rows(7).Cells(1).Value = dr(6).ToString
                        PnlControls.Visible = True
                        Exit For
                        End If
                    End If
                Next
                ' The confirmation is posted after the search pass even when no row matched. In
                ' that case the major code and pay mode are sent empty.
                If boolPost = False Then
                    ' This resends the search range and adds the matched row's values, the
                    ' received date in year-month-day form, the minor head and the amount to be
                    ' confirmed.
                    Dim CheckPost_Data2 As String = String.Format("RS_NO_1=1&RS_BSR_CD_1={0}&RS_CHALLAN_DATE_1={1}&RS_CHALLAN_SQ_NO_1={2}&RS_RECEIVED_DATE_1={3}&RS_MAJOR_CD_1={4}&RS_MINOR_CD_1={5}&RS_PAY_MODE_1={6}&RS_CHK_1=1&RS_AMT_1={7}&NO_OF_ROWS=1&FLAG=&TAN_NO={8}&TS_DT_YY=&AMT_CORR=&MORE_QUERY=Y&RECORD_FOUND=&STATUS_RESULT=&TAN_CORR=&submit=Confirm+Amount&appUser=T&NoCapScr=InvalidCapScr&TAN_NO={8}&TAN_FROM_DT_DD={9}&TAN_FROM_DT_MM={10}&TAN_FROM_DT_YY={11}&TAN_TO_DT_DD={12}&TAN_TO_DT_MM={13}&TAN_TO_DT_YY={14}", BsrCode, RS_Challan_DATE, RS_Challan_SQ_NO, RS_Recived_DATE, RS_MAJOR_CD, RS_MINOR_CD, RS_PAY_MODE, ChallanAmount, TAN_NO, fromDay, fromMonth, fromYear, toDay, toMonth, toYear)
                    CheckPost_Data = CheckPost_Data2
                    boolPost = True
                    ' The jump reuses the request code with the new body. On that pass boolPost is
                    ' True, so the reply is judged by its text.
                    GoTo 2
                Else
                    ' "Amount Not Matched" is tested first because it also contains "Amount
                    ' Matched", and testing the other way round would report a match.
                    If HtmlString.ToString().Contains("Amount Not Matched") Then
                        ChlMatch = False
                        ' When the grid is showing, the result goes to lblMatch in colour.
                        ' Otherwise radLabel1 shows the result.
                        If PnlControls.Visible = True Then
                            lblMatch.Text = "Amount Not Matched"
                            lblMatch.ForeColor = Color.Red
                        Else
                            radLabel1.Text = "Amount Not Matched"
                        End If

                    ElseIf HtmlString.ToString().Contains("Amount Matched") Then
                        ChlMatch = True
                        If PnlControls.Visible = True Then
                            lblMatch.Text = "Amount Matched"
                            lblMatch.ForeColor = Color.Blue
                        Else
                            radLabel1.Text = "Amount Matched"
                        End If

                    ElseIf HtmlString.ToString().Contains("Record Not Found") Then
                        ChlMatch = False
                        If PnlControls.Visible = True Then
                            lblMatch.Text = "Record Not Found"
                            lblMatch.ForeColor = Color.Red
                        Else
                            radLabel1.Text = "Details Not Matched !!!" + System.Environment.NewLine + System.Environment.NewLine + "Please verify the BSR Code, Challan Serial Number and Challan Date."
                        End If
                    Else
                        ' A reply with none of the known phrases hides the grid and counts as not
                        ' matched.
                        ChlMatch = False
                        PnlControls.Visible = False

                        radLabel1.Text = "Details Not Matched !!!" + System.Environment.NewLine + System.Environment.NewLine + "Please verify the BSR Code, Challan Serial Number and Challan Date."
                    End If
                End If
            Else
                ' A reply with no tables at all ends the check as not matched.
                ChlMatch = False


                radLabel1.Text = "Details Not Matched !!!" + System.Environment.NewLine + System.Environment.NewLine + "Please verify the BSR Code, Challan Serial Number and Challan Date."
            End If
        Catch ex As Exception
            ' Any exception during the request or the parse ends the method, and the labels and
            ' ChlMatch keep their last values.
            boolPost = False
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' This turns HTML into a DataSet with regular expressions. It handles only flat markup that
    ''' the servlet's replies are expected to follow.
    ''' </summary>
    Private Function ConvertHTMLToDataList(HTML As String) As DataSet
        Dim DList As New DataSet
        Dim dt As New DataTable
        Dim dr As DataRow
        ' The lazy patterns with Singleline stop at the first closing tag across line breaks. A
        ' nested table therefore ends the outer match at the inner table's closing tag.
        Dim Table_Pattern As String = "<table[^>]*>(.*?)</table>"
        Dim Starth_Pattern As String = "<th[^>]*>(.*?)</th>"

        Dim StartTr_Pattern As String = "<tr[^>]*>(.*?)</tr>"
        Dim StartTd_Pattern As String = "<td[^>]*>(.*?)</td>"
        Dim strInput_Pattern As String = "<input[^>]*>"
        Dim strVal_Pattern As String = "<.*value='(.*)'>"
        Dim TRisHeader As Boolean = False
        Dim ColIndex As Integer = 0
        Dim Rowindex As Integer = 0
        Dim TableMatches As MatchCollection = Regex.Matches(HTML, Table_Pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.Singleline)
        For Each m1 As Match In TableMatches
            Rowindex = 0
            TRisHeader = False
            dt = New DataTable
            ' Column names come from th cells when the table has any. Such tables get no data
            ' rows, because the row branch below requires that there be no header.
            If m1.Value.Contains("<th") Then
                TRisHeader = True
                For Each m2 As Match In Regex.Matches(m1.Value, Starth_Pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.Singleline)
                    dt.Columns.Add(m2.Groups(1).ToString)
                Next
            Else
                ' Otherwise the column count is the number of td cells in the table's first tr.
                ' Two cells give "column 1" and "column 2".
                Dim coln As Integer = Regex.Matches(Regex.Matches(Regex.Matches(m1.Value, Table_Pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.Singleline)(0).ToString, StartTr_Pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.Singleline)(0).ToString, StartTd_Pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.Singleline).Count
                For inc As Integer = 1 To coln
                    dt.Columns.Add("column " + inc.ToString)
                Next
            End If
            For Each m2 As Match In Regex.Matches(m1.Value, StartTr_Pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.Singleline)
                ' The first tr of a table without th cells is treated as its header and skipped.
                ' Each later tr adds one row.
                If Rowindex > 0 And Not TRisHeader Then
                    dt.Rows.Add()
                    dr = dt.Rows(Rowindex - 1)
                    ColIndex = 0
                    Dim TdMatches As MatchCollection = Regex.Matches(m2.Value, StartTd_Pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.Singleline)
                    Dim RadioInput As MatchCollection = Regex.Matches(m2.Value, strInput_Pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.Singleline)
                    For Each m3 As Match In TdMatches
                        ' Cells are stored only when the row has no more td cells than the table
                        ' has columns. A wider row is left blank.
                        If dt.Columns.Count >= TdMatches.Count Then
                            ' In a row with input tags, column 7 is stored as the value attribute
                            ' of the row's eighth input, then "-", then the cell text. GetChallan
                            ' later splits on that "-".
                            If RadioInput.Count > 0 And ColIndex = 7 Then
                                Dim input As MatchCollection = Regex.Matches(RadioInput(ColIndex).ToString, strVal_Pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.Singleline)
                                dr(ColIndex) = input(0).Groups(1).ToString + "-" + m3.Groups(1).ToString.Trim
                            Else
                                ' A cell that holds a nested table is stored as empty instead of
                                ' as raw markup.
                                If m3.Groups(1).ToString.Trim.ToLower.Contains("<table") Then
                                    dr(ColIndex) = ""
                                Else
                                    dr(ColIndex) = m3.Groups(1).ToString.Trim
                                End If
                            End If
                        End If
                        ColIndex += 1
                    Next
                End If
                Rowindex += 1
            Next
            DList.Tables.Add(dt)
        Next
        Return DList
    End Function

    ''' <summary>
    ''' This downloads a captcha from a second servlet and returns the saved image path. Unlike
    ''' GetCaptcha, it makes no retries and does not touch strPCookies.
    ''' </summary>
    Public Function GetCaptchaBin() As String
        Dim pCapthaImagePath As String = ""
        Dim request As HttpWebRequest = Nothing
        Dim response As HttpWebResponse = Nothing
        Try
            System.Net.ServicePointManager.Expect100Continue = True
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            pCookies = New CookieContainer()
            System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf AcceptAllCertifications
            ' The first request only collects session cookies. The second request, with those
            ' cookies, returns the image.
            request = WebRequest.Create("https://onlineservices.tin.egov-nsdl.com/TIN/CaptchaEtbafServlet")
            request.Method = "GET"
            request.CookieContainer = New CookieContainer
            response = request.GetResponse()

            Dim pLocalCookeis As New CookieContainer
            For Each c As Cookie In response.Cookies
                pLocalCookeis.Add(c)
            Next
            response.Close()
            request = WebRequest.Create("https://onlineservices.tin.egov-nsdl.com/TIN/CaptchaEtbafServlet")
            request.KeepAlive = True
            request.ContentType = "application/x-www-form-urlencoded"
            request.CookieContainer = pLocalCookeis
            ' pCookies keeps this session's cookies for other code to use.
            pCookies = pLocalCookeis

            response = request.GetResponse()

            Dim ImageStream As System.IO.Stream = response.GetResponseStream()
            Dim img As System.Drawing.Image = System.Drawing.Image.FromStream(ImageStream)
            img.Save(IO.Path.Combine(Application.StartupPath, "ChTemp", "CreateCaptchaBin.png"))
            pCapthaImagePath = IO.Path.Combine(Application.StartupPath, "ChTemp", "CreateCaptchaBin.png")
        Catch ex As Exception
            ' Any failure leaves the path empty, because it starts as "" and is set only after the
            ' image is saved.
            If ex.Message.Contains("The operation has timed out") Then
                pCapthaImagePath = ""
            End If
        End Try
        ' Null checks are needed because a failure may occur before a request or response exists.
        If response IsNot Nothing Then response.Close()
        If request IsNot Nothing Then request.Abort()
        Return pCapthaImagePath
    End Function

#End Region
End Class
