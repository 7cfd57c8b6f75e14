' Checks the deposit status of the challans listed in DgvOrgList against an online TanSearch
' service and writes the outcome to challan_status_indic in HeadEntryTaxDeposit2013. The status
' button collects the grid's deposit dates and fetches a captcha through FrmVerifyNsdl and
' frmGetCaptcha. It then passes the typed code and a date range to GetChallan. GetChallan posts a
' TAN search, matches each returned row against the grid, and posts a second "Confirm Amount"
' request built from the matches. It sets the status from each result row's text, then reloads
' challans through FrmRegular.OpenChallan. Both posts send the cookies held in
' FrmVerifyNsdl.strPCookies, so the captcha fetch has to run first. Option Compare Text makes
' plain string comparisons here, such as the "False"/"True" test, ignore case.
Option Compare Text
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Collections.Generic
Imports System.Text
Imports System.Net.Security
Imports DataAccessLayer


Imports System.Data.SqlClient
Imports System.Threading.Thread

Imports System.Security.Cryptography.X509Certificates
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ComponentModel
Imports Telerik.WinControls


Partial Public Class FrmChallanParameter
    Inherits Telerik.WinControls.UI.RadForm

    Private sec As New GenricClass.Section
    Dim formloaded As Boolean = False
    ''' <summary>
    ''' Set to True only by the blank-challan button in this file, just before TaxChallan is shown.
    ''' </summary>
    Public IsBlankChallan As Boolean = False
    Dim SortBy As String = ""

    Public tables As New BindingList(Of DataTable)
    Public pageSize As Integer = 24
    ''' <summary>
    ''' Four cookie name/value pairs: column 0 holds the name and column 1 the value. GetChallan
    ''' replaces the whole array with FrmVerifyNsdl.strPCookies and sends the column 1 values in
    ''' this fixed row order.
    ''' </summary>
    Public strPCookies(,) As String = {{"captch", ""}, {"JSESSIONID", ""}, {"TRACKIT", ""}, {"tin.tin_cookie", ""}}


    Public Sub New()
        InitializeComponent()
        ' Reading Me.Handle here creates the window handle, so this must follow
        ' InitializeComponent. Adding WS_EX_COMPOSITED makes Windows paint the form and its child
        ' controls double-buffered.
        Dim Style As Int32 = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        Style = Style Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, Style)
        ' Every time the command bar's customize menu tries to open, the handler below cancels it.
        AddHandler DirectCast(RadCommandBar1.CustomizeContextMenu, Telerik.WinControls.UI.RadItemsPopupControl).DropDownOpening, AddressOf Me.CustomizeContextMenu_DropDownOpening

    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As CancelEventArgs)
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Blocks deleting a grid row while ChkOpenUser reports that the same organisation, year,
    ''' quarter and form are open elsewhere. The quarter is passed as "Q" plus its number, for
    ''' example "Q2". When it is not open elsewhere, the delete goes ahead.
    ''' </summary>
    Private Sub DgvOrgList_UserDeletingRow(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvOrgList.UserDeletingRow
        If ChkOpenUser(My.Settings.gCurrentOrgID.ToString(), strUser, gCurrentFinyear, "Q" & gCurrentQuarter, gCurrentFormCode) Then

            e.Cancel = True
            ShowMessage("Already Open by another user", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Else

        End If

    End Sub

    ''' <summary>
    ''' Header cells get wrapped text and auto sizing, so long column captions can grow over several
    ''' lines instead of being cut off.
    ''' </summary>
    Private Sub DgvOrgList_ViewCellFormatting(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles DgvOrgList.ViewCellFormatting


        If TypeOf e.CellElement Is Telerik.WinControls.UI.GridHeaderCellElement Then

            TryCast(e.CellElement, Telerik.WinControls.UI.LightVisualElement).TextWrap = True
            e.CellElement.AutoSize = True
        End If

    End Sub

    ''' <summary>
    ''' Opens the attachment dialog for the current organisation and form, with TranType 2 and an
    ''' empty TranID. An empty grid makes the click do nothing.
    ''' </summary>
    Private Sub CommandBarButton2_Click(sender As System.Object, e As System.EventArgs) Handles CommandBarButton2.Click
        If DgvOrgList.RowCount = 0 Then
            Exit Sub
        Else
            Dim selectedQtr As Int32
            ' Combo positions 0 to 3 map to quarters 1 to 4. Any other index, including -1 when
            ' nothing is selected, falls back to quarter 1.
            Select Case TlsCmbQuarter.SelectedIndex
                Case 0
                    selectedQtr = 1
                Case 1
                    selectedQtr = 2
                Case 2
                    selectedQtr = 3
                Case 3
                    selectedQtr = 4
                Case Else
                    selectedQtr = 1

            End Select
            Dim pForm As New FrmAttachFiles
            With pForm
                .TranType = 2
                .OrgID = My.Settings.gCurrentOrgID.ToString()
                .TranID = ""
                .iFrmCode = gCurrentFormCode
                .iQtr = selectedQtr

            End With
            pForm.ShowDialog(Me)
        End If
    End Sub

    Private Sub FrmChallanParameter_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    End Sub
    Private Sub TlsCmbQuarter_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles TlsCmbQuarter.SelectedIndexChanging

        ' An unregistered user may stay only on the first quarter. Moving to any later position is
        ' cancelled and the demo form is shown instead.
        If Not bRegisteredUser And e.Position > 0 Then
            e.Cancel = True
            Dim frm As New frmDemo
            frm.ShowDialog(Me)
            Exit Sub
        Else
        End If

    End Sub

    Private Sub tlsChallan281_Click(sender As System.Object, e As System.EventArgs) Handles tlsChallan281.Click
        IsBlankChallan = True

        ' Because + binds tighter than &, the year is incremented before concatenation: a year N
        ' gives "N-(N+1)".
        TaxChallan.assyr = gCurrentFinyear & "-" & gCurrentFinyear + 1

        With TaxChallan
            .Text = QUAMEFEN.sProdName
            .BringToFront()
            .ShowDialog(Me)
        End With

    End Sub

    ''' <summary>
    ''' Builds the date range from the grid, gets a captcha typed by the user, and hands everything
    ''' to GetChallan. An empty grid or no connection ends the click without any request.
    ''' </summary>
    Private Sub ToolStripButtonGetAllChalanStatus_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonGetAllChalanStatus.Click

        If DgvOrgList.Rows.Count = 0 Then
            Exit Sub
        Else
            Dim srtDate As String = ""
            Dim endDate As String = ""

            Dim datesList As Hashtable = New Hashtable()
            datesList.Clear()
            Dim key As String = ""

            ' Records each distinct deposit date once. The key is the date's tick count with its
            ' trailing zeros stripped, and the value is its short date string.
            For jj As Int16 = 0 To DgvOrgList.Rows.Count - 1

                If (CDate(DgvOrgList.Rows(jj).Cells("Date of Deposit").Value).ToShortDateString <> "") Then
                    key = CDate(DgvOrgList.Rows(jj).Cells("Date of Deposit").Value).Ticks.ToString().TrimEnd(New Char() {"0"c})

                    If Not datesList.ContainsKey(key) Then
                        datesList.Add(key, CDate(DgvOrgList.Rows(jj).Cells("Date of Deposit").Value).ToShortDateString)
                    End If

                End If

            Next

            ' Copies the keys into an array and sorts them as strings. The value of the first
            ' sorted key becomes srtDate and the value of the last becomes endDate.
            Dim sKeys() As String = Nothing
            ReDim sKeys(datesList.Keys.Count - 1)
            datesList.Keys.CopyTo(sKeys, 0)
            System.Array.Sort(sKeys)
            srtDate = datesList.Item(sKeys(0))
            endDate = datesList.Item(sKeys(sKeys.Length - 1))

            If Not IsConnectionAvailable() Then
                Exit Sub
            Else

                Dim serialno As Int32 = Val(DgvOrgList.Rows(0).Cells("SerialNumber").Value)
                Dim Captchacode As String = ""

                ' ChTemp under the start-up folder is deleted with its contents and recreated.
                ' Each captcha fetch therefore starts with an empty folder.
                If IO.Directory.Exists(Application.StartupPath & "\ChTemp") Then
                    IO.Directory.Delete(Application.StartupPath & "\ChTemp", True)
                    IO.Directory.CreateDirectory(Application.StartupPath & "\ChTemp")
                Else
                    IO.Directory.CreateDirectory(Application.StartupPath & "\ChTemp")
                End If
                Dim verFrm As New FrmVerifyNsdl
                Dim thd As New frmGetCaptcha(Me.Name, "", "", 0)
                thd.PnlCaptcha.Visible = True

                ' GetCaptcha returns a path string. The literal "4.0" is treated as the sign of an
                ' outdated framework or browser, and an empty result is reported as a timeout.
                thd.captchacodepath = verFrm.GetCaptcha()

                If Convert.ToString(thd.captchacodepath) = "4.0" Then

                    ShowMessage(".Net framework is older than required or Internet Explorer need to update. " & vbCrLf & "Please update .net 4.5 or update latest version of internet explorer on this machine.", MessageBoxButtons.OK, QUAMEFEN.sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    thd.Dispose()
                    verFrm.Dispose()
                    Exit Sub

                End If
                If Not (String.IsNullOrEmpty(thd.captchacodepath)) Then
                    thd.ShowDialog(Me)

                    ' The typed code is read from frmGetCaptcha's shared captchacode once the
                    ' modal dialog closes. An empty code posts nothing.
                    Captchacode = frmGetCaptcha.captchacode

                    If Not String.IsNullOrEmpty(Captchacode) Then

                        If Captchacode.Length > 0 Then
                            Dim BSRcode As String = ""
                            BSRcode = DgvOrgList.Rows(0).Cells("Date of Deposit").Value
                            Dim cht_no As Object = DgvOrgList.Rows(0).Cells("Challan No").Value
                            ' Assumes a dd/MM/yyyy short date: the first two characters give the
                            ' day and the last four the year. The month is rebuilt from CDate and
                            ' zero-padded, so month 7 becomes "07".
                            Dim dpDate As Object = Convert.ToString(Strings.Left(srtDate, 2))
                            Dim dpMonth As Object = Convert.ToString(IIf(Convert.ToString(Month(CDate(srtDate))).Length < 2, "0" & Convert.ToString(Month(CDate(srtDate))), Convert.ToString(Month(CDate(srtDate)))))
                            Dim dpYear As Object = Convert.ToString(Strings.Right(srtDate, 4))

                            Dim TAN As Object = Trim(gCurrentTaNNo)
                            Dim bsrcode1 As Object = Trim(DgvOrgList.Rows(0).Cells("BSR Code").Value)
                            Dim ChallanAmount As Object = Convert.ToString(Val(DgvOrgList.Rows(0).Cells("TotalAmount").Value))
                            Dim captchaValue As Object = Convert.ToString(Captchacode)
                            ' Two forms of the start date: srtChallanDate is ddMMyy and
                            ' RS_Recived_DATE is yyyyMMdd.
                            Dim srtChallanDate As String = dpDate.ToString() & dpMonth.ToString() & dpYear.ToString().Substring(2, 2)
                            Dim RS_Recived_DATE As String = dpYear.ToString() & dpMonth.ToString() & dpDate.ToString()
                            Dim RS_MINOR_CD As Object = DgvOrgList.Rows(0).Cells("Book Entry").Value

                            ' The end day, month and year are cut from characters 0-1, 3-4 and 6-9
                            ' of the last date, on the same dd/MM/yyyy layout. Only row 0 supplies
                            ' the BSR code, challan number, book entry and amount. GetChallan
                            ' overwrites these per matched row and starts with empty major head
                            ' and payment mode.
                            GetChallan(TAN, dpDate, dpMonth, dpYear, datesList.Item(sKeys(sKeys.Length - 1)).Substring(0, 2), datesList.Item(sKeys(sKeys.Length - 1)).Substring(3, 2), endDate.Substring(6, 4), captchaValue, bsrcode1, srtChallanDate, cht_no, RS_Recived_DATE, "", RS_MINOR_CD, "", ChallanAmount)

                        End If
                    End If
                    thd.Dispose()
                    verFrm.Dispose()
                Else
                    ShowMessage("The operation has timed out, Please try again after sometime.", MessageBoxButtons.OK, QUAMEFEN.sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    thd.Dispose()

                    verFrm.Dispose()
                    Exit Sub
                End If

            End If
        End If

    End Sub


    ''' <summary>
    ''' Sends two posts to the TanSearch address: a TAN search over the date range, then a
    ''' confirmation of the grid challans it matched. The parsed results then drive status updates.
    ''' </summary>
    Private Function GetChallan(ByVal TAN_NO As String, ByVal fromDay As String, ByVal fromMonth As String, ByVal fromYear As String, ByVal toDay As String, ByVal toMonth As String, ByVal toYear As String, ByVal CaptchaCode As String, ByVal BsrCode As String, ByVal RS_Challan_DATE As String, ByVal RS_Challan_SQ_NO As String, ByVal RS_Recived_DATE As String, ByVal RS_MAJOR_CD As String, ByVal RS_MINOR_CD As String, ByVal RS_PAY_MODE As String, ByVal ChallanAmount As String)

        ' The form fields are filled by position, and the captcha text goes in HID_IMG_TXT. The
        ' HIDDEN_* date fields and the repeated appUser field are sent as fixed literals.
        Dim objPostData As String = String.Format("TAN_NO={0}&TAN_FROM_DT_DD={1}&TAN_FROM_DT_MM={2}&TAN_FROM_DT_YY={3}&TAN_TO_DT_DD={4}&TAN_TO_DT_MM={5}&TAN_TO_DT_YY={6}&HID_IMG_TXT={7}&HIDDEN_TAN_FROM_DT_DD=01&HIDDEN_TAN_FROM_DT_MM=04&HIDDEN_TAN_TO_DT_DD=31&HIDDEN_TAN_TO_DT_MM=03&HIDDEN_TAN_TO_DT_YY=&submit=View+Challan+details&appUser=T&appUser=T", TAN_NO, fromDay, fromMonth, fromYear, toDay, toMonth, toYear, CaptchaCode)
        Dim blnFlagCorrectionRecord As Boolean = False
        ' Uses the cookies FrmVerifyNsdl stored when it fetched the captcha, so both posts go out
        ' under the same cookie values.
        strPCookies = FrmVerifyNsdl.strPCookies

        Dim req As HttpWebRequest
        Dim response As HttpWebResponse
        Dim responseString As String

        Dim recordCount As Integer = 2

        ' These ServicePointManager settings apply to the whole process. They force TLS 1.2 and
        ' clear any custom certificate callback, leaving default certificate checking for every
        ' later request.
        System.Net.ServicePointManager.Expect100Continue = True
        Dim tSSecurityProtocolType As SecurityProtocolType
        tSSecurityProtocolType = SecurityProtocolType.Tls12
        System.Net.ServicePointManager.SecurityProtocol = tSSecurityProtocolType
        ServicePointManager.ServerCertificateValidationCallback = Nothing

        req = WebRequest.Create(FrmVerifyNsdl.OltasUrl & "TanSearch")

        req.Method = "POST"

        req.ContentType = "application/x-www-form-urlencoded"
        ' The Cookie header is written by hand from column 1 of strPCookies, in the order captch,
        ' JSESSIONID, TRACKIT, tin.tin_cookie.
        req.Headers.Add(String.Format("Cookie: captch = {0}; JSESSIONID = {1}; TRACKIT = {2}; tin.tin_cookie = {3}", strPCookies(0, 1), strPCookies(1, 1), strPCookies(2, 1), strPCookies(3, 1)))
        req.Referer = FrmVerifyNsdl.OltasUrl & "TanSearch?firstTime=yes&submit=+++++TAN+Based+View++++++"

        ' The body is written as UTF-8 before GetResponse is called, as HttpWebRequest requires
        ' for a POST.
        Using stream = req.GetRequestStream()
            Dim bytes = System.Text.Encoding.UTF8.GetBytes(objPostData)
            stream.Write(bytes, 0, bytes.Length)
        End Using

        'Send your request and parse out the response
        responseString = String.Empty

        ' Any exception from this point on, including failed database updates, is caught and
        ' shown to the user. The function returns "" in every case.
        Try


            response = DirectCast(req.GetResponse(), HttpWebResponse)
            Using sr As New System.IO.StreamReader(response.GetResponseStream())
                responseString = sr.ReadToEnd()

            End Using


            ' Table index 2 of the parsed page holds the results. From how it is read: column 1 is
            ' the BSR code, 2 the deposit date, 3 the challan serial, 5 the major head, 7 the
            ' payment mode, and, after confirmation, 8 the status text.
            Dim ds As DataSet = ConvertHTMLToDataList(responseString, False)
            Dim NO_OF_ROWS As Integer = 0
            If Not ds Is Nothing Then
                If ds.Tables.Count > 0 Then
                    Dim sb As New StringBuilder()

                    Dim RS_NO As String = ""
                    Dim RS_BSR_CD As Object = ""
                    Dim RS_CHALLAN_NO As Object = ""
                    Dim ChallanIdExist As Boolean = False

                    Dim recordCounter As Integer = 0
                    ' BsrCode and ChallanAmount are reused as per-row working values, so they
                    ' start empty.
                    BsrCode = ""
                    ChallanAmount = ""

                    Dim challanid As String = ""
                    Dim dtchallans As New DataTable
                    dtchallans = ds.Tables(2)
                    ' recordCounter counts every result row, including skipped ones. Rows whose
                    ' BSR column is empty add nothing to the confirmation body.
                    For Each dr As DataRow In ds.Tables(2).Rows
                        recordCounter = recordCounter + 1
                        ChallanIdExist = False
                        Dim dtpdeposite As String = ""
                        Dim dtChallanDepositeDate As String = ""
                        If Not String.IsNullOrEmpty(dr(1).ToString()) Then
                            ' The site's date is normalised by getFormatedDate to ddMMyy, the same
                            ' form used for the grid date in the comparison below.
                            dtChallanDepositeDate = getFormatedDate(dr(2))

                            ' Loads each grid row into the working variables and stops at the
                            ' first match. Without a match, the variables are left holding the
                            ' last grid row's values.
                            For jj As Int16 = 0 To DgvOrgList.Rows.Count - 1
                                challanid = DgvOrgList.Rows(jj).Cells("Challanid").Value

                                RS_NO = DgvOrgList.Rows(jj).Cells("Challan No").Value
                                RS_Challan_SQ_NO = RS_NO
                                dtpdeposite = DgvOrgList.Rows(jj).Cells("Date Of Deposit").Value
                                dtpdeposite = getFormatedDate(dtpdeposite)
                                RS_Challan_DATE = dtpdeposite

                                RS_BSR_CD = DgvOrgList.Rows(jj).Cells("Book Entry").Value
                                RS_CHALLAN_NO = Trim(gCurrentTaNNo)
                                BsrCode = Trim(DgvOrgList.Rows(jj).Cells("BSR Code").Value)
                                ChallanAmount = Convert.ToString(Val(DgvOrgList.Rows(jj).Cells("TotalAmount").Value))
                                Dim depDay As Object = Convert.ToString(Strings.Left(DgvOrgList.Rows(jj).Cells("Date Of Deposit").Value, 2))
                                Dim depMonth As Object = IIf(Convert.ToString(Month(CDate(DgvOrgList.Rows(jj).Cells("Date Of Deposit").Value))).Length < 2, "0" & Convert.ToString(Month(CDate(DgvOrgList.Rows(jj).Cells("Date Of Deposit").Value))), Convert.ToString(Month(CDate(DgvOrgList.Rows(jj).Cells("Date Of Deposit").Value))))
                                Dim depYear As Object = Convert.ToString(Strings.Right(DgvOrgList.Rows(jj).Cells("Date Of Deposit").Value, 4))
                                RS_Recived_DATE = depYear.ToString() & depMonth.ToString() & depDay.ToString()

                                ' Builds the filter date as d-M-yyyy without leading zeros, so day
                                ' "05" and month "07" become "5-7-". When no result row has this
                                ' challan number and date, the grid challan is set to status 2
                                ' straight away. This can repeat for each result row.
                                Dim foundRows() As DataRow = dtchallans.Select("[column 4]='" & RS_NO & "' And [column 3]='" & CInt(depDay) & "-" & CInt(depMonth) & "-" & CInt(depYear) & "'")
                                If foundRows.Length = 0 Then
                                    ClsDLDataManager.executequery("Update HeadEntryTaxDeposit2013 Set challan_status_indic=2 where challanID='" & Replace(challanid, "'", "''") & "' and orgid='" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "' and FinYear = " & gCurrentFinyear & " ", True)
                                End If

                                ' A match needs equal BSR text, equal deposit dates in ddMMyy, and
                                ' equal challan numbers as Int64, so "00123" equals "123". A
                                ' non-numeric value throws, and the outer Catch handles it.
                                If dr(1).ToString = BsrCode.ToString() And Convert.ToInt64(dr(3).ToString) = Convert.ToInt64(RS_NO.ToString()) And dtChallanDepositeDate = dtpdeposite Then
                                    ChallanIdExist = True
                                    Exit For

                                End If

                            Next
                            If ChallanIdExist = True Then
                                If dr(1).ToString = BsrCode.ToString() And Convert.ToInt64(dr(3).ToString) = Convert.ToInt64(RS_NO.ToString()) And dtChallanDepositeDate = dtpdeposite Then
                                    ' Keeps the trimmed text before the first "-": "0020 - X"
                                    ' yields "0020".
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

                                    ' The Book Entry value arrives as Boolean text: "False" maps
                                    ' to 200 and "True" to 400, and any other text passes through
                                    ' unchanged.
                                    RS_MINOR_CD = Convert.ToString(RS_BSR_CD)
                                    If RS_MINOR_CD = "False" Then
                                        RS_MINOR_CD = 200
                                    ElseIf RS_MINOR_CD = "True" Then
                                        RS_MINOR_CD = 400
                                    End If
                                End If

                            Else
                                ' A result row with no grid match gets an empty amount, which
                                ' keeps it out of the confirmation body.
                                RS_NO = dr(3).ToString()
                                RS_BSR_CD = ""
                                BsrCode = dr(1).ToString()
                                ChallanAmount = ""

                            End If


                            ' Matched rows are numbered from 1, and every field name carries that
                            ' number. The second match, for example, adds
                            ' "RS_NO_2=2&RS_BSR_CD_2=...&". Val removes leading zeros from the
                            ' serial.
                            If ChallanAmount <> "" Then
                                NO_OF_ROWS = NO_OF_ROWS + 1
                                sb.Append(String.Format("RS_NO_{0}={0}&RS_BSR_CD_{0}={1}&RS_CHALLAN_DATE_{0}={2}&RS_CHALLAN_SQ_NO_{0}={3}&RS_RECEIVED_DATE_{0}={4}&RS_MAJOR_CD_{0}={5}&RS_MINOR_CD_{0}={6}&RS_PAY_MODE_{0}={7}&RS_CHK_{0}={0}&RS_AMT_{0}={8}&", NO_OF_ROWS, BsrCode, RS_Challan_DATE, Val(RS_Challan_SQ_NO), RS_Recived_DATE, RS_MAJOR_CD, RS_MINOR_CD, RS_PAY_MODE, ChallanAmount))

                            End If
                        End If

                    Next

                    ' The loop counts every row, so this is true whenever it finishes. The
                    ' confirmation is then posted even when NO_OF_ROWS is 0.
                    If recordCounter = ds.Tables(2).Rows.Count Then
                        ' Adds the row count and the search parameters, repeating TAN_NO, after
                        ' the per-row fields.
                        sb.Append(String.Format("NO_OF_ROWS={0}&FLAG=&TAN_NO={1}&TS_DT_YY=&AMT_CORR=&MORE_QUERY=Y&RECORD_FOUND=&STATUS_RESULT=&TAN_CORR=&submit=Confirm+Amount&appUser=T&NoCapScr=InvalidCapScr&TAN_NO={1}&TAN_FROM_DT_DD={2}&TAN_FROM_DT_MM={3}&TAN_FROM_DT_YY={4}&TAN_TO_DT_DD={5}&TAN_TO_DT_MM={6}&TAN_TO_DT_YY={7}", NO_OF_ROWS, TAN_NO, fromDay, fromMonth, fromYear, toDay, toMonth, toYear))

                        ServicePointManager.Expect100Continue = True
                        Dim tSSecurityProtocolType1 As SecurityProtocolType
                        tSSecurityProtocolType1 = SecurityProtocolType.Tls12
                        System.Net.ServicePointManager.SecurityProtocol = tSSecurityProtocolType1
                        ServicePointManager.ServerCertificateValidationCallback = Nothing

                        'Create an instance of the request object
                        Dim ConfirmAmountreq = DirectCast(WebRequest.Create(FrmVerifyNsdl.OltasUrl & "TanSearch"), HttpWebRequest)
                        'Set the request to POST
                        ConfirmAmountreq.Method = "POST"
                        'Set the content type
                        ConfirmAmountreq.ContentType = "application/x-www-form-urlencoded"
                        ' The confirmation carries the same cookies and referer as the search, so
                        ' it is sent under the same session cookies.
                        ConfirmAmountreq.Headers.Add(String.Format("Cookie: captch = {0}; JSESSIONID = {1}; TRACKIT = {2}; tin.tin_cookie = {3}", strPCookies(0, 1), strPCookies(1, 1), strPCookies(2, 1), strPCookies(3, 1)))

                        ConfirmAmountreq.Referer = FrmVerifyNsdl.OltasUrl & "TanSearch?firstTime=yes&submit=+++++TAN+Based+View++++++"

                        Using strm = ConfirmAmountreq.GetRequestStream()
                            Dim bt = System.Text.Encoding.UTF8.GetBytes(sb.ToString().TrimEnd("&"c))
                            strm.Write(bt, 0, bt.Length)
                        End Using


                        Dim ConfirmAmountstrResponse As String = String.Empty
                        Dim ConfirmAmountresp = DirectCast(ConfirmAmountreq.GetResponse(), HttpWebResponse)

                        Using objsr As System.IO.StreamReader = New System.IO.StreamReader(ConfirmAmountresp.GetResponseStream())
                            ConfirmAmountstrResponse = objsr.ReadToEnd()

                        End Using


                        ' From here ds holds the confirmation page, parsed with True, and column 8
                        ' of table 2 carries the per-challan status text.
                        ds = ConvertHTMLToDataList(ConfirmAmountstrResponse, True)

                    End If


                    Dim BSR_CODE As String = ""
                    Dim challan As String = ""
                    Dim DATE_OF_DEPOSIT As String = ""
                    Dim CurrentChallanId As String = ""
                    Dim OrgId As String = ""
                    Dim dtOrg As New DataTable
                    ' Result rows are matched against the grid's bound DataTable, not against the
                    ' grid cells.
                    dtOrg = DgvOrgList.DataSource
                    Dim dv1 As New DataView
                    For ii As Long = 0 To ds.Tables(2).Rows.Count - 1
                        CurrentChallanId = ""
                        OrgId = ""
                        BSR_CODE = ds.Tables(2).Rows(ii).Item(1).ToString.Trim()
                        challan = ds.Tables(2).Rows(ii).Item(3).ToString.Trim()
                        ' Re-rendered through CDate(...).ToString(), so the filter literal uses
                        ' the current culture's date format.
                        DATE_OF_DEPOSIT = CDate(ds.Tables(2).Rows(ii).Item(2).ToString.Trim()).ToString()
                        ' The challan number may carry up to four extra leading zeros: "123" also
                        ' finds "0123" through "0000123". BSR code and deposit date must be equal.
                        Dim rowResult() As DataRow = dtOrg.Select("([Challan No] = '" & challan & "' OR [Challan No] = '0" & challan & "' OR [Challan No] = '00" & challan & "' OR [Challan No] = '000" & challan & "' OR [Challan No] = '0000" & challan & "') AND [BSR Code] = '" & BSR_CODE & "' AND [Date of Deposit] = '" & DATE_OF_DEPOSIT & "'")
                        ' Only a single matching grid row is updated. No match or several matches
                        ' leave the database untouched for that result row.
                        If rowResult.Length = 1 Then
                            ' The row's organisation and challan ids, read by name as the screen's other readers do.
                            OrgId = rowResult(0)("OrgID").ToString.Trim
                            CurrentChallanId = rowResult(0)("Challanid").ToString.Trim

                            ' The status text sets the indicator: "Amount Not Matched" gives 0,
                            ' "Amount Matched" gives 1, and "Record Not Found" gives 2.
                            ' String.Contains is case-sensitive, and any other text leaves the
                            ' status as it was.
                            If ds.Tables(2).Rows(ii).Item(8).ToString.Contains("Amount Not Matched") Then

                                ClsDLDataManager.executequery("Update HeadEntryTaxDeposit2013 Set challan_status_indic=0 where challanID='" & Replace(CurrentChallanId, "'", "''") & "' and orgid='" & Replace(OrgId, "'", "''") & "' and FinYear = " & gCurrentFinyear & " ", True)

                            ElseIf ds.Tables(2).Rows(ii).Item(8).ToString.Contains("Amount Matched") Then
                                ClsDLDataManager.executequery("Update HeadEntryTaxDeposit2013 Set challan_status_indic=1 where challanID='" & Replace(CurrentChallanId, "'", "''") & "' and orgid='" & Replace(OrgId, "'", "''") & "' and FinYear = " & gCurrentFinyear & " ", True)

                            ElseIf ds.Tables(2).Rows(ii).Item(8).ToString.Contains("Record Not Found") Then

                                ClsDLDataManager.executequery("Update HeadEntryTaxDeposit2013 Set challan_status_indic=2 where challanID='" & Replace(CurrentChallanId, "'", "''") & "' and orgid='" & Replace(OrgId, "'", "''") & "' and FinYear = " & gCurrentFinyear & " ", True)

                            End If


                        End If
                    Next

                    ' Reloads the challans for the current form code so the grid shows the updated
                    ' indicators.
                    FrmRegular.OpenChallan(gCurrentFormCode)
                Else
                    ' A page with no table: NSDL did not take the captcha code typed.
                    ShowMessage("Invalid captcha code, please try again.", MessageBoxButtons.OK, QUAMEFEN.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If


            End If

        Catch ex As Exception

            blnFlagCorrectionRecord = False
            ' Shows only the exception message. Database updates already made before the failure
            ' stay in place.
            ShowMessage(ex.Message, MessageBoxButtons.OK, QUAMEFEN.sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)

        End Try

        Return ""
    End Function
    ''' <summary>
    ''' Turns "d-M-yyyy", or "d/M/yyyy" when the text contains "/", into ddMMyy. For example
    ''' "5-7-YYYY" becomes "0507" followed by the year's last two digits. Text that matches neither
    ''' pattern leaves the groups empty, and Convert.ToInt16 then throws a FormatException. With no
    ''' As clause, the function returns Object.
    ''' </summary>
    Public Function getFormatedDate(ByVal dtChallan As String)
        Dim pattern As Object = "(?<D>\d{1,2})\-(?<M>\d{1,2})\-(?<Y>\d{4})"

        If dtChallan.Contains("/") Then
            pattern = "(?<D>\d{1,2})\/(?<M>\d{1,2})\/(?<Y>\d{4})"
        End If

        Dim rgx As New Regex(pattern, RegexOptions.IgnoreCase)
        Dim day As String = Convert.ToInt16(rgx.Match(dtChallan).Groups("D").Value).ToString("00").ToString()
        Dim month As String = Convert.ToInt16(rgx.Match(dtChallan).Groups("M").Value).ToString("00").ToString()
        Dim year As String = Strings.Right(rgx.Match(dtChallan).Groups("Y").Value.ToString(), 2)

        Dim challanDate As String = day.ToString() & month.ToString() & year.ToString()
        Return challanDate

    End Function


End Class
