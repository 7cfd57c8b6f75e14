' Automates a TDS deductor session on the tdscpc portal inside an embedded browser, and can also
' verify a whole list of PANs against the portal. The caller fills the public fields; navigation
' then starts at the login page. Each DocumentCompleted event is routed by its URL: it fills the
' login fields, picks the page for ReqType, completes and submits that page's form, and closes the
' form once logout succeeds. For PAN verification, FillDGVPan loads deductees from the database
' into the grid. btnPanvarify_Click then types each PAN into the portal form, waits with DoEvents
' loops on Timer1 and PanLoad, and writes the name returned by the portal back to DeducteeMaster.
' Option Compare Text makes every "=" and Select Case string test here case-insensitive, including
' the URL checks, the "24Q" check and the Logout link text.
Option Compare Text

Imports mshtml
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms

Public Class FrmTracesNew

    ''' <summary>
    ''' Decides which page is opened from the portal's landing page: the values 0 to 6 and 9 to 11
    ''' each have a page, and any other value leaves the browser on the landing page.
    ''' </summary>
    Public ReqType As Integer
    Public TanNo As String
    Public UserID As String
    Public Pwd As String
    ''' <summary>
    ''' These challan values and the PAN/amount pairs below are only copied as they are into the
    ''' kyc3form fields, which the code fills but never submits.
    ''' </summary>
    Public TdsAmt As String
    Public BsrCode As String
    Public ChallanNo As String
    Public ChallanDate As String
    Public PrnNo As String

    Public Pan1 As String
    Public Amt1 As String
    Public Pan2 As String
    Public Amt2 As String
    Public Pan3 As String
    Public Amt3 As String

    ''' <summary>
    ''' Only the first four characters of FinYear are used; Qtr must be "Q1" to "Q4" to set a
    ''' quarter; FormType is written into the form-type fields and also picks which deductee types
    ''' FillDGVPan loads.
    ''' </summary>
    Public FinYear As String
    Public Qtr As String
    Public FormType As String
    ''' <summary>
    ''' When True, Shown and DocumentCompleted return at once, so nothing is navigated or filled in.
    ''' </summary>
    Public IsDownload As Boolean
    ''' <summary>
    ''' Shared by all instances; it is set only when the first navigation throws, which lets a
    ''' caller check it after the form closes.
    ''' </summary>
    Public Shared IsFormShownError As Boolean = False

    ''' <summary>
    ''' While False, DgvPanList_CellFormatting shows the saved Flag value in column 6; the verify
    ''' and refresh buttons set it True so that column keeps the values they write.
    ''' </summary>
    Private LoadType As Boolean = False
    ''' <summary>
    ''' Holds the deductee rows bound to DgvPanList; its row count sets the progress bar maximum.
    ''' </summary>
    Public DtPan As New DataTable

    ''' <summary>
    ''' Within this class these are only reset: any irowno that is not above zero puts both back to
    ''' zero at each page load. tOrgidP is the organisation id used to filter every query, with
    ''' single quotes doubled.
    ''' </summary>
    Public iDoctype As Integer
    Public irowno As Integer
    Public tOrgidP As String
    ''' <summary>
    ''' Set True before going back to the panverify page, and cleared by DocumentCompleted once that
    ''' page loads; the verify loop waits on it.
    ''' </summary>
    Dim PanLoad As Boolean = False
    Dim sMsg As String = ""
    ''' <summary>
    ''' The first page navigated to; DocumentCompleted fills credentials only on exactly this URL.
    ''' </summary>
    Public NavigateUrl As String = "https://www.tdscpc.gov.in/app/login.xhtml"
    ''' <summary>
    ''' Calls the Shown handler directly, so navigation starts during construction. At that point
    ''' the caller has not set IsDownload yet, so the login page is always requested here. The real
    ''' Shown event runs the handler again later.
    ''' </summary>
    Public Sub New()
        Try
            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Call FrmTraces_Shown(Nothing, Nothing)
        Catch ex As Exception
            Clslogger.LogInfo(ex.Message.ToString())
        End Try
    End Sub

    Private Sub DefaultValues()

    End Sub

    ''' <summary>
    ''' Any exception from Navigate sets the shared error flag and closes the form, and the
    ''' exception is logged rather than raised.
    ''' </summary>
    Private Sub FrmTraces_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        IsFormShownError = False
        DefaultValues()

        If IsDownload = True Then
            Exit Sub
        End If

        Try
            Wb1.Navigate(NavigateUrl)
        Catch ex As Exception
            Clslogger.LogInfo(ex.Message.ToString())
            IsFormShownError = True
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Saved when the login page loaded without the user id being set, so Timer2 can replay that
    ''' DocumentCompleted.
    ''' </summary>
    Dim SenderEvent As WebBrowserDocumentCompletedEventArgs = Nothing
    ''' <summary>
    ''' Ends the DoEvents wait loops in btnPanvarify_Click; it is set by btnClose and by the Closing
    ''' event.
    ''' </summary>
    Public IsNeedToCloseForm As Boolean = False

    ''' <summary>
    ''' Acts as the page-by-page state machine. Each finished load is compared with known URLs
    ''' (exact match or StartsWith), and the matching branch fills that page's fields through
    ''' SetAttribute("Value") and clicks its button, which triggers the next load. An element that
    ''' cannot be found throws, and the outer Catch only logs it, so the automation simply stops on
    ''' that page.
    ''' </summary>
    Private Sub Wb1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles Wb1.DocumentCompleted

        Try
            Clslogger.LogInfo(e.Url.ToString())
            If IsDownload = True Then
                Exit Sub
            End If

            ' Cleared on every load so that Timer2 replays only a login load that failed most
            ' recently.
            SenderEvent = Nothing

            If Not (irowno > 0) Then
                irowno = 0
                iDoctype = 0
            End If

            ' Login page: fills the user id, password and TAN, but does not submit; the user
            ' completes the login in the browser.
            If e.Url.ToString() = "https://www.tdscpc.gov.in/app/login.xhtml" Then

                Dim userElement As HtmlElement = Wb1.Document.GetElementById("userId")
                If userElement Is Nothing Then
                    Exit Sub
                End If

                userElement.InnerText = UserID

                ' Firing onchange lets the page's own scripts react to the user id as if it had
                ' been typed.
                userElement.RaiseEvent("onchange")

                Dim passElement As HtmlElement = Wb1.Document.GetElementById("psw")
                Try
                    passElement.InnerText = Pwd
                Catch ex As Exception
                End Try

                Dim panElement As HtmlElement = Wb1.Document.GetElementById("tanpan")
                Try
                    panElement.InnerText = TanNo
                Catch ex As Exception

                End Try

                ' If the user id field still has no text, this event is stored and Timer2 replays
                ' the whole handler. Because the replay clears SenderEvent first, it keeps
                ' retrying until the field holds text.
                If userElement.InnerText Is Nothing Then
                    SenderEvent = e
                    Timer2.Enabled = True
                End If
            ElseIf e.Url.ToString() = "https://www.tdscpc.gov.in/app/" Then
                Select Case ReqType
                    Case 0
                        Wb1.Navigate("https://www.tdscpc.gov.in/app/ded/filedownload.xhtml")
                    Case 1
                        Wb1.Navigate("https://www.tdscpc.gov.in/app/ded/nsdlconsofile.xhtml")
                    Case 2
                        Wb1.Navigate("https://www.tdscpc.gov.in/app/ded/download16.xhtml")
                    Case 3
                        Wb1.Navigate("https://www.tdscpc.gov.in/app/ded/download16a.xhtml")
                    Case 4
                        Wb1.Navigate("https://www.tdscpc.gov.in/app/ded/justrepdwnld.xhtml")
                    Case 5
                        Wb1.Navigate("https://www.tdscpc.gov.in/app/ded/dashboard.xhtml")
                    Case 6
                        Wb1.Navigate("https://www.tdscpc.gov.in/app/ded/panverify.xhtml")

                        ' Case 6 shrinks the form to a fixed 643x445 dialog and shows the PAN
                        ' panel over the browser. The browser stays in use behind the panel for
                        ' the verification requests.
                        Me.WindowState = FormWindowState.Normal
                        Me.StartPosition = FormStartPosition.CenterScreen
                        PnlPanverfiyt.Visible = True
                        Me.Width = 643
                        Me.Height = 445
                        Me.MaximizeBox = False
                        Me.MinimizeBox = False
                        ' The "/" divisions give Doubles, and assigning them to Left and Top
                        ' rounds to the nearest even whole number. Example: a working area 1366
                        ' wide gives 683 - 321.5 = 361.5, so Left = 362.
                        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2)
                        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2)
                        Application.DoEvents()

                        ' Puts the grid 3 pixels below Panel1 and sizes it to fill the space left
                        ' between Panel1 and Panel2.
                        DgvPanList.Top = Panel1.Height + 3
                        DgvPanList.Height = PnlPanverfiyt.Height - (Panel1.Height + Panel2.Height + 3)
                        Me.Text = "Bulk Pan Verification"
                        PnlPanverfiyt.BringToFront()

                        FillDGVPan()

                    ' The browser is hidden while the correction pages are filled in
                    ' automatically. It is shown again on the corrdownload page or when a
                    ' mandatory-field error appears.
                    Case 9
                        Wb1.Hide()
                        Wb1.Navigate("https://www.tdscpc.gov.in/app/ded/crrctnwelcome.xhtml")
                    Case 10
                        Wb1.Navigate("https://www.tdscpc.gov.in/app/ded/viewdemandsum.xhtml")
                    Case 11
                        Wb1.Navigate("https://www.tdscpc.gov.in/app/ded/download27d.xhtml")

                End Select

            ElseIf e.Url.ToString() = "https://www.tdscpc.gov.in/app/ded/justrepdwnld.xhtml" Then
                Dim FinyearElement As HtmlElement = Wb1.Document.GetElementById("finYr")
                ' Takes the first four characters of FinYear, so a "YYYY-YY" value gives "YYYY". A
                ' shorter string throws, and the outer Catch logs it.
                FinyearElement.SetAttribute("Value", FinYear.Substring(0, 4).ToString)

                Dim QtrElement As HtmlElement = Wb1.Document.GetElementById("qrtr")

                ' Maps Q1 to Q4 onto the option values "3" to "6". Any other Qtr leaves the
                ' quarter field as the page set it, and the form is still submitted.
                Select Case Qtr.ToString()
                    Case "Q1"
                        QtrElement.SetAttribute("Value", "3")
                    Case "Q2"
                        QtrElement.SetAttribute("Value", "4")
                    Case "Q3"
                        QtrElement.SetAttribute("Value", "5")
                    Case "Q4"
                        QtrElement.SetAttribute("Value", "6")
                End Select

                Dim FormTypeElement As HtmlElement = Wb1.Document.GetElementById("frmType")
                FormTypeElement.SetAttribute("Value", FormType)

                Dim GoElement As HtmlElement = Wb1.Document.GetElementById("download_justReport")
                GoElement.InvokeMember("click")

            ElseIf e.Url.ToString() = "https://www.tdscpc.gov.in/app/ded/download16.xhtml" Then
                Dim FinyearElement As HtmlElement = Wb1.Document.GetElementById("bulkfinYr")
                FinyearElement.SetAttribute("Value", FinYear.Substring(0, 4).ToString)

                Dim GoElement As HtmlElement = Wb1.Document.GetElementById("bulkGo")
                GoElement.InvokeMember("click")

            ElseIf e.Url.ToString().StartsWith("https://www.tdscpc.gov.in/app/ded/form16adetls.xhtml") Or e.Url.ToString().StartsWith("https://www.tdscpc.gov.in/app/ded/form27ddetls.xhtml") Then
                ' The details pages are matched by prefix because they carry a query string. The
                ' button id is tried in two forms, and the second is used when the first is not on
                ' the page.
                Dim BtnElement As HtmlElement = Wb1.Document.GetElementById("j_id1972728517_7cc7de5f")
                If BtnElement Is Nothing Then
                    BtnElement = Wb1.Document.GetElementById("j_id2143335333_643da170")
                End If

                BtnElement.InvokeMember("click")

            ElseIf e.Url.ToString() = "https://www.tdscpc.gov.in/app/ded/download16a.xhtml" Then
                Dim FinyearElement As HtmlElement = Wb1.Document.GetElementById("bulkfinYr")
                FinyearElement.SetAttribute("Value", FinYear.Substring(0, 4).ToString)

                Dim QtrElement As HtmlElement = Wb1.Document.GetElementById("bulkquarter")

                Select Case Qtr.ToString()
                    Case "Q1"
                        QtrElement.SetAttribute("Value", "3")
                    Case "Q2"
                        QtrElement.SetAttribute("Value", "4")
                    Case "Q3"
                        QtrElement.SetAttribute("Value", "5")
                    Case "Q4"
                        QtrElement.SetAttribute("Value", "6")
                End Select

                Dim FormTypeElement As HtmlElement = Wb1.Document.GetElementById("bulkformType")
                FormTypeElement.SetAttribute("Value", FormType)

                Dim GoElement As HtmlElement = Wb1.Document.GetElementById("bulkGo")
                GoElement.InvokeMember("click")
            ElseIf e.Url.ToString() = "https://www.tdscpc.gov.in/app/ded/download27d.xhtml" Then
                Dim FinyearElement As HtmlElement = Wb1.Document.GetElementById("bulkfinYr")
                FinyearElement.SetAttribute("Value", FinYear.Substring(0, 4).ToString)

                Dim QtrElement As HtmlElement = Wb1.Document.GetElementById("bulkquarter")

                Select Case Qtr.ToString()
                    Case "Q1"
                        QtrElement.SetAttribute("Value", "3")
                    Case "Q2"
                        QtrElement.SetAttribute("Value", "4")
                    Case "Q3"
                        QtrElement.SetAttribute("Value", "5")
                    Case "Q4"
                        QtrElement.SetAttribute("Value", "6")
                End Select
                ' No form type is set on this page. If err_Summary is absent, reading InnerHtml
                ' throws and the Catch clicks Go anyway, so the click is skipped only when an
                ' error summary exists with text.
                Try
                    Dim ErrorElement As HtmlElement = Wb1.Document.GetElementById("err_Summary")
                    If ErrorElement.InnerHtml Is Nothing Then
                        Dim GoElement As HtmlElement = Wb1.Document.GetElementById("bulkGo")
                        GoElement.InvokeMember("click")
                    End If
                Catch ex As Exception
                    Dim GoElement As HtmlElement = Wb1.Document.GetElementById("bulkGo")
                    GoElement.InvokeMember("click")
                End Try
            ElseIf e.Url.ToString() = "https://www.tdscpc.gov.in/app/ded/nsdlconsofile.xhtml" Then
                Dim FinyearElement As HtmlElement = Wb1.Document.GetElementById("finYr")
                FinyearElement.SetAttribute("Value", FinYear.Substring(0, 4).ToString)

                Dim QtrElement As HtmlElement = Wb1.Document.GetElementById("qrtr")

                Select Case Qtr.ToString()
                    Case "Q1"
                        QtrElement.SetAttribute("Value", "3")
                    Case "Q2"
                        QtrElement.SetAttribute("Value", "4")
                    Case "Q3"
                        QtrElement.SetAttribute("Value", "5")
                    Case "Q4"
                        QtrElement.SetAttribute("Value", "6")
                End Select

                Dim FormTypeElement As HtmlElement = Wb1.Document.GetElementById("frmType")
                FormTypeElement.SetAttribute("Value", FormType)

                Dim GoElement As HtmlElement = Wb1.Document.GetElementById("download_conso")
                GoElement.InvokeMember("click")

            ElseIf e.Url.ToString().StartsWith("https://www.tdscpc.gov.in/app/ded/kyc3form.xhtml") Then
                Dim PRNElemrnt As HtmlElement = Wb1.Document.GetElementById("token")
                PRNElemrnt.SetAttribute("Value", PrnNo)

                Dim BSRElemrnt As HtmlElement = Wb1.Document.GetElementById("bsr")
                BSRElemrnt.SetAttribute("Value", BsrCode)

                Dim ChDateElemrnt As HtmlElement = Wb1.Document.GetElementById("dtoftaxdep")
                ChDateElemrnt.SetAttribute("Value", ChallanDate)

                Dim ChNoElemrnt As HtmlElement = Wb1.Document.GetElementById("csn")
                ChNoElemrnt.SetAttribute("Value", ChallanNo)

                Dim ChAmtElemrnt As HtmlElement = Wb1.Document.GetElementById("chlnamt")
                ChAmtElemrnt.SetAttribute("Value", TdsAmt)

                Dim Pan1Elemrnt As HtmlElement = Wb1.Document.GetElementById("pan1")
                Pan1Elemrnt.SetAttribute("Value", Pan1)

                Dim Amt1Elemrnt As HtmlElement = Wb1.Document.GetElementById("amt1")
                Amt1Elemrnt.SetAttribute("Value", Amt1)

                Dim Pan2Elemrnt As HtmlElement = Wb1.Document.GetElementById("pan2")
                Pan2Elemrnt.SetAttribute("Value", Pan2)

                Dim Amt2Elemrnt As HtmlElement = Wb1.Document.GetElementById("amt2")
                Amt2Elemrnt.SetAttribute("Value", Amt2)

                Dim Pan3Elemrnt As HtmlElement = Wb1.Document.GetElementById("pan3")
                Pan3Elemrnt.SetAttribute("Value", Pan3)

                Dim Amt3Elemrnt As HtmlElement = Wb1.Document.GetElementById("amt3")
                Amt3Elemrnt.SetAttribute("Value", Amt3)
            ElseIf e.Url.ToString() = "https://www.tdscpc.gov.in/app/ded/panverify.xhtml" Then
                ' Releases the wait loop in btnPanvarify_Click once the PAN form has loaded again.
                PanLoad = False
            ElseIf e.Url.ToString() = "https://www.tdscpc.gov.in/app/ded/crrctnwelcome.xhtml" Then

                ' The error summary is read before anything is filled, so it shows messages left
                ' from an earlier submission of this page. After the submission it is read again
                ' from the same document.
                Dim ErrorElement As HtmlElement = Wb1.Document.GetElementById("err_Summary")

                Dim FinyearElement As HtmlElement = Wb1.Document.GetElementById("finYr")
                FinyearElement.SetAttribute("Value", FinYear.Substring(0, 4).ToString)

                Dim QtrElement As HtmlElement = Wb1.Document.GetElementById("qrtr")

                Select Case Qtr.ToString()
                    Case "Q1"
                        QtrElement.SetAttribute("Value", "3")
                    Case "Q2"
                        QtrElement.SetAttribute("Value", "4")
                    Case "Q3"
                        QtrElement.SetAttribute("Value", "5")
                    Case "Q4"
                        QtrElement.SetAttribute("Value", "6")
                End Select

                Dim FormTypeElement As HtmlElement = Wb1.Document.GetElementById("frmType")
                FormTypeElement.SetAttribute("Value", FormType)

                Dim StatusElement As HtmlElement = Wb1.Document.GetElementById("status")
                ' Status is always set to "1" before submitting the correction request.
                StatusElement.SetAttribute("Value", "1")
                If ErrorElement.InnerHtml Is Nothing Then

                    Dim GoElement As HtmlElement = Wb1.Document.GetElementById("clickfilecorrn")
                    GoElement.InvokeMember("click")
                    ' This re-reads the element right after the click, before any new page load,
                    ' and shows the browser only if one of these validation messages is present.
                    If ErrorElement.InnerHtml IsNot Nothing AndAlso (ErrorElement.InnerHtml.Contains("Financial Year is mandatory") _
                        Or ErrorElement.InnerHtml.Contains("Quarter is mandatory") _
                        Or ErrorElement.InnerHtml.Contains("Form Type is mandatory") _
                        Or ErrorElement.InnerHtml.Contains("Correction Category is mandatory") _
                        Or ErrorElement.InnerHtml.Contains("Current quarter cannot be selected")) Then
                        Wb1.Show()
                    End If
                Else

                    ' Both handled messages are shown to the user and then the Logout link is
                    ' clicked. The logout-success page then closes the form. Any other error text
                    ' moves on to corrdownload.
                    If ErrorElement.InnerHtml.Contains("Online correction on TRACES is not enabled for the " + "requested statement. Kindly file correction through NSDL and the subsequent " + "correction can be filed on TRACES") Then

                        sMsg = String.Empty
                        sMsg = "Online correction on TRACES is not enabled for the " + "requested statement. Kindly file correction through NSDL and the subsequent " + "correction can be filed on TRACES"
                        ShowMessage(sMsg, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                        For Each link As HtmlElement In Wb1.Document.GetElementsByTagName("a")
                            ' This comparison ignores case because of Option Compare Text.
                            If link.InnerText = "Logout" Then

                                link.InvokeMember("Click")
                                Exit For
                            End If
                        Next
                    ElseIf ErrorElement.InnerHtml.Contains("No data available for the specified search criteria.") Then

                        sMsg = String.Empty
                        sMsg = "No data available for the specified search criteria."
                        ShowMessage(sMsg, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

                        For Each link As HtmlElement In Wb1.Document.GetElementsByTagName("a")
                            If link.InnerText = "Logout" Then
                                link.InvokeMember("Click")
                                Exit For
                            End If
                        Next

                    Else
                        Wb1.Navigate("https://www.tdscpc.gov.in/app/ded/corrdownload.xhtml")
                    End If

                End If
            ElseIf e.Url.ToString().StartsWith("https://www.tdscpc.gov.in/app/ded/cornreqconf.xhtml?qr=") Then
                ' Confirmation page: clicks every input whose markup redirects to corrdownload,
                ' which leads on to the next branch.
                Wb1.Hide()

                For Each Elm As HtmlElement In Wb1.Document.GetElementsByTagName("input")
                    If Elm.OuterHtml.Contains("location.href='/app/ded/corrdownload.xhtml';") Then
                        Elm.InvokeMember("Click")
                    End If
                Next


            ElseIf e.Url.ToString().StartsWith("https://www.tdscpc.gov.in/app/ded/corrdownload.xhtml") Then

                ' Clicks the third search option on the correction download page, then shows the
                ' browser so the user can continue.
                For Each Elm As HtmlElement In Wb1.Document.GetElementsByTagName("input")
                    If Elm.Name = "search3" And Elm.OuterHtml.Contains("showSearchOption3()") Then
                        Elm.InvokeMember("Click")
                    End If
                Next
                Wb1.Show()
            ElseIf e.Url.ToString() = "https://www.tdscpc.gov.in/app/ded/viewdemandsum.xhtml" Then
                Dim FinyearElement As HtmlElement = Wb1.Document.GetElementById("financialYear")
                FinyearElement.SetAttribute("Value", FinYear.Substring(0, 4).ToString)

                Dim QtrElement As HtmlElement = Wb1.Document.GetElementById("quarter")

                Select Case Qtr.ToString()
                    Case "Q1"
                        QtrElement.SetAttribute("Value", "3")
                    Case "Q2"
                        QtrElement.SetAttribute("Value", "4")
                    Case "Q3"
                        QtrElement.SetAttribute("Value", "5")
                    Case "Q4"
                        QtrElement.SetAttribute("Value", "6")
                End Select

                Dim GoElement As HtmlElement = Wb1.Document.GetElementById("Go")
                GoElement.InvokeMember("click")
            ElseIf e.Url.ToString() = "https://www.tdscpc.gov.in/app/dedregs1.xhtml?type=deductor" Then
                Dim TanElement As HtmlElement = Wb1.Document.GetElementById("tan")
                Try
                    TanElement.InnerText = TanNo
                Catch ex As Exception

                End Try
            ElseIf e.Url.ToString() = "https://contents.tdscpc.gov.in/en/logoutsuccess.html" Then
                Me.Close()
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex.Message.ToString())

        End Try
    End Sub

    ''' <summary>
    ''' Pop-ups such as downloads open in the browser of a new FrmDownload instead of a separate
    ''' window. Showing and then hiding it creates its browser control, so its Application object
    ''' exists before being passed back through ppDisp. RegisterAsBrowser makes that window findable
    ''' as a named browser target.
    ''' </summary>
    Private Sub Wb1_NewWindow2(sender As Object, e As WebBrowserNewWindow2EventArgs) Handles Wb1.NewWindow2

        Dim NewWb As New FrmDownload
        NewWb.Show()
        NewWb.Hide()
        e.ppDisp = NewWb.Wb1.Application
        NewWb.Wb1.RegisterAsBrowser = True

    End Sub

    ''' <summary>
    ''' Loads deductees with a usable PAN for tOrgidP into DtPan and binds them to the grid. The
    ''' resulting columns are 0 Orgid, 1 DeducteeID, 2 Deductee Code, 3 name, 4 PAN, 5 Flag, and 6
    ''' the name on the portal, which is added after the query. The other handlers rely on these
    ''' index positions.
    ''' </summary>
    Private Sub FillDGVPan()

        DgvPanList.DataSource = Nothing

        Dim str As String = String.Empty
        ' "24Q" (any case) loads deductee types 0 and 2 under an Employee Name header. Any other
        ' form type loads type 1 as recipients. The name parts are joined with no separator.
        If FormType = "24Q" Then
            ' Flag holds the stored portal name only for rows already verified, and an empty
            ' string otherwise; the verify loop uses this to skip the portal lookup.
            str = "Select [Orgid],[DeducteeID],DeducteeCode as [Deductee Code],(FirstName+isnull(MiddleName,'')+isnull(LastName,'')) as [Employee Name],[PAN], IIF(FlagPanVerify = 1, TraceDBName, '') As [Flag] "
            str = str & " from DeducteeMaster "
            str = str & " where Orgid='" & tOrgidP.ToString.Replace("'", "''") & "' and DeducteeType in (0,2) and Pan not in ('PANNOTAVBL','PANINVALID','PANAPPLIED')"
        Else
            str = "Select [Orgid],[DeducteeID],DeducteeCode as [Deductee Code],(FirstName+isnull(MiddleName,'')+isnull(LastName,'')) as [Reciepent Name],[PAN], IIF(FlagPanVerify = 1, TraceDBName, '') As [Flag] "
            str = str & " from DeducteeMaster "
            str = str & " where Orgid='" & tOrgidP.ToString.Replace("'", "''") & "' and DeducteeType=1 and Pan not in ('PANNOTAVBL','PANINVALID','PANAPPLIED')"
        End If

        DtPan = DataAccessLayer.ClsDLDataManager.getTable(str, True, False)
        ' With no rows the grid stays unbound (DataSource was cleared above) and no columns are
        ' set up.
        If DtPan.Rows.Count <= 0 Then
            DtPan.Dispose()
            str = ""
            Exit Sub
        End If
        ' The extra column starts empty for every row; verification fills it, and CellFormatting
        ' shows Flag in it while LoadType is False.
        DtPan.Columns.Add(IIf(FormType = "24Q", "Deductee Name in Traces database", "Reciepent Name in Traces database"), GetType(String), "")
        DgvPanList.DataSource = DtPan
        DgvPanList.MasterTemplate.Columns.Item("Orgid").IsVisible = False
        DgvPanList.MasterTemplate.Columns.Item("DeducteeID").IsVisible = False
        DgvPanList.MasterTemplate.Columns.Item("Deductee Code").Width = 60
        DgvPanList.MasterTemplate.Columns(3).Width = 210
        DgvPanList.MasterTemplate.Columns("PAN").Width = 90
        ' Flag is hidden because its value is shown through column 6 instead.
        DgvPanList.MasterTemplate.Columns(5).IsVisible = False
        DgvPanList.MasterTemplate.Columns(6).Width = 410
        str = ""
    End Sub

    Private Sub FrmTracesNew_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Resets the shared error flag and turns CellFormatting's Flag display back on each time
        ' the form loads.
        Call ChangeBackGroundImage(Me)
        IsFormShownError = False
        LoadType = False
    End Sub

    ''' <summary>
    ''' Walks every grid row in order. Unverified rows with an empty column 6 are looked up on the
    ''' portal. Rows that already have a Flag are written back as verified without a lookup. After
    ''' each looked-up row the panverify page is reloaded and waited for before the next PAN is
    ''' entered.
    ''' </summary>
    Private Sub btnPanvarify_Click(sender As Object, e As EventArgs) Handles btnPanvarify.Click

        ' Stops CellFormatting from overwriting column 6 while results are being written into it.
        LoadType = True
        Dim RCount As Integer = DtPan.Rows.Count
        Pbr.Minimum = 0
        Pbr.Maximum = RCount
        Pbr.Value1 = 0
        btnPanvarify.Enabled = False
        IsNeedToCloseForm = False

        For X As Integer = 0 To DgvPanList.RowCount - 1

            ' An empty Flag means the row is not verified yet. Rows with a stored name take the
            ' Else branch.
            If (DgvPanList.MasterTemplate.Rows.Item(X).Cells("Flag").Value).ToString() = "" Then
                Try
                    ' A row whose column 6 already has text is not sent again, but it still goes
                    ' through the reload below.
                    If (DgvPanList.MasterTemplate.Rows.Item(X).Cells(6).Value).ToString().Trim.Length = 0 Then

                        Dim FormTypeElement As HtmlElement = Wb1.Document.GetElementById("frmType1")
                        FormTypeElement.SetAttribute("Value", FormType)

                        Dim varifyPanElement As HtmlElement = Wb1.Document.GetElementById("pannumber")
                        varifyPanElement.SetAttribute("Value", (DgvPanList.MasterTemplate.Rows.Item(X).Cells("PAN").Value).ToString())

                        Dim BtnElement As HtmlElement = Wb1.Document.GetElementById("ClickGo1")
                        BtnElement.InvokeMember("click")

                        ' Waits one Timer1 interval for the portal's answer. DoEvents keeps the UI
                        ' and browser running until Timer1_Tick disables the timer.
                        Timer1.Enabled = True
                        Application.DoEvents()
                        While Timer1.Enabled
                            Application.DoEvents()
                        End While

                        ' Leaves the loop when the form is closing; the form is then closed after
                        ' the loop.
                        If IsNeedToCloseForm Then
                            Exit For
                        End If

                        ' Status text is read from the element, or from its parent when the
                        ' element's own text is Nothing.
                        Dim PanElement As HtmlElement = Wb1.Document.GetElementById("Status")

                        Dim PanStatus As String = ""
                        If Not PanElement Is Nothing Then
                            PanStatus = PanElement.InnerText

                            If IsNothing(PanStatus) Then
                                PanStatus = Wb1.Document.GetElementById("Status").Parent.InnerText
                            End If
                        End If

                        Dim NameElement As HtmlElement = Wb1.Document.GetElementById("name")

                        ' The name and status are combined, for example "NAME (PAN:ACTIVE)". When
                        ' there is no name element the value becomes "INVALIDPAN".
                        Dim PanName As String = ""
                        If Not NameElement Is Nothing Then
                            PanName = NameElement.InnerText + " (PAN:" + PanStatus.Trim + ")"
                        Else
                            PanName = "INVALIDPAN"
                        End If

                        Try
                            ' Only the exact status "INVALID" marks the PAN cell dark red and is
                            ' not saved. Any other result is saved with FlagPanVerify=1 and the
                            ' combined name, so a later run skips the lookup.
                            If PanStatus IsNot Nothing AndAlso PanStatus.Trim() = "INVALID" Then

                                DgvPanList.MasterTemplate.Rows.Item(X).Cells(4).Style.BackColor = Color.DarkRed
                                DgvPanList.MasterTemplate.Rows.Item(X).Cells(6).Value = "Invalid Pan not present in Traces database"
                                Application.DoEvents()
                            Else
                                DgvPanList.MasterTemplate.Rows.Item(X).Cells(6).Value = PanName.ToString
                                Application.DoEvents()
                                Dim str As String = String.Empty
                                str = "Update Deducteemaster Set FlagPanVerify=1, TraceDBName='" & PanName.Replace("'", "''").ToString & "' "
                                str = str & " where  Orgid='" & tOrgidP.ToString.Replace("'", "''") & "' "
                                str = str & " and Deducteeid='" & (DgvPanList.MasterTemplate.Rows.Item(X).Cells("Deducteeid").Value).ToString.Replace("'", "''") & "'"
                                DataAccessLayer.ClsDLDataManager.executequery(str, True)
                            End If
                            DgvPanList.MasterTemplate.Rows.Item(X).Cells(6).IsSelected = True
                            Application.DoEvents()

                        Catch ex As Exception
                            ' An exception for one row is logged and the loop moves on to the next
                            ' row.
                            Clslogger.LogInfo(ex)
                            Continue For
                        End Try
                    End If
                    ' Reloading panverify gives a fresh form; PanLoad is set first so that the
                    ' wait below holds until DocumentCompleted clears it.
                    Pbr.Value1 += 1
                    PanLoad = True
                    Wb1.Navigate("https://www.tdscpc.gov.in/app/ded/panverify.xhtml")
                    Application.DoEvents()
                    ' Holds here until DocumentCompleted sees panverify.xhtml again and clears
                    ' PanLoad, the form is closing, or the browser settles on another page, so
                    ' the next PAN is entered on a freshly loaded form.
                    While PanLoad = True AndAlso Not IsNeedToCloseForm AndAlso Not (Wb1.ReadyState = WebBrowserReadyState.Complete AndAlso Wb1.Url IsNot Nothing AndAlso Wb1.Url.ToString() <> "https://www.tdscpc.gov.in/app/ded/panverify.xhtml")
                        Application.DoEvents()
                    End While
                Catch ex As Exception
                    Clslogger.LogInfo(ex)
                    Continue For
                End Try
            Else
                ' A row verified earlier: its stored name is shown and written back with
                ' FlagPanVerify=1, with no call to the portal.
                Dim PanStatus As String = (DgvPanList.MasterTemplate.Rows.Item(X).Cells("Flag").Value).ToString()
                DgvPanList.MasterTemplate.Rows.Item(X).Cells(6).Value = PanStatus.ToString
                Application.DoEvents()
                Dim str As String = String.Empty
                str = "Update Deducteemaster Set FlagPanVerify=1 , TraceDBName='" & PanStatus.Replace("'", "''").ToString & "' "
                str = str & " where  Orgid='" & tOrgidP.ToString.Replace("'", "''") & "' "
                str = str & " and Deducteeid='" & (DgvPanList.MasterTemplate.Rows.Item(X).Cells("Deducteeid").Value).ToString.Replace("'", "''") & "'"
                DataAccessLayer.ClsDLDataManager.executequery(str, True)
            End If
            DgvPanList.Rows.Item(X).IsSelected = True
            DgvPanList.Rows.Item(X).IsVisible = True
            DgvPanList.CurrentRow = DgvPanList.Rows.Item(X)

        Next

        ' The export button becomes available once the loop ends, whether it ran to the end or
        ' stopped because of a close request.
        RadButton1.Visible = True
        RadButton1.Enabled = True
        If IsNeedToCloseForm Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Setting the flag before Close lets any running wait loop in btnPanvarify_Click end.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        IsNeedToCloseForm = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills column 6 from the hidden Flag column while LoadType is False, so names saved earlier
    ''' appear as soon as the grid loads. Errors, such as a row index out of range, are ignored.
    ''' </summary>
    Private Sub DgvPanList_CellFormatting(sender As Object, e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles DgvPanList.CellFormatting

        If LoadType Then Exit Sub

        If e.Column.Index = 6 Then
            Try
                e.CellElement.Value = DgvPanList.Rows.Item(e.RowIndex).Cells(5).Value
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click
        ' Exports the grid to an Excel XML file at the path the user picks, then offers to open
        ' it.
        Dim sfdXls As New SaveFileDialog
        sfdXls.Filter = "*.Xls|*.Xls"

        If sfdXls.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If
        Dim P As New Telerik.WinControls.UI.Export.ExportToExcelML(DgvPanList)
        P.SheetName = "PAN Verification"
        P.SummariesExportOption = Telerik.WinControls.UI.Export.SummariesOption.DoNotExport
        ' Each sheet holds at most 65536 rows. Hidden columns (Orgid, DeducteeID and Flag) are
        ' always included.
        P.SheetMaxRows = Telerik.WinControls.UI.Export.ExcelMaxRows._65536
        P.HiddenColumnOption = Telerik.WinControls.UI.Export.HiddenOption.ExportAlways
        P.ExportVisualSettings = False
        Try
            P.RunExport(sfdXls.FileName)
            Dim dr As DialogResult = ShowMessage("The data in the grid was exported successfully. Do you want to open the file?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing)
            If dr = DialogResult.Yes Then
                Try
                    ' Opens the file in the program associated with its extension; a failure to
                    ' open is ignored.
                    System.Diagnostics.Process.Start(sfdXls.FileName)
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex.Message.ToString())
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Ends the wait loop in btnPanvarify_Click; the wait lasts as long as this timer's interval.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False

    End Sub

    ''' <summary>
    ''' Replays the stored login-page load; the timer disables itself only when there is an event to
    ''' replay.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If SenderEvent IsNot Nothing Then
            Timer2.Enabled = False
            Wb1_DocumentCompleted(Wb1, SenderEvent)
        End If
    End Sub

    ''' <summary>
    ''' Runs however the form is closed, so any running verification loop leaves at its next check.
    ''' </summary>
    Private Sub FrmTracesNew_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        IsNeedToCloseForm = True
    End Sub

    ''' <summary>
    ''' Clears the verification mark and stored portal name in DeducteeMaster for every grid row,
    ''' then reloads the grid. As a result, the next verify run looks up every PAN again. LoadType
    ''' stays True after this, so CellFormatting no longer copies Flag into column 6.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        LoadType = True
        Dim RCount As Integer = DtPan.Rows.Count
        Pbr.Minimum = 0
        Pbr.Maximum = RCount
        Pbr.Value1 = 0
        btnPanvarify.Enabled = False
        IsNeedToCloseForm = False

        For X As Integer = 0 To DgvPanList.RowCount - 1
            Dim PanStatus As String = (DgvPanList.MasterTemplate.Rows.Item(X).Cells("Flag").Value).ToString()
            DgvPanList.MasterTemplate.Rows.Item(X).Cells(6).Value = PanStatus.ToString
            Application.DoEvents()
            Dim str As String = String.Empty
            ' Resets FlagPanVerify to 0 and TraceDBName to empty for this row only, matched on
            ' organisation and deductee id.
            str = "Update Deducteemaster Set FlagPanVerify=0 , TraceDBName='' "
            str = str & " where  Orgid='" & tOrgidP.ToString.Replace("'", "''") & "' "
            str = str & " and Deducteeid='" & (DgvPanList.MasterTemplate.Rows.Item(X).Cells("Deducteeid").Value).ToString.Replace("'", "''") & "'"
            DataAccessLayer.ClsDLDataManager.executequery(str, True)
            DgvPanList.Rows.Item(X).IsSelected = True
            DgvPanList.Rows.Item(X).IsVisible = True
            DgvPanList.CurrentRow = DgvPanList.Rows.Item(X)
        Next
        RadButton1.Visible = True
        RadButton1.Enabled = True
        ' The reload shows empty Flags, since the rows were just reset, and it re-enables
        ' verification.
        Call FillDGVPan()
        btnPanvarify.Enabled = True
    End Sub
End Class
