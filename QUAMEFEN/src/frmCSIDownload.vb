' Obtains a challan (.csi) file for the current organisation's TAN, or a previous RRR number, and
' leaves the result in the shared CSIFileName or in RRRNumber for the caller. A From date before
' 01/07/2022 uses direct HTTPS calls: one POST opens a session and gathers cookies, a captcha
' image is fetched with those cookies, and btnok_Click posts the dates and typed captcha and saves
' the reply. Later dates, and the "gettoken" action, start GetCsiApp.exe and let Timer3 or Timer4
' poll until it exits. Results come back through files in the startup folder, and a local .csi
' file can be picked instead.
Option Compare Text
Imports DataAccessLayer
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports Telerik.WinControls.UI
Imports System.Net
Imports System.Web
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Security.Principal
Imports System.Security.Permissions
Public Class frmCSIDownload
    Public Shared strCSI As String = ""
    ''' <summary>
    ''' Organisation TAN, assigned only in btnok_Click's captcha branch; SaveCSIBrowserRequest and
    ''' btnBrowseCsiFile_Click both name the saved file after it, so it is unset until that branch
    ''' has run.
    ''' </summary>
    Dim TANNUM As String
    Public pCookies As CookieContainer
    ''' <summary>
    ''' One row per session cookie of the captcha site, name in column 0 and latest value in column
    ''' 1; DefaultBrowserRequest fills the values by case-insensitive name match and
    ''' SaveCSIBrowserRequest sends all four rows back in this fixed order as a Cookie header.
    ''' </summary>
    Public strPCookies(,) As String = New String(,) {{"captch", ""}, {"JSESSIONID", ""}, {"TRACKIT", ""}, {"tin.tin_cookie", ""}}
    ''' <summary>
    ''' Shared result read after the form closes: path of the saved .csi file, or empty when the
    ''' download failed, was abandoned or produced no file.
    ''' </summary>
    Public Shared CSIFileName As String = ""
    Private Shared IsRevised As Boolean
    ''' <summary>
    ''' Captcha page state: -1 before any navigation, 0 while waiting to show the captcha, 2 after
    ''' SetDataWBControl has submitted, which stops LoadCaptchaWBControlToForm from loading the
    ''' image again.
    ''' </summary>
    Private DocType As Integer = -1
    Private PanNo As String
    Private Fistname, MiddleName, LastName As String
    ''' <summary>
    ''' Cookie jar rebuilt on every DefaultBrowserRequest; it carries the session cookies from the
    ''' first POST into the captcha image request so the image belongs to that same session.
    ''' </summary>
    Private Cookies As CookieContainer
    ''' <summary>
    ''' Today's date without a time part, kept by SetDTPickerdata for capping the To date.
    ''' </summary>
    Dim sMaxDatett As Date
    ''' <summary>
    ''' Dates saved by dtpTocsi_ValueChanged just before it closes the form on a mode switch; Load
    ''' applies them once to the pickers and clears them, so they carry over only into the next
    ''' load.
    ''' </summary>
    Public Shared fromdateReSet As String = ""
    Public Shared todateReSet As String = ""
    ''' <summary>
    ''' Quarter code passed to the constructor and handed to GetCsiParam; only "Q1" to "Q4" change
    ''' the To date there.
    ''' </summary>
    Private sQtrstr As String = ""
    ''' <summary>
    ''' Shared mode flag: True sends the request through GetCsiApp.exe, False through the captcha
    ''' requests. Load and dtpFromCsi_ValueChanged set it from the From date, and btnok_Click,
    ''' Timer1_Tick and dtpTocsi_ValueChanged branch on it.
    ''' </summary>
    Public Shared IsFromValrelixAPI As Boolean = True
    ''' <summary>
    ''' Set by GetCsiParam to the From date's calendar year.
    ''' </summary>
    Friend CurrentFinyearvalue As String = ""
    Dim bloadImg As Boolean = False
    ''' <summary>
    ''' Text read from the file a GetCsiApp run leaves behind; Timer3_Tick treats it as a failure
    ''' when it contains "Error".
    ''' </summary>
    Public IsLoginError As String = ""
    ''' <summary>
    ''' False while Load sets up pickers and panels, so the ValueChanged handlers neither start a
    ''' captcha session nor close the form during construction and setup.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    ''' <summary>
    ''' Holds "gettoken" when the form was opened to fetch an RRR number, otherwise empty; it
    ''' changes validation in btnok_Click and keeps the form open after dispatch.
    ''' </summary>
    Public actionG As String = ""
    ''' <summary>
    ''' Result of the gettoken run: the text of RRRNumber.txt, or empty when Error.txt appeared.
    ''' </summary>
    Public RRRNumber As String = ""
    ''' <summary>
    ''' Passed to DefaultRRRNumberFromAPI: True asks about the current quarter, False about the one
    ''' before it.
    ''' </summary>
    Public IsSameTokenYear As Boolean = False
    Private Sub frmCSIDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        ' Cleared so a number from an earlier load of this instance is not reported again.
        RRRNumber = ""
        KillGetCSIapp()
        Try
            ' Non-empty only when dtpTocsi_ValueChanged closed the form on a mode switch; the
            ' strings are parsed back with CDate under the current culture.
            If fromdateReSet <> "" Then
                dtpFromCsi.Value = CDate(fromdateReSet)
                dtpTocsi.Value = CDate(todateReSet)
                fromdateReSet = ""
                todateReSet = ""
            End If
            ' Keeps the ValueChanged handlers inert while the pickers and panels are set below.
            IsFormLoaded = False
            btnContinue.Enabled = False
            PnlbrowseCsi.Visible = False
            ' The string literal is converted to a Date under the current culture, so the switch
            ' date follows the machine's date format; with a day-first format it is 1 July 2022,
            ' and that date or later goes to GetCsiApp (Panel2), earlier dates to the captcha
            ' panel (Panel1).
            If dtpFromCsi.Value >= "01/07/2022" Then
                IsFromValrelixAPI = True
                Panel1.Visible = False
                Panel2.Visible = True
                Application.DoEvents()
            Else
                IsFromValrelixAPI = False
                Panel1.Visible = True
                Panel2.Visible = False
                Application.DoEvents()
                DeleteCaptcha()
            End If
            If Not IsFromValrelixAPI Then
                ' Only the captcha route needs a web session at load; the GetCsiApp route starts
                ' nothing until OK is clicked.
                DefaultBrowserRequest(IsSameTokenYear)
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
        ' Set only after the mode is fixed, so later picker changes may start a captcha session or
        ' close the form.
        IsFormLoaded = True
    End Sub

    Public Shared Function GETCsiFile(Optional ByVal formname As String = "", Optional ByVal action As String = "",
                                      Optional ByVal Quarter As String = "", Optional ByVal fromyearIndex As Integer = 0) As String
        Dim CsiFileName As String = ""
        Try
            Dim sQuery1 As String
            sQuery1 = ClsDLDataManager.ReturnQueryStr("TAN", My.Settings.gCurrentOrgID, "", "", "", "", False, "")
            Dim tan As String = ClsDLDataManager.GetScalarValue(sQuery1)
        Catch ex As Exception
            ' The exact .NET message for a failed certificate trust check is reported as a wrong
            ' system date; every other exception opens FrmCsiMsg as a modal dialog.
            If ex.Message.ToString() = "The underlying connection was closed: Could not establish trust relationship for the SSL/TLS secure channel." Then
                ShowMessage("CSI file cannot be downloaded for future date/ Kindly check your system date", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Else
                FrmCsiMsg.ShowDialog()
            End If
        End Try
        Return CsiFileName
    End Function

    ''' <summary>
    ''' Detaches the captcha image from PictureBox1 and removes the Temp folder with everything in
    ''' it; any failure, such as a locked file, is ignored so callers carry on.
    ''' </summary>
    Private Sub DeleteCaptcha()
        Try
            Dim pic As Image = PictureBox1.Image
            PictureBox1.Image = Nothing
            If IO.Directory.Exists(Application.StartupPath & "\Temp") Then
                IO.Directory.Delete(Application.StartupPath & "\Temp", True)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the progress bar and wait label and starts Timer1, whose ticks advance the bar and, in
    ''' captcha mode, poll for the captcha page; StopProgress hides both and stops the timer.
    ''' </summary>
    Private Sub StartProgress()
        pg1.Visible = True
        plswait.Visible = True
        pg1.Maximum = 100
        pg1.Minimum = 0
        pg1.Value = 0
        pg1.Style = ProgressBarStyle.Continuous
        Timer1.Enabled = True

        plswait.Visible = True
        Try
            Timer1.Start()
        Catch ex As Exception
            getErrorMsg()
        End Try
        ' Lets the bar and label paint before the caller goes on to blocking work.
        Application.DoEvents()
        Me.Refresh()
    End Sub
    Private Sub StopProgress()
        pg1.Visible = False
        plswait.Visible = False
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Validates inputs in a fixed order, each failure showing a message and returning early, then
    ''' stores remembered credentials and starts one of three actions: the RRR lookup, the captcha
    ''' POST, or the GetCsiApp run.
    ''' </summary>
    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        ' In gettoken mode the date pickers are hidden, so only user ID and password are checked;
        ' the form is hidden while the message shows and then brought back so focus can go to the
        ' empty box.
        If actionG = "gettoken" Then
            If txtUserId.Text = "" Then
                Me.Hide()
                ShowMessage("Please enter required details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Me.Show()
                txtUserId.Focus()
                Exit Sub
            End If
            If txtPwd.Text = "" Then
                Me.Hide()
                ShowMessage("Please enter required details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Me.Show()
                txtPwd.Focus()
                Exit Sub
            End If
        End If
        If gCurrentFinyear >= 2023 Then
            StartProgress()
        End If

        ' A To date later than now is refused in every mode.
        If dtpTocsi.Value > Date.Now Then
            Me.Hide()
            ShowMessage("Invalid value entered for To date. To Date should be equal of less than current date", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Me.Show()
            Exit Sub
        End If
        If Not IsFromValrelixAPI Then
            ' Captcha mode only: To must not be before the stored CsiToDate setting and From must
            ' not be after To; the GetCsiApp route skips both checks.
            If dtpTocsi.Value < My.Settings.CsiToDate Then
                Me.Hide()
                ShowMessage("Invalid value entered for To date. To date should not be less than CSI to date.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Me.Show()
                Exit Sub
            End If

            If dtpFromCsi.Value > dtpTocsi.Value Then
                Me.Hide()
                ShowMessage("Invalid value entered for From Date. From Date should be less than To Date", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Me.Show()
                Exit Sub
            End If
        End If
        ' DayOfYear in DateDiff counts whole days; for example 01/04/2022 to 31/03/2024 gives 730
        ' and passes, while 01/04/2022 to 01/04/2024 gives 731 because of 29 February 2024 and is
        ' refused.
        Dim dDays As Integer = DateDiff(DateInterval.DayOfYear, dtpFromCsi.Value, dtpTocsi.Value)
        If dDays > 730 Then
            Me.Hide()
            ShowMessage("Period selected should be within 24 months", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Me.Show()
            Exit Sub
        End If
        ' Each route needs its own input: the captcha text, or TAN and mobile number for OTP
        ' login, or user ID and password.
        If Not IsFromValrelixAPI Then
            If txtcaptcha.Text = "" Then
                ShowMessage("Please enter Captcha code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Else
            If rdbMobile.Checked Then
                If txtMobileNo.Text.Trim = "" Or txtTANMobile.Text.Trim = "" Then
                    ShowMessage("Please enter required details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
            Else
                If txtUserId.Text.Trim = "" Or txtPwd.Text.Trim = "" Then
                    ShowMessage("Please enter required details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
            End If
        End If
        ' Credentials are written back only when the remember flag is already stored as "True";
        ' they are encoded with EncryptStringCSI and decoded again by the constructor.
        Dim SQLrem As String = ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIRemember", "GET", "")

        If SQLrem = "True" Then
            ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIUserName", "SET", EncryptStringCSI(txtUserId.Text.Trim))
            ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIPassword", "SET", EncryptStringCSI(txtPwd.Text.Trim))
        End If
        ' Cleared so Timer3_Tick judges only the output of the run started below.
        IsLoginError = ""
        If actionG = "gettoken" Then
            DefaultRRRNumberFromAPI(IsSameTokenYear)
        Else
            If Not IsFromValrelixAPI Then
                Dim sQuery1 As String
                sQuery1 = ClsDLDataManager.ReturnQueryStr("TAN", My.Settings.gCurrentOrgID, "", "", "", "", False, "")
                TANNUM = ClsDLDataManager.GetScalarValue(sQuery1)

                ' Fills fromDD, FromMonth, ToDD, ToMonth and ToYear and sets gCurrentFinyear to
                ' the From year, all of which the request body below uses.
                GetCsiParam(sQtrstr)

                ' Body fields by placeholder: 0 TAN, 1 to 3 From day, month and year (the year
                ' taken from gCurrentFinyear), 4 to 6 To day, month and year, 7 to 11 the hidden
                ' copies with the hidden From day fixed at "01", and 12 the typed captcha.
                Dim httppath As String = String.Format("TAN_NO={0}&TAN_FROM_DT_DD={1}&TAN_FROM_DT_MM={2}&TAN_FROM_DT_YY={3}&TAN_TO_DT_DD={4}&TAN_TO_DT_MM={5}&TAN_TO_DT_YY={6}&HID_IMG_TXT={12}&HIDDEN_TAN_FROM_DT_DD={7}&HIDDEN_TAN_FROM_DT_MM={8}&HIDDEN_TAN_TO_DT_DD={9}&HIDDEN_TAN_TO_DT_MM={10}&HIDDEN_TAN_TO_DT_YY={11}&appUser=T&submit=Download+Challan+file&appUser=T", TANNUM,
                                           fromDD, FromMonth, CType(gCurrentFinyear, String), ToDD, ToMonth, CType(ToYear, String), "01", FromMonth, ToDD, ToMonth, CType(ToYear, String), txtcaptcha.Text)

                Application.DoEvents()
                ' Posts with the session cookies gathered by DefaultBrowserRequest; the saved path
                ' is also left in CSIFileName for the caller.
                SaveCSIBrowserRequest(httppath)
            Else
                ' Starts GetCsiApp and, when it launches, enables Timer3, which then decides when
                ' the form closes.
                DefaultBrowserRequestFromValrelixAPI()
            End If
        End If
        btnok.Visible = False
        Application.DoEvents()
        ' If Timer3 is running, GetCsiApp is still working and Timer3_Tick closes the form later;
        ' otherwise the form closes now. In gettoken mode the form stays open for Timer4_Tick.
        If Timer3.Enabled = False Then
            If actionG = "gettoken" Then
            Else
                Me.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Encodes text for storage: UTF-8 bytes to Base64, wrapped in a fixed 7-character prefix and
    ''' 7-character suffix, so "ab" becomes prefix + "YWI=" + suffix. Returns "" on any exception.
    ''' </summary>
    Public Function EncryptStringCSI(ByVal XMLFilePath As String) As String
        Try

            Dim str As String = XMLFilePath
            Dim encdata As Byte() = New [Byte](str.Length) {}
            encdata = Encoding.UTF8.GetBytes(str)
            Dim encodedStr As String = Convert.ToBase64String(encdata)
            XMLFilePath = "G$H01L2" & encodedStr & "X#45YR0"
            Return XMLFilePath
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Reverses EncryptStringCSI: drops the first and last 7 characters and decodes the rest as
    ''' Base64, then UTF-8. For an 18-character stored value, Substring(7, 4) keeps the Base64
    ''' middle. Input shorter than 14 characters or with invalid Base64 throws inside and yields "".
    ''' </summary>
    Public Function DecryptStringCSI(ByVal XMLFilePath As String) As String
        Try

            Dim str As String = XMLFilePath
            str = str.Substring(7, str.Length() - 14)
            Dim encoder As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()
            Dim utf8decode As System.Text.Decoder = encoder.GetDecoder()
            Dim todecodebyte As Byte() = Convert.FromBase64String(str)
            ' Counting characters first sizes the output array exactly for the decoder.
            Dim charCount As Integer = utf8decode.GetCharCount(todecodebyte, 0, todecodebyte.Length)
            Dim decodechar As Char() = New Char(charCount - 1) {}
            utf8decode.GetChars(todecodebyte, 0, todecodebyte.Length, decodechar, 0)
            Dim result As String = New String(decodechar)
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Advances the bar by 2 per tick and wraps to 0 at Maximum, so with Maximum 100 it cycles
    ''' every 50 ticks and with 200 every 100; in captcha mode each tick also checks whether the
    ''' captcha page is ready. Exceptions are swallowed so one bad tick does not stop the timer.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            If pg1.Value = pg1.Maximum Then
                pg1.Value = 0
            Else
                pg1.Value = pg1.Value + 2
            End If
            If Not IsFromValrelixAPI Then
                LoadCaptchaWBControlToForm()
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtcaptcha_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcaptcha.KeyPress
        ' Enter (character code 13) in the captcha box submits as if OK were clicked.
        If Asc(e.KeyChar) = 13 Then
            Call btnok_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Splits the picker dates into the zero-padded strings the download request needs and, for a
    ''' known quarter, may cap the To date at 31 March two years after the From year when the From
    ''' date is more than 730 days back. It also overwrites the global gCurrentFinyear with the From
    ''' date's calendar year.
    ''' </summary>
    Public Sub GetCsiParam(Optional ByVal Quarter As String = "")
        Application.DoEvents()
        ' Dates here are built as day/month/year strings and parsed by CDate, which follows the
        ' current culture.
        Dim CurrentDate As String = Now().Date.Day
        Dim CurrentMonth As String = Now().Date.Month
        Dim CurrentYear As String = Now().Date.Year
        Dim sMaxDate As Date = CDate(CurrentDate + "/" & CurrentMonth + "/" & CurrentYear)
        ' IIf pads one-digit values: day 5 becomes "05", while day 12 stays 12.
        fromDD = IIf(dtpFromCsi.Value.Day.ToString.Length > 1, dtpFromCsi.Value.Day, "0" + dtpFromCsi.Value.Day.ToString)
        FromMonth = IIf(dtpFromCsi.Value.Month.ToString.Length > 1, dtpFromCsi.Value.Month, "0" + dtpFromCsi.Value.Month.ToString)
        FromYear = dtpFromCsi.Value.Year.ToString
        gCurrentFinyear = FromYear
        ' Clamps today's day to 28 in February unless gCurrentFinyear is a leap year, so the same
        ' day and month can be formed in the From year below; today 29/02/2024 with a From date in
        ' 2023 gives 28.
        While Convert.ToInt16(CurrentDate) > 28 And (CurrentMonth = "02" Or CurrentMonth = "2")
            If DateTime.IsLeapYear(gCurrentFinyear) Then
                Exit While
            End If
            CurrentDate = CStr(Convert.ToInt16(CurrentDate) - 1)
        End While
        Dim UpperDate As Date
        ' UpperDate is today's day and month moved into the From year; CsiDate is today.
        UpperDate = CDate(CurrentDate + "/" & CurrentMonth + "/" & gCurrentFinyear)
        Dim CsiDate As Date
        CsiDate = CDate(CurrentDate + "/" & CurrentMonth + "/" & CurrentYear)
        Dim FromDateSelected As Date
        FromDateSelected = CDate(fromDD + "/" & FromMonth + "/" & FromYear)
        CurrentFinyearvalue = FromYear
        Dim dDiff As Integer = DateDiff(DateInterval.Year, UpperDate, CsiDate)
        If dDiff >= 2 Then
            CurrentYear = dtpFromCsi.Value.Year + 2
        End If
        ' Days from the chosen From date to today, the count the quarter cases compare with 730.
        Dim dDays As Integer = DateDiff(DateInterval.DayOfYear, FromDateSelected, CsiDate)
        ' Each case tests whether today is past that quarter's end in gCurrentFinyear (Q1 30 June,
        ' Q2 30 September, Q3 31 December, Q4 31 March of the next year). If so and more than 730
        ' days have passed, To becomes 31/03 of From year + 2; otherwise the To picker is used.
        ' Example: From 01/04/2021, today 15/06/2023, Q1: 805 days, so To is 31/03/2023. Any other
        ' quarter value leaves the To fields untouched.
        Select Case Quarter
            Case "Q4"
                If sMaxDate > CDate("31/03/" & gCurrentFinyear + 1) Then
                    If dDays > 730 Then
                        ToDD = "31"
                        ToMonth = "03"
                        ToYear = gCurrentFinyear + 2
                    Else
                        ToDD = IIf(dtpTocsi.Value.Day.ToString.Length > 1, dtpTocsi.Value.Day, "0" + dtpTocsi.Value.Day.ToString)
                        ToMonth = IIf(dtpTocsi.Value.Month.ToString.Length > 1, dtpTocsi.Value.Month, "0" + dtpTocsi.Value.Month.ToString)
                        ToYear = dtpTocsi.Value.Year
                    End If

                Else
                    ToDD = IIf(dtpTocsi.Value.Day.ToString.Length > 1, dtpTocsi.Value.Day, "0" + dtpTocsi.Value.Day.ToString)
                    ToMonth = IIf(dtpTocsi.Value.Month.ToString.Length > 1, dtpTocsi.Value.Month, "0" + dtpTocsi.Value.Month.ToString)
                    ToYear = dtpTocsi.Value.Year
                End If
            Case "Q1"
                If sMaxDate > CDate("30/06/" & gCurrentFinyear) Then
                    If dDays > 730 Then
                        ToDD = "31"
                        ToMonth = "03"
                        ToYear = gCurrentFinyear + 2
                    Else
                        ToDD = IIf(dtpTocsi.Value.Day.ToString.Length > 1, dtpTocsi.Value.Day, "0" + dtpTocsi.Value.Day.ToString)
                        ToMonth = IIf(dtpTocsi.Value.Month.ToString.Length > 1, dtpTocsi.Value.Month, "0" + dtpTocsi.Value.Month.ToString)
                        ToYear = dtpTocsi.Value.Year
                    End If

                Else
                    ToDD = IIf(dtpTocsi.Value.Day.ToString.Length > 1, dtpTocsi.Value.Day, "0" + dtpTocsi.Value.Day.ToString)
                    ToMonth = IIf(dtpTocsi.Value.Month.ToString.Length > 1, dtpTocsi.Value.Month, "0" + dtpTocsi.Value.Month.ToString)
                    ToYear = dtpTocsi.Value.Year
                End If
            Case "Q2"
                If sMaxDate > CDate("30/09/" & gCurrentFinyear) Then
                    If dDays > 730 Then
                        ToDD = "31"
                        ToMonth = "03"
                        ToYear = gCurrentFinyear + 2
                    Else
                        ToDD = IIf(dtpTocsi.Value.Day.ToString.Length > 1, dtpTocsi.Value.Day, "0" + dtpTocsi.Value.Day.ToString)
                        ToMonth = IIf(dtpTocsi.Value.Month.ToString.Length > 1, dtpTocsi.Value.Month, "0" + dtpTocsi.Value.Month.ToString)
                        ToYear = dtpTocsi.Value.Year
                    End If

                Else
                    ToDD = IIf(dtpTocsi.Value.Day.ToString.Length > 1, dtpTocsi.Value.Day, "0" + dtpTocsi.Value.Day.ToString)
                    ToMonth = IIf(dtpTocsi.Value.Month.ToString.Length > 1, dtpTocsi.Value.Month, "0" + dtpTocsi.Value.Month.ToString)
                    ToYear = dtpTocsi.Value.Year
                End If
            Case "Q3"
                If sMaxDate > CDate("31/12/" & gCurrentFinyear) Then
                    If dDays > 730 Then
                        ToDD = "31"
                        ToMonth = "03"
                        ToYear = gCurrentFinyear + 2
                    Else
                        ToDD = IIf(dtpTocsi.Value.Day.ToString.Length > 1, dtpTocsi.Value.Day, "0" + dtpTocsi.Value.Day.ToString)
                        ToMonth = IIf(dtpTocsi.Value.Month.ToString.Length > 1, dtpTocsi.Value.Month, "0" + dtpTocsi.Value.Month.ToString)
                        ToYear = dtpTocsi.Value.Year
                    End If

                Else
                    ToDD = IIf(dtpTocsi.Value.Day.ToString.Length > 1, dtpTocsi.Value.Day, "0" + dtpTocsi.Value.Day.ToString)
                    ToMonth = IIf(dtpTocsi.Value.Month.ToString.Length > 1, dtpTocsi.Value.Month, "0" + dtpTocsi.Value.Month.ToString)
                    ToYear = dtpTocsi.Value.Year
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Puts the From picker on the first day of gCurrentQuarter's quarter in financial year
    ''' gCurrentFinyear (1: 1 April, 2: 1 July, 3: 1 October, 4: 1 January of the next year,
    ''' anything else 1 April) and picks the earlier of today and the CsiToDate setting for To.
    ''' Setting the pickers fires their ValueChanged handlers while IsFormLoaded is still False.
    ''' </summary>
    Private Sub SetDTPickerdata()

        Dim CurrentDate As String = Now().Date.Day
        Dim CurrentMonth As String = Now().Date.Month
        Dim CurrentYear As String = Now().Date.Year
        sMaxDatett = CDate(CurrentDate + "/" & CurrentMonth + "/" & CurrentYear)
        Select Case gCurrentQuarter
            Case 1
                dtpFromCsi.Value = CDate("01/04/" & gCurrentFinyear)
                If sMaxDatett > My.Settings.CsiToDate Then
                    dtpTocsi.Value = My.Settings.CsiToDate
                Else
                    dtpTocsi.Value = sMaxDatett
                End If
            Case 2
                dtpFromCsi.Value = CDate("01/07/" & gCurrentFinyear)
                If sMaxDatett > My.Settings.CsiToDate Then
                    dtpTocsi.Value = My.Settings.CsiToDate
                Else
                    dtpTocsi.Value = sMaxDatett
                End If
            Case 3
                dtpFromCsi.Value = CDate("01/10/" & gCurrentFinyear)
                If sMaxDatett > My.Settings.CsiToDate Then
                    dtpTocsi.Value = My.Settings.CsiToDate
                Else
                    dtpTocsi.Value = sMaxDatett
                End If
            Case 4
                dtpFromCsi.Value = CDate("01/01/" & gCurrentFinyear + 1)
                If sMaxDatett > My.Settings.CsiToDate Then
                    dtpTocsi.Value = My.Settings.CsiToDate
                Else
                    dtpTocsi.Value = sMaxDatett
                End If
            Case Else
                dtpFromCsi.Value = CDate("01/04/" & gCurrentFinyear)
                If sMaxDatett > My.Settings.CsiToDate Then
                    dtpTocsi.Value = My.Settings.CsiToDate
                Else
                    dtpTocsi.Value = sMaxDatett
                End If
        End Select
        ' This last assignment leaves the To picker at the current date and time whatever the
        ' quarter branch chose.
        dtpTocsi.Value = Date.Now

    End Sub

    ''' <summary>
    ''' Opens the site's start page in the WB browser control; WB_DocumentCompleted then clicks
    ''' through to the TAN search page, and DocType 0 lets Timer1 pick up its captcha.
    ''' </summary>
    Private Sub DefaultWBControl()
        WB.Navigate("https://tin.tin.nsdl.com/oltas/index.html")
        StartProgress()
        DocType = 0
    End Sub

    ''' <summary>
    ''' Drives the embedded browser one page at a time: on the start page it clicks the submit
    ''' button labelled TAN Based View, and when the TAN search page arrives it resets DocType and
    ''' the captcha box and starts Timer1 so LoadCaptchaWBControlToForm shows the new image. Errors
    ''' are ignored.
    ''' </summary>
    Private Sub WB_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WB.DocumentCompleted
        Try
            ' A not-found page stops the polling timer so no captcha is looked for.
            If WB.DocumentTitle.Contains("404 Not Found") Then
                Timer1.Enabled = False

            End If
            If e.Url.ToString = "https://tin.tin.nsdl.com/oltas/index.html" Then
                For Each anch As HtmlElement In WB.Document.All.GetElementsByName("submit")
                    If anch.GetAttribute("Value").Trim = "TAN Based View" Then
                        anch.InvokeMember("click")
                        Exit For
                    End If

                Next
            ElseIf e.Url.ToString = "https://tin.tin.nsdl.com/oltas/servlet/TanSearch" Then
                DocType = 0
                txtcaptcha.Text = ""
                Timer1.Start()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Called from Timer1: once the browser has finished loading and DocType is 0, it shows the
    ''' captcha of the TAN search page; a browser that was never initialised instead triggers the
    ''' direct-request captcha session.
    ''' </summary>
    Private Sub LoadCaptchaWBControlToForm()
        Try
            If DocType = 0 And WB.ReadyState = WebBrowserReadyState.Complete Then
                PnlCaptcha.BringToFront()
                Application.DoEvents()
                If WB.Document.Url.ToString = "https://tin.tin.nsdl.com/oltas/servlet/TanSearch" Then
                    LoadImgWBControl(WB.Document)
                End If
            ElseIf WB.ReadyState = WebBrowserReadyState.Uninitialized Then
                DefaultBrowserRequest(IsSameTokenYear)
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Fills the TAN, both dates and the captcha into the loaded search page's fields by element
    ''' id, raising their change events so page scripts see the values, then clicks the Download
    ''' Challan file button. DocType 2 afterwards stops Timer1 from treating the page as awaiting a
    ''' captcha.
    ''' </summary>
    Private Sub SetDataWBControl()

        Try
            Application.DoEvents()
            Dim curEle As HtmlElement = WB.Document.GetElementById("TAN_NO")
            curEle.SetAttribute("value", TANNUM)
            curEle.RaiseEvent("onchange")
            curEle.InnerText = TANNUM

            Dim eFromDD As HtmlElement = WB.Document.GetElementById("TAN_FROM_DT_DD")
            eFromDD.SetAttribute("Value", fromDD)
            eFromDD.RaiseEvent("onchange")
            eFromDD.RaiseEvent("onClick")


            Dim eFromMM As HtmlElement = WB.Document.GetElementById("TAN_FROM_DT_MM")
            eFromMM.SetAttribute("Value", FromMonth)
            eFromMM.RaiseEvent("onchange")
            eFromMM.RaiseEvent("onClick")

            Dim eFromYY As HtmlElement = WB.Document.GetElementById("TAN_FROM_DT_YY")
            eFromYY.SetAttribute("Value", FromYear)
            eFromYY.RaiseEvent("onchange")
            eFromYY.RaiseEvent("onClick")

            Dim eToDD As HtmlElement = WB.Document.GetElementById("TAN_TO_DT_DD")
            eToDD.SetAttribute("Value", ToDD)
            eToDD.RaiseEvent("onchange")
            eToDD.RaiseEvent("onClick")

            Dim eToMM As HtmlElement = WB.Document.GetElementById("TAN_TO_DT_MM")
            eToMM.SetAttribute("Value", ToMonth)
            eToMM.RaiseEvent("onchange")
            eToMM.RaiseEvent("onClick")

            Dim eToYY As HtmlElement = WB.Document.GetElementById("TAN_TO_DT_YY")
            eToYY.SetAttribute("Value", ToYear)
            eToYY.RaiseEvent("onchange")
            eToYY.RaiseEvent("onClick")

            Dim eCaptcha As HtmlElement = WB.Document.GetElementById("HID_IMG_TXT1")
            eCaptcha.SetAttribute("value", txtcaptcha.Text.Trim)
            eCaptcha.RaiseEvent("onchange")
            eCaptcha.InnerText = txtcaptcha.Text.Trim
            Application.DoEvents()

            For Each anch As HtmlElement In WB.Document.All.GetElementsByName("submit")
                If anch.GetAttribute("Value").Trim = "Download Challan file" Then
                    anch.InvokeMember("click")
                    Exit For
                End If
            Next
            Application.DoEvents()
            Threading.Thread.Sleep(1000)
            DocType = 2
        Catch ex As Exception
            getErrorMsg()
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user supply a .csi file from disk: the chosen file is read as text and written
    ''' again as UTF-8 to the startup folder under TANNUM's name, and that copy's path becomes
    ''' CSIFileName. Continue is enabled only after a file has been taken.
    ''' </summary>
    Private Sub btnBrowseCsiFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseCsiFile.Click
        Dim inputString As String = String.Empty
        Dim OpenFD As New OpenFileDialog()
        OpenFD.Filter = "Csi Files(*.csi)|*.csi"
        If OpenFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' IndexOf is -1 when ".csi" appears nowhere in the path (case ignored), so such picks
            ' are refused; a match anywhere in the path, not only as the extension, is accepted.
            If OpenFD.FileName.IndexOf(".csi", StringComparison.OrdinalIgnoreCase) < 1 Then
                btnBrowseCsiFile.Enabled = True
                btnContinue.Enabled = False
                If OpenFD.FileName = "" Then
                    Exit Sub
                Else
                    ShowMessage("Wrong file selected, Please select Correct file with .csi extension", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
            Else
                Dim filepath As String = OpenFD.FileName.ToString
                txtBrowseCsiFile.Text = filepath
                ' The copy is text decoded and re-encoded as UTF-8, not a byte-for-byte copy.
                Using sr As StreamReader = New StreamReader(filepath)
                    inputString = sr.ReadToEnd()
                    Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(inputString)
                    Dim ms As MemoryStream = New MemoryStream(data)
                    ' TANNUM is assigned only in btnok_Click's captcha branch, so the copy's name
                    ' depends on that branch having run.
                    CSIFileName = String.Format("{0}\{1}.csi", Application.StartupPath.ToString(), TANNUM)
                    Dim fs As FileStream = New FileStream(CSIFileName, FileMode.Create, FileAccess.Write)
                    ms.WriteTo(fs)
                    fs.Close()
                    ms.Close()
                End Using
            End If
            CSIFileName = CSIFileName
            If txtBrowseCsiFile.Text.Trim.Length > 0 Then
                btnBrowseCsiFile.Enabled = False
                btnContinue.Enabled = True
            End If
        End If
    End Sub
    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        ' Closing leaves the CSIFileName set by the browse step for the caller.
        Me.Close()
    End Sub
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' Clears the chosen path and re-enables browsing; CSIFileName and the copied file are left
        ' as they were.
        txtBrowseCsiFile.Text = ""
        btnBrowseCsiFile.Enabled = True
        btnContinue.Enabled = False
    End Sub

    ''' <summary>
    ''' Starts a fresh captcha session with direct HTTPS calls: a POST to the TAN search servlet
    ''' opens the session, its cookies are kept in Cookies and strPCookies, and a second request
    ''' with those cookies fetches the captcha image, which is saved in Temp and shown in
    ''' PictureBox1. Any failure shows a message, clears CSIFileName and closes the form; with no
    ''' connection the form stays open.
    ''' </summary>
    Private Sub DefaultBrowserRequest(Optional ByVal IsSameTokenYear As Boolean = False)
        DeleteCaptcha()
        ' Temp is emptied by deleting and recreating it, so only this session's image is kept
        ' there.
        If IO.Directory.Exists(Application.StartupPath & "\Temp") Then
            IO.Directory.Delete(Application.StartupPath & "\Temp", True)
            IO.Directory.CreateDirectory(Application.StartupPath & "\Temp")
        Else
            IO.Directory.CreateDirectory(Application.StartupPath & "\Temp")
        End If
        If IsConnectionAvailable() Then
            Try
                pCookies = New CookieContainer
                ' These ServicePointManager settings are process-wide and apply to every later
                ' request in the application, not only this form's.
                ServicePointManager.Expect100Continue = True
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf AcceptAllCertifications)
                Dim pRequest As HttpWebRequest = HttpWebRequest.Create("https://tin.tin.nsdl.com/oltas/servlet/TanSearch?firstTime=yes&submit=+++++TAN+Based+View++++++")
                pRequest.Method = "POST"
                pRequest.Referer = "https://tin.tin.nsdl.com/oltas/index.html"
                ' The first request starts with an empty jar so the session begins without old
                ' cookies.
                pRequest.CookieContainer = New CookieContainer
                Dim pResponse As HttpWebResponse = pRequest.GetResponse()
                pResponse.Close()
                Cookies = New CookieContainer
                ' Each cookie goes into Cookies for the next request, and the four known names are
                ' also copied into strPCookies for SaveCSIBrowserRequest's header.
                For Each item As Cookie In pResponse.Cookies
                    Cookies.Add(item)
                    For i As Integer = 0 To 3
                        If strPCookies(i, 0).ToString.ToLower = item.Name.ToLower Then
                            strPCookies(i, 1) = item.Value
                            Exit For
                        End If
                    Next
                Next
                ServicePointManager.Expect100Continue = True
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf AcceptAllCertifications)
                pRequest = HttpWebRequest.Create("https://tin.tin.nsdl.com/oltas/servlet/CaptchaServicetansearch?rand=0.21658415133741138")
                pRequest.ContentType = "application/x-www-form-urlencoded"
                pRequest.CookieContainer = New CookieContainer
                ' Reusing the same jar sends the session cookies, tying this image to the session
                ' the later POST uses.
                pRequest.CookieContainer = Cookies
                pResponse = pRequest.GetResponse()
                ' The image response may set or renew cookies, so the table is updated again.
                For Each item As Cookie In pResponse.Cookies
                    Cookies.Add(item)
                    For i As Integer = 0 To 3
                        If strPCookies(i, 0).ToString.ToLower = item.Name.ToLower Then
                            strPCookies(i, 1) = item.Value
                            Exit For
                        End If
                    Next
                Next

                Dim responseStream As Stream = pResponse.GetResponseStream()
                Dim webImage As Image = Image.FromStream(responseStream)
                ' Saved to Temp and reopened through a FileStream; the new Bitmap copy lets the
                ' stream be closed while the picture box keeps its image.
                webImage.Save(Application.StartupPath.ToString & "\Temp\CreateCaptcha.png")
                responseStream.Close()
                pResponse.Close()
                Dim fs As New FileStream(Application.StartupPath + "\Temp\CreateCaptcha.png", FileMode.Open, FileAccess.Read)
                Using tmpImage As Image = Image.FromStream(fs)
                    PictureBox1.Image = New Bitmap(tmpImage)
                End Using
                fs.Close()
                PnlCaptcha.Visible = True
                StopProgress()
            Catch ex As Exception
                ShowMessage(".Net framework is older than required or Internet Explorer need to update. " & vbCrLf & "Please update .net 4.5 or update latest version of internet explorer on this machine.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                CSIFileName = ""
                Me.Close()
            End Try
        Else
            ShowMessage("Internet connection is required to download .CSI file.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CSIFileName = ""
        End If
    End Sub
    ''' <summary>
    ''' Replaces the text of &lt;id&gt;.csi in the startup folder with the given value, the id being
    ''' the TAN typed for mobile login or otherwise the user ID, the same choice Timer3_Tick makes;
    ''' btnSubmitOTP_Click writes the typed OTP this way and RadLabel9_Click writes ResendOTP.
    ''' </summary>
    Public Sub WriteOptionsToCSIFile(ByVal ReqestOption As String)
        Dim PanNumber As String = txtUserId.Text.ToString
        If rdbMobile.Checked Then
            PanNumber = txtTANMobile.Text.Trim
        End If

        If IO.File.Exists(Application.StartupPath.ToString & "\" & PanNumber & ".csi") Then
            IO.File.Delete(Application.StartupPath.ToString & "\" & PanNumber & ".csi")
        End If
        IO.File.WriteAllText(Application.StartupPath.ToString & "\" & PanNumber & ".csi", ReqestOption)

    End Sub
    ''' <summary>
    ''' Prepares a value for wrapping in double quotes on a Windows command line: backslashes before
    ''' a quote are doubled and the quote is escaped, and trailing backslashes are doubled so they
    ''' do not escape the closing quote. For example a\"b becomes a\\\"b and pass\ becomes pass\\;
    ''' Nothing becomes "".
    ''' </summary>
    Private Shared Function EscapeArgument(ByVal value As String) As String
        If value Is Nothing Then Return ""
        value = Regex.Replace(value, "(\\*)""", "$1$1\""")
        Return Regex.Replace(value, "(\\+)$", "$1$1")
    End Function
    ''' <summary>
    ''' Launches GetCsiApp.exe to fetch the file: running GetCsiApp and chromedriver processes are
    ''' ended, Temp is recreated, and login details and dates are passed as quoted arguments. After
    ''' launch Timer1 animates the bar and Timer3 waits for the process to end; in mobile mode the
    ''' panel switches to OTP entry. If GetCsiApp.exe is missing nothing starts and Timer3 stays
    ''' off, so btnok_Click closes the form straight away.
    ''' </summary>
    Private Sub DefaultBrowserRequestFromValrelixAPI()

        Dim MyProcesses() As System.Diagnostics.Process
        Dim MyProcess As System.Diagnostics.Process

        ' Ending earlier runs first means Timer3's process check only sees the run started below.
        MyProcesses = System.Diagnostics.Process.GetProcessesByName("GetCsiApp")
        For Each MyProcess In MyProcesses
            If UCase(MyProcess.ProcessName) = UCase("GetCsiApp") Then
                MyProcess.Kill()
            End If
        Next

        MyProcesses = System.Diagnostics.Process.GetProcessesByName("chromedriver")
        For Each MyProcess In MyProcesses
            If UCase(MyProcess.ProcessName) = UCase("chromedriver") Then
                MyProcess.Kill()
            End If
        Next
        IsLoginError = ""
        DeleteCaptcha()
        If IO.Directory.Exists(Application.StartupPath & "\Temp") Then
            IO.Directory.Delete(Application.StartupPath & "\Temp", True)
            IO.Directory.CreateDirectory(Application.StartupPath & "\Temp")
        Else
            IO.Directory.CreateDirectory(Application.StartupPath & "\Temp")
        End If
        KillGetCSIapp()
        If IsConnectionAvailable() Then
            Try
                Dim csiParam As New getCsiParam
                If IsConnectionAvailable() Then
                    ' Doubles the bar range so each pass takes 100 ticks at Timer1's step of 2.
                    pg1.Maximum = 200
                    If IO.File.Exists(Application.StartupPath & "\GetCsiApp.exe") Then
                        Dim info As New ProcessStartInfo()
                        info.FileName = Application.StartupPath & "\GetCsiApp.exe"
                        If rdbMobile.Checked Then
                            csiParam.pan = txtTANMobile.Text.Trim
                            csiParam.pwd = txtMobileNo.Text.Trim
                            csiParam.fromdate = dtpFromCsi.Text.Trim
                            csiParam.todate = dtpTocsi.Text.Trim
                            ' Argument order: request type, TAN, mobile number, From, To, a
                            ' literal 0 marking mobile login, and gCurrentFinyear. The dates are
                            ' the pickers' display text, so their format follows the pickers.
                            info.Arguments = """" & My.Settings.RequestType & """ """ & EscapeArgument(csiParam.pan) & """ """ & EscapeArgument(csiParam.pwd) & """ """ & csiParam.fromdate & """ """ & csiParam.todate & """ 0 """ & Convert.ToString(gCurrentFinyear) & """"
                        Else
                            csiParam.pan = txtUserId.Text.Trim
                            csiParam.pwd = txtPwd.Text.Trim
                            csiParam.fromdate = dtpFromCsi.Text.Trim
                            csiParam.todate = dtpTocsi.Text.Trim
                            ' Same order as the mobile case, with user ID and password and the
                            ' flag true for password login.
                            info.Arguments = """" & My.Settings.RequestType & """ """ & EscapeArgument(csiParam.pan) & """ """ & EscapeArgument(csiParam.pwd) & """ """ & csiParam.fromdate & """ """ & csiParam.todate & """ true """ & Convert.ToString(gCurrentFinyear) & """"
                        End If
                        Dim MyProcess1 As Process = Process.Start(info)
                        pg1.Value = 0
                        Timer1.Enabled = True
                        ' Blocks the UI thread for ten seconds before the OTP controls appear.
                        Threading.Thread.Sleep(10000)
                        ' Reshapes the mobile panel for OTP entry: the TAN box is hidden, the
                        ' mobile box moves up and is cleared, and the resend link and Submit OTP
                        ' button appear.
                        If rdbMobile.Checked Then
                            RadLabel7.Visible = False
                            txtTANMobile.Visible = False
                            RadLabel8.Location = New Point(0, 9)
                            txtMobileNo.Location = New Point(142, 6)
                            txtMobileNo.Text = ""
                            RadLabel8.Text = "Mobile OTP*"
                            RadLabel9.Visible = True
                            btnSubmitOTP.Visible = True
                            Application.DoEvents()
                        End If
                        ' From here Timer3_Tick owns the outcome: it closes the form or reports an
                        ' error once GetCsiApp exits.
                        Timer3.Enabled = True
                    End If
                End If
            Catch ex As Exception
                ' Only a timeout shows its own text; other exceptions show the generic framework
                ' message, and both clear CSIFileName and close.
                If ex.Message.ToString() = "The operation has timed out" Then
                    ShowMessage(ex.Message.ToString(), MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Else
                    ShowMessage(".Net framework Is older than required Or Internet Explorer need to update. " & vbCrLf & "Please update .net 4.5 Or update latest version of internet explorer on this machine.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If

                CSIFileName = ""
                Me.Close()
            End Try
        Else
            ShowMessage("Internet connection Is required to download .CSI file.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CSIFileName = ""
        End If
    End Sub
    ''' <summary>
    ''' Posts the prepared form body to the TAN search servlet with the captcha session's cookies
    ''' and writes the whole reply to &lt;TAN&gt;.csi in the startup folder. Returns that path, also
    ''' stored in CSIFileName, or "" with a message when any step fails.
    ''' </summary>
    Public Function SaveCSIBrowserRequest(ByVal httppath As String) As String

        CSIFileName = ""
        ServicePointManager.Expect100Continue = True
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf AcceptAllCertifications)
        Dim pRequest As HttpWebRequest = HttpWebRequest.Create("https://tin.tin.nsdl.com/oltas/servlet/TanSearch")
        pRequest.Method = "POST"
        pRequest.ContentType = "application/x-www-form-urlencoded"
        ' Cookies go as one raw header built from strPCookies in fixed row order, so that table's
        ' rows must stay in the order of the names written here.
        pRequest.Headers.Add(String.Format("Cookie: captch = {0}; JSESSIONID = {1}; TRACKIT = {2}; tin.tin_cookie = {3}", _
                                            strPCookies(0, 1), strPCookies(1, 1), strPCookies(2, 1), strPCookies(3, 1)))
        ' The referer is the same session-opening address DefaultBrowserRequest posts to.
        pRequest.Referer = "https://tin.tin.nsdl.com/oltas/servlet/TanSearch?firstTime=yes&submit=+++++TAN+Based+View++++++"
        Try
        Using requestStream As Stream = pRequest.GetRequestStream()
            Dim Data As Byte() = System.Text.Encoding.UTF8.GetBytes(httppath)
            requestStream.Write(Data, 0, Data.Length)
        End Using
        Dim BrowseResult As String = String.Empty

            Dim pResponse As HttpWebResponse = pRequest.GetResponse()
            'Webresponse reading
            Using streamReader3 As StreamReader = New StreamReader(pResponse.GetResponseStream())
                BrowseResult = streamReader3.ReadToEnd()
                ' The reply is read as text and written back as UTF-8 bytes.
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(BrowseResult)
                Dim ms As MemoryStream = New MemoryStream(data)
                CSIFileName = String.Format("{0}\{1}.csi", Application.StartupPath.ToString(), TANNUM)
                Dim fs As FileStream = New FileStream(CSIFileName, FileMode.Create, FileAccess.Write)
                ms.WriteTo(fs)
                fs.Close()
                ms.Close()
            End Using
        Catch ex As Exception
            ' Every failure, network or file, shows this same date message.
            ShowMessage("CSI file cannot be downloaded for future date/ Kindly check your system date", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CSIFileName = ""
        End Try
        Return CSIFileName

    End Function

    Private Sub dtpFromCsi_ValueChanged(sender As Object, e As EventArgs) Handles dtpFromCsi.ValueChanged
        ' Keeps the mode in step with the From date: 01/07/2022 or later selects GetCsiApp,
        ' earlier selects the captcha route, with the same culture-dependent comparison as Load.
        If dtpFromCsi.Value >= "01/07/2022" Then
            IsFromValrelixAPI = True
            Panel1.Visible = False
            Panel2.Visible = True
            Application.DoEvents()
        Else
            ' A From date moved before 01/07/2022 after load starts the captcha session, as Load
            ' does; this handler runs before dtpTocsi_ValueChanged, which then sees no change.
            Dim blnStartCaptcha As Boolean = IsFormLoaded And IsFromValrelixAPI
            IsFromValrelixAPI = False
            Panel1.Visible = True
            Panel2.Visible = False
            Application.DoEvents()
            If blnStartCaptcha Then DefaultBrowserRequest(IsSameTokenYear)
        End If
    End Sub

    ''' <summary>
    ''' After load, closes the form when the From date's side of 01/07/2022 disagrees with
    ''' IsFromValrelixAPI, saving both dates as strings in the shared reset fields for Load to
    ''' restore.
    ''' </summary>
    Private Sub dtpTocsi_ValueChanged(sender As Object, e As EventArgs) Handles dtpTocsi.ValueChanged, dtpFromCsi.ValueChanged
        If IsFormLoaded Then
            Dim IsChange As Boolean = False
            If (dtpFromCsi.Value >= "01/07/2022" And Not IsFromValrelixAPI) Then
                IsChange = True
            ElseIf (dtpFromCsi.Value < "01/07/2022" And IsFromValrelixAPI) Then
                IsChange = True
            End If
            If IsChange Then
                fromdateReSet = dtpFromCsi.Value
                todateReSet = dtpTocsi.Value
                Me.Close()
            End If
        End If
    End Sub
    Private Sub rdbMobile_CheckedChanged(sender As Object, e As EventArgs) Handles rdbMobile.CheckedChanged
        ' Lays out the mobile-login panel in its number-entry state: TAN and mobile boxes visible,
        ' OTP button and resend link hidden, and the remember box hidden since only user ID and
        ' password are stored.
        If rdbMobile.Checked Then
            btnSubmitOTP.Visible = False
            RadLabel8.Location = New Point(0, 36)
            txtMobileNo.Location = New Point(142, 34)
            RadLabel8.Text = "Mobile Num for OTP*"
            RadLabel7.Visible = True
            txtTANMobile.Visible = True
            RadLabel8.Visible = True
            txtMobileNo.Visible = True
            pnlUserIDPwd.Visible = False
            RadLabel9.Visible = False
            chkRemb.Visible = False
            pnlMobile.Visible = True
            pnlMobile.BringToFront()

        End If
        Application.DoEvents()
    End Sub
    Private Sub rdbUserPwd_CheckedChanged(sender As Object, e As EventArgs) Handles rdbUserPwd.CheckedChanged
        ' Shows the user ID and password panel together with the remember box.
        If rdbUserPwd.Checked Then
            pnlMobile.Visible = False
            pnlUserIDPwd.Visible = True
            chkRemb.Visible = True
            pnlUserIDPwd.BringToFront()
        End If
        Application.DoEvents()
    End Sub
    Private Sub RadLabel9_Click(sender As Object, e As EventArgs) Handles RadLabel9.Click
        ' Asks for a new OTP by writing ResendOTP to the <id>.csi file, then reopens the mobile
        ' box for the next code.
        WriteOptionsToCSIFile("ResendOTP")

        txtMobileNo.Text = ""
        RadLabel8.Visible = True
        txtMobileNo.Visible = True
        Application.DoEvents()
    End Sub
    Private Sub btnSubmitOTP_Click(sender As Object, e As EventArgs) Handles btnSubmitOTP.Click
        ' Writes the typed OTP to the <id>.csi file and hides the entry controls until a resend is
        ' asked for.
        WriteOptionsToCSIFile(txtMobileNo.Text.Trim)
        txtMobileNo.Text = ""
        txtMobileNo.Visible = False
        RadLabel8.Visible = False
        btnSubmitOTP.Visible = False
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Polls the GetCsiApp run. Error.txt in the startup folder stops the timers and shows its
    ''' text; once no GetCsiApp process remains, the file named by TreatmentOfCsiFiles is read, and
    ''' text containing "Error" is shown and CSIFileName cleared, while anything else closes the
    ''' form with CSIFileName set.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick

        ' The process list is taken before Error.txt is checked, so both branches may run in the
        ' same tick.
        Dim pProcess() As Process = System.Diagnostics.Process.GetProcessesByName("GetCsiApp")
        If System.IO.File.Exists(Application.StartupPath & "\Error.txt") Then
            StopProgress()
            Dim Result = System.IO.File.ReadAllText(Application.StartupPath & "\Error.txt").ToString()
            Timer1.Enabled = False
            Timer2.Enabled = False
            Timer3.Enabled = False
            MsgBox(Result, MsgBoxStyle.Information, sProdName)

        End If
        ' No GetCsiApp process left means the run has ended, whether it succeeded or not.
        If pProcess.Length <= 0 Then
            Timer1.Enabled = False
            Timer2.Enabled = False
            Timer3.Enabled = False
            Dim PanSt As String = txtUserId.Text.ToString()
            If rdbMobile.Checked Then
                PanSt = txtTANMobile.Text.Trim
            End If
            CSIFileName = TreatmentOfCsiFiles(PanSt)
            ' An empty name leaves IsLoginError as cleared at launch, so the form then closes with
            ' CSIFileName empty.
            If Not CSIFileName = "" Then
                IsLoginError = System.IO.File.ReadAllText(CSIFileName)
            End If

            ' String.Contains is case-sensitive and not affected by Option Compare, so only the
            ' exact word Error marks a failure; the form then stays open for another try.
            If IsLoginError.Contains("Error") Then
                MsgBox(IsLoginError, MsgBoxStyle.Information, sProdName)
                CSIFileName = ""
                IsLoginError = ""
            Else
                Timer1.Enabled = False
                Timer2.Enabled = False
                Timer3.Enabled = False
                Me.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Accepts a server certificate only when there are no SSL policy errors, the same outcome as
    ''' default validation.
    ''' </summary>
    Private Function AcceptAllCertifications(ByVal sender As Object, ByVal certification As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors As SslPolicyErrors) As Boolean
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function
    ''' <summary>
    ''' Builds the form for download or, with action "gettoken", for the RRR lookup with date and
    ''' login-type controls hidden. It composites the window, presets the dates, puts the
    ''' organisation's TAN in both ID boxes, and replaces them with the decoded stored user ID and
    ''' password when the remember flag is "True"; any exception leaves the fields as they are.
    ''' </summary>
    Public Sub New(Optional ByVal formname As String = "", Optional ByVal action As String = "",
                   Optional ByVal Quarter As String = "", Optional ByVal fromyearIndex As Integer = 0)
        ' This call is required by the designer.
        InitializeComponent()
        txtTANMobile.Text = ""
        txtMobileNo.Text = ""
        txtUserId.Text = ""
        txtPwd.Text = ""
        If action = "gettoken" Then
            actionG = action
            Me.Text = "Get Previous RRR Number"
            RadLabel1.Visible = False
            RadLabel2.Visible = False
            dtpFromCsi.Visible = False
            dtpTocsi.Visible = False
            rdbUserPwd.Visible = False
            rdbMobile.Visible = False
        End If
        ' WS_EX_COMPOSITED makes Windows paint the form and its children double-buffered, which
        ' reduces flicker while panels are switched.
        Dim Value As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        Value = Value Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, Value)
        ' Add any initialization after the InitializeComponent() call.
        sQtrstr = Quarter
        Try
            Dim sQuery1 As String

            sQuery1 = ClsDLDataManager.ReturnQueryStr("TAN", My.Settings.gCurrentOrgID, "", "", "", "", False, "")
            Dim tan As String = ClsDLDataManager.GetScalarValue(sQuery1)
            SetDTPickerdata()
            txtUserId.Text = tan
            txtTANMobile.Text = tan
            Dim SQLrem As String = ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIRemember", "GET", "")

            If SQLrem = "True" Then
                txtUserId.Text = DecryptStringCSI(ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIUserName", "GET", ""))
                txtPwd.Text = DecryptStringCSI(ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIPassword", "GET", ""))
                ' Ticking the box fires chkRemb_CheckedChanged, which stores the flag again.
                chkRemb.Checked = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the remember flag as 1 or 0 whenever the box changes; unticking also wipes the stored
    ''' user name and password, while ticking stores nothing until btnok_Click.
    ''' </summary>
    Private Sub chkRemb_CheckedChanged(sender As Object, e As EventArgs) Handles chkRemb.CheckedChanged
        ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIRemember", "SET", IIf(chkRemb.Checked, 1, 0))

        If chkRemb.Checked = False Then
            ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIUserName", "SET", "")
            ClsDLDataManager.CSIDetails(My.Settings.gCurrentOrgID, "CSIPassword", "SET", "")
        End If
    End Sub

    ''' <summary>
    ''' Polls the gettoken run of GetCsiApp: Error.txt stops the timers and shows Unable to fetch
    ''' details; once the process is gone and RRRNumber.txt exists, its text becomes RRRNumber and
    ''' the form closes. If the process ends without that file, the timers stop and the form stays
    ''' open.
    ''' </summary>
    Private Sub Timer4_Tick(sender As Object, e As EventArgs) Handles Timer4.Tick
        Dim pProcess() As Process = System.Diagnostics.Process.GetProcessesByName("GetCsiApp")
        If System.IO.File.Exists(Application.StartupPath & "\Error.txt") Then
            StopProgress()
            Dim Result = System.IO.File.ReadAllText(Application.StartupPath & "\Error.txt").ToString()
            Timer1.Enabled = False
            Timer2.Enabled = False
            Timer3.Enabled = False
            Timer4.Enabled = False
            lblUnableToFetch.Text = "Unable to fetch details"
            RRRNumber = ""
            lblUnableToFetch.Visible = True
            Application.DoEvents()
        End If
        If pProcess.Length <= 0 Then
            Timer1.Enabled = False
            Timer2.Enabled = False
            Timer3.Enabled = False
            Timer4.Enabled = False
            If System.IO.File.Exists(Application.StartupPath & "\RRRNumber.txt") Then
                Timer1.Enabled = False
                Timer2.Enabled = False
                Timer3.Enabled = False
                Timer4.Enabled = False
                StopProgress()
                RRRNumber = System.IO.File.ReadAllText(Application.StartupPath & "\RRRNumber.txt").ToString()
                Me.Close()
            End If
        End If
    End Sub

    Private Sub frmCSIDownload_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Stops every timer so no tick touches the form or starts work while it closes.
        Timer1.Stop()
        Timer1.Enabled = False
        Timer2.Enabled = False
        Timer3.Enabled = False
        Timer4.Enabled = False

    End Sub
    ''' <summary>
    ''' Runs GetCsiApp in gettoken mode for the RRR number: it ends earlier GetCsiApp and
    ''' chromedriver processes and recreates Temp like the download route, works out the year and
    ''' quarter to ask about, passes them with the credentials, form code and the ORIGNALrrr and
    ''' PREVIOUSrrr globals as quoted arguments, then leaves Timer4 to collect the result.
    ''' </summary>
    Private Sub DefaultRRRNumberFromAPI(Optional ByVal IsSameTokenYear As Boolean = False)
        Dim MyProcesses() As System.Diagnostics.Process
        Dim MyProcess As System.Diagnostics.Process
        MyProcesses = System.Diagnostics.Process.GetProcessesByName("GetCsiApp")
        For Each MyProcess In MyProcesses
            If UCase(MyProcess.ProcessName) = UCase("GetCsiApp") Then
                MyProcess.Kill()
            End If
        Next

        MyProcesses = System.Diagnostics.Process.GetProcessesByName("chromedriver")
        For Each MyProcess In MyProcesses
            If UCase(MyProcess.ProcessName) = UCase("chromedriver") Then
                MyProcess.Kill()
            End If
        Next
        IsLoginError = ""
        DeleteCaptcha()
        If IO.Directory.Exists(Application.StartupPath & "\Temp") Then
            IO.Directory.Delete(Application.StartupPath & "\Temp", True)
            IO.Directory.CreateDirectory(Application.StartupPath & "\Temp")
        Else
            IO.Directory.CreateDirectory(Application.StartupPath & "\Temp")
        End If
        KillGetCSIapp()
        If IsConnectionAvailable() Then
            Try
                Dim csiParam As New getCsiParam
                If IsConnectionAvailable() Then
                    pg1.Maximum = 200
                    If IO.File.Exists(Application.StartupPath & "\GetCsiApp.exe") Then
                        Dim info As New ProcessStartInfo()
                        info.FileName = Application.StartupPath & "\GetCsiApp.exe"

                        Dim _uploadparam As New uploadFvuParam
                        Dim YYYY As Integer = gCurrentFinyear
                        Dim QQQ As Integer = gCurrentQuarter

                        ' Without the same-year flag the previous quarter is asked for: financial
                        ' year 2024 quarter 1 becomes 2023 quarter 4, and quarter 3 becomes
                        ' quarter 2 of 2024. With the flag the current quarter is used.
                        If IsSameTokenYear = False Then
                            If gCurrentQuarter = 1 Then
                                YYYY = gCurrentFinyear - 1
                                QQQ = 4
                            Else
                                QQQ = gCurrentQuarter - 1
                            End If
                        Else
                            QQQ = gCurrentQuarter
                        End If
                        _uploadparam.UserId = txtUserId.Text.Trim
                        _uploadparam.Pwd = txtPwd.Text.Trim
                        _uploadparam.FormCode = gCurrentFormCode
                        _uploadparam.FinancialYear = YYYY
                        _uploadparam.Quarter = QQQ

                        _uploadparam.fileUrl = ""
                        _uploadparam.ReturnType = "R"
                        _uploadparam.UploadArgument = "gettoken"
                        _uploadparam.OriginalRRR = ORIGNALrrr
                        _uploadparam.PreviousRRR = PREVIOUSrrr
                        ' Argument order: request type, user ID, password, form code, year,
                        ' quarter, return type R, empty file URL, original RRR, previous RRR and
                        ' gettoken; only user ID and password go through EscapeArgument.
                        Dim UploadArgument = """" & My.Settings.RequestType & """ """ & EscapeArgument(_uploadparam.UserId) & """ """ &
                                             EscapeArgument(_uploadparam.Pwd) & """ """ &
                                             _uploadparam.FormCode & """ """ &
                                             _uploadparam.FinancialYear & """ """ &
                                             _uploadparam.Quarter & """ """ &
                                              _uploadparam.ReturnType & """ """ &
                                             _uploadparam.fileUrl & """ """ &
                                             _uploadparam.OriginalRRR & """ """ &
                                               _uploadparam.PreviousRRR & """ """ & _uploadparam.UploadArgument & """"
                        info.Arguments = UploadArgument.ToString().Trim

                        Dim MyProcess1 As Process = Process.Start(info)
                        pg1.Value = 0
                        Timer1.Enabled = True
                        ' A one-second pause on the UI thread before Timer4 starts polling.
                        Threading.Thread.Sleep(1000)
                        Timer4.Enabled = True
                    End If
                End If
            Catch ex As Exception
                If ex.Message.ToString() = "The operation has timed out" Then
                    ShowMessage(ex.Message.ToString(), MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Else
                    ShowMessage(".Net framework Is older than required Or Internet Explorer need to update. " & vbCrLf & "Please update .net 4.5 Or update latest version of internet explorer on this machine.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If

                CSIFileName = ""
                Me.Close()
            End Try
        Else
            ShowMessage("Internet connection Is required to download .CSI file.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CSIFileName = ""
        End If
    End Sub

    Private Sub btnEye_MouseDown(sender As Object, e As MouseEventArgs) Handles txtPwd.MouseDown
        ' Shows the password in clear while the mouse is pressed in the box; leaving the box masks
        ' it again with X.
        txtPwd.PasswordChar = ""
    End Sub

    Private Sub btnEye_MouseLeave(sender As Object, e As EventArgs) Handles txtPwd.MouseLeave
        txtPwd.PasswordChar = "X"
    End Sub

    ''' <summary>Shows the captcha picture of the TAN search page for the user to type.</summary>
    Private Sub LoadImgWBControl(ByVal doc As HtmlDocument)
        ' Ends the waiting state that began when the captcha page was requested.
        PictureBox1.Image = GetCaptchaImage(doc)
        PnlCaptcha.Visible = True
        StopProgress()
    End Sub

End Class
